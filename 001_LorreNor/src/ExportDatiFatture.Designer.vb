<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportDatiFatture
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim cmdLoadData As System.Windows.Forms.Button
        Dim Label3 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim lnkDeselectAll As System.Windows.Forms.LinkLabel
        Dim lnkSelectAll As System.Windows.Forms.LinkLabel
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportDatiFatture))
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.cmdEsporta = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkForceExport = New System.Windows.Forms.CheckBox()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.chkEnableAutoExport = New System.Windows.Forms.CheckBox()
        Me.cmdSelectPath = New System.Windows.Forms.Button()
        Me.txtDestPath = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdSelectUnitaLocale = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUnitaLocale = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lvAziende = New System.Windows.Forms.ListView()
        Me.RagioneSociale = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusLabel = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        lnkDeselectAll = New System.Windows.Forms.LinkLabel()
        lnkSelectAll = New System.Windows.Forms.LinkLabel()
        cmdLoadData = New System.Windows.Forms.Button()
        Label3 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.Location = New System.Drawing.Point(6, 65)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(643, 17)
        Label4.TabIndex = 15
        Label4.Text = "Selezionare le aziende da esportare. Le aziende non selezionate verranno escluse " & _
            "dall'esportazione"
        '
        'lnkDeselectAll
        '
        lnkDeselectAll.AutoSize = True
        lnkDeselectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lnkDeselectAll.Location = New System.Drawing.Point(100, 90)
        lnkDeselectAll.Name = "lnkDeselectAll"
        lnkDeselectAll.Size = New System.Drawing.Size(102, 15)
        lnkDeselectAll.TabIndex = 14
        lnkDeselectAll.TabStop = True
        lnkDeselectAll.Text = "Deseleziona tutto"
        AddHandler lnkDeselectAll.LinkClicked, AddressOf Me.lnkDeselectAll_LinkClicked
        '
        'lnkSelectAll
        '
        lnkSelectAll.AutoSize = True
        lnkSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lnkSelectAll.Location = New System.Drawing.Point(6, 90)
        lnkSelectAll.Name = "lnkSelectAll"
        lnkSelectAll.Size = New System.Drawing.Size(88, 15)
        lnkSelectAll.TabIndex = 13
        lnkSelectAll.TabStop = True
        lnkSelectAll.Text = "Seleziona tutto"
        AddHandler lnkSelectAll.LinkClicked, AddressOf Me.lnkSelectAll_LinkClicked
        '
        'cmdLoadData
        '
        cmdLoadData.Location = New System.Drawing.Point(587, 28)
        cmdLoadData.Name = "cmdLoadData"
        cmdLoadData.Size = New System.Drawing.Size(75, 23)
        cmdLoadData.TabIndex = 21
        cmdLoadData.Text = "Cerca"
        cmdLoadData.UseVisualStyleBackColor = True
        AddHandler cmdLoadData.Click, AddressOf Me.cmdLoadData_Click
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(307, 33)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(58, 13)
        Label3.TabIndex = 20
        Label3.Text = "Data finale"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(20, 33)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(64, 13)
        Label2.TabIndex = 19
        Label2.Text = "Data iniziale"
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New System.Drawing.Point(607, 507)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.cmdAnnulla.TabIndex = 6
        Me.cmdAnnulla.Text = "Chiudi"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'cmdEsporta
        '
        Me.cmdEsporta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEsporta.Location = New System.Drawing.Point(526, 507)
        Me.cmdEsporta.Name = "cmdEsporta"
        Me.cmdEsporta.Size = New System.Drawing.Size(75, 23)
        Me.cmdEsporta.TabIndex = 7
        Me.cmdEsporta.Text = "Esporta"
        Me.cmdEsporta.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkForceExport)
        Me.GroupBox1.Controls.Add(Me.cmdSaveSettings)
        Me.GroupBox1.Controls.Add(Me.chkEnableAutoExport)
        Me.GroupBox1.Controls.Add(Me.cmdSelectPath)
        Me.GroupBox1.Controls.Add(Me.txtDestPath)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdSelectUnitaLocale)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtUnitaLocale)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(668, 104)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Impostazioni"
        '
        'chkForceExport
        '
        Me.chkForceExport.AutoSize = True
        Me.chkForceExport.Location = New System.Drawing.Point(135, 71)
        Me.chkForceExport.Name = "chkForceExport"
        Me.chkForceExport.Size = New System.Drawing.Size(150, 17)
        Me.chkForceExport.TabIndex = 25
        Me.chkForceExport.Text = "Includi record già esportati"
        Me.chkForceExport.UseVisualStyleBackColor = True
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.Location = New System.Drawing.Point(512, 72)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(150, 23)
        Me.cmdSaveSettings.TabIndex = 24
        Me.cmdSaveSettings.Text = "Salva impostazioni"
        Me.cmdSaveSettings.UseVisualStyleBackColor = True
        Me.cmdSaveSettings.Visible = False
        '
        'chkEnableAutoExport
        '
        Me.chkEnableAutoExport.Location = New System.Drawing.Point(291, 72)
        Me.chkEnableAutoExport.Name = "chkEnableAutoExport"
        Me.chkEnableAutoExport.Size = New System.Drawing.Size(215, 38)
        Me.chkEnableAutoExport.TabIndex = 23
        Me.chkEnableAutoExport.Text = "Abilita esportazione contestuale alla stampa del registro"
        Me.chkEnableAutoExport.UseVisualStyleBackColor = True
        Me.chkEnableAutoExport.Visible = False
        '
        'cmdSelectPath
        '
        Me.cmdSelectPath.Location = New System.Drawing.Point(629, 43)
        Me.cmdSelectPath.Name = "cmdSelectPath"
        Me.cmdSelectPath.Size = New System.Drawing.Size(33, 23)
        Me.cmdSelectPath.TabIndex = 22
        Me.cmdSelectPath.Text = "..."
        Me.cmdSelectPath.UseVisualStyleBackColor = True
        '
        'txtDestPath
        '
        Me.txtDestPath.Location = New System.Drawing.Point(135, 45)
        Me.txtDestPath.Name = "txtDestPath"
        Me.txtDestPath.Size = New System.Drawing.Size(488, 20)
        Me.txtDestPath.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Percorso di esportazione"
        '
        'cmdSelectUnitaLocale
        '
        Me.cmdSelectUnitaLocale.Location = New System.Drawing.Point(629, 19)
        Me.cmdSelectUnitaLocale.Name = "cmdSelectUnitaLocale"
        Me.cmdSelectUnitaLocale.Size = New System.Drawing.Size(33, 23)
        Me.cmdSelectUnitaLocale.TabIndex = 19
        Me.cmdSelectUnitaLocale.Text = "..."
        Me.cmdSelectUnitaLocale.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Unità locale"
        '
        'txtUnitaLocale
        '
        Me.txtUnitaLocale.Location = New System.Drawing.Point(135, 19)
        Me.txtUnitaLocale.Name = "txtUnitaLocale"
        Me.txtUnitaLocale.Size = New System.Drawing.Size(488, 20)
        Me.txtUnitaLocale.TabIndex = 17
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(cmdLoadData)
        Me.GroupBox2.Controls.Add(Label3)
        Me.GroupBox2.Controls.Add(Label2)
        Me.GroupBox2.Controls.Add(Me.dtpEndDate)
        Me.GroupBox2.Controls.Add(Me.dtpStartDate)
        Me.GroupBox2.Controls.Add(Label4)
        Me.GroupBox2.Controls.Add(lnkDeselectAll)
        Me.GroupBox2.Controls.Add(lnkSelectAll)
        Me.GroupBox2.Controls.Add(Me.lvAziende)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(668, 379)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Selezione movimenti"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Location = New System.Drawing.Point(371, 29)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpEndDate.TabIndex = 18
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Location = New System.Drawing.Point(90, 29)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpStartDate.TabIndex = 17
        '
        'lvAziende
        '
        Me.lvAziende.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAziende.CheckBoxes = True
        Me.lvAziende.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.RagioneSociale})
        Me.lvAziende.FullRowSelect = True
        Me.lvAziende.GridLines = True
        Me.lvAziende.Location = New System.Drawing.Point(6, 108)
        Me.lvAziende.Name = "lvAziende"
        Me.lvAziende.ShowGroups = False
        Me.lvAziende.Size = New System.Drawing.Size(656, 265)
        Me.lvAziende.TabIndex = 12
        Me.lvAziende.UseCompatibleStateImageBehavior = False
        Me.lvAziende.View = System.Windows.Forms.View.Details
        '
        'RagioneSociale
        '
        Me.RagioneSociale.Text = "Ragione Sociale"
        Me.RagioneSociale.Width = 665
        '
        'StatusLabel
        '
        Me.StatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Location = New System.Drawing.Point(12, 507)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(508, 23)
        Me.StatusLabel.TabIndex = 14
        '
        'ExportDatiFatture
        '
        Me.AcceptButton = Me.cmdEsporta
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(694, 542)
        Me.Controls.Add(Me.StatusLabel)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdEsporta)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(700, 350)
        Me.Name = "ExportDatiFatture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Dati Fatturazione"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdEsporta As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSelectUnitaLocale As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtUnitaLocale As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lvAziende As System.Windows.Forms.ListView
    Friend WithEvents RagioneSociale As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectPath As System.Windows.Forms.Button
    Friend WithEvents txtDestPath As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEnableAutoExport As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Friend WithEvents chkForceExport As System.Windows.Forms.CheckBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
End Class
