''' <summary>
''' Lets the user pick a local unit and a CSV destination, save them with an auto-export flag under
''' the BOLLE_EXPORT_SETTINGS configuration section, and run a manual export. The export selects
''' register rows by either a register-number range or a movement-date range. The chosen unit is
''' held in selectedUL: it is loaded from configuration when the form opens or replaced through the
''' unit search dialog, and its Riferimento goes into every export filter. The export button is
''' enabled or disabled only when the form loads and after a save. lblStatus shows the outcome of an
''' export and is cleared when a new export starts, when the label is clicked, or when either group
''' box is entered.
''' </summary>
Public Class ExportDatiBolle
    Private selectedUL As UnitàLocale

    ''' <summary>
    ''' The export button is enabled only when a unit is held and the path text is non-empty. This
    ''' is evaluated only at load and after saving.
    ''' </summary>
    Private Sub ValidateSettings()
        If (Not selectedUL Is Nothing) And (txtDestPath.Text.Length > 0) Then
            cmdExport.Enabled = True
        Else
            cmdExport.Enabled = False
        End If
    End Sub

    Private Sub ExportDatiBolle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkEnableAutoExport.Checked = FileConfigurazione.LeggiBool("BOLLE_EXPORT_SETTINGS", "ENABLE_AUTO_EXPORT")
        txtDestPath.Text = FileConfigurazione.Leggi("BOLLE_EXPORT_SETTINGS", "EXPORT_PATH", "")

        Dim ul As Integer
        ' An empty or non-numeric stored value leaves ul at 0, so no unit is preselected. Only a
        ' positive reference builds a UnitàLocale.
        Integer.TryParse(FileConfigurazione.Leggi("BOLLE_EXPORT_SETTINGS", "UNITA_LOCALE", ""), ul)
        If ul > 0 Then
            selectedUL = New UnitàLocale(ul)
            txtUnitaLocale.Text = selectedUL.GetDescription(True)
        End If
        ' Setting today as the maximum keeps both pickers from selecting a future date.
        dtpStartDate.MaxDate = Date.Now
        dtpFinalDate.MaxDate = Date.Now
        ValidateSettings()
    End Sub

    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        ' Both checks run before any write, so this button never stores a partial set of settings.
        If selectedUL Is Nothing Then
            MessageBox.Show("Selezionare l'unità locale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If String.IsNullOrEmpty(txtDestPath.Text) Then
            MessageBox.Show("Impostare il percorso di esportazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        FileConfigurazione.Scrivi("BOLLE_EXPORT_SETTINGS", "UNITA_LOCALE", selectedUL.Riferimento.ToString)
        FileConfigurazione.Scrivi("BOLLE_EXPORT_SETTINGS", "ENABLE_AUTO_EXPORT", chkEnableAutoExport.Checked.ToString)
        FileConfigurazione.Scrivi("BOLLE_EXPORT_SETTINGS", "EXPORT_PATH", txtDestPath.Text)
        ValidateSettings()
    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        ' The exporter gets the path currently in the text box, which may differ from the saved
        ' one.
        Dim bolleExporter As BolleExporter = New BolleExporter(txtDestPath.Text)
        Dim answer As Boolean
        Dim filter As String
        ClearExportStatus()
        If optSearchByNumber.Checked Then
            Dim startNumber As Integer
            Dim finalNumber As Integer
            ' If either bound is not an integer, failure is shown and the exporter is never
            ' called.
            If Not Integer.TryParse(txtStartNumber.Text, startNumber) OrElse Not Integer.TryParse(txtFinalNumber.Text, finalNumber) Then
                UpdateExportStatus(False)
                Exit Sub
            End If
            ' Both bounds are inclusive. For example, 10 and 25 select register numbers 10 through
            ' 25 of the selected unit.
            filter = "WHERE [REG].NUMERO_REGISTRO >= {0} AND [REG].NUMERO_REGISTRO <= {1} AND [REG].UNITA_LOCALE = {2} "
            answer = bolleExporter.Export(String.Format(filter, startNumber, finalNumber, selectedUL.Riferimento), selectedUL.Riferimento, True)
        Else
            ' The yyyy/MM/dd format drops the pickers' time of day, and each date is wrapped in #
            ' delimiters inside the filter.
            filter = "WHERE [REG].DATA_MOVIMENTO >= #{0}# AND [REG].DATA_MOVIMENTO <= #{1}# AND [REG].UNITA_LOCALE = {2} "
            answer = bolleExporter.Export(String.Format(filter, dtpStartDate.Value.ToString("yyyy/MM/dd"), dtpFinalDate.Value.ToString("yyyy/MM/dd"), selectedUL.Riferimento), selectedUL.Riferimento, True)
        End If
        UpdateExportStatus(answer)
    End Sub

    Private Sub UpdateExportStatus(ByVal IsExportSuccesful As Boolean)
        If IsExportSuccesful Then
            lblStatus.Text = "Export completato"
        Else
            lblStatus.Text = "Export fallito"
        End If
    End Sub

    Private Sub ClearExportStatus()
        lblStatus.Text = String.Empty
    End Sub

    Private Sub cmdSelectUnitaLocale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectUnitaLocale.Click
        Dim pickedUL As UnitàLocale = New UnitàLocale()
        ' The cessation filter is switched on only while the search dialog is open. The picked
        ' unit code comes back in Sistema.ScambioDati, and an empty value means nothing was
        ' picked.
        FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        FunzioniArchivi.FiltroCessate = False
        If Sistema.ScambioDati <> "" Then
            ' CShort throws if the returned text is not a number within Short range. selectedUL is
            ' replaced only when the picked unit exists.
            pickedUL.Riferimento = CShort(Sistema.ScambioDati)
            If pickedUL.Esiste Then
                selectedUL = pickedUL
                txtUnitaLocale.Text = selectedUL.GetDescription(True)
                If Not String.IsNullOrEmpty(txtDestPath.Text) Then
                    ' The existing folder is kept and only the file name changes. For example,
                    ' C:\Export\old.csv becomes C:\Export\DatiBolle_<decoded activity type>.csv.
                    txtDestPath.Text = IO.Path.Combine(IO.Path.GetDirectoryName(txtDestPath.Text), String.Format("DatiBolle_{0}.csv", selectedUL.TipoAttivitaDecodificata))
                End If
            End If
        End If
    End Sub


    Private Sub optSearchByNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles optSearchByNumber.CheckedChanged

        ' Each input group is enabled from its own option's state, so exactly the number inputs or
        ' the date inputs are active.
        lblStartNumReg.Enabled = optSearchByNumber.Checked
        lblFinalNumReg.Enabled = optSearchByNumber.Checked
        txtStartNumber.Enabled = optSearchByNumber.Checked
        txtFinalNumber.Enabled = optSearchByNumber.Checked

        lblStartDate.Enabled = optSearchByDate.Checked
        lblFinalDate.Enabled = optSearchByDate.Checked
        dtpStartDate.Enabled = optSearchByDate.Checked
        dtpFinalDate.Enabled = optSearchByDate.Checked
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    End Sub

    Private Sub lblStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStatus.Click
        ClearExportStatus()
    End Sub

    Private Sub GroupBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles GroupBox1.Enter, gbSelezioneMovimenti.Enter
        ClearExportStatus()
    End Sub

    Private Sub cmdSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectPath.Click
        ' An open dialog is used as a save picker. CheckFileExists False allows naming a file that
        ' does not exist yet, while CheckPathExists still requires an existing folder.
        Dim saveDialog As OpenFileDialog
        Dim result As DialogResult
        saveDialog = New OpenFileDialog
        With saveDialog
            .Title = "Impostare il percorso di esportazione delle Bolle"
            ' With no current path the dialog starts at My Computer; otherwise it starts in the
            ' current file's folder.
            .InitialDirectory = If(String.IsNullOrEmpty(txtDestPath.Text), Environment.GetFolderPath(Environment.SpecialFolder.MyComputer), IO.Path.GetDirectoryName(txtDestPath.Text))
            .Filter = "CSV (*.csv)|*.csv|Tutti i file (*.*)|*.*"
            If selectedUL IsNot Nothing Then
                .FileName = String.Format("DatiBolle_{0}.csv", selectedUL.TipoAttivitaDecodificata)
            End If
            .CheckPathExists = True
            .CheckFileExists = False
            .Multiselect = False
            result = .ShowDialog()
        End With
        If (result = Windows.Forms.DialogResult.OK) Then
            txtDestPath.Text = saveDialog.FileName()
        End If
    End Sub

    Private Sub txtUnitaLocale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUnitaLocale.TextChanged

    End Sub
End Class
