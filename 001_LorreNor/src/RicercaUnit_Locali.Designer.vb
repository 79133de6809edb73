<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class RicercaUnitàLocali
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents NuovaAzUL As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents BarraStato As System.Windows.Forms.StatusStrip
    Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
    Public WithEvents Struttura As System.Windows.Forms.TreeView
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata utilizzando Progettazione Windows Form.  Non modificarla
    'nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RicercaUnitàLocali))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NuovaAzUL = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.txtSearchAzienda = New System.Windows.Forms.TextBox()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Elenco = New System.Windows.Forms.ListView()
        Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader()
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me.BarraStato = New System.Windows.Forms.StatusStrip()
        Me.Struttura = New System.Windows.Forms.TreeView()
        Me.ElencoPreferite = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.Preferite = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'NuovaAzUL
        '
        Me.NuovaAzUL.BackColor = System.Drawing.SystemColors.Control
        Me.NuovaAzUL.Cursor = System.Windows.Forms.Cursors.Default
        Me.NuovaAzUL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NuovaAzUL.Location = New System.Drawing.Point(8, 499)
        Me.NuovaAzUL.Name = "NuovaAzUL"
        Me.NuovaAzUL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NuovaAzUL.Size = New System.Drawing.Size(102, 24)
        Me.NuovaAzUL.TabIndex = 5
        Me.NuovaAzUL.Text = "Nuovo"
        Me.ToolTip1.SetToolTip(Me.NuovaAzUL, "Nuova Azienda/Unità Locale")
        Me.NuovaAzUL.UseVisualStyleBackColor = False
        Me.NuovaAzUL.Visible = False
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(116, 499)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(102, 24)
        Me.cmdEdit.TabIndex = 24
        Me.cmdEdit.Text = "Modifica"
        Me.ToolTip1.SetToolTip(Me.cmdEdit, "Modifica Azienda/Unità Locale")
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'txtSearchAzienda
        '
        Me.txtSearchAzienda.Location = New System.Drawing.Point(49, 148)
        Me.txtSearchAzienda.Name = "txtSearchAzienda"
        Me.txtSearchAzienda.Size = New System.Drawing.Size(300, 20)
        Me.txtSearchAzienda.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtSearchAzienda, "Digita la parte iniziale del nome dell'azienda o una parola al suo interno." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Poi premi TAB o INVIO")
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(484, 499)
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
        Me.Conferma.Location = New System.Drawing.Point(409, 499)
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
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3})
        Me.Elenco.ForeColor = System.Drawing.Color.Black
        Me.Elenco.FullRowSelect = True
        Me.Elenco.Location = New System.Drawing.Point(0, 323)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(567, 170)
        Me.Elenco.SmallImageList = Me.ListaImmagini
        Me.Elenco.TabIndex = 2
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        '_Elenco_ColumnHeader_1
        '
        Me._Elenco_ColumnHeader_1.Text = "Unità Locale"
        Me._Elenco_ColumnHeader_1.Width = 414
        '
        '_Elenco_ColumnHeader_2
        '
        Me._Elenco_ColumnHeader_2.Text = "Rif."
        Me._Elenco_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._Elenco_ColumnHeader_2.Width = 35
        '
        '_Elenco_ColumnHeader_3
        '
        Me._Elenco_ColumnHeader_3.Text = "Tipo"
        Me._Elenco_ColumnHeader_3.Width = 72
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
        'BarraStato
        '
        Me.BarraStato.Location = New System.Drawing.Point(0, 526)
        Me.BarraStato.Name = "BarraStato"
        Me.BarraStato.Size = New System.Drawing.Size(567, 22)
        Me.BarraStato.TabIndex = 0
        '
        'Struttura
        '
        Me.Struttura.ImageIndex = 0
        Me.Struttura.ImageList = Me.ListaImmagini
        Me.Struttura.Indent = 19
        Me.Struttura.Location = New System.Drawing.Point(0, 174)
        Me.Struttura.Name = "Struttura"
        Me.Struttura.SelectedImageIndex = 0
        Me.Struttura.Size = New System.Drawing.Size(567, 143)
        Me.Struttura.TabIndex = 1
        '
        'ElencoPreferite
        '
        Me.ElencoPreferite.AllowColumnReorder = True
        Me.ElencoPreferite.BackColor = System.Drawing.Color.AliceBlue
        Me.ElencoPreferite.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ElencoPreferite.ForeColor = System.Drawing.Color.Black
        Me.ElencoPreferite.FullRowSelect = True
        Me.ElencoPreferite.Location = New System.Drawing.Point(0, 2)
        Me.ElencoPreferite.MultiSelect = False
        Me.ElencoPreferite.Name = "ElencoPreferite"
        Me.ElencoPreferite.ShowGroups = False
        Me.ElencoPreferite.Size = New System.Drawing.Size(567, 140)
        Me.ElencoPreferite.SmallImageList = Me.ListaImmagini
        Me.ElencoPreferite.TabIndex = 6
        Me.ElencoPreferite.UseCompatibleStateImageBehavior = False
        Me.ElencoPreferite.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Unità Locali Preferite"
        Me.ColumnHeader1.Width = 414
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Rif."
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 40
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Tipo"
        Me.ColumnHeader3.Width = 80
        '
        'Preferite
        '
        Me.Preferite.BackColor = System.Drawing.SystemColors.Control
        Me.Preferite.Cursor = System.Windows.Forms.Cursors.Default
        Me.Preferite.Enabled = False
        Me.Preferite.ForeColor = System.Drawing.Color.Black
        Me.Preferite.Location = New System.Drawing.Point(233, 503)
        Me.Preferite.Name = "Preferite"
        Me.Preferite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Preferite.Size = New System.Drawing.Size(160, 19)
        Me.Preferite.TabIndex = 23
        Me.Preferite.Text = "Aggiungi a elenco preferite"
        Me.Preferite.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 151)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Cerca:"
        '
        'RicercaUnitàLocali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(567, 548)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSearchAzienda)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.Preferite)
        Me.Controls.Add(Me.ElencoPreferite)
        Me.Controls.Add(Me.NuovaAzUL)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.BarraStato)
        Me.Controls.Add(Me.Struttura)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RicercaUnitàLocali"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ricerca Unità Locali"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ElencoPreferite As System.Windows.Forms.ListView
    Public WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Public WithEvents Preferite As System.Windows.Forms.CheckBox
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents txtSearchAzienda As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
