<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SituazioneMagazzino
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents Seleziona As System.Windows.Forms.Button
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents Stampa As System.Windows.Forms.Button
	Public WithEvents Anteprima As System.Windows.Forms.Button
	Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_8 As System.Windows.Forms.ColumnHeader
	Public WithEvents _Elenco_ColumnHeader_9 As System.Windows.Forms.ColumnHeader
	Public WithEvents Elenco As System.Windows.Forms.ListView
	Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata per mezzo di Progettazione Windows Form.
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SituazioneMagazzino))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Seleziona = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Stampa = New System.Windows.Forms.Button()
        Me.Anteprima = New System.Windows.Forms.Button()
        Me.Elenco = New System.Windows.Forms.ListView()
        Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_4 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_5 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_6 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_7 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_8 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_9 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_10 = New System.Windows.Forms.ColumnHeader()
        Me._Elenco_ColumnHeader_11 = New System.Windows.Forms.ColumnHeader()
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Seleziona
        '
        Me.Seleziona.BackColor = System.Drawing.SystemColors.Control
        Me.Seleziona.Cursor = System.Windows.Forms.Cursors.Default
        Me.Seleziona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Seleziona.Location = New System.Drawing.Point(184, 320)
        Me.Seleziona.Name = "Seleziona"
        Me.Seleziona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Seleziona.Size = New System.Drawing.Size(131, 24)
        Me.Seleziona.TabIndex = 4
        Me.Seleziona.Text = "Seleziona Unità Locale"
        Me.Seleziona.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(345, 320)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(71, 24)
        Me.Chiudi.TabIndex = 2
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(5, 320)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(71, 24)
        Me.Stampa.TabIndex = 1
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Anteprima
        '
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(80, 320)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(71, 24)
        Me.Anteprima.TabIndex = 0
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Elenco
        '
        Me.Elenco.AllowColumnReorder = True
        Me.Elenco.BackColor = System.Drawing.SystemColors.Window
        Me.Elenco.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3, Me._Elenco_ColumnHeader_4, Me._Elenco_ColumnHeader_5, Me._Elenco_ColumnHeader_6, Me._Elenco_ColumnHeader_7, Me._Elenco_ColumnHeader_8, Me._Elenco_ColumnHeader_9, Me._Elenco_ColumnHeader_10, Me._Elenco_ColumnHeader_11})
        Me.Elenco.ForeColor = System.Drawing.Color.Black
        Me.Elenco.FullRowSelect = True
        Me.Elenco.Location = New System.Drawing.Point(0, 0)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(511, 271)
        Me.Elenco.SmallImageList = Me.ListaImmagini
        Me.Elenco.TabIndex = 3
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        '_Elenco_ColumnHeader_1
        '
        Me._Elenco_ColumnHeader_1.Text = "Unità Locale"
        Me._Elenco_ColumnHeader_1.Width = 100
        '
        '_Elenco_ColumnHeader_2
        '
        Me._Elenco_ColumnHeader_2.Text = "Descrizione Rifiuto"
        Me._Elenco_ColumnHeader_2.Width = 100
        '
        '_Elenco_ColumnHeader_3
        '
        Me._Elenco_ColumnHeader_3.Text = "Es.Iniziale"
        Me._Elenco_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_3.Width = 70
        '
        '_Elenco_ColumnHeader_4
        '
        Me._Elenco_ColumnHeader_4.Text = "Carico"
        Me._Elenco_ColumnHeader_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_4.Width = 70
        '
        '_Elenco_ColumnHeader_5
        '
        Me._Elenco_ColumnHeader_5.Text = "Scarico"
        Me._Elenco_ColumnHeader_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_5.Width = 70
        '
        '_Elenco_ColumnHeader_6
        '
        Me._Elenco_ColumnHeader_6.Text = "Recupero"
        Me._Elenco_ColumnHeader_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_6.Width = 70
        '
        '_Elenco_ColumnHeader_7
        '
        Me._Elenco_ColumnHeader_7.Text = "Non Cernibile"
        Me._Elenco_ColumnHeader_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_7.Width = 75
        '
        '_Elenco_ColumnHeader_8
        '
        Me._Elenco_ColumnHeader_8.Text = "Es.Finale"
        Me._Elenco_ColumnHeader_8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_8.Width = 75
        '
        '_Elenco_ColumnHeader_9
        '
        Me._Elenco_ColumnHeader_9.Text = "Indirizzo"
        Me._Elenco_ColumnHeader_9.Width = 0
        '
        '_Elenco_ColumnHeader_10
        '
        Me._Elenco_ColumnHeader_10.Text = "Limite Giacenza"
        Me._Elenco_ColumnHeader_10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_10.Width = 0
        '
        '_Elenco_ColumnHeader_11
        '
        Me._Elenco_ColumnHeader_11.Text = "End Of Waste"
        Me._Elenco_ColumnHeader_11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._Elenco_ColumnHeader_11.Width = 75
        '
        'ListaImmagini
        '
        Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmagini.Images.SetKeyName(0, "Tabella")
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblMess)
        Me.Panel1.Location = New System.Drawing.Point(226, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(285, 33)
        Me.Panel1.TabIndex = 6
        '
        'lblMess
        '
        Me.lblMess.ForeColor = System.Drawing.Color.Blue
        Me.lblMess.Location = New System.Drawing.Point(0, 0)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.Size = New System.Drawing.Size(283, 29)
        Me.lblMess.TabIndex = 0
        Me.lblMess.Text = "Elaborazione in corso . . ."
        Me.lblMess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SituazioneMagazzino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(542, 386)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Seleziona)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Elenco)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MinimumSize = New System.Drawing.Size(550, 420)
        Me.Name = "SituazioneMagazzino"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Situazione Magazzino"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMess As System.Windows.Forms.Label
    Friend WithEvents _Elenco_ColumnHeader_10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _Elenco_ColumnHeader_11 As System.Windows.Forms.ColumnHeader
End Class
