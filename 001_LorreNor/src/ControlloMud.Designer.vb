Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlloMud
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
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents lblFooter As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents lblHeader As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlloMud))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Conferma = New System.Windows.Forms.Button
        Me.List1 = New System.Windows.Forms.ListBox
        Me.lblFooter = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.lblHeader = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmdEditAzienda = New System.Windows.Forms.Button
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(599, 319)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 3
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 14
        Me.List1.Location = New System.Drawing.Point(4, 48)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(666, 228)
        Me.List1.TabIndex = 1
        '
        'lblFooter
        '
        Me.lblFooter.BackColor = System.Drawing.SystemColors.Control
        Me.lblFooter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFooter.ForeColor = System.Drawing.Color.Red
        Me.Label1.SetIndex(Me.lblFooter, CType(2, Short))
        Me.lblFooter.Location = New System.Drawing.Point(8, 279)
        Me.lblFooter.Name = "lblFooter"
        Me.lblFooter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFooter.Size = New System.Drawing.Size(562, 44)
        Me.lblFooter.TabIndex = 4
        Me.lblFooter.Text = "Per generare il MUD è OBBLIGATORIO valorizzare correttamente tutti i dati indicati" & _
            ". IMPOSSIBILE CONTINUARE !" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Fare doppio-click sull'azienda per modificare l" & _
            "'anagrafica, quindi cliccare su conferma."
        Me.lblFooter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(8, 32)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(636, 14)
        Me._Label1_1.TabIndex = 2
        Me._Label1_1.Text = "Ragione Sociale                     Nome Insediamento                     Nr. Ri" & _
            "f.  "
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lblHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeader.ForeColor = System.Drawing.Color.Red
        Me.Label1.SetIndex(Me.lblHeader, CType(0, Short))
        Me.lblHeader.Location = New System.Drawing.Point(8, 8)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeader.Size = New System.Drawing.Size(634, 13)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Unità Locali con codice ISTAT DEL COMUNE non corretto o non valorizzato, oppure ME" & _
            "SI DI ATTIVITA' non impostati"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdEditAzienda
        '
        Me.cmdEditAzienda.Location = New System.Drawing.Point(484, 319)
        Me.cmdEditAzienda.Name = "cmdEditAzienda"
        Me.cmdEditAzienda.Size = New System.Drawing.Size(109, 24)
        Me.cmdEditAzienda.TabIndex = 5
        Me.cmdEditAzienda.Text = "Modifica azienda"
        Me.cmdEditAzienda.UseVisualStyleBackColor = True
        Me.cmdEditAzienda.Visible = False
        '
        'ControlloMud
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(682, 355)
        Me.Controls.Add(Me.cmdEditAzienda)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.lblFooter)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me.lblHeader)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(107, 134)
        Me.Name = "ControlloMud"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Risultati Controllo MUD"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdEditAzienda As System.Windows.Forms.Button
#End Region
End Class
