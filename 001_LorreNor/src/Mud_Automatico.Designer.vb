<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Mud_Automatico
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
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
    Public WithEvents UnitàLocale As System.Windows.Forms.TextBox
    Public WithEvents txtAnno As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
    Public WithEvents lblAnno As System.Windows.Forms.Label
    Public WithEvents fraAzienda As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mud_Automatico))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdEsci = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.fraAzienda = New System.Windows.Forms.GroupBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.CercaUnitàLocale = New System.Windows.Forms.Button()
		Me.UnitàLocale = New System.Windows.Forms.TextBox()
		Me.txtAnno = New System.Windows.Forms.TextBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.DescrizioneDetentore = New System.Windows.Forms.Label()
		Me.lblAnno = New System.Windows.Forms.Label()
		Me.fraAzienda.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdEsci
		'
		Me.cmdEsci.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdEsci.BackColor = System.Drawing.SystemColors.Control
		Me.cmdEsci.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEsci.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdEsci.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEsci.Location = New System.Drawing.Point(447, 241)
		Me.cmdEsci.Name = "cmdEsci"
		Me.cmdEsci.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEsci.Size = New System.Drawing.Size(79, 29)
		Me.cmdEsci.TabIndex = 2
		Me.cmdEsci.Text = "Chiudi"
		Me.cmdEsci.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(363, 241)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(79, 29)
		Me.cmdOk.TabIndex = 1
		Me.cmdOk.Text = "Conferma"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'fraAzienda
		'
		Me.fraAzienda.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.fraAzienda.BackColor = System.Drawing.SystemColors.Control
		Me.fraAzienda.Controls.Add(Me.Label3)
		Me.fraAzienda.Controls.Add(Me.Label2)
		Me.fraAzienda.Controls.Add(Me.CercaUnitàLocale)
		Me.fraAzienda.Controls.Add(Me.UnitàLocale)
		Me.fraAzienda.Controls.Add(Me.txtAnno)
		Me.fraAzienda.Controls.Add(Me.Label1)
		Me.fraAzienda.Controls.Add(Me.DescrizioneDetentore)
		Me.fraAzienda.Controls.Add(Me.lblAnno)
		Me.fraAzienda.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraAzienda.Location = New System.Drawing.Point(6, 6)
		Me.fraAzienda.Name = "fraAzienda"
		Me.fraAzienda.Padding = New System.Windows.Forms.Padding(0)
		Me.fraAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAzienda.Size = New System.Drawing.Size(520, 223)
		Me.fraAzienda.TabIndex = 3
		Me.fraAzienda.TabStop = False
		Me.fraAzienda.Text = "Selezione delle unità locali abilitate per la creazione del MUD"
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(11, 135)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(476, 57)
		Me.Label3.TabIndex = 10
		Me.Label3.Text = resources.GetString("Label3.Text")
		'
		'Label2
		'
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(11, 102)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(479, 26)
		Me.Label2.TabIndex = 9
		Me.Label2.Text = "N.B.: Prima di effettuare la compilazione è OBBLIGATORIO aggiornare il codice IST" & _
            "AT " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Attività dell'azienda e reimpostare il com" & _
            "une della sede legale."
		'
		'CercaUnitàLocale
		'
		Me.CercaUnitàLocale.BackColor = System.Drawing.SystemColors.Control
		Me.CercaUnitàLocale.Cursor = System.Windows.Forms.Cursors.Default
		Me.CercaUnitàLocale.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CercaUnitàLocale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaUnitàLocale.Location = New System.Drawing.Point(496, 33)
		Me.CercaUnitàLocale.Name = "CercaUnitàLocale"
		Me.CercaUnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CercaUnitàLocale.Size = New System.Drawing.Size(21, 21)
		Me.CercaUnitàLocale.TabIndex = 6
		Me.CercaUnitàLocale.Text = "..."
		Me.CercaUnitàLocale.UseVisualStyleBackColor = False
		'
		'UnitàLocale
		'
		Me.UnitàLocale.AcceptsReturn = True
		Me.UnitàLocale.BackColor = System.Drawing.SystemColors.Window
		Me.UnitàLocale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.UnitàLocale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.UnitàLocale.Location = New System.Drawing.Point(14, 33)
		Me.UnitàLocale.MaxLength = 0
		Me.UnitàLocale.Multiline = True
		Me.UnitàLocale.Name = "UnitàLocale"
		Me.UnitàLocale.ReadOnly = True
		Me.UnitàLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UnitàLocale.Size = New System.Drawing.Size(476, 21)
		Me.UnitàLocale.TabIndex = 5
		'
		'txtAnno
		'
		Me.txtAnno.AcceptsReturn = True
		Me.txtAnno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtAnno.BackColor = System.Drawing.SystemColors.Window
		Me.txtAnno.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAnno.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAnno.Location = New System.Drawing.Point(412, 200)
		Me.txtAnno.MaxLength = 4
		Me.txtAnno.Name = "txtAnno"
		Me.txtAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAnno.Size = New System.Drawing.Size(78, 20)
		Me.txtAnno.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(11, 70)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(479, 32)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "NOTA: per abilitare le unità locali alla creazione del MUD si deve selezionare l'a" & _
            "pposita opzione presente nella gestione anagrafica aziende."
		'
		'DescrizioneDetentore
		'
		Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
		Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
		Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
		Me.DescrizioneDetentore.Location = New System.Drawing.Point(14, 18)
		Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
		Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DescrizioneDetentore.Size = New System.Drawing.Size(191, 16)
		Me.DescrizioneDetentore.TabIndex = 7
		Me.DescrizioneDetentore.Text = "Unità Locale"
		'
		'lblAnno
		'
		Me.lblAnno.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblAnno.AutoSize = True
		Me.lblAnno.BackColor = System.Drawing.SystemColors.Control
		Me.lblAnno.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAnno.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAnno.Location = New System.Drawing.Point(310, 202)
		Me.lblAnno.Name = "lblAnno"
		Me.lblAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAnno.Size = New System.Drawing.Size(103, 13)
		Me.lblAnno.TabIndex = 4
		Me.lblAnno.Text = "Anno dichiarazione :"
		'
		'Mud_Automatico
		'
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdEsci
		Me.ClientSize = New System.Drawing.Size(538, 282)
		Me.Controls.Add(Me.cmdEsci)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.fraAzienda)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(111, 137)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Mud_Automatico"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Compilazione automatica del MUD"
		Me.fraAzienda.ResumeLayout(False)
		Me.fraAzienda.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
#End Region
End Class
