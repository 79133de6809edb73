' Writes a DataTable to a delimited UTF-8 text file, one line per row and with no header line.
' ToCSV returns True only after every row is written and flushed. On any exception it shows a
' message box and returns False. The writer is closed in every case.
Imports System.IO
Imports System.Text
Public Class FileExporter

    Friend Function ToCSV(ByVal data As DataTable, ByVal fileName As String, Optional ByVal separator As String = ";", Optional ByVal preserveLastSeparator As Boolean = False) As Boolean
        Dim outString As String
        Dim writer As System.IO.StreamWriter = Nothing
        Dim rowBuild As StringBuilder
        Dim index As Integer
        Try
            writer = New StreamWriter(fileName, False, System.Text.Encoding.UTF8)
            For Each row As DataRow In data.Rows
                rowBuild = New StringBuilder
                For index = 0 To row.ItemArray.Length - 1
                    ' DBNull and empty values become empty fields; every other value is written as
                    ' its text.
                    If ((IsDBNull(row.ItemArray(index))) OrElse String.IsNullOrEmpty(row.ItemArray(index))) Then
                        outString = String.Empty
                    Else
                        outString = row.ItemArray(index)
                    End If
                    rowBuild.AppendFormat("{0}{1}", outString, separator)
                Next
                If preserveLastSeparator Then
                    writer.WriteLine(rowBuild.ToString)
                Else
                    ' Drops the last character, which is the trailing separator, so 12;A; becomes
                    ' 12;A.
                    writer.WriteLine(rowBuild.ToString.SafeSubString(0, rowBuild.Length - 1))
                End If
            Next
            writer.Flush()
            ToCSV = True
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, "Errore nella creazione del file", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex2 As Exception
            MessageBox.Show(ex2.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            If Not writer Is Nothing Then
                writer.Close()
            End If
        End Try
    End Function

End Class
