' A Windows form for creating or editing one equipment record and recording where it is placed. On
' load it fills the type list and, when `Sistema.ScambioDati` holds an id, reads that record into
' the controls. Change handlers set `Modificato`, which the exit button checks before closing.
' Confirm runs `DatiObbligatori`, then `SalvaAttrezzatura` inside a database transaction, then
' clears and rereads the form. When the "ritirata" box is ticked, the save moves the row back to
' internal placement and logs the delivery and pickup data as a new row in ATTREZZATURE_MOV.
Option Strict Off
Option Explicit On

Friend Class Attrezzature
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' True once any edit happens after the last load or save; read by `cmdUscita_Click` to decide
	''' whether to offer saving.
	''' </summary>
	Private Modificato As Boolean
	''' <summary>
	''' Id of the record being edited, or -1 for a new one. The save query matches no row when it is
	''' -1, so a new row is added; after a save it holds the saved id.
	''' </summary>
	Private SavNumeroAttrezzatura As Short
	Private ListaTipiAtt As DAO.Recordset
	''' <summary>
	''' Id of the chosen local unit. It is set by the search dialog or by reading the record, reset
	''' to 0 by `PulisciAttrezzatura`, and written on save.
	''' </summary>
	Private CodUnitàLocale As Integer
	Private Sub chkConsegna_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConsegna.CheckStateChanged
		Modificato = True
	End Sub

	Private Sub chkRitiro_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRitiro.CheckStateChanged
		Modificato = True
		' The extra label is shown only while the pickup box is ticked.
		Label2_2.Visible = chkRitiro.CheckState = System.Windows.Forms.CheckState.Checked
	End Sub
	
	Private Sub cmdCercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCercaUnitàLocale.Click
		
		Dim Entita As UnitàLocale
		Entita = New UnitàLocale
		
		' The filter flag is set only while the search dialog is open and reset right after, so
		' other callers see it off.
		FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        FunzioniArchivi.FiltroCessate = False
        ' The dialog returns the chosen id through the shared `ScambioDati` string; an empty
        ' string means nothing was picked. Changing `Text3` fires `Txt_TextChanged`, which marks
        ' the form modified.
        If Sistema.ScambioDati <> vbNullString Then
            Entita.Riferimento = CInt(Sistema.ScambioDati)
            If Entita.Esiste Then
                Text3.Text = Entita.NomeInsediamento & " - " & Entita.Indirizzo & " - " & Entita.Comune
                CodUnitàLocale = Entita.Riferimento
            End If
        End If
        Entita = Nothing
	End Sub

	Private Sub cmdConferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConferma.Click
		Dim Id_Attrezzatura As Integer
		
		' Validation failures have already shown their own message, so the handler only stops
		' here.
		If Me.DatiObbligatori = False Then Exit Sub
		
		Id_Attrezzatura = Me.SalvaAttrezzatura
        ' -1 is the failure value from `SalvaAttrezzatura`. Rereading the form fires the change
        ' handlers, so `Modificato` is reset only after `LeggiAttrezzatura`.
        If Id_Attrezzatura <> -1 Then
            PulisciAttrezzatura()
            LeggiAttrezzatura()
            Modificato = False
            MsgBox("Salvataggio effettuato con successo.", MsgBoxStyle.Information)
        End If

	End Sub
	
	Private Sub cmdUscita_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUscita.Click

        If Modificato = True Then
            If MsgBox("Sono state fatte modifiche non ancora salvate." & vbCrLf & "Vuoi salvarle adesso.", CShort(MsgBoxStyle.Question) + CShort(MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                ' Runs the same save path as Confirm. If validation or the save fails,
                ' `Modificato` stays True and the form stays open.
                Call cmdConferma_Click(cmdConferma, New System.EventArgs())
                If Modificato = True Then
                    Exit Sub
                End If
            End If
        End If
        Me.Close()
	End Sub

	Private Sub DataConsegna_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		Modificato = True
	End Sub

    Private Sub DataRitiro_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) 
		Modificato = True
	End Sub

    Private Sub Attrezzature_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)


        ' Each entry is shown as "Codice - Descrizione". The save keeps only the first 3
        ' characters, so with an entry "ABC - Trapano" it stores "ABC".
        ListaTipiAtt = FunzioniArchivi.ListaTipiAttrezzature

        Do While Not ListaTipiAtt.EOF
            TipoAttrezzatura.Items.Add(TNullo(ListaTipiAtt.Fields.Item("Codice")) & " - " & TNullo(ListaTipiAtt.Fields.Item("Descrizione")))
            ListaTipiAtt.MoveNext()
        Loop
        ListaTipiAtt.Close()

        ' An empty exchange string opens the form for a new record, with both dates unchecked.
        ' Otherwise the string is the id to load.
        If VariabiliCostanti.Sistema.ScambioDati = vbNullString Then
            SavNumeroAttrezzatura = -1
            DataConsegna.Value = Today
            DataConsegna.Checked = False
            DataRitiro.Value = Today
            DataRitiro.Checked = False
        Else
            SavNumeroAttrezzatura = CShort(Sistema.ScambioDati)
            LeggiAttrezzatura()
        End If

        ' Reset after loading because filling the controls fires the handlers that set
        ' `Modificato`.
        Modificato = False

        Cursor.Current = Cursors.Default


    End Sub

    Private Sub TipoAttrezzatura_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoAttrezzatura.SelectedIndexChanged
        Modificato = True
    End Sub

	Private Sub TipoAttrezzatura_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoAttrezzatura.Enter
        Sistema.g_CtrlGotFocusCombo(TipoAttrezzatura)
	End Sub

    Private Sub TipoAttrezzatura_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoAttrezzatura.Leave
        Sistema.g_CtrlLostFocus(TipoAttrezzatura, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and shows only the first failure. The client and date
    ''' checks apply only to external placement (`optColl1`). The date order is compared only when
    ''' both pickers are checked. Consegna on the 10th with ritiro on the 5th is rejected; equal
    ''' dates pass.
    ''' </summary>
    Public Function DatiObbligatori() As Boolean
        DatiObbligatori = False

        If Trim(Text0.Text) = "" Then
            MsgBox("Il codice attrezzatura è obbligatorio.", CShort(MsgBoxStyle.Exclamation))
            Exit Function
        End If

        If Trim(Text1.Text) = "" Then
            MsgBox("La descrizione dell'attrezzatura è obbligatoria.", CShort(MsgBoxStyle.Exclamation))
            Exit Function
        End If

        If Trim(TipoAttrezzatura.Text) = "" Then
            MsgBox("Il tipo di attrezzatura è obbligatoria.", CShort(MsgBoxStyle.Exclamation))
            Exit Function
        End If


        If optColl1.Checked = True Then
            If Trim(Text3.Text) = "" Then
                MsgBox("L'azienda cliente è obbligatoria.", CShort(MsgBoxStyle.Exclamation))
                Exit Function
            End If

            If DataConsegna.Checked = True And DataRitiro.Checked = True Then
                If DataConsegna.Value > DataRitiro.Value Then
                    MsgBox("La data di consegna non può essere successiva alla data del ritiro.", CShort(MsgBoxStyle.Exclamation))
                    Exit Function
                End If
            End If
        End If

        DatiObbligatori = True
    End Function

    ''' <summary>
    ''' Returns the saved record's id, or -1 after any runtime error. The update and the possible
    ''' movement row run inside one `InizioTransazione`/`FineTransazione` pair, and the error path
    ''' calls `GestioneErrore` instead.
    ''' </summary>
    Public Function SalvaAttrezzatura() As Integer
        Dim Attrezzature As DAO.Recordset
        Dim Movimenti As DAO.Recordset
        Dim Query As String
        Dim CodiceAttrezzatura As Integer

        'Corpo della Function
        On Error GoTo errSalva

        FunzioniDatabase.EnsureDatabase()

        FunzioniDatabase.InizioTransazione()

        Query = ""
        Query = Query & "SELECT * FROM ATTREZZATURE "
        Query = Query & "WHERE ID_Attrezzatura = " & SavNumeroAttrezzatura

        Attrezzature = FunzioniDatabase.EseguiQuery(Query, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' No row matches when `SavNumeroAttrezzatura` is -1 or the id no longer exists, so a new
        ' row is added.
        If Attrezzature.EOF = True Then
            Attrezzature.AddNew()
        Else
            Attrezzature.Edit()
        End If

        ' The id is read right after `AddNew`/`Edit`, before `Update`. It is what the movement row
        ' and the return value use.
        CodiceAttrezzatura = CInt(Attrezzature.Fields.Item("Id_Attrezzatura").Value)

        With Attrezzature
            .Fields.Item("Cod_Attrezzatura").Value = FunzioniDatabase.ScriviStringa(Text0.Text)
            .Fields.Item("Des_Attrezzatura").Value = FunzioniDatabase.ScriviStringa(Text1.Text)
            .Fields.Item("Tipo_Attrezzatura").Value = Strings.Left(TipoAttrezzatura.Text, 3)
            .Fields.Item("Note").Value = FunzioniDatabase.ScriviStringa(Text2.Text)

            ' Without pickup, the form values are stored as they are. Unchecked date pickers
            ' become NULL and flags become "S" or a space.
            If chkRitiro.CheckState = CheckState.Unchecked Then
                .Fields.Item("Collocazione").Value = IIf(optColl0.Checked = True, "I", "E")
                .Fields.Item("ID_Unita_Locale").Value = CodUnitàLocale

                If DataConsegna.Checked = True Then
                    .Fields.Item("Data_Consegna").Value = DataConsegna.Value
                Else
                    .Fields.Item("Data_Consegna").Value = System.DBNull.Value
                End If
                .Fields.Item("Consegnata").Value = IIf(chkConsegna.CheckState = CheckState.Checked, "S", " ")

                If DataRitiro.Checked = True Then
                    .Fields.Item("Data_Ritiro").Value = DataRitiro.Value
                Else
                    .Fields.Item("Data_Ritiro").Value = System.DBNull.Value
                End If
                .Fields.Item("Ritirata").Value = IIf(chkRitiro.CheckState = CheckState.Checked, "S", " ")
            Else
                .Fields.Item("Collocazione").Value = "I"
                .Fields.Item("ID_Unita_Locale").Value = System.DBNull.Value
                .Fields.Item("Data_Consegna").Value = System.DBNull.Value
                .Fields.Item("Consegnata").Value = System.DBNull.Value
                .Fields.Item("Data_Ritiro").Value = System.DBNull.Value
                .Fields.Item("Ritirata").Value = System.DBNull.Value

                Query = ""
                Query = Query & "SELECT * FROM ATTREZZATURE_MOV "

                ' The query has no WHERE clause because the recordset is opened only to append one
                ' row.
                Movimenti = FunzioniDatabase.EseguiQuery(Query, DAO.RecordsetTypeEnum.dbOpenDynaset)

                Movimenti.AddNew()
                Movimenti.Fields.Item("Id_Attrezzatura").Value = CodiceAttrezzatura
                Movimenti.Fields.Item("ID_Unita_Locale").Value = CodUnitàLocale

                If DataConsegna.Checked = True Then
                    Movimenti.Fields.Item("Data_Consegna").Value = DataConsegna.Value
                Else
                    Movimenti.Fields.Item("Data_Consegna").Value = System.DBNull.Value
                End If
                Movimenti.Fields.Item("Consegnata").Value = IIf(chkConsegna.CheckState = CheckState.Checked, "S", " ")

                If DataRitiro.Checked = True Then
                    Movimenti.Fields.Item("Data_Ritiro").Value = DataRitiro.Value
                Else
                    Movimenti.Fields.Item("Data_Ritiro").Value = System.DBNull.Value
                End If
                Movimenti.Fields.Item("Ritirata").Value = IIf(chkRitiro.CheckState = CheckState.Checked, "S", " ")

                Movimenti.Update()
                Movimenti.Close()
                Movimenti = Nothing

            End If

            .Update()
            .Close()
        End With
        Attrezzature = Nothing

        FunzioniDatabase.FineTransazione(False)

        SalvaAttrezzatura = CodiceAttrezzatura
        SavNumeroAttrezzatura = CShort(CodiceAttrezzatura)

        ' Reapplies the internal-placement control state through the radio handler. The handler
        ' acts only when `optColl0` is checked, and it sets `Modificato`, which the caller resets
        ' afterwards.
        If chkRitiro.CheckState = CheckState.Checked Then
            Call optColl_CheckedChanged(optColl0, New System.EventArgs())
        End If

        Exit Function

errSalva:
        FunzioniDatabase.GestioneErrore(False)
        MsgBox("Errore durante il salvataggio dell'attrezzatura." & vbCrLf & Err.Number & " " & Err.Description, CShort(MsgBoxStyle.Critical))
        ' Recordsets still open at the time of the error are closed before returning -1.
        If Not Movimenti Is Nothing Then Movimenti.Close()
        If Not Attrezzature Is Nothing Then Attrezzature.Close()
        SalvaAttrezzatura = -1
    End Function

    ''' <summary>
    ''' Fills the controls from the record `SavNumeroAttrezzatura` points to. If no row is found,
    ''' the controls are left as they were and the recordset is only closed.
    ''' </summary>
    Public Sub LeggiAttrezzatura()
        Dim Attrezzatura As DAO.Recordset
        Dim ua As UnitàLocale
        Dim TipoAtt As String
        Dim i As Integer

        ua = New UnitàLocale

        Attrezzatura = FunzioniArchivi.LeggiAttrezzatura(SavNumeroAttrezzatura)


        If Attrezzatura.EOF = False Then
            Text0.Text = TNullo(Attrezzatura.Fields.Item("Cod_Attrezzatura"))
            Text1.Text = TNullo(Attrezzatura.Fields.Item("Des_Attrezzatura"))
            TipoAtt = TNullo(Attrezzatura.Fields.Item("Tipo_Attrezzatura"))

            ' `FindString` returns the first entry beginning with the stored code, or -1, and -1
            ' clears the selection. For example, "ABC" selects "ABC - Trapano".
            i = TipoAttrezzatura.FindString(TipoAtt)

            TipoAttrezzatura.SelectedIndex = i

            Text2.Text = TNullo(Attrezzatura.Fields.Item("Note"))

            ' Any value other than "I", including NULL read through `TNullo`, selects external
            ' placement.
            If TNullo(Attrezzatura.Fields.Item("Collocazione")) = "I" Then
                optColl0.Checked = True
            Else
                optColl1.Checked = True
            End If

            ' The unit text is filled only if the unit still exists; `CodUnitàLocale` is set
            ' either way.
            If IsDBNull(Attrezzatura.Fields.Item("ID_Unita_Locale").Value) = False Then
                CodUnitàLocale = CInt(TNullo(Attrezzatura.Fields.Item("ID_Unita_Locale")))

                ua.Riferimento = CodUnitàLocale
                If ua.Esiste Then
                    Text3.Text = ua.NomeInsediamento & " - " & ua.Indirizzo & " - " & ua.Comune
                End If
            End If

            ' A NULL date shows today's date with the picker unchecked, which the save turns back
            ' into NULL.
            If IsDBNull(Attrezzatura.Fields.Item("Data_Consegna").Value) = False Then
                DataConsegna.Value = CDate(TNullo(Attrezzatura.Fields.Item("Data_Consegna")))
                DataConsegna.Checked = True
            Else
                DataConsegna.Value = Today
                DataConsegna.Checked = False
            End If

            chkConsegna.CheckState = IIf(TNullo(Attrezzatura.Fields.Item("Consegnata")) = "S", CheckState.Checked, CheckState.Unchecked)

            If IsDBNull(Attrezzatura.Fields.Item("Data_Ritiro").Value) = False Then
                DataRitiro.Value = CDate(TNullo(Attrezzatura.Fields.Item("Data_Ritiro")))
                DataRitiro.Checked = True
            Else
                DataRitiro.Value = Today
                DataRitiro.Checked = False
            End If

            chkRitiro.CheckState = IIf(TNullo(Attrezzatura.Fields.Item("Ritirata")) = "S", CheckState.Checked, CheckState.Unchecked)

        End If
        Attrezzatura.Close()

        ua = Nothing

    End Sub

    ''' <summary>
    ''' Resets the controls for a new entry. Checking `optColl0` runs `optColl_CheckedChanged` when
    ''' the option changes, which disables the external-placement controls. The picker values are
    ''' left as they are; only their checked state is cleared.
    ''' </summary>
    Public Sub PulisciAttrezzatura()
        Text0.Text = ""
        Text1.Text = ""
        TipoAttrezzatura.SelectedIndex = -1
        Text2.Text = ""
        optColl0.Checked = True

        Text3.Text = ""
        CodUnitàLocale = 0

        DataConsegna.Checked = False
        chkConsegna.CheckState = CheckState.Unchecked
        DataRitiro.Checked = False
        chkRitiro.CheckState = CheckState.Unchecked

    End Sub

    Private Sub Txt_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text0.Enter, Text1.Enter, Text2.Enter, Text3.Enter
        Sistema.g_CtrlGotFocusText(sender)
    End Sub

    ''' <summary>
    ''' Each key is passed through `Sistema.CarattereAlfanumerico` with different arguments for the
    ''' code field and for the description and notes fields. A result of 0 cancels the key. `Text3`
    ''' keys pass through unchanged.
    ''' </summary>
    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Text0.KeyPress, Text1.KeyPress, Text2.KeyPress, Text3.KeyPress
        Dim Asc As Short
        Dim Txt As String

        Asc = CShort(Strings.Asc(e.KeyChar))

        Txt = DirectCast(sender, TextBox).Name

        Select Case Txt
            Case "Text0"
                Asc = Sistema.CarattereAlfanumerico(Asc, 0, -1)
            Case "Text1", "Text2"
                Asc = Sistema.CarattereAlfanumerico(Asc, -1, 0)
        End Select

        e.KeyChar = Strings.Chr(Asc)
        If Asc = 0 Then
            e.Handled = True
        End If
    End Sub
    Private Sub Txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text0.Leave, Text1.Leave, Text2.Leave, Text3.Leave
        Call Sistema.g_CtrlLostFocus(sender, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Sub

    Private Sub Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text0.TextChanged, Text1.TextChanged, Text2.TextChanged, Text3.TextChanged

        ' All four text boxes sharing this handler are listed, so a change in any of them marks
        ' the form modified.
        Select Case DirectCast(sender, TextBox).Name
            Case "Text0", "Text1", "Text2", "Text3"
                Modificato = True
        End Select
    End Sub
    ''' <summary>
    ''' Only the handler call for the option that became checked acts. The client field, its search
    ''' button, both dates and both flags are enabled only for `optColl1`. Otherwise the client
    ''' field gets a fixed OLE colour value instead of white.
    ''' </summary>
    Private Sub optColl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColl1.CheckedChanged, optColl0.CheckedChanged
        With DirectCast(sender, RadioButton)
            If .Checked Then
                Text3.Enabled = .Name = "optColl1"
                Text3.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Name = "optColl1", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White), 14737632))
                cmdCercaUnitàLocale.Enabled = .Name = "optColl1"
                DataConsegna.Enabled = .Name = "optColl1"
                chkConsegna.Enabled = .Name = "optColl1"
                Label2_3.Enabled = .Name = "optColl1"
                DataRitiro.Enabled = .Name = "optColl1"
                chkRitiro.Enabled = .Name = "optColl1"
                Modificato = True
            End If
        End With
    End Sub
End Class
