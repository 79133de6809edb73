''' <summary>
''' Builds a manual invoice in three steps. First, a search dialog picks an issuing local unit and
''' fills a checked list. Then the client units and contracts linked to the checked units are loaded
''' from the database into two combo boxes. Finally, Save writes the invoice header, the contract
''' links and the detail rows copied from the contract, and computes the totals. The search must run
''' first: LoadClienti and LoadContrattiCliente stop with a message while no list item is checked.
''' selectedUL, headerUL and m_Fattura carry state between the search, the save and the edit button.
''' </summary>
Public Class FormFatturaManuale
    ''' <summary>
    ''' Holds the last invoice saved by this form; until a save happens it is an empty Fattura and
    ''' cmdEdit stays disabled.
    ''' </summary>
    Private m_Fattura As New Fattura
    ''' <summary>
    ''' Unit chosen in the search dialog; its Azienda picks the company whose units fill the list,
    ''' and its IVA code and Riferimento filter which of those units are shown.
    ''' </summary>
    Private selectedUL As UnitàLocale
    ''' <summary>
    ''' Loaded separately by the same Riferimento, and written as IDUnitaLocale in the saved invoice
    ''' header.
    ''' </summary>
    Private headerUL As UnitàLocale
    Private m_IsManualMode As Boolean

    Public Property IsManualMode() As Boolean
        Get
            Return m_IsManualMode
        End Get
        Set(ByVal value As Boolean)
            m_IsManualMode = value
        End Set
    End Property

    ''' <summary>
    ''' The search dialog returns its choice through the shared Sistema.ScambioDati string; a
    ''' non-empty value is read as the chosen unit's Riferimento.
    ''' </summary>
    Private Sub cmdCercaUnitaLocale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCercaUnitaLocale.Click
        selectedUL = New UnitàLocale
        Dim az As New Azienda
        ' The flag is raised only while the dialog is open and reset right after, so code outside
        ' this dialog keeps seeing False.
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False

        'Verifica se è stato dato l'OK per sbloccare il posto in aggiunta di
        'una nuova unità
        If Sistema.ScambioDati <> "" Then
            ' CShort throws on text that is not numeric or is outside the Short range, and nothing
            ' here catches it.
            selectedUL.Riferimento = CShort(Sistema.ScambioDati)
            If selectedUL.Esiste Then
                'Popola gli attributi di campo con i dati del record selezionato
                az = New Azienda(selectedUL.Azienda)

                'imposta unita corretta per formato fattura
                headerUL = New UnitàLocale(selectedUL.Riferimento)

                'Imposta l'intestazione della fattura
                txtUnitaLocale.Text = az.RagioneSociale

                ' Items and columns are both cleared, so repeated searches rebuild the list
                ' instead of adding to it.
                lvListaUnitaLocali.Items.Clear()

                lvListaUnitaLocali.Columns.Clear()
                lvListaUnitaLocali.Columns.Add("Unità locale")
                lvListaUnitaLocali.Columns.Add("Esenzione IVA")
                ' Both conditions must hold, so only a unit whose Riferimento equals the selected
                ' one is added, and its Checked flag is therefore always True.
                For Each ul As UnitàLocale In az.GetListaUnitaLocali(True)
                    Dim lv As New ListViewItem()
                    lv.Text = ul.NomeInsediamento & " (" & ul.TipoAttivitaDecodificata & ") - " & ul.Indirizzo & " - " & ul.Comune
                    ' The Riferimento is kept as the item key; every later method rebuilds the
                    ' unit with CInt(li.Name).
                    lv.Name = ul.Riferimento
                    lv.SubItems.Add(ul.EsenzioneIVA)
                    If ul.CodiceEsenzioneIVA = selectedUL.CodiceEsenzioneIVA AndAlso ul.Riferimento = selectedUL.Riferimento Then

                        Dim li As ListViewItem = lvListaUnitaLocali.Items.Add(lv)
                        li.Checked = (ul.Riferimento = selectedUL.Riferimento)
                    End If
                Next

                lvListaUnitaLocali.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every listed unit to match the box; the checked set is what the client,
    ''' contract and save steps iterate.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        For Each li As ListViewItem In lvListaUnitaLocali.Items
            li.Checked = chkSelectAll.Checked
        Next
    End Sub

    ''' <summary>
    ''' Clicking the combo reloads the client list each time and disables the contract combo until a
    ''' client selection has loaded contracts again.
    ''' </summary>
    Private Sub cmbUnitaLocaleCliente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitaLocaleCliente.Click
        cmbRiferimentoContratto.Enabled = False
        LoadClienti()
    End Sub

    ''' <summary>
    ''' Binding a DataSource in LoadClienti also raises this event, so contracts load as soon as the
    ''' client list is filled; ValueMember is set before DataSource so SelectedValue is already the
    ''' ID.
    ''' </summary>
    Private Sub cmbUnitaLocaleCliente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitaLocaleCliente.SelectedIndexChanged
        LoadContrattiCliente(CInt(cmbUnitaLocaleCliente.SelectedValue))
        ' After LoadContrattiCliente clears the DataSource or exits early without binding, the
        ' count is zero, so the combo stays disabled.
        cmbRiferimentoContratto.Enabled = (cmbRiferimentoContratto.Items.Count > 0)
    End Sub



    ''' <summary>
    ''' Collects, for each checked unit, the contracts where that unit is the holder and idCliente
    ''' is the client unit, merged into one table keyed by contract ID.
    ''' </summary>
    Private Sub LoadContrattiCliente(ByVal idCliente As Integer)
        Dim sql As String
        Dim rsContratto As DAO.Recordset

        ' Once a search has run, selectedUL is never Nothing, so the checked-item count is what
        ' actually blocks the load.
        If selectedUL Is Nothing Or lvListaUnitaLocali.CheckedItems.Count = 0 Then
            MsgBox("Selezionare l'intestazione fattura.", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If


        Try
            'carico elenco dei contratti
            Dim dt As New DataTable
            ' The primary key lets Rows.Contains skip a contract already found through another
            ' checked unit.
            dt.PrimaryKey = New DataColumn() {dt.Columns.Add("ID", GetType(Integer))}
            dt.Columns.Add("Descrizione", GetType(String))

            For Each li As ListViewItem In lvListaUnitaLocali.CheckedItems
                Dim ul As New UnitàLocale(CInt(li.Name))
                ' The date filter keeps contracts still open with no expiry, and those whose
                ' expiry or closing date is no more than 12 months before the invoice date: one
                ' that expired 11 months earlier is listed, one that expired 13 months earlier is
                ' not.
                sql = "SELECT ID_Contratto, Cod_Contratto, Data_Contratto, Data_Scadenza, DataChiusura  " & _
                "FROM Contratti_T " & _
                " WHERE ID_UnitaLocaleTitolare={0} " & _
                " AND ID_Unita_Locale={1} " & _
                " AND ( (DataChiusura is null AND ( Data_Scadenza is null OR Data_Scadenza>=#{2}# Or Data_Scadenza>=DateAdd('m',-12,#{2}#) ) ) " & _
                " OR (DataChiusura is not null AND ( DataChiusura>=#{2}# Or DataChiusura>=DateAdd('m',-12,#{2}#) ) ) ) " & _
                " ORDER BY Data_Contratto DESC"
                ' The invoice date, not today, is the reference, and it goes inside the #...# date
                ' literal the query expects.
                sql = String.Format(sql, ul.Riferimento, idCliente, dtpDataFattura.Value.ToString("yyyy/MM/dd"))
                rsContratto = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                While Not rsContratto.EOF
                    ' The expiry and closing dates are appended only when not null, so the
                    ' description grows from code and date to up to four parts.
                    Dim testoContratto As String = String.Format("Cod. {0} del {1:dd/MM/yyyy}", rsContratto.Fields("Cod_Contratto").Value, rsContratto.Fields("Data_Contratto").Value)
                    If Not IsDBNull(rsContratto.Fields("Data_Scadenza").Value) Then
                        testoContratto = testoContratto & String.Format(" scadenza {0:dd/MM/yyyy}", rsContratto.Fields("Data_Scadenza").Value)
                    End If
                    If Not IsDBNull(rsContratto.Fields("DataChiusura").Value) Then
                        testoContratto = testoContratto & String.Format(" Chiusura {0:dd/MM/yyyy}", rsContratto.Fields("DataChiusura").Value)
                    End If
                    If Not dt.Rows.Contains(rsContratto.Fields("ID_Contratto").Value) Then
                        dt.Rows.Add(rsContratto.Fields("ID_Contratto").Value, testoContratto)
                    End If
                    rsContratto.MoveNext()
                End While
                rsContratto.Close()
            Next

            If dt.Rows.Count > 0 Then
                cmbRiferimentoContratto.DisplayMember = "Descrizione"
                cmbRiferimentoContratto.ValueMember = "ID"
                cmbRiferimentoContratto.DataSource = dt
                cmbRiferimentoContratto.Refresh()
            Else
                cmbRiferimentoContratto.DataSource = Nothing
                ' The DataSource is cleared before the message, so a client with no contracts
                ' leaves the combo empty and SelectedIndexChanged then disables it.
                MessageBox.Show("Nessun contratto per l'azienda selezionata.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Impossibile caricare i dati dei contratti. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Lists the client units that have a contract held by any checked unit, one row per client
    ''' unit Riferimento, described by company name and decoded activity type.
    ''' </summary>
    Private Sub LoadClienti()
        Dim sql As String
        Dim rsCliente As DAO.Recordset

        If selectedUL Is Nothing Or lvListaUnitaLocali.CheckedItems.Count = 0 Then
            MsgBox("Selezionare l'intestazione fattura.", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If


        Try

            'Cerco titolari della UL

            'carico elenco clienti
            Dim dt As New DataTable
            dt.PrimaryKey = New DataColumn() {dt.Columns.Add("ID", GetType(Integer))}
            dt.Columns.Add("Descrizione", GetType(String))

            For Each li As ListViewItem In lvListaUnitaLocali.CheckedItems

                Dim ul As New UnitàLocale(CInt(li.Name))
                ' Unlike the contract list, this filter measures the 12-month window from now()
                ' rather than from the invoice date.
                sql = "SELECT DISTINCT UNITA_LOCALI.RIFERIMENTO, AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.TIPO_ATTIVITA  " & _
                "FROM (UNITA_LOCALI INNER JOIN CONTRATTI_T ON UNITA_LOCALI.RIFERIMENTO = CONTRATTI_T.ID_Unita_Locale)  " & _
                "INNER JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA  " & _
                "WHERE CONTRATTI_T.ID_UnitaLocaleTitolare = {0} AND ( (CONTRATTI_T.DataChiusura is null AND ( CONTRATTI_T.Data_Scadenza is null OR CONTRATTI_T.Data_Scadenza>=now() Or CONTRATTI_T.Data_Scadenza>=DateAdd('m',-12,now()) ) )  " & _
                        "OR (CONTRATTI_T.DataChiusura is not null AND ( CONTRATTI_T.DataChiusura>=now() Or CONTRATTI_T.DataChiusura>=DateAdd('m',-12,now()) ) ) )  " & _
                "ORDER BY AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.TIPO_ATTIVITA "
                sql = String.Format(sql, ul.Riferimento)

                rsCliente = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                If rsCliente.RecordCount > 0 Then
                    While Not rsCliente.EOF
                        ' CShort on a null TIPO_ATTIVITA throws, and the Catch below reports it as
                        ' a failure to fill the client list.
                        Dim testoTitolare As String = String.Format("{0} ({1})", rsCliente.Fields("Ragione_Sociale").Value, UnitàLocale.DecodificaTipoAttivita(CShort(rsCliente.Fields("TIPO_ATTIVITA").Value)))
                        If Not dt.Rows.Contains(rsCliente.Fields("Riferimento").Value) Then
                            dt.Rows.Add(rsCliente.Fields("Riferimento").Value, testoTitolare)
                        End If
                        rsCliente.MoveNext()
                    End While
                End If
                rsCliente.Close()
            Next

            If dt.Rows.Count > 0 Then
                cmbUnitaLocaleCliente.DisplayMember = "Descrizione"
                cmbUnitaLocaleCliente.ValueMember = "ID"
                cmbUnitaLocaleCliente.DataSource = dt
                cmbUnitaLocaleCliente.Refresh()
            Else
                MessageBox.Show("Nessun contratto per l'azienda selezionata.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("Impossibile popolare elenco dei clienti. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Every recordset opened in the loop was already closed, so this only drops the
            ' reference.
            rsCliente = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The detail and schedule tabs are removed at load; the invoice date starts at today and
    ''' editing stays off until a save.
    ''' </summary>
    Private Sub FormFatturaManuale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateCounter()

        TabControl1.TabPages.RemoveByKey(Me.tabDetails.Name)
        TabControl1.TabPages.RemoveByKey(Me.tabScadenzario.Name)

        dtpDataFattura.Value = Date.Now
        cmdEdit.Enabled = False
    End Sub

    ''' <summary>
    ''' Proposes the next invoice number as the last progressive plus one: if the last is 41, the
    ''' box shows 42. The number is not reserved; Save checks whether it already exists.
    ''' </summary>
    Private Sub UpdateCounter()
        Dim last As Integer

        last = Fattura.GetLastProgressivoFattura
        txtNumeroFattura.Text = CStr(last + 1)
    End Sub

    ''' <summary>
    ''' Opens the editor on the invoice saved most recently by this form.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim fe As New FormFatturaEdit(m_Fattura.IdFattura)
        fe.ShowDialog()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click

    End Sub

    ''' <summary>
    ''' Saves the invoice in a fixed order: checks, VAT rate, handling of an existing invoice
    ''' number, header insert, then per checked unit the contract link and detail rows, then totals,
    ''' then the editor.
    ''' </summary>
    Private Sub cmdSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalva.Click
        Dim rif As New Rifiuto

        Dim iva As Decimal
        Dim AnnoComp As Integer

        ' The competence year from the parameters, together with the number, identifies the
        ' invoice in every later query.
        AnnoComp = CInt(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"))

        'INIZIO PROCEDURA SALVATAGGIO

        If cmbUnitaLocaleCliente.Items.Count <= 0 Then
            MsgBox("Nessun cliente disponibile. Verificare dati inseriti.", MsgBoxStyle.Exclamation, "Attenzione")
            Return
        End If

        If cmbRiferimentoContratto.Items.Count <= 0 Then
            MsgBox("Nessun contratto disponibile. Verificare esistenza contratto in base ai parametri inseriti.", MsgBoxStyle.Exclamation, "Attenzione")
            Return
        End If

        If lvListaUnitaLocali.CheckedItems.Count = 0 Then
            MsgBox("Selezionare almeno un'unità locale per l'intestazione della fattura.", MsgBoxStyle.Exclamation, "Attenzione")
            Return
        End If

        Dim idContratto As Integer = CInt(cmbRiferimentoContratto.SelectedValue)
        Dim sql As String
        sql = "SELECT ID_Contratto, Aliquota_IVA FROM Contratti_T WHERE ID_Contratto = {0} "
        sql = String.Format(sql, idContratto)

        Dim rsContratti As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        Dim unita As New UnitàLocale(CInt(cmbUnitaLocaleCliente.SelectedValue))
        ' Only CodiceEsenzioneIVA 1 on the client unit takes the contract's Aliquota_IVA; any
        ' other code saves a rate of 0.
        If unita.CodiceEsenzioneIVA = 1 Then
            ' The field is read without an EOF check, so the contract selected in the combo must
            ' exist in Contratti_T.
            iva = CDec(rsContratti.Fields("Aliquota_IVA").Value)
        Else
            iva = 0
        End If
        rsContratti.Close()
        rsContratti = Nothing
        'Controllo se la fattura esiste già. In tal caso chiedo sovrascrittura
        Dim progressivoFattura As Integer = CInt(txtNumeroFattura.Text)
        sql = String.Format("SELECT RowID FROM Fatture_T WHERE Numero = {0} AND Anno = {1}", progressivoFattura, AnnoComp)

        rsContratti = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        If Not rsContratti.EOF Then
            Dim testoMsg As String
            Dim msgRes As DialogResult
            Dim idFatturaEsistente As Integer

            testoMsg = String.Format("La fattura n° {0}/{1} esiste già. Sostituire?", progressivoFattura, AnnoComp)
            idFatturaEsistente = CInt(rsContratti.Fields("RowID").Value)
            rsContratti.Close()
            rsContratti = Nothing

            msgRes = MsgBox(testoMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "Attenzione")
            ' On Yes the old invoice's details, header and contract links are deleted before the
            ' new insert; this happens outside the Try, so a later failure does not bring them
            ' back.
            If msgRes = DialogResult.Yes Then
                'Esegui cancellazione Fattura
                sql = String.Format("DELETE * FROM Fatture_D WHERE FatturaRowID = {0}", idFatturaEsistente)
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

                sql = String.Format("DELETE * FROM Fatture_T WHERE RowID = {0}", idFatturaEsistente)
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

                sql = String.Format("DELETE * FROM ContrattiFattura WHERE FatturaRowID = {0}", idFatturaEsistente)
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)
            Else
                Exit Sub
            End If
        End If

        'Se non ci sono probemi avvio la transazione di inserimento
        ' Controllo il contratto per ogni elemento aggiunto via via nell UI
        ' Se un contratto non esiste->errore e rollback
        ' Inserisco il dettaglio fattura che ha le info su contratto, numero documento e data inizio smaltimento
        Dim idFattura As Integer
        Dim salvata As Boolean = False
        Try
            ' Start and end dates both take the invoice date, and -1 is the Jet True value stored
            ' in IsManual.
            sql = "INSERT INTO Fatture_T (Numero, Anno, Data, IDUnitaLocale, IDUnitaLocaleCliente, IDContratto, AliquotaIVA, StartDate, EndDate, IsManual)  VALUES ({0}, {1}, #{2}#, {3}, {4}, {5}, {6}, #{7}#, #{8}#, -1)"
            sql = String.Format(sql, progressivoFattura, AnnoComp, dbHelper.DateToDbDateString(dtpDataFattura.Value), headerUL.Riferimento, cmbUnitaLocaleCliente.SelectedValue, idContratto, dbHelper.DecimalToDbNumberString(iva), dbHelper.DateToDbDateString(dtpDataFattura.Value), dbHelper.DateToDbDateString(dtpDataFattura.Value))
            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)
            ' The new RowID is read back by number and year, which identify one row because any
            ' earlier invoice with them was deleted above.
            rsContratti = VariabiliCostanti.FunzioniDatabase.EseguiQuery(String.Format("SELECT RowID FROM Fatture_T WHERE Numero = {0} AND Anno = {1}", progressivoFattura, AnnoComp))
            idFattura = CInt(rsContratti.Fields("RowID").Value)
            rsContratti.Close()
            rsContratti = Nothing

            Dim azienda As New Azienda(selectedUL.Azienda)
            Dim clienteTitolareContratto As New UnitàLocale(CInt(cmbUnitaLocaleCliente.SelectedValue))
            For Each li As ListViewItem In lvListaUnitaLocali.CheckedItems

                'salvataggio
                rif = New Rifiuto
                Dim unitaLocale As New UnitàLocale(CInt(li.Name))
                ' Every checked unit uses the same selected contract, so the zero test only
                ' catches a contract combo value of 0; the thrown exception sends control to the
                ' Catch that deletes the partial invoice.
                Dim idContrattoUL As Integer = idContratto

                If idContrattoUL = 0 Then
                    MsgBox(String.Format("'{0}' ({1}) " & vbNewLine & vbNewLine & "NON è titolare di un contratto valido con il cliente " & vbNewLine & vbNewLine & "'{2}' ({3})",
                                         unitaLocale.NomeInsediamento, unitaLocale.TipoAttivitaDecodificata, clienteTitolareContratto.NomeInsediamento, clienteTitolareContratto.TipoAttivitaDecodificata), MsgBoxStyle.Exclamation, "Errore")
                    Throw New Exception("Nessun contratto valido trovato.")
                End If
                sql = "INSERT INTO ContrattiFattura (FatturaRowID, ContrattoRowID) VALUES ({0}, {1})"
                sql = String.Format(sql, idFattura, idContrattoUL)
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)
                ' Collego la lista di righe caricate nell ui a quella caricata da contratto
                sql = "INSERT INTO Fatture_D (FatturaRowID, Rifiuto, Servizio, NumeroFormulario, DataFormulario, PesoVerificaDestino, CostoKg, RicavoKg, CostoForfait, RicavoForfait) " & _
                        " SELECT {0}, Id_Rifiuto, Rifiuto_Servizio, NULL, NULL, NULL, Costo_Kg, Ricavo_Kg, Costo_Forfait, Ricavo_Forfait " & _
                        " FROM Contratti_D WHERE ID_Contratto = {1} "
                sql = String.Format(sql, idFattura, idContrattoUL)
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)
            Next
            ' Totals are computed by the shared query from FormFattura, keyed on the same number
            ' and year.
            sql = String.Format(FormFattura.sqlTotaliFattura, progressivoFattura, AnnoComp)
            rsContratti = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
            Dim TotaleImponibile As Decimal = 0
            Dim TotaleIvato As Decimal = 0
            ' null2Decimal turns a null sum into 0, so an invoice with no detail rows gets a
            ' taxable amount of 0.
            TotaleImponibile = VariabiliCostanti.FunzioniArchivi.null2Decimal(rsContratti.Fields("TotRicavo")) + VariabiliCostanti.FunzioniArchivi.null2Decimal(rsContratti.Fields("TotRicavoForfait"))
            ' With a taxable amount of 1000 and a rate of 22, the total is 1000 + 1000*22/100 =
            ' 1220.
            TotaleIvato = TotaleImponibile + ((TotaleImponibile * iva) / 100)
            rsContratti.Close()
            rsContratti = Nothing


            sql = "UPDATE Fatture_T SET Imponibile = {0}, Totale = {1} WHERE Fatture_T.Numero = {2} AND Fatture_T.Anno = {3}"
            sql = String.Format(sql, dbHelper.DecimalToDbNumberString(TotaleImponibile), dbHelper.DecimalToDbNumberString(TotaleIvato), progressivoFattura, AnnoComp)
            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)
            ' From here on the invoice counts as saved: an error while refreshing the counter or
            ' opening the editor is reported but deletes nothing.
            salvata = True

            UpdateCounter()
            'apertura dettaglio fattura appena salvata

            m_Fattura = New Fattura(idFattura)

            cmdEdit.Enabled = True

            Dim fe As New FormFatturaEdit(m_Fattura.IdFattura)
            fe.ShowDialog()

        Catch ex As Exception
            If salvata Then
                MessageBox.Show("Fattura salvata. Errore successivo: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim sqlDeleteCitazione As String
            Dim sqlDeleteFatturaManuale As String
            Dim sqlDeleteFatturaContratto As String

            ' If the failure came before the RowID was read, idFattura is still 0 and these
            ' deletes are keyed on 0.
            sqlDeleteFatturaManuale = "DELETE * FROM Fatture_T WHERE RowID = {0}"
            sqlDeleteCitazione = "DELETE * FROM Fatture_D WHERE FatturaRowID = {0}"
            sqlDeleteFatturaContratto = "DELETE * FROM ContrattiFattura WHERE FatturaRowID = {0}"
            sqlDeleteFatturaManuale = String.Format(sqlDeleteFatturaManuale, idFattura)
            sqlDeleteCitazione = String.Format(sqlDeleteCitazione, idFattura)
            sqlDeleteFatturaContratto = String.Format(sqlDeleteFatturaContratto, idFattura)

            ' Details are deleted first, then the header, then the contract links, the same order
            ' used when replacing an existing invoice.
            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlDeleteCitazione)
            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlDeleteFatturaManuale)
            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlDeleteFatturaContratto)
            MessageBox.Show("Impossibile salvare la fattura. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
