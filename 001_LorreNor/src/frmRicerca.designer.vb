<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Friend Partial Class frmRicerca
    Inherits System.Windows.Forms.Form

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
    Public WithEvents chkRicercaImmediata As System.Windows.Forms.CheckBox
    Public WithEvents _optTipoRicerca_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optTipoRicerca_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optTipoRicerca_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraTipoRicerca As System.Windows.Forms.GroupBox
    Public WithEvents cmdSeleziona As System.Windows.Forms.Button
    Public WithEvents txtStringa As System.Windows.Forms.TextBox
    Public WithEvents cmdAnnulla As System.Windows.Forms.Button
    Public WithEvents cmdRicerca As System.Windows.Forms.Button
    Public WithEvents lstSelezione As System.Windows.Forms.ListBox
    Public WithEvents _optCampo_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optCampo_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optCampo_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraRicerca As System.Windows.Forms.GroupBox
    Public WithEvents lblSelezione As System.Windows.Forms.Label
    Public WithEvents lblStringa As System.Windows.Forms.Label
    Public WithEvents optCampo As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optTipoRicerca As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRicerca))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkRicercaImmediata = New System.Windows.Forms.CheckBox
        Me.fraTipoRicerca = New System.Windows.Forms.GroupBox
        Me._optTipoRicerca_2 = New System.Windows.Forms.RadioButton
        Me._optTipoRicerca_1 = New System.Windows.Forms.RadioButton
        Me._optTipoRicerca_0 = New System.Windows.Forms.RadioButton
        Me.cmdSeleziona = New System.Windows.Forms.Button
        Me.txtStringa = New System.Windows.Forms.TextBox
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdRicerca = New System.Windows.Forms.Button
        Me.lstSelezione = New System.Windows.Forms.ListBox
        Me.fraRicerca = New System.Windows.Forms.GroupBox
        Me._optCampo_2 = New System.Windows.Forms.RadioButton
        Me._optCampo_1 = New System.Windows.Forms.RadioButton
        Me._optCampo_0 = New System.Windows.Forms.RadioButton
        Me.lblSelezione = New System.Windows.Forms.Label
        Me.lblStringa = New System.Windows.Forms.Label
        Me.optCampo = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optTipoRicerca = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.fraTipoRicerca.SuspendLayout()
        Me.fraRicerca.SuspendLayout()
        CType(Me.optCampo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optTipoRicerca, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkRicercaImmediata
        '
        Me.chkRicercaImmediata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkRicercaImmediata.BackColor = System.Drawing.SystemColors.Control
        Me.chkRicercaImmediata.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRicercaImmediata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRicercaImmediata.Location = New System.Drawing.Point(20, 280)
        Me.chkRicercaImmediata.Name = "chkRicercaImmediata"
        Me.chkRicercaImmediata.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRicercaImmediata.Size = New System.Drawing.Size(177, 21)
        Me.chkRicercaImmediata.TabIndex = 9
        Me.chkRicercaImmediata.Text = "Cerca per ogni carattere p&remuto"
        Me.chkRicercaImmediata.UseVisualStyleBackColor = False
        '
        'fraTipoRicerca
        '
        Me.fraTipoRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraTipoRicerca.BackColor = System.Drawing.SystemColors.Control
        Me.fraTipoRicerca.Controls.Add(Me._optTipoRicerca_2)
        Me.fraTipoRicerca.Controls.Add(Me._optTipoRicerca_1)
        Me.fraTipoRicerca.Controls.Add(Me._optTipoRicerca_0)
        Me.fraTipoRicerca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTipoRicerca.Location = New System.Drawing.Point(13, 211)
        Me.fraTipoRicerca.Name = "fraTipoRicerca"
        Me.fraTipoRicerca.Padding = New System.Windows.Forms.Padding(0)
        Me.fraTipoRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTipoRicerca.Size = New System.Drawing.Size(351, 43)
        Me.fraTipoRicerca.TabIndex = 11
        Me.fraTipoRicerca.TabStop = False
        Me.fraTipoRicerca.Text = "Tipo di ricerca"
        '
        '_optTipoRicerca_2
        '
        Me._optTipoRicerca_2.BackColor = System.Drawing.SystemColors.Control
        Me._optTipoRicerca_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTipoRicerca_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTipoRicerca.SetIndex(Me._optTipoRicerca_2, CType(2, Short))
        Me._optTipoRicerca_2.Location = New System.Drawing.Point(233, 16)
        Me._optTipoRicerca_2.Name = "_optTipoRicerca_2"
        Me._optTipoRicerca_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTipoRicerca_2.Size = New System.Drawing.Size(97, 19)
        Me._optTipoRicerca_2.TabIndex = 8
        Me._optTipoRicerca_2.Text = "Voce comple&ta"
        Me._optTipoRicerca_2.UseVisualStyleBackColor = False
        '
        '_optTipoRicerca_1
        '
        Me._optTipoRicerca_1.BackColor = System.Drawing.SystemColors.Control
        Me._optTipoRicerca_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTipoRicerca_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTipoRicerca.SetIndex(Me._optTipoRicerca_1, CType(1, Short))
        Me._optTipoRicerca_1.Location = New System.Drawing.Point(115, 16)
        Me._optTipoRicerca_1.Name = "_optTipoRicerca_1"
        Me._optTipoRicerca_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTipoRicerca_1.Size = New System.Drawing.Size(104, 19)
        Me._optTipoRicerca_1.TabIndex = 7
        Me._optTipoRicerca_1.Text = "&Parte della voce"
        Me._optTipoRicerca_1.UseVisualStyleBackColor = False
        '
        '_optTipoRicerca_0
        '
        Me._optTipoRicerca_0.BackColor = System.Drawing.SystemColors.Control
        Me._optTipoRicerca_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTipoRicerca_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTipoRicerca.SetIndex(Me._optTipoRicerca_0, CType(0, Short))
        Me._optTipoRicerca_0.Location = New System.Drawing.Point(18, 16)
        Me._optTipoRicerca_0.Name = "_optTipoRicerca_0"
        Me._optTipoRicerca_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTipoRicerca_0.Size = New System.Drawing.Size(83, 19)
        Me._optTipoRicerca_0.TabIndex = 6
        Me._optTipoRicerca_0.Text = "&Inizio voce"
        Me._optTipoRicerca_0.UseVisualStyleBackColor = False
        '
        'cmdSeleziona
        '
        Me.cmdSeleziona.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSeleziona.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSeleziona.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSeleziona.Enabled = False
        Me.cmdSeleziona.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSeleziona.Location = New System.Drawing.Point(370, 104)
        Me.cmdSeleziona.Name = "cmdSeleziona"
        Me.cmdSeleziona.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSeleziona.Size = New System.Drawing.Size(65, 25)
        Me.cmdSeleziona.TabIndex = 5
        Me.cmdSeleziona.Text = "&Seleziona"
        Me.cmdSeleziona.UseVisualStyleBackColor = False
        '
        'txtStringa
        '
        Me.txtStringa.AcceptsReturn = True
        Me.txtStringa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStringa.BackColor = System.Drawing.SystemColors.Window
        Me.txtStringa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStringa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStringa.Location = New System.Drawing.Point(12, 24)
        Me.txtStringa.MaxLength = 0
        Me.txtStringa.Name = "txtStringa"
        Me.txtStringa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStringa.Size = New System.Drawing.Size(352, 20)
        Me.txtStringa.TabIndex = 1
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnnulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnnulla.Location = New System.Drawing.Point(370, 56)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnnulla.Size = New System.Drawing.Size(65, 25)
        Me.cmdAnnulla.TabIndex = 3
        Me.cmdAnnulla.Text = "&Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = False
        '
        'cmdRicerca
        '
        Me.cmdRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRicerca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRicerca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRicerca.Location = New System.Drawing.Point(370, 22)
        Me.cmdRicerca.Name = "cmdRicerca"
        Me.cmdRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRicerca.Size = New System.Drawing.Size(65, 25)
        Me.cmdRicerca.TabIndex = 2
        Me.cmdRicerca.Text = "&Cerca"
        Me.cmdRicerca.UseVisualStyleBackColor = False
        '
        'lstSelezione
        '
        Me.lstSelezione.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSelezione.BackColor = System.Drawing.SystemColors.Window
        Me.lstSelezione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSelezione.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSelezione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSelezione.ItemHeight = 15
        Me.lstSelezione.Location = New System.Drawing.Point(12, 76)
        Me.lstSelezione.Name = "lstSelezione"
        Me.lstSelezione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSelezione.Size = New System.Drawing.Size(352, 109)
        Me.lstSelezione.Sorted = True
        Me.lstSelezione.TabIndex = 4
        '
        'fraRicerca
        '
        Me.fraRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraRicerca.BackColor = System.Drawing.SystemColors.Control
        Me.fraRicerca.Controls.Add(Me._optCampo_2)
        Me.fraRicerca.Controls.Add(Me._optCampo_1)
        Me.fraRicerca.Controls.Add(Me._optCampo_0)
        Me.fraRicerca.Enabled = False
        Me.fraRicerca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRicerca.Location = New System.Drawing.Point(12, 228)
        Me.fraRicerca.Name = "fraRicerca"
        Me.fraRicerca.Padding = New System.Windows.Forms.Padding(0)
        Me.fraRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRicerca.Size = New System.Drawing.Size(352, 75)
        Me.fraRicerca.TabIndex = 12
        Me.fraRicerca.TabStop = False
        Me.fraRicerca.Text = "Campo di ricerca"
        Me.fraRicerca.Visible = False
        '
        '_optCampo_2
        '
        Me._optCampo_2.BackColor = System.Drawing.SystemColors.Control
        Me._optCampo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCampo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCampo.SetIndex(Me._optCampo_2, CType(2, Short))
        Me._optCampo_2.Location = New System.Drawing.Point(10, 52)
        Me._optCampo_2.Name = "_optCampo_2"
        Me._optCampo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCampo_2.Size = New System.Drawing.Size(121, 19)
        Me._optCampo_2.TabIndex = 15
        Me._optCampo_2.TabStop = True
        Me._optCampo_2.Text = "Comune"
        Me._optCampo_2.UseVisualStyleBackColor = False
        '
        '_optCampo_1
        '
        Me._optCampo_1.BackColor = System.Drawing.SystemColors.Control
        Me._optCampo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCampo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCampo.SetIndex(Me._optCampo_1, CType(1, Short))
        Me._optCampo_1.Location = New System.Drawing.Point(10, 32)
        Me._optCampo_1.Name = "_optCampo_1"
        Me._optCampo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCampo_1.Size = New System.Drawing.Size(121, 19)
        Me._optCampo_1.TabIndex = 14
        Me._optCampo_1.TabStop = True
        Me._optCampo_1.Text = "Ragione Sociale"
        Me._optCampo_1.UseVisualStyleBackColor = False
        '
        '_optCampo_0
        '
        Me._optCampo_0.BackColor = System.Drawing.SystemColors.Control
        Me._optCampo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCampo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCampo.SetIndex(Me._optCampo_0, CType(0, Short))
        Me._optCampo_0.Location = New System.Drawing.Point(10, 16)
        Me._optCampo_0.Name = "_optCampo_0"
        Me._optCampo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCampo_0.Size = New System.Drawing.Size(121, 19)
        Me._optCampo_0.TabIndex = 13
        Me._optCampo_0.TabStop = True
        Me._optCampo_0.Text = "Codice"
        Me._optCampo_0.UseVisualStyleBackColor = False
        '
        'lblSelezione
        '
        Me.lblSelezione.AutoSize = True
        Me.lblSelezione.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelezione.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelezione.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelezione.Location = New System.Drawing.Point(12, 56)
        Me.lblSelezione.Name = "lblSelezione"
        Me.lblSelezione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelezione.Size = New System.Drawing.Size(99, 13)
        Me.lblSelezione.TabIndex = 10
        Me.lblSelezione.Text = "&Elenco voci trovate"
        '
        'lblStringa
        '
        Me.lblStringa.AutoSize = True
        Me.lblStringa.BackColor = System.Drawing.SystemColors.Control
        Me.lblStringa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStringa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStringa.Location = New System.Drawing.Point(12, 8)
        Me.lblStringa.Name = "lblStringa"
        Me.lblStringa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStringa.Size = New System.Drawing.Size(86, 13)
        Me.lblStringa.TabIndex = 0
        Me.lblStringa.Text = "&Voce da cercare"
        '
        'frmRicerca
        '
        Me.AcceptButton = Me.cmdRicerca
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(442, 342)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkRicercaImmediata)
        Me.Controls.Add(Me.fraTipoRicerca)
        Me.Controls.Add(Me.cmdSeleziona)
        Me.Controls.Add(Me.txtStringa)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdRicerca)
        Me.Controls.Add(Me.lstSelezione)
        Me.Controls.Add(Me.fraRicerca)
        Me.Controls.Add(Me.lblSelezione)
        Me.Controls.Add(Me.lblStringa)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(106, 134)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(450, 350)
        Me.Name = "frmRicerca"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ricerca di una voce in elenco"
        Me.fraTipoRicerca.ResumeLayout(False)
        Me.fraRicerca.ResumeLayout(False)
        CType(Me.optCampo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optTipoRicerca, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
