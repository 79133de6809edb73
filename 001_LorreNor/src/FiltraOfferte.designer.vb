<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltraOfferte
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
        Me.cmdFindUnitaLocaleTitolare = New System.Windows.Forms.Button()
        Me.txtUnitaLocaleTitolare = New System.Windows.Forms.TextBox()
        Me.txtUnitaLocaleCliente = New System.Windows.Forms.TextBox()
        Me.cmdFindUnitaLocaleCliente = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpStartDataContratto = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDataScadenza = New System.Windows.Forms.DateTimePicker()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.dtpEndDataContratto = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDataScadenza = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdFindUnitaLocaleTitolare
        '
        Me.cmdFindUnitaLocaleTitolare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindUnitaLocaleTitolare.Location = New System.Drawing.Point(512, 28)
        Me.cmdFindUnitaLocaleTitolare.Name = "cmdFindUnitaLocaleTitolare"
        Me.cmdFindUnitaLocaleTitolare.Size = New System.Drawing.Size(30, 23)
        Me.cmdFindUnitaLocaleTitolare.TabIndex = 1
        Me.cmdFindUnitaLocaleTitolare.Text = "..."
        Me.cmdFindUnitaLocaleTitolare.UseVisualStyleBackColor = True
        '
        'txtUnitaLocaleTitolare
        '
        Me.txtUnitaLocaleTitolare.Location = New System.Drawing.Point(12, 31)
        Me.txtUnitaLocaleTitolare.Name = "txtUnitaLocaleTitolare"
        Me.txtUnitaLocaleTitolare.ReadOnly = True
        Me.txtUnitaLocaleTitolare.Size = New System.Drawing.Size(494, 20)
        Me.txtUnitaLocaleTitolare.TabIndex = 0
        Me.txtUnitaLocaleTitolare.TabStop = False
        '
        'txtUnitaLocaleCliente
        '
        Me.txtUnitaLocaleCliente.Location = New System.Drawing.Point(12, 76)
        Me.txtUnitaLocaleCliente.Name = "txtUnitaLocaleCliente"
        Me.txtUnitaLocaleCliente.ReadOnly = True
        Me.txtUnitaLocaleCliente.Size = New System.Drawing.Size(494, 20)
        Me.txtUnitaLocaleCliente.TabIndex = 2
        Me.txtUnitaLocaleCliente.TabStop = False
        '
        'cmdFindUnitaLocaleCliente
        '
        Me.cmdFindUnitaLocaleCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindUnitaLocaleCliente.Location = New System.Drawing.Point(512, 73)
        Me.cmdFindUnitaLocaleCliente.Name = "cmdFindUnitaLocaleCliente"
        Me.cmdFindUnitaLocaleCliente.Size = New System.Drawing.Size(30, 23)
        Me.cmdFindUnitaLocaleCliente.TabIndex = 3
        Me.cmdFindUnitaLocaleCliente.Text = "..."
        Me.cmdFindUnitaLocaleCliente.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Unità locale titolare"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Unita locale cliente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Data offerta"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Data scadenza offerta"
        Me.Label4.Visible = False
        '
        'dtpStartDataContratto
        '
        Me.dtpStartDataContratto.Checked = False
        Me.dtpStartDataContratto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDataContratto.Location = New System.Drawing.Point(41, 124)
        Me.dtpStartDataContratto.Name = "dtpStartDataContratto"
        Me.dtpStartDataContratto.ShowCheckBox = True
        Me.dtpStartDataContratto.Size = New System.Drawing.Size(103, 20)
        Me.dtpStartDataContratto.TabIndex = 4
        '
        'dtpStartDataScadenza
        '
        Me.dtpStartDataScadenza.Checked = False
        Me.dtpStartDataScadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDataScadenza.Location = New System.Drawing.Point(223, 124)
        Me.dtpStartDataScadenza.Name = "dtpStartDataScadenza"
        Me.dtpStartDataScadenza.ShowCheckBox = True
        Me.dtpStartDataScadenza.Size = New System.Drawing.Size(103, 20)
        Me.dtpStartDataScadenza.TabIndex = 6
        Me.dtpStartDataScadenza.Visible = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(386, 157)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(467, 157)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "Rimuovi filtri"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'dtpEndDataContratto
        '
        Me.dtpEndDataContratto.Checked = False
        Me.dtpEndDataContratto.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDataContratto.Location = New System.Drawing.Point(41, 150)
        Me.dtpEndDataContratto.Name = "dtpEndDataContratto"
        Me.dtpEndDataContratto.ShowCheckBox = True
        Me.dtpEndDataContratto.Size = New System.Drawing.Size(103, 20)
        Me.dtpEndDataContratto.TabIndex = 5
        '
        'dtpEndDataScadenza
        '
        Me.dtpEndDataScadenza.Checked = False
        Me.dtpEndDataScadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDataScadenza.Location = New System.Drawing.Point(223, 150)
        Me.dtpEndDataScadenza.Name = "dtpEndDataScadenza"
        Me.dtpEndDataScadenza.ShowCheckBox = True
        Me.dtpEndDataScadenza.Size = New System.Drawing.Size(103, 20)
        Me.dtpEndDataScadenza.TabIndex = 7
        Me.dtpEndDataScadenza.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Dal"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(201, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(16, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Al"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Al"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Dal"
        '
        'FiltraOfferte
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(554, 192)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtpEndDataScadenza)
        Me.Controls.Add(Me.dtpEndDataContratto)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.dtpStartDataScadenza)
        Me.Controls.Add(Me.dtpStartDataContratto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUnitaLocaleCliente)
        Me.Controls.Add(Me.cmdFindUnitaLocaleCliente)
        Me.Controls.Add(Me.txtUnitaLocaleTitolare)
        Me.Controls.Add(Me.cmdFindUnitaLocaleTitolare)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FiltraOfferte"
        Me.Text = "Filtra Offerte"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFindUnitaLocaleTitolare As System.Windows.Forms.Button
    Friend WithEvents txtUnitaLocaleTitolare As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitaLocaleCliente As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindUnitaLocaleCliente As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpStartDataContratto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDataScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dtpEndDataContratto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDataScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
