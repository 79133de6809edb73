' A dialog that inserts or edits one authorization record in one of four collections: transport,
' storage, treatment or disposal. On load, the first character of Sistema.ScambioDati picks the
' collection and the rest of that string is either empty (new record) or the position of the
' record to edit. Load fills the lists and copies a stored record into the controls. Confirm
' builds a candidate record from the controls, checks it, then adds it or copies its values onto
' the stored record and closes. AziendaIsMudEnabled and IsImpianto are read during Load, so they
' must be set before the form is shown.
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility

Friend Class Autorizzazioni
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set in Load; True when ScambioDati held no position after the type character, and
    ''' Conferma_Click then adds a record instead of updating one.
    ''' </summary>
    Dim Inserimento As Boolean
    ''' <summary>
    ''' Collection selector 1 to 4 taken from the first character of ScambioDati; any other value
    ''' matches no Case in Load or Conferma_Click.
    ''' </summary>
    Dim TipoAutorizzazione As Byte
    ''' <summary>
    ''' Position read once in Load and reused in Conferma_Click, so both fetch the same stored item.
    ''' </summary>
    Dim SavPosizione As Short
    Dim m_AziendaIsMudEnabled As Boolean
    Dim m_IsImpianto As Boolean
    ''' <summary>
    ''' Shows the full text of the MUD authorization type; it is released in
    ''' Autorizzazioni_Disposed.
    ''' </summary>
    Dim tt As New Windows.Forms.ToolTip

    Public Property AziendaIsMudEnabled() As Boolean
        Get
            Return m_AziendaIsMudEnabled
        End Get
        Set(ByVal value As Boolean)
            m_AziendaIsMudEnabled = value
        End Set
    End Property

    Public Property IsImpianto() As Boolean
        Get
            Return m_IsImpianto
        End Get
        Set(ByVal value As Boolean)
            m_IsImpianto = value
        End Set
    End Property

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Autorizzazioni_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        tt.Dispose()
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Ris As Boolean
        Dim Aut As Autorizzazione
        Dim Salvata As Autorizzazione
        'Controllo congruità dati in input
        On Error GoTo errore
        'Impostazione Autorizzazione
        Aut = New Autorizzazione
        If Inserimento Then
            ' In edit mode Riferimento is not among the fields copied back below, so the stored
            ' item keeps its own value.
            Aut.Riferimento = -1
        Else
            Select Case TipoAutorizzazione
                Case 1
                    Aut = AutorizzazioniTrasporto.Item(SavPosizione)
                Case 2
                    Aut = AutorizzazioniStoccaggio.Item(SavPosizione)
                Case 3
                    Aut = AutorizzazioniTrattamento.Item(SavPosizione)
                Case 4
                    Aut = AutorizzazioniSmaltimento.Item(SavPosizione)
            End Select
            ' The fields below are checked on a new item carrying the stored waste type, and copied
            ' onto the stored item only once they pass.
            Salvata = Aut
            Aut = New Autorizzazione With {.TipoRifiuto = Salvata.TipoRifiuto}
        End If

        Aut.NumeroAutorizzazione = NumeroAutorizzazione.Text
        ' A null picker value is stored as an empty string rather than a date.
        If IsDBNull(InizioValidità.Value) Then
            Aut.InizioValidità = ""
        Else
            Aut.InizioValidità = InizioValidità.Value
        End If
        If IsDBNull(Scadenza.Value) Then
            Aut.Scadenza = ""
        Else
            Aut.Scadenza = Scadenza.Value
        End If
        ' With no selection, TipoRifiuto keeps its prior value: the default on a new record, or
        ' the stored type carried over when editing.
        If TipoRifiuto.SelectedIndex <> -1 Then
            Aut.TipoRifiuto = VB6.GetItemData(TipoRifiuto, TipoRifiuto.SelectedIndex)
        End If
        Aut.Regione = Regione.Text
        Aut.QuantitàMassima = QuantitàMassima.Text

        ' A failed check returns with the form still open and nothing written to any collection.
        Ris = Aut.ControllaDati()
        If Not Ris Then
            Return
        End If

        ' This must run before the MUD check below, which reads the two operation strings it
        ' builds.
        GenerateAuthorizationsStrings(Aut)
        Aut.IsRinnovoAutocertificato = chkIsRinnovo.Checked
        Aut.TipologiaAutorizzazioneMUD = cmbTipoAutorizzazione.SelectedIndex
        Aut.EnteRilascio = cmbEnteRilascio.SelectedIndex
        Aut.IsScaduta = chkIsScaduta.Checked
        ' For example, with MUD enabled, a plant, no operation boxes ticked and the expired box
        ' unticked, this blocks saving; ticking expired skips the rule.
        If (m_AziendaIsMudEnabled AndAlso _
            m_IsImpianto AndAlso Aut.OperazioniRecupero.Length + Aut.OperazioniSmaltimento.Length = 0 AndAlso Not Aut.IsScaduta) Then
            MessageBox.Show("L'azienda è abilitata alla generazione del MUD, occorre specificare le operazioni autorizzate.", "Dati incompleti", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' A ticked box counts only while enabled, and enabling depends on the MUD authorization
        ' type chosen.
        Aut.AutorizzazioneEOW = (chkIsEoW.Checked And chkIsEoW.Enabled)
        Aut.SvolgeAttivitaGestioneRAEE = chkGestioneRAEE.Checked

        ' A new item is added; in edit mode the checked values are copied onto the stored item.
        If Inserimento Then
            Select Case TipoAutorizzazione
                Case 1
                    AutorizzazioniTrasporto.Add(Aut)
                Case 2
                    AutorizzazioniStoccaggio.Add(Aut)
                Case 3
                    AutorizzazioniTrattamento.Add(Aut)
                Case 4
                    AutorizzazioniSmaltimento.Add(Aut)
            End Select
        Else
            With Salvata
                .NumeroAutorizzazione = Aut.NumeroAutorizzazione
                .InizioValidità = Aut.InizioValidità
                .Scadenza = Aut.Scadenza
                .TipoRifiuto = Aut.TipoRifiuto
                .Regione = Aut.Regione
                .QuantitàMassima = Aut.QuantitàMassima
                .OperazioniRecupero = Aut.OperazioniRecupero
                .OperazioniSmaltimento = Aut.OperazioniSmaltimento
                .IsRinnovoAutocertificato = Aut.IsRinnovoAutocertificato
                .TipologiaAutorizzazioneMUD = Aut.TipologiaAutorizzazioneMUD
                .EnteRilascio = Aut.EnteRilascio
                .IsScaduta = Aut.IsScaduta
                .AutorizzazioneEOW = Aut.AutorizzazioneEOW
                .SvolgeAttivitaGestioneRAEE = Aut.SvolgeAttivitaGestioneRAEE
            End With
        End If
        Aut = Nothing
        Me.Close()

        Exit Sub

errore:
        ' After the message the procedure ends and the form stays open.
        MsgBox(Err.Description & vbCrLf & Err.Number, MsgBoxStyle.OkOnly, "")
        Exit Sub
    End Sub

    Private Sub Autorizzazioni_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim MyAut As Autorizzazione = New Autorizzazione
        Dim Regioni As Collection = New Collection
        Dim MyTipiRifiuti As TipologiaRifiuti
        Dim I As Short
        Dim ListaTipiRifiuti As Collection
        Dim objComune As Comune
        MyTipiRifiuti = New TipologiaRifiuti
        objComune = New Comune
        Cursor.Current = Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' E.g. ScambioDati "23" gives type 2, and the next line rewrites ScambioDati to "3", so
        ' afterwards it holds only the position.
        TipoAutorizzazione = Microsoft.VisualBasic.Left(Sistema.ScambioDati, 1)
        Sistema.ScambioDati = Microsoft.VisualBasic.Right(Sistema.ScambioDati, Len(Sistema.ScambioDati) - 1)
        'Caricamento tipi di rifiuto
        ListaTipiRifiuti = FunzioniArchivi.ListaTipologieRifiuti
        For Each MyTipiRifiuti In ListaTipiRifiuti
            TipoRifiuto.Items.Add(MyTipiRifiuti.Descrizione)
            ' Each entry carries its Tipologia code, so Conferma_Click stores the code rather than
            ' the description.
            VB6.SetItemData(TipoRifiuto, TipoRifiuto.Items.Count - 1, MyTipiRifiuti.Tipologia)
        Next
        'Caricamento Regioni
        Regioni = FunzioniArchivi.ListaRegioni
        ' "Nazionale" takes index 0, ahead of every region name.
        Regione.Items.Add("Nazionale")
        For Each objComune In Regioni
            Regione.Items.Add(objComune.Regione)
        Next
        cmbEnteRilascio.Items.AddRange(Autorizzazione.EnteRilascioDescription)
        ' Index 0 is the default for new records; edit mode overwrites both combo selections
        ' below.
        cmbEnteRilascio.SelectedIndex = 0
        cmbTipoAutorizzazione.Items.AddRange(Autorizzazione.DescrizioneTipologiaAutorizzazioniMUD)
        cmbTipoAutorizzazione.SelectedIndex = 0

        'plugin MUD è attivo - cambio il colore ai controlli che sono richiesti
        If m_AziendaIsMudEnabled And m_IsImpianto Then
            Me.cmbEnteRilascio.BackColor = Color.FromArgb(255, 255, 128)
            Me.cmbTipoAutorizzazione.BackColor = Color.FromArgb(255, 255, 128)
        Else
            Me.cmbEnteRilascio.BackColor = SystemColors.Window
            Me.cmbTipoAutorizzazione.BackColor = SystemColors.Window
        End If
        ' For non-plants the operation groups are disabled, so Conferma_Click produces empty
        ' operation strings.
        If Not m_IsImpianto Then
            grpOperazioniRecupero.Enabled = False
            grpOperazioniSmaltimento.Enabled = False
            chkIsRinnovo.Enabled = False
            cmbTipoAutorizzazione.Enabled = False
        End If
        ' New record: both dates start today and the quantity starts at "0".
        If Sistema.ScambioDati = "" Then
            'Caricamento nuova autorizzazione
            InizioValidità.Value = Today
            Scadenza.Value = Today
            QuantitàMassima.Text = "0"
            Inserimento = True
        Else
            SavPosizione = Sistema.ScambioDati
            Select Case TipoAutorizzazione
                Case 1
                    MyAut = AutorizzazioniTrasporto.Item(SavPosizione)
                Case 2
                    MyAut = AutorizzazioniStoccaggio.Item(SavPosizione)
                Case 3
                    MyAut = AutorizzazioniTrattamento.Item(SavPosizione)
                Case 4
                    MyAut = AutorizzazioniSmaltimento.Item(SavPosizione)
            End Select

            NumeroAutorizzazione.Text = MyAut.NumeroAutorizzazione
            If IsDBNull(MyAut.InizioValidità) Then
                InizioValidità.Value = ""
            Else
                InizioValidità.Value = MyAut.InizioValidità
            End If
            If IsDBNull(MyAut.Scadenza) Then
                Scadenza.Value = ""
            Else
                Scadenza.Value = MyAut.Scadenza
            End If

            ' The waste type is matched by code; if nothing matches, the selection stays at -1 and
            ' Conferma_Click keeps the stored type.
            For I = 0 To TipoRifiuto.Items.Count - 1
                If MyAut.TipoRifiuto = VB6.GetItemData(TipoRifiuto, I) Then
                    TipoRifiuto.SelectedIndex = I
                    Exit For
                End If
            Next
            ' The region is matched by its displayed text, "Nazionale" included.
            For I = 0 To Regione.Items.Count - 1
                If MyAut.Regione = VB6.GetItemString(Regione, I) Then
                    Regione.SelectedIndex = I
                    Exit For
                End If
            Next
            ' Shown with group separators, so 12500 appears as 12.500 or 12,500 depending on the
            ' current culture.
            QuantitàMassima.Text = VB6.Format(MyAut.QuantitàMassima, "#,##0")
            Inserimento = False

            chkIsRinnovo.Checked = MyAut.IsRinnovoAutocertificato
            cmbEnteRilascio.SelectedIndex = MyAut.EnteRilascio
            ' Setting this index raises cmbTipoAutorizzazione_SelectedIndexChanged, which enables
            ' or disables chkIsEoW before its stored value is applied below.
            cmbTipoAutorizzazione.SelectedIndex = MyAut.TipologiaAutorizzazioneMUD
            ReadAuthorizationsStrings(MyAut)
            chkIsScaduta.Checked = MyAut.IsScaduta
            chkIsEoW.Checked = MyAut.AutorizzazioneEOW
            chkGestioneRAEE.Checked = MyAut.SvolgeAttivitaGestioneRAEE
        End If

        MyAut = Nothing
        Regioni = Nothing
        MyTipiRifiuti = Nothing
        objComune = Nothing

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NumeroAutorizzazione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroAutorizzazione.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The returned code replaces the typed character, and 0 means the key is dropped.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub QuantitàMassima_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles QuantitàMassima.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The current text is passed in, so whether a character is accepted can depend on what is
        ' already typed.
        KeyAscii = Sistema.CarattereNumerico(QuantitàMassima.Text, KeyAscii, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub QuantitàMassima_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles QuantitàMassima.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' An empty field becomes "0"; otherwise the value is converted to an integer and
        ' reformatted without group separators, so 12.500 becomes 12500 under an Italian culture.
        If QuantitàMassima.Text = "" Then
            QuantitàMassima.Text = "0"
        Else
            QuantitàMassima.Text = VB6.Format(CInt(QuantitàMassima.Text))
        End If
        ' Cancel is written back unchanged, so validation never keeps focus in the field.
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Ticks the checkbox named "chk" plus each code, so "X1,X2" ticks chkX1 and chkX2; an empty
    ''' string splits into one empty element, which is skipped. Boxes are only ever ticked here,
    ''' never cleared.
    ''' </summary>
    Private Sub ReadAuthorizationsStrings(ByRef aut As Autorizzazione)
        Dim allWasteOperationsR As String() = aut.OperazioniRecupero.Split(New Char() {","c})
        Dim allWasteOperationsD As String() = aut.OperazioniSmaltimento.Split(New Char() {","c})
        For Each operationstr As String In allWasteOperationsR
            If (Not String.IsNullOrEmpty(operationstr)) Then
                ' A code with no matching checkbox in the group makes the lookup return nothing
                ' and the cast fail.
                DirectCast(grpOperazioniRecupero.Controls("chk" & operationstr), CheckBox).Checked = True
            End If
        Next

        For Each operationstr As String In allWasteOperationsD
            If (Not String.IsNullOrEmpty(operationstr)) Then
                DirectCast(grpOperazioniSmaltimento.Controls("chk" & operationstr), CheckBox).Checked = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the comma-separated code lists from the ticked boxes, the reverse of
    ''' ReadAuthorizationsStrings: ticked chkX1 and chkX2 give "X1,X2," and the trailing comma is
    ''' trimmed to "X1,X2". With none ticked the result is an empty string.
    ''' </summary>
    Private Sub GenerateAuthorizationsStrings(ByRef aut As Autorizzazione)
        Dim recoverystr As New StringBuilder(51)
        Dim osmaltimento As New StringBuilder(51)
        ' Every control in each group is cast to CheckBox, so the groups must hold only
        ' checkboxes.
        For Each chk As CheckBox In grpOperazioniRecupero.Controls
            If chk.Checked Then
                ' Substring(3) removes the three-character "chk" prefix and leaves only the
                ' operation code.
                recoverystr.AppendFormat("{0},", chk.Name.Substring(3))
            End If
        Next
        For Each chk As CheckBox In grpOperazioniSmaltimento.Controls
            If chk.Checked Then
                osmaltimento.AppendFormat("{0},", chk.Name.Substring(3))
            End If
        Next
        aut.OperazioniRecupero = recoverystr.ToString.TrimEnd(New Char() {","c})
        aut.OperazioniSmaltimento = osmaltimento.ToString.TrimEnd(New Char() {","c})
    End Sub

    Private Sub cmbTipoAutorizzazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoAutorizzazione.SelectedIndexChanged
        tt.AutoPopDelay = 2000
        tt.ReshowDelay = 0
        tt.SetToolTip(Me.cmbTipoAutorizzazione, cmbTipoAutorizzazione.Text)
        ' Indexes 1, 2, 4 and 5 allow the end-of-waste flag; any other index clears and disables
        ' it, so an end-of-waste value is never saved for those types.
        Select Case DirectCast(sender, ComboBox).SelectedIndex
            Case 1, 2, 4, 5
                'ASR o provvise ordinarie - 
                'comunicazione art. 216 - si è sempre nel caso di rifiuti pericolosi
                chkIsEoW.Enabled = True
            Case 3
                chkIsEoW.Checked = False
                chkIsEoW.Enabled = False
            Case Else
                chkIsEoW.Checked = False
                chkIsEoW.Enabled = False
        End Select
    End Sub
End Class
