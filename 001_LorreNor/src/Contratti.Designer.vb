Partial Friend Class Contratti
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

	''' <summary>
	''' Sets name, position, size and (when given) caption of one control and adds it to its
	''' container.
	''' </summary>
	Private Sub PosizionaControllo(ByVal contenitore As Control, ByVal ctl As Control, ByVal nome As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer, Optional ByVal testo As String = Nothing)
		ctl.Name = nome
		ctl.Location = New System.Drawing.Point(x, y)
		ctl.Size = New System.Drawing.Size(w, h)
		If testo IsNot Nothing Then ctl.Text = testo
		If TypeOf ctl Is Label Then DirectCast(ctl, Label).AutoSize = True
		contenitore.Controls.Add(ctl)
	End Sub

	''' <summary>
	''' Column Name is the column constant, so the code finds each column by name.
	''' </summary>
	Private Sub ImpostaColonna(ByVal col As ColumnHeader, ByVal nome As String, ByVal testo As String, ByVal larghezza As Integer)
		col.Name = nome
		col.Text = testo
		col.Width = larghezza
		Elenco.Columns.Add(col)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdStampa = New System.Windows.Forms.Button
		Me.cmdConferma = New System.Windows.Forms.Button
		Me.cmdUscita = New System.Windows.Forms.Button
		Me.tabControl = New System.Windows.Forms.TabControl
		Me.tabTestata = New System.Windows.Forms.TabPage
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtNotePagamento = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.cmbModalitaPagamento = New System.Windows.Forms.ComboBox
		Me.txtCondizioniContrattuali = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.DataScadenza = New System.Windows.Forms.DateTimePicker
		Me.DataContratto = New System.Windows.Forms.DateTimePicker
		Me.txtNote = New System.Windows.Forms.TextBox
		Me.txtDescrizione = New System.Windows.Forms.TextBox
		Me.txtAziendaCliente = New System.Windows.Forms.TextBox
		Me.cmdCercaUnitàLocale = New System.Windows.Forms.Button
		Me.txtCodiceContratto = New System.Windows.Forms.TextBox
		Me._Label1_6 = New System.Windows.Forms.Label
		Me._Label1_4 = New System.Windows.Forms.Label
		Me._Label1_0 = New System.Windows.Forms.Label
		Me._Label1_5 = New System.Windows.Forms.Label
		Me.lblDataContratto = New System.Windows.Forms.Label
		Me.lblCodiceContratto = New System.Windows.Forms.Label
		Me.tabDettaglio = New System.Windows.Forms.TabPage
		Me.txtNoteRifiuto = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.cmdAnnulla = New System.Windows.Forms.Button
		Me.cmdAggiungi = New System.Windows.Forms.Button
		Me.cmdElimina = New System.Windows.Forms.Button
		Me.txtCostoForfait = New System.Windows.Forms.TextBox
		Me.txtRicavoForfait = New System.Windows.Forms.TextBox
		Me.txtCostoAlKg = New System.Windows.Forms.TextBox
		Me.txtRicavoAlKg = New System.Windows.Forms.TextBox
		Me.Text6 = New System.Windows.Forms.TextBox
		Me.Text5 = New System.Windows.Forms.TextBox
		Me.Rifiuto = New System.Windows.Forms.ComboBox
		Me.Elenco = New System.Windows.Forms.ListView
		Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_8 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_9 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_10 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_11 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_12 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_UsoInterno = New System.Windows.Forms.ColumnHeader
		Me._Elenco_IDUlFornitore = New System.Windows.Forms.ColumnHeader
		Me._Elenco_IDImballo = New System.Windows.Forms.ColumnHeader
		Me._Elenco_QtaPrevista = New System.Windows.Forms.ColumnHeader
		Me._Elenco_NumeroImballi = New System.Windows.Forms.ColumnHeader
		Me._Elenco_TipoImballo = New System.Windows.Forms.ColumnHeader
		Me.lblRiga = New System.Windows.Forms.Label
		Me._Label1_12 = New System.Windows.Forms.Label
		Me._Label1_13 = New System.Windows.Forms.Label
		Me._Label1_10 = New System.Windows.Forms.Label
		Me._Label1_11 = New System.Windows.Forms.Label
		Me._Label1_9 = New System.Windows.Forms.Label
		Me._Label1_8 = New System.Windows.Forms.Label
		Me._Label1_7 = New System.Windows.Forms.Label
		Me.txtTotale = New System.Windows.Forms.TextBox
		Me.txtIVA = New System.Windows.Forms.TextBox
		Me.txtImponibile = New System.Windows.Forms.TextBox
		Me.txtAzienda = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.cmdCercaUnitaLocaleTitolare = New System.Windows.Forms.Button
		Me.txtAliquotaIVA = New System.Windows.Forms.TextBox
		Me._Label1_3 = New System.Windows.Forms.Label
		Me.txtOggetto = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.cmbUnitaMisuraFatturazione = New System.Windows.Forms.ComboBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.txtStatoFisicoRifiuto = New System.Windows.Forms.TextBox
		Me.lblStatoFisico = New System.Windows.Forms.Label
		Me.chkUsoInterno = New System.Windows.Forms.CheckBox
		Me.tabScadenzario = New System.Windows.Forms.TabPage
		Me.GroupBox5 = New System.Windows.Forms.GroupBox
		Me.cmdGeneraScadenze = New System.Windows.Forms.Button
		Me.Label15 = New System.Windows.Forms.Label
		Me.cmbScadenzeRitiroPredefinite = New System.Windows.Forms.ComboBox
		Me.lvScadenzario = New System.Windows.Forms.ListView
		Me.cmdSaveScadenza = New System.Windows.Forms.Button
		Me.dtpDataRitiroEffettiva = New System.Windows.Forms.DateTimePicker
		Me.dtpScadenza = New System.Windows.Forms.DateTimePicker
		Me.cmdAddScadenza = New System.Windows.Forms.Button
		Me.cmdRemoveScadenza = New System.Windows.Forms.Button
		Me.txtQtaPrevista = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.cmdSelectULFornitore = New System.Windows.Forms.Button
		Me.txtULFornitore = New System.Windows.Forms.TextBox
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.cmbImballo = New System.Windows.Forms.ComboBox
		Me.txtNumeroImballi = New System.Windows.Forms.TextBox
		Me.Label19 = New System.Windows.Forms.Label
		Me.dtpDataChiusura = New System.Windows.Forms.DateTimePicker
		Me.lblDataChiusura = New System.Windows.Forms.Label
		Me.chkIsFirmato = New System.Windows.Forms.CheckBox
		Me.tabOrdineServizio = New System.Windows.Forms.TabPage
		Me.txtNoteOrdineServizio = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Dim lblTotali As New System.Windows.Forms.Label
		Dim lblScadenza As New System.Windows.Forms.Label
		Dim lblDataRitiro As New System.Windows.Forms.Label

		Me.tabControl.SuspendLayout()
		Me.tabTestata.SuspendLayout()
		Me.tabDettaglio.SuspendLayout()
		Me.tabScadenzario.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.tabOrdineServizio.SuspendLayout()
		Me.SuspendLayout()

		'
		'Form buttons and tabs
		'
		PosizionaControllo(Me, Me.tabControl, "tabControl", 8, 8, 784, 500)
		Me.tabControl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
		PosizionaControllo(Me, Me.cmdStampa, "cmdStampa", 8, 516, 100, 30, "&Stampa")
		Me.cmdStampa.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
		PosizionaControllo(Me, Me.cmdConferma, "cmdConferma", 584, 516, 100, 30, "&Conferma")
		Me.cmdConferma.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
		PosizionaControllo(Me, Me.cmdUscita, "cmdUscita", 692, 516, 100, 30, "&Uscita")
		Me.cmdUscita.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
		Me.tabTestata.Text = "Testata"
		Me.tabTestata.Name = "tabTestata"
		Me.tabDettaglio.Text = "Dettaglio"
		Me.tabDettaglio.Name = "tabDettaglio"
		Me.tabScadenzario.Text = "Scadenzario Ritiri"
		Me.tabScadenzario.Name = "tabScadenzario"
		Me.tabOrdineServizio.Text = "Ordine di Servizio"
		Me.tabOrdineServizio.Name = "tabOrdineServizio"
		Me.tabControl.TabPages.AddRange(New TabPage() {Me.tabTestata, Me.tabDettaglio, Me.tabScadenzario, Me.tabOrdineServizio})

		'
		'tabTestata
		'
		PosizionaControllo(Me.tabTestata, Me.lblCodiceContratto, "lblCodiceContratto", 8, 15, 100, 13, "Codice Contratto")
		PosizionaControllo(Me.tabTestata, Me.txtCodiceContratto, "txtCodiceContratto", 130, 12, 120, 20)
		Me.txtCodiceContratto.MaxLength = 50
		PosizionaControllo(Me.tabTestata, Me.lblDataContratto, "lblDataContratto", 270, 15, 90, 13, "Data Contratto")
		PosizionaControllo(Me.tabTestata, Me.DataContratto, "DataContratto", 370, 12, 110, 20)
		Me.DataContratto.Format = DateTimePickerFormat.Short
		PosizionaControllo(Me.tabTestata, Me._Label1_6, "_Label1_6", 500, 15, 90, 13, "Data Scadenza")
		PosizionaControllo(Me.tabTestata, Me.DataScadenza, "DataScadenza", 600, 12, 120, 20)
		Me.DataScadenza.Format = DateTimePickerFormat.Short
		Me.DataScadenza.ShowCheckBox = True
		Me.ToolTip1.SetToolTip(Me.DataScadenza, "Senza data il contratto si rinnova tacitamente")
		PosizionaControllo(Me.tabTestata, Me.Label8, "Label8", 8, 45, 100, 13, "Titolare")
		PosizionaControllo(Me.tabTestata, Me.txtAzienda, "txtAzienda", 130, 42, 580, 20)
		Me.txtAzienda.ReadOnly = True
		PosizionaControllo(Me.tabTestata, Me.cmdCercaUnitaLocaleTitolare, "cmdCercaUnitaLocaleTitolare", 716, 41, 30, 22, "...")
		Me.ToolTip1.SetToolTip(Me.cmdCercaUnitaLocaleTitolare, "Cerca l'unità locale titolare")
		PosizionaControllo(Me.tabTestata, Me._Label1_0, "_Label1_0", 8, 75, 100, 13, "Cliente")
		PosizionaControllo(Me.tabTestata, Me.txtAziendaCliente, "txtAziendaCliente", 130, 72, 580, 20)
		Me.txtAziendaCliente.ReadOnly = True
		PosizionaControllo(Me.tabTestata, Me.cmdCercaUnitàLocale, "cmdCercaUnitàLocale", 716, 71, 30, 22, "...")
		Me.ToolTip1.SetToolTip(Me.cmdCercaUnitàLocale, "Cerca l'unità locale cliente")
		PosizionaControllo(Me.tabTestata, Me.Label9, "Label9", 8, 105, 100, 13, "Oggetto")
		PosizionaControllo(Me.tabTestata, Me.txtOggetto, "txtOggetto", 130, 102, 616, 20)
		Me.txtOggetto.MaxLength = 255
		PosizionaControllo(Me.tabTestata, Me._Label1_4, "_Label1_4", 8, 135, 100, 13, "Descrizione")
		PosizionaControllo(Me.tabTestata, Me.txtDescrizione, "txtDescrizione", 130, 132, 616, 20)
		Me.txtDescrizione.MaxLength = 250
		PosizionaControllo(Me.tabTestata, Me._Label1_3, "_Label1_3", 8, 165, 100, 13, "Aliquota IVA %")
		PosizionaControllo(Me.tabTestata, Me.txtAliquotaIVA, "txtAliquotaIVA", 130, 162, 60, 20)
		PosizionaControllo(Me.tabTestata, Me.lblDataChiusura, "lblDataChiusura", 270, 165, 90, 13, "Data Chiusura")
		PosizionaControllo(Me.tabTestata, Me.dtpDataChiusura, "dtpDataChiusura", 370, 162, 120, 20)
		Me.dtpDataChiusura.Format = DateTimePickerFormat.Short
		Me.dtpDataChiusura.ShowCheckBox = True
		Me.dtpDataChiusura.Checked = False
		PosizionaControllo(Me.tabTestata, Me.chkIsFirmato, "chkIsFirmato", 500, 163, 246, 20, "Offerta firmata (convertita in contratto)")
		PosizionaControllo(Me.tabTestata, Me.Label2, "Label2", 8, 195, 110, 13, "Modalità pagamento")
		PosizionaControllo(Me.tabTestata, Me.cmbModalitaPagamento, "cmbModalitaPagamento", 130, 192, 250, 21)
		Me.cmbModalitaPagamento.DropDownStyle = ComboBoxStyle.DropDownList
		PosizionaControllo(Me.tabTestata, Me.Label3, "Label3", 400, 195, 90, 13, "Note pagamento")
		PosizionaControllo(Me.tabTestata, Me.txtNotePagamento, "txtNotePagamento", 500, 192, 246, 20)
		Me.txtNotePagamento.MaxLength = 255
		PosizionaControllo(Me.tabTestata, Me.Label1, "Label1", 8, 225, 118, 13, "Condizioni contrattuali")
		PosizionaControllo(Me.tabTestata, Me.txtCondizioniContrattuali, "txtCondizioniContrattuali", 130, 222, 616, 110)
		Me.txtCondizioniContrattuali.Multiline = True
		Me.txtCondizioniContrattuali.ScrollBars = ScrollBars.Vertical
		PosizionaControllo(Me.tabTestata, Me._Label1_5, "_Label1_5", 8, 345, 100, 13, "Note")
		PosizionaControllo(Me.tabTestata, Me.txtNote, "txtNote", 130, 342, 616, 80)
		Me.txtNote.Multiline = True
		Me.txtNote.ScrollBars = ScrollBars.Vertical
		Me.txtNote.MaxLength = 250

		'
		'tabDettaglio
		'
		PosizionaControllo(Me.tabDettaglio, Me.Elenco, "Elenco", 8, 8, 760, 220)
		Me.Elenco.View = View.Details
		Me.Elenco.FullRowSelect = True
		Me.Elenco.GridLines = True
		Me.Elenco.HideSelection = False
		Me.Elenco.MultiSelect = False
		ImpostaColonna(Me._Elenco_ColumnHeader_1, RIGA_COL_NAME, "Riga", 40)
		ImpostaColonna(Me._Elenco_ColumnHeader_2, DESCRIPTION_COL_NAME, "Rifiuto / Servizio", 220)
		ImpostaColonna(Me._Elenco_ColumnHeader_3, RANGE_FROM_COL_NAME, "Da Kg", 60)
		ImpostaColonna(Me._Elenco_ColumnHeader_4, RANGE_TO_COL_NAME, "A Kg", 60)
		ImpostaColonna(Me._Elenco_ColumnHeader_5, COSTO_KG_COL_NAME, "Costo/Kg", 70)
		ImpostaColonna(Me._Elenco_ColumnHeader_6, RICAVO_KG_COL_NAME, "Ricavo/Kg", 70)
		ImpostaColonna(Me._Elenco_ColumnHeader_7, COSTO_FORFAIT_COL_NAME, "Costo forfait", 80)
		ImpostaColonna(Me._Elenco_ColumnHeader_8, RICAVO_FORFAIT_COL_NAME, "Ricavo forfait", 80)
		ImpostaColonna(Me._Elenco_ColumnHeader_9, ID_RIFIUTO_COL_NAME, "", 0)
		ImpostaColonna(Me._Elenco_ColumnHeader_10, NOTE_COL_NAME, "Note", 150)
		ImpostaColonna(Me._Elenco_ColumnHeader_11, UM_COL_NAME, "U.M.", 50)
		ImpostaColonna(Me._Elenco_ColumnHeader_12, STATO_FISICO_COL_NAME, "Stato fisico", 80)
		ImpostaColonna(Me._Elenco_UsoInterno, USO_INTERNO_COL_NAME, "Uso interno", 70)
		ImpostaColonna(Me._Elenco_IDUlFornitore, ID_UL_FORNITORE_COL_NAME, "", 0)
		ImpostaColonna(Me._Elenco_IDImballo, ID_IMBALLO_COL_NAME, "", 0)
		ImpostaColonna(Me._Elenco_QtaPrevista, QTA_PREVISTA_COL_NAME, "Qta prevista", 75)
		ImpostaColonna(Me._Elenco_NumeroImballi, NUM_IMBALLI_COL_NAME, "N. imballi", 65)
		ImpostaColonna(Me._Elenco_TipoImballo, TIPO_IMBALLO_COL_NAME, "Imballo", 120)
		PosizionaControllo(Me.tabDettaglio, Me._Label1_7, "_Label1_7", 8, 239, 100, 13, "Rifiuto / Servizio")
		PosizionaControllo(Me.tabDettaglio, Me.Rifiuto, "Rifiuto", 110, 236, 420, 21)
		Me.Rifiuto.DropDownStyle = ComboBoxStyle.DropDown
		Me.ToolTip1.SetToolTip(Me.Rifiuto, "Scegliere un rifiuto o scrivere la descrizione di un servizio")
		PosizionaControllo(Me.tabDettaglio, Me.lblRiga, "lblRiga", 540, 239, 70, 13, "Nuova riga")
		PosizionaControllo(Me.tabDettaglio, Me.lblStatoFisico, "lblStatoFisico", 610, 239, 65, 13, "Stato fisico")
		PosizionaControllo(Me.tabDettaglio, Me.txtStatoFisicoRifiuto, "txtStatoFisicoRifiuto", 680, 236, 88, 20)
		Me.txtStatoFisicoRifiuto.MaxLength = 50
		PosizionaControllo(Me.tabDettaglio, Me._Label1_8, "_Label1_8", 8, 267, 100, 13, "Da Kg")
		PosizionaControllo(Me.tabDettaglio, Me.Text5, "Text5", 110, 264, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me._Label1_9, "_Label1_9", 230, 267, 90, 13, "A Kg")
		PosizionaControllo(Me.tabDettaglio, Me.Text6, "Text6", 330, 264, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me.Label12, "Label12", 450, 267, 100, 13, "U.M. fatturazione")
		PosizionaControllo(Me.tabDettaglio, Me.cmbUnitaMisuraFatturazione, "cmbUnitaMisuraFatturazione", 560, 264, 100, 21)
		Me.cmbUnitaMisuraFatturazione.DropDownStyle = ComboBoxStyle.DropDownList
		PosizionaControllo(Me.tabDettaglio, Me.chkUsoInterno, "chkUsoInterno", 675, 265, 95, 20, "Uso interno")
		PosizionaControllo(Me.tabDettaglio, Me._Label1_10, "_Label1_10", 8, 295, 100, 13, "Costo al Kg")
		PosizionaControllo(Me.tabDettaglio, Me.txtCostoAlKg, "txtCostoAlKg", 110, 292, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me._Label1_11, "_Label1_11", 230, 295, 90, 13, "Ricavo al Kg")
		PosizionaControllo(Me.tabDettaglio, Me.txtRicavoAlKg, "txtRicavoAlKg", 330, 292, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me._Label1_12, "_Label1_12", 8, 323, 100, 13, "Costo forfait")
		PosizionaControllo(Me.tabDettaglio, Me.txtCostoForfait, "txtCostoForfait", 110, 320, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me._Label1_13, "_Label1_13", 230, 323, 90, 13, "Ricavo forfait")
		PosizionaControllo(Me.tabDettaglio, Me.txtRicavoForfait, "txtRicavoForfait", 330, 320, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me.Label18, "Label18", 8, 351, 100, 13, "Imballo")
		PosizionaControllo(Me.tabDettaglio, Me.cmbImballo, "cmbImballo", 110, 348, 320, 21)
		Me.cmbImballo.DropDownStyle = ComboBoxStyle.DropDownList
		PosizionaControllo(Me.tabDettaglio, Me.Label16, "Label16", 450, 351, 100, 13, "Qta prevista")
		PosizionaControllo(Me.tabDettaglio, Me.txtQtaPrevista, "txtQtaPrevista", 560, 348, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me.Label19, "Label19", 8, 379, 100, 13, "Numero imballi")
		PosizionaControllo(Me.tabDettaglio, Me.txtNumeroImballi, "txtNumeroImballi", 110, 376, 100, 20)
		PosizionaControllo(Me.tabDettaglio, Me.Label17, "Label17", 230, 379, 90, 13, "U.L. fornitore")
		PosizionaControllo(Me.tabDettaglio, Me.txtULFornitore, "txtULFornitore", 330, 376, 400, 20)
		Me.txtULFornitore.ReadOnly = True
		PosizionaControllo(Me.tabDettaglio, Me.cmdSelectULFornitore, "cmdSelectULFornitore", 736, 375, 30, 22, "...")
		Me.ToolTip1.SetToolTip(Me.cmdSelectULFornitore, "Cerca l'unità locale fornitore (doppio clic sul campo per toglierla)")
		PosizionaControllo(Me.tabDettaglio, Me.Label4, "Label4", 8, 407, 100, 13, "Note riga")
		PosizionaControllo(Me.tabDettaglio, Me.txtNoteRifiuto, "txtNoteRifiuto", 110, 404, 656, 20)
		Me.txtNoteRifiuto.MaxLength = 255
		PosizionaControllo(Me.tabDettaglio, Me.cmdAggiungi, "cmdAggiungi", 110, 434, 100, 26, "&Aggiungi")
		PosizionaControllo(Me.tabDettaglio, Me.cmdElimina, "cmdElimina", 216, 434, 100, 26, "&Elimina")
		PosizionaControllo(Me.tabDettaglio, Me.cmdAnnulla, "cmdAnnulla", 322, 434, 100, 26, "A&nnulla")
		PosizionaControllo(Me.tabDettaglio, lblTotali, "lblTotali", 440, 440, 120, 13, "Imponibile / IVA / Totale")
		PosizionaControllo(Me.tabDettaglio, Me.txtImponibile, "txtImponibile", 572, 437, 70, 20)
		PosizionaControllo(Me.tabDettaglio, Me.txtIVA, "txtIVA", 646, 437, 56, 20)
		PosizionaControllo(Me.tabDettaglio, Me.txtTotale, "txtTotale", 706, 437, 62, 20)
		Me.txtImponibile.ReadOnly = True
		Me.txtIVA.ReadOnly = True
		Me.txtTotale.ReadOnly = True
		Me.txtImponibile.TextAlign = HorizontalAlignment.Right
		Me.txtIVA.TextAlign = HorizontalAlignment.Right
		Me.txtTotale.TextAlign = HorizontalAlignment.Right

		'
		'tabScadenzario
		'
		PosizionaControllo(Me.tabScadenzario, Me.GroupBox5, "GroupBox5", 8, 8, 760, 56, "Genera scadenze ritiro")
		PosizionaControllo(Me.GroupBox5, Me.Label15, "Label15", 10, 24, 70, 13, "Periodicità")
		PosizionaControllo(Me.GroupBox5, Me.cmbScadenzeRitiroPredefinite, "cmbScadenzeRitiroPredefinite", 90, 20, 200, 21)
		Me.cmbScadenzeRitiroPredefinite.DropDownStyle = ComboBoxStyle.DropDownList
		PosizionaControllo(Me.GroupBox5, Me.cmdGeneraScadenze, "cmdGeneraScadenze", 300, 18, 120, 25, "&Genera")
		PosizionaControllo(Me.tabScadenzario, Me.lvScadenzario, "lvScadenzario", 8, 72, 500, 390)
		Me.lvScadenzario.View = View.Details
		Me.lvScadenzario.FullRowSelect = True
		Me.lvScadenzario.GridLines = True
		Me.lvScadenzario.HideSelection = False
		Me.lvScadenzario.MultiSelect = False
		PosizionaControllo(Me.tabScadenzario, lblScadenza, "lblScadenza", 520, 75, 100, 13, "Scadenza ritiro")
		PosizionaControllo(Me.tabScadenzario, Me.dtpScadenza, "dtpScadenza", 520, 92, 130, 20)
		Me.dtpScadenza.Format = DateTimePickerFormat.Short
		PosizionaControllo(Me.tabScadenzario, lblDataRitiro, "lblDataRitiro", 520, 122, 120, 13, "Data ritiro effettiva")
		PosizionaControllo(Me.tabScadenzario, Me.dtpDataRitiroEffettiva, "dtpDataRitiroEffettiva", 520, 139, 130, 20)
		Me.dtpDataRitiroEffettiva.Format = DateTimePickerFormat.Short
		Me.dtpDataRitiroEffettiva.ShowCheckBox = True
		Me.dtpDataRitiroEffettiva.Checked = False
		PosizionaControllo(Me.tabScadenzario, Me.cmdAddScadenza, "cmdAddScadenza", 520, 175, 120, 26, "Aggiungi")
		PosizionaControllo(Me.tabScadenzario, Me.cmdSaveScadenza, "cmdSaveScadenza", 520, 205, 120, 26, "Modifica")
		PosizionaControllo(Me.tabScadenzario, Me.cmdRemoveScadenza, "cmdRemoveScadenza", 520, 235, 120, 26, "Elimina")

		'
		'tabOrdineServizio
		'
		PosizionaControllo(Me.tabOrdineServizio, Me.Label10, "Label10", 8, 12, 150, 13, "Note ordine di servizio")
		PosizionaControllo(Me.tabOrdineServizio, Me.txtNoteOrdineServizio, "txtNoteOrdineServizio", 8, 30, 760, 200)
		Me.txtNoteOrdineServizio.Multiline = True
		Me.txtNoteOrdineServizio.ScrollBars = ScrollBars.Vertical
		Me.txtNoteOrdineServizio.MaxLength = 250

		'
		'Contratti
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(800, 554)
		Me.MinimumSize = New System.Drawing.Size(816, 592)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.ShowInTaskbar = False
		Me.StartPosition = FormStartPosition.CenterParent
		Me.Name = "Contratti"
		Me.Text = "Gestione Contratti"
		Me.tabControl.ResumeLayout(False)
		Me.tabTestata.ResumeLayout(False)
		Me.tabTestata.PerformLayout()
		Me.tabDettaglio.ResumeLayout(False)
		Me.tabDettaglio.PerformLayout()
		Me.tabScadenzario.ResumeLayout(False)
		Me.tabScadenzario.PerformLayout()
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox5.PerformLayout()
		Me.tabOrdineServizio.ResumeLayout(False)
		Me.tabOrdineServizio.PerformLayout()
		Me.ResumeLayout(False)
	End Sub

#End Region

End Class
