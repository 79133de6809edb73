<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class ScadenziarioStampaRegistroForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
    Friend WithEvents lblMessaggio As System.Windows.Forms.Label
    Friend WithEvents dgvRegistri As System.Windows.Forms.DataGridView
    Friend WithEvents cmdChiudi As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblMessaggio = New System.Windows.Forms.Label
        Me.dgvRegistri = New System.Windows.Forms.DataGridView
        Me.cmdChiudi = New System.Windows.Forms.Button
        CType(Me.dgvRegistri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessaggio
        '
        Me.lblMessaggio.Location = New System.Drawing.Point(12, 9)
        Me.lblMessaggio.Name = "lblMessaggio"
        Me.lblMessaggio.Size = New System.Drawing.Size(520, 30)
        Me.lblMessaggio.TabIndex = 0
        Me.lblMessaggio.Text = "Unità locali con movimenti non ancora stampati sul registro (destinatario da più di 2 giorni, altri ruoli da più di 10 giorni). Doppio clic per stampare il registro."
        '
        'dgvRegistri
        '
        Me.dgvRegistri.AllowUserToAddRows = False
        Me.dgvRegistri.AllowUserToDeleteRows = False
        Me.dgvRegistri.AllowUserToResizeRows = False
        Me.dgvRegistri.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvRegistri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRegistri.Location = New System.Drawing.Point(12, 42)
        Me.dgvRegistri.MultiSelect = False
        Me.dgvRegistri.Name = "dgvRegistri"
        Me.dgvRegistri.ReadOnly = True
        Me.dgvRegistri.RowHeadersVisible = False
        Me.dgvRegistri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvRegistri.Size = New System.Drawing.Size(520, 200)
        Me.dgvRegistri.StandardTab = True
        Me.dgvRegistri.TabIndex = 1
        '
        'cmdChiudi
        '
        Me.cmdChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdChiudi.Location = New System.Drawing.Point(457, 248)
        Me.cmdChiudi.Name = "cmdChiudi"
        Me.cmdChiudi.Size = New System.Drawing.Size(75, 23)
        Me.cmdChiudi.TabIndex = 2
        Me.cmdChiudi.Text = "Chiudi"
        Me.cmdChiudi.UseVisualStyleBackColor = True
        '
        'ScadenziarioStampaRegistroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdChiudi
        Me.ClientSize = New System.Drawing.Size(544, 280)
        Me.Controls.Add(Me.lblMessaggio)
        Me.Controls.Add(Me.dgvRegistri)
        Me.Controls.Add(Me.cmdChiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ScadenziarioStampaRegistroForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verifica scadenza Stampa Registro"
        CType(Me.dgvRegistri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
