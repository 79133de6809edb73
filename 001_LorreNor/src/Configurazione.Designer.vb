<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class Configurazione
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
    Public WithEvents dgvImpostazioni As System.Windows.Forms.DataGridView
    Public WithEvents colSezione As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colChiave As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colValore As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents colDescrizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dgvImpostazioni = New System.Windows.Forms.DataGridView
        Me.colSezione = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colChiave = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colValore = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDescrizione = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        CType(Me.dgvImpostazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvImpostazioni
        '
        Me.dgvImpostazioni.AllowUserToAddRows = False
        Me.dgvImpostazioni.AllowUserToDeleteRows = False
        Me.dgvImpostazioni.AllowUserToResizeRows = False
        Me.dgvImpostazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImpostazioni.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSezione, Me.colChiave, Me.colValore, Me.colDescrizione})
        Me.dgvImpostazioni.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvImpostazioni.Location = New System.Drawing.Point(8, 8)
        Me.dgvImpostazioni.MultiSelect = False
        Me.dgvImpostazioni.Name = "dgvImpostazioni"
        Me.dgvImpostazioni.RowHeadersVisible = False
        Me.dgvImpostazioni.Size = New System.Drawing.Size(860, 420)
        Me.dgvImpostazioni.TabIndex = 0
        '
        'colSezione
        '
        Me.colSezione.HeaderText = "Sezione"
        Me.colSezione.Name = "colSezione"
        Me.colSezione.ReadOnly = True
        Me.colSezione.Width = 130
        '
        'colChiave
        '
        Me.colChiave.HeaderText = "Impostazione"
        Me.colChiave.Name = "colChiave"
        Me.colChiave.ReadOnly = True
        Me.colChiave.Width = 190
        '
        'colValore
        '
        Me.colValore.HeaderText = "Valore"
        Me.colValore.Name = "colValore"
        Me.colValore.Width = 260
        '
        'colDescrizione
        '
        Me.colDescrizione.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescrizione.HeaderText = "Descrizione"
        Me.colDescrizione.Name = "colDescrizione"
        Me.colDescrizione.ReadOnly = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 436)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(640, 30)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Le modifiche ai percorsi degli archivi e dei report hanno effetto al prossimo avvio del programma."
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(690, 436)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(86, 24)
        Me.Conferma.TabIndex = 1
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.Location = New System.Drawing.Point(782, 436)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(86, 24)
        Me.Annulla.TabIndex = 2
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Configurazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(876, 470)
        Me.Controls.Add(Me.dgvImpostazioni)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Configurazione"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configurazione Programma"
        CType(Me.dgvImpostazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
