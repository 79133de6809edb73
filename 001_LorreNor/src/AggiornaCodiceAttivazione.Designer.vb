<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class AggiornaCodiceAttivazione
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
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents Codice As System.Windows.Forms.TextBox
    Public WithEvents _CodiceAttivazione_0 As System.Windows.Forms.TextBox
    Public WithEvents _CodiceAttivazione_1 As System.Windows.Forms.TextBox
    Public WithEvents _CodiceAttivazione_2 As System.Windows.Forms.TextBox
    Public WithEvents _CodiceAttivazione_3 As System.Windows.Forms.TextBox
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Label48 As System.Windows.Forms.Label
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents CodiceAttivazione As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AggiornaCodiceAttivazione))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._CodiceAttivazione_0 = New System.Windows.Forms.TextBox()
        Me._CodiceAttivazione_1 = New System.Windows.Forms.TextBox()
        Me._CodiceAttivazione_2 = New System.Windows.Forms.TextBox()
        Me._CodiceAttivazione_3 = New System.Windows.Forms.TextBox()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.cmdRenew = New System.Windows.Forms.Button()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Codice = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CodiceAttivazione = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.chkReadOnlyMode = New System.Windows.Forms.CheckBox()
        Me.Frame2.SuspendLayout()
        CType(Me.CodiceAttivazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_CodiceAttivazione_0
        '
        Me._CodiceAttivazione_0.AcceptsReturn = True
        Me._CodiceAttivazione_0.BackColor = System.Drawing.SystemColors.Window
        Me._CodiceAttivazione_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._CodiceAttivazione_0.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CodiceAttivazione_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceAttivazione.SetIndex(Me._CodiceAttivazione_0, CType(0, Short))
        Me._CodiceAttivazione_0.Location = New System.Drawing.Point(25, 178)
        Me._CodiceAttivazione_0.MaxLength = 4
        Me._CodiceAttivazione_0.Name = "_CodiceAttivazione_0"
        Me._CodiceAttivazione_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CodiceAttivazione_0.Size = New System.Drawing.Size(69, 26)
        Me._CodiceAttivazione_0.TabIndex = 0
        Me._CodiceAttivazione_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._CodiceAttivazione_0, "Codice di attivazione dell'applicazione")
        '
        '_CodiceAttivazione_1
        '
        Me._CodiceAttivazione_1.AcceptsReturn = True
        Me._CodiceAttivazione_1.BackColor = System.Drawing.SystemColors.Window
        Me._CodiceAttivazione_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._CodiceAttivazione_1.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CodiceAttivazione_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceAttivazione.SetIndex(Me._CodiceAttivazione_1, CType(1, Short))
        Me._CodiceAttivazione_1.Location = New System.Drawing.Point(121, 178)
        Me._CodiceAttivazione_1.MaxLength = 4
        Me._CodiceAttivazione_1.Name = "_CodiceAttivazione_1"
        Me._CodiceAttivazione_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CodiceAttivazione_1.Size = New System.Drawing.Size(69, 26)
        Me._CodiceAttivazione_1.TabIndex = 1
        Me._CodiceAttivazione_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._CodiceAttivazione_1, "Codice di attivazione dell'applicazione")
        '
        '_CodiceAttivazione_2
        '
        Me._CodiceAttivazione_2.AcceptsReturn = True
        Me._CodiceAttivazione_2.BackColor = System.Drawing.SystemColors.Window
        Me._CodiceAttivazione_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._CodiceAttivazione_2.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CodiceAttivazione_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceAttivazione.SetIndex(Me._CodiceAttivazione_2, CType(2, Short))
        Me._CodiceAttivazione_2.Location = New System.Drawing.Point(217, 178)
        Me._CodiceAttivazione_2.MaxLength = 4
        Me._CodiceAttivazione_2.Name = "_CodiceAttivazione_2"
        Me._CodiceAttivazione_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CodiceAttivazione_2.Size = New System.Drawing.Size(69, 26)
        Me._CodiceAttivazione_2.TabIndex = 2
        Me._CodiceAttivazione_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._CodiceAttivazione_2, "Codice di attivazione dell'applicazione")
        '
        '_CodiceAttivazione_3
        '
        Me._CodiceAttivazione_3.AcceptsReturn = True
        Me._CodiceAttivazione_3.BackColor = System.Drawing.SystemColors.Window
        Me._CodiceAttivazione_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._CodiceAttivazione_3.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CodiceAttivazione_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceAttivazione.SetIndex(Me._CodiceAttivazione_3, CType(3, Short))
        Me._CodiceAttivazione_3.Location = New System.Drawing.Point(313, 178)
        Me._CodiceAttivazione_3.MaxLength = 4
        Me._CodiceAttivazione_3.Name = "_CodiceAttivazione_3"
        Me._CodiceAttivazione_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CodiceAttivazione_3.Size = New System.Drawing.Size(69, 26)
        Me._CodiceAttivazione_3.TabIndex = 3
        Me._CodiceAttivazione_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me._CodiceAttivazione_3, "Codice di attivazione dell'applicazione")
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(306, 218)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(76, 28)
        Me.Annulla.TabIndex = 5
        Me.Annulla.Text = "Annulla"
        Me.ToolTip1.SetToolTip(Me.Annulla, "Chiude senza salvare le correzioni effettuate")
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.Enabled = False
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(224, 218)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(76, 28)
        Me.Conferma.TabIndex = 4
        Me.Conferma.Text = "Conferma"
        Me.ToolTip1.SetToolTip(Me.Conferma, "Registra gli aggiornamenti effettuati")
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'cmdRenew
        '
        Me.cmdRenew.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdRenew.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRenew.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRenew.Enabled = False
        Me.cmdRenew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRenew.Location = New System.Drawing.Point(276, 124)
        Me.cmdRenew.Name = "cmdRenew"
        Me.cmdRenew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRenew.Size = New System.Drawing.Size(106, 26)
        Me.cmdRenew.TabIndex = 10
        Me.cmdRenew.TabStop = False
        Me.cmdRenew.Text = "Cambia ID stazione"
        Me.ToolTip1.SetToolTip(Me.cmdRenew, "Reimposta la licenza del software, sarà necessario un nuovo codice di sblocco.")
        Me.cmdRenew.UseVisualStyleBackColor = False
        Me.cmdRenew.Visible = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.LinkLabel3)
        Me.Frame2.Controls.Add(Me.Label7)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 5)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(370, 113)
        Me.Frame2.TabIndex = 9
        Me.Frame2.TabStop = False
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel3.Location = New System.Drawing.Point(71, 81)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(231, 26)
        Me.LinkLabel3.TabIndex = 18
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "attivazione licenza"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(55, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(262, 17)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Per ottenere il codice di sblocco telefonare al numero:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(71, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(231, 18)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "02 1234 5678"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(96, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(181, 21)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Oppure via internet al seguente link:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Codice
        '
        Me.Codice.AcceptsReturn = True
        Me.Codice.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Codice.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Codice.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Codice.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Codice.Location = New System.Drawing.Point(129, 124)
        Me.Codice.MaxLength = 0
        Me.Codice.Name = "Codice"
        Me.Codice.ReadOnly = True
        Me.Codice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Codice.Size = New System.Drawing.Size(141, 26)
        Me.Codice.TabIndex = 6
        Me.Codice.TabStop = False
        Me.Codice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(12, 130)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(116, 16)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "Identificativo Stazione Lavoro"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(12, 159)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(119, 16)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Codice di attivazione"
        '
        'chkReadOnlyMode
        '
        Me.chkReadOnlyMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkReadOnlyMode.AutoSize = True
        Me.chkReadOnlyMode.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReadOnlyMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReadOnlyMode.Location = New System.Drawing.Point(5, 223)
        Me.chkReadOnlyMode.Name = "chkReadOnlyMode"
        Me.chkReadOnlyMode.Size = New System.Drawing.Size(213, 19)
        Me.chkReadOnlyMode.TabIndex = 11
        Me.chkReadOnlyMode.Text = "Imposta modalità sola lettura"
        Me.chkReadOnlyMode.UseVisualStyleBackColor = True
        '
        'AggiornaCodiceAttivazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(394, 258)
        Me.Controls.Add(Me.chkReadOnlyMode)
        Me.Controls.Add(Me.cmdRenew)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Codice)
        Me.Controls.Add(Me._CodiceAttivazione_0)
        Me.Controls.Add(Me._CodiceAttivazione_1)
        Me.Controls.Add(Me._CodiceAttivazione_2)
        Me.Controls.Add(Me._CodiceAttivazione_3)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Label48)
        Me.Controls.Add(Me.Label19)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AggiornaCodiceAttivazione"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Aggiorna Licenza"
        Me.Frame2.ResumeLayout(False)
        CType(Me.CodiceAttivazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Public WithEvents cmdRenew As System.Windows.Forms.Button
    Friend WithEvents chkReadOnlyMode As System.Windows.Forms.CheckBox
#End Region
End Class
