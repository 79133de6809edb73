<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class Materiali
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
    Public WithEvents CodiceMateriale As System.Windows.Forms.TextBox
    Public WithEvents DescrizioneMateriale As System.Windows.Forms.TextBox
    Public WithEvents TipologiaMateriale As System.Windows.Forms.ComboBox
    Public WithEvents FrameTipo As System.Windows.Forms.GroupBox
    Public WithEvents optRecuperabile As System.Windows.Forms.RadioButton
    Public WithEvents optNonCernibile As System.Windows.Forms.RadioButton
    Public WithEvents RifiutoEOW As System.Windows.Forms.ComboBox
    Public WithEvents Note As System.Windows.Forms.TextBox
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CodiceMateriale = New System.Windows.Forms.TextBox
        Me.DescrizioneMateriale = New System.Windows.Forms.TextBox
        Me.TipologiaMateriale = New System.Windows.Forms.ComboBox
        Me.FrameTipo = New System.Windows.Forms.GroupBox
        Me.optRecuperabile = New System.Windows.Forms.RadioButton
        Me.optNonCernibile = New System.Windows.Forms.RadioButton
        Me.RifiutoEOW = New System.Windows.Forms.ComboBox
        Me.Note = New System.Windows.Forms.TextBox
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.FrameTipo.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Codice Materiale"
        '
        'CodiceMateriale
        '
        Me.CodiceMateriale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CodiceMateriale.Location = New System.Drawing.Point(5, 25)
        Me.CodiceMateriale.MaxLength = 50
        Me.CodiceMateriale.Name = "CodiceMateriale"
        Me.CodiceMateriale.Size = New System.Drawing.Size(121, 20)
        Me.CodiceMateriale.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(135, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Descrizione Materiale"
        '
        'DescrizioneMateriale
        '
        Me.DescrizioneMateriale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.DescrizioneMateriale.Location = New System.Drawing.Point(135, 25)
        Me.DescrizioneMateriale.MaxLength = 255
        Me.DescrizioneMateriale.Name = "DescrizioneMateriale"
        Me.DescrizioneMateriale.Size = New System.Drawing.Size(280, 20)
        Me.DescrizioneMateriale.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Tipologia Materiale"
        '
        'TipologiaMateriale
        '
        Me.TipologiaMateriale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TipologiaMateriale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipologiaMateriale.Location = New System.Drawing.Point(5, 70)
        Me.TipologiaMateriale.Name = "TipologiaMateriale"
        Me.TipologiaMateriale.Size = New System.Drawing.Size(280, 21)
        Me.TipologiaMateriale.TabIndex = 2
        '
        'FrameTipo
        '
        Me.FrameTipo.Controls.Add(Me.optRecuperabile)
        Me.FrameTipo.Controls.Add(Me.optNonCernibile)
        Me.FrameTipo.Location = New System.Drawing.Point(295, 52)
        Me.FrameTipo.Name = "FrameTipo"
        Me.FrameTipo.Size = New System.Drawing.Size(120, 62)
        Me.FrameTipo.TabIndex = 3
        Me.FrameTipo.TabStop = False
        Me.FrameTipo.Text = "Tipo Materiale"
        '
        'optRecuperabile
        '
        Me.optRecuperabile.Location = New System.Drawing.Point(10, 17)
        Me.optRecuperabile.Name = "optRecuperabile"
        Me.optRecuperabile.Size = New System.Drawing.Size(105, 18)
        Me.optRecuperabile.TabIndex = 0
        Me.optRecuperabile.Text = "Recuperabile"
        '
        'optNonCernibile
        '
        Me.optNonCernibile.Location = New System.Drawing.Point(10, 37)
        Me.optNonCernibile.Name = "optNonCernibile"
        Me.optNonCernibile.Size = New System.Drawing.Size(105, 18)
        Me.optNonCernibile.TabIndex = 1
        Me.optNonCernibile.Text = "Non cernibile"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Rifiuto (End of Waste)"
        '
        'RifiutoEOW
        '
        Me.RifiutoEOW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RifiutoEOW.Location = New System.Drawing.Point(5, 115)
        Me.RifiutoEOW.Name = "RifiutoEOW"
        Me.RifiutoEOW.Size = New System.Drawing.Size(280, 21)
        Me.RifiutoEOW.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(5, 145)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Note"
        '
        'Note
        '
        Me.Note.Location = New System.Drawing.Point(5, 160)
        Me.Note.MaxLength = 255
        Me.Note.Multiline = True
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(410, 40)
        Me.Note.TabIndex = 5
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(269, 210)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 6
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Location = New System.Drawing.Point(344, 210)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 7
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Materiali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 240)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CodiceMateriale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DescrizioneMateriale)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TipologiaMateriale)
        Me.Controls.Add(Me.FrameTipo)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.RifiutoEOW)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Materiali"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Anagrafica Materiale Recuperato"
        Me.FrameTipo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
