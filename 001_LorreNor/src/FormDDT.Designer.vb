<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDDT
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabGenerale = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdCarico = New System.Windows.Forms.RadioButton()
        Me.rdScarico = New System.Windows.Forms.RadioButton()
        Me.txtAliquotaIVA = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbCausale = New System.Windows.Forms.ComboBox()
        Me.cmdSearchCessionario = New System.Windows.Forms.Button()
        Me.cmdSearchTrasportatore = New System.Windows.Forms.Button()
        Me.cmdSearchCedente = New System.Windows.Forms.Button()
        Me.txtCessionario = New System.Windows.Forms.TextBox()
        Me.txtTrasportatore = New System.Windows.Forms.TextBox()
        Me.txtCedente = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNumeroDDT = New System.Windows.Forms.TextBox()
        Me.lblNumeroDDT = New System.Windows.Forms.Label()
        Me.dtpDataDDT = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabDettagli = New System.Windows.Forms.TabPage()
        Me.cmbMateriale = New System.Windows.Forms.ComboBox()
        Me.txtImportoKg = New System.Windows.Forms.TextBox()
        Me.txtQuantita = New System.Windows.Forms.TextBox()
        Me.cmdDeleteDetail = New System.Windows.Forms.Button()
        Me.cmdAddDetail = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lvDettagli = New System.Windows.Forms.ListView()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabGenerale.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabDettagli.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabGenerale)
        Me.TabControl1.Controls.Add(Me.TabDettagli)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(613, 277)
        Me.TabControl1.TabIndex = 0
        '
        'TabGenerale
        '
        Me.TabGenerale.Controls.Add(Me.GroupBox1)
        Me.TabGenerale.Controls.Add(Me.txtAliquotaIVA)
        Me.TabGenerale.Controls.Add(Me.Label10)
        Me.TabGenerale.Controls.Add(Me.Label9)
        Me.TabGenerale.Controls.Add(Me.cmbCausale)
        Me.TabGenerale.Controls.Add(Me.cmdSearchCessionario)
        Me.TabGenerale.Controls.Add(Me.cmdSearchTrasportatore)
        Me.TabGenerale.Controls.Add(Me.cmdSearchCedente)
        Me.TabGenerale.Controls.Add(Me.txtCessionario)
        Me.TabGenerale.Controls.Add(Me.txtTrasportatore)
        Me.TabGenerale.Controls.Add(Me.txtCedente)
        Me.TabGenerale.Controls.Add(Me.Label5)
        Me.TabGenerale.Controls.Add(Me.Label4)
        Me.TabGenerale.Controls.Add(Me.Label3)
        Me.TabGenerale.Controls.Add(Me.txtNumeroDDT)
        Me.TabGenerale.Controls.Add(Me.lblNumeroDDT)
        Me.TabGenerale.Controls.Add(Me.dtpDataDDT)
        Me.TabGenerale.Controls.Add(Me.Label1)
        Me.TabGenerale.Location = New System.Drawing.Point(4, 22)
        Me.TabGenerale.Name = "TabGenerale"
        Me.TabGenerale.Padding = New System.Windows.Forms.Padding(3)
        Me.TabGenerale.Size = New System.Drawing.Size(605, 251)
        Me.TabGenerale.TabIndex = 0
        Me.TabGenerale.Text = "Generale"
        Me.TabGenerale.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdCarico)
        Me.GroupBox1.Controls.Add(Me.rdScarico)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(244, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tipo DDT"
        '
        'rdCarico
        '
        Me.rdCarico.AutoSize = True
        Me.rdCarico.Location = New System.Drawing.Point(136, 19)
        Me.rdCarico.Name = "rdCarico"
        Me.rdCarico.Size = New System.Drawing.Size(55, 17)
        Me.rdCarico.TabIndex = 22
        Me.rdCarico.Text = "Carico"
        Me.rdCarico.UseVisualStyleBackColor = True
        '
        'rdScarico
        '
        Me.rdScarico.AutoSize = True
        Me.rdScarico.Checked = True
        Me.rdScarico.Location = New System.Drawing.Point(45, 19)
        Me.rdScarico.Name = "rdScarico"
        Me.rdScarico.Size = New System.Drawing.Size(61, 17)
        Me.rdScarico.TabIndex = 21
        Me.rdScarico.TabStop = True
        Me.rdScarico.Text = "Scarico"
        Me.rdScarico.UseVisualStyleBackColor = True
        '
        'txtAliquotaIVA
        '
        Me.txtAliquotaIVA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtAliquotaIVA.Enabled = False
        Me.txtAliquotaIVA.Location = New System.Drawing.Point(91, 92)
        Me.txtAliquotaIVA.Name = "txtAliquotaIVA"
        Me.txtAliquotaIVA.Size = New System.Drawing.Size(100, 20)
        Me.txtAliquotaIVA.TabIndex = 4
        Me.txtAliquotaIVA.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Location = New System.Drawing.Point(8, 95)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Aliquota IVA"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Causale"
        '
        'cmbCausale
        '
        Me.cmbCausale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCausale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbCausale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbCausale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmbCausale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCausale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCausale.FormattingEnabled = True
        Me.cmbCausale.Location = New System.Drawing.Point(91, 64)
        Me.cmbCausale.Name = "cmbCausale"
        Me.cmbCausale.Size = New System.Drawing.Size(478, 21)
        Me.cmbCausale.TabIndex = 3
        '
        'cmdSearchCessionario
        '
        Me.cmdSearchCessionario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchCessionario.Location = New System.Drawing.Point(575, 170)
        Me.cmdSearchCessionario.Name = "cmdSearchCessionario"
        Me.cmdSearchCessionario.Size = New System.Drawing.Size(24, 20)
        Me.cmdSearchCessionario.TabIndex = 6
        Me.cmdSearchCessionario.Text = "..."
        Me.cmdSearchCessionario.UseVisualStyleBackColor = True
        '
        'cmdSearchTrasportatore
        '
        Me.cmdSearchTrasportatore.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchTrasportatore.Location = New System.Drawing.Point(575, 212)
        Me.cmdSearchTrasportatore.Name = "cmdSearchTrasportatore"
        Me.cmdSearchTrasportatore.Size = New System.Drawing.Size(24, 20)
        Me.cmdSearchTrasportatore.TabIndex = 7
        Me.cmdSearchTrasportatore.Text = "..."
        Me.cmdSearchTrasportatore.UseVisualStyleBackColor = True
        '
        'cmdSearchCedente
        '
        Me.cmdSearchCedente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchCedente.Location = New System.Drawing.Point(575, 128)
        Me.cmdSearchCedente.Name = "cmdSearchCedente"
        Me.cmdSearchCedente.Size = New System.Drawing.Size(24, 20)
        Me.cmdSearchCedente.TabIndex = 5
        Me.cmdSearchCedente.Text = "..."
        Me.cmdSearchCedente.UseVisualStyleBackColor = True
        '
        'txtCessionario
        '
        Me.txtCessionario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCessionario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCessionario.Location = New System.Drawing.Point(91, 171)
        Me.txtCessionario.Name = "txtCessionario"
        Me.txtCessionario.ReadOnly = True
        Me.txtCessionario.Size = New System.Drawing.Size(478, 20)
        Me.txtCessionario.TabIndex = 9
        Me.txtCessionario.TabStop = False
        '
        'txtTrasportatore
        '
        Me.txtTrasportatore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTrasportatore.Location = New System.Drawing.Point(91, 213)
        Me.txtTrasportatore.Name = "txtTrasportatore"
        Me.txtTrasportatore.ReadOnly = True
        Me.txtTrasportatore.Size = New System.Drawing.Size(478, 20)
        Me.txtTrasportatore.TabIndex = 8
        Me.txtTrasportatore.TabStop = False
        '
        'txtCedente
        '
        Me.txtCedente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCedente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCedente.Location = New System.Drawing.Point(91, 129)
        Me.txtCedente.Name = "txtCedente"
        Me.txtCedente.ReadOnly = True
        Me.txtCedente.Size = New System.Drawing.Size(478, 20)
        Me.txtCedente.TabIndex = 7
        Me.txtCedente.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Trasportatore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Cessionario"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 132)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Cedente"
        '
        'txtNumeroDDT
        '
        Me.txtNumeroDDT.Enabled = False
        Me.txtNumeroDDT.Location = New System.Drawing.Point(469, 21)
        Me.txtNumeroDDT.Name = "txtNumeroDDT"
        Me.txtNumeroDDT.Size = New System.Drawing.Size(100, 20)
        Me.txtNumeroDDT.TabIndex = 2
        '
        'lblNumeroDDT
        '
        Me.lblNumeroDDT.AutoSize = True
        Me.lblNumeroDDT.Location = New System.Drawing.Point(424, 24)
        Me.lblNumeroDDT.Name = "lblNumeroDDT"
        Me.lblNumeroDDT.Size = New System.Drawing.Size(45, 13)
        Me.lblNumeroDDT.TabIndex = 2
        Me.lblNumeroDDT.Text = "N° DDT"
        Me.ToolTip1.SetToolTip(Me.lblNumeroDDT, "Doppio click per abilitare e bloccare")
        '
        'dtpDataDDT
        '
        Me.dtpDataDDT.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataDDT.Location = New System.Drawing.Point(323, 20)
        Me.dtpDataDDT.Name = "dtpDataDDT"
        Me.dtpDataDDT.Size = New System.Drawing.Size(95, 20)
        Me.dtpDataDDT.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(261, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Data DDT"
        '
        'TabDettagli
        '
        Me.TabDettagli.Controls.Add(Me.cmbMateriale)
        Me.TabDettagli.Controls.Add(Me.txtImportoKg)
        Me.TabDettagli.Controls.Add(Me.txtQuantita)
        Me.TabDettagli.Controls.Add(Me.cmdDeleteDetail)
        Me.TabDettagli.Controls.Add(Me.cmdAddDetail)
        Me.TabDettagli.Controls.Add(Me.Label8)
        Me.TabDettagli.Controls.Add(Me.Label7)
        Me.TabDettagli.Controls.Add(Me.Label6)
        Me.TabDettagli.Controls.Add(Me.lvDettagli)
        Me.TabDettagli.Location = New System.Drawing.Point(4, 22)
        Me.TabDettagli.Name = "TabDettagli"
        Me.TabDettagli.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDettagli.Size = New System.Drawing.Size(605, 251)
        Me.TabDettagli.TabIndex = 1
        Me.TabDettagli.Text = "Dettagli"
        Me.TabDettagli.UseVisualStyleBackColor = True
        '
        'cmbMateriale
        '
        Me.cmbMateriale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMateriale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbMateriale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbMateriale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmbMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMateriale.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMateriale.FormattingEnabled = True
        Me.cmbMateriale.Location = New System.Drawing.Point(104, 16)
        Me.cmbMateriale.Name = "cmbMateriale"
        Me.cmbMateriale.Size = New System.Drawing.Size(495, 21)
        Me.cmbMateriale.TabIndex = 0
        '
        'txtImportoKg
        '
        Me.txtImportoKg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtImportoKg.Enabled = False
        Me.txtImportoKg.Location = New System.Drawing.Point(104, 68)
        Me.txtImportoKg.Name = "txtImportoKg"
        Me.txtImportoKg.Size = New System.Drawing.Size(100, 20)
        Me.txtImportoKg.TabIndex = 2
        Me.txtImportoKg.Visible = False
        '
        'txtQuantita
        '
        Me.txtQuantita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtQuantita.Location = New System.Drawing.Point(104, 42)
        Me.txtQuantita.Name = "txtQuantita"
        Me.txtQuantita.Size = New System.Drawing.Size(100, 20)
        Me.txtQuantita.TabIndex = 1
        '
        'cmdDeleteDetail
        '
        Me.cmdDeleteDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteDetail.Location = New System.Drawing.Point(524, 65)
        Me.cmdDeleteDetail.Name = "cmdDeleteDetail"
        Me.cmdDeleteDetail.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteDetail.TabIndex = 5
        Me.cmdDeleteDetail.Text = "Elimina"
        Me.cmdDeleteDetail.UseVisualStyleBackColor = True
        '
        'cmdAddDetail
        '
        Me.cmdAddDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddDetail.Location = New System.Drawing.Point(443, 65)
        Me.cmdAddDetail.Name = "cmdAddDetail"
        Me.cmdAddDetail.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddDetail.TabIndex = 3
        Me.cmdAddDetail.Text = "Aggiungi"
        Me.cmdAddDetail.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(40, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Importo Kg"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(40, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Quantità"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(40, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Materiale"
        '
        'lvDettagli
        '
        Me.lvDettagli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDettagli.CheckBoxes = True
        Me.lvDettagli.FullRowSelect = True
        Me.lvDettagli.Location = New System.Drawing.Point(8, 94)
        Me.lvDettagli.Name = "lvDettagli"
        Me.lvDettagli.Size = New System.Drawing.Size(591, 138)
        Me.lvDettagli.TabIndex = 4
        Me.lvDettagli.UseCompatibleStateImageBehavior = False
        Me.lvDettagli.View = System.Windows.Forms.View.Details
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(528, 283)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Chiudi"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(447, 283)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Salva"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(366, 283)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "Stampa"
        Me.cmdPrint.UseVisualStyleBackColor = True
        Me.cmdPrint.Visible = False
        '
        'FormDDT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(615, 318)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(621, 450)
        Me.MinimumSize = New System.Drawing.Size(621, 350)
        Me.Name = "FormDDT"
        Me.Text = "Nuovo DDT"
        Me.TabControl1.ResumeLayout(False)
        Me.TabGenerale.ResumeLayout(False)
        Me.TabGenerale.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabDettagli.ResumeLayout(False)
        Me.TabDettagli.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabGenerale As System.Windows.Forms.TabPage
    Friend WithEvents TabDettagli As System.Windows.Forms.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdSearchCessionario As System.Windows.Forms.Button
    Friend WithEvents cmdSearchTrasportatore As System.Windows.Forms.Button
    Friend WithEvents cmdSearchCedente As System.Windows.Forms.Button
    Friend WithEvents txtCessionario As System.Windows.Forms.TextBox
    Friend WithEvents txtTrasportatore As System.Windows.Forms.TextBox
    Friend WithEvents txtCedente As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroDDT As System.Windows.Forms.TextBox
    Friend WithEvents lblNumeroDDT As System.Windows.Forms.Label
    Friend WithEvents dtpDataDDT As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteDetail As System.Windows.Forms.Button
    Friend WithEvents cmdAddDetail As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lvDettagli As System.Windows.Forms.ListView
    Friend WithEvents txtAliquotaIVA As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbCausale As System.Windows.Forms.ComboBox
    Friend WithEvents txtImportoKg As System.Windows.Forms.TextBox
    Friend WithEvents txtQuantita As System.Windows.Forms.TextBox
    Friend WithEvents cmbMateriale As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdCarico As System.Windows.Forms.RadioButton
    Friend WithEvents rdScarico As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
