<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaDDMForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbContattoI = New System.Windows.Forms.ComboBox
        Me.cmbContattoD = New System.Windows.Forms.ComboBox
        Me.cmbContattoT = New System.Windows.Forms.ComboBox
        Me.cmbContattoP = New System.Windows.Forms.ComboBox
        Me.lblIntermediario = New System.Windows.Forms.Label
        Me.lblDestinatario = New System.Windows.Forms.Label
        Me.lblTrasportatore = New System.Windows.Forms.Label
        Me.lblDetentore = New System.Windows.Forms.Label
        Me.grpSelectOrganizzatore = New System.Windows.Forms.GroupBox
        Me.rdoIntermediario = New System.Windows.Forms.RadioButton
        Me.rdoDestinatario = New System.Windows.Forms.RadioButton
        Me.rdoTrasportatore = New System.Windows.Forms.RadioButton
        Me.rdoDetentore = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.grpSelectOrganizzatore.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(506, 292)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(587, 292)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Annulla"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmbContattoI)
        Me.GroupBox1.Controls.Add(Me.cmbContattoD)
        Me.GroupBox1.Controls.Add(Me.cmbContattoT)
        Me.GroupBox1.Controls.Add(Me.cmbContattoP)
        Me.GroupBox1.Controls.Add(Me.lblIntermediario)
        Me.GroupBox1.Controls.Add(Me.lblDestinatario)
        Me.GroupBox1.Controls.Add(Me.lblTrasportatore)
        Me.GroupBox1.Controls.Add(Me.lblDetentore)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(650, 212)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Seleziona persone da contattare"
        '
        'cmbContattoI
        '
        Me.cmbContattoI.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContattoI.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbContattoI.FormattingEnabled = True
        Me.cmbContattoI.Location = New System.Drawing.Point(9, 178)
        Me.cmbContattoI.Name = "cmbContattoI"
        Me.cmbContattoI.Size = New System.Drawing.Size(631, 21)
        Me.cmbContattoI.TabIndex = 7
        '
        'cmbContattoD
        '
        Me.cmbContattoD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContattoD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbContattoD.FormattingEnabled = True
        Me.cmbContattoD.Location = New System.Drawing.Point(9, 129)
        Me.cmbContattoD.Name = "cmbContattoD"
        Me.cmbContattoD.Size = New System.Drawing.Size(631, 21)
        Me.cmbContattoD.TabIndex = 6
        '
        'cmbContattoT
        '
        Me.cmbContattoT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContattoT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbContattoT.FormattingEnabled = True
        Me.cmbContattoT.Location = New System.Drawing.Point(9, 80)
        Me.cmbContattoT.Name = "cmbContattoT"
        Me.cmbContattoT.Size = New System.Drawing.Size(631, 21)
        Me.cmbContattoT.TabIndex = 5
        '
        'cmbContattoP
        '
        Me.cmbContattoP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContattoP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbContattoP.FormattingEnabled = True
        Me.cmbContattoP.Location = New System.Drawing.Point(9, 32)
        Me.cmbContattoP.Name = "cmbContattoP"
        Me.cmbContattoP.Size = New System.Drawing.Size(631, 21)
        Me.cmbContattoP.TabIndex = 4
        '
        'lblIntermediario
        '
        Me.lblIntermediario.AutoSize = True
        Me.lblIntermediario.Location = New System.Drawing.Point(6, 162)
        Me.lblIntermediario.Name = "lblIntermediario"
        Me.lblIntermediario.Size = New System.Drawing.Size(67, 13)
        Me.lblIntermediario.TabIndex = 3
        Me.lblIntermediario.Text = "Intermediario"
        '
        'lblDestinatario
        '
        Me.lblDestinatario.AutoSize = True
        Me.lblDestinatario.Location = New System.Drawing.Point(6, 113)
        Me.lblDestinatario.Name = "lblDestinatario"
        Me.lblDestinatario.Size = New System.Drawing.Size(63, 13)
        Me.lblDestinatario.TabIndex = 2
        Me.lblDestinatario.Text = "Destinatario"
        '
        'lblTrasportatore
        '
        Me.lblTrasportatore.AutoSize = True
        Me.lblTrasportatore.Location = New System.Drawing.Point(6, 64)
        Me.lblTrasportatore.Name = "lblTrasportatore"
        Me.lblTrasportatore.Size = New System.Drawing.Size(70, 13)
        Me.lblTrasportatore.TabIndex = 1
        Me.lblTrasportatore.Text = "Trasportatore"
        '
        'lblDetentore
        '
        Me.lblDetentore.AutoSize = True
        Me.lblDetentore.Location = New System.Drawing.Point(6, 16)
        Me.lblDetentore.Name = "lblDetentore"
        Me.lblDetentore.Size = New System.Drawing.Size(54, 13)
        Me.lblDetentore.TabIndex = 0
        Me.lblDetentore.Text = "Detentore"
        '
        'grpSelectOrganizzatore
        '
        Me.grpSelectOrganizzatore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSelectOrganizzatore.Controls.Add(Me.rdoIntermediario)
        Me.grpSelectOrganizzatore.Controls.Add(Me.rdoDestinatario)
        Me.grpSelectOrganizzatore.Controls.Add(Me.rdoTrasportatore)
        Me.grpSelectOrganizzatore.Controls.Add(Me.rdoDetentore)
        Me.grpSelectOrganizzatore.Location = New System.Drawing.Point(12, 230)
        Me.grpSelectOrganizzatore.Name = "grpSelectOrganizzatore"
        Me.grpSelectOrganizzatore.Size = New System.Drawing.Size(650, 46)
        Me.grpSelectOrganizzatore.TabIndex = 7
        Me.grpSelectOrganizzatore.TabStop = False
        Me.grpSelectOrganizzatore.Text = "Seleziona soggetto che organizza la spedizione"
        '
        'rdoIntermediario
        '
        Me.rdoIntermediario.AutoSize = True
        Me.rdoIntermediario.Location = New System.Drawing.Point(487, 20)
        Me.rdoIntermediario.Name = "rdoIntermediario"
        Me.rdoIntermediario.Size = New System.Drawing.Size(85, 17)
        Me.rdoIntermediario.TabIndex = 3
        Me.rdoIntermediario.Text = "Intermediario"
        Me.rdoIntermediario.UseVisualStyleBackColor = True
        '
        'rdoDestinatario
        '
        Me.rdoDestinatario.AutoSize = True
        Me.rdoDestinatario.Location = New System.Drawing.Point(351, 20)
        Me.rdoDestinatario.Name = "rdoDestinatario"
        Me.rdoDestinatario.Size = New System.Drawing.Size(81, 17)
        Me.rdoDestinatario.TabIndex = 2
        Me.rdoDestinatario.Text = "Destinatario"
        Me.rdoDestinatario.UseVisualStyleBackColor = True
        '
        'rdoTrasportatore
        '
        Me.rdoTrasportatore.AutoSize = True
        Me.rdoTrasportatore.Location = New System.Drawing.Point(215, 20)
        Me.rdoTrasportatore.Name = "rdoTrasportatore"
        Me.rdoTrasportatore.Size = New System.Drawing.Size(88, 17)
        Me.rdoTrasportatore.TabIndex = 1
        Me.rdoTrasportatore.Text = "Trasportatore"
        Me.rdoTrasportatore.UseVisualStyleBackColor = True
        '
        'rdoDetentore
        '
        Me.rdoDetentore.AutoSize = True
        Me.rdoDetentore.Checked = True
        Me.rdoDetentore.Location = New System.Drawing.Point(79, 20)
        Me.rdoDetentore.Name = "rdoDetentore"
        Me.rdoDetentore.Size = New System.Drawing.Size(72, 17)
        Me.rdoDetentore.TabIndex = 0
        Me.rdoDetentore.TabStop = True
        Me.rdoDetentore.Text = "Detentore"
        Me.rdoDetentore.UseVisualStyleBackColor = True
        '
        'StampaDDMForm
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(674, 327)
        Me.Controls.Add(Me.grpSelectOrganizzatore)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "StampaDDMForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DDM - Opzioni di stampa"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpSelectOrganizzatore.ResumeLayout(False)
        Me.grpSelectOrganizzatore.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbContattoI As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContattoD As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContattoT As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContattoP As System.Windows.Forms.ComboBox
    Friend WithEvents lblIntermediario As System.Windows.Forms.Label
    Friend WithEvents lblDestinatario As System.Windows.Forms.Label
    Friend WithEvents lblTrasportatore As System.Windows.Forms.Label
    Friend WithEvents lblDetentore As System.Windows.Forms.Label
    Friend WithEvents grpSelectOrganizzatore As System.Windows.Forms.GroupBox
    Friend WithEvents rdoIntermediario As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDestinatario As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrasportatore As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDetentore As System.Windows.Forms.RadioButton
End Class
