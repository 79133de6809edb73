<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EsistenzeIniziali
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
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
	Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
	Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents Elenco As System.Windows.Forms.ListView
	Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
	Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EsistenzeIniziali))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.Annulla = New System.Windows.Forms.Button
Me.UnitàLocale = New System.Windows.Forms.TextBox
Me.CercaUnitàLocale = New System.Windows.Forms.Button
Me.Elenco = New System.Windows.Forms.ListView
Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
Me._Elenco_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
Me.DescrizioneDetentore = New System.Windows.Forms.Label
Me.SuspendLayout()
'
'Annulla
'
Me.Annulla.BackColor = System.Drawing.SystemColors.Control
Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
Me.Annulla.Location = New System.Drawing.Point(445, 330)
Me.Annulla.Name = "Annulla"
Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Annulla.Size = New System.Drawing.Size(71, 24)
Me.Annulla.TabIndex = 3
Me.Annulla.Text = "Chiudi"
Me.Annulla.UseVisualStyleBackColor = false
'
'UnitàLocale
'
Me.UnitàLocale.AcceptsReturn = true
Me.UnitàLocale.BackColor = System.Drawing.SystemColors.Window
Me.UnitàLocale.Cursor = System.Windows.Forms.Cursors.IBeam
Me.UnitàLocale.ForeColor = System.Drawing.SystemColors.WindowText
Me.UnitàLocale.Location = New System.Drawing.Point(5, 25)
Me.UnitàLocale.MaxLength = 0
Me.UnitàLocale.Multiline = true
Me.UnitàLocale.Name = "UnitàLocale"
Me.UnitàLocale.ReadOnly = true
Me.UnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.UnitàLocale.Size = New System.Drawing.Size(486, 21)
Me.UnitàLocale.TabIndex = 1
'
'CercaUnitàLocale
'
Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
Me.CercaUnitàLocale.Location = New System.Drawing.Point(495, 25)
Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
Me.CercaUnitàLocale.TabIndex = 0
Me.CercaUnitàLocale.Text = "..."
Me.CercaUnitàLocale.UseVisualStyleBackColor = false
'
'Elenco
'
Me.Elenco.AllowColumnReorder = true
Me.Elenco.BackColor = System.Drawing.Color.PowderBlue
Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3, Me._Elenco_ColumnHeader_4})
Me.Elenco.ForeColor = System.Drawing.Color.Black
Me.Elenco.FullRowSelect = true
Me.Elenco.GridLines = true
Me.Elenco.Location = New System.Drawing.Point(5, 50)
Me.Elenco.MultiSelect = false
Me.Elenco.Name = "Elenco"
Me.Elenco.Size = New System.Drawing.Size(511, 271)
Me.Elenco.SmallImageList = Me.ListaImmagini
Me.Elenco.TabIndex = 4
Me.Elenco.UseCompatibleStateImageBehavior = false
Me.Elenco.View = System.Windows.Forms.View.Details
'
'_Elenco_ColumnHeader_1
'
Me._Elenco_ColumnHeader_1.Text = "Descrizione Rifiuto"
Me._Elenco_ColumnHeader_1.Width = 305
'
'_Elenco_ColumnHeader_2
'
Me._Elenco_ColumnHeader_2.Text = "Rif."
Me._Elenco_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me._Elenco_ColumnHeader_2.Width = 40
'
'_Elenco_ColumnHeader_3
'
Me._Elenco_ColumnHeader_3.Text = "Codice CER"
Me._Elenco_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
Me._Elenco_ColumnHeader_3.Width = 70
'
'_Elenco_ColumnHeader_4
'
Me._Elenco_ColumnHeader_4.Text = "Es.Iniziale"
Me._Elenco_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
Me._Elenco_ColumnHeader_4.Width = 72
'
'ListaImmagini
'
Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"),System.Windows.Forms.ImageListStreamer)
Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
Me.ListaImmagini.Images.SetKeyName(0, "Tabella")
'
'DescrizioneDetentore
'
Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
Me.DescrizioneDetentore.Location = New System.Drawing.Point(5, 10)
Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.DescrizioneDetentore.Size = New System.Drawing.Size(191, 16)
Me.DescrizioneDetentore.TabIndex = 2
Me.DescrizioneDetentore.Text = "Unità Locale"
'
'EsistenzeIniziali
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.CancelButton = Me.Annulla
Me.ClientSize = New System.Drawing.Size(522, 360)
Me.Controls.Add(Me.Annulla)
Me.Controls.Add(Me.UnitàLocale)
Me.Controls.Add(Me.CercaUnitàLocale)
Me.Controls.Add(Me.Elenco)
Me.Controls.Add(Me.DescrizioneDetentore)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
Me.Location = New System.Drawing.Point(111, 137)
Me.MaximizeBox = false
Me.MinimizeBox = false
Me.Name = "EsistenzeIniziali"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = false
Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
Me.Text = "Aggiornamento Esistenze Iniziali"
Me.ResumeLayout(false)
Me.PerformLayout

End Sub
#End Region 
End Class
