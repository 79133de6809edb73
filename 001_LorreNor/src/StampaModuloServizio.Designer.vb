<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class StampaModuloServizio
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
	Public WithEvents Anteprima As System.Windows.Forms.Button
    Public WithEvents Stampa As System.Windows.Forms.Button
    Public WithEvents Chiudi As System.Windows.Forms.Button
    Public WithEvents Label34 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaModuloServizio))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Anteprima = New System.Windows.Forms.Button()
        Me.Stampa = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.DataSelezione = New System.Windows.Forms.DateTimePicker()
        Me.UnitàLocale = New System.Windows.Forms.TextBox()
        Me.CercaUnitàLocale = New System.Windows.Forms.Button()
        Me.DescrizioneDetentore = New System.Windows.Forms.Label()
        Me.AzzeraUnitàLocale = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Anteprima
        '
        Me.Anteprima.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(153, 94)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(100, 24)
        Me.Anteprima.TabIndex = 4
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(12, 94)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(100, 24)
        Me.Stampa.TabIndex = 3
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(296, 94)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(100, 24)
        Me.Chiudi.TabIndex = 5
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(144, 20)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(107, 13)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Movimenti del giorno:"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataSelezione
        '
        Me.DataSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSelezione.Location = New System.Drawing.Point(257, 17)
        Me.DataSelezione.Name = "DataSelezione"
        Me.DataSelezione.Size = New System.Drawing.Size(90, 20)
        Me.DataSelezione.TabIndex = 0
        '
        'UnitàLocale
        '
        Me.UnitàLocale.AcceptsReturn = True
        Me.UnitàLocale.BackColor = System.Drawing.Color.White
        Me.UnitàLocale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitàLocale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.Location = New System.Drawing.Point(23, 57)
        Me.UnitàLocale.MaxLength = 0
        Me.UnitàLocale.Multiline = True
        Me.UnitàLocale.Name = "UnitàLocale"
        Me.UnitàLocale.ReadOnly = True
        Me.UnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnitàLocale.Size = New System.Drawing.Size(324, 21)
        Me.UnitàLocale.TabIndex = 1
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(353, 57)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.CercaUnitàLocale.TabIndex = 2
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(20, 38)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(161, 16)
        Me.DescrizioneDetentore.TabIndex = 63
        Me.DescrizioneDetentore.Text = "Unità Locale Produttore"
        '
        'AzzeraUnitàLocale
        '
        Me.AzzeraUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.AzzeraUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.AzzeraUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AzzeraUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AzzeraUnitàLocale.Image = CType(resources.GetObject("AzzeraUnitàLocale.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.Location = New System.Drawing.Point(377, 57)
        Me.AzzeraUnitàLocale.Name = "AzzeraUnitàLocale"
        Me.AzzeraUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AzzeraUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.AzzeraUnitàLocale.TabIndex = 64
        Me.AzzeraUnitàLocale.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AzzeraUnitàLocale.UseVisualStyleBackColor = False
        '
        'StampaModuloServizio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(407, 130)
        Me.Controls.Add(Me.AzzeraUnitàLocale)
        Me.Controls.Add(Me.UnitàLocale)
        Me.Controls.Add(Me.CercaUnitàLocale)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Controls.Add(Me.DataSelezione)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Label34)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 133)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaModuloServizio"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Modulo Servizio"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataSelezione As System.Windows.Forms.DateTimePicker
    Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
    Public WithEvents AzzeraUnitàLocale As System.Windows.Forms.Button
#End Region 
End Class
