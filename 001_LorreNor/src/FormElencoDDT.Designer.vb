<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class FormElencoDDT
    Inherits System.Windows.Forms.Form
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
    Public WithEvents dgvElenco As System.Windows.Forms.DataGridView
    Public WithEvents cmdNuovo As System.Windows.Forms.Button
    Public WithEvents cmdModifica As System.Windows.Forms.Button
    Public WithEvents cmdElimina As System.Windows.Forms.Button
    Public WithEvents cmdChiudi As System.Windows.Forms.Button
    Public WithEvents lblTotale As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dgvElenco = New System.Windows.Forms.DataGridView
        Me.cmdNuovo = New System.Windows.Forms.Button
        Me.cmdModifica = New System.Windows.Forms.Button
        Me.cmdElimina = New System.Windows.Forms.Button
        Me.cmdChiudi = New System.Windows.Forms.Button
        Me.lblTotale = New System.Windows.Forms.Label
        CType(Me.dgvElenco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvElenco
        '
        Me.dgvElenco.AllowUserToAddRows = False
        Me.dgvElenco.AllowUserToDeleteRows = False
        Me.dgvElenco.AllowUserToResizeRows = False
        Me.dgvElenco.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvElenco.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvElenco.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvElenco.Location = New System.Drawing.Point(8, 40)
        Me.dgvElenco.MultiSelect = False
        Me.dgvElenco.Name = "dgvElenco"
        Me.dgvElenco.ReadOnly = True
        Me.dgvElenco.RowHeadersVisible = False
        Me.dgvElenco.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvElenco.Size = New System.Drawing.Size(820, 380)
        Me.dgvElenco.TabIndex = 0
        '
        'cmdNuovo
        '
        Me.cmdNuovo.Location = New System.Drawing.Point(8, 8)
        Me.cmdNuovo.Name = "cmdNuovo"
        Me.cmdNuovo.Size = New System.Drawing.Size(80, 24)
        Me.cmdNuovo.TabIndex = 1
        Me.cmdNuovo.Text = "Nuovo"
        Me.cmdNuovo.UseVisualStyleBackColor = False
        '
        'cmdModifica
        '
        Me.cmdModifica.Location = New System.Drawing.Point(94, 8)
        Me.cmdModifica.Name = "cmdModifica"
        Me.cmdModifica.Size = New System.Drawing.Size(80, 24)
        Me.cmdModifica.TabIndex = 2
        Me.cmdModifica.Text = "Modifica"
        Me.cmdModifica.UseVisualStyleBackColor = False
        '
        'cmdElimina
        '
        Me.cmdElimina.Location = New System.Drawing.Point(180, 8)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(80, 24)
        Me.cmdElimina.TabIndex = 3
        Me.cmdElimina.Text = "Elimina"
        Me.cmdElimina.UseVisualStyleBackColor = False
        '
        'lblTotale
        '
        Me.lblTotale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotale.Location = New System.Drawing.Point(8, 430)
        Me.lblTotale.Name = "lblTotale"
        Me.lblTotale.Size = New System.Drawing.Size(400, 16)
        Me.lblTotale.TabIndex = 5
        '
        'cmdChiudi
        '
        Me.cmdChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdChiudi.Location = New System.Drawing.Point(748, 426)
        Me.cmdChiudi.Name = "cmdChiudi"
        Me.cmdChiudi.Size = New System.Drawing.Size(80, 24)
        Me.cmdChiudi.TabIndex = 4
        Me.cmdChiudi.Text = "Chiudi"
        Me.cmdChiudi.UseVisualStyleBackColor = False
        '
        'FormElencoDDT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdChiudi
        Me.ClientSize = New System.Drawing.Size(836, 458)
        Me.Controls.Add(Me.cmdNuovo)
        Me.Controls.Add(Me.cmdModifica)
        Me.Controls.Add(Me.cmdElimina)
        Me.Controls.Add(Me.dgvElenco)
        Me.Controls.Add(Me.lblTotale)
        Me.Controls.Add(Me.cmdChiudi)
        Me.MinimizeBox = False
        Me.Name = "FormElencoDDT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestione DDT"
        CType(Me.dgvElenco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
