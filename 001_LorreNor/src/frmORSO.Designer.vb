<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmORSO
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
	Public WithEvents cmdEsci As System.Windows.Forms.Button
	Public WithEvents cmdElabora As System.Windows.Forms.Button
	Public WithEvents _Label1_8 As System.Windows.Forms.Label
	Public WithEvents lblEsito As System.Windows.Forms.Label
	Public WithEvents lblScritte As System.Windows.Forms.Label
	Public WithEvents lblElaborati As System.Windows.Forms.Label
	Public WithEvents lblDaLeggere As System.Windows.Forms.Label
	Public WithEvents _Label1_7 As System.Windows.Forms.Label
	Public WithEvents _Label1_6 As System.Windows.Forms.Label
	Public WithEvents _Label1_5 As System.Windows.Forms.Label
	Public WithEvents SSFrame1 As AxSSFrameArray
	'Note: the following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmORSO))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEsci = New System.Windows.Forms.Button
        Me.cmdElabora = New System.Windows.Forms.Button
        Me._Label1_8 = New System.Windows.Forms.Label
        Me.lblEsito = New System.Windows.Forms.Label
        Me.lblScritte = New System.Windows.Forms.Label
        Me.lblElaborati = New System.Windows.Forms.Label
        Me.lblDaLeggere = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDbArpa = New System.Windows.Forms.TextBox
        Me.cmdSfogliaDBARpa = New System.Windows.Forms.Button
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtFileXML = New System.Windows.Forms.TextBox
        Me.cmdSfogliaXML = New System.Windows.Forms.Button
        Me._Label1_4 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdCercaUnitàLocale = New System.Windows.Forms.Button
        Me.txtUnitaLocale = New System.Windows.Forms.TextBox
        Me.GroupBoxPeriodo = New System.Windows.Forms.GroupBox
        Me.cboMesi = New System.Windows.Forms.ComboBox
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.DataAL = New System.Windows.Forms.DateTimePicker
        Me.DataDAL = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBoxPeriodo.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEsci
        '
        Me.cmdEsci.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEsci.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEsci.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEsci.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEsci.Location = New System.Drawing.Point(500, 360)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEsci.Size = New System.Drawing.Size(86, 35)
        Me.cmdEsci.TabIndex = 10
        Me.cmdEsci.Text = "Esci"
        Me.cmdEsci.UseVisualStyleBackColor = False
        '
        'cmdElabora
        '
        Me.cmdElabora.BackColor = System.Drawing.SystemColors.Control
        Me.cmdElabora.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdElabora.Enabled = False
        Me.cmdElabora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdElabora.Location = New System.Drawing.Point(220, 274)
        Me.cmdElabora.Name = "cmdElabora"
        Me.cmdElabora.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdElabora.Size = New System.Drawing.Size(154, 33)
        Me.cmdElabora.TabIndex = 9
        Me.cmdElabora.Text = "Avvio Elaborazione"
        Me.cmdElabora.UseVisualStyleBackColor = False
        '
        '_Label1_8
        '
        Me._Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.Color.Black
        Me._Label1_8.Location = New System.Drawing.Point(268, 324)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(217, 13)
        Me._Label1_8.TabIndex = 27
        Me._Label1_8.Text = "Esito Elaborazione"
        Me._Label1_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEsito
        '
        Me.lblEsito.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblEsito.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEsito.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEsito.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEsito.Location = New System.Drawing.Point(268, 344)
        Me.lblEsito.Name = "lblEsito"
        Me.lblEsito.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEsito.Size = New System.Drawing.Size(217, 49)
        Me.lblEsito.TabIndex = 26
        Me.lblEsito.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblScritte
        '
        Me.lblScritte.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblScritte.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblScritte.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScritte.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScritte.Location = New System.Drawing.Point(148, 372)
        Me.lblScritte.Name = "lblScritte"
        Me.lblScritte.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScritte.Size = New System.Drawing.Size(85, 21)
        Me.lblScritte.TabIndex = 24
        Me.lblScritte.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblElaborati
        '
        Me.lblElaborati.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblElaborati.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblElaborati.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblElaborati.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblElaborati.Location = New System.Drawing.Point(148, 344)
        Me.lblElaborati.Name = "lblElaborati"
        Me.lblElaborati.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblElaborati.Size = New System.Drawing.Size(85, 21)
        Me.lblElaborati.TabIndex = 23
        Me.lblElaborati.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDaLeggere
        '
        Me.lblDaLeggere.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblDaLeggere.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDaLeggere.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDaLeggere.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDaLeggere.Location = New System.Drawing.Point(148, 316)
        Me.lblDaLeggere.Name = "lblDaLeggere"
        Me.lblDaLeggere.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDaLeggere.Size = New System.Drawing.Size(85, 21)
        Me.lblDaLeggere.TabIndex = 22
        Me.lblDaLeggere.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_7
        '
        Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.Color.Black
        Me._Label1_7.Location = New System.Drawing.Point(20, 376)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(118, 13)
        Me._Label1_7.TabIndex = 21
        Me._Label1_7.Text = "Righe rifiuto scritte"
        Me._Label1_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.Color.Black
        Me._Label1_6.Location = New System.Drawing.Point(20, 348)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(118, 13)
        Me._Label1_6.TabIndex = 20
        Me._Label1_6.Text = "Movimenti elaborati"
        Me._Label1_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.Color.Black
        Me._Label1_5.Location = New System.Drawing.Point(20, 320)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(118, 13)
        Me._Label1_5.TabIndex = 19
        Me._Label1_5.Text = "Movimenti da leggere"
        Me._Label1_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDbArpa)
        Me.GroupBox1.Controls.Add(Me.cmdSfogliaDBARpa)
        Me.GroupBox1.Controls.Add(Me._Label1_0)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(574, 60)
        Me.GroupBox1.TabIndex = 42
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Percorso e Nome del Database di decodifica scaricato dal sito ARPA "
        '
        'txtDbArpa
        '
        Me.txtDbArpa.AcceptsReturn = True
        Me.txtDbArpa.BackColor = System.Drawing.SystemColors.Window
        Me.txtDbArpa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDbArpa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDbArpa.Location = New System.Drawing.Point(45, 25)
        Me.txtDbArpa.MaxLength = 0
        Me.txtDbArpa.Name = "txtDbArpa"
        Me.txtDbArpa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDbArpa.Size = New System.Drawing.Size(433, 20)
        Me.txtDbArpa.TabIndex = 0
        '
        'cmdSfogliaDBARpa
        '
        Me.cmdSfogliaDBARpa.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSfogliaDBARpa.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSfogliaDBARpa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSfogliaDBARpa.Location = New System.Drawing.Point(482, 24)
        Me.cmdSfogliaDBARpa.Name = "cmdSfogliaDBARpa"
        Me.cmdSfogliaDBARpa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSfogliaDBARpa.Size = New System.Drawing.Size(81, 21)
        Me.cmdSfogliaDBARpa.TabIndex = 1
        Me.cmdSfogliaDBARpa.Text = "Sfoglia ..."
        Me.cmdSfogliaDBARpa.UseVisualStyleBackColor = False
        '
        '_Label1_0
        '
        Me._Label1_0.AutoSize = True
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(6, 29)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(23, 13)
        Me._Label1_0.TabIndex = 44
        Me._Label1_0.Text = "File"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFileXML)
        Me.GroupBox2.Controls.Add(Me.cmdSfogliaXML)
        Me.GroupBox2.Controls.Add(Me._Label1_4)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 75)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(574, 60)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Percorso e Nome del file XML da creare "
        '
        'txtFileXML
        '
        Me.txtFileXML.AcceptsReturn = True
        Me.txtFileXML.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileXML.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileXML.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileXML.Location = New System.Drawing.Point(45, 25)
        Me.txtFileXML.MaxLength = 0
        Me.txtFileXML.Name = "txtFileXML"
        Me.txtFileXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileXML.Size = New System.Drawing.Size(433, 20)
        Me.txtFileXML.TabIndex = 2
        '
        'cmdSfogliaXML
        '
        Me.cmdSfogliaXML.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSfogliaXML.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSfogliaXML.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSfogliaXML.Location = New System.Drawing.Point(482, 24)
        Me.cmdSfogliaXML.Name = "cmdSfogliaXML"
        Me.cmdSfogliaXML.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSfogliaXML.Size = New System.Drawing.Size(81, 21)
        Me.cmdSfogliaXML.TabIndex = 3
        Me.cmdSfogliaXML.Text = "Sfoglia ..."
        Me.cmdSfogliaXML.UseVisualStyleBackColor = False
        '
        '_Label1_4
        '
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_4.Location = New System.Drawing.Point(6, 29)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(29, 15)
        Me._Label1_4.TabIndex = 41
        Me._Label1_4.Text = "File"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdCercaUnitàLocale)
        Me.GroupBox3.Controls.Add(Me.txtUnitaLocale)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 140)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(574, 60)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Unità locale"
        '
        'cmdCercaUnitàLocale
        '
        Me.cmdCercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCercaUnitàLocale.Location = New System.Drawing.Point(542, 25)
        Me.cmdCercaUnitàLocale.Name = "cmdCercaUnitàLocale"
        Me.cmdCercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.cmdCercaUnitàLocale.TabIndex = 5
        Me.cmdCercaUnitàLocale.Text = "..."
        Me.cmdCercaUnitàLocale.UseVisualStyleBackColor = False
        '
        'txtUnitaLocale
        '
        Me.txtUnitaLocale.AcceptsReturn = True
        Me.txtUnitaLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.txtUnitaLocale.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUnitaLocale.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUnitaLocale.Location = New System.Drawing.Point(6, 25)
        Me.txtUnitaLocale.MaxLength = 0
        Me.txtUnitaLocale.Multiline = True
        Me.txtUnitaLocale.Name = "txtUnitaLocale"
        Me.txtUnitaLocale.ReadOnly = True
        Me.txtUnitaLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUnitaLocale.Size = New System.Drawing.Size(530, 21)
        Me.txtUnitaLocale.TabIndex = 4
        '
        'GroupBoxPeriodo
        '
        Me.GroupBoxPeriodo.Controls.Add(Me.DataAL)
        Me.GroupBoxPeriodo.Controls.Add(Me.DataDAL)
        Me.GroupBoxPeriodo.Controls.Add(Me.cboMesi)
        Me.GroupBoxPeriodo.Controls.Add(Me._Label1_3)
        Me.GroupBoxPeriodo.Controls.Add(Me._Label1_2)
        Me.GroupBoxPeriodo.Controls.Add(Me._Label1_1)
        Me.GroupBoxPeriodo.Enabled = False
        Me.GroupBoxPeriodo.Location = New System.Drawing.Point(14, 205)
        Me.GroupBoxPeriodo.Name = "GroupBoxPeriodo"
        Me.GroupBoxPeriodo.Size = New System.Drawing.Size(571, 60)
        Me.GroupBoxPeriodo.TabIndex = 45
        Me.GroupBoxPeriodo.TabStop = False
        Me.GroupBoxPeriodo.Text = "Periodo di estrazione dei movimenti "
        '
        'cboMesi
        '
        Me.cboMesi.BackColor = System.Drawing.SystemColors.Window
        Me.cboMesi.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMesi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMesi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMesi.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMesi.Items.AddRange(New Object() {"Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"})
        Me.cboMesi.Location = New System.Drawing.Point(45, 25)
        Me.cboMesi.Name = "cboMesi"
        Me.cboMesi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMesi.Size = New System.Drawing.Size(149, 21)
        Me.cboMesi.TabIndex = 6
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_3.Location = New System.Drawing.Point(6, 29)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(33, 13)
        Me._Label1_3.TabIndex = 39
        Me._Label1_3.Text = "Mese"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.Color.Black
        Me._Label1_2.Location = New System.Drawing.Point(442, 29)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(16, 13)
        Me._Label1_2.TabIndex = 38
        Me._Label1_2.Text = "Al"
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.Color.Black
        Me._Label1_1.Location = New System.Drawing.Point(263, 29)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(74, 13)
        Me._Label1_1.TabIndex = 37
        Me._Label1_1.Text = "Movimenti Dal"
        '
        'DataAL
        '
        Me.DataAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataAL.Location = New System.Drawing.Point(463, 26)
        Me.DataAL.Name = "DataAL"
        Me.DataAL.Size = New System.Drawing.Size(90, 20)
        Me.DataAL.TabIndex = 60
        '
        'DataDAL
        '
        Me.DataDAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataDAL.Location = New System.Drawing.Point(343, 26)
        Me.DataDAL.Name = "DataDAL"
        Me.DataDAL.Size = New System.Drawing.Size(90, 20)
        Me.DataDAL.TabIndex = 59
        '
        'frmORSO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdEsci
        Me.ClientSize = New System.Drawing.Size(595, 403)
        Me.Controls.Add(Me.GroupBoxPeriodo)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.cmdElabora)
        Me.Controls.Add(Me._Label1_8)
        Me.Controls.Add(Me.lblEsito)
        Me.Controls.Add(Me.lblScritte)
        Me.Controls.Add(Me.lblElaborati)
        Me.Controls.Add(Me.lblDaLeggere)
        Me.Controls.Add(Me._Label1_7)
        Me.Controls.Add(Me._Label1_6)
        Me.Controls.Add(Me._Label1_5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(213, 156)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmORSO"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Elaborazione e Creazione file XML Scheda Impianti O.R.So."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBoxPeriodo.ResumeLayout(False)
        Me.GroupBoxPeriodo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtDbArpa As System.Windows.Forms.TextBox
    Public WithEvents cmdSfogliaDBARpa As System.Windows.Forms.Button
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtFileXML As System.Windows.Forms.TextBox
    Public WithEvents cmdSfogliaXML As System.Windows.Forms.Button
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents cmdCercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents txtUnitaLocale As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxPeriodo As System.Windows.Forms.GroupBox
    Public WithEvents cboMesi As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Friend WithEvents DataAL As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataDAL As System.Windows.Forms.DateTimePicker
#End Region
End Class
