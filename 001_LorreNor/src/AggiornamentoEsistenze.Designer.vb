<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class AggiornamentoEsistenze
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
    Public WithEvents lblUnitàLocale As System.Windows.Forms.Label
    Public WithEvents lblRifiuto As System.Windows.Forms.Label
    Public WithEvents Quantita As System.Windows.Forms.TextBox
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblUnitàLocale = New System.Windows.Forms.Label
        Me.lblRifiuto = New System.Windows.Forms.Label
        Me.Quantita = New System.Windows.Forms.TextBox
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Unità Locale"
        '
        'lblUnitàLocale
        '
        Me.lblUnitàLocale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUnitàLocale.Location = New System.Drawing.Point(100, 8)
        Me.lblUnitàLocale.Name = "lblUnitàLocale"
        Me.lblUnitàLocale.Size = New System.Drawing.Size(300, 20)
        Me.lblUnitàLocale.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Rifiuto"
        '
        'lblRifiuto
        '
        Me.lblRifiuto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRifiuto.Location = New System.Drawing.Point(100, 36)
        Me.lblRifiuto.Name = "lblRifiuto"
        Me.lblRifiuto.Size = New System.Drawing.Size(300, 20)
        Me.lblRifiuto.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(5, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Esistenza iniziale"
        '
        'Quantita
        '
        Me.Quantita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Quantita.Location = New System.Drawing.Point(200, 65)
        Me.Quantita.MaxLength = 15
        Me.Quantita.Name = "Quantita"
        Me.Quantita.Size = New System.Drawing.Size(100, 20)
        Me.Quantita.TabIndex = 0
        Me.Quantita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(254, 100)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 1
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Location = New System.Drawing.Point(329, 100)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 2
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'AggiornamentoEsistenze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(406, 130)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblUnitàLocale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblRifiuto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Quantita)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AggiornamentoEsistenze"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Aggiornamento Esistenza Iniziale"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
