<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Attrezzature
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
	Public WithEvents chkRitiro As System.Windows.Forms.CheckBox
	Public WithEvents chkConsegna As System.Windows.Forms.CheckBox
	Public WithEvents optColl1 As System.Windows.Forms.RadioButton
	Public WithEvents optColl0 As System.Windows.Forms.RadioButton
	Public WithEvents TipoAttrezzatura As System.Windows.Forms.ComboBox
	Public WithEvents Text2 As System.Windows.Forms.TextBox
	Public WithEvents Text1 As System.Windows.Forms.TextBox
	Public WithEvents cmdConferma As System.Windows.Forms.Button
	Public WithEvents cmdUscita As System.Windows.Forms.Button
	Public WithEvents Text3 As System.Windows.Forms.TextBox
	Public WithEvents cmdCercaUnitàLocale As System.Windows.Forms.Button
	Public WithEvents Text0 As System.Windows.Forms.TextBox
	Public WithEvents Label2_3 As System.Windows.Forms.Label
	Public WithEvents Label2_2 As System.Windows.Forms.Label
	Public WithEvents Label2_0 As System.Windows.Forms.Label
	Public WithEvents Label2_1 As System.Windows.Forms.Label
	Public WithEvents _Label1_3 As System.Windows.Forms.Label
	Public WithEvents _Label1_6 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_0 As System.Windows.Forms.Label
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents _Label1_1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Attrezzature))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.chkRitiro = New System.Windows.Forms.CheckBox
    Me.chkConsegna = New System.Windows.Forms.CheckBox
    Me.optColl1 = New System.Windows.Forms.RadioButton
    Me.optColl0 = New System.Windows.Forms.RadioButton
    Me.TipoAttrezzatura = New System.Windows.Forms.ComboBox
    Me.Text2 = New System.Windows.Forms.TextBox
    Me.Text1 = New System.Windows.Forms.TextBox
    Me.cmdConferma = New System.Windows.Forms.Button
    Me.cmdUscita = New System.Windows.Forms.Button
    Me.Text3 = New System.Windows.Forms.TextBox
    Me.cmdCercaUnitàLocale = New System.Windows.Forms.Button
    Me.Text0 = New System.Windows.Forms.TextBox
    Me.Label2_3 = New System.Windows.Forms.Label
    Me.Label2_2 = New System.Windows.Forms.Label
    Me.Label2_0 = New System.Windows.Forms.Label
    Me.Label2_1 = New System.Windows.Forms.Label
    Me._Label1_3 = New System.Windows.Forms.Label
    Me._Label1_6 = New System.Windows.Forms.Label
    Me._Label1_4 = New System.Windows.Forms.Label
    Me._Label1_0 = New System.Windows.Forms.Label
    Me._Label1_5 = New System.Windows.Forms.Label
    Me._Label1_2 = New System.Windows.Forms.Label
    Me._Label1_1 = New System.Windows.Forms.Label
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.DataConsegna = New System.Windows.Forms.DateTimePicker
    Me.DataRitiro = New System.Windows.Forms.DateTimePicker
    Me.SuspendLayout()
    '
    'chkRitiro
    '
    Me.chkRitiro.BackColor = System.Drawing.SystemColors.Control
    Me.chkRitiro.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkRitiro.Enabled = False
    Me.chkRitiro.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkRitiro.Location = New System.Drawing.Point(220, 320)
    Me.chkRitiro.Name = "chkRitiro"
    Me.chkRitiro.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkRitiro.Size = New System.Drawing.Size(90, 21)
    Me.chkRitiro.TabIndex = 11
    Me.chkRitiro.Text = "Ritirata"
    Me.chkRitiro.UseVisualStyleBackColor = False
    '
    'chkConsegna
    '
    Me.chkConsegna.BackColor = System.Drawing.SystemColors.Control
    Me.chkConsegna.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkConsegna.Enabled = False
    Me.chkConsegna.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkConsegna.Location = New System.Drawing.Point(220, 280)
    Me.chkConsegna.Name = "chkConsegna"
    Me.chkConsegna.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkConsegna.Size = New System.Drawing.Size(90, 21)
    Me.chkConsegna.TabIndex = 9
    Me.chkConsegna.Text = "Consegnata"
    Me.chkConsegna.UseVisualStyleBackColor = False
    '
    'optColl1
    '
    Me.optColl1.BackColor = System.Drawing.SystemColors.Control
    Me.optColl1.Cursor = System.Windows.Forms.Cursors.Default
    Me.optColl1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.optColl1.Location = New System.Drawing.Point(336, 212)
    Me.optColl1.Name = "optColl1"
    Me.optColl1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.optColl1.Size = New System.Drawing.Size(153, 17)
    Me.optColl1.TabIndex = 5
    Me.optColl1.TabStop = True
    Me.optColl1.Text = "Esterna"
    Me.optColl1.UseVisualStyleBackColor = False
    '
    'optColl0
    '
    Me.optColl0.BackColor = System.Drawing.SystemColors.Control
    Me.optColl0.Checked = True
    Me.optColl0.Cursor = System.Windows.Forms.Cursors.Default
    Me.optColl0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.optColl0.Location = New System.Drawing.Point(104, 212)
    Me.optColl0.Name = "optColl0"
    Me.optColl0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.optColl0.Size = New System.Drawing.Size(153, 17)
    Me.optColl0.TabIndex = 4
    Me.optColl0.TabStop = True
    Me.optColl0.Text = "Interna"
    Me.optColl0.UseVisualStyleBackColor = False
    '
    'TipoAttrezzatura
    '
    Me.TipoAttrezzatura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.TipoAttrezzatura.Cursor = System.Windows.Forms.Cursors.Default
    Me.TipoAttrezzatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.TipoAttrezzatura.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.TipoAttrezzatura.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TipoAttrezzatura.ForeColor = System.Drawing.SystemColors.WindowText
    Me.TipoAttrezzatura.Location = New System.Drawing.Point(104, 100)
    Me.TipoAttrezzatura.Name = "TipoAttrezzatura"
    Me.TipoAttrezzatura.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.TipoAttrezzatura.Size = New System.Drawing.Size(556, 23)
    Me.TipoAttrezzatura.TabIndex = 2
    '
    'Text2
    '
    Me.Text2.AcceptsReturn = True
    Me.Text2.BackColor = System.Drawing.SystemColors.Window
    Me.Text2.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text2.Location = New System.Drawing.Point(104, 128)
    Me.Text2.MaxLength = 250
    Me.Text2.Multiline = True
    Me.Text2.Name = "Text2"
    Me.Text2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.Text2.Size = New System.Drawing.Size(556, 48)
    Me.Text2.TabIndex = 3
    '
    'Text1
    '
    Me.Text1.AcceptsReturn = True
    Me.Text1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text1.Location = New System.Drawing.Point(104, 56)
    Me.Text1.MaxLength = 250
    Me.Text1.Multiline = True
    Me.Text1.Name = "Text1"
    Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.Text1.Size = New System.Drawing.Size(556, 38)
    Me.Text1.TabIndex = 1
    '
    'cmdConferma
    '
    Me.cmdConferma.BackColor = System.Drawing.SystemColors.Control
    Me.cmdConferma.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdConferma.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdConferma.Location = New System.Drawing.Point(444, 368)
    Me.cmdConferma.Name = "cmdConferma"
    Me.cmdConferma.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdConferma.Size = New System.Drawing.Size(103, 24)
    Me.cmdConferma.TabIndex = 12
    Me.cmdConferma.Text = "Salva Attrezzatura"
    Me.cmdConferma.UseVisualStyleBackColor = False
    '
    'cmdUscita
    '
    Me.cmdUscita.BackColor = System.Drawing.SystemColors.Control
    Me.cmdUscita.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdUscita.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdUscita.Location = New System.Drawing.Point(552, 368)
    Me.cmdUscita.Name = "cmdUscita"
    Me.cmdUscita.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdUscita.Size = New System.Drawing.Size(103, 24)
    Me.cmdUscita.TabIndex = 13
    Me.cmdUscita.Text = "Uscita"
    Me.cmdUscita.UseVisualStyleBackColor = False
    '
    'Text3
    '
    Me.Text3.AcceptsReturn = True
    Me.Text3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.Text3.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text3.Enabled = False
    Me.Text3.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text3.Location = New System.Drawing.Point(104, 244)
    Me.Text3.MaxLength = 0
    Me.Text3.Multiline = True
    Me.Text3.Name = "Text3"
    Me.Text3.ReadOnly = True
    Me.Text3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text3.Size = New System.Drawing.Size(523, 21)
    Me.Text3.TabIndex = 6
    Me.Text3.TabStop = False
    '
    'cmdCercaUnitàLocale
    '
    Me.cmdCercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
    Me.cmdCercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdCercaUnitàLocale.Enabled = False
    Me.cmdCercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cmdCercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdCercaUnitàLocale.Location = New System.Drawing.Point(636, 244)
    Me.cmdCercaUnitàLocale.Name = "cmdCercaUnitàLocale"
    Me.cmdCercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdCercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
    Me.cmdCercaUnitàLocale.TabIndex = 7
    Me.cmdCercaUnitàLocale.Text = "..."
    Me.cmdCercaUnitàLocale.UseVisualStyleBackColor = False
    '
    'Text0
    '
    Me.Text0.AcceptsReturn = True
    Me.Text0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
    Me.Text0.Cursor = System.Windows.Forms.Cursors.IBeam
    Me.Text0.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Text0.Location = New System.Drawing.Point(104, 28)
    Me.Text0.MaxLength = 50
    Me.Text0.Multiline = True
    Me.Text0.Name = "Text0"
    Me.Text0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Text0.Size = New System.Drawing.Size(128, 21)
    Me.Text0.TabIndex = 0
    '
    'Label2_3
    '
    Me.Label2_3.BackColor = System.Drawing.SystemColors.Control
    Me.Label2_3.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2_3.Enabled = False
    Me.Label2_3.ForeColor = System.Drawing.Color.Black
    Me.Label2_3.Location = New System.Drawing.Point(315, 284)
    Me.Label2_3.Name = "Label2_3"
    Me.Label2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2_3.Size = New System.Drawing.Size(331, 21)
    Me.Label2_3.TabIndex = 24
    Me.Label2_3.Text = "(selezionare questa casella solo quando effettivamente consegnata)"
    '
    'Label2_2
    '
    Me.Label2_2.BackColor = System.Drawing.SystemColors.Control
    Me.Label2_2.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2_2.ForeColor = System.Drawing.Color.Black
    Me.Label2_2.Location = New System.Drawing.Point(315, 320)
    Me.Label2_2.Name = "Label2_2"
    Me.Label2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2_2.Size = New System.Drawing.Size(344, 28)
    Me.Label2_2.TabIndex = 23
    Me.Label2_2.Text = "Salvare l'attrezzatura con questa casella selezionata, la riporta automaticamente " & _
        "alla collocazione Interna."
    Me.Label2_2.Visible = False
    '
    'Label2_0
    '
    Me.Label2_0.BackColor = System.Drawing.SystemColors.Control
    Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2_0.ForeColor = System.Drawing.Color.Black
    Me.Label2_0.Location = New System.Drawing.Point(12, 4)
    Me.Label2_0.Name = "Label2_0"
    Me.Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2_0.Size = New System.Drawing.Size(164, 16)
    Me.Label2_0.TabIndex = 22
    Me.Label2_0.Text = "Dati Anagrafici Attrezzatura"
    '
    'Label2_1
    '
    Me.Label2_1.BackColor = System.Drawing.SystemColors.Control
    Me.Label2_1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label2_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2_1.ForeColor = System.Drawing.Color.Black
    Me.Label2_1.Location = New System.Drawing.Point(12, 200)
    Me.Label2_1.Name = "Label2_1"
    Me.Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label2_1.Size = New System.Drawing.Size(84, 32)
    Me.Label2_1.TabIndex = 21
    Me.Label2_1.Text = "Collocazione Attrezzatura"
    '
    '_Label1_3
    '
    Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_3.ForeColor = System.Drawing.Color.Black
    Me._Label1_3.Location = New System.Drawing.Point(8, 104)
    Me._Label1_3.Name = "_Label1_3"
    Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_3.Size = New System.Drawing.Size(88, 16)
    Me._Label1_3.TabIndex = 20
    Me._Label1_3.Text = "Tipo Attrezzatura"
    Me._Label1_3.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_6
    '
    Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_6.ForeColor = System.Drawing.Color.Black
    Me._Label1_6.Location = New System.Drawing.Point(8, 132)
    Me._Label1_6.Name = "_Label1_6"
    Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_6.Size = New System.Drawing.Size(88, 16)
    Me._Label1_6.TabIndex = 19
    Me._Label1_6.Text = "Note"
    Me._Label1_6.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_4
    '
    Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_4.ForeColor = System.Drawing.Color.Black
    Me._Label1_4.Location = New System.Drawing.Point(8, 60)
    Me._Label1_4.Name = "_Label1_4"
    Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_4.Size = New System.Drawing.Size(88, 16)
    Me._Label1_4.TabIndex = 18
    Me._Label1_4.Text = "Descrizione"
    Me._Label1_4.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_0
    '
    Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_0.ForeColor = System.Drawing.Color.Black
    Me._Label1_0.Location = New System.Drawing.Point(16, 324)
    Me._Label1_0.Name = "_Label1_0"
    Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_0.Size = New System.Drawing.Size(82, 16)
    Me._Label1_0.TabIndex = 17
    Me._Label1_0.Text = "Data Ritiro"
    Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_5
    '
    Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_5.ForeColor = System.Drawing.Color.Black
    Me._Label1_5.Location = New System.Drawing.Point(8, 249)
    Me._Label1_5.Name = "_Label1_5"
    Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_5.Size = New System.Drawing.Size(88, 13)
    Me._Label1_5.TabIndex = 16
    Me._Label1_5.Text = "Azienda Cliente"
    Me._Label1_5.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_2
    '
    Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_2.ForeColor = System.Drawing.Color.Black
    Me._Label1_2.Location = New System.Drawing.Point(16, 284)
    Me._Label1_2.Name = "_Label1_2"
    Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_2.Size = New System.Drawing.Size(82, 16)
    Me._Label1_2.TabIndex = 15
    Me._Label1_2.Text = "Data Consegna"
    Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    '_Label1_1
    '
    Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
    Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._Label1_1.ForeColor = System.Drawing.Color.Black
    Me._Label1_1.Location = New System.Drawing.Point(8, 32)
    Me._Label1_1.Name = "_Label1_1"
    Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._Label1_1.Size = New System.Drawing.Size(88, 16)
    Me._Label1_1.TabIndex = 14
    Me._Label1_1.Text = "Codice"
    Me._Label1_1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Gray
    Me.GroupBox1.Location = New System.Drawing.Point(10, 189)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(650, 2)
    Me.GroupBox1.TabIndex = 40
    Me.GroupBox1.TabStop = False
    '
    'DataConsegna
    '
    Me.DataConsegna.Checked = False
    Me.DataConsegna.Enabled = False
    Me.DataConsegna.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DataConsegna.Location = New System.Drawing.Point(104, 280)
    Me.DataConsegna.Name = "DataConsegna"
    Me.DataConsegna.ShowCheckBox = True
    Me.DataConsegna.Size = New System.Drawing.Size(106, 20)
    Me.DataConsegna.TabIndex = 59
    '
    'DataRitiro
    '
    Me.DataRitiro.Checked = False
    Me.DataRitiro.Enabled = False
    Me.DataRitiro.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.DataRitiro.Location = New System.Drawing.Point(104, 320)
    Me.DataRitiro.Name = "DataRitiro"
    Me.DataRitiro.ShowCheckBox = True
    Me.DataRitiro.Size = New System.Drawing.Size(106, 20)
    Me.DataRitiro.TabIndex = 61
    '
    'Attrezzature
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(670, 397)
    Me.Controls.Add(Me.DataRitiro)
    Me.Controls.Add(Me.DataConsegna)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.chkRitiro)
    Me.Controls.Add(Me.chkConsegna)
    Me.Controls.Add(Me.optColl1)
    Me.Controls.Add(Me.optColl0)
    Me.Controls.Add(Me.TipoAttrezzatura)
    Me.Controls.Add(Me.Text2)
    Me.Controls.Add(Me.Text1)
    Me.Controls.Add(Me.cmdConferma)
    Me.Controls.Add(Me.cmdUscita)
    Me.Controls.Add(Me.Text3)
    Me.Controls.Add(Me.cmdCercaUnitàLocale)
    Me.Controls.Add(Me.Text0)
    Me.Controls.Add(Me.Label2_3)
    Me.Controls.Add(Me.Label2_2)
    Me.Controls.Add(Me.Label2_0)
    Me.Controls.Add(Me.Label2_1)
    Me.Controls.Add(Me._Label1_3)
    Me.Controls.Add(Me._Label1_6)
    Me.Controls.Add(Me._Label1_4)
    Me.Controls.Add(Me._Label1_0)
    Me.Controls.Add(Me._Label1_5)
    Me.Controls.Add(Me._Label1_2)
    Me.Controls.Add(Me._Label1_1)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(109, 136)
    Me.Name = "Attrezzature"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Gestione Attrezzature"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents DataConsegna As System.Windows.Forms.DateTimePicker
  Friend WithEvents DataRitiro As System.Windows.Forms.DateTimePicker
#End Region
End Class
