' Stands in for 7-Zip's command-line program 7za.exe, which BackupHelper.SaveLogPackage starts from the
' program's folder to make the log pack. Only the command it passes: 7za a <archive> <files...> adds
' each file, under its own name, to the zip archive (made if missing). It is a .NET program built as
' 7za.exe: Mono's Process.Start runs a file that is a .NET assembly with mono.
Imports System.IO.Compression

Module SevenZip

    Sub Main(ByVal args As String())
        Using zip As ZipArchive = ZipFile.Open(args(1), ZipArchiveMode.Update)
            For i As Integer = 2 To args.Length - 1
                zip.CreateEntryFromFile(args(i), IO.Path.GetFileName(args(i)))
            Next
        End Using
    End Sub

End Module
