<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AvvisoScadenzaNew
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
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents Mess08 As System.Windows.Forms.Label
	Public WithEvents Mess05 As System.Windows.Forms.Label
	Public WithEvents Mess03 As System.Windows.Forms.Label
	Public WithEvents Mess02 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AvvisoScadenzaNew))
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Mess08 = New System.Windows.Forms.Label()
        Me.Mess05 = New System.Windows.Forms.Label()
        Me.Mess03 = New System.Windows.Forms.Label()
        Me.Mess02 = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Mess01 = New System.Windows.Forms.Label()
        Me.Mess04 = New System.Windows.Forms.Label()
        Me.Mess06 = New System.Windows.Forms.Label()
        Me.Mess07 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Chiudi
        '
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(244, 350)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(103, 29)
        Me.Chiudi.TabIndex = 0
        Me.Chiudi.Text = "Conferma"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Mess08
        '
        Me.Mess08.AutoSize = True
        Me.Mess08.BackColor = System.Drawing.SystemColors.Control
        Me.Mess08.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess08.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess08.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mess08.Location = New System.Drawing.Point(45, 190)
        Me.Mess08.Name = "Mess08"
        Me.Mess08.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess08.Size = New System.Drawing.Size(237, 15)
        Me.Mess08.TabIndex = 4
        Me.Mess08.Text = "Contattare Qualaren per rinnovare la licenza."
        '
        'Mess05
        '
        Me.Mess05.BackColor = System.Drawing.SystemColors.Control
        Me.Mess05.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess05.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess05.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mess05.Location = New System.Drawing.Point(45, 120)
        Me.Mess05.Name = "Mess05"
        Me.Mess05.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess05.Size = New System.Drawing.Size(443, 38)
        Me.Mess05.TabIndex = 3
        Me.Mess05.Text = "Scaduto il termine non sarà più possibile continuare ad utilizzare questa version" & _
            "e di LorreNor"
        '
        'Mess03
        '
        Me.Mess03.AutoSize = True
        Me.Mess03.BackColor = System.Drawing.SystemColors.Control
        Me.Mess03.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess03.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess03.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mess03.Location = New System.Drawing.Point(45, 90)
        Me.Mess03.Name = "Mess03"
        Me.Mess03.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess03.Size = New System.Drawing.Size(278, 15)
        Me.Mess03.TabIndex = 2
        Me.Mess03.Text = "La licenza per l'utilizzo di LorreNor scadrà il:"
        '
        'Mess02
        '
        Me.Mess02.AutoSize = True
        Me.Mess02.BackColor = System.Drawing.SystemColors.Control
        Me.Mess02.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess02.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess02.ForeColor = System.Drawing.Color.Blue
        Me.Mess02.Location = New System.Drawing.Point(45, 50)
        Me.Mess02.Name = "Mess02"
        Me.Mess02.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess02.Size = New System.Drawing.Size(86, 15)
        Me.Mess02.TabIndex = 1
        Me.Mess02.Text = "LorreNor"
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.SystemColors.Control
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Location = New System.Drawing.Point(3, 4)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(587, 340)
        Me.Image1.TabIndex = 6
        Me.Image1.TabStop = False
        '
        'Mess01
        '
        Me.Mess01.BackColor = System.Drawing.SystemColors.Control
        Me.Mess01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Mess01.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess01.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess01.ForeColor = System.Drawing.Color.Blue
        Me.Mess01.Location = New System.Drawing.Point(12, 15)
        Me.Mess01.Name = "Mess01"
        Me.Mess01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess01.Size = New System.Drawing.Size(571, 21)
        Me.Mess01.TabIndex = 7
        Me.Mess01.Text = "Licenza in scadenza"
        Me.Mess01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Mess04
        '
        Me.Mess04.BackColor = System.Drawing.Color.White
        Me.Mess04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Mess04.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess04.Font = New System.Drawing.Font("Lucida Sans", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess04.ForeColor = System.Drawing.Color.Blue
        Me.Mess04.Location = New System.Drawing.Point(340, 87)
        Me.Mess04.Name = "Mess04"
        Me.Mess04.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess04.Size = New System.Drawing.Size(99, 21)
        Me.Mess04.TabIndex = 8
        Me.Mess04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Mess06
        '
        Me.Mess06.AutoSize = True
        Me.Mess06.BackColor = System.Drawing.SystemColors.Control
        Me.Mess06.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess06.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess06.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mess06.Location = New System.Drawing.Point(45, 160)
        Me.Mess06.Name = "Mess06"
        Me.Mess06.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess06.Size = New System.Drawing.Size(285, 15)
        Me.Mess06.TabIndex = 9
        Me.Mess06.Text = "E' possibile utilizzare il software ancora per giorni : "
        '
        'Mess07
        '
        Me.Mess07.BackColor = System.Drawing.Color.White
        Me.Mess07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Mess07.Cursor = System.Windows.Forms.Cursors.Default
        Me.Mess07.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mess07.ForeColor = System.Drawing.Color.Blue
        Me.Mess07.Location = New System.Drawing.Point(340, 157)
        Me.Mess07.Name = "Mess07"
        Me.Mess07.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Mess07.Size = New System.Drawing.Size(30, 21)
        Me.Mess07.TabIndex = 10
        Me.Mess07.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Teal
        Me.Label5.Location = New System.Drawing.Point(11, 268)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(237, 68)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Qualaren srl" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tel. 02/12345678" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cell. 300/1234567" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mail assistenz" & _
            "a@qualaren.example"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(453, 207)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(131, 129)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'AvvisoScadenzaNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(595, 386)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Mess07)
        Me.Controls.Add(Me.Mess06)
        Me.Controls.Add(Me.Mess04)
        Me.Controls.Add(Me.Mess01)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Mess08)
        Me.Controls.Add(Me.Mess05)
        Me.Controls.Add(Me.Mess03)
        Me.Controls.Add(Me.Mess02)
        Me.Controls.Add(Me.Image1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AvvisoScadenzaNew"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Scadenza della Licenza Software"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents Mess01 As System.Windows.Forms.Label
    Public WithEvents Mess04 As System.Windows.Forms.Label
    Public WithEvents Mess06 As System.Windows.Forms.Label
    Public WithEvents Mess07 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region 
End Class
