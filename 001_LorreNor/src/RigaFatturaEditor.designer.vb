<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RigaFatturaEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.txtQuantita = New System.Windows.Forms.TextBox()
        Me.txtCostoUnitario = New System.Windows.Forms.TextBox()
        Me.cmbUM = New System.Windows.Forms.ComboBox()
        Me.cmbArticolo = New System.Windows.Forms.ComboBox()
        Me.txtRicavoUnitario = New System.Windows.Forms.TextBox()
        Me.txtRicavoForfait = New System.Windows.Forms.TextBox()
        Me.txtCostoForfait = New System.Windows.Forms.TextBox()
        Me.txtSconto = New System.Windows.Forms.TextBox()
        Me.cmbCodiceEsenzioneIVA = New System.Windows.Forms.ComboBox()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(3, 9)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(62, 13)
        Label1.TabIndex = 0
        Label1.Text = "Descrizione"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(168, 51)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(24, 13)
        Label2.TabIndex = 5
        Label2.Text = "UM"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(235, 51)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(47, 13)
        Label3.TabIndex = 6
        Label3.Text = "Quantità"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(3, 51)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(73, 13)
        Label4.TabIndex = 7
        Label4.Text = "Costo Unitario"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(84, 51)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(80, 13)
        Label5.TabIndex = 11
        Label5.Text = "Ricavo Unitario"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(423, 51)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(73, 13)
        Label6.TabIndex = 15
        Label6.Text = "Ricavo Forfait"
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(342, 51)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(66, 13)
        Label7.TabIndex = 13
        Label7.Text = "Costo Forfait"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(6, 91)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(52, 13)
        Label8.TabIndex = 16
        Label8.Text = "Sconto %"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(87, 91)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(76, 13)
        Label9.TabIndex = 19
        Label9.Text = "Esenzione IVA"
        '
        'txtQuantita
        '
        Me.txtQuantita.Location = New System.Drawing.Point(238, 67)
        Me.txtQuantita.Name = "txtQuantita"
        Me.txtQuantita.Size = New System.Drawing.Size(75, 20)
        Me.txtQuantita.TabIndex = 4
        '
        'txtCostoUnitario
        '
        Me.txtCostoUnitario.Location = New System.Drawing.Point(6, 67)
        Me.txtCostoUnitario.Name = "txtCostoUnitario"
        Me.txtCostoUnitario.Size = New System.Drawing.Size(75, 20)
        Me.txtCostoUnitario.TabIndex = 1
        '
        'cmbUM
        '
        Me.cmbUM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUM.FormattingEnabled = True
        Me.cmbUM.Items.AddRange(New Object() {"", "kg", "ton", "lt", "mc", "collo", "n"})
        Me.cmbUM.Location = New System.Drawing.Point(168, 66)
        Me.cmbUM.Name = "cmbUM"
        Me.cmbUM.Size = New System.Drawing.Size(64, 21)
        Me.cmbUM.TabIndex = 3
        '
        'cmbArticolo
        '
        Me.cmbArticolo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbArticolo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbArticolo.FormattingEnabled = True
        Me.cmbArticolo.Location = New System.Drawing.Point(6, 25)
        Me.cmbArticolo.Name = "cmbArticolo"
        Me.cmbArticolo.Size = New System.Drawing.Size(501, 21)
        Me.cmbArticolo.TabIndex = 0
        '
        'txtRicavoUnitario
        '
        Me.txtRicavoUnitario.Location = New System.Drawing.Point(87, 67)
        Me.txtRicavoUnitario.Name = "txtRicavoUnitario"
        Me.txtRicavoUnitario.Size = New System.Drawing.Size(75, 20)
        Me.txtRicavoUnitario.TabIndex = 2
        '
        'txtRicavoForfait
        '
        Me.txtRicavoForfait.Location = New System.Drawing.Point(426, 67)
        Me.txtRicavoForfait.Name = "txtRicavoForfait"
        Me.txtRicavoForfait.Size = New System.Drawing.Size(75, 20)
        Me.txtRicavoForfait.TabIndex = 6
        '
        'txtCostoForfait
        '
        Me.txtCostoForfait.Location = New System.Drawing.Point(345, 67)
        Me.txtCostoForfait.Name = "txtCostoForfait"
        Me.txtCostoForfait.Size = New System.Drawing.Size(75, 20)
        Me.txtCostoForfait.TabIndex = 5
        '
        'txtSconto
        '
        Me.txtSconto.Location = New System.Drawing.Point(6, 107)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(64, 20)
        Me.txtSconto.TabIndex = 7
        '
        'cmbCodiceEsenzioneIVA
        '
        Me.cmbCodiceEsenzioneIVA.DropDownWidth = 200
        Me.cmbCodiceEsenzioneIVA.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbCodiceEsenzioneIVA.FormattingEnabled = True
        Me.cmbCodiceEsenzioneIVA.Location = New System.Drawing.Point(87, 106)
        Me.cmbCodiceEsenzioneIVA.Name = "cmbCodiceEsenzioneIVA"
        Me.cmbCodiceEsenzioneIVA.Size = New System.Drawing.Size(145, 21)
        Me.cmbCodiceEsenzioneIVA.TabIndex = 18
        '
        'RigaFatturaEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.cmbCodiceEsenzioneIVA)
        Me.Controls.Add(Me.txtSconto)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.txtRicavoForfait)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.txtCostoForfait)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.txtRicavoUnitario)
        Me.Controls.Add(Me.cmbArticolo)
        Me.Controls.Add(Me.cmbUM)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.txtCostoUnitario)
        Me.Controls.Add(Me.txtQuantita)
        Me.Controls.Add(Label1)
        Me.MinimumSize = New System.Drawing.Size(510, 130)
        Me.Name = "RigaFatturaEditor"
        Me.Size = New System.Drawing.Size(510, 130)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtQuantita As System.Windows.Forms.TextBox
    Friend WithEvents txtCostoUnitario As System.Windows.Forms.TextBox
    Friend WithEvents cmbUM As System.Windows.Forms.ComboBox
    Friend WithEvents cmbArticolo As System.Windows.Forms.ComboBox
    Friend WithEvents txtRicavoUnitario As System.Windows.Forms.TextBox
    Friend WithEvents txtRicavoForfait As System.Windows.Forms.TextBox
    Friend WithEvents txtCostoForfait As System.Windows.Forms.TextBox
    Friend WithEvents txtSconto As System.Windows.Forms.TextBox
    Friend WithEvents cmbCodiceEsenzioneIVA As System.Windows.Forms.ComboBox

End Class
