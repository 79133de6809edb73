<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportDatiBolle
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportDatiBolle))
        Me.gbSelezioneMovimenti = New System.Windows.Forms.GroupBox
        Me.optSearchByDate = New System.Windows.Forms.RadioButton
        Me.optSearchByNumber = New System.Windows.Forms.RadioButton
        Me.txtFinalNumber = New System.Windows.Forms.TextBox
        Me.txtStartNumber = New System.Windows.Forms.TextBox
        Me.lblFinalNumReg = New System.Windows.Forms.Label
        Me.lblStartNumReg = New System.Windows.Forms.Label
        Me.lblFinalDate = New System.Windows.Forms.Label
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.dtpFinalDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtUnitaLocale = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdSelectUnitaLocale = New System.Windows.Forms.Button
        Me.chkEnableAutoExport = New System.Windows.Forms.CheckBox
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.txtDestPath = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdSelectPath = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.gbSelezioneMovimenti.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSelezioneMovimenti
        '
        Me.gbSelezioneMovimenti.Controls.Add(Me.optSearchByDate)
        Me.gbSelezioneMovimenti.Controls.Add(Me.optSearchByNumber)
        Me.gbSelezioneMovimenti.Controls.Add(Me.txtFinalNumber)
        Me.gbSelezioneMovimenti.Controls.Add(Me.txtStartNumber)
        Me.gbSelezioneMovimenti.Controls.Add(Me.lblFinalNumReg)
        Me.gbSelezioneMovimenti.Controls.Add(Me.lblStartNumReg)
        Me.gbSelezioneMovimenti.Controls.Add(Me.lblFinalDate)
        Me.gbSelezioneMovimenti.Controls.Add(Me.lblStartDate)
        Me.gbSelezioneMovimenti.Controls.Add(Me.dtpFinalDate)
        Me.gbSelezioneMovimenti.Controls.Add(Me.dtpStartDate)
        Me.gbSelezioneMovimenti.Location = New System.Drawing.Point(12, 140)
        Me.gbSelezioneMovimenti.Name = "gbSelezioneMovimenti"
        Me.gbSelezioneMovimenti.Size = New System.Drawing.Size(668, 92)
        Me.gbSelezioneMovimenti.TabIndex = 1
        Me.gbSelezioneMovimenti.TabStop = False
        Me.gbSelezioneMovimenti.Text = "Selezione Movimenti"
        '
        'optSearchByDate
        '
        Me.optSearchByDate.AutoSize = True
        Me.optSearchByDate.Location = New System.Drawing.Point(15, 62)
        Me.optSearchByDate.Name = "optSearchByDate"
        Me.optSearchByDate.Size = New System.Drawing.Size(14, 13)
        Me.optSearchByDate.TabIndex = 7
        Me.optSearchByDate.UseVisualStyleBackColor = True
        '
        'optSearchByNumber
        '
        Me.optSearchByNumber.AutoSize = True
        Me.optSearchByNumber.Checked = True
        Me.optSearchByNumber.Location = New System.Drawing.Point(15, 25)
        Me.optSearchByNumber.Name = "optSearchByNumber"
        Me.optSearchByNumber.Size = New System.Drawing.Size(14, 13)
        Me.optSearchByNumber.TabIndex = 6
        Me.optSearchByNumber.TabStop = True
        Me.optSearchByNumber.UseVisualStyleBackColor = True
        '
        'txtFinalNumber
        '
        Me.txtFinalNumber.Location = New System.Drawing.Point(420, 22)
        Me.txtFinalNumber.MaxLength = 9
        Me.txtFinalNumber.Name = "txtFinalNumber"
        Me.txtFinalNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtFinalNumber.TabIndex = 1
        '
        'txtStartNumber
        '
        Me.txtStartNumber.Location = New System.Drawing.Point(141, 22)
        Me.txtStartNumber.MaxLength = 9
        Me.txtStartNumber.Name = "txtStartNumber"
        Me.txtStartNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtStartNumber.TabIndex = 0
        '
        'lblFinalNumReg
        '
        Me.lblFinalNumReg.AutoSize = True
        Me.lblFinalNumReg.Location = New System.Drawing.Point(330, 25)
        Me.lblFinalNumReg.Name = "lblFinalNumReg"
        Me.lblFinalNumReg.Size = New System.Drawing.Size(84, 13)
        Me.lblFinalNumReg.TabIndex = 5
        Me.lblFinalNumReg.Text = "N° registro finale"
        '
        'lblStartNumReg
        '
        Me.lblStartNumReg.AutoSize = True
        Me.lblStartNumReg.Location = New System.Drawing.Point(45, 25)
        Me.lblStartNumReg.Name = "lblStartNumReg"
        Me.lblStartNumReg.Size = New System.Drawing.Size(90, 13)
        Me.lblStartNumReg.TabIndex = 4
        Me.lblStartNumReg.Text = "N° registro iniziale"
        '
        'lblFinalDate
        '
        Me.lblFinalDate.AutoSize = True
        Me.lblFinalDate.Location = New System.Drawing.Point(356, 64)
        Me.lblFinalDate.Name = "lblFinalDate"
        Me.lblFinalDate.Size = New System.Drawing.Size(58, 13)
        Me.lblFinalDate.TabIndex = 3
        Me.lblFinalDate.Text = "Data finale"
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(45, 64)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(64, 13)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "Data iniziale"
        '
        'dtpFinalDate
        '
        Me.dtpFinalDate.Location = New System.Drawing.Point(420, 60)
        Me.dtpFinalDate.Name = "dtpFinalDate"
        Me.dtpFinalDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpFinalDate.TabIndex = 3
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(115, 60)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpStartDate.TabIndex = 2
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Location = New System.Drawing.Point(526, 248)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 23)
        Me.cmdExport.TabIndex = 2
        Me.cmdExport.Text = "Esporta"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(607, 248)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Chiudi"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtUnitaLocale)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdSelectUnitaLocale)
        Me.GroupBox1.Controls.Add(Me.chkEnableAutoExport)
        Me.GroupBox1.Controls.Add(Me.cmdSaveSettings)
        Me.GroupBox1.Controls.Add(Me.txtDestPath)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmdSelectPath)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(668, 122)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Impostazioni"
        '
        'txtUnitaLocale
        '
        Me.txtUnitaLocale.Location = New System.Drawing.Point(141, 21)
        Me.txtUnitaLocale.Name = "txtUnitaLocale"
        Me.txtUnitaLocale.Size = New System.Drawing.Size(485, 20)
        Me.txtUnitaLocale.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Unità locale:"
        '
        'cmdSelectUnitaLocale
        '
        Me.cmdSelectUnitaLocale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectUnitaLocale.Location = New System.Drawing.Point(632, 19)
        Me.cmdSelectUnitaLocale.Name = "cmdSelectUnitaLocale"
        Me.cmdSelectUnitaLocale.Size = New System.Drawing.Size(30, 23)
        Me.cmdSelectUnitaLocale.TabIndex = 1
        Me.cmdSelectUnitaLocale.Text = "..."
        Me.cmdSelectUnitaLocale.UseVisualStyleBackColor = True
        '
        'chkEnableAutoExport
        '
        Me.chkEnableAutoExport.AutoSize = True
        Me.chkEnableAutoExport.Location = New System.Drawing.Point(141, 73)
        Me.chkEnableAutoExport.Name = "chkEnableAutoExport"
        Me.chkEnableAutoExport.Size = New System.Drawing.Size(285, 17)
        Me.chkEnableAutoExport.TabIndex = 4
        Me.chkEnableAutoExport.Text = "Abilita esportazione contestuale alla stampa del registro"
        Me.chkEnableAutoExport.UseVisualStyleBackColor = True
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.Location = New System.Drawing.Point(512, 93)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(150, 23)
        Me.cmdSaveSettings.TabIndex = 5
        Me.cmdSaveSettings.Text = "Salva impostazioni"
        Me.cmdSaveSettings.UseVisualStyleBackColor = True
        '
        'txtDestPath
        '
        Me.txtDestPath.Location = New System.Drawing.Point(141, 47)
        Me.txtDestPath.Name = "txtDestPath"
        Me.txtDestPath.Size = New System.Drawing.Size(485, 20)
        Me.txtDestPath.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Percorso di esportazione:"
        '
        'cmdSelectPath
        '
        Me.cmdSelectPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectPath.Location = New System.Drawing.Point(632, 45)
        Me.cmdSelectPath.Name = "cmdSelectPath"
        Me.cmdSelectPath.Size = New System.Drawing.Size(30, 23)
        Me.cmdSelectPath.TabIndex = 3
        Me.cmdSelectPath.Text = "..."
        Me.cmdSelectPath.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(9, 248)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(511, 23)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ExportDatiBolle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(694, 283)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.gbSelezioneMovimenti)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExportDatiBolle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Dati Bolle"
        Me.gbSelezioneMovimenti.ResumeLayout(False)
        Me.gbSelezioneMovimenti.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbSelezioneMovimenti As System.Windows.Forms.GroupBox
    Friend WithEvents txtFinalNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtStartNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblFinalNumReg As System.Windows.Forms.Label
    Friend WithEvents lblStartNumReg As System.Windows.Forms.Label
    Friend WithEvents lblFinalDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents dtpFinalDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Friend WithEvents txtDestPath As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectPath As System.Windows.Forms.Button
    Friend WithEvents chkEnableAutoExport As System.Windows.Forms.CheckBox
    Friend WithEvents txtUnitaLocale As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectUnitaLocale As System.Windows.Forms.Button
    Friend WithEvents optSearchByNumber As System.Windows.Forms.RadioButton
    Friend WithEvents optSearchByDate As System.Windows.Forms.RadioButton
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
