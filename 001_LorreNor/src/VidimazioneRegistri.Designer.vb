<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class VidimazioneRegistri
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
    Public WithEvents DesUnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents TipoRegistro As System.Windows.Forms.ComboBox
    Public WithEvents chkFrontespizio As System.Windows.Forms.CheckBox
    Public WithEvents chkFogli As System.Windows.Forms.CheckBox
    Public WithEvents PrimoFoglio As System.Windows.Forms.NumericUpDown
    Public WithEvents NumeroFogli As System.Windows.Forms.NumericUpDown
    Public WithEvents Anteprima As System.Windows.Forms.Button
    Public WithEvents Stampa As System.Windows.Forms.Button
    Public WithEvents Chiudi As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DesUnitàLocale = New System.Windows.Forms.TextBox
        Me.CercaUnitàLocale = New System.Windows.Forms.Button
        Me.TipoRegistro = New System.Windows.Forms.ComboBox
        Me.chkFrontespizio = New System.Windows.Forms.CheckBox
        Me.chkFogli = New System.Windows.Forms.CheckBox
        Me.PrimoFoglio = New System.Windows.Forms.NumericUpDown
        Me.NumeroFogli = New System.Windows.Forms.NumericUpDown
        Me.Anteprima = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.PrimoFoglio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumeroFogli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Unità Locale"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DesUnitàLocale
        '
        Me.DesUnitàLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DesUnitàLocale.Location = New System.Drawing.Point(110, 10)
        Me.DesUnitàLocale.Name = "DesUnitàLocale"
        Me.DesUnitàLocale.ReadOnly = True
        Me.DesUnitàLocale.Size = New System.Drawing.Size(330, 20)
        Me.DesUnitàLocale.TabIndex = 0
        Me.DesUnitàLocale.TabStop = False
        '
        'CercaUnitàLocale
        '
        Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaUnitàLocale.Location = New System.Drawing.Point(444, 10)
        Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
        Me.CercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.CercaUnitàLocale.TabIndex = 1
        Me.CercaUnitàLocale.Text = "..."
        Me.CercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Tipo Registro"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TipoRegistro
        '
        Me.TipoRegistro.Location = New System.Drawing.Point(110, 40)
        Me.TipoRegistro.MaxLength = 100
        Me.TipoRegistro.Name = "TipoRegistro"
        Me.TipoRegistro.Size = New System.Drawing.Size(355, 21)
        Me.TipoRegistro.TabIndex = 2
        '
        'chkFrontespizio
        '
        Me.chkFrontespizio.Checked = True
        Me.chkFrontespizio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFrontespizio.Location = New System.Drawing.Point(110, 72)
        Me.chkFrontespizio.Name = "chkFrontespizio"
        Me.chkFrontespizio.Size = New System.Drawing.Size(300, 18)
        Me.chkFrontespizio.TabIndex = 3
        Me.chkFrontespizio.Text = "Stampa il frontespizio del registro"
        '
        'chkFogli
        '
        Me.chkFogli.Location = New System.Drawing.Point(110, 96)
        Me.chkFogli.Name = "chkFogli"
        Me.chkFogli.Size = New System.Drawing.Size(300, 18)
        Me.chkFogli.TabIndex = 4
        Me.chkFogli.Text = "Stampa i fogli numerati da vidimare"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Dal foglio n."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PrimoFoglio
        '
        Me.PrimoFoglio.Enabled = False
        Me.PrimoFoglio.Location = New System.Drawing.Point(110, 122)
        Me.PrimoFoglio.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.PrimoFoglio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.PrimoFoglio.Name = "PrimoFoglio"
        Me.PrimoFoglio.Size = New System.Drawing.Size(80, 20)
        Me.PrimoFoglio.TabIndex = 5
        Me.PrimoFoglio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(196, 124)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Numero fogli"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'NumeroFogli
        '
        Me.NumeroFogli.Enabled = False
        Me.NumeroFogli.Location = New System.Drawing.Point(298, 122)
        Me.NumeroFogli.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.NumeroFogli.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumeroFogli.Name = "NumeroFogli"
        Me.NumeroFogli.Size = New System.Drawing.Size(80, 20)
        Me.NumeroFogli.TabIndex = 6
        Me.NumeroFogli.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Anteprima
        '
        Me.Anteprima.Location = New System.Drawing.Point(215, 160)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.Size = New System.Drawing.Size(80, 24)
        Me.Anteprima.TabIndex = 7
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.Location = New System.Drawing.Point(300, 160)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.Size = New System.Drawing.Size(80, 24)
        Me.Stampa.TabIndex = 8
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'Chiudi
        '
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.Location = New System.Drawing.Point(385, 160)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(80, 24)
        Me.Chiudi.TabIndex = 9
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'VidimazioneRegistri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(474, 194)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DesUnitàLocale)
        Me.Controls.Add(Me.CercaUnitàLocale)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TipoRegistro)
        Me.Controls.Add(Me.chkFrontespizio)
        Me.Controls.Add(Me.chkFogli)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PrimoFoglio)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.NumeroFogli)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.Chiudi)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VidimazioneRegistri"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Frontespizio e/o Fogli da Vidimare per Registro"
        CType(Me.PrimoFoglio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumeroFogli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
