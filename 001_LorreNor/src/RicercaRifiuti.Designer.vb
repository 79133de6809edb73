<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RicercaRifiuti
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RicercaRifiuti))
Me.GroupBox1 = New System.Windows.Forms.GroupBox()
Me.rbSearchTypeOR = New System.Windows.Forms.RadioButton()
Me.rbSearchTypeAND = New System.Windows.Forms.RadioButton()
Me.cmdClearClassiPericolo = New System.Windows.Forms.Button()
Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox()
Me.Label1 = New System.Windows.Forms.Label()
Me.Label2 = New System.Windows.Forms.Label()
Me.Label3 = New System.Windows.Forms.Label()
Me.txtDescription = New System.Windows.Forms.TextBox()
Me.txtCER = New System.Windows.Forms.TextBox()
Me.cmdClearDescription = New System.Windows.Forms.Button()
Me.cmdClearCER = New System.Windows.Forms.Button()
Me.cmdClearStatoFisico = New System.Windows.Forms.Button()
Me.cmdOK = New System.Windows.Forms.Button()
Me.cmdClear = New System.Windows.Forms.Button()
Me.cmdCancel = New System.Windows.Forms.Button()
Me.cmbStatoFisico = New System.Windows.Forms.ComboBox()
Me.GroupBox1.SuspendLayout()
Me.SuspendLayout()
'
'GroupBox1
'
Me.GroupBox1.Controls.Add(Me.rbSearchTypeOR)
Me.GroupBox1.Controls.Add(Me.rbSearchTypeAND)
Me.GroupBox1.Controls.Add(Me.cmdClearClassiPericolo)
Me.GroupBox1.Controls.Add(Me.chkClassePericolo)
Me.GroupBox1.Location = New System.Drawing.Point(21, 135)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(365, 111)
Me.GroupBox1.TabIndex = 70
Me.GroupBox1.TabStop = False
Me.GroupBox1.Text = "Classe di pericolo"
'
'rbSearchTypeOR
'
Me.rbSearchTypeOR.AutoSize = True
Me.rbSearchTypeOR.Checked = True
Me.rbSearchTypeOR.Location = New System.Drawing.Point(277, 58)
Me.rbSearchTypeOR.Name = "rbSearchTypeOR"
Me.rbSearchTypeOR.Size = New System.Drawing.Size(81, 17)
Me.rbSearchTypeOR.TabIndex = 1
Me.rbSearchTypeOR.TabStop = True
Me.rbSearchTypeOR.Text = "Almeno una"
Me.rbSearchTypeOR.UseVisualStyleBackColor = True
'
'rbSearchTypeAND
'
Me.rbSearchTypeAND.AutoSize = True
Me.rbSearchTypeAND.Location = New System.Drawing.Point(277, 81)
Me.rbSearchTypeAND.Name = "rbSearchTypeAND"
Me.rbSearchTypeAND.Size = New System.Drawing.Size(50, 17)
Me.rbSearchTypeAND.TabIndex = 2
Me.rbSearchTypeAND.Text = "Tutte"
Me.rbSearchTypeAND.UseVisualStyleBackColor = True
'
'cmdClearClassiPericolo
'
Me.cmdClearClassiPericolo.BackColor = System.Drawing.SystemColors.Control
Me.cmdClearClassiPericolo.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClearClassiPericolo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClearClassiPericolo.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClearClassiPericolo.Image = CType(resources.GetObject("cmdClearClassiPericolo.Image"), System.Drawing.Image)
Me.cmdClearClassiPericolo.Location = New System.Drawing.Point(277, 19)
Me.cmdClearClassiPericolo.Name = "cmdClearClassiPericolo"
Me.cmdClearClassiPericolo.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClearClassiPericolo.Size = New System.Drawing.Size(21, 21)
Me.cmdClearClassiPericolo.TabIndex = 3
Me.cmdClearClassiPericolo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.cmdClearClassiPericolo.UseVisualStyleBackColor = False
'
'chkClassePericolo
'
Me.chkClassePericolo.CheckOnClick = True
Me.chkClassePericolo.ColumnWidth = 80
Me.chkClassePericolo.FormattingEnabled = True
Me.chkClassePericolo.Items.AddRange(New Object() {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"})
Me.chkClassePericolo.Location = New System.Drawing.Point(22, 19)
Me.chkClassePericolo.MultiColumn = True
Me.chkClassePericolo.Name = "chkClassePericolo"
Me.chkClassePericolo.Size = New System.Drawing.Size(249, 79)
Me.chkClassePericolo.TabIndex = 0
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.Location = New System.Drawing.Point(18, 26)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(62, 13)
Me.Label1.TabIndex = 71
Me.Label1.Text = "Descrizione"
'
'Label2
'
Me.Label2.AutoSize = True
Me.Label2.Location = New System.Drawing.Point(18, 62)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(29, 13)
Me.Label2.TabIndex = 72
Me.Label2.Text = "CER"
'
'Label3
'
Me.Label3.AutoSize = True
Me.Label3.Location = New System.Drawing.Point(18, 99)
Me.Label3.Name = "Label3"
Me.Label3.Size = New System.Drawing.Size(62, 13)
Me.Label3.TabIndex = 73
Me.Label3.Text = "Stato Fisico"
'
'txtDescription
'
Me.txtDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.txtDescription.Location = New System.Drawing.Point(86, 23)
Me.txtDescription.Name = "txtDescription"
Me.txtDescription.Size = New System.Drawing.Size(391, 20)
Me.txtDescription.TabIndex = 0
'
'txtCER
'
Me.txtCER.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.txtCER.Location = New System.Drawing.Point(86, 60)
Me.txtCER.Name = "txtCER"
Me.txtCER.Size = New System.Drawing.Size(391, 20)
Me.txtCER.TabIndex = 2
'
'cmdClearDescription
'
Me.cmdClearDescription.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdClearDescription.BackColor = System.Drawing.SystemColors.Control
Me.cmdClearDescription.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClearDescription.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClearDescription.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClearDescription.Image = CType(resources.GetObject("cmdClearDescription.Image"), System.Drawing.Image)
Me.cmdClearDescription.Location = New System.Drawing.Point(483, 22)
Me.cmdClearDescription.Name = "cmdClearDescription"
Me.cmdClearDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClearDescription.Size = New System.Drawing.Size(21, 21)
Me.cmdClearDescription.TabIndex = 1
Me.cmdClearDescription.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.cmdClearDescription.UseVisualStyleBackColor = False
'
'cmdClearCER
'
Me.cmdClearCER.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdClearCER.BackColor = System.Drawing.SystemColors.Control
Me.cmdClearCER.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClearCER.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClearCER.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClearCER.Image = CType(resources.GetObject("cmdClearCER.Image"), System.Drawing.Image)
Me.cmdClearCER.Location = New System.Drawing.Point(483, 59)
Me.cmdClearCER.Name = "cmdClearCER"
Me.cmdClearCER.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClearCER.Size = New System.Drawing.Size(21, 21)
Me.cmdClearCER.TabIndex = 3
Me.cmdClearCER.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.cmdClearCER.UseVisualStyleBackColor = False
'
'cmdClearStatoFisico
'
Me.cmdClearStatoFisico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdClearStatoFisico.BackColor = System.Drawing.SystemColors.Control
Me.cmdClearStatoFisico.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdClearStatoFisico.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.cmdClearStatoFisico.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdClearStatoFisico.Image = CType(resources.GetObject("cmdClearStatoFisico.Image"), System.Drawing.Image)
Me.cmdClearStatoFisico.Location = New System.Drawing.Point(483, 96)
Me.cmdClearStatoFisico.Name = "cmdClearStatoFisico"
Me.cmdClearStatoFisico.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdClearStatoFisico.Size = New System.Drawing.Size(21, 21)
Me.cmdClearStatoFisico.TabIndex = 5
Me.cmdClearStatoFisico.TextAlign = System.Drawing.ContentAlignment.BottomCenter
Me.cmdClearStatoFisico.UseVisualStyleBackColor = False
'
'cmdOK
'
Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdOK.Location = New System.Drawing.Point(267, 287)
Me.cmdOK.Name = "cmdOK"
Me.cmdOK.Size = New System.Drawing.Size(75, 23)
Me.cmdOK.TabIndex = 6
Me.cmdOK.Text = "Cerca"
Me.cmdOK.UseVisualStyleBackColor = True
'
'cmdClear
'
Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdClear.Location = New System.Drawing.Point(348, 287)
Me.cmdClear.Name = "cmdClear"
Me.cmdClear.Size = New System.Drawing.Size(75, 23)
Me.cmdClear.TabIndex = 7
Me.cmdClear.Text = "Azzera"
Me.cmdClear.UseVisualStyleBackColor = True
'
'cmdCancel
'
Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdCancel.Location = New System.Drawing.Point(429, 287)
Me.cmdCancel.Name = "cmdCancel"
Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
Me.cmdCancel.TabIndex = 8
Me.cmdCancel.Text = "Annulla"
Me.cmdCancel.UseVisualStyleBackColor = True
'
'cmbStatoFisico
'
Me.cmbStatoFisico.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmbStatoFisico.BackColor = System.Drawing.SystemColors.Window
Me.cmbStatoFisico.Cursor = System.Windows.Forms.Cursors.Default
Me.cmbStatoFisico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cmbStatoFisico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
Me.cmbStatoFisico.ForeColor = System.Drawing.SystemColors.WindowText
Me.cmbStatoFisico.Location = New System.Drawing.Point(86, 96)
Me.cmbStatoFisico.Name = "cmbStatoFisico"
Me.cmbStatoFisico.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmbStatoFisico.Size = New System.Drawing.Size(391, 21)
Me.cmbStatoFisico.TabIndex = 4
'
'RicercaRifiuti
'
Me.AcceptButton = Me.cmdOK
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.CancelButton = Me.cmdCancel
Me.ClientSize = New System.Drawing.Size(526, 322)
Me.ControlBox = False
Me.Controls.Add(Me.cmbStatoFisico)
Me.Controls.Add(Me.cmdCancel)
Me.Controls.Add(Me.cmdClear)
Me.Controls.Add(Me.cmdOK)
Me.Controls.Add(Me.cmdClearStatoFisico)
Me.Controls.Add(Me.cmdClearCER)
Me.Controls.Add(Me.cmdClearDescription)
Me.Controls.Add(Me.txtCER)
Me.Controls.Add(Me.txtDescription)
Me.Controls.Add(Me.Label3)
Me.Controls.Add(Me.Label2)
Me.Controls.Add(Me.Label1)
Me.Controls.Add(Me.GroupBox1)
Me.MinimumSize = New System.Drawing.Size(410, 330)
Me.Name = "RicercaRifiuti"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Ricerca Rifiuti"
Me.GroupBox1.ResumeLayout(False)
Me.GroupBox1.PerformLayout()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSearchTypeOR As System.Windows.Forms.RadioButton
    Friend WithEvents rbSearchTypeAND As System.Windows.Forms.RadioButton
    Public WithEvents cmdClearClassiPericolo As System.Windows.Forms.Button
    Friend WithEvents chkClassePericolo As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtCER As System.Windows.Forms.TextBox
    Public WithEvents cmdClearDescription As System.Windows.Forms.Button
    Public WithEvents cmdClearCER As System.Windows.Forms.Button
    Public WithEvents cmdClearStatoFisico As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmbStatoFisico As System.Windows.Forms.ComboBox
End Class
