<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaStatistiche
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
    Public WithEvents Azzera As System.Windows.Forms.Button
    Public WithEvents chkFiltro As System.Windows.Forms.CheckBox
    Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Chiudi As System.Windows.Forms.Button
    Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaStatistiche))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Azzera = New System.Windows.Forms.Button()
        Me.chkFiltro = New System.Windows.Forms.CheckBox()
        Me.UnitàLocale = New System.Windows.Forms.TextBox()
        Me.CercaUnitàLocale = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.DescrizioneDetentore = New System.Windows.Forms.Label()
        Me.PeriodoA = New System.Windows.Forms.DateTimePicker()
        Me.PeriodoDA = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIncludiGiacenzaIniziale = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbSearchTypeOR = New System.Windows.Forms.RadioButton()
        Me.rbSearchTypeAND = New System.Windows.Forms.RadioButton()
        Me.cmdClearClassiPericolo = New System.Windows.Forms.Button()
        Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Azzera
        '
        Me.Azzera.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Azzera.BackColor = System.Drawing.SystemColors.Control
        Me.Azzera.Cursor = System.Windows.Forms.Cursors.Default
        Me.Azzera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Azzera.Location = New System.Drawing.Point(268, 282)
        Me.Azzera.Name = "Azzera"
        Me.Azzera.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Azzera.Size = New System.Drawing.Size(79, 24)
        Me.Azzera.TabIndex = 7
        Me.Azzera.Text = "Azzera"
        Me.Azzera.UseVisualStyleBackColor = False
        '
        'chkFiltro
        '
        Me.chkFiltro.BackColor = System.Drawing.SystemColors.Control
        Me.chkFiltro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFiltro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFiltro.Location = New System.Drawing.Point(17, 287)
        Me.chkFiltro.Name = "chkFiltro"
        Me.chkFiltro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFiltro.Size = New System.Drawing.Size(102, 17)
        Me.chkFiltro.TabIndex = 5
        Me.chkFiltro.Text = "Memorizza filtro"
        Me.chkFiltro.UseVisualStyleBackColor = False
        '
        'UnitàLocale
        '
        Me.UnitàLocale.AcceptsReturn = True
        Me.UnitàLocale.BackColor = System.Drawing.Color.White
        Me.UnitàLocale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitàLocale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.Location = New System.Drawing.Point(10, 36)
        Me.UnitàLocale.MaxLength = 0
        Me.UnitàLocale.Multiline = True
        Me.UnitàLocale.Name = "UnitàLocale"
        Me.UnitàLocale.ReadOnly = True
        Me.UnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnitàLocale.Size = New System.Drawing.Size(398, 21)
        Me.UnitàLocale.TabIndex = 0
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(412, 36)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.CercaUnitàLocale.TabIndex = 1
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(183, 282)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(79, 24)
        Me.Conferma.TabIndex = 6
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(354, 282)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(79, 24)
        Me.Chiudi.TabIndex = 8
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(7, 17)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(161, 16)
        Me.DescrizioneDetentore.TabIndex = 6
        Me.DescrizioneDetentore.Text = "Unità Locale"
        '
        'PeriodoA
        '
        Me.PeriodoA.Checked = False
        Me.PeriodoA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.PeriodoA.Location = New System.Drawing.Point(241, 73)
        Me.PeriodoA.Name = "PeriodoA"
        Me.PeriodoA.ShowCheckBox = True
        Me.PeriodoA.Size = New System.Drawing.Size(106, 20)
        Me.PeriodoA.TabIndex = 3
        '
        'PeriodoDA
        '
        Me.PeriodoDA.Checked = False
        Me.PeriodoDA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.PeriodoDA.Location = New System.Drawing.Point(83, 73)
        Me.PeriodoDA.Name = "PeriodoDA"
        Me.PeriodoDA.ShowCheckBox = True
        Me.PeriodoDA.Size = New System.Drawing.Size(106, 20)
        Me.PeriodoDA.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(218, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "A:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(14, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "Periodo Da:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkIncludiGiacenzaIniziale
        '
        Me.chkIncludiGiacenzaIniziale.AutoSize = True
        Me.chkIncludiGiacenzaIniziale.Enabled = False
        Me.chkIncludiGiacenzaIniziale.Location = New System.Drawing.Point(17, 106)
        Me.chkIncludiGiacenzaIniziale.Name = "chkIncludiGiacenzaIniziale"
        Me.chkIncludiGiacenzaIniziale.Size = New System.Drawing.Size(137, 17)
        Me.chkIncludiGiacenzaIniziale.TabIndex = 4
        Me.chkIncludiGiacenzaIniziale.Text = "Includi giacenza iniziale"
        Me.chkIncludiGiacenzaIniziale.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeOR)
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeAND)
        Me.GroupBox1.Controls.Add(Me.cmdClearClassiPericolo)
        Me.GroupBox1.Controls.Add(Me.chkClassePericolo)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 138)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(365, 111)
        Me.GroupBox1.TabIndex = 71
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
        'StampaStatistiche
        '
        Me.AcceptButton = Me.Conferma
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(444, 318)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkIncludiGiacenzaIniziale)
        Me.Controls.Add(Me.PeriodoA)
        Me.Controls.Add(Me.PeriodoDA)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Azzera)
        Me.Controls.Add(Me.chkFiltro)
        Me.Controls.Add(Me.UnitàLocale)
        Me.Controls.Add(Me.CercaUnitàLocale)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(109, 136)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaStatistiche"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Filtra Elenco Situazione Magazzino"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PeriodoA As System.Windows.Forms.DateTimePicker
    Friend WithEvents PeriodoDA As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIncludiGiacenzaIniziale As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSearchTypeOR As System.Windows.Forms.RadioButton
    Friend WithEvents rbSearchTypeAND As System.Windows.Forms.RadioButton
    Public WithEvents cmdClearClassiPericolo As System.Windows.Forms.Button
    Friend WithEvents chkClassePericolo As System.Windows.Forms.CheckedListBox
#End Region
End Class
