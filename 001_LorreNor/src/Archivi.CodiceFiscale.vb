Public Class CodiceFiscale
    ''' <summary>
    ''' Returns True only if the 16-character code's last character equals the check letter computed
    ''' from the first 15. Nothing or any other length gives False.
    ''' </summary>
    Public Shared Function IsValidChecksum(ByVal codiceFiscale As String) As Boolean
        Dim controllo As Boolean = False
        Dim doppi As Integer() = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25}
        Dim dispari As Integer() = {1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}
        If codiceFiscale Is Nothing Then Return False
        If codiceFiscale.Length <> 16 Then Return False

        ' Upper-casing lets lower-case input pass, since the letter tables below hold only
        ' capitals.
        codiceFiscale = codiceFiscale.ToUpper

        ' Sostituisco i doppi numerici ambigui
        Dim cod() As Char = codiceFiscale.ToCharArray
        Dim i As Integer
        For i = 6 To 14
            If i = 8 Or i = 11 Then Continue For
            Dim pos As Integer = "LMNPQRSTUV".IndexOf(cod(i))

            If Not pos = -1 Then
                cod(i) = pos.ToString.ToCharArray()(0)
            End If
        Next

        controllo = True ' Presupponiamo la validita' del codice fiscale (fino a prova contraria)

        ' In questo passaggio simulo un potenziale errore che potrebber commettere le persone
        ' nel valorizzare un codice fiscale, ovvero la possibilita' di concatenare delle lettere 
        ' al posto dei numeri ambigui che la finanza ha associato

        If controllo Then
            '---------------------------------------------------------------------------------------
            'applying the codice fiscale check digit algorithm
            Dim sum As Integer = 0
            cod = codiceFiscale.ToCharArray
            For i = 0 To 14
                Dim c As Char = cod(i)
                ' A digit is scored as the letter at the same offset, so '3' counts as 'D' (index
                ' 3).
                Dim offset As Integer = "0123456789".IndexOf(c)
                If offset <> -1 Then
                    c = "ABCDEFGHIJKLMNOPQRSTUVWXYZ".Substring(offset, 1).ToCharArray()(0)
                End If
                Dim pos As Integer = "ABCDEFGHIJKLMNOPQRSTUVWXYZ".IndexOf(c)
                ' Any character outside digits and A-Z makes the code invalid.
                If pos = -1 Then Return False
                ' Even zero-based indexes use the dispari table, so 'A' scores 1 there but 0 at an
                ' odd index.
                If i Mod 2 = 0 Then
                    pos = dispari(pos)
                Else
                    pos = doppi(pos)
                End If
                sum += pos
            Next
            ' The total modulo 26 picks the expected letter, so a sum of 27 expects 'B'.
            controllo = ("ABCDEFGHIJKLMNOPQRSTUVWXYZ".Substring(sum Mod 26, 1) = codiceFiscale.Substring(15, 1))
        End If

        Return controllo
    End Function
End Class
