' Edits one waste record: on load it fills the pick lists and either sets defaults for a new
' waste, when VariabiliCostanti.Sistema.ScambioDati is empty, or loads the waste whose code that
' string holds. Conferma copies every control into a Rifiuto object and inserts or updates it. The
' per-local-unit stock thresholds in GestioneRifiuti are written to the database as soon as they
' are added or removed. They are keyed by the waste's code, or by 0 while the waste is new. Load
' sets Inserimento and SavCodice first, and every threshold and save method afterwards chooses its
' key and its action from them.
Option Strict Off
Option Explicit On

Imports dc = DelegheClassifiche
Imports LorreNor.Autorizzazione
Friend Class Rifiuti

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by Load: True when the form opened with no code to edit. It picks insert or update in
    ''' Conferma, and 0 or SavCodice as the threshold key in cmdAdd and LoadGestioneRifiuti.
    ''' </summary>
    Dim Inserimento As Boolean
    ''' <summary>
    ''' Code of the waste being edited, taken from ScambioDati in Load and converted implicitly to
    ''' Short; it is only read when Inserimento is False.
    ''' </summary>
    Dim SavCodice As Short
    ''' <summary>
    ''' Local unit picked through cmdSelectUL; it stays 0 until a unit is found, and while it is 0,
    ''' cmdAdd inserts nothing.
    ''' </summary>
    Private m_IDUnitaLocale As Integer
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, including the one Conferma makes after a successful insert; by then the
    ''' 0-keyed rows have been moved, so the delete no longer finds them. The delete removes every
    ''' row with Rifiuto 0, whatever its unit.
    ''' </summary>
    Private Sub Rifiuti_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The thresholds of a new waste that was not saved go with it.
        If Inserimento Then VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("DELETE FROM GestioneRifiuti WHERE Rifiuto = 0")
    End Sub

    Private Sub CercaTipoRifiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaTipoRifiuto.Click

        Dim Classificazione As New ClassificazioneRifiuto

        ' The dialog is modal; when it closes, ScambioDati holds the chosen classification code,
        ' and an empty string means nothing was picked.
        RicercaClassificazioneRifiuti.ShowDialog()
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            Classificazione.Codice = VariabiliCostanti.Sistema.ScambioDati
            If Classificazione.Esiste Then
                ClassificazioneEuropea.Text = Classificazione.Codice
                DescrizioneEuropea.Text = Classificazione.Descrizione
                ' Picking a classification also overwrites whatever the user had typed as the
                ' waste's own description.
                Descrizione.Text = Classificazione.Descrizione

                'Controlli sulla gestione RAEE (Modifica CR)
                SetControlliRAEE(Classificazione.Codice)

            End If
        End If
        ' Runs whether or not a code was picked; with no pick, it reads Pericoloso from a fresh
        ' ClassificazioneRifiuto. The colour is OLE &H80FFFF when Pericoloso is set, otherwise
        ' white converted to OLE and back.
        Me.ClassePericolo.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(Classificazione.Pericoloso, &H80FFFF, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)))
        Classificazione = Nothing
    End Sub

    Private Sub ClassePericolo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A 0 from CarattereAlfanumerico marks a refused key; Handled = 1, which is True under
        ' Option Strict Off, keeps the character out of the box.
        If KeyAscii = 0 Then
            eventArgs.Handled = 1
        End If
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click

        ' A fresh object is filled from the controls each time; if Aggiorna fails, the form stays
        ' open with the user's input intact.
        Dim Rifiuto As New Rifiuto

        If Inserimento = False Then
            ' Riferimento is set only when editing, so Modifica targets the saved record; after an
            ' insert, Riferimento is read back as the newly given code.
            Rifiuto.Riferimento = SavCodice
        End If
        Rifiuto.Codice = ClassificazioneEuropea.Text
        Rifiuto.Descrizione = Descrizione.Text
        ' With no type selected, Classificazione keeps the default value of a new Rifiuto.
        If TipoRifiuto.SelectedIndex <> -1 Then Rifiuto.Classificazione = Compatibility.VB6.GetItemData(TipoRifiuto, TipoRifiuto.SelectedIndex)
        Rifiuto.ClassePericolo = ClassiPericoloHelper.SerializeClassiPericolo(chkClassePericolo.CheckedItems)
        Rifiuto.StatoFisico = StatoFisico.Text
        Rifiuto.Caratteristiche = Caratteristiche.Text

        ' Radio index 0 to 3 maps to unit 1 to 4, the inverse of Load's UnitàMisura - 1; for
        ' example, _UnitàMisura_2 checked saves 3. If none is checked, UnitàMisura keeps its
        ' default.
        If GetUnitaMisuraByIndex(0).Checked Then
            Rifiuto.UnitàMisura = 1
        End If

        If GetUnitaMisuraByIndex(1).Checked Then
            Rifiuto.UnitàMisura = 2
        End If

        If GetUnitaMisuraByIndex(2).Checked Then
            Rifiuto.UnitàMisura = 3
        End If

        If GetUnitaMisuraByIndex(3).Checked Then
            Rifiuto.UnitàMisura = 4
        End If

        ' CSng needs numeric text. Validating turns an empty box into "0", and a box never focused
        ' keeps the text Load put in it.
        Rifiuto.FattoreKGLT = CSng(GetFattoreConversioneByIndex(0).Text)
        Rifiuto.FattoreKGMC = CSng(GetFattoreConversioneByIndex(1).Text)
        Rifiuto.FattoreLTKG = CSng(GetFattoreConversioneByIndex(2).Text)
        Rifiuto.FattoreLTMC = CSng(GetFattoreConversioneByIndex(3).Text)
        Rifiuto.FattoreMCKG = CSng(GetFattoreConversioneByIndex(4).Text)
        Rifiuto.FattoreMCLT = CSng(GetFattoreConversioneByIndex(5).Text)

        Rifiuto.Note = Note.Text
        Rifiuto.CicloProduttivo = txtCicloProduttivo.Text
        Rifiuto.MateriePrime = txtMateriePrimeUtilizzate.Text
        ' TryParse writes 0 back through the property when the text is empty or not a decimal, so
        ' no exception is raised here.
        Decimal.TryParse(txtQuantitaAnnuaPrevista.Text, Rifiuto.QuantitaAnnuaPrevista)
        ' Load binds this combo only when editing; for a new waste it has no data source,
        ' SelectedValue is Nothing, and an empty string is stored.
        Rifiuto.ModalitaStoccaggio = If(cmbModalitaStoccaggio.SelectedValue Is Nothing, String.Empty, cmbModalitaStoccaggio.SelectedValue)
        Rifiuto.NoteModalitaStoccaggio = txtNoteModalitaStoccaggio.Text.Trim
        ' SetControlliRAEE selects the first category for every code, so a waste whose code is not
        ' in CERRaee still saves that first category's key.
        Rifiuto.IDCategoriaRAEE = cmbCategoriaRAEE.SelectedValue

        If Inserimento = True Then
            If Rifiuto.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento) = True Then
                ' The thresholds filed under 0 move to the code the waste has just been given.
                Dim Soglie As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT * FROM GestioneRifiuti WHERE Rifiuto = 0", DAO.RecordsetTypeEnum.dbOpenDynaset)
                ' Every row with Rifiuto 0 is rewritten, for all local units, so any leftover
                ' 0-keyed rows move to this waste as well.
                Do While Not Soglie.EOF
                    Soglie.Edit()
                    Soglie.Fields("Rifiuto").Value = Rifiuto.Riferimento
                    Soglie.Update()
                    Soglie.MoveNext()
                Loop
                Soglie.Close()
                ' Closing fires FormClosed with Inserimento still True; its delete runs after the
                ' rows have been renumbered.
                Me.Close()
            End If
        Else
            If Rifiuto.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica) = True Then
                Me.Close()
            End If
        End If

    End Sub

    Private Sub Descrizione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, , 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = 1
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all six factor boxes; CarattereNumerico receives the box's current text
    ''' along with the key, so its decision can depend on what is already typed.
    ''' </summary>
    Private Sub FattoreConversione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles _FattoreConversione_5.KeyPress, _FattoreConversione_3.KeyPress, _FattoreConversione_0.KeyPress, _FattoreConversione_1.KeyPress, _FattoreConversione_4.KeyPress, _FattoreConversione_2.KeyPress, FattoreConversione.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Dim eventSenderTB As System.Windows.Forms.TextBox
        eventSenderTB = eventSender

        KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(eventSenderTB.Text, KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = 1
        End If
    End Sub

    Private Sub FattoreConversione_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _FattoreConversione_5.Validating, _FattoreConversione_3.Validating, _FattoreConversione_0.Validating, _FattoreConversione_1.Validating, _FattoreConversione_4.Validating, _FattoreConversione_2.Validating, FattoreConversione.Validating
        ' Cancel is copied and written back unchanged, so this handler never holds the focus in
        ' the box; it only rewrites the text.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim eventSenderTB As System.Windows.Forms.TextBox
        eventSenderTB = eventSender

        If eventSenderTB.Text = "" Then
            ' An empty box becomes "0", so Conferma's CSng always gets a number from a box the
            ' user has left.
            eventSenderTB.Text = "0"
        Else
            eventSenderTB.Text = Compatibility.VB6.Format(CSng(eventSenderTB.Text))
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub Rifiuti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TipologiaRifiuto As New Collection
        Dim TipoRifiuto As New TipologiaRifiuti
        Dim Rifiuto As New ClassificazioneRifiuto
        Dim Stato As New CodRiferimento
        Dim TipoRif As New LorreNor.Rifiuto
        Dim index As Short

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        VariabiliCostanti.Sistema.PosizionaFinestra(Me)

        ' Types for which IsSpecificTypeForAutorizzazione is True are not listed, so an existing
        ' waste of such a type finds no match in the selection loop below and shows no type.
        TipologiaRifiuto = VariabiliCostanti.FunzioniArchivi.ListaTipologieRifiuti()
        For Each TipoRifiuto In TipologiaRifiuto

            'Modifica 16/09/2015
            If Not TipoRifiuto.IsSpecificTypeForAutorizzazione() Then
                Me.TipoRifiuto.Items.Add(TipoRifiuto.Descrizione)
                ' The Tipologia value is stored against the item's index; Conferma and the
                ' edit-mode loop read it back with GetItemData.
                Compatibility.VB6.SetItemData(Me.TipoRifiuto, Me.TipoRifiuto.Items.Count - 1, TipoRifiuto.Tipologia)
            End If

        Next TipoRifiuto

        ' The same Collection variable is reused for the physical states, which are matched later
        ' by their description text.
        TipologiaRifiuto = VariabiliCostanti.FunzioniArchivi.ListaStatiFisici
        For Each Stato In TipologiaRifiuto
            StatoFisico.Items.Add(Stato.Descrizione)
        Next Stato
        ' A fixed list; edit mode selects by exact text, so a stored value that is not one of
        ' these five leaves nothing selected.
        Caratteristiche.Items.Add("Inodore")
        Caratteristiche.Items.Add("Odore di Solvente")
        Caratteristiche.Items.Add("Odore Sgradevole")
        Caratteristiche.Items.Add("Odore Pungente e/o Irritante")
        Caratteristiche.Items.Add("Odore di Materiale Organico in Fermentazione")

        'L'array dei fattori di conversione originario è composto dai kg, mc e lt ognuno moltiplicato per il relativo
        'fattore: in questo modo è possibile convertire tutto sia in mc che in kg che in litri.
        'Il dato è stato normalizzato al riferimento in mc trattandosi di un dato più "comodo".

        '** RIMOZIONE RIFERIMENTI CLASSE DI PERICOLO NUMERICO **
        ClassiPericoloHelper.InitializeCheckedListBoxControl(Me.chkClassePericolo)

        'Modifica CR Imballaggi
        LoadCategorieRAEE()

        ' Each default pair of factors sits at the positions that the unit at the same place
        ' enables, 0-1, 2-3 and 4-5.
        If VariabiliCostanti.Sistema.ScambioDati = "" Then
            ' Checking the first unit fires UnitàMisura_CheckedChanged, which enables only factor
            ' boxes 0 and 1.
            Me.GetUnitaMisuraByIndex(0).Checked = True
            Me.GetFattoreConversioneByIndex(0).Text = "1"
            Me.GetFattoreConversioneByIndex(1).Text = "0,001"

            Me.GetFattoreConversioneByIndex(2).Text = "1"
            Me.GetFattoreConversioneByIndex(3).Text = "0,001"

            Me.GetFattoreConversioneByIndex(4).Text = "1000"
            Me.GetFattoreConversioneByIndex(5).Text = "1000"

            Inserimento = True
        Else
            SavCodice = VariabiliCostanti.Sistema.ScambioDati

            TipoRif.Riferimento = SavCodice
            ' If no waste has this code, the controls stay at their empty state, but Inserimento
            ' is still set to False, so Conferma updates code SavCodice.
            If TipoRif.Esiste Then
                Rifiuto.Codice = TipoRif.Codice
                Me.ClassificazioneEuropea.Text = TipoRif.Codice
                If Rifiuto.Esiste Then
                    DescrizioneEuropea.Text = Rifiuto.Descrizione
                Else
                    ' Shown when the stored code is not found among the classifications, while the
                    ' code itself still appears.
                    DescrizioneEuropea.Text = "********************"
                End If
                Descrizione.Text = TipoRif.Descrizione

                ' Matches on the stored item data, not the text; the first match wins.
                For index = 0 To Me.TipoRifiuto.Items.Count - 1
                    If TipoRif.Classificazione = Compatibility.VB6.GetItemData(Me.TipoRifiuto, index) Then
                        Me.TipoRifiuto.SelectedIndex = index
                        Exit For
                    End If
                Next index  '//end index

                ' The stored string goes both into the text box and, through the helper, into the
                ' checked list; Conferma saves only the checked list, through
                ' SerializeClassiPericolo.
                Me.ClassePericolo.Text = TipoRif.ClassePericolo

                ClassiPericoloHelper.PopulateCheckedListBox(Me.chkClassePericolo, TipoRif.ClassePericolo)

                For index = 0 To Me.StatoFisico.Items.Count - 1
                    If TipoRif.StatoFisico = Compatibility.VB6.GetItemString(Me.StatoFisico, index) Then
                        Me.StatoFisico.SelectedIndex = index
                        Exit For
                    End If
                Next index  '//end index
                For index = 0 To Me.Caratteristiche.Items.Count - 1
                    If TipoRif.Caratteristiche = Compatibility.VB6.GetItemString(Me.Caratteristiche, index) Then
                        Me.Caratteristiche.SelectedIndex = index
                        Exit For
                    End If
                Next index  '//end index
                ' Expects UnitàMisura from 1 to 4, matching radio buttons 0 to 3.
                Me.GetUnitaMisuraByIndex(TipoRif.UnitàMisura - 1).Checked = True
                GetFattoreConversioneByIndex(0).Text = Compatibility.VB6.Format(TipoRif.FattoreKGLT)
                GetFattoreConversioneByIndex(1).Text = Compatibility.VB6.Format(TipoRif.FattoreKGMC)
                GetFattoreConversioneByIndex(2).Text = Compatibility.VB6.Format(TipoRif.FattoreLTKG)
                GetFattoreConversioneByIndex(3).Text = Compatibility.VB6.Format(TipoRif.FattoreLTMC)
                GetFattoreConversioneByIndex(4).Text = Compatibility.VB6.Format(TipoRif.FattoreMCKG)
                GetFattoreConversioneByIndex(5).Text = Compatibility.VB6.Format(TipoRif.FattoreMCLT)
                Note.Text = TipoRif.Note
                txtCicloProduttivo.Text = TipoRif.CicloProduttivo
                txtMateriePrimeUtilizzate.Text = TipoRif.MateriePrime
                txtQuantitaAnnuaPrevista.Text = TipoRif.QuantitaAnnuaPrevista
                ' The stocking-mode list is built only in edit mode; its first entry has an empty
                ' key, so an empty stored mode selects a blank item.
                Dim lstModalitaStoccaggio As New List(Of KeyValuePair(Of String, String))
                Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniArchivi.ListaTipiAttrezzature
                lstModalitaStoccaggio.Add(New KeyValuePair(Of String, String)("", ""))
                While Not rs.EOF
                    lstModalitaStoccaggio.Add(New KeyValuePair(Of String, String)(CStr(rs.Fields("Codice").Value), CStr(rs.Fields("Descrizione").Value)))
                    rs.MoveNext()
                End While
                cmbModalitaStoccaggio.DataSource = lstModalitaStoccaggio
                cmbModalitaStoccaggio.ValueMember = "Key"
                cmbModalitaStoccaggio.DisplayMember = "Value"
                cmbModalitaStoccaggio.SelectedValue = TipoRif.ModalitaStoccaggio
                txtNoteModalitaStoccaggio.Text = TipoRif.NoteModalitaStoccaggio

                'Modifica CR per gestione RAEE
                SetControlliRAEE(TipoRif.Codice)
                cmbCategoriaRAEE.SelectedValue = TipoRif.IDCategoriaRAEE

            End If
            Inserimento = False

        End If
        ' Everything from here on, LoadGestioneRifiuti included, relies on Inserimento and
        ' SavCodice having been set above.
        TipologiaRifiuto = Nothing
        TipoRifiuto = Nothing
        Rifiuto = Nothing
        Stato = Nothing
        TipoRif = Nothing

        'Carica dati gestione soglie per unità locale
        LoadGestioneRifiuti()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' One handler serves all four buttons; only the newly checked button acts. Units 1 and 2
    ''' enable boxes 0-1, unit 3 enables 2-3 and unit 4 enables 4-5; enabled boxes take
    ''' TipoRifiuto's back colour and disabled ones the form's.
    ''' </summary>
    Private Sub UnitàMisura_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _UnitàMisura_3.CheckedChanged, _UnitàMisura_2.CheckedChanged, _UnitàMisura_1.CheckedChanged, _UnitàMisura_0.CheckedChanged, UnitàMisura.CheckedChanged


        Dim rB As System.Windows.Forms.RadioButton = eventSender

        If rB.Checked Then
            Select Case rB.Name
                Case "_UnitàMisura_0", "_UnitàMisura_1"
                    GetFattoreConversioneByIndex(0).BackColor = TipoRifiuto.BackColor
                    GetFattoreConversioneByIndex(1).BackColor = TipoRifiuto.BackColor
                    GetFattoreConversioneByIndex(2).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(3).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(4).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(5).BackColor = Me.BackColor

                    GetFattoreConversioneByIndex(0).Enabled = True
                    GetFattoreConversioneByIndex(1).Enabled = True
                    GetFattoreConversioneByIndex(2).Enabled = False
                    GetFattoreConversioneByIndex(3).Enabled = False
                    GetFattoreConversioneByIndex(4).Enabled = False
                    GetFattoreConversioneByIndex(5).Enabled = False

                Case "_UnitàMisura_2"

                    GetFattoreConversioneByIndex(0).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(1).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(2).BackColor = TipoRifiuto.BackColor
                    GetFattoreConversioneByIndex(3).BackColor = TipoRifiuto.BackColor
                    GetFattoreConversioneByIndex(4).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(5).BackColor = Me.BackColor

                    GetFattoreConversioneByIndex(0).Enabled = False
                    GetFattoreConversioneByIndex(1).Enabled = False
                    GetFattoreConversioneByIndex(2).Enabled = True
                    GetFattoreConversioneByIndex(3).Enabled = True
                    GetFattoreConversioneByIndex(4).Enabled = False
                    GetFattoreConversioneByIndex(5).Enabled = False

                Case "_UnitàMisura_3"
                    GetFattoreConversioneByIndex(0).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(1).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(2).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(3).BackColor = Me.BackColor
                    GetFattoreConversioneByIndex(4).BackColor = TipoRifiuto.BackColor
                    GetFattoreConversioneByIndex(5).BackColor = TipoRifiuto.BackColor

                    GetFattoreConversioneByIndex(0).Enabled = False
                    GetFattoreConversioneByIndex(1).Enabled = False
                    GetFattoreConversioneByIndex(2).Enabled = False
                    GetFattoreConversioneByIndex(3).Enabled = False
                    GetFattoreConversioneByIndex(4).Enabled = True
                    GetFattoreConversioneByIndex(5).Enabled = True

            End Select


        End If
    End Sub


    ''' <summary>
    ''' Looks up the button by name among Frame1's direct children; the new RadioButton is replaced
    ''' at once, and an unknown index yields Nothing.
    ''' </summary>
    Private Function GetUnitaMisuraByIndex(ByVal index As Integer) As System.Windows.Forms.RadioButton
        Dim _GetUnitaMisuraByIndex As New System.Windows.Forms.RadioButton

        Dim ctrlNameTemplate As String = "_UnitàMisura_{0}"
        Dim ctrlName As String
        ctrlName = String.Format(ctrlNameTemplate, index)

        _GetUnitaMisuraByIndex = CType(Frame1.Controls(ctrlName), System.Windows.Forms.RadioButton)

        Return _GetUnitaMisuraByIndex
    End Function

    ''' <summary>
    ''' Same lookup as GetUnitaMisuraByIndex, among Frame2's children, for the six factor text
    ''' boxes.
    ''' </summary>
    Private Function GetFattoreConversioneByIndex(ByVal index As Integer) As System.Windows.Forms.TextBox
        Dim _GetFattoreConversioneByIndex As New System.Windows.Forms.TextBox

        Dim ctrlNameTemplate As String = "_FattoreConversione_{0}"
        Dim ctrlName As String
        ctrlName = String.Format(ctrlNameTemplate, index)

        _GetFattoreConversioneByIndex = CType(Frame2.Controls(ctrlName), System.Windows.Forms.TextBox)

        Return _GetFattoreConversioneByIndex
    End Function

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Dim sql As String
        Dim codRifiuto As Integer

        If Inserimento Then
            ' A new waste has no code until it is saved, so its thresholds are filed under 0, no
            ' waste's code; Conferma moves them to the code the waste gets, and closing unsaved
            ' drops them.
            codRifiuto = 0
        Else
            codRifiuto = SavCodice
        End If

        'Se c'è un'unità locale selezionata, provvedo ad eliminare
        'eventuali vecchi inserimenti e verifico che effettivei dati siano stati inseriti
        If m_IDUnitaLocale > 0 And Not String.IsNullOrEmpty(txtSogliaMaxGiacenza.Text) Then
            ' Non-numeric text is ignored silently, with no message.
            If IsNumeric(txtSogliaMaxGiacenza.Text) Then

                ' Deleting first keeps at most one row per unit and waste: adding 150 for a unit
                ' that already had 100 replaces the 100.
                DeleteGestioneRifiutiEntry(m_IDUnitaLocale, codRifiuto)

                'Eseguo l'inserimento
                sql = String.Format("INSERT INTO GestioneRifiuti(UnitaLocale, Rifiuto, SogliaMaxGiacenza) VALUES({0}, {1}, '{2}')", m_IDUnitaLocale, codRifiuto, CDec(txtSogliaMaxGiacenza.Text))
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

                'Ricarico la griglia
                LoadGestioneRifiuti()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Works on whole selected rows only. "Id" holds the local unit's code and the hidden "Rifiuto"
    ''' column the waste key, which together are the pair DeleteGestioneRifiutiEntry deletes.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click

        Dim ul As Integer
        Dim r As Integer

        For Each row As DataGridViewRow In dgvSoglie.SelectedRows
            ul = CInt(row.Cells("Id").Value)
            r = CInt(row.Cells("Rifiuto").Value)
            DeleteGestioneRifiutiEntry(ul, r)
        Next

        LoadGestioneRifiuti()

    End Sub

    Private Sub DeleteGestioneRifiutiEntry(ByVal ULToDelete As Integer, ByVal RifiutoToDelete As Integer)
        Dim sql As String

        ' A threshold row is identified by the pair of local unit and waste key.
        sql = String.Format("DELETE FROM GestioneRifiuti WHERE UnitaLocale={0} AND Rifiuto={1}", ULToDelete, RifiutoToDelete)
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

    End Sub

    Private Sub LoadGestioneRifiuti()

        Dim sql As String
        Dim codRifiuto As Integer
        Dim gestione As DAO.Recordset
        Dim dt As New DataTable

        'Carica dati gestione soglie per unità locale
        If Inserimento Then
            ' The same 0 as cmdAdd, so the grid of a new waste shows the rows added to it.
            codRifiuto = 0
        Else
            codRifiuto = SavCodice
        End If
        ' The inner join lists only thresholds whose unit exists in UNITA_LOCALI; the rows are
        ' keyed the same way as in cmdAdd.
        sql = String.Format("SELECT GestioneRifiuti.UnitaLocale, GestioneRifiuti.Rifiuto, GestioneRifiuti.SogliaMaxGiacenza, UNITA_LOCALI.NOME_INSEDIAMENTO " & _
                            " FROM GestioneRifiuti " & _
                            " INNER JOIN UNITA_LOCALI ON GestioneRifiuti.UnitaLocale = UNITA_LOCALI.Riferimento" & _
                            " WHERE Rifiuto={0}", codRifiuto)

        gestione = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

        ' "Id" receives the unit's code and "UnitaLocale" its name, NOME_INSEDIAMENTO; cmdRemove
        ' relies on "Id" and "Rifiuto" holding the codes.
        dt.Columns.Add("Id")
        dt.Columns.Add("Rifiuto")
        dt.Columns.Add("UnitaLocale")
        dt.Columns.Add("SogliaMaxGiacenza")
        While Not gestione.EOF
            ' "{0:n2}" gives two decimals with group separators in the current culture, for
            ' example 1500 as "1.500,00" in Italian.
            dt.Rows.Add(gestione.Fields("UnitaLocale").Value, gestione.Fields("Rifiuto").Value, gestione.Fields("NOME_INSEDIAMENTO").Value, String.Format("{0:n2}", gestione.Fields("SogliaMaxGiacenza").Value))
            gestione.MoveNext()
        End While

        dgvSoglie.DataSource = dt
        ' Column 1 is "Rifiuto": it is hidden from view but stays readable by cmdRemove.
        dgvSoglie.Columns(1).Visible = False
        dgvSoglie.Columns("SogliaMaxGiacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvSoglie.Refresh()

    End Sub

    Private Sub cmdSelectUL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectUL.Click
        Dim unitaLocale As New UnitàLocale

        ' FiltroCessate is True only while the search dialog is open and is reset right after it
        ' returns.
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False

        ' If nothing is picked, the previously chosen unit and its text are kept.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            unitaLocale.Riferimento = VariabiliCostanti.Sistema.ScambioDati
            If unitaLocale.Esiste Then
                txtUnitaLocale.Text = unitaLocale.NomeInsediamento & " - " & unitaLocale.Indirizzo & " - " & unitaLocale.Comune
                m_IDUnitaLocale = unitaLocale.Riferimento
            End If
        End If

        unitaLocale = Nothing
    End Sub

    Private Sub dgvSoglie_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvSoglie.DoubleClick
    End Sub

    'CR Rifiuti Imballaggi
    Private Sub LoadCategorieRAEE()
        ' The combo shows each item's Value and returns its Key as SelectedValue; both members are
        ' set before the data source is bound.
        cmbCategoriaRAEE.DisplayMember = "Value"
        cmbCategoriaRAEE.ValueMember = "Key"
        cmbCategoriaRAEE.DataSource = VariabiliCostanti.FunzioniArchivi.GetCategorieRAEE().ToList

    End Sub

    Private Sub SetControlliRAEE(ByVal codiceCER As String)
        'Rende visibili o meno i controlli per la gestione dei rifiuti RAEE
        If MUDAutomatico.CERRaee.Contains(codiceCER) Then
            cmbCategoriaRAEE.SelectedIndex = 0
            cmbCategoriaRAEE.Enabled = True
        Else
            cmbCategoriaRAEE.SelectedIndex = 0
            cmbCategoriaRAEE.Enabled = False
        End If
    End Sub

End Class
