' Runs a weekly agenda: activities from Monday to Saturday appear in a grid of 12 hourly rows
' (8:00 to 19:00) by 6 day columns, and the form loads, saves, deletes or repeats them in the
' AGENDA table. On load, ScambioDati supplies the activity and date to open, and Agenda lays out
' the grid and fills it from the calendar's date. Each cell holds fixed-width text that includes
' the activity id; gridAgenda2_Click reads that id and either prepares a new activity for the
' empty slot or loads the stored one through CaricaAttività. Confirm validates, saves inside a
' transaction, can generate periodic copies through GeneraData, then clears the fields and reloads
' the week.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class Calendario
    Inherits System.Windows.Forms.Form
    Dim Modificato As Boolean

    ''' <summary>
    ''' Besides marking a new activity, -1 makes CaricaGrid put the current cell on the calendar
    ''' date's column at the 9:00 row.
    ''' </summary>
    Private SavNumeroAgenda As Short 'Identificatore della scadenza da caricare in memoria (norammente è -1 quando si vuole inserire una nuova scadenza)
    Private SavDataAgenda As Date 'Data da impostare al caricamento del programma
    ''' <summary>
    ''' Set by the unit search or by CaricaAttività and written to ID_Unita_Locale on save and on
    ''' generation; PulisciAttività does not reset it, so it keeps the last unit until another is
    ''' chosen or loaded.
    ''' </summary>
    Private CodUnitàLocale As Short

    Private RetCode As Integer
    ''' <summary>
    ''' Holds the clicked column's header text, whose last two characters are the day number.
    ''' </summary>
    Public Giorno As Object
    Public Ora As Object

    ''' <summary>
    ''' Opens the unit search with the ceased-units filter on, then reads the chosen unit reference
    ''' back from ScambioDati; an empty value leaves the current unit unchanged.
    ''' </summary>
    Private Sub cmdCercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCercaUnitàLocale.Click
        Dim U As New UnitàLocale

        ' The filter is on only while the dialog is open and is switched off right after it
        ' closes.
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False

        RicercaUnitàLocali.ShowDialog()

        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False

        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            U.Riferimento = CShort(VariabiliCostanti.Sistema.ScambioDati)
            ' The display text and CodUnitàLocale change only when the reference matches an
            ' existing unit.
            If U.Esiste Then
                Text1(2).Text = U.NomeInsediamento & " - " & U.Indirizzo & " - " & U.Comune
                CodUnitàLocale = U.Riferimento
            End If
        End If

        U = Nothing
    End Sub
    ''' <summary>
    ''' Validates, saves, and repeats the activity when a repeat option is checked, then clears the
    ''' fields and redraws the week.
    ''' </summary>
    Private Sub cmdConferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConferma.Click
        If DatiObbligatori() = False Then Exit Sub

        ' An empty id label becomes -1, which matches no row, so SalvaAttività inserts; a label of
        ' 42 updates record 42.
        SalvaAttività(CInt(IIf(Trim(lblIdAgenda.Text) = "", -1, CInt("0" & lblIdAgenda.Text))))

        If optPro(0).Checked = True Or optPro(1).Checked = True Then
            ' For a new activity the label is filled only after a successful save, so a failed
            ' insert leaves 0 here and no copies are generated.
            If Val(lblIdAgenda.Text) > 0 Then
                GeneraAttività(CInt(lblIdAgenda.Text))
            End If
        End If

        PulisciAttività()
        PulisciGrid()
        ' NoClick stops the reload from refilling the fields that were just cleared.
        CaricaGrid(DataAgenda, "NoClick")

        gridAgenda2.Focus()
    End Sub
    ''' <summary>
    ''' Checks the fields in a fixed order and warns about the first missing one; cost and revenue
    ''' are optional.
    ''' </summary>
    Function DatiObbligatori() As Boolean
        Dim Corretto As Boolean = False

        If Trim(Text1(0).Text) = "" Then
            MsgBox("Selezionare il giorno della attività da salvare.", MsgBoxStyle.Exclamation)
        ElseIf Trim(Text1(1).Text) = "" Then
            MsgBox("Selezionare l'ora della attività da salvare.", MsgBoxStyle.Exclamation)
        ElseIf Trim(Text1(2).Text) = "" Then
            MsgBox("L'azienda cliente è obbligatoria.", MsgBoxStyle.Exclamation)
        ElseIf Trim(Text1(3).Text) = "" Then
            MsgBox("La descrizione dell'attività è obbligatoria.", MsgBoxStyle.Exclamation)
        ElseIf Periodo.SelectedIndex = -1 Then
            MsgBox("Il periodo è obbligatorio.", MsgBoxStyle.Exclamation)
        ElseIf optAtt(0).Checked = False And optAtt(1).Checked = False And optAtt(2).Checked = False Then
            MsgBox("Lo stato dell'attività è obbligatorio.", MsgBoxStyle.Exclamation)
        Else
            Corretto = True
        End If

        DatiObbligatori = Corretto
    End Function
    Private Sub cmdElimina_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdElimina.Click
        ' DefaultButton2 makes No the default, and any answer other than Yes cancels.
        If MsgBox("Confermi la cancellazione dell'attività selezionata.", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Elimina Attività") <> MsgBoxResult.Yes Then Exit Sub

        ' The "0" prefix turns an empty label into 0, but lblIdAgenda_TextChanged keeps Delete
        ' disabled while the label is empty.
        EliminaAttività(CInt("0" & lblIdAgenda.Text))

        PulisciAttività()
        PulisciGrid()
        CaricaGrid(DataAgenda, "NoClick")

        gridAgenda2.Focus()
    End Sub
    ''' <summary>
    ''' The static variables keep the day and hour from the first click, so the second click
    ''' (Annulla) puts them back after the user has picked another slot.
    ''' </summary>
    Private Sub cmdModifica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdModifica.Click
        Static DataIniziale As String
        Static OraIniziale As String

        If cmdModifica.Text = "<- Modifica" Then
            MsgBox("Per cambiare giorno e ora è sufficiente scorrere il calendario in alto mentre il puntatore del mouse è a forma di mano, " & vbCrLf & "poi selezionare giorno e ora nell'agenda in basso con un doppio click del mouse, " & vbCrLf & " ed infine salvare l'attività.", MsgBoxStyle.Information)
            cmdModifica.Text = "<- Annulla"
            DataIniziale = Text1(0).Text
            OraIniziale = Text1(1).Text
        Else
            cmdModifica.Text = "<- Modifica"
            Text1(0).Text = DataIniziale
            Text1(1).Text = OraIniziale
        End If
    End Sub
    Private Sub cmdUscita_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUscita.Click
        Close()
    End Sub
    Private Sub Calendario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        CaricaComboPeriodo()

        ' An empty ScambioDati means a new activity for today; otherwise its first 10 characters
        ' are the activity id and the rest is the date to show.
        If VariabiliCostanti.Sistema.ScambioDati = "" Then
            'Caso di nuova attività
            SavNumeroAgenda = -1
            SavDataAgenda = Now
        Else
            SavNumeroAgenda = CShort(Strings.Left(VariabiliCostanti.Sistema.ScambioDati, 10))
            SavDataAgenda = CDate(Mid(VariabiliCostanti.Sistema.ScambioDati, 11))
        End If

        ' Agenda must run after both saved values are set, because it positions the calendar and
        ' grid from them.
        Agenda()
        Modificato = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' The rows must exist before they are cleared and filled, and the calendar value must be set
    ''' first because DataAgenda reads it.
    ''' </summary>
    Sub Agenda()
        ConfiguraGrid()

        MonthView1.Value = SavDataAgenda

        PulisciGrid()
        CaricaGrid(DataAgenda, "SiClick")
    End Sub
    ''' <summary>
    ''' Returns the calendar's selected date as DD/MM/YYYY text; with no declared type the result is
    ''' an Object.
    ''' </summary>
    Function DataAgenda()
        DataAgenda = VB6.Format(MonthView1.Value, "DD/MM/YYYY")
    End Function
    ''' <summary>
    ''' Finds the Monday–Saturday week around Data, sets the column headers, places each activity in
    ''' the cell given by its hour and weekday, colours it by state, picks the current cell and can
    ''' simulate a click on it.
    ''' </summary>
    Sub CaricaGrid(ByRef Data As String, ByVal Click_Event As String)
        On Error GoTo Errori
        Dim Colonna As Integer
        Dim Riga As Integer
        Dim LunedìSettimana As String
        Dim SabatoSettimana As String
        Dim SDes As String
        Dim SQL As String
        Dim Rec As DAO.Recordset

        ' Text that is not a date leaves the grid as it is.
        If IsDate(Data) = False Then Exit Sub

        LunedìSettimana = CercaDataLunedi(Data)
        SabatoSettimana = CercaUltimoGiorno(LunedìSettimana)

        lblMeseAnno.Text = VB6.Format(Data, "mmmm YYYY")

        For Colonna = 0 To 5
            SDes = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, Colonna, CDate(LunedìSettimana)), "dddd d")
            ' The space becomes a line break and the first letter is raised to upper case, so the
            ' header ends with the day number that gridAgenda2_Click reads back.
            SDes = Replace(SDes, " ", vbCrLf & " ")
            SDes = UCase(Strings.Left(SDes, 1)) & Mid(SDes, 2)
            gridAgenda2.Columns(Colonna).HeaderCell.Value = SDes
            gridAgenda2.Columns(Colonna).HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Next

        'Seleziono tutte le attività comprese fra il lunedì e il sabato della settimana
        SQL = ""
        SQL = SQL & "SELECT AGENDA.*, UNITA_LOCALI.NOME_INSEDIAMENTO "
        SQL = SQL & "FROM Agenda INNER JOIN UNITA_LOCALI ON AGENDA.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO "
        ' Data is compared as YYYY/MM/DD text, whose string order equals date order; Sundays are
        ' never selected.
        SQL = SQL & "WHERE Data >= '" & VB6.Format(LunedìSettimana, "YYYY/MM/DD") & "' AND Data <= '" & VB6.Format(SabatoSettimana, "YYYY/MM/DD") & "' "
        Rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        Do While Rec.EOF = False
            'Recupero le coordinate dall'orario e dalla data
            Riga = RecuperaRigaDaOrario(ONullo(Rec.Fields("Ora")))
            Colonna = RecuperaColonnaDaData(DTNullo(Rec.Fields("Data")))

            'Monto tutte le descrizioni
            SDes = Strings.Left(LCase(TNullo(Rec.Fields("NOME_INSEDIAMENTO"))) & Space(50), 50) & Strings.Left(TNullo(Rec.Fields("Id_Agenda")) & Space(10), 10) & Strings.Left(TNullo(Rec.Fields("ID_Unita_Locale")) & Space(10), 10)
            gridAgenda2(Colonna, Riga).Value = SDes 'Metto la desrizione

            ' When a specific activity was requested, its cell becomes current so that SiClick
            ' loads it.
            If SavNumeroAgenda <> -1 Then
                If CDbl(TNullo(Rec.Fields("Id_Agenda"))) = SavNumeroAgenda Then
                    gridAgenda2.CurrentCell = gridAgenda2(Colonna, Riga)  'setto la selezione di colore
                End If
            End If

            Dim ForeColore As System.Drawing.Color = System.Drawing.Color.Black

            If TNullo(Rec.Fields("Stato")) = "A" Then 'Annullata
                ForeColore = System.Drawing.Color.Red
            End If
            If TNullo(Rec.Fields("Stato")) = "F" Then 'Fatta
                ForeColore = System.Drawing.Color.MediumSeaGreen
            End If

            gridAgenda2(Colonna, Riga).Style.ForeColor = ForeColore

            Rec.MoveNext()
        Loop

        Rec.Close()

        ' For a new activity the current cell is the calendar day's column at 9:00; a Sunday gives
        ' weekday 7, so column 6, which is clamped to Saturday's column 5.
        If SavNumeroAgenda = -1 Then
            Colonna = Weekday(CDate(DataAgenda), FirstDayOfWeek.Monday) - 1
            If Colonna = 6 Then Colonna = 5
            Riga = 1
            gridAgenda2.CurrentCell = gridAgenda2(Colonna, Riga)
        End If

        ' SiClick fills the fields by calling the click routine for the current cell.
        If Click_Event = "SiClick" Then
            gridAgenda2_Click(gridAgenda2.CurrentCell.RowIndex, gridAgenda2.CurrentCell.ColumnIndex)
        End If
        Exit Sub

Errori:
        MsgBox(Err.Number & " " & Err.Description)
    End Sub
    ''' <summary>
    ''' Maps 08.00 through 19.00 to rows 0 through 11 in order, matching the row headers, so 14.00
    ''' gives row 6; any other value gives -1.
    ''' </summary>
    Function RecuperaRigaDaOrario(ByRef Orario As String) As Integer
        Dim Ora As String

        Ora = VB6.Format(Orario, "HH.MM")

        If Ora = "08.00" Then
            RecuperaRigaDaOrario = 0
        ElseIf Ora = "09.00" Then
            RecuperaRigaDaOrario = 1
        ElseIf Ora = "10.00" Then
            RecuperaRigaDaOrario = 2
        ElseIf Ora = "11.00" Then
            RecuperaRigaDaOrario = 3
        ElseIf Ora = "12.00" Then
            RecuperaRigaDaOrario = 4
        ElseIf Ora = "13.00" Then
            RecuperaRigaDaOrario = 5
        ElseIf Ora = "14.00" Then
            RecuperaRigaDaOrario = 6
        ElseIf Ora = "15.00" Then
            RecuperaRigaDaOrario = 7
        ElseIf Ora = "16.00" Then
            RecuperaRigaDaOrario = 8
        ElseIf Ora = "17.00" Then
            RecuperaRigaDaOrario = 9
        ElseIf Ora = "18.00" Then
            RecuperaRigaDaOrario = 10
        ElseIf Ora = "19.00" Then
            RecuperaRigaDaOrario = 11
        Else
            RecuperaRigaDaOrario = -1
        End If
    End Function
    Function RecuperaColonnaDaData(ByRef Data As String) As Integer
        ' Monday gives 0 and Saturday 5; a Sunday would give 6, which has no column.
        RecuperaColonnaDaData = Weekday(CDate(Data), FirstDayOfWeek.Monday) - 1
    End Function
    ''' <summary>
    ''' Steps back one day at a time, at most six times, and returns the Monday as text.
    ''' </summary>
    Function CercaDataLunedi(ByRef D As String) As String
        Dim Fine As Boolean
        'Vado  a ritroso finchè non trovo il lunedi
        Fine = False
        CercaDataLunedi = D
        Do While Fine = False
            If Weekday(CDate(CercaDataLunedi), FirstDayOfWeek.Monday) = 1 Then
                Fine = True
            Else
                CercaDataLunedi = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, CDate(CercaDataLunedi))
            End If
        Loop
    End Function
    ''' <summary>
    ''' Steps forward to Saturday; starting from Monday this takes five steps.
    ''' </summary>
    Function CercaUltimoGiorno(ByRef D As String) As String
        Dim Fine As Boolean
        'Vado  avanti finchè non trovo il sabato
        Fine = False
        CercaUltimoGiorno = D
        Do While Fine = False
            If Weekday(CDate(CercaUltimoGiorno), FirstDayOfWeek.Monday) = 6 Then
                Fine = True
            Else
                CercaUltimoGiorno = DateAdd(Microsoft.VisualBasic.DateInterval.Day, 1, CDate(CercaUltimoGiorno))
            End If
        Loop
    End Function
    ''' <summary>
    ''' Empties the 12 by 6 cells that ConfiguraGrid sets up; cell colours are not reset here.
    ''' </summary>
    Sub PulisciGrid()
        Dim Col As Integer
        Dim Riga As Integer

        For Riga = 0 To 11
            For Col = 0 To 5
                gridAgenda2(Col, Riga).Value = ""
            Next
        Next

        gridAgenda2.Refresh()
    End Sub
    ''' <summary>
    ''' These header texts are copied into Ora and then into the hour field for a new activity.
    ''' </summary>
    Sub ConfiguraGrid()
        gridAgenda2.RowCount = 12

        gridAgenda2.Rows(0).HeaderCell.Value = " 8:00"
        gridAgenda2.Rows(1).HeaderCell.Value = " 9:00"
        gridAgenda2.Rows(2).HeaderCell.Value = "10:00"
        gridAgenda2.Rows(3).HeaderCell.Value = "11:00"
        gridAgenda2.Rows(4).HeaderCell.Value = "12:00"
        gridAgenda2.Rows(5).HeaderCell.Value = "13:00"
        gridAgenda2.Rows(6).HeaderCell.Value = "14:00"
        gridAgenda2.Rows(7).HeaderCell.Value = "15:00"
        gridAgenda2.Rows(8).HeaderCell.Value = "16:00"
        gridAgenda2.Rows(9).HeaderCell.Value = "17:00"
        gridAgenda2.Rows(10).HeaderCell.Value = "18:00"
        gridAgenda2.Rows(11).HeaderCell.Value = "19:00"
    End Sub
    ''' <summary>
    ''' Called by CellMouseDown and by CaricaGrid; header clicks bring -1 indexes and are ignored.
    ''' </summary>
    Sub gridAgenda2_Click(ByVal Riga As Integer, ByVal Col As Integer)
        Dim IdAge As Integer, UnitàLocale As Integer
        Dim Cliente As String
        Dim Mese As String
        Dim Anno As String

        If Col < 0 Then Exit Sub
        If Riga < 0 Then Exit Sub

        Dim cellValue As Object
        cellValue = gridAgenda2(Col, Riga).Value

        Cliente = Trim(Mid(cellValue, 1, 50))
        ' An empty cell yields 0 here, which the code below treats as a free slot.
        IdAge = CInt(Val(Mid(cellValue, 51, 10)))
        UnitàLocale = CInt(Val(Mid(cellValue, 61, 10)))

        ' From here on, errors are skipped and the next statement runs.
        On Error Resume Next

        Giorno = gridAgenda2.Columns(Col).HeaderCell.Value
        Ora = gridAgenda2.Rows(Riga).HeaderCell.Value

        PulisciAttività()

        'Caso in cui il giorno indicato non appartiene alla prima settimana
        Anno = VB6.Format(MonthView1.Value, "YYYY")
        ' If the first column's day number is lower than the last column's, the week lies in one
        ' month. Otherwise it spans two: if the calendar is on the 30th and the week runs from the
        ' 28th to the 3rd, clicking day 3 (below 6, with the calendar above 6) picks the next
        ' month.
        If Val(Strings.Right(gridAgenda2.Columns(0).HeaderCell.Value, 2)) < Val(Strings.Right(gridAgenda2.Columns(5).HeaderCell.Value, 2)) Then
            Mese = Strings.Right("00" & Trim(Str(MonthView1.Value.Month)), 2)
        Else
            If Val(Strings.Right(Giorno, 2)) < 6 And MonthView1.Value.Day < 6 Or Val(Strings.Right(Giorno, 2)) > 6 And MonthView1.Value.Day > 6 Then
                Mese = Strings.Right("00" & Trim(Str(MonthView1.Value.Month)), 2)
            ElseIf Val(Strings.Right(Giorno, 2)) < 6 Then
                Mese = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, MonthView1.Value), "MM")
                Anno = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, MonthView1.Value), "YYYY")
            Else
                Mese = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, MonthView1.Value), "MM")
                Anno = VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, MonthView1.Value), "YYYY")
            End If
        End If

        ' A free slot gets a date built from the header's day number (3 becomes 03), the chosen
        ' month and year, and the row hour; an occupied slot loads its record.
        If IdAge = 0 Then
            ' The year follows the month chosen above.
            Text1(0).Text = Strings.Right("00" & Trim(Str(Val(Strings.Right(Giorno, 2)))), 2) & "/" & Mese & "/" & Anno
            Text1(1).Text = Ora
            lblIdAgenda.Text = ""
        Else
            CaricaAttività(IdAge)
            ' Setting the label enables Delete through lblIdAgenda_TextChanged.
            lblIdAgenda.Text = CStr(IdAge)
        End If
    End Sub
    Private Sub gridAgenda2_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles gridAgenda2.CellMouseDown
        gridAgenda2_Click(e.RowIndex, e.ColumnIndex)
    End Sub
    Private Sub MonthView1_DateClick(ByVal eventSender As System.Object, ByVal eventArgs As AxMSComCtl2.DMonthViewEvents_DateClickEvent) Handles MonthView1.DateClick
        PulisciGrid()
        ' Picking a day redraws the week that contains it and loads the current cell.
        CaricaGrid(DataAgenda, "SiClick")
    End Sub
    ''' <summary>
    ''' Reads one activity joined to its unit; because of the inner join, an activity whose unit is
    ''' missing returns no row and the fields stay empty.
    ''' </summary>
    Sub CaricaAttività(ByRef IdAge As Integer)
        Dim UnitàLocale As New UnitàLocale
        Dim SQL As String
        Dim rec As DAO.Recordset

        SQL = ""
        SQL = SQL & "SELECT AGENDA.*, UNITA_LOCALI.NOME_INSEDIAMENTO "
        SQL = SQL & "FROM Agenda INNER JOIN UNITA_LOCALI ON AGENDA.ID_Unita_Locale = UNITA_LOCALI.RIFERIMENTO "
        SQL = SQL & "WHERE ID_AGENDA = " & CStr(IdAge)
        rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If rec.EOF = False Then
            Text1(0).Text = VB6.Format(TNullo(rec.Fields("Data")), "DD/MM/YYYY")
            Text1(1).Text = VB6.Format(TNullo(rec.Fields("Ora")), "HH:MM")
            CodUnitàLocale = INullo(rec.Fields("ID_Unita_Locale"), -1)
            UnitàLocale.Riferimento = CodUnitàLocale
            If UnitàLocale.Esiste Then
                Text1(2).Text = UnitàLocale.NomeInsediamento & " - " & UnitàLocale.Indirizzo & " - " & UnitàLocale.Comune
            End If
            Text1(3).Text = TNullo(rec.Fields("Attività"))

            ' Stored periodicity 1–9 becomes combo index 0–8, the reverse of SelectedIndex + 1 in
            ' SalvaAttività.
            Periodo.SelectedIndex = INullo(rec.Fields("Periodicità"), -1) - 1
            Text1(4).Text = TNullo(rec.Fields("Costo"))
            Text1(5).Text = TNullo(rec.Fields("Ricavo"))

            ' C, F and A map to optAtt 0, 1 and 2, the same codes SalvaAttività writes and
            ' CaricaGrid colours.
            If TNullo(rec.Fields("Stato")) = "C" Then optAtt(0).Checked = True
            If TNullo(rec.Fields("Stato")) = "F" Then optAtt(1).Checked = True
            If TNullo(rec.Fields("Stato")) = "A" Then optAtt(2).Checked = True
        End If

        rec.Close()

        UnitàLocale = Nothing
    End Sub
    ''' <summary>
    ''' Clearing Text1(0) disables Confirm and clearing the id label disables Delete, through their
    ''' TextChanged handlers.
    ''' </summary>
    Sub PulisciAttività()
        Text1(0).Text = ""
        Text1(1).Text = ""
        Text1(2).Text = ""
        Text1(3).Text = ""

        Periodo.SelectedIndex = -1
        Text1(4).Text = ""
        Text1(5).Text = ""

        optAtt(0).Checked = False
        optAtt(1).Checked = False
        optAtt(2).Checked = False
        optPro(0).Checked = False
        optPro(1).Checked = False

        lblIdAgenda.Text = ""
    End Sub

    ''' <summary>
    ''' The position of each item fixes the code 1–9 stored in Periodicità and the case used in
    ''' GeneraData.
    ''' </summary>
    Sub CaricaComboPeriodo()
        Periodo.Items.Clear()
        Periodo.Items.Add("1. Giornaliera")
        Periodo.Items.Add("2. Settimanale")
        Periodo.Items.Add("3. Quindicinale")
        Periodo.Items.Add("4. Mensile")
        Periodo.Items.Add("5. Bimestrale  ")
        Periodo.Items.Add("6. Trimestrale  ")
        Periodo.Items.Add("7. Quadrimenstrale")
        Periodo.Items.Add("8. Semestrale")
        Periodo.Items.Add("9. Annuale")
    End Sub
    ''' <summary>
    ''' Inserts or updates one AGENDA row inside a transaction. cmdConferma passes an expression, so
    ''' the new id reaches it only through lblIdAgenda.
    ''' </summary>
    Sub SalvaAttività(ByRef IdAge As Integer)
        On Error GoTo Errori
        Dim SQL As String
        Dim RS As DAO.Recordset

        'Inizio della transazione
        Call VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        SQL = ""
        SQL = SQL & "SELECT AGENDA.*"
        SQL = SQL & "FROM AGENDA "
        SQL = SQL & "WHERE ID_AGENDA = " & CStr(IdAge)
        ' A dynaset makes the result updatable; an id of -1 finds no row and leads to AddNew.
        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

        If RS.EOF = True Then
            RS.AddNew()

            ' The new row's ID_AGENDA is read right after AddNew, before Update, to get the new
            ' key.
            IdAge = CInt(RS.Fields("ID_AGENDA").Value)
        Else
            RS.Edit()
        End If

        RS.Fields("ID_Unita_Locale").Value = CodUnitàLocale
        RS.Fields("Attività").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Text1(3).Text)
        RS.Fields("Periodicità").Value = Periodo.SelectedIndex + 1
        ' Data is stored as YYYY/MM/DD text, the form the text comparisons in CaricaGrid and
        ' GeneraAttività rely on.
        RS.Fields("Data").Value = VB6.Format(Text1(0).Text, "YYYY/MM/DD")
        RS.Fields("Ora").Value = VB6.Format(Text1(1).Text, "HH:MM")
        RS.Fields("Attivo").Value = "S"
        ' DatiObbligatori has already required one of the three states, so one branch always runs.
        If optAtt(0).Checked Then
            RS.Fields("Stato").Value = "C"
        ElseIf optAtt(1).Checked Then
            RS.Fields("Stato").Value = "F"
        ElseIf optAtt(2).Checked Then
            RS.Fields("Stato").Value = "A"
        End If
        ' Empty cost or revenue is stored as Null; otherwise the typed text is stored.
        RS.Fields("Costo").Value = IIf(Trim(Text1(4).Text) = "", System.DBNull.Value, Text1(4).Text)
        RS.Fields("Ricavo").Value = IIf(Trim(Text1(5).Text) = "", System.DBNull.Value, Text1(5).Text)
        RS.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        RS.Close()

        'Fine della transazione
        Call VariabiliCostanti.FunzioniDatabase.FineTransazione(False)

        MsgBox("Salvataggio completato.", MsgBoxStyle.Information)

        ' Reached only after the commit; on error the label keeps its previous value and
        ' GestioneErrore takes over instead of FineTransazione.
        lblIdAgenda.Text = CStr(IdAge)

        Exit Sub

Errori:
        MsgBox("Errore durante il salvataggio dell'attività." & vbCrLf & Err.Number & " " & Err.Description)
        Call VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
    End Sub
    ''' <summary>
    ''' Writes copies of the saved activity one period apart, linked through ID_PADRE, with state C.
    ''' One copy is written for the single-repeat option; otherwise copies continue until the next
    ''' date would be more than 335 days after the start. A clash with an activity that is not one
    ''' of this activity's own copies stops the whole run.
    ''' </summary>
    Sub GeneraAttività(ByRef IdAge As Integer)
        On Error GoTo Errori
        Dim DataLoop As Date
        Dim SQL As String
        Dim RS As DAO.Recordset
        Dim Limite As Date

        'Inizio della transazione
        Call VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        SQL = ""
        SQL = SQL & "SELECT * "
        SQL = SQL & "FROM AGENDA "
        SQL = SQL & "ORDER BY Data, Ora "
        ' The whole table is opened so FindFirst can search every date and hour.
        RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

        DataLoop = CDate(Text1(0).Text)

        Do
            ' The start date is the saved record itself, so the first copy falls one period later.
            DataLoop = CDate(GeneraData(DataLoop, Periodo.SelectedIndex + 1))

            'Cerco se esiste già una attività in quella data
            Call RS.MoveFirst()
            ' The field comparison below confirms that the current row really has this date and
            ' hour; a match whose ID_PADRE differs from IdAge (Null counts as -1) is a clash.
            Call RS.FindFirst("Data = '" & VB6.Format(DataLoop, "YYYY/MM/DD") & "' AND Ora = #" & VB6.Format(Text1(1).Text, "HH:MM") & "# ")
            If RS.EOF = False Then
                If VB6.Format(TNullo(RS.Fields("Data")), "YYYY/MM/DD") = VB6.Format(DataLoop, "YYYY/MM/DD") And VB6.Format(TNullo(RS.Fields("Ora")), "HH:MM") = VB6.Format(Text1(1).Text, "HH:MM") And INullo(RS.Fields("ID_PADRE"), -1) <> IdAge Then
                    GoTo Errori2
                End If
            End If

            Call RS.MoveFirst()
            ' A copy left by an earlier run for the same parent is edited in place; otherwise a
            ' new row is added.
            Call RS.FindFirst("Data = '" & VB6.Format(DataLoop, "YYYY/MM/DD") & "' AND Ora = #" & VB6.Format(Text1(1).Text, "HH:MM") & "# ")
            If VB6.Format(TNullo(RS.Fields("Data")), "YYYY/MM/DD") = VB6.Format(DataLoop, "YYYY/MM/DD") And VB6.Format(TNullo(RS.Fields("Ora")), "HH:MM") = VB6.Format(Text1(1).Text, "HH:MM") Then
                RS.Edit()
            Else
                RS.AddNew()
            End If

            RS.Fields("ID_PADRE").Value = IdAge
            RS.Fields("ID_Unita_Locale").Value = CodUnitàLocale
            RS.Fields("Attività").Value = Text1(3).Text
            RS.Fields("Periodicità").Value = Periodo.SelectedIndex + 1
            RS.Fields("Data").Value = VB6.Format(DataLoop, "YYYY/MM/DD")
            RS.Fields("Ora").Value = VB6.Format(Text1(1).Text, "HH:MM")
            RS.Fields("Attivo").Value = "S"
            ' Copies always start in state C, whatever state the parent has.
            RS.Fields("Stato").Value = "C"
            RS.Fields("Costo").Value = IIf(Trim(Text1(4).Text) = "", System.DBNull.Value, Text1(4).Text)
            RS.Fields("Ricavo").Value = IIf(Trim(Text1(5).Text) = "", System.DBNull.Value, Text1(5).Text)
            RS.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

            ' The first repeat option writes one copy; the second keeps looping.
            If optPro(0).Checked = True Then Exit Do

            Limite = CDate(GeneraData(DataLoop, Periodo.SelectedIndex + 1))

            ' A weekly series writes copies at 7, 14 … 329 days (47 copies), because the next
            ' date, 336 days, exceeds 335; a yearly series writes one copy.
            If DateDiff(Microsoft.VisualBasic.DateInterval.Day, CDate(Text1(0).Text), Limite) > 365 - 30 Then Exit Do
        Loop

        RS.Close()

        'Fine della transazione
        Call VariabiliCostanti.FunzioniDatabase.FineTransazione(False)

        Exit Sub

' Shows the clashing row's date and hour and calls GestioneErrore, so FineTransazione is not
' called for the copies written in this run.
Errori2:
        MsgBox("Esiste già una attività in data " & VB6.Format(TNullo(RS.Fields("Data")), "DD/MM/YYYY") & " alle ore " & VB6.Format(TNullo(RS.Fields("Ora")), "HH:MM") & vbCrLf & "Impossibile generare queste attività.", MsgBoxStyle.Critical)
        RS.Close()
        Call VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)

        Exit Sub

Errori:
        MsgBox("Errore durante il salvataggio dell'attività." & vbCrLf & Err.Number & " " & Err.Description)
        Call VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
    End Sub
    ''' <summary>
    ''' Deletes only the row with this id; rows whose ID_PADRE points to it are not touched by this
    ''' query.
    ''' </summary>
    Sub EliminaAttività(ByRef IdAge As Integer)
        On Error GoTo Errori
        Dim SQL As String

        'Inizio della transazione
        Call VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        SQL = ""
        SQL = SQL & "DELETE * "
        SQL = SQL & "FROM AGENDA "
        SQL = SQL & "WHERE ID_AGENDA = " & CStr(IdAge)
        ' A type of 0 is passed because the DELETE returns no rows to read.
        Call VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, 0)

        'Fine della transazione
        Call VariabiliCostanti.FunzioniDatabase.FineTransazione(False)

        Exit Sub

Errori:
        MsgBox("Errore durante la cancellazione dell'attività." & vbCrLf & Err.Number & " " & Err.Description)
        Call VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
    End Sub
    ''' <summary>
    ''' When focus leaves the calendar for one of the five buttons, that button's handler is called
    ''' here directly.
    ''' </summary>
    Private Sub MonthView1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MonthView1.Leave
        If Me.ActiveControl.Name = "cmdModifica" Then Call cmdModifica_Click(cmdModifica, New System.EventArgs())
        If Me.ActiveControl.Name = "cmdCercaUnitàLocale" Then Call cmdCercaUnitàLocale_Click(cmdCercaUnitàLocale, New System.EventArgs())
        If Me.ActiveControl.Name = "cmdConferma" Then Call cmdConferma_Click(cmdConferma, New System.EventArgs())
        If Me.ActiveControl.Name = "cmdElimina" Then Call cmdElimina_Click(cmdElimina, New System.EventArgs())
        If Me.ActiveControl.Name = "cmdUscita" Then Call cmdUscita_Click(cmdUscita, New System.EventArgs())
    End Sub
    Private Sub Text1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.TextChanged
        Dim Index As Short = Text1.GetIndex(eventSender)

        Select Case Index
            Case 0
                ' Confirm is enabled only while the day field has text.
                cmdConferma.Enabled = Not (Trim(Text1(Index).Text) = "")
        End Select
    End Sub
    Private Sub Text1_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Enter
        Dim Index As Short = Text1.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))
        'UPGRADE_WARNING: Non è possibile risolvere il valore predefinito della proprietà del controllo a causa di chiamate ai metodi del controllo.
        VariabiliCostanti.Sistema.g_CtrlGotFocusText(Text1(Index))
    End Sub
    Private Sub Text1_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Text1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = Text1.GetIndex(eventSender)

        Select Case Index
            Case 0
                KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
            Case 1, 4
                KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
            Case 2
                KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(Text1(Index).Text, KeyAscii, 0)
            Case 5, 6, 7, 8, 9, 10
                KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(Text1(Index).Text, KeyAscii, -1)
        End Select

        ' A zero returned by the helpers means the key is rejected, and Handled drops it.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Text1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Text1.Leave
        Dim Index As Short = Text1.GetIndex(CType(eventSender, System.Windows.Forms.TextBox))

        'UPGRADE_WARNING: Non è possibile risolvere il valore predefinito della proprietà del controllo a causa di chiamate ai metodi del controllo.
        VariabiliCostanti.Sistema.g_CtrlLostFocus(Text1(Index), Nothing, Nothing, Nothing, Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' DateSerial carries overflowing days and months forward, so the 31st plus one month in a
    ''' 30-day month becomes the 1st of the month after.
    ''' </summary>
    Function GeneraData(ByRef DataO As Date, ByRef Inc As Integer) As String
        'Inc =  Tipo di incremento (giorno, settimana, mese, quadrimestre, ...)
        Dim Dat As String
        GeneraData = ""
        Dat = DataO
        Select Case Inc
            Case 1 'Giornaliera
                GeneraData = DateSerial(Year(DataO), Month(DataO), DateAndTime.Day(DataO) + 1)
            Case 2 'Settimanale
                GeneraData = DateSerial(Year(DataO), Month(DataO), DateAndTime.Day(DataO) + 7)

            Case 3 'Quindicinale
                GeneraData = DateSerial(Year(DataO), Month(DataO), DateAndTime.Day(DataO) + 14)

            Case 4 'Mensile
                'Mese
                GeneraData = DateSerial(Year(DataO), Month(DataO) + 1, DateAndTime.Day(DataO))

            Case 5 'Bimestrale
                'Mese
                GeneraData = DateSerial(Year(DataO), Month(DataO) + 2, DateAndTime.Day(DataO))

            Case 6 'Trimestrale
                'Mese
                GeneraData = DateSerial(Year(DataO), Month(DataO) + 3, DateAndTime.Day(DataO))

            Case 7 'Quadrimestrale
                'Mese
                GeneraData = DateSerial(Year(DataO), Month(DataO) + 4, DateAndTime.Day(DataO))

            Case 8 'Semestrale
                'Mese
                GeneraData = DateSerial(Year(DataO), Month(DataO) + 6, DateAndTime.Day(DataO))

            Case 9 'Annuale
                GeneraData = DateSerial(Year(DataO) + 1, Month(DataO), DateAndTime.Day(DataO))

        End Select

        ' A result that falls on Sunday, which has no grid column, moves to Monday; Saturday
        ' stays.
        Select Case Weekday(CDate(GeneraData), FirstDayOfWeek.Monday)
            Case 7 'Domenica
                Dat = DateSerial(Year(CDate(GeneraData)), Month(CDate(GeneraData)), DateAndTime.Day(CDate(GeneraData)) + 1)
            Case Else
                Dat = GeneraData
        End Select
        GeneraData = Dat
    End Function

    Private Sub lblIdAgenda_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblIdAgenda.TextChanged
        ' Delete is enabled only while an activity id is shown.
        cmdElimina.Enabled = Not (Trim(lblIdAgenda.Text) = "")
    End Sub
End Class
