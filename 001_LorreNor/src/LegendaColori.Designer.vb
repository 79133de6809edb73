<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class LegendaColori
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
    Public WithEvents lvLegenda As System.Windows.Forms.ListView
    Public WithEvents colColore As System.Windows.Forms.ColumnHeader
    Public WithEvents colSignificato As System.Windows.Forms.ColumnHeader
    Public WithEvents Chiudi As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvLegenda = New System.Windows.Forms.ListView
        Me.colColore = New System.Windows.Forms.ColumnHeader
        Me.colSignificato = New System.Windows.Forms.ColumnHeader
        Me.Chiudi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvLegenda
        '
        Me.lvLegenda.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colColore, Me.colSignificato})
        Me.lvLegenda.FullRowSelect = False
        Me.lvLegenda.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvLegenda.HideSelection = True
        Me.lvLegenda.Location = New System.Drawing.Point(8, 8)
        Me.lvLegenda.MultiSelect = False
        Me.lvLegenda.Name = "lvLegenda"
        Me.lvLegenda.Size = New System.Drawing.Size(620, 190)
        Me.lvLegenda.TabIndex = 0
        Me.lvLegenda.UseCompatibleStateImageBehavior = False
        Me.lvLegenda.View = System.Windows.Forms.View.Details
        '
        'colColore
        '
        Me.colColore.Text = "Colore"
        Me.colColore.Width = 150
        '
        'colSignificato
        '
        Me.colSignificato.Text = "Significato"
        Me.colSignificato.Width = 445
        '
        'Chiudi
        '
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.Location = New System.Drawing.Point(548, 206)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(80, 24)
        Me.Chiudi.TabIndex = 1
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'LegendaColori
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(636, 238)
        Me.Controls.Add(Me.lvLegenda)
        Me.Controls.Add(Me.Chiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LegendaColori"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Legenda Colori"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
