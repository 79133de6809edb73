' Stands in for the Windows Installer package Ambiente*.msi that the setup launcher starts. It installs
' nothing. It is a .NET program built as AmbienteSetup.msi: Mono's Process.Start runs a file that is a
' .NET assembly with mono, whatever its name. It appends one line to msi-started.txt in the current
' folder: the time it was started and its arguments.
Module AmbienteSetup

    Sub Main(ByVal args As String())
        IO.File.AppendAllText("msi-started.txt", "AmbienteSetup.msi started " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & String.Join(" ", args) & Environment.NewLine)
    End Sub

End Module
