<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaRegistroV3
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
    Public WithEvents _TipoStampa_3 As System.Windows.Forms.RadioButton
    Public WithEvents _TipoStampa_2 As System.Windows.Forms.RadioButton
    Public WithEvents _TipoStampa_1 As System.Windows.Forms.RadioButton
    Public WithEvents _Label2_3 As System.Windows.Forms.Label
    Public WithEvents _Label2_2 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Chiudi As System.Windows.Forms.Button
    Public WithEvents Stampa As System.Windows.Forms.Button
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents TipoStampa As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaRegistroV3))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._TipoStampa_3 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_2 = New System.Windows.Forms.RadioButton
        Me._TipoStampa_1 = New System.Windows.Forms.RadioButton
        Me._Label2_3 = New System.Windows.Forms.Label
        Me._Label2_2 = New System.Windows.Forms.Label
        Me._Label2_1 = New System.Windows.Forms.Label
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.TipoStampa = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.grpOpzioniAvanzate = New System.Windows.Forms.GroupBox
        Me.lblRecordOffset = New System.Windows.Forms.Label
        Me.cmbRecordOffset = New System.Windows.Forms.ComboBox
        Me.chkFinalizzaStampa = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataFineSelezione = New System.Windows.Forms.DateTimePicker
        Me.DataSelezione = New System.Windows.Forms.DateTimePicker
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.Frame1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOpzioniAvanzate.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._TipoStampa_3)
        Me.Frame1.Controls.Add(Me._TipoStampa_2)
        Me.Frame1.Controls.Add(Me._TipoStampa_1)
        Me.Frame1.Controls.Add(Me._Label2_3)
        Me.Frame1.Controls.Add(Me._Label2_2)
        Me.Frame1.Controls.Add(Me._Label2_1)
        Me.Frame1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame1.Location = New System.Drawing.Point(5, 10)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(516, 287)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Seleziona il tipo di stampa"
        '
        '_TipoStampa_3
        '
        Me._TipoStampa_3.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_3, CType(3, Short))
        Me._TipoStampa_3.Location = New System.Drawing.Point(12, 205)
        Me._TipoStampa_3.Name = "_TipoStampa_3"
        Me._TipoStampa_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_3.Size = New System.Drawing.Size(371, 18)
        Me._TipoStampa_3.TabIndex = 2
        Me._TipoStampa_3.Text = "Ristampa Registro"
        Me._TipoStampa_3.UseVisualStyleBackColor = False
        '
        '_TipoStampa_2
        '
        Me._TipoStampa_2.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_2, CType(2, Short))
        Me._TipoStampa_2.Location = New System.Drawing.Point(12, 106)
        Me._TipoStampa_2.Name = "_TipoStampa_2"
        Me._TipoStampa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_2.Size = New System.Drawing.Size(371, 18)
        Me._TipoStampa_2.TabIndex = 1
        Me._TipoStampa_2.Text = "Stampa definitiva con memorizzazione"
        Me._TipoStampa_2.UseVisualStyleBackColor = False
        '
        '_TipoStampa_1
        '
        Me._TipoStampa_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoStampa_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoStampa_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoStampa.SetIndex(Me._TipoStampa_1, CType(1, Short))
        Me._TipoStampa_1.Location = New System.Drawing.Point(12, 20)
        Me._TipoStampa_1.Name = "_TipoStampa_1"
        Me._TipoStampa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoStampa_1.Size = New System.Drawing.Size(371, 22)
        Me._TipoStampa_1.TabIndex = 0
        Me._TipoStampa_1.Text = "Stampa di controllo non definitiva"
        Me._TipoStampa_1.UseVisualStyleBackColor = False
        '
        '_Label2_3
        '
        Me._Label2_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_3, CType(3, Short))
        Me._Label2_3.Location = New System.Drawing.Point(28, 225)
        Me._Label2_3.Name = "_Label2_3"
        Me._Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_3.Size = New System.Drawing.Size(485, 58)
        Me._Label2_3.TabIndex = 12
        Me._Label2_3.Text = "Con questa funzione è possibile ristampare i movimenti già memorizzati nel regist" & _
            "ro. Utile nel caso sia necessario dover ristampare parte del registro, ad esempio" & _
            " in caso di errore della stampante."
        '
        '_Label2_2
        '
        Me._Label2_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_2, CType(2, Short))
        Me._Label2_2.Location = New System.Drawing.Point(28, 126)
        Me._Label2_2.Name = "_Label2_2"
        Me._Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_2.Size = New System.Drawing.Size(485, 76)
        Me._Label2_2.TabIndex = 11
        Me._Label2_2.Text = resources.GetString("_Label2_2.Text")
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.SetIndex(Me._Label2_1, CType(1, Short))
        Me._Label2_1.Location = New System.Drawing.Point(28, 40)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(485, 63)
        Me._Label2_1.TabIndex = 10
        Me._Label2_1.Text = resources.GetString("_Label2_1.Text")
        '
        'Chiudi
        '
        Me.Chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiudi.Location = New System.Drawing.Point(426, 418)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiudi.Size = New System.Drawing.Size(87, 24)
        Me.Chiudi.TabIndex = 4
        Me.Chiudi.Text = "Chiudi"
        Me.Chiudi.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(13, 418)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(87, 24)
        Me.Stampa.TabIndex = 3
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'grpOpzioniAvanzate
        '
        Me.grpOpzioniAvanzate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpOpzioniAvanzate.Controls.Add(Me.lblRecordOffset)
        Me.grpOpzioniAvanzate.Controls.Add(Me.cmbRecordOffset)
        Me.grpOpzioniAvanzate.Controls.Add(Me.chkFinalizzaStampa)
        Me.grpOpzioniAvanzate.Location = New System.Drawing.Point(5, 353)
        Me.grpOpzioniAvanzate.Name = "grpOpzioniAvanzate"
        Me.grpOpzioniAvanzate.Size = New System.Drawing.Size(516, 45)
        Me.grpOpzioniAvanzate.TabIndex = 2
        Me.grpOpzioniAvanzate.TabStop = False
        Me.grpOpzioniAvanzate.Text = "Opzioni avanzate"
        '
        'lblRecordOffset
        '
        Me.lblRecordOffset.AutoSize = True
        Me.lblRecordOffset.Location = New System.Drawing.Point(29, 21)
        Me.lblRecordOffset.Name = "lblRecordOffset"
        Me.lblRecordOffset.Size = New System.Drawing.Size(160, 13)
        Me.lblRecordOffset.TabIndex = 63
        Me.lblRecordOffset.Text = "Inizia a stampare dalla casella n°"
        '
        'cmbRecordOffset
        '
        Me.cmbRecordOffset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRecordOffset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRecordOffset.FormattingEnabled = True
        Me.cmbRecordOffset.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbRecordOffset.Location = New System.Drawing.Point(195, 18)
        Me.cmbRecordOffset.Name = "cmbRecordOffset"
        Me.cmbRecordOffset.Size = New System.Drawing.Size(59, 21)
        Me.cmbRecordOffset.TabIndex = 0
        '
        'chkFinalizzaStampa
        '
        Me.chkFinalizzaStampa.AutoSize = True
        Me.chkFinalizzaStampa.Location = New System.Drawing.Point(299, 20)
        Me.chkFinalizzaStampa.Name = "chkFinalizzaStampa"
        Me.chkFinalizzaStampa.Size = New System.Drawing.Size(103, 17)
        Me.chkFinalizzaStampa.TabIndex = 1
        Me.chkFinalizzaStampa.Text = "Finalizza stampa"
        Me.chkFinalizzaStampa.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.DataFineSelezione)
        Me.GroupBox1.Controls.Add(Me.DataSelezione)
        Me.GroupBox1.Controls.Add(Me._Label1_0)
        Me.GroupBox1.Controls.Add(Me._Label1_1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 302)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(516, 45)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Seleziona periodo"
        '
        'DataFineSelezione
        '
        Me.DataFineSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFineSelezione.Location = New System.Drawing.Point(308, 19)
        Me.DataFineSelezione.Name = "DataFineSelezione"
        Me.DataFineSelezione.Size = New System.Drawing.Size(94, 20)
        Me.DataFineSelezione.TabIndex = 1
        '
        'DataSelezione
        '
        Me.DataSelezione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataSelezione.Location = New System.Drawing.Point(160, 19)
        Me.DataSelezione.Name = "DataSelezione"
        Me.DataSelezione.Size = New System.Drawing.Size(94, 20)
        Me.DataSelezione.TabIndex = 0
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.Color.Black
        Me._Label1_0.Location = New System.Drawing.Point(52, 22)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(102, 16)
        Me._Label1_0.TabIndex = 59
        Me._Label1_0.Text = "Movimenti Dal"
        Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.Color.Black
        Me._Label1_1.Location = New System.Drawing.Point(276, 22)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(26, 16)
        Me._Label1_1.TabIndex = 58
        Me._Label1_1.Text = "Al"
        Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StampaRegistroV3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Chiudi
        Me.ClientSize = New System.Drawing.Size(527, 448)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpOpzioniAvanzate)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Stampa)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaRegistroV3"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Registro di Carico/Scarico"
        Me.Frame1.ResumeLayout(False)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOpzioniAvanzate.ResumeLayout(False)
        Me.grpOpzioniAvanzate.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpOpzioniAvanzate As System.Windows.Forms.GroupBox
    Friend WithEvents lblRecordOffset As System.Windows.Forms.Label
    Friend WithEvents cmbRecordOffset As System.Windows.Forms.ComboBox
    Friend WithEvents chkFinalizzaStampa As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataFineSelezione As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataSelezione As System.Windows.Forms.DateTimePicker
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
#End Region
End Class
