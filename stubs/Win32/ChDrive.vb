' Stands in for the VB run-time's ChDrive (Microsoft.VisualBasic.FileSystem), which clsSistema calls to
' make C: the current drive again after a file dialog. Mono's throws "Drive 'C' not found": there are no
' drive letters here, the one file system is always the current drive, so there is nothing to change.
' Compiled into the program, where the callers find it before the imported run-time's.
Module FileSystemVB

    Public Sub ChDrive(ByVal Drive As String)
    End Sub

End Module
