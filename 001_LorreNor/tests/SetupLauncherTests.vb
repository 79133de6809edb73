' Job 72: SetupLauncher keeps the licence values and starts the installer package beside it.
<TestFixture>
Public Class SetupLauncherTests

    Private Shared Function RunLauncher(folder As String) As String
        Dim exe As String = Path.Combine(TestContext.CurrentContext.TestDirectory, "SetupLauncher.exe")
        File.Copy(exe, Path.Combine(folder, "SetupLauncher.exe"))
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, "SetupLauncher.exe") & """")
        psi.WorkingDirectory = folder
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            p.StandardOutput.ReadToEnd()
            p.WaitForExit(60000)
        End Using
        Return File.ReadAllText(Path.Combine(folder, "InstallLog.txt"))
    End Function

    <Test>
    Public Sub WithoutPackage_LogsBothBackupsAndTheMissingPackage()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "launcher-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim log As String = RunLauncher(folder)
        StringAssert.Contains("REGISTRY_KEY_O backup completed.", log)
        StringAssert.Contains("REGISTRY_KEY_P backup completed.", log)
        StringAssert.Contains("msi execution exception:", log)
    End Sub
End Class
