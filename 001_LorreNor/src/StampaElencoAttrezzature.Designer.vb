<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Friend Class StampaElencoAttrezzature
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
	Public WithEvents _TipoStampa_2 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_1 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoStampa_0 As System.Windows.Forms.RadioButton
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents TipoAttrezzatura As System.Windows.Forms.ComboBox
	Public WithEvents _UnitàLocale_0 As System.Windows.Forms.TextBox
	Public WithEvents _CercaUnitàLocale_0 As System.Windows.Forms.Button
	Public WithEvents Anteprima As System.Windows.Forms.Button
	Public WithEvents Stampa As System.Windows.Forms.Button
	Public WithEvents Chiudi As System.Windows.Forms.Button
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
	Public WithEvents CercaUnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents TipoStampa As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents UnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaElencoAttrezzature))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._TipoStampa_2 = New System.Windows.Forms.RadioButton()
		Me._TipoStampa_1 = New System.Windows.Forms.RadioButton()
		Me._TipoStampa_0 = New System.Windows.Forms.RadioButton()
		Me.Annulla = New System.Windows.Forms.Button()
		Me.TipoAttrezzatura = New System.Windows.Forms.ComboBox()
		Me._UnitàLocale_0 = New System.Windows.Forms.TextBox()
		Me._CercaUnitàLocale_0 = New System.Windows.Forms.Button()
		Me.Anteprima = New System.Windows.Forms.Button()
		Me.Stampa = New System.Windows.Forms.Button()
		Me.Chiudi = New System.Windows.Forms.Button()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.DescrizioneDetentore = New System.Windows.Forms.Label()
		Me.CercaUnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.TipoStampa = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.UnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
		CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me._TipoStampa_2.BackColor = System.Drawing.SystemColors.Control
		Me._TipoStampa_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._TipoStampa_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TipoStampa.SetIndex(Me._TipoStampa_2, CType(2, Short))
		Me._TipoStampa_2.Location = New System.Drawing.Point(400, 30)
		Me._TipoStampa_2.Name = "_TipoStampa_2"
		Me._TipoStampa_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TipoStampa_2.Size = New System.Drawing.Size(80, 18)
		Me._TipoStampa_2.TabIndex = 2
		Me._TipoStampa_2.TabStop = True
		Me._TipoStampa_2.Text = "Esterna"
		Me._TipoStampa_2.UseVisualStyleBackColor = False
		Me._TipoStampa_1.BackColor = System.Drawing.SystemColors.Control
		Me._TipoStampa_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._TipoStampa_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TipoStampa.SetIndex(Me._TipoStampa_1, CType(1, Short))
		Me._TipoStampa_1.Location = New System.Drawing.Point(300, 30)
		Me._TipoStampa_1.Name = "_TipoStampa_1"
		Me._TipoStampa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TipoStampa_1.Size = New System.Drawing.Size(80, 18)
		Me._TipoStampa_1.TabIndex = 1
		Me._TipoStampa_1.TabStop = True
		Me._TipoStampa_1.Text = "Interna"
		Me._TipoStampa_1.UseVisualStyleBackColor = False
		Me._TipoStampa_0.BackColor = System.Drawing.SystemColors.Control
		Me._TipoStampa_0.Checked = True
		Me._TipoStampa_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._TipoStampa_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TipoStampa.SetIndex(Me._TipoStampa_0, CType(0, Short))
		Me._TipoStampa_0.Location = New System.Drawing.Point(200, 30)
		Me._TipoStampa_0.Name = "_TipoStampa_0"
		Me._TipoStampa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TipoStampa_0.Size = New System.Drawing.Size(80, 18)
		Me._TipoStampa_0.TabIndex = 0
		Me._TipoStampa_0.TabStop = True
		Me._TipoStampa_0.Text = "Tutte"
		Me._TipoStampa_0.UseVisualStyleBackColor = False
		Me.Annulla.BackColor = System.Drawing.SystemColors.Control
		Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
		Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Annulla.Location = New System.Drawing.Point(364, 136)
		Me.Annulla.Name = "Annulla"
		Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Annulla.Size = New System.Drawing.Size(71, 24)
		Me.Annulla.TabIndex = 8
		Me.Annulla.Text = "Annulla"
		Me.Annulla.UseVisualStyleBackColor = False
		Me.TipoAttrezzatura.BackColor = System.Drawing.Color.White
		Me.TipoAttrezzatura.Cursor = System.Windows.Forms.Cursors.Default
		Me.TipoAttrezzatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.TipoAttrezzatura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.TipoAttrezzatura.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TipoAttrezzatura.Location = New System.Drawing.Point(100, 92)
		Me.TipoAttrezzatura.Name = "TipoAttrezzatura"
		Me.TipoAttrezzatura.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TipoAttrezzatura.Size = New System.Drawing.Size(386, 21)
		Me.TipoAttrezzatura.TabIndex = 5
		Me._UnitàLocale_0.AcceptsReturn = True
		Me._UnitàLocale_0.BackColor = System.Drawing.Color.White
		Me._UnitàLocale_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._UnitàLocale_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.UnitàLocale.SetIndex(Me._UnitàLocale_0, CType(0, Short))
		Me._UnitàLocale_0.Location = New System.Drawing.Point(100, 60)
		Me._UnitàLocale_0.MaxLength = 0
		Me._UnitàLocale_0.Multiline = True
		Me._UnitàLocale_0.Name = "_UnitàLocale_0"
		Me._UnitàLocale_0.ReadOnly = True
		Me._UnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._UnitàLocale_0.Size = New System.Drawing.Size(386, 21)
		Me._UnitàLocale_0.TabIndex = 3
		Me._CercaUnitàLocale_0.BackColor = System.Drawing.SystemColors.Control
		Me._CercaUnitàLocale_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._CercaUnitàLocale_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._CercaUnitàLocale_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_0, CType(0, Short))
		Me._CercaUnitàLocale_0.Location = New System.Drawing.Point(492, 60)
		Me._CercaUnitàLocale_0.Name = "_CercaUnitàLocale_0"
		Me._CercaUnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._CercaUnitàLocale_0.Size = New System.Drawing.Size(21, 21)
		Me._CercaUnitàLocale_0.TabIndex = 4
		Me._CercaUnitàLocale_0.Text = "..."
		Me._CercaUnitàLocale_0.UseVisualStyleBackColor = False
		Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
		Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
		Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Anteprima.Location = New System.Drawing.Point(177, 136)
		Me.Anteprima.Name = "Anteprima"
		Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Anteprima.Size = New System.Drawing.Size(71, 24)
		Me.Anteprima.TabIndex = 7
		Me.Anteprima.Text = "Anteprima"
		Me.Anteprima.UseVisualStyleBackColor = False
		Me.Stampa.BackColor = System.Drawing.SystemColors.Control
		Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
		Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Stampa.Location = New System.Drawing.Point(98, 136)
		Me.Stampa.Name = "Stampa"
		Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Stampa.Size = New System.Drawing.Size(71, 24)
		Me.Stampa.TabIndex = 6
		Me.Stampa.Text = "Stampa"
		Me.Stampa.UseVisualStyleBackColor = False
		Me.Chiudi.BackColor = System.Drawing.SystemColors.Control
		Me.Chiudi.Cursor = System.Windows.Forms.Cursors.Default
		Me.Chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Chiudi.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Chiudi.Location = New System.Drawing.Point(442, 136)
		Me.Chiudi.Name = "Chiudi"
		Me.Chiudi.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Chiudi.Size = New System.Drawing.Size(71, 24)
		Me.Chiudi.TabIndex = 9
		Me.Chiudi.Text = "Chiudi"
		Me.Chiudi.UseVisualStyleBackColor = False
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(29, 31)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(157, 20)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "Collocazione delle attrezzature"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.Color.Black
		Me.Label12.Location = New System.Drawing.Point(8, 96)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(85, 16)
		Me.Label12.TabIndex = 11
		Me.Label12.Text = "Tipo Attrezzatura"
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
		Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
		Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
		Me.DescrizioneDetentore.Location = New System.Drawing.Point(8, 64)
		Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
		Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DescrizioneDetentore.Size = New System.Drawing.Size(85, 16)
		Me.DescrizioneDetentore.TabIndex = 10
		Me.DescrizioneDetentore.Text = "Azienda Cliente"
		Me.DescrizioneDetentore.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.Chiudi
		Me.ClientSize = New System.Drawing.Size(521, 170)
		Me.Controls.Add(Me._TipoStampa_2)
		Me.Controls.Add(Me._TipoStampa_1)
		Me.Controls.Add(Me._TipoStampa_0)
		Me.Controls.Add(Me.Annulla)
		Me.Controls.Add(Me.TipoAttrezzatura)
		Me.Controls.Add(Me._UnitàLocale_0)
		Me.Controls.Add(Me._CercaUnitàLocale_0)
		Me.Controls.Add(Me.Anteprima)
		Me.Controls.Add(Me.Stampa)
		Me.Controls.Add(Me.Chiudi)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.DescrizioneDetentore)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(109, 131)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "StampaElencoAttrezzature"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Stampa Elenco Attrezzature"
		CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.TipoStampa, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
