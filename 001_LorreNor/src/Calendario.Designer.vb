<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Calendario
#Region "Codice generato da Progettazione Windows Form "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
    End Sub
    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
#Region "Windows Form Designer generated code "
	Public WithEvents MonthView1 As AxMSComCtl2.AxMonthView
	Public WithEvents PictMouse As System.Windows.Forms.PictureBox
	Public WithEvents cmdModifica As System.Windows.Forms.Button
	Public WithEvents cmdElimina As System.Windows.Forms.Button
    Public WithEvents _optPro_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optPro_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents _optAtt_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optAtt_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optAtt_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdUscita As System.Windows.Forms.Button
	Public WithEvents cmdConferma As System.Windows.Forms.Button
    Public WithEvents _Text1_5 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_4 As System.Windows.Forms.TextBox
	Public WithEvents Periodo As System.Windows.Forms.ComboBox
    Public WithEvents _Text1_3 As System.Windows.Forms.TextBox
	Public WithEvents cmdCercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents _Text1_2 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_1 As System.Windows.Forms.TextBox
    Public WithEvents _Text1_0 As System.Windows.Forms.TextBox
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents lblIdAgenda As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents lblMeseAnno As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Text1 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents optAtt As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents optPro As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Calendario))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MonthView1 = New AxMSComCtl2.AxMonthView
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.PictMouse = New System.Windows.Forms.PictureBox
        Me.cmdModifica = New System.Windows.Forms.Button
        Me.cmdElimina = New System.Windows.Forms.Button
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me._optPro_1 = New System.Windows.Forms.RadioButton
        Me._optPro_0 = New System.Windows.Forms.RadioButton
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me._optAtt_2 = New System.Windows.Forms.RadioButton
        Me._optAtt_1 = New System.Windows.Forms.RadioButton
        Me._optAtt_0 = New System.Windows.Forms.RadioButton
        Me.cmdUscita = New System.Windows.Forms.Button
        Me.cmdConferma = New System.Windows.Forms.Button
        Me._Text1_5 = New System.Windows.Forms.TextBox
        Me._Text1_4 = New System.Windows.Forms.TextBox
        Me.Periodo = New System.Windows.Forms.ComboBox
        Me._Text1_3 = New System.Windows.Forms.TextBox
        Me.cmdCercaUnitàLocale = New System.Windows.Forms.Button
        Me._Text1_2 = New System.Windows.Forms.TextBox
        Me._Text1_1 = New System.Windows.Forms.TextBox
        Me._Text1_0 = New System.Windows.Forms.TextBox
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me.lblIdAgenda = New System.Windows.Forms.Label
        Me.lblMeseAnno = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Text1 = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.optAtt = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.optPro = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.gridAgenda2 = New System.Windows.Forms.DataGridView()
        Me.Lunedi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Martedi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Mercoledi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Giovedi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Venerdi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Sabato = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.MonthView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.PictMouse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optAtt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optPro, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridAgenda2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MonthView1
        '
        Me.MonthView1.Location = New System.Drawing.Point(4, 12)
        Me.MonthView1.Name = "MonthView1"
        Me.MonthView1.OcxState = CType(resources.GetObject("MonthView1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MonthView1.Size = New System.Drawing.Size(565, 168)
        Me.MonthView1.TabIndex = 1
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.PictMouse)
        Me.Frame1.Controls.Add(Me.cmdModifica)
        Me.Frame1.Controls.Add(Me.cmdElimina)
        Me.Frame1.Controls.Add(Me.Frame3)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.cmdUscita)
        Me.Frame1.Controls.Add(Me.cmdConferma)
        Me.Frame1.Controls.Add(Me._Text1_5)
        Me.Frame1.Controls.Add(Me._Text1_4)
        Me.Frame1.Controls.Add(Me.Periodo)
        Me.Frame1.Controls.Add(Me._Text1_3)
        Me.Frame1.Controls.Add(Me.cmdCercaUnitàLocale)
        Me.Frame1.Controls.Add(Me._Text1_2)
        Me.Frame1.Controls.Add(Me._Text1_1)
        Me.Frame1.Controls.Add(Me._Text1_0)
        Me.Frame1.Controls.Add(Me._Label1_6)
        Me.Frame1.Controls.Add(Me._Label1_5)
        Me.Frame1.Controls.Add(Me._Label1_4)
        Me.Frame1.Controls.Add(Me._Label1_3)
        Me.Frame1.Controls.Add(Me._Label1_2)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.Controls.Add(Me._Label1_0)
        Me.Frame1.Controls.Add(Me.lblIdAgenda)
        Me.Frame1.ForeColor = System.Drawing.Color.Blue
        Me.Frame1.Location = New System.Drawing.Point(576, 4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(305, 549)
        Me.Frame1.TabIndex = 18
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Dati Attività Programmata"
        '
        'PictMouse
        '
        Me.PictMouse.BackColor = System.Drawing.SystemColors.Control
        Me.PictMouse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictMouse.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictMouse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictMouse.Image = CType(resources.GetObject("PictMouse.Image"), System.Drawing.Image)
        Me.PictMouse.Location = New System.Drawing.Point(8, 184)
        Me.PictMouse.Name = "PictMouse"
        Me.PictMouse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictMouse.Size = New System.Drawing.Size(33, 33)
        Me.PictMouse.TabIndex = 31
        Me.PictMouse.TabStop = False
        Me.PictMouse.Visible = False
        '
        'cmdModifica
        '
        Me.cmdModifica.BackColor = System.Drawing.SystemColors.Control
        Me.cmdModifica.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdModifica.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdModifica.Location = New System.Drawing.Point(217, 21)
        Me.cmdModifica.Name = "cmdModifica"
        Me.cmdModifica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdModifica.Size = New System.Drawing.Size(78, 24)
        Me.cmdModifica.TabIndex = 30
        Me.cmdModifica.Text = "<- Modifica"
        Me.cmdModifica.UseVisualStyleBackColor = False
        '
        'cmdElimina
        '
        Me.cmdElimina.BackColor = System.Drawing.SystemColors.Control
        Me.cmdElimina.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdElimina.Enabled = False
        Me.cmdElimina.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdElimina.Location = New System.Drawing.Point(104, 512)
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdElimina.Size = New System.Drawing.Size(95, 28)
        Me.cmdElimina.TabIndex = 16
        Me.cmdElimina.Text = "Elimina Attività"
        Me.cmdElimina.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me._optPro_1)
        Me.Frame3.Controls.Add(Me._optPro_0)
        Me.Frame3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame3.Location = New System.Drawing.Point(4, 424)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(297, 70)
        Me.Frame3.TabIndex = 27
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Programmazione"
        '
        '_optPro_1
        '
        Me._optPro_1.BackColor = System.Drawing.SystemColors.Control
        Me._optPro_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPro_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPro.SetIndex(Me._optPro_1, CType(1, Short))
        Me._optPro_1.Location = New System.Drawing.Point(20, 44)
        Me._optPro_1.Name = "_optPro_1"
        Me._optPro_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPro_1.Size = New System.Drawing.Size(249, 20)
        Me._optPro_1.TabIndex = 14
        Me._optPro_1.TabStop = True
        Me._optPro_1.Text = "Genera le prossime attività per un anno"
        Me._optPro_1.UseVisualStyleBackColor = False
        '
        '_optPro_0
        '
        Me._optPro_0.BackColor = System.Drawing.SystemColors.Control
        Me._optPro_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPro_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPro.SetIndex(Me._optPro_0, CType(0, Short))
        Me._optPro_0.Location = New System.Drawing.Point(20, 20)
        Me._optPro_0.Name = "_optPro_0"
        Me._optPro_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPro_0.Size = New System.Drawing.Size(249, 20)
        Me._optPro_0.TabIndex = 13
        Me._optPro_0.TabStop = True
        Me._optPro_0.Text = "Genera una sola attività successiva a questa"
        Me._optPro_0.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me._optAtt_2)
        Me.Frame2.Controls.Add(Me._optAtt_1)
        Me.Frame2.Controls.Add(Me._optAtt_0)
        Me.Frame2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Frame2.Location = New System.Drawing.Point(4, 364)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(297, 49)
        Me.Frame2.TabIndex = 26
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Stato dell'attività"
        '
        '_optAtt_2
        '
        Me._optAtt_2.BackColor = System.Drawing.SystemColors.Control
        Me._optAtt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAtt_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAtt.SetIndex(Me._optAtt_2, CType(2, Short))
        Me._optAtt_2.Location = New System.Drawing.Point(208, 20)
        Me._optAtt_2.Name = "_optAtt_2"
        Me._optAtt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAtt_2.Size = New System.Drawing.Size(73, 20)
        Me._optAtt_2.TabIndex = 12
        Me._optAtt_2.TabStop = True
        Me._optAtt_2.Text = "Annullata"
        Me._optAtt_2.UseVisualStyleBackColor = False
        '
        '_optAtt_1
        '
        Me._optAtt_1.BackColor = System.Drawing.SystemColors.Control
        Me._optAtt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAtt_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAtt.SetIndex(Me._optAtt_1, CType(1, Short))
        Me._optAtt_1.Location = New System.Drawing.Point(112, 20)
        Me._optAtt_1.Name = "_optAtt_1"
        Me._optAtt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAtt_1.Size = New System.Drawing.Size(73, 20)
        Me._optAtt_1.TabIndex = 11
        Me._optAtt_1.TabStop = True
        Me._optAtt_1.Text = "Fatta"
        Me._optAtt_1.UseVisualStyleBackColor = False
        '
        '_optAtt_0
        '
        Me._optAtt_0.BackColor = System.Drawing.SystemColors.Control
        Me._optAtt_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAtt_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAtt.SetIndex(Me._optAtt_0, CType(0, Short))
        Me._optAtt_0.Location = New System.Drawing.Point(20, 20)
        Me._optAtt_0.Name = "_optAtt_0"
        Me._optAtt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAtt_0.Size = New System.Drawing.Size(73, 20)
        Me._optAtt_0.TabIndex = 10
        Me._optAtt_0.TabStop = True
        Me._optAtt_0.Text = "Da fare"
        Me._optAtt_0.UseVisualStyleBackColor = False
        '
        'cmdUscita
        '
        Me.cmdUscita.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUscita.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUscita.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUscita.Location = New System.Drawing.Point(204, 512)
        Me.cmdUscita.Name = "cmdUscita"
        Me.cmdUscita.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUscita.Size = New System.Drawing.Size(95, 28)
        Me.cmdUscita.TabIndex = 17
        Me.cmdUscita.Text = "Uscita"
        Me.cmdUscita.UseVisualStyleBackColor = False
        '
        'cmdConferma
        '
        Me.cmdConferma.BackColor = System.Drawing.SystemColors.Control
        Me.cmdConferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdConferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdConferma.Location = New System.Drawing.Point(4, 512)
        Me.cmdConferma.Name = "cmdConferma"
        Me.cmdConferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdConferma.Size = New System.Drawing.Size(95, 28)
        Me.cmdConferma.TabIndex = 15
        Me.cmdConferma.Text = "Salva Attività"
        Me.cmdConferma.UseVisualStyleBackColor = False
        '
        '_Text1_5
        '
        Me._Text1_5.AcceptsReturn = True
        Me._Text1_5.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_5, CType(5, Short))
        Me._Text1_5.Location = New System.Drawing.Point(208, 320)
        Me._Text1_5.MaxLength = 10
        Me._Text1_5.Name = "_Text1_5"
        Me._Text1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_5.Size = New System.Drawing.Size(85, 20)
        Me._Text1_5.TabIndex = 9
        Me._Text1_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Text1_4
        '
        Me._Text1_4.AcceptsReturn = True
        Me._Text1_4.BackColor = System.Drawing.SystemColors.Window
        Me._Text1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_4, CType(4, Short))
        Me._Text1_4.Location = New System.Drawing.Point(48, 320)
        Me._Text1_4.MaxLength = 10
        Me._Text1_4.Name = "_Text1_4"
        Me._Text1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_4.Size = New System.Drawing.Size(93, 20)
        Me._Text1_4.TabIndex = 8
        Me._Text1_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Periodo
        '
        Me.Periodo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Periodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Periodo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Periodo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Periodo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Periodo.Location = New System.Drawing.Point(48, 276)
        Me.Periodo.Name = "Periodo"
        Me.Periodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Periodo.Size = New System.Drawing.Size(244, 21)
        Me.Periodo.TabIndex = 7
        '
        '_Text1_3
        '
        Me._Text1_3.AcceptsReturn = True
        Me._Text1_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Text1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_3, CType(3, Short))
        Me._Text1_3.Location = New System.Drawing.Point(48, 132)
        Me._Text1_3.MaxLength = 250
        Me._Text1_3.Multiline = True
        Me._Text1_3.Name = "_Text1_3"
        Me._Text1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._Text1_3.Size = New System.Drawing.Size(244, 128)
        Me._Text1_3.TabIndex = 6
        '
        'cmdCercaUnitàLocale
        '
        Me.cmdCercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCercaUnitàLocale.Location = New System.Drawing.Point(272, 64)
        Me.cmdCercaUnitàLocale.Name = "cmdCercaUnitàLocale"
        Me.cmdCercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
        Me.cmdCercaUnitàLocale.TabIndex = 5
        Me.cmdCercaUnitàLocale.Text = "..."
        Me.cmdCercaUnitàLocale.UseVisualStyleBackColor = False
        '
        '_Text1_2
        '
        Me._Text1_2.AcceptsReturn = True
        Me._Text1_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Text1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_2, CType(2, Short))
        Me._Text1_2.Location = New System.Drawing.Point(48, 64)
        Me._Text1_2.MaxLength = 0
        Me._Text1_2.Multiline = True
        Me._Text1_2.Name = "_Text1_2"
        Me._Text1_2.ReadOnly = True
        Me._Text1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_2.Size = New System.Drawing.Size(221, 53)
        Me._Text1_2.TabIndex = 4
        '
        '_Text1_1
        '
        Me._Text1_1.AcceptsReturn = True
        Me._Text1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Text1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_1, CType(1, Short))
        Me._Text1_1.Location = New System.Drawing.Point(153, 24)
        Me._Text1_1.MaxLength = 0
        Me._Text1_1.Name = "_Text1_1"
        Me._Text1_1.ReadOnly = True
        Me._Text1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_1.Size = New System.Drawing.Size(57, 20)
        Me._Text1_1.TabIndex = 3
        Me._Text1_1.TabStop = False
        Me._Text1_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Text1_0
        '
        Me._Text1_0.AcceptsReturn = True
        Me._Text1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me._Text1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Text1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.SetIndex(Me._Text1_0, CType(0, Short))
        Me._Text1_0.Location = New System.Drawing.Point(48, 24)
        Me._Text1_0.MaxLength = 0
        Me._Text1_0.Name = "_Text1_0"
        Me._Text1_0.ReadOnly = True
        Me._Text1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Text1_0.Size = New System.Drawing.Size(73, 20)
        Me._Text1_0.TabIndex = 2
        Me._Text1_0.TabStop = False
        Me._Text1_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Label1_6
        '
        Me._Label1_6.AutoSize = True
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(168, 324)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(44, 13)
        Me._Label1_6.TabIndex = 25
        Me._Label1_6.Text = "Ricavo "
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(4, 324)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(40, 13)
        Me._Label1_5.TabIndex = 24
        Me._Label1_5.Text = "Costo "
        Me._Label1_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_4
        '
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(3, 280)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(43, 13)
        Me._Label1_4.TabIndex = 23
        Me._Label1_4.Text = "Periodo "
        Me._Label1_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(4, 136)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(40, 13)
        Me._Label1_3.TabIndex = 22
        Me._Label1_3.Text = "Attività "
        Me._Label1_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(4, 68)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(40, 13)
        Me._Label1_2.TabIndex = 21
        Me._Label1_2.Text = "Cliente "
        Me._Label1_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(129, 28)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(24, 13)
        Me._Label1_1.TabIndex = 20
        Me._Label1_1.Text = "Ora"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(4, 28)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(40, 13)
        Me._Label1_0.TabIndex = 19
        Me._Label1_0.Text = "Data"
        Me._Label1_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIdAgenda
        '
        Me.lblIdAgenda.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblIdAgenda.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIdAgenda.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIdAgenda.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIdAgenda.Location = New System.Drawing.Point(4, 12)
        Me.lblIdAgenda.Name = "lblIdAgenda"
        Me.lblIdAgenda.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIdAgenda.Size = New System.Drawing.Size(29, 21)
        Me.lblIdAgenda.TabIndex = 29
        Me.lblIdAgenda.Visible = False
        '
        'lblMeseAnno
        '
        Me.lblMeseAnno.BackColor = System.Drawing.Color.FromArgb(CType(CType(183, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblMeseAnno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeseAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeseAnno.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMeseAnno.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMeseAnno.Location = New System.Drawing.Point(4, 192)
        Me.lblMeseAnno.Name = "lblMeseAnno"
        Me.lblMeseAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMeseAnno.Size = New System.Drawing.Size(566, 29)
        Me.lblMeseAnno.TabIndex = 28
        Me.lblMeseAnno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'gridAgenda2
        '
        Me.gridAgenda2.AllowUserToAddRows = False
        Me.gridAgenda2.AllowUserToDeleteRows = False
        Me.gridAgenda2.AllowUserToResizeColumns = False
        Me.gridAgenda2.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        Me.gridAgenda2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.gridAgenda2.BackgroundColor = System.Drawing.Color.Lavender
        Me.gridAgenda2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gridAgenda2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridAgenda2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridAgenda2.ColumnHeadersHeight = 35
        Me.gridAgenda2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridAgenda2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Lunedi, Me.Martedi, Me.Mercoledi, Me.Giovedi, Me.Venerdi, Me.Sabato})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridAgenda2.DefaultCellStyle = DataGridViewCellStyle1
        Me.gridAgenda2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gridAgenda2.EnableHeadersVisualStyles = False
        Me.gridAgenda2.Location = New System.Drawing.Point(7, 226)
        Me.gridAgenda2.MultiSelect = False
        Me.gridAgenda2.Name = "gridAgenda2"
        Me.gridAgenda2.ReadOnly = True
        Me.gridAgenda2.RowHeadersWidth = 67
        Me.gridAgenda2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.LightSkyBlue
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        Me.gridAgenda2.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.gridAgenda2.RowTemplate.Height = 24
        Me.gridAgenda2.RowTemplate.ReadOnly = True
        Me.gridAgenda2.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridAgenda2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.gridAgenda2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.gridAgenda2.ShowCellToolTips = False
        Me.gridAgenda2.ShowEditingIcon = False
        Me.gridAgenda2.Size = New System.Drawing.Size(561, 327)
        Me.gridAgenda2.TabIndex = 29
        '
        'Lunedi
        '
        Me.Lunedi.HeaderText = "Lunedi"
        Me.Lunedi.Name = "Lunedi"
        Me.Lunedi.ReadOnly = True
        Me.Lunedi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Lunedi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Lunedi.Width = 82
        '
        'Martedi
        '
        Me.Martedi.HeaderText = "Martedi"
        Me.Martedi.Name = "Martedi"
        Me.Martedi.ReadOnly = True
        Me.Martedi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Martedi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Martedi.Width = 82
        '
        'Mercoledi
        '
        Me.Mercoledi.HeaderText = "Mercoledi"
        Me.Mercoledi.Name = "Mercoledi"
        Me.Mercoledi.ReadOnly = True
        Me.Mercoledi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Mercoledi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Mercoledi.Width = 82
        '
        'Giovedi
        '
        Me.Giovedi.HeaderText = "Giovedi"
        Me.Giovedi.Name = "Giovedi"
        Me.Giovedi.ReadOnly = True
        Me.Giovedi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Giovedi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Giovedi.Width = 82
        '
        'Venerdi
        '
        Me.Venerdi.HeaderText = "Venerdi"
        Me.Venerdi.Name = "Venerdi"
        Me.Venerdi.ReadOnly = True
        Me.Venerdi.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Venerdi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Venerdi.Width = 82
        '
        'Sabato
        '
        Me.Sabato.HeaderText = "Sabato"
        Me.Sabato.Name = "Sabato"
        Me.Sabato.ReadOnly = True
        Me.Sabato.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Sabato.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Sabato.Width = 82
        '
        'Calendario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(886, 559)
        Me.Controls.Add(Me.gridAgenda2)
        Me.Controls.Add(Me.MonthView1)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.lblMeseAnno)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(109, 135)
        Me.Name = "Calendario"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestione Scadenzario Trasporti"
        CType(Me.MonthView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.PictMouse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optAtt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optPro, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridAgenda2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridAgenda2 As System.Windows.Forms.DataGridView
    Friend WithEvents Lunedi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Martedi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Mercoledi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Giovedi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Venerdi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Sabato As System.Windows.Forms.DataGridViewTextBoxColumn
#End Region
End Class
