''' <summary>
''' Adds a Substring variant that caps the length at what remains after startIndex and treats a
''' negative length as zero.
''' </summary>
Friend Module StringExtensions

    <System.Runtime.CompilerServices.Extension()> Public Function SafeSubString(ByVal thisText As String, ByVal startIndex As Integer, ByVal length As Integer) As String
        If length < 0 Then
            length = 0
        End If
        length = CInt(IIf(thisText.Length - startIndex > length, length, thisText.Length - startIndex))
        Return thisText.Substring(startIndex, length)
    End Function

End Module
