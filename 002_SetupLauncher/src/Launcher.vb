' Copies two values under each of two per-user registry keys into values K1 and K2, then starts
' the first matching MSI package beside the executable. Main runs the three stages in order. Each
' stage has its own append-mode writer to one log file, closed in Finally, so a failing stage is
' logged and the later stages still run.
Imports System.IO
Imports System.Security.AccessControl
Imports Microsoft.VisualBasic

Imports Microsoft.Win32

Module Launcher
    Public Sub Main()
        Console.WriteLine("LorreNor Setup Launcher...")
        ' Deleting the old log first gives each run an empty log, even though every writer
        ' appends.
        Dim logFile As String = Path.Combine(My.Application.Info.DirectoryPath, "InstallLog.txt")
        If File.Exists(logFile) Then
            File.Delete(logFile)
        End If
        Dim log As TextWriter = New StreamWriter(logFile, True)
        Try
            log.WriteLine("REGISTRY_KEY_O backup started...")
            Dim s1 As String = ""
            Dim s2 As String = ""
            ' The key is opened writable so SetValue can write to it; a missing key yields Nothing
            ' and is skipped.
            Using REGISTRY_KEY_O As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\\VB and VBA Program Settings\\ANT21XO\\Register", True)
            If (Not IsNothing(REGISTRY_KEY_O)) Then
                ' The "" default lets ToString succeed on a missing value, leaving K1 or K2 as an
                ' empty string.
                s1 = REGISTRY_KEY_O.GetValue("Ó¹»ÌÁÎ¹ÌÁÇÆ»Ç¼½Õ", "").ToString()
                s2 = REGISTRY_KEY_O.GetValue("Ó¼¹ÑÇ¾ÁÆËÌ¹ÄÄ¹ÌÁÇÆÕ", "").ToString()
                REGISTRY_KEY_O.SetValue("K1", s1)
                REGISTRY_KEY_O.SetValue("K2", s2)
            End If
            End Using
            log.WriteLine("REGISTRY_KEY_O backup completed.")
        Catch e As Exception
            log.WriteLine("REGISTRY_KEY_O backup exception:")
            log.WriteLine(e.Message)
            log.WriteLine(e.StackTrace)
        Finally
            log.Flush()
            log.Close()
        End Try
        ' The earlier writer was closed in its Finally, so a new one appends after its lines.
        log = New StreamWriter(logFile, True)
        Try
            log.WriteLine("REGISTRY_KEY_P backup started...")
            Dim s1 As String = ""
            Dim s2 As String = ""
            Using REGISTRY_KEY_P As Microsoft.Win32.RegistryKey = Registry.CurrentUser.OpenSubKey("Software\\VB and VBA Program Settings\\ANT21XP\\Register", True)
            If (Not IsNothing(REGISTRY_KEY_P)) Then
                s1 = REGISTRY_KEY_P.GetValue("Ó¹»ÌÁÎ¹ÌÁÇÆ»Ç¼½Õ", "").ToString()
                s2 = REGISTRY_KEY_P.GetValue("Ó¼¹ÑÇ¾ÁÆËÌ¹ÄÄ¹ÌÁÇÆÕ", "").ToString()
                REGISTRY_KEY_P.SetValue("K1", s1)
                REGISTRY_KEY_P.SetValue("K2", s2)
            End If
            End Using
            log.WriteLine("REGISTRY_KEY_P backup completed.")
        Catch e As Exception
            log.WriteLine("REGISTRY_KEY_P backup exception:")
            log.WriteLine(e.Message)
            log.WriteLine(e.StackTrace)
        Finally
            log.Flush()
            log.Close()
        End Try
        log = New StreamWriter(logFile, True)
        Try
            log.WriteLine("Execute msi package...")
            ' With no match, msiFiles(0) throws and the exception is logged; with several matches,
            ' the first returned path is used.
            Dim msiFiles() As String = Directory.GetFiles(My.Application.Info.DirectoryPath, "Ambiente*.msi")
            Process.Start(msiFiles(0))
            ' Process.Start does not wait, so this records a launch, not a finished install.
            log.WriteLine("msi execution completed")
        Catch e As Exception
            log.WriteLine("msi execution exception:")
            log.WriteLine(e.Message)
            log.WriteLine(e.StackTrace)
        Finally
            log.Flush()
            log.Close()
        End Try
    End Sub
End Module
