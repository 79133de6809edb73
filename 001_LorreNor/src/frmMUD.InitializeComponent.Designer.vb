Partial Class frmMUD
    Inherits System.Windows.Forms.Form
#Region "Codice generato da Progettazione Windows Form "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMUD))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstUL = New System.Windows.Forms.ListBox()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.fraAzienda = New System.Windows.Forms.GroupBox()
        Me.CercaUnitàLocale = New System.Windows.Forms.Button()
        Me._Label1_10 = New System.Windows.Forms.Label()
        Me._Label1_9 = New System.Windows.Forms.Label()
        Me._Label1_4 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.fraSoggetto = New System.Windows.Forms.GroupBox()
        Me.txtISTAT = New System.Windows.Forms.TextBox()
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me._Label2_4 = New System.Windows.Forms.Label()
        Me._Label1_2 = New System.Windows.Forms.Label()
        Me.lblNome = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SSFrameDoc = New AxThreed.AxSSFrame()
        Me.TextAnagrafica = New System.Windows.Forms.TextBox()
        Me.txtAttestati = New System.Windows.Forms.TextBox()
        Me.CheckPaperDoc = New System.Windows.Forms.CheckBox()
        Me.LabelAnagrafica = New System.Windows.Forms.Label()
        Me.LabelAttestati = New System.Windows.Forms.Label()
        Me.fraVersamento = New System.Windows.Forms.GroupBox()
        Me.sspVersamento = New AxThreed.AxSSPanel()
        Me.txtImporto = New System.Windows.Forms.TextBox()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.txtIntestato = New System.Windows.Forms.TextBox()
        Me.txtCC = New System.Windows.Forms.TextBox()
        Me.lblData = New System.Windows.Forms.Label()
        Me.lblIntestato = New System.Windows.Forms.Label()
        Me.lblCC = New System.Windows.Forms.Label()
        Me.lblImporto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fraFloppy = New System.Windows.Forms.GroupBox()
        Me.cboFloppy = New System.Windows.Forms.ComboBox()
        Me.cboProvincia = New System.Windows.Forms.ComboBox()
        Me.Check1 = New System.Windows.Forms.CheckBox()
        Me.txtAnno = New System.Windows.Forms.TextBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.SSFrameFile = New AxThreed.AxSSFrame()
        Me.txtExportFile = New System.Windows.Forms.TextBox()
        Me.ComExportFile = New System.Windows.Forms.Button()
        Me.LabelExportFile = New System.Windows.Forms.Label()
        Me.dlgExportSave = New System.Windows.Forms.SaveFileDialog()
        Me._Label1_3 = New System.Windows.Forms.Label()
        Me._Label1_5 = New System.Windows.Forms.Label()
        Me._Label1_6 = New System.Windows.Forms.Label()
        Me._Label1_7 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label2_2 = New System.Windows.Forms.Label()
        Me._Label2_3 = New System.Windows.Forms.Label()
        Me._Label1_8 = New System.Windows.Forms.Label()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me.lblAnno = New System.Windows.Forms.Label()
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblMessaggio = New System.Windows.Forms.Panel()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.fraAzienda.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.fraSoggetto.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.SSFrameDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrameDoc.SuspendLayout()
        Me.fraVersamento.SuspendLayout()
        CType(Me.sspVersamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sspVersamento.SuspendLayout()
        Me.fraFloppy.SuspendLayout()
        CType(Me.SSFrameFile, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSFrameFile.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstUL
        '
        Me.lstUL.BackColor = System.Drawing.SystemColors.Window
        Me.lstUL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstUL.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstUL.ItemHeight = 16
        Me.lstUL.Location = New System.Drawing.Point(8, 36)
        Me.lstUL.Name = "lstUL"
        Me.lstUL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstUL.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstUL.Size = New System.Drawing.Size(529, 132)
        Me.lstUL.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.lstUL, " Per eliinare una U.L. selezionarla e poi premere il tasto Canc. ")
        '
        'SSTab1
        '
        Me.SSTab1.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.ForeColor = System.Drawing.Color.Blue
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 22)
        Me.SSTab1.Location = New System.Drawing.Point(8, 56)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(585, 213)
        Me.SSTab1.TabIndex = 1
        Me.SSTab1.TabStop = False
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me.fraAzienda)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(577, 183)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Unità Locali"
        '
        'fraAzienda
        '
        Me.fraAzienda.BackColor = System.Drawing.SystemColors.Control
        Me.fraAzienda.Controls.Add(Me.lstUL)
        Me.fraAzienda.Controls.Add(Me.CercaUnitàLocale)
        Me.fraAzienda.Controls.Add(Me._Label1_10)
        Me.fraAzienda.Controls.Add(Me._Label1_9)
        Me.fraAzienda.Controls.Add(Me._Label1_4)
        Me.fraAzienda.ForeColor = System.Drawing.Color.Blue
        Me.fraAzienda.Location = New System.Drawing.Point(4, 32)
        Me.fraAzienda.Name = "fraAzienda"
        Me.fraAzienda.Padding = New System.Windows.Forms.Padding(0)
        Me.fraAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAzienda.Size = New System.Drawing.Size(575, 177)
        Me.fraAzienda.TabIndex = 33
        Me.fraAzienda.TabStop = False
        Me.fraAzienda.Text = "Selezionare le unità locali da elaborare per la creazione del MUD"
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(544, 36)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(25, 21)
        Me.CercaUnitàLocale.TabIndex = 2
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        '_Label1_10
        '
        Me._Label1_10.AutoSize = True
        Me._Label1_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_10, CType(10, Short))
        Me._Label1_10.Location = New System.Drawing.Point(492, 16)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(32, 13)
        Me._Label1_10.TabIndex = 69
        Me._Label1_10.Text = "Prov."
        '
        '_Label1_9
        '
        Me._Label1_9.AutoSize = True
        Me._Label1_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
        Me._Label1_9.Location = New System.Drawing.Point(252, 20)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(67, 13)
        Me._Label1_9.TabIndex = 68
        Me._Label1_9.Text = "Unità Locale"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(12, 20)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(45, 13)
        Me._Label1_4.TabIndex = 34
        Me._Label1_4.Text = "Azienda"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.fraSoggetto)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(577, 183)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Soggetto Compilatore"
        '
        'fraSoggetto
        '
        Me.fraSoggetto.BackColor = System.Drawing.SystemColors.Control
        Me.fraSoggetto.Controls.Add(Me.txtISTAT)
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
        Me.fraSoggetto.Controls.Add(Me.Label11)
        Me.fraSoggetto.Controls.Add(Me.Label8)
        Me.fraSoggetto.Controls.Add(Me.Label7)
        Me.fraSoggetto.Controls.Add(Me.Label6)
        Me.fraSoggetto.Controls.Add(Me.Label5)
        Me.fraSoggetto.Controls.Add(Me.Label4)
        Me.fraSoggetto.Controls.Add(Me.Label3)
        Me.fraSoggetto.Controls.Add(Me._Label2_4)
        Me.fraSoggetto.Controls.Add(Me._Label1_2)
        Me.fraSoggetto.Controls.Add(Me.lblNome)
        Me.fraSoggetto.Enabled = False
        Me.fraSoggetto.ForeColor = System.Drawing.Color.Blue
        Me.fraSoggetto.Location = New System.Drawing.Point(4, 32)
        Me.fraSoggetto.Name = "fraSoggetto"
        Me.fraSoggetto.Padding = New System.Windows.Forms.Padding(0)
        Me.fraSoggetto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSoggetto.Size = New System.Drawing.Size(575, 177)
        Me.fraSoggetto.TabIndex = 35
        Me.fraSoggetto.TabStop = False
        Me.fraSoggetto.Text = "Dati relativi al soggetto dichiarante"
        '
        'txtISTAT
        '
        Me.txtISTAT.AcceptsReturn = True
        Me.txtISTAT.BackColor = System.Drawing.SystemColors.Window
        Me.txtISTAT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtISTAT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtISTAT.Location = New System.Drawing.Point(74, 144)
        Me.txtISTAT.MaxLength = 6
        Me.txtISTAT.Name = "txtISTAT"
        Me.txtISTAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtISTAT.Size = New System.Drawing.Size(75, 20)
        Me.txtISTAT.TabIndex = 11
        '
        'CercaComuneAzienda
        '
        Me.CercaComuneAzienda.BackColor = System.Drawing.SystemColors.Control
        Me.CercaComuneAzienda.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaComuneAzienda.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaComuneAzienda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaComuneAzienda.Location = New System.Drawing.Point(396, 116)
        Me.CercaComuneAzienda.Name = "CercaComuneAzienda"
        Me.CercaComuneAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaComuneAzienda.Size = New System.Drawing.Size(25, 21)
        Me.CercaComuneAzienda.TabIndex = 9
        Me.CercaComuneAzienda.Text = "..."
        Me.CercaComuneAzienda.UseVisualStyleBackColor = False
        '
        'txtTelefono
        '
        Me.txtTelefono.AcceptsReturn = True
        Me.txtTelefono.BackColor = System.Drawing.SystemColors.Window
        Me.txtTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTelefono.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTelefono.Location = New System.Drawing.Point(450, 144)
        Me.txtTelefono.MaxLength = 10
        Me.txtTelefono.Name = "txtTelefono"
        Me.txtTelefono.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTelefono.Size = New System.Drawing.Size(111, 20)
        Me.txtTelefono.TabIndex = 14
        '
        'txtPrefisso
        '
        Me.txtPrefisso.AcceptsReturn = True
        Me.txtPrefisso.BackColor = System.Drawing.SystemColors.Window
        Me.txtPrefisso.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPrefisso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPrefisso.Location = New System.Drawing.Point(340, 144)
        Me.txtPrefisso.MaxLength = 5
        Me.txtPrefisso.Name = "txtPrefisso"
        Me.txtPrefisso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrefisso.Size = New System.Drawing.Size(53, 20)
        Me.txtPrefisso.TabIndex = 13
        '
        'txtCAP
        '
        Me.txtCAP.AcceptsReturn = True
        Me.txtCAP.BackColor = System.Drawing.SystemColors.Window
        Me.txtCAP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCAP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCAP.Location = New System.Drawing.Point(194, 144)
        Me.txtCAP.MaxLength = 5
        Me.txtCAP.Name = "txtCAP"
        Me.txtCAP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCAP.Size = New System.Drawing.Size(67, 20)
        Me.txtCAP.TabIndex = 12
        '
        'txtProvincia
        '
        Me.txtProvincia.AcceptsReturn = True
        Me.txtProvincia.BackColor = System.Drawing.SystemColors.Window
        Me.txtProvincia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProvincia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProvincia.Location = New System.Drawing.Point(508, 116)
        Me.txtProvincia.MaxLength = 2
        Me.txtProvincia.Name = "txtProvincia"
        Me.txtProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProvincia.Size = New System.Drawing.Size(53, 20)
        Me.txtProvincia.TabIndex = 10
        '
        'txtComune
        '
        Me.txtComune.AcceptsReturn = True
        Me.txtComune.BackColor = System.Drawing.SystemColors.Window
        Me.txtComune.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtComune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtComune.Location = New System.Drawing.Point(62, 116)
        Me.txtComune.MaxLength = 30
        Me.txtComune.Name = "txtComune"
        Me.txtComune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtComune.Size = New System.Drawing.Size(331, 20)
        Me.txtComune.TabIndex = 8
        '
        'txtCivico
        '
        Me.txtCivico.AcceptsReturn = True
        Me.txtCivico.BackColor = System.Drawing.SystemColors.Window
        Me.txtCivico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCivico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCivico.Location = New System.Drawing.Point(470, 88)
        Me.txtCivico.MaxLength = 10
        Me.txtCivico.Name = "txtCivico"
        Me.txtCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCivico.Size = New System.Drawing.Size(91, 20)
        Me.txtCivico.TabIndex = 7
        '
        'txtVia
        '
        Me.txtVia.AcceptsReturn = True
        Me.txtVia.BackColor = System.Drawing.SystemColors.Window
        Me.txtVia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVia.Location = New System.Drawing.Point(62, 88)
        Me.txtVia.MaxLength = 30
        Me.txtVia.Name = "txtVia"
        Me.txtVia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVia.Size = New System.Drawing.Size(331, 20)
        Me.txtVia.TabIndex = 6
        '
        'txtNome
        '
        Me.txtNome.AcceptsReturn = True
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNome.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNome.Location = New System.Drawing.Point(140, 58)
        Me.txtNome.MaxLength = 60
        Me.txtNome.Name = "txtNome"
        Me.txtNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNome.Size = New System.Drawing.Size(421, 20)
        Me.txtNome.TabIndex = 5
        '
        'txtCodiceFiscale
        '
        Me.txtCodiceFiscale.AcceptsReturn = True
        Me.txtCodiceFiscale.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodiceFiscale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCodiceFiscale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCodiceFiscale.Location = New System.Drawing.Point(140, 30)
        Me.txtCodiceFiscale.MaxLength = 16
        Me.txtCodiceFiscale.Name = "txtCodiceFiscale"
        Me.txtCodiceFiscale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodiceFiscale.Size = New System.Drawing.Size(235, 20)
        Me.txtCodiceFiscale.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(12, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "Cod. ISTAT"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(402, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "Telefono"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(296, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "Prefisso"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(458, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Provincia"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "Comune"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(164, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "CAP"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(422, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Civico"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_4
        '
        Me._Label2_4.BackColor = System.Drawing.Color.Transparent
        Me._Label2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_4, CType(4, Short))
        Me._Label2_4.Location = New System.Drawing.Point(12, 92)
        Me._Label2_4.Name = "_Label2_4"
        Me._Label2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_4.Size = New System.Drawing.Size(44, 13)
        Me._Label2_4.TabIndex = 38
        Me._Label2_4.Text = "Indirizzo"
        Me._Label2_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.Color.Transparent
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(12, 34)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(118, 13)
        Me._Label1_2.TabIndex = 37
        Me._Label1_2.Text = "Codice Fiscale"
        Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNome
        '
        Me.lblNome.BackColor = System.Drawing.Color.Transparent
        Me.lblNome.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNome.Location = New System.Drawing.Point(12, 62)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNome.Size = New System.Drawing.Size(118, 13)
        Me.lblNome.TabIndex = 36
        Me.lblNome.Text = "Nome o Ragione Sociale"
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me.Label10)
        Me._SSTab1_TabPage2.Controls.Add(Me.SSFrameDoc)
        Me._SSTab1_TabPage2.Controls.Add(Me.fraVersamento)
        Me._SSTab1_TabPage2.Controls.Add(Me.fraFloppy)
        Me._SSTab1_TabPage2.Controls.Add(Me.cboProvincia)
        Me._SSTab1_TabPage2.Controls.Add(Me.Check1)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 26)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(577, 183)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Varie"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(492, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(89, 15)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Filtro per provincia"
        Me.Label10.Visible = False
        '
        'SSFrameDoc
        '
        Me.SSFrameDoc.Controls.Add(Me.TextAnagrafica)
        Me.SSFrameDoc.Controls.Add(Me.txtAttestati)
        Me.SSFrameDoc.Controls.Add(Me.CheckPaperDoc)
        Me.SSFrameDoc.Controls.Add(Me.LabelAnagrafica)
        Me.SSFrameDoc.Controls.Add(Me.LabelAttestati)
        Me.SSFrameDoc.Location = New System.Drawing.Point(12, 132)
        Me.SSFrameDoc.Name = "SSFrameDoc"
        Me.SSFrameDoc.OcxState = CType(resources.GetObject("SSFrameDoc.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SSFrameDoc.Size = New System.Drawing.Size(435, 61)
        Me.SSFrameDoc.TabIndex = 56
        Me.SSFrameDoc.Visible = False
        '
        'TextAnagrafica
        '
        Me.TextAnagrafica.AcceptsReturn = True
        Me.TextAnagrafica.BackColor = System.Drawing.SystemColors.Window
        Me.TextAnagrafica.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextAnagrafica.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextAnagrafica.Location = New System.Drawing.Point(368, 36)
        Me.TextAnagrafica.MaxLength = 3
        Me.TextAnagrafica.Name = "TextAnagrafica"
        Me.TextAnagrafica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextAnagrafica.Size = New System.Drawing.Size(65, 20)
        Me.TextAnagrafica.TabIndex = 59
        '
        'txtAttestati
        '
        Me.txtAttestati.AcceptsReturn = True
        Me.txtAttestati.BackColor = System.Drawing.SystemColors.Window
        Me.txtAttestati.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAttestati.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAttestati.Location = New System.Drawing.Point(368, 16)
        Me.txtAttestati.MaxLength = 3
        Me.txtAttestati.Name = "txtAttestati"
        Me.txtAttestati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAttestati.Size = New System.Drawing.Size(65, 20)
        Me.txtAttestati.TabIndex = 58
        '
        'CheckPaperDoc
        '
        Me.CheckPaperDoc.BackColor = System.Drawing.SystemColors.Control
        Me.CheckPaperDoc.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckPaperDoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CheckPaperDoc.Location = New System.Drawing.Point(8, 22)
        Me.CheckPaperDoc.Name = "CheckPaperDoc"
        Me.CheckPaperDoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckPaperDoc.Size = New System.Drawing.Size(79, 21)
        Me.CheckPaperDoc.TabIndex = 57
        Me.CheckPaperDoc.Text = "Allegato"
        Me.CheckPaperDoc.UseVisualStyleBackColor = False
        '
        'LabelAnagrafica
        '
        Me.LabelAnagrafica.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAnagrafica.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelAnagrafica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAnagrafica.Location = New System.Drawing.Point(228, 38)
        Me.LabelAnagrafica.Name = "LabelAnagrafica"
        Me.LabelAnagrafica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelAnagrafica.Size = New System.Drawing.Size(137, 15)
        Me.LabelAnagrafica.TabIndex = 61
        Me.LabelAnagrafica.Text = "Stampe sezioni anagrafiche"
        '
        'LabelAttestati
        '
        Me.LabelAttestati.BackColor = System.Drawing.SystemColors.Control
        Me.LabelAttestati.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelAttestati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelAttestati.Location = New System.Drawing.Point(142, 18)
        Me.LabelAttestati.Name = "LabelAttestati"
        Me.LabelAttestati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelAttestati.Size = New System.Drawing.Size(223, 15)
        Me.LabelAttestati.TabIndex = 60
        Me.LabelAttestati.Text = "N° attestati di versamento di diritti di segreteria"
        '
        'fraVersamento
        '
        Me.fraVersamento.BackColor = System.Drawing.SystemColors.Control
        Me.fraVersamento.Controls.Add(Me.sspVersamento)
        Me.fraVersamento.Controls.Add(Me.Label9)
        Me.fraVersamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraVersamento.Location = New System.Drawing.Point(12, 32)
        Me.fraVersamento.Name = "fraVersamento"
        Me.fraVersamento.Padding = New System.Windows.Forms.Padding(0)
        Me.fraVersamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraVersamento.Size = New System.Drawing.Size(475, 99)
        Me.fraVersamento.TabIndex = 45
        Me.fraVersamento.TabStop = False
        Me.fraVersamento.Text = "Dati del versamento cumulativo"
        Me.fraVersamento.Visible = False
        '
        'sspVersamento
        '
        Me.sspVersamento.Controls.Add(Me.txtImporto)
        Me.sspVersamento.Controls.Add(Me.txtData)
        Me.sspVersamento.Controls.Add(Me.txtIntestato)
        Me.sspVersamento.Controls.Add(Me.txtCC)
        Me.sspVersamento.Controls.Add(Me.lblData)
        Me.sspVersamento.Controls.Add(Me.lblIntestato)
        Me.sspVersamento.Controls.Add(Me.lblCC)
        Me.sspVersamento.Controls.Add(Me.lblImporto)
        Me.sspVersamento.Location = New System.Drawing.Point(12, 30)
        Me.sspVersamento.Name = "sspVersamento"
        Me.sspVersamento.OcxState = CType(resources.GetObject("sspVersamento.OcxState"), System.Windows.Forms.AxHost.State)
        Me.sspVersamento.Size = New System.Drawing.Size(455, 63)
        Me.sspVersamento.TabIndex = 46
        '
        'txtImporto
        '
        Me.txtImporto.AcceptsReturn = True
        Me.txtImporto.BackColor = System.Drawing.SystemColors.Window
        Me.txtImporto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtImporto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtImporto.Location = New System.Drawing.Point(91, 0)
        Me.txtImporto.MaxLength = 10
        Me.txtImporto.Name = "txtImporto"
        Me.txtImporto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtImporto.Size = New System.Drawing.Size(99, 20)
        Me.txtImporto.TabIndex = 50
        '
        'txtData
        '
        Me.txtData.AcceptsReturn = True
        Me.txtData.BackColor = System.Drawing.SystemColors.Window
        Me.txtData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtData.Location = New System.Drawing.Point(91, 42)
        Me.txtData.MaxLength = 20
        Me.txtData.Name = "txtData"
        Me.txtData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtData.Size = New System.Drawing.Size(99, 20)
        Me.txtData.TabIndex = 49
        '
        'txtIntestato
        '
        Me.txtIntestato.AcceptsReturn = True
        Me.txtIntestato.BackColor = System.Drawing.SystemColors.Window
        Me.txtIntestato.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIntestato.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIntestato.Location = New System.Drawing.Point(91, 21)
        Me.txtIntestato.MaxLength = 30
        Me.txtIntestato.Name = "txtIntestato"
        Me.txtIntestato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIntestato.Size = New System.Drawing.Size(351, 20)
        Me.txtIntestato.TabIndex = 48
        '
        'txtCC
        '
        Me.txtCC.AcceptsReturn = True
        Me.txtCC.BackColor = System.Drawing.SystemColors.Window
        Me.txtCC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCC.Location = New System.Drawing.Point(343, 0)
        Me.txtCC.MaxLength = 8
        Me.txtCC.Name = "txtCC"
        Me.txtCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCC.Size = New System.Drawing.Size(99, 20)
        Me.txtCC.TabIndex = 47
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.BackColor = System.Drawing.SystemColors.Control
        Me.lblData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblData.Location = New System.Drawing.Point(0, 42)
        Me.lblData.Name = "lblData"
        Me.lblData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblData.Size = New System.Drawing.Size(91, 13)
        Me.lblData.TabIndex = 54
        Me.lblData.Text = "Data versamento:"
        '
        'lblIntestato
        '
        Me.lblIntestato.AutoSize = True
        Me.lblIntestato.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntestato.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIntestato.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntestato.Location = New System.Drawing.Point(28, 21)
        Me.lblIntestato.Name = "lblIntestato"
        Me.lblIntestato.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIntestato.Size = New System.Drawing.Size(60, 13)
        Me.lblIntestato.TabIndex = 53
        Me.lblIntestato.Text = "Intestato a:"
        '
        'lblCC
        '
        Me.lblCC.AutoSize = True
        Me.lblCC.BackColor = System.Drawing.SystemColors.Control
        Me.lblCC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCC.Location = New System.Drawing.Point(259, 0)
        Me.lblCC.Name = "lblCC"
        Me.lblCC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCC.Size = New System.Drawing.Size(78, 13)
        Me.lblCC.TabIndex = 52
        Me.lblCC.Text = "N. c/c postale:"
        '
        'lblImporto
        '
        Me.lblImporto.AutoSize = True
        Me.lblImporto.BackColor = System.Drawing.SystemColors.Control
        Me.lblImporto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblImporto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblImporto.Location = New System.Drawing.Point(0, 0)
        Me.lblImporto.Name = "lblImporto"
        Me.lblImporto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblImporto.Size = New System.Drawing.Size(89, 13)
        Me.lblImporto.TabIndex = 51
        Me.lblImporto.Text = "Importo versato €"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(352, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(99, 15)
        Me.Label9.TabIndex = 55
        '
        'fraFloppy
        '
        Me.fraFloppy.BackColor = System.Drawing.SystemColors.Control
        Me.fraFloppy.Controls.Add(Me.cboFloppy)
        Me.fraFloppy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFloppy.Location = New System.Drawing.Point(492, 36)
        Me.fraFloppy.Name = "fraFloppy"
        Me.fraFloppy.Padding = New System.Windows.Forms.Padding(0)
        Me.fraFloppy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFloppy.Size = New System.Drawing.Size(85, 47)
        Me.fraFloppy.TabIndex = 62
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
        Me.cboFloppy.Location = New System.Drawing.Point(6, 18)
        Me.cboFloppy.Name = "cboFloppy"
        Me.cboFloppy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFloppy.Size = New System.Drawing.Size(75, 21)
        Me.cboFloppy.TabIndex = 63
        '
        'cboProvincia
        '
        Me.cboProvincia.BackColor = System.Drawing.SystemColors.Window
        Me.cboProvincia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboProvincia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvincia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboProvincia.Items.AddRange(New Object() {"1.44M 3.5", "720 K 3.5", "1.2M 5.25", "360K 5.25"})
        Me.cboProvincia.Location = New System.Drawing.Point(492, 104)
        Me.cboProvincia.Name = "cboProvincia"
        Me.cboProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboProvincia.Size = New System.Drawing.Size(75, 21)
        Me.cboProvincia.TabIndex = 64
        Me.cboProvincia.Visible = False
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Checked = True
        Me.Check1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(20, 196)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(409, 13)
        Me.Check1.TabIndex = 66
        Me.Check1.Text = "Accorpa unità locali della stessa azienda in un unico file MUD"
        Me.Check1.UseVisualStyleBackColor = False
        Me.Check1.Visible = False
        '
        'txtAnno
        '
        Me.txtAnno.AcceptsReturn = True
        Me.txtAnno.BackColor = System.Drawing.SystemColors.Window
        Me.txtAnno.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAnno.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAnno.Location = New System.Drawing.Point(122, 12)
        Me.txtAnno.MaxLength = 4
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAnno.Size = New System.Drawing.Size(74, 20)
        Me.txtAnno.TabIndex = 0
        Me.txtAnno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(436, 340)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(154, 35)
        Me.cmdOk.TabIndex = 17
        Me.cmdOk.Text = "Avvio Elaborazione"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdEsci
        '
        Me.cmdEsci.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEsci.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEsci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEsci.Location = New System.Drawing.Point(504, 400)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEsci.Size = New System.Drawing.Size(86, 35)
        Me.cmdEsci.TabIndex = 18
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = False
        '
        'SSFrameFile
        '
        Me.SSFrameFile.Controls.Add(Me.txtExportFile)
        Me.SSFrameFile.Controls.Add(Me.ComExportFile)
        Me.SSFrameFile.Controls.Add(Me.LabelExportFile)
        Me.SSFrameFile.Location = New System.Drawing.Point(8, 276)
        Me.SSFrameFile.Name = "SSFrameFile"
        Me.SSFrameFile.OcxState = CType(resources.GetObject("SSFrameFile.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SSFrameFile.Size = New System.Drawing.Size(583, 53)
        Me.SSFrameFile.TabIndex = 22
        '
        'txtExportFile
        '
        Me.txtExportFile.AcceptsReturn = True
        Me.txtExportFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtExportFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtExportFile.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtExportFile.Location = New System.Drawing.Point(40, 24)
        Me.txtExportFile.MaxLength = 0
        Me.txtExportFile.Name = "txtExportFile"
        Me.txtExportFile.ReadOnly = True
        Me.txtExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtExportFile.Size = New System.Drawing.Size(429, 20)
        Me.txtExportFile.TabIndex = 16
        Me.txtExportFile.TabStop = False
        '
        'ComExportFile
        '
        Me.ComExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.ComExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComExportFile.Location = New System.Drawing.Point(486, 24)
        Me.ComExportFile.Name = "ComExportFile"
        Me.ComExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComExportFile.Size = New System.Drawing.Size(89, 21)
        Me.ComExportFile.TabIndex = 15
        Me.ComExportFile.Text = "Sfoglia ..."
        Me.ComExportFile.UseVisualStyleBackColor = False
        '
        'LabelExportFile
        '
        Me.LabelExportFile.BackColor = System.Drawing.SystemColors.Control
        Me.LabelExportFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelExportFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelExportFile.Location = New System.Drawing.Point(10, 28)
        Me.LabelExportFile.Name = "LabelExportFile"
        Me.LabelExportFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelExportFile.Size = New System.Drawing.Size(29, 15)
        Me.LabelExportFile.TabIndex = 23
        Me.LabelExportFile.Text = " File: "
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(132, 340)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(69, 13)
        Me._Label1_3.TabIndex = 67
        Me._Label1_3.Text = "Unità locali"
        Me._Label1_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(8, 364)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(114, 13)
        Me._Label1_5.TabIndex = 31
        Me._Label1_5.Text = "Da elaborare"
        Me._Label1_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(8, 392)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(114, 13)
        Me._Label1_6.TabIndex = 30
        Me._Label1_6.Text = "In elaborazione"
        Me._Label1_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_7
        '
        Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(8, 420)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(114, 13)
        Me._Label1_7.TabIndex = 29
        Me._Label1_7.Text = "Scritte nel file XML"
        Me._Label1_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me._Label2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_0, CType(0, Short))
        Me._Label2_0.Location = New System.Drawing.Point(132, 360)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(69, 21)
        Me._Label2_0.TabIndex = 28
        Me._Label2_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me._Label2_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(132, 388)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(69, 21)
        Me._Label2_1.TabIndex = 27
        Me._Label2_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_2
        '
        Me._Label2_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me._Label2_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_2, CType(2, Short))
        Me._Label2_2.Location = New System.Drawing.Point(132, 416)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.Size = New System.Drawing.Size(69, 21)
        Me._Label2_2.TabIndex = 26
        Me._Label2_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label2_3
        '
        Me._Label2_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me._Label2_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_3, CType(3, Short))
        Me._Label2_3.Location = New System.Drawing.Point(232, 376)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_3.Size = New System.Drawing.Size(173, 61)
        Me._Label2_3.TabIndex = 25
        Me._Label2_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_8
        '
        Me._Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_8, CType(8, Short))
        Me._Label1_8.Location = New System.Drawing.Point(232, 360)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(173, 13)
        Me._Label1_8.TabIndex = 24
        Me._Label1_8.Text = "Esito Elaborazione"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.Color.Transparent
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(208, 28)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(460, 13)
        Me._Label1_1.TabIndex = 21
        Me._Label1_1.Text = "(Esempio: per il Mud 2012 impostare l'anno attivo dei movimenti e l'anno dichiara" & _
            "zione con 2011)"
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(208, 12)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(346, 13)
        Me._Label1_0.TabIndex = 20
        Me._Label1_0.Text = "impostare l'anno attivo dei movimenti uguale all'anno della dichiarazione."
        '
        'lblAnno
        '
        Me.lblAnno.AutoSize = True
        Me.lblAnno.BackColor = System.Drawing.SystemColors.Control
        Me.lblAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnno.ForeColor = System.Drawing.Color.Blue
        Me.lblAnno.Location = New System.Drawing.Point(16, 16)
        Me.lblAnno.Name = "lblAnno"
        Me.lblAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnno.Size = New System.Drawing.Size(103, 13)
        Me.lblAnno.TabIndex = 19
        Me.lblAnno.Text = "Anno dichiarazione :"
        '
        'lblMessaggio
        '
        Me.lblMessaggio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessaggio.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMessaggio.Location = New System.Drawing.Point(0, 444)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(599, 24)
        Me.lblMessaggio.TabIndex = 68
        '
        'frmMUD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(599, 468)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.txtAnno)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.SSFrameFile)
        Me.Controls.Add(Me._Label1_3)
        Me.Controls.Add(Me._Label1_5)
        Me.Controls.Add(Me._Label1_6)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me._Label2_0)
        Me.Controls.Add(Me._Label2_1)
        Me.Controls.Add(Me._Label2_2)
        Me.Controls.Add(Me._Label2_3)
        Me.Controls.Add(Me._Label1_8)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_0)
        Me.Controls.Add(Me.lblAnno)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(107, 139)
        Me.Name = "frmMUD"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Elaborazione e Creazione file XML Dichiarazione MUD"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.fraAzienda.ResumeLayout(False)
        Me.fraAzienda.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.fraSoggetto.ResumeLayout(False)
        Me.fraSoggetto.PerformLayout()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        CType(Me.SSFrameDoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrameDoc.ResumeLayout(False)
        Me.SSFrameDoc.PerformLayout()
        Me.fraVersamento.ResumeLayout(False)
        CType(Me.sspVersamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sspVersamento.ResumeLayout(False)
        Me.sspVersamento.PerformLayout()
        Me.fraFloppy.ResumeLayout(False)
        CType(Me.SSFrameFile, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSFrameFile.ResumeLayout(False)
        Me.SSFrameFile.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
