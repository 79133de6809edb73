''' <summary>
''' Edits one contract (CONTRATTI_T/_D, ScadenzarioRitiri) or, with GestisciOfferte, one offer
''' (OFFERTE_T/_D). The record is the one given by Riferimento, else the id in
''' Sistema.ScambioDati; with neither the form starts a new record.
''' </summary>
Partial Friend Class Contratti

	''' <summary>
	''' File names of the two reports. cmdStampa_Click joins one of them to
	''' FunzioniReports.DirectoryReports, choosing by m_gestisciOfferte.
	''' </summary>
	Private Const REPORT_CONTRATTO As String = "Contratto.rpt"
	Private Const REPORT_OFFERTA As String = "Offerta.rpt"

	''' <summary>
	''' Header and line columns that contracts and offers have in common, copied when one becomes
	''' the other; payment dates stay with the original. Only offers have header notes (Note).
	''' </summary>
	Private Shared ReadOnly COLONNE_TESTATA() As String = {"ID_Unita_Locale", "ID_UnitaLocaleTitolare", "Des_Contratto", _
		"Data_Scadenza", "Aliquota_IVA", "Condizioni", "ModalitaPagamento", "NotePagamento", "Oggetto"}
	''' <summary>
	''' Line columns that CopiaDocumento copies by name, so each name must exist in both CONTRATTI_D
	''' and OFFERTE_D. ID_Contratto is written separately with the new id, and CONTRATTI_D's
	''' StatoFisico is not in the list: it is filled only when an offer becomes a contract.
	''' </summary>
	Private Shared ReadOnly COLONNE_RIGHE() As String = {"Riga", "Id_Rifiuto", "Rifiuto_Servizio", "Da_Kg", "A_Kg", "Costo_Kg", "Ricavo_Kg", _
		"Costo_Forfait", "Ricavo_Forfait", "Note", "UM_Fatturazione", "UsoInterno", "ID_ULFornitore", "idImballo", "qtaPrevista", "NumeroImballi"}

	''' <summary>
	''' New pickups get ids -1, -2, ... so they never clash with stored ones; the save writes the
	''' schedule again from the dictionary.
	''' </summary>
	Private m_UltimoIdScadenza As Integer

#Region "Caricamento"

	''' <summary>
	''' The order of steps matters. The mode decides which controls exist, then the lists are
	''' filled, then the record is read into them, and only then is the modified flag cleared.
	''' </summary>
	Private Sub Contratti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Cursor.Current = Cursors.WaitCursor

		If m_gestisciOfferte Then
			' Offers have no pickup schedule, service order or closing date.
			Me.Text = OFFERTE_FORM_TITLE
			lblCodiceContratto.Text = OFFERTE_CODICE_LABEL
			lblDataContratto.Text = OFFERTE_DATA_LABEL
			' Removing the pages hides the pickup editor for offers. m_CurrentContratto still gets
			' an empty dictionary, so MostraScadenze and SalvaDocumento never meet a missing
			' schedule.
			tabControl.TabPages.Remove(tabScadenzario)
			tabControl.TabPages.Remove(tabOrdineServizio)
			lblDataChiusura.Visible = False
			dtpDataChiusura.Visible = False
			lblStatoFisico.Visible = False
			txtStatoFisicoRifiuto.Visible = False
		Else
			chkIsFirmato.Visible = False
			' CONTRATTI_T has no header notes.
			_Label1_5.Visible = False
			txtNote.Visible = False
		End If

		' Must run before LeggiDocumento. Reading a record looks up descriptions in ListaRifiuti
		' and selects keys among the combo items that are filled here.
		CaricaListe()

		' Riferimento takes precedence over ScambioDati. The id is held as a Short, and -1 stands
		' for a new record: SalvaDocumento's query then finds no row and adds one.
		If m_Riferimento > 0 Then
			SavNumeroContratto = CShort(m_Riferimento)
		ElseIf IsNumeric(Sistema.ScambioDati) Then
			SavNumeroContratto = CShort(Sistema.ScambioDati)
		Else
			SavNumeroContratto = -1
		End If

		' New record. The code is proposed from the counter of the current mode. The pickers are
		' unticked so that DataONull saves null expiry and closing dates unless the user ticks
		' them.
		If SavNumeroContratto = -1 Then
			txtCodiceContratto.Text = If(m_gestisciOfferte, FunzioniArchivi.ProgressivoOfferta(), FunzioniArchivi.ProgressivoContratto())
			DataContratto.Value = Today
			DataScadenza.Value = Today
			DataScadenza.Checked = False
			dtpDataChiusura.Value = Today
			dtpDataChiusura.Checked = False
			' A fresh Contratto with its own dictionary, because AddScadenza, MostraScadenze and
			' SalvaDocumento all work on m_CurrentContratto.ScadenzeRitiro.
			m_CurrentContratto = New Contratto()
			m_CurrentContratto.ScadenzeRitiro = New Dictionary(Of Integer, ScadenzaRitiro)
			MostraScadenze()
		Else
			LeggiDocumento()
		End If

		' PulisciRiga sets index 0 on cmbUnitaMisuraFatturazione and cmbImballo. This relies on
		' the blank first items that CaricaListe adds, so it must come after CaricaListe.
		PulisciRiga()
		' Last, because filling the fields above marks the form as modified.
		Modificato = False

		Cursor.Current = Cursors.Default

	End Sub

	''' <summary>
	''' Every list item is a KeyValuePair(id, text), except the unit of measure (enum names).
	''' </summary>
	Private Sub CaricaListe()
		Dim rs As DAO.Recordset

		' Items are KeyValuePair(Of Integer, String), showing Value. ChiaveSelezionata and
		' TrovaChiave cast items back to that type to read the key.
		cmbModalitaPagamento.DisplayMember = "Value"
		rs = FunzioniDatabase.EseguiQuery("SELECT ID, Descrizione FROM ModalitaPagamento ORDER BY ID")
		Do Until rs.EOF
			cmbModalitaPagamento.Items.Add(New KeyValuePair(Of Integer, String)(CInt(rs.Fields("ID").Value), FunzioniArchivi.null2String(rs.Fields("Descrizione"))))
			rs.MoveNext()
		Loop
		rs.Close()

		' Packaging types are the equipment types; key 0 is "no packaging".
		cmbImballo.DisplayMember = "Value"
		' The blank item with key 0 sits at index 0. PulisciRiga and Elenco_SelectedIndexChanged
		' fall back to it through Math.Max(0, ...). TestoIntero turns key 0 into empty text, which
		' NumeroONull saves as null.
		cmbImballo.Items.Add(New KeyValuePair(Of Integer, String)(0, ""))
		rs = FunzioniArchivi.ListaTipiAttrezzature()
		Do Until rs.EOF
			cmbImballo.Items.Add(New KeyValuePair(Of Integer, String)(FunzioniArchivi.null2Integer(rs.Fields("ID")), _
				FunzioniArchivi.null2String(rs.Fields("Codice")) & " - " & FunzioniArchivi.null2String(rs.Fields("Descrizione"))))
			rs.MoveNext()
		Loop
		rs.Close()

		' Blank first item means no unit. The line keeps the selected name as text, which
		' TestoONull saves as null when blank.
		cmbUnitaMisuraFatturazione.Items.Add("")
		cmbUnitaMisuraFatturazione.Items.AddRange([Enum].GetNames(GetType(Rifiuto.UnitaMisuraEnum)))

		' Wastes have positive keys; services the negative keys already used on contract, offer
		' and invoice lines.
		Rifiuto.DisplayMember = "Value"
		' Keyed by waste id. Used here for the combo, in LeggiDocumento for descriptions and in
		' Rifiuto_SelectedIndexChanged for the physical state.
		ListaRifiuti = FunzioniArchivi.ListaRifiuti()
		For Each r As Rifiuto In ListaRifiuti.Values
			Rifiuto.Items.Add(New KeyValuePair(Of Integer, String)(CInt(r.Riferimento), DescrizioneRifiuto(r)))
		Next
		' m_LastIdServizio ends at the lowest stored service id, so ChiaveRifiuto's decrement
		' always gives an unused key. Example: stored ids -1 and -4 leave -4 here, and the next
		' new service gets -5.
		m_LastIdServizio = 0
		' UNION removes duplicate id/name pairs across invoice, contract and offer lines. Sorting
		' by name puts the services in alphabetical order after the wastes.
		rs = FunzioniDatabase.EseguiQuery("SELECT DISTINCT Rifiuto, Servizio FROM ( " & _
			"SELECT Rifiuto, Servizio FROM Fatture_D WHERE Rifiuto<=-1 UNION " & _
			"SELECT Id_Rifiuto, Rifiuto_Servizio FROM CONTRATTI_D WHERE Id_Rifiuto<=-1 UNION " & _
			"SELECT Id_Rifiuto, Rifiuto_Servizio FROM OFFERTE_D WHERE Id_Rifiuto<=-1 ) ORDER BY Servizio")
		Do Until rs.EOF
			Dim idServizio As Integer = CInt(rs.Fields("Rifiuto").Value)
			If idServizio < m_LastIdServizio Then m_LastIdServizio = idServizio
			' A service whose name already matches an item (trimmed, ignoring case) is not added
			' again, so only the first id in name order represents that text. Its id still lowers
			' m_LastIdServizio above.
			If TrovaVoce(Rifiuto, FunzioniArchivi.null2String(rs.Fields("Servizio"))) = -1 Then
				Rifiuto.Items.Add(New KeyValuePair(Of Integer, String)(idServizio, FunzioniArchivi.null2String(rs.Fields("Servizio"))))
			End If
			rs.MoveNext()
		Loop
		rs.Close()

		' The order of these items is what DataPeriodo's case numbers refer to. Reordering them
		' changes the periods generated.
		cmbScadenzeRitiroPredefinite.Items.AddRange(New Object() {"Settimanale", "Quindicinale", "Mensile", "Bimestrale", _
			"Trimestrale", "Quadrimestrale", "Semestrale", "Annuale"})
		lvScadenzario.Columns.Add("Scadenza ritiro", 150)
		lvScadenzario.Columns.Add("Data ritiro", 150)

	End Sub

	''' <summary>
	''' Reads header, lines and (contracts only) pickups of SavNumeroContratto.
	''' </summary>
	Private Sub LeggiDocumento()
		' Filling the controls fires their change handlers, which set Modificato. Both callers
		' therefore clear the flag after this call.
		Dim rs As DAO.Recordset

		If m_gestisciOfferte Then
			rs = FunzioniArchivi.LeggiOfferta(SavNumeroContratto)
		Else
			rs = FunzioniArchivi.LeggiContratto(SavNumeroContratto)
		End If

		' When no row is found, the header controls keep their current values; lines and pickups
		' are still read for the id.
		If Not rs.EOF Then
			txtCodiceContratto.Text = FunzioniArchivi.null2String(rs.Fields("Cod_Contratto"))
			ImpostaData(DataContratto, rs.Fields("Data_Contratto").Value)
			ImpostaData(DataScadenza, rs.Fields("Data_Scadenza").Value)
			txtDescrizione.Text = FunzioniArchivi.null2String(rs.Fields("Des_Contratto"))
			txtOggetto.Text = FunzioniArchivi.null2String(rs.Fields("Oggetto"))
			' Unit ids are held as Short. DescrizioneUnita shows an empty text for 0 or for a unit
			' that no longer exists.
			CodUnitàLocale = FunzioniArchivi.null2Short(rs.Fields("ID_Unita_Locale"))
			txtAziendaCliente.Text = DescrizioneUnita(CodUnitàLocale)
			CodUnitaLocaleTitolare = FunzioniArchivi.null2Short(rs.Fields("ID_UnitaLocaleTitolare"))
			txtAzienda.Text = DescrizioneUnita(CodUnitaLocaleTitolare)
			' Shown as text, which CalcolaTotali and NumeroONull later parse back to a number.
			txtAliquotaIVA.Text = CStr(FunzioniArchivi.null2Double(rs.Fields("Aliquota_IVA")))
			txtCondizioniContrattuali.Text = FunzioniArchivi.null2String(rs.Fields("Condizioni"))
			' When the stored payment mode is not among the items, SelectedIndex becomes -1, and
			' DatiObbligatori then refuses the next save until one is chosen.
			SelezionaChiave(cmbModalitaPagamento, FunzioniArchivi.null2Integer(rs.Fields("ModalitaPagamento")))
			txtNotePagamento.Text = FunzioniArchivi.null2String(rs.Fields("NotePagamento"))
			If m_gestisciOfferte Then
				' Once converted the offer stays signed: the box can no longer be cleared.
				chkIsFirmato.Checked = Not IsDBNull(rs.Fields("DataCreazioneContratto").Value)
				chkIsFirmato.Enabled = Not chkIsFirmato.Checked
				txtNote.Text = FunzioniArchivi.null2String(rs.Fields("Note"))
			Else
				ImpostaData(dtpDataChiusura, rs.Fields("DataChiusura").Value)
				txtNoteOrdineServizio.Text = FunzioniArchivi.null2String(rs.Fields("NoteOrdineServizio"))
			End If
		End If
		rs.Close()

		' Cleared because this method runs again after each save and each conversion.
		Elenco.Items.Clear()
		If m_gestisciOfferte Then
			rs = FunzioniArchivi.LeggiRigheOfferta(SavNumeroContratto)
		Else
			rs = FunzioniArchivi.LeggiRigheContratto(SavNumeroContratto)
		End If
		Do Until rs.EOF
			' NuovaRiga gives the item one subitem per column, so every Col index below is valid.
			Dim li As ListViewItem = NuovaRiga()
			Dim idRifiuto As Integer = FunzioniArchivi.null2Integer(rs.Fields("Id_Rifiuto"))
			' The key is kept as text in its own column. The save and the line editor read it back
			' with CInt.
			li.SubItems(Col(ID_RIFIUTO_COL_NAME)).Text = CStr(idRifiuto)
			' A known waste is described from RIFIUTI. Services, and positive ids missing from
			' ListaRifiuti, show the stored Rifiuto_Servizio text; SalvaDocumento writes that text
			' only for negative ids.
			If idRifiuto > 0 AndAlso ListaRifiuti.ContainsKey(idRifiuto) Then
				li.SubItems(Col(DESCRIPTION_COL_NAME)).Text = DescrizioneRifiuto(ListaRifiuti(idRifiuto))
			Else
				li.SubItems(Col(DESCRIPTION_COL_NAME)).Text = FunzioniArchivi.null2String(rs.Fields("Rifiuto_Servizio"))
			End If
			li.SubItems(Col(RANGE_FROM_COL_NAME)).Text = FormattaNumero(rs.Fields("Da_Kg").Value)
			li.SubItems(Col(RANGE_TO_COL_NAME)).Text = FormattaNumero(rs.Fields("A_Kg").Value)
			li.SubItems(Col(COSTO_KG_COL_NAME)).Text = FormattaNumero(rs.Fields("Costo_Kg").Value)
			li.SubItems(Col(RICAVO_KG_COL_NAME)).Text = FormattaNumero(rs.Fields("Ricavo_Kg").Value)
			li.SubItems(Col(COSTO_FORFAIT_COL_NAME)).Text = FormattaNumero(rs.Fields("Costo_Forfait").Value)
			li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text = FormattaNumero(rs.Fields("Ricavo_Forfait").Value)
			li.SubItems(Col(NOTE_COL_NAME)).Text = FunzioniArchivi.null2String(rs.Fields("Note"))
			li.SubItems(Col(UM_COL_NAME)).Text = FunzioniArchivi.null2String(rs.Fields("UM_Fatturazione"))
			' The line's own physical state wins over the waste's; offer lines only have the latter.
			Dim statoFisico As String = ""
			If Not m_gestisciOfferte Then statoFisico = FunzioniArchivi.null2String(rs.Fields("StatoFisico"))
			If statoFisico = "" Then statoFisico = FunzioniArchivi.null2String(rs.Fields("STATO_FISICO"))
			li.SubItems(Col(STATO_FISICO_COL_NAME)).Text = statoFisico
			' The flag is carried as "Sì" or empty text. The save, the totals and the editor all
			' test only whether the text is non-empty.
			li.SubItems(Col(USO_INTERNO_COL_NAME)).Text = IIf(FunzioniArchivi.null2Boolean(rs.Fields("UsoInterno")), "Sì", "")
			li.SubItems(Col(ID_UL_FORNITORE_COL_NAME)).Text = TestoIntero(FunzioniArchivi.null2Integer(rs.Fields("ID_ULFornitore")))
			Dim idImballo As Integer = FunzioniArchivi.null2Integer(rs.Fields("idImballo"))
			li.SubItems(Col(ID_IMBALLO_COL_NAME)).Text = TestoIntero(idImballo)
			' Testing > 0 rather than >= 0 skips index 0, the blank item, so a line without
			' packaging leaves the type column empty.
			If TrovaChiave(cmbImballo, idImballo) > 0 Then
				li.SubItems(Col(TIPO_IMBALLO_COL_NAME)).Text = DirectCast(cmbImballo.Items(TrovaChiave(cmbImballo, idImballo)), KeyValuePair(Of Integer, String)).Value
			End If
			li.SubItems(Col(QTA_PREVISTA_COL_NAME)).Text = FormattaNumero(rs.Fields("qtaPrevista").Value)
			li.SubItems(Col(NUM_IMBALLI_COL_NAME)).Text = TestoIntero(FunzioniArchivi.null2Integer(rs.Fields("NumeroImballi")))
			Elenco.Items.Add(li)
			rs.MoveNext()
		Loop
		rs.Close()
		' Item text becomes the 1-based position, which SalvaDocumento then stores as Riga.
		RinumeraRighe()

		' Offers get an empty schedule. Contracts load theirs through the Contratto constructor
		' that takes the id.
		If m_gestisciOfferte Then
			m_CurrentContratto = New Contratto()
			m_CurrentContratto.ScadenzeRitiro = New Dictionary(Of Integer, ScadenzaRitiro)
		Else
			m_CurrentContratto = New Contratto(SavNumeroContratto)
		End If
		MostraScadenze()
		CalcolaTotali()

	End Sub

#End Region

#Region "Salvataggio"

	''' <summary>
	''' Validates, saves, then reloads from the database, so the form shows exactly what was stored.
	''' </summary>
	Private Sub cmdConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConferma.Click
		Dim id As Integer

		If Not DatiObbligatori() Then Exit Sub

		id = SalvaDocumento()
		If id = -1 Then Exit Sub

		' The saved id becomes the current record, so a second confirm edits this row instead of
		' adding another.
		SavNumeroContratto = CShort(id)
		m_Riferimento = id
		' Enabled is False only for an offer already converted when it was read, so only a newly
		' signed offer triggers the question. It is computed before LeggiDocumento resets the box
		' from the database.
		Dim daConvertire As Boolean = m_gestisciOfferte AndAlso chkIsFirmato.Checked AndAlso chkIsFirmato.Enabled

		LeggiDocumento()
		' Cleared after the reload, since reloading fires every change handler.
		Modificato = False
		MsgBox("Salvataggio effettuato con successo.", MsgBoxStyle.Information)

		' A signed offer becomes a contract.
		If daConvertire Then
			If MsgBox("L'offerta risulta firmata. Convertirla ora in contratto?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				' On success the offer now has DataCreazioneContratto set, so the reload shows it
				' signed with the box disabled.
				If ConvertiOffertaInContratto(id) > 0 Then
					LeggiDocumento()
					Modificato = False
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' Returns True only when every check passes; each failure shows its own message.
	''' </summary>
	Private Function DatiObbligatori() As Boolean
		' The result stays False on every early exit, and only the last line turns it True.
		DatiObbligatori = False

		If Trim(txtCodiceContratto.Text) = "" Then
			MsgBox("Il codice è obbligatorio.", MsgBoxStyle.Exclamation)
			Exit Function
		End If
		' Unit codes are set only by CercaUnitaLocale; 0 means none has been chosen.
		If CodUnitaLocaleTitolare <= 0 Then
			MsgBox("L'unità locale titolare è obbligatoria.", MsgBoxStyle.Exclamation)
			Exit Function
		End If
		If CodUnitàLocale <= 0 Then
			MsgBox("L'unità locale cliente è obbligatoria.", MsgBoxStyle.Exclamation)
			Exit Function
		End If
		If cmbModalitaPagamento.SelectedIndex < 0 Then
			MsgBox("La modalità di pagamento è obbligatoria.", MsgBoxStyle.Exclamation)
			Exit Function
		End If
		' An empty rate is allowed and is saved as null.
		If Trim(txtAliquotaIVA.Text) <> "" AndAlso Not IsNumeric(txtAliquotaIVA.Text) Then
			MsgBox("L'aliquota IVA deve essere un numero.", MsgBoxStyle.Exclamation)
			Exit Function
		End If
		' Only the date parts are compared, so equal dates pass.
		If DataScadenza.Checked AndAlso DataScadenza.Value.Date < DataContratto.Value.Date Then
			MsgBox("La data di scadenza non può precedere la data del contratto.", MsgBoxStyle.Exclamation)
			Exit Function
		End If

		If Not m_gestisciOfferte Then
			' The entity's own check: same holder and customer with an overlapping period.
			Dim verifica As New Contratto()
			verifica.IDContratto = SavNumeroContratto
			verifica.IdULTitolare = CodUnitaLocaleTitolare
			verifica.IdULCliente = CodUnitàLocale
			verifica.DataContratto = DataContratto.Value.Date
			' The end used is the closing date, else the expiry, else 31 December 2100 as an open
			' end. This is the same precedence ClonaContratto uses for the original's end.
			If dtpDataChiusura.Checked Then
				verifica.DataScadenza = dtpDataChiusura.Value.Date
			ElseIf DataScadenza.Checked Then
				verifica.DataScadenza = DataScadenza.Value.Date
			Else
				verifica.DataScadenza = New Date(2100, 12, 31)
			End If
			If verifica.ContractConflicts() Then
				If MsgBox("Esiste già un contratto tra lo stesso titolare e lo stesso cliente in un periodo che si sovrappone." & vbCrLf & _
					"Salvare comunque?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) <> MsgBoxResult.Yes Then
					Exit Function
				End If
			End If
		End If

		DatiObbligatori = True
	End Function

	''' <summary>
	''' Writes header, lines and pickups in one transaction and returns the record id, or -1 when
	''' nothing was saved. Lines and pickups are written again in full.
	''' </summary>
	Private Function SalvaDocumento() As Integer
		' Both header tables are keyed by ID_Contratto, so the same code serves both modes.
		Dim tabT As String = IIf(m_gestisciOfferte, "OFFERTE_T", "CONTRATTI_T")
		Dim tabD As String = IIf(m_gestisciOfferte, "OFFERTE_D", "CONTRATTI_D")
		Dim rs As DAO.Recordset
		Dim id As Integer
		Dim inTransazione As Boolean = False

		Try
			FunzioniDatabase.EnsureDatabase()
			' Everything from here to FineTransazione is one unit: header, lines and pickups are
			' kept together or rolled back together.
			FunzioniDatabase.InizioTransazione()
			inTransazione = True

			' For a new record SavNumeroContratto is -1, which matches no row, so the branch below
			' adds one; otherwise the existing row is edited.
			rs = FunzioniDatabase.EseguiQuery("SELECT * FROM " & tabT & " WHERE ID_Contratto = " & SavNumeroContratto, DAO.RecordsetTypeEnum.dbOpenDynaset)
			If rs.EOF Then
				rs.AddNew()
			Else
				rs.Edit()
			End If
			' The counter is readable right after AddNew.
			id = CInt(rs.Fields("ID_Contratto").Value)
			rs.Fields("Cod_Contratto").Value = Trim(txtCodiceContratto.Text)
			rs.Fields("Des_Contratto").Value = TestoONull(txtDescrizione.Text)
			rs.Fields("Oggetto").Value = TestoONull(txtOggetto.Text)
			rs.Fields("ID_Unita_Locale").Value = CInt(CodUnitàLocale)
			rs.Fields("ID_UnitaLocaleTitolare").Value = CInt(CodUnitaLocaleTitolare)
			rs.Fields("Data_Contratto").Value = DataContratto.Value.Date
			rs.Fields("Data_Scadenza").Value = DataONull(DataScadenza)
			' The text has already passed IsNumeric in DatiObbligatori, so CDbl does not fail
			' here.
			rs.Fields("Aliquota_IVA").Value = NumeroONull(txtAliquotaIVA.Text)
			rs.Fields("Condizioni").Value = TestoONull(txtCondizioniContrattuali.Text)
			' DatiObbligatori guarantees a selection, so the 0 that ChiaveSelezionata returns for
			' none is not written.
			rs.Fields("ModalitaPagamento").Value = ChiaveSelezionata(cmbModalitaPagamento)
			rs.Fields("NotePagamento").Value = TestoONull(txtNotePagamento.Text)
			If Not m_gestisciOfferte Then
				rs.Fields("DataChiusura").Value = DataONull(dtpDataChiusura)
				rs.Fields("NoteOrdineServizio").Value = TestoONull(txtNoteOrdineServizio.Text)
			Else
				rs.Fields("Note").Value = TestoONull(txtNote.Text)
			End If
			rs.Update()
			rs.Close()

			' Lines are rewritten in full: all stored lines are deleted and the list is inserted
			' again in display order. Removed list items therefore disappear, and Riga stays
			' contiguous.
			FunzioniDatabase.EseguiQuery("DELETE * FROM " & tabD & " WHERE ID_Contratto = " & id)
			' A dynaset on the now empty set, opened only so rows can be added to it.
			rs = FunzioniDatabase.EseguiQuery("SELECT * FROM " & tabD & " WHERE ID_Contratto = " & id, DAO.RecordsetTypeEnum.dbOpenDynaset)
			For Each li As ListViewItem In Elenco.Items
				' Every list item has an id, set by cmdAggiungi through ChiaveRifiuto or by
				' LeggiDocumento.
				Dim idRifiuto As Integer = CInt(li.SubItems(Col(ID_RIFIUTO_COL_NAME)).Text)
				rs.AddNew()
				rs.Fields("ID_Contratto").Value = id
				rs.Fields("Riga").Value = li.Index + 1
				rs.Fields("Id_Rifiuto").Value = idRifiuto
				' Only services keep their text; a waste is described by RIFIUTI.
				rs.Fields("Rifiuto_Servizio").Value = IIf(idRifiuto < 0, li.SubItems(Col(DESCRIPTION_COL_NAME)).Text, System.DBNull.Value)
				rs.Fields("Da_Kg").Value = NumeroONull(li.SubItems(Col(RANGE_FROM_COL_NAME)).Text)
				rs.Fields("A_Kg").Value = NumeroONull(li.SubItems(Col(RANGE_TO_COL_NAME)).Text)
				rs.Fields("Costo_Kg").Value = NumeroONull(li.SubItems(Col(COSTO_KG_COL_NAME)).Text)
				rs.Fields("Ricavo_Kg").Value = NumeroONull(li.SubItems(Col(RICAVO_KG_COL_NAME)).Text)
				rs.Fields("Costo_Forfait").Value = NumeroONull(li.SubItems(Col(COSTO_FORFAIT_COL_NAME)).Text)
				rs.Fields("Ricavo_Forfait").Value = NumeroONull(li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text)
				rs.Fields("Note").Value = TestoONull(li.SubItems(Col(NOTE_COL_NAME)).Text)
				rs.Fields("UM_Fatturazione").Value = TestoONull(li.SubItems(Col(UM_COL_NAME)).Text)
				' Stored as a Boolean, True when the column holds any text.
				rs.Fields("UsoInterno").Value = (li.SubItems(Col(USO_INTERNO_COL_NAME)).Text <> "")
				' Blank text from TestoIntero (id 0) becomes null here, for both the supplier and
				' the packaging.
				rs.Fields("ID_ULFornitore").Value = NumeroONull(li.SubItems(Col(ID_UL_FORNITORE_COL_NAME)).Text)
				rs.Fields("idImballo").Value = NumeroONull(li.SubItems(Col(ID_IMBALLO_COL_NAME)).Text)
				rs.Fields("qtaPrevista").Value = NumeroONull(li.SubItems(Col(QTA_PREVISTA_COL_NAME)).Text)
				rs.Fields("NumeroImballi").Value = NumeroONull(li.SubItems(Col(NUM_IMBALLI_COL_NAME)).Text)
				' OFFERTE_D has no StatoFisico column, so this column is written only for
				' contracts.
				If Not m_gestisciOfferte Then
					rs.Fields("StatoFisico").Value = TestoONull(li.SubItems(Col(STATO_FISICO_COL_NAME)).Text)
				End If
				rs.Update()
			Next
			rs.Close()

			' Pickups are rewritten in due-date order. Only the two dates are written, not the
			' RowID, so the temporary negative ids of new pickups never reach the table.
			If Not m_gestisciOfferte Then
				FunzioniDatabase.EseguiQuery("DELETE * FROM ScadenzarioRitiri WHERE ID_Contratto = " & id)
				rs = FunzioniDatabase.EseguiQuery("SELECT * FROM ScadenzarioRitiri WHERE ID_Contratto = " & id, DAO.RecordsetTypeEnum.dbOpenDynaset)
				For Each s As ScadenzaRitiro In m_CurrentContratto.ScadenzeRitiro.Values.OrderBy(Function(x) x.DataScadenzaRitiro)
					rs.AddNew()
					rs.Fields("ID_Contratto").Value = id
					rs.Fields("DataScadenzaRitiro").Value = s.DataScadenzaRitiro
					' MinValue marks a pickup not yet done and is stored as null; MostraScadenze
					' shows it as blank.
					If s.DataRitiro = Date.MinValue Then
						rs.Fields("DataRitiro").Value = System.DBNull.Value
					Else
						rs.Fields("DataRitiro").Value = s.DataRitiro
					End If
					rs.Update()
				Next
				rs.Close()
			End If

			' Committed only after all three parts are written. Any exception above goes to the
			' rollback below.
			FunzioniDatabase.FineTransazione(False)
			Return id

		Catch ex As Exception
			' The flag avoids a rollback when EnsureDatabase or InizioTransazione failed before a
			' transaction existed.
			If inTransazione Then FunzioniDatabase.RollbackTransazione()
			Logger.WriteLog(ex.Message, "Contratti.SalvaDocumento", True)
			MsgBox("Errore durante il salvataggio." & vbCrLf & ex.Message, MsgBoxStyle.Critical)
			' -1 makes cmdConferma_Click stop before clearing Modificato, which keeps print and
			' exit from going ahead.
			Return -1
		End Try
	End Function

#End Region

#Region "Offerte e contratti"

	''' <summary>
	''' Copies an offer into a new contract (code from ProgressivoContratto, dated today) and
	''' stamps the offer's DataCreazioneContratto. Returns the new ID_Contratto, or -1 when the
	''' offer is missing, already converted, or the copy failed.
	''' </summary>
	Friend Shared Function ConvertiOffertaInContratto(ByVal idOfferta As Integer) As Integer
		' Checks DataCreazioneContratto first, so an offer is never converted twice. A missing
		' offer returns -1 without a message.
		Dim rs As DAO.Recordset = FunzioniDatabase.EseguiQuery("SELECT DataCreazioneContratto FROM OFFERTE_T WHERE ID_Contratto = " & idOfferta)
		If rs.EOF Then
			rs.Close()
			Return -1
		End If
		If Not IsDBNull(rs.Fields("DataCreazioneContratto").Value) Then
			MsgBox("L'offerta è già stata convertita in contratto il " & CDate(rs.Fields("DataCreazioneContratto").Value).ToShortDateString & ".", MsgBoxStyle.Exclamation)
			rs.Close()
			Return -1
		End If
		rs.Close()

		' Returns the new contract id from CopiaDocumento, or -1 if the copy failed.
		Return CopiaDocumento(True, False, idOfferta, FunzioniArchivi.ProgressivoContratto())
	End Function

	''' <summary>
	''' Copies a contract into a new offer (code from ProgressivoOfferta, dated today). Returns the
	''' new offer id, or -1.
	''' </summary>
	Friend Shared Function CreaOffertaDaContratto(ByVal idContratto As Integer) As Integer
		' There is no check here, so one contract can give any number of offers.
		Return CopiaDocumento(False, True, idContratto, FunzioniArchivi.ProgressivoOfferta())
	End Function

	''' <summary>
	''' Copies an offer into a new offer (code from ProgressivoOfferta, dated today). Returns the
	''' new offer id, or -1.
	''' </summary>
	Friend Shared Function ClonaOfferta(ByVal idOfferta As Integer) As Integer
		Return CopiaDocumento(True, True, idOfferta, FunzioniArchivi.ProgressivoOfferta())
	End Function

	''' <summary>
	''' From an offer when daOfferta, else from a contract, to a new offer when aOfferta, else to a
	''' new contract: the common header and line columns are copied in one transaction, and the
	''' new code is reported.
	''' </summary>
	Private Shared Function CopiaDocumento(ByVal daOfferta As Boolean, ByVal aOfferta As Boolean, ByVal idOrigine As Integer, ByVal nuovoCodice As String) As Integer
		Dim tabOrigine As String = IIf(daOfferta, "OFFERTE_T", "CONTRATTI_T")
		Dim tabDestT As String = IIf(aOfferta, "OFFERTE_T", "CONTRATTI_T")
		Dim tabDestD As String = IIf(aOfferta, "OFFERTE_D", "CONTRATTI_D")
		' The LeggiRighe functions take a Short id, so the origin id is converted once here.
		Dim idShort As Short = CShort(idOrigine)
		Dim origine, destinazione As DAO.Recordset
		Dim nuovoId As Integer
		Dim inTransazione As Boolean = False

		Try
			FunzioniDatabase.EnsureDatabase()
			FunzioniDatabase.InizioTransazione()
			inTransazione = True

			' Opened as a dynaset because an offer becoming a contract is edited below to stamp
			' its conversion date.
			origine = FunzioniDatabase.EseguiQuery("SELECT * FROM " & tabOrigine & " WHERE ID_Contratto = " & idOrigine, DAO.RecordsetTypeEnum.dbOpenDynaset)
			If origine.EOF Then
				origine.Close()
				' A missing origin ends the empty transaction and returns -1 with no message.
				FunzioniDatabase.FineTransazione(False)
				Return -1
			End If
			' No row has ID_Contratto -1, so this opens an empty dynaset only to add the new
			' header. As in SalvaDocumento, the counter can be read right after AddNew.
			destinazione = FunzioniDatabase.EseguiQuery("SELECT * FROM " & tabDestT & " WHERE ID_Contratto = -1", DAO.RecordsetTypeEnum.dbOpenDynaset)
			destinazione.AddNew()
			nuovoId = CInt(destinazione.Fields("ID_Contratto").Value)
			' Columns outside COLONNE_TESTATA, such as closing date, payment dates and service
			' order notes, are not copied and start empty in the new document.
			For Each colonna As String In COLONNE_TESTATA
				destinazione.Fields(colonna).Value = origine.Fields(colonna).Value
			Next
			' Header notes exist only in OFFERTE_T, so they are copied only from offer to offer.
			If daOfferta And aOfferta Then destinazione.Fields("Note").Value = origine.Fields("Note").Value
			destinazione.Fields("Cod_Contratto").Value = nuovoCodice
			destinazione.Fields("Data_Contratto").Value = Today
			destinazione.Update()
			destinazione.Close()

			' Only offer-to-contract stamps the origin. Copies into an offer leave the origin
			' unchanged.
			If daOfferta And Not aOfferta Then
				origine.Edit()
				origine.Fields("DataCreazioneContratto").Value = Today
				origine.Update()
			End If
			origine.Close()

			' Lines are read through the LeggiRighe functions, whose rows also carry the waste's
			' STATO_FISICO used below.
			If daOfferta Then
				origine = FunzioniArchivi.LeggiRigheOfferta(idShort)
			Else
				origine = FunzioniArchivi.LeggiRigheContratto(idShort)
			End If
			' An empty dynaset, since the new id has no lines yet.
			destinazione = FunzioniDatabase.EseguiQuery("SELECT * FROM " & tabDestD & " WHERE ID_Contratto = " & nuovoId, DAO.RecordsetTypeEnum.dbOpenDynaset)
			Do Until origine.EOF
				destinazione.AddNew()
				destinazione.Fields("ID_Contratto").Value = nuovoId
				For Each colonna As String In COLONNE_RIGHE
					destinazione.Fields(colonna).Value = origine.Fields(colonna).Value
				Next
				' Offer lines have no physical state: the waste's own is taken.
				If daOfferta And Not aOfferta Then destinazione.Fields("StatoFisico").Value = origine.Fields("STATO_FISICO").Value
				destinazione.Update()
				origine.MoveNext()
			Loop
			destinazione.Close()
			origine.Close()

			FunzioniDatabase.FineTransazione(False)
			' The message comes after the commit, so it is shown only for a copy that was kept.
			MsgBox(IIf(aOfferta, "Creata l'offerta ", "Creato il contratto ") & nuovoCodice & ".", MsgBoxStyle.Information)
			Return nuovoId

		Catch ex As Exception
			If inTransazione Then FunzioniDatabase.RollbackTransazione()
			Logger.WriteLog(ex.Message, "Contratti.CopiaDocumento", True)
			MsgBox("Errore durante la copia." & vbCrLf & ex.Message, MsgBoxStyle.Critical)
			Return -1
		End Try
	End Function

#End Region

#Region "Pulsanti"

	''' <summary>
	''' The report reads the stored data, so it prints only a saved and unmodified record.
	''' </summary>
	Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click

		' The report reads the database, so unsaved data must be saved first.
		If SavNumeroContratto <= 0 OrElse Modificato Then
			If MsgBox("Per stampare occorre salvare i dati. Salvare adesso?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
			' The save handler is called directly. When the user declines or the save fails, the
			' check below stops the print.
			cmdConferma_Click(cmdConferma, New System.EventArgs())
			' A failed validation or save leaves the record unsaved (id <= 0) or still marked
			' modified.
			If SavNumeroContratto <= 0 OrElse Modificato Then Exit Sub
		End If

		Cursor.Current = Cursors.WaitCursor
		' MenuPrincipale.Modulo is shared, so it is reset before this report's printer, copies,
		' data file and selection are set.
		MenuPrincipale.Modulo.Reset()
		Libreria.ImpostaStampante(Libreria.g_StampanteP, MenuPrincipale.Modulo)
		MenuPrincipale.Modulo.CopiesToPrinter = 1
		' The report reads the same database file the application uses.
		MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
		If m_gestisciOfferte Then
			' The selection formula limits the report to this record's id.
			MenuPrincipale.Modulo.SelectionFormula = "{OFFERTE_T.ID_Contratto} = " & SavNumeroContratto
			MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\" & REPORT_OFFERTA
		Else
			MenuPrincipale.Modulo.SelectionFormula = "{CONTRATTI_T.ID_Contratto} = " & SavNumeroContratto
			MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\" & REPORT_CONTRATTO
		End If
		FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, False)
		Cursor.Current = Cursors.Default

	End Sub

	Private Sub cmdUscita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUscita.Click
		' Leaving with unsaved changes asks to save first; answering No closes the form and
		' discards them.
		If Modificato Then
			If MsgBox("Sono state fatte modifiche non ancora salvate." & vbCrLf & "Vuoi salvarle adesso.", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
				cmdConferma_Click(cmdConferma, New System.EventArgs())
				' Still modified: validation or the save failed, so the form stays open.
				If Modificato Then Exit Sub
			End If
		End If
		Me.Close()
	End Sub

	''' <summary>
	''' The codes are passed ByRef, so CercaUnitaLocale updates the form's own fields.
	''' </summary>
	Private Sub cmdCercaUnitaLocaleTitolare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCercaUnitaLocaleTitolare.Click
		CercaUnitaLocale(CodUnitaLocaleTitolare, txtAzienda)
	End Sub

	Private Sub cmdCercaUnitàLocale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCercaUnitàLocale.Click
		CercaUnitaLocale(CodUnitàLocale, txtAziendaCliente)
	End Sub

	''' <summary>
	''' The supplier belongs to the line being edited. It reaches the list only when cmdAggiungi is
	''' pressed.
	''' </summary>
	Private Sub cmdSelectULFornitore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectULFornitore.Click
		CercaUnitaLocale(CodUnitàLocaleFornitore, txtULFornitore)
	End Sub

	''' <summary>
	''' Double-clicking clears the supplier, which is then saved as null.
	''' </summary>
	Private Sub txtULFornitore_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtULFornitore.DoubleClick
		CodUnitàLocaleFornitore = 0
		txtULFornitore.Text = ""
	End Sub

	''' <summary>
	''' Opens the unit search; the choice comes back in Sistema.ScambioDati, empty when none.
	''' Closed units are left out while the search is open.
	''' </summary>
	Private Sub CercaUnitaLocale(ByRef codice As Short, ByVal casella As TextBox)
		' The filter is on only while the dialog is open, so other searches still list closed
		' units.
		FunzioniArchivi.FiltroCessate = True
		RicercaUnitàLocali.Nuova = False
		RicercaUnitàLocali.ShowDialog()
		FunzioniArchivi.FiltroCessate = False
		' Empty ScambioDati means the search was cancelled; code and text stay as they were.
		If Sistema.ScambioDati <> vbNullString Then
			Dim testo As String = DescrizioneUnita(CInt(Sistema.ScambioDati))
			' An id whose unit no longer exists gives an empty description and is ignored.
			If testo <> "" Then
				codice = CShort(Sistema.ScambioDati)
				casella.Text = testo
			End If
		End If
	End Sub

	''' <summary>
	''' Any header edit marks the form modified. This is why Load and cmdConferma_Click clear the
	''' flag after filling the controls.
	''' </summary>
	Private Sub Testata_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCodiceContratto.TextChanged, _
		txtDescrizione.TextChanged, txtOggetto.TextChanged, txtNote.TextChanged, txtAziendaCliente.TextChanged, txtAzienda.TextChanged, _
		txtCondizioniContrattuali.TextChanged, txtNotePagamento.TextChanged, txtNoteOrdineServizio.TextChanged, DataContratto.ValueChanged, _
		DataScadenza.ValueChanged, dtpDataChiusura.ValueChanged, cmbModalitaPagamento.SelectedIndexChanged, chkIsFirmato.CheckedChanged
		Modificato = True
	End Sub

	''' <summary>
	''' The rate also drives the VAT, so the totals are recomputed on each keystroke.
	''' </summary>
	Private Sub txtAliquotaIVA_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAliquotaIVA.TextChanged
		Modificato = True
		CalcolaTotali()
	End Sub

#End Region

#Region "Righe"

	''' <summary>
	''' Loads the selected line into the editor. lblRiga.Tag keeps the item, so cmdAggiungi replaces
	''' it and cmdElimina removes it.
	''' </summary>
	Private Sub Elenco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Elenco.SelectedIndexChanged
		If Elenco.SelectedItems.Count = 0 Then Exit Sub
		Dim li As ListViewItem = Elenco.SelectedItems(0)
		Dim idRifiuto As Integer = CInt(li.SubItems(Col(ID_RIFIUTO_COL_NAME)).Text)

		lblRiga.Tag = li
		lblRiga.Text = "Riga " & li.Text
		' Selecting the item fires Rifiuto_SelectedIndexChanged, which writes the waste's physical
		' state. When the id is not among the items, the line's text is restored so ChiaveRifiuto
		' can match it by name.
		Rifiuto.SelectedIndex = TrovaChiave(Rifiuto, idRifiuto)
		If Rifiuto.SelectedIndex = -1 Then Rifiuto.Text = li.SubItems(Col(DESCRIPTION_COL_NAME)).Text
		' Set after the selection above, so the line's own state overwrites the one the selection
		' handler wrote.
		txtStatoFisicoRifiuto.Text = li.SubItems(Col(STATO_FISICO_COL_NAME)).Text
		Text5.Text = li.SubItems(Col(RANGE_FROM_COL_NAME)).Text
		Text6.Text = li.SubItems(Col(RANGE_TO_COL_NAME)).Text
		txtCostoAlKg.Text = li.SubItems(Col(COSTO_KG_COL_NAME)).Text
		txtRicavoAlKg.Text = li.SubItems(Col(RICAVO_KG_COL_NAME)).Text
		txtCostoForfait.Text = li.SubItems(Col(COSTO_FORFAIT_COL_NAME)).Text
		txtRicavoForfait.Text = li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text
		txtNoteRifiuto.Text = li.SubItems(Col(NOTE_COL_NAME)).Text
		' A unit not in the list (FindStringExact -1) falls back to the blank first item.
		cmbUnitaMisuraFatturazione.SelectedIndex = Math.Max(0, cmbUnitaMisuraFatturazione.FindStringExact(li.SubItems(Col(UM_COL_NAME)).Text))
		chkUsoInterno.Checked = (li.SubItems(Col(USO_INTERNO_COL_NAME)).Text <> "")
		' Val of blank text is 0, which means no supplier and gives an empty description.
		CodUnitàLocaleFornitore = CShort(Val(li.SubItems(Col(ID_UL_FORNITORE_COL_NAME)).Text))
		txtULFornitore.Text = DescrizioneUnita(CodUnitàLocaleFornitore)
		' An unknown or blank packaging key falls back to index 0, the blank item.
		cmbImballo.SelectedIndex = Math.Max(0, TrovaChiave(cmbImballo, CInt(Val(li.SubItems(Col(ID_IMBALLO_COL_NAME)).Text))))
		txtQtaPrevista.Text = li.SubItems(Col(QTA_PREVISTA_COL_NAME)).Text
		txtNumeroImballi.Text = li.SubItems(Col(NUM_IMBALLI_COL_NAME)).Text
	End Sub

	''' <summary>
	''' Only wastes fill in their physical state; choosing a service leaves the field as it is.
	''' </summary>
	Private Sub Rifiuto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rifiuto.SelectedIndexChanged
		Dim id As Integer = ChiaveSelezionata(Rifiuto)
		If id > 0 AndAlso ListaRifiuti.ContainsKey(id) Then txtStatoFisicoRifiuto.Text = ListaRifiuti(id).StatoFisico
	End Sub

	''' <summary>
	''' Adds the edited line, or replaces the line chosen in the list.
	''' </summary>
	Private Sub cmdAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAggiungi.Click
		If Trim(Rifiuto.Text) = "" Then
			MsgBox("Indicare il rifiuto o il servizio.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		' Blank numeric fields are allowed and are saved as null; any other text must be numeric.
		For Each t As TextBox In New TextBox() {Text5, Text6, txtCostoAlKg, txtRicavoAlKg, txtCostoForfait, txtRicavoForfait, txtQtaPrevista, txtNumeroImballi}
			If Trim(t.Text) <> "" AndAlso Not IsNumeric(t.Text) Then
				MsgBox("Il valore deve essere un numero.", MsgBoxStyle.Exclamation)
				t.Focus()
				Exit Sub
			End If
		Next

		' With a line selected it is updated in place; otherwise a new item is appended at the
		' end.
		Dim li As ListViewItem = TryCast(lblRiga.Tag, ListViewItem)
		If li Is Nothing Then
			li = NuovaRiga()
			Elenco.Items.Add(li)
		End If
		' Can add a new service item to the combo and lower m_LastIdServizio.
		Dim idRifiuto As Integer = ChiaveRifiuto()
		li.SubItems(Col(ID_RIFIUTO_COL_NAME)).Text = CStr(idRifiuto)
		li.SubItems(Col(DESCRIPTION_COL_NAME)).Text = Trim(Rifiuto.Text)
		li.SubItems(Col(STATO_FISICO_COL_NAME)).Text = Trim(txtStatoFisicoRifiuto.Text)
		' The texts have passed IsNumeric above, so FormattaNumero's CDec does not fail.
		li.SubItems(Col(RANGE_FROM_COL_NAME)).Text = FormattaNumero(Text5.Text)
		li.SubItems(Col(RANGE_TO_COL_NAME)).Text = FormattaNumero(Text6.Text)
		li.SubItems(Col(COSTO_KG_COL_NAME)).Text = FormattaNumero(txtCostoAlKg.Text)
		li.SubItems(Col(RICAVO_KG_COL_NAME)).Text = FormattaNumero(txtRicavoAlKg.Text)
		li.SubItems(Col(COSTO_FORFAIT_COL_NAME)).Text = FormattaNumero(txtCostoForfait.Text)
		li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text = FormattaNumero(txtRicavoForfait.Text)
		li.SubItems(Col(NOTE_COL_NAME)).Text = Trim(txtNoteRifiuto.Text)
		li.SubItems(Col(UM_COL_NAME)).Text = cmbUnitaMisuraFatturazione.Text
		li.SubItems(Col(USO_INTERNO_COL_NAME)).Text = IIf(chkUsoInterno.Checked, "Sì", "")
		li.SubItems(Col(ID_UL_FORNITORE_COL_NAME)).Text = TestoIntero(CodUnitàLocaleFornitore)
		li.SubItems(Col(ID_IMBALLO_COL_NAME)).Text = TestoIntero(ChiaveSelezionata(cmbImballo))
		' The displayed text of the chosen packaging, blank for key 0.
		li.SubItems(Col(TIPO_IMBALLO_COL_NAME)).Text = cmbImballo.Text
		li.SubItems(Col(QTA_PREVISTA_COL_NAME)).Text = FormattaNumero(txtQtaPrevista.Text)
		' The count is kept as a whole number: Val reads the text and CInt rounds it, so 2.6
		' becomes 3.
		li.SubItems(Col(NUM_IMBALLI_COL_NAME)).Text = IIf(Trim(txtNumeroImballi.Text) = "", "", CStr(CInt(Val(txtNumeroImballi.Text))))

		' Renumbering keeps item text equal to position, then the editor is cleared for a new line
		' and the totals follow the change.
		RinumeraRighe()
		PulisciRiga()
		CalcolaTotali()
		Modificato = True
	End Sub

	Private Sub cmdElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
		Dim li As ListViewItem = TryCast(lblRiga.Tag, ListViewItem)
		If li Is Nothing Then
			MsgBox("Selezionare nell'elenco la riga da eliminare.", MsgBoxStyle.Information)
			Exit Sub
		End If
		' Renumbering keeps Riga contiguous when the list is saved.
		Elenco.Items.Remove(li)
		RinumeraRighe()
		PulisciRiga()
		CalcolaTotali()
		Modificato = True
	End Sub

	Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
		PulisciRiga()
	End Sub

	''' <summary>
	''' Clearing Tag means the next cmdAggiungi appends instead of replacing.
	''' </summary>
	Private Sub PulisciRiga()
		Elenco.SelectedItems.Clear()
		lblRiga.Tag = Nothing
		lblRiga.Text = "Nuova riga"
		' The selection handler runs with key 0 and changes nothing.
		Rifiuto.SelectedIndex = -1
		Rifiuto.Text = ""
		For Each t As TextBox In New TextBox() {txtStatoFisicoRifiuto, Text5, Text6, txtCostoAlKg, txtRicavoAlKg, txtCostoForfait, txtRicavoForfait, _
			txtNoteRifiuto, txtULFornitore, txtQtaPrevista, txtNumeroImballi}
			t.Text = ""
		Next
		' Index 0 is the blank item CaricaListe always adds to both combos.
		cmbUnitaMisuraFatturazione.SelectedIndex = 0
		cmbImballo.SelectedIndex = 0
		chkUsoInterno.Checked = False
		CodUnitàLocaleFornitore = 0
	End Sub

	''' <summary>
	''' The waste or service key of the edited line, found by its text (an edited text no
	''' longer belongs to the entry once chosen). A text that matches no entry is a new
	''' service and gets the next free negative key.
	''' </summary>
	Private Function ChiaveRifiuto() As Integer
		' Matching is by trimmed text, ignoring case. Example: with m_LastIdServizio at -4, a text
		' matching no item gets -5 and is added, so a second line with the same text reuses -5.
		Dim i As Integer = TrovaVoce(Rifiuto, Trim(Rifiuto.Text))
		If i >= 0 Then Return DirectCast(Rifiuto.Items(i), KeyValuePair(Of Integer, String)).Key

		m_LastIdServizio -= 1
		Rifiuto.Items.Add(New KeyValuePair(Of Integer, String)(m_LastIdServizio, Trim(Rifiuto.Text)))
		Return m_LastIdServizio
	End Function

	''' <summary>
	''' Item text is the 1-based position, used as Riga at save and as the label in the editor.
	''' </summary>
	Private Sub RinumeraRighe()
		For Each li As ListViewItem In Elenco.Items
			li.Text = CStr(li.Index + 1)
		Next
	End Sub

	''' <summary>
	''' Taxable amount: the flat revenues of the lines that are not for internal use.
	''' </summary>
	Private Sub CalcolaTotali()
		' Only Ricavo_Forfait is summed; per-kg revenues do not count. Example: lines of 100 and
		' 50 (the second for internal use) at rate 22 give 100.00 taxable, 22.00 VAT and 122.00
		' total.
		Dim imponibile As Decimal = 0
		Dim aliquota As Decimal = 0
		For Each li As ListViewItem In Elenco.Items
			If li.SubItems(Col(USO_INTERNO_COL_NAME)).Text = "" AndAlso IsNumeric(li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text) Then
				imponibile += CDec(li.SubItems(Col(RICAVO_FORFAIT_COL_NAME)).Text)
			End If
		Next
		If IsNumeric(txtAliquotaIVA.Text) Then aliquota = CDec(txtAliquotaIVA.Text)
		' VAT is rounded to 2 decimals on the total, not line by line.
		Dim iva As Decimal = Math.Round(imponibile * aliquota / 100, 2)
		txtImponibile.Text = imponibile.ToString("#,#0.00")
		txtIVA.Text = iva.ToString("#,#0.00")
		txtTotale.Text = (imponibile + iva).ToString("#,#0.00")
	End Sub

	''' <summary>
	''' One empty subitem per column, so every Col index can be written without adding subitems.
	''' </summary>
	Private Function NuovaRiga() As ListViewItem
		Dim li As New ListViewItem("")
		For i As Integer = 1 To Elenco.Columns.Count - 1
			li.SubItems.Add("")
		Next
		Return li
	End Function

	''' <summary>
	''' Columns are found by their Name key, not by position. Col returns -1 for a name no column
	''' has.
	''' </summary>
	Private Function Col(ByVal nome As String) As Integer
		Return Elenco.Columns.IndexOfKey(nome)
	End Function

#End Region

#Region "Scadenzario ritiri"

	''' <summary>
	''' The list is rebuilt in due-date order, and each item's Tag is the RowID, the dictionary key.
	''' The selection is lost, so m_CurrentScadenza is cleared and the edit and remove buttons need
	''' a new choice.
	''' </summary>
	Private Sub MostraScadenze()
		lvScadenzario.Items.Clear()
		m_CurrentScadenza = Nothing
		For Each s As ScadenzaRitiro In m_CurrentContratto.ScadenzeRitiro.Values.OrderBy(Function(x) x.DataScadenzaRitiro)
			Dim li As ListViewItem = lvScadenzario.Items.Add(TestoData(s.DataScadenzaRitiro))
			li.SubItems.Add(TestoData(s.DataRitiro))
			li.Tag = s.RowID
		Next
	End Sub

	Private Sub lvScadenzario_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvScadenzario.SelectedIndexChanged
		If lvScadenzario.SelectedItems.Count = 0 Then Exit Sub
		' The RowID in Tag looks up the pickup object. Edits go to that object directly, inside
		' the dictionary.
		m_CurrentScadenza = m_CurrentContratto.ScadenzeRitiro(CInt(lvScadenzario.SelectedItems(0).Tag))
		' A MinValue due date is not put into the picker, which keeps its current value.
		If m_CurrentScadenza.DataScadenzaRitiro <> Date.MinValue Then dtpScadenza.Value = m_CurrentScadenza.DataScadenzaRitiro
		If m_CurrentScadenza.DataRitiro = Date.MinValue Then
			dtpDataRitiroEffettiva.Value = Today
			dtpDataRitiroEffettiva.Checked = False
		Else
			dtpDataRitiroEffettiva.Value = m_CurrentScadenza.DataRitiro
			dtpDataRitiroEffettiva.Checked = True
		End If
	End Sub

	Private Sub cmdAddScadenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddScadenza.Click
		' Ids -1, -2, ... count down per form session. SavNumeroContratto is -1 on a new contract;
		' SalvaDocumento writes the real id.
		m_UltimoIdScadenza -= 1
		m_CurrentContratto.AddScadenza(New ScadenzaRitiro(m_UltimoIdScadenza, SavNumeroContratto, dtpScadenza.Value.Date, DataRitiroScelta()))
		MostraScadenze()
		Modificato = True
	End Sub

	Private Sub cmdSaveScadenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveScadenza.Click
		If m_CurrentScadenza Is Nothing Then
			MsgBox("Selezionare nell'elenco la scadenza da modificare.", MsgBoxStyle.Information)
			Exit Sub
		End If
		' Changes the object held in the dictionary, so the next save writes the new dates.
		m_CurrentScadenza.DataScadenzaRitiro = dtpScadenza.Value.Date
		m_CurrentScadenza.DataRitiro = DataRitiroScelta()
		MostraScadenze()
		Modificato = True
	End Sub

	Private Sub cmdRemoveScadenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveScadenza.Click
		If m_CurrentScadenza Is Nothing Then
			MsgBox("Selezionare nell'elenco la scadenza da eliminare.", MsgBoxStyle.Information)
			Exit Sub
		End If
		' Removed from the dictionary only; the table row goes at the next save, which rewrites
		' the schedule.
		m_CurrentContratto.RemoveScadenzaByID(m_CurrentScadenza.RowID)
		MostraScadenze()
		Modificato = True
	End Sub

	''' <summary>
	''' Adds a pickup every period from the contract date to its expiry (one year when it has
	''' none), skipping dates already in the schedule. Each date is counted from the contract
	''' date, so monthly pickups keep their day.
	''' </summary>
	Private Sub cmdGeneraScadenze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGeneraScadenze.Click
		Dim periodo As Integer = cmbScadenzeRitiroPredefinite.SelectedIndex
		If periodo < 0 Then
			MsgBox("Selezionare la periodicità dei ritiri.", MsgBoxStyle.Information)
			Exit Sub
		End If
		Dim inizio As Date = DataContratto.Value.Date
		' The expiry is included. An unticked expiry uses one year from the contract date.
		Dim fine As Date = IIf(DataScadenza.Checked, DataScadenza.Value.Date, inizio.AddYears(1))
		' Compared by date part, so regenerating with the same period adds nothing twice.
		Dim esistenti As New List(Of Date)(From s In m_CurrentContratto.ScadenzeRitiro.Values Select s.DataScadenzaRitiro.Date)
		Dim n As Integer = 1
		' n starts at 1, so the contract date itself gets no pickup. Each date is computed from
		' inizio, so a contract dated the 31st gets monthly pickups on the 31st, or on the last
		' day of shorter months, without drifting.
		Dim d As Date = DataPeriodo(inizio, periodo, n)
		Do While d <= fine
			If Not esistenti.Contains(d) Then
				m_UltimoIdScadenza -= 1
				' New pickups have no pickup date (MinValue).
				m_CurrentContratto.AddScadenza(New ScadenzaRitiro(m_UltimoIdScadenza, SavNumeroContratto, d, Date.MinValue))
			End If
			n += 1
			d = DataPeriodo(inizio, periodo, n)
		Loop
		MostraScadenze()
		Modificato = True
	End Sub

	''' <summary>
	''' The n-th date after inizio for the periodicity at the combo index periodo.
	''' </summary>
	Private Shared Function DataPeriodo(ByVal inizio As Date, ByVal periodo As Integer, ByVal n As Integer) As Date
		' Indexes follow the item order in CaricaListe. Example: Bimestrale is index 3, so n = 2
		' gives inizio plus 4 months. Index 7, Annuale, and any other value give whole years.
		Select Case periodo
			Case 0 : Return inizio.AddDays(7 * n)
			Case 1 : Return inizio.AddDays(14 * n)
			Case 2 : Return inizio.AddMonths(n)
			Case 3 : Return inizio.AddMonths(2 * n)
			Case 4 : Return inizio.AddMonths(3 * n)
			Case 5 : Return inizio.AddMonths(4 * n)
			Case 6 : Return inizio.AddMonths(6 * n)
			Case Else : Return inizio.AddYears(n)
		End Select
	End Function

	''' <summary>
	''' An unticked picker means the pickup is not done yet, MinValue, which is saved as null.
	''' </summary>
	Private Function DataRitiroScelta() As Date
		If dtpDataRitiroEffettiva.Checked Then Return dtpDataRitiroEffettiva.Value.Date
		Return Date.MinValue
	End Function

#End Region

#Region "Funzioni di supporto"

	''' <summary>
	''' The same text is used in the combo, so TrovaVoce resolves a line showing it back to the
	''' waste key.
	''' </summary>
	Private Shared Function DescrizioneRifiuto(ByVal r As Rifiuto) As String
		Return r.CodiceAsterisco & " - " & r.Descrizione
	End Function

	''' <summary>
	''' "Name - Street - Town" of an existing unit, "" otherwise.
	''' </summary>
	Private Shared Function DescrizioneUnita(ByVal id As Integer) As String
		' Ids of 0 or below return at once without building a unit.
		If id <= 0 Then Return ""
		Dim ul As New UnitàLocale
		ul.Riferimento = id
		If Not ul.Esiste Then Return ""
		Return ul.NomeInsediamento & " - " & ul.Indirizzo & " - " & ul.Comune
	End Function

	''' <summary>
	''' A null date leaves the picker on today, unticked.
	''' </summary>
	Private Shared Sub ImpostaData(ByVal dtp As DateTimePicker, ByVal valore As Object)
		' Accepts both DBNull and Nothing, since callers pass raw field values.
		If IsDBNull(valore) OrElse valore Is Nothing Then
			dtp.Value = Today
			dtp.Checked = False
		Else
			dtp.Value = CDate(valore)
			dtp.Checked = True
		End If
	End Sub

	Private Shared Function DataONull(ByVal dtp As DateTimePicker) As Object
		' Only the date part is stored.
		If dtp.Checked Then Return dtp.Value.Date
		Return System.DBNull.Value
	End Function

	Private Shared Function TestoONull(ByVal testo As String) As Object
		' Trims before storing; blank text is stored as null.
		If Trim(testo) = "" Then Return System.DBNull.Value
		Return Trim(testo)
	End Function

	Private Shared Function NumeroONull(ByVal testo As String) As Object
		If Trim(testo) = "" Then Return System.DBNull.Value
		' Callers validate with IsNumeric first; blank text is stored as null.
		Return CDbl(testo)
	End Function

	Private Shared Function FormattaNumero(ByVal valore As Object) As String
		' Accepts both raw field values and editor text; null or blank gives an empty cell.
		If valore Is Nothing OrElse IsDBNull(valore) OrElse Trim(CStr(valore)) = "" Then Return ""
		Return CDec(valore).ToString(VALUE_FORMAT_STRING)
	End Function

	Private Shared Function TestoIntero(ByVal valore As Integer) As String
		' 0 shows as empty, so ids of 0 are saved back as null through NumeroONull.
		If valore = 0 Then Return ""
		Return CStr(valore)
	End Function

	Private Shared Function TestoData(ByVal d As Date) As String
		' MinValue, meaning no date, shows as an empty cell.
		If d = Date.MinValue Then Return ""
		Return d.ToShortDateString
	End Function

	''' <summary>
	''' Index of the KeyValuePair item with this key, -1 when there is none.
	''' </summary>
	Private Shared Function TrovaChiave(ByVal cmb As ComboBox, ByVal chiave As Integer) As Integer
		' Every item must be a KeyValuePair(Of Integer, String), or DirectCast throws.
		For i As Integer = 0 To cmb.Items.Count - 1
			If DirectCast(cmb.Items(i), KeyValuePair(Of Integer, String)).Key = chiave Then Return i
		Next
		Return -1
	End Function

	Private Shared Function TrovaVoce(ByVal cmb As ComboBox, ByVal testo As String) As Integer
		For i As Integer = 0 To cmb.Items.Count - 1
			' Trimmed and case-insensitive, so "carta" matches "Carta ".
			If String.Compare(Trim(DirectCast(cmb.Items(i), KeyValuePair(Of Integer, String)).Value), Trim(testo), True) = 0 Then Return i
		Next
		Return -1
	End Function

	Private Shared Sub SelezionaChiave(ByVal cmb As ComboBox, ByVal chiave As Integer)
		' A key with no item gives -1, which leaves nothing selected.
		cmb.SelectedIndex = TrovaChiave(cmb, chiave)
	End Sub

	Private Shared Function ChiaveSelezionata(ByVal cmb As ComboBox) As Integer
		' Returns 0 when nothing is selected, which the blank items also use as their key.
		If cmb.SelectedIndex < 0 Then Return 0
		Return DirectCast(cmb.SelectedItem, KeyValuePair(Of Integer, String)).Key
	End Function

#End Region

End Class
