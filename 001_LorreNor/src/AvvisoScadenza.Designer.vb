<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AvvisoScadenza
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
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents MessaggioAvviso2 As System.Windows.Forms.Label
	Public WithEvents MessaggioAvviso1 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AvvisoScadenza))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Check1 = New System.Windows.Forms.CheckBox
		Me.Chiudi = New System.Windows.Forms.Button
		Me.Label3 = New System.Windows.Forms.Label
		Me.MessaggioAvviso2 = New System.Windows.Forms.Label
		Me.MessaggioAvviso1 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Check1
		'
		Me.Check1.BackColor = System.Drawing.SystemColors.Control
		Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Check1.Location = New System.Drawing.Point(48, 264)
		Me.Check1.Name = "Check1"
		Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Check1.Size = New System.Drawing.Size(137, 16)
		Me.Check1.TabIndex = 5
		Me.Check1.Text = "Ricordamelo in seguito"
		Me.Check1.UseVisualStyleBackColor = False
		Me.Check1.Visible = False
		'
		'Chiudi
		'
		Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
		Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
		Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Chiudi.Location = New System.Drawing.Point(350, 260)
		Me.Chiudi.Name = "Chiudi"
		Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Chiudi.Size = New System.Drawing.Size(71, 24)
		Me.Chiudi.TabIndex = 0
		Me.Chiudi.Text = "Conferma"
		Me.Chiudi.UseVisualStyleBackColor = False
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(45, 180)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(221, 21)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Buona Giornata e Buon Lavoro !"
		'
		'MessaggioAvviso2
		'
		Me.MessaggioAvviso2.BackColor = System.Drawing.Color.Transparent
		Me.MessaggioAvviso2.Cursor = System.Windows.Forms.Cursors.Default
		Me.MessaggioAvviso2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MessaggioAvviso2.Location = New System.Drawing.Point(45, 100)
		Me.MessaggioAvviso2.Name = "MessaggioAvviso2"
		Me.MessaggioAvviso2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MessaggioAvviso2.Size = New System.Drawing.Size(211, 66)
		Me.MessaggioAvviso2.TabIndex = 3
		Me.MessaggioAvviso2.Text = "Si consiglia di contattare il proprio rivenditore per rinnovare tale contratto ed " & _
			"ottenere il nuovo codice di attivazione,  tramite tale codice sarà possibile cont" & _
			"inuare ad utilizzare il prodotto."
		'
		'MessaggioAvviso1
		'
		Me.MessaggioAvviso1.BackColor = System.Drawing.Color.Transparent
		Me.MessaggioAvviso1.Cursor = System.Windows.Forms.Cursors.Default
		Me.MessaggioAvviso1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.MessaggioAvviso1.Location = New System.Drawing.Point(45, 65)
		Me.MessaggioAvviso1.Name = "MessaggioAvviso1"
		Me.MessaggioAvviso1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.MessaggioAvviso1.Size = New System.Drawing.Size(221, 31)
		Me.MessaggioAvviso1.TabIndex = 2
		Me.MessaggioAvviso1.Text = "Il contratto che regola la licenza d'uso del software scadrà tra 30 giorni."
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Label1.Location = New System.Drawing.Point(45, 40)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(91, 21)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "ATTENZIONE"
		'
		'Image1
		'
		Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(0, 0)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(429, 252)
		Me.Image1.TabIndex = 6
		Me.Image1.TabStop = False
		'
		'AvvisoScadenza
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(429, 290)
		Me.Controls.Add(Me.Check1)
		Me.Controls.Add(Me.Chiudi)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.MessaggioAvviso2)
		Me.Controls.Add(Me.MessaggioAvviso1)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Image1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(111, 137)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "AvvisoScadenza"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Avviso di Scadenza della Licenza di Utilizzo"
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
