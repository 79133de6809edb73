''' <summary>
''' Appends entries to one debug log file in the temp folder; the shared constructor deletes that
''' file once per process, so each run starts empty. Each entry holds a timestamped message, its
''' source, optionally the current stack trace, and a dashed separator. An instance times one task:
''' StartLogTask logs the name and starts a stopwatch, and StopLogTask then logs the elapsed
''' milliseconds.
''' </summary>
Public Class Logger

    Public Shared fileName As String

    Private timeStart As DateTime
    Private timeEnd As DateTime
    Private taskName As String
    Private source As String
    Private stopWatch As Stopwatch

    Shared Sub New()
        fileName = IO.Path.Combine(Environment.GetEnvironmentVariable("temp"), "AmbienteDebug.log")
        If (IO.File.Exists(fileName)) Then
            IO.File.Delete(fileName)
        End If
    End Sub

    Public Shared Sub WriteLog(ByVal message As String, ByVal source As String, Optional ByVal includeStackTrace As Boolean = True)
        IO.File.AppendAllText(fileName, "[" & DateTime.Now.ToString() & "] - " & message & Environment.NewLine & "Source: " & source & Environment.NewLine)
        If (includeStackTrace) Then
            IO.File.AppendAllText(fileName, "Stack trace: " & Environment.StackTrace & Environment.NewLine)
        End If
        IO.File.AppendAllText(fileName, "-----------------------------------------------------------------" & Environment.NewLine)
    End Sub

    ''' <summary>
    ''' Logs an exception with its own stack trace.
    ''' </summary>
    Public Shared Sub WriteLog(ByVal ex As Exception)
        WriteLog(ex.ToString(), ex.Source, False)
    End Sub

    Public Sub StartLogTask(ByVal taskName As String, ByVal source As String)
        Me.taskName = taskName
        Me.source = source
        stopWatch = Stopwatch.StartNew()
        WriteLog(taskName, source, False)
    End Sub

    ''' <summary>
    ''' Needs a prior StartLogTask on this instance, since stopWatch is only created there.
    ''' </summary>
    Public Sub StopLogTask()
        stopWatch.Stop()
        WriteLog(taskName & " Tempo totale:" & CStr(stopWatch.Elapsed.TotalMilliseconds) & " ms", source, False)
    End Sub
End Class
