' Lists the local units that have a MUD summary row for the chosen year, collects the declarant's
' data and either exports the selected units or prints their attachment. Load restores the saved
' declarant, fixes the year, fills the province filter and calls MostraLista. Each list item
' carries its CodiceMud as item data, which the print, export and selection handlers read back.
' Export copies the form fields into the MUD_ variables before it calls MUDExport.EsportaMUD.
' Print and exit both call SalvaDichiarante first, so the declarant row is updated before each
' print and on close.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class Mud_Export
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used only for Branch, which takes one part of the " - " joined string that retDatiAllegato
    ''' returns.
    ''' </summary>
    Private MudGen As MudGenerale = New MudGenerale

    ''' <summary>
    ''' Combines two databases. MudRiassuntivo rows for the year come from the MUD database, and the
    ''' company/unit join comes from the main database. For each summary row, FindFirst looks for
    ''' the unit whose RIFERIMENTO equals CodiceUnitaLocale. Summary rows with no match, including
    ''' units left out by the province filter, add no list item.
    ''' </summary>
    Public Sub MostraLista(ByRef Anno As String)
        Dim RsUlMud As DAO.Recordset = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo  WHERE" & " Anno='" & Replace(Anno, "'", "''") & "'", DAO.RecordsetTypeEnum.dbOpenDynaset)
        Dim sSQL As String, Rs As DAO.Recordset
        sSQL = "SELECT DISTINCTROW AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.RIFERIMENTO, UNITA_LOCALI.NOME_INSEDIAMENTO, "
        ' Nested IIf turns TIPO_ATTIVITA into a label: 0 Produzione, 1 Trasporto, 2 Stoccaggio, 3
        ' Trattamento, 4 Smaltimento, and any other value Intermediazione. For example, 3 shows as
        ' Trattamento.
        sSQL = sSQL & "IIf(UNITA_LOCALI.TIPO_ATTIVITA=0,""Produzione"",IIf(UNITA_LOCALI.TIPO_ATTIVITA=1,""Trasporto"", "
        sSQL = sSQL & "IIf(UNITA_LOCALI.TIPO_ATTIVITA=2,""Stoccaggio"",IIf(UNITA_LOCALI.TIPO_ATTIVITA=3,""Trattamento"", "
        sSQL = sSQL & "IIf(UNITA_LOCALI.TIPO_ATTIVITA=4,""Smaltimento"",""Intermediazione"")))))" & " AS TipoAttivita "
        sSQL = sSQL & "FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.AZIENDA = UNITA_LOCALI.AZIENDA "
        ' Index 0 is the "<Tutte>" entry added in Load, so only a real province adds the WHERE
        ' clause. Apostrophes are doubled, the same as for the year.
        If Me.cboProvincia.SelectedIndex <> 0 Then
            sSQL = sSQL & " where UNITA_LOCALI.provincia='" & Replace(cboProvincia.Text, "'", "''") & "'"
        End If
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)
        lstUL.Items.Clear()
        Do Until RsUlMud.EOF
            ' CodiceUnitaLocale is joined into the criteria without quotes, so the comparison is
            ' numeric.
            Rs.FindFirst("RIFERIMENTO = " & RsUlMud.Fields("CodiceUnitaLocale").Value)
            If Not Rs.NoMatch Then
                ' Display text is "company - site - activity", and CodiceMud is stored as the item
                ' data for GetItemData.
                lstUL.Items.Add(New VB6.ListBoxItem(Rs.Fields("RAGIONE_SOCIALE").Value & " - " & Rs.Fields("NOME_INSEDIAMENTO").Value & " - " & Rs.Fields("TipoAttivita").Value, RsUlMud.Fields("CodiceMud").Value))
            End If
            RsUlMud.MoveNext()
        Loop
        Rs.Close()
        Rs = Nothing
        RsUlMud.Close()
        RsUlMud = Nothing
    End Sub
    ''' <summary>
    ''' Returns "codice fiscale - site name - registry number - unit comune", with nulls turned into
    ''' empty text by null2String. The part order matches the Branch indexes 0 to 3 used in
    ''' cmdStampa. It returns "" when no summary row has this code. With several rows, the last one
    ''' wins.
    ''' </summary>
    Public Function retDatiAllegato(ByRef idMud As Integer) As String
        retDatiAllegato = ""
        Dim RsUlMud As DAO.Recordset = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo where" & " codicemud= " & idMud, CType(0, DAO.RecordsetTypeEnum))
        Dim sSQL As String, Rs As DAO.Recordset
        sSQL = "SELECT DISTINCTROW UNITA_LOCALI.*, AZIENDE.* FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.Azienda = UNITA_LOCALI.Azienda"
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)
        Do Until RsUlMud.EOF
            Rs.FindFirst("RIFERIMENTO = " & RsUlMud.Fields("CodiceUnitaLocale").Value)
            ' The comune is taken from the UNITA_LOCALI side of the join, because both tables are
            ' selected with *.
            retDatiAllegato = VariabiliCostanti.FunzioniArchivi.null2String(Rs.Fields("Codice_Fiscale")) & " - " & VariabiliCostanti.FunzioniArchivi.null2String(Rs.Fields("NOME_INSEDIAMENTO")) & " - " & VariabiliCostanti.FunzioniArchivi.null2String(Rs.Fields("Iscrizione_Registro_IMPRESE")) & " - " & VariabiliCostanti.FunzioniArchivi.null2String(Rs.Fields("UNITA_LOCALI.Comune"))
            RsUlMud.MoveNext()
        Loop
        Rs.Close()
        Rs = Nothing
        RsUlMud.Close()
        RsUlMud = Nothing
    End Function
    ''' <summary>
    ''' Typing in the province box and picking an item both reload the list. One pick can raise both
    ''' events and reload twice.
    ''' </summary>
    Private Sub cboProvincia_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboProvincia.TextChanged
        MostraLista(txtAnno.Text)
    End Sub
    Private Sub cboProvincia_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboProvincia.SelectedIndexChanged
        MostraLista(txtAnno.Text)
    End Sub

    ''' <summary>
    ''' After the search dialog closes, a non-empty ScambioDati is taken as a comune code. The
    ''' address fields change only when that code exists.
    ''' </summary>
    Private Sub CercaComuneAzienda_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComuneAzienda.Click
        Dim c As New Comune
        Dim frmR As New RicercaComuni
        frmR.ShowDialog()
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            c.Codice = VariabiliCostanti.Sistema.ScambioDati
            If c.Esiste() Then
                Me.txtCAP.Text = c.CAP
                Me.txtComune.Text = c.Descrizione
                Me.txtProvincia.Text = c.SiglaProvincia
            End If
        End If
        c = Nothing
    End Sub
    ''' <summary>
    ''' The warning appears only when the box becomes checked. Unchecking shows nothing.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
        If Check1.CheckState = CheckState.Checked Then
            Dim s As String
            s = "ATTENZIONE! " & vbCrLf
            s = s & "E' consigliabile esportare un'unità locale per volta." & vbCrLf
            s = s & "Questo tipo di esportazione genera un file che DEVE essere importato" & vbCrLf
            s = s & "nel software di Ecocerved ed in seguito esportato per renderlo compatibile" & vbCrLf
            s = s & "con il formato accettato dalla CCIAA." & vbCrLf & vbCrLf
            s = s & "Se non si segue questa procedura il file generato non sarà accettato dalla CCIAA." & vbCrLf
            MsgBox(s)
        End If
    End Sub
    ''' <summary>
    ''' Checks run in this order: year not above 2025, year equal to the ANNO_COMP parameter, export
    ''' path filled, at least one unit selected. Val turns non-numeric text into 0. For example,
    ''' year "2025" with ANNO_COMP "2024" stops at the second message. With no selection the click
    ''' does nothing.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExport.Click
        If Val(txtAnno.Text) > 2025 Then
            MsgBox("Con questa versione non è possibile elaborare il MUD " & txtAnno.Text & "." & vbCrLf & vbCrLf & "E' obbligatorio aggiornare la versione del software.", MsgBoxStyle.Exclamation)
        Else
            If Val(txtAnno.Text) <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then
                MsgBox("L'anno dichiarazione è diverso dall'anno attivo." & vbCrLf & vbCrLf & "Modificare l'anno dichiarazione o cambiare l'anno attivo.", MsgBoxStyle.Exclamation)
            Else
                If String.IsNullOrEmpty(txtExportFile.Text) Then
                    MsgBox("Specificare percorso e nome del file da esportare.", MsgBoxStyle.Exclamation, "Attenzione")
                Else
                    If Me.lstUL.SelectedItems.Count > 0 Then
                        MUD_txtAnno = Me.txtAnno.Text
                        ' Trim turns the selected index into text, so index 0 is stored as "0".
                        MUD_cboFloppy = Trim(cboFloppy.SelectedIndex)
                        MUD_txtExportFile = txtExportFile.Text
                        MUD_Check1 = Check1.CheckState
                        MUD_txtCodiceFiscale = Me.txtCodiceFiscale.Text
                        MUD_txtNome = Me.txtNome.Text
                        MUD_txtVia = Me.txtVia.Text
                        MUD_txtCivico = Me.txtCivico.Text
                        MUD_txtComune = Me.txtComune.Text
                        MUD_txtProvincia = Me.txtProvincia.Text
                        MUD_txtCAP = Me.txtCAP.Text
                        MUD_txtPrefisso = Me.txtPrefisso.Text
                        MUD_txtTelefono = Me.txtTelefono.Text
                        MUD_txtEMail = Me.txtEMail.Text
                        ' The replacement date is passed as a short date string only when the
                        ' picker is checked. Otherwise it is an empty string.
                        MUD_chkAnnullaSostituisce = Me.dtpMUDtoReplaceDate.Checked
                        If Me.dtpMUDtoReplaceDate.Checked Then
                            MUD_txtDataComunicazioneSostituita = Me.dtpMUDtoReplaceDate.Value.ToShortDateString
                        Else
                            MUD_txtDataComunicazioneSostituita = String.Empty
                        End If
                        MUDExport.EsportaMUD(lstUL, lblMessaggio)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the Allegato table in the print database from the selected units, then runs
    ''' allegato.rpt on it.
    ''' </summary>
    Private Sub cmdStampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStampa.Click
        Dim i As Short, y As Integer, k As Short
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        SalvaDichiarante()
        Dim Rs As DAO.Recordset = VariabiliCostanti.FunzioniDBStampe.EseguiQuery("Allegato", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' Every existing Allegato row is deleted first, so the report shows only this run.
        Do Until Rs.EOF
            Rs.Delete()
            Rs.MoveNext()
        Loop
        k = 1
        If Me.lstUL.SelectedItems.Count > 0 Then
            ' nprogr numbers only the selected items, and totProgr holds the selection count. With
            ' items 1 and 4 of 5 selected, the rows get nprogr 1 and 2, and each gets totProgr 2.
            For i = 0 To lstUL.Items.Count - 1
                If lstUL.GetSelected(i) = True Then
                    Rs.AddNew()
                    Rs.Fields("nprogr").Value = k
                    Rs.Fields("Anno").Value = txtAnno.Text
                    ' retDatiAllegato runs once per field, so each row queries both databases four
                    ' times. RagioneSociale receives part 1, which is the unit's site name.
                    Rs.Fields("CodiceFiscale").Value = MudGen.Branch(Me.retDatiAllegato(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.lstUL, i)), 0, " - ")
                    Rs.Fields("RagioneSociale").Value = MudGen.Branch(Me.retDatiAllegato(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.lstUL, i)), 1, " - ")
                    Rs.Fields("NIscrizioneUL").Value = MudGen.Branch(Me.retDatiAllegato(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.lstUL, i)), 2, " - ")
                    Rs.Fields("SedeUL").Value = MudGen.Branch(Me.retDatiAllegato(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.lstUL, i)), 3, " - ")
                    Rs.Fields("totProgr").Value = Me.lstUL.SelectedItems.Count
                    Rs.Update()
                    k = k + 1
                End If
            Next
        End If
        Rs.Close()
        Rs = Nothing
        ' Data file 0 is the print database and data file 1 is the MUD database. The report path
        ' is the configured DirectoryReports value followed by allegato.rpt.
        report.set_DataFiles(0, VariabiliCostanti.FunzioniDBStampe.NomeDatabase)
        report.set_DataFiles(1, VariabiliCostanti.FunzioniDBMud.NomeDatabase)
        report.ReportFileName = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, "DirectoryReports") & "allegato.rpt"
        ' Setting Action to 1 starts the report.
        report.Action = 1
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ComExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComExit.Click
        SalvaDichiarante()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Keeps one declarant row in Mudcompilatore. It edits the first row, or adds one when the
    ''' table is empty. Each value is cut to the column's size with Left, so a 20-character entry in
    ''' a 16-character column keeps its first 16 characters. E-mail and year are not stored.
    ''' </summary>
    Private Sub SalvaDichiarante()
        Dim Rs As DAO.Recordset
        Rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Mudcompilatore", DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Rs.EOF Then
            Rs.AddNew()
        Else
            Rs.Edit()
        End If
        Rs.Fields("CodiceFiscale").Value = Microsoft.VisualBasic.Left(Me.txtCodiceFiscale.Text, Rs.Fields("CodiceFiscale").Size)
        Rs.Fields("RagioneSociale").Value = Microsoft.VisualBasic.Left(Me.txtNome.Text, Rs.Fields("RagioneSociale").Size)
        Rs.Fields("via").Value = Microsoft.VisualBasic.Left(Me.txtVia.Text, Rs.Fields("via").Size)
        Rs.Fields("civico").Value = Microsoft.VisualBasic.Left(Me.txtCivico.Text, Rs.Fields("civico").Size)
        Rs.Fields("Cap").Value = Microsoft.VisualBasic.Left(Me.txtCAP.Text, Rs.Fields("Cap").Size)
        Rs.Fields("Comune").Value = Microsoft.VisualBasic.Left(Me.txtComune.Text, Rs.Fields("Comune").Size)
        Rs.Fields("Provincia").Value = Microsoft.VisualBasic.Left(Me.txtProvincia.Text, Rs.Fields("Provincia").Size)
        Rs.Fields("prefisso").Value = Microsoft.VisualBasic.Left(Me.txtPrefisso.Text, Rs.Fields("prefisso").Size)
        Rs.Fields("Telefono").Value = Microsoft.VisualBasic.Left(Me.txtTelefono.Text, Rs.Fields("Telefono").Size)
        Rs.Update()
        Rs.Close()
        Rs = Nothing
    End Sub
    Private Sub ComExportFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComExportFile.Click
        ' Errors from the dialog are ignored. The suggested name is "Mud" plus the year plus
        ' ".000", for example Mud2025.000. Cancel leaves the current path as it is.
        On Error Resume Next
        dlgExportSave.InitialDirectory = "C:\"
        dlgExportSave.FileName = "Mud" & Me.txtAnno.Text & ".000"
        Dim Risposta As System.Windows.Forms.DialogResult = dlgExportSave.ShowDialog()
        If Risposta = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
        On Error GoTo 0
        txtExportFile.Text = dlgExportSave.FileName
    End Sub

    Private Sub Mud_Export_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Opens the form on the first tab.
        Me.tabExport.SelectedIndex = 0
    End Sub

    Private Sub Mud_Export_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Order matters here. The saved declarant loads first, then the year is set, then the
        ' provinces, then the list. Selecting the only unit can then overwrite the declarant with
        ' that unit's data.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim Rs As DAO.Recordset = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Mudcompilatore", DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Not Rs.EOF Then
            Me.txtCodiceFiscale.Text = Rs.Fields("CodiceFiscale").Value
            Me.txtNome.Text = Rs.Fields("RagioneSociale").Value
            Me.txtVia.Text = Rs.Fields("via").Value
            Me.txtCivico.Text = Rs.Fields("civico").Value
            Me.txtCAP.Text = Rs.Fields("Cap").Value
            Me.txtComune.Text = Rs.Fields("Comune").Value
            Me.txtProvincia.Text = Rs.Fields("Provincia").Value
            Me.txtPrefisso.Text = Rs.Fields("prefisso").Value
            Me.txtTelefono.Text = Rs.Fields("Telefono").Value
        End If
        Rs.Close()
        Rs = Nothing
        ' The year is fixed to the same 2025 used by the export and year checks, and the field is
        ' disabled.
        Me.txtAnno.Text = CStr(2025)
        Me.txtAnno.Enabled = False
        Me.cboFloppy.SelectedIndex = 0
        Me.cboProvincia.Items.Clear()
        ' "<Tutte>" is added first so that index 0 means "no province filter" in MostraLista.
        Me.cboProvincia.Items.Add("<Tutte>")
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("Select provincia from provincie order by provincia", CType(0, DAO.RecordsetTypeEnum))
        Do Until Rs.EOF
            Me.cboProvincia.Items.Add(Rs.Fields("Provincia").Value)
            Rs.MoveNext()
        Loop
        ' Setting Text can raise the province handlers, which may fill the list before the
        ' explicit MostraLista call below.
        Me.cboProvincia.Text = "<Tutte>"
        Rs.Close()
        Rs = Nothing
        Me.MostraLista(Me.txtAnno.Text)
        ' When exactly one unit is listed it is selected automatically. This raises
        ' lstUL_SelectedIndexChanged, which fills the declarant fields from that unit.
        If Me.lstUL.Items.Count = 1 Then
            Me.lstUL.SelectedIndex = 0
            Me.lstUL.SetSelected(Me.lstUL.SelectedIndex, True)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub lstUL_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstUL.SelectedIndexChanged
        ' Declarant fields are refilled only for a single selection. With several units selected
        ' they keep their current values.
        If lstUL.SelectedItems.Count = 1 Then
            CaricaSoggettoDichiarante(Microsoft.VisualBasic.Compatibility.VB6.GetItemData(Me.lstUL, Me.lstUL.SelectedIndex))
        End If
    End Sub

    Private Sub txtAnno_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnno.TextChanged

    End Sub

    Private Sub txtAnno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAnno.Leave
        ' Accepts years from 2006 to 2025. Text that Val reads as 0 fails the check, and focus
        ' returns to the field.
        If Val(txtAnno.Text) < 2006 Or Val(txtAnno.Text) > 2025 Then
            MsgBox(String.Format("Inserire un anno valido compreso tra il 2006 ed il {0}", 2025), MsgBoxStyle.Exclamation)
            txtAnno.Focus()
        Else
            Me.MostraLista(Me.txtAnno.Text)
        End If
    End Sub
    Private Sub txtNome_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Leave
        ' Converts the name to upper case when the field loses focus.
        txtNome.Text = UCase(txtNome.Text)
    End Sub
    ''' <summary>
    ''' Uses the summary row for idMud to get CodiceUnitaLocale, then reads that unit joined with
    ''' its company. It fills the declarant fields from that unit. The prefix field is not changed.
    ''' </summary>
    Public Sub CaricaSoggettoDichiarante(ByRef idMud As Integer)
        Dim RsUlMud As DAO.Recordset = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo where" & " codicemud= " & idMud, CType(0, DAO.RecordsetTypeEnum))
        Dim sSQL As String, Rs As DAO.Recordset
        sSQL = "SELECT DISTINCTROW UNITA_LOCALI.*, AZIENDE.RAGIONE_SOCIALE, AZIENDE.CODICE_FISCALE, AZIENDE.TELEFONO FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.Azienda = UNITA_LOCALI.Azienda"
        sSQL = sSQL & " WHERE UNITA_LOCALI.RIFERIMENTO = " & RsUlMud.Fields("CodiceUnitaLocale").Value
        Rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Not Rs.EOF Then
            txtCodiceFiscale.Text = Libreria.TNullo(Rs.Fields("CODICE_FISCALE"))
            txtNome.Text = Libreria.TNullo(Rs.Fields("RAGIONE_SOCIALE"))
            txtVia.Text = Libreria.TNullo(Rs.Fields("INDIRIZZO"))
            txtCivico.Text = Libreria.TNullo(Rs.Fields("NUMERO_CIVICO"))
            txtCAP.Text = Libreria.TNullo(Rs.Fields("CAP"))
            txtComune.Text = Libreria.TNullo(Rs.Fields("COMUNE"))
            txtProvincia.Text = Libreria.TNullo(Rs.Fields("PROVINCIA"))
            ' Uses the unit's phone unless it is blank after trimming. A unit phone of "  " falls
            ' back to the company phone.
            txtTelefono.Text = IIf(Trim(Libreria.TNullo(Rs.Fields("UNITA_LOCALI.TELEFONO"))) <> "", Libreria.TNullo(Rs.Fields("UNITA_LOCALI.TELEFONO")), Libreria.TNullo(Rs.Fields("AZIENDE.TELEFONO")))
            txtEMail.Text = Libreria.TNullo(Rs.Fields("EMAIL"))
        End If
        Rs.Close()
        Rs = Nothing
        RsUlMud.Close()
        RsUlMud = Nothing
    End Sub
End Class
