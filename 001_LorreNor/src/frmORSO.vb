' Exports the waste movements of one chosen local unit, for a period of at most three months
' within one year, to an XML file for ORSO, using an ARPA decoding database. The export button
' runs ControllaDati, which checks the fields, the period and the two databases, and then
' ElaboraXML. ElaboraXML recalculates stock, recreates the work tables ORSoR, ORSoQTA and ORSoNI
' through PreparaTabellaDB, and fills them inside one DAO transaction from a joined movements
' query. It then reopens the tables and passes them to ScriviFileXML. CodUnitàLocale, set by the
' unit search, filters the movements and the stock lookup. The globals g_DbARPA and g_XMLOrso
' carry the two paths, and they are saved to configuration only when the export returns True.
Imports System.Data.OleDb
Imports System.IO
Imports DAO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmORSO
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reference of the local unit picked through the search dialog. It stays 0 until a search
    ''' returns an existing unit, and it feeds both the movements WHERE clause in ElaboraXML and
    ''' GetGiacenzaRifiuto in ScriviFileXML.
    ''' </summary>
    Private CodUnitàLocale As Short

    ''' <summary>
    ''' Sets the period to the whole selected month of the competence year ANNO_COMP, which must
    ''' convert to a Short. The combo index is 0-based, so index + 1 is the month number.
    ''' </summary>
    Private Sub cboMesi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMesi.SelectedIndexChanged

        ' Index -1 means the selection was cleared, for example by the January case in
        ' frmORSO_Load, so the date pickers keep their values.
        If Me.cboMesi.SelectedIndex = -1 Then Exit Sub
        FunzioniDatabase.EnsureDatabase()
        DataDAL.Value = DateSerial(CShort(FunzioniParametri.LeggiParametro("ANNO_COMP")), Me.cboMesi.SelectedIndex + 1, 1)
        ' The end date is the day before the first of the next month. DateSerial rolls month 13
        ' into January of the next year, so December (index 11) ends on 31 December. March (index
        ' 2) gives DateSerial(y, 4, 1) minus one day, which is 31 March.
        DataAL.Value = DateAdd(DateInterval.Day, -1, DateSerial(CShort(FunzioniParametri.LeggiParametro("ANNO_COMP")), Me.cboMesi.SelectedIndex + 2, 1))

    End Sub
    ''' <summary>
    ''' Opens the unit search in selection mode. The chosen reference comes back as text in
    ''' Sistema.ScambioDati, where an empty string means nothing was picked. A non-empty value must
    ''' be numeric and fit a Short for CShort.
    ''' </summary>
    Private Sub cmdCercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCercaUnitàLocale.Click
        Dim Unità As New UnitàLocale
        FunzioniDatabase.EnsureDatabase()
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        If Sistema.ScambioDati <> "" Then
            Unità.Riferimento = CShort(Sistema.ScambioDati)
            ' Only a unit that exists updates the text box, the stored code and the period and
            ' export controls. Otherwise the previous selection is kept.
            If Unità.Esiste Then
                txtUnitaLocale.Text = Unità.NomeInsediamento
                CodUnitàLocale = Unità.Riferimento
                GroupBoxPeriodo.Enabled = True
                cmdElabora.Enabled = True
            End If
        End If
        Unità = Nothing
    End Sub
    ''' <summary>
    ''' Opens the Access file dialog at the folder of the last ARPA database path, so the user can
    ''' pick a different one.
    ''' </summary>
    Private Sub cmdSfogliaDBARpa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSfogliaDBARpa.Click
        Dim Percorso As String
        Dim UltimoFile As String = ""
        Dim ResultCommonDialog As System.Windows.Forms.DialogResult
        Percorso = ""

        If Trim(g_DbARPA) <> "" Then
            ' Splits at the last backslash, so "C:\dati\arpa.mdb" gives the folder "C:\dati".
            ' Without a backslash, InStrRev returns 0, Percorso stays empty and Mid from position
            ' 1 keeps the whole string.
            If InStrRev(g_DbARPA, "\") > 0 Then Percorso = Strings.Left(g_DbARPA, InStrRev(g_DbARPA, "\") - 1)
            UltimoFile = Mid(g_DbARPA, InStrRev(g_DbARPA, "\") + 1)
        End If

        ' Both shared dialogs on MenuPrincipale are reconfigured, although only the open dialog is
        ' shown here. Clearing FileName keeps a name left over from another form out of the
        ' dialog.
        MenuPrincipale.dlgFileOpen.InitialDirectory = Percorso
        MenuPrincipale.dlgFileSave.InitialDirectory = Percorso
        MenuPrincipale.dlgFileOpen.Filter = "Database Access (*.mdb)|*.mdb"
        MenuPrincipale.dlgFileSave.Filter = "Database Access (*.mdb)|*.mdb"
        MenuPrincipale.dlgFileOpen.FileName = ""
        MenuPrincipale.dlgFileSave.FileName = ""
        ResultCommonDialog = MenuPrincipale.dlgFileOpen.ShowDialog
        ' Cancel leaves the text box unchanged. Any other result copies the chosen path.
        If ResultCommonDialog = System.Windows.Forms.DialogResult.Cancel Then
        Else
            txtDbArpa.Text = MenuPrincipale.dlgFileOpen.FileName
        End If
    End Sub
    ''' <summary>
    ''' Uses the save dialog because the XML file is an output. It starts at the folder of the last
    ''' XML path and proposes the name XMLOrso.xml.
    ''' </summary>
    Private Sub cmdSfogliaXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSfogliaXML.Click
        Dim Percorso As String = ""
        Dim ResultCommonDialog As System.Windows.Forms.DialogResult

        If Trim(g_XMLOrso) <> "" Then
            If InStrRev(g_XMLOrso, "\") > 0 Then
                Percorso = Strings.Left(g_XMLOrso, InStrRev(g_XMLOrso, "\") - 1)
            End If
        End If

        MenuPrincipale.dlgFileOpen.InitialDirectory = Percorso
        MenuPrincipale.dlgFileSave.InitialDirectory = Percorso
        MenuPrincipale.dlgFileOpen.Filter = "File XML (*.xml)|*.xml"
        MenuPrincipale.dlgFileSave.Filter = "File XML (*.xml)|*.xml"
        MenuPrincipale.dlgFileOpen.FileName = "XMLOrso.xml"
        MenuPrincipale.dlgFileSave.FileName = "XMLOrso.xml"
        ResultCommonDialog = MenuPrincipale.dlgFileSave.ShowDialog()
        If ResultCommonDialog = System.Windows.Forms.DialogResult.Cancel Then
        Else
            txtFileXML.Text = MenuPrincipale.dlgFileSave.FileName
        End If
    End Sub
    ''' <summary>
    ''' Clears the four result labels, validates, stores the paths and runs the export under a wait
    ''' cursor. ControllaDati returning False stops before anything is written.
    ''' </summary>
    Private Sub cmdElabora_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdElabora.Click

        lblDaLeggere.Text = ""
        lblElaborati.Text = ""
        lblScritte.Text = ""
        lblEsito.Text = ""

        FunzioniDatabase.EnsureDatabase()

        If Not Me.ControllaDati() Then Exit Sub

        FunzioniDatabase.EnsureDatabase()

        ' The globals are set before ElaboraXML runs because GetCodNazioneOrso rebuilds its
        ' connection from g_DbARPA, so that global must already hold the current path.
        g_DbARPA = txtDbArpa.Text
        g_XMLOrso = txtFileXML.Text

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' ElaboraXML gets the picker values as the period. ControllaDati has already checked that
        ' they are ordered, in one year and within three months.
        If Me.ElaboraXML(g_DbARPA, g_XMLOrso, Me.DataDAL.Value, Me.DataAL.Value) Then
            lblEsito.ForeColor = Color.Lime
            lblEsito.Text = "POSITIVO"

            ' The paths are written to configuration only after a successful export, so a failed
            ' run does not replace the saved paths.
            FileConfigurazione.Scrivi("Configurazione", "DbARPA", g_DbARPA)
            FileConfigurazione.Scrivi("Configurazione", "XMLOrso", g_XMLOrso)
        Else
            lblEsito.ForeColor = Color.Red
            lblEsito.Text = "Elaborazione terminata con ERRORI."
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Shown after every run, whether the export succeeded or failed, after lblEsito already
        ' shows the outcome.
        MsgBox("Elaborazione completata.", MsgBoxStyle.Information)

    End Sub
    Private Sub cmdEsci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Centres the form, preselects a month and loads the last paths used into the text boxes.
    ''' </summary>
    Private Sub frmORSO_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' Index = month - 1, so Month(Today) - 2 selects the previous month. In January the value
        ' is -1, which leaves no month selected, and the change handler then returns without
        ' touching the dates.
        cboMesi.SelectedIndex = Month(Today) - 2
        txtDbArpa.Text = g_DbARPA
        txtFileXML.Text = g_XMLOrso

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True only when every check passes and the user does not decline a warning. Passo
    ''' records the step that is running, so the Errori handler can show a message for that step.
    ''' Any runtime error lands there and the result stays False.
    ''' </summary>
    Function ControllaDati() As Boolean

        Dim ArpaConn As OleDbConnection
        Dim ArpaCmd As OleDbCommand
        Dim Ris As Integer
        Dim strSQL As String
        Dim Passo As Short
        Dim msgRis As DAO.Database
        Dim Rs As DAO.Recordset = Nothing

        msgRis = Nothing
        On Error GoTo Errori
        ControllaDati = False

        If Trim(txtDbArpa.Text) = "" Then
            MsgBox("E' obbligatorio indicare il Database di decodifica dell'ARPA.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If Trim(txtFileXML.Text) = "" Then
            MsgBox("E' obbligatorio indicare il nome del file XML da creare.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If Trim(txtUnitaLocale.Text) = "" Then
            MsgBox("E' obbligatorio indicare l'unità locale dalla quale estrarre i movimenti.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' The three period rules below are what ElaboraXML and ElaboraXMLMesi rely on. They
        ' compare months only and use the year of DAL.
        If Me.DataDAL.Value > Me.DataAL.Value Then
            MsgBox("La data DAL non può essere successiva alla data AL.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        If Year(Me.DataDAL.Value) <> Year(Me.DataAL.Value) Then
            MsgBox("Non è possibile selezionare due anni differenti.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' DateDiff in months counts month boundaries crossed, not elapsed time. So 1 January to 30
        ' April gives 3 and passes, while 1 January to 1 May gives 4 and is rejected.
        If DateDiff(DateInterval.Month, Me.DataDAL.Value, Me.DataAL.Value) > 3 Then
            MsgBox("Non è possibile selezionare un periodo superiore a tre mesi.", MsgBoxStyle.Exclamation)
            Exit Function
        End If

        ' Step 1 opens the ARPA database through OleDb and counts IMPIANTI rows. A file that
        ' cannot be opened raises an error, and an empty table jumps to Errori. Both cases show
        ' the step 1 message.
        Passo = 1
        ArpaConn = GetArpaDbConnection(txtDbArpa.Text)
        ArpaConn.Open()
        strSQL = "SELECT count(*) AS C FROM IMPIANTI"
        ArpaCmd = New OleDbCommand(strSQL, ArpaConn)
        Ris = ArpaCmd.ExecuteScalar()
        ArpaConn.Close()
        ArpaCmd.Dispose()
        If Ris = 0 Then GoTo Errori

        ' Step 2 counts the non-cancelled movement rows of the period in the main database, for
        ' every unit. Dates go into Jet # literals as YYYY/MM/DD, so the literal does not depend
        ' on the regional date format.
        Passo = 2
        Ris = 0
        strSQL = ""
        strSQL = strSQL & "SELECT count(*) AS C FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI "
        strSQL = strSQL & "ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO "
        strSQL = strSQL & "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(Me.DataDAL.Value, "YYYY/MM/DD") & "# "
        strSQL = strSQL & "AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(Me.DataAL.Value, "YYYY/MM/DD") & "#) "
        strSQL = strSQL & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        Ris = FunzioniDatabase.ExecuteScalar(strSQL)
        ' An empty period only warns. No is the default button, and choosing it leaves through
        ' Uscita with False.
        If Ris = 0 Then
            If MsgBox("Il periodo selezionato non contiene movimenti." & vbCrLf & "Premere Si per continuare l'elaborazione.", _
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                GoTo Uscita
            End If
        End If

        ' Step 3 creates an empty file when none exists, which tests that the destination folder
        ' is valid and writable. An existing file is left as it is until ScriviFileXML overwrites
        ' it.
        Passo = 3
        If Not EsisteFile(Me.txtFileXML.Text) Then
            File.CreateText(Me.txtFileXML.Text).Close()
        End If

        ' Step 4 looks for unload (1) and load (2) rows with PESO_VERIFICA_DESTINO = 0 in the
        ' period. ElaboraXML takes the ORSoQTA quantity of these two types from that field, so
        ' such rows would be exported with quantity 0.
        Passo = 4
        strSQL = "SELECT count(*) AS C FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI " & _
                        " ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO " & _
                        " WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(Me.DataDAL.Value, "YYYY/MM/DD") & "# " & _
                        " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(Me.DataAL.Value, "YYYY/MM/DD") & "#) " & _
                        " AND RIGHE_MOVIMENTI.FormularioAnnullato = 0 " & _
                        " AND TESTATA_MOVIMENTI.TIPO_MOVIMENTO IN (1,2) " & _
                        " AND RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO = 0 "
        Ris = FunzioniDatabase.ExecuteScalar(strSQL)
        If Ris > 0 Then
            Dim Msg As MsgBoxResult = MsgBox("Nel periodo selezionato sono presenti movimenti con Peso Verificato a Destino non valorizzato." & vbCrLf & _
                                             "Aggiornare i dati dei movimenti e ripetere l'esportazione." & vbCrLf & _
                                             "Proseguire ugualmente con l'esportazione?", _
                                                 MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                                                 "Esportazione ORSO")
            If Msg = MsgBoxResult.No Then GoTo Uscita
        End If

        ControllaDati = True
' Shared exit. Resume Next lets the cleanup run over objects that were never opened or are already
' closed, without raising a new error.
Uscita:
        On Error Resume Next
        Rs.Close()
        msgRis.Close()
        ArpaCmd.Dispose()
        ArpaConn.Close()
        Exit Function

Errori:
        ' Picks the message for the step that failed. Err.Number and Err.Description are appended
        ' to it, and they are 0 and empty when the step 1 count was zero rather than an error.
        Select Case Passo
            Case 1
                MsgBox("Il file indicato come database di decodifica ARPA non esiste o non è un database valido." & vbCrLf & Err.Number & " " & Err.Description, _
                       MsgBoxStyle.Exclamation)
            Case 2
                MsgBox("Errore nella verifica dell'esistenza dei movimenti." & vbCrLf & Err.Number & " " & Err.Description, _
                       MsgBoxStyle.Exclamation)
            Case 3
                MsgBox("Il percorso di destinazione del file XML non è valido." & vbCrLf & Err.Number & " " & Err.Description, _
                       MsgBoxStyle.Exclamation)
            Case 4
                MsgBox("Errore nella verifica dell'esistenza dei movimenti con Peso Verificato non valorizzato." & vbCrLf & Err.Number & " " & Err.Description, _
                       MsgBoxStyle.Exclamation)
        End Select

        ' Returns through the cleanup block with ControllaDati still False.
        Resume Uscita

    End Function

    ''' <summary>
    ''' Makes sure ORSoR has a row for every month from the month of DAL to the month of AL, adding
    ''' rows that carry only Anno and Mese. A row of any TipoMov counts as present. For example,
    ''' with DAL in February, AL in April and rows only for March, rows for months 2 and 4 are
    ''' added. TR must be a dynaset for FindFirst. Only months are compared, which relies on the
    ''' same-year rule in ControllaDati.
    ''' </summary>
    Function ElaboraXMLMesi(ByRef TR As DAO.Recordset, _
                        ByRef DAL As Date, _
                        ByRef AL As Date) As Boolean

        Dim M As Integer

        On Error GoTo Errori
        ' Returns False on any error. The shown callers ignore the returned value.
        ElaboraXMLMesi = False
        For M = Month(DAL) To Month(AL)
            TR.FindFirst("Mese = " & M)
            If TR.NoMatch Then
                TR.AddNew()
                TR.Fields("[Anno]").Value = Year(DAL)
                TR.Fields("[Mese]").Value = M
                TR.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular)
            End If
        Next M
        ElaboraXMLMesi = True
Uscita:
        Exit Function

Errori:
        Resume Uscita

    End Function

    ''' <summary>
    ''' Rebuilds the three work tables from the movements of the period and writes the XML. It
    ''' returns True only when ScriviFileXML succeeds. The ARPA connection is opened before On Error
    ''' is set, so a failure to open it is raised to the caller.
    ''' </summary>
    Function ElaboraXML(ByRef DbArpa As String, ByRef FIleXML As String, ByRef DAL As Date, ByRef AL As Date) As Boolean

        Dim ARPAConn As OleDbConnection = GetArpaDbConnection(DbArpa)
        ARPAConn.Open()

        On Error GoTo Errori

        ElaboraXML = False
        Dim ms As Integer = 0
        Dim c As Integer
        Dim ms1 As Integer
        Dim C1 As String
        Dim ImpostaDiOrigine As Boolean
        Dim RsArp1 As DAO.Recordset
        Dim RsArp3 As DAO.Recordset
        Dim RsQta As DAO.Recordset
        Dim Quantita As Decimal
        ' Period label made of both dates in short date format, passed to the stock recalculation.
        Dim Periodo As String = String.Format("{0}-{1}", FormatDateTime(DAL, DateFormat.ShortDate), FormatDateTime(AL, DateFormat.ShortDate))

        Dim Rs As DAO.Recordset = Nothing

        ' Stock is recalculated for the year of DAL before the export. GetGiacenzaRifiuto later
        ' reads WRK_QUANTITA while the file is written.
        FunzioniDatabase.RicalcolaGiacenzeMovMag(Year(DAL), Nothing, Periodo)

        ' The work tables must exist with the columns used below before the dynasets are opened.
        PreparaTabellaDB()

        FunzioniDatabase.EnsureDatabase()

        ' All writes to the work tables happen in one DAO transaction on the default workspace.
        ' ImpostaDiOrigine is set right after BeginTrans, so Errori rolls back only once a
        ' transaction has started.
        UpgradeSupport.DAODBEngine_definst.BeginTrans()
        ImpostaDiOrigine = True

        ' Opened as dynasets because FindFirst, AddNew and Edit are used on them. RsArp1 holds one
        ' row per month, type group and waste, RsQta one row per load or unload line, and RsArp3
        ' one row per new plant.
        RsArp1 = FunzioniDBStampe.EseguiQuery("ORSoR", RecordsetTypeEnum.dbOpenDynaset)
        RsQta = FunzioniDBStampe.EseguiQuery("ORSoQTA", RecordsetTypeEnum.dbOpenDynaset)
        RsArp3 = FunzioniDBStampe.EseguiQuery("ORSoNI", RecordsetTypeEnum.dbOpenDynaset)

        ' The main query joins movement headers, lines and wastes with the holder's and the
        ' recipient's local units and companies. The _1 aliases are the recipient side. It keeps
        ' types 1, 2 and 5 where the chosen unit is holder or recipient, within the period and
        ' without cancelled forms. Sorting by month first is what makes the month-change test in
        ' the loop work.
        C1 = "SELECT DATA_MOVIMENTO, TIPO_MOVIMENTO, RIFIUTI.RIFERIMENTO, CODICE, DESCRIZIONE, RIFIUTI.NOTE as RifiutiNote, QUANTITA, PESO_VERIFICA_DESTINO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, "
        C1 = C1 & " NUMERO_FORMULARIO, AZIENDE.TIPO_AZIENDA, UNITA_LOCALI.ISTAT_COMUNE, AZIENDE.CODICE_FISCALE, UNITA_LOCALI.RIFERIMENTO, AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.INDIRIZZO, "
        C1 = C1 & " UNITA_LOCALI.NUMERO_CIVICO, AZIENDE_1.TIPO_AZIENDA, UNITA_LOCALI_1.ISTAT_COMUNE, AZIENDE_1.CODICE_FISCALE, UNITA_LOCALI_1.RIFERIMENTO, AZIENDE_1.RAGIONE_SOCIALE, UNITA_LOCALI_1.INDIRIZZO, UNITA_LOCALI_1.NUMERO_CIVICO, "
        C1 = C1 & " UNITA_LOCALI_1.NAZIONE "
        C1 = C1 & "FROM (((((TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) "
        C1 = C1 & "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO) "
        C1 = C1 & "LEFT JOIN UNITA_LOCALI ON TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO) "
        C1 = C1 & "LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI_1.RIFERIMENTO) "
        C1 = C1 & "LEFT JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA) "
        C1 = C1 & "LEFT JOIN AZIENDE AS AZIENDE_1 ON UNITA_LOCALI_1.AZIENDA = AZIENDE_1.AZIENDA "
        C1 = C1 & "WHERE (TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 Or TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 2 Or TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 5) "
        C1 = C1 & "AND   (TESTATA_MOVIMENTI.DETENTORE = " & CodUnitàLocale & " Or TESTATA_MOVIMENTI.DESTINATARIO = " & CodUnitàLocale & ") "
        C1 = C1 & "AND   (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(DAL, "YYYY/MM/DD") & "# "
        C1 = C1 & "AND    TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(AL, "YYYY/MM/DD") & "#) "
        C1 = C1 & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        C1 = C1 & "ORDER BY MONTH(TESTATA_MOVIMENTI.DATA_MOVIMENTO), TESTATA_MOVIMENTI.TIPO_MOVIMENTO, RIGHE_MOVIMENTI.RIFIUTO "
        Rs = FunzioniDatabase.EseguiQuery(C1, RecordsetTypeEnum.dbOpenSnapshot)
        ' A DAO snapshot reports only the records visited so far, so moving to the last and back
        ' to the first makes RecordCount exact for the progress label.
        If Rs.RecordCount > 0 Then
            Rs.MoveLast()
            Rs.MoveFirst()
        End If
        lblDaLeggere.Text = Rs.RecordCount
        lblDaLeggere.Refresh()
        c = 0
        ms1 = 0
        ' One pass per movement line. c counts the lines read, ms1 counts the ORSoR rows added,
        ' and ms holds the previous line's month, starting at 0.
        Do Until Rs.EOF
            c = c + 1
            lblElaborati.Text = c
            lblElaborati.Refresh()
            ' When the month changes, an empty row is added for every month from DAL's to the one
            ' before the current that has no row yet, so the rows stay in month order. So
            ' movements in month 1 then month 4 add rows for months 2 and 3.
            If Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO"))) <> ms And Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO"))) > Month(DAL) Then
                ' Su ORSO va scritto il mese anche se senza movimenti
                ElaboraXMLMesi(RsArp1, DAL, DateAdd(DateInterval.Month, -1, CDate(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO")))))
            End If

            ' C1 is reused as an extra filter. Types 1 and 5 share one ORSoR row per month and
            ' waste, while type 2 gets its own row.
            Select Case Libreria.TNullo(Rs.Fields("TIPO_MOVIMENTO"))
                Case "1", "5" : C1 = " AND (TipoMov = 1 or TipoMov = 5) " ' Scarico
                Case "2" : C1 = " AND TipoMov = 2 " ' Carico
                Case Else : C1 = ""
            End Select

            RsArp1.FindFirst("Mese = " & Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO"))) & C1 & _
                                       " AND RifRifiuto = " & Libreria.TNullo(Rs.Fields("RIFIUTI.RIFERIMENTO")))

            ' A new ORSoR row takes its base quantity from QuantitaTrattata divided by 1000. Only
            ' the first line of each month, type group and waste reaches this branch, so that base
            ' is counted once per row.
            If RsArp1.NoMatch Then
                ms1 = ms1 + 1
                lblScritte.Text = ms1
                lblScritte.Refresh()
                RsArp1.AddNew()
                RsArp1.Fields("[Anno]").Value = Year(DAL)
                RsArp1.Fields("[Mese]").Value = Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO")))
                RsArp1.Fields("[TipoMov]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO"))
                RsArp1.Fields("[RifRifiuto]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("RIFIUTI.RIFERIMENTO"))
                RsArp1.Fields("[CodiceCER]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("CODICE"))
                ' The description is cleaned and cut to 50 characters, although DescrCER can hold
                ' 200.
                RsArp1.Fields("[DescrCER]").Value = Strings.Left(PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("DESCRIZIONE"))), 50)
                RsArp1.Fields("[Note]").Value = PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("RifiutiNote")))
                Quantita = QuantitaTrattata(Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO"))), FunzioniDatabase.LeggiStringa(Rs.Fields("RIFIUTI.RIFERIMENTO"))) / 1000
            Else
                ' An existing row is edited, and Quantita is reset so the base quantity is not
                ' added again.
                RsArp1.Edit()
                Quantita = 0
            End If

            ' Cumulo le quantità
            If FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "5" Then
                ' For type 5, the existing QtaTrattata is added and then this line's QUANTITA,
                ' converted to kg and divided by 1000. Prefixing "0" turns an empty field into
                ' "0". For example, an existing 2.5 plus 300 kg on the edit path gives 0 + 2.5 +
                ' 0.3 = 2.8.
                Quantita = Quantita + CDec("0" & Libreria.TNullo(RsArp1.Fields("[QtaTrattata]")))
                Select Case Libreria.TNullo(Rs.Fields("TIPO_MOVIMENTO"))
                    Case 5
                        RsArp1.Fields("[QtaTrattata]").Value = Quantita + (FunzioniArchivi.ConvertiInKg(Rs.Fields("RIFIUTI.RIFERIMENTO").Value, Rs.Fields("QUANTITA").Value)) / 1000
                    Case Else
                        RsArp1.Fields("[QtaTrattata]").Value = Quantita + (Rs.Fields("PESO_VERIFICA_DESTINO").Value) / 1000
                End Select
            Else
                ' For types 1 and 2, a new row ends up with the base quantity and an edited row
                ' keeps its value, because Quantita is then 0.
                RsArp1.Fields("[QtaTrattata]").Value = Quantita + CDec("0" & Libreria.TNullo(RsArp1.Fields("[QtaTrattata]")))
            End If

            ' The operation code is the recovery code when present, otherwise the disposal code.
            C1 = IIf(FunzioniDatabase.LeggiStringa(Rs.Fields("CODICE_RECUPERO")) <> "", FunzioniDatabase.LeggiStringa(Rs.Fields("CODICE_RECUPERO")), FunzioniDatabase.LeggiStringa(Rs.Fields("CODICE_SMALTIMENTO")))
            If FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "1" Then
                ' Conto solo gli Scarichi
                If InStr(Libreria.TNullo(RsArp1.Fields("[Operazione]")), C1) = 0 Then
                    ' Each distinct code is stored once, padded or cut to four characters, because
                    ' ScriviFileXML reads Operazione back in four-character chunks. For example,
                    ' "R13" is appended as "R13 ".
                    RsArp1.Fields("[Operazione]").Value = Libreria.TNullo(RsArp1.Fields("[Operazione]")) & Strings.Left(C1 & Space(4), 4)
                End If
            End If
            RsArp1.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular)

            ' Every load or unload line adds its own ORSoQTA row, with Qta equal to
            ' PESO_VERIFICA_DESTINO divided by 1000. FlagFormulario is "1" when a form number
            ' exists. The row stays pending until TS and S are set and the Update further down
            ' runs.
            If FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "1" Or FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "2" Then
                ' Scarichi, Carichi, Stocaggi
                RsQta.AddNew()
                RsQta.Fields("[Mese]").Value = Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO")))
                RsQta.Fields("[TipoMov]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO"))
                RsQta.Fields("[RifRifiuto]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("RIFIUTI.RIFERIMENTO"))
                Select Case Libreria.TNullo(Rs.Fields("TIPO_MOVIMENTO"))
                    Case 5
                        RsQta.Fields("[Qta]").Value = FunzioniArchivi.ConvertiInKg(Rs.Fields("RIFIUTI.RIFERIMENTO").Value, Rs.Fields("QUANTITA").Value) / 1000
                    Case Else
                        RsQta.Fields("[Qta]").Value = Rs.Fields("PESO_VERIFICA_DESTINO").Value / 1000
                End Select
                RsQta.Fields("[FlagFormulario]").Value = IIf(FunzioniDatabase.LeggiStringa(Rs.Fields("NUMERO_FORMULARIO")) <> "", "1", "0")
            End If

            ' TS and S name the other party: the holder for unloads and the recipient for loads.
            ' Company type "2" gives "C" with the ISTAT municipality code. A company found in the
            ' ARPA plants by fiscal code gives "I" with its id. Any other company gives "Inew"
            ' with the local unit reference, together with an ORSoNI row.
            Select Case FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO"))
                Case "1" 'Scarichi
                    Select Case FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.TIPO_AZIENDA"))
                        Case "2"
                            RsQta.Fields("[TS]").Value = "C"
                            RsQta.Fields("[S]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.ISTAT_COMUNE"))
                        Case Else
                            ' AziendaInDBORSo opens the ARPA database on each call, and this
                            ' branch calls it twice for the same fiscal code. A result of -1 means
                            ' not found or error.
                            If AziendaInDBORSo(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.CODICE_FISCALE"))) >= 0 Then
                                RsQta.Fields("[TS]").Value = "I"
                                RsQta.Fields("[S]").Value = Trim(Str(AziendaInDBORSo(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.CODICE_FISCALE")))))
                            Else
                                RsQta.Fields("[TS]").Value = "Inew"
                                RsQta.Fields("[S]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.RIFERIMENTO"))
                                ' ORSoNI gets one row per pair of fiscal code and local unit. The
                                ' search avoids a duplicate new-plant entry when several lines
                                ' refer to the same place.
                                RsArp3.FindFirst("CodFiscPIva = '" & FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.CODICE_FISCALE")) & "' AND Inew = " & FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.RIFERIMENTO")) & "")
                                If RsArp3.NoMatch Then
                                    RsArp3.AddNew()
                                    RsArp3.Fields("[Inew]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.RIFERIMENTO"))
                                    RsArp3.Fields("[RagioneSociale]").Value = PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.RAGIONE_SOCIALE")))
                                    RsArp3.Fields("[CodFiscPIva]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE.CODICE_FISCALE"))
                                    RsArp3.Fields("[IndirizzoUL]").Value = PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.INDIRIZZO")))
                                    RsArp3.Fields("[CivicoUL]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.NUMERO_CIVICO"))
                                    ' The six-character ISTAT code is split into province and
                                    ' municipality, so "123456" gives "123" and "456".
                                    RsArp3.Fields("[ProvinciaUL]").Value = Mid(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.ISTAT_COMUNE")), 1, 3)
                                    RsArp3.Fields("[ComuneUL]").Value = Mid(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI.ISTAT_COMUNE")), 4, 3)
                                    RsArp3.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular)
                                End If
                            End If
                    End Select

                Case "2" 'Carichi
                    Select Case FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.TIPO_AZIENDA"))
                        Case "2"
                            RsQta.Fields("[TS]").Value = "C"
                            RsQta.Fields("[S]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.ISTAT_COMUNE"))
                        Case Else
                            If AziendaInDBORSo(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.CODICE_FISCALE"))) >= 0 Then
                                RsQta.Fields("[TS]").Value = "I"
                                RsQta.Fields("[S]").Value = Trim(Str(AziendaInDBORSo(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.CODICE_FISCALE")))))
                            Else
                                RsQta.Fields("[TS]").Value = "Inew"
                                RsQta.Fields("[S]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.RIFERIMENTO"))
                                RsArp3.FindFirst("CodFiscPIva = '" & FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.CODICE_FISCALE")) & "' AND Inew = " & FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.RIFERIMENTO")) & "")
                                If RsArp3.NoMatch Then
                                    RsArp3.AddNew()
                                    RsArp3.Fields("[Inew]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.RIFERIMENTO"))
                                    RsArp3.Fields("[RagioneSociale]").Value = PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.RAGIONE_SOCIALE")))
                                    RsArp3.Fields("[CodFiscPIva]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("AZIENDE_1.CODICE_FISCALE"))
                                    RsArp3.Fields("[IndirizzoUL]").Value = PulisciStringaXML(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.INDIRIZZO")))
                                    RsArp3.Fields("[CivicoUL]").Value = FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.NUMERO_CIVICO"))
                                    ' For a recipient outside ITALIA, the province is "000" and
                                    ' the municipality comes from the nation lookup. The nation
                                    ' name is first translated to its international name, then
                                    ' searched in the ARPA municipality table, and the result is
                                    ' "000" when nothing is found.
                                    If FunzioniDatabase.LeggiStringa(Rs.Fields("NAZIONE")) = "ITALIA" Then
                                        RsArp3.Fields("[ProvinciaUL]").Value = Mid(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.ISTAT_COMUNE")), 1, 3)
                                        RsArp3.Fields("[ComuneUL]").Value = Mid(FunzioniDatabase.LeggiStringa(Rs.Fields("UNITA_LOCALI_1.ISTAT_COMUNE")), 4, 3)
                                    Else
                                        RsArp3.Fields("[ProvinciaUL]").Value = "000"
                                        RsArp3.Fields("[ComuneUL]").Value = GetCodNazioneOrso(ARPAConn, GetNationInternationalName(FunzioniDatabase.LeggiStringa(Rs.Fields("NAZIONE"))))
                                    End If
                                    RsArp3.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular)
                                End If
                            End If
                    End Select

                ' Inventory adjustments only change QtaTrattata in ORSoR. They add no ORSoQTA row
                ' and set no TS or S.
                Case "5" 'Rettifiche di inventario

            End Select

            If FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "1" Or FunzioniDatabase.LeggiStringa(Rs.Fields("TIPO_MOVIMENTO")) = "2" Then
                RsQta.Update(DAO.UpdateCriteriaEnum.dbUpdateRegular)
            End If

            ' Stored after the line is processed, so the next line can detect a month change.
            ms = Month(FunzioniDatabase.LeggiStringa(Rs.Fields("DATA_MOVIMENTO")))

            Rs.MoveNext()
        Loop

        ' The months after the last movement.
        ElaboraXMLMesi(RsArp1, DAL, AL)

        ' The recordsets are closed before the commit so that their pending state is released
        ' first.
        Rs.Close()
        RsArp1.Close()
        RsQta.Close()
        RsArp3.Close()

        ' The work tables are committed before ScriviFileXML runs queries of its own on them.
        UpgradeSupport.DAODBEngine_definst.CommitTrans()

        ' The tables are reopened on the committed data, and the new recordsets are handed to the
        ' writer.
        RsArp1 = FunzioniDBStampe.EseguiQuery("ORSoR", RecordsetTypeEnum.dbOpenDynaset)
        RsQta = FunzioniDBStampe.EseguiQuery("ORSoQTA", RecordsetTypeEnum.dbOpenDynaset)
        RsArp3 = FunzioniDBStampe.EseguiQuery("ORSoNI", RecordsetTypeEnum.dbOpenDynaset)

        RsArp1.Sort = "Mese, TipoMov, RifRifiuto"
        RsQta.Sort = "Mese, TipoMov, RifRifiuto"

        ' On failure, a message is shown and the function stays False. The recordsets and the
        ' connection are then closed at Uscita.
        If Not ScriviFileXML(RsArp1, RsQta, RsArp3, txtFileXML.Text) Then
            MsgBox("Errore durante la scrittura del file XML")
        Else
            RsArp1.Close()
            RsQta.Close()
            RsArp3.Close()
            ARPAConn.Close()

            ElaboraXML = True
        End If

' Shared cleanup. Resume Next skips objects that are already closed after the success path.
Uscita:
        On Error Resume Next
        Rs.Close()
        RsArp1.Close()
        RsQta.Close()
        RsArp3.Close()
        ARPAConn.Close()

        Exit Function

Errori:
        ' Rolls back only once BeginTrans has run, then returns through the cleanup with the
        ' function still False.
        If ImpostaDiOrigine Then UpgradeSupport.DAODBEngine_definst.Rollback()
        Resume Uscita
        Resume
    End Function
    ''' <summary>
    ''' Builds the definitions of the three work tables and passes each one to
    ''' FunzioniDBStampe.CreaTabella. ElaboraXML and ScriviFileXML address these columns by name, so
    ''' renaming any of them means changing both methods.
    ''' </summary>
    Public Sub PreparaTabellaDB()
        Dim TD As DAO.TableDef
        Dim TQ As DAO.TableDef
        Dim TN As DAO.TableDef
        Dim FLD As DAO.Field

        ' Tabella record
        TD = New DAO.TableDef
        TD.Name = "ORSoR"

        FLD = New DAO.Field
        ' Anno is text, so ScriviFileXML compares it as a quoted string.
        FLD.Name = "Anno"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 4
        FLD.AllowZeroLength = True
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "Mese"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "TipoMov"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "RifRifiuto"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "CodiceCER"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 6
        FLD.AllowZeroLength = True
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "DescrCER"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 200
        FLD.AllowZeroLength = True
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        ' With four characters per code, 255 characters hold at most 63 operation codes.
        FLD.Name = "Operazione"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 255
        FLD.AllowZeroLength = True
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "QtaTrattata"
        FLD.Type = DAO.DataTypeEnum.dbDouble
        TD.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "Note"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 255
        FLD.AllowZeroLength = True
        TD.Fields.Append(FLD)

        FunzioniDBStampe.CreaTabella(TD)

        ' Tabella qta
        TQ = New DAO.TableDef
        TQ.Name = "ORSoQTA"

        FLD = New DAO.Field
        FLD.Name = "Mese"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "TipoMov"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "RifRifiuto"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "Qta"
        FLD.Type = DAO.DataTypeEnum.dbDouble
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "FlagFormulario"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 1
        FLD.AllowZeroLength = True
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        ' Five characters fit the longest value written, "Inew".
        FLD.Name = "TS"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 5
        FLD.AllowZeroLength = True
        TQ.Fields.Append(FLD)

        FLD = New DAO.Field
        ' Holds an ISTAT code, an ARPA plant id or a local unit reference, depending on TS.
        FLD.Name = "S"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 10
        FLD.AllowZeroLength = True
        TQ.Fields.Append(FLD)

        FunzioniDBStampe.CreaTabella(TQ)

        ' Tabella Nuovi Impianti
        TN = New DAO.TableDef
        TN.Name = "ORSoNI"

        FLD = New DAO.Field
        FLD.Name = "Inew"
        FLD.Type = DAO.DataTypeEnum.dbLong
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "RagioneSociale"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 50
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "CodFiscPIva"
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 30
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "IndirizzoSL" ' Sede Legale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 50
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "CivicoSL" ' Sede Legale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 10
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "ProvinciaSL" ' Sede Legale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 3
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "ComuneSL" ' Sede Legale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 3
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "IndirizzoUL" ' Unità Locale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 50
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "CivicoUL" ' Unità Locale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 10
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "ProvinciaUL" ' Unità Locale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 3
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FLD = New DAO.Field
        FLD.Name = "ComuneUL" ' Unità Locale
        FLD.Type = DAO.DataTypeEnum.dbText
        FLD.Size = 3
        FLD.AllowZeroLength = True
        TN.Fields.Append(FLD)

        FunzioniDBStampe.CreaTabella(TN)
    End Sub
    ''' <summary>
    ''' Returns the ARPA plant id whose codfis_piva equals the given fiscal code. The result is -1
    ''' when no row matches, when the id is null or when any error occurs, because On Error jumps
    ''' straight to the exit with the initial value.
    ''' </summary>
    Function AziendaInDBORSo(ByRef CFPIva As String) As Integer
        Dim msgRis As DAO.Database
        Dim Rs As DAO.Recordset
        Dim strQ As String

        AziendaInDBORSo = -1

        On Error GoTo Uscita

        ' Opens the ARPA database through DAO, not exclusive and not read-only, on every call.
        msgRis = UpgradeSupport.DAODBEngine_definst.OpenDatabase(txtDbArpa.Text, False, False)

        ' Single quotes are doubled inside the Jet literal, so "A'B" is searched as 'A''B'.
        strQ = "SELECT id FROM impianti WHERE codfis_piva = '" & Replace(CFPIva, "'", "''") & "'"

        Rs = msgRis.OpenRecordset(strQ, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not Rs.BOF And Not Rs.EOF Then
            If Not IsDBNull(Rs.Fields("id").Value) Then
                AziendaInDBORSo = Rs.Fields("id").Value
            End If
        End If
        Rs.Close()

        msgRis.Close()

Uscita:
    End Function
    ''' <summary>
    ''' Writes the XML from the three recordsets. It writes the header, one Anno element from the
    ''' first ORSoR row, and a Mese element each time Mese changes between consecutive rows. Inside
    ''' each month, every ORSoR row becomes a RifiutoRicevuto element (types 1 and 5) or a
    ''' RifiutoProdotto element (type 2). The ORSoNI rows then become NuovoImpianto elements. Rows
    ''' from ElaboraXMLMesi have no type and match neither case, so their month stays empty. It
    ''' returns False after any error.
    ''' </summary>
    Public Function ScriviFileXML(ByRef TR As DAO.Recordset, _
                                  ByRef TQ As DAO.Recordset, _
                                  ByRef TN As DAO.Recordset, _
                                  ByRef NF As String) As Boolean

        On Error GoTo Errori

        ' All three recordsets start from their first row. TR must not be empty, since reading
        ' Anno on EOF raises and returns False, and ElaboraXMLMesi normally guarantees a row per
        ' month.
        If TR.RecordCount > 0 Then TR.MoveFirst()
        If TQ.RecordCount > 0 Then TQ.MoveFirst()
        If TN.RecordCount > 0 Then TN.MoveFirst()

        Dim U As String
        Dim Ac As String
        Dim M As String
        Dim SFile As IO.StreamWriter = Nothing
        Dim SQlVal As String
        Dim C As String
        Dim Rg As DAO.Recordset
        Dim QT As Decimal
        Dim Q As Decimal

        Ac = Libreria.TNullo(TR.Fields("Anno"))
        M = ""
        ' SP holds the indentation written before each line, and AP is placed around every
        ' attribute value.
        SP = ""

        'Creo il file XML
        SFile = File.CreateText(NF)

        SFile.WriteLine(SP & "<?xml version=" & AP & "1.0" & AP & " encoding=" & AP & "utf-8" & AP & " ?>")
        SFile.WriteLine(SP & "<ImpiantoMesi xmlns=" & AP & "https://orso.arpalombardia.it/schemi/ImpiantoMesi.xsd" & AP & ">")
        SP = Space(4)
        SFile.WriteLine(SP & "<Anno value=" & AP & Ac & AP & ">")
        While Not TR.EOF
            ' A change of Mese closes the previous Mese element (if any) and opens a new one. So
            ' TR must be read with all rows of one month together, or a month would be opened
            ' twice.
            If M <> Libreria.TNullo(TR.Fields("Mese")) Then
                If M <> "" Then
                    SP = Space(8)
                    SFile.WriteLine(SP & "</Mese>")
                End If
                M = Libreria.TNullo(TR.Fields("Mese"))
                SP = Space(8)
                SFile.WriteLine(SP & "<Mese value=" & AP & M & AP & ">")
            End If

            C = Libreria.TNullo(TR.Fields("TipoMov"))
            Select Case C
                Case "1", "5" ' Rettifica inventario normalizzata al peso verificato
                    SP = Space(12)
                    SFile.WriteLine(SP & "<RifiutoRicevuto CER=" & AP & Libreria.TNullo(TR.Fields("CodiceCER")) & AP & ">")
                    SP = Space(16)
                    SFile.WriteLine(SP & "<Descrizione>")
                    SP = Space(18)
                    SFile.WriteLine(SP & "<![CDATA[" & Libreria.TNullo(TR.Fields("DescrCER")) & "]]>")
                    SP = Space(16)
                    SFile.WriteLine(SP & "</Descrizione>")
                    ' Operazione is read in four-character chunks, so "R13 D15 " gives two
                    ' Operazione elements, R13 and D15.
                    U = Trim(Libreria.TNullo(TR.Fields("Operazione")))
                    While U <> ""
                        SP = Space(16)
                        SFile.WriteLine(SP & "<Operazione>" & Trim(Mid(U, 1, 4)) & "</Operazione>")
                        U = Mid(U, 5)
                    End While

                    ' Sums the positive QtaTrattata of every ORSoR row with this year, month and
                    ' waste, including both the type 1/5 row and the type 2 row.
                    SQlVal = "SELECT sum(QtaTrattata) as QTrattata FROM ORSoR " & _
                             " WHERE Anno = '" & Ac & "' " & _
                             " AND   Mese = " & M & _
                             " AND   RifRifiuto = " & Libreria.TNullo(TR.Fields("RifRifiuto")) & _
                             " AND   QtaTrattata > 0 "

                    Rg = FunzioniDBStampe.EseguiQuery(SQlVal, RecordsetTypeEnum.dbOpenSnapshot)
                    ' A null sum reads as empty text, which fails TryParse and gives 0. The
                    ' element is written only when the sum is non-empty, with two decimals and a
                    ' dot as separator, so 2.8 is written as "2.80".
                    If Not Decimal.TryParse(Libreria.TNullo(Rg.Fields("QTrattata")), QT) Then QT = 0
                    If Rg.RecordCount > 0 Then
                        If Trim(Libreria.TNullo(Rg.Fields("QTrattata"))) <> "" Then
                            SP = Space(16)
                            SFile.WriteLine(SP & "<Trattato>" & Replace(QT.ToString("0.00"), ",", ".") & "</Trattato>")
                        End If
                    End If
                    Rg.Close()

                    If Trim(Libreria.TNullo(TR.Fields("Note"))) <> "" Then
                        SP = Space(16)
                        SFile.WriteLine(SP & "<Note>")
                        SP = Space(18)
                        SFile.WriteLine(SP & "<![CDATA[" & Libreria.TNullo(TR.Fields("Note")) & "]]>")
                        SP = Space(16)
                        SFile.WriteLine(SP & "</Note>")
                    End If

                    ' Only unloads get In elements. The crosstab groups ORSoQTA by type, waste,
                    ' counterparty and form flag. Val([S]) makes S numeric for sorting and output.
                    If C = "1" Then  ' Solo quantita trattate
                        SQlVal = ""
                        SQlVal = SQlVal & "TRANSFORM SUM(Qta) AS SommaDiQta "
                        SQlVal = SQlVal & "SELECT TipoMov, RifRifiuto, TS, Val([S]) AS SS, FlagFormulario "
                        SQlVal = SQlVal & "FROM ORSoQTA "
                        SQlVal = SQlVal & "WHERE (TipoMov = " & C & " AND RifRifiuto = " & Libreria.TNullo(TR.Fields("RifRifiuto")) & " AND Mese = " & M & ") "
                        SQlVal = SQlVal & "GROUP BY TipoMov, RifRifiuto, TS, Val([S]), FlagFormulario "
                        SQlVal = SQlVal & "ORDER BY TipoMov, RifRifiuto, Val([S]), Mese "
                        SQlVal = SQlVal & "PIVOT Mese"

                        ' The crosstab is limited to month M, so every summed quantity is read
                        ' from the column Jet names after that month.
                        Rg = FunzioniDBStampe.EseguiQuery(SQlVal, RecordsetTypeEnum.dbOpenDynaset)
                        If Rg.RecordCount > 0 Then
                            Do
                                SP = Space(16)
                                ' When TS is "C", SS is padded back to six digits because Val
                                ' drops leading zeros, so "012345" becomes 12345 and is written as
                                ' "012345". Other values are written as numbers. Decimal commas
                                ' become dots.
                                SFile.WriteLine(SP & "<In q=" & AP & Replace(Libreria.TNullo(Rg.Fields(M)), ",", ".") & AP & " f=" & AP & Libreria.TNullo(Rg.Fields("FlagFormulario")) & AP & " ts=" & AP & Libreria.TNullo(Rg.Fields("TS")) & AP & " s=" & AP & IIf(Libreria.TNullo(Rg.Fields("TS")) <> "C", Libreria.TNullo(Rg.Fields("SS")), VB6.Format(Libreria.TNullo(Rg.Fields("SS")), "000000")) & AP & " />")
                                Rg.MoveNext()
                            Loop Until Rg.EOF
                        End If
                        Rg.Close()
                    End If
                    SP = Space(12)
                    SFile.WriteLine(SP & "</RifiutoRicevuto>")

                ' Loads become a RifiutoProdotto element. Its QuantitaTrattataInternamente is the
                ' final stock of this waste for the chosen unit, read from WRK_QUANTITA, written
                ' in default number format with any comma turned into a dot.
                Case "2" ' Stoccaggi di carico
                    SP = Space(12)
                    Q = Me.GetGiacenzaRifiuto(CodUnitàLocale, Libreria.TNullo(TR.Fields("RifRifiuto")))
                    SFile.WriteLine(SP & "<RifiutoProdotto CER=" & AP & Libreria.TNullo(TR.Fields("CodiceCER")) & AP & " QuantitaTrattataInternamente=" & AP & Replace(Q.ToString(), ",", ".") & AP & ">")
                    SP = Space(16)
                    SFile.WriteLine(SP & "<Descrizione>")
                    SP = Space(18)
                    SFile.WriteLine(SP & "<![CDATA[" & Libreria.TNullo(TR.Fields("DescrCER")) & "]]>")
                    SP = Space(16)
                    SFile.WriteLine(SP & "</Descrizione>")
                    U = Trim(Libreria.TNullo(TR.Fields("Operazione")))
                    While U <> ""
                        SP = Space(16)
                        SFile.WriteLine(SP & "<Operazione>" & Trim(Mid(U, 1, 4)) & "</Operazione>")
                        U = Mid(U, 5)
                    End While
                    If Trim(Libreria.TNullo(TR.Fields("Note"))) <> "" Then
                        SP = Space(16)
                        SFile.WriteLine(SP & "<Note>")
                        SP = Space(18)
                        SFile.WriteLine(SP & "<![CDATA[" & Libreria.TNullo(TR.Fields("Note")) & "]]>")
                        SP = Space(16)
                        SFile.WriteLine(SP & "</Note>")
                    End If

                    ' Same crosstab as for unloads, without FlagFormulario, giving one Out element
                    ' per counterparty.
                    SQlVal = ""
                    SQlVal = SQlVal & "TRANSFORM SUM(Qta) AS SommaDiQta "
                    SQlVal = SQlVal & "SELECT TipoMov, RifRifiuto, TS, Val([S]) AS SS "
                    SQlVal = SQlVal & "FROM ORSoQTA "
                    SQlVal = SQlVal & "WHERE (TipoMov = " & Libreria.TNullo(TR.Fields("TipoMov")) & " AND RifRifiuto = " & Libreria.TNullo(TR.Fields("RifRifiuto")) & " AND Mese = " & M & ") "
                    SQlVal = SQlVal & "GROUP BY TipoMov, RifRifiuto, TS, Val([S]) "
                    SQlVal = SQlVal & "ORDER BY TipoMov, RifRifiuto, Val([S]), Mese "
                    SQlVal = SQlVal & "PIVOT Mese"

                    Rg = FunzioniDBStampe.EseguiQuery(SQlVal, RecordsetTypeEnum.dbOpenDynaset)
                    If Rg.RecordCount > 0 Then
                        Do
                            SP = Space(16)
                            SFile.WriteLine(SP & "<Out q=" & AP & Replace(Libreria.TNullo(Rg.Fields(M)), ",", ".") & AP & " ts=" & AP & Libreria.TNullo(Rg.Fields("TS")) & AP & " s=" & AP & IIf(Libreria.TNullo(Rg.Fields("TS")) <> "C", Libreria.TNullo(Rg.Fields("SS")), VB6.Format(Libreria.TNullo(Rg.Fields("SS")), "000000")) & AP & " />")
                            Rg.MoveNext()
                        Loop Until Rg.EOF
                    End If
                    Rg.Close()
                    SP = Space(12)
                    SFile.WriteLine(SP & "</RifiutoProdotto>")
            End Select
            TR.MoveNext()
        End While
        ' Closes the last month and the year. Reaching this point means TR had at least one row,
        ' so a Mese element is open.
        SP = Space(8)
        SFile.WriteLine(SP & "</Mese>")
        SP = Space(4)
        SFile.WriteLine(SP & "</Anno>")

        ' One NuovoImpianto element per ORSoNI row. A missing street number is written as "snc".
        While Not TN.EOF
            SP = Space(4)
            SFile.WriteLine(SP & "<NuovoImpianto id=" & AP & Libreria.TNullo(TN.Fields("Inew")) & AP & _
                            " RagioneSociale=" & AP & Libreria.TNullo(TN.Fields("RagioneSociale")) & AP & _
                            " CodfisPIVA=" & AP & Libreria.TNullo(TN.Fields("CodFiscPIva")) & AP & ">")
            SP = Space(8)
            SFile.WriteLine(SP & "<IndirizzoUL Nome=" & AP & Libreria.TNullo(TN.Fields("IndirizzoUL")) & AP & _
                            " Civico=" & AP & IIf(Libreria.TNullo(TN.Fields("CivicoUL")) = "", "snc", Libreria.TNullo(TN.Fields("CivicoUL"))) & AP & _
                            " Comune=" & AP & Libreria.TNullo(TN.Fields("ComuneUL")) & AP & _
                            " Provincia=" & AP & Libreria.TNullo(TN.Fields("ProvinciaUL")) & AP & "/>")
            SP = Space(4)
            SFile.WriteLine(SP & "</NuovoImpianto>")
            TN.MoveNext()
        End While

        SP = ""
        SFile.WriteLine(SP & "</ImpiantoMesi>")

        ' Flush and close make sure the whole document is on disk before True is returned.
        SFile.Flush()
        SFile.Close()
        SFile.Dispose()

        Return True

' On any error, the message shows Err.Number and Err.Description, the writer is closed and False
' is returned. The partly written file stays on disk.
Errori:
        MsgBox("Errore " & Err.Number & vbCrLf & Err.Description)
        If SFile IsNot Nothing Then SFile.Close()
        Return False

    End Function

    ''' <summary>
    ''' Replaces the lowercase grave-accented vowels with the plain vowel followed by an apostrophe,
    ''' and replaces &amp; with "e". For example, "Città &amp; C." becomes "Citta' e C.". Other
    ''' characters, including uppercase accented letters, pass through unchanged. The argument
    ''' itself is not modified.
    ''' </summary>
    Public Function PulisciStringaXML(ByRef T As String) As String
        Dim U As String
        Dim S As String

        U = T
        S = ""

        U = Replace(U, "à", "a'")
        U = Replace(U, "è", "e'")
        U = Replace(U, "ì", "i'")
        U = Replace(U, "ò", "o'")
        U = Replace(U, "ù", "u'")
        U = Replace(U, "&", "e")

        S = U

        Return S
    End Function

    ''' <summary>
    ''' Sums MAGAZZINO_D.Qta for waste R in month M of the competence year ANNO_COMP, counting only
    ''' warehouse movements that are not internal and have no parent movement. The year comes from
    ''' the parameter, not from the export period. It returns 0 when there is no row or the sum is
    ''' null.
    ''' </summary>
    Function QuantitaTrattata(ByRef M As Integer, ByRef R As Integer) As Decimal

        Dim Ris As DAO.Recordset
        Dim SQL As String
        Dim Qta As Decimal
        Dim Anno As Integer


        Anno = FunzioniParametri.LeggiParametro("ANNO_COMP")

        SQL = ""
        SQL = SQL & "SELECT SUM(MAGAZZINO_D.Qta) AS QTA_TRATT "
        SQL = SQL & "FROM MAGAZZINO_T INNER JOIN MAGAZZINO_D "
        SQL = SQL & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) "
        SQL = SQL & "AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino)"
        SQL = SQL & "Where Month(MAGAZZINO_T.Data_Movimento) = " & M & " "
        SQL = SQL & "AND Year(MAGAZZINO_T.Data_Movimento) = " & Anno & " "
        SQL = SQL & "AND MAGAZZINO_T.Id_Rifiuto = " & R & " "
        SQL = SQL & "AND MAGAZZINO_T.IsMovimentoInterno=0 "
        SQL = SQL & "AND MAGAZZINO_T.ID_MovimentoPadre is null"

        Ris = FunzioniDatabase.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)
        Qta = 0
        If Not Ris.EOF Then
            If Not IsDBNull(Ris.Fields("QTA_TRATT").Value) Then
                Qta = Ris.Fields("QTA_TRATT").Value
            End If
        End If
        Ris.Close()

        Return Qta

    End Function

    ''' <summary>
    ''' Returns QTA_FINALE from the first WRK_QUANTITA row for this unit and waste, or 0 when there
    ''' is none. The values are formatted straight into the SQL because both are integers.
    ''' </summary>
    Private Function GetGiacenzaRifiuto(ByVal unitaLocale As Integer, ByVal rifiuto As Integer) As Decimal
        Dim query As String = String.Empty
        Dim giacenza As Decimal = 0

        query = String.Format("SELECT QTA_FINALE FROM WRK_QUANTITA WHERE UNITA_LOCALE = {0} AND RIFIUTO = {1}", unitaLocale, rifiuto)
        Dim rs As DAO.Recordset = FunzioniDatabase.EseguiQuery(query, RecordsetTypeEnum.dbOpenSnapshot)
        If Not rs.EOF Then
            giacenza = rs.Fields("QTA_FINALE").Value
        End If
        rs.Close()

        Return giacenza
    End Function

    ''' <summary>
    ''' Builds a Jet 4.0 OleDb connection to the given file without opening it, so the caller must
    ''' open and close it. The path is quoted in the connection string, so spaces in it are
    ''' accepted.
    ''' </summary>
    Private Function GetArpaDbConnection(ByVal dbArpa As String) As OleDbConnection

        Dim connStr As String = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=""{0}"";", dbArpa)
        Dim conn As New OleDbConnection(connStr)

        Return conn

    End Function


    ''' <summary>
    ''' Returns the ARPA municipality id recorded under province "000" for the given nation name.
    ''' The result is "000" when no row is found, the value is empty or any exception occurs. A
    ''' missing or broken connection is replaced by a new one built from g_DbARPA.
    ''' </summary>
    Private Function GetCodNazioneOrso(ByVal conn As OleDbConnection, ByVal nomeNazione As String) As String
        Dim result As String = "000"
        Dim cmd As New OleDbCommand
        ' The ? placeholder is bound by position, because OleDb ignores the name given to the
        ' parameter.
        Dim query As String = "SELECT id FROM comune WHERE provincia = '000' AND nome = ?"
        Try
            If conn Is Nothing OrElse conn.State = ConnectionState.Broken Then
                conn.Dispose()
                conn = GetArpaDbConnection(g_DbARPA)
            End If
            cmd = New OleDbCommand(query, conn)
            cmd.Parameters.AddWithValue("@nome", nomeNazione)
            ' ExecuteScalar returns Nothing when no row matches, and the empty check below turns
            ' that into "000".
            result = cmd.ExecuteScalar()

            If String.IsNullOrEmpty(result) Then
                result = "000"
            End If
        Catch ex As Exception
            result = "000"
        Finally
            cmd.Dispose()
        End Try
        GetCodNazioneOrso = result
    End Function


    ''' <summary>
    ''' Translates a nation description into its international name using the NAZIONI table of the
    ''' main database. It returns an empty string when no row is found or the query fails. Single
    ''' quotes are doubled inside the literal.
    ''' </summary>
    Private Function GetNationInternationalName(ByVal nomeNazione As String) As String
        Dim codIntNazione As String = ""
        Dim sql As String = "SELECT NazDescInt FROM NAZIONI WHERE NazDesc = '" & Replace(nomeNazione, "'", "''") & "'"

        Try
            codIntNazione = FunzioniDatabase.ExecuteScalar(sql)
            If String.IsNullOrEmpty(codIntNazione) Then
                codIntNazione = ""
            End If

        Catch ex As Exception
            codIntNazione = ""
        End Try

        GetNationInternationalName = codIntNazione
    End Function

End Class
