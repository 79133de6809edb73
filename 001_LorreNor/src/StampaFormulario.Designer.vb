<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaFormulario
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
    Public WithEvents Anteprima As System.Windows.Forms.Button
    Public WithEvents Stampa As System.Windows.Forms.Button
    Public WithEvents ModuloStampa As System.Windows.Forms.ComboBox
    Public WithEvents _Modulo_6 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_5 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_4 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_3 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_2 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_1 As System.Windows.Forms.PictureBox
    Public WithEvents _Modulo_0 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Modulo As Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaFormulario))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Anteprima = New System.Windows.Forms.Button
        Me.Stampa = New System.Windows.Forms.Button
        Me.ModuloStampa = New System.Windows.Forms.ComboBox
        Me._Modulo_6 = New System.Windows.Forms.PictureBox
        Me._Modulo_5 = New System.Windows.Forms.PictureBox
        Me._Modulo_4 = New System.Windows.Forms.PictureBox
        Me._Modulo_3 = New System.Windows.Forms.PictureBox
        Me._Modulo_2 = New System.Windows.Forms.PictureBox
        Me._Modulo_1 = New System.Windows.Forms.PictureBox
        Me._Modulo_0 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Modulo = New Microsoft.VisualBasic.Compatibility.VB6.PictureBoxArray(Me.components)
        Me.CRP = New AxCrystal.AxCrystalReport
        CType(Me._Modulo_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Modulo_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Modulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CRP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Anteprima
        '
        Me.Anteprima.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Anteprima.BackColor = System.Drawing.SystemColors.Control
        Me.Anteprima.Cursor = System.Windows.Forms.Cursors.Default
        Me.Anteprima.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Anteprima.Location = New System.Drawing.Point(290, 227)
        Me.Anteprima.Name = "Anteprima"
        Me.Anteprima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Anteprima.Size = New System.Drawing.Size(71, 24)
        Me.Anteprima.TabIndex = 8
        Me.Anteprima.Text = "Anteprima"
        Me.Anteprima.UseVisualStyleBackColor = False
        '
        'Stampa
        '
        Me.Stampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Stampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stampa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stampa.Location = New System.Drawing.Point(215, 227)
        Me.Stampa.Name = "Stampa"
        Me.Stampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stampa.Size = New System.Drawing.Size(71, 24)
        Me.Stampa.TabIndex = 7
        Me.Stampa.Text = "Stampa"
        Me.Stampa.UseVisualStyleBackColor = False
        '
        'ModuloStampa
        '
        Me.ModuloStampa.BackColor = System.Drawing.SystemColors.Window
        Me.ModuloStampa.Cursor = System.Windows.Forms.Cursors.Default
        Me.ModuloStampa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModuloStampa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ModuloStampa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ModuloStampa.Location = New System.Drawing.Point(5, 20)
        Me.ModuloStampa.Name = "ModuloStampa"
        Me.ModuloStampa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ModuloStampa.Size = New System.Drawing.Size(356, 21)
        Me.ModuloStampa.TabIndex = 5
        '
        '_Modulo_6
        '
        Me._Modulo_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_6.Image = CType(resources.GetObject("_Modulo_6.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_6, CType(6, Short))
        Me._Modulo_6.Location = New System.Drawing.Point(800, 45)
        Me._Modulo_6.Name = "_Modulo_6"
        Me._Modulo_6.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_6.TabIndex = 17
        Me._Modulo_6.TabStop = False
        '
        '_Modulo_5
        '
        Me._Modulo_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_5.Image = CType(resources.GetObject("_Modulo_5.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_5, CType(5, Short))
        Me._Modulo_5.Location = New System.Drawing.Point(800, 45)
        Me._Modulo_5.Name = "_Modulo_5"
        Me._Modulo_5.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_5.TabIndex = 17
        Me._Modulo_5.TabStop = False
        '
        '_Modulo_4
        '
        Me._Modulo_4.BackColor = System.Drawing.SystemColors.Control
        Me._Modulo_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Modulo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Modulo_4.Image = CType(resources.GetObject("_Modulo_4.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_4, CType(4, Short))
        Me._Modulo_4.Location = New System.Drawing.Point(460, 525)
        Me._Modulo_4.Name = "_Modulo_4"
        Me._Modulo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Modulo_4.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_4.TabIndex = 1
        Me._Modulo_4.TabStop = False
        Me._Modulo_4.Visible = False
        '
        '_Modulo_3
        '
        Me._Modulo_3.BackColor = System.Drawing.SystemColors.Control
        Me._Modulo_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Modulo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Modulo_3.Image = CType(resources.GetObject("_Modulo_3.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_3, CType(3, Short))
        Me._Modulo_3.Location = New System.Drawing.Point(460, 365)
        Me._Modulo_3.Name = "_Modulo_3"
        Me._Modulo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Modulo_3.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_3.TabIndex = 2
        Me._Modulo_3.TabStop = False
        Me._Modulo_3.Visible = False
        '
        '_Modulo_2
        '
        Me._Modulo_2.BackColor = System.Drawing.SystemColors.Control
        Me._Modulo_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Modulo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Modulo_2.Image = CType(resources.GetObject("_Modulo_2.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_2, CType(2, Short))
        Me._Modulo_2.Location = New System.Drawing.Point(460, 205)
        Me._Modulo_2.Name = "_Modulo_2"
        Me._Modulo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Modulo_2.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_2.TabIndex = 0
        Me._Modulo_2.TabStop = False
        Me._Modulo_2.Visible = False
        '
        '_Modulo_1
        '
        Me._Modulo_1.BackColor = System.Drawing.SystemColors.Control
        Me._Modulo_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Modulo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Modulo_1.Image = CType(resources.GetObject("_Modulo_1.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_1, CType(1, Short))
        Me._Modulo_1.Location = New System.Drawing.Point(460, 45)
        Me._Modulo_1.Name = "_Modulo_1"
        Me._Modulo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Modulo_1.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me._Modulo_1.TabIndex = 4
        Me._Modulo_1.TabStop = False
        Me._Modulo_1.Visible = False
        '
        '_Modulo_0
        '
        Me._Modulo_0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._Modulo_0.BackColor = System.Drawing.SystemColors.Control
        Me._Modulo_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._Modulo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Modulo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Modulo_0.Image = CType(resources.GetObject("_Modulo_0.Image"), System.Drawing.Image)
        Me.Modulo.SetIndex(Me._Modulo_0, CType(0, Short))
        Me._Modulo_0.Location = New System.Drawing.Point(5, 45)
        Me._Modulo_0.Name = "_Modulo_0"
        Me._Modulo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Modulo_0.Size = New System.Drawing.Size(356, 172)
        Me._Modulo_0.TabIndex = 3
        Me._Modulo_0.TabStop = False
        Me._Modulo_0.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(151, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Modulo di Stampa"
        '
        'CRP
        '
        Me.CRP.Enabled = True
        Me.CRP.Location = New System.Drawing.Point(5, 223)
        Me.CRP.Name = "CRP"
        Me.CRP.OcxState = CType(resources.GetObject("CRP.OcxState"), System.Windows.Forms.AxHost.State)
        Me.CRP.Size = New System.Drawing.Size(28, 28)
        Me.CRP.TabIndex = 16
        '
        'StampaFormulario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(373, 263)
        Me.Controls.Add(Me.CRP)
        Me.Controls.Add(Me.Anteprima)
        Me.Controls.Add(Me.Stampa)
        Me.Controls.Add(Me.ModuloStampa)
        Me.Controls.Add(Me._Modulo_6)
        Me.Controls.Add(Me._Modulo_5)
        Me.Controls.Add(Me._Modulo_4)
        Me.Controls.Add(Me._Modulo_3)
        Me.Controls.Add(Me._Modulo_2)
        Me.Controls.Add(Me._Modulo_1)
        Me.Controls.Add(Me._Modulo_0)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(109, 132)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaFormulario"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stampa Formulario"
        CType(Me._Modulo_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Modulo_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Modulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CRP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents CRP As AxCrystal.AxCrystalReport
#End Region
End Class
