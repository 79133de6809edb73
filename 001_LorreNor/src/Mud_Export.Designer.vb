<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mud_Export
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public dlgExportSave As System.Windows.Forms.SaveFileDialog
	Public WithEvents report As AxCrystal.AxCrystalReport
	Public WithEvents cmdExport As System.Windows.Forms.Button
	Public WithEvents ComExit As System.Windows.Forms.Button
	Public WithEvents txtAnno As System.Windows.Forms.TextBox
	Public WithEvents FrameAnno As System.Windows.Forms.GroupBox
	Public WithEvents cboFloppy As System.Windows.Forms.ComboBox
	Public WithEvents fraFloppy As System.Windows.Forms.GroupBox
	Public WithEvents cmdStampa As System.Windows.Forms.Button
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents cboProvincia As System.Windows.Forms.ComboBox
	Public WithEvents lstUL As System.Windows.Forms.ListBox
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _tabExport_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents CercaComuneAzienda As System.Windows.Forms.Button
	Public WithEvents txtTelefono As System.Windows.Forms.TextBox
	Public WithEvents txtPrefisso As System.Windows.Forms.TextBox
	Public WithEvents txtCAP As System.Windows.Forms.TextBox
	Public WithEvents txtProvincia As System.Windows.Forms.TextBox
	Public WithEvents txtComune As System.Windows.Forms.TextBox
	Public WithEvents txtCivico As System.Windows.Forms.TextBox
	Public WithEvents txtVia As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents lblNome As System.Windows.Forms.Label
	Public WithEvents fraSoggetto As System.Windows.Forms.GroupBox
	Public WithEvents _tabExport_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents tabExport As System.Windows.Forms.TabControl
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mud_Export))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtpMUDtoReplaceDate = New System.Windows.Forms.DateTimePicker()
        Me.tabExport = New System.Windows.Forms.TabControl()
        Me._tabExport_TabPage0 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComExportFile = New System.Windows.Forms.Button()
        Me.txtExportFile = New System.Windows.Forms.TextBox()
        Me.LabelExportFile = New System.Windows.Forms.Label()
        Me.report = New AxCrystal.AxCrystalReport()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.ComExit = New System.Windows.Forms.Button()
        Me.FrameAnno = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtAnno = New System.Windows.Forms.TextBox()
        Me.fraFloppy = New System.Windows.Forms.GroupBox()
        Me.cboFloppy = New System.Windows.Forms.ComboBox()
        Me.cmdStampa = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.cboProvincia = New System.Windows.Forms.ComboBox()
        Me.lstUL = New System.Windows.Forms.ListBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me._tabExport_TabPage1 = New System.Windows.Forms.TabPage()
        Me.fraSoggetto = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEMail = New System.Windows.Forms.TextBox()
        Me.CercaComuneAzienda = New System.Windows.Forms.Button()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.txtPrefisso = New System.Windows.Forms.TextBox()
        Me.txtCAP = New System.Windows.Forms.TextBox()
        Me.txtProvincia = New System.Windows.Forms.TextBox()
        Me.txtComune = New System.Windows.Forms.TextBox()
        Me.txtCivico = New System.Windows.Forms.TextBox()
        Me.txtVia = New System.Windows.Forms.TextBox()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.txtCodiceFiscale = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me.dlgExportSave = New System.Windows.Forms.SaveFileDialog()
        Me.lblMessaggio = New System.Windows.Forms.Panel()
        Me.tabExport.SuspendLayout()
        Me._tabExport_TabPage0.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.report, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameAnno.SuspendLayout()
        Me.fraFloppy.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me._tabExport_TabPage1.SuspendLayout()
        Me.fraSoggetto.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtpMUDtoReplaceDate
        '
        Me.dtpMUDtoReplaceDate.Checked = False
        Me.dtpMUDtoReplaceDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpMUDtoReplaceDate.Location = New System.Drawing.Point(285, 16)
        Me.dtpMUDtoReplaceDate.Name = "dtpMUDtoReplaceDate"
        Me.dtpMUDtoReplaceDate.ShowCheckBox = True
        Me.dtpMUDtoReplaceDate.Size = New System.Drawing.Size(134, 20)
        Me.dtpMUDtoReplaceDate.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpMUDtoReplaceDate, "Indicare la data di trasmissione della dichiarazione che si intende sostituire")
        '
        'tabExport
        '
        Me.tabExport.Controls.Add(Me._tabExport_TabPage0)
        Me.tabExport.Controls.Add(Me._tabExport_TabPage1)
        Me.tabExport.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabExport.Location = New System.Drawing.Point(1, 2)
        Me.tabExport.Name = "tabExport"
        Me.tabExport.SelectedIndex = 0
        Me.tabExport.Size = New System.Drawing.Size(558, 334)
        Me.tabExport.TabIndex = 24
        '
        '_tabExport_TabPage0
        '
        Me._tabExport_TabPage0.Controls.Add(Me.GroupBox1)
        Me._tabExport_TabPage0.Controls.Add(Me.report)
        Me._tabExport_TabPage0.Controls.Add(Me.cmdExport)
        Me._tabExport_TabPage0.Controls.Add(Me.ComExit)
        Me._tabExport_TabPage0.Controls.Add(Me.FrameAnno)
        Me._tabExport_TabPage0.Controls.Add(Me.fraFloppy)
        Me._tabExport_TabPage0.Controls.Add(Me.cmdStampa)
        Me._tabExport_TabPage0.Controls.Add(Me.Frame1)
        Me._tabExport_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._tabExport_TabPage0.Name = "_tabExport_TabPage0"
        Me._tabExport_TabPage0.Size = New System.Drawing.Size(550, 308)
        Me._tabExport_TabPage0.TabIndex = 0
        Me._tabExport_TabPage0.Text = "Esportazione dati"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComExportFile)
        Me.GroupBox1.Controls.Add(Me.txtExportFile)
        Me.GroupBox1.Controls.Add(Me.LabelExportFile)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 205)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(532, 55)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Destinazione"
        '
        'ComExportFile
        '
        Me.ComExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.ComExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComExportFile.Location = New System.Drawing.Point(446, 19)
        Me.ComExportFile.Name = "ComExportFile"
        Me.ComExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComExportFile.Size = New System.Drawing.Size(80, 22)
        Me.ComExportFile.TabIndex = 1
        Me.ComExportFile.Text = "Sfoglia ..."
        Me.ComExportFile.UseVisualStyleBackColor = False
        '
        'txtExportFile
        '
        Me.txtExportFile.AcceptsReturn = True
        Me.txtExportFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtExportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExportFile.Location = New System.Drawing.Point(37, 21)
        Me.txtExportFile.MaxLength = 0
        Me.txtExportFile.Name = "txtExportFile"
        Me.txtExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExportFile.Size = New System.Drawing.Size(403, 20)
        Me.txtExportFile.TabIndex = 0
        '
        'LabelExportFile
        '
        Me.LabelExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.LabelExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelExportFile.Location = New System.Drawing.Point(7, 23)
        Me.LabelExportFile.Name = "LabelExportFile"
        Me.LabelExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelExportFile.Size = New System.Drawing.Size(29, 15)
        Me.LabelExportFile.TabIndex = 30
        Me.LabelExportFile.Text = " File: "
        '
        'report
        '
        Me.report.Enabled = True
        Me.report.Location = New System.Drawing.Point(10, 266)
        Me.report.Name = "report"
        Me.report.OcxState = CType(resources.GetObject("report.OcxState"), System.Windows.Forms.AxHost.State)
        Me.report.Size = New System.Drawing.Size(28, 28)
        Me.report.TabIndex = 0
        '
        'cmdExport
        '
        Me.cmdExport.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExport.Location = New System.Drawing.Point(364, 266)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExport.Size = New System.Drawing.Size(86, 35)
        Me.cmdExport.TabIndex = 1
        Me.cmdExport.Text = "Esporta"
        Me.cmdExport.UseVisualStyleBackColor = False
        '
        'ComExit
        '
        Me.ComExit.BackColor = System.Drawing.SystemColors.Control
        Me.ComExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ComExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComExit.Location = New System.Drawing.Point(456, 266)
        Me.ComExit.Name = "ComExit"
        Me.ComExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComExit.Size = New System.Drawing.Size(86, 35)
        Me.ComExit.TabIndex = 2
        Me.ComExit.Text = "Esci"
        Me.ComExit.UseVisualStyleBackColor = False
        '
        'FrameAnno
        '
        Me.FrameAnno.BackColor = System.Drawing.SystemColors.Control
        Me.FrameAnno.Controls.Add(Me.Label13)
        Me.FrameAnno.Controls.Add(Me.Label12)
        Me.FrameAnno.Controls.Add(Me.dtpMUDtoReplaceDate)
        Me.FrameAnno.Controls.Add(Me.txtAnno)
        Me.FrameAnno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrameAnno.Location = New System.Drawing.Point(10, 152)
        Me.FrameAnno.Name = "FrameAnno"
        Me.FrameAnno.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FrameAnno.Size = New System.Drawing.Size(532, 47)
        Me.FrameAnno.TabIndex = 26
        Me.FrameAnno.TabStop = False
        Me.FrameAnno.Text = "MUD"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(26, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(32, 13)
        Me.Label13.TabIndex = 57
        Me.Label13.Text = "Anno"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(176, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 13)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Annulla e sostituisce"
        '
        'txtAnno
        '
        Me.txtAnno.AcceptsReturn = True
        Me.txtAnno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnno.Location = New System.Drawing.Point(64, 17)
        Me.txtAnno.MaxLength = 0
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnno.Size = New System.Drawing.Size(61, 20)
        Me.txtAnno.TabIndex = 0
        Me.txtAnno.TabStop = False
        Me.txtAnno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fraFloppy
        '
        Me.fraFloppy.BackColor = System.Drawing.SystemColors.Control
        Me.fraFloppy.Controls.Add(Me.cboFloppy)
        Me.fraFloppy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFloppy.Location = New System.Drawing.Point(57, 260)
        Me.fraFloppy.Name = "fraFloppy"
        Me.fraFloppy.Padding = New System.Windows.Forms.Padding(0)
        Me.fraFloppy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFloppy.Size = New System.Drawing.Size(96, 41)
        Me.fraFloppy.TabIndex = 42
        Me.fraFloppy.TabStop = False
        Me.fraFloppy.Text = "Formato floppy"
        Me.fraFloppy.Visible = False
        '
        'cboFloppy
        '
        Me.cboFloppy.BackColor = System.Drawing.SystemColors.Window
        Me.cboFloppy.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFloppy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFloppy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboFloppy.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFloppy.Items.AddRange(New Object() {"1.44M 3.5", "720 K 3.5", "1.2M 5.25", "360K 5.25"})
        Me.cboFloppy.Location = New System.Drawing.Point(3, 13)
        Me.cboFloppy.Name = "cboFloppy"
        Me.cboFloppy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFloppy.Size = New System.Drawing.Size(75, 21)
        Me.cboFloppy.TabIndex = 4
        '
        'cmdStampa
        '
        Me.cmdStampa.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStampa.Location = New System.Drawing.Point(273, 266)
        Me.cmdStampa.Name = "cmdStampa"
        Me.cmdStampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStampa.Size = New System.Drawing.Size(85, 35)
        Me.cmdStampa.TabIndex = 0
        Me.cmdStampa.Text = "Stampa allegato"
        Me.cmdStampa.UseVisualStyleBackColor = False
        Me.cmdStampa.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Check1)
        Me.Frame1.Controls.Add(Me.cboProvincia)
        Me.Frame1.Controls.Add(Me.lstUL)
        Me.Frame1.Controls.Add(Me.Label10)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 5)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(532, 141)
        Me.Frame1.TabIndex = 25
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Unità locali"
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(8, 17)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(333, 19)
        Me.Check1.TabIndex = 2
        Me.Check1.Text = "Accorpa unità locali della stessa azienda in un unico file MUD"
        Me.Check1.UseVisualStyleBackColor = False
        Me.Check1.Visible = False
        '
        'cboProvincia
        '
        Me.cboProvincia.BackColor = System.Drawing.SystemColors.Window
        Me.cboProvincia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvincia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboProvincia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProvincia.Items.AddRange(New Object() {"1.44M 3.5", "720 K 3.5", "1.2M 5.25", "360K 5.25"})
        Me.cboProvincia.Location = New System.Drawing.Point(451, 16)
        Me.cboProvincia.Name = "cboProvincia"
        Me.cboProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboProvincia.Size = New System.Drawing.Size(75, 21)
        Me.cboProvincia.TabIndex = 0
        '
        'lstUL
        '
        Me.lstUL.BackColor = System.Drawing.SystemColors.Window
        Me.lstUL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstUL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstUL.HorizontalScrollbar = True
        Me.lstUL.Location = New System.Drawing.Point(8, 40)
        Me.lstUL.Name = "lstUL"
        Me.lstUL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstUL.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstUL.Size = New System.Drawing.Size(518, 95)
        Me.lstUL.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(347, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(93, 15)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Filtro per provincia"
        '
        '_tabExport_TabPage1
        '
        Me._tabExport_TabPage1.Controls.Add(Me.fraSoggetto)
        Me._tabExport_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._tabExport_TabPage1.Name = "_tabExport_TabPage1"
        Me._tabExport_TabPage1.Size = New System.Drawing.Size(550, 308)
        Me._tabExport_TabPage1.TabIndex = 1
        Me._tabExport_TabPage1.Text = "Soggetto dichiarante"
        '
        'fraSoggetto
        '
        Me.fraSoggetto.BackColor = System.Drawing.SystemColors.Control
        Me.fraSoggetto.Controls.Add(Me.Label11)
        Me.fraSoggetto.Controls.Add(Me.txtEMail)
        Me.fraSoggetto.Controls.Add(Me.CercaComuneAzienda)
        Me.fraSoggetto.Controls.Add(Me.txtTelefono)
        Me.fraSoggetto.Controls.Add(Me.txtPrefisso)
        Me.fraSoggetto.Controls.Add(Me.txtCAP)
        Me.fraSoggetto.Controls.Add(Me.txtProvincia)
        Me.fraSoggetto.Controls.Add(Me.txtComune)
        Me.fraSoggetto.Controls.Add(Me.txtCivico)
        Me.fraSoggetto.Controls.Add(Me.txtVia)
        Me.fraSoggetto.Controls.Add(Me.txtNome)
        Me.fraSoggetto.Controls.Add(Me.txtCodiceFiscale)
        Me.fraSoggetto.Controls.Add(Me.Label8)
        Me.fraSoggetto.Controls.Add(Me.Label7)
        Me.fraSoggetto.Controls.Add(Me.Label6)
        Me.fraSoggetto.Controls.Add(Me.Label5)
        Me.fraSoggetto.Controls.Add(Me.Label4)
        Me.fraSoggetto.Controls.Add(Me.Label3)
        Me.fraSoggetto.Controls.Add(Me.Label2)
        Me.fraSoggetto.Controls.Add(Me.Label1)
        Me.fraSoggetto.Controls.Add(Me.lblNome)
        Me.fraSoggetto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSoggetto.Location = New System.Drawing.Point(5, 8)
        Me.fraSoggetto.Name = "fraSoggetto"
        Me.fraSoggetto.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSoggetto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSoggetto.Size = New System.Drawing.Size(538, 223)
        Me.fraSoggetto.TabIndex = 32
        Me.fraSoggetto.TabStop = False
        Me.fraSoggetto.Text = "Dati relativi al soggetto dichiarante"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 189)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 13)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "e-mail:"
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(57, 186)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(475, 20)
        Me.txtEMail.TabIndex = 11
        '
        'CercaComuneAzienda
        '
        Me.CercaComuneAzienda.BackColor = System.Drawing.SystemColors.Control
        Me.CercaComuneAzienda.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaComuneAzienda.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaComuneAzienda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaComuneAzienda.Location = New System.Drawing.Point(511, 108)
        Me.CercaComuneAzienda.Name = "CercaComuneAzienda"
        Me.CercaComuneAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaComuneAzienda.Size = New System.Drawing.Size(21, 21)
        Me.CercaComuneAzienda.TabIndex = 7
        Me.CercaComuneAzienda.Text = "..."
        Me.CercaComuneAzienda.UseVisualStyleBackColor = False
        '
        'txtTelefono
        '
        Me.txtTelefono.AcceptsReturn = True
        Me.txtTelefono.BackColor = System.Drawing.SystemColors.Window
        Me.txtTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTelefono.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTelefono.Location = New System.Drawing.Point(184, 160)
        Me.txtTelefono.MaxLength = 10
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTelefono.Size = New System.Drawing.Size(136, 20)
        Me.txtTelefono.TabIndex = 10
        '
        'txtPrefisso
        '
        Me.txtPrefisso.AcceptsReturn = True
        Me.txtPrefisso.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrefisso.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrefisso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrefisso.Location = New System.Drawing.Point(57, 160)
        Me.txtPrefisso.MaxLength = 5
        Me.txtPrefisso.Name = "txtPrefisso"
        Me.txtPrefisso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrefisso.Size = New System.Drawing.Size(61, 20)
        Me.txtPrefisso.TabIndex = 9
        '
        'txtCAP
        '
        Me.txtCAP.AcceptsReturn = True
        Me.txtCAP.BackColor = System.Drawing.SystemColors.Window
        Me.txtCAP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCAP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCAP.Location = New System.Drawing.Point(57, 134)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCAP.Size = New System.Drawing.Size(61, 20)
        Me.txtCAP.TabIndex = 8
        '
        'txtProvincia
        '
        Me.txtProvincia.AcceptsReturn = True
        Me.txtProvincia.BackColor = System.Drawing.SystemColors.Window
        Me.txtProvincia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProvincia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProvincia.Location = New System.Drawing.Point(467, 108)
        Me.txtProvincia.MaxLength = 2
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProvincia.Size = New System.Drawing.Size(41, 20)
        Me.txtProvincia.TabIndex = 6
        '
        'txtComune
        '
        Me.txtComune.AcceptsReturn = True
        Me.txtComune.BackColor = System.Drawing.SystemColors.Window
        Me.txtComune.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComune.Location = New System.Drawing.Point(57, 108)
        Me.txtComune.MaxLength = 30
        Me.txtComune.Name = "txtComune"
        Me.txtComune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComune.Size = New System.Drawing.Size(353, 20)
        Me.txtComune.TabIndex = 5
        '
        'txtCivico
        '
        Me.txtCivico.AcceptsReturn = True
        Me.txtCivico.BackColor = System.Drawing.SystemColors.Window
        Me.txtCivico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCivico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCivico.Location = New System.Drawing.Point(467, 82)
        Me.txtCivico.MaxLength = 10
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCivico.Size = New System.Drawing.Size(65, 20)
        Me.txtCivico.TabIndex = 4
        '
        'txtVia
        '
        Me.txtVia.AcceptsReturn = True
        Me.txtVia.BackColor = System.Drawing.SystemColors.Window
        Me.txtVia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVia.Location = New System.Drawing.Point(57, 82)
        Me.txtVia.MaxLength = 30
        Me.txtVia.Name = "txtVia"
        Me.txtVia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVia.Size = New System.Drawing.Size(353, 20)
        Me.txtVia.TabIndex = 3
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(107, 56)
        Me.txtNome.MaxLength = 60
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(425, 20)
        Me.txtNome.TabIndex = 1
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.AcceptsReturn = True
        Me.txtCodiceFiscale.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiceFiscale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodiceFiscale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(107, 30)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(223, 20)
        Me.txtCodiceFiscale.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(124, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(52, 17)
        Me.Label8.TabIndex = 41
        Me.Label8.Text = "Telefono:"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(7, 163)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(47, 17)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "Prefisso:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(419, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(43, 21)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Prov.:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 112)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(54, 21)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Comune:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(19, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(35, 15)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "CAP:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(416, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(45, 15)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Civico:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(48, 17)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Indirizzo:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(82, 17)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Codice Fiscale:"
        '
        'lblNome
        '
        Me.lblNome.BackColor = System.Drawing.SystemColors.Control
        Me.lblNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNome.Location = New System.Drawing.Point(6, 60)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNome.Size = New System.Drawing.Size(104, 17)
        Me.lblNome.TabIndex = 33
        Me.lblNome.Text = "Nome o rag. sociale:"
        '
        'lblMessaggio
        '
        Me.lblMessaggio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessaggio.Location = New System.Drawing.Point(1, 331)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(554, 10)
        Me.lblMessaggio.TabIndex = 25
        '
        'Mud_Export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ComExit
        Me.ClientSize = New System.Drawing.Size(559, 334)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.tabExport)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(123, 141)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Mud_Export"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Esportazione dati MUD"
        Me.tabExport.ResumeLayout(False)
        Me._tabExport_TabPage0.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.report, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameAnno.ResumeLayout(False)
        Me.FrameAnno.PerformLayout()
        Me.fraFloppy.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me._tabExport_TabPage1.ResumeLayout(False)
        Me.fraSoggetto.ResumeLayout(False)
        Me.fraSoggetto.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents ComExportFile As System.Windows.Forms.Button
    Public WithEvents txtExportFile As System.Windows.Forms.TextBox
    Public WithEvents LabelExportFile As System.Windows.Forms.Label
    Friend WithEvents lblMessaggio As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpMUDtoReplaceDate As System.Windows.Forms.DateTimePicker
#End Region
End Class
