''' <summary>
''' Windows form for creating or editing a DDT document with three parties (cedente, cessionario,
''' trasportatore), a causale, a date, a number, a carico/scarico type and a list of material lines.
''' The parameterless constructor leaves ddtDoc empty, so the Load handler starts a new document.
''' The constructor taking a row ID preloads the document, so Load fills the controls for editing.
''' Search buttons and the detail buttons write straight into the shared ddtDoc, so the grid and the
''' document stay in step. Save checks the header, copies the remaining fields from the controls and
''' calls SaveToDB inside a database transaction.
''' </summary>
Public Class FormDDT
    Private ddtDoc As DDT
    Private editDetail As DDTDetail
    Private Sub cmdSearchCedente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchCedente.Click
        Dim newSearch As New SearchHelper()
        Dim res As UnitàLocale = newSearch.SelectUL()
        If Not res Is Nothing Then
            ddtDoc.Cedente = res
            txtCedente.Text = ddtDoc.Cedente.GetDescription(True)
        End If
    End Sub

    Private Sub cmdSearchCessionario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchCessionario.Click
        Dim newSearch As New SearchHelper()
        Dim res As UnitàLocale = newSearch.SelectUL()
        If Not res Is Nothing Then
            ddtDoc.Cessionario = res
            txtCessionario.Text = ddtDoc.Cessionario.GetDescription(True)
        End If
    End Sub

    Private Sub cmdSearchTrasportatore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchTrasportatore.Click
        Dim newSearch As New SearchHelper()
        Dim res As UnitàLocale = newSearch.SelectUL()
        If Not res Is Nothing Then
            ddtDoc.Trasportatore = res
            txtTrasportatore.Text = ddtDoc.Trasportatore.GetDescription(True)
        End If
    End Sub
    ''' <summary>
    ''' The scarico option lists materials from EOWHelper, otherwise from the local archive. Each
    ''' entry keys on Id_Materiale and shows "code - description - type", so
    ''' cmbMateriale.SelectedValue yields the material ID.
    ''' </summary>
    Private Sub LoadMateriali(ByVal useEOW As Boolean)
        Dim listaMateriali As DAO.Recordset
        Dim myMateriali As New List(Of KeyValuePair(Of Integer, String))

        If useEOW Then
            listaMateriali = EOWHelper.GetMateriali
        Else
            listaMateriali = VariabiliCostanti.FunzioniArchivi.ListaMateriali
        End If

        Do While Not listaMateriali.EOF
            myMateriali.Add(New KeyValuePair(Of Integer, String)( _
                            CInt(TNullo(listaMateriali.Fields("Id_Materiale"))), _
                            TNullo(listaMateriali.Fields("Cod_Materiale")) & " - " & TNullo(listaMateriali.Fields("Des_Materiale")) & " - " & _
                            TNullo(listaMateriali.Fields("Tipo_Materiale"))))

            listaMateriali.MoveNext()
        Loop
        ' The recordset is closed only after the whole list is built, because the combo is bound
        ' to the finished list rather than the recordset.
        listaMateriali.Close()
        cmbMateriale.DataSource = myMateriali
        cmbMateriale.ValueMember = "Key"
        cmbMateriale.DisplayMember = "Value"
    End Sub
    Private Sub LoadCausali()
        Dim rs As DAO.Recordset
        Dim myCausali As New List(Of KeyValuePair(Of Integer, String))
        Dim sql As String = "SELECT RowID, Descrizione FROM tCausali"

        ' Binding with Key/Value means cmbCausale.SelectedValue is the RowID, which both the edit
        ' path and the save path rely on.
        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        Do While Not rs.EOF
            myCausali.Add(New KeyValuePair(Of Integer, String)( _
                            CInt(TNullo(rs.Fields("RowID"))), _
                            TNullo(rs.Fields("Descrizione"))))
            rs.MoveNext()
        Loop
        rs.Close()

        cmbCausale.DataSource = myCausali
        cmbCausale.ValueMember = "Key"
        cmbCausale.DisplayMember = "Value"
    End Sub
    Private Function GetNextDDTNumber() As Integer
        ' For example, a last stored number of 41 proposes 42; the user may still override it
        ' through the number field.
        Return DDT.GetLastDDTNumber + 1
    End Function

    Private Sub FormDDT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Causali must be loaded before the edit branch below sets cmbCausale.SelectedValue, or
        ' there would be no item to select.
        LoadCausali()
        LoadMateriali(rdScarico.Checked())

        ' The description column takes the list width minus 85 pixels, leaving room for the
        ' 80-pixel quantity column.
        lvDettagli.Columns.Add("Descrizione").Width = lvDettagli.Width - 85
        lvDettagli.Columns.Add("Quantità").Width = 80

        If ddtDoc Is Nothing Then
            ddtDoc = New DDT
            txtNumeroDDT.Text = GetNextDDTNumber()
        Else
            Me.Text = "Modifica DDT"
            txtNumeroDDT.Text = ddtDoc.Numero
            ' Setting either radio button can raise rdScarico_CheckedChanged, which reloads the
            ' materials to match the stored type.
            Select Case ddtDoc.TipoDocumento
                Case "C"c
                    rdCarico.Checked = True
                Case "S"c
                    rdScarico.Checked = True
            End Select
            txtCedente.Text = ddtDoc.Cedente.GetDescription(True)
            txtCessionario.Text = ddtDoc.Cessionario.GetDescription(True)
            txtTrasportatore.Text = ddtDoc.Trasportatore.GetDescription(True)
            cmbCausale.SelectedValue = ddtDoc.ID_Causale
            dtpDataDDT.Value = ddtDoc.Data
            ' Existing lines only go into the ListView here; they are already in ddtDoc.details,
            ' so they are not added again.
            For Each detail As DDTDetail In ddtDoc.details
                AddDetail(detail)
            Next
            lvDettagli.Refresh()

        End If

    End Sub
    Private Function ValidateDetailInput() As Boolean
        ' The price field is reset to 0 on every validation, so each new line is built with a zero
        ' price per kg.
        txtImportoKg.Text = 0
        Dim giacenzaMat As Decimal

        ' An empty or non-numeric quantity fails silently, with no message, and the line is not
        ' added.
        If cmbMateriale.SelectedItem Is Nothing OrElse String.IsNullOrEmpty(txtQuantita.Text) _
            OrElse Not IsNumeric(txtQuantita.Text) Then
            ValidateDetailInput = False
            Exit Function
        End If
        giacenzaMat = EOWHelper.GetGiacenzaMateriale(cmbMateriale.SelectedValue)
        ' Only scarico lines are checked against EOW stock; for example, 120 kg against a stock of
        ' 100 shows the warning and rejects the line. Carico lines still query the stock but
        ' ignore the result.
        If rdScarico.Checked And (Decimal.Parse(txtQuantita.Text) > giacenzaMat) Then
            MessageBox.Show("La quantità indicata è maggiore della giacenza in EOW." & vbNewLine & _
                            "Giacenza attuale (Kg): " & giacenzaMat.ToString("#.00"), "Attenzione", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ValidateDetailInput = False
        Else
            ValidateDetailInput = True
        End If

        Exit Function
    End Function
    Private Sub cmdAddDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDetail.Click
        Dim nDetail As DDTDetail


        If ValidateDetailInput() Then
            nDetail = New DDTDetail(CInt(cmbMateriale.SelectedValue), cmbMateriale.Text, Decimal.Parse(txtQuantita.Text), _
                                    Decimal.Parse(txtImportoKg.Text))
            ' The line takes the document's current RowID and is added both to ddtDoc.details and
            ' to the grid, so the two stay aligned.
            nDetail.DdtRowID = ddtDoc.RowID
            ddtDoc.details.Add(nDetail)
            AddDetail(nDetail)
        End If

    End Sub
    Private Sub AddDetail(ByVal detail As DDTDetail)
        Dim item As ListViewItem

        ' The first column shows the description and the sub-items show quantity, price and a
        ' total formatted with "#.00". The format drops the leading zero, so 0.5 shows as ".50".
        item = New ListViewItem(detail.DescrizioneMateriale)
        item.SubItems.Add(detail.QuantitaKg)
        item.SubItems.Add(detail.ImportoKg)
        item.SubItems.Add(String.Format("{0:#.00}", detail.Totale))
        ' The Tag holds the DDTDetail object itself, which is what the delete handler reads back.
        item.Tag = detail
        lvDettagli.Items.Add(item)

    End Sub

    Private Sub cmdDeleteDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteDetail.Click
        For Each item As ListViewItem In lvDettagli.CheckedItems
            lvDettagli.Items.Remove(item)
            ' The detail object stays in ddtDoc.details and is only flagged with MustDelete, so
            ' only the grid row disappears at once.
            DirectCast(item.Tag, DDTDetail).MustDelete = True
        Next
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Sub New(ByVal DdtRowID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Loading an existing document here makes FormDDT_Load take its edit branch.
        ddtDoc = New DDT(DdtRowID)
    End Sub
    Private Function ValidateGeneralInput() As Boolean

        If ddtDoc.Cedente Is Nothing OrElse ddtDoc.Cessionario Is Nothing OrElse Not IsNumeric(txtNumeroDDT.Text) Then
            MessageBox.Show("Verificare i dati inseriti.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ValidateGeneralInput = False
            Exit Function
        End If

        ' And binds tighter than Or, so a taken number is rejected for a new document (RowID 0),
        ' or for an existing one whose number changed. Editing document 15 and keeping 15
        ' therefore passes even though 15 is taken.
        If Not DDT.IsNumberAvailable(CInt(txtNumeroDDT.Text)) And _
            (ddtDoc.Numero <> CDbl(txtNumeroDDT.Text) And ddtDoc.RowID <> 0 Or ddtDoc.RowID = 0) Then
            MessageBox.Show(String.Format("Il numero {0} è già stato assegnato.", txtNumeroDDT.Text), "Attenzione", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ValidateGeneralInput = False
        Else
            ' A missing carrier is replaced by an empty UnitàLocale so the save path always has an
            ' object.
            If ddtDoc.Trasportatore Is Nothing Then ddtDoc.Trasportatore = New UnitàLocale
            ValidateGeneralInput = True
        End If
    End Function

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' The number field is locked before validation and stays locked if validation fails;
            ' double-clicking the label unlocks it again.
            txtNumeroDDT.Enabled = False
            If Not ValidateGeneralInput() Then Exit Sub
            ddtDoc.ID_Causale = CInt(cmbCausale.SelectedValue)
            ddtDoc.Data = dtpDataDDT.Value
            ddtDoc.Numero = CInt(txtNumeroDDT.Text)
            ' IIf returns Object, so CChar turns "S" or "C" into the Char that TipoDocumento
            ' compares against in the Load handler.
            ddtDoc.TipoDocumento = CChar(IIf(rdScarico.Checked, "S", "C"))

            VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
            ' SaveToDB runs inside the transaction, so an exception anywhere in it leads to the
            ' rollback below.
            VariabiliCostanti.FunzioniDatabase.InizioTransazione()
            ddtDoc.SaveToDB()
            VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
            Me.Close()
        Catch ex As Exception
            ' On failure the error is logged, the user is told the operation was cancelled, and
            ' the form closes just as it does on success.
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
            Logger.WriteLog(ex.Message, "FormDDT.cmdSave", True)
            MessageBox.Show("Si è verificato un errore durante l'inserimento. Controllare il log per dettagli." & vbNewLine & _
                            "L'operazione è stata annullata.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub

    Private Sub rdScarico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdScarico.CheckedChanged
        ' Switching between scarico and carico swaps the material source and rebinds the combo,
        ' which discards the current selection.
        LoadMateriali(rdScarico.Checked())
    End Sub

    Private Sub lvDettagli_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvDettagli.DoubleClick

    End Sub

    Private Sub txtNumeroDDT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroDDT.TextChanged

    End Sub

    Private Sub txtNumeroDDT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroDDT.DoubleClick

    End Sub

    Private Sub lblNumeroDDT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNumeroDDT.DoubleClick
        ' Only enabling the field asks for confirmation; disabling it happens at once.
        If Not txtNumeroDDT.Enabled Then
            If MessageBox.Show("Abilitare il campo Numero DDT alla modifica?", "Modifica numerazione", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No _
                        Then Exit Sub
        End If
        txtNumeroDDT.Enabled = Not txtNumeroDDT.Enabled
    End Sub

    Private Sub lblNumeroDDT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNumeroDDT.Click

    End Sub
End Class
