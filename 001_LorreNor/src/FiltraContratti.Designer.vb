<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltraContratti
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
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtpStartDataContratto = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDataContratto = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartDataScadenza = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDataScadenza = New System.Windows.Forms.DateTimePicker()
        Me.dtpStartScadenzaRitiro = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndScadenzaRitiro = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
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
        '
        'Label1 .. Label4, Label9
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Unità locale titolare"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Unità locale cliente"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Data contratto"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Data scadenza contratto"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(376, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Scadenza ritiro"
        '
        'Date pickers (unticked = no limit)
        '
        Me.dtpStartDataContratto.Location = New System.Drawing.Point(41, 124)
        Me.dtpStartDataContratto.Name = "dtpStartDataContratto"
        Me.dtpStartDataContratto.TabIndex = 4
        Me.dtpEndDataContratto.Location = New System.Drawing.Point(41, 150)
        Me.dtpEndDataContratto.Name = "dtpEndDataContratto"
        Me.dtpEndDataContratto.TabIndex = 5
        Me.dtpStartDataScadenza.Location = New System.Drawing.Point(223, 124)
        Me.dtpStartDataScadenza.Name = "dtpStartDataScadenza"
        Me.dtpStartDataScadenza.TabIndex = 6
        Me.dtpEndDataScadenza.Location = New System.Drawing.Point(223, 150)
        Me.dtpEndDataScadenza.Name = "dtpEndDataScadenza"
        Me.dtpEndDataScadenza.TabIndex = 7
        Me.dtpStartScadenzaRitiro.Location = New System.Drawing.Point(405, 124)
        Me.dtpStartScadenzaRitiro.Name = "dtpStartScadenzaRitiro"
        Me.dtpStartScadenzaRitiro.TabIndex = 8
        Me.dtpEndScadenzaRitiro.Location = New System.Drawing.Point(405, 150)
        Me.dtpEndScadenzaRitiro.Name = "dtpEndScadenzaRitiro"
        Me.dtpEndScadenzaRitiro.TabIndex = 9
        For Each dtp As System.Windows.Forms.DateTimePicker In New System.Windows.Forms.DateTimePicker() {Me.dtpStartDataContratto, Me.dtpEndDataContratto, _
                Me.dtpStartDataScadenza, Me.dtpEndDataScadenza, Me.dtpStartScadenzaRitiro, Me.dtpEndScadenzaRitiro}
            dtp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
            dtp.ShowCheckBox = True
            dtp.Checked = False
            dtp.Size = New System.Drawing.Size(103, 20)
        Next
        '
        'Dal / Al labels
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Dal"
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Al"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Dal"
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(201, 154)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Al"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(376, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Dal"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(383, 154)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Al"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(386, 187)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 10
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(467, 187)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "Rimuovi filtri"
        '
        'FiltraContratti
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(554, 222)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtUnitaLocaleTitolare, Me.cmdFindUnitaLocaleTitolare, _
            Me.Label2, Me.txtUnitaLocaleCliente, Me.cmdFindUnitaLocaleCliente, Me.Label3, Me.Label4, Me.Label9, _
            Me.Label8, Me.Label7, Me.Label5, Me.Label6, Me.Label10, Me.Label11, _
            Me.dtpStartDataContratto, Me.dtpEndDataContratto, Me.dtpStartDataScadenza, Me.dtpEndDataScadenza, _
            Me.dtpStartScadenzaRitiro, Me.dtpEndScadenzaRitiro, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FiltraContratti"
        Me.Text = "Filtra Contratti"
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpStartDataContratto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDataContratto As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDataScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDataScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartScadenzaRitiro As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndScadenzaRitiro As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
