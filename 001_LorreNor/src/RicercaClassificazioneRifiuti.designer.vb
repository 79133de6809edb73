<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RicercaClassificazioneRifiuti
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
	Public WithEvents Conferma As System.Windows.Forms.Button
	Public WithEvents TipoRicerca As System.Windows.Forms.ComboBox
	Public WithEvents StringaRicerca As System.Windows.Forms.TextBox
	Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents BarraStato As System.Windows.Forms.StatusStrip
	Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
	Public WithEvents Struttura As System.Windows.Forms.TreeView
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RicercaClassificazioneRifiuti))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StringaRicerca = New System.Windows.Forms.TextBox
        Me.Annulla = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.TipoRicerca = New System.Windows.Forms.ComboBox
        Me.Elenco = New System.Windows.Forms.ListView
        Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me.BarraStato = New System.Windows.Forms.StatusStrip
        Me.Struttura = New System.Windows.Forms.TreeView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'StringaRicerca
        '
        Me.StringaRicerca.AcceptsReturn = True
        Me.StringaRicerca.BackColor = System.Drawing.SystemColors.Window
        Me.StringaRicerca.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StringaRicerca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StringaRicerca.Location = New System.Drawing.Point(354, 20)
        Me.StringaRicerca.MaxLength = 0
        Me.StringaRicerca.Multiline = True
        Me.StringaRicerca.Name = "StringaRicerca"
        Me.StringaRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StringaRicerca.Size = New System.Drawing.Size(181, 21)
        Me.StringaRicerca.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.StringaRicerca, "Caratteri con cui eseguire la ricerca")
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(335, 145)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 8
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(260, 145)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 7
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'TipoRicerca
        '
        Me.TipoRicerca.BackColor = System.Drawing.SystemColors.Window
        Me.TipoRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.TipoRicerca.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoRicerca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TipoRicerca.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TipoRicerca.Location = New System.Drawing.Point(260, 20)
        Me.TipoRicerca.Name = "TipoRicerca"
        Me.TipoRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TipoRicerca.Size = New System.Drawing.Size(91, 21)
        Me.TipoRicerca.TabIndex = 4
        '
        'Elenco
        '
        Me.Elenco.AllowColumnReorder = True
        Me.Elenco.BackColor = System.Drawing.SystemColors.Window
        Me.Elenco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3})
        Me.Elenco.ForeColor = System.Drawing.Color.Black
        Me.Elenco.FullRowSelect = True
        Me.Elenco.Location = New System.Drawing.Point(260, 45)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(156, 86)
        Me.Elenco.SmallImageList = Me.ListaImmagini
        Me.Elenco.TabIndex = 2
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        '_Elenco_ColumnHeader_1
        '
        Me._Elenco_ColumnHeader_1.Text = "Codice"
        Me._Elenco_ColumnHeader_1.Width = 70
        '
        '_Elenco_ColumnHeader_2
        '
        Me._Elenco_ColumnHeader_2.Text = "Descrizione Rifiuto"
        Me._Elenco_ColumnHeader_2.Width = 700
        '
        '_Elenco_ColumnHeader_3
        '
        Me._Elenco_ColumnHeader_3.Text = "Pericoloso"
        Me._Elenco_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._Elenco_ColumnHeader_3.Width = 70
        '
        'ListaImmagini
        '
        Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmagini.Images.SetKeyName(0, "Schedario")
        Me.ListaImmagini.Images.SetKeyName(1, "CartellaChiusa")
        Me.ListaImmagini.Images.SetKeyName(2, "CartellaAperta")
        Me.ListaImmagini.Images.SetKeyName(3, "Fogli")
        Me.ListaImmagini.Images.SetKeyName(4, "Libro")
        '
        'BarraStato
        '
        Me.BarraStato.Location = New System.Drawing.Point(0, 418)
        Me.BarraStato.Name = "BarraStato"
        Me.BarraStato.Size = New System.Drawing.Size(621, 22)
        Me.BarraStato.TabIndex = 0
        '
        'Struttura
        '
        Me.Struttura.ImageIndex = 0
        Me.Struttura.ImageList = Me.ListaImmagini
        Me.Struttura.Indent = 19
        Me.Struttura.Location = New System.Drawing.Point(0, 5)
        Me.Struttura.Name = "Struttura"
        Me.Struttura.SelectedImageIndex = 0
        Me.Struttura.Size = New System.Drawing.Size(257, 166)
        Me.Struttura.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(354, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(141, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Stringa di Ricerca"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(260, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Tipo Ricerca"
        '
        'RicercaClassificazioneRifiuti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(621, 440)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.TipoRicerca)
        Me.Controls.Add(Me.StringaRicerca)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.BarraStato)
        Me.Controls.Add(Me.Struttura)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RicercaClassificazioneRifiuti"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ricerca Classificazione Europea Rifiuti"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
