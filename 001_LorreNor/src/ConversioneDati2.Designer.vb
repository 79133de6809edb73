<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConversioneDati2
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
	Public WithEvents CercaDatabasePrecedente As System.Windows.Forms.Button
	Public WithEvents DatabasePrecedente As System.Windows.Forms.TextBox
	Public WithEvents Uscita As System.Windows.Forms.Button
	Public WithEvents Conferma As System.Windows.Forms.Button
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public ListaRicercheOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConversioneDati2))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CercaDatabasePrecedente = New System.Windows.Forms.Button
		Me.DatabasePrecedente = New System.Windows.Forms.TextBox
		Me.Uscita = New System.Windows.Forms.Button
		Me.Conferma = New System.Windows.Forms.Button
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.ListaRicercheOpen = New System.Windows.Forms.OpenFileDialog
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Image1 = New System.Windows.Forms.PictureBox
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.CercaDatabasePrecedente.BackColor = System.Drawing.SystemColors.Control
		Me.CercaDatabasePrecedente.Cursor = System.Windows.Forms.Cursors.Default
		Me.CercaDatabasePrecedente.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CercaDatabasePrecedente.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaDatabasePrecedente.Location = New System.Drawing.Point(426, 130)
		Me.CercaDatabasePrecedente.Name = "CercaDatabasePrecedente"
		Me.CercaDatabasePrecedente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CercaDatabasePrecedente.Size = New System.Drawing.Size(21, 21)
		Me.CercaDatabasePrecedente.TabIndex = 4
		Me.CercaDatabasePrecedente.Text = "..."
		Me.ToolTip1.SetToolTip(Me.CercaDatabasePrecedente, "Ricerca guidata del database")
		Me.CercaDatabasePrecedente.UseVisualStyleBackColor = False
		Me.DatabasePrecedente.AcceptsReturn = True
		Me.DatabasePrecedente.BackColor = System.Drawing.SystemColors.Window
		Me.DatabasePrecedente.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.DatabasePrecedente.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DatabasePrecedente.Location = New System.Drawing.Point(145, 130)
		Me.DatabasePrecedente.MaxLength = 0
		Me.DatabasePrecedente.Name = "DatabasePrecedente"
		Me.DatabasePrecedente.ReadOnly = True
		Me.DatabasePrecedente.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DatabasePrecedente.Size = New System.Drawing.Size(277, 20)
		Me.DatabasePrecedente.TabIndex = 3
		Me.Uscita.BackColor = System.Drawing.SystemColors.Control
		Me.Uscita.Cursor = System.Windows.Forms.Cursors.Default
		Me.Uscita.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Uscita.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Uscita.Location = New System.Drawing.Point(372, 217)
		Me.Uscita.Name = "Uscita"
		Me.Uscita.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Uscita.Size = New System.Drawing.Size(76, 24)
		Me.Uscita.TabIndex = 2
		Me.Uscita.Text = "Annulla"
		Me.Uscita.UseVisualStyleBackColor = False
		Me.Conferma.BackColor = System.Drawing.SystemColors.Control
		Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
		Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Conferma.Location = New System.Drawing.Point(291, 217)
		Me.Conferma.Name = "Conferma"
		Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Conferma.Size = New System.Drawing.Size(76, 24)
		Me.Conferma.TabIndex = 1
		Me.Conferma.Text = "Conferma"
		Me.Conferma.UseVisualStyleBackColor = False
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(140, 205)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(308, 6)
		Me.Frame1.TabIndex = 0
		Me.Frame1.TabStop = False
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(145, 115)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(206, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Database in Versione Precedente"
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(157, 19)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(281, 66)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Selezionare la locazione ed il nome del database Microsoft Access contenente le i" & _
			"nformazioni relative ai dati di identificazione dei rifiuti presenti nella preced" & _
			"ente versione."
		Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
		Me.Image1.Location = New System.Drawing.Point(5, 5)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(128, 237)
		Me.Image1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.Image1.TabIndex = 7
		Me.Image1.TabStop = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.Uscita
		Me.ClientSize = New System.Drawing.Size(458, 248)
		Me.Controls.Add(Me.CercaDatabasePrecedente)
		Me.Controls.Add(Me.DatabasePrecedente)
		Me.Controls.Add(Me.Uscita)
		Me.Controls.Add(Me.Conferma)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Image1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(107, 134)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ConversioneDati2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Trasferimento Tabella Rifiuti da Versione Precedente"
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
