<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class Magazzino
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
    Public WithEvents NumeroMovimento As System.Windows.Forms.Label
    Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents Rifiuto As System.Windows.Forms.ComboBox
    Public WithEvents lblGiacenza As System.Windows.Forms.Label
    Public WithEvents Materiale As System.Windows.Forms.ComboBox
    Public WithEvents Quantita As System.Windows.Forms.TextBox
    Public WithEvents cmdAggiungi As System.Windows.Forms.Button
    Public WithEvents Righe As System.Windows.Forms.ListView
    Public WithEvents colMateriale As System.Windows.Forms.ColumnHeader
    Public WithEvents colTipo As System.Windows.Forms.ColumnHeader
    Public WithEvents colQta As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdRimuovi As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents DataMovimento As System.Windows.Forms.DateTimePicker
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumeroMovimento = New System.Windows.Forms.Label
        Me.DataMovimento = New System.Windows.Forms.DateTimePicker
        Me.UnitàLocale = New System.Windows.Forms.TextBox
        Me.CercaUnitàLocale = New System.Windows.Forms.Button
        Me.Rifiuto = New System.Windows.Forms.ComboBox
        Me.lblGiacenza = New System.Windows.Forms.Label
        Me.Materiale = New System.Windows.Forms.ComboBox
        Me.Quantita = New System.Windows.Forms.TextBox
        Me.cmdAggiungi = New System.Windows.Forms.Button
        Me.Righe = New System.Windows.Forms.ListView
        Me.colMateriale = New System.Windows.Forms.ColumnHeader
        Me.colTipo = New System.Windows.Forms.ColumnHeader
        Me.colQta = New System.Windows.Forms.ColumnHeader
        Me.cmdRimuovi = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "N° Movimento"
        '
        'NumeroMovimento
        '
        Me.NumeroMovimento.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NumeroMovimento.Location = New System.Drawing.Point(5, 25)
        Me.NumeroMovimento.Name = "NumeroMovimento"
        Me.NumeroMovimento.Size = New System.Drawing.Size(90, 20)
        Me.NumeroMovimento.TabIndex = 21
        Me.NumeroMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(105, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Data Movimento"
        '
        'DataMovimento
        '
        Me.DataMovimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataMovimento.Location = New System.Drawing.Point(105, 25)
        Me.DataMovimento.Name = "DataMovimento"
        Me.DataMovimento.Size = New System.Drawing.Size(100, 20)
        Me.DataMovimento.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Unità Locale"
        '
        'UnitàLocale
        '
        Me.UnitàLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.UnitàLocale.Location = New System.Drawing.Point(5, 70)
        Me.UnitàLocale.Name = "UnitàLocale"
        Me.UnitàLocale.ReadOnly = True
        Me.UnitàLocale.Size = New System.Drawing.Size(480, 20)
        Me.UnitàLocale.TabIndex = 1
        Me.UnitàLocale.TabStop = False
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(490, 69)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(25, 22)
        Me.CercaUnitàLocale.TabIndex = 2
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Rifiuto trattato"
        '
        'Rifiuto
        '
        Me.Rifiuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Rifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rifiuto.Location = New System.Drawing.Point(5, 115)
        Me.Rifiuto.Name = "Rifiuto"
        Me.Rifiuto.Size = New System.Drawing.Size(510, 21)
        Me.Rifiuto.TabIndex = 3
        '
        'lblGiacenza
        '
        Me.lblGiacenza.Location = New System.Drawing.Point(5, 142)
        Me.lblGiacenza.Name = "lblGiacenza"
        Me.lblGiacenza.Size = New System.Drawing.Size(510, 16)
        Me.lblGiacenza.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 165)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(300, 16)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Materiale recuperato / non cernibile"
        '
        'Materiale
        '
        Me.Materiale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Materiale.Location = New System.Drawing.Point(5, 180)
        Me.Materiale.Name = "Materiale"
        Me.Materiale.Size = New System.Drawing.Size(330, 21)
        Me.Materiale.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(340, 165)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Quantità Kg"
        '
        'Quantita
        '
        Me.Quantita.Location = New System.Drawing.Point(340, 180)
        Me.Quantita.MaxLength = 15
        Me.Quantita.Name = "Quantita"
        Me.Quantita.Size = New System.Drawing.Size(80, 20)
        Me.Quantita.TabIndex = 5
        Me.Quantita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmdAggiungi
        '
        Me.cmdAggiungi.Location = New System.Drawing.Point(425, 178)
        Me.cmdAggiungi.Name = "cmdAggiungi"
        Me.cmdAggiungi.Size = New System.Drawing.Size(90, 24)
        Me.cmdAggiungi.TabIndex = 6
        Me.cmdAggiungi.Text = "Aggiungi"
        Me.cmdAggiungi.UseVisualStyleBackColor = False
        '
        'colMateriale
        '
        Me.colMateriale.Text = "Materiale"
        Me.colMateriale.Width = 280
        '
        'colTipo
        '
        Me.colTipo.Text = "Tipo"
        Me.colTipo.Width = 110
        '
        'colQta
        '
        Me.colQta.Text = "Qta Kg"
        Me.colQta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colQta.Width = 100
        '
        'Righe
        '
        Me.Righe.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMateriale, Me.colTipo, Me.colQta})
        Me.Righe.FullRowSelect = True
        Me.Righe.GridLines = True
        Me.Righe.HideSelection = False
        Me.Righe.Location = New System.Drawing.Point(5, 210)
        Me.Righe.Name = "Righe"
        Me.Righe.Size = New System.Drawing.Size(510, 150)
        Me.Righe.TabIndex = 7
        Me.Righe.UseCompatibleStateImageBehavior = False
        Me.Righe.View = System.Windows.Forms.View.Details
        '
        'cmdRimuovi
        '
        Me.cmdRimuovi.Location = New System.Drawing.Point(5, 366)
        Me.cmdRimuovi.Name = "cmdRimuovi"
        Me.cmdRimuovi.Size = New System.Drawing.Size(90, 24)
        Me.cmdRimuovi.TabIndex = 8
        Me.cmdRimuovi.Text = "Rimuovi riga"
        Me.cmdRimuovi.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(369, 366)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 9
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Location = New System.Drawing.Point(444, 366)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 10
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Magazzino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 396)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumeroMovimento)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataMovimento)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.UnitàLocale)
        Me.Controls.Add(Me.CercaUnitàLocale)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Rifiuto)
        Me.Controls.Add(Me.lblGiacenza)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Materiale)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Quantita)
        Me.Controls.Add(Me.cmdAggiungi)
        Me.Controls.Add(Me.Righe)
        Me.Controls.Add(Me.cmdRimuovi)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Magazzino"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento di Cernita/Recupero"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
