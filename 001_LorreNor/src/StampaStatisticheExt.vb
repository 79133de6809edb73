' Lets the user pick a date range, up to four local units by role, a waste and hazard classes,
' then builds one of four movement reports for preview or printing. Before the form loads, the
' caller puts a report key in VariabiliCostanti.Sistema.ScambioDati. The load handler copies it
' into TipoReport, and both the preview and print buttons route on that key. Three report keys
' fetch rows through FunzioniArchivi.ListaDatiStatistici, rebuild the "Dati Statistici" table in
' the print database and point the report at it. The synthetic list instead sends a selection
' formula to the report over the main database, and both paths read the same unit slots, waste
' combo and ListaRifiuti.
#Region "Imports"

Imports System.Linq
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region


Friend Class StampaStatisticheExt
    Inherits System.Windows.Forms.Form

#Region "Costanti Private"

    ''' <summary>
    ''' Report keys compared with the text found in ScambioDati at load time. A key matching none of
    ''' them leaves the form's default title, and both buttons then do nothing.
    ''' </summary>
    Private Const DicRiepiloghi As String = "Riepiloghi"
    Private Const DicStatistiche As String = "Statistiche"
    Private Const DicElencoSint As String = "ElencoSintetico"
    Private Const DicStatistCnt As String = "Redditività"

#End Region

#Region "Costanti Formato"

#End Region

#Region "Variabili Private"
    ''' <summary>
    ''' Backs the Rifiuto combo with an offset of one, because combo item 0 is the "(Tutti i
    ''' Rifiuti)" entry. Combo index n therefore maps to ListaRifiuti(n - 1).
    ''' </summary>
    Private ListaRifiuti As New List(Of Rifiuto)
    ''' <summary>
    ''' Four slots, indexed 0 to 3, that pair with the UnitàLocale text boxes. In PreparaReportES
    ''' they filter detentore, trasportatore, destinatario and intermediario in that order. A value
    ''' of 0 means the slot is empty.
    ''' </summary>
    Private CodUnitàLocale(3) As Short
    ''' <summary>
    ''' Set once in the load handler from ScambioDati, and read by Anteprima_Click, Stampa_Click and
    ''' PreparaReport to pick the build path and the report file.
    ''' </summary>
    Private TipoReport As String

#End Region

#Region "Metodi Private"
    ''' <summary>
    ''' Resets every filter. The range runs from the first of the current month to today, placed in
    ''' the competence year.
    ''' </summary>
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click

        ' Only the year moves into the competence year; month and day come from today. If the
        ' competence year is two years before the current one, both dates shift back two years.
        Dim AnnoCompetenza As Integer = Libreria.GetAnnoCompetenza()
        DataSelezione.Value = DateSerial(AnnoCompetenza, Month(Today), 1)
        DataFineSelezione.Value = Today.AddYears(AnnoCompetenza - Today.Year)
        For i As Short = 0 To 3
            TipoStampa(i).Checked = False
        Next
        For i As Short = 0 To 6
            TipoMov(i).Checked = False
        Next
        For i As Short = 0 To 3
            UnitàLocale(i).Text = ""
            CodUnitàLocale(i) = 0
        Next
        SoloSelezioneRifiuto.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkSuddividi.CheckState = System.Windows.Forms.CheckState.Unchecked
        Rifiuto.SelectedIndex = -1

        ' Hazard classes are cleared as well, so a later run builds no class filter.
        ClearClassiPericolo()
    End Sub

    ''' <summary>
    ''' Preview passes False to the report builders and print passes True; otherwise the two paths
    ''' are identical.
    ''' </summary>
    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click

        Select Case TipoReport
            Case DicStatistiche, DicRiepiloghi
                Me.PreparaReport(False)
            Case DicElencoSint
                Me.PreparaReportES(False)
            Case DicStatistCnt
                Me.PreparaReport(False)
        End Select


    End Sub

    ''' <summary>
    ''' Fills the unit slot whose search button was pressed, using the control-array index of the
    ''' sender.
    ''' </summary>
    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click

        Dim Index As Short = CercaUnitàLocale.GetIndex(eventSender)
        Dim rec As New UnitàLocale

        ' Put the search dialog into selection mode before it is shown modally.
        RicercaUnitàLocali.Nuova = False

        RicercaUnitàLocali.ShowDialog()

        ' The dialog returns the chosen code through the shared ScambioDati global, and an empty
        ' string means nothing was chosen. A non-numeric value would make the CType conversion to
        ' Short fail.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            rec.Riferimento = CType(VariabiliCostanti.Sistema.ScambioDati, Short)

            ' The slot is filled only when the code resolves to an existing unit. Otherwise the
            ' slot keeps its previous text and code.
            If rec.Esiste = True Then
                UnitàLocale(Index).Text = rec.NomeInsediamento
                CodUnitàLocale(Index) = rec.Riferimento
            End If
        End If

        rec = Nothing

    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets up the form for the report key the caller left in ScambioDati. This must run before
    ''' either button, because TipoReport is only read later.
    ''' </summary>
    Private Sub StampaStatisticheExt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim AnnoCompetenza As Integer
        Dim rec As New Rifiuto

        Cursor.Current = Cursors.WaitCursor

        AnnoCompetenza = Libreria.GetAnnoCompetenza()
        ' Caps both pickers at December 31 of the competence year. The values assigned below carry
        ' today's month and day into that year, so they stay within the cap.
        DataSelezione.MaxDate = New Date(AnnoCompetenza, 12, 31)
        DataFineSelezione.MaxDate = New Date(AnnoCompetenza, 12, 31)

        ' ScambioDati is also overwritten by the unit search dialog. The key is therefore copied
        ' here, once, rather than read again later.
        TipoReport = VariabiliCostanti.Sistema.ScambioDati

        Select Case TipoReport
            Case DicStatistiche
                Me.Text = "Stampa Statistiche Movimentazione Rifiuti"
            Case DicRiepiloghi
                Me.Text = "Stampa Riepiloghi Movimentazione Rifiuti"
            Case DicStatistCnt
                Me.Text = "Stampa Statistica Redditività Contratti"
            Case DicElencoSint
                Me.Text = "Stampa Elenco Sintetico Movimentazione Rifiuti"
                ' The synthetic list uses Frame2 and the chkSuddividi option instead of Frame1.
                ' SoloSelezioneRifiuto is disabled because PreparaReportES never reads it.
                Me.Frame1.Enabled = False
                Me.Frame2.Enabled = True
                Me.Frame1.Visible = False
                Me.Frame2.Visible = True
                Me.SoloSelezioneRifiuto.Enabled = False
                Me.chkSuddividi.Enabled = True
        End Select

        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' The "all wastes" entry is added first, which creates the one-item offset against
        ' ListaRifiuti.
        Rifiuto.Items.Add("(Tutti i Rifiuti)")

        ' The combo is filled from this same list in the same order, so PreparaReport and
        ' PreparaReportES can index it with SelectedIndex - 1.
        ListaRifiuti = VariabiliCostanti.FunzioniArchivi.ListaRifiuti.Values.ToList()

        For Each rec In ListaRifiuti
            Rifiuto.Items.Add(rec.CodiceAsterisco & " - " & rec.Descrizione)
        Next

        DataSelezione.Value = New Date(AnnoCompetenza, Today.Month, 1)
        DataFineSelezione.Value = Today.AddYears(AnnoCompetenza - Today.Year)

        ' In the demo build only preview is possible.
        Stampa.Enabled = Not VersioneDemo

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Metodi Pubblici"

    ''' <summary>
    ''' Defines the "Dati Statistici" schema in memory and hands it to FunzioniDBStampe.CreaTabella.
    ''' PreparaReport writes every bracketed field name defined here, so renaming a field here means
    ''' changing that code and the report files that read the table.
    ''' </summary>
    Public Sub PreparaTabellaDB()

        Dim CodiceCampo As DAO.Field
        Dim DescrizioneCampo As DAO.Field
        Dim QuantitàCampo As DAO.Field
        Dim UnitàMisuraCampo As DAO.Field
        Dim DestinatarioCampo As DAO.Field
        Dim TrasportatoreCampo As DAO.Field
        Dim IntermediarioCampo As DAO.Field
        Dim DataCampo As DAO.Field
        Dim TipoCampo As DAO.Field
        Dim ProduttoreCampo As DAO.Field
        Dim FormularioCampo As DAO.Field
        Dim DataFormularioCampo As DAO.Field
        Dim StatoFisicoCampo As DAO.Field

        Dim tblMovimenti As New DAO.TableDef
        Dim fldRecord As DAO.Field

        ' Sequenza is filled with a running counter so rows keep the order returned by
        ' ListaDatiStatistici.
        tblMovimenti.Name = "Dati Statistici"

        fldRecord = New DAO.Field
        fldRecord.Name = "Sequenza"
        fldRecord.Type = DAO.DataTypeEnum.dbLong
        tblMovimenti.Fields.Append(fldRecord)

        CodiceCampo = New DAO.Field
        CodiceCampo.Name = "Codice Rifiuto"
        CodiceCampo.Type = DAO.DataTypeEnum.dbText
        CodiceCampo.Size = 10
        tblMovimenti.Fields.Append(CodiceCampo)

        DescrizioneCampo = New DAO.Field
        DescrizioneCampo.Name = "Descrizione Rifiuto"
        DescrizioneCampo.Type = DAO.DataTypeEnum.dbText
        DescrizioneCampo.Size = 200
        tblMovimenti.Fields.Append(DescrizioneCampo)

        Dim ClassificazioneCampo As New DAO.Field
        ClassificazioneCampo.Name = "Classificazione Rifiuto"
        ClassificazioneCampo.Type = DAO.DataTypeEnum.dbText
        ClassificazioneCampo.Size = 200
        tblMovimenti.Fields.Append(ClassificazioneCampo)

        StatoFisicoCampo = New DAO.Field
        StatoFisicoCampo.Name = "Stato Fisico"
        StatoFisicoCampo.Type = DAO.DataTypeEnum.dbText
        StatoFisicoCampo.Size = 50
        tblMovimenti.Fields.Append(StatoFisicoCampo)

        FormularioCampo = New DAO.Field
        FormularioCampo.Name = "Numero Formulario"
        FormularioCampo.Type = DAO.DataTypeEnum.dbText
        FormularioCampo.Size = 20
        tblMovimenti.Fields.Append(FormularioCampo)

        DataFormularioCampo = New DAO.Field
        DataFormularioCampo.Name = "Data Formulario"
        ' Dates are stored as text of size 10, exactly the length of a "dd/mm/yyyy" string
        ' produced by VB6.Format.
        DataFormularioCampo.Type = DAO.DataTypeEnum.dbText
        DataFormularioCampo.Size = 10
        tblMovimenti.Fields.Append(DataFormularioCampo)

        TipoCampo = New DAO.Field
        TipoCampo.Name = "Tipo Movimento"
        TipoCampo.Type = DAO.DataTypeEnum.dbText
        TipoCampo.Size = 100
        tblMovimenti.Fields.Append(TipoCampo)

        ProduttoreCampo = New DAO.Field
        ProduttoreCampo.Name = "Produttore"
        ProduttoreCampo.Type = DAO.DataTypeEnum.dbText
        ProduttoreCampo.Size = 200
        tblMovimenti.Fields.Append(ProduttoreCampo)

        TrasportatoreCampo = New DAO.Field
        TrasportatoreCampo.Name = "Trasportatore"
        TrasportatoreCampo.Type = DAO.DataTypeEnum.dbText
        TrasportatoreCampo.Size = 200
        tblMovimenti.Fields.Append(TrasportatoreCampo)

        DestinatarioCampo = New DAO.Field
        DestinatarioCampo.Name = "Destinatario"
        DestinatarioCampo.Type = DAO.DataTypeEnum.dbText
        DestinatarioCampo.Size = 200
        tblMovimenti.Fields.Append(DestinatarioCampo)

        IntermediarioCampo = New DAO.Field
        IntermediarioCampo.Name = "Intermediario"
        IntermediarioCampo.Type = DAO.DataTypeEnum.dbText
        IntermediarioCampo.Size = 200
        tblMovimenti.Fields.Append(IntermediarioCampo)

        UnitàMisuraCampo = New DAO.Field
        UnitàMisuraCampo.Name = "Unità Misura"
        UnitàMisuraCampo.Type = DAO.DataTypeEnum.dbText
        UnitàMisuraCampo.Size = 10
        tblMovimenti.Fields.Append(UnitàMisuraCampo)

        QuantitàCampo = New DAO.Field
        QuantitàCampo.Name = "Quantità"
        QuantitàCampo.Type = DAO.DataTypeEnum.dbDouble
        tblMovimenti.Fields.Append(QuantitàCampo)

        DataCampo = New DAO.Field
        DataCampo.Name = "Data Movimento"
        DataCampo.Type = DAO.DataTypeEnum.dbText
        DataCampo.Size = 10
        tblMovimenti.Fields.Append(DataCampo)

        ' CreaTabella receives the finished definition, and PreparaReport opens the table right
        ' after this call.
        FunzioniDBStampe.CreaTabella(tblMovimenti)

    End Sub

    ''' <summary>
    ''' Validates the filters, loads matching movement rows and writes one record per row into "Dati
    ''' Statistici" in a single transaction. It then sets the report file and heading formulas and
    ''' builds the report. Every validation failure exits before any database work starts.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)

        Dim rec As RigaMovimento
        Dim Tipologia As TipologiaRifiuti
        Dim rif As Rifiuto
        Dim Azienda As Azienda
        Dim UL As UnitàLocale
        Dim mov As Movimento
        Dim RifId As Short
        Dim RecordSet As DAO.Recordset
        Dim Contatore As Integer
        Dim FiltroMagClassiPericolo As String = String.Empty
        Dim Matching As String

        Dim ListaDati As New List(Of RigaMovimento)

        Dim CausaleMovimento As Movimento.TipologiaCausale
        Dim TipoMovimento As Movimento.TipologiaMovimento

        rec = New RigaMovimento
        Tipologia = New TipologiaRifiuti
        rif = New Rifiuto
        Azienda = New Azienda
        UL = New UnitàLocale
        mov = New Movimento

        If DataSelezione.Value > DataFineSelezione.Value Then
            Beep()
            MsgBox("La data di inizio ricerca non può essere posteriore a quella di fine ricerca !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' An empty Rifiuto.Text is read as "no waste chosen". This check only requires a waste
        ' when the all-units mode is on.
        If SoloSelezioneRifiuto.CheckState = CheckState.Checked And Rifiuto.Text = "" Then
            Beep()
            MsgBox("Occorre indicare il rifiuto da ricercare !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' Without the all-units mode, at least one of the four unit codes must be non-zero.
        If SoloSelezioneRifiuto.CheckState = CheckState.Unchecked And CodUnitàLocale(0) = 0 And CodUnitàLocale(1) = 0 And CodUnitàLocale(2) = 0 And CodUnitàLocale(3) = 0 Then
            Beep()
            MsgBox("Selezionare almeno una unità locale o spuntare la casella 'Tutte le unità...' !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' One TipoStampa button picks which unit heads the printout, so the selected one must
        ' refer to a filled slot.
        If SoloSelezioneRifiuto.CheckState = CheckState.Unchecked Then
            If Not TipoStampa(0).Checked And Not TipoStampa(1).Checked And Not TipoStampa(2).Checked And Not TipoStampa(3).Checked Then
                Beep()
                MsgBox("Occorre indicare quale Unità Locale per intestazione di stampa !", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
            ' And binds tighter than Or, so each TipoStampa(i)/CodUnitàLocale(i) pair is tested as
            ' a unit. Any checked heading whose slot code is 0 fails.
            If TipoStampa(0).Checked And CodUnitàLocale(0) = 0 Or TipoStampa(1).Checked And CodUnitàLocale(1) = 0 Or TipoStampa(2).Checked And CodUnitàLocale(2) = 0 Or TipoStampa(3).Checked And CodUnitàLocale(3) = 0 Then
                Beep()
                MsgBox("E' stata indicata come intestazione di stampa una unità locale non valorizzata !", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
        End If

        Cursor.Current = Cursors.WaitCursor

        ' RifId 0 stands for all wastes. Otherwise combo index 3 reads ListaRifiuti(2), following
        ' the "(Tutti)" offset.
        If Rifiuto.Text = "" Then
            RifId = 0
        Else
            rif = ListaRifiuti.Item(Rifiuto.SelectedIndex - 1)
            RifId = rif.Riferimento
        End If

        ' The class filter is built only when at least one class is checked. Otherwise an empty
        ' filter string is passed on.
        If (chkClassePericolo.CheckedIndices.Count > 0) Then

            If rbSearchTypeOR.Checked Then
                Matching = "OR"
            Else
                Matching = "AND"
            End If

            ' The OR/AND radio button decides whether a row needs any of the checked classes or
            ' all of them. The resulting filter is also copied to the g_FiltroMagClassiPericolo
            ' global.
            FiltroMagClassiPericolo = ClassiPericoloHelper.GetSqlFilter(Matching, chkClassePericolo.CheckedItems)

            g_FiltroMagClassiPericolo = FiltroMagClassiPericolo

        End If

        ' In all-units mode four zero codes are passed in place of the slot codes.
        If SoloSelezioneRifiuto.CheckState = CheckState.Checked Then
            ListaDati = FunzioniArchivi.ListaDatiStatistici(0, 0, 0, 0, RifId, DataSelezione.Value, DataFineSelezione.Value, FiltroMagClassiPericolo)
        Else
            ListaDati = FunzioniArchivi.ListaDatiStatistici(CodUnitàLocale(0), CodUnitàLocale(1), CodUnitàLocale(2), CodUnitàLocale(3), RifId, DataSelezione.Value, DataFineSelezione.Value, FiltroMagClassiPericolo)
        End If


        ' When nothing matches, the method stops before the print table is rebuilt.
        If ListaDati.Count = 0 Then
            MsgBox("Non ci sono movimenti che soddisfano i criteri di selezione per il periodo selezionato !", MsgBoxStyle.Critical, Me.Text)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        PreparaTabellaDB()

        FunzioniDatabase.EnsureDatabase()

        ' All inserts share one transaction, which is committed after the recordset is closed.
        DAODBEngine_definst.BeginTrans()

        RecordSet = FunzioniDBStampe.ApriTabella("Dati Statistici")

        For Each rec In ListaDati
            ' Contatore starts at 0, so Sequenza runs from 1 to the row count.
            Contatore = Contatore + 1
            RecordSet.AddNew()
            RecordSet.Fields("[Sequenza]").Value = Contatore
            rif.Riferimento = rec.Rifiuto
            If rif.Esiste() Then
                RecordSet.Fields("[Codice Rifiuto]").Value = rif.CodiceAsterisco
                RecordSet.Fields("[Descrizione Rifiuto]").Value = rif.Descrizione
                Tipologia.Tipologia = rif.Classificazione
                If Tipologia.Esiste() Then
                    RecordSet.Fields("[Classificazione Rifiuto]").Value = Tipologia.Descrizione
                End If
                ' The stato fisico stored on the row wins, and the waste master's value is used
                ' only when the row's is blank.
                If rec.StatoFisico <> "" Then
                    RecordSet.Fields("[Stato Fisico]").Value = rec.StatoFisico
                Else
                    RecordSet.Fields("[Stato Fisico]").Value = rif.StatoFisico
                End If
            End If
            ' Formulario number and date are written together, and only when the number is not
            ' blank.
            If Trim$(rec.NumeroFormulario) <> "" Then
                RecordSet.Fields("[Numero Formulario]").Value = rec.NumeroFormulario
                RecordSet.Fields("[Data Formulario]").Value = VB6.Format(rec.DataFormulario, "dd/mm/yyyy")
            End If
            ' Carico and scarico rows get "<movement> per <causale>", while any other movement
            ' type gets only its description.
            If rec.TipoMovimento = Movimento.TipologiaMovimento.TipologiaCarico Or rec.TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico Then
                TipoMovimento = rec.TipoMovimento
                CausaleMovimento = rec.Causale
                RecordSet.Fields("[Tipo Movimento]").Value = mov.DescrizioneMovimento(TipoMovimento) & " per " & mov.DescrizioneCausale(CausaleMovimento)
            Else
                TipoMovimento = rec.TipoMovimento
                RecordSet.Fields("[Tipo Movimento]").Value = mov.DescrizioneMovimento(TipoMovimento)
            End If
            ' Each party column gets "(Nessuna Unità Locale)" when its code is 0. For a non-zero
            ' code whose unit or company does not resolve, the field is left unset.
            If rec.Detentore <> 0 Then
                UL.Riferimento = rec.Detentore
                If UL.Esiste() Then
                    Azienda.aa = UL.Azienda
                    If Azienda.Esiste() Then
                        RecordSet.Fields("[Produttore]").Value = Azienda.RagioneSociale & " - " & UL.NomeInsediamento & " - " & UL.Indirizzo & ", " & UL.NumeroCivico & UL.Cap & " " & UL.Comune & " (" & UL.Provincia & ")"
                    End If
                End If
            Else
                RecordSet.Fields("[Produttore]").Value = "(Nessuna Unità Locale)"
            End If
            If rec.Trasportatore <> 0 Then
                UL.Riferimento = rec.Trasportatore
                If UL.Esiste() Then
                    Azienda.aa = UL.Azienda
                    If Azienda.Esiste() Then
                        RecordSet.Fields("[Trasportatore]").Value = Azienda.RagioneSociale & " - " & UL.NomeInsediamento & " - " & UL.Indirizzo & ", " & UL.NumeroCivico & UL.Cap & " " & UL.Comune & " (" & UL.Provincia & ")"
                    End If
                End If
            Else
                RecordSet.Fields("[Trasportatore]").Value = "(Nessuna Unità Locale)"
            End If
            If rec.Destinatario <> 0 Then
                UL.Riferimento = rec.Destinatario
                If UL.Esiste() Then
                    Azienda.aa = UL.Azienda
                    If Azienda.Esiste() Then
                        RecordSet.Fields("[Destinatario]").Value = Azienda.RagioneSociale & " - " & UL.NomeInsediamento & " - " & UL.Indirizzo & ", " & UL.NumeroCivico & UL.Cap & " " & UL.Comune & " (" & UL.Provincia & ")"
                    End If
                End If
            Else
                RecordSet.Fields("[Destinatario]").Value = "(Nessuna Unità Locale)"
            End If
            If rec.Intermediario <> 0 Then
                UL.Riferimento = rec.Intermediario
                If UL.Esiste() Then
                    Azienda.aa = UL.Azienda
                    If Azienda.Esiste() Then
                        RecordSet.Fields("[Intermediario]").Value = Azienda.RagioneSociale & " - " & UL.NomeInsediamento & " - " & UL.Indirizzo & ", " & UL.NumeroCivico & UL.Cap & " " & UL.Comune & " (" & UL.Provincia & ")"
                    End If
                End If
            Else
                RecordSet.Fields("[Intermediario]").Value = "(Nessuna Unità Locale)"
            End If
            ' A non-zero PesoVerificaDestino replaces the row quantity and reports the unit for
            ' code 1. A zero weight keeps the quantity in the waste's own unit.
            If rec.PesoVerificaDestino = 0 Then
                RecordSet.Fields("[Unità Misura]").Value = rif.SiglaUnitàMisura(rif.UnitàMisura)
                RecordSet.Fields("[Quantità]").Value = rec.Quantità
            Else
                RecordSet.Fields("[Unità Misura]").Value = rif.SiglaUnitàMisura(1)
                RecordSet.Fields("[Quantità]").Value = rec.PesoVerificaDestino
            End If
            RecordSet.Fields("[Data Movimento]").Value = VB6.Format(rec.DataMovimento, "dd/mm/yyyy")
            RecordSet.Update()
        Next

        RecordSet.Close()

        DAODBEngine_definst.CommitTrans()

        MenuPrincipale.Modulo.Reset()

        ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)

        MenuPrincipale.Modulo.CopiesToPrinter = 1
        ' The report reads the print database holding the table just filled, not the main
        ' database.
        MenuPrincipale.Modulo.DataFiles(0) = FunzioniDBStampe.NomeDatabase

        ' DicElencoSint never reaches this method, so it has no case here.
        Select Case TipoReport
            Case DicStatistiche
                MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\StatisticheMovimenti.rpt"
            Case DicRiepiloghi
                MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\DatiStatistici.rpt"
            Case DicStatistCnt
                MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\StatisticheMovimenti.rpt"
        End Select

        ' The first checked TipoStampa, in order 0 to 3, supplies the heading unit. The company
        ' formulas are set only when that unit's company also resolves.
        If SoloSelezioneRifiuto.CheckState = CheckState.Unchecked Then
            If TipoStampa(0).Checked Then
                UL.Riferimento = CodUnitàLocale(0)
            ElseIf TipoStampa(1).Checked Then
                UL.Riferimento = CodUnitàLocale(1)
            ElseIf TipoStampa(2).Checked Then
                UL.Riferimento = CodUnitàLocale(2)
            ElseIf TipoStampa(3).Checked Then
                UL.Riferimento = CodUnitàLocale(3)
            End If
            If UL.Esiste() Then
                MenuPrincipale.Modulo.Formulas(0) = "Ragione Sociale Unità Locale = """ & UL.NomeInsediamento & """"
                MenuPrincipale.Modulo.Formulas(1) = "Indirizzo Unità Locale = """ & UL.Indirizzo & ", " & UL.NumeroCivico & """"
                MenuPrincipale.Modulo.Formulas(2) = "Località Unità Locale = """ & UL.Cap & " " & UL.Comune & " (" & UL.Provincia & ")"""
                Azienda.aa = UL.Azienda
                If Azienda.Esiste() Then
                    MenuPrincipale.Modulo.Formulas(3) = "Ragione Sociale Azienda = """ & Azienda.RagioneSociale & """"
                    MenuPrincipale.Modulo.Formulas(4) = "Indirizzo Azienda = """ & Azienda.Indirizzo & ", " & Azienda.NumeroCivico & """"
                    MenuPrincipale.Modulo.Formulas(5) = "Località Azienda = """ & Azienda.Cap & " " & Azienda.Comune & " (" & Azienda.Provincia & ")"""
                    MenuPrincipale.Modulo.Formulas(6) = "Partita IVA = """ & Azienda.PartitaIva & """"
                    MenuPrincipale.Modulo.Formulas(7) = "Iscrizione Registro = """ & Azienda.IscrizioneRegistroImprese & """"
                    MenuPrincipale.Modulo.Formulas(8) = "Iscrizione Albo = """ & Azienda.IscrizioneRegistroSmaltitori & """"
                    MenuPrincipale.Modulo.Formulas(9) = "Codice Fiscale = """ & Azienda.Codicefiscale & """"
                End If
            End If
        Else
            ' In all-units mode only the company name formula is set, to "(Nessuna Selezione)".
            MenuPrincipale.Modulo.Formulas(0) = "Ragione Sociale Azienda = ""(Nessuna Selezione)"""
        End If

        FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        ListaDati = Nothing
        rec = Nothing
        Tipologia = Nothing
        rif = Nothing
        Azienda = Nothing
        UL = Nothing
        mov = Nothing

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Builds a selection formula over the main database from the date range, movement type, unit
    ''' slots, waste and hazard classes. It passes that formula straight to the report, with no
    ''' intermediate table.
    ''' </summary>
    Private Sub PreparaReportES(ByRef Stampante As Boolean)

        Dim ulineInizio, SuffissoClasse, SeparatoreClassi As String
        Dim rif As New Rifiuto

        If DataSelezione.Value > DataFineSelezione.Value Then
            Beep()
            MsgBox("La data di inizio ricerca non può essere posteriore a quella di fine ricerca !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ulineInizio = ""

        ' For a range from day 1 to day 15 of month 3 in year Y, this produces
        ' "{TESTATA_MOVIMENTI.DATA_MOVIMENTO} >= Date (Y ,1...", with both ends inclusive. Every
        ' later term starts with "and", so this date term must stay first.
        ulineInizio = ulineInizio & "{TESTATA_MOVIMENTI.DATA_MOVIMENTO} >= Date (" & CStr(DataSelezione.Value.Year) & " ," & CStr(DataSelezione.Value.Month) & " ," & CStr(DataSelezione.Value.Day) & ") and " & "{TESTATA_MOVIMENTI.DATA_MOVIMENTO} <= Date (" & CStr(DataFineSelezione.Value.Year) & " ," & CStr(DataFineSelezione.Value.Month) & " ," & CStr(DataFineSelezione.Value.Day) & ") "

        ' Each checked TipoMov(i) adds an equality on TIPO_MOVIMENTO with the value i.
        If TipoMov(0).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(0) & " "
        End If
        If TipoMov(1).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(1) & " "
        End If
        If TipoMov(2).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(2) & " "
        End If
        If TipoMov(3).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(3) & " "
        End If
        If TipoMov(4).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(4) & " "
        End If
        If TipoMov(5).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(5) & " "
        End If
        If TipoMov(6).Checked Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = " & CStr(6) & " "
        End If
        ' These filters depend on the slot's text being non-empty, not on the code. Slot 0 maps to
        ' DETENTORE, 1 to TRASPORTATORE, 2 to DESTINATARIO and 3 to INTERMEDIARIO.
        If Me.UnitàLocale(0).Text <> "" Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.DETENTORE} = " & CodUnitàLocale(0) & " "
        End If
        If Me.UnitàLocale(1).Text <> "" Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.TRASPORTATORE} = " & CodUnitàLocale(1) & " "
        End If
        If Me.UnitàLocale(2).Text <> "" Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.DESTINATARIO} = " & CodUnitàLocale(2) & " "
        End If
        If Me.UnitàLocale(3).Text <> "" Then
            ulineInizio = ulineInizio & "and {TESTATA_MOVIMENTI.INTERMEDIARIO} = " & CodUnitàLocale(3) & " "
        End If

        ' This term has no trailing space, but the class block below starts with a space, so the
        ' formula remains well separated.
        If Rifiuto.Text <> "" Then
            rif = ListaRifiuti.Item(Rifiuto.SelectedIndex - 1)
            ulineInizio = ulineInizio & "and {RIGHE_MOVIMENTI.RIFIUTO} = " & CStr(rif.Riferimento)
        End If

        SuffissoClasse = String.Empty
        SeparatoreClassi = String.Empty

        If chkClassePericolo.CheckedIndices.Count > 0 Then
            If rbSearchTypeOR.Checked Then
                SeparatoreClassi = "OR"
            Else
                SeparatoreClassi = "AND"
            End If
            For Each Valore As Object In chkClassePericolo.CheckedItems
                ' Doubled braces are String.Format's escape for a literal brace. Each checked
                ' class yields " Instr({RIGHE_MOVIMENTI.CLASSE_PERICOLO} & ",", "<value>") > 0
                ' OR", with a comma appended to the field before the search.
                SuffissoClasse &= String.Format(" Instr({{RIGHE_MOVIMENTI.CLASSE_PERICOLO}} & ""{0}"", ""{1}"") > 0 {2}",
                                                ",",
                                                ClassiPericoloHelper.GetAsComparableString(Valore),
                                                SeparatoreClassi)
            Next
            ' Removes the final separator. Two classes A and B under OR give "... "A") > 0 OR
            ' Instr(... "B") > 0 ", which is then wrapped in " AND (...)".
            SuffissoClasse = SuffissoClasse.Substring(0, SuffissoClasse.Length - SeparatoreClassi.Length)
            ulineInizio &= String.Format(" AND ({0})", SuffissoClasse)
        End If

        MenuPrincipale.Modulo.Reset()
        ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)

        MenuPrincipale.Modulo.CopiesToPrinter = 1

        ' The synthetic list reads the main database, unlike PreparaReport, which points at the
        ' print database.
        MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
        MenuPrincipale.Modulo.SelectionFormula = ulineInizio

        ' chkSuddividi selects between the two report files, and both receive the same selection
        ' formula.
        If Me.chkSuddividi.CheckState = CheckState.Unchecked Then
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\ElencoSinteticoMovimenti.rpt"
        Else
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\ElencoSinteticoMovimentiSud.rpt"
        End If

        FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Choosing "(Tutti i Rifiuti)" clears the selection, so a non-empty selection always maps to a
    ''' real ListaRifiuti entry through SelectedIndex - 1.
    ''' </summary>
    Private Sub Rifiuto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rifiuto.SelectedIndexChanged

        'Tolgo il tutti...


        If Rifiuto.SelectedIndex = 0 Then
            ' This raises the event again with index -1, which fails the test, so the handler does
            ' not loop.
            Rifiuto.SelectedIndex = -1
        End If


    End Sub

    ''' <summary>
    ''' The all-units mode and the unit slots exclude each other. Checking the box empties all four
    ''' slots, and typing in a slot unchecks it.
    ''' </summary>
    Private Sub SoloSelezioneRifiuto_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SoloSelezioneRifiuto.CheckStateChanged

        If SoloSelezioneRifiuto.CheckState = CheckState.Checked Then
            For i As Short = 0 To 3
                ' Clearing the text triggers UnitàLocale_TextChanged, but the empty text fails its
                ' test, so the box stays checked.
                UnitàLocale(i).Text = ""
                CodUnitàLocale(i) = 0
            Next
        End If

    End Sub

    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click

        Select Case TipoReport
            Case DicStatistiche, DicRiepiloghi
                Me.PreparaReport(True)
            Case DicElencoSint
                Me.PreparaReportES(True)
            Case DicStatistCnt
                Me.PreparaReport(True)
        End Select

    End Sub

    Private Sub TipoMov_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TipoMov.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = TipoMov.GetIndex(eventSender)
        ' Delete lets the user uncheck a radio button, which a click cannot do.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            TipoMov(Index).Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Delete unchecks the heading button, which is the only way to leave no heading selected.
    ''' </summary>
    Private Sub TipoStampa_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TipoStampa.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Index As Short = TipoStampa.GetIndex(eventSender)
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            TipoStampa(Index).Checked = False
        End If
    End Sub

    Private Sub UnitàLocale_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles UnitàLocale.TextChanged

        Dim Index As Short = UnitàLocale.GetIndex(eventSender)

        ' Text made only of blanks does not count, so it leaves the all-units mode on.
        If Trim$(UnitàLocale(Index).Text) <> "" Then
            SoloSelezioneRifiuto.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If


    End Sub
#End Region

    Private Sub cmdClearClassiPericolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearClassiPericolo.Click
        ClearClassiPericolo()
    End Sub

    ''' <summary>
    ''' Unchecks every hazard class, and is used by both the clear button and Annulla_Click.
    ''' </summary>
    Private Sub ClearClassiPericolo()
        Dim i As Object
        ' The checked indices are copied to an array first, because unchecking an item changes
        ' CheckedIndices while it is being enumerated.
        For Each i In Me.chkClassePericolo.CheckedIndices.Cast(Of Integer)().ToArray()
            Me.chkClassePericolo.SetItemChecked(i, False)
        Next
    End Sub


End Class
