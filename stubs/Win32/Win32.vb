' Stands in for the Windows DLL functions the code calls with no declaration: kernel32's
' GetPrivateProfileString and WritePrivateProfileString, through which FileConfig reads and writes the
' INI configuration, and user32's SendMessage as RigheMovimento calls it (CB_FINDSTRING on a combo box).
' Managed code with the callers' signatures, compiled into the program.
' INI rules as in Windows: "[section]" lines open a section, "key=value" lines follow, section and key
' names match without case, lines starting with ";" are comments. A file name without a folder is taken
' from the current folder (Windows would use its own folder).
Module Win32Api

    Private Const CB_FINDSTRING As Integer = &H14C

    ''' <summary>
    ''' Copies the value of the key (or lpDefault when the file, section or key is missing) into
    ''' lpReturnedString followed by a null character, cut to nSize - 1 characters, and returns the
    ''' number of characters copied. Surrounding blanks and one pair of quotes are dropped.
    ''' </summary>
    Public Function GetPrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByRef lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim value As String = If(lpDefault, "").TrimEnd(" "c)
        If IO.File.Exists(lpFileName) Then
            Dim lines As New List(Of String)(IO.File.ReadAllLines(lpFileName))
            Dim header As Integer = FindSection(lines, lpAppName)
            Dim k As Integer = If(header < 0, -1, FindKey(lines, header, lpKeyName))
            If k >= 0 Then
                value = lines(k).Substring(lines(k).IndexOf("=") + 1).Trim()
                If value.Length >= 2 AndAlso (value(0) = """"c OrElse value(0) = "'"c) AndAlso value(value.Length - 1) = value(0) Then
                    value = value.Substring(1, value.Length - 2)
                End If
            End If
        End If
        If value.Length > nSize - 1 Then value = value.Substring(0, Math.Max(nSize - 1, 0))
        lpReturnedString = value & vbNullChar & Mid(lpReturnedString, value.Length + 2)
        Return value.Length
    End Function

    ''' <summary>
    ''' Sets the key to lpString, creating the file, the section and the key as needed; lpString
    ''' Nothing deletes the key, lpKeyName Nothing deletes the section. Returns 0 when the file cannot
    ''' be read or written, else 1.
    ''' </summary>
    Public Function WritePrivateProfileString(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
        Try
            Dim lines As New List(Of String)
            If IO.File.Exists(lpFileName) Then lines.AddRange(IO.File.ReadAllLines(lpFileName))
            Dim header As Integer = FindSection(lines, lpAppName)
            If lpKeyName Is Nothing Then
                If header >= 0 Then lines.RemoveRange(header, SectionEnd(lines, header) - header)
            ElseIf header < 0 Then
                If lpString IsNot Nothing Then
                    lines.Add("[" & lpAppName & "]")
                    lines.Add(lpKeyName & "=" & lpString)
                End If
            Else
                Dim k As Integer = FindKey(lines, header, lpKeyName)
                If k >= 0 AndAlso lpString Is Nothing Then
                    lines.RemoveAt(k)
                ElseIf k >= 0 Then
                    lines(k) = lpKeyName & "=" & lpString
                ElseIf lpString IsNot Nothing Then
                    ' A new key goes after the last line of the section that is not blank.
                    Dim last As Integer = SectionEnd(lines, header) - 1
                    Do While last > header AndAlso lines(last).Trim() = ""
                        last -= 1
                    Loop
                    lines.Insert(last + 1, lpKeyName & "=" & lpString)
                End If
            End If
            IO.File.WriteAllLines(lpFileName, lines)
            Return 1
        Catch ex As IO.IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Only CB_FINDSTRING on a combo box: the index of the first item after wParam (-1: from the top)
    ''' that starts with lParam, without case, or -1.
    ''' </summary>
    Public Function SendMessage(ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As String) As Integer
        Dim combo As ComboBox = TryCast(Control.FromHandle(New IntPtr(hwnd)), ComboBox)
        If wMsg = CB_FINDSTRING AndAlso combo IsNot Nothing Then Return combo.FindString(lParam, wParam)
        Throw New NotSupportedException("SendMessage: message &H" & Hex(wMsg) & " to this window is not handled.")
    End Function

    ' The name of the section a line opens, or Nothing.
    Private Function SectionName(ByVal line As String) As String
        line = line.Trim()
        If line.StartsWith("[") AndAlso line.IndexOf("]") > 0 Then Return line.Substring(1, line.IndexOf("]") - 1).Trim()
        Return Nothing
    End Function

    ' The index of the section's header line, or -1.
    Private Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
        For i As Integer = 0 To lines.Count - 1
            If String.Equals(SectionName(lines(i)), section, StringComparison.OrdinalIgnoreCase) AndAlso section IsNot Nothing Then Return i
        Next
        Return -1
    End Function

    ' The index of the line after the section whose header is at header.
    Private Function SectionEnd(ByVal lines As List(Of String), ByVal header As Integer) As Integer
        Dim i As Integer = header + 1
        Do While i < lines.Count AndAlso SectionName(lines(i)) Is Nothing
            i += 1
        Loop
        Return i
    End Function

    ' The index of the key's line in the section whose header is at header, or -1.
    Private Function FindKey(ByVal lines As List(Of String), ByVal header As Integer, ByVal key As String) As Integer
        For i As Integer = header + 1 To SectionEnd(lines, header) - 1
            Dim line As String = lines(i).Trim()
            If Not line.StartsWith(";") AndAlso line.IndexOf("=") > 0 AndAlso String.Equals(line.Substring(0, line.IndexOf("=")).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Module
