<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerificaAutorizzazioniForm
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdChiudi = New System.Windows.Forms.Button
        Me.dgvAutorizzazioni = New System.Windows.Forms.DataGridView
        CType(Me.dgvAutorizzazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdChiudi
        '
        Me.cmdChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdChiudi.Location = New System.Drawing.Point(707, 243)
        Me.cmdChiudi.Name = "cmdChiudi"
        Me.cmdChiudi.Size = New System.Drawing.Size(75, 23)
        Me.cmdChiudi.TabIndex = 1
        Me.cmdChiudi.Text = "Chiudi"
        Me.cmdChiudi.UseVisualStyleBackColor = True
        '
        'dgvAutorizzazioni
        '
        Me.dgvAutorizzazioni.AllowUserToAddRows = False
        Me.dgvAutorizzazioni.AllowUserToDeleteRows = False
        Me.dgvAutorizzazioni.AllowUserToResizeRows = False
        Me.dgvAutorizzazioni.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvAutorizzazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAutorizzazioni.Location = New System.Drawing.Point(12, 12)
        Me.dgvAutorizzazioni.Name = "dgvAutorizzazioni"
        Me.dgvAutorizzazioni.ReadOnly = True
        Me.dgvAutorizzazioni.RowHeadersVisible = False
        Me.dgvAutorizzazioni.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAutorizzazioni.Size = New System.Drawing.Size(770, 225)
        Me.dgvAutorizzazioni.StandardTab = True
        Me.dgvAutorizzazioni.TabIndex = 2
        '
        'VerificaAutorizzazioniForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdChiudi
        Me.ClientSize = New System.Drawing.Size(794, 278)
        Me.Controls.Add(Me.dgvAutorizzazioni)
        Me.Controls.Add(Me.cmdChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "VerificaAutorizzazioniForm"
        Me.Text = "ControlloAutorizzazioni"
        CType(Me.dgvAutorizzazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdChiudi As System.Windows.Forms.Button
    Friend WithEvents dgvAutorizzazioni As System.Windows.Forms.DataGridView
End Class
