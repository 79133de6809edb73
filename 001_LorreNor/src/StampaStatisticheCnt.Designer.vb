<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaStatisticheCnt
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
	Public WithEvents _TipoStampa_0 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_1 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents Rifiuto As System.Windows.Forms.ComboBox
	Public WithEvents _UnitàLocale_0 As System.Windows.Forms.TextBox
	Public WithEvents _CercaUnitàLocale_0 As System.Windows.Forms.Button
	Public WithEvents Anteprima As System.Windows.Forms.Button
	Public WithEvents Stampa As System.Windows.Forms.Button
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
	Public WithEvents Label34 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents CercaUnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents TipoStampa As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents UnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaStatisticheCnt))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._TipoStampa_0 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_1 = New System.Windows.Forms.RadioButton
        Me.Annulla = New System.Windows.Forms.Button
        Me.Rifiuto = New System.Windows.Forms.ComboBox
        Me._UnitàLocale_0 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_0 = New System.Windows.Forms.Button
        Me.Anteprima = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.DescrizioneDetentore = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CercaUnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.TipoStampa = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.UnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.DataSelezione = New System.Windows.Forms.DateTimePicker
        Me.DataFineSelezione = New System.Windows.Forms.DateTimePicker
        Me.Frame1.SuspendLayout()
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._TipoStampa_0)
        Me.Frame1.Controls.Add(Me._TipoStampa_1)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(96, 116)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(415, 44)
        Me.Frame1.TabIndex = 11
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Raggruppa i movimenti per "
        '
        '_TipoStampa_0
        '
        Me._TipoStampa_0.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_0.Checked = True
        Me._TipoStampa_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_0, CType(0, Short))
        Me._TipoStampa_0.Location = New System.Drawing.Point(48, 21)
        Me._TipoStampa_0.Name = "_TipoStampa_0"
        Me._TipoStampa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_0.Size = New System.Drawing.Size(140, 17)
        Me._TipoStampa_0.TabIndex = 5
        Me._TipoStampa_0.TabStop = True
        Me._TipoStampa_0.Text = "Cliente"
        Me._TipoStampa_0.UseVisualStyleBackColor = False
        '
        '_TipoStampa_1
        '
        Me._TipoStampa_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_1, CType(1, Short))
        Me._TipoStampa_1.Location = New System.Drawing.Point(204, 21)
        Me._TipoStampa_1.Name = "_TipoStampa_1"
        Me._TipoStampa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_1.Size = New System.Drawing.Size(140, 17)
        Me._TipoStampa_1.TabIndex = 6
        Me._TipoStampa_1.TabStop = True
        Me._TipoStampa_1.Text = "Rifiuto"
        Me._TipoStampa_1.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(364, 168)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 9
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Rifiuto
        '
        Me.Rifiuto.BackColor = System.Drawing.Color.White
        Me.Rifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Rifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rifiuto.Location = New System.Drawing.Point(100, 84)
        Me.Rifiuto.Name = "Rifiuto"
        Me.Rifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rifiuto.Size = New System.Drawing.Size(386, 21)
        Me.Rifiuto.TabIndex = 4
        '
        '_UnitàLocale_0
        '
        Me._UnitàLocale_0.AcceptsReturn = True
        Me._UnitàLocale_0.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_0, CType(0, Short))
        Me._UnitàLocale_0.Location = New System.Drawing.Point(100, 52)
        Me._UnitàLocale_0.MaxLength = 0
        Me._UnitàLocale_0.Multiline = True
        Me._UnitàLocale_0.Name = "_UnitàLocale_0"
        Me._UnitàLocale_0.ReadOnly = True
        Me._UnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_0.Size = New System.Drawing.Size(386, 21)
        Me._UnitàLocale_0.TabIndex = 2
        '
        '_CercaUnitàLocale_0
        '
        Me._CercaUnitàLocale_0.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_0, CType(0, Short))
        Me._CercaUnitàLocale_0.Location = New System.Drawing.Point(492, 52)
        Me._CercaUnitàLocale_0.Name = "_CercaUnitàLocale_0"
        Me._CercaUnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_0.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_0.TabIndex = 3
        Me._CercaUnitàLocale_0.Text = "..."
        Me._CercaUnitàLocale_0.UseVisualStyleBackColor = False
        '
        'Anteprima
        '
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(177, 168)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(71, 24)
        Me.Anteprima.TabIndex = 8
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(98, 168)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(71, 24)
        Me.Stampa.TabIndex = 7
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(442, 168)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(71, 24)
        Me.Chiudi.TabIndex = 10
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(8, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(85, 16)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "Rifiuto"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(8, 56)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(85, 16)
        Me.DescrizioneDetentore.TabIndex = 14
        Me.DescrizioneDetentore.Text = "Azienda Cliente"
        Me.DescrizioneDetentore.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(8, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(85, 16)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "Movimenti Dal"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(240, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(26, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Al"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataSelezione
        '
        Me.DataSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSelezione.Location = New System.Drawing.Point(100, 20)
        Me.DataSelezione.Name = "DataSelezione"
        Me.DataSelezione.Size = New System.Drawing.Size(86, 20)
        Me.DataSelezione.TabIndex = 60
        '
        'DataFineSelezione
        '
        Me.DataFineSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFineSelezione.Location = New System.Drawing.Point(272, 20)
        Me.DataFineSelezione.Name = "DataFineSelezione"
        Me.DataFineSelezione.Size = New System.Drawing.Size(86, 20)
        Me.DataFineSelezione.TabIndex = 61
        '
        'StampaStatisticheCnt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(521, 200)
        Me.Controls.Add(Me.DataFineSelezione)
        Me.Controls.Add(Me.DataSelezione)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Rifiuto)
        Me.Controls.Add(Me._UnitàLocale_0)
        Me.Controls.Add(Me._CercaUnitàLocale_0)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(106, 131)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaStatisticheCnt"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Statistiche Redditività Contratti"
        Me.Frame1.ResumeLayout(False)
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataSelezione As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataFineSelezione As System.Windows.Forms.DateTimePicker
#End Region
End Class
