' Derives short alphanumeric codes from strings. GeneraCodice turns a string's character codes
' into digits and upper-case letters, and calls Sommo to collapse values outside the letter and
' digit ranges into one digit. CodeChar and DecodeChar shift a single character by a
' position-dependent amount and undo each other when given the same position. CheckD reduces a
' trimmed value to one check letter using position-weighted tables. None of the functions needs
' another to be called first, and the only module-level state is MASCHERA_PWD.
Imports Microsoft.VisualBasic.Compatibility

Module basLicense

    ''' <summary>
    ''' VB6-style fixed-length buffer: text assigned to it is padded with spaces or cut to exactly
    ''' 20 characters.
    ''' </summary>
    Public MASCHERA_PWD As New VB6.FixedLengthString(20)

    ''' <summary>
    ''' Returns the code for S only when L is 2; any other L gives an empty string.
    ''' </summary>
    Function GeneraCodice(ByRef L As Short, ByRef S As String) As String

        Dim TmpStr, Codice As String
        Dim SCharCod, TmpCar As Short
        Dim i, PosCar As Short

        Select Case L
            Case 2
                TmpStr = ""
                Codice = ""
                ' Concatenates the decimal character codes with no separators, e.g. "AB" gives
                ' "6566". An empty S leaves TmpStr empty, so the result is just the first Left, an
                ' empty string.
                For i = 1 To Len(S)
                    TmpStr = TmpStr & Trim(Str(Asc(Mid(S, i, 1))))
                Next i
                PosCar = 1
                SCharCod = 65
                ' Consumes the digit string in rounds: one digit is copied as is, then PosCar
                ' two-digit pairs are each turned into one character. PosCar grows by one per
                ' round, so the pattern is digit, 1 pair, digit, 2 pairs, digit, 3 pairs, and so
                ' on.
                Do
                    Codice = Codice & Left(TmpStr, 1)
                    TmpStr = Mid(TmpStr, 2)
                    If TmpStr = "" Then Exit Do
                    For i = 1 To PosCar
                        ' Each pair is offset by SCharCod, which starts at 65 and rises by one per
                        ' pair, so equal pairs map differently by position. Example for S = "A":
                        ' "65" gives "6", then the lone "5" gives 5 + 65 = 70, which is "F", so
                        ' the code is "6F".
                        TmpCar = Val(Left(TmpStr, 2)) + SCharCod
                        Select Case TmpCar
                            Case 48 To 57 : Codice = Codice & UCase(Chr(TmpCar))
                            Case 65 To 90 : Codice = Codice & UCase(Chr(TmpCar))
                            Case 97 To 122 : Codice = Codice & UCase(Chr(TmpCar))
                            Case 0 To 47 : Codice = Codice & Sommo(TmpCar)
                            Case 58 To 64 : Codice = Codice & Sommo(TmpCar)
                            Case 91 To 96 : Codice = Codice & Sommo(TmpCar)
                            ' Values above 122 are lowered by 64 and classified again; anything
                            ' still not a digit or letter becomes a digit sum. Example: 136 - 64 =
                            ' 72, giving "H".
                            Case Else
                                TmpCar = TmpCar - 64
                                Select Case TmpCar
                                    Case 48 To 57 : Codice = Codice & UCase(Chr(TmpCar))
                                    Case 65 To 90 : Codice = Codice & UCase(Chr(TmpCar))
                                    Case 97 To 122 : Codice = Codice & UCase(Chr(TmpCar))
                                    Case Else : Codice = Codice & Sommo(TmpCar)
                                End Select
                        End Select
                        SCharCod = SCharCod + 1
                        ' Mid past the end returns an empty string, so a final odd digit is used
                        ' as a one-digit pair and then ends both loops.
                        TmpStr = Mid(TmpStr, 3)
                        If TmpStr = "" Then Exit For
                    Next i
                    PosCar = PosCar + 1
                Loop Until TmpStr = ""
                GeneraCodice = Codice
            Case Else
                GeneraCodice = ""
        End Select
    End Function

    ''' <summary>
    ''' Raises the character code by 20 plus Posizione; a Posizione of 0 or less adds only 20.
    ''' Example: "A" (65) at position 3 becomes 88, "X".
    ''' </summary>
    Function CodeChar(ByRef Car As String, ByRef Posizione As Short) As String
        Dim TmpChar As Integer
        Dim i As Short

        TmpChar = Asc(Car)
        TmpChar = TmpChar + 20
        For i = 1 To Posizione
            TmpChar = TmpChar + 1
        Next i
        CodeChar = Chr(TmpChar)
    End Function

    ''' <summary>
    ''' Exact inverse of CodeChar for the same Posizione, so DecodeChar(CodeChar(c, p), p) returns
    ''' c.
    ''' </summary>
    Function DecodeChar(ByRef Car As String, ByRef Posizione As Short) As String
        Dim TmpChar As Integer
        Dim i As Short

        TmpChar = Asc(Car)
        TmpChar = TmpChar - 20
        For i = 1 To Posizione
            TmpChar = TmpChar - 1
        Next i
        DecodeChar = Chr(TmpChar)
    End Function

    ''' <summary>
    ''' Builds a check letter from up to 19 characters of the trimmed value; an empty value returns
    ''' an empty string. Characters past the end, or outside A–Z and 0–9, match no case and add
    ''' nothing.
    ''' </summary>
    Function CheckD(ByRef CF As Object) As String

        Dim Count2, Car, Tmp As String
        Dim i As Short
        Dim CodTmp1, Res As Single

        CheckD = "" : Tmp = Trim(CStr(CF))

        If Tmp = "" Then Exit Function

        CodTmp1 = 0
        ' Even positions 2 to 18 add the letter's alphabet index (A=0) or the digit's face value.
        For i = 2 To 19 Step 2
            Car = Mid(Tmp, i, 1)
            Select Case Car
                Case "A" : CodTmp1 = CodTmp1 + 0
                Case "B" : CodTmp1 = CodTmp1 + 1
                Case "C" : CodTmp1 = CodTmp1 + 2
                Case "D" : CodTmp1 = CodTmp1 + 3
                Case "E" : CodTmp1 = CodTmp1 + 4
                Case "F" : CodTmp1 = CodTmp1 + 5
                Case "G" : CodTmp1 = CodTmp1 + 6
                Case "H" : CodTmp1 = CodTmp1 + 7
                Case "I" : CodTmp1 = CodTmp1 + 8
                Case "J" : CodTmp1 = CodTmp1 + 9
                Case "K" : CodTmp1 = CodTmp1 + 10
                Case "L" : CodTmp1 = CodTmp1 + 11
                Case "M" : CodTmp1 = CodTmp1 + 12
                Case "N" : CodTmp1 = CodTmp1 + 13
                Case "O" : CodTmp1 = CodTmp1 + 14
                Case "P" : CodTmp1 = CodTmp1 + 15
                Case "Q" : CodTmp1 = CodTmp1 + 16
                Case "R" : CodTmp1 = CodTmp1 + 17
                Case "S" : CodTmp1 = CodTmp1 + 18
                Case "T" : CodTmp1 = CodTmp1 + 19
                Case "U" : CodTmp1 = CodTmp1 + 20
                Case "V" : CodTmp1 = CodTmp1 + 21
                Case "W" : CodTmp1 = CodTmp1 + 22
                Case "X" : CodTmp1 = CodTmp1 + 23
                Case "Y" : CodTmp1 = CodTmp1 + 24
                Case "Z" : CodTmp1 = CodTmp1 + 25
                Case "0" : CodTmp1 = CodTmp1 + 0
                Case "1" : CodTmp1 = CodTmp1 + 1
                Case "2" : CodTmp1 = CodTmp1 + 2
                Case "3" : CodTmp1 = CodTmp1 + 3
                Case "4" : CodTmp1 = CodTmp1 + 4
                Case "5" : CodTmp1 = CodTmp1 + 5
                Case "6" : CodTmp1 = CodTmp1 + 6
                Case "7" : CodTmp1 = CodTmp1 + 7
                Case "8" : CodTmp1 = CodTmp1 + 8
                Case "9" : CodTmp1 = CodTmp1 + 9
            End Select
        Next i

        ' Odd positions 1 to 19 use a separate, non-linear weight table, so swapping two
        ' neighbouring characters usually changes the sum.
        For i = 1 To 19 Step 2
            Car = Mid(Tmp, i, 1)
            Select Case Car
                Case "A" : CodTmp1 = CodTmp1 + 1
                Case "B" : CodTmp1 = CodTmp1 + 0
                Case "C" : CodTmp1 = CodTmp1 + 5
                Case "D" : CodTmp1 = CodTmp1 + 7
                Case "E" : CodTmp1 = CodTmp1 + 9
                Case "F" : CodTmp1 = CodTmp1 + 13
                Case "G" : CodTmp1 = CodTmp1 + 15
                Case "H" : CodTmp1 = CodTmp1 + 17
                Case "I" : CodTmp1 = CodTmp1 + 19
                Case "J" : CodTmp1 = CodTmp1 + 21
                Case "K" : CodTmp1 = CodTmp1 + 2
                Case "L" : CodTmp1 = CodTmp1 + 4
                Case "M" : CodTmp1 = CodTmp1 + 18
                Case "N" : CodTmp1 = CodTmp1 + 20
                Case "O" : CodTmp1 = CodTmp1 + 11
                Case "P" : CodTmp1 = CodTmp1 + 3
                Case "Q" : CodTmp1 = CodTmp1 + 6
                Case "R" : CodTmp1 = CodTmp1 + 8
                Case "S" : CodTmp1 = CodTmp1 + 12
                Case "T" : CodTmp1 = CodTmp1 + 14
                Case "U" : CodTmp1 = CodTmp1 + 16
                Case "V" : CodTmp1 = CodTmp1 + 10
                Case "W" : CodTmp1 = CodTmp1 + 22
                Case "X" : CodTmp1 = CodTmp1 + 25
                Case "Y" : CodTmp1 = CodTmp1 + 24
                Case "Z" : CodTmp1 = CodTmp1 + 23
                Case "0" : CodTmp1 = CodTmp1 + 1
                Case "1" : CodTmp1 = CodTmp1 + 0
                Case "2" : CodTmp1 = CodTmp1 + 5
                Case "3" : CodTmp1 = CodTmp1 + 7
                Case "4" : CodTmp1 = CodTmp1 + 9
                Case "5" : CodTmp1 = CodTmp1 + 13
                Case "6" : CodTmp1 = CodTmp1 + 15
                Case "7" : CodTmp1 = CodTmp1 + 17
                Case "8" : CodTmp1 = CodTmp1 + 19
                Case "9" : CodTmp1 = CodTmp1 + 21
            End Select
        Next

        ' The total is reduced modulo 26 and mapped to A–Z. Example: "AB" adds 1 for the odd "A"
        ' and 1 for the even "B", giving 2, which is "C".
        Res = CodTmp1 Mod 26
        Select Case Res
            Case 0 : Count2 = "A"
            Case 1 : Count2 = "B"
            Case 2 : Count2 = "C"
            Case 3 : Count2 = "D"
            Case 4 : Count2 = "E"
            Case 5 : Count2 = "F"
            Case 6 : Count2 = "G"
            Case 7 : Count2 = "H"
            Case 8 : Count2 = "I"
            Case 9 : Count2 = "J"
            Case 10 : Count2 = "K"
            Case 11 : Count2 = "L"
            Case 12 : Count2 = "M"
            Case 13 : Count2 = "N"
            Case 14 : Count2 = "O"
            Case 15 : Count2 = "P"
            Case 16 : Count2 = "Q"
            Case 17 : Count2 = "R"
            Case 18 : Count2 = "S"
            Case 19 : Count2 = "T"
            Case 20 : Count2 = "U"
            Case 21 : Count2 = "V"
            Case 22 : Count2 = "W"
            Case 23 : Count2 = "X"
            Case 24 : Count2 = "Y"
            Case 25 : Count2 = "Z"
            Case Else : Count2 = ""
        End Select

        CheckD = Count2

    End Function


    ''' <summary>
    ''' V is ByRef and is overwritten with each intermediate sum, so the caller's variable changes
    ''' too. Example: 47 gives 11, then 2, returned as "2".
    ''' </summary>
    Function Sommo(ByRef V As Short) As String
        '----- Somma le cifre di un numero
        '------ finche il numero non è minore di 10
        Dim Risultato, Numero As String
        Dim i, Somma As Short

        Risultato = "0"

        Do
            Somma = 0
            Numero = Trim(Str(V))

            For i = 1 To Len(Numero)
                Somma = Somma + Val(Mid(Numero, i, 1))
            Next i
            ' Repeats until a single digit remains; a one-digit V is returned unchanged.
            If Somma <= 9 Then Exit Do Else V = Somma
        Loop

        Risultato = Trim(Str(Somma))
        Sommo = Risultato

    End Function

End Module
