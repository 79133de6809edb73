' Stands in for the maker's logging libraries dv.Log and torrirex.Log (an older name of the same
' logger): Logger.WriteLog(ex) appends the time and the exception, with its stack trace, to the file
' dv.Log.log in the system temp folder (Path.GetTempPath).

Namespace dv.Log

    Public Class Logger

        Private Shared ReadOnly FileName As String = Path.Combine(Path.GetTempPath(), "dv.Log.log")
        Private Shared ReadOnly Gate As New Object

        Public Shared Sub WriteLog(ByVal ex As Exception)
            ' Callers on other threads (the licence registration) write to the same file.
            SyncLock Gate
                File.AppendAllText(FileName, "[" & DateTime.Now.ToString() & "] " & ex.ToString() & Environment.NewLine & "-----" & Environment.NewLine)
            End SyncLock
        End Sub

    End Class

End Namespace

Namespace torrirex.Log

    Public Class Logger

        Public Shared Sub WriteLog(ByVal ex As Exception)
            Global.dv.Log.Logger.WriteLog(ex)
        End Sub

    End Class

End Namespace
