<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaFoglioGiornaliero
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaFoglioGiornaliero))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Anteprima = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.DataSelezione = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'Anteprima
        '
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(93, 68)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(71, 24)
        Me.Anteprima.TabIndex = 2
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(10, 68)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(71, 24)
        Me.Stampa.TabIndex = 1
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(174, 68)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(71, 24)
        Me.Chiudi.TabIndex = 3
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(20, 28)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(85, 16)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Attività del"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DataSelezione
        '
        Me.DataSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSelezione.Location = New System.Drawing.Point(112, 24)
        Me.DataSelezione.Name = "DataSelezione"
        Me.DataSelezione.Size = New System.Drawing.Size(90, 20)
        Me.DataSelezione.TabIndex = 60
        '
        'StampaFoglioGiornaliero
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(255, 105)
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
        Me.Name = "StampaFoglioGiornaliero"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Foglio Giornaliero"
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents DataSelezione As System.Windows.Forms.DateTimePicker
#End Region 
End Class
