<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ParametriSistema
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
    Public WithEvents Separatore As System.Windows.Forms.Panel
    Public WithEvents Spostamento As System.Windows.Forms.Panel
    Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
    Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents Sezioni As System.Windows.Forms.TreeView
    Public WithEvents BarraStato_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents BarraStato As System.Windows.Forms.StatusStrip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParametriSistema))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Separatore = New System.Windows.Forms.Panel
        Me.Spostamento = New System.Windows.Forms.Panel
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me.Elenco = New System.Windows.Forms.ListView
        Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._Elenco_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader
        Me.Sezioni = New System.Windows.Forms.TreeView
        Me.BarraStato = New System.Windows.Forms.StatusStrip
        Me.BarraStato_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Funzione = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Separatore
        '
        Me.Separatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Separatore.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.Separatore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Separatore.Location = New System.Drawing.Point(202, 245)
        Me.Separatore.Name = "Separatore"
        Me.Separatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Separatore.Size = New System.Drawing.Size(2, 76)
        Me.Separatore.TabIndex = 4
        '
        'Spostamento
        '
        Me.Spostamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Spostamento.Cursor = System.Windows.Forms.Cursors.Default
        Me.Spostamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Spostamento.Location = New System.Drawing.Point(227, 245)
        Me.Spostamento.Name = "Spostamento"
        Me.Spostamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Spostamento.Size = New System.Drawing.Size(51, 76)
        Me.Spostamento.TabIndex = 3
        Me.Spostamento.Visible = False
        '
        'ListaImmagini
        '
        Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmagini.Images.SetKeyName(0, "Schedario")
        Me.ListaImmagini.Images.SetKeyName(1, "Tempi")
        Me.ListaImmagini.Images.SetKeyName(2, "Libro")
        Me.ListaImmagini.Images.SetKeyName(3, "Scatole")
        Me.ListaImmagini.Images.SetKeyName(4, "CartellaChiusa")
        Me.ListaImmagini.Images.SetKeyName(5, "CartellaAperta")
        Me.ListaImmagini.Images.SetKeyName(6, "Parametro")
        Me.ListaImmagini.Images.SetKeyName(7, "Busta")
        Me.ListaImmagini.Images.SetKeyName(8, "Etichetta")
        Me.ListaImmagini.Images.SetKeyName(9, "Allegato")
        Me.ListaImmagini.Images.SetKeyName(10, "Persone")
        Me.ListaImmagini.Images.SetKeyName(11, "Soldi")
        Me.ListaImmagini.Images.SetKeyName(12, "Cartella")
        Me.ListaImmagini.Images.SetKeyName(13, "Calendario")
        Me.ListaImmagini.Images.SetKeyName(14, "Attrezzi")
        Me.ListaImmagini.Images.SetKeyName(15, "Campo")
        '
        'Elenco
        '
        Me.Elenco.AllowColumnReorder = True
        Me.Elenco.BackColor = System.Drawing.SystemColors.Window
        Me.Elenco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3, Me._Elenco_ColumnHeader_4})
        Me.Elenco.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Elenco.FullRowSelect = True
        Me.Elenco.HideSelection = False
        Me.Elenco.Location = New System.Drawing.Point(210, 1)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(283, 224)
        Me.Elenco.SmallImageList = Me.ListaImmagini
        Me.Elenco.TabIndex = 0
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        '_Elenco_ColumnHeader_1
        '
        Me._Elenco_ColumnHeader_1.Text = "Parametro"
        Me._Elenco_ColumnHeader_1.Width = 216
        '
        '_Elenco_ColumnHeader_2
        '
        Me._Elenco_ColumnHeader_2.Text = "Contenuto"
        Me._Elenco_ColumnHeader_2.Width = 150
        '
        '_Elenco_ColumnHeader_3
        '
        Me._Elenco_ColumnHeader_3.Width = 0
        '
        '_Elenco_ColumnHeader_4
        '
        Me._Elenco_ColumnHeader_4.Width = 0
        '
        'Sezioni
        '
        Me.Sezioni.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Sezioni.HideSelection = False
        Me.Sezioni.ImageIndex = 0
        Me.Sezioni.ImageList = Me.ListaImmagini
        Me.Sezioni.Indent = 19
        Me.Sezioni.Location = New System.Drawing.Point(0, 1)
        Me.Sezioni.Name = "Sezioni"
        Me.Sezioni.SelectedImageIndex = 0
        Me.Sezioni.Size = New System.Drawing.Size(204, 224)
        Me.Sezioni.TabIndex = 1
        '
        'BarraStato
        '
        Me.BarraStato.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarraStato_Panel1})
        Me.BarraStato.Location = New System.Drawing.Point(0, 357)
        Me.BarraStato.Name = "BarraStato"
        Me.BarraStato.Size = New System.Drawing.Size(578, 22)
        Me.BarraStato.TabIndex = 2
        '
        'BarraStato_Panel1
        '
        Me.BarraStato_Panel1.Name = "BarraStato_Panel1"
        Me.BarraStato_Panel1.Spring = True
        Me.BarraStato_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Funzione
        '
        Me.Funzione.Location = New System.Drawing.Point(503, 43)
        Me.Funzione.Name = "Funzione"
        Me.Funzione.Size = New System.Drawing.Size(65, 20)
        Me.Funzione.TabIndex = 5
        Me.Funzione.Text = "Funzione"
        Me.Funzione.Visible = False
        '
        'ParametriSistema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(578, 379)
        Me.Controls.Add(Me.Funzione)
        Me.Controls.Add(Me.Separatore)
        Me.Controls.Add(Me.Spostamento)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.Sezioni)
        Me.Controls.Add(Me.BarraStato)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ParametriSistema"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Parametri di Configurazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Funzione As System.Windows.Forms.TextBox
#End Region 
End Class
