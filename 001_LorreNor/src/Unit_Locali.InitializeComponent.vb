Partial Friend Class UnitàLocali
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UnitàLocali))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkIsGiacenzaLocked = New System.Windows.Forms.CheckBox
        Me.chkAutoUnitaLocale = New System.Windows.Forms.CheckBox
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me._TipoAttività_5 = New System.Windows.Forms.RadioButton
        Me._TipoAttività_4 = New System.Windows.Forms.RadioButton
        Me._TipoAttività_3 = New System.Windows.Forms.RadioButton
        Me._TipoAttività_2 = New System.Windows.Forms.RadioButton
        Me._TipoAttività_1 = New System.Windows.Forms.RadioButton
        Me._TipoAttività_0 = New System.Windows.Forms.RadioButton
        Me.Conferma = New System.Windows.Forms.Button
        Me.Annulla = New System.Windows.Forms.Button
        Me.Cartella = New System.Windows.Forms.TabControl
        Me._Cartella_TabPage0 = New System.Windows.Forms.TabPage
        Me.grpImpianto = New System.Windows.Forms.GroupBox
        Me.lblCapacitaMax = New System.Windows.Forms.Label
        Me.txtCapacitaMax = New System.Windows.Forms.TextBox
        Me.lblCapacitaRifNonPericolosi = New System.Windows.Forms.Label
        Me.lblCapacitaRifPericolosi = New System.Windows.Forms.Label
        Me.txtCapacitaMaxRifNonPericolosi = New System.Windows.Forms.TextBox
        Me.txtCapacitaMaxRifPericolosi = New System.Windows.Forms.TextBox
        Me.cmbTipologiaImpianto = New System.Windows.Forms.ComboBox
        Me.chkRemindStampaRegistro = New System.Windows.Forms.CheckBox
        Me.chkStampaRegistro = New System.Windows.Forms.CheckBox
        Me.lblTipoProduttore = New System.Windows.Forms.Label
        Me.cmbTipoProduttore = New System.Windows.Forms.ComboBox
        Me.cmbCodiceEsenzioneIVA = New System.Windows.Forms.ComboBox
        Me.lblEsenzioneIVA = New System.Windows.Forms.Label
        Me.chkIsCessata = New System.Windows.Forms.CheckBox
        Me.Preferiti = New System.Windows.Forms.CheckBox
        Me.Provincia = New System.Windows.Forms.TextBox
        Me.NumeroCivico = New System.Windows.Forms.TextBox
        Me.Note = New System.Windows.Forms.TextBox
        Me.Nazione = New System.Windows.Forms.TextBox
        Me.IstatComune = New System.Windows.Forms.TextBox
        Me.Cap = New System.Windows.Forms.TextBox
        Me.Indirizzo = New System.Windows.Forms.TextBox
        Me.Comune = New System.Windows.Forms.TextBox
        Me.Image8 = New System.Windows.Forms.PictureBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Image4 = New System.Windows.Forms.PictureBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Image13 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.NomeInsediamento = New System.Windows.Forms.TextBox
        Me.Temporaneo = New System.Windows.Forms.CheckBox
        Me.CercaComune = New System.Windows.Forms.Button
        Me.Fax = New System.Windows.Forms.TextBox
        Me.Telefono = New System.Windows.Forms.TextBox
        Me.txtAlboTrasporto = New System.Windows.Forms.TextBox
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me._Cartella_TabPage1 = New System.Windows.Forms.TabPage
        Me.ElencoAutorizzazioniTrasporto = New System.Windows.Forms.ListView
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
        Me.ElencoAutomezzi = New System.Windows.Forms.ListView
        Me._ElencoAutomezzi_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutomezzi_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me.ElencoAutisti = New System.Windows.Forms.ListView
        Me._ElencoAutisti_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._Cartella_TabPage2 = New System.Windows.Forms.TabPage
        Me.ElencoAutorizzazioniStoccaggio = New System.Windows.Forms.ListView
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me._Cartella_TabPage3 = New System.Windows.Forms.TabPage
        Me.CodiceRecupero = New System.Windows.Forms.ComboBox
        Me.CodiceSmaltimento = New System.Windows.Forms.ComboBox
        Me.fraTrattamento = New System.Windows.Forms.GroupBox
        Me._TipoTrattamento_0 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_1 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_11 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_10 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_9 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_7 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_3 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_4 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_6 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_5 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_2 = New System.Windows.Forms.CheckBox
        Me._TipoTrattamento_8 = New System.Windows.Forms.CheckBox
        Me.ElencoAutorizzazioniTrattamento = New System.Windows.Forms.ListView
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me._Cartella_TabPage4 = New System.Windows.Forms.TabPage
        Me.Label11 = New System.Windows.Forms.Label
        Me.CapacitàMassima = New System.Windows.Forms.TextBox
        Me.CategoriaDiscarica = New System.Windows.Forms.ComboBox
        Me.ElencoAutorizzazioniSmaltimento = New System.Windows.Forms.ListView
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.TipoAttività = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.TipoTrattamento = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(Me.components)
        Me.cmdContatti = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.Cartella.SuspendLayout()
        Me._Cartella_TabPage0.SuspendLayout()
        Me.grpImpianto.SuspendLayout()
        CType(Me.Image8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._Cartella_TabPage1.SuspendLayout()
        Me._Cartella_TabPage2.SuspendLayout()
        Me._Cartella_TabPage3.SuspendLayout()
        Me.fraTrattamento.SuspendLayout()
        Me._Cartella_TabPage4.SuspendLayout()
        CType(Me.TipoAttività, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TipoTrattamento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkIsGiacenzaLocked
        '
        Me.chkIsGiacenzaLocked.BackColor = System.Drawing.SystemColors.Control
        Me.chkIsGiacenzaLocked.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIsGiacenzaLocked.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIsGiacenzaLocked.ForeColor = System.Drawing.Color.Maroon
        Me.chkIsGiacenzaLocked.Location = New System.Drawing.Point(346, 393)
        Me.chkIsGiacenzaLocked.Name = "chkIsGiacenzaLocked"
        Me.chkIsGiacenzaLocked.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIsGiacenzaLocked.Size = New System.Drawing.Size(176, 30)
        Me.chkIsGiacenzaLocked.TabIndex = 74
        Me.chkIsGiacenzaLocked.Text = "Proteggi Esistenze Iniziali"
        Me.ToolTip1.SetToolTip(Me.chkIsGiacenzaLocked, "Impostando questo flag si impedisce il ricalcolo automatico delle esistenze inizia" & _
                "li")
        Me.chkIsGiacenzaLocked.UseVisualStyleBackColor = False
        '
        'chkAutoUnitaLocale
        '
        Me.chkAutoUnitaLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkAutoUnitaLocale.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoUnitaLocale.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoUnitaLocale.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkAutoUnitaLocale.Location = New System.Drawing.Point(15, 462)
        Me.chkAutoUnitaLocale.Name = "chkAutoUnitaLocale"
        Me.chkAutoUnitaLocale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoUnitaLocale.Size = New System.Drawing.Size(246, 29)
        Me.chkAutoUnitaLocale.TabIndex = 23
        Me.chkAutoUnitaLocale.Text = "Proponi in automatico nei movimenti di scarico questa unità locale come detentore" & _
            ""
        Me.chkAutoUnitaLocale.UseVisualStyleBackColor = False
        Me.chkAutoUnitaLocale.Visible = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me._TipoAttività_5)
        Me.Frame1.Controls.Add(Me._TipoAttività_4)
        Me.Frame1.Controls.Add(Me._TipoAttività_3)
        Me.Frame1.Controls.Add(Me._TipoAttività_2)
        Me.Frame1.Controls.Add(Me._TipoAttività_1)
        Me.Frame1.Controls.Add(Me._TipoAttività_0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(15, 34)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(516, 48)
        Me.Frame1.TabIndex = 47
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Indicare l'attività principale dell'unità locale"
        '
        '_TipoAttività_5
        '
        Me._TipoAttività_5.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_5, CType(5, Short))
        Me._TipoAttività_5.Location = New System.Drawing.Point(427, 20)
        Me._TipoAttività_5.Name = "_TipoAttività_5"
        Me._TipoAttività_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_5.Size = New System.Drawing.Size(85, 17)
        Me._TipoAttività_5.TabIndex = 6
        Me._TipoAttività_5.Text = "Intermediario"
        Me._TipoAttività_5.UseVisualStyleBackColor = False
        '
        '_TipoAttività_4
        '
        Me._TipoAttività_4.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_4, CType(4, Short))
        Me._TipoAttività_4.Location = New System.Drawing.Point(340, 20)
        Me._TipoAttività_4.Name = "_TipoAttività_4"
        Me._TipoAttività_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_4.Size = New System.Drawing.Size(82, 17)
        Me._TipoAttività_4.TabIndex = 5
        Me._TipoAttività_4.Text = "Smaltimento"
        Me._TipoAttività_4.UseVisualStyleBackColor = False
        '
        '_TipoAttività_3
        '
        Me._TipoAttività_3.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_3, CType(3, Short))
        Me._TipoAttività_3.Location = New System.Drawing.Point(252, 20)
        Me._TipoAttività_3.Name = "_TipoAttività_3"
        Me._TipoAttività_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_3.Size = New System.Drawing.Size(82, 17)
        Me._TipoAttività_3.TabIndex = 4
        Me._TipoAttività_3.Text = "Trattamento"
        Me._TipoAttività_3.UseVisualStyleBackColor = False
        '
        '_TipoAttività_2
        '
        Me._TipoAttività_2.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_2, CType(2, Short))
        Me._TipoAttività_2.Location = New System.Drawing.Point(166, 20)
        Me._TipoAttività_2.Name = "_TipoAttività_2"
        Me._TipoAttività_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_2.Size = New System.Drawing.Size(80, 17)
        Me._TipoAttività_2.TabIndex = 3
        Me._TipoAttività_2.Text = "Stoccaggio"
        Me._TipoAttività_2.UseVisualStyleBackColor = False
        '
        '_TipoAttività_1
        '
        Me._TipoAttività_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_1, CType(1, Short))
        Me._TipoAttività_1.Location = New System.Drawing.Point(92, 20)
        Me._TipoAttività_1.Name = "_TipoAttività_1"
        Me._TipoAttività_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_1.Size = New System.Drawing.Size(70, 17)
        Me._TipoAttività_1.TabIndex = 2
        Me._TipoAttività_1.Text = "Trasporto"
        Me._TipoAttività_1.UseVisualStyleBackColor = False
        '
        '_TipoAttività_0
        '
        Me._TipoAttività_0.BackColor = System.Drawing.SystemColors.Control
        Me._TipoAttività_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoAttività_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoAttività.SetIndex(Me._TipoAttività_0, CType(0, Short))
        Me._TipoAttività_0.Location = New System.Drawing.Point(10, 20)
        Me._TipoAttività_0.Name = "_TipoAttività_0"
        Me._TipoAttività_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoAttività_0.Size = New System.Drawing.Size(78, 17)
        Me._TipoAttività_0.TabIndex = 1
        Me._TipoAttività_0.Text = "Produzione"
        Me._TipoAttività_0.UseVisualStyleBackColor = False
        '
        'Conferma
        '
        Me.Conferma.BackColor = System.Drawing.SystemColors.Control
        Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
        Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Conferma.Location = New System.Drawing.Point(395, 463)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Conferma.Size = New System.Drawing.Size(71, 24)
        Me.Conferma.TabIndex = 45
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = False
        '
        'Annulla
        '
        Me.Annulla.BackColor = System.Drawing.SystemColors.Control
        Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
        Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Annulla.Location = New System.Drawing.Point(470, 463)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Annulla.Size = New System.Drawing.Size(71, 24)
        Me.Annulla.TabIndex = 46
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = False
        '
        'Cartella
        '
        Me.Cartella.Controls.Add(Me._Cartella_TabPage0)
        Me.Cartella.Controls.Add(Me._Cartella_TabPage1)
        Me.Cartella.Controls.Add(Me._Cartella_TabPage2)
        Me.Cartella.Controls.Add(Me._Cartella_TabPage3)
        Me.Cartella.Controls.Add(Me._Cartella_TabPage4)
        Me.Cartella.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.Cartella.ItemSize = New System.Drawing.Size(42, 18)
        Me.Cartella.Location = New System.Drawing.Point(5, 5)
        Me.Cartella.Name = "Cartella"
        Me.Cartella.SelectedIndex = 0
        Me.Cartella.Size = New System.Drawing.Size(536, 452)
        Me.Cartella.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.Cartella.TabIndex = 0
        '
        '_Cartella_TabPage0
        '
        Me._Cartella_TabPage0.Controls.Add(Me.chkIsGiacenzaLocked)
        Me._Cartella_TabPage0.Controls.Add(Me.grpImpianto)
        Me._Cartella_TabPage0.Controls.Add(Me.chkRemindStampaRegistro)
        Me._Cartella_TabPage0.Controls.Add(Me.chkStampaRegistro)
        Me._Cartella_TabPage0.Controls.Add(Me.lblTipoProduttore)
        Me._Cartella_TabPage0.Controls.Add(Me.cmbTipoProduttore)
        Me._Cartella_TabPage0.Controls.Add(Me.cmbCodiceEsenzioneIVA)
        Me._Cartella_TabPage0.Controls.Add(Me.lblEsenzioneIVA)
        Me._Cartella_TabPage0.Controls.Add(Me.chkIsCessata)
        Me._Cartella_TabPage0.Controls.Add(Me.Preferiti)
        Me._Cartella_TabPage0.Controls.Add(Me.Provincia)
        Me._Cartella_TabPage0.Controls.Add(Me.NumeroCivico)
        Me._Cartella_TabPage0.Controls.Add(Me.Note)
        Me._Cartella_TabPage0.Controls.Add(Me.Nazione)
        Me._Cartella_TabPage0.Controls.Add(Me.IstatComune)
        Me._Cartella_TabPage0.Controls.Add(Me.Cap)
        Me._Cartella_TabPage0.Controls.Add(Me.Indirizzo)
        Me._Cartella_TabPage0.Controls.Add(Me.Comune)
        Me._Cartella_TabPage0.Controls.Add(Me.Image8)
        Me._Cartella_TabPage0.Controls.Add(Me.Label25)
        Me._Cartella_TabPage0.Controls.Add(Me.Label4)
        Me._Cartella_TabPage0.Controls.Add(Me.Label2)
        Me._Cartella_TabPage0.Controls.Add(Me.Label6)
        Me._Cartella_TabPage0.Controls.Add(Me.Label7)
        Me._Cartella_TabPage0.Controls.Add(Me.Image4)
        Me._Cartella_TabPage0.Controls.Add(Me.Label26)
        Me._Cartella_TabPage0.Controls.Add(Me.Image13)
        Me._Cartella_TabPage0.Controls.Add(Me.Label3)
        Me._Cartella_TabPage0.Controls.Add(Me.Image1)
        Me._Cartella_TabPage0.Controls.Add(Me.Label5)
        Me._Cartella_TabPage0.Controls.Add(Me.Label14)
        Me._Cartella_TabPage0.Controls.Add(Me.Label15)
        Me._Cartella_TabPage0.Controls.Add(Me.NomeInsediamento)
        Me._Cartella_TabPage0.Controls.Add(Me.Temporaneo)
        Me._Cartella_TabPage0.Controls.Add(Me.CercaComune)
        Me._Cartella_TabPage0.Controls.Add(Me.Fax)
        Me._Cartella_TabPage0.Controls.Add(Me.Telefono)
        Me._Cartella_TabPage0.Controls.Add(Me.txtAlboTrasporto)
        Me._Cartella_TabPage0.Controls.Add(Me.txtEmail)
        Me._Cartella_TabPage0.Controls.Add(Me.Label1)
        Me._Cartella_TabPage0.Controls.Add(Me.Label48)
        Me._Cartella_TabPage0.Controls.Add(Me.Label49)
        Me._Cartella_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage0.Name = "_Cartella_TabPage0"
        Me._Cartella_TabPage0.Size = New System.Drawing.Size(528, 426)
        Me._Cartella_TabPage0.TabIndex = 0
        Me._Cartella_TabPage0.Text = "  Dati Anagrafici  "
        '
        'grpImpianto
        '
        Me.grpImpianto.Controls.Add(Me.lblCapacitaMax)
        Me.grpImpianto.Controls.Add(Me.txtCapacitaMax)
        Me.grpImpianto.Controls.Add(Me.lblCapacitaRifNonPericolosi)
        Me.grpImpianto.Controls.Add(Me.lblCapacitaRifPericolosi)
        Me.grpImpianto.Controls.Add(Me.txtCapacitaMaxRifNonPericolosi)
        Me.grpImpianto.Controls.Add(Me.txtCapacitaMaxRifPericolosi)
        Me.grpImpianto.Controls.Add(Me.cmbTipologiaImpianto)
        Me.grpImpianto.Location = New System.Drawing.Point(3, 324)
        Me.grpImpianto.Name = "grpImpianto"
        Me.grpImpianto.Size = New System.Drawing.Size(480, 40)
        Me.grpImpianto.TabIndex = 27
        Me.grpImpianto.TabStop = False
        Me.grpImpianto.Text = "Impianto"
        '
        'lblCapacitaMax
        '
        Me.lblCapacitaMax.AutoSize = True
        Me.lblCapacitaMax.Location = New System.Drawing.Point(218, 10)
        Me.lblCapacitaMax.Name = "lblCapacitaMax"
        Me.lblCapacitaMax.Size = New System.Drawing.Size(94, 13)
        Me.lblCapacitaMax.TabIndex = 34
        Me.lblCapacitaMax.Text = "Capacità max (t/a)"
        '
        'txtCapacitaMax
        '
        Me.txtCapacitaMax.Location = New System.Drawing.Point(221, 27)
        Me.txtCapacitaMax.Name = "txtCapacitaMax"
        Me.txtCapacitaMax.Size = New System.Drawing.Size(91, 20)
        Me.txtCapacitaMax.TabIndex = 1
        '
        'lblCapacitaRifNonPericolosi
        '
        Me.lblCapacitaRifNonPericolosi.AutoSize = True
        Me.lblCapacitaRifNonPericolosi.Location = New System.Drawing.Point(412, 10)
        Me.lblCapacitaRifNonPericolosi.Name = "lblCapacitaRifNonPericolosi"
        Me.lblCapacitaRifNonPericolosi.Size = New System.Drawing.Size(93, 13)
        Me.lblCapacitaRifNonPericolosi.TabIndex = 32
        Me.lblCapacitaRifNonPericolosi.Text = "Rif Non Peric (t/a)"
        '
        'lblCapacitaRifPericolosi
        '
        Me.lblCapacitaRifPericolosi.AutoSize = True
        Me.lblCapacitaRifPericolosi.Location = New System.Drawing.Point(319, 11)
        Me.lblCapacitaRifPericolosi.Name = "lblCapacitaRifPericolosi"
        Me.lblCapacitaRifPericolosi.Size = New System.Drawing.Size(70, 13)
        Me.lblCapacitaRifPericolosi.TabIndex = 31
        Me.lblCapacitaRifPericolosi.Text = "Rif Peric (t/a)"
        '
        'txtCapacitaMaxRifNonPericolosi
        '
        Me.txtCapacitaMaxRifNonPericolosi.Location = New System.Drawing.Point(415, 27)
        Me.txtCapacitaMaxRifNonPericolosi.Name = "txtCapacitaMaxRifNonPericolosi"
        Me.txtCapacitaMaxRifNonPericolosi.Size = New System.Drawing.Size(91, 20)
        Me.txtCapacitaMaxRifNonPericolosi.TabIndex = 3
        '
        'txtCapacitaMaxRifPericolosi
        '
        Me.txtCapacitaMaxRifPericolosi.Location = New System.Drawing.Point(318, 27)
        Me.txtCapacitaMaxRifPericolosi.Name = "txtCapacitaMaxRifPericolosi"
        Me.txtCapacitaMaxRifPericolosi.Size = New System.Drawing.Size(91, 20)
        Me.txtCapacitaMaxRifPericolosi.TabIndex = 2
        '
        'cmbTipologiaImpianto
        '
        Me.cmbTipologiaImpianto.DropDownWidth = 420
        Me.cmbTipologiaImpianto.FormattingEnabled = True
        Me.cmbTipologiaImpianto.Location = New System.Drawing.Point(7, 26)
        Me.cmbTipologiaImpianto.Name = "cmbTipologiaImpianto"
        Me.cmbTipologiaImpianto.Size = New System.Drawing.Size(208, 21)
        Me.cmbTipologiaImpianto.TabIndex = 0
        '
        'chkRemindStampaRegistro
        '
        Me.chkRemindStampaRegistro.Location = New System.Drawing.Point(172, 393)
        Me.chkRemindStampaRegistro.Name = "chkRemindStampaRegistro"
        Me.chkRemindStampaRegistro.Size = New System.Drawing.Size(166, 30)
        Me.chkRemindStampaRegistro.TabIndex = 73
        Me.chkRemindStampaRegistro.Text = "Attiva promemoria Stampa del Registro"
        Me.chkRemindStampaRegistro.UseVisualStyleBackColor = True
        '
        'chkStampaRegistro
        '
        Me.chkStampaRegistro.AutoSize = True
        Me.chkStampaRegistro.Location = New System.Drawing.Point(6, 393)
        Me.chkStampaRegistro.Name = "chkStampaRegistro"
        Me.chkStampaRegistro.Size = New System.Drawing.Size(152, 17)
        Me.chkStampaRegistro.TabIndex = 72
        Me.chkStampaRegistro.Text = "Abilita Stampa del Registro"
        Me.chkStampaRegistro.UseVisualStyleBackColor = True
        '
        'lblTipoProduttore
        '
        Me.lblTipoProduttore.AutoSize = True
        Me.lblTipoProduttore.Location = New System.Drawing.Point(372, 59)
        Me.lblTipoProduttore.Name = "lblTipoProduttore"
        Me.lblTipoProduttore.Size = New System.Drawing.Size(79, 13)
        Me.lblTipoProduttore.TabIndex = 71
        Me.lblTipoProduttore.Text = "Tipo produttore"
        '
        'cmbTipoProduttore
        '
        Me.cmbTipoProduttore.FormattingEnabled = True
        Me.cmbTipoProduttore.Location = New System.Drawing.Point(372, 75)
        Me.cmbTipoProduttore.Name = "cmbTipoProduttore"
        Me.cmbTipoProduttore.Size = New System.Drawing.Size(149, 21)
        Me.cmbTipoProduttore.TabIndex = 1
        '
        'cmbCodiceEsenzioneIVA
        '
        Me.cmbCodiceEsenzioneIVA.DropDownWidth = 200
        Me.cmbCodiceEsenzioneIVA.FormattingEnabled = True
        Me.cmbCodiceEsenzioneIVA.Location = New System.Drawing.Point(402, 231)
        Me.cmbCodiceEsenzioneIVA.Name = "cmbCodiceEsenzioneIVA"
        Me.cmbCodiceEsenzioneIVA.Size = New System.Drawing.Size(121, 21)
        Me.cmbCodiceEsenzioneIVA.TabIndex = 13
        '
        'lblEsenzioneIVA
        '
        Me.lblEsenzioneIVA.AutoSize = True
        Me.lblEsenzioneIVA.Location = New System.Drawing.Point(320, 234)
        Me.lblEsenzioneIVA.Name = "lblEsenzioneIVA"
        Me.lblEsenzioneIVA.Size = New System.Drawing.Size(76, 13)
        Me.lblEsenzioneIVA.TabIndex = 68
        Me.lblEsenzioneIVA.Text = "Esenzione IVA"
        '
        'chkIsCessata
        '
        Me.chkIsCessata.AutoSize = True
        Me.chkIsCessata.Location = New System.Drawing.Point(172, 370)
        Me.chkIsCessata.Name = "chkIsCessata"
        Me.chkIsCessata.Size = New System.Drawing.Size(122, 17)
        Me.chkIsCessata.TabIndex = 16
        Me.chkIsCessata.Text = "Unità locale cessata"
        Me.chkIsCessata.UseVisualStyleBackColor = True
        '
        'Preferiti
        '
        Me.Preferiti.BackColor = System.Drawing.SystemColors.Control
        Me.Preferiti.Cursor = System.Windows.Forms.Cursors.Default
        Me.Preferiti.ForeColor = System.Drawing.Color.Black
        Me.Preferiti.Location = New System.Drawing.Point(6, 369)
        Me.Preferiti.Name = "Preferiti"
        Me.Preferiti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Preferiti.Size = New System.Drawing.Size(160, 19)
        Me.Preferiti.TabIndex = 15
        Me.Preferiti.Text = "Visualizza in elenco preferiti"
        Me.Preferiti.UseVisualStyleBackColor = False
        '
        'Provincia
        '
        Me.Provincia.AcceptsReturn = True
        Me.Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Provincia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Provincia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Provincia.Location = New System.Drawing.Point(292, 157)
        Me.Provincia.MaxLength = 2
        Me.Provincia.Multiline = True
        Me.Provincia.Name = "Provincia"
        Me.Provincia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Provincia.Size = New System.Drawing.Size(46, 21)
        Me.Provincia.TabIndex = 7
        Me.Provincia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NumeroCivico
        '
        Me.NumeroCivico.AcceptsReturn = True
        Me.NumeroCivico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NumeroCivico.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NumeroCivico.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumeroCivico.Location = New System.Drawing.Point(317, 114)
        Me.NumeroCivico.MaxLength = 10
        Me.NumeroCivico.Multiline = True
        Me.NumeroCivico.Name = "NumeroCivico"
        Me.NumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NumeroCivico.Size = New System.Drawing.Size(46, 21)
        Me.NumeroCivico.TabIndex = 3
        Me.NumeroCivico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Note
        '
        Me.Note.AcceptsReturn = True
        Me.Note.BackColor = System.Drawing.SystemColors.Window
        Me.Note.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Note.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Note.Location = New System.Drawing.Point(7, 301)
        Me.Note.MaxLength = 250
        Me.Note.Multiline = True
        Me.Note.Name = "Note"
        Me.Note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Note.Size = New System.Drawing.Size(516, 62)
        Me.Note.TabIndex = 14
        '
        'Nazione
        '
        Me.Nazione.AcceptsReturn = True
        Me.Nazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Nazione.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Nazione.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Nazione.Location = New System.Drawing.Point(112, 202)
        Me.Nazione.MaxLength = 50
        Me.Nazione.Multiline = True
        Me.Nazione.Name = "Nazione"
        Me.Nazione.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Nazione.Size = New System.Drawing.Size(411, 21)
        Me.Nazione.TabIndex = 11
        Me.Nazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'IstatComune
        '
        Me.IstatComune.AcceptsReturn = True
        Me.IstatComune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.IstatComune.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IstatComune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.IstatComune.Location = New System.Drawing.Point(7, 202)
        Me.IstatComune.MaxLength = 6
        Me.IstatComune.Multiline = True
        Me.IstatComune.Name = "IstatComune"
        Me.IstatComune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.IstatComune.Size = New System.Drawing.Size(76, 21)
        Me.IstatComune.TabIndex = 10
        Me.IstatComune.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cap
        '
        Me.Cap.AcceptsReturn = True
        Me.Cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Cap.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Cap.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cap.Location = New System.Drawing.Point(7, 157)
        Me.Cap.MaxLength = 5
        Me.Cap.Multiline = True
        Me.Cap.Name = "Cap"
        Me.Cap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cap.Size = New System.Drawing.Size(41, 21)
        Me.Cap.TabIndex = 5
        Me.Cap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Indirizzo
        '
        Me.Indirizzo.AcceptsReturn = True
        Me.Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Indirizzo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Indirizzo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Indirizzo.Location = New System.Drawing.Point(7, 114)
        Me.Indirizzo.MaxLength = 50
        Me.Indirizzo.Multiline = True
        Me.Indirizzo.Name = "Indirizzo"
        Me.Indirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Indirizzo.Size = New System.Drawing.Size(306, 21)
        Me.Indirizzo.TabIndex = 2
        Me.Indirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Comune
        '
        Me.Comune.AcceptsReturn = True
        Me.Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Comune.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Comune.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Comune.Location = New System.Drawing.Point(52, 157)
        Me.Comune.MaxLength = 50
        Me.Comune.Multiline = True
        Me.Comune.Name = "Comune"
        Me.Comune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Comune.Size = New System.Drawing.Size(236, 21)
        Me.Comune.TabIndex = 6
        Me.Comune.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Image8
        '
        Me.Image8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image8.Image = CType(resources.GetObject("Image8.Image"), System.Drawing.Image)
        Me.Image8.Location = New System.Drawing.Point(10, 99)
        Me.Image8.Name = "Image8"
        Me.Image8.Size = New System.Drawing.Size(16, 16)
        Me.Image8.TabIndex = 49
        Me.Image8.TabStop = False
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.Control
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(27, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(126, 16)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Indirizzo"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(317, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(46, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "N° Civico"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(7, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(41, 16)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "CAP"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(52, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(136, 16)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Comune di Residenza"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(291, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(53, 16)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Provincia"
        '
        'Image4
        '
        Me.Image4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image4.Image = CType(resources.GetObject("Image4.Image"), System.Drawing.Image)
        Me.Image4.Location = New System.Drawing.Point(116, 182)
        Me.Image4.Name = "Image4"
        Me.Image4.Size = New System.Drawing.Size(16, 16)
        Me.Image4.TabIndex = 54
        Me.Image4.TabStop = False
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.Control
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(136, 187)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(91, 16)
        Me.Label26.TabIndex = 54
        Me.Label26.Text = "Nazione"
        '
        'Image13
        '
        Me.Image13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image13.Image = CType(resources.GetObject("Image13.Image"), System.Drawing.Image)
        Me.Image13.Location = New System.Drawing.Point(505, 141)
        Me.Image13.Name = "Image13"
        Me.Image13.Size = New System.Drawing.Size(16, 16)
        Me.Image13.TabIndex = 57
        Me.Image13.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(7, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Cod.ISTAT"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(8, 278)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(16, 16)
        Me.Image1.TabIndex = 58
        Me.Image1.TabStop = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(27, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(216, 16)
        Me.Label5.TabIndex = 58
        Me.Label5.Text = "Annotazioni"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(7, 234)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(120, 18)
        Me.Label14.TabIndex = 66
        Me.Label14.Text = "Numero Iscrizione Albo"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(7, 261)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(40, 13)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "E-Mail"
        '
        'NomeInsediamento
        '
        Me.NomeInsediamento.AcceptsReturn = True
        Me.NomeInsediamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.NomeInsediamento.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.NomeInsediamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NomeInsediamento.Location = New System.Drawing.Point(7, 75)
        Me.NomeInsediamento.MaxLength = 50
        Me.NomeInsediamento.Multiline = True
        Me.NomeInsediamento.Name = "NomeInsediamento"
        Me.NomeInsediamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NomeInsediamento.Size = New System.Drawing.Size(356, 19)
        Me.NomeInsediamento.TabIndex = 0
        Me.NomeInsediamento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Temporaneo
        '
        Me.Temporaneo.BackColor = System.Drawing.SystemColors.Control
        Me.Temporaneo.Cursor = System.Windows.Forms.Cursors.Default
        Me.Temporaneo.ForeColor = System.Drawing.Color.Black
        Me.Temporaneo.Location = New System.Drawing.Point(346, 369)
        Me.Temporaneo.Name = "Temporaneo"
        Me.Temporaneo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Temporaneo.Size = New System.Drawing.Size(97, 19)
        Me.Temporaneo.TabIndex = 17
        Me.Temporaneo.Text = "Temporaneo"
        Me.Temporaneo.UseVisualStyleBackColor = False
        '
        'CercaComune
        '
        Me.CercaComune.BackColor = System.Drawing.SystemColors.Control
        Me.CercaComune.Cursor = System.Windows.Forms.Cursors.Default
        Me.CercaComune.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CercaComune.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CercaComune.Location = New System.Drawing.Point(342, 157)
        Me.CercaComune.Name = "CercaComune"
        Me.CercaComune.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CercaComune.Size = New System.Drawing.Size(21, 21)
        Me.CercaComune.TabIndex = 8
        Me.CercaComune.Text = "..."
        Me.CercaComune.UseVisualStyleBackColor = False
        '
        'Fax
        '
        Me.Fax.AcceptsReturn = True
        Me.Fax.BackColor = System.Drawing.SystemColors.Window
        Me.Fax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Fax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fax.Location = New System.Drawing.Point(372, 157)
        Me.Fax.MaxLength = 20
        Me.Fax.Multiline = True
        Me.Fax.Name = "Fax"
        Me.Fax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fax.Size = New System.Drawing.Size(151, 21)
        Me.Fax.TabIndex = 9
        Me.Fax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Telefono
        '
        Me.Telefono.AcceptsReturn = True
        Me.Telefono.BackColor = System.Drawing.SystemColors.Window
        Me.Telefono.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Telefono.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Telefono.Location = New System.Drawing.Point(372, 114)
        Me.Telefono.MaxLength = 20
        Me.Telefono.Multiline = True
        Me.Telefono.Name = "Telefono"
        Me.Telefono.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Telefono.Size = New System.Drawing.Size(151, 21)
        Me.Telefono.TabIndex = 4
        Me.Telefono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAlboTrasporto
        '
        Me.txtAlboTrasporto.AcceptsReturn = True
        Me.txtAlboTrasporto.BackColor = System.Drawing.Color.White
        Me.txtAlboTrasporto.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAlboTrasporto.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAlboTrasporto.Location = New System.Drawing.Point(132, 231)
        Me.txtAlboTrasporto.MaxLength = 50
        Me.txtAlboTrasporto.Multiline = True
        Me.txtAlboTrasporto.Name = "txtAlboTrasporto"
        Me.txtAlboTrasporto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAlboTrasporto.Size = New System.Drawing.Size(181, 21)
        Me.txtAlboTrasporto.TabIndex = 12
        '
        'txtEmail
        '
        Me.txtEmail.AcceptsReturn = True
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtEmail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtEmail.Location = New System.Drawing.Point(52, 258)
        Me.txtEmail.MaxLength = 100
        Me.txtEmail.Multiline = True
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEmail.Size = New System.Drawing.Size(472, 21)
        Me.txtEmail.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(151, 16)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "Nome Insediamento"
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.Control
        Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(372, 99)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(91, 16)
        Me.Label48.TabIndex = 56
        Me.Label48.Text = "Telefono"
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.SystemColors.Control
        Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(372, 142)
        Me.Label49.Name = "Label49"
        Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label49.Size = New System.Drawing.Size(91, 16)
        Me.Label49.TabIndex = 55
        Me.Label49.Text = "Fax"
        '
        '_Cartella_TabPage1
        '
        Me._Cartella_TabPage1.Controls.Add(Me.ElencoAutorizzazioniTrasporto)
        Me._Cartella_TabPage1.Controls.Add(Me.ElencoAutomezzi)
        Me._Cartella_TabPage1.Controls.Add(Me.ElencoAutisti)
        Me._Cartella_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage1.Name = "_Cartella_TabPage1"
        Me._Cartella_TabPage1.Size = New System.Drawing.Size(528, 426)
        Me._Cartella_TabPage1.TabIndex = 1
        Me._Cartella_TabPage1.Text = "  Trasporto  "
        '
        'ElencoAutorizzazioniTrasporto
        '
        Me.ElencoAutorizzazioniTrasporto.AllowColumnReorder = True
        Me.ElencoAutorizzazioniTrasporto.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutorizzazioniTrasporto.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutorizzazioniTrasporto.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutorizzazioniTrasporto_ColumnHeader_1, Me._ElencoAutorizzazioniTrasporto_ColumnHeader_2, Me._ElencoAutorizzazioniTrasporto_ColumnHeader_3})
        Me.ElencoAutorizzazioniTrasporto.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutorizzazioniTrasporto.FullRowSelect = True
        Me.ElencoAutorizzazioniTrasporto.Location = New System.Drawing.Point(7, 59)
        Me.ElencoAutorizzazioniTrasporto.Name = "ElencoAutorizzazioniTrasporto"
        Me.ElencoAutorizzazioniTrasporto.Size = New System.Drawing.Size(516, 124)
        Me.ElencoAutorizzazioniTrasporto.SmallImageList = Me.ListaImmagini
        Me.ElencoAutorizzazioniTrasporto.TabIndex = 23
        Me.ElencoAutorizzazioniTrasporto.UseCompatibleStateImageBehavior = False
        Me.ElencoAutorizzazioniTrasporto.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutorizzazioniTrasporto_ColumnHeader_1
        '
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_1.Text = "N° Autorizzazione"
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_1.Width = 110
        '
        '_ElencoAutorizzazioniTrasporto_ColumnHeader_2
        '
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_2.Text = "Scadenza"
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_2.Width = 80
        '
        '_ElencoAutorizzazioniTrasporto_ColumnHeader_3
        '
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_3.Text = "Tipo Rifiuto"
        Me._ElencoAutorizzazioniTrasporto_ColumnHeader_3.Width = 300
        '
        'ListaImmagini
        '
        Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmagini.Images.SetKeyName(0, "Autorizzazione")
        Me.ListaImmagini.Images.SetKeyName(1, "NuovoElemento")
        Me.ListaImmagini.Images.SetKeyName(2, "Autista")
        Me.ListaImmagini.Images.SetKeyName(3, "Automezzo")
        '
        'ElencoAutomezzi
        '
        Me.ElencoAutomezzi.AllowColumnReorder = True
        Me.ElencoAutomezzi.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutomezzi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutomezzi.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutomezzi_ColumnHeader_1, Me._ElencoAutomezzi_ColumnHeader_2})
        Me.ElencoAutomezzi.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutomezzi.FullRowSelect = True
        Me.ElencoAutomezzi.Location = New System.Drawing.Point(7, 189)
        Me.ElencoAutomezzi.Name = "ElencoAutomezzi"
        Me.ElencoAutomezzi.Size = New System.Drawing.Size(255, 177)
        Me.ElencoAutomezzi.SmallImageList = Me.ListaImmagini
        Me.ElencoAutomezzi.TabIndex = 24
        Me.ElencoAutomezzi.UseCompatibleStateImageBehavior = False
        Me.ElencoAutomezzi.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutomezzi_ColumnHeader_1
        '
        Me._ElencoAutomezzi_ColumnHeader_1.Text = "Targa"
        Me._ElencoAutomezzi_ColumnHeader_1.Width = 90
        '
        '_ElencoAutomezzi_ColumnHeader_2
        '
        Me._ElencoAutomezzi_ColumnHeader_2.Text = "Automezzo"
        Me._ElencoAutomezzi_ColumnHeader_2.Width = 140
        '
        'ElencoAutisti
        '
        Me.ElencoAutisti.AllowColumnReorder = True
        Me.ElencoAutisti.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutisti.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutisti.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutisti_ColumnHeader_1})
        Me.ElencoAutisti.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutisti.FullRowSelect = True
        Me.ElencoAutisti.Location = New System.Drawing.Point(267, 189)
        Me.ElencoAutisti.Name = "ElencoAutisti"
        Me.ElencoAutisti.Size = New System.Drawing.Size(256, 177)
        Me.ElencoAutisti.SmallImageList = Me.ListaImmagini
        Me.ElencoAutisti.TabIndex = 25
        Me.ElencoAutisti.UseCompatibleStateImageBehavior = False
        Me.ElencoAutisti.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutisti_ColumnHeader_1
        '
        Me._ElencoAutisti_ColumnHeader_1.Text = "Autista"
        Me._ElencoAutisti_ColumnHeader_1.Width = 235
        '
        '_Cartella_TabPage2
        '
        Me._Cartella_TabPage2.Controls.Add(Me.ElencoAutorizzazioniStoccaggio)
        Me._Cartella_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage2.Name = "_Cartella_TabPage2"
        Me._Cartella_TabPage2.Size = New System.Drawing.Size(528, 426)
        Me._Cartella_TabPage2.TabIndex = 2
        Me._Cartella_TabPage2.Text = "  Stoccaggio  "
        '
        'ElencoAutorizzazioniStoccaggio
        '
        Me.ElencoAutorizzazioniStoccaggio.AllowColumnReorder = True
        Me.ElencoAutorizzazioniStoccaggio.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutorizzazioniStoccaggio.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutorizzazioniStoccaggio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_1, Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_2, Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_3})
        Me.ElencoAutorizzazioniStoccaggio.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutorizzazioniStoccaggio.FullRowSelect = True
        Me.ElencoAutorizzazioniStoccaggio.Location = New System.Drawing.Point(7, 59)
        Me.ElencoAutorizzazioniStoccaggio.Name = "ElencoAutorizzazioniStoccaggio"
        Me.ElencoAutorizzazioniStoccaggio.Size = New System.Drawing.Size(516, 280)
        Me.ElencoAutorizzazioniStoccaggio.SmallImageList = Me.ListaImmagini
        Me.ElencoAutorizzazioniStoccaggio.TabIndex = 26
        Me.ElencoAutorizzazioniStoccaggio.UseCompatibleStateImageBehavior = False
        Me.ElencoAutorizzazioniStoccaggio.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutorizzazioniStoccaggio_ColumnHeader_1
        '
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_1.Text = "N° Autorizzazione"
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_1.Width = 110
        '
        '_ElencoAutorizzazioniStoccaggio_ColumnHeader_2
        '
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_2.Text = "Scadenza"
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_2.Width = 80
        '
        '_ElencoAutorizzazioniStoccaggio_ColumnHeader_3
        '
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_3.Text = "Tipo Rifiuto"
        Me._ElencoAutorizzazioniStoccaggio_ColumnHeader_3.Width = 300
        '
        '_Cartella_TabPage3
        '
        Me._Cartella_TabPage3.Controls.Add(Me.CodiceRecupero)
        Me._Cartella_TabPage3.Controls.Add(Me.CodiceSmaltimento)
        Me._Cartella_TabPage3.Controls.Add(Me.fraTrattamento)
        Me._Cartella_TabPage3.Controls.Add(Me.ElencoAutorizzazioniTrattamento)
        Me._Cartella_TabPage3.Controls.Add(Me.Label13)
        Me._Cartella_TabPage3.Controls.Add(Me.Label12)
        Me._Cartella_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage3.Name = "_Cartella_TabPage3"
        Me._Cartella_TabPage3.Size = New System.Drawing.Size(528, 426)
        Me._Cartella_TabPage3.TabIndex = 3
        Me._Cartella_TabPage3.Text = "  Trattamento  "
        '
        'CodiceRecupero
        '
        Me.CodiceRecupero.BackColor = System.Drawing.SystemColors.Window
        Me.CodiceRecupero.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceRecupero.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceRecupero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceRecupero.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceRecupero.Location = New System.Drawing.Point(267, 184)
        Me.CodiceRecupero.Name = "CodiceRecupero"
        Me.CodiceRecupero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceRecupero.Size = New System.Drawing.Size(254, 21)
        Me.CodiceRecupero.TabIndex = 40
        '
        'CodiceSmaltimento
        '
        Me.CodiceSmaltimento.BackColor = System.Drawing.SystemColors.Window
        Me.CodiceSmaltimento.Cursor = System.Windows.Forms.Cursors.Default
        Me.CodiceSmaltimento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodiceSmaltimento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CodiceSmaltimento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CodiceSmaltimento.Location = New System.Drawing.Point(7, 184)
        Me.CodiceSmaltimento.Name = "CodiceSmaltimento"
        Me.CodiceSmaltimento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CodiceSmaltimento.Size = New System.Drawing.Size(249, 21)
        Me.CodiceSmaltimento.TabIndex = 39
        '
        'fraTrattamento
        '
        Me.fraTrattamento.BackColor = System.Drawing.SystemColors.Control
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_0)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_1)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_11)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_10)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_9)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_7)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_3)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_4)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_6)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_5)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_2)
        Me.fraTrattamento.Controls.Add(Me._TipoTrattamento_8)
        Me.fraTrattamento.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTrattamento.Location = New System.Drawing.Point(7, 61)
        Me.fraTrattamento.Name = "fraTrattamento"
        Me.fraTrattamento.Padding = New System.Windows.Forms.Padding(0)
        Me.fraTrattamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTrattamento.Size = New System.Drawing.Size(516, 101)
        Me.fraTrattamento.TabIndex = 63
        Me.fraTrattamento.TabStop = False
        Me.fraTrattamento.Text = "Tipo di trattamento"
        '
        '_TipoTrattamento_0
        '
        Me._TipoTrattamento_0.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_0, CType(0, Short))
        Me._TipoTrattamento_0.Location = New System.Drawing.Point(8, 17)
        Me._TipoTrattamento_0.Name = "_TipoTrattamento_0"
        Me._TipoTrattamento_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_0.Size = New System.Drawing.Size(168, 17)
        Me._TipoTrattamento_0.TabIndex = 27
        Me._TipoTrattamento_0.Text = "Depurazione Chimico-Fisica"
        Me._TipoTrattamento_0.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_1
        '
        Me._TipoTrattamento_1.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_1, CType(1, Short))
        Me._TipoTrattamento_1.Location = New System.Drawing.Point(8, 37)
        Me._TipoTrattamento_1.Name = "_TipoTrattamento_1"
        Me._TipoTrattamento_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_1.Size = New System.Drawing.Size(148, 17)
        Me._TipoTrattamento_1.TabIndex = 28
        Me._TipoTrattamento_1.Text = "Depurazione Biologica"
        Me._TipoTrattamento_1.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_11
        '
        Me._TipoTrattamento_11.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_11, CType(11, Short))
        Me._TipoTrattamento_11.Location = New System.Drawing.Point(374, 77)
        Me._TipoTrattamento_11.Name = "_TipoTrattamento_11"
        Me._TipoTrattamento_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_11.Size = New System.Drawing.Size(118, 17)
        Me._TipoTrattamento_11.TabIndex = 38
        Me._TipoTrattamento_11.Text = "Recupero Energia"
        Me._TipoTrattamento_11.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_10
        '
        Me._TipoTrattamento_10.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_10, CType(10, Short))
        Me._TipoTrattamento_10.Location = New System.Drawing.Point(202, 77)
        Me._TipoTrattamento_10.Name = "_TipoTrattamento_10"
        Me._TipoTrattamento_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_10.Size = New System.Drawing.Size(117, 17)
        Me._TipoTrattamento_10.TabIndex = 34
        Me._TipoTrattamento_10.Text = "Recupero Materiali"
        Me._TipoTrattamento_10.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_9
        '
        Me._TipoTrattamento_9.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_9, CType(9, Short))
        Me._TipoTrattamento_9.Location = New System.Drawing.Point(8, 77)
        Me._TipoTrattamento_9.Name = "_TipoTrattamento_9"
        Me._TipoTrattamento_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_9.Size = New System.Drawing.Size(127, 17)
        Me._TipoTrattamento_9.TabIndex = 30
        Me._TipoTrattamento_9.Text = "Riutilizzo"
        Me._TipoTrattamento_9.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_7
        '
        Me._TipoTrattamento_7.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_7, CType(7, Short))
        Me._TipoTrattamento_7.Location = New System.Drawing.Point(374, 37)
        Me._TipoTrattamento_7.Name = "_TipoTrattamento_7"
        Me._TipoTrattamento_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_7.Size = New System.Drawing.Size(108, 17)
        Me._TipoTrattamento_7.TabIndex = 36
        Me._TipoTrattamento_7.Text = "Disinfezione"
        Me._TipoTrattamento_7.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_3
        '
        Me._TipoTrattamento_3.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_3, CType(3, Short))
        Me._TipoTrattamento_3.Location = New System.Drawing.Point(202, 17)
        Me._TipoTrattamento_3.Name = "_TipoTrattamento_3"
        Me._TipoTrattamento_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_3.Size = New System.Drawing.Size(120, 17)
        Me._TipoTrattamento_3.TabIndex = 31
        Me._TipoTrattamento_3.Text = "Inertizzazione"
        Me._TipoTrattamento_3.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_4
        '
        Me._TipoTrattamento_4.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_4, CType(4, Short))
        Me._TipoTrattamento_4.Location = New System.Drawing.Point(202, 37)
        Me._TipoTrattamento_4.Name = "_TipoTrattamento_4"
        Me._TipoTrattamento_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_4.Size = New System.Drawing.Size(99, 17)
        Me._TipoTrattamento_4.TabIndex = 32
        Me._TipoTrattamento_4.Text = "Sterilizzazione"
        Me._TipoTrattamento_4.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_6
        '
        Me._TipoTrattamento_6.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_6, CType(6, Short))
        Me._TipoTrattamento_6.Location = New System.Drawing.Point(374, 17)
        Me._TipoTrattamento_6.Name = "_TipoTrattamento_6"
        Me._TipoTrattamento_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_6.Size = New System.Drawing.Size(118, 17)
        Me._TipoTrattamento_6.TabIndex = 35
        Me._TipoTrattamento_6.Text = "Selezione/Cernita"
        Me._TipoTrattamento_6.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_5
        '
        Me._TipoTrattamento_5.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_5, CType(5, Short))
        Me._TipoTrattamento_5.Location = New System.Drawing.Point(202, 57)
        Me._TipoTrattamento_5.Name = "_TipoTrattamento_5"
        Me._TipoTrattamento_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_5.Size = New System.Drawing.Size(120, 17)
        Me._TipoTrattamento_5.TabIndex = 33
        Me._TipoTrattamento_5.Text = "Termodistruzione"
        Me._TipoTrattamento_5.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_2
        '
        Me._TipoTrattamento_2.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_2, CType(2, Short))
        Me._TipoTrattamento_2.Location = New System.Drawing.Point(8, 57)
        Me._TipoTrattamento_2.Name = "_TipoTrattamento_2"
        Me._TipoTrattamento_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_2.Size = New System.Drawing.Size(148, 17)
        Me._TipoTrattamento_2.TabIndex = 29
        Me._TipoTrattamento_2.Text = "Disidratazione"
        Me._TipoTrattamento_2.UseVisualStyleBackColor = False
        '
        '_TipoTrattamento_8
        '
        Me._TipoTrattamento_8.BackColor = System.Drawing.SystemColors.Control
        Me._TipoTrattamento_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._TipoTrattamento_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TipoTrattamento.SetIndex(Me._TipoTrattamento_8, CType(8, Short))
        Me._TipoTrattamento_8.Location = New System.Drawing.Point(374, 57)
        Me._TipoTrattamento_8.Name = "_TipoTrattamento_8"
        Me._TipoTrattamento_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._TipoTrattamento_8.Size = New System.Drawing.Size(103, 17)
        Me._TipoTrattamento_8.TabIndex = 37
        Me._TipoTrattamento_8.Text = "Compostaggio"
        Me._TipoTrattamento_8.UseVisualStyleBackColor = False
        '
        'ElencoAutorizzazioniTrattamento
        '
        Me.ElencoAutorizzazioniTrattamento.AllowColumnReorder = True
        Me.ElencoAutorizzazioniTrattamento.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutorizzazioniTrattamento.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutorizzazioniTrattamento.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutorizzazioniTrattamento_ColumnHeader_1, Me._ElencoAutorizzazioniTrattamento_ColumnHeader_2, Me._ElencoAutorizzazioniTrattamento_ColumnHeader_3})
        Me.ElencoAutorizzazioniTrattamento.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutorizzazioniTrattamento.FullRowSelect = True
        Me.ElencoAutorizzazioniTrattamento.Location = New System.Drawing.Point(7, 211)
        Me.ElencoAutorizzazioniTrattamento.Name = "ElencoAutorizzazioniTrattamento"
        Me.ElencoAutorizzazioniTrattamento.Size = New System.Drawing.Size(516, 130)
        Me.ElencoAutorizzazioniTrattamento.SmallImageList = Me.ListaImmagini
        Me.ElencoAutorizzazioniTrattamento.TabIndex = 41
        Me.ElencoAutorizzazioniTrattamento.UseCompatibleStateImageBehavior = False
        Me.ElencoAutorizzazioniTrattamento.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutorizzazioniTrattamento_ColumnHeader_1
        '
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_1.Text = "N° Autorizzazione"
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_1.Width = 110
        '
        '_ElencoAutorizzazioniTrattamento_ColumnHeader_2
        '
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_2.Text = "Scadenza"
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_2.Width = 80
        '
        '_ElencoAutorizzazioniTrattamento_ColumnHeader_3
        '
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_3.Text = "Tipo Rifiuto"
        Me._ElencoAutorizzazioniTrattamento_ColumnHeader_3.Width = 300
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(267, 169)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(151, 16)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Codice Recupero"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(7, 169)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(151, 16)
        Me.Label12.TabIndex = 64
        Me.Label12.Text = "Codice Smaltimento"
        '
        '_Cartella_TabPage4
        '
        Me._Cartella_TabPage4.Controls.Add(Me.Label11)
        Me._Cartella_TabPage4.Controls.Add(Me.CapacitàMassima)
        Me._Cartella_TabPage4.Controls.Add(Me.CategoriaDiscarica)
        Me._Cartella_TabPage4.Controls.Add(Me.ElencoAutorizzazioniSmaltimento)
        Me._Cartella_TabPage4.Controls.Add(Me.Label10)
        Me._Cartella_TabPage4.Controls.Add(Me.Label9)
        Me._Cartella_TabPage4.Controls.Add(Me.Label8)
        Me._Cartella_TabPage4.Location = New System.Drawing.Point(4, 22)
        Me._Cartella_TabPage4.Name = "_Cartella_TabPage4"
        Me._Cartella_TabPage4.Size = New System.Drawing.Size(528, 426)
        Me._Cartella_TabPage4.TabIndex = 4
        Me._Cartella_TabPage4.Text = "  Smaltimento  "
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Courier New", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(495, 61)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(15, 16)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "3"
        Me.Label11.Visible = False
        '
        'CapacitàMassima
        '
        Me.CapacitàMassima.AcceptsReturn = True
        Me.CapacitàMassima.BackColor = System.Drawing.SystemColors.Window
        Me.CapacitàMassima.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CapacitàMassima.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CapacitàMassima.Location = New System.Drawing.Point(410, 77)
        Me.CapacitàMassima.MaxLength = 10
        Me.CapacitàMassima.Multiline = True
        Me.CapacitàMassima.Name = "CapacitàMassima"
        Me.CapacitàMassima.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CapacitàMassima.Size = New System.Drawing.Size(91, 21)
        Me.CapacitàMassima.TabIndex = 43
        Me.CapacitàMassima.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.CapacitàMassima.Visible = False
        '
        'CategoriaDiscarica
        '
        Me.CategoriaDiscarica.BackColor = System.Drawing.SystemColors.Window
        Me.CategoriaDiscarica.Cursor = System.Windows.Forms.Cursors.Default
        Me.CategoriaDiscarica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CategoriaDiscarica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CategoriaDiscarica.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CategoriaDiscarica.Location = New System.Drawing.Point(10, 77)
        Me.CategoriaDiscarica.Name = "CategoriaDiscarica"
        Me.CategoriaDiscarica.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CategoriaDiscarica.Size = New System.Drawing.Size(229, 21)
        Me.CategoriaDiscarica.TabIndex = 42
        '
        'ElencoAutorizzazioniSmaltimento
        '
        Me.ElencoAutorizzazioniSmaltimento.AllowColumnReorder = True
        Me.ElencoAutorizzazioniSmaltimento.BackColor = System.Drawing.SystemColors.Window
        Me.ElencoAutorizzazioniSmaltimento.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ElencoAutorizzazioniSmaltimento.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_1, Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_2, Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_3})
        Me.ElencoAutorizzazioniSmaltimento.ForeColor = System.Drawing.Color.Black
        Me.ElencoAutorizzazioniSmaltimento.FullRowSelect = True
        Me.ElencoAutorizzazioniSmaltimento.Location = New System.Drawing.Point(7, 107)
        Me.ElencoAutorizzazioniSmaltimento.Name = "ElencoAutorizzazioniSmaltimento"
        Me.ElencoAutorizzazioniSmaltimento.Size = New System.Drawing.Size(516, 230)
        Me.ElencoAutorizzazioniSmaltimento.SmallImageList = Me.ListaImmagini
        Me.ElencoAutorizzazioniSmaltimento.TabIndex = 44
        Me.ElencoAutorizzazioniSmaltimento.UseCompatibleStateImageBehavior = False
        Me.ElencoAutorizzazioniSmaltimento.View = System.Windows.Forms.View.Details
        '
        '_ElencoAutorizzazioniSmaltimento_ColumnHeader_1
        '
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_1.Text = "N° Autorizzazione"
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_1.Width = 110
        '
        '_ElencoAutorizzazioniSmaltimento_ColumnHeader_2
        '
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_2.Text = "Scadenza"
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_2.Width = 80
        '
        '_ElencoAutorizzazioniSmaltimento_ColumnHeader_3
        '
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_3.Text = "Tipo Rifiuto"
        Me._ElencoAutorizzazioniSmaltimento_ColumnHeader_3.Width = 300
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(483, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(12, 16)
        Me.Label10.TabIndex = 61
        Me.Label10.Text = "M"
        Me.Label10.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(410, 62)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(91, 16)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "Capacità Massima"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(10, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(151, 16)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Categoria Discarica"
        '
        'cmdContatti
        '
        Me.cmdContatti.Location = New System.Drawing.Point(313, 463)
        Me.cmdContatti.Name = "cmdContatti"
        Me.cmdContatti.Size = New System.Drawing.Size(71, 24)
        Me.cmdContatti.TabIndex = 48
        Me.cmdContatti.Text = "Contatti..."
        Me.cmdContatti.UseVisualStyleBackColor = True
        '
        'UnitàLocali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(546, 498)
        Me.Controls.Add(Me.cmdContatti)
        Me.Controls.Add(Me.chkAutoUnitaLocale)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.Controls.Add(Me.Cartella)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(142, 150)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnitàLocali"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Unità Locale"
        Me.Frame1.ResumeLayout(False)
        Me.Cartella.ResumeLayout(False)
        Me._Cartella_TabPage0.ResumeLayout(False)
        Me._Cartella_TabPage0.PerformLayout()
        Me.grpImpianto.ResumeLayout(False)
        Me.grpImpianto.PerformLayout()
        CType(Me.Image8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._Cartella_TabPage1.ResumeLayout(False)
        Me._Cartella_TabPage2.ResumeLayout(False)
        Me._Cartella_TabPage3.ResumeLayout(False)
        Me.fraTrattamento.ResumeLayout(False)
        Me._Cartella_TabPage4.ResumeLayout(False)
        Me._Cartella_TabPage4.PerformLayout()
        CType(Me.TipoAttività, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TipoTrattamento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
