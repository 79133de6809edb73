<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistriUnitàLocale
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents NumeroRegistro As System.Windows.Forms.TextBox
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegistriUnitàLocale))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.NumeroRegistro = New System.Windows.Forms.TextBox
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.UnitàLocale = New System.Windows.Forms.TextBox
        Me.CercaUnitàLocale = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.DescrizioneDetentore = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(5, 90)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(440, 6)
        Me.Frame2.TabIndex = 7
        Me.Frame2.TabStop = False
        '
        'NumeroRegistro
        '
        Me.NumeroRegistro.AcceptsReturn = True
        Me.NumeroRegistro.BackColor = System.Drawing.SystemColors.Window
        Me.NumeroRegistro.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroRegistro.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroRegistro.Location = New System.Drawing.Point(285, 60)
        Me.NumeroRegistro.MaxLength = 10
        Me.NumeroRegistro.Multiline = True
        Me.NumeroRegistro.Name = "NumeroRegistro"
        Me.NumeroRegistro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroRegistro.Size = New System.Drawing.Size(126, 21)
        Me.NumeroRegistro.TabIndex = 2
        Me.NumeroRegistro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(299, 102)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 3
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(374, 102)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 4
        Me.Annulla.Text = "Chiudi"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'UnitàLocale
        '
        Me.UnitàLocale.AcceptsReturn = True
        Me.UnitàLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.UnitàLocale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.UnitàLocale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.Location = New System.Drawing.Point(5, 25)
        Me.UnitàLocale.MaxLength = 0
        Me.UnitàLocale.Multiline = True
        Me.UnitàLocale.Name = "UnitàLocale"
        Me.UnitàLocale.ReadOnly = True
        Me.UnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnitàLocale.Size = New System.Drawing.Size(406, 21)
        Me.UnitàLocale.TabIndex = 0
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(417, 25)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(28, 21)
        Me.CercaUnitàLocale.TabIndex = 1
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(5, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(291, 16)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Ultimo Numero di Registro di Carico/Scarico"
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.BackColor = System.Drawing.Color.Transparent
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(5, 10)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(191, 16)
        Me.DescrizioneDetentore.TabIndex = 5
        Me.DescrizioneDetentore.Text = "Unità Locale"
        '
        'RegistriUnitàLocale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(449, 133)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.NumeroRegistro)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.UnitàLocale)
        Me.Controls.Add(Me.CercaUnitàLocale)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RegistriUnitàLocale"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Numeri di Registro per Unità Locale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
