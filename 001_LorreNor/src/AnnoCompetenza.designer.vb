<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnnoCompetenza
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents PannelloPeriodo As System.Windows.Forms.Panel
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents ValoreSI As System.Windows.Forms.RadioButton
    Public WithEvents ValoreNO As System.Windows.Forms.RadioButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents PannelloSINO As System.Windows.Forms.Panel
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents Chiusura As System.Windows.Forms.Button
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents lblAnno As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnnoCompetenza))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Annulla = New System.Windows.Forms.Button
        Me.Conferma = New System.Windows.Forms.Button
        Me.Chiusura = New System.Windows.Forms.Button
        Me.PannelloPeriodo = New System.Windows.Forms.Panel
        Me.Anno = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._Label1_5 = New System.Windows.Forms.Label
        Me.PannelloSINO = New System.Windows.Forms.Panel
        Me.ValoreSI = New System.Windows.Forms.RadioButton
        Me.ValoreNO = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._Label1_1 = New System.Windows.Forms.Label
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_4 = New System.Windows.Forms.Label
        Me.lblAnno = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.PannelloPeriodo.SuspendLayout()
        CType(Me.Anno, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me.PannelloSINO.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(448, 220)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(76, 28)
        Me.Annulla.TabIndex = 14
        Me.Annulla.Text = "Annulla"
        Me.ToolTip1.SetToolTip(Me.Annulla, "Chiude senza effettuare elaborazioni")
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(320, 60)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(123, 68)
        Me.Conferma.TabIndex = 13
        Me.Conferma.Text = "Esegui Cambio Anno"
        Me.ToolTip1.SetToolTip(Me.Conferma, "Esegue le operazioni selezionate")
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Chiusura
        '
        Me.Chiusura.BackColor = System.Drawing.SystemColors.Control
        Me.Chiusura.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chiusura.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chiusura.Location = New System.Drawing.Point(320, 60)
        Me.Chiusura.Name = "Chiusura"
        Me.Chiusura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chiusura.Size = New System.Drawing.Size(123, 68)
        Me.Chiusura.TabIndex = 1
        Me.Chiusura.Text = "Esegui Chiusura Anno"
        Me.ToolTip1.SetToolTip(Me.Chiusura, "Effettua in sequenza tutte le operazioni elencate")
        Me.Chiusura.UseVisualStyleBackColor = False
        '
        'PannelloPeriodo
        '
        Me.PannelloPeriodo.BackColor = System.Drawing.SystemColors.Control
        Me.PannelloPeriodo.Controls.Add(Me.Anno)
        Me.PannelloPeriodo.Controls.Add(Me.Label12)
        Me.PannelloPeriodo.Cursor = System.Windows.Forms.Cursors.Default
        Me.PannelloPeriodo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PannelloPeriodo.Location = New System.Drawing.Point(280, 8)
        Me.PannelloPeriodo.Name = "PannelloPeriodo"
        Me.PannelloPeriodo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PannelloPeriodo.Size = New System.Drawing.Size(240, 33)
        Me.PannelloPeriodo.TabIndex = 18
        '
        'Anno
        '
        Me.Anno.Location = New System.Drawing.Point(147, 6)
        Me.Anno.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.Anno.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Anno.Name = "Anno"
        Me.Anno.Size = New System.Drawing.Size(59, 20)
        Me.Anno.TabIndex = 22
        Me.Anno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Anno.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(12, 9)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(129, 16)
        Me.Label12.TabIndex = 21
        Me.Label12.Text = "Imposta nuovo Anno"
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 48)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(525, 209)
        Me.SSTab1.TabIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._Label1_5)
        Me._SSTab1_TabPage0.Controls.Add(Me.PannelloSINO)
        Me._SSTab1_TabPage0.Controls.Add(Me.Conferma)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(517, 183)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Funzione di cambio anno."
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(20, 36)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(283, 41)
        Me._Label1_5.TabIndex = 15
        Me._Label1_5.Text = "E' possibile eseguire l'operazione di cambio anno, l'operazione di ricalcolo giac" & _
            "enze o entrambe."
        '
        'PannelloSINO
        '
        Me.PannelloSINO.BackColor = System.Drawing.SystemColors.Control
        Me.PannelloSINO.Controls.Add(Me.ValoreSI)
        Me.PannelloSINO.Controls.Add(Me.ValoreNO)
        Me.PannelloSINO.Controls.Add(Me.Label4)
        Me.PannelloSINO.Controls.Add(Me.Label6)
        Me.PannelloSINO.Controls.Add(Me.Label8)
        Me.PannelloSINO.Cursor = System.Windows.Forms.Cursors.Default
        Me.PannelloSINO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PannelloSINO.Location = New System.Drawing.Point(33, 89)
        Me.PannelloSINO.Name = "PannelloSINO"
        Me.PannelloSINO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PannelloSINO.Size = New System.Drawing.Size(240, 73)
        Me.PannelloSINO.TabIndex = 7
        '
        'ValoreSI
        '
        Me.ValoreSI.BackColor = System.Drawing.SystemColors.Control
        Me.ValoreSI.Cursor = System.Windows.Forms.Cursors.Default
        Me.ValoreSI.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ValoreSI.Location = New System.Drawing.Point(27, 47)
        Me.ValoreSI.Name = "ValoreSI"
        Me.ValoreSI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ValoreSI.Size = New System.Drawing.Size(71, 17)
        Me.ValoreSI.TabIndex = 9
        Me.ValoreSI.Text = "Sì "
        Me.ValoreSI.UseVisualStyleBackColor = False
        '
        'ValoreNO
        '
        Me.ValoreNO.BackColor = System.Drawing.SystemColors.Control
        Me.ValoreNO.Checked = True
        Me.ValoreNO.Cursor = System.Windows.Forms.Cursors.Default
        Me.ValoreNO.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ValoreNO.Location = New System.Drawing.Point(134, 47)
        Me.ValoreNO.Name = "ValoreNO"
        Me.ValoreNO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ValoreNO.Size = New System.Drawing.Size(72, 17)
        Me.ValoreNO.TabIndex = 8
        Me.ValoreNO.TabStop = True
        Me.ValoreNO.Text = "No "
        Me.ValoreNO.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(231, 28)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Vuoi calcolare le giacenze di fine anno attuale ed aggiornare le esistenze inizia" & _
            "li dell'anno seguente?"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(12, 43)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(96, 23)
        Me.Label6.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(120, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(96, 23)
        Me.Label8.TabIndex = 10
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage1.Controls.Add(Me.Chiusura)
        Me._SSTab1_TabPage1.Controls.Add(Me._Label1_0)
        Me._SSTab1_TabPage1.Controls.Add(Me._Label1_1)
        Me._SSTab1_TabPage1.Controls.Add(Me._Label1_2)
        Me._SSTab1_TabPage1.Controls.Add(Me._Label1_3)
        Me._SSTab1_TabPage1.Controls.Add(Me._Label1_4)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(517, 183)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Funzione di chiusura anno."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(265, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "- Rimuove la protezione dei valori delle esistenze iniziali"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(16, 21)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(235, 29)
        Me._Label1_0.TabIndex = 6
        Me._Label1_0.Text = "Con questa funzione si eseguono tutte le operazioni elencate qui sotto."
        '
        '_Label1_1
        '
        Me._Label1_1.AutoSize = True
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(32, 65)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(182, 13)
        Me._Label1_1.TabIndex = 5
        Me._Label1_1.Text = "-  Calcolo giacenze per il nuovo anno"
        '
        '_Label1_2
        '
        Me._Label1_2.AutoSize = True
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(32, 82)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(198, 13)
        Me._Label1_2.TabIndex = 4
        Me._Label1_2.Text = "-  Storicizzazione movimenti anno attuale"
        '
        '_Label1_3
        '
        Me._Label1_3.AutoSize = True
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(32, 99)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(193, 13)
        Me._Label1_3.TabIndex = 3
        Me._Label1_3.Text = "-  Azzeramento numerazioni progressive"
        '
        '_Label1_4
        '
        Me._Label1_4.AutoSize = True
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.SetIndex(Me._Label1_4, CType(4, Short))
        Me._Label1_4.Location = New System.Drawing.Point(40, 116)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(138, 13)
        Me._Label1_4.TabIndex = 2
        Me._Label1_4.Text = " (Nr. movimento, Nr registro)"
        '
        'lblAnno
        '
        Me.lblAnno.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblAnno.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAnno.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnno.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblAnno.Location = New System.Drawing.Point(156, 15)
        Me.lblAnno.Name = "lblAnno"
        Me.lblAnno.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAnno.Size = New System.Drawing.Size(61, 21)
        Me.lblAnno.TabIndex = 17
        Me.lblAnno.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(72, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(81, 16)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Anno attuale"
        '
        'AnnoCompetenza
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(540, 265)
        Me.Controls.Add(Me.PannelloPeriodo)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.lblAnno)
        Me.Controls.Add(Me.Label16)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AnnoCompetenza"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestione Anno di Competenza"
        Me.PannelloPeriodo.ResumeLayout(False)
        CType(Me.Anno, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me.PannelloSINO.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Anno As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
