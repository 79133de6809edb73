<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FiltraFatture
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
        Me.cmdFindUnitaLocaleEmittente = New System.Windows.Forms.Button()
        Me.txtUnitaLocaleEmittente = New System.Windows.Forms.TextBox()
        Me.txtUnitaLocaleCliente = New System.Windows.Forms.TextBox()
        Me.cmdFindUnitaLocaleCliente = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpStartData = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndData = New System.Windows.Forms.DateTimePicker()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdFindUnitaLocaleEmittente
        '
        Me.cmdFindUnitaLocaleEmittente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFindUnitaLocaleEmittente.Location = New System.Drawing.Point(512, 28)
        Me.cmdFindUnitaLocaleEmittente.Name = "cmdFindUnitaLocaleEmittente"
        Me.cmdFindUnitaLocaleEmittente.Size = New System.Drawing.Size(30, 23)
        Me.cmdFindUnitaLocaleEmittente.TabIndex = 1
        Me.cmdFindUnitaLocaleEmittente.Text = "..."
        '
        'txtUnitaLocaleEmittente
        '
        Me.txtUnitaLocaleEmittente.Location = New System.Drawing.Point(12, 31)
        Me.txtUnitaLocaleEmittente.Name = "txtUnitaLocaleEmittente"
        Me.txtUnitaLocaleEmittente.ReadOnly = True
        Me.txtUnitaLocaleEmittente.Size = New System.Drawing.Size(494, 20)
        Me.txtUnitaLocaleEmittente.TabIndex = 0
        Me.txtUnitaLocaleEmittente.TabStop = False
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
        'Labels
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Unità locale emittente"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Unità locale cliente"
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Data fattura"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Dal"
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Al"
        '
        'dtpStartData
        '
        Me.dtpStartData.Checked = False
        Me.dtpStartData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartData.Location = New System.Drawing.Point(41, 124)
        Me.dtpStartData.Name = "dtpStartData"
        Me.dtpStartData.ShowCheckBox = True
        Me.dtpStartData.Size = New System.Drawing.Size(103, 20)
        Me.dtpStartData.TabIndex = 4
        '
        'dtpEndData
        '
        Me.dtpEndData.Checked = False
        Me.dtpEndData.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndData.Location = New System.Drawing.Point(41, 150)
        Me.dtpEndData.Name = "dtpEndData"
        Me.dtpEndData.ShowCheckBox = True
        Me.dtpEndData.Size = New System.Drawing.Size(103, 20)
        Me.dtpEndData.TabIndex = 5
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(386, 157)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(467, 157)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Rimuovi filtri"
        '
        'FiltraFatture
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(554, 192)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtUnitaLocaleEmittente, Me.cmdFindUnitaLocaleEmittente, _
            Me.Label2, Me.txtUnitaLocaleCliente, Me.cmdFindUnitaLocaleCliente, Me.Label3, Me.Label4, Me.Label5, _
            Me.dtpStartData, Me.dtpEndData, Me.cmdOK, Me.cmdCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FiltraFatture"
        Me.Text = "Filtra Fatture"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdFindUnitaLocaleEmittente As System.Windows.Forms.Button
    Friend WithEvents txtUnitaLocaleEmittente As System.Windows.Forms.TextBox
    Friend WithEvents txtUnitaLocaleCliente As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindUnitaLocaleCliente As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpStartData As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndData As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
