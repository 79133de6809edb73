<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BackupDatabase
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
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents CercaDatabase As System.Windows.Forms.Button
	Public WithEvents NomeDatabase As System.Windows.Forms.TextBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Conferma As System.Windows.Forms.Button
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label49 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BackupDatabase))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CercaDatabase = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.NomeDatabase = New System.Windows.Forms.TextBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CercaDatabase
        '
        Me.CercaDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.CercaDatabase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaDatabase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaDatabase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaDatabase.Location = New System.Drawing.Point(380, 140)
        Me.CercaDatabase.Name = "CercaDatabase"
        Me.CercaDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaDatabase.Size = New System.Drawing.Size(26, 21)
        Me.CercaDatabase.TabIndex = 5
        Me.CercaDatabase.Text = "..."
        Me.ToolTip1.SetToolTip(Me.CercaDatabase, "Ricerca del database")
        Me.CercaDatabase.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(260, 212)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(70, 24)
        Me.Conferma.TabIndex = 1
        Me.Conferma.Text = "Conferma"
        Me.ToolTip1.SetToolTip(Me.Conferma, "Esegue backup")
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(335, 212)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(70, 24)
        Me.Annulla.TabIndex = 0
        Me.Annulla.Text = "Annulla"
        Me.ToolTip1.SetToolTip(Me.Annulla, "Annulla")
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Check1
        '
        Me.Check1.BackColor = System.Drawing.SystemColors.Control
        Me.Check1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Check1.Location = New System.Drawing.Point(140, 176)
        Me.Check1.Name = "Check1"
        Me.Check1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check1.Size = New System.Drawing.Size(229, 17)
        Me.Check1.TabIndex = 7
        Me.Check1.Text = "Compatta il database prima del backup"
        Me.Check1.UseVisualStyleBackColor = False
        '
        'NomeDatabase
        '
        Me.NomeDatabase.AcceptsReturn = True
        Me.NomeDatabase.BackColor = System.Drawing.SystemColors.Window
        Me.NomeDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NomeDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NomeDatabase.Location = New System.Drawing.Point(140, 140)
        Me.NomeDatabase.MaxLength = 0
        Me.NomeDatabase.Name = "NomeDatabase"
        Me.NomeDatabase.ReadOnly = True
        Me.NomeDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NomeDatabase.Size = New System.Drawing.Size(236, 20)
        Me.NomeDatabase.TabIndex = 4
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(140, 200)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(266, 6)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(137, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(261, 37)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Selezionare il percorso e specificare il nome del file di salvataggio dei dati."
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.SystemColors.Control
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label49.Location = New System.Drawing.Point(140, 30)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(261, 46)
        Me.Label49.TabIndex = 3
        Me.Label49.Text = "Questa funzione esegue una copia di sicurezza del database utilizzato dall'applica" & _
            "zione."
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Image1
        '
        Me.Image1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(5, 5)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(127, 235)
        Me.Image1.TabIndex = 8
        Me.Image1.TabStop = False
        '
        'BackupDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(412, 244)
        Me.Controls.Add(Me.Check1)
        Me.Controls.Add(Me.CercaDatabase)
        Me.Controls.Add(Me.NomeDatabase)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Image1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupDatabase"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Backup Archivi e Tabelle"
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
