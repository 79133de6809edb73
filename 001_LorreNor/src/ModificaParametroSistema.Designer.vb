<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModificaParametroSistema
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
	Public WithEvents lValore As System.Windows.Forms.TextBox
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents PannelloParametro As System.Windows.Forms.Panel
	Public WithEvents lParametro As System.Windows.Forms.TextBox
	Public WithEvents lSezione As System.Windows.Forms.TextBox
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents Conferma As System.Windows.Forms.Button
	Public ListaRicercheOpen As System.Windows.Forms.OpenFileDialog
	Public ListaRicercheSave As System.Windows.Forms.SaveFileDialog
	Public ListaRicercheFont As System.Windows.Forms.FontDialog
	Public ListaRicercheColor As System.Windows.Forms.ColorDialog
	Public ListaRicerchePrint As System.Windows.Forms.PrintDialog
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents CodiceAttivazione As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModificaParametroSistema))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lValore = New System.Windows.Forms.TextBox
		Me.Annulla = New System.Windows.Forms.Button
		Me.Conferma = New System.Windows.Forms.Button
		Me.PannelloParametro = New System.Windows.Forms.Panel
		Me.Label7 = New System.Windows.Forms.Label
		Me.lParametro = New System.Windows.Forms.TextBox
		Me.lSezione = New System.Windows.Forms.TextBox
		Me.ListaRicercheOpen = New System.Windows.Forms.OpenFileDialog
		Me.ListaRicercheSave = New System.Windows.Forms.SaveFileDialog
		Me.ListaRicercheFont = New System.Windows.Forms.FontDialog
		Me.ListaRicercheColor = New System.Windows.Forms.ColorDialog
		Me.ListaRicerchePrint = New System.Windows.Forms.PrintDialog
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.CodiceAttivazione = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		Me.PannelloParametro.SuspendLayout()
		CType(Me.CodiceAttivazione, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'lValore
		'
		Me.lValore.AcceptsReturn = True
		Me.lValore.BackColor = System.Drawing.SystemColors.Window
		Me.lValore.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.lValore.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lValore.Location = New System.Drawing.Point(0, 15)
		Me.lValore.MaxLength = 0
		Me.lValore.Name = "lValore"
		Me.lValore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lValore.Size = New System.Drawing.Size(314, 20)
		Me.lValore.TabIndex = 0
		Me.ToolTip1.SetToolTip(Me.lValore, "Valore da associare al parametro selezionato")
		'
		'Annulla
		'
		Me.Annulla.BackColor = System.Drawing.SystemColors.Control
		Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
		Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Annulla.Location = New System.Drawing.Point(330, 35)
		Me.Annulla.Name = "Annulla"
		Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Annulla.Size = New System.Drawing.Size(76, 24)
		Me.Annulla.TabIndex = 2
		Me.Annulla.Text = "Annulla"
		Me.ToolTip1.SetToolTip(Me.Annulla, "Chiude senza salvare le correzioni effettuate")
		Me.Annulla.UseVisualStyleBackColor = False
		'
		'Conferma
		'
		Me.Conferma.BackColor = System.Drawing.SystemColors.Control
		Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
		Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Conferma.Location = New System.Drawing.Point(330, 5)
		Me.Conferma.Name = "Conferma"
		Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Conferma.Size = New System.Drawing.Size(76, 24)
		Me.Conferma.TabIndex = 1
		Me.Conferma.Text = "Conferma"
		Me.ToolTip1.SetToolTip(Me.Conferma, "Registra gli aggiornamenti effettuati")
		Me.Conferma.UseVisualStyleBackColor = False
		'
		'PannelloParametro
		'
		Me.PannelloParametro.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.PannelloParametro.Controls.Add(Me.lValore)
		Me.PannelloParametro.Controls.Add(Me.Label7)
		Me.PannelloParametro.Cursor = System.Windows.Forms.Cursors.Default
		Me.PannelloParametro.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PannelloParametro.Location = New System.Drawing.Point(5, 55)
		Me.PannelloParametro.Name = "PannelloParametro"
		Me.PannelloParametro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PannelloParametro.Size = New System.Drawing.Size(316, 41)
		Me.PannelloParametro.TabIndex = 7
		Me.PannelloParametro.Visible = False
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.Color.Black
		Me.Label7.Location = New System.Drawing.Point(0, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(246, 16)
		Me.Label7.TabIndex = 8
		Me.Label7.Text = "Valore da Assegnare"
		'
		'lParametro
		'
		Me.lParametro.AcceptsReturn = True
		Me.lParametro.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.lParametro.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.lParametro.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lParametro.Location = New System.Drawing.Point(60, 25)
		Me.lParametro.MaxLength = 0
		Me.lParametro.Name = "lParametro"
		Me.lParametro.ReadOnly = True
		Me.lParametro.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lParametro.Size = New System.Drawing.Size(261, 20)
		Me.lParametro.TabIndex = 4
		'
		'lSezione
		'
		Me.lSezione.AcceptsReturn = True
		Me.lSezione.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
		Me.lSezione.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.lSezione.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lSezione.Location = New System.Drawing.Point(60, 5)
		Me.lSezione.MaxLength = 0
		Me.lSezione.Name = "lSezione"
		Me.lSezione.ReadOnly = True
		Me.lSezione.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lSezione.Size = New System.Drawing.Size(261, 20)
		Me.lSezione.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(5, 30)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(56, 16)
		Me.Label2.TabIndex = 6
		Me.Label2.Text = "Parametro"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(5, 10)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(46, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Sezione"
		'
		'ModificaParametroSistema
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.ClientSize = New System.Drawing.Size(412, 103)
		Me.Controls.Add(Me.PannelloParametro)
		Me.Controls.Add(Me.lParametro)
		Me.Controls.Add(Me.lSezione)
		Me.Controls.Add(Me.Annulla)
		Me.Controls.Add(Me.Conferma)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(111, 137)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ModificaParametroSistema"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Aggiornamento Parametro di Configurazione"
		Me.PannelloParametro.ResumeLayout(False)
		Me.PannelloParametro.PerformLayout()
		CType(Me.CodiceAttivazione, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
