<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRicercaMov
#Region "Codice generato da Progettazione Windows Form "
    Public ToolTip1 As ToolTip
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
    Public WithEvents chkDettaglio As System.Windows.Forms.CheckBox
    Public WithEvents AzzeraRifiuto As System.Windows.Forms.Button
    Public WithEvents _AzzeraUnitàLocale_3 As System.Windows.Forms.Button
    Public WithEvents _AzzeraUnitàLocale_2 As System.Windows.Forms.Button
    Public WithEvents _AzzeraUnitàLocale_1 As System.Windows.Forms.Button
    Public WithEvents _AzzeraUnitàLocale_0 As System.Windows.Forms.Button
    Public WithEvents cmdAzzera As System.Windows.Forms.Button
    Public WithEvents Quantità As System.Windows.Forms.TextBox
    Public WithEvents NumeroFormulario As System.Windows.Forms.TextBox
    Public WithEvents Rifiuto As ComboBox
    Public WithEvents _UnitàLocale_0 As System.Windows.Forms.TextBox
    Public WithEvents _CercaUnitàLocale_0 As System.Windows.Forms.Button
    Public WithEvents _CercaUnitàLocale_1 As System.Windows.Forms.Button
    Public WithEvents _UnitàLocale_1 As System.Windows.Forms.TextBox
    Public WithEvents _CercaUnitàLocale_2 As System.Windows.Forms.Button
    Public WithEvents _UnitàLocale_2 As System.Windows.Forms.TextBox
    Public WithEvents _CercaUnitàLocale_3 As System.Windows.Forms.Button
    Public WithEvents _UnitàLocale_3 As System.Windows.Forms.TextBox
    Public WithEvents cmdAnnulla As System.Windows.Forms.Button
    Public WithEvents cmdRicerca As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents DescrizioneDetentore As System.Windows.Forms.Label
    Public WithEvents DescrizioneTrasportatore As System.Windows.Forms.Label
    Public WithEvents DescrizioneDestinatario As System.Windows.Forms.Label
    Public WithEvents DescrizioneIntermediario As System.Windows.Forms.Label
    Public WithEvents AzzeraUnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents CercaUnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents UnitàLocale As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRicercaMov))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.rbSearchTypeOR = New System.Windows.Forms.RadioButton
        Me.rbSearchTypeAND = New System.Windows.Forms.RadioButton
        Me.cmdClearClassiPericolo = New System.Windows.Forms.Button
        Me.chkDettaglio = New System.Windows.Forms.CheckBox
        Me.AzzeraRifiuto = New System.Windows.Forms.Button
        Me._AzzeraUnitàLocale_3 = New System.Windows.Forms.Button
        Me._AzzeraUnitàLocale_2 = New System.Windows.Forms.Button
        Me._AzzeraUnitàLocale_1 = New System.Windows.Forms.Button
        Me._AzzeraUnitàLocale_0 = New System.Windows.Forms.Button
        Me.cmdAzzera = New System.Windows.Forms.Button
        Me.Quantità = New System.Windows.Forms.TextBox
        Me.NumeroFormulario = New System.Windows.Forms.TextBox
        Me.Rifiuto = New System.Windows.Forms.ComboBox
        Me._UnitàLocale_0 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_0 = New System.Windows.Forms.Button
        Me._CercaUnitàLocale_1 = New System.Windows.Forms.Button
        Me._UnitàLocale_1 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_2 = New System.Windows.Forms.Button
        Me._UnitàLocale_2 = New System.Windows.Forms.TextBox
        Me._CercaUnitàLocale_3 = New System.Windows.Forms.Button
        Me._UnitàLocale_3 = New System.Windows.Forms.TextBox
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdRicerca = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.DescrizioneDetentore = New System.Windows.Forms.Label
        Me.DescrizioneTrasportatore = New System.Windows.Forms.Label
        Me.DescrizioneDestinatario = New System.Windows.Forms.Label
        Me.DescrizioneIntermediario = New System.Windows.Forms.Label
        Me.AzzeraUnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._AzzeraUnitàLocale_4 = New System.Windows.Forms.Button
        Me.CercaUnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me._CercaUnitàLocale_4 = New System.Windows.Forms.Button
        Me.UnitàLocale = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me._UnitàLocale_4 = New System.Windows.Forms.TextBox
        Me.DataMovimentoDA = New System.Windows.Forms.DateTimePicker
        Me.DataMovimentoA = New System.Windows.Forms.DateTimePicker
        Me.DataFormulario = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        CType(Me.AzzeraUnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'rbSearchTypeOR
        '
        Me.rbSearchTypeOR.AutoSize = True
        Me.rbSearchTypeOR.Checked = True
        Me.rbSearchTypeOR.Location = New System.Drawing.Point(277, 58)
        Me.rbSearchTypeOR.Name = "rbSearchTypeOR"
        Me.rbSearchTypeOR.Size = New System.Drawing.Size(81, 17)
        Me.rbSearchTypeOR.TabIndex = 1
        Me.rbSearchTypeOR.TabStop = True
        Me.rbSearchTypeOR.Text = "Almeno una"
        Me.ToolTip1.SetToolTip(Me.rbSearchTypeOR, "Filtra i movimenti che contengono almeno una delle classi specificate")
        Me.rbSearchTypeOR.UseVisualStyleBackColor = True
        '
        'rbSearchTypeAND
        '
        Me.rbSearchTypeAND.AutoSize = True
        Me.rbSearchTypeAND.Location = New System.Drawing.Point(277, 81)
        Me.rbSearchTypeAND.Name = "rbSearchTypeAND"
        Me.rbSearchTypeAND.Size = New System.Drawing.Size(50, 17)
        Me.rbSearchTypeAND.TabIndex = 2
        Me.rbSearchTypeAND.Text = "Tutte"
        Me.ToolTip1.SetToolTip(Me.rbSearchTypeAND, "Filtra i movimenti che contengono tutte le classi specificate")
        Me.rbSearchTypeAND.UseVisualStyleBackColor = True
        '
        'cmdClearClassiPericolo
        '
        Me.cmdClearClassiPericolo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearClassiPericolo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearClassiPericolo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearClassiPericolo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearClassiPericolo.Image = CType(resources.GetObject("cmdClearClassiPericolo.Image"), System.Drawing.Image)
        Me.cmdClearClassiPericolo.Location = New System.Drawing.Point(339, 19)
        Me.cmdClearClassiPericolo.Name = "cmdClearClassiPericolo"
        Me.cmdClearClassiPericolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearClassiPericolo.Size = New System.Drawing.Size(21, 21)
        Me.cmdClearClassiPericolo.TabIndex = 3
        Me.cmdClearClassiPericolo.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.cmdClearClassiPericolo, "Deseleziona tutte le classi di pericolo")
        Me.cmdClearClassiPericolo.UseVisualStyleBackColor = False
        '
        'chkDettaglio
        '
        Me.chkDettaglio.BackColor = System.Drawing.SystemColors.Control
        Me.chkDettaglio.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDettaglio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDettaglio.Location = New System.Drawing.Point(94, 355)
        Me.chkDettaglio.Name = "chkDettaglio"
        Me.chkDettaglio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDettaglio.Size = New System.Drawing.Size(217, 19)
        Me.chkDettaglio.TabIndex = 22
        Me.chkDettaglio.Text = "Visualizza tutte le righe del movimento"
        Me.chkDettaglio.UseVisualStyleBackColor = False
        '
        'AzzeraRifiuto
        '
        Me.AzzeraRifiuto.BackColor = System.Drawing.SystemColors.Control
        Me.AzzeraRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.AzzeraRifiuto.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AzzeraRifiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AzzeraRifiuto.Image = CType(resources.GetObject("AzzeraRifiuto.Image"), System.Drawing.Image)
        Me.AzzeraRifiuto.Location = New System.Drawing.Point(624, 197)
        Me.AzzeraRifiuto.Name = "AzzeraRifiuto"
        Me.AzzeraRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AzzeraRifiuto.Size = New System.Drawing.Size(21, 21)
        Me.AzzeraRifiuto.TabIndex = 18
        Me.AzzeraRifiuto.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AzzeraRifiuto.UseVisualStyleBackColor = False
        '
        '_AzzeraUnitàLocale_3
        '
        Me._AzzeraUnitàLocale_3.BackColor = System.Drawing.SystemColors.Control
        Me._AzzeraUnitàLocale_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._AzzeraUnitàLocale_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AzzeraUnitàLocale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AzzeraUnitàLocale_3.Image = CType(resources.GetObject("_AzzeraUnitàLocale_3.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.SetIndex(Me._AzzeraUnitàLocale_3, CType(3, Short))
        Me._AzzeraUnitàLocale_3.Location = New System.Drawing.Point(624, 134)
        Me._AzzeraUnitàLocale_3.Name = "_AzzeraUnitàLocale_3"
        Me._AzzeraUnitàLocale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._AzzeraUnitàLocale_3.Size = New System.Drawing.Size(21, 21)
        Me._AzzeraUnitàLocale_3.TabIndex = 13
        Me._AzzeraUnitàLocale_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._AzzeraUnitàLocale_3.UseVisualStyleBackColor = False
        '
        '_AzzeraUnitàLocale_2
        '
        Me._AzzeraUnitàLocale_2.BackColor = System.Drawing.SystemColors.Control
        Me._AzzeraUnitàLocale_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._AzzeraUnitàLocale_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AzzeraUnitàLocale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AzzeraUnitàLocale_2.Image = CType(resources.GetObject("_AzzeraUnitàLocale_2.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.SetIndex(Me._AzzeraUnitàLocale_2, CType(2, Short))
        Me._AzzeraUnitàLocale_2.Location = New System.Drawing.Point(624, 107)
        Me._AzzeraUnitàLocale_2.Name = "_AzzeraUnitàLocale_2"
        Me._AzzeraUnitàLocale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._AzzeraUnitàLocale_2.Size = New System.Drawing.Size(21, 21)
        Me._AzzeraUnitàLocale_2.TabIndex = 10
        Me._AzzeraUnitàLocale_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._AzzeraUnitàLocale_2.UseVisualStyleBackColor = False
        '
        '_AzzeraUnitàLocale_1
        '
        Me._AzzeraUnitàLocale_1.BackColor = System.Drawing.SystemColors.Control
        Me._AzzeraUnitàLocale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._AzzeraUnitàLocale_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AzzeraUnitàLocale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AzzeraUnitàLocale_1.Image = CType(resources.GetObject("_AzzeraUnitàLocale_1.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.SetIndex(Me._AzzeraUnitàLocale_1, CType(1, Short))
        Me._AzzeraUnitàLocale_1.Location = New System.Drawing.Point(624, 80)
        Me._AzzeraUnitàLocale_1.Name = "_AzzeraUnitàLocale_1"
        Me._AzzeraUnitàLocale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._AzzeraUnitàLocale_1.Size = New System.Drawing.Size(21, 21)
        Me._AzzeraUnitàLocale_1.TabIndex = 7
        Me._AzzeraUnitàLocale_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._AzzeraUnitàLocale_1.UseVisualStyleBackColor = False
        '
        '_AzzeraUnitàLocale_0
        '
        Me._AzzeraUnitàLocale_0.BackColor = System.Drawing.SystemColors.Control
        Me._AzzeraUnitàLocale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._AzzeraUnitàLocale_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AzzeraUnitàLocale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AzzeraUnitàLocale_0.Image = CType(resources.GetObject("_AzzeraUnitàLocale_0.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.SetIndex(Me._AzzeraUnitàLocale_0, CType(0, Short))
        Me._AzzeraUnitàLocale_0.Location = New System.Drawing.Point(624, 53)
        Me._AzzeraUnitàLocale_0.Name = "_AzzeraUnitàLocale_0"
        Me._AzzeraUnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._AzzeraUnitàLocale_0.Size = New System.Drawing.Size(21, 21)
        Me._AzzeraUnitàLocale_0.TabIndex = 4
        Me._AzzeraUnitàLocale_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._AzzeraUnitàLocale_0.UseVisualStyleBackColor = False
        '
        'cmdAzzera
        '
        Me.cmdAzzera.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAzzera.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAzzera.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAzzera.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAzzera.Location = New System.Drawing.Point(488, 351)
        Me.cmdAzzera.Name = "cmdAzzera"
        Me.cmdAzzera.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAzzera.Size = New System.Drawing.Size(81, 25)
        Me.cmdAzzera.TabIndex = 24
        Me.cmdAzzera.Text = "Azzera Filtro"
        Me.cmdAzzera.UseVisualStyleBackColor = False
        '
        'Quantità
        '
        Me.Quantità.BackColor = System.Drawing.Color.White
        Me.Quantità.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Quantità.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Quantità.Location = New System.Drawing.Point(94, 224)
        Me.Quantità.MaxLength = 10
        Me.Quantità.Multiline = True
        Me.Quantità.Name = "Quantità"
        Me.Quantità.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Quantità.Size = New System.Drawing.Size(106, 21)
        Me.Quantità.TabIndex = 19
        Me.Quantità.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'NumeroFormulario
        '
        Me.NumeroFormulario.BackColor = System.Drawing.Color.White
        Me.NumeroFormulario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroFormulario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroFormulario.Location = New System.Drawing.Point(94, 260)
        Me.NumeroFormulario.MaxLength = 20
        Me.NumeroFormulario.Multiline = True
        Me.NumeroFormulario.Name = "NumeroFormulario"
        Me.NumeroFormulario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroFormulario.Size = New System.Drawing.Size(134, 21)
        Me.NumeroFormulario.TabIndex = 20
        '
        'Rifiuto
        '
        Me.Rifiuto.BackColor = System.Drawing.Color.White
        Me.Rifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rifiuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Rifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Rifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rifiuto.Location = New System.Drawing.Point(94, 197)
        Me.Rifiuto.Name = "Rifiuto"
        Me.Rifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rifiuto.Size = New System.Drawing.Size(524, 21)
        Me.Rifiuto.TabIndex = 17
        '
        '_UnitàLocale_0
        '
        Me._UnitàLocale_0.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_0, CType(0, Short))
        Me._UnitàLocale_0.Location = New System.Drawing.Point(94, 53)
        Me._UnitàLocale_0.MaxLength = 0
        Me._UnitàLocale_0.Multiline = True
        Me._UnitàLocale_0.Name = "_UnitàLocale_0"
        Me._UnitàLocale_0.ReadOnly = True
        Me._UnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_0.Size = New System.Drawing.Size(497, 21)
        Me._UnitàLocale_0.TabIndex = 2
        '
        '_CercaUnitàLocale_0
        '
        Me._CercaUnitàLocale_0.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_0, CType(0, Short))
        Me._CercaUnitàLocale_0.Location = New System.Drawing.Point(597, 53)
        Me._CercaUnitàLocale_0.Name = "_CercaUnitàLocale_0"
        Me._CercaUnitàLocale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_0.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_0.TabIndex = 3
        Me._CercaUnitàLocale_0.Text = "..."
        Me._CercaUnitàLocale_0.UseVisualStyleBackColor = False
        '
        '_CercaUnitàLocale_1
        '
        Me._CercaUnitàLocale_1.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_1, CType(1, Short))
        Me._CercaUnitàLocale_1.Location = New System.Drawing.Point(597, 80)
        Me._CercaUnitàLocale_1.Name = "_CercaUnitàLocale_1"
        Me._CercaUnitàLocale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_1.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_1.TabIndex = 6
        Me._CercaUnitàLocale_1.Text = "..."
        Me._CercaUnitàLocale_1.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_1
        '
        Me._UnitàLocale_1.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_1, CType(1, Short))
        Me._UnitàLocale_1.Location = New System.Drawing.Point(94, 80)
        Me._UnitàLocale_1.MaxLength = 0
        Me._UnitàLocale_1.Multiline = True
        Me._UnitàLocale_1.Name = "_UnitàLocale_1"
        Me._UnitàLocale_1.ReadOnly = True
        Me._UnitàLocale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_1.Size = New System.Drawing.Size(497, 21)
        Me._UnitàLocale_1.TabIndex = 5
        '
        '_CercaUnitàLocale_2
        '
        Me._CercaUnitàLocale_2.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_2, CType(2, Short))
        Me._CercaUnitàLocale_2.Location = New System.Drawing.Point(597, 107)
        Me._CercaUnitàLocale_2.Name = "_CercaUnitàLocale_2"
        Me._CercaUnitàLocale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_2.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_2.TabIndex = 9
        Me._CercaUnitàLocale_2.Text = "..."
        Me._CercaUnitàLocale_2.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_2
        '
        Me._UnitàLocale_2.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_2, CType(2, Short))
        Me._UnitàLocale_2.Location = New System.Drawing.Point(94, 107)
        Me._UnitàLocale_2.MaxLength = 0
        Me._UnitàLocale_2.Multiline = True
        Me._UnitàLocale_2.Name = "_UnitàLocale_2"
        Me._UnitàLocale_2.ReadOnly = True
        Me._UnitàLocale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_2.Size = New System.Drawing.Size(497, 21)
        Me._UnitàLocale_2.TabIndex = 8
        '
        '_CercaUnitàLocale_3
        '
        Me._CercaUnitàLocale_3.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_3, CType(3, Short))
        Me._CercaUnitàLocale_3.Location = New System.Drawing.Point(597, 134)
        Me._CercaUnitàLocale_3.Name = "_CercaUnitàLocale_3"
        Me._CercaUnitàLocale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_3.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_3.TabIndex = 12
        Me._CercaUnitàLocale_3.Text = "..."
        Me._CercaUnitàLocale_3.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_3
        '
        Me._UnitàLocale_3.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_3, CType(3, Short))
        Me._UnitàLocale_3.Location = New System.Drawing.Point(94, 134)
        Me._UnitàLocale_3.MaxLength = 0
        Me._UnitàLocale_3.Multiline = True
        Me._UnitàLocale_3.Name = "_UnitàLocale_3"
        Me._UnitàLocale_3.ReadOnly = True
        Me._UnitàLocale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_3.Size = New System.Drawing.Size(497, 21)
        Me._UnitàLocale_3.TabIndex = 11
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAnnulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAnnulla.Location = New System.Drawing.Point(572, 351)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAnnulla.Size = New System.Drawing.Size(81, 25)
        Me.cmdAnnulla.TabIndex = 25
        Me.cmdAnnulla.Text = "&Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = False
        '
        'cmdRicerca
        '
        Me.cmdRicerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRicerca.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRicerca.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRicerca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRicerca.Location = New System.Drawing.Point(401, 351)
        Me.cmdRicerca.Name = "cmdRicerca"
        Me.cmdRicerca.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRicerca.Size = New System.Drawing.Size(81, 25)
        Me.cmdRicerca.TabIndex = 23
        Me.cmdRicerca.Text = "&Cerca"
        Me.cmdRicerca.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(231, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(106, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Data Movimento A"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(2, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Data Movimento"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(28, 227)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Quantità"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(14, 290)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(74, 13)
        Me.Label34.TabIndex = 24
        Me.Label34.Text = "Data Formulario"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(18, 263)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "N° Formulario"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(51, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(37, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Rifiuto"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescrizioneDetentore
        '
        Me.DescrizioneDetentore.AutoSize = True
        Me.DescrizioneDetentore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDetentore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDetentore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDetentore.Location = New System.Drawing.Point(34, 56)
        Me.DescrizioneDetentore.Name = "DescrizioneDetentore"
        Me.DescrizioneDetentore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDetentore.Size = New System.Drawing.Size(54, 13)
        Me.DescrizioneDetentore.TabIndex = 21
        Me.DescrizioneDetentore.Text = "Detentore"
        Me.DescrizioneDetentore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescrizioneTrasportatore
        '
        Me.DescrizioneTrasportatore.AutoSize = True
        Me.DescrizioneTrasportatore.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneTrasportatore.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneTrasportatore.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneTrasportatore.Location = New System.Drawing.Point(18, 83)
        Me.DescrizioneTrasportatore.Name = "DescrizioneTrasportatore"
        Me.DescrizioneTrasportatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneTrasportatore.Size = New System.Drawing.Size(70, 13)
        Me.DescrizioneTrasportatore.TabIndex = 20
        Me.DescrizioneTrasportatore.Text = "Trasportatore"
        Me.DescrizioneTrasportatore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescrizioneDestinatario
        '
        Me.DescrizioneDestinatario.AutoSize = True
        Me.DescrizioneDestinatario.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneDestinatario.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneDestinatario.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneDestinatario.Location = New System.Drawing.Point(25, 110)
        Me.DescrizioneDestinatario.Name = "DescrizioneDestinatario"
        Me.DescrizioneDestinatario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneDestinatario.Size = New System.Drawing.Size(63, 13)
        Me.DescrizioneDestinatario.TabIndex = 19
        Me.DescrizioneDestinatario.Text = "Destinatario"
        Me.DescrizioneDestinatario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DescrizioneIntermediario
        '
        Me.DescrizioneIntermediario.AutoSize = True
        Me.DescrizioneIntermediario.BackColor = System.Drawing.SystemColors.Control
        Me.DescrizioneIntermediario.Cursor = System.Windows.Forms.Cursors.Default
        Me.DescrizioneIntermediario.ForeColor = System.Drawing.Color.Black
        Me.DescrizioneIntermediario.Location = New System.Drawing.Point(21, 137)
        Me.DescrizioneIntermediario.Name = "DescrizioneIntermediario"
        Me.DescrizioneIntermediario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DescrizioneIntermediario.Size = New System.Drawing.Size(67, 13)
        Me.DescrizioneIntermediario.TabIndex = 18
        Me.DescrizioneIntermediario.Text = "Intermediario"
        Me.DescrizioneIntermediario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        '_AzzeraUnitàLocale_4
        '
        Me._AzzeraUnitàLocale_4.BackColor = System.Drawing.SystemColors.Control
        Me._AzzeraUnitàLocale_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._AzzeraUnitàLocale_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._AzzeraUnitàLocale_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._AzzeraUnitàLocale_4.Image = CType(resources.GetObject("_AzzeraUnitàLocale_4.Image"), System.Drawing.Image)
        Me.AzzeraUnitàLocale.SetIndex(Me._AzzeraUnitàLocale_4, CType(4, Short))
        Me._AzzeraUnitàLocale_4.Location = New System.Drawing.Point(624, 161)
        Me._AzzeraUnitàLocale_4.Name = "_AzzeraUnitàLocale_4"
        Me._AzzeraUnitàLocale_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._AzzeraUnitàLocale_4.Size = New System.Drawing.Size(21, 21)
        Me._AzzeraUnitàLocale_4.TabIndex = 16
        Me._AzzeraUnitàLocale_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._AzzeraUnitàLocale_4.UseVisualStyleBackColor = False
        '
        '_CercaUnitàLocale_4
        '
        Me._CercaUnitàLocale_4.BackColor = System.Drawing.SystemColors.Control
        Me._CercaUnitàLocale_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._CercaUnitàLocale_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._CercaUnitàLocale_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaUnitàLocale.SetIndex(Me._CercaUnitàLocale_4, CType(4, Short))
        Me._CercaUnitàLocale_4.Location = New System.Drawing.Point(597, 161)
        Me._CercaUnitàLocale_4.Name = "_CercaUnitàLocale_4"
        Me._CercaUnitàLocale_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._CercaUnitàLocale_4.Size = New System.Drawing.Size(21, 21)
        Me._CercaUnitàLocale_4.TabIndex = 15
        Me._CercaUnitàLocale_4.Text = "..."
        Me._CercaUnitàLocale_4.UseVisualStyleBackColor = False
        '
        '_UnitàLocale_4
        '
        Me._UnitàLocale_4.BackColor = System.Drawing.Color.White
        Me._UnitàLocale_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._UnitàLocale_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.UnitàLocale.SetIndex(Me._UnitàLocale_4, CType(4, Short))
        Me._UnitàLocale_4.Location = New System.Drawing.Point(94, 161)
        Me._UnitàLocale_4.MaxLength = 0
        Me._UnitàLocale_4.Multiline = True
        Me._UnitàLocale_4.Name = "_UnitàLocale_4"
        Me._UnitàLocale_4.ReadOnly = True
        Me._UnitàLocale_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàLocale_4.Size = New System.Drawing.Size(497, 21)
        Me._UnitàLocale_4.TabIndex = 14
        '
        'DataMovimentoDA
        '
        Me.DataMovimentoDA.Checked = False
        Me.DataMovimentoDA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataMovimentoDA.Location = New System.Drawing.Point(94, 27)
        Me.DataMovimentoDA.Name = "DataMovimentoDA"
        Me.DataMovimentoDA.ShowCheckBox = True
        Me.DataMovimentoDA.Size = New System.Drawing.Size(106, 20)
        Me.DataMovimentoDA.TabIndex = 0
        '
        'DataMovimentoA
        '
        Me.DataMovimentoA.Checked = False
        Me.DataMovimentoA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataMovimentoA.Location = New System.Drawing.Point(231, 27)
        Me.DataMovimentoA.Name = "DataMovimentoA"
        Me.DataMovimentoA.ShowCheckBox = True
        Me.DataMovimentoA.Size = New System.Drawing.Size(106, 20)
        Me.DataMovimentoA.TabIndex = 1
        '
        'DataFormulario
        '
        Me.DataFormulario.Checked = False
        Me.DataFormulario.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFormulario.Location = New System.Drawing.Point(94, 287)
        Me.DataFormulario.Name = "DataFormulario"
        Me.DataFormulario.ShowCheckBox = True
        Me.DataFormulario.Size = New System.Drawing.Size(134, 20)
        Me.DataFormulario.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(8, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(80, 13)
        Me.Label3.TabIndex = 63
        Me.Label3.Text = "2° Intermediario"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeOR)
        Me.GroupBox1.Controls.Add(Me.rbSearchTypeAND)
        Me.GroupBox1.Controls.Add(Me.cmdClearClassiPericolo)
        Me.GroupBox1.Controls.Add(Me.chkClassePericolo)
        Me.GroupBox1.Location = New System.Drawing.Point(285, 226)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(368, 111)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Classe di pericolo"
        '
        'chkClassePericolo
        '
        Me.chkClassePericolo.CheckOnClick = True
        Me.chkClassePericolo.ColumnWidth = 80
        Me.chkClassePericolo.FormattingEnabled = True
        Me.chkClassePericolo.Items.AddRange(New Object() {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"})
        Me.chkClassePericolo.Location = New System.Drawing.Point(22, 19)
        Me.chkClassePericolo.MultiColumn = True
        Me.chkClassePericolo.Name = "chkClassePericolo"
        Me.chkClassePericolo.Size = New System.Drawing.Size(249, 79)
        Me.chkClassePericolo.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(67, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 70
        Me.Label4.Text = "Da"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(211, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 71
        Me.Label5.Text = "A"
        '
        'frmRicercaMov
        '
        Me.AcceptButton = Me.cmdRicerca
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(664, 388)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me._AzzeraUnitàLocale_4)
        Me.Controls.Add(Me._CercaUnitàLocale_4)
        Me.Controls.Add(Me._UnitàLocale_4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DataFormulario)
        Me.Controls.Add(Me.DataMovimentoA)
        Me.Controls.Add(Me.DataMovimentoDA)
        Me.Controls.Add(Me.chkDettaglio)
        Me.Controls.Add(Me.AzzeraRifiuto)
        Me.Controls.Add(Me._AzzeraUnitàLocale_3)
        Me.Controls.Add(Me._AzzeraUnitàLocale_2)
        Me.Controls.Add(Me._AzzeraUnitàLocale_1)
        Me.Controls.Add(Me._AzzeraUnitàLocale_0)
        Me.Controls.Add(Me.cmdAzzera)
        Me.Controls.Add(Me.Quantità)
        Me.Controls.Add(Me.NumeroFormulario)
        Me.Controls.Add(Me.Rifiuto)
        Me.Controls.Add(Me._UnitàLocale_0)
        Me.Controls.Add(Me._CercaUnitàLocale_0)
        Me.Controls.Add(Me._CercaUnitàLocale_1)
        Me.Controls.Add(Me._UnitàLocale_1)
        Me.Controls.Add(Me._CercaUnitàLocale_2)
        Me.Controls.Add(Me._UnitàLocale_2)
        Me.Controls.Add(Me._CercaUnitàLocale_3)
        Me.Controls.Add(Me._UnitàLocale_3)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdRicerca)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DescrizioneDetentore)
        Me.Controls.Add(Me.DescrizioneTrasportatore)
        Me.Controls.Add(Me.DescrizioneDestinatario)
        Me.Controls.Add(Me.DescrizioneIntermediario)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(105, 133)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRicercaMov"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ricerca Movimenti"
        CType(Me.AzzeraUnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CercaUnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitàLocale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataMovimentoDA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataMovimentoA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataFormulario As System.Windows.Forms.DateTimePicker
    Public WithEvents _AzzeraUnitàLocale_4 As System.Windows.Forms.Button
    Public WithEvents _CercaUnitàLocale_4 As System.Windows.Forms.Button
    Public WithEvents _UnitàLocale_4 As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSearchTypeOR As System.Windows.Forms.RadioButton
    Friend WithEvents rbSearchTypeAND As System.Windows.Forms.RadioButton
    Public WithEvents cmdClearClassiPericolo As System.Windows.Forms.Button
    Friend WithEvents chkClassePericolo As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
#End Region
End Class
