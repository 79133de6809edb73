<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiguraIniziale
	Inherits System.Windows.Forms.Form
#Region "Codice generato da Progettazione Windows Form "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
		'Chiamata richiesta da Progettazione Windows Form.
		InitializeComponent()
	End Sub
	'Il form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Richiesto da Progettazione Windows Form
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Versione As System.Windows.Forms.Label
    Public WithEvents VersioneSW As System.Windows.Forms.Label
    Public WithEvents ImmagineSoftware As System.Windows.Forms.PictureBox
	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FiguraIniziale))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.Versione = New System.Windows.Forms.Label
		Me.VersioneSW = New System.Windows.Forms.Label
		Me.ImmagineSoftware = New System.Windows.Forms.PictureBox
		Me.LabelWait = New System.Windows.Forms.Label
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		CType(Me.ImmagineSoftware, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Versione
		'
		Me.Versione.BackColor = System.Drawing.Color.FromArgb(CType(244, Byte), CType(244, Byte), CType(244, Byte))
		Me.Versione.Cursor = System.Windows.Forms.Cursors.Default
		Me.Versione.ForeColor = System.Drawing.Color.DarkBlue
		Me.Versione.Location = New System.Drawing.Point(371, 403)
		Me.Versione.Name = "Versione"
		Me.Versione.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Versione.Size = New System.Drawing.Size(187, 16)
		Me.Versione.TabIndex = 1
		Me.Versione.Text = "Versione"
		Me.Versione.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'VersioneSW
		'
		Me.VersioneSW.BackColor = System.Drawing.Color.FromArgb(CType(244, Byte), CType(244, Byte), CType(244, Byte))
		Me.VersioneSW.Cursor = System.Windows.Forms.Cursors.Default
		Me.VersioneSW.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.VersioneSW.ForeColor = System.Drawing.Color.DarkBlue
		Me.VersioneSW.Location = New System.Drawing.Point(334, 381)
		Me.VersioneSW.Name = "VersioneSW"
		Me.VersioneSW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.VersioneSW.Size = New System.Drawing.Size(223, 18)
		Me.VersioneSW.TabIndex = 0
		Me.VersioneSW.Text = "XXXXXXXXXXXXXXXXX"
		Me.VersioneSW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.VersioneSW.Visible = False
		'
		'ImmagineSoftware
		'
		Me.ImmagineSoftware.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ImmagineSoftware.Cursor = System.Windows.Forms.Cursors.Default
		Me.ImmagineSoftware.Image = CType(resources.GetObject("ImmagineSoftware.Image"), System.Drawing.Image)
		Me.ImmagineSoftware.Location = New System.Drawing.Point(0, 0)
		Me.ImmagineSoftware.Name = "ImmagineSoftware"
		Me.ImmagineSoftware.Size = New System.Drawing.Size(562, 422)
		Me.ImmagineSoftware.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.ImmagineSoftware.TabIndex = 3
		Me.ImmagineSoftware.TabStop = False
		'
		'LabelWait
		'
		Me.LabelWait.BackColor = System.Drawing.Color.FromArgb(CType(244, Byte), CType(244, Byte), CType(244, Byte))
		Me.LabelWait.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelWait.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelWait.ForeColor = System.Drawing.Color.DarkBlue
		Me.LabelWait.Location = New System.Drawing.Point(433, 243)
		Me.LabelWait.Name = "LabelWait"
		Me.LabelWait.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelWait.Size = New System.Drawing.Size(125, 18)
		Me.LabelWait.TabIndex = 4
		Me.LabelWait.Text = "Attendere . . ."
		Me.LabelWait.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		Me.Timer1.Interval = 125
		'
		'FiguraIniziale
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(561, 421)
		Me.Controls.Add(Me.LabelWait)
		Me.Controls.Add(Me.Versione)
		Me.Controls.Add(Me.VersioneSW)
		Me.Controls.Add(Me.ImmagineSoftware)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(111, 137)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FiguraIniziale"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		CType(Me.ImmagineSoftware, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Public WithEvents LabelWait As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
#End Region
End Class
