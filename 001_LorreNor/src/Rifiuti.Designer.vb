<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Rifiuti
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents FattoreConversione As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents UnitàMisura As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Rifiuti))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Text7 = New System.Windows.Forms.TextBox
        Me.Text6 = New System.Windows.Forms.TextBox
        Me.Text27 = New System.Windows.Forms.TextBox
        Me.CercaTipoRifiuto = New System.Windows.Forms.Button
        Me.ClassePericolo = New System.Windows.Forms.TextBox
        Me.Annulla = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.FattoreConversione = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.UnitàMisura = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGenerale = New System.Windows.Forms.TabPage()
        Me.cmbCategoriaRAEE = New System.Windows.Forms.ComboBox()
        Me.lblCategoriaRAEE = New System.Windows.Forms.Label()
        Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me._FattoreConversione_5 = New System.Windows.Forms.TextBox()
        Me._FattoreConversione_3 = New System.Windows.Forms.TextBox()
        Me._FattoreConversione_0 = New System.Windows.Forms.TextBox()
        Me._FattoreConversione_1 = New System.Windows.Forms.TextBox()
        Me._FattoreConversione_4 = New System.Windows.Forms.TextBox()
        Me._FattoreConversione_2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Note = New System.Windows.Forms.TextBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me._UnitàMisura_3 = New System.Windows.Forms.RadioButton()
        Me._UnitàMisura_2 = New System.Windows.Forms.RadioButton()
        Me._UnitàMisura_1 = New System.Windows.Forms.RadioButton()
        Me._UnitàMisura_0 = New System.Windows.Forms.RadioButton()
        Me.Caratteristiche = New System.Windows.Forms.ComboBox()
        Me.StatoFisico = New System.Windows.Forms.ComboBox()
        Me.TipoRifiuto = New System.Windows.Forms.ComboBox()
        Me.DescrizioneEuropea = New System.Windows.Forms.TextBox()
        Me.Descrizione = New System.Windows.Forms.TextBox()
        Me.ClassificazioneEuropea = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tabGestione = New System.Windows.Forms.TabPage()
        Me.txtSogliaMaxGiacenza = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdSelectUL = New System.Windows.Forms.Button()
        Me.txtUnitaLocale = New System.Windows.Forms.TextBox()
        Me.dgvSoglie = New System.Windows.Forms.DataGridView()
        Me.TabScheda = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtNoteModalitaStoccaggio = New System.Windows.Forms.TextBox()
        Me.cmbModalitaStoccaggio = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtQuantitaAnnuaPrevista = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtMateriePrimeUtilizzate = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCicloProduttivo = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        CType(Me.FattoreConversione, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitàMisura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabGenerale.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabGestione.SuspendLayout()
        CType(Me.dgvSoglie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabScheda.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Text7
        '
        Me.Text7.AcceptsReturn = True
        Me.Text7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text7.Enabled = False
        Me.Text7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text7.Location = New System.Drawing.Point(271, 85)
        Me.Text7.MaxLength = 16
        Me.Text7.Multiline = True
        Me.Text7.Name = "Text7"
        Me.Text7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text7.Size = New System.Drawing.Size(91, 21)
        Me.Text7.TabIndex = 34
        Me.Text7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text7, "Codice fiscale del cliente")
        '
        'Text6
        '
        Me.Text6.AcceptsReturn = True
        Me.Text6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text6.Enabled = False
        Me.Text6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text6.Location = New System.Drawing.Point(176, 60)
        Me.Text6.MaxLength = 16
        Me.Text6.Multiline = True
        Me.Text6.Name = "Text6"
        Me.Text6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text6.Size = New System.Drawing.Size(91, 21)
        Me.Text6.TabIndex = 33
        Me.Text6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text6, "Codice fiscale del cliente")
        '
        'Text27
        '
        Me.Text27.AcceptsReturn = True
        Me.Text27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Text27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text27.Enabled = False
        Me.Text27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text27.Location = New System.Drawing.Point(81, 35)
        Me.Text27.MaxLength = 16
        Me.Text27.Multiline = True
        Me.Text27.Name = "Text27"
        Me.Text27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text27.Size = New System.Drawing.Size(91, 21)
        Me.Text27.TabIndex = 20
        Me.Text27.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.Text27, "Codice fiscale del cliente")
        '
        'CercaTipoRifiuto
        '
        Me.CercaTipoRifiuto.BackColor = System.Drawing.SystemColors.Control
        Me.CercaTipoRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaTipoRifiuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaTipoRifiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaTipoRifiuto.Location = New System.Drawing.Point(563, 26)
        Me.CercaTipoRifiuto.Name = "CercaTipoRifiuto"
        Me.CercaTipoRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaTipoRifiuto.Size = New System.Drawing.Size(21, 21)
        Me.CercaTipoRifiuto.TabIndex = 40
        Me.CercaTipoRifiuto.Text = "..."
        Me.ToolTip1.SetToolTip(Me.CercaTipoRifiuto, "Attiva pannello di ricerca classificazioni rifiuti")
        Me.CercaTipoRifiuto.UseVisualStyleBackColor = False
        '
        'ClassePericolo
        '
        Me.ClassePericolo.AcceptsReturn = True
        Me.ClassePericolo.BackColor = System.Drawing.Color.White
        Me.ClassePericolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ClassePericolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClassePericolo.Location = New System.Drawing.Point(422, 98)
        Me.ClassePericolo.MaxLength = 60
        Me.ClassePericolo.Multiline = True
        Me.ClassePericolo.Name = "ClassePericolo"
        Me.ClassePericolo.ReadOnly = True
        Me.ClassePericolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClassePericolo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClassePericolo.Size = New System.Drawing.Size(162, 21)
        Me.ClassePericolo.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me.ClassePericolo, "Questo campo verrà rimosso. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' utile in questa fase per verificare c" & _
                "he le classi di pericolo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "siano state migrate correttamente.")
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(515, 510)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 36
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(440, 510)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 35
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGenerale)
        Me.TabControl1.Controls.Add(Me.tabGestione)
        Me.TabControl1.Controls.Add(Me.TabScheda)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(598, 500)
        Me.TabControl1.TabIndex = 40
        '
        'tabGenerale
        '
        Me.tabGenerale.BackColor = System.Drawing.SystemColors.Control
        Me.tabGenerale.Controls.Add(Me.cmbCategoriaRAEE)
        Me.tabGenerale.Controls.Add(Me.lblCategoriaRAEE)
        Me.tabGenerale.Controls.Add(Me.chkClassePericolo)
        Me.tabGenerale.Controls.Add(Me.ClassePericolo)
        Me.tabGenerale.Controls.Add(Me.Frame2)
        Me.tabGenerale.Controls.Add(Me.Note)
        Me.tabGenerale.Controls.Add(Me.Frame1)
        Me.tabGenerale.Controls.Add(Me.Caratteristiche)
        Me.tabGenerale.Controls.Add(Me.StatoFisico)
        Me.tabGenerale.Controls.Add(Me.TipoRifiuto)
        Me.tabGenerale.Controls.Add(Me.DescrizioneEuropea)
        Me.tabGenerale.Controls.Add(Me.Descrizione)
        Me.tabGenerale.Controls.Add(Me.ClassificazioneEuropea)
        Me.tabGenerale.Controls.Add(Me.CercaTipoRifiuto)
        Me.tabGenerale.Controls.Add(Me.Label10)
        Me.tabGenerale.Controls.Add(Me.Image1)
        Me.tabGenerale.Controls.Add(Me.Label5)
        Me.tabGenerale.Controls.Add(Me.Label2)
        Me.tabGenerale.Controls.Add(Me.Label1)
        Me.tabGenerale.Controls.Add(Me.Label12)
        Me.tabGenerale.Controls.Add(Me.Label4)
        Me.tabGenerale.Controls.Add(Me.Label46)
        Me.tabGenerale.Location = New System.Drawing.Point(4, 22)
        Me.tabGenerale.Name = "tabGenerale"
        Me.tabGenerale.Size = New System.Drawing.Size(590, 474)
        Me.tabGenerale.TabIndex = 0
        Me.tabGenerale.Text = "Generale"
        '
        'cmbCategoriaRAEE
        '
        Me.cmbCategoriaRAEE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoriaRAEE.DropDownWidth = 700
        Me.cmbCategoriaRAEE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCategoriaRAEE.FormattingEnabled = True
        Me.cmbCategoriaRAEE.Location = New System.Drawing.Point(5, 189)
        Me.cmbCategoriaRAEE.Name = "cmbCategoriaRAEE"
        Me.cmbCategoriaRAEE.Size = New System.Drawing.Size(319, 21)
        Me.cmbCategoriaRAEE.TabIndex = 61
        '
        'lblCategoriaRAEE
        '
        Me.lblCategoriaRAEE.AutoSize = True
        Me.lblCategoriaRAEE.Location = New System.Drawing.Point(8, 173)
        Me.lblCategoriaRAEE.Name = "lblCategoriaRAEE"
        Me.lblCategoriaRAEE.Size = New System.Drawing.Size(84, 13)
        Me.lblCategoriaRAEE.TabIndex = 60
        Me.lblCategoriaRAEE.Text = "Categoria RAEE"
        '
        'chkClassePericolo
        '
        Me.chkClassePericolo.CheckOnClick = True
        Me.chkClassePericolo.ColumnWidth = 80
        Me.chkClassePericolo.FormattingEnabled = True
        Me.chkClassePericolo.Items.AddRange(New Object() {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"})
        Me.chkClassePericolo.Location = New System.Drawing.Point(335, 125)
        Me.chkClassePericolo.MultiColumn = True
        Me.chkClassePericolo.Name = "chkClassePericolo"
        Me.chkClassePericolo.Size = New System.Drawing.Size(249, 79)
        Me.chkClassePericolo.TabIndex = 59
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.Text7)
        Me.Frame2.Controls.Add(Me.Text6)
        Me.Frame2.Controls.Add(Me._FattoreConversione_5)
        Me.Frame2.Controls.Add(Me._FattoreConversione_3)
        Me.Frame2.Controls.Add(Me._FattoreConversione_0)
        Me.Frame2.Controls.Add(Me._FattoreConversione_1)
        Me.Frame2.Controls.Add(Me._FattoreConversione_4)
        Me.Frame2.Controls.Add(Me._FattoreConversione_2)
        Me.Frame2.Controls.Add(Me.Text27)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label6)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.Label32)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(198, 259)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(381, 111)
        Me.Frame2.TabIndex = 55
        Me.Frame2.TabStop = False
        Me.Frame2.Text = " Fattori di Conversione "
        '
        '_FattoreConversione_5
        '
        Me._FattoreConversione_5.AcceptsReturn = True
        Me._FattoreConversione_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_5.Location = New System.Drawing.Point(176, 85)
        Me._FattoreConversione_5.MaxLength = 20
        Me._FattoreConversione_5.Multiline = True
        Me._FattoreConversione_5.Name = "_FattoreConversione_5"
        Me._FattoreConversione_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_5.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_5.TabIndex = 32
        Me._FattoreConversione_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_FattoreConversione_3
        '
        Me._FattoreConversione_3.AcceptsReturn = True
        Me._FattoreConversione_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_3.Location = New System.Drawing.Point(271, 60)
        Me._FattoreConversione_3.MaxLength = 20
        Me._FattoreConversione_3.Multiline = True
        Me._FattoreConversione_3.Name = "_FattoreConversione_3"
        Me._FattoreConversione_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_3.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_3.TabIndex = 31
        Me._FattoreConversione_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_FattoreConversione_0
        '
        Me._FattoreConversione_0.AcceptsReturn = True
        Me._FattoreConversione_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_0.Location = New System.Drawing.Point(176, 35)
        Me._FattoreConversione_0.MaxLength = 20
        Me._FattoreConversione_0.Multiline = True
        Me._FattoreConversione_0.Name = "_FattoreConversione_0"
        Me._FattoreConversione_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_0.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_0.TabIndex = 30
        Me._FattoreConversione_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_FattoreConversione_1
        '
        Me._FattoreConversione_1.AcceptsReturn = True
        Me._FattoreConversione_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_1.Location = New System.Drawing.Point(271, 35)
        Me._FattoreConversione_1.MaxLength = 20
        Me._FattoreConversione_1.Multiline = True
        Me._FattoreConversione_1.Name = "_FattoreConversione_1"
        Me._FattoreConversione_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_1.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_1.TabIndex = 29
        Me._FattoreConversione_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_FattoreConversione_4
        '
        Me._FattoreConversione_4.AcceptsReturn = True
        Me._FattoreConversione_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_4.Location = New System.Drawing.Point(81, 85)
        Me._FattoreConversione_4.MaxLength = 20
        Me._FattoreConversione_4.Multiline = True
        Me._FattoreConversione_4.Name = "_FattoreConversione_4"
        Me._FattoreConversione_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_4.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_4.TabIndex = 28
        Me._FattoreConversione_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_FattoreConversione_2
        '
        Me._FattoreConversione_2.AcceptsReturn = True
        Me._FattoreConversione_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._FattoreConversione_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._FattoreConversione_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._FattoreConversione_2.Location = New System.Drawing.Point(81, 60)
        Me._FattoreConversione_2.MaxLength = 20
        Me._FattoreConversione_2.Multiline = True
        Me._FattoreConversione_2.Name = "_FattoreConversione_2"
        Me._FattoreConversione_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FattoreConversione_2.Size = New System.Drawing.Size(91, 21)
        Me._FattoreConversione_2.TabIndex = 27
        Me._FattoreConversione_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(271, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(91, 16)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "Metri Cubi"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(176, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(91, 16)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Litri"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(81, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(91, 16)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Chilogrammi"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(11, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(91, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Metri Cubi"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(11, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(91, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Litri"
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(11, 40)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(91, 16)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Chilogrammi"
        '
        'Note
        '
        Me.Note.AcceptsReturn = True
        Me.Note.BackColor = System.Drawing.SystemColors.Window
        Me.Note.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Note.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Note.Location = New System.Drawing.Point(5, 396)
        Me.Note.MaxLength = 250
        Me.Note.Multiline = True
        Me.Note.Name = "Note"
        Me.Note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Note.Size = New System.Drawing.Size(576, 66)
        Me.Note.TabIndex = 53
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me._UnitàMisura_3)
        Me.Frame1.Controls.Add(Me._UnitàMisura_2)
        Me.Frame1.Controls.Add(Me._UnitàMisura_1)
        Me.Frame1.Controls.Add(Me._UnitàMisura_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 259)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(163, 111)
        Me.Frame1.TabIndex = 52
        Me.Frame1.TabStop = False
        Me.Frame1.Text = " Unità di Misura "
        '
        '_UnitàMisura_3
        '
        Me._UnitàMisura_3.BackColor = System.Drawing.Color.Transparent
        Me._UnitàMisura_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitàMisura_3.Location = New System.Drawing.Point(18, 85)
        Me._UnitàMisura_3.Name = "_UnitàMisura_3"
        Me._UnitàMisura_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_3.Size = New System.Drawing.Size(106, 16)
        Me._UnitàMisura_3.TabIndex = 16
        Me._UnitàMisura_3.TabStop = True
        Me._UnitàMisura_3.Text = "Metri Cubi  (MC)"
        Me._UnitàMisura_3.UseVisualStyleBackColor = False
        '
        '_UnitàMisura_2
        '
        Me._UnitàMisura_2.BackColor = System.Drawing.Color.Transparent
        Me._UnitàMisura_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitàMisura_2.Location = New System.Drawing.Point(18, 65)
        Me._UnitàMisura_2.Name = "_UnitàMisura_2"
        Me._UnitàMisura_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_2.Size = New System.Drawing.Size(111, 16)
        Me._UnitàMisura_2.TabIndex = 15
        Me._UnitàMisura_2.TabStop = True
        Me._UnitàMisura_2.Text = "Litri  (LT)"
        Me._UnitàMisura_2.UseVisualStyleBackColor = False
        '
        '_UnitàMisura_1
        '
        Me._UnitàMisura_1.BackColor = System.Drawing.Color.Transparent
        Me._UnitàMisura_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitàMisura_1.Location = New System.Drawing.Point(18, 45)
        Me._UnitàMisura_1.Name = "_UnitàMisura_1"
        Me._UnitàMisura_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_1.Size = New System.Drawing.Size(121, 16)
        Me._UnitàMisura_1.TabIndex = 14
        Me._UnitàMisura_1.TabStop = True
        Me._UnitàMisura_1.Text = "Tonnellate  (TON)"
        Me._UnitàMisura_1.UseVisualStyleBackColor = False
        '
        '_UnitàMisura_0
        '
        Me._UnitàMisura_0.BackColor = System.Drawing.Color.Transparent
        Me._UnitàMisura_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._UnitàMisura_0.Location = New System.Drawing.Point(18, 25)
        Me._UnitàMisura_0.Name = "_UnitàMisura_0"
        Me._UnitàMisura_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_0.Size = New System.Drawing.Size(116, 16)
        Me._UnitàMisura_0.TabIndex = 13
        Me._UnitàMisura_0.TabStop = True
        Me._UnitàMisura_0.Text = "Chilogrammi  (KG)"
        Me._UnitàMisura_0.UseVisualStyleBackColor = False
        '
        'Caratteristiche
        '
        Me.Caratteristiche.BackColor = System.Drawing.SystemColors.Window
        Me.Caratteristiche.Cursor = System.Windows.Forms.Cursors.Default
        Me.Caratteristiche.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Caratteristiche.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Caratteristiche.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Caratteristiche.Location = New System.Drawing.Point(5, 232)
        Me.Caratteristiche.Name = "Caratteristiche"
        Me.Caratteristiche.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Caratteristiche.Size = New System.Drawing.Size(574, 21)
        Me.Caratteristiche.TabIndex = 50
        '
        'StatoFisico
        '
        Me.StatoFisico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.StatoFisico.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatoFisico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatoFisico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StatoFisico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatoFisico.Location = New System.Drawing.Point(5, 149)
        Me.StatoFisico.Name = "StatoFisico"
        Me.StatoFisico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatoFisico.Size = New System.Drawing.Size(319, 21)
        Me.StatoFisico.TabIndex = 48
        '
        'TipoRifiuto
        '
        Me.TipoRifiuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TipoRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.TipoRifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoRifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TipoRifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TipoRifiuto.Location = New System.Drawing.Point(5, 110)
        Me.TipoRifiuto.Name = "TipoRifiuto"
        Me.TipoRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TipoRifiuto.Size = New System.Drawing.Size(319, 21)
        Me.TipoRifiuto.TabIndex = 46
        '
        'DescrizioneEuropea
        '
        Me.DescrizioneEuropea.AcceptsReturn = True
        Me.DescrizioneEuropea.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DescrizioneEuropea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DescrizioneEuropea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DescrizioneEuropea.Location = New System.Drawing.Point(88, 26)
        Me.DescrizioneEuropea.MaxLength = 0
        Me.DescrizioneEuropea.Multiline = True
        Me.DescrizioneEuropea.Name = "DescrizioneEuropea"
        Me.DescrizioneEuropea.ReadOnly = True
        Me.DescrizioneEuropea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneEuropea.Size = New System.Drawing.Size(469, 21)
        Me.DescrizioneEuropea.TabIndex = 45
        '
        'Descrizione
        '
        Me.Descrizione.AcceptsReturn = True
        Me.Descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Descrizione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Descrizione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Descrizione.Location = New System.Drawing.Point(3, 71)
        Me.Descrizione.MaxLength = 200
        Me.Descrizione.Multiline = True
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Descrizione.Size = New System.Drawing.Size(581, 21)
        Me.Descrizione.TabIndex = 43
        '
        'ClassificazioneEuropea
        '
        Me.ClassificazioneEuropea.AcceptsReturn = True
        Me.ClassificazioneEuropea.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClassificazioneEuropea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ClassificazioneEuropea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClassificazioneEuropea.Location = New System.Drawing.Point(3, 26)
        Me.ClassificazioneEuropea.MaxLength = 0
        Me.ClassificazioneEuropea.Multiline = True
        Me.ClassificazioneEuropea.Name = "ClassificazioneEuropea"
        Me.ClassificazioneEuropea.ReadOnly = True
        Me.ClassificazioneEuropea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClassificazioneEuropea.Size = New System.Drawing.Size(81, 21)
        Me.ClassificazioneEuropea.TabIndex = 41
        Me.ClassificazioneEuropea.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(332, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(250, 16)
        Me.Label10.TabIndex = 56
        Me.Label10.Text = "Classe di Pericolo"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(3, 375)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(16, 16)
        Me.Image1.TabIndex = 58
        Me.Image1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(20, 376)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(559, 16)
        Me.Label5.TabIndex = 54
        Me.Label5.Text = "Annotazioni"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 213)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Caratteristiche Organolettiche"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(8, 134)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Stato Fisico"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(8, 95)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(76, 13)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Classificazione"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(108, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Nome Convenzionale"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(8, 7)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(152, 13)
        Me.Label46.TabIndex = 42
        Me.Label46.Text = "Classificazione Europea Rifiuto"
        '
        'tabGestione
        '
        Me.tabGestione.Controls.Add(Me.txtSogliaMaxGiacenza)
        Me.tabGestione.Controls.Add(Me.Label14)
        Me.tabGestione.Controls.Add(Me.Label13)
        Me.tabGestione.Controls.Add(Me.cmdRemove)
        Me.tabGestione.Controls.Add(Me.cmdAdd)
        Me.tabGestione.Controls.Add(Me.Label11)
        Me.tabGestione.Controls.Add(Me.cmdSelectUL)
        Me.tabGestione.Controls.Add(Me.txtUnitaLocale)
        Me.tabGestione.Controls.Add(Me.dgvSoglie)
        Me.tabGestione.Location = New System.Drawing.Point(4, 22)
        Me.tabGestione.Name = "tabGestione"
        Me.tabGestione.Size = New System.Drawing.Size(590, 474)
        Me.tabGestione.TabIndex = 0
        Me.tabGestione.Text = "Gestione"
        Me.tabGestione.UseVisualStyleBackColor = True
        '
        'txtSogliaMaxGiacenza
        '
        Me.txtSogliaMaxGiacenza.Location = New System.Drawing.Point(5, 111)
        Me.txtSogliaMaxGiacenza.MaxLength = 20
        Me.txtSogliaMaxGiacenza.Name = "txtSogliaMaxGiacenza"
        Me.txtSogliaMaxGiacenza.Size = New System.Drawing.Size(156, 20)
        Me.txtSogliaMaxGiacenza.TabIndex = 9
        Me.txtSogliaMaxGiacenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 95)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(104, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Soglia giacenza (Kg)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(395, 26)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Impostare qui i valori di soglia giacenza per Unità Locale." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Durante la movimentazione verrà notific" & _
            "ato l'eventuale raggiungimento della soglia."
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(86, 137)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemove.TabIndex = 5
        Me.cmdRemove.Text = "Rimuovi"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(5, 137)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "Aggiungi"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(67, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Unità Locale"
        '
        'cmdSelectUL
        '
        Me.cmdSelectUL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectUL.Location = New System.Drawing.Point(552, 72)
        Me.cmdSelectUL.Name = "cmdSelectUL"
        Me.cmdSelectUL.Size = New System.Drawing.Size(28, 20)
        Me.cmdSelectUL.TabIndex = 2
        Me.cmdSelectUL.Text = "..."
        Me.cmdSelectUL.UseVisualStyleBackColor = True
        '
        'txtUnitaLocale
        '
        Me.txtUnitaLocale.Location = New System.Drawing.Point(5, 72)
        Me.txtUnitaLocale.Name = "txtUnitaLocale"
        Me.txtUnitaLocale.Size = New System.Drawing.Size(541, 20)
        Me.txtUnitaLocale.TabIndex = 1
        '
        'dgvSoglie
        '
        Me.dgvSoglie.AllowUserToAddRows = False
        Me.dgvSoglie.AllowUserToDeleteRows = False
        Me.dgvSoglie.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvSoglie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSoglie.Location = New System.Drawing.Point(8, 166)
        Me.dgvSoglie.Name = "dgvSoglie"
        Me.dgvSoglie.ReadOnly = True
        Me.dgvSoglie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvSoglie.Size = New System.Drawing.Size(575, 225)
        Me.dgvSoglie.TabIndex = 0
        '
        'TabScheda
        '
        Me.TabScheda.Controls.Add(Me.GroupBox1)
        Me.TabScheda.Location = New System.Drawing.Point(4, 22)
        Me.TabScheda.Name = "TabScheda"
        Me.TabScheda.Padding = New System.Windows.Forms.Padding(3)
        Me.TabScheda.Size = New System.Drawing.Size(590, 474)
        Me.TabScheda.TabIndex = 1
        Me.TabScheda.Text = "Scheda Descrittiva Rifiuto"
        Me.TabScheda.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtQuantitaAnnuaPrevista)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.txtMateriePrimeUtilizzate)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtCicloProduttivo)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(580, 391)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scheda Descrittiva Rifiuto"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtNoteModalitaStoccaggio)
        Me.GroupBox2.Controls.Add(Me.cmbModalitaStoccaggio)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 45)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(565, 90)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modalità di stoccaggio"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 13)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Note"
        '
        'txtNoteModalitaStoccaggio
        '
        Me.txtNoteModalitaStoccaggio.Location = New System.Drawing.Point(40, 46)
        Me.txtNoteModalitaStoccaggio.MaxLength = 255
        Me.txtNoteModalitaStoccaggio.Multiline = True
        Me.txtNoteModalitaStoccaggio.Name = "txtNoteModalitaStoccaggio"
        Me.txtNoteModalitaStoccaggio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteModalitaStoccaggio.Size = New System.Drawing.Size(519, 38)
        Me.txtNoteModalitaStoccaggio.TabIndex = 17
        '
        'cmbModalitaStoccaggio
        '
        Me.cmbModalitaStoccaggio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModalitaStoccaggio.DropDownWidth = 252
        Me.cmbModalitaStoccaggio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbModalitaStoccaggio.FormattingEnabled = True
        Me.cmbModalitaStoccaggio.Location = New System.Drawing.Point(40, 19)
        Me.cmbModalitaStoccaggio.Name = "cmbModalitaStoccaggio"
        Me.cmbModalitaStoccaggio.Size = New System.Drawing.Size(252, 21)
        Me.cmbModalitaStoccaggio.TabIndex = 16
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(28, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Tipo"
        '
        'txtQuantitaAnnuaPrevista
        '
        Me.txtQuantitaAnnuaPrevista.Location = New System.Drawing.Point(201, 19)
        Me.txtQuantitaAnnuaPrevista.MaxLength = 12
        Me.txtQuantitaAnnuaPrevista.Name = "txtQuantitaAnnuaPrevista"
        Me.txtQuantitaAnnuaPrevista.Size = New System.Drawing.Size(100, 20)
        Me.txtQuantitaAnnuaPrevista.TabIndex = 12
        Me.txtQuantitaAnnuaPrevista.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 22)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(183, 13)
        Me.Label18.TabIndex = 11
        Me.Label18.Text = "Quantità annua prodotta prevista (kg)"
        '
        'txtMateriePrimeUtilizzate
        '
        Me.txtMateriePrimeUtilizzate.AcceptsReturn = True
        Me.txtMateriePrimeUtilizzate.AcceptsTab = True
        Me.txtMateriePrimeUtilizzate.Location = New System.Drawing.Point(9, 278)
        Me.txtMateriePrimeUtilizzate.Multiline = True
        Me.txtMateriePrimeUtilizzate.Name = "txtMateriePrimeUtilizzate"
        Me.txtMateriePrimeUtilizzate.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMateriePrimeUtilizzate.Size = New System.Drawing.Size(565, 105)
        Me.txtMateriePrimeUtilizzate.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 262)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(113, 13)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Materie prime utilizzate"
        '
        'txtCicloProduttivo
        '
        Me.txtCicloProduttivo.AcceptsReturn = True
        Me.txtCicloProduttivo.AcceptsTab = True
        Me.txtCicloProduttivo.Location = New System.Drawing.Point(9, 154)
        Me.txtCicloProduttivo.Multiline = True
        Me.txtCicloProduttivo.Name = "txtCicloProduttivo"
        Me.txtCicloProduttivo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCicloProduttivo.Size = New System.Drawing.Size(565, 105)
        Me.txtCicloProduttivo.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 138)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Ciclo produttivo"
        '
        'Rifiuti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(598, 546)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Rifiuti"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Rifiuto"
        CType(Me.FattoreConversione, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitàMisura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabGenerale.ResumeLayout(False)
        Me.tabGenerale.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabGestione.ResumeLayout(False)
        Me.tabGestione.PerformLayout()
        CType(Me.dgvSoglie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabScheda.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGenerale As System.Windows.Forms.TabPage
    Public WithEvents ClassePericolo As System.Windows.Forms.TextBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Text7 As System.Windows.Forms.TextBox
    Public WithEvents Text6 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_5 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_3 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_0 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_1 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_4 As System.Windows.Forms.TextBox
    Public WithEvents _FattoreConversione_2 As System.Windows.Forms.TextBox
    Public WithEvents Text27 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents Note As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _UnitàMisura_3 As System.Windows.Forms.RadioButton
    Public WithEvents _UnitàMisura_2 As System.Windows.Forms.RadioButton
    Public WithEvents _UnitàMisura_1 As System.Windows.Forms.RadioButton
    Public WithEvents _UnitàMisura_0 As System.Windows.Forms.RadioButton
    Public WithEvents Caratteristiche As System.Windows.Forms.ComboBox
    Public WithEvents StatoFisico As System.Windows.Forms.ComboBox
    Public WithEvents TipoRifiuto As System.Windows.Forms.ComboBox
    Public WithEvents DescrizioneEuropea As System.Windows.Forms.TextBox
    Public WithEvents Descrizione As System.Windows.Forms.TextBox
    Public WithEvents ClassificazioneEuropea As System.Windows.Forms.TextBox
    Public WithEvents CercaTipoRifiuto As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents tabGestione As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectUL As System.Windows.Forms.Button
    Friend WithEvents txtUnitaLocale As System.Windows.Forms.TextBox
    Friend WithEvents dgvSoglie As System.Windows.Forms.DataGridView
    Friend WithEvents txtSogliaMaxGiacenza As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents TabScheda As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtMateriePrimeUtilizzate As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txtCicloProduttivo As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtQuantitaAnnuaPrevista As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtNoteModalitaStoccaggio As TextBox
    Friend WithEvents cmbModalitaStoccaggio As ComboBox
    Friend WithEvents Label17 As Label
    Friend WithEvents chkClassePericolo As CheckedListBox
    Friend WithEvents cmbCategoriaRAEE As System.Windows.Forms.ComboBox
    Friend WithEvents lblCategoriaRAEE As System.Windows.Forms.Label
#End Region
End Class
