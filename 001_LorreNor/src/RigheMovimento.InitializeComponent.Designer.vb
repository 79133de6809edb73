Partial Class RigheMovimento
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RigheMovimento))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNumSerieSpedizione = New System.Windows.Forms.TextBox
        Me.cmdSelectMovimentiCarico = New System.Windows.Forms.Button
        Me.chkGeneraBolla = New System.Windows.Forms.CheckBox
        Me.ClassePericolo = New System.Windows.Forms.TextBox
        Me.cmdSetFiltroRifiuto = New System.Windows.Forms.Button
        Me.cmdClearFiltroRifiuto = New System.Windows.Forms.Button
        Me.NuovoRifiuto = New System.Windows.Forms.Button
        Me.Recupero = New System.Windows.Forms.RadioButton
        Me.Smaltimento = New System.Windows.Forms.RadioButton
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.txtFiltroRifiuto = New System.Windows.Forms.TextBox
        Me.lblFiltroRifiuto = New System.Windows.Forms.Label
        Me.Rifiuto = New System.Windows.Forms.ComboBox
        Me._Label1_1 = New System.Windows.Forms.Label
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Cartella = New System.Windows.Forms.TabControl
        Me._Cartella_TabPage0 = New System.Windows.Forms.TabPage
        Me._Label1_4 = New System.Windows.Forms.Label
        Me.chkClassePericolo = New System.Windows.Forms.CheckedListBox
        Me.chkIsMovimentoInterno = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFormularioAnnullato = New System.Windows.Forms.CheckBox
        Me.DataFormulario = New System.Windows.Forms.DateTimePicker
        Me.NumeroFormulario = New System.Windows.Forms.TextBox
        Me._Quantità_0 = New System.Windows.Forms.TextBox
        Me.NumeroColli = New System.Windows.Forms.TextBox
        Me._Label1_2 = New System.Windows.Forms.Label
        Me._Label1_11 = New System.Windows.Forms.Label
        Me._Label1_0 = New System.Windows.Forms.Label
        Me._UnitàMisura_0 = New System.Windows.Forms.Label
        Me._Label1_3 = New System.Windows.Forms.Label
        Me._Label1_7 = New System.Windows.Forms.Label
        Me._Label1_6 = New System.Windows.Forms.Label
        Me._Label1_5 = New System.Windows.Forms.Label
        Me._UnitàMisura_1 = New System.Windows.Forms.Label
        Me._UnitàMisura_2 = New System.Windows.Forms.Label
        Me._Label1_10 = New System.Windows.Forms.Label
        Me._Label1_8 = New System.Windows.Forms.Label
        Me._Label1_9 = New System.Windows.Forms.Label
        Me.Note = New System.Windows.Forms.TextBox
        Me._Quantità_1 = New System.Windows.Forms.TextBox
        Me._Quantità_2 = New System.Windows.Forms.TextBox
        Me.PesoVerificaDestino = New System.Windows.Forms.TextBox
        Me.CodiceBasilea = New System.Windows.Forms.ComboBox
        Me.CodiceCEE = New System.Windows.Forms.ComboBox
        Me._Cartella_TabPage1 = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.Copia4 = New System.Windows.Forms.CheckBox
        Me.chkDisableVerificaPesoDestino = New System.Windows.Forms.CheckBox
        Me.NoteFormulario = New System.Windows.Forms.TextBox
        Me.TargaAutomezzo = New System.Windows.Forms.ComboBox
        Me.TargaRimorchio = New System.Windows.Forms.ComboBox
        Me.Autista = New System.Windows.Forms.ComboBox
        Me._Label1_12 = New System.Windows.Forms.Label
        Me._Label1_13 = New System.Windows.Forms.Label
        Me._Label1_14 = New System.Windows.Forms.Label
        Me._Label1_21 = New System.Windows.Forms.Label
        Me._Label1_20 = New System.Windows.Forms.Label
        Me._Label1_22 = New System.Windows.Forms.Label
        Me._Label1_16 = New System.Windows.Forms.Label
        Me._Label1_18 = New System.Windows.Forms.Label
        Me.Percorso = New System.Windows.Forms.TextBox
        Me.NormativaADRRID = New System.Windows.Forms.CheckBox
        Me.Caratteristiche = New System.Windows.Forms.TextBox
        Me.cboAutTras = New System.Windows.Forms.ComboBox
        Me.cboAutDest = New System.Windows.Forms.ComboBox
        Me._Label1_17 = New System.Windows.Forms.Label
        Me._Label1_19 = New System.Windows.Forms.Label
        Me.CodiceRecupero = New System.Windows.Forms.ComboBox
        Me.CodiceSmaltimento = New System.Windows.Forms.ComboBox
        Me.StatoFisico = New System.Windows.Forms.ComboBox
        Me.Label1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Quantità = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(Me.components)
        Me.UnitàMisura = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsPrintSplit = New System.Windows.Forms.ToolStripSplitButton
        Me.StampaFormularioTsmi = New System.Windows.Forms.ToolStripMenuItem
        Me.StampaFacsimileFormularioTsmi = New System.Windows.Forms.ToolStripMenuItem
        Me.StampaDDMTsmi = New System.Windows.Forms.ToolStripMenuItem
        Me.Frame1.SuspendLayout()
        Me.Cartella.SuspendLayout()
        Me._Cartella_TabPage0.SuspendLayout()
        Me._Cartella_TabPage1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Quantità, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitàMisura, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNumSerieSpedizione
        '
        Me.txtNumSerieSpedizione.Location = New System.Drawing.Point(534, 228)
        Me.txtNumSerieSpedizione.MaxLength = 15
        Me.txtNumSerieSpedizione.Name = "txtNumSerieSpedizione"
        Me.txtNumSerieSpedizione.Size = New System.Drawing.Size(104, 20)
        Me.txtNumSerieSpedizione.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtNumSerieSpedizione, "N° di serie della spedizione da riportare sul DDM")
        '
        'cmdSelectMovimentiCarico
        '
        Me.cmdSelectMovimentiCarico.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectMovimentiCarico.Location = New System.Drawing.Point(107, 313)
        Me.cmdSelectMovimentiCarico.Name = "cmdSelectMovimentiCarico"
        Me.cmdSelectMovimentiCarico.Size = New System.Drawing.Size(118, 23)
        Me.cmdSelectMovimentiCarico.TabIndex = 9
        Me.cmdSelectMovimentiCarico.Text = "Associa carico..."
        Me.ToolTip1.SetToolTip(Me.cmdSelectMovimentiCarico, "Seleziona movimenti di carico")
        Me.cmdSelectMovimentiCarico.UseVisualStyleBackColor = True
        '
        'chkGeneraBolla
        '
        Me.chkGeneraBolla.AutoSize = True
        Me.chkGeneraBolla.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGeneraBolla.Checked = True
        Me.chkGeneraBolla.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGeneraBolla.Location = New System.Drawing.Point(78, 209)
        Me.chkGeneraBolla.Name = "chkGeneraBolla"
        Me.chkGeneraBolla.Size = New System.Drawing.Size(86, 17)
        Me.chkGeneraBolla.TabIndex = 5
        Me.chkGeneraBolla.Text = "Genera bolla"
        Me.ToolTip1.SetToolTip(Me.chkGeneraBolla, "Contrassegna il formulario per l'esportazione dei dati Bolle verso Zucchetti." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Togliere la spunta per esc" & _
                "ludere dal'esportazione.")
        Me.chkGeneraBolla.UseVisualStyleBackColor = True
        '
        'ClassePericolo
        '
        Me.ClassePericolo.AcceptsReturn = True
        Me.ClassePericolo.BackColor = System.Drawing.Color.White
        Me.ClassePericolo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ClassePericolo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ClassePericolo.Location = New System.Drawing.Point(275, 144)
        Me.ClassePericolo.MaxLength = 60
        Me.ClassePericolo.Multiline = True
        Me.ClassePericolo.Name = "ClassePericolo"
        Me.ClassePericolo.ReadOnly = True
        Me.ClassePericolo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClassePericolo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ClassePericolo.Size = New System.Drawing.Size(155, 21)
        Me.ClassePericolo.TabIndex = 10
        Me.ClassePericolo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ClassePericolo, "Questo campo verrà rimosso. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "E' utile in questa fase per verificare che le classi di peric" & _
                "olo " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "siano state migrate correttamente.")
        '
        'cmdSetFiltroRifiuto
        '
        Me.cmdSetFiltroRifiuto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdSetFiltroRifiuto.Image = CType(resources.GetObject("cmdSetFiltroRifiuto.Image"), System.Drawing.Image)
        Me.cmdSetFiltroRifiuto.Location = New System.Drawing.Point(584, -8)
        Me.cmdSetFiltroRifiuto.Name = "cmdSetFiltroRifiuto"
        Me.cmdSetFiltroRifiuto.Size = New System.Drawing.Size(24, 24)
        Me.cmdSetFiltroRifiuto.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.cmdSetFiltroRifiuto, "Imposta filtro sul campo di selezione rifiuti")
        Me.cmdSetFiltroRifiuto.UseVisualStyleBackColor = True
        Me.cmdSetFiltroRifiuto.Visible = False
        '
        'cmdClearFiltroRifiuto
        '
        Me.cmdClearFiltroRifiuto.Image = CType(resources.GetObject("cmdClearFiltroRifiuto.Image"), System.Drawing.Image)
        Me.cmdClearFiltroRifiuto.Location = New System.Drawing.Point(614, 16)
        Me.cmdClearFiltroRifiuto.Name = "cmdClearFiltroRifiuto"
        Me.cmdClearFiltroRifiuto.Size = New System.Drawing.Size(24, 24)
        Me.cmdClearFiltroRifiuto.TabIndex = 42
        Me.cmdClearFiltroRifiuto.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdClearFiltroRifiuto, "Rimuove filtro sul campo di selezione rifiuti")
        Me.cmdClearFiltroRifiuto.UseVisualStyleBackColor = True
        '
        'NuovoRifiuto
        '
        Me.NuovoRifiuto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NuovoRifiuto.BackColor = System.Drawing.SystemColors.Control
        Me.NuovoRifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.NuovoRifiuto.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NuovoRifiuto.Location = New System.Drawing.Point(372, 552)
        Me.NuovoRifiuto.Name = "NuovoRifiuto"
        Me.NuovoRifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NuovoRifiuto.Size = New System.Drawing.Size(135, 24)
        Me.NuovoRifiuto.TabIndex = 29
        Me.NuovoRifiuto.Text = "Nuova Anagrafica Rifiuti"
        Me.NuovoRifiuto.UseVisualStyleBackColor = False
        '
        'Recupero
        '
        Me.Recupero.BackColor = System.Drawing.SystemColors.Control
        Me.Recupero.Checked = True
        Me.Recupero.Cursor = System.Windows.Forms.Cursors.Default
        Me.Recupero.ForeColor = System.Drawing.Color.Black
        Me.Recupero.Location = New System.Drawing.Point(17, 286)
        Me.Recupero.Name = "Recupero"
        Me.Recupero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Recupero.Size = New System.Drawing.Size(94, 17)
        Me.Recupero.TabIndex = 17
        Me.Recupero.TabStop = True
        Me.Recupero.Text = "Recupero"
        Me.Recupero.UseVisualStyleBackColor = False
        '
        'Smaltimento
        '
        Me.Smaltimento.BackColor = System.Drawing.SystemColors.Control
        Me.Smaltimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.Smaltimento.ForeColor = System.Drawing.Color.Black
        Me.Smaltimento.Location = New System.Drawing.Point(17, 311)
        Me.Smaltimento.Name = "Smaltimento"
        Me.Smaltimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Smaltimento.Size = New System.Drawing.Size(94, 15)
        Me.Smaltimento.TabIndex = 19
        Me.Smaltimento.TabStop = True
        Me.Smaltimento.Text = "Smaltimento"
        Me.Smaltimento.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmdClearFiltroRifiuto)
        Me.Frame1.Controls.Add(Me.cmdSetFiltroRifiuto)
        Me.Frame1.Controls.Add(Me.txtFiltroRifiuto)
        Me.Frame1.Controls.Add(Me.lblFiltroRifiuto)
        Me.Frame1.Controls.Add(Me.Rifiuto)
        Me.Frame1.Controls.Add(Me._Label1_1)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(15, 35)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(644, 87)
        Me.Frame1.TabIndex = 1
        Me.Frame1.Tag = ""
        '
        'txtFiltroRifiuto
        '
        Me.txtFiltroRifiuto.Location = New System.Drawing.Point(72, 19)
        Me.txtFiltroRifiuto.MaxLength = 100
        Me.txtFiltroRifiuto.Name = "txtFiltroRifiuto"
        Me.txtFiltroRifiuto.Size = New System.Drawing.Size(536, 20)
        Me.txtFiltroRifiuto.TabIndex = 40
        Me.txtFiltroRifiuto.TabStop = False
        Me.ToolTip1.SetToolTip(Me.txtFiltroRifiuto, "Digitare la chiave di ricerca e premere il tasto TAB")
        '
        'lblFiltroRifiuto
        '
        Me.lblFiltroRifiuto.AutoSize = True
        Me.lblFiltroRifiuto.Location = New System.Drawing.Point(2, 22)
        Me.lblFiltroRifiuto.Name = "lblFiltroRifiuto"
        Me.lblFiltroRifiuto.Size = New System.Drawing.Size(64, 13)
        Me.lblFiltroRifiuto.TabIndex = 39
        Me.lblFiltroRifiuto.Text = "Filtro ricerca"
        '
        'Rifiuto
        '
        Me.Rifiuto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Rifiuto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Rifiuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Rifiuto.Cursor = System.Windows.Forms.Cursors.Default
        Me.Rifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Rifiuto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Rifiuto.Location = New System.Drawing.Point(1, 51)
        Me.Rifiuto.Name = "Rifiuto"
        Me.Rifiuto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Rifiuto.Size = New System.Drawing.Size(637, 21)
        Me.Rifiuto.TabIndex = 0
        Me.Rifiuto.TabStop = False
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_1, CType(1, Short))
        Me._Label1_1.Location = New System.Drawing.Point(1, 0)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(196, 16)
        Me._Label1_1.TabIndex = 38
        Me._Label1_1.Text = "Selezione Rifiuto"
        '
        'Conferma
        '
        Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(513, 552)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 30
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(588, 552)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 31
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Cartella
        '
        Me.Cartella.Controls.Add(Me._Cartella_TabPage0)
        Me.Cartella.Controls.Add(Me._Cartella_TabPage1)
        Me.Cartella.ItemSize = New System.Drawing.Size(42, 18)
        Me.Cartella.Location = New System.Drawing.Point(5, 5)
        Me.Cartella.Name = "Cartella"
        Me.Cartella.SelectedIndex = 0
        Me.Cartella.Size = New System.Drawing.Size(660, 524)
        Me.Cartella.TabIndex = 0
        '
        '_Cartella_TabPage0
        '
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_4)
        Me._Cartella_TabPage0.Controls.Add(Me.chkClassePericolo)
        Me._Cartella_TabPage0.Controls.Add(Me.cmdSelectMovimentiCarico)
        Me._Cartella_TabPage0.Controls.Add(Me.chkIsMovimentoInterno)
        Me._Cartella_TabPage0.Controls.Add(Me.txtNumSerieSpedizione)
        Me._Cartella_TabPage0.Controls.Add(Me.Label2)
        Me._Cartella_TabPage0.Controls.Add(Me.chkFormularioAnnullato)
        Me._Cartella_TabPage0.Controls.Add(Me.DataFormulario)
        Me._Cartella_TabPage0.Controls.Add(Me.NumeroFormulario)
        Me._Cartella_TabPage0.Controls.Add(Me.ClassePericolo)
        Me._Cartella_TabPage0.Controls.Add(Me._Quantità_0)
        Me._Cartella_TabPage0.Controls.Add(Me.NumeroColli)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_2)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_11)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_0)
        Me._Cartella_TabPage0.Controls.Add(Me._UnitàMisura_0)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_3)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_7)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_6)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_5)
        Me._Cartella_TabPage0.Controls.Add(Me._UnitàMisura_1)
        Me._Cartella_TabPage0.Controls.Add(Me._UnitàMisura_2)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_10)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_8)
        Me._Cartella_TabPage0.Controls.Add(Me._Label1_9)
        Me._Cartella_TabPage0.Controls.Add(Me.Note)
        Me._Cartella_TabPage0.Controls.Add(Me._Quantità_1)
        Me._Cartella_TabPage0.Controls.Add(Me._Quantità_2)
        Me._Cartella_TabPage0.Controls.Add(Me.PesoVerificaDestino)
        Me._Cartella_TabPage0.Controls.Add(Me.CodiceBasilea)
        Me._Cartella_TabPage0.Controls.Add(Me.CodiceCEE)
        Me._Cartella_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage0.Name = "_Cartella_TabPage0"
        Me._Cartella_TabPage0.Size = New System.Drawing.Size(652, 498)
        Me._Cartella_TabPage0.TabIndex = 0
        Me._Cartella_TabPage0.Text = "Movimento"
        '
        '_Label1_4
        '
        Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_4.ForeColor = System.Drawing.Color.Black
        Me._Label1_4.Location = New System.Drawing.Point(7, 149)
        Me._Label1_4.Name = "_Label1_4"
        Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_4.Size = New System.Drawing.Size(151, 16)
        Me._Label1_4.TabIndex = 54
        Me._Label1_4.Text = "Stato Fisico"
        '
        'chkClassePericolo
        '
        Me.chkClassePericolo.CheckOnClick = True
        Me.chkClassePericolo.ColumnWidth = 80
        Me.chkClassePericolo.FormattingEnabled = True
        Me.chkClassePericolo.Items.AddRange(New Object() {"HP1", "HP2", "HP3", "HP4", "HP5", "HP6", "HP7", "HP8", "HP9", "HP10", "HP11", "HP12", "HP13", "HP14", "HP15"})
        Me.chkClassePericolo.Location = New System.Drawing.Point(183, 169)
        Me.chkClassePericolo.MultiColumn = True
        Me.chkClassePericolo.Name = "chkClassePericolo"
        Me.chkClassePericolo.Size = New System.Drawing.Size(247, 79)
        Me.chkClassePericolo.TabIndex = 4
        '
        'chkIsMovimentoInterno
        '
        Me.chkIsMovimentoInterno.AutoSize = True
        Me.chkIsMovimentoInterno.Enabled = False
        Me.chkIsMovimentoInterno.Location = New System.Drawing.Point(534, 319)
        Me.chkIsMovimentoInterno.Name = "chkIsMovimentoInterno"
        Me.chkIsMovimentoInterno.Size = New System.Drawing.Size(113, 17)
        Me.chkIsMovimentoInterno.TabIndex = 10
        Me.chkIsMovimentoInterno.Text = "Movimento interno"
        Me.chkIsMovimentoInterno.UseVisualStyleBackColor = True
        Me.chkIsMovimentoInterno.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(436, 231)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 13)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "N° serie spedizione"
        '
        'chkFormularioAnnullato
        '
        Me.chkFormularioAnnullato.AutoSize = True
        Me.chkFormularioAnnullato.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFormularioAnnullato.Location = New System.Drawing.Point(519, 195)
        Me.chkFormularioAnnullato.Name = "chkFormularioAnnullato"
        Me.chkFormularioAnnullato.Size = New System.Drawing.Size(120, 17)
        Me.chkFormularioAnnullato.TabIndex = 7
        Me.chkFormularioAnnullato.Text = "Formulario annullato"
        Me.chkFormularioAnnullato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFormularioAnnullato.UseVisualStyleBackColor = True
        '
        'DataFormulario
        '
        Me.DataFormulario.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataFormulario.Location = New System.Drawing.Point(556, 169)
        Me.DataFormulario.Name = "DataFormulario"
        Me.DataFormulario.Size = New System.Drawing.Size(85, 20)
        Me.DataFormulario.TabIndex = 6
        '
        'NumeroFormulario
        '
        Me.NumeroFormulario.AcceptsReturn = True
        Me.NumeroFormulario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NumeroFormulario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroFormulario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroFormulario.Location = New System.Drawing.Point(436, 168)
        Me.NumeroFormulario.MaxLength = 20
        Me.NumeroFormulario.Multiline = True
        Me.NumeroFormulario.Name = "NumeroFormulario"
        Me.NumeroFormulario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroFormulario.Size = New System.Drawing.Size(118, 21)
        Me.NumeroFormulario.TabIndex = 5
        Me.NumeroFormulario.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Quantità_0
        '
        Me._Quantità_0.AcceptsReturn = True
        Me._Quantità_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Quantità_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Quantità_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Quantità.SetIndex(Me._Quantità_0, CType(0, Short))
        Me._Quantità_0.Location = New System.Drawing.Point(107, 113)
        Me._Quantità_0.MaxLength = 10
        Me._Quantità_0.Multiline = True
        Me._Quantità_0.Name = "_Quantità_0"
        Me._Quantità_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Quantità_0.Size = New System.Drawing.Size(88, 21)
        Me._Quantità_0.TabIndex = 1
        Me._Quantità_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumeroColli
        '
        Me.NumeroColli.AcceptsReturn = True
        Me.NumeroColli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NumeroColli.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroColli.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroColli.Location = New System.Drawing.Point(7, 113)
        Me.NumeroColli.MaxLength = 4
        Me.NumeroColli.Multiline = True
        Me.NumeroColli.Name = "NumeroColli"
        Me.NumeroColli.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroColli.Size = New System.Drawing.Size(56, 21)
        Me.NumeroColli.TabIndex = 0
        Me.NumeroColli.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Label1_2
        '
        Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_2.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_2, CType(2, Short))
        Me._Label1_2.Location = New System.Drawing.Point(7, 98)
        Me._Label1_2.Name = "_Label1_2"
        Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_2.Size = New System.Drawing.Size(56, 16)
        Me._Label1_2.TabIndex = 32
        Me._Label1_2.Text = "N° Colli"
        '
        '_Label1_11
        '
        Me._Label1_11.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_11.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_11, CType(11, Short))
        Me._Label1_11.Location = New System.Drawing.Point(4, 403)
        Me._Label1_11.Name = "_Label1_11"
        Me._Label1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_11.Size = New System.Drawing.Size(126, 16)
        Me._Label1_11.TabIndex = 33
        Me._Label1_11.Text = "Annotazioni Movimento"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_0, CType(0, Short))
        Me._Label1_0.Location = New System.Drawing.Point(242, 114)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(40, 16)
        Me._Label1_0.TabIndex = 34
        Me._Label1_0.Text = "Pari a:"
        '
        '_UnitàMisura_0
        '
        Me._UnitàMisura_0.BackColor = System.Drawing.SystemColors.Control
        Me._UnitàMisura_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_0.ForeColor = System.Drawing.Color.Black
        Me.UnitàMisura.SetIndex(Me._UnitàMisura_0, CType(0, Short))
        Me._UnitàMisura_0.Location = New System.Drawing.Point(79, 114)
        Me._UnitàMisura_0.Name = "_UnitàMisura_0"
        Me._UnitàMisura_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_0.Size = New System.Drawing.Size(26, 16)
        Me._UnitàMisura_0.TabIndex = 35
        '
        '_Label1_3
        '
        Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_3.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_3, CType(3, Short))
        Me._Label1_3.Location = New System.Drawing.Point(104, 98)
        Me._Label1_3.Name = "_Label1_3"
        Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_3.Size = New System.Drawing.Size(56, 16)
        Me._Label1_3.TabIndex = 36
        Me._Label1_3.Text = "Quantità"
        '
        '_Label1_7
        '
        Me._Label1_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_7.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_7, CType(7, Short))
        Me._Label1_7.Location = New System.Drawing.Point(553, 149)
        Me._Label1_7.Name = "_Label1_7"
        Me._Label1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_7.Size = New System.Drawing.Size(86, 16)
        Me._Label1_7.TabIndex = 44
        Me._Label1_7.Text = "Data Formulario"
        Me._Label1_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_6
        '
        Me._Label1_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_6.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_6, CType(6, Short))
        Me._Label1_6.Location = New System.Drawing.Point(436, 149)
        Me._Label1_6.Name = "_Label1_6"
        Me._Label1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_6.Size = New System.Drawing.Size(86, 16)
        Me._Label1_6.TabIndex = 45
        Me._Label1_6.Text = "N° Formulario"
        '
        '_Label1_5
        '
        Me._Label1_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_5.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_5, CType(5, Short))
        Me._Label1_5.Location = New System.Drawing.Point(182, 149)
        Me._Label1_5.Name = "_Label1_5"
        Me._Label1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_5.Size = New System.Drawing.Size(100, 16)
        Me._Label1_5.TabIndex = 46
        Me._Label1_5.Text = "Classe di Pericolo"
        '
        '_UnitàMisura_1
        '
        Me._UnitàMisura_1.BackColor = System.Drawing.SystemColors.Control
        Me._UnitàMisura_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_1.ForeColor = System.Drawing.Color.Black
        Me.UnitàMisura.SetIndex(Me._UnitàMisura_1, CType(1, Short))
        Me._UnitàMisura_1.Location = New System.Drawing.Point(288, 114)
        Me._UnitàMisura_1.Name = "_UnitàMisura_1"
        Me._UnitàMisura_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_1.Size = New System.Drawing.Size(26, 16)
        Me._UnitàMisura_1.TabIndex = 49
        '
        '_UnitàMisura_2
        '
        Me._UnitàMisura_2.BackColor = System.Drawing.SystemColors.Control
        Me._UnitàMisura_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._UnitàMisura_2.ForeColor = System.Drawing.Color.Black
        Me.UnitàMisura.SetIndex(Me._UnitàMisura_2, CType(2, Short))
        Me._UnitàMisura_2.Location = New System.Drawing.Point(419, 114)
        Me._UnitàMisura_2.Name = "_UnitàMisura_2"
        Me._UnitàMisura_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._UnitàMisura_2.Size = New System.Drawing.Size(26, 16)
        Me._UnitàMisura_2.TabIndex = 50
        '
        '_Label1_10
        '
        Me._Label1_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_10.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_10, CType(10, Short))
        Me._Label1_10.Location = New System.Drawing.Point(400, 398)
        Me._Label1_10.Name = "_Label1_10"
        Me._Label1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_10.Size = New System.Drawing.Size(166, 16)
        Me._Label1_10.TabIndex = 51
        Me._Label1_10.Text = "Peso Verificato a Destino (Kg)"
        '
        '_Label1_8
        '
        Me._Label1_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_8.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_8, CType(8, Short))
        Me._Label1_8.Location = New System.Drawing.Point(3, 347)
        Me._Label1_8.Name = "_Label1_8"
        Me._Label1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_8.Size = New System.Drawing.Size(93, 13)
        Me._Label1_8.TabIndex = 52
        Me._Label1_8.Text = "Codice Basilea"
        '
        '_Label1_9
        '
        Me._Label1_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_9.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_9, CType(9, Short))
        Me._Label1_9.Location = New System.Drawing.Point(3, 372)
        Me._Label1_9.Name = "_Label1_9"
        Me._Label1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_9.Size = New System.Drawing.Size(74, 13)
        Me._Label1_9.TabIndex = 53
        Me._Label1_9.Text = "Codice CEE"
        '
        'Note
        '
        Me.Note.AcceptsReturn = True
        Me.Note.BackColor = System.Drawing.SystemColors.Window
        Me.Note.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Note.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Note.Location = New System.Drawing.Point(10, 422)
        Me.Note.MaxLength = 250
        Me.Note.Multiline = True
        Me.Note.Name = "Note"
        Me.Note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Note.Size = New System.Drawing.Size(637, 60)
        Me.Note.TabIndex = 14
        '
        '_Quantità_1
        '
        Me._Quantità_1.AcceptsReturn = True
        Me._Quantità_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Quantità_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Quantità_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Quantità.SetIndex(Me._Quantità_1, CType(1, Short))
        Me._Quantità_1.Location = New System.Drawing.Point(316, 113)
        Me._Quantità_1.MaxLength = 10
        Me._Quantità_1.Multiline = True
        Me._Quantità_1.Name = "_Quantità_1"
        Me._Quantità_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Quantità_1.Size = New System.Drawing.Size(91, 21)
        Me._Quantità_1.TabIndex = 2
        Me._Quantità_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_Quantità_2
        '
        Me._Quantità_2.AcceptsReturn = True
        Me._Quantità_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Quantità_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Quantità_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Quantità.SetIndex(Me._Quantità_2, CType(2, Short))
        Me._Quantità_2.Location = New System.Drawing.Point(447, 113)
        Me._Quantità_2.MaxLength = 10
        Me._Quantità_2.Multiline = True
        Me._Quantità_2.Name = "_Quantità_2"
        Me._Quantità_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Quantità_2.Size = New System.Drawing.Size(75, 21)
        Me._Quantità_2.TabIndex = 3
        Me._Quantità_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PesoVerificaDestino
        '
        Me.PesoVerificaDestino.AcceptsReturn = True
        Me.PesoVerificaDestino.BackColor = System.Drawing.SystemColors.Window
        Me.PesoVerificaDestino.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PesoVerificaDestino.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PesoVerificaDestino.Location = New System.Drawing.Point(576, 395)
        Me.PesoVerificaDestino.MaxLength = 10
        Me.PesoVerificaDestino.Multiline = True
        Me.PesoVerificaDestino.Name = "PesoVerificaDestino"
        Me.PesoVerificaDestino.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PesoVerificaDestino.Size = New System.Drawing.Size(71, 21)
        Me.PesoVerificaDestino.TabIndex = 13
        Me.PesoVerificaDestino.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CodiceBasilea
        '
        Me.CodiceBasilea.BackColor = System.Drawing.Color.White
        Me.CodiceBasilea.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceBasilea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceBasilea.DropDownWidth = 650
        Me.CodiceBasilea.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceBasilea.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodiceBasilea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceBasilea.Location = New System.Drawing.Point(110, 342)
        Me.CodiceBasilea.Name = "CodiceBasilea"
        Me.CodiceBasilea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceBasilea.Size = New System.Drawing.Size(537, 22)
        Me.CodiceBasilea.TabIndex = 11
        '
        'CodiceCEE
        '
        Me.CodiceCEE.BackColor = System.Drawing.Color.White
        Me.CodiceCEE.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceCEE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceCEE.DropDownWidth = 650
        Me.CodiceCEE.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceCEE.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodiceCEE.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceCEE.Location = New System.Drawing.Point(110, 367)
        Me.CodiceCEE.Name = "CodiceCEE"
        Me.CodiceCEE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceCEE.Size = New System.Drawing.Size(537, 22)
        Me.CodiceCEE.TabIndex = 12
        '
        '_Cartella_TabPage1
        '
        Me._Cartella_TabPage1.Controls.Add(Me.Label3)
        Me._Cartella_TabPage1.Controls.Add(Me.Copia4)
        Me._Cartella_TabPage1.Controls.Add(Me.chkGeneraBolla)
        Me._Cartella_TabPage1.Controls.Add(Me.chkDisableVerificaPesoDestino)
        Me._Cartella_TabPage1.Controls.Add(Me.NoteFormulario)
        Me._Cartella_TabPage1.Controls.Add(Me.TargaAutomezzo)
        Me._Cartella_TabPage1.Controls.Add(Me.TargaRimorchio)
        Me._Cartella_TabPage1.Controls.Add(Me.Autista)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_12)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_13)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_14)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_21)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_20)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_22)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_16)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_18)
        Me._Cartella_TabPage1.Controls.Add(Me.Percorso)
        Me._Cartella_TabPage1.Controls.Add(Me.NormativaADRRID)
        Me._Cartella_TabPage1.Controls.Add(Me.Caratteristiche)
        Me._Cartella_TabPage1.Controls.Add(Me.cboAutTras)
        Me._Cartella_TabPage1.Controls.Add(Me.cboAutDest)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_17)
        Me._Cartella_TabPage1.Controls.Add(Me._Label1_19)
        Me._Cartella_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage1.Name = "_Cartella_TabPage1"
        Me._Cartella_TabPage1.Size = New System.Drawing.Size(652, 498)
        Me._Cartella_TabPage1.TabIndex = 1
        Me._Cartella_TabPage1.Text = "Formulario"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(151, 16)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Stato Fisico"
        '
        'Copia4
        '
        Me.Copia4.BackColor = System.Drawing.SystemColors.Control
        Me.Copia4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Copia4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Copia4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Copia4.Location = New System.Drawing.Point(453, 209)
        Me.Copia4.Name = "Copia4"
        Me.Copia4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Copia4.Size = New System.Drawing.Size(118, 17)
        Me.Copia4.TabIndex = 7
        Me.Copia4.Text = "Ricevuta 4a copia"
        Me.Copia4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Copia4.UseVisualStyleBackColor = False
        '
        'chkDisableVerificaPesoDestino
        '
        Me.chkDisableVerificaPesoDestino.AutoSize = True
        Me.chkDisableVerificaPesoDestino.Location = New System.Drawing.Point(6, 465)
        Me.chkDisableVerificaPesoDestino.Name = "chkDisableVerificaPesoDestino"
        Me.chkDisableVerificaPesoDestino.Size = New System.Drawing.Size(258, 17)
        Me.chkDisableVerificaPesoDestino.TabIndex = 11
        Me.chkDisableVerificaPesoDestino.Text = "Rimuovi spunta da ""Peso da verificare a destino"""
        Me.chkDisableVerificaPesoDestino.UseVisualStyleBackColor = True
        '
        'NoteFormulario
        '
        Me.NoteFormulario.AcceptsReturn = True
        Me.NoteFormulario.BackColor = System.Drawing.SystemColors.Window
        Me.NoteFormulario.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NoteFormulario.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NoteFormulario.Location = New System.Drawing.Point(6, 399)
        Me.NoteFormulario.MaxLength = 250
        Me.NoteFormulario.Multiline = True
        Me.NoteFormulario.Name = "NoteFormulario"
        Me.NoteFormulario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NoteFormulario.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NoteFormulario.Size = New System.Drawing.Size(635, 60)
        Me.NoteFormulario.TabIndex = 10
        '
        'TargaAutomezzo
        '
        Me.TargaAutomezzo.BackColor = System.Drawing.SystemColors.Window
        Me.TargaAutomezzo.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargaAutomezzo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TargaAutomezzo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TargaAutomezzo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TargaAutomezzo.Location = New System.Drawing.Point(7, 114)
        Me.TargaAutomezzo.Name = "TargaAutomezzo"
        Me.TargaAutomezzo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargaAutomezzo.Size = New System.Drawing.Size(132, 21)
        Me.TargaAutomezzo.TabIndex = 0
        '
        'TargaRimorchio
        '
        Me.TargaRimorchio.BackColor = System.Drawing.SystemColors.Window
        Me.TargaRimorchio.Cursor = System.Windows.Forms.Cursors.Default
        Me.TargaRimorchio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TargaRimorchio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TargaRimorchio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TargaRimorchio.Location = New System.Drawing.Point(145, 114)
        Me.TargaRimorchio.Name = "TargaRimorchio"
        Me.TargaRimorchio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TargaRimorchio.Size = New System.Drawing.Size(132, 21)
        Me.TargaRimorchio.TabIndex = 1
        '
        'Autista
        '
        Me.Autista.BackColor = System.Drawing.SystemColors.Window
        Me.Autista.Cursor = System.Windows.Forms.Cursors.Default
        Me.Autista.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Autista.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Autista.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Autista.Location = New System.Drawing.Point(282, 114)
        Me.Autista.Name = "Autista"
        Me.Autista.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Autista.Size = New System.Drawing.Size(358, 21)
        Me.Autista.TabIndex = 2
        '
        '_Label1_12
        '
        Me._Label1_12.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_12.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_12, CType(12, Short))
        Me._Label1_12.Location = New System.Drawing.Point(7, 99)
        Me._Label1_12.Name = "_Label1_12"
        Me._Label1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_12.Size = New System.Drawing.Size(116, 16)
        Me._Label1_12.TabIndex = 39
        Me._Label1_12.Text = "Targa Automezzo"
        '
        '_Label1_13
        '
        Me._Label1_13.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_13.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_13, CType(13, Short))
        Me._Label1_13.Location = New System.Drawing.Point(145, 99)
        Me._Label1_13.Name = "_Label1_13"
        Me._Label1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_13.Size = New System.Drawing.Size(116, 16)
        Me._Label1_13.TabIndex = 40
        Me._Label1_13.Text = "Targa Rimorchio"
        '
        '_Label1_14
        '
        Me._Label1_14.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_14.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_14, CType(14, Short))
        Me._Label1_14.Location = New System.Drawing.Point(284, 98)
        Me._Label1_14.Name = "_Label1_14"
        Me._Label1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_14.Size = New System.Drawing.Size(116, 16)
        Me._Label1_14.TabIndex = 41
        Me._Label1_14.Text = "Autista"
        '
        '_Label1_21
        '
        Me._Label1_21.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_21.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_21, CType(21, Short))
        Me._Label1_21.Location = New System.Drawing.Point(7, 353)
        Me._Label1_21.Name = "_Label1_21"
        Me._Label1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_21.Size = New System.Drawing.Size(51, 16)
        Me._Label1_21.TabIndex = 42
        Me._Label1_21.Text = "Percorso"
        '
        '_Label1_20
        '
        Me._Label1_20.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_20.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_20, CType(20, Short))
        Me._Label1_20.Location = New System.Drawing.Point(7, 328)
        Me._Label1_20.Name = "_Label1_20"
        Me._Label1_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_20.Size = New System.Drawing.Size(154, 16)
        Me._Label1_20.TabIndex = 43
        Me._Label1_20.Text = "Caratteristiche Chimico/Fisiche"
        '
        '_Label1_22
        '
        Me._Label1_22.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_22.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_22, CType(22, Short))
        Me._Label1_22.Location = New System.Drawing.Point(6, 380)
        Me._Label1_22.Name = "_Label1_22"
        Me._Label1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_22.Size = New System.Drawing.Size(126, 16)
        Me._Label1_22.TabIndex = 54
        Me._Label1_22.Text = "Annotazioni Formulario"
        '
        '_Label1_16
        '
        Me._Label1_16.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_16.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_16, CType(16, Short))
        Me._Label1_16.Location = New System.Drawing.Point(224, 140)
        Me._Label1_16.Name = "_Label1_16"
        Me._Label1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_16.Size = New System.Drawing.Size(154, 16)
        Me._Label1_16.TabIndex = 57
        Me._Label1_16.Text = "Trasportatore"
        Me._Label1_16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_18
        '
        Me._Label1_18.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_18.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_18, CType(18, Short))
        Me._Label1_18.Location = New System.Drawing.Point(460, 140)
        Me._Label1_18.Name = "_Label1_18"
        Me._Label1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_18.Size = New System.Drawing.Size(149, 16)
        Me._Label1_18.TabIndex = 58
        Me._Label1_18.Text = "Destinatario"
        Me._Label1_18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Percorso
        '
        Me.Percorso.AcceptsReturn = True
        Me.Percorso.BackColor = System.Drawing.SystemColors.Window
        Me.Percorso.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Percorso.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Percorso.Location = New System.Drawing.Point(66, 348)
        Me.Percorso.MaxLength = 100
        Me.Percorso.Multiline = True
        Me.Percorso.Name = "Percorso"
        Me.Percorso.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Percorso.Size = New System.Drawing.Size(575, 21)
        Me.Percorso.TabIndex = 9
        '
        'NormativaADRRID
        '
        Me.NormativaADRRID.BackColor = System.Drawing.SystemColors.Control
        Me.NormativaADRRID.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NormativaADRRID.Cursor = System.Windows.Forms.Cursors.Default
        Me.NormativaADRRID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NormativaADRRID.Location = New System.Drawing.Point(239, 208)
        Me.NormativaADRRID.Name = "NormativaADRRID"
        Me.NormativaADRRID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NormativaADRRID.Size = New System.Drawing.Size(139, 18)
        Me.NormativaADRRID.TabIndex = 6
        Me.NormativaADRRID.Text = "Normativa ADR / RID"
        Me.NormativaADRRID.UseVisualStyleBackColor = False
        '
        'Caratteristiche
        '
        Me.Caratteristiche.AcceptsReturn = True
        Me.Caratteristiche.BackColor = System.Drawing.SystemColors.Window
        Me.Caratteristiche.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Caratteristiche.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Caratteristiche.Location = New System.Drawing.Point(167, 323)
        Me.Caratteristiche.MaxLength = 100
        Me.Caratteristiche.Multiline = True
        Me.Caratteristiche.Name = "Caratteristiche"
        Me.Caratteristiche.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Caratteristiche.Size = New System.Drawing.Size(473, 21)
        Me.Caratteristiche.TabIndex = 8
        '
        'cboAutTras
        '
        Me.cboAutTras.BackColor = System.Drawing.SystemColors.Window
        Me.cboAutTras.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAutTras.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboAutTras.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutTras.DropDownWidth = 250
        Me.cboAutTras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAutTras.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAutTras.Location = New System.Drawing.Point(203, 171)
        Me.cboAutTras.Name = "cboAutTras"
        Me.cboAutTras.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAutTras.Size = New System.Drawing.Size(210, 21)
        Me.cboAutTras.TabIndex = 3
        '
        'cboAutDest
        '
        Me.cboAutDest.BackColor = System.Drawing.SystemColors.Window
        Me.cboAutDest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboAutDest.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboAutDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAutDest.DropDownWidth = 250
        Me.cboAutDest.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboAutDest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboAutDest.Location = New System.Drawing.Point(430, 171)
        Me.cboAutDest.Name = "cboAutDest"
        Me.cboAutDest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboAutDest.Size = New System.Drawing.Size(210, 21)
        Me.cboAutDest.TabIndex = 4
        '
        '_Label1_17
        '
        Me._Label1_17.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_17.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_17, CType(17, Short))
        Me._Label1_17.Location = New System.Drawing.Point(224, 154)
        Me._Label1_17.Name = "_Label1_17"
        Me._Label1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_17.Size = New System.Drawing.Size(154, 16)
        Me._Label1_17.TabIndex = 55
        Me._Label1_17.Text = "Nr° Aut. - Data Inizio Validità"
        Me._Label1_17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label1_19
        '
        Me._Label1_19.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_19.ForeColor = System.Drawing.Color.Black
        Me.Label1.SetIndex(Me._Label1_19, CType(19, Short))
        Me._Label1_19.Location = New System.Drawing.Point(459, 154)
        Me._Label1_19.Name = "_Label1_19"
        Me._Label1_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_19.Size = New System.Drawing.Size(150, 16)
        Me._Label1_19.TabIndex = 56
        Me._Label1_19.Text = "Nr° Aut. - Data Inizio Validità"
        Me._Label1_19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CodiceRecupero
        '
        Me.CodiceRecupero.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CodiceRecupero.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceRecupero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceRecupero.DropDownWidth = 650
        Me.CodiceRecupero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceRecupero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceRecupero.Location = New System.Drawing.Point(110, 284)
        Me.CodiceRecupero.Name = "CodiceRecupero"
        Me.CodiceRecupero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceRecupero.Size = New System.Drawing.Size(537, 21)
        Me.CodiceRecupero.TabIndex = 1
        '
        'CodiceSmaltimento
        '
        Me.CodiceSmaltimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CodiceSmaltimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceSmaltimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceSmaltimento.DropDownWidth = 650
        Me.CodiceSmaltimento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceSmaltimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceSmaltimento.Location = New System.Drawing.Point(110, 309)
        Me.CodiceSmaltimento.Name = "CodiceSmaltimento"
        Me.CodiceSmaltimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceSmaltimento.Size = New System.Drawing.Size(537, 21)
        Me.CodiceSmaltimento.TabIndex = 2
        '
        'StatoFisico
        '
        Me.StatoFisico.BackColor = System.Drawing.SystemColors.Window
        Me.StatoFisico.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatoFisico.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StatoFisico.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StatoFisico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StatoFisico.Location = New System.Drawing.Point(16, 198)
        Me.StatoFisico.Name = "StatoFisico"
        Me.StatoFisico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatoFisico.Size = New System.Drawing.Size(170, 21)
        Me.StatoFisico.TabIndex = 3
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsPrintSplit})
        Me.ToolStrip1.Location = New System.Drawing.Point(5, 554)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(660, 25)
        Me.ToolStrip1.TabIndex = 55
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsPrintSplit
        '
        Me.tsPrintSplit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsPrintSplit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StampaFormularioTsmi, Me.StampaFacsimileFormularioTsmi, Me.StampaDDMTsmi})
        Me.tsPrintSplit.Image = CType(resources.GetObject("tsPrintSplit.Image"), System.Drawing.Image)
        Me.tsPrintSplit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrintSplit.Name = "tsPrintSplit"
        Me.tsPrintSplit.Size = New System.Drawing.Size(59, 22)
        Me.tsPrintSplit.Text = "Stampa"
        '
        'StampaFormularioTsmi
        '
        Me.StampaFormularioTsmi.Name = "StampaFormularioTsmi"
        Me.StampaFormularioTsmi.Size = New System.Drawing.Size(221, 22)
        Me.StampaFormularioTsmi.Text = "Stampa Formulario"
        '
        'StampaFacsimileFormularioTsmi
        '
        Me.StampaFacsimileFormularioTsmi.Name = "StampaFacsimileFormularioTsmi"
        Me.StampaFacsimileFormularioTsmi.Size = New System.Drawing.Size(221, 22)
        Me.StampaFacsimileFormularioTsmi.Text = "Stampa fac-simile Formulario"
        '
        'StampaDDMTsmi
        '
        Me.StampaDDMTsmi.Name = "StampaDDMTsmi"
        Me.StampaDDMTsmi.Size = New System.Drawing.Size(221, 22)
        Me.StampaDDMTsmi.Text = "Stampa DDM"
        '
        'RigheMovimento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(674, 588)
        Me.Controls.Add(Me.StatoFisico)
        Me.Controls.Add(Me.NuovoRifiuto)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Recupero)
        Me.Controls.Add(Me.CodiceRecupero)
        Me.Controls.Add(Me.Smaltimento)
        Me.Controls.Add(Me.CodiceSmaltimento)
        Me.Controls.Add(Me.Cartella)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(111, 137)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RigheMovimento"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Riga Movimentazione Rifiuti"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Cartella.ResumeLayout(False)
        Me._Cartella_TabPage0.ResumeLayout(False)
        Me._Cartella_TabPage0.PerformLayout()
        Me._Cartella_TabPage1.ResumeLayout(False)
        Me._Cartella_TabPage1.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Quantità, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitàMisura, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
