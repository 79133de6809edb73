Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Validates activation codes, pulls a customer key and a contract expiry date out of them, builds
''' station identifiers from the time of day, and checks the stored expiry against a date.
''' CodiceAttivazione must be set first. One of the two verification functions then reads it, and
''' only when every check passes does it fill the customer key and expiry that ChiaveCliente,
''' ScadenzaContratto and the IsValidLicense functions read later. The 16-character format relies on
''' four modular check characters and on characters shifted by their position. The 20-character
''' format relies on a trailing check character and on a code regenerated from the decoded
''' identifier.
''' </summary>
Friend Class Cifratura
    Private m_CodiceAttivazione As String
    ''' <summary>
    ''' Declared without a type, so it is an Object; it only receives a Date when a verification
    ''' function succeeds, and stays unset until then.
    ''' </summary>
    Private m_ScadenzaContratto
    Private m_ChiaveCliente As String

    Public Property CodiceAttivazione() As String
        Get
            Return m_CodiceAttivazione
        End Get
        Set(ByVal Value As String)
            m_CodiceAttivazione = Value
        End Set
    End Property

    Public ReadOnly Property ChiaveCliente() As String
        Get
            Return m_ChiaveCliente
        End Get
    End Property

    Public ReadOnly Property ScadenzaContratto()
        Get
            Return m_ScadenzaContratto
        End Get
    End Property

    ''' <summary>
    ''' Right(Password, N) with N counting down starts at ever later positions, so Asc reads the
    ''' characters left to right. Each one becomes its code times 3 minus 12 times its index,
    ''' written in decimal with no separator. Example: "AB" gives 65*3-0=195 and 66*3-12=186, so the
    ''' result is "195186". An empty password gives "".
    ''' </summary>
    Public Function CifraPassword(ByRef Password As String) As String
        Dim CodiceCifrato As String = ""
        Dim I As Short, N As Short, Valore As Short

        For N = Len(Password) To 1 Step -1
            Valore = Asc(Right(Password, N)) * 3 - I * 12
            CodiceCifrato = CodiceCifrato & VB6.Format(Valore)
            I = I + 1
        Next N

        CifraPassword = CodiceCifrato
    End Function

    Public Function VerificaCodiceAttivazione(ByRef MostraSegnalazioni As Boolean) As Boolean
        Dim Valori(15) As String
        Dim CarattereTeorico, CarattereControllo As String
        Dim UnitaMese, DecinaMese, UnitaAnno As String
        Dim Calcolo As Integer, Resto As Integer

        'Codice di attivazione da 16 caratteri
        If Len(m_CodiceAttivazione) <> 16 Then VerificaCodiceAttivazione = False : Exit Function

        'Separazione e ordinamento dei caratteri
        Valori(0) = Left(m_CodiceAttivazione, 1) : Valori(1) = Mid(m_CodiceAttivazione, 2, 1) : Valori(2) = Mid(m_CodiceAttivazione, 3, 1) : Valori(3) = Mid(m_CodiceAttivazione, 4, 1) : Valori(4) = Mid(m_CodiceAttivazione, 5, 1)
        ' Not a straight copy: characters 6-8 land reversed in slots 7,6,5, characters 9-12 go to
        ' slots 11,9,10,8, and the last two characters are swapped into slots 15,14. Every later
        ' index refers to this slot order, not to string positions.
        Valori(7) = Mid(m_CodiceAttivazione, 6, 1) : Valori(6) = Mid(m_CodiceAttivazione, 7, 1) : Valori(5) = Mid(m_CodiceAttivazione, 8, 1)
        Valori(11) = Mid(m_CodiceAttivazione, 9, 1) : Valori(9) = Mid(m_CodiceAttivazione, 10, 1) : Valori(10) = Mid(m_CodiceAttivazione, 11, 1) : Valori(8) = Mid(m_CodiceAttivazione, 12, 1)
        Valori(12) = Mid(m_CodiceAttivazione, 13, 1) : Valori(13) = Mid(m_CodiceAttivazione, 14, 1) : Valori(15) = Mid(m_CodiceAttivazione, 15, 1) : Valori(14) = Right(m_CodiceAttivazione, 1)

        'Primo codice di controllo
        Calcolo = Asc(Valori(5)) + Asc(Valori(9)) - Asc(Valori(12))
        ' For codes made of digits and capitals (48..90) the sum stays positive, so the remainder
        ' lies in 0..10 and the expected character in 'F'..'P'. Example: slots 5,9,12 holding
        ' "1","2","3" give 49+50-51=48, 48 Mod 11=4, Chr(74)="J", which must equal slot 3 (the 4th
        ' character).
        Resto = Calcolo Mod 11
        CarattereTeorico = Chr(70 + Resto)
        CarattereControllo = Valori(3)

        If CarattereTeorico <> CarattereControllo Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il primo codice di controllo del codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazione = False
            Exit Function
        End If
        'Secondo codice di controllo
        Calcolo = Asc(Valori(0)) - Asc(Valori(6)) + Asc(Valori(4))
        ' Same scheme with modulus 15 (expected 'F'..'T'), checked against slot 7, which is the
        ' 6th character of the code.
        Resto = Calcolo Mod 15
        CarattereTeorico = Chr(70 + Resto)
        CarattereControllo = Valori(7)

        If CarattereTeorico <> CarattereControllo Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il secondo codice di controllo del codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazione = False
            Exit Function
        End If
        'Terzo codice di controllo
        Calcolo = Asc(Valori(1)) + Asc(Valori(10)) - Asc(Valori(13))
        ' Modulus 13 (expected 'F'..'R'), checked against slot 11, which is the 9th character.
        Resto = Calcolo Mod 13
        CarattereTeorico = Chr(70 + Resto)
        CarattereControllo = Valori(11)

        If CarattereTeorico <> CarattereControllo Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il terzo codice di controllo del codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazione = False
            Exit Function
        End If
        'Quarto codice di controllo
        Calcolo = Asc(Valori(2)) - Asc(Valori(8)) + Asc(Valori(14))
        ' Modulus 19 (expected 'F'..'X'), checked against slot 15, which is the 15th character.
        Resto = Calcolo Mod 19
        CarattereTeorico = Chr(70 + Resto)
        CarattereControllo = Valori(15)

        If CarattereTeorico <> CarattereControllo Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il quarto codice di controllo del codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazione = False
            Exit Function
        End If

        'Lettura della chiave del cliente
        Valori(14) = LeggiCarattere(Valori(14), 14)
        Valori(9) = LeggiCarattere(Valori(9), 9)
        Valori(0) = LeggiCarattere(Valori(0), 0)
        Valori(12) = LeggiCarattere(Valori(12), 12)

        'Lettura della data di scadenza
        Valori(1) = LeggiCarattere(Valori(1), 1)
        Valori(4) = LeggiCarattere(Valori(4), 4)
        Valori(8) = LeggiCarattere(Valori(8), 8)
        Valori(6) = LeggiCarattere(Valori(6), 6)
        Valori(5) = LeggiCarattere(Valori(5), 5)
        Valori(10) = LeggiCarattere(Valori(10), 10)
        Valori(2) = LeggiCarattere(Valori(2), 2)
        Valori(13) = LeggiCarattere(Valori(13), 13)

        ' DateSerial below takes the first pair as the day, the second as the month and the four
        ' characters as the year, so the IsDate string is in day/month/year order and is parsed
        ' with the current culture's date settings.
        UnitaMese = Valori(1) & Valori(4)
        DecinaMese = Valori(8) & Valori(6)
        UnitaAnno = Valori(5) & Valori(10) & Valori(2) & Valori(13)

        If Not IsDate(UnitaMese & "/" & DecinaMese & "/" & UnitaAnno) Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("La data di scadenza del contratto cifrata nel codice di attivazione non è valida !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazione = False
            Exit Function
        End If

        m_ChiaveCliente = Valori(14) & Valori(9) & Valori(0) & Valori(12)
        m_ScadenzaContratto = DateSerial(CShort(UnitaAnno), CShort(DecinaMese), CShort(UnitaMese))

        VerificaCodiceAttivazione = True
    End Function

    ''' <summary>
    ''' Verifica il codice di attivazione
    ''' </summary>
    Public Function VerificaCodiceAttivazioneNew(ByRef MostraSegnalazioni As Boolean) As Boolean
        ' Index 0 is never filled, so slots 1..20 match the 1-based character positions.
        Dim Valori(20) As String
        Dim sID As String
        Dim sControlCode As String
        Dim CarattereTeorico As String
        Dim UnitaMese, DecinaMese, UnitaAnno As String

        'Codice di attivazione da 20 caratteri
        If Len(m_CodiceAttivazione) <> 20 Then VerificaCodiceAttivazioneNew = False : Exit Function

        'Separazione e ordinamento dei caratteri
        Valori(01) = Mid(m_CodiceAttivazione, 1, 1)
        Valori(02) = Mid(m_CodiceAttivazione, 2, 1)
        Valori(03) = Mid(m_CodiceAttivazione, 3, 1)
        Valori(04) = Mid(m_CodiceAttivazione, 4, 1)
        Valori(05) = Mid(m_CodiceAttivazione, 5, 1)
        Valori(06) = Mid(m_CodiceAttivazione, 6, 1)
        Valori(07) = Mid(m_CodiceAttivazione, 7, 1)
        Valori(08) = Mid(m_CodiceAttivazione, 8, 1)
        Valori(09) = Mid(m_CodiceAttivazione, 9, 1)
        Valori(10) = Mid(m_CodiceAttivazione, 10, 1)
        Valori(11) = Mid(m_CodiceAttivazione, 11, 1)
        Valori(12) = Mid(m_CodiceAttivazione, 12, 1)
        Valori(13) = Mid(m_CodiceAttivazione, 13, 1)
        Valori(14) = Mid(m_CodiceAttivazione, 14, 1)
        Valori(15) = Mid(m_CodiceAttivazione, 15, 1)
        Valori(16) = Mid(m_CodiceAttivazione, 16, 1)
        Valori(17) = Mid(m_CodiceAttivazione, 17, 1)
        Valori(18) = Mid(m_CodiceAttivazione, 18, 1)
        Valori(19) = Mid(m_CodiceAttivazione, 19, 1)
        Valori(20) = Mid(m_CodiceAttivazione, 20, 1)

        'Lettura di sID
        sID = ""
        ' The identifier is made of the characters at positions 9,12,6,15,3,18, each passed to
        ' DecodeChar together with its order 1..6.
        sID += DecodeChar(Valori(09), 1)
        sID += DecodeChar(Valori(12), 2)
        sID += DecodeChar(Valori(06), 3)
        sID += DecodeChar(Valori(15), 4)
        sID += DecodeChar(Valori(03), 5)
        sID += DecodeChar(Valori(18), 6)

        'Lettura delle UnitaMese e dell'anno

        UnitaMese = Valori(08) & Valori(11)
        DecinaMese = Valori(05) & Valori(14)
        UnitaAnno = Valori(02) & Valori(17)

        'Lettura codice di controllo
        sControlCode = Valori(07) & Valori(10) & Valori(04) & Valori(13) & Valori(01) & Valori(16) & Valori(19)
        CarattereTeorico = Valori(20)

        ' The check character at position 20 covers only the first 19 characters.
        Dim strLicenseKEy As Object = Left(m_CodiceAttivazione, 19)

        ' Checks run in this order: check character, date, control code. The customer key and
        ' expiry are written only after all three pass.
        If CheckD(strLicenseKEy) <> CarattereTeorico Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il carattere di controllo del codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazioneNew = False
            Exit Function
        End If

        ' Unlike the 16-character path, this string puts the month pair first (month/day/year).
        If Not IsDate(CStr(DecinaMese) & "/" & CStr(UnitaMese) & "/" & CStr(UnitaAnno)) Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("La data di scadenza del contratto cifrata nel codice di attivazione non è valida !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazioneNew = False
            Exit Function
        End If

        If Left$(GeneraCodice(2, sID), Len(sControlCode)) <> sControlCode Then
            If MostraSegnalazioni = True Then
                Beep()
                MsgBox("Il codice di attivazione è errato !", MsgBoxStyle.Critical, "Verifica Codice di Attivazione")
            End If
            VerificaCodiceAttivazioneNew = False
            Exit Function
        End If

        m_ChiaveCliente = sID
        m_ScadenzaContratto = DateSerial(CShort(UnitaAnno), CShort(DecinaMese), CShort(UnitaMese))

        VerificaCodiceAttivazioneNew = True
    End Function

    ''' <summary>
    ''' Now minus Today as OLE dates is the fraction of the day elapsed. Its last 8 formatted digits
    ''' are cut into four two-digit numbers between 0 and 99.
    ''' </summary>
    Public Function CalcolaIDStazione() As String
        Dim C(3) As Short
        Dim N As Short
        Dim Cifra As String
        Dim Tempo As Date

        'Calcolo codice id
        Tempo = Now
        Cifra = Right(VB6.Format(Tempo.ToOADate - Today.ToOADate), 8) 'parte decimale del numero
        C(0) = CShort(Left(Cifra, 2))
        C(1) = CShort(Mid(Cifra, 3, 2))
        C(2) = CShort(Mid(Cifra, 5, 2))
        C(3) = CShort(Right(Cifra, 2))

        For N = 0 To 3
            ' The numbers are pushed into the codes for '0'..'9' and 'A'..'Z'. Below 48 becomes
            ' '0', above 90 becomes 'Z', 58..61 becomes '9' and 62..64 becomes 'A'. Example: "35"
            ' gives "0", "60" gives "9", "63" gives "A", "72" gives "H".
            If C(N) < Asc("0") Then C(N) = Asc("0")
            If C(N) > Asc("Z") Then C(N) = Asc("Z")
            If C(N) > Asc("9") And C(N) < Asc(">") Then C(N) = Asc("9")
            If C(N) > Asc("=") And C(N) < Asc("A") Then C(N) = Asc("A")
        Next N
        ' A single pass raises any value that equals another by one, unless it is already 'Z'. A
        ' raise can itself create a new match, and that match is not revisited.
        If ((C(0) = C(1)) Or (C(0) = C(2)) Or (C(0) = C(3))) And (C(0) < Asc("Z")) Then C(0) = C(0) + 1
        If ((C(1) = C(0)) Or (C(1) = C(2)) Or (C(1) = C(3))) And (C(1) < Asc("Z")) Then C(1) = C(1) + 1
        If ((C(2) = C(1)) Or (C(2) = C(0)) Or (C(2) = C(3))) And (C(2) < Asc("Z")) Then C(2) = C(2) + 1
        If ((C(3) = C(1)) Or (C(3) = C(2)) Or (C(3) = C(0))) And (C(3) < Asc("Z")) Then C(3) = C(3) + 1

        CalcolaIDStazione = Chr(C(0)) & Chr(C(1)) & Chr(C(2)) & Chr(C(3))
    End Function

    ''' <summary>
    ''' Each character adds c*c*i*i, where i is its 1-based position. Example: "AB" gives 65²*1 +
    ''' 66²*4 = 4225 + 17424 = 21649, formatted as "021649". For six characters in the range 48..90
    ''' the sum lies between 209664 and 737100, so it always has six digits.
    ''' </summary>
    Public Function FnCodice(ByRef Id As String) As String
        Dim Numero As Double
        Dim Chk As String
        Dim i As Short

        Chk = ""
        Dim MyHashCode As Double = 0

        For i = 1 To Len(Id)
            Numero = Asc(Mid$(Id, i, 1))
            Numero = Int(Numero * (i * i)) * Numero
            MyHashCode += Numero

        Next i

        Chk = VB6.Format(Trim(Str(MyHashCode)), "000000")

        FnCodice = Chk
    End Function

    ''' <summary>
    '''  Calcola l'id della stazione al fine di generare il codice di attivazione
    ''' </summary>
    ''' <returns>ID stazione a 6 cifre</returns>
    Public Function CalcolaIDStazioneNew() As String
        Dim C(5) As Short
        Dim N As Short
        Dim Cifra As String
        Dim Tempo As Date

Restart:

        'Calcolo codice id
        Tempo = Now
        ' Jumps back to Restart until the formatted fraction gives 12 characters, so each of the
        ' six Mid slices gets two digits.
        Cifra = Right(VB6.Format(Tempo.ToOADate - Today.ToOADate), 12) 'parte decimale del numero
        If Len(Cifra) < 12 Then GoTo Restart

        C(0) = CShort(Mid(Cifra, 1, 2))
        C(1) = CShort(Mid(Cifra, 3, 2))
        C(2) = CShort(Mid(Cifra, 5, 2))
        C(3) = CShort(Mid(Cifra, 7, 2))
        C(4) = CShort(Mid(Cifra, 9, 2))
        C(5) = CShort(Mid(Cifra, 11, 2))

        For N = 0 To 5
            If C(N) < Asc("0") Then C(N) = Asc("0")
            If C(N) > Asc("Z") Then C(N) = Asc("Z")
            If C(N) > Asc("9") And C(N) < Asc(">") Then C(N) = Asc("9")
            If C(N) > Asc("=") And C(N) < Asc("A") Then C(N) = Asc("A")
        Next N
        ' Same single-pass collision bump as CalcolaIDStazione, here across six values.
        If ((C(0) = C(1)) Or (C(0) = C(2)) Or (C(0) = C(3)) Or (C(0) = C(4)) Or (C(0) = C(5))) And (C(0) < Asc("Z")) Then C(0) = C(0) + 1
        If ((C(1) = C(0)) Or (C(1) = C(2)) Or (C(1) = C(3)) Or (C(1) = C(4)) Or (C(1) = C(5))) And (C(1) < Asc("Z")) Then C(1) = C(1) + 1
        If ((C(2) = C(0)) Or (C(2) = C(1)) Or (C(2) = C(3)) Or (C(2) = C(4)) Or (C(2) = C(5))) And (C(2) < Asc("Z")) Then C(2) = C(2) + 1
        If ((C(3) = C(0)) Or (C(3) = C(1)) Or (C(3) = C(2)) Or (C(3) = C(4)) Or (C(3) = C(5))) And (C(3) < Asc("Z")) Then C(3) = C(3) + 1
        If ((C(4) = C(0)) Or (C(4) = C(1)) Or (C(4) = C(2)) Or (C(4) = C(3)) Or (C(4) = C(5))) And (C(4) < Asc("Z")) Then C(4) = C(4) + 1
        If ((C(5) = C(0)) Or (C(5) = C(1)) Or (C(5) = C(2)) Or (C(5) = C(3)) Or (C(5) = C(4))) And (C(5) < Asc("Z")) Then C(5) = C(5) + 1

        ' The six characters are not returned directly; FnCodice turns them into a numeric string.
        CalcolaIDStazioneNew = FnCodice(Chr(C(0)) & Chr(C(1)) & Chr(C(2)) & Chr(C(3)) & Chr(C(4)) & Chr(C(5)))
    End Function

    ''' <summary>
    ''' Moves the character back by Posizione steps. Digits wrap from '0' to '9', and anything else
    ''' wraps below 'A' to 'Z'. Example: "2" at position 5 goes 1, 0, 9, 8, 7 and returns "7".
    ''' Position 0 returns the character unchanged.
    ''' </summary>
    Private Function LeggiCarattere(ByRef Elemento As String, ByRef Posizione As Short) As String
        Dim I As Short
        Dim Numero As Integer

        Numero = Asc(Elemento)
        If Numero >= Asc("0") And Numero <= Asc("9") Then
            For I = 1 To Posizione
                Numero = Numero - 1
                If Numero < Asc("0") Then Numero = Asc("9")
            Next I
        Else
            For I = 1 To Posizione
                Numero = Numero - 1
                If Numero < Asc("A") Then Numero = Asc("Z")
            Next I
        End If
        LeggiCarattere = Chr(Numero)
    End Function

    ''' <summary>
    ''' Returns the fixed value "X" whatever Id holds.
    ''' </summary>
    Public Function CalcolaCheckSum(ByRef Id As String) As String
        'Calcola il codice di controllo per la licenza
        Dim strCheckSum As String = "X"

        CalcolaCheckSum = strCheckSum
    End Function

    ''' <summary>
    ''' Returns the fixed value "ABCDEFG" whatever Id holds.
    ''' </summary>
    Public Function CalcolaCodice(ByRef Id As String) As String
        Dim localCode As String = "ABCDEFG"

        CalcolaCodice = localCode
    End Function

    ''' <summary>
    ''' Verifica se la licenza non è scaduta
    ''' </summary>
    Friend Function IsValidLicense() As Boolean
        ' Uses today's date as the reference.
        Return IsValidLicenseToDate(Today)
    End Function

    ''' <summary>
    ''' Verifica se la licenza non è scaduta rispetto al parametro specificato
    ''' </summary>
    Friend Function IsValidLicenseToDate(ByVal dataRiferimento As Date) As Boolean
        ' A negative day difference means the expiry falls before the reference, so expiring on
        ' the reference day itself still counts as valid. When READONLY_MODE is set the message is
        ' skipped and True is returned.
        If DateDiff(DateInterval.Day, dataRiferimento, CDate(Me.ScadenzaContratto)) < 0 AndAlso Not VariabiliCostanti.READONLY_MODE Then
            MsgBox("La licenza di utilizzo del software è scaduta, impossibile continuare!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Licenza")
            Return False
        End If

        Return True
    End Function
End Class
