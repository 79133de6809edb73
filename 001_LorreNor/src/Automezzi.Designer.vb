<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class Automezzi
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
    Public WithEvents Targa As System.Windows.Forms.TextBox
    Public WithEvents TipoAutomezzo As System.Windows.Forms.ComboBox
    Public WithEvents NumeroAutorizzazione As System.Windows.Forms.TextBox
    Public WithEvents PortataMassima As System.Windows.Forms.TextBox
    Public WithEvents Tara As System.Windows.Forms.TextBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Scadenza As System.Windows.Forms.DateTimePicker
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Targa = New System.Windows.Forms.TextBox
        Me.TipoAutomezzo = New System.Windows.Forms.ComboBox
        Me.NumeroAutorizzazione = New System.Windows.Forms.TextBox
        Me.PortataMassima = New System.Windows.Forms.TextBox
        Me.Tara = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Scadenza = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'Targa
        '
        Me.Targa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Targa.Location = New System.Drawing.Point(5, 25)
        Me.Targa.MaxLength = 20
        Me.Targa.Name = "Targa"
        Me.Targa.Size = New System.Drawing.Size(121, 20)
        Me.Targa.TabIndex = 0
        Me.Targa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TipoAutomezzo
        '
        Me.TipoAutomezzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TipoAutomezzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.TipoAutomezzo.Location = New System.Drawing.Point(135, 25)
        Me.TipoAutomezzo.MaxLength = 50
        Me.TipoAutomezzo.Name = "TipoAutomezzo"
        Me.TipoAutomezzo.Size = New System.Drawing.Size(181, 21)
        Me.TipoAutomezzo.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.Location = New System.Drawing.Point(5, 50)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(316, 6)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        '
        'NumeroAutorizzazione
        '
        Me.NumeroAutorizzazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NumeroAutorizzazione.Location = New System.Drawing.Point(5, 75)
        Me.NumeroAutorizzazione.MaxLength = 50
        Me.NumeroAutorizzazione.Name = "NumeroAutorizzazione"
        Me.NumeroAutorizzazione.Size = New System.Drawing.Size(121, 20)
        Me.NumeroAutorizzazione.TabIndex = 2
        Me.NumeroAutorizzazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PortataMassima
        '
        Me.PortataMassima.Location = New System.Drawing.Point(135, 75)
        Me.PortataMassima.MaxLength = 9
        Me.PortataMassima.Name = "PortataMassima"
        Me.PortataMassima.Size = New System.Drawing.Size(86, 20)
        Me.PortataMassima.TabIndex = 3
        Me.PortataMassima.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tara
        '
        Me.Tara.Location = New System.Drawing.Point(230, 75)
        Me.Tara.MaxLength = 9
        Me.Tara.Name = "Tara"
        Me.Tara.Size = New System.Drawing.Size(86, 20)
        Me.Tara.TabIndex = 4
        Me.Tara.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Scadenza
        '
        Me.Scadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Scadenza.Location = New System.Drawing.Point(5, 115)
        Me.Scadenza.Name = "Scadenza"
        Me.Scadenza.Size = New System.Drawing.Size(121, 20)
        Me.Scadenza.TabIndex = 5
        '
        'Frame2
        '
        Me.Frame2.Location = New System.Drawing.Point(5, 140)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(316, 6)
        Me.Frame2.TabIndex = 11
        Me.Frame2.TabStop = False
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(170, 150)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 6
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Location = New System.Drawing.Point(245, 150)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 7
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 16)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Targa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(135, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(181, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Tipo Automezzo"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "N° Autorizzazione"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(135, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Portata Kg"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(230, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 16)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Tara Kg"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(5, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(121, 16)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Scadenza Revisione"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Automezzi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 180)
        Me.Controls.Add(Me.Targa)
        Me.Controls.Add(Me.TipoAutomezzo)
        Me.Controls.Add(Me.NumeroAutorizzazione)
        Me.Controls.Add(Me.PortataMassima)
        Me.Controls.Add(Me.Tara)
        Me.Controls.Add(Me.Scadenza)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Automezzi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Automezzo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
