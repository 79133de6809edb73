<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class RicercaAlbo
#Region "Codice generato da Progettazione Windows Form "
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	
	'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents BarraStato As System.Windows.Forms.StatusStrip
    Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
    Public WithEvents Struttura As System.Windows.Forms.TreeView
    Public WithEvents _ElencoCER_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _ElencoCER_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents ElencoCER As System.Windows.Forms.ListView
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RicercaAlbo))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Elenco = New System.Windows.Forms.ListView()
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me.BarraStato = New System.Windows.Forms.StatusStrip()
        Me.Struttura = New System.Windows.Forms.TreeView()
        Me.ElencoCER = New System.Windows.Forms.ListView()
        Me._ElencoCER_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._ElencoCER_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(462, 458)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 4
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(387, 458)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 3
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Elenco
        '
        Me.Elenco.AllowColumnReorder = True
        Me.Elenco.BackColor = System.Drawing.SystemColors.Window
        Me.Elenco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2})
        Me.Elenco.ForeColor = System.Drawing.Color.Black
        Me.Elenco.FullRowSelect = True
        Me.Elenco.Location = New System.Drawing.Point(0, 198)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(537, 85)
        Me.Elenco.SmallImageList = Me.ListaImmagini
        Me.Elenco.TabIndex = 2
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        'ListaImmagini
        '
        Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmagini.Images.SetKeyName(0, "Schedario")
        Me.ListaImmagini.Images.SetKeyName(1, "CartellaChiusa")
        Me.ListaImmagini.Images.SetKeyName(2, "CartellaAperta")
        Me.ListaImmagini.Images.SetKeyName(3, "Scatole")
        '
        '_Elenco_ColumnHeader_1
        '
        Me._Elenco_ColumnHeader_1.Text = "Categoria"
        Me._Elenco_ColumnHeader_1.Width = 588
        '
        '_Elenco_ColumnHeader_2
        '
        Me._Elenco_ColumnHeader_2.Text = "Classe"
        Me._Elenco_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._Elenco_ColumnHeader_2.Width = 588
        '
        'BarraStato
        '
        Me.BarraStato.Location = New System.Drawing.Point(0, 485)
        Me.BarraStato.Name = "BarraStato"
        Me.BarraStato.Size = New System.Drawing.Size(538, 22)
        Me.BarraStato.TabIndex = 0
        '
        'Struttura
        '
        Me.Struttura.ImageIndex = 0
        Me.Struttura.ImageList = Me.ListaImmagini
        Me.Struttura.Indent = 36
        Me.Struttura.Location = New System.Drawing.Point(0, 5)
        Me.Struttura.Name = "Struttura"
        Me.Struttura.SelectedImageIndex = 0
        Me.Struttura.Size = New System.Drawing.Size(537, 191)
        Me.Struttura.TabIndex = 1
        '
        'ElencoCER
        '
        Me.ElencoCER.AllowColumnReorder = True
        Me.ElencoCER.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoCER.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoCER.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoCER_ColumnHeader_1, Me._ElencoCER_ColumnHeader_2})
        Me.ElencoCER.ForeColor = System.Drawing.Color.Black
        Me.ElencoCER.FullRowSelect = True
        Me.ElencoCER.Location = New System.Drawing.Point(0, 285)
        Me.ElencoCER.Name = "ElencoCER"
        Me.ElencoCER.Size = New System.Drawing.Size(537, 162)
        Me.ElencoCER.SmallImageList = Me.ListaImmagini
        Me.ElencoCER.TabIndex = 5
        Me.ElencoCER.UseCompatibleStateImageBehavior = False
        Me.ElencoCER.View = System.Windows.Forms.View.Details
        '
        '_ElencoCER_ColumnHeader_1
        '
        Me._ElencoCER_ColumnHeader_1.Text = "Codice"
        Me._ElencoCER_ColumnHeader_1.Width = 118
        '
        '_ElencoCER_ColumnHeader_2
        '
        Me._ElencoCER_ColumnHeader_2.Text = "Descrizione"
        Me._ElencoCER_ColumnHeader_2.Width = 588
        '
        'RicercaAlbo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(538, 507)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.BarraStato)
        Me.Controls.Add(Me.Struttura)
        Me.Controls.Add(Me.ElencoCER)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RicercaAlbo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ricerca Aziende Albo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
