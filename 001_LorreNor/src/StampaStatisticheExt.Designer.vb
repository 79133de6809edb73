<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class StampaStatisticheExt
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
	Public WithEvents chkSuddividi As System.Windows.Forms.CheckBox
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents _CercaUnitàLocale_1 As System.Windows.Forms.Button
	Public WithEvents _UnitàLocale_1 As System.Windows.Forms.TextBox
	Public WithEvents _CercaUnitàLocale_2 As System.Windows.Forms.Button
	Public WithEvents _UnitàLocale_2 As System.Windows.Forms.TextBox
	Public WithEvents _CercaUnitàLocale_3 As System.Windows.Forms.Button
	Public WithEvents _UnitàLocale_3 As System.Windows.Forms.TextBox
	Public WithEvents SoloSelezioneRifiuto As System.Windows.Forms.CheckBox
	Public WithEvents Rifiuto As System.Windows.Forms.ComboBox
	Public WithEvents _UnitàLocale_0 As System.Windows.Forms.TextBox
	Public WithEvents _CercaUnitàLocale_0 As System.Windows.Forms.Button
	Public WithEvents Anteprima As System.Windows.Forms.Button
	Public WithEvents Stampa As System.Windows.Forms.Button
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents _TipoStampa_3 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_2 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_1 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _TipoMov_6 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_5 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_4 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_0 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_1 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_2 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoMov_3 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents DescrizioneTrasportatore As System.Windows.Forms.Label
	Public WithEvents DescrizioneDestinatario As System.Windows.Forms.Label
	Public WithEvents DescrizioneIntermediario As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
	Public WithEvents Label34 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents CercaUnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents TipoMov As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents TipoStampa As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents UnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Friend WithEvents DataSelezione As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataFineSelezione As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSearchTypeOR As System.Windows.Forms.RadioButton
    Friend WithEvents rbSearchTypeAND As System.Windows.Forms.RadioButton
    Public WithEvents cmdClearClassiPericolo As System.Windows.Forms.Button
    Friend WithEvents chkClassePericolo As System.Windows.Forms.CheckedListBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaStatisticheExt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSuddividi = New System.Windows.Forms.CheckBox
        Me.Annulla = New System.Windows.Forms.Button
        Me._CercaUnitàLocale_1 = New System.Windows.Forms.Button
        Me._UnitàLocale_1 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_2 = New System.Windows.Forms.Button
        Me._UnitàLocale_2 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_3 = New System.Windows.Forms.Button
        Me._UnitàLocale_3 = New System.Windows.Forms.TextBox
        Me.SoloSelezioneRifiuto = New System.Windows.Forms.CheckBox
        Me.Rifiuto = New System.Windows.Forms.ComboBox
        Me._UnitàLocale_0 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_0 = New System.Windows.Forms.Button
        Me.Anteprima = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._TipoStampa_3 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_2 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_1 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_0 = New System.Windows.Forms.RadioButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._TipoMov_6 = New System.Windows.Forms.RadioButton
        Me._TipoMov_5 = New System.Windows.Forms.RadioButton
        Me._TipoMov_4 = New System.Windows.Forms.RadioButton
        Me._TipoMov_0 = New System.Windows.Forms.RadioButton
        Me._TipoMov_1 = New System.Windows.Forms.RadioButton
        Me._TipoMov_2 = New System.Windows.Forms.RadioButton
        Me._TipoMov_3 = New System.Windows.Forms.RadioButton
        Me.DescrizioneTrasportatore = New System.Windows.Forms.Label
        Me.DescrizioneDestinatario = New System.Windows.Forms.Label
        Me.DescrizioneIntermediario = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.DescrizioneDetentore = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CercaUnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.TipoMov = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.TipoStampa = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.UnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.DataSelezione = New System.Windows.Forms.DateTimePicker
        Me.DataFineSelezione = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbSearchTypeOR = New System.Windows.Forms.RadioButton
        Me.rbSearchTypeAND = New System.Windows.Forms.RadioButton
        Me.cmdClearClassiPericolo = New System.Windows.Forms.Button
        Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipoMov, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkSuddividi
        '
        Me.chkSuddividi.BackColor = System.Drawing.SystemColors.Control
        Me.chkSuddividi.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSuddividi.Enabled = False
        Me.chkSuddividi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSuddividi.Location = New System.Drawing.Point(350, 241)
        Me.chkSuddividi.Name = "chkSuddividi"
        Me.chkSuddividi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSuddividi.Size = New System.Drawing.Size(133, 20)
        Me.chkSuddividi.TabIndex = 22
        Me.chkSuddividi.Text = "Suddivisione per rifiuto"
        Me.chkSuddividi.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(367, 417)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 26
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        '_CercaUnitàLocale_1
        '
        Me._CercaUnitàLocale_1.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_1, CType(1, Short))
        Me._CercaUnitàLocale_1.Location = New System.Drawing.Point(488, 140)
        Me._CercaUnitàLocale_1.Name = "_CercaUnitàLocale_1"
        Me._CercaUnitàLocale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_1.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_1.TabIndex = 16
        Me._CercaUnitàLocale_1.Text = "..."
        Me._CercaUnitàLocale_1.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_1
        '
        Me._UnitàLocale_1.AcceptsReturn = True
        Me._UnitàLocale_1.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_1, CType(1, Short))
        Me._UnitàLocale_1.Location = New System.Drawing.Point(95, 140)
        Me._UnitàLocale_1.MaxLength = 0
        Me._UnitàLocale_1.Multiline = True
        Me._UnitàLocale_1.Name = "_UnitàLocale_1"
        Me._UnitàLocale_1.ReadOnly = True
        Me._UnitàLocale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_1.Size = New System.Drawing.Size(387, 21)
        Me._UnitàLocale_1.TabIndex = 15
        '
        '_CercaUnitàLocale_2
        '
        Me._CercaUnitàLocale_2.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_2, CType(2, Short))
        Me._CercaUnitàLocale_2.Location = New System.Drawing.Point(488, 168)
        Me._CercaUnitàLocale_2.Name = "_CercaUnitàLocale_2"
        Me._CercaUnitàLocale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_2.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_2.TabIndex = 18
        Me._CercaUnitàLocale_2.Text = "..."
        Me._CercaUnitàLocale_2.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_2
        '
        Me._UnitàLocale_2.AcceptsReturn = True
        Me._UnitàLocale_2.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_2, CType(2, Short))
        Me._UnitàLocale_2.Location = New System.Drawing.Point(95, 168)
        Me._UnitàLocale_2.MaxLength = 0
        Me._UnitàLocale_2.Multiline = True
        Me._UnitàLocale_2.Name = "_UnitàLocale_2"
        Me._UnitàLocale_2.ReadOnly = True
        Me._UnitàLocale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_2.Size = New System.Drawing.Size(387, 21)
        Me._UnitàLocale_2.TabIndex = 17
        '
        '_CercaUnitàLocale_3
        '
        Me._CercaUnitàLocale_3.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_3, CType(3, Short))
        Me._CercaUnitàLocale_3.Location = New System.Drawing.Point(488, 196)
        Me._CercaUnitàLocale_3.Name = "_CercaUnitàLocale_3"
        Me._CercaUnitàLocale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_3.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_3.TabIndex = 20
        Me._CercaUnitàLocale_3.Text = "..."
        Me._CercaUnitàLocale_3.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_3
        '
        Me._UnitàLocale_3.AcceptsReturn = True
        Me._UnitàLocale_3.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_3, CType(3, Short))
        Me._UnitàLocale_3.Location = New System.Drawing.Point(95, 196)
        Me._UnitàLocale_3.MaxLength = 0
        Me._UnitàLocale_3.Multiline = True
        Me._UnitàLocale_3.Name = "_UnitàLocale_3"
        Me._UnitàLocale_3.ReadOnly = True
        Me._UnitàLocale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_3.Size = New System.Drawing.Size(387, 21)
        Me._UnitàLocale_3.TabIndex = 19
        '
        'SoloSelezioneRifiuto
        '
        Me.SoloSelezioneRifiuto.BackColor = System.Drawing.SystemColors.Control
        Me.SoloSelezioneRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.SoloSelezioneRifiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SoloSelezioneRifiuto.Location = New System.Drawing.Point(95, 241)
        Me.SoloSelezioneRifiuto.Name = "SoloSelezioneRifiuto"
        Me.SoloSelezioneRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SoloSelezioneRifiuto.Size = New System.Drawing.Size(218, 20)
        Me.SoloSelezioneRifiuto.TabIndex = 21
        Me.SoloSelezioneRifiuto.Text = "Tutte le unità locali, selezione per rifiuto"
        Me.SoloSelezioneRifiuto.UseVisualStyleBackColor = False
        '
        'Rifiuto
        '
        Me.Rifiuto.BackColor = System.Drawing.Color.White
        Me.Rifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Rifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rifiuto.Location = New System.Drawing.Point(95, 267)
        Me.Rifiuto.Name = "Rifiuto"
        Me.Rifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rifiuto.Size = New System.Drawing.Size(414, 21)
        Me.Rifiuto.TabIndex = 23
        '
        '_UnitàLocale_0
        '
        Me._UnitàLocale_0.AcceptsReturn = True
        Me._UnitàLocale_0.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_0, CType(0, Short))
        Me._UnitàLocale_0.Location = New System.Drawing.Point(95, 112)
        Me._UnitàLocale_0.MaxLength = 0
        Me._UnitàLocale_0.Multiline = True
        Me._UnitàLocale_0.Name = "_UnitàLocale_0"
        Me._UnitàLocale_0.ReadOnly = True
        Me._UnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_0.Size = New System.Drawing.Size(387, 21)
        Me._UnitàLocale_0.TabIndex = 13
        '
        '_CercaUnitàLocale_0
        '
        Me._CercaUnitàLocale_0.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_0, CType(0, Short))
        Me._CercaUnitàLocale_0.Location = New System.Drawing.Point(488, 112)
        Me._CercaUnitàLocale_0.Name = "_CercaUnitàLocale_0"
        Me._CercaUnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_0.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_0.TabIndex = 14
        Me._CercaUnitàLocale_0.Text = "..."
        Me._CercaUnitàLocale_0.UseVisualStyleBackColor = False
        '
        'Anteprima
        '
        Me.Anteprima.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(180, 417)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(71, 24)
        Me.Anteprima.TabIndex = 25
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(101, 417)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(71, 24)
        Me.Stampa.TabIndex = 24
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(445, 417)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(71, 24)
        Me.Chiudi.TabIndex = 27
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._TipoStampa_3)
        Me.Frame1.Controls.Add(Me._TipoStampa_2)
        Me.Frame1.Controls.Add(Me._TipoStampa_1)
        Me.Frame1.Controls.Add(Me._TipoStampa_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(94, 51)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(415, 55)
        Me.Frame1.TabIndex = 35
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Seleziona quale Unità Locale per Intestazione Stampa"
        '
        '_TipoStampa_3
        '
        Me._TipoStampa_3.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_3, CType(3, Short))
        Me._TipoStampa_3.Location = New System.Drawing.Point(300, 21)
        Me._TipoStampa_3.Name = "_TipoStampa_3"
        Me._TipoStampa_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_3.Size = New System.Drawing.Size(89, 17)
        Me._TipoStampa_3.TabIndex = 5
        Me._TipoStampa_3.TabStop = True
        Me._TipoStampa_3.Text = "Intermediario"
        Me._TipoStampa_3.UseVisualStyleBackColor = False
        '
        '_TipoStampa_2
        '
        Me._TipoStampa_2.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_2, CType(2, Short))
        Me._TipoStampa_2.Location = New System.Drawing.Point(204, 21)
        Me._TipoStampa_2.Name = "_TipoStampa_2"
        Me._TipoStampa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_2.Size = New System.Drawing.Size(89, 17)
        Me._TipoStampa_2.TabIndex = 3
        Me._TipoStampa_2.TabStop = True
        Me._TipoStampa_2.Text = " Destinatario"
        Me._TipoStampa_2.UseVisualStyleBackColor = False
        '
        '_TipoStampa_1
        '
        Me._TipoStampa_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_1, CType(1, Short))
        Me._TipoStampa_1.Location = New System.Drawing.Point(104, 21)
        Me._TipoStampa_1.Name = "_TipoStampa_1"
        Me._TipoStampa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_1.Size = New System.Drawing.Size(89, 17)
        Me._TipoStampa_1.TabIndex = 4
        Me._TipoStampa_1.TabStop = True
        Me._TipoStampa_1.Text = "Trasportatore"
        Me._TipoStampa_1.UseVisualStyleBackColor = False
        '
        '_TipoStampa_0
        '
        Me._TipoStampa_0.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_0, CType(0, Short))
        Me._TipoStampa_0.Location = New System.Drawing.Point(8, 21)
        Me._TipoStampa_0.Name = "_TipoStampa_0"
        Me._TipoStampa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_0.Size = New System.Drawing.Size(88, 17)
        Me._TipoStampa_0.TabIndex = 2
        Me._TipoStampa_0.TabStop = True
        Me._TipoStampa_0.Text = "Detentore"
        Me._TipoStampa_0.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._TipoMov_6)
        Me.Frame2.Controls.Add(Me._TipoMov_5)
        Me.Frame2.Controls.Add(Me._TipoMov_4)
        Me.Frame2.Controls.Add(Me._TipoMov_0)
        Me.Frame2.Controls.Add(Me._TipoMov_1)
        Me.Frame2.Controls.Add(Me._TipoMov_2)
        Me.Frame2.Controls.Add(Me._TipoMov_3)
        Me.Frame2.Enabled = False
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(94, 51)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(415, 55)
        Me.Frame2.TabIndex = 36
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Tipo di Movimento"
        Me.Frame2.Visible = False
        '
        '_TipoMov_6
        '
        Me._TipoMov_6.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_6, CType(6, Short))
        Me._TipoMov_6.Location = New System.Drawing.Point(308, 34)
        Me._TipoMov_6.Name = "_TipoMov_6"
        Me._TipoMov_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_6.Size = New System.Drawing.Size(103, 16)
        Me._TipoMov_6.TabIndex = 12
        Me._TipoMov_6.TabStop = True
        Me._TipoMov_6.Text = "Intermediazione"
        Me._TipoMov_6.UseVisualStyleBackColor = False
        '
        '_TipoMov_5
        '
        Me._TipoMov_5.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_5, CType(5, Short))
        Me._TipoMov_5.Location = New System.Drawing.Point(308, 10)
        Me._TipoMov_5.Name = "_TipoMov_5"
        Me._TipoMov_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_5.Size = New System.Drawing.Size(103, 16)
        Me._TipoMov_5.TabIndex = 11
        Me._TipoMov_5.TabStop = True
        Me._TipoMov_5.Text = "Trattamento"
        Me._TipoMov_5.UseVisualStyleBackColor = False
        '
        '_TipoMov_4
        '
        Me._TipoMov_4.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_4, CType(4, Short))
        Me._TipoMov_4.Location = New System.Drawing.Point(196, 34)
        Me._TipoMov_4.Name = "_TipoMov_4"
        Me._TipoMov_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_4.Size = New System.Drawing.Size(99, 16)
        Me._TipoMov_4.TabIndex = 10
        Me._TipoMov_4.TabStop = True
        Me._TipoMov_4.Text = "Trasferimento"
        Me._TipoMov_4.UseVisualStyleBackColor = False
        '
        '_TipoMov_0
        '
        Me._TipoMov_0.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_0, CType(0, Short))
        Me._TipoMov_0.Location = New System.Drawing.Point(12, 23)
        Me._TipoMov_0.Name = "_TipoMov_0"
        Me._TipoMov_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_0.Size = New System.Drawing.Size(83, 16)
        Me._TipoMov_0.TabIndex = 6
        Me._TipoMov_0.TabStop = True
        Me._TipoMov_0.Text = "Produzione"
        Me._TipoMov_0.UseVisualStyleBackColor = False
        '
        '_TipoMov_1
        '
        Me._TipoMov_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_1, CType(1, Short))
        Me._TipoMov_1.Location = New System.Drawing.Point(104, 10)
        Me._TipoMov_1.Name = "_TipoMov_1"
        Me._TipoMov_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_1.Size = New System.Drawing.Size(83, 16)
        Me._TipoMov_1.TabIndex = 7
        Me._TipoMov_1.TabStop = True
        Me._TipoMov_1.Text = "Carico"
        Me._TipoMov_1.UseVisualStyleBackColor = False
        '
        '_TipoMov_2
        '
        Me._TipoMov_2.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_2, CType(2, Short))
        Me._TipoMov_2.Location = New System.Drawing.Point(104, 34)
        Me._TipoMov_2.Name = "_TipoMov_2"
        Me._TipoMov_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_2.Size = New System.Drawing.Size(83, 16)
        Me._TipoMov_2.TabIndex = 8
        Me._TipoMov_2.TabStop = True
        Me._TipoMov_2.Text = "Scarico"
        Me._TipoMov_2.UseVisualStyleBackColor = False
        '
        '_TipoMov_3
        '
        Me._TipoMov_3.BackColor = System.Drawing.SystemColors.Control
        Me._TipoMov_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoMov_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoMov.SetIndex(Me._TipoMov_3, CType(3, Short))
        Me._TipoMov_3.Location = New System.Drawing.Point(196, 10)
        Me._TipoMov_3.Name = "_TipoMov_3"
        Me._TipoMov_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoMov_3.Size = New System.Drawing.Size(99, 16)
        Me._TipoMov_3.TabIndex = 9
        Me._TipoMov_3.TabStop = True
        Me._TipoMov_3.Text = "Trasporto"
        Me._TipoMov_3.UseVisualStyleBackColor = False
        '
        'DescrizioneTrasportatore
        '
        Me.DescrizioneTrasportatore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneTrasportatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneTrasportatore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneTrasportatore.Location = New System.Drawing.Point(12, 143)
        Me.DescrizioneTrasportatore.Name = "DescrizioneTrasportatore"
        Me.DescrizioneTrasportatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneTrasportatore.Size = New System.Drawing.Size(77, 16)
        Me.DescrizioneTrasportatore.TabIndex = 34
        Me.DescrizioneTrasportatore.Text = "Trasportatore"
        Me.DescrizioneTrasportatore.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescrizioneDestinatario
        '
        Me.DescrizioneDestinatario.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDestinatario.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDestinatario.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDestinatario.Location = New System.Drawing.Point(12, 171)
        Me.DescrizioneDestinatario.Name = "DescrizioneDestinatario"
        Me.DescrizioneDestinatario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDestinatario.Size = New System.Drawing.Size(77, 16)
        Me.DescrizioneDestinatario.TabIndex = 33
        Me.DescrizioneDestinatario.Text = "Destinatario"
        Me.DescrizioneDestinatario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescrizioneIntermediario
        '
        Me.DescrizioneIntermediario.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneIntermediario.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneIntermediario.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneIntermediario.Location = New System.Drawing.Point(12, 199)
        Me.DescrizioneIntermediario.Name = "DescrizioneIntermediario"
        Me.DescrizioneIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneIntermediario.Size = New System.Drawing.Size(77, 16)
        Me.DescrizioneIntermediario.TabIndex = 32
        Me.DescrizioneIntermediario.Text = "Intermediario"
        Me.DescrizioneIntermediario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(11, 272)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(78, 16)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Rifiuto"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(12, 115)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(77, 16)
        Me.DescrizioneDetentore.TabIndex = 30
        Me.DescrizioneDetentore.Text = "Detentore"
        Me.DescrizioneDetentore.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(8, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(85, 16)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "Movimenti Dal"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(240, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(26, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Al"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataSelezione
        '
        Me.DataSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSelezione.Location = New System.Drawing.Point(100, 12)
        Me.DataSelezione.Name = "DataSelezione"
        Me.DataSelezione.Size = New System.Drawing.Size(86, 20)
        Me.DataSelezione.TabIndex = 60
        '
        'DataFineSelezione
        '
        Me.DataFineSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFineSelezione.Location = New System.Drawing.Point(272, 12)
        Me.DataFineSelezione.Name = "DataFineSelezione"
        Me.DataFineSelezione.Size = New System.Drawing.Size(86, 20)
        Me.DataFineSelezione.TabIndex = 61
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeOR)
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeAND)
        Me.GroupBox1.Controls.Add(Me.cmdClearClassiPericolo)
        Me.GroupBox1.Controls.Add(Me.chkClassePericolo)
        Me.GroupBox1.Location = New System.Drawing.Point(95, 294)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(414, 111)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Classe di pericolo"
        '
        'rbSearchTypeOR
        '
        Me.rbSearchTypeOR.AutoSize = True
        Me.rbSearchTypeOR.Checked = True
        Me.rbSearchTypeOR.Location = New System.Drawing.Point(277, 58)
        Me.rbSearchTypeOR.Name = "rbSearchTypeOR"
        Me.rbSearchTypeOR.Size = New System.Drawing.Size(81, 17)
        Me.rbSearchTypeOR.TabIndex = 73
        Me.rbSearchTypeOR.TabStop = True
        Me.rbSearchTypeOR.Text = "Almeno una"
        Me.rbSearchTypeOR.UseVisualStyleBackColor = True
        '
        'rbSearchTypeAND
        '
        Me.rbSearchTypeAND.AutoSize = True
        Me.rbSearchTypeAND.Location = New System.Drawing.Point(277, 81)
        Me.rbSearchTypeAND.Name = "rbSearchTypeAND"
        Me.rbSearchTypeAND.Size = New System.Drawing.Size(50, 17)
        Me.rbSearchTypeAND.TabIndex = 72
        Me.rbSearchTypeAND.Text = "Tutte"
        Me.rbSearchTypeAND.UseVisualStyleBackColor = True
        '
        'cmdClearClassiPericolo
        '
        Me.cmdClearClassiPericolo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearClassiPericolo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearClassiPericolo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearClassiPericolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearClassiPericolo.Image = CType(resources.GetObject("cmdClearClassiPericolo.Image"), System.Drawing.Image)
        Me.cmdClearClassiPericolo.Location = New System.Drawing.Point(277, 19)
        Me.cmdClearClassiPericolo.Name = "cmdClearClassiPericolo"
        Me.cmdClearClassiPericolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearClassiPericolo.Size = New System.Drawing.Size(21, 21)
        Me.cmdClearClassiPericolo.TabIndex = 71
        Me.cmdClearClassiPericolo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClearClassiPericolo.UseVisualStyleBackColor = False
        '
        'chkClassePericolo
        '
        Me.chkClassePericolo.CheckOnClick = True
        Me.chkClassePericolo.ColumnWidth = 80
        Me.chkClassePericolo.FormattingEnabled = True
        Me.chkClassePericolo.Items.AddRange(New Object() {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"})
        Me.chkClassePericolo.Location = New System.Drawing.Point(22, 19)
        Me.chkClassePericolo.MultiColumn = True
        Me.chkClassePericolo.Name = "chkClassePericolo"
        Me.chkClassePericolo.Size = New System.Drawing.Size(249, 79)
        Me.chkClassePericolo.TabIndex = 70
        '
        'StampaStatisticheExt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(524, 453)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataFineSelezione)
        Me.Controls.Add(Me.DataSelezione)
        Me.Controls.Add(Me.chkSuddividi)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me._CercaUnitàLocale_1)
        Me.Controls.Add(Me._UnitàLocale_1)
        Me.Controls.Add(Me._CercaUnitàLocale_2)
        Me.Controls.Add(Me._UnitàLocale_2)
        Me.Controls.Add(Me._CercaUnitàLocale_3)
        Me.Controls.Add(Me._UnitàLocale_3)
        Me.Controls.Add(Me.SoloSelezioneRifiuto)
        Me.Controls.Add(Me.Rifiuto)
        Me.Controls.Add(Me._UnitàLocale_0)
        Me.Controls.Add(Me._CercaUnitàLocale_0)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.DescrizioneTrasportatore)
        Me.Controls.Add(Me.DescrizioneDestinatario)
        Me.Controls.Add(Me.DescrizioneIntermediario)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(106, 156)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaStatisticheExt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Statistiche Movimentazione Rifiuti"
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipoMov, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
