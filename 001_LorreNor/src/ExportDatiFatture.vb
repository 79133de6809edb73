' Exports waste-movement lines as a semicolon-separated CSV for invoicing, and groups the lines
' into numbered documents, one per customer company. The user picks an issuing local unit
' (selectedUL), a date range and a destination path. These settings are read from the
' configuration file on Load and written back by SaveSettings. Loading the data fills lvAziende
' with the local units that have movements in the range; exporting queries the lines of the
' checked units, builds a DataTable and writes it with FileExporter. After a successful write,
' each exported movement is recorded in ContabExportLogDetails and the run in ContabExportLog, and
' both queries then skip logged movements unless chkForceExport is checked.
Imports System.Text
Imports System.Collections.Generic
Imports DAO

Public Class ExportDatiFatture

#Region "Configuration keys"

    ''' <summary>
    ''' Section and key names passed to FileConfigurazione.Scrivi in SaveSettings and to
    ''' FileConfigurazione.Leggi in ExportDatiFatture_Load.
    ''' </summary>
    Public Const SECTION_KEY As String = "FATTURE_EXPORT_SETTINGS"
    Public Const ENABLE_EXPORT_KEY As String = "ENABLE_EXPORT"
    Public Const ENABLE_AUTO_EXPORT_KEY As String = "ENABLE_AUTO_EXPORT"
    Public Const EXPORT_PATH_KEY As String = "EXPORT_PATH"
    Public Const SELECTED_UL_KEY As String = "UNITA_LOCALE"
    Public Const DATA_INIZIO As String = "DATA_INIZIO"
    Public Const DATA_FINE As String = "DATA_FINE"

#End Region

#Region "Variabili del modulo"

    ''' <summary>
    ''' Issuing local unit, chosen in cmdSelectUnitaLocale_Click or restored on Load. Its
    ''' Riferimento filters movements by the role that matches its TipoAttività and keys the export
    ''' log, and its company supplies the issuer tax code. It stays Nothing until a unit is chosen,
    ''' and both query builders read it without a check.
    ''' </summary>
    Private selectedUL As UnitàLocale
    ''' <summary>
    ''' FROM clause shared by both queries. It joins each movement header to its rows, to the
    ''' billing local unit (ID_ULFatturazione) and its company, and to the waste of each row. The
    ''' LEFT JOIN keeps rows that have no RIGHE_MOVIMENTI_EXT record. The nested parentheses are the
    ''' form Jet needs for several chained joins, and callers append a clause that starts with "
    ''' WHERE".
    ''' </summary>
    Private cmdFromBlock As String = " FROM (((TESTATA_MOVIMENTI " & _
            "INNER JOIN RIGHE_MOVIMENTI ON (TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO) " & _
            " AND (TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)) " & _
            " INNER JOIN (UNITA_LOCALI " & _
            " INNER JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA) " & _
            "ON  TESTATA_MOVIMENTI.ID_ULFatturazione = UNITA_LOCALI.RIFERIMENTO) " & _
            " INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO) " & _
            " LEFT JOIN RIGHE_MOVIMENTI_EXT ON (RIGHE_MOVIMENTI.NUMERO_RIGA = RIGHE_MOVIMENTI_EXT.NUMERO_RIGA)" & _
            " AND (RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI_EXT.NUMERO_MOVIMENTO)"

#End Region

    ''' <summary>
    ''' Keeps the end picker from going earlier than the start date, so the inclusive range used in
    ''' both WHERE clauses has start on or before end.
    ''' </summary>
    Private Sub dtpStartDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDate.ValueChanged
        dtpEndDate.MinDate = dtpStartDate.Value
    End Sub

    ''' <summary>
    ''' Checks every listed unit so that all of them are included in the next export.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        For Each azienda As ListViewItem In lvAziende.Items
            azienda.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecks every listed unit; cmdEsporta_Click then refuses to export until at least one is
    ''' checked again.
    ''' </summary>
    Private Sub lnkDeselectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        For Each azienda As ListViewItem In lvAziende.Items
            azienda.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Builds the list of candidate units with a SELECT DISTINCT over cmdFromBlock. It uses the
    ''' same date, cancelled-form, already-logged and role filters as cmdEsporta_Click, so the
    ''' listed units are the ones the export can produce lines for. Each item's Name carries the
    ''' unit id that the export later collects into its IN list.
    ''' </summary>
    Private Sub cmdLoadData_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        '
        ' Carica l'elenco delle aziende coinvolte nel singolo tipo di esportazione
        '
        Dim rsElenco As Recordset = Nothing
        Dim sqlAziende As String
        Dim sqlWhere As String

        Try
            StatusLabel.Text = String.Empty

            ' Dates are written as yyyy/MM/dd between # delimiters, the Jet date literal form, so
            ' the filter does not depend on the regional date format. Both bounds are inclusive.
            sqlWhere = String.Format(" WHERE TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #{0}# AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #{1}# ",
                                     dtpStartDate.Value.ToString("yyyy/MM/dd"),
                                     dtpEndDate.Value.ToString("yyyy/MM/dd"))

            ' Rows whose form is marked cancelled are never listed or exported.
            sqlWhere += " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "

            ' The export log is keyed by this accounting year and the issuing unit, so a movement
            ' logged under one year is offered again once ANNO_COMP changes.
            Dim annoContab As Integer = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")
            ' Unless the export is forced, movements already logged for this unit and year are
            ' left out; with the box checked they are listed again.
            If Not chkForceExport.Checked Then
                sqlWhere += String.Format(" AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO NOT IN (SELECT idMovimento FROM ContabExportLogDetails WHERE idULEmittente = {0} AND Anno = {1}) ", selectedUL.Riferimento, annoContab)
            End If

            Dim sqlOrder As String = " ORDER BY AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.NOME_INSEDIAMENTO, UNITA_LOCALI.TIPO_ATTIVITA "
            ' Preparo la query per la selezione dell'elenco delle aziende 
            sqlAziende = "SELECT DISTINCT AZIENDE.AZIENDA, AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.RIFERIMENTO, UNITA_LOCALI.NOME_INSEDIAMENTO, UNITA_LOCALI.TIPO_ATTIVITA " &
                cmdFromBlock &
                sqlWhere

            ' Chooses the header column that must equal the selected unit, by its activity.
            ' Transport matches TRASPORTATORE, intermediary matches INTERMEDIARIO, storage,
            ' treatment and disposal match DESTINATARIO, and producer matches DETENTORE. sqlOrder
            ' is appended only inside these branches, so any other activity runs the query without
            ' the role filter and without ordering.
            Select Case selectedUL.TipoAttività
                Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                    sqlAziende += " AND TESTATA_MOVIMENTI.TRASPORTATORE = " & selectedUL.Riferimento & sqlOrder
                Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                    sqlAziende += " AND TESTATA_MOVIMENTI.INTERMEDIARIO = " & selectedUL.Riferimento & sqlOrder
                Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio,
                         UnitàLocale.TipologiaAttività.AttivitàTrattamento,
                         UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                    sqlAziende += " AND TESTATA_MOVIMENTI.DESTINATARIO = " & selectedUL.Riferimento & sqlOrder
                Case UnitàLocale.TipologiaAttività.AttivitàProduttore
                    sqlAziende += " AND TESTATA_MOVIMENTI.DETENTORE = " & selectedUL.Riferimento & sqlOrder
            End Select

            ' Creo un recordset contente l'elenco delle aziende coinvolte nell'esportazione
            rsElenco = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlAziende, RecordsetTypeEnum.dbOpenSnapshot)
            ' The list is cleared first so that a reload replaces the units instead of appending
            ' to them.
            lvAziende.Items.Clear()

            ' On a DAO snapshot, RecordCount may be only partly counted before MoveLast, but it is
            ' above zero whenever at least one record exists, which is all this test needs.
            If rsElenco.RecordCount > 0 Then
                ' Carico l'elenco delle aziende
                While Not rsElenco.EOF
                    Dim myItem As New ListViewItem
                    ' Name holds the local unit id (RIFERIMENTO); cmdEsporta_Click joins these
                    ' names into the IN list.
                    myItem.Name = rsElenco.Fields("RIFERIMENTO").Value
                    Dim strAzienda As String = rsElenco.Fields("RAGIONE_SOCIALE").Value
                    Dim strUlDescription As String = rsElenco.Fields("NOME_INSEDIAMENTO").Value
                    ' The unit name is shown only when it differs from the company name. For
                    ' example, if both are "X", the text is "X - UL: 12 (activity)" instead of "X
                    ' - UL: 12 X (activity)".
                    If strAzienda <> strUlDescription Then
                        myItem.Text = String.Format("{0} - UL: {1} {2} ({3})", strAzienda, rsElenco.Fields("RIFERIMENTO").Value,
                                                    strUlDescription,
                                                    UnitàLocale.DecodificaTipoAttivita(CShort(rsElenco.Fields("TIPO_ATTIVITA").Value)))
                    Else
                        myItem.Text = String.Format("{0} - UL: {1} ({2})", strAzienda, rsElenco.Fields("RIFERIMENTO").Value,
                                                    UnitàLocale.DecodificaTipoAttivita(CShort(rsElenco.Fields("TIPO_ATTIVITA").Value)))
                    End If

                    ' Tag stores a two-element array: the company id first, then the unit id.
                    myItem.Tag = {rsElenco.Fields("AZIENDA").Value, rsElenco.Fields("RIFERIMENTO").Value}
                    ' New items start checked, so by default every listed unit is exported.
                    myItem.Checked = True
                    lvAziende.Items.Add(myItem)
                    rsElenco.MoveNext()
                End While
            Else
                MessageBox.Show("Nessun movimento da esportare per il periodo impostato.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            rsElenco.Close()

        Catch ex As Exception
            ' Any failure while building or reading the list ends here, including a call made
            ' before a unit is selected.
            MessageBox.Show("Impossibile caricare i dati dei movimenti. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            rsElenco = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Runs the export in order. It saves the settings and requires at least one checked unit and
    ''' valid settings. It then queries the lines of the checked units and fills the DataTable with
    ''' a caption row followed by one row per movement line, and writes the file with
    ''' FileExporter.ToCSV. Log rows are inserted only after ToCSV returns True, so a failed write
    ''' leaves the movements eligible for the next export.
    ''' </summary>
    Private Sub cmdEsporta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEsporta.Click
        ' SaveSettings shows its own warning when the unit or the path is missing;
        ' ValidateSettings below stops the export in those same cases.
        SaveSettings()
        Dim annoContab As Integer
        Dim sqlend, sqlselect, sqlwhere As String
        Dim sqlInsertLog As String
        Dim sqlInsertLogDetails As String
        Dim sqlSelectCheck As String
        Dim recCount As Integer
        Dim InvoiceCount As Integer
        Dim dt As New DataTable
        Dim objExport As New FileExporter
        Dim dlgExportFile As New SaveFileDialog
        Dim DestFile As String
        Dim sqlUlList As New StringBuilder
        Dim rsDich As Recordset = Nothing

        Dim recordAlreadyExists As Boolean = False
        ' Distinct movement numbers, kept as strings, that are logged once the file has been
        ' written.
        Dim movimentiDaRegistrare As New List(Of String)


        '
        ' Selezione del file di destinazione
        '
        annoContab = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")
        dlgExportFile.DefaultExt = "CSV"
        dlgExportFile.FileName = "AmbienteFatturazione.csv"
        dlgExportFile.Filter = "File CSV (*.csv)|*.csv"
        dlgExportFile.Title = "File di destinazione"
        dlgExportFile.CheckPathExists = True
        dlgExportFile.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments

        '
        ' Costruzione della query per la selezione dei dati della dichiarazione
        '
        sqlselect = "SELECT AZIENDE.AZIENDA, UNITA_LOCALI.RIFERIMENTO, AZIENDE.CODICE_FISCALE, AZIENDE.PARTITA_IVA, " &
            " RIGHE_MOVIMENTI.NUMERO_FORMULARIO, TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, " &
            " RIFIUTI.RIFERIMENTO, RIFIUTI.CODICE, RIFIUTI.DESCRIZIONE, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO " &
            cmdFromBlock

        ' Sorting by the customer's tax code and VAT number first places rows with the same codes
        ' next to each other. The loop relies on this when it starts a new document at each change
        ' of AZIENDA.
        sqlend = " ORDER BY AZIENDE.CODICE_FISCALE, AZIENDE.PARTITA_IVA, TESTATA_MOVIMENTI.DATA_MOVIMENTO, UNITA_LOCALI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_FORMULARIO"

        ' Templates filled with String.Format later. The log row takes the unit, the current time
        ' and the range; the detail row takes the year, the unit and the movement. The check query
        ' returns the text 'True' when a detail already exists.
        sqlInsertLog = "INSERT INTO ContabExportLog ([idULEmittente], [Date], [StartDate], [EndDate]) VALUES ({0}, #{1}#, #{2}#, #{3}#)"
        sqlInsertLogDetails = "INSERT INTO ContabExportLogDetails ([Anno], [idULEmittente], [idMovimento]) VALUES ({0}, {1}, {2})"
        sqlSelectCheck = "SELECT 'True' FROM ContabExportLogDetails WHERE [Anno]={0} AND [idULEmittente]={1} AND [idMovimento]={2}"

        Try
            ' Verifico il contenuto della casella di riepilogo
            ' Aggiungo i criteri di filtro aziende alla clausola WHERE
            If lvAziende.CheckedItems.Count = 0 Then
                MessageBox.Show("Selezionare almeno un'azienda per l'esportazione.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' ValidateSettings shows no message of its own; the warning has already come from
            ' SaveSettings at the start.
            If ValidateSettings() = False Then Exit Sub

            ' Checked unit ids are appended with a trailing comma, for example "12,15,".
            ' TrimEnd(",") below turns this into "12,15" for the IN list.
            For Each item As ListViewItem In lvAziende.Items
                If item.Checked Then
                    sqlUlList.AppendFormat("{0},", item.Name)
                End If
            Next

            ' Restricts the rows to the checked units and to the inclusive date range. The
            ' cancelled-form filter added next matches the one in cmdLoadData_Click.
            sqlwhere = String.Format(" WHERE UNITA_LOCALI.RIFERIMENTO IN ({0}) " &
                                     " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #{1}# AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #{2}# ",
                                     sqlUlList.ToString().TrimEnd(","),
                                     dtpStartDate.Value.ToString("yyyy/MM/dd"),
                                     dtpEndDate.Value.ToString("yyyy/MM/dd"))

            sqlwhere += " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "

            ' Same log exclusion as the unit list, so the export matches what was listed.
            If Not chkForceExport.Checked Then
                sqlwhere += String.Format(" AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO NOT IN (SELECT idMovimento FROM ContabExportLogDetails WHERE idULEmittente = {0} AND Anno = {1}) ", selectedUL.Riferimento, annoContab)
            End If

            sqlselect = sqlselect & sqlwhere
            ' Same role selection as in cmdLoadData_Click; sqlend is appended only inside these
            ' branches.
            Select Case selectedUL.TipoAttività
                Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                    sqlselect = sqlselect & " AND TESTATA_MOVIMENTI.TRASPORTATORE = " & selectedUL.Riferimento & sqlend
                Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                    sqlselect = sqlselect & " AND TESTATA_MOVIMENTI.INTERMEDIARIO = " & selectedUL.Riferimento & sqlend
                Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio,
                         UnitàLocale.TipologiaAttività.AttivitàTrattamento,
                         UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                    sqlselect = sqlselect & " AND TESTATA_MOVIMENTI.DESTINATARIO = " & selectedUL.Riferimento & sqlend
                Case UnitàLocale.TipologiaAttività.AttivitàProduttore
                    sqlselect = sqlselect & " AND TESTATA_MOVIMENTI.DETENTORE = " & selectedUL.Riferimento & sqlend
            End Select

            If Not String.IsNullOrEmpty(txtDestPath.Text) Then
                Dim sCFEmittente As String
                Dim sCFCliente As String
                Dim lastAziendaId As Integer
                Dim CurrentAziendaId As Integer
                Dim dataMovimento As Date
                Dim codArticolo As String
                Dim unitaMisura As String
                Dim peso As Decimal

                ' Disables the button and shows the wait cursor. DoEvents lets the form repaint
                ' before the query blocks, and the Finally block restores both.
                cmdEsporta.Enabled = False
                Me.UseWaitCursor = True
                Application.DoEvents()

                ' Salvo il file di destinazione
                DestFile = txtDestPath.Text

                ' Carico in memoria il record set con i dati da esportare
                rsDich = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlselect, RecordsetTypeEnum.dbOpenSnapshot)
                Application.DoEvents()

                ' Imposto la cabvecera delle colonne             
                dt.Columns.Add("CodiceFiscaleEmittente")
                dt.Columns.Add("RegimeContabile")
                dt.Columns.Add("CodiceTipologiaDocumento")
                dt.Columns.Add("DescrizioneTipologiaDocumento")
                dt.Columns.Add("DataDocumento")
                dt.Columns.Add("idDocumento")
                dt.Columns.Add("CodIsoStatoEsteroCliente")
                dt.Columns.Add("CodiceFiscale")
                dt.Columns.Add("DescrizioneRifiuto")
                dt.Columns.Add("Quantita")
                dt.Columns.Add("PrezzoUnitario")
                dt.Columns.Add("DescrizioneRiga")
                dt.Columns.Add("UnitaMisura")
                dt.Columns.Add("PercScontoRiga")
                dt.Columns.Add("PercAliquotaIVA")
                dt.Columns.Add("CodiceIvaAgo")
                dt.Columns.Add("CodceNormaAgo")
                dt.Columns.Add("FlagSpesa")
                dt.Columns.Add("DataCompetenzaInizio")
                dt.Columns.Add("DataCompetenzaFine")
                dt.Columns.Add("SottocontoSpecifico")
                dt.Columns.Add("EstensioneSottocontoSpecifico")

                ' Inserisco le intestazioni delle colonne alla prima riga
                InvoiceCount = 1
                recCount = 0
                ' The captions go in as the first data row, so the CSV's first line holds readable
                ' headings.
                dt.Rows.Add("Codice fiscale emittente",
                            "Regime contabile",
                            "Cod. Tipologia doc.",
                            "Descrizione Tipologia documento",
                            "Data documento",
                            "Identificativo documento",
                            "Codice ISO stato estero cliente",
                            "Codice fiscale cliente",
                            "Articolo",
                            "Quantità",
                            "Prezzo unitario",
                            "Descrizione di riga",
                            "Unità di misura",
                            "% Sconto riga",
                            "% Aliquota IVA",
                            "Codice IVA (SOLO per righe esenti)",
                            "Codice Norma AGO (SOLO per righe esenti)",
                            "Flag Spesa",
                            "Data competenza da",
                            "Data competenza A",
                            "Sottoconto specifico",
                            "Estensione sottoconto specifico")
                sCFCliente = String.Empty
                codArticolo = String.Empty
                ' Every line is written in kilograms, which matches how the weight is derived
                ' below.
                unitaMisura = "Kg"

                ' Starting lastAziendaId at the first row's company lets that company keep
                ' document 1. On an empty result the loop is skipped and the file holds only the
                ' caption row.
                If rsDich.EOF = False Then
                    lastAziendaId = rsDich.Fields("AZIENDA").Value
                End If

                ' Elaboro il RecordSet riga per riga
                While rsDich.EOF = False
                    dataMovimento = rsDich.Fields("Data_Movimento").Value

                    ' A positive destination verification weight takes priority. Otherwise the
                    ' declared quantity is converted to kg by the line's waste.
                    If CDec(rsDich.Fields("PESO_VERIFICA_DESTINO").Value) > 0 Then
                        ' Utilizzo il peso da verfica smaltimento
                        peso = rsDich.Fields("PESO_VERIFICA_DESTINO").Value
                    Else
                        ' Converto il peso in Kg dalle unità di misura diverse
                        peso = VariabiliCostanti.FunzioniArchivi.ConvertiInKg(rsDich.Fields("RIFIUTI.RIFERIMENTO").Value, rsDich.Fields("Quantita").Value)
                    End If

                    ' Utilizzo la Partita IVA se il codice fiscale non è presente
                    sCFEmittente = If(Not String.IsNullOrEmpty(selectedUL.GetAzienda.CodiceFiscale), selectedUL.GetAzienda.CodiceFiscale, selectedUL.GetAzienda.PartitaIVA)
                    sCFCliente = If(Not String.IsNullOrEmpty(rsDich.Fields("Codice_Fiscale").Value), rsDich.Fields("Codice_Fiscale").Value, rsDich.Fields("Partita_IVA").Value)
                    CurrentAziendaId = rsDich.Fields("AZIENDA").Value

                    If lastAziendaId <> CurrentAziendaId Then
                        ' Sto cambiando azienda, passo al documento successivo
                        lastAziendaId = CurrentAziendaId
                        InvoiceCount += 1
                    End If

                    ' The article text joins the waste code and the waste description with "-";
                    ' for example, code "X" and description "Y" give "X-Y".
                    codArticolo = rsDich.Fields("CODICE").Value + "-" + rsDich.Fields("DESCRIZIONE").Value

                    ' The document date is today's date in yyyyMMdd form. The movement's form
                    ' number and date appear only in the line description, as "Formulario N del
                    ' dd-MM-yyyy". Price, discount, VAT and accounting columns are left empty.
                    dt.Rows.Add(sCFEmittente,
                                String.Empty,
                                String.Empty,
                                "Fattura articoli da import",
                                Date.Now.ToString("yyyyMMdd"),
                                InvoiceCount,
                                String.Empty,
                                sCFCliente,
                                codArticolo,
                                peso,
                                String.Empty,
                                "Formulario " & rsDich.Fields("Numero_Formulario").Value & " del " & dataMovimento.ToString("dd-MM-yyyy"),
                                unitaMisura,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty,
                                String.Empty)

                    ' ExecuteScalar yields the text 'True' only when a log detail already exists.
                    ' On any other result Boolean.TryParse sets recordAlreadyExists to False, so
                    ' the flag is reset on every row. This stops a forced export from writing
                    ' duplicate details; the list below does the same for a movement with several
                    ' rows.
                    Boolean.TryParse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(String.Format(sqlSelectCheck, annoContab, selectedUL.Riferimento, rsDich.Fields("NUMERO_MOVIMENTO").Value)), recordAlreadyExists)

                    If Not recordAlreadyExists AndAlso Not movimentiDaRegistrare.Contains(rsDich.Fields("NUMERO_MOVIMENTO").Value.ToString()) Then
                        ' Details are collected while rows are read and written only after the
                        ' file has been generated.
                        movimentiDaRegistrare.Add(rsDich.Fields("NUMERO_MOVIMENTO").Value.ToString())
                    End If


                    recCount += 1
                    ' Progress is refreshed on every row, and DoEvents lets the label repaint
                    ' while the loop runs on the UI thread.
                    StatusLabel.Text = String.Format("Elaborazione: {0} di {1} righe in {2} fatture", recCount, rsDich.RecordCount, InvoiceCount)
                    rsDich.MoveNext()
                    Application.DoEvents()
                End While

                ' Genero il file
                rsDich.Close()
                rsDich = Nothing
                ' If ToCSV returns False, the sub ends without logging anything, so the same
                ' movements are offered again; the Finally block still restores the button and the
                ' cursor.
                If Not objExport.ToCSV(dt, DestFile, ";", True) Then Exit Sub
                ' Details are inserted one at a time. An exception on any insert jumps to the
                ' Catch, so the details already inserted remain and the ContabExportLog row below
                ' is not written.
                For Each idMovimento As String In movimentiDaRegistrare
                    VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(String.Format(sqlInsertLogDetails, annoContab, selectedUL.Riferimento, idMovimento))
                Next
                ' The run's log row records the unit, the current date and time to the minute, and
                ' the chosen range.
                sqlInsertLog = String.Format(sqlInsertLog, selectedUL.Riferimento, Date.Now.ToString("yyyy/MM/dd HH:mm"), dtpStartDate.Value.ToString("yyyy/MM/dd"), dtpEndDate.Value.ToString("yyyy/MM/dd"))
                VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlInsertLog)

                Me.UseWaitCursor = False
                cmdEsporta.Enabled = True

                MessageBox.Show(String.Format("Esportate {0} righe in {1} fatture", recCount, InvoiceCount), "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                MessageBox.Show("Esportazione annullata dall'utente.", "Annullato", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' The Catch restores the controls before showing the message; the Finally block
            ' repeats the same reset on every path.
            cmdEsporta.Enabled = True
            Me.UseWaitCursor = False
            Me.Cursor = Cursors.Default
            MessageBox.Show("Si è verificato un errore durante l'esportazione. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdEsporta.Enabled = True
            Me.UseWaitCursor = False
            Me.Cursor = Cursors.Default
            ' rsDich is still set here only when an exception interrupted the loop; the normal
            ' path has already cleared it.
            If rsDich IsNot Nothing Then rsDich.Close()
            rsDich = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without exporting or saving.
    ''' </summary>
    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Close()
    End Sub

    ''' <summary>
    ''' Opens the local-unit search dialog. FiltroCessate is True only while the dialog is open and
    ''' is set back to False afterwards. The chosen id comes back as text in Sistema.ScambioDati,
    ''' and an empty value means no choice. The previous selection is replaced only when the
    ''' returned unit exists.
    ''' </summary>
    Private Sub cmdSelectUnitaLocale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectUnitaLocale.Click
        ' Ho bisogno di selezionare un'unità operativa per estrarre alcuni dati
        ' dell'azienda (es. intestazione, codice fiscale, ...)
        Dim nuovaUL As New UnitàLocale ' Creo una unità locale di servizio

        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        ' Nessun filtro per il tipo di attività
        VariabiliCostanti.FunzioniArchivi.FiltroAttività = ""

        Dim objRicercaUnitàLocali As New RicercaUnitàLocali

        objRicercaUnitàLocali.Nuova = False
        objRicercaUnitàLocali.ShowDialog()
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False

        If VariabiliCostanti.Sistema.ScambioDati <> "" Then 'se provengo dalla ricerca e ho trovato un ul 
            ' CShort throws an OverflowException for an id outside the Short range; no handler
            ' here catches it.
            nuovaUL.Riferimento = CShort(VariabiliCostanti.Sistema.ScambioDati) 'carico l'ul
            If nuovaUL.Esiste Then 'Verifico che esista
                selectedUL = nuovaUL
                txtUnitaLocale.Text = selectedUL.NomeInsediamento & " - " & selectedUL.Indirizzo & " - " & selectedUL.Comune
            End If
        End If
    End Sub

    ''' <summary>
    ''' CheckFileExists is False, so a new file name can be typed. The dialog starts in the folder
    ''' of the current path, or in the MyComputer special folder when the path is empty.
    ''' </summary>
    Private Sub cmdSelectPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectPath.Click
        ' Selezione del file di destinazione
        Dim dialog As New OpenFileDialog
        With dialog
            .Title = "Impostare il percorso di esportazione"
            .InitialDirectory = If(String.IsNullOrEmpty(txtDestPath.Text),
                                    Environment.GetFolderPath(Environment.SpecialFolder.MyComputer),
                                    IO.Path.GetDirectoryName(txtDestPath.Text))
            .Filter = "CSV (*.csv)|*.csv|Tutti i file (*.*)|*.*"
            .FileName = "DatiFatture.csv"
            .CheckPathExists = True
            .CheckFileExists = False
            .Multiselect = False

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtDestPath.Text = dialog.FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Saves the current settings without exporting.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Writes the unit id, the path and both dates to the configuration section. When the unit or
    ''' the path is missing, it shows a warning, writes nothing and returns False. The dates are
    ''' stored as dd/MM/yyyy, and Load parses them back with DateTime.TryParse.
    ''' </summary>
    Private Function SaveSettings() As Boolean
        If selectedUL Is Nothing Then
            MessageBox.Show("Selezionare l'unità locale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        If String.IsNullOrEmpty(txtDestPath.Text) Then
            MessageBox.Show("Impostare il percorso di esportazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        VariabiliCostanti.FileConfigurazione.Scrivi(SECTION_KEY, SELECTED_UL_KEY, selectedUL.Riferimento.ToString())
        VariabiliCostanti.FileConfigurazione.Scrivi(SECTION_KEY, EXPORT_PATH_KEY, txtDestPath.Text)
        VariabiliCostanti.FileConfigurazione.Scrivi(SECTION_KEY, DATA_INIZIO, dtpStartDate.Value.ToString("dd/MM/yyyy"))
        VariabiliCostanti.FileConfigurazione.Scrivi(SECTION_KEY, DATA_FINE, dtpEndDate.Value.ToString("dd/MM/yyyy"))

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when a unit is selected and the path is not empty.
    ''' </summary>
    Private Function ValidateSettings() As Boolean
        If Not selectedUL Is Nothing And txtDestPath.Text.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Restores the path, the dates and the unit saved by SaveSettings. A missing or unparsable
    ''' date falls back to today.
    ''' </summary>
    Private Sub ExportDatiFatture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim tmpDate As Date
        Dim selectedUlId As Integer

        txtDestPath.Text = VariabiliCostanti.FileConfigurazione.Leggi(SECTION_KEY, EXPORT_PATH_KEY, "")

        ' The start date is set first, so its ValueChanged handler has already raised the end
        ' picker's MinDate when the end date is assigned.
        If DateTime.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(SECTION_KEY, DATA_INIZIO, ""), tmpDate) Then
            dtpStartDate.Value = tmpDate
        Else
            dtpStartDate.Value = Today
        End If

        If DateTime.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(SECTION_KEY, DATA_FINE, ""), tmpDate) Then
            dtpEndDate.Value = tmpDate
        Else
            dtpEndDate.Value = Today
        End If

        ' A missing or non-numeric value leaves selectedUlId at 0, so no unit is restored and
        ' selectedUL stays Nothing.
        Integer.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(SECTION_KEY, SELECTED_UL_KEY, ""), selectedUlId)

        If selectedUlId > 0 Then
            ' A restored unit is loaded by id and described with GetDescription(True), whereas a
            ' unit chosen through the search dialog builds its text from the name, address and
            ' town.
            selectedUL = New UnitàLocale(selectedUlId)
            txtUnitaLocale.Text = selectedUL.GetDescription(True)
        End If
    End Sub

End Class
