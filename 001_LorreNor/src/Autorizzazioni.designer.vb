<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Autorizzazioni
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
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents QuantitàMassima As System.Windows.Forms.TextBox
    Public WithEvents Regione As System.Windows.Forms.ComboBox
	Public WithEvents TipoRifiuto As System.Windows.Forms.ComboBox
	Public WithEvents NumeroAutorizzazione As System.Windows.Forms.TextBox
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label34 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label48 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim chkD1 As System.Windows.Forms.CheckBox
        Dim chkD2 As System.Windows.Forms.CheckBox
        Dim chkD3 As System.Windows.Forms.CheckBox
        Dim chkD4 As System.Windows.Forms.CheckBox
        Dim chkD5 As System.Windows.Forms.CheckBox
        Dim chkD6 As System.Windows.Forms.CheckBox
        Dim chkD7 As System.Windows.Forms.CheckBox
        Dim chkD8 As System.Windows.Forms.CheckBox
        Dim chkD9 As System.Windows.Forms.CheckBox
        Dim chkD10 As System.Windows.Forms.CheckBox
        Dim chkD11 As System.Windows.Forms.CheckBox
        Dim chkD12 As System.Windows.Forms.CheckBox
        Dim chkD13 As System.Windows.Forms.CheckBox
        Dim chkD14 As System.Windows.Forms.CheckBox
        Dim chkD15 As System.Windows.Forms.CheckBox
        Dim chkR1 As System.Windows.Forms.CheckBox
        Dim chkR2 As System.Windows.Forms.CheckBox
        Dim chkR3 As System.Windows.Forms.CheckBox
        Dim chkR4 As System.Windows.Forms.CheckBox
        Dim chkR5 As System.Windows.Forms.CheckBox
        Dim chkR6 As System.Windows.Forms.CheckBox
        Dim chkR7 As System.Windows.Forms.CheckBox
        Dim chkR8 As System.Windows.Forms.CheckBox
        Dim chkR9 As System.Windows.Forms.CheckBox
        Dim chkR10 As System.Windows.Forms.CheckBox
        Dim chkR11 As System.Windows.Forms.CheckBox
        Dim chkR12 As System.Windows.Forms.CheckBox
        Dim chkR13 As System.Windows.Forms.CheckBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Autorizzazioni))
        Me.grpOperazioniSmaltimento = New System.Windows.Forms.GroupBox
        Me.grpOperazioniRecupero = New System.Windows.Forms.GroupBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.QuantitàMassima = New System.Windows.Forms.TextBox
        Me.Regione = New System.Windows.Forms.ComboBox
        Me.TipoRifiuto = New System.Windows.Forms.ComboBox
        Me.NumeroAutorizzazione = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.InizioValidità = New System.Windows.Forms.DateTimePicker
        Me.Scadenza = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbTipoAutorizzazione = New System.Windows.Forms.ComboBox
        Me.chkIsRinnovo = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbEnteRilascio = New System.Windows.Forms.ComboBox
        Me.chkIsScaduta = New System.Windows.Forms.CheckBox
        Me.chkIsEoW = New System.Windows.Forms.CheckBox
        Me.chkGestioneRAEE = New System.Windows.Forms.CheckBox
        chkD1 = New System.Windows.Forms.CheckBox
        chkD2 = New System.Windows.Forms.CheckBox
        chkD3 = New System.Windows.Forms.CheckBox
        chkD4 = New System.Windows.Forms.CheckBox
        chkD5 = New System.Windows.Forms.CheckBox
        chkD6 = New System.Windows.Forms.CheckBox
        chkD7 = New System.Windows.Forms.CheckBox
        chkD8 = New System.Windows.Forms.CheckBox
        chkD9 = New System.Windows.Forms.CheckBox
        chkD10 = New System.Windows.Forms.CheckBox
        chkD11 = New System.Windows.Forms.CheckBox
        chkD12 = New System.Windows.Forms.CheckBox
        chkD13 = New System.Windows.Forms.CheckBox
        chkD14 = New System.Windows.Forms.CheckBox
        chkD15 = New System.Windows.Forms.CheckBox
        chkR1 = New System.Windows.Forms.CheckBox
        chkR2 = New System.Windows.Forms.CheckBox
        chkR3 = New System.Windows.Forms.CheckBox
        chkR4 = New System.Windows.Forms.CheckBox
        chkR5 = New System.Windows.Forms.CheckBox
        chkR6 = New System.Windows.Forms.CheckBox
        chkR7 = New System.Windows.Forms.CheckBox
        chkR8 = New System.Windows.Forms.CheckBox
        chkR9 = New System.Windows.Forms.CheckBox
        chkR10 = New System.Windows.Forms.CheckBox
        chkR11 = New System.Windows.Forms.CheckBox
        chkR12 = New System.Windows.Forms.CheckBox
        chkR13 = New System.Windows.Forms.CheckBox
        Me.grpOperazioniSmaltimento.SuspendLayout()
        Me.grpOperazioniRecupero.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkD1
        '
        chkD1.AutoSize = True
        chkD1.Location = New System.Drawing.Point(7, 19)
        chkD1.Name = "chkD1"
        chkD1.Size = New System.Drawing.Size(40, 17)
        chkD1.TabIndex = 0
        chkD1.Text = "D1"
        chkD1.UseVisualStyleBackColor = True
        '
        'chkD2
        '
        chkD2.AutoSize = True
        chkD2.Location = New System.Drawing.Point(63, 19)
        chkD2.Name = "chkD2"
        chkD2.Size = New System.Drawing.Size(40, 17)
        chkD2.TabIndex = 1
        chkD2.Text = "D2"
        chkD2.UseVisualStyleBackColor = True
        '
        'chkD3
        '
        chkD3.AutoSize = True
        chkD3.Location = New System.Drawing.Point(119, 19)
        chkD3.Name = "chkD3"
        chkD3.Size = New System.Drawing.Size(40, 17)
        chkD3.TabIndex = 2
        chkD3.Text = "D3"
        chkD3.UseVisualStyleBackColor = True
        '
        'chkD4
        '
        chkD4.AutoSize = True
        chkD4.Location = New System.Drawing.Point(175, 19)
        chkD4.Name = "chkD4"
        chkD4.Size = New System.Drawing.Size(40, 17)
        chkD4.TabIndex = 3
        chkD4.Text = "D4"
        chkD4.UseVisualStyleBackColor = True
        '
        'chkD5
        '
        chkD5.AutoSize = True
        chkD5.Location = New System.Drawing.Point(231, 19)
        chkD5.Name = "chkD5"
        chkD5.Size = New System.Drawing.Size(40, 17)
        chkD5.TabIndex = 4
        chkD5.Text = "D5"
        chkD5.UseVisualStyleBackColor = True
        '
        'chkD6
        '
        chkD6.AutoSize = True
        chkD6.Location = New System.Drawing.Point(7, 42)
        chkD6.Name = "chkD6"
        chkD6.Size = New System.Drawing.Size(40, 17)
        chkD6.TabIndex = 5
        chkD6.Text = "D6"
        chkD6.UseVisualStyleBackColor = True
        '
        'chkD7
        '
        chkD7.AutoSize = True
        chkD7.Location = New System.Drawing.Point(63, 42)
        chkD7.Name = "chkD7"
        chkD7.Size = New System.Drawing.Size(40, 17)
        chkD7.TabIndex = 6
        chkD7.Text = "D7"
        chkD7.UseVisualStyleBackColor = True
        '
        'chkD8
        '
        chkD8.AutoSize = True
        chkD8.Location = New System.Drawing.Point(119, 42)
        chkD8.Name = "chkD8"
        chkD8.Size = New System.Drawing.Size(40, 17)
        chkD8.TabIndex = 7
        chkD8.Text = "D8"
        chkD8.UseVisualStyleBackColor = True
        '
        'chkD9
        '
        chkD9.AutoSize = True
        chkD9.Location = New System.Drawing.Point(175, 42)
        chkD9.Name = "chkD9"
        chkD9.Size = New System.Drawing.Size(40, 17)
        chkD9.TabIndex = 8
        chkD9.Text = "D9"
        chkD9.UseVisualStyleBackColor = True
        '
        'chkD10
        '
        chkD10.AutoSize = True
        chkD10.Location = New System.Drawing.Point(231, 42)
        chkD10.Name = "chkD10"
        chkD10.Size = New System.Drawing.Size(46, 17)
        chkD10.TabIndex = 9
        chkD10.Text = "D10"
        chkD10.UseVisualStyleBackColor = True
        '
        'chkD11
        '
        chkD11.AutoSize = True
        chkD11.Location = New System.Drawing.Point(7, 65)
        chkD11.Name = "chkD11"
        chkD11.Size = New System.Drawing.Size(46, 17)
        chkD11.TabIndex = 10
        chkD11.Text = "D11"
        chkD11.UseVisualStyleBackColor = True
        '
        'chkD12
        '
        chkD12.AutoSize = True
        chkD12.Location = New System.Drawing.Point(63, 65)
        chkD12.Name = "chkD12"
        chkD12.Size = New System.Drawing.Size(46, 17)
        chkD12.TabIndex = 11
        chkD12.Text = "D12"
        chkD12.UseVisualStyleBackColor = True
        '
        'chkD13
        '
        chkD13.AutoSize = True
        chkD13.Location = New System.Drawing.Point(119, 65)
        chkD13.Name = "chkD13"
        chkD13.Size = New System.Drawing.Size(46, 17)
        chkD13.TabIndex = 12
        chkD13.Text = "D13"
        chkD13.UseVisualStyleBackColor = True
        '
        'chkD14
        '
        chkD14.AutoSize = True
        chkD14.Location = New System.Drawing.Point(175, 65)
        chkD14.Name = "chkD14"
        chkD14.Size = New System.Drawing.Size(46, 17)
        chkD14.TabIndex = 13
        chkD14.Text = "D14"
        chkD14.UseVisualStyleBackColor = True
        '
        'chkD15
        '
        chkD15.AutoSize = True
        chkD15.Location = New System.Drawing.Point(231, 65)
        chkD15.Name = "chkD15"
        chkD15.Size = New System.Drawing.Size(46, 17)
        chkD15.TabIndex = 14
        chkD15.Text = "D15"
        chkD15.UseVisualStyleBackColor = True
        '
        'chkR1
        '
        chkR1.AutoSize = True
        chkR1.Location = New System.Drawing.Point(7, 19)
        chkR1.Name = "chkR1"
        chkR1.Size = New System.Drawing.Size(40, 17)
        chkR1.TabIndex = 0
        chkR1.Text = "R1"
        chkR1.UseVisualStyleBackColor = True
        '
        'chkR2
        '
        chkR2.AutoSize = True
        chkR2.Location = New System.Drawing.Point(63, 19)
        chkR2.Name = "chkR2"
        chkR2.Size = New System.Drawing.Size(40, 17)
        chkR2.TabIndex = 1
        chkR2.Text = "R2"
        chkR2.UseVisualStyleBackColor = True
        '
        'chkR3
        '
        chkR3.AutoSize = True
        chkR3.Location = New System.Drawing.Point(119, 19)
        chkR3.Name = "chkR3"
        chkR3.Size = New System.Drawing.Size(40, 17)
        chkR3.TabIndex = 2
        chkR3.Text = "R3"
        chkR3.UseVisualStyleBackColor = True
        '
        'chkR4
        '
        chkR4.AutoSize = True
        chkR4.Location = New System.Drawing.Point(175, 19)
        chkR4.Name = "chkR4"
        chkR4.Size = New System.Drawing.Size(40, 17)
        chkR4.TabIndex = 3
        chkR4.Text = "R4"
        chkR4.UseVisualStyleBackColor = True
        '
        'chkR5
        '
        chkR5.AutoSize = True
        chkR5.Location = New System.Drawing.Point(231, 19)
        chkR5.Name = "chkR5"
        chkR5.Size = New System.Drawing.Size(40, 17)
        chkR5.TabIndex = 4
        chkR5.Text = "R5"
        chkR5.UseVisualStyleBackColor = True
        '
        'chkR6
        '
        chkR6.AutoSize = True
        chkR6.Location = New System.Drawing.Point(7, 42)
        chkR6.Name = "chkR6"
        chkR6.Size = New System.Drawing.Size(40, 17)
        chkR6.TabIndex = 5
        chkR6.Text = "R6"
        chkR6.UseVisualStyleBackColor = True
        '
        'chkR7
        '
        chkR7.AutoSize = True
        chkR7.Location = New System.Drawing.Point(63, 42)
        chkR7.Name = "chkR7"
        chkR7.Size = New System.Drawing.Size(40, 17)
        chkR7.TabIndex = 6
        chkR7.Text = "R7"
        chkR7.UseVisualStyleBackColor = True
        '
        'chkR8
        '
        chkR8.AutoSize = True
        chkR8.Location = New System.Drawing.Point(119, 42)
        chkR8.Name = "chkR8"
        chkR8.Size = New System.Drawing.Size(40, 17)
        chkR8.TabIndex = 7
        chkR8.Text = "R8"
        chkR8.UseVisualStyleBackColor = True
        '
        'chkR9
        '
        chkR9.AutoSize = True
        chkR9.Location = New System.Drawing.Point(175, 42)
        chkR9.Name = "chkR9"
        chkR9.Size = New System.Drawing.Size(40, 17)
        chkR9.TabIndex = 8
        chkR9.Text = "R9"
        chkR9.UseVisualStyleBackColor = True
        '
        'chkR10
        '
        chkR10.AutoSize = True
        chkR10.Location = New System.Drawing.Point(231, 42)
        chkR10.Name = "chkR10"
        chkR10.Size = New System.Drawing.Size(46, 17)
        chkR10.TabIndex = 9
        chkR10.Text = "R10"
        chkR10.UseVisualStyleBackColor = True
        '
        'chkR11
        '
        chkR11.AutoSize = True
        chkR11.Location = New System.Drawing.Point(7, 65)
        chkR11.Name = "chkR11"
        chkR11.Size = New System.Drawing.Size(46, 17)
        chkR11.TabIndex = 10
        chkR11.Text = "R11"
        chkR11.UseVisualStyleBackColor = True
        '
        'chkR12
        '
        chkR12.AutoSize = True
        chkR12.Location = New System.Drawing.Point(63, 65)
        chkR12.Name = "chkR12"
        chkR12.Size = New System.Drawing.Size(46, 17)
        chkR12.TabIndex = 11
        chkR12.Text = "R12"
        chkR12.UseVisualStyleBackColor = True
        '
        'chkR13
        '
        chkR13.AutoSize = True
        chkR13.Location = New System.Drawing.Point(119, 65)
        chkR13.Name = "chkR13"
        chkR13.Size = New System.Drawing.Size(46, 17)
        chkR13.TabIndex = 12
        chkR13.Text = "R13"
        chkR13.UseVisualStyleBackColor = True
        '
        'grpOperazioniSmaltimento
        '
        Me.grpOperazioniSmaltimento.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD1)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD2)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD3)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD4)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD5)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD6)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD7)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD8)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD9)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD10)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD11)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD12)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD13)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD14)
        Me.grpOperazioniSmaltimento.Controls.Add(chkD15)
        Me.grpOperazioniSmaltimento.Location = New System.Drawing.Point(313, 239)
        Me.grpOperazioniSmaltimento.Name = "grpOperazioniSmaltimento"
        Me.grpOperazioniSmaltimento.Size = New System.Drawing.Size(286, 92)
        Me.grpOperazioniSmaltimento.TabIndex = 10
        Me.grpOperazioniSmaltimento.TabStop = False
        Me.grpOperazioniSmaltimento.Text = "Operazioni smaltimento autorizzate"
        '
        'grpOperazioniRecupero
        '
        Me.grpOperazioniRecupero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOperazioniRecupero.Controls.Add(chkR1)
        Me.grpOperazioniRecupero.Controls.Add(chkR2)
        Me.grpOperazioniRecupero.Controls.Add(chkR3)
        Me.grpOperazioniRecupero.Controls.Add(chkR4)
        Me.grpOperazioniRecupero.Controls.Add(chkR5)
        Me.grpOperazioniRecupero.Controls.Add(chkR6)
        Me.grpOperazioniRecupero.Controls.Add(chkR7)
        Me.grpOperazioniRecupero.Controls.Add(chkR8)
        Me.grpOperazioniRecupero.Controls.Add(chkR9)
        Me.grpOperazioniRecupero.Controls.Add(chkR10)
        Me.grpOperazioniRecupero.Controls.Add(chkR11)
        Me.grpOperazioniRecupero.Controls.Add(chkR12)
        Me.grpOperazioniRecupero.Controls.Add(chkR13)
        Me.grpOperazioniRecupero.Location = New System.Drawing.Point(5, 239)
        Me.grpOperazioniRecupero.Name = "grpOperazioniRecupero"
        Me.grpOperazioniRecupero.Size = New System.Drawing.Size(286, 92)
        Me.grpOperazioniRecupero.TabIndex = 9
        Me.grpOperazioniRecupero.TabStop = False
        Me.grpOperazioniRecupero.Text = "Operazioni recupero autorizzate"
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(453, 343)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 12
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(530, 343)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 11
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'QuantitàMassima
        '
        Me.QuantitàMassima.AcceptsReturn = True
        Me.QuantitàMassima.BackColor = System.Drawing.SystemColors.Window
        Me.QuantitàMassima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.QuantitàMassima.ForeColor = System.Drawing.SystemColors.WindowText
        Me.QuantitàMassima.Location = New System.Drawing.Point(493, 65)
        Me.QuantitàMassima.MaxLength = 20
        Me.QuantitàMassima.Multiline = True
        Me.QuantitàMassima.Name = "QuantitàMassima"
        Me.QuantitàMassima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.QuantitàMassima.Size = New System.Drawing.Size(106, 21)
        Me.QuantitàMassima.TabIndex = 6
        Me.QuantitàMassima.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Regione
        '
        Me.Regione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(255, System.Byte), Integer), CType(CType(128, System.Byte), Integer))
        Me.Regione.Cursor = System.Windows.Forms.Cursors.Default
        Me.Regione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Regione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Regione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Regione.Location = New System.Drawing.Point(5, 65)
        Me.Regione.Name = "Regione"
        Me.Regione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Regione.Size = New System.Drawing.Size(240, 21)
        Me.Regione.TabIndex = 4
        '
        'TipoRifiuto
        '
        Me.TipoRifiuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(255, System.Byte), Integer), CType(CType(128, System.Byte), Integer))
        Me.TipoRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.TipoRifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoRifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TipoRifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TipoRifiuto.Location = New System.Drawing.Point(366, 26)
        Me.TipoRifiuto.Name = "TipoRifiuto"
        Me.TipoRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TipoRifiuto.Size = New System.Drawing.Size(233, 21)
        Me.TipoRifiuto.TabIndex = 3
        '
        'NumeroAutorizzazione
        '
        Me.NumeroAutorizzazione.AcceptsReturn = True
        Me.NumeroAutorizzazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(255, System.Byte), Integer), CType(CType(128, System.Byte), Integer))
        Me.NumeroAutorizzazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroAutorizzazione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroAutorizzazione.Location = New System.Drawing.Point(5, 25)
        Me.NumeroAutorizzazione.MaxLength = 20
        Me.NumeroAutorizzazione.Multiline = True
        Me.NumeroAutorizzazione.Name = "NumeroAutorizzazione"
        Me.NumeroAutorizzazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroAutorizzazione.Size = New System.Drawing.Size(126, 21)
        Me.NumeroAutorizzazione.TabIndex = 0
        Me.NumeroAutorizzazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(493, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(106, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Quantità Max (Ton.)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(248, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(89, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Scadenza"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(137, 11)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(86, 16)
        Me.Label34.TabIndex = 7
        Me.Label34.Text = "Inizio Validità"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(151, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Regione"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(366, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(151, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Tipo Rifiuto"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(5, 10)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(121, 16)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "N° Autorizzazione"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'InizioValidità
        '
        Me.InizioValidità.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.InizioValidità.Location = New System.Drawing.Point(140, 26)
        Me.InizioValidità.Name = "InizioValidità"
        Me.InizioValidità.ShowCheckBox = True
        Me.InizioValidità.Size = New System.Drawing.Size(105, 20)
        Me.InizioValidità.TabIndex = 1
        '
        'Scadenza
        '
        Me.Scadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Scadenza.Location = New System.Drawing.Point(251, 26)
        Me.Scadenza.Name = "Scadenza"
        Me.Scadenza.ShowCheckBox = True
        Me.Scadenza.Size = New System.Drawing.Size(105, 20)
        Me.Scadenza.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 63
        Me.Label4.Text = "Tipo autorizzazione"
        '
        'cmbTipoAutorizzazione
        '
        Me.cmbTipoAutorizzazione.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoAutorizzazione.DropDownWidth = 640
        Me.cmbTipoAutorizzazione.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbTipoAutorizzazione.FormattingEnabled = True
        Me.cmbTipoAutorizzazione.Location = New System.Drawing.Point(5, 105)
        Me.cmbTipoAutorizzazione.Name = "cmbTipoAutorizzazione"
        Me.cmbTipoAutorizzazione.Size = New System.Drawing.Size(594, 21)
        Me.cmbTipoAutorizzazione.TabIndex = 7
        '
        'chkIsRinnovo
        '
        Me.chkIsRinnovo.Location = New System.Drawing.Point(12, 132)
        Me.chkIsRinnovo.Name = "chkIsRinnovo"
        Me.chkIsRinnovo.Size = New System.Drawing.Size(587, 34)
        Me.chkIsRinnovo.TabIndex = 8
        Me.chkIsRinnovo.Text = "Rinnovo in autocertificazione per azienda dotata di certificazione ambientale ISO" & _
            " 14001 o EMAS (art. 209 del D.lgs. 152/200 e s.m.i)"
        Me.chkIsRinnovo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(251, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(183, 13)
        Me.Label3.TabIndex = 67
        Me.Label3.Text = "Ente che ha rilasciato l'autorizzazione"
        '
        'cmbEnteRilascio
        '
        Me.cmbEnteRilascio.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, System.Byte), Integer), CType(CType(255, System.Byte), Integer), CType(CType(128, System.Byte), Integer))
        Me.cmbEnteRilascio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEnteRilascio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbEnteRilascio.FormattingEnabled = True
        Me.cmbEnteRilascio.Location = New System.Drawing.Point(251, 65)
        Me.cmbEnteRilascio.Name = "cmbEnteRilascio"
        Me.cmbEnteRilascio.Size = New System.Drawing.Size(236, 21)
        Me.cmbEnteRilascio.TabIndex = 5
        '
        'chkIsScaduta
        '
        Me.chkIsScaduta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIsScaduta.AutoSize = True
        Me.chkIsScaduta.Location = New System.Drawing.Point(12, 348)
        Me.chkIsScaduta.Name = "chkIsScaduta"
        Me.chkIsScaduta.Size = New System.Drawing.Size(135, 17)
        Me.chkIsScaduta.TabIndex = 68
        Me.chkIsScaduta.Text = "Autorizzazione scaduta"
        Me.chkIsScaduta.UseVisualStyleBackColor = True
        '
        'chkIsEoW
        '
        Me.chkIsEoW.Location = New System.Drawing.Point(12, 172)
        Me.chkIsEoW.Name = "chkIsEoW"
        Me.chkIsEoW.Size = New System.Drawing.Size(587, 34)
        Me.chkIsEoW.TabIndex = 69
        Me.chkIsEoW.Text = "End Of Waste - Attività di recupero per le quali è stata prevista l’applicazione d" & _
            "el comma 3 dell’Articolo 184-ter (Cessazione della qualifica di rifiuto c3. In ma" & _
            "ncanza di criteri specifici…)"
        Me.chkIsEoW.UseVisualStyleBackColor = True
        '
        'chkGestioneRAEE
        '
        Me.chkGestioneRAEE.AutoSize = True
        Me.chkGestioneRAEE.Location = New System.Drawing.Point(12, 212)
        Me.chkGestioneRAEE.Name = "chkGestioneRAEE"
        Me.chkGestioneRAEE.Size = New System.Drawing.Size(238, 17)
        Me.chkGestioneRAEE.TabIndex = 70
        Me.chkGestioneRAEE.Text = "L'impianto svolge attività di gestione di RAEE"
        Me.chkGestioneRAEE.UseVisualStyleBackColor = True
        '
        'Autorizzazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(614, 373)
        Me.Controls.Add(Me.chkGestioneRAEE)
        Me.Controls.Add(Me.chkIsEoW)
        Me.Controls.Add(Me.chkIsScaduta)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbEnteRilascio)
        Me.Controls.Add(Me.chkIsRinnovo)
        Me.Controls.Add(Me.cmbTipoAutorizzazione)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.grpOperazioniRecupero)
        Me.Controls.Add(Me.grpOperazioniSmaltimento)
        Me.Controls.Add(Me.Scadenza)
        Me.Controls.Add(Me.InizioValidità)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.QuantitàMassima)
        Me.Controls.Add(Me.Regione)
        Me.Controls.Add(Me.TipoRifiuto)
        Me.Controls.Add(Me.NumeroAutorizzazione)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label48)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Autorizzazioni"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Autorizzazione"
        Me.grpOperazioniSmaltimento.ResumeLayout(False)
        Me.grpOperazioniSmaltimento.PerformLayout()
        Me.grpOperazioniRecupero.ResumeLayout(False)
        Me.grpOperazioniRecupero.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InizioValidità As System.Windows.Forms.DateTimePicker
    Friend WithEvents Scadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpOperazioniSmaltimento As System.Windows.Forms.GroupBox
    Friend WithEvents grpOperazioniRecupero As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoAutorizzazione As System.Windows.Forms.ComboBox
    Friend WithEvents chkIsRinnovo As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbEnteRilascio As System.Windows.Forms.ComboBox
    Friend WithEvents chkIsScaduta As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsEoW As System.Windows.Forms.CheckBox
    Friend WithEvents chkGestioneRAEE As System.Windows.Forms.CheckBox
#End Region
End Class
