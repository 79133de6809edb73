' Implements a modal search dialog over one table of a DAO database located in the application
' folder. Ricerca stores the table, one or two field names, an initial text and a filter in form
' fields, then shows the form; Load opens a sorted dynaset from those fields, and each search
' rebuilds a Jet criteria string and lists every match through FindFirst/FindNext. Seleziona
' repositions the shared recordset on the chosen match, while Annulla moves it past the end. The
' caller then reads rsResult, which is the same recordset, and calls EndRicerca to close it and
' the form.
Option Strict Off
Option Explicit On

Friend Class frmRicerca
    Inherits System.Windows.Forms.Form
    Dim Sql As String
    Dim DBSource As DAO.Database
    Dim stDbName As String
    Dim stTableName As String
    Dim stFirstField As String
    Dim stSecondField As String
    Dim stFieldValue As String
    ''' <summary>
    ''' "Trasportatore" is handled specially by cmdRicerca_Click and adds a fixed AreaAttivita
    ''' condition.
    ''' </summary>
    Dim stFilter As String
    ''' <summary>
    ''' Set by Ricerca to rsCurrent after the dialog closes, so the caller sees whatever record
    ''' Seleziona or Annulla left current.
    ''' </summary>
    Public rsResult As DAO.Recordset
    Private rsCurrent As DAO.Recordset
    ''' <summary>
    ''' Shared between cmdRicerca_Click and cmdSeleziona_Click: Seleziona replays the same criteria
    ''' to reach the chosen row, so it must not change between the search and the selection.
    ''' </summary>
    Dim Criteria As String

    Private Sub chkRicercaImmediata_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRicercaImmediata.CheckStateChanged
        Dim i As Short

        ' Immediate mode forces the "starts with" search and locks the choice, then reruns the
        ' search; from then on txtStringa_TextChanged searches on every keystroke.
        If chkRicercaImmediata.CheckState = System.Windows.Forms.CheckState.Checked Then
            fraTipoRicerca.Enabled = False
            optTipoRicerca(0).Checked = True
            For i = 0 To 2
                optTipoRicerca(i).Enabled = False
            Next i
            cmdRicerca_Click(cmdRicerca, New System.EventArgs())
        Else
            fraTipoRicerca.Enabled = True
            For i = 0 To 2
                optTipoRicerca(i).Enabled = True
            Next i
        End If
        txtStringa.Focus()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnulla.Click
        On Error Resume Next
        ' MoveLast followed by MoveNext leaves the recordset at EOF, so the caller finds no
        ' current record after a cancel; Resume Next absorbs the errors these moves raise, for
        ' example on an empty recordset.
        rsCurrent.MoveLast()
        rsCurrent.MoveNext()
        Me.Hide()
    End Sub

    Public Sub EndRicerca()
        ' Closes the recordset handed out through rsResult, which is also rsCurrent, before
        ' closing the form.
        rsResult.Close()
        rsResult = Nothing
        Me.Close()
    End Sub

    Private Sub cmdRicerca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRicerca.Click
        On Error GoTo L0

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        lstSelezione.Items.Clear()

        ' With empty text no search runs, so the cleared list falls through to the "<Nessun record
        ' trovato>" branch below.
        If txtStringa.Text <> "" Then
            ' The text is cut at its first apostrophe so no quote ends up inside the quoted
            ' literal, e.g. "D'Amico" becomes "D".
            Dim Str As String = SubStr(txtStringa.Text, "'")
            If optTipoRicerca(0).Checked Then
                'inizio
                Criteria = "(" & stFirstField & " LIKE '" & Str & "*'"
                If stSecondField <> "" Then
                    Criteria = Criteria & " or " & stSecondField & " LIKE '" & Str & "*'"
                End If
            End If
            If optTipoRicerca(1).Checked Then
                'parte
                Criteria = "(" & stFirstField & " LIKE '*" & Str & "*'"
                If stSecondField <> "" Then
                    Criteria = Criteria & " or " & stSecondField & " LIKE '*" & Str & "*'"
                End If
            End If
            If optTipoRicerca(2).Checked Then
                Criteria = "(" & stFirstField & " = '" & Str & "'"
                If stSecondField <> "" Then
                    Criteria = Criteria & " or " & stSecondField & " = '" & Str & "'"
                End If
            End If
            Criteria = Criteria + ")"

            If stFilter = "Trasportatore" Then
                Criteria = Criteria & " And ((AreaAttivita = 2) " & _
                                                "or (AreaAttivita = 3)" & _
                                                "or (AreaAttivita =  6) " & _
                                                "or (AreaAttivita =  7)" & _
                                                "or (AreaAttivita = 10) " & _
                                                "or (AreaAttivita = 11)" & _
                                                "or (AreaAttivita = 14) " & _
                                                "or (AreaAttivita = 15)" & _
                                                "or (AreaAttivita = 18) " & _
                                                "or (AreaAttivita = 19)" & _
                                                "or (AreaAttivita = 22) " & _
                                                "or (AreaAttivita = 23)" & _
                                                "or (AreaAttivita = 26) " & _
                                                "or (AreaAttivita = 27)" & _
                                                "or (AreaAttivita = 30) " & _
                                                "or (AreaAttivita = 31)" & _
                                                "or (AreaAttivita = 34) " & _
                                                "or (AreaAttivita = 35)" & _
                                                "or (AreaAttivita = 38) " & _
                                                "or (AreaAttivita = 39)" & _
                                                "or (AreaAttivita = 42) " & _
                                                "or (AreaAttivita = 43)" & _
                                                "or (AreaAttivita = 46) " & _
                                                "or (AreaAttivita = 47)" & _
                                                "or (AreaAttivita = 50) " & _
                                                "or (AreaAttivita = 51)" & _
                                                "or (AreaAttivita = 54) " & _
                                                "or (AreaAttivita = 55)" & _
                                                "or (AreaAttivita = 58) " & _
                                                "or (AreaAttivita = 59)" & _
                                                "or (AreaAttivita = 62) " & _
                                                "or (AreaAttivita = 63))"
            End If
            ' Any other stFilter is appended as a raw Jet condition.
            If stFilter <> "" And stFilter <> "Trasportatore" Then Criteria = Criteria & " and " & stFilter
            ' FindFirst searches from the start of the dynaset, and each FindNext continues after
            ' the last match, so the list holds every match in the dynaset's sort order.
            rsCurrent.FindFirst(Criteria)
            Do While Not rsCurrent.NoMatch
                If stSecondField <> "" Then
                    lstSelezione.Items.Add(Libreria.TNullo(rsCurrent.Fields(stFirstField)) + " - " + Libreria.TNullo(rsCurrent.Fields(stSecondField)))
                Else
                    lstSelezione.Items.Add(Libreria.TNullo(rsCurrent.Fields(stFirstField)))
                End If
                rsCurrent.FindNext(Criteria)
            Loop
        Else
            txtStringa.Focus()
        End If
        If lstSelezione.Items.Count = 0 Then
            lstSelezione.Items.Add("<Nessun record trovato>")
            lstSelezione.Enabled = False
            cmdSeleziona.Enabled = False
        Else
            lstSelezione.Enabled = True
            lstSelezione.SelectedIndex = 0
            cmdSeleziona.Enabled = True
            txtStringa.Focus()
            ' The Enter handler selected the whole text when focus returned; END moves the caret
            ' to the end so the next keystroke appends instead of replacing the text.
            SendKeys.Send("{END}")
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

L0:
        ' Error 7 is cleared without a message; any other error is shown. Both paths restore the
        ' default cursor.
        Select Case Err.Number
            Case 0 : Exit Sub
            Case 7 : Err.Clear() : Cursor.Current = System.Windows.Forms.Cursors.Default : Exit Sub
            Case Else
                MsgBox(ErrorToString())
                Err.Clear()
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
        End Select
    End Sub

    Private Sub cmdSeleziona_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSeleziona.Click
        Dim i As Short

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Replays the search to make the selected row current: for SelectedIndex 2, FindFirst plus
        ' two FindNext calls reach the third match, the same row listed third. This depends on the
        ' list and the dynaset keeping the same order.
        rsCurrent.FindFirst(Criteria)

        For i = 1 To lstSelezione.SelectedIndex
            rsCurrent.FindNext(Criteria)
        Next i

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

    Private Sub frmRicerca_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Checking the first option fires optTipoRicerca_CheckedChanged, which runs the first
        ' search on the text that Load placed in txtStringa.
        optTipoRicerca(0).Checked = True
    End Sub

    Private Sub frmRicerca_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' Opens the database file from the application's folder, not exclusively and not
        ' read-only; the name comes from the fields Ricerca set before ShowDialog.
        DBSource = UpgradeSupport.DAODBEngine_definst.OpenDatabase(My.Application.Info.DirectoryPath & "\" & stDbName, False, False)
        ' Sorting by the first field, then the second, fixes the order in which matches are found,
        ' listed and replayed by Seleziona.
        rsCurrent = DBSource.OpenRecordset("Select * from " & stTableName & " order by " & stFirstField & IIf(stSecondField <> "", "," & stSecondField, ""), DAO.RecordsetTypeEnum.dbOpenDynaset)

        txtStringa.Text = stFieldValue
    End Sub


    Public Function Ricerca(ByRef dbName As String, ByRef TableName As String, ByRef FirstField As String, ByRef SecondField As String, ByRef value As String, ByRef myFilter As String) As DAO.Recordset

        ' An empty first field would produce an unusable criteria and sort clause, so the dialog
        ' is never shown in that case.
        If FirstField = "" Then
            MsgBox("Errore nella chiamata alla funzione Ricerca - Contattare l'assistenza")
        Else
            stDbName = dbName
            stTableName = TableName
            stFirstField = FirstField
            stSecondField = SecondField
            stFieldValue = value
            stFilter = myFilter

            ' The fields must be set before this call because frmRicerca_Load reads them to open
            ' the database.
            Me.ShowDialog()
            ' Seleziona and Annulla end ShowDialog with a DialogResult and hide the form, keeping
            ' rsCurrent open for the caller.
            rsResult = rsCurrent
        End If

        Exit Function

    End Function

    Private Sub lstSelezione_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSelezione.SelectedIndexChanged
        ' Moving focus to Seleziona lets Enter confirm the highlighted item; this is skipped while
        ' the list shows only the no-results placeholder.
        If lstSelezione.SelectedIndex <> -1 And cmdSeleziona.Enabled = True Then
            cmdSeleziona.Focus()
        End If
        If stFilter = "InfoCombo" Then
        End If
    End Sub

    Private Sub optTipoRicerca_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optTipoRicerca.CheckedChanged
        ' Both the button losing its check and the one gaining it raise this event; only the newly
        ' checked one reruns the search.
        If eventSender.Checked Then
            Dim Index As Short = optTipoRicerca.GetIndex(eventSender)
            txtStringa.Focus()
            cmdRicerca_Click(cmdRicerca, New System.EventArgs())
        End If
    End Sub

    Private Sub txtStringa_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStringa.TextChanged
        If chkRicercaImmediata.CheckState = System.Windows.Forms.CheckState.Checked Then cmdRicerca_Click(cmdRicerca, New System.EventArgs())
    End Sub

    Private Sub txtStringa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStringa.Enter

        ' Selecting all text on entry lets a new search string overwrite the old one.
        txtStringa.SelectionStart = 0
        txtStringa.SelectionLength = Len(txtStringa.Text)

    End Sub
    Private Function SubStr(ByRef S As String, ByRef C As String) As String
        Dim i As Short

        ' InStr is 1-based and returns 0 when C is absent, so i is the count of characters before
        ' C, or the full length when C is not found.
        i = InStr(S, C) - 1
        If i < 0 Then i = Len(S)
        SubStr = Microsoft.VisualBasic.Left(S, i)

    End Function


End Class
