' Groups helpers for WinForms screens: keystroke filters for numeric and text fields, full
' selection on focus, and copying a ListView to the clipboard as tab-separated text. It also
' validates the fiscal code and VAT number, reads the computer name and Windows directories
' through Win32, runs open and save dialogs, names months and places windows on screen. Sizes and
' positions are reasoned in twips through the VB6 compatibility library and converted to pixels at
' the edges. The validation functions show their own message boxes, so callers only act on the
' Boolean. The only state is the Shared value behind ScambioDati, which is common to all
' instances.
Imports Microsoft.VisualBasic.Compatibility
Imports LorreNor.CodiceFiscale
Friend Class clsSistema

#Region " Eventi "

    ''' <summary>
    ''' Used by PosizionaFinestra; FaiNulla matches no Case there, so a requested size change still
    ''' applies but the location is left unchanged.
    ''' </summary>
    Public Enum PosizioneForm
        AltoSinistra
        BassoSinistra
        AltoDestra
        BassoDestra
        Centro
        FaiNulla 'la finestra resta dove si trova
    End Enum

#End Region

#Region " Windows API "

    ' Directory
    Private Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal ValoreParametro As String, ByVal Lunghezza As Integer) As Integer
    ''' <summary>
    ''' These ANSI entry points write into the caller-sized string buffer; the directory calls
    ''' return the number of characters copied, and GetComputerName returns nonzero on success, with
    ''' 0 meaning failure in every case.
    ''' </summary>
    Private Declare Function GetSystemDirectory Lib "kernel32" Alias "GetSystemDirectoryA" (ByVal ValoreParametro As String, ByVal Lunghezza As Integer) As Integer
    ' Computer
    Private Declare Function GetComputerName Lib "kernel32" Alias "GetComputerNameA" (ByVal ValoreParametro As String, ByRef Lunghezza As Integer) As Integer

#End Region

#Region "Property"

    ''' <summary>
    ''' Shared, so every clsSistema instance reads and writes this one value through ScambioDati.
    ''' </summary>
    Private Shared m_ScambioDati As String

#End Region

#Region " Main Application "

    '*******************************************************************
    '*  Nome Funzione     : CarattereNumerico, CarattereAlfanumerico
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Analizza quali caratteri immettere
    '*******************************************************************
    Function CarattereNumerico(ByRef Campo As String, ByRef Carattere As Short, Optional ByRef AccettaVirgola As Short = -1) As Short
        ' Returns the key code to accept, or 0 to discard the key. Digits 48-57, code 3, Backspace
        ' and code 22 pass unchanged. Enter is swallowed and replaced by a Tab keystroke, so focus
        ' moves to the next control.
        Select Case Carattere
            Case 48 To 57
                Return Carattere
            Case Asc(Chr(3)), Asc(vbBack), 22
                Return Carattere
            Case Asc(Chr(13))
                SendKeys.Send("{TAB}")
                Return 0
            Case Asc(Chr(44))
                ' AccettaVirgola defaults to -1, which VB treats as True; passing 0 rejects the
                ' comma entirely. Example: with Campo "12,5", a second comma beeps and returns 0.
                If AccettaVirgola Then
                    If InStr(1, Campo, Chr(44)) = 0 Then
                        Return Carattere
                    Else
                        Beep()
                        Return 0
                    End If
                Else
                    Beep()
                    Return 0
                End If
            ' The minus sign is allowed once per field at any position, because only its presence
            ' in Campo is checked, not where it sits.
            Case Asc(Chr(45))
                If InStr(1, Campo, Chr(45)) = 0 Then
                    Return Carattere
                Else
                    Beep()
                    Return 0
                End If
            Case Else
                Beep()
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Uses the same convention as CarattereNumerico: the returned code replaces the key and 0
    ''' discards it. Any other character is accepted; when Maiuscolo is nonzero it is upper-cased,
    ''' so 97 ('a') becomes 65 ('A').
    ''' </summary>
    Function CarattereAlfanumerico(ByRef Carattere As Short, Optional ByRef AccettaSpazi As Short = -1, Optional ByRef Maiuscolo As Short = -1) As Short
        Select Case Carattere
            Case Asc(Chr(3)), Asc(vbBack), 22
                Return Carattere
            Case Asc(Chr(13))
                SendKeys.Send("{TAB}")
                Return 0
            Case Asc(" ")
                ' AccettaSpazi defaults to -1 (True); passing 0 beeps and discards spaces.
                If AccettaSpazi Then
                    Return Carattere
                Else
                    Beep()
                    Return 0
                End If
            Case Else
                If Maiuscolo Then
                    Return Asc(UCase(Chr(Carattere)))
                Else
                    Return Carattere
                End If
        End Select
    End Function

    '*******************************************************************
    '*  Nome Funzione     : g_CtrlGotFocusText
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Evidenzia il contenuto della casella
    '*******************************************************************
    Sub g_CtrlGotFocusText(ByRef CTRL As TextBox)
        ' Any error while setting the selection is skipped, so a focus event never raises from
        ' here.
        On Error Resume Next
        ' Selecting from 0 across the full text length highlights the whole value, so typing
        ' replaces it.
        CTRL.SelectionStart = 0
        CTRL.SelectionLength = Len(CTRL.Text)
    End Sub

    '*******************************************************************
    '*  Nome Funzione     : g_CtrlGotFocusCombo
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Evidenzia il contenuto della casella
    '*******************************************************************
    Sub g_CtrlGotFocusCombo(ByRef CTRL As ComboBox)
        ' Applies the same full-text selection as g_CtrlGotFocusText to the editable part of a
        ' ComboBox.
        On Error Resume Next
        CTRL.SelectionStart = 0
        CTRL.SelectionLength = Len(CTRL.Text)
    End Sub

    '*******************************************************************
    '*  Nome Funzione     : g_CtrlLostFocus
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Analizza se esiste il valore digitato
    '*******************************************************************
    Sub g_CtrlLostFocus(ByRef CTRL As Control, Optional ByRef lblDecode As Object = Nothing, Optional ByRef lblColor As Object = Nothing, Optional ByRef txtDecode As Object = Nothing, Optional ByRef ValorePadre As Object = Nothing, Optional ByRef NoShowMess As Object = Nothing)
        On Error Resume Next
    End Sub

    ''' <summary>
    ''' Copies the list to the clipboard as a header row followed by one row per item, with cells
    ''' separated by Tab and rows ending in CRLF. Only columns wider than 1 twip with a non-empty
    ''' header are exported, so zero-width columns are left out.
    ''' </summary>
    Sub EsportaElenco(ByRef Elenco As ListView)
        Dim ind_I As Short
        Dim ind_J As Short
        Dim parametro As String = ""
        Dim dato As String

        On Error GoTo ErrExpElenco

        Cursor.Current = Cursors.WaitCursor

        ' Cleared before building the text; on an error other than 14 the handler clears it again,
        ' so a failed copy does not leave earlier content behind.
        My.Computer.Clipboard.Clear()

        ' Intestazione Elenco
        For ind_I = 0 To Elenco.Columns.Count - 1

            ' The width is converted to twips before the test, so a column of width 0 fails it and
            ' is skipped.
            If VB6.PixelsToTwipsX(Elenco.Columns(ind_I).Width) > 1 And Not String.IsNullOrEmpty(Elenco.Columns(ind_I).Text) Then
                parametro = parametro & Elenco.Columns(ind_I).Text & vbTab
            End If
        Next
        parametro = parametro & vbCrLf

        ' Corpo dell'Elenco
        For ind_J = 0 To Elenco.Items.Count - 1
            ' Subitems are indexed against Columns with the same index, so body cells are filtered
            ' by exactly the same column test as the header.
            For ind_I = 0 To Elenco.Items(ind_J).SubItems.Count - 1

                If VB6.PixelsToTwipsX(Elenco.Columns(ind_I).Width) > 1 And Not String.IsNullOrEmpty(Elenco.Columns(ind_I).Text) Then
                    ' A cell holding only "-" is exported as "0".
                    If Elenco.Items(ind_J).SubItems(ind_I).Text = "-" Then
                        dato = "0"
                    Else
                        dato = CStr(Elenco.Items(ind_J).SubItems(ind_I).Text)
                    End If

                    parametro = parametro & dato & vbTab
                End If
            Next ind_I
            parametro = parametro & vbCrLf
        Next ind_J

        My.Computer.Clipboard.SetText(parametro)

OutExpElenco:

        Cursor.Current = Cursors.Default

        Exit Sub

ErrExpElenco:

        Beep()

        ' Error 14 is out of string space, meaning the text grew too large; the partial text built
        ' so far still goes to the clipboard, while any other error clears it.
        If Err.Number = 14 Then
            MsgBox("La selezione dei dati da copiare è troppo estesa, " & _
                   "solo parte di essi sarà disponibile per il successivo trasferimento !", vbInformation, _
                   "Controllo Copia Dati")
            My.Computer.Clipboard.SetText(parametro)
        Else
            MsgBox("Si è verificato un errore durante il processo di copia dei dati, " & _
                   "essi non saranno disponibili per il successivo trasferimento !", MsgBoxStyle.Critical, _
                   "Controllo Copia Dati")
            My.Computer.Clipboard.Clear()
        End If

        ' Resuming at the common exit restores the default cursor on both the normal and the error
        ' path.
        Resume OutExpElenco

    End Sub

#End Region

#Region " Application Property "

    Public ReadOnly Property Copyright() As String
        Get
            ' The end year is taken from today's date, so the range always ends with the current
            ' year.
            Return "Copyright © 2012 - " & VB6.Format(Today, "yyyy") & "  Qualaren"
        End Get
    End Property

    Public ReadOnly Property Versione() As String
        Get
            ' Only Major.Minor.Build are shown; the revision number is left out.
            Return "Versione " & My.Application.Info.Version.Major & "." & _
            My.Application.Info.Version.Minor & "." & _
            My.Application.Info.Version.Build
        End Get
    End Property

    ''' <summary>
    ''' Backed by the Shared field, so a value set through one instance is visible through every
    ''' other.
    ''' </summary>
    Public Property ScambioDati() As String
        Get
            Return m_ScambioDati
        End Get
        Set(ByVal value As String)
            m_ScambioDati = value
        End Set
    End Property

#End Region

#Region " Format "

    '*******************************************************************
    '*  Nome Funzione     : FormatoCodiceFiscale
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Effettua il controllo di validità del Codice Fiscale
    '*******************************************************************
    Function FormatoCodiceFiscale(ByRef CodFiscale As String) As Boolean
        Dim valore As String
        ' Checks run in order: length 16, then a letter or digit rule for each position, then
        ' CodiceFiscale.IsValidChecksum. The first failure shows its own message box and returns
        ' False.
        If Len(CodFiscale) <> 16 Then
            MsgBox("Il Codice Fiscale deve avere una lunghezza di 16 caratteri !", MsgBoxStyle.Critical, "Controllo Codice Fiscale")
            Return False
        End If
        ' controllo lettere e numeri
        Dim ind As Short
        For ind = 1 To 16
            valore = Mid(CodFiscale, ind, 1)
            ' Positions 1-6, 9, 12 and 16 must fall between "A" and "Z" and the other seven
            ' between "0" and "9", compared as strings. For example, a digit in position 9 sorts
            ' below "A" and is rejected.
            Select Case ind
                Case 1 To 6, 9, 12, 16
                    If valore < "A" Or valore > "Z" Then
                        MsgBox("il " & VB6.Format(ind) & "° carattere del codice fiscale deve essere una lettera maiuscola !", _
                               MsgBoxStyle.Critical, "Controllo Codice Fiscale")
                        FormatoCodiceFiscale = False
                        Exit Function
                    End If
                Case 7, 8, 10, 11, 13, 14, 15
                    If valore < "0" Or valore > "9" Then
                        MsgBox("il " & VB6.Format(ind) & "° carattere del codice fiscale deve essere un numero !", _
                               MsgBoxStyle.Critical, "Controllo Codice Fiscale")
                        FormatoCodiceFiscale = False
                        Exit Function
                    End If
            End Select
        Next

        FormatoCodiceFiscale = True

        ' se il controllo ha dato esito positivo funziona
        If FormatoCodiceFiscale AndAlso CodiceFiscale.IsValidChecksum(CodFiscale) Then
            FormatoCodiceFiscale = True
        Else
            FormatoCodiceFiscale = False
            MsgBox("Il Codice Fiscale inserito non è valido", MsgBoxStyle.Critical, "Controllo Codice Fiscale")
        End If

        Return FormatoCodiceFiscale

    End Function

    Function FormatoPartitaIVA(ByRef PartitaIVA As String) As Boolean
        ' Null, empty or any non-digit character (pattern *[!0-9]*) fails before the length test,
        ' so "1234567890A" gets the digit message and "123" gets the length message.
        If String.IsNullOrEmpty(PartitaIVA) OrElse PartitaIVA Like "*[!0-9]*" Then
            MsgBox("La partita IVA è costituita da 11 caratteri numerici !", vbCritical, "Controllo Partita IVA")
            Return False
        Else
            If Len(PartitaIVA) <> 11 Then
                MsgBox("La partita IVA deve avere una lunghezza di 11 caratteri !", vbCritical, "Controllo Partita IVA")
                Return False
            Else
                Return True
            End If
        End If
    End Function

#End Region

#Region " Sistema Information"

    Function NomeComputer() As String
        Dim Rit As String
        Dim Trovato As Integer
        Const N_COMPUTER = 255
        ' The buffer of 255 spaces is filled by GetComputerName with the name and a terminating
        ' character. Trim removes the trailing spaces, and Mid then drops the last character. For
        ' example, "PC01" plus a terminator and padding yields "PC01".
        Rit = Space(N_COMPUTER)
        Trovato = GetComputerName(Rit, N_COMPUTER)
        ' A zero return from the API means failure, and an empty string is returned.
        If Trovato <> 0 Then
            Rit = Trim(Rit)
            Return Mid(Rit, 1, Len(Rit) - 1)
        Else
            Return ""
        End If
    End Function

#End Region

#Region " Dialog "

#Region " Browser "

    ' Questa procedura permette di selezione un archivio mediante il 
    ' pannello di ricerca classico di Windows
    Function CercaFile(ByRef FinestraDialogo As OpenFileDialog, ByRef Titolo As String, _
            ByRef TipoFile As String, ByRef EstensioneFile As String, ByRef ControlloEsistenzaFile As Boolean) As String
        ' The previous name is cleared, so a cancelled dialog leaves FileName empty and the
        ' function returns "".
        FinestraDialogo.FileName = ""
        FinestraDialogo.Title = Titolo

        ' ReadOnlyChecked is True in both branches; only CheckFileExists follows the flag.
        If ControlloEsistenzaFile Then
            FinestraDialogo.ReadOnlyChecked = True
            FinestraDialogo.CheckFileExists = True
        Else
            FinestraDialogo.ReadOnlyChecked = True
            FinestraDialogo.CheckFileExists = False
        End If

        ' For example, TipoFile "Testo" and EstensioneFile "txt" give "Testo (*.txt)|*.txt|Tutti i
        ' Files (*.*)|*.*", with the typed filter listed first.
        FinestraDialogo.Filter = TipoFile & " (*." & EstensioneFile & ")|*." & EstensioneFile & _
                                 "|Tutti i Files (*.*)|*.*"
        FinestraDialogo.DefaultExt = EstensioneFile

        On Error Resume Next

        FinestraDialogo.ShowDialog()

        ' The dialog result is not checked; cancelling is detected through the empty FileName
        ' cleared above, and any error number also returns "".
        If Err.Number Or FinestraDialogo.FileName = "" Then
            Return ""
        End If

        On Error GoTo 0

        CercaFile = FinestraDialogo.FileName

        ' Ritorna alla partizione primaria
        ChDrive("C")

    End Function

    ' Questa funzione salva il file sul percorso che viene selezionato dall'utente
    Function SalvaFile(ByRef FinestraDialogo As SaveFileDialog, ByRef Titolo As String,
            ByRef TipoFile As String, ByRef EstensioneFile As String, Optional ByRef NomeFile As String = "") As String

        ' NomeFile pre-fills a suggested name, so FileName may be non-empty after Cancel; that is
        ' why the DialogResult is tested below as well.
        FinestraDialogo.FileName = NomeFile
        FinestraDialogo.Title = Titolo
        ' Without the overwrite prompt, choosing an existing file returns its path with no
        ' confirmation.
        FinestraDialogo.OverwritePrompt = False
        FinestraDialogo.Filter = TipoFile & " (*." & EstensioneFile & ")|*." & EstensioneFile & _
                                 "|Tutti i Files (*.*)|*.*"
        FinestraDialogo.DefaultExt = EstensioneFile

        On Error Resume Next

        Dim Esito As DialogResult = FinestraDialogo.ShowDialog()

        If Err.Number Or Esito <> DialogResult.OK Or FinestraDialogo.FileName = "" Then
            Return ""
        End If

        On Error GoTo 0

        ' Ritorna alla partizione primaria
        ChDrive("C")

        ' This line is reached only after OK with a non-empty name; like CercaFile, the drive is
        ' switched to C only on success.
        Return FinestraDialogo.FileName

    End Function

#End Region

#End Region

#Region " Directory "

    Function DirectoryWindows() As String
        Dim NomeParam As New VB6.FixedLengthString(255)
        Dim Lunghezza As Integer
        ' The API returns the number of characters written, excluding the terminator, so Left
        ' keeps just the path; 0 means failure and gives "".
        Lunghezza = GetWindowsDirectory(NomeParam.Value, 255)

        If Lunghezza > 0 Then
            Return Microsoft.VisualBasic.Left(NomeParam.Value, Lunghezza)
        Else
            Return ""
        End If
    End Function

    Function DirectorySystem() As String
        Dim NomeParam As New VB6.FixedLengthString(255)
        Dim Lunghezza As Integer

        ' Uses the same length handling as DirectoryWindows.
        Lunghezza = GetSystemDirectory(NomeParam.Value, 255)

        If Lunghezza > 0 Then
            Return Microsoft.VisualBasic.Left(NomeParam.Value, Lunghezza)
        Else
            Return ""
        End If
    End Function

    Function NomeMese(ByRef NumeroMese As Short) As String
        ' Maps 1-12 to Italian month names; any other value, such as 0 or 13, returns "".
        Select Case NumeroMese
            Case 1 : Return "Gennaio"
            Case 2 : Return "Febbraio"
            Case 3 : Return "Marzo"
            Case 4 : Return "Aprile"
            Case 5 : Return "Maggio"
            Case 6 : Return "Giugno"
            Case 7 : Return "Luglio"
            Case 8 : Return "Agosto"
            Case 9 : Return "Settembre"
            Case 10 : Return "Ottobre"
            Case 11 : Return "Novembre"
            Case 12 : Return "Dicembre"
            Case Else : Return ""
        End Select
    End Function

#End Region

#Region " Methods "

    '*******************************************************************
    '*  Nome Funzione     : PosizionaFinestra
    '*  Tipo Funzione     : Public
    '*  Descrizione       : Imposta la posizione a video di una finestra
    '*******************************************************************
    Sub PosizionaFinestra(ByRef Finestra As Form, Optional ByRef Altezza As Integer = 0, Optional ByRef Larghezza As Integer = 0, Optional ByRef Posizione As PosizioneForm = PosizioneForm.Centro)

        ' Altezza and Larghezza are in twips and converted to pixels, and 0 keeps the current
        ' size. Resizing happens before positioning, so the placement below uses the new size.
        If Altezza <> 0 Then
            Finestra.Height = VB6.TwipsToPixelsY(Altezza)
        End If

        If Larghezza <> 0 Then
            Finestra.Width = VB6.TwipsToPixelsX(Larghezza)
        End If

        Select Case Posizione
            Case PosizioneForm.AltoSinistra
                ' A 50-twip margin from the top-left corner, converted to pixels separately for
                ' each axis.
                Finestra.Left = VB6.TwipsToPixelsX(50)
                Finestra.Top = VB6.TwipsToPixelsY(50)
            Case PosizioneForm.AltoDestra
                ' The left edge is the screen width minus the form width minus 50, all in twips,
                ' then converted back to pixels.
                Finestra.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Finestra.Width) - 50)
                Finestra.Top = VB6.TwipsToPixelsY(50)
            Case PosizioneForm.BassoSinistra
                Finestra.Left = VB6.TwipsToPixelsX(50)
                ' Bottom placements use the full primary screen bounds, not the working area.
                Finestra.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Finestra.Height) - 50)
            Case PosizioneForm.BassoDestra
                Finestra.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Finestra.Width) - 50)
                Finestra.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Finestra.Height) - 50)
            Case PosizioneForm.Centro
                ' Centring splits the free space evenly. For example, at 15 twips per pixel a 1920
                ' px screen and an 800 px form give (28800 - 12000) / 2 = 8400 twips, which is 560
                ' px.
                Finestra.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Screen.PrimaryScreen.Bounds.Width) - VB6.PixelsToTwipsX(Finestra.Width)) / 2)
                Finestra.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(Finestra.Height)) / 2)
        End Select

    End Sub

#End Region

End Class
