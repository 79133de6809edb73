' SetupLauncher keeps the licence values and starts the installer package beside it.
<TestFixture>
Public Class SetupLauncherTests

    ''' <summary>
    ''' Copies the launcher from the test directory into the given folder and runs it there under
    ''' mono. The working folder is workDir when one is given, else that folder. The returned text
    ''' is the InstallLog.txt left in the launcher's own folder, whatever the working folder was.
    ''' </summary>
    Private Shared Function RunLauncher(folder As String, Optional workDir As String = Nothing) As String
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "SetupLauncher.exe"), Path.Combine(folder, "SetupLauncher.exe"))
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, "SetupLauncher.exe") & """")
        psi.WorkingDirectory = If(workDir, folder)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            ' Standard output is drained before the wait, so a launcher that writes more than the
            ' pipe holds cannot stall on a full pipe; the text itself is thrown away.
            p.StandardOutput.ReadToEnd()
            ' The wait is at most a minute; leaving the Using block does not stop a launcher still
            ' running, and the log is read all the same.
            p.WaitForExit(60000)
        End Using
        ' The package is started without waiting for it.
        Threading.Thread.Sleep(3000)
        Return File.ReadAllText(Path.Combine(folder, "InstallLog.txt"))
    End Function

    ''' <summary>
    ''' Each test gets its own new folder under the temp path, named by a fresh GUID, so the copies,
    ''' logs and marker files of different tests never meet.
    ''' </summary>
    Private Shared Function NuovaCartella() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "launcher-" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    <Test>
    Public Sub StartsThePackageBesideIt()
        Dim folder As String = NuovaCartella()
        ' The executable from the test directory goes in under the .msi name the launcher looks
        ' for beside itself.
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "AmbienteSetup.exe"), Path.Combine(folder, "AmbienteSetup.msi"))
        Dim log As String = RunLauncher(folder)
        StringAssert.Contains("REGISTRY_KEY_O backup completed.", log)
        StringAssert.Contains("REGISTRY_KEY_P backup completed.", log)
        StringAssert.Contains("msi execution completed", log)
        StringAssert.Contains("AmbienteSetup.msi started", File.ReadAllText(Path.Combine(folder, "msi-started.txt")))
    End Sub

    <Test>
    Public Sub StartsThePackageBesideIt_FromAnotherFolder()
        Dim folder As String = NuovaCartella()
        Dim altrove As String = NuovaCartella()
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "AmbienteSetup.exe"), Path.Combine(folder, "AmbienteSetup.msi"))
        ' The launcher runs with altrove as its working folder while the package lies in folder,
        ' so it has to find the package by its own location.
        StringAssert.Contains("msi execution completed", RunLauncher(folder, altrove))
        ' The package inherits the launcher's current folder.
        StringAssert.Contains("AmbienteSetup.msi started", File.ReadAllText(Path.Combine(altrove, "msi-started.txt")))
    End Sub

    <Test>
    Public Sub WithoutPackage_LogsTheError()
        ' An empty folder with no package beside the launcher, so the run ends with the exception
        ' line in the log.
        Dim log As String = RunLauncher(NuovaCartella())
        StringAssert.Contains("msi execution exception:", log)
    End Sub
End Class
