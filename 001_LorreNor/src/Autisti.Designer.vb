<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Autisti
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
    Public WithEvents CertificatoAbilitazione As System.Windows.Forms.CheckBox
    Public WithEvents Nominativo As System.Windows.Forms.TextBox
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents CategoriaPatente As System.Windows.Forms.ComboBox
    Public WithEvents NumeroPatente As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label48 As System.Windows.Forms.Label
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Autisti))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CertificatoAbilitazione = New System.Windows.Forms.CheckBox
        Me.Nominativo = New System.Windows.Forms.TextBox
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.CategoriaPatente = New System.Windows.Forms.ComboBox
        Me.NumeroPatente = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Scadenza = New System.Windows.Forms.DateTimePicker
        Me.DataRilascio = New System.Windows.Forms.DateTimePicker
        Me.DataNascita = New System.Windows.Forms.DateTimePicker
        Me.SuspendLayout()
        '
        'CertificatoAbilitazione
        '
        Me.CertificatoAbilitazione.BackColor = System.Drawing.SystemColors.Control
        Me.CertificatoAbilitazione.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CertificatoAbilitazione.Cursor = System.Windows.Forms.Cursors.Default
        Me.CertificatoAbilitazione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CertificatoAbilitazione.Location = New System.Drawing.Point(135, 115)
        Me.CertificatoAbilitazione.Name = "CertificatoAbilitazione"
        Me.CertificatoAbilitazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CertificatoAbilitazione.Size = New System.Drawing.Size(181, 17)
        Me.CertificatoAbilitazione.TabIndex = 6
        Me.CertificatoAbilitazione.Text = "Certif. Abilitazione Professionale"
        Me.CertificatoAbilitazione.UseVisualStyleBackColor = False
        '
        'Nominativo
        '
        Me.Nominativo.AcceptsReturn = True
        Me.Nominativo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Nominativo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Nominativo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Nominativo.Location = New System.Drawing.Point(5, 25)
        Me.Nominativo.MaxLength = 50
        Me.Nominativo.Multiline = True
        Me.Nominativo.Name = "Nominativo"
        Me.Nominativo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Nominativo.Size = New System.Drawing.Size(216, 21)
        Me.Nominativo.TabIndex = 0
        Me.Nominativo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(5, 140)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(316, 6)
        Me.Frame2.TabIndex = 11
        Me.Frame2.TabStop = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 50)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(316, 6)
        Me.Frame1.TabIndex = 10
        Me.Frame1.TabStop = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(170, 150)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 8
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(245, 150)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 7
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'CategoriaPatente
        '
        Me.CategoriaPatente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CategoriaPatente.Cursor = System.Windows.Forms.Cursors.Default
        Me.CategoriaPatente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoriaPatente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CategoriaPatente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CategoriaPatente.Location = New System.Drawing.Point(5, 115)
        Me.CategoriaPatente.Name = "CategoriaPatente"
        Me.CategoriaPatente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CategoriaPatente.Size = New System.Drawing.Size(119, 21)
        Me.CategoriaPatente.TabIndex = 5
        '
        'NumeroPatente
        '
        Me.NumeroPatente.AcceptsReturn = True
        Me.NumeroPatente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NumeroPatente.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroPatente.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroPatente.Location = New System.Drawing.Point(5, 75)
        Me.NumeroPatente.MaxLength = 20
        Me.NumeroPatente.Multiline = True
        Me.NumeroPatente.Name = "NumeroPatente"
        Me.NumeroPatente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroPatente.Size = New System.Drawing.Size(121, 21)
        Me.NumeroPatente.TabIndex = 2
        Me.NumeroPatente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(5, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(126, 16)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Nominativo"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(230, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(86, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Data Nascita"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(230, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(86, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Scadenza"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(135, 60)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(86, 16)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "Data Rilascio"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(5, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(106, 16)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Categoria Patente"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(5, 60)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(121, 16)
        Me.Label48.TabIndex = 1
        Me.Label48.Text = "N° Patente"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Scadenza
        '
        Me.Scadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Scadenza.Location = New System.Drawing.Point(230, 76)
        Me.Scadenza.Name = "Scadenza"
        Me.Scadenza.Size = New System.Drawing.Size(86, 20)
        Me.Scadenza.TabIndex = 4
        '
        'DataRilascio
        '
        Me.DataRilascio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataRilascio.Location = New System.Drawing.Point(135, 76)
        Me.DataRilascio.Name = "DataRilascio"
        Me.DataRilascio.Size = New System.Drawing.Size(86, 20)
        Me.DataRilascio.TabIndex = 3
        '
        'DataNascita
        '
        Me.DataNascita.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataNascita.Location = New System.Drawing.Point(230, 26)
        Me.DataNascita.Name = "DataNascita"
        Me.DataNascita.Size = New System.Drawing.Size(86, 20)
        Me.DataNascita.TabIndex = 1
        '
        'Autisti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(326, 180)
        Me.Controls.Add(Me.DataNascita)
        Me.Controls.Add(Me.DataRilascio)
        Me.Controls.Add(Me.Scadenza)
        Me.Controls.Add(Me.CertificatoAbilitazione)
        Me.Controls.Add(Me.Nominativo)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.CategoriaPatente)
        Me.Controls.Add(Me.NumeroPatente)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label48)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Autisti"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Autista"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Scadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataRilascio As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataNascita As System.Windows.Forms.DateTimePicker
#End Region
End Class
