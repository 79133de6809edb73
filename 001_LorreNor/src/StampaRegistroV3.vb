' Prints the load/unload register of one local unit for a chosen date range, either as a control
' print or as a definitive print that fixes the register numbering. Stampa_Click checks the range,
' compares the unit's register counter with the highest register number stored for the year
' through ContatoriIncoerenti, and then calls PreparaReport. PreparaReport fetches the movements,
' rebuilds the RegCaricoScarico print table through PreparaTabellaDB, fills it row by row while
' collecting data errors, and passes the table to the shared report module. On the definitive path
' the counter update and the report preparation run inside a DAO transaction, which is rolled back
' when PreparaReport returns False. DatiUnità, loaded in the Load handler, is the state every step
' reads.
Imports Microsoft.VisualBasic.Compatibility

Friend Class StampaRegistroV3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the local unit whose register is printed. Load selects it from Sistema.ScambioDati.
    ''' Its NumeroRegistro counter is read and rewritten by Stampa_Click, ContatoriIncoerenti and
    ''' PreparaReport.
    ''' </summary>
    Private DatiUnità As New UnitàLocale
    ''' <summary>
    ''' Read from the configuration in Load. When False, the record offset stays 0 and
    ''' FinalizzaStampa stays False whatever the hidden controls hold.
    ''' </summary>
    Private AdvancedPrintEnabled As Boolean
    ''' <summary>
    ''' Values of PreparaReport's TipoDiStampa: 0 selects the control listing and 2 the printed
    ''' listing. Any other value matches neither Case, so the list stays empty and the report is
    ''' abandoned.
    ''' </summary>
    Private Const NonStampati As Short = 0
    Private Const Stampati As Short = 2

    ''' <summary>
    ''' Describes every column of the RegCaricoScarico print table in the order the report expects
    ''' and hands the definition to FunzioniDBStampe.CreaTabella. PreparaReport calls it before each
    ''' fill, so a new column needs both a field here and an assignment in the PreparaReport loop.
    ''' </summary>
    Public Sub PreparaTabellaDB()

        Dim db As DAO.TableDef
        Dim NewField As DAO.Field

        db = New DAO.TableDef

        db.Name = "RegCaricoScarico"

        NewField = New DAO.Field
        NewField.Name = "nProgr"
        NewField.Type = DAO.DataTypeEnum.dbLong
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "TipoC"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 1
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "TipoS"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 1
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "dataMovim"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 12
        db.Fields.Append(NewField)

        '(255) Campo per Annotare il riferimento del rifiuto se in giacenza !!!
        NewField = New DAO.Field
        NewField.Name = "RifMovimento"
        NewField.Type = DAO.DataTypeEnum.dbText
        ' PreparaReport fills this column only up to 255 characters, cutting at the last comma,
        ' and moves the rest into Annotazioni. Change the size and that split together.
        NewField.Size = 255
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "nomeRifiuto"
        NewField.Type = DAO.DataTypeEnum.dbText
        ' PreparaReport cuts the name to 250 characters before writing it, which keeps it under
        ' this limit.
        NewField.Size = 255
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "codRifiuto"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 16
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "statoFisicoRifiuto"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 40
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "pesoRifiuti"
        NewField.Type = DAO.DataTypeEnum.dbDouble
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "pesoRifiutiLT"
        NewField.Type = DAO.DataTypeEnum.dbDouble
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "volumeRifiuti"
        NewField.Type = DAO.DataTypeEnum.dbDouble
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "PesoDestino"
        NewField.Type = DAO.DataTypeEnum.dbDouble
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "numFormulario"
        NewField.Type = DAO.DataTypeEnum.dbText
        ' Matches the 16-character Left cut applied to the form number in PreparaReport.
        NewField.Size = 16
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "dataFormulario"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 12
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "prodNome"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 64
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "prodCF"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 30
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "prodSede"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 128
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "SLComuneP"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 255
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "destNome"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 64
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "destCF"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 30
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "destSede"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 128
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "SLComuneD"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 50
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "traspNome"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 64
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "traspCF"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 32
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "traspSede"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 128
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "SLComuneT"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 50
        db.Fields.Append(NewField)

        'dati del possessore o eventuale intermediario
        NewField = New DAO.Field
        NewField.Name = "InterNome"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 64
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "InterCF"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 32
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "InterAlbo"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 32
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "InterSede"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 64
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "InterComune"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 50
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "DestinoSmaltimento"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 3
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "DestinoRecupero"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 3
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "CodiceSmaltimento"
        NewField.Type = DAO.DataTypeEnum.dbText
        '15 per le Tariffe
        NewField.Size = 15
        db.Fields.Append(NewField)

        'Se è una operazione di Recupero
        NewField = New DAO.Field
        NewField.Name = "CodiceRecupero"
        NewField.Type = DAO.DataTypeEnum.dbText
        '15 per le Tariffe
        NewField.Size = 15
        db.Fields.Append(NewField)

        'Caratteristiche di Pericolo
        NewField = New DAO.Field
        NewField.Name = "CaratteristichePericolo"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 255
        db.Fields.Append(NewField)

        'Campo Memo
        NewField = New DAO.Field
        NewField.Name = "Annotazioni"
        NewField.Type = DAO.DataTypeEnum.dbMemo
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "LuogoProduzione"
        NewField.Type = DAO.DataTypeEnum.dbText
        NewField.Size = 255
        db.Fields.Append(NewField)

        NewField = New DAO.Field
        NewField.Name = "CodiceUnitaLocale"
        NewField.Type = DAO.DataTypeEnum.dbLong
        db.Fields.Append(NewField)

        ' The table exists only once this call succeeds. PreparaReport opens it right after
        ' through FunzioniDBStampe.ApriTabella.
        FunzioniDBStampe.CreaTabella(db)

    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles the three print choices. TipoStampa(1) runs a control print, TipoStampa(2) runs a
    ''' definitive print after confirmation, backup and counter update, and TipoStampa(3) prints
    ''' with type 2 and no transaction. Counter reconciliation always runs first.
    ''' </summary>
    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click

        Dim NumeroRegistroCorrente As Integer
        Dim NumeroFirstRegistro As Integer
        Dim dlgResult As DialogResult
        Dim FinalizzaStampa As Boolean
        Dim RecordOffset As Integer
        Dim eventData As New StampaRegistroEventData

        ' Rejects a reversed range before any database work, so no transaction is ever left open
        ' by this check.
        If DataSelezione.Value > DataFineSelezione.Value Then
            Beep()
            MsgBox("La data di inizio stampa non può essere posteriore a quella di fine stampa !", MsgBoxStyle.Critical, "Controllo Periodo Stampa")
            Exit Sub
        End If

        RecordOffset = 0
        FinalizzaStampa = False
        If AdvancedPrintEnabled Then
            ' The combo items are offsets counted from 1, so the first item (1) gives 0 padding
            ' rows and item 3 gives 2.
            RecordOffset = CInt(Me.cmbRecordOffset.SelectedItem - 1)
            FinalizzaStampa = Me.chkFinalizzaStampa.Checked
        End If

        'controllo per il ripristino di una lunga serie di stampe
        If Me.ContatoriIncoerenti(NumeroRegistroCorrente) Then
            dlgResult = MsgBox("Il contatore del registro dell'unità locale non corrisponde con la stampa del registro effettuata." & ControlChars.NewLine & _
                               "Contatore unità locale: " & DatiUnità.NumeroRegistro & ControlChars.NewLine & _
                               "Ultimo registro stampato: " & NumeroRegistroCorrente & ControlChars.NewLine & ControlChars.NewLine & _
                               "Possibili cause: " & ControlChars.NewLine & _
                               "  - è stata fatta la chiusura anno prima della stampa definitiva del registro" & ControlChars.NewLine & _
                               "  - è stata fatta la variazione manuale dei contatori " & ControlChars.NewLine & ControlChars.NewLine & _
                               "E' possibile impostare manualmente i contatori dal menu Strumenti." & ControlChars.NewLine & _
                               "Desideri allineare automaticamente il contatore dell'unità locale al numero dell'ultimo registro stampato?", _
                               MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Contatori registro incoerenti")
            If dlgResult = DialogResult.Yes Then
                ' Saves the aligned value right away, so a later definitive print starts numbering
                ' after the last printed register.
                DatiUnità.NumeroRegistro = NumeroRegistroCorrente
                DatiUnità.AggiornaNumeroRegistro()
            Else
                'altrimenti usciamo dalla stampa
                Exit Sub
            End If
        End If

        ' All three branches pass Stampante False. Only the definitive branch looks at
        ' PreparaReport's result; the other two ignore it.
        If Me.TipoStampa(1).Checked = True Then
            PreparaReport(Stampante:=False, TipoDiStampa:=0, RecordOffset:=RecordOffset, _
                          FinalizzaStampa:=FinalizzaStampa)
        ElseIf Me.TipoStampa(2).Checked = True Then

            ' The default button is No, so pressing Enter cancels the definitive print.
            If MsgBox("Hai scelto la stampa definitiva del registro di carico/scarico," & _
                      ControlChars.NewLine & _
                      "se confermi la scelta tutti i movimenti elaborati non saranno più modificabili." & ControlChars.NewLine & ControlChars.NewLine & _
                      "Confermi la stampa definitiva ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or _
                       MsgBoxStyle.DefaultButton2, "Stampa Definitiva") <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            'effettuiamo un backup preventivo
            Cursor.Current = Cursors.WaitCursor
            Try
                ' A failed backup is only logged. The definitive print still goes on.
                BackupHelper.SaveCompressedBackup("PreStampaRegistro")
            Catch ex As Exception
                Logger.WriteLog("Errore nel salvataggio del backup pre-stampa registro.", "StampaRegistroV3.Stampa_Click", True)
            End Try

            'Conviene aggiornare il database prima per problemi rilasciati con DAO
            FunzioniDatabase.EnsureDatabase()

            'Per il ripristino è necessario entrarci prima DBEngine.Begintrans
            DAODBEngine_definst.BeginTrans()

            'Numero registro dal nuovo campo della Tabella Ditte
            NumeroRegistroCorrente = DatiUnità.NumeroRegistro
            ' Keeps the counter as it was before AggiornaRegistro, so the code can tell whether
            ' any movement got a new number and can skip the movements already printed.
            NumeroFirstRegistro = NumeroRegistroCorrente 'Il contatore viene aggiornato automaticamente..

            eventData.IDul = DatiUnità.Riferimento
            ' For example, a counter of 120 gives a start number of 121 for the event raised at
            ' the end.
            eventData.StartRegNumber = NumeroRegistroCorrente + 1

            ' The counter is stored back only when AggiornaRegistro reports success. The new value
            ' then becomes the unit's NumeroRegistro.
            If FunzioniArchivi.AggiornaRegistro(CShort(DatiUnità.Riferimento), Me.DataSelezione.Value, _
                                                Me.DataFineSelezione.Value, NumeroRegistroCorrente) Then
                DatiUnità.NumeroRegistro = NumeroRegistroCorrente
                If DatiUnità.AggiornaNumeroRegistro() Then
                    'Tutto OK....
                End If
            End If

            Cursor.Current = Cursors.Default
            ' If the counter did not move, nothing new was numbered, so a control-type report
            ' (type 0) is built instead of the definitive listing.
            If NumeroRegistroCorrente = NumeroFirstRegistro Then
                If Not PreparaReport(Stampante:=False, TipoDiStampa:=0, RecordOffset:=RecordOffset, _
                                      FinalizzaStampa:=FinalizzaStampa) Then
                    DAODBEngine_definst.Rollback()
                    Exit Sub
                End If
            Else
                ' NumeroRegistro makes PreparaReport skip rows numbered at or below the old
                ' counter. With the counter at 120 moved to 135, only rows 121 to 135 reach the
                ' print table.
                If Not PreparaReport(Stampante:=False, TipoDiStampa:=2, RecordOffset:=RecordOffset, _
                                     FinalizzaStampa:=FinalizzaStampa, NumeroRegistro:=NumeroFirstRegistro) Then
                    'Cancellazione della tabella per Stampa Controllo...
                    DAODBEngine_definst.Rollback()
                    Exit Sub
                End If
            End If

            ' Reached only when PreparaReport returned True. PreparaReport opens and commits its
            ' own transaction inside this one.
            DAODBEngine_definst.CommitTrans(0)

            'backup delle cartelle
            Try
                ' The second backup is taken after the commit, so it holds the renumbered data. A
                ' failure is again only logged.
                BackupHelper.SaveCompressedBackup("StampaRegistro")
            Catch ex As Exception
                Logger.WriteLog("Errore nel salvataggio del backup.", "StampaRegistroV3.Stampa_Click", True)
            End Try

            ' With the example above, the event reports the range 121 to 135 to the main menu.
            eventData.FinalRegNumber = NumeroRegistroCorrente
            MenuPrincipale.GetInstance.RaiseAtferStampaRegistroEvent(Me, New CustomEventDescriptor("StampaRegistroDefinitiva", eventData))
        ElseIf Me.TipoStampa(3).Checked = True Then
            ' Type 2 reads the printed listing and passes no NumeroRegistro, so no row is skipped
            ' and no counter changes.
            PreparaReport(Stampante:=False, TipoDiStampa:=2, RecordOffset:=RecordOffset, _
                          FinalizzaStampa:=FinalizzaStampa)
        Else
            MsgBox("Selezionare il tipo di stampa che si vuole effettuare.", MsgBoxStyle.OkOnly, "Stampa Registro")
        End If
    End Sub

    ''' <summary>
    ''' Sets up the form once per opening: the advanced options, the window position, the unit to
    ''' print, and a date range limited to the competence year.
    ''' </summary>
    Private Sub StampaRegistroV3_Load(ByVal eventSender As System.Object, _
                                      ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim fileConfig As FileConfig
        Dim _year As Integer

        fileConfig = FileConfigurazione
        ' Only the advanced mode shows the offset and finalize controls. Selecting index 0 gives
        ' an offset of 0 unless the user changes it.
        AdvancedPrintEnabled = fileConfig.LeggiBool("Configurazione", "StampaRegistroAvanzata")

        If AdvancedPrintEnabled Then
            Me.grpOpzioniAvanzate.Visible = True
            Me.cmbRecordOffset.SelectedIndex = 0
        Else
            Me.grpOpzioniAvanzate.Visible = False
        End If

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' Sistema.ScambioDati carries the unit reference from the caller. It must convert to
        ' Short, otherwise CShort throws before the form appears.
        DatiUnità.Riferimento = CShort(Sistema.ScambioDati)
        If DatiUnità.Esiste() Then
        End If

        _year = GetAnnoCompetenza()
        ' The start date is the first day of the current month, moved into the competence year.
        DataSelezione.Value = New DateTime(_year, Today.Month, 1)
        ' The end date is today shifted by the year difference. AddYears turns 29 February into 28
        ' February when the competence year is not a leap year.
        DataFineSelezione.Value = Today.AddYears(_year - Today.Year)
        ' Both pickers are held within the competence year, so a range can never span two years.
        DataSelezione.MinDate = New DateTime(_year, 1, 1)
        DataSelezione.MaxDate = New DateTime(_year, 12, 31)
        DataFineSelezione.MinDate = New DateTime(_year, 1, 1)
        DataFineSelezione.MaxDate = New DateTime(_year, 12, 31)

        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàIntermediario Then
            ' Removes the fourth offset choice for intermediaries, whose padding in PreparaReport
            ' works in groups of 3 instead of 4.
            cmbRecordOffset.Items.RemoveAt(3)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Releases the unit reference when the form closes. The close itself is left as it was
    ''' requested.
    ''' </summary>
    Private Sub StampaRegistroV3_FormClosing(ByVal eventSender As System.Object, _
                                             ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        DatiUnità = Nothing
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Builds the report for one print. It loads movements by TipoDiStampa, writes them into
    ''' RegCaricoScarico after RecordOffset blank rows, optionally pads the last group, and checks
    ''' zero quantities, empty physical state and load numbers above the unload. It returns False on
    ''' an empty list or on errors. On a definitive print with errors it stops before reaching the
    ''' report.
    ''' </summary>
    Private Function PreparaReport(ByRef Stampante As Boolean, _
                                   ByRef TipoDiStampa As Short, _
                                   ByVal RecordOffset As Integer, _
                                   ByVal FinalizzaStampa As Boolean, _
                                   Optional ByRef NumeroRegistro As Object = Nothing) As Boolean

        Dim StatoRecord As Short
        Dim ListaDati As New Dictionary(Of Integer, Registro)
        Dim Record As New Registro
        Dim StringaErrore As String
        Dim ControlloErrori As Boolean
        Dim StatoFisColl As Boolean
        Dim QuantitaZero As Boolean
        Dim NumeroRec As Integer
        Dim RiferimentoMov As String
        Dim RecordSet As DAO.Recordset
        Dim i As Integer
        Dim Recordstodelete As Integer
        Dim OverrideAnnotations As Boolean
        Dim Annotations As String
        Dim InitialIndex, LastIndex As Integer
        Dim AltriRiferimenti As String
        Dim RecordScritti As Integer

        ' Defaults to success. Only the empty-list exit and the error block set False.
        PreparaReport = True

        Cursor.Current = Cursors.WaitCursor

        'Qui Ricarica la Lista
        Dim fileConfig As FileConfig
        fileConfig = FileConfigurazione

        '1) Parametro da config.ini
        'StampaControlloOverrideComments=<true/false>
        '2) tipo di stampa = 0 (di controllo)
        Annotations = fileConfig.Leggi(FileConfigurazione.SezioneConfigurazione, "StampaControlloOverrideComments", "")
        ' The comparison ignores case, so TRUE or True also turns off the control-print header. A
        ' missing key reads as an empty string, which is False.
        OverrideAnnotations = (String.Compare(Annotations, "true", True, Globalization.CultureInfo.InvariantCulture) = 0)

        ' The two cases pass the same arguments except that the two trailing flags are swapped.
        Select Case TipoDiStampa
            Case Stampati
                ListaDati = FunzioniArchivi.ListaDatiRegistroV3(CShort(DatiUnità.Riferimento), _
                                                                DatiUnità.NumeroRegistro, _
                                                                Me.DataSelezione.Value, _
                                                                Me.DataFineSelezione.Value, False, True)
            Case NonStampati
                ListaDati = FunzioniArchivi.ListaDatiRegistroV3(CShort(DatiUnità.Riferimento), _
                                                                DatiUnità.NumeroRegistro, _
                                                                Me.DataSelezione.Value, _
                                                                Me.DataFineSelezione.Value, True, False)
        End Select

        ' Returns before the table is rebuilt and before any transaction starts, so the caller
        ' only has to roll back its own transaction.
        If ListaDati.Count = 0 Then
            MsgBox("Non ci sono movimenti di carico o scarico per il periodo selezionato !", MsgBoxStyle.Critical, Me.Text)
            ListaDati = Nothing
            Record = Nothing
            Cursor.Current = Cursors.Default
            PreparaReport = False
            Exit Function
        End If

        'Costruisce la Tabella per la Stampa
        PreparaTabellaDB()

        'Controllo dei Dati
        StringaErrore = ""
        QuantitaZero = False
        StatoFisColl = False
        ControlloErrori = False

        'Prepara il database per la stampa
        FunzioniDatabase.EnsureDatabase()
        DAODBEngine_definst.BeginTrans()

        RecordSet = FunzioniDBStampe.ApriTabella("RegCaricoScarico")

        'Offset dell'offset'
        For i = 1 To RecordOffset
            RecordSet.AddNew()
            RecordSet.Fields("nProgr").Value = 0
            RecordSet.Update()
        Next

        For Each Record In ListaDati.Values.ToList()

            ' NumeroRegistro is set only by the definitive branch. Rows numbered at or below the
            ' old counter were printed before and are left out.
            If Not IsNothing(NumeroRegistro) Then
                If Record.NumeroRegistro <= NumeroRegistro Then
                    Continue For
                End If
            End If

            RecordSet.AddNew()

            ' Records are taken in dictionary value order. Rows are appended in that order, and
            ' the existing rows are not sorted here.
            RecordSet.Fields("[nProgr]").Value = Record.NumeroRegistro

            If Record.Carico = True Then RecordSet.Fields("[TipoC]").Value = "X"
            If Record.Scarico = True Then RecordSet.Fields("[TipoS]").Value = "X"
            ' The VB6 pattern uses mm for the month, so the date is written as day/month/year text
            ' in the 12-character column.
            RecordSet.Fields("[dataMovim]").Value = VB6.Format(Record.DataMovimento, "dd/mm/yyyy")

            ' Cut to 250 characters before ScriviStringa, which keeps the value under the
            ' 255-character column.
            RecordSet.Fields("[nomeRifiuto]").Value = FunzioniDatabase.ScriviStringa(Strings.Left(Record.NomeRifiuto, 250))
            RecordSet.Fields("[codRifiuto]").Value = FunzioniDatabase.ScriviStringa(Record.CodiceRifiuto)
            RecordSet.Fields("[statoFisicoRifiuto]").Value = FunzioniDatabase.ScriviStringa(Record.StatoFisicoChimico)
            RecordSet.Fields("[pesoRifiuti]").Value = Record.Peso
            RecordSet.Fields("[pesoRifiutiLT]").Value = Record.Litri
            RecordSet.Fields("[volumeRifiuti]").Value = Record.Volume
            RecordSet.Fields("[PesoDestino]").Value = Record.PesoVerificaDestino

            RecordSet.Fields("[numFormulario]").Value = Strings.Left(FunzioniDatabase.ScriviStringa(Record.NumeroFormulario), 16)               '16
            RecordSet.Fields("[dataFormulario]").Value = FunzioniDatabase.ScriviStringa(Record.DataFormulario)    '12

            RecordSet.Fields("[prodNome]").Value = FunzioniDatabase.ScriviStringa(Record.Produttore)        '64
            RecordSet.Fields("[prodCF]").Value = FunzioniDatabase.ScriviStringa(Record.CodFiscProduttore)       '30
            RecordSet.Fields("[prodSede]").Value = FunzioniDatabase.ScriviStringa(Record.SedeProduttore)

            RecordSet.Fields("[SLComuneP]").Value = FunzioniDatabase.ScriviStringa(Record.ComuneProduttore)

            RecordSet.Fields("[destNome]").Value = FunzioniDatabase.ScriviStringa(Record.Destinatario)    '64
            RecordSet.Fields("[destCF]").Value = FunzioniDatabase.ScriviStringa(Record.CodFiscDestinatario)       '30
            RecordSet.Fields("[destSede]").Value = FunzioniDatabase.ScriviStringa(Record.SedeDestinatario)
            RecordSet.Fields("[SLComuneD]").Value = FunzioniDatabase.ScriviStringa(Record.ComuneDestinatario)
            RecordSet.Fields("[traspNome]").Value = FunzioniDatabase.ScriviStringa(Record.Trasportatore)    '64
            RecordSet.Fields("[traspCF]").Value = FunzioniDatabase.ScriviStringa(Record.CodFiscTrasportatore)
            RecordSet.Fields("[traspSede]").Value = FunzioniDatabase.ScriviStringa(Record.SedeTrasportatore)
            RecordSet.Fields("[SLComuneT]").Value = FunzioniDatabase.ScriviStringa(Record.ComuneTrasportatore)
            RecordSet.Fields("[InterNome]").Value = FunzioniDatabase.ScriviStringa(Record.Intermediario)    '64
            RecordSet.Fields("[InterCF]").Value = FunzioniDatabase.ScriviStringa(Record.CodFiscIntermediario)
            RecordSet.Fields("[InterSede]").Value = FunzioniDatabase.ScriviStringa(Record.SedeIntermediario)       ' 64
            RecordSet.Fields("[InterComune]").Value = FunzioniDatabase.ScriviStringa(Record.ComuneIntermediario)
            RecordSet.Fields("[InterAlbo]").Value = FunzioniDatabase.ScriviStringa(Record.IscrAlboIntermediario)

            If Record.Smaltimento Then
                RecordSet.Fields("[DestinoSmaltimento]").Value = "X"
                RecordSet.Fields("[CodiceSmaltimento]").Value = FunzioniDatabase.ScriviStringa(Record.CodiceSmaltimento)
            End If
            If Record.Recupero Then
                RecordSet.Fields("[DestinoRecupero]").Value = "X"
                RecordSet.Fields("[CodiceRecupero]").Value = FunzioniDatabase.ScriviStringa(Record.CodiceRecupero)
            End If

            RecordSet.Fields("[CaratteristichePericolo]").Value = FunzioniDatabase.ScriviStringa(Record.CaratteristichePericolo)

            '21/06/2013
            '(0=Controllo,2=Stampa)
            If TipoDiStampa = 0 And (Not OverrideAnnotations) Then
                ' Control prints put a header and the producer, transporter and destination names
                ' into the notes, unless the configuration flag turns this off.
                RecordSet.Fields("[Annotazioni]").Value = "STAMPA di CONTROLLO" & ControlChars.NewLine & ControlChars.NewLine & _
                FunzioniDatabase.ScriviStringa(Record.Annotazioni) & ControlChars.NewLine & ControlChars.NewLine & _
                 "DET=" & FunzioniDatabase.ScriviStringa(Record.Produttore) & ControlChars.NewLine & _
                 "TRA=" & FunzioniDatabase.ScriviStringa(Record.Trasportatore) & ControlChars.NewLine & _
                 "DES=" & FunzioniDatabase.ScriviStringa(Record.Destinatario)
            Else
                RecordSet.Fields("[Annotazioni]").Value = FunzioniDatabase.ScriviStringa(Record.Annotazioni)
            End If

            ' Load references longer than 255 characters are cut at the last comma within the
            ' first 255. The head goes to RifMovimento and the tail goes to the front of
            ' Annotazioni. If there is no comma, InitialIndex is -1, RifMovimento gets an empty
            ' string and the whole list moves to the notes.
            LastIndex = 255
            If Not (Record.RiferimentoCarico Is Nothing) AndAlso Record.RiferimentoCarico.Length > LastIndex Then
                InitialIndex = Record.RiferimentoCarico.Substring(0, LastIndex).LastIndexOf(",")
                ' This reuses Annotations, which is safe because OverrideAnnotations was already
                ' computed from it.
                Annotations = Record.RiferimentoCarico.Substring(0, InitialIndex + 1)
                AltriRiferimenti = Record.RiferimentoCarico.Substring(InitialIndex + 1)
                RecordSet.Fields("[RifMovimento]").Value = FunzioniDatabase.ScriviStringa(Annotations)
                ' Reads back the notes written just above, so the extra references come before the
                ' control header or the plain notes.
                RecordSet.Fields("[Annotazioni]").Value = ("Altri rif. operazioni di carico: " & AltriRiferimenti) & ControlChars.NewLine & RecordSet.Fields("[Annotazioni]").Value
            Else
                RecordSet.Fields("[RifMovimento]").Value = FunzioniDatabase.ScriviStringa(Record.RiferimentoCarico)
            End If

            RecordSet.Fields("[LuogoProduzione]").Value = FunzioniDatabase.ScriviStringa(Record.LuogoProduzione)
            RecordSet.Fields("[CodiceUnitaLocale]").Value = Record.UnitàLocale

            RecordSet.Update()
            RecordScritti = RecordScritti + 1

            ' A zero weight counts as an error only when the form is not cancelled.
            If Record.Peso = 0 And (Not Record.FormularioAnnullato) Then
                QuantitaZero = True
            End If

            ' An empty physical state flags the whole print. StatoFisColl is never reset inside
            ' the loop.
            If Record.StatoFisicoChimico = "" Then StatoFisColl = True

            ' For unload rows, every referenced load number is checked. A load numbered after the
            ' unload sets ControlloErrori. For example, register 10 with references 4 and 12 fails
            ' on 12.
            If Record.Scarico Then

                RiferimentoMov = Record.RiferimentoCarico & ","
                ' Mid from 14 removes the 12-character marker and the character after it, such as
                ' a comma. This assumes the marker is at the start of the text.
                If InStr(RiferimentoMov, "Es. iniziale") > 0 Then
                    RiferimentoMov = Mid(RiferimentoMov, 14)
                End If

                ' The same stripping for this other marker: its length plus 2 skips the marker and
                ' one separator, again assuming it is at the start.
                If InStr(RiferimentoMov, "Giacenza al 30-04-2017") > 0 Then
                    RiferimentoMov = Mid(RiferimentoMov, "Giacenza al 30-04-2017".Length + 2)
                End If

                ' The comma appended earlier ends every token, so each pass removes one token and
                ' the loop stops on the empty string. A token that is not a number gives Val 0 and
                ' never fails the check. A missing reference becomes a lone comma and is checked
                ' as 0.
                Do
                    StatoRecord = CType(InStr(RiferimentoMov, ","), Short)
                    If StatoRecord > 0 Then
                        ' StatoRecord holds the comma position, so the part to its left is the
                        ' current load number.
                        If Record.NumeroRegistro < Val(Trim(Strings.Left(RiferimentoMov, StatoRecord - 1))) Then
                            ControlloErrori = True
                        End If
                        RiferimentoMov = Mid(RiferimentoMov, StatoRecord + 1)
                    End If
                Loop Until RiferimentoMov = ""
            End If
        Next

        ' The padding group size depends on the activity type: 3 for intermediaries and 4
        ' otherwise, together with the two report layouts chosen below.
        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàIntermediario Then
            NumeroRec = 3
        Else
            NumeroRec = 4
        End If

        ' Pads the last page only when finalizing. With NumeroRec 4, RecordOffset 1 and 6 rows
        ' written, (1 + 6) Mod 4 = 3, so Recordstodelete = 4 - 3 = 1. When the total is
        ' already a multiple of NumeroRec, no row is added.
        If FinalizzaStampa AndAlso ((RecordOffset + RecordScritti) Mod NumeroRec) > 0 Then
            Recordstodelete = NumeroRec - ((RecordOffset + RecordScritti) Mod NumeroRec)
            RecordSet.AddNew()
            ' The pad row stores its count as 10000000 plus the count, for example 10000001 when
            ' one row is missing.
            RecordSet.Fields("nProgr").Value = 10000000 + Recordstodelete
            RecordSet.Update()
        End If

        RecordSet.Close()

        ' The table is committed even when errors are found below, so a control print still shows
        ' the rows with problems.
        DAODBEngine_definst.CommitTrans(0)

        ' Errors are reported only after all rows are written, so the message lists every kind of
        ' error found across the whole period.
        If QuantitaZero Or StatoFisColl Or ControlloErrori Then
            StringaErrore = "Sono stati riscontrati i seguenti errori:" & vbNewLine & vbNewLine
            If QuantitaZero Then StringaErrore = StringaErrore & "> QUANTITA' MOVIMENTI A ZERO." & vbNewLine
            If StatoFisColl Then StringaErrore = StringaErrore & "> STATO FISICO NON VALORIZZATO." & vbNewLine
            If ControlloErrori Then StringaErrore = StringaErrore & "> NUMERAZIONE CARICO SUCCESSIVA ALLO SCARICO." & vbNewLine

            Select Case TipoDiStampa
                Case NonStampati 'Controllo
                    StringaErrore = StringaErrore & vbNewLine & "verificare la stampa e correggere i movimenti con gli errori !"
                    MsgBox(StringaErrore, MsgBoxStyle.Exclamation, Me.Text)
                    ' A control print warns and returns False but does not exit. The report below
                    ' is still built, so the user can check the marked rows.
                    PreparaReport = False
                Case Stampati 'Definitiva....
                    StringaErrore = StringaErrore & vbNewLine & "La stampa DEFINITIVA è ANNULLATA.!"
                    MsgBox(StringaErrore, MsgBoxStyle.Critical, Me.Text)
                    ' A definitive print with errors returns False before the report is built. The
                    ' caller then rolls back the renumbering transaction.
                    PreparaReport = False
                    'Uscita dalla Stampa
                    ListaDati = Nothing
                    Record = Nothing
                    Cursor.Current = Cursors.Default
                    Exit Function
            End Select
        End If

        ' Resets the shared report module before reuse, so settings from an earlier print do not
        ' carry over. The printer, one copy and the print database are then set on it.
        MenuPrincipale.Modulo.Reset()
        Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
        MenuPrincipale.Modulo.CopiesToPrinter = CType(1, Short)
        MenuPrincipale.Modulo.set_DataFiles(0, FunzioniDBStampe.NomeDatabase)

        '18/07/2013
        If DatiUnità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàIntermediario Then
            ' Intermediaries get their own layout, matching the groups of 3 used in the padding
            ' above.
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\" & "RegistroIntermediario.rpt"
        Else
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\" & "RegistroMovimenti.rpt"
        End If

        ' Stampante is passed through unchanged. Every caller here passes False.
        FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        ListaDati = Nothing
        Record = Nothing
        Cursor.Current = Cursors.Default

    End Function

    ''' <summary>
    ''' Reacts only to the radio button that became checked, not the one being cleared. It makes
    ''' that button's label bold and the other labels, 1 to 3, normal.
    ''' </summary>
    Private Sub TipoStampa_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoStampa.CheckedChanged
        If eventSender.Checked Then
            Dim Index As Short = TipoStampa.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))
            Label2(1).Font = VB6.FontChangeBold(Label2(1).Font, False)
            Label2(2).Font = VB6.FontChangeBold(Label2(2).Font, False)
            Label2(3).Font = VB6.FontChangeBold(Label2(3).Font, False)
            Label2(Index).Font = VB6.FontChangeBold(Label2(Index).Font, True)
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub lblRecordOffset_Click(sender As System.Object, e As System.EventArgs) Handles lblRecordOffset.Click

    End Sub

    ''' <summary>
    ''' Compares the unit's stored counter with the highest register number stored for the unit in
    ''' the competence year. It returns that number through the ByRef argument and returns True when
    ''' the two differ.
    ''' </summary>
    Private Function ContatoriIncoerenti(ByRef numeroRegistroCorrente As Integer) As Boolean
        'Verifica che tutto sia stato gestito correttamente.
        'Verifichiamo se nel periodo trovato il runWIND è coerente con il numero di registro
        Dim bResult As Boolean
        Dim registrySQL As String
        Dim numeroRegistroTrovato As Integer

        'cerchiamo il massimo numero di registro associato per l'unità locale sull'anno di competenza
        registrySQL = String.Format("SELECT max(NUMERO_REGISTRO) as RegNumber FROM REGISTRI WHERE UNITA_LOCALE={0} AND ANNO={1} ", _
                                    DatiUnità.Riferimento, GetAnnoCompetenza)
        ' The unit reference and the year are inserted directly into the SQL text. Both come from
        ' DatiUnità and GetAnnoCompetenza.
        numeroRegistroTrovato = CInt(FunzioniDatabase.ExecuteScalar(registrySQL))

        'Restituiamo il risultato
        numeroRegistroCorrente = numeroRegistroTrovato

        ' For example, a maximum of 135 against a counter of 120 returns True with 135, which
        ' Stampa_Click can offer as the new counter.
        bResult = numeroRegistroTrovato <> DatiUnità.NumeroRegistro
        ContatoriIncoerenti = bResult
    End Function
End Class
