Partial Class Aziende
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Aziende))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Note = New System.Windows.Forms.TextBox
		Me.cmdAlbo = New System.Windows.Forms.Button
		Me.Annulla = New System.Windows.Forms.Button
		Me.Conferma = New System.Windows.Forms.Button
		Me.Cartella = New System.Windows.Forms.TabControl
		Me._Cartella_TabPage0 = New System.Windows.Forms.TabPage
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.cmbMesiAttivita = New System.Windows.Forms.ComboBox
		Me.Label20 = New System.Windows.Forms.Label
		Me.chkCessata = New System.Windows.Forms.CheckBox
		Me.chkAutoCalc = New System.Windows.Forms.CheckBox
		Me.Mud = New System.Windows.Forms.CheckBox
		Me.Nazione = New System.Windows.Forms.TextBox
		Me.AddettiUtenzeOrdinarie = New System.Windows.Forms.TextBox
		Me.AddettiUtenzeDiverse = New System.Windows.Forms.TextBox
		Me.RagioneSociale = New System.Windows.Forms.TextBox
		Me._TipoAzienda_1 = New System.Windows.Forms.RadioButton
		Me._TipoAzienda_0 = New System.Windows.Forms.RadioButton
		Me.Fax = New System.Windows.Forms.TextBox
		Me.Telefono = New System.Windows.Forms.TextBox
		Me.Provincia = New System.Windows.Forms.TextBox
		Me.Comune = New System.Windows.Forms.TextBox
		Me.Cap = New System.Windows.Forms.TextBox
		Me.NumeroCivico = New System.Windows.Forms.TextBox
		Me.CercaComuneAzienda = New System.Windows.Forms.Button
		Me.Indirizzo = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.Image4 = New System.Windows.Forms.PictureBox
		Me.Label26 = New System.Windows.Forms.Label
		Me.Label35 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label49 = New System.Windows.Forms.Label
		Me.Label48 = New System.Windows.Forms.Label
		Me.Label47 = New System.Windows.Forms.Label
		Me.Label46 = New System.Windows.Forms.Label
		Me.Label45 = New System.Windows.Forms.Label
		Me.Label43 = New System.Windows.Forms.Label
		Me.Label40 = New System.Windows.Forms.Label
		Me.Image15 = New System.Windows.Forms.PictureBox
		Me.Image14 = New System.Windows.Forms.PictureBox
		Me.Image13 = New System.Windows.Forms.PictureBox
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.Label22 = New System.Windows.Forms.Label
		Me.txtPEC = New System.Windows.Forms.TextBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.txtEmail = New System.Windows.Forms.TextBox
		Me.txtIBAN = New System.Windows.Forms.TextBox
		Me.lblIBAN = New System.Windows.Forms.Label
		Me.DataAutorizzazione = New System.Windows.Forms.DateTimePicker
		Me.cmdCercaCodice = New System.Windows.Forms.Button
		Me.txtCodiceISTAT = New System.Windows.Forms.TextBox
		Me.CodiceFiscale = New System.Windows.Forms.TextBox
		Me.PartitaIVA = New System.Windows.Forms.TextBox
		Me.IscrizioneRegistroImprese = New System.Windows.Forms.TextBox
		Me.IscrizioneRegistroSmaltitori = New System.Windows.Forms.TextBox
		Me.TotaleAddetti = New System.Windows.Forms.TextBox
		Me.lblISTAT = New System.Windows.Forms.Label
		Me.Label28 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.Label32 = New System.Windows.Forms.Label
		Me.Label33 = New System.Windows.Forms.Label
		Me.Label34 = New System.Windows.Forms.Label
		Me.Label37 = New System.Windows.Forms.Label
		Me.Image3 = New System.Windows.Forms.PictureBox
		Me._Cartella_TabPage1 = New System.Windows.Forms.TabPage
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.txtCommFax = New System.Windows.Forms.TextBox
		Me.txtCommTelefono = New System.Windows.Forms.TextBox
		Me.txtCommProvincia = New System.Windows.Forms.TextBox
		Me.txtCommComune = New System.Windows.Forms.TextBox
		Me.txtCommCap = New System.Windows.Forms.TextBox
		Me.txtCommNazionalita = New System.Windows.Forms.TextBox
		Me.txtCommCivico = New System.Windows.Forms.TextBox
		Me.txtCommNome = New System.Windows.Forms.TextBox
		Me.txtCommCognome = New System.Windows.Forms.TextBox
		Me.cmdCercaComuneCommercialista = New System.Windows.Forms.Button
		Me.txtCommIndirizzo = New System.Windows.Forms.TextBox
		Me.Label23 = New System.Windows.Forms.Label
		Me.Label24 = New System.Windows.Forms.Label
		Me.Label27 = New System.Windows.Forms.Label
		Me.Label30 = New System.Windows.Forms.Label
		Me.Label38 = New System.Windows.Forms.Label
		Me.Label41 = New System.Windows.Forms.Label
		Me.Label42 = New System.Windows.Forms.Label
		Me.Label44 = New System.Windows.Forms.Label
		Me.Label50 = New System.Windows.Forms.Label
		Me.Label51 = New System.Windows.Forms.Label
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.PictureBox3 = New System.Windows.Forms.PictureBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.RappresentanteFax = New System.Windows.Forms.TextBox
		Me.RappresentanteTelefono = New System.Windows.Forms.TextBox
		Me.RappresentanteProvincia = New System.Windows.Forms.TextBox
		Me.RappresentanteComuneResidenza = New System.Windows.Forms.TextBox
		Me.RappresentanteCap = New System.Windows.Forms.TextBox
		Me.RappresentanteNazionalita = New System.Windows.Forms.TextBox
		Me.RappresentanteNumeroCivico = New System.Windows.Forms.TextBox
		Me.RappresentanteNome = New System.Windows.Forms.TextBox
		Me.RappresentanteCognome = New System.Windows.Forms.TextBox
		Me.CercaComuneRappresentante = New System.Windows.Forms.Button
		Me.RappresentanteIndirizzo = New System.Windows.Forms.TextBox
		Me.Label39 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Image12 = New System.Windows.Forms.PictureBox
		Me.Image10 = New System.Windows.Forms.PictureBox
		Me.Image7 = New System.Windows.Forms.PictureBox
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me.TitolareIndirizzo = New System.Windows.Forms.TextBox
		Me.CercaComuneTitolare = New System.Windows.Forms.Button
		Me.TitolareCognome = New System.Windows.Forms.TextBox
		Me.TitolareNome = New System.Windows.Forms.TextBox
		Me.TitolareNumeroCivico = New System.Windows.Forms.TextBox
		Me.TitolareNazionalita = New System.Windows.Forms.TextBox
		Me.TitolareCap = New System.Windows.Forms.TextBox
		Me.TitolareComuneResidenza = New System.Windows.Forms.TextBox
		Me.TitolareProvincia = New System.Windows.Forms.TextBox
		Me.TitolareTelefono = New System.Windows.Forms.TextBox
		Me.TitolareFax = New System.Windows.Forms.TextBox
		Me.Image9 = New System.Windows.Forms.PictureBox
		Me.Image8 = New System.Windows.Forms.PictureBox
		Me.Image2 = New System.Windows.Forms.PictureBox
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me._Cartella_TabPage2 = New System.Windows.Forms.TabPage
		Me.cmdNewUL = New System.Windows.Forms.Button
		Me.Elenco = New System.Windows.Forms.ListView
		Me._Elenco_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
		Me._Elenco_ColumnHeader_3 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.idUL = New System.Windows.Forms.ColumnHeader
		Me.ListaImmagini = New System.Windows.Forms.ImageList(Me.components)
		Me._Cartella_TabPage3 = New System.Windows.Forms.TabPage
		Me.TipoAzienda = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Cartella.SuspendLayout()
		Me._Cartella_TabPage0.SuspendLayout()
		Me.Frame3.SuspendLayout()
		CType(Me.Image4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image15, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image14, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image13, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame4.SuspendLayout()
		CType(Me.Image3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._Cartella_TabPage1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame2.SuspendLayout()
		CType(Me.Image12, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image7, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Frame1.SuspendLayout()
		CType(Me.Image9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._Cartella_TabPage2.SuspendLayout()
		Me._Cartella_TabPage3.SuspendLayout()
		CType(Me.TipoAzienda, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Note
		'
		Me.Note.AcceptsReturn = True
		Me.Note.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Note.BackColor = System.Drawing.SystemColors.Window
		Me.Note.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Note.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Note.Location = New System.Drawing.Point(7, 10)
		Me.Note.MaxLength = 250
		Me.Note.Multiline = True
		Me.Note.Name = "Note"
		Me.Note.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.Note.Size = New System.Drawing.Size(561, 426)
		Me.Note.TabIndex = 52
		Me.ToolTip1.SetToolTip(Me.Note, "Annotazioni libere")
		'
		'cmdAlbo
		'
		Me.cmdAlbo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdAlbo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAlbo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAlbo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAlbo.Location = New System.Drawing.Point(5, 491)
		Me.cmdAlbo.Name = "cmdAlbo"
		Me.cmdAlbo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAlbo.Size = New System.Drawing.Size(71, 24)
		Me.cmdAlbo.TabIndex = 53
		Me.cmdAlbo.Text = "Ricerca"
		Me.cmdAlbo.UseVisualStyleBackColor = False
		'
		'Annulla
		'
		Me.Annulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Annulla.BackColor = System.Drawing.SystemColors.Control
		Me.Annulla.Cursor = System.Windows.Forms.Cursors.Default
		Me.Annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Annulla.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Annulla.Location = New System.Drawing.Point(508, 491)
		Me.Annulla.Name = "Annulla"
		Me.Annulla.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Annulla.Size = New System.Drawing.Size(71, 24)
		Me.Annulla.TabIndex = 28
		Me.Annulla.Text = "Annulla"
		Me.Annulla.UseVisualStyleBackColor = False
		'
		'Conferma
		'
		Me.Conferma.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Conferma.BackColor = System.Drawing.SystemColors.Control
		Me.Conferma.Cursor = System.Windows.Forms.Cursors.Default
		Me.Conferma.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Conferma.Location = New System.Drawing.Point(431, 491)
		Me.Conferma.Name = "Conferma"
		Me.Conferma.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Conferma.Size = New System.Drawing.Size(71, 24)
		Me.Conferma.TabIndex = 27
		Me.Conferma.Text = "Conferma"
		Me.Conferma.UseVisualStyleBackColor = False
		'
		'Cartella
		'
		Me.Cartella.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Cartella.Controls.Add(Me._Cartella_TabPage0)
		Me.Cartella.Controls.Add(Me._Cartella_TabPage1)
		Me.Cartella.Controls.Add(Me._Cartella_TabPage2)
		Me.Cartella.Controls.Add(Me._Cartella_TabPage3)
		Me.Cartella.ItemSize = New System.Drawing.Size(42, 18)
		Me.Cartella.Location = New System.Drawing.Point(5, 5)
		Me.Cartella.Name = "Cartella"
		Me.Cartella.SelectedIndex = 0
		Me.Cartella.Size = New System.Drawing.Size(583, 480)
		Me.Cartella.TabIndex = 0
		'
		'_Cartella_TabPage0
		'
		Me._Cartella_TabPage0.Controls.Add(Me.Frame3)
		Me._Cartella_TabPage0.Controls.Add(Me.Frame4)
		Me._Cartella_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._Cartella_TabPage0.Name = "_Cartella_TabPage0"
		Me._Cartella_TabPage0.Size = New System.Drawing.Size(575, 454)
		Me._Cartella_TabPage0.TabIndex = 0
		Me._Cartella_TabPage0.Text = "Dati Anagrafici"
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.Control
		Me.Frame3.Controls.Add(Me.cmbMesiAttivita)
		Me.Frame3.Controls.Add(Me.Label20)
		Me.Frame3.Controls.Add(Me.chkCessata)
		Me.Frame3.Controls.Add(Me.chkAutoCalc)
		Me.Frame3.Controls.Add(Me.Mud)
		Me.Frame3.Controls.Add(Me.Nazione)
		Me.Frame3.Controls.Add(Me.AddettiUtenzeOrdinarie)
		Me.Frame3.Controls.Add(Me.AddettiUtenzeDiverse)
		Me.Frame3.Controls.Add(Me.RagioneSociale)
		Me.Frame3.Controls.Add(Me._TipoAzienda_1)
		Me.Frame3.Controls.Add(Me._TipoAzienda_0)
		Me.Frame3.Controls.Add(Me.Fax)
		Me.Frame3.Controls.Add(Me.Telefono)
		Me.Frame3.Controls.Add(Me.Provincia)
		Me.Frame3.Controls.Add(Me.Comune)
		Me.Frame3.Controls.Add(Me.Cap)
		Me.Frame3.Controls.Add(Me.NumeroCivico)
		Me.Frame3.Controls.Add(Me.CercaComuneAzienda)
		Me.Frame3.Controls.Add(Me.Indirizzo)
		Me.Frame3.Controls.Add(Me.Label11)
		Me.Frame3.Controls.Add(Me.Image4)
		Me.Frame3.Controls.Add(Me.Label26)
		Me.Frame3.Controls.Add(Me.Label35)
		Me.Frame3.Controls.Add(Me.Label36)
		Me.Frame3.Controls.Add(Me.Label29)
		Me.Frame3.Controls.Add(Me.Label49)
		Me.Frame3.Controls.Add(Me.Label48)
		Me.Frame3.Controls.Add(Me.Label47)
		Me.Frame3.Controls.Add(Me.Label46)
		Me.Frame3.Controls.Add(Me.Label45)
		Me.Frame3.Controls.Add(Me.Label43)
		Me.Frame3.Controls.Add(Me.Label40)
		Me.Frame3.Controls.Add(Me.Image15)
		Me.Frame3.Controls.Add(Me.Image14)
		Me.Frame3.Controls.Add(Me.Image13)
		Me.Frame3.ForeColor = System.Drawing.Color.Black
		Me.Frame3.Location = New System.Drawing.Point(7, 3)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(565, 250)
		Me.Frame3.TabIndex = 76
		Me.Frame3.TabStop = False
		Me.Frame3.Text = "       Azienda "
		'
		'cmbMesiAttivita
		'
		Me.cmbMesiAttivita.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbMesiAttivita.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmbMesiAttivita.FormattingEnabled = True
		Me.cmbMesiAttivita.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
		Me.cmbMesiAttivita.Location = New System.Drawing.Point(462, 192)
		Me.cmbMesiAttivita.Name = "cmbMesiAttivita"
		Me.cmbMesiAttivita.Size = New System.Drawing.Size(46, 21)
		Me.cmbMesiAttivita.TabIndex = 94
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(384, 195)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(74, 13)
		Me.Label20.TabIndex = 93
		Me.Label20.Text = "Mesi di attività"
		'
		'chkCessata
		'
		Me.chkCessata.BackColor = System.Drawing.SystemColors.Control
		Me.chkCessata.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkCessata.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCessata.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCessata.Location = New System.Drawing.Point(395, 219)
		Me.chkCessata.Name = "chkCessata"
		Me.chkCessata.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCessata.Size = New System.Drawing.Size(113, 17)
		Me.chkCessata.TabIndex = 18
		Me.chkCessata.Text = "Azienda cessata"
		Me.chkCessata.UseVisualStyleBackColor = False
		'
		'chkAutoCalc
		'
		Me.chkAutoCalc.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutoCalc.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoCalc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoCalc.Location = New System.Drawing.Point(9, 196)
		Me.chkAutoCalc.Name = "chkAutoCalc"
		Me.chkAutoCalc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoCalc.Size = New System.Drawing.Size(270, 17)
		Me.chkAutoCalc.TabIndex = 16
		Me.chkAutoCalc.Text = "Abilita Calcolo Automatico Giacenze di Inizio Anno"
		Me.chkAutoCalc.UseVisualStyleBackColor = False
		'
		'Mud
		'
		Me.Mud.BackColor = System.Drawing.SystemColors.Control
		Me.Mud.Cursor = System.Windows.Forms.Cursors.Default
		Me.Mud.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Mud.Location = New System.Drawing.Point(9, 219)
		Me.Mud.Name = "Mud"
		Me.Mud.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Mud.Size = New System.Drawing.Size(342, 17)
		Me.Mud.TabIndex = 2
		Me.Mud.Text = "Abilita alla generazione del MUD"
		Me.Mud.UseVisualStyleBackColor = False
		'
		'Nazione
		'
		Me.Nazione.AcceptsReturn = True
		Me.Nazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Nazione.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Nazione.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Nazione.Location = New System.Drawing.Point(6, 165)
		Me.Nazione.MaxLength = 50
		Me.Nazione.Name = "Nazione"
		Me.Nazione.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Nazione.Size = New System.Drawing.Size(336, 20)
		Me.Nazione.TabIndex = 13
		Me.Nazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'AddettiUtenzeOrdinarie
		'
		Me.AddettiUtenzeOrdinarie.AcceptsReturn = True
		Me.AddettiUtenzeOrdinarie.BackColor = System.Drawing.SystemColors.Window
		Me.AddettiUtenzeOrdinarie.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.AddettiUtenzeOrdinarie.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AddettiUtenzeOrdinarie.Location = New System.Drawing.Point(460, 164)
		Me.AddettiUtenzeOrdinarie.MaxLength = 5
		Me.AddettiUtenzeOrdinarie.Multiline = True
		Me.AddettiUtenzeOrdinarie.Name = "AddettiUtenzeOrdinarie"
		Me.AddettiUtenzeOrdinarie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AddettiUtenzeOrdinarie.Size = New System.Drawing.Size(46, 21)
		Me.AddettiUtenzeOrdinarie.TabIndex = 14
		Me.AddettiUtenzeOrdinarie.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'AddettiUtenzeDiverse
		'
		Me.AddettiUtenzeDiverse.AcceptsReturn = True
		Me.AddettiUtenzeDiverse.BackColor = System.Drawing.SystemColors.Window
		Me.AddettiUtenzeDiverse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.AddettiUtenzeDiverse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.AddettiUtenzeDiverse.Location = New System.Drawing.Point(516, 164)
		Me.AddettiUtenzeDiverse.MaxLength = 5
		Me.AddettiUtenzeDiverse.Multiline = True
		Me.AddettiUtenzeDiverse.Name = "AddettiUtenzeDiverse"
		Me.AddettiUtenzeDiverse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AddettiUtenzeDiverse.Size = New System.Drawing.Size(46, 21)
		Me.AddettiUtenzeDiverse.TabIndex = 15
		Me.AddettiUtenzeDiverse.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RagioneSociale
		'
		Me.RagioneSociale.AcceptsReturn = True
		Me.RagioneSociale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.RagioneSociale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RagioneSociale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RagioneSociale.Location = New System.Drawing.Point(5, 38)
		Me.RagioneSociale.MaxLength = 50
		Me.RagioneSociale.Name = "RagioneSociale"
		Me.RagioneSociale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RagioneSociale.Size = New System.Drawing.Size(410, 20)
		Me.RagioneSociale.TabIndex = 1
		Me.RagioneSociale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'_TipoAzienda_1
		'
		Me._TipoAzienda_1.BackColor = System.Drawing.SystemColors.Control
		Me._TipoAzienda_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._TipoAzienda_1.ForeColor = System.Drawing.Color.Black
		Me.TipoAzienda.SetIndex(Me._TipoAzienda_1, CType(1, Short))
		Me._TipoAzienda_1.Location = New System.Drawing.Point(495, 40)
		Me._TipoAzienda_1.Name = "_TipoAzienda_1"
		Me._TipoAzienda_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TipoAzienda_1.Size = New System.Drawing.Size(67, 15)
		Me._TipoAzienda_1.TabIndex = 4
		Me._TipoAzienda_1.TabStop = True
		Me._TipoAzienda_1.Text = "Comune"
		Me._TipoAzienda_1.UseVisualStyleBackColor = False
		'
		'_TipoAzienda_0
		'
		Me._TipoAzienda_0.BackColor = System.Drawing.SystemColors.Control
		Me._TipoAzienda_0.Checked = True
		Me._TipoAzienda_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._TipoAzienda_0.ForeColor = System.Drawing.Color.Black
		Me.TipoAzienda.SetIndex(Me._TipoAzienda_0, CType(0, Short))
		Me._TipoAzienda_0.Location = New System.Drawing.Point(423, 40)
		Me._TipoAzienda_0.Name = "_TipoAzienda_0"
		Me._TipoAzienda_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TipoAzienda_0.Size = New System.Drawing.Size(66, 15)
		Me._TipoAzienda_0.TabIndex = 3
		Me._TipoAzienda_0.TabStop = True
		Me._TipoAzienda_0.Text = "Azienda"
		Me._TipoAzienda_0.UseVisualStyleBackColor = False
		'
		'Fax
		'
		Me.Fax.AcceptsReturn = True
		Me.Fax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Fax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Fax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Fax.Location = New System.Drawing.Point(433, 122)
		Me.Fax.MaxLength = 20
		Me.Fax.Name = "Fax"
		Me.Fax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Fax.Size = New System.Drawing.Size(130, 20)
		Me.Fax.TabIndex = 12
		Me.Fax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Telefono
		'
		Me.Telefono.AcceptsReturn = True
		Me.Telefono.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Telefono.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Telefono.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Telefono.Location = New System.Drawing.Point(433, 80)
		Me.Telefono.MaxLength = 20
		Me.Telefono.Name = "Telefono"
		Me.Telefono.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Telefono.Size = New System.Drawing.Size(130, 20)
		Me.Telefono.TabIndex = 7
		Me.Telefono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Provincia
		'
		Me.Provincia.AcceptsReturn = True
		Me.Provincia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Provincia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Provincia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Provincia.Location = New System.Drawing.Point(348, 122)
		Me.Provincia.MaxLength = 2
		Me.Provincia.Multiline = True
		Me.Provincia.Name = "Provincia"
		Me.Provincia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Provincia.Size = New System.Drawing.Size(46, 21)
		Me.Provincia.TabIndex = 10
		Me.Provincia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Comune
		'
		Me.Comune.AcceptsReturn = True
		Me.Comune.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Comune.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Comune.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Comune.Location = New System.Drawing.Point(51, 122)
		Me.Comune.MaxLength = 50
		Me.Comune.Multiline = True
		Me.Comune.Name = "Comune"
		Me.Comune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Comune.Size = New System.Drawing.Size(291, 21)
		Me.Comune.TabIndex = 9
		Me.Comune.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Cap
		'
		Me.Cap.AcceptsReturn = True
		Me.Cap.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Cap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Cap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Cap.Location = New System.Drawing.Point(6, 122)
		Me.Cap.MaxLength = 5
		Me.Cap.Multiline = True
		Me.Cap.Name = "Cap"
		Me.Cap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Cap.Size = New System.Drawing.Size(41, 21)
		Me.Cap.TabIndex = 8
		Me.Cap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'NumeroCivico
		'
		Me.NumeroCivico.AcceptsReturn = True
		Me.NumeroCivico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.NumeroCivico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.NumeroCivico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NumeroCivico.Location = New System.Drawing.Point(376, 80)
		Me.NumeroCivico.MaxLength = 10
		Me.NumeroCivico.Name = "NumeroCivico"
		Me.NumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NumeroCivico.Size = New System.Drawing.Size(46, 20)
		Me.NumeroCivico.TabIndex = 6
		Me.NumeroCivico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'CercaComuneAzienda
		'
		Me.CercaComuneAzienda.BackColor = System.Drawing.SystemColors.Control
		Me.CercaComuneAzienda.Cursor = System.Windows.Forms.Cursors.Default
		Me.CercaComuneAzienda.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CercaComuneAzienda.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaComuneAzienda.Location = New System.Drawing.Point(398, 122)
		Me.CercaComuneAzienda.Name = "CercaComuneAzienda"
		Me.CercaComuneAzienda.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CercaComuneAzienda.Size = New System.Drawing.Size(24, 21)
		Me.CercaComuneAzienda.TabIndex = 11
		Me.CercaComuneAzienda.Text = "..."
		Me.CercaComuneAzienda.UseVisualStyleBackColor = False
		'
		'Indirizzo
		'
		Me.Indirizzo.AcceptsReturn = True
		Me.Indirizzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.Indirizzo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Indirizzo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Indirizzo.Location = New System.Drawing.Point(6, 80)
		Me.Indirizzo.MaxLength = 50
		Me.Indirizzo.Name = "Indirizzo"
		Me.Indirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Indirizzo.Size = New System.Drawing.Size(364, 20)
		Me.Indirizzo.TabIndex = 5
		Me.Indirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.SystemColors.Control
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.Color.Black
		Me.Label11.Location = New System.Drawing.Point(456, 150)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(51, 16)
		Me.Label11.TabIndex = 88
		Me.Label11.Text = "Ordinarie"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Image4
		'
		Me.Image4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image4.Image = CType(resources.GetObject("Image4.Image"), System.Drawing.Image)
		Me.Image4.Location = New System.Drawing.Point(6, 146)
		Me.Image4.Name = "Image4"
		Me.Image4.Size = New System.Drawing.Size(16, 16)
		Me.Image4.TabIndex = 89
		Me.Image4.TabStop = False
		'
		'Label26
		'
		Me.Label26.BackColor = System.Drawing.SystemColors.Control
		Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label26.ForeColor = System.Drawing.Color.Black
		Me.Label26.Location = New System.Drawing.Point(26, 146)
		Me.Label26.Name = "Label26"
		Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label26.Size = New System.Drawing.Size(91, 16)
		Me.Label26.TabIndex = 87
		Me.Label26.Text = "Nazione"
		'
		'Label35
		'
		Me.Label35.BackColor = System.Drawing.SystemColors.Control
		Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label35.ForeColor = System.Drawing.Color.Black
		Me.Label35.Location = New System.Drawing.Point(402, 170)
		Me.Label35.Name = "Label35"
		Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label35.Size = New System.Drawing.Size(65, 16)
		Me.Label35.TabIndex = 86
		Me.Label35.Text = "N° Utenze"
		'
		'Label36
		'
		Me.Label36.BackColor = System.Drawing.SystemColors.Control
		Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label36.ForeColor = System.Drawing.Color.Black
		Me.Label36.Location = New System.Drawing.Point(514, 150)
		Me.Label36.Name = "Label36"
		Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label36.Size = New System.Drawing.Size(46, 16)
		Me.Label36.TabIndex = 85
		Me.Label36.Text = "Diverse"
		Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label29
		'
		Me.Label29.BackColor = System.Drawing.SystemColors.Control
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.ForeColor = System.Drawing.Color.Black
		Me.Label29.Location = New System.Drawing.Point(5, 20)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(156, 16)
		Me.Label29.TabIndex = 84
		Me.Label29.Text = "Ragione Sociale"
		'
		'Label49
		'
		Me.Label49.BackColor = System.Drawing.SystemColors.Control
		Me.Label49.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label49.ForeColor = System.Drawing.Color.Black
		Me.Label49.Location = New System.Drawing.Point(433, 107)
		Me.Label49.Name = "Label49"
		Me.Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label49.Size = New System.Drawing.Size(91, 16)
		Me.Label49.TabIndex = 83
		Me.Label49.Text = "Fax"
		'
		'Label48
		'
		Me.Label48.BackColor = System.Drawing.SystemColors.Control
		Me.Label48.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label48.ForeColor = System.Drawing.Color.Black
		Me.Label48.Location = New System.Drawing.Point(433, 65)
		Me.Label48.Name = "Label48"
		Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label48.Size = New System.Drawing.Size(91, 16)
		Me.Label48.TabIndex = 82
		Me.Label48.Text = "Telefono"
		'
		'Label47
		'
		Me.Label47.BackColor = System.Drawing.SystemColors.Control
		Me.Label47.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label47.ForeColor = System.Drawing.Color.Black
		Me.Label47.Location = New System.Drawing.Point(345, 107)
		Me.Label47.Name = "Label47"
		Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label47.Size = New System.Drawing.Size(54, 16)
		Me.Label47.TabIndex = 81
		Me.Label47.Text = "Provincia"
		Me.Label47.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label46
		'
		Me.Label46.BackColor = System.Drawing.SystemColors.Control
		Me.Label46.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label46.ForeColor = System.Drawing.Color.Black
		Me.Label46.Location = New System.Drawing.Point(51, 107)
		Me.Label46.Name = "Label46"
		Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label46.Size = New System.Drawing.Size(136, 16)
		Me.Label46.TabIndex = 80
		Me.Label46.Text = "Comune"
		'
		'Label45
		'
		Me.Label45.BackColor = System.Drawing.SystemColors.Control
		Me.Label45.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label45.ForeColor = System.Drawing.Color.Black
		Me.Label45.Location = New System.Drawing.Point(6, 107)
		Me.Label45.Name = "Label45"
		Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label45.Size = New System.Drawing.Size(41, 16)
		Me.Label45.TabIndex = 79
		Me.Label45.Text = "CAP"
		Me.Label45.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label43
		'
		Me.Label43.BackColor = System.Drawing.SystemColors.Control
		Me.Label43.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label43.ForeColor = System.Drawing.Color.Black
		Me.Label43.Location = New System.Drawing.Point(373, 65)
		Me.Label43.Name = "Label43"
		Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label43.Size = New System.Drawing.Size(46, 16)
		Me.Label43.TabIndex = 78
		Me.Label43.Text = "N° Civico"
		Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label40
		'
		Me.Label40.BackColor = System.Drawing.SystemColors.Control
		Me.Label40.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label40.ForeColor = System.Drawing.Color.Black
		Me.Label40.Location = New System.Drawing.Point(26, 65)
		Me.Label40.Name = "Label40"
		Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label40.Size = New System.Drawing.Size(126, 16)
		Me.Label40.TabIndex = 77
		Me.Label40.Text = "Indirizzo"
		'
		'Image15
		'
		Me.Image15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image15.Image = CType(resources.GetObject("Image15.Image"), System.Drawing.Image)
		Me.Image15.Location = New System.Drawing.Point(10, 0)
		Me.Image15.Name = "Image15"
		Me.Image15.Size = New System.Drawing.Size(16, 16)
		Me.Image15.TabIndex = 90
		Me.Image15.TabStop = False
		'
		'Image14
		'
		Me.Image14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image14.Image = CType(resources.GetObject("Image14.Image"), System.Drawing.Image)
		Me.Image14.Location = New System.Drawing.Point(6, 64)
		Me.Image14.Name = "Image14"
		Me.Image14.Size = New System.Drawing.Size(16, 16)
		Me.Image14.TabIndex = 91
		Me.Image14.TabStop = False
		'
		'Image13
		'
		Me.Image13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image13.Image = CType(resources.GetObject("Image13.Image"), System.Drawing.Image)
		Me.Image13.Location = New System.Drawing.Point(547, 64)
		Me.Image13.Name = "Image13"
		Me.Image13.Size = New System.Drawing.Size(16, 16)
		Me.Image13.TabIndex = 92
		Me.Image13.TabStop = False
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.Control
		Me.Frame4.Controls.Add(Me.Label22)
		Me.Frame4.Controls.Add(Me.txtPEC)
		Me.Frame4.Controls.Add(Me.Label21)
		Me.Frame4.Controls.Add(Me.txtEmail)
		Me.Frame4.Controls.Add(Me.txtIBAN)
		Me.Frame4.Controls.Add(Me.lblIBAN)
		Me.Frame4.Controls.Add(Me.DataAutorizzazione)
		Me.Frame4.Controls.Add(Me.cmdCercaCodice)
		Me.Frame4.Controls.Add(Me.txtCodiceISTAT)
		Me.Frame4.Controls.Add(Me.CodiceFiscale)
		Me.Frame4.Controls.Add(Me.PartitaIVA)
		Me.Frame4.Controls.Add(Me.IscrizioneRegistroImprese)
		Me.Frame4.Controls.Add(Me.IscrizioneRegistroSmaltitori)
		Me.Frame4.Controls.Add(Me.TotaleAddetti)
		Me.Frame4.Controls.Add(Me.lblISTAT)
		Me.Frame4.Controls.Add(Me.Label28)
		Me.Frame4.Controls.Add(Me.Label31)
		Me.Frame4.Controls.Add(Me.Label32)
		Me.Frame4.Controls.Add(Me.Label33)
		Me.Frame4.Controls.Add(Me.Label34)
		Me.Frame4.Controls.Add(Me.Label37)
		Me.Frame4.Controls.Add(Me.Image3)
		Me.Frame4.ForeColor = System.Drawing.Color.Black
		Me.Frame4.Location = New System.Drawing.Point(7, 259)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(565, 177)
		Me.Frame4.TabIndex = 89
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "       Classificazioni "
		'
		'Label22
		'
		Me.Label22.AutoSize = True
		Me.Label22.Location = New System.Drawing.Point(283, 55)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(28, 13)
		Me.Label22.TabIndex = 104
		Me.Label22.Text = "PEC"
		'
		'txtPEC
		'
		Me.txtPEC.Location = New System.Drawing.Point(286, 71)
		Me.txtPEC.Name = "txtPEC"
		Me.txtPEC.Size = New System.Drawing.Size(276, 20)
		Me.txtPEC.TabIndex = 3
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.Location = New System.Drawing.Point(5, 55)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(34, 13)
		Me.Label21.TabIndex = 102
		Me.Label21.Text = "e-mail"
		'
		'txtEmail
		'
		Me.txtEmail.Location = New System.Drawing.Point(5, 71)
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.Size = New System.Drawing.Size(275, 20)
		Me.txtEmail.TabIndex = 2
		'
		'txtIBAN
		'
		Me.txtIBAN.AcceptsReturn = True
		Me.txtIBAN.BackColor = System.Drawing.SystemColors.Window
		Me.txtIBAN.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIBAN.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIBAN.Location = New System.Drawing.Point(5, 109)
		Me.txtIBAN.MaxLength = 27
		Me.txtIBAN.Name = "txtIBAN"
		Me.txtIBAN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIBAN.Size = New System.Drawing.Size(275, 20)
		Me.txtIBAN.TabIndex = 4
		Me.txtIBAN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblIBAN
		'
		Me.lblIBAN.BackColor = System.Drawing.SystemColors.Control
		Me.lblIBAN.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIBAN.ForeColor = System.Drawing.Color.Black
		Me.lblIBAN.Location = New System.Drawing.Point(5, 94)
		Me.lblIBAN.Name = "lblIBAN"
		Me.lblIBAN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIBAN.Size = New System.Drawing.Size(111, 16)
		Me.lblIBAN.TabIndex = 100
		Me.lblIBAN.Text = "IBAN"
		'
		'DataAutorizzazione
		'
		Me.DataAutorizzazione.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.DataAutorizzazione.Location = New System.Drawing.Point(460, 148)
		Me.DataAutorizzazione.Name = "DataAutorizzazione"
		Me.DataAutorizzazione.ShowCheckBox = True
		Me.DataAutorizzazione.Size = New System.Drawing.Size(102, 20)
		Me.DataAutorizzazione.TabIndex = 10
		'
		'cmdCercaCodice
		'
		Me.cmdCercaCodice.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCercaCodice.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCercaCodice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCercaCodice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCercaCodice.Location = New System.Drawing.Point(278, 147)
		Me.cmdCercaCodice.Name = "cmdCercaCodice"
		Me.cmdCercaCodice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCercaCodice.Size = New System.Drawing.Size(24, 21)
		Me.cmdCercaCodice.TabIndex = 8
		Me.cmdCercaCodice.Text = "..."
		Me.cmdCercaCodice.UseVisualStyleBackColor = False
		'
		'txtCodiceISTAT
		'
		Me.txtCodiceISTAT.AcceptsReturn = True
		Me.txtCodiceISTAT.BackColor = System.Drawing.SystemColors.Window
		Me.txtCodiceISTAT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCodiceISTAT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCodiceISTAT.Location = New System.Drawing.Point(200, 148)
		Me.txtCodiceISTAT.MaxLength = 7
		Me.txtCodiceISTAT.Name = "txtCodiceISTAT"
		Me.txtCodiceISTAT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCodiceISTAT.Size = New System.Drawing.Size(75, 20)
		Me.txtCodiceISTAT.TabIndex = 7
		Me.txtCodiceISTAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'CodiceFiscale
		'
		Me.CodiceFiscale.AcceptsReturn = True
		Me.CodiceFiscale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.CodiceFiscale.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.CodiceFiscale.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CodiceFiscale.Location = New System.Drawing.Point(5, 32)
		Me.CodiceFiscale.MaxLength = 30
		Me.CodiceFiscale.Name = "CodiceFiscale"
		Me.CodiceFiscale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CodiceFiscale.Size = New System.Drawing.Size(275, 20)
		Me.CodiceFiscale.TabIndex = 0
		Me.CodiceFiscale.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'PartitaIVA
		'
		Me.PartitaIVA.AcceptsReturn = True
		Me.PartitaIVA.BackColor = System.Drawing.SystemColors.Window
		Me.PartitaIVA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.PartitaIVA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.PartitaIVA.Location = New System.Drawing.Point(286, 32)
		Me.PartitaIVA.MaxLength = 30
		Me.PartitaIVA.Name = "PartitaIVA"
		Me.PartitaIVA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PartitaIVA.Size = New System.Drawing.Size(276, 20)
		Me.PartitaIVA.TabIndex = 1
		Me.PartitaIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'IscrizioneRegistroImprese
		'
		Me.IscrizioneRegistroImprese.AcceptsReturn = True
		Me.IscrizioneRegistroImprese.BackColor = System.Drawing.SystemColors.Window
		Me.IscrizioneRegistroImprese.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.IscrizioneRegistroImprese.ForeColor = System.Drawing.SystemColors.WindowText
		Me.IscrizioneRegistroImprese.Location = New System.Drawing.Point(5, 147)
		Me.IscrizioneRegistroImprese.MaxLength = 16
		Me.IscrizioneRegistroImprese.Multiline = True
		Me.IscrizioneRegistroImprese.Name = "IscrizioneRegistroImprese"
		Me.IscrizioneRegistroImprese.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.IscrizioneRegistroImprese.Size = New System.Drawing.Size(91, 21)
		Me.IscrizioneRegistroImprese.TabIndex = 5
		Me.IscrizioneRegistroImprese.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'IscrizioneRegistroSmaltitori
		'
		Me.IscrizioneRegistroSmaltitori.AcceptsReturn = True
		Me.IscrizioneRegistroSmaltitori.BackColor = System.Drawing.SystemColors.Window
		Me.IscrizioneRegistroSmaltitori.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.IscrizioneRegistroSmaltitori.ForeColor = System.Drawing.SystemColors.WindowText
		Me.IscrizioneRegistroSmaltitori.Location = New System.Drawing.Point(321, 147)
		Me.IscrizioneRegistroSmaltitori.MaxLength = 32
		Me.IscrizioneRegistroSmaltitori.Multiline = True
		Me.IscrizioneRegistroSmaltitori.Name = "IscrizioneRegistroSmaltitori"
		Me.IscrizioneRegistroSmaltitori.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.IscrizioneRegistroSmaltitori.Size = New System.Drawing.Size(116, 21)
		Me.IscrizioneRegistroSmaltitori.TabIndex = 9
		Me.IscrizioneRegistroSmaltitori.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TotaleAddetti
		'
		Me.TotaleAddetti.AcceptsReturn = True
		Me.TotaleAddetti.BackColor = System.Drawing.SystemColors.Window
		Me.TotaleAddetti.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TotaleAddetti.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TotaleAddetti.Location = New System.Drawing.Point(119, 148)
		Me.TotaleAddetti.MaxLength = 5
		Me.TotaleAddetti.Name = "TotaleAddetti"
		Me.TotaleAddetti.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TotaleAddetti.Size = New System.Drawing.Size(61, 20)
		Me.TotaleAddetti.TabIndex = 6
		Me.TotaleAddetti.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'lblISTAT
		'
		Me.lblISTAT.AutoSize = True
		Me.lblISTAT.BackColor = System.Drawing.SystemColors.Control
		Me.lblISTAT.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblISTAT.ForeColor = System.Drawing.Color.Black
		Me.lblISTAT.Location = New System.Drawing.Point(197, 133)
		Me.lblISTAT.Name = "lblISTAT"
		Me.lblISTAT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblISTAT.Size = New System.Drawing.Size(97, 13)
		Me.lblISTAT.TabIndex = 96
		Me.lblISTAT.Text = "Cod. ISTAT attività"
		'
		'Label28
		'
		Me.Label28.BackColor = System.Drawing.SystemColors.Control
		Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label28.ForeColor = System.Drawing.Color.Black
		Me.Label28.Location = New System.Drawing.Point(285, 17)
		Me.Label28.Name = "Label28"
		Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label28.Size = New System.Drawing.Size(111, 16)
		Me.Label28.TabIndex = 95
		Me.Label28.Text = "Partita IVA"
		'
		'Label31
		'
		Me.Label31.BackColor = System.Drawing.SystemColors.Control
		Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label31.ForeColor = System.Drawing.Color.Black
		Me.Label31.Location = New System.Drawing.Point(5, 17)
		Me.Label31.Name = "Label31"
		Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label31.Size = New System.Drawing.Size(86, 16)
		Me.Label31.TabIndex = 94
		Me.Label31.Text = "Cod.Fiscale"
		'
		'Label32
		'
		Me.Label32.BackColor = System.Drawing.SystemColors.Control
		Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label32.ForeColor = System.Drawing.Color.Black
		Me.Label32.Location = New System.Drawing.Point(5, 133)
		Me.Label32.Name = "Label32"
		Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label32.Size = New System.Drawing.Size(91, 16)
		Me.Label32.TabIndex = 93
		Me.Label32.Text = "N° Iscrizione REA"
		Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label33
		'
		Me.Label33.BackColor = System.Drawing.SystemColors.Control
		Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label33.ForeColor = System.Drawing.Color.Black
		Me.Label33.Location = New System.Drawing.Point(318, 133)
		Me.Label33.Name = "Label33"
		Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label33.Size = New System.Drawing.Size(116, 16)
		Me.Label33.TabIndex = 92
		Me.Label33.Text = "N° Iscr. Albo Smaltitori"
		Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label34
		'
		Me.Label34.BackColor = System.Drawing.SystemColors.Control
		Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label34.ForeColor = System.Drawing.Color.Black
		Me.Label34.Location = New System.Drawing.Point(460, 133)
		Me.Label34.Name = "Label34"
		Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label34.Size = New System.Drawing.Size(102, 16)
		Me.Label34.TabIndex = 91
		Me.Label34.Text = "Autorizzazione dal"
		Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label37
		'
		Me.Label37.BackColor = System.Drawing.SystemColors.Control
		Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label37.ForeColor = System.Drawing.Color.Black
		Me.Label37.Location = New System.Drawing.Point(116, 133)
		Me.Label37.Name = "Label37"
		Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label37.Size = New System.Drawing.Size(61, 16)
		Me.Label37.TabIndex = 90
		Me.Label37.Text = "Tot.Addetti"
		Me.Label37.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Image3
		'
		Me.Image3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image3.Image = CType(resources.GetObject("Image3.Image"), System.Drawing.Image)
		Me.Image3.Location = New System.Drawing.Point(10, 0)
		Me.Image3.Name = "Image3"
		Me.Image3.Size = New System.Drawing.Size(16, 16)
		Me.Image3.TabIndex = 97
		Me.Image3.TabStop = False
		'
		'_Cartella_TabPage1
		'
		Me._Cartella_TabPage1.Controls.Add(Me.GroupBox1)
		Me._Cartella_TabPage1.Controls.Add(Me.Frame2)
		Me._Cartella_TabPage1.Controls.Add(Me.Frame1)
		Me._Cartella_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._Cartella_TabPage1.Name = "_Cartella_TabPage1"
		Me._Cartella_TabPage1.Size = New System.Drawing.Size(575, 454)
		Me._Cartella_TabPage1.TabIndex = 1
		Me._Cartella_TabPage1.Text = "Titolare / Rappresentante"
		'
		'GroupBox1
		'
		Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox1.Controls.Add(Me.txtCommFax)
		Me.GroupBox1.Controls.Add(Me.txtCommTelefono)
		Me.GroupBox1.Controls.Add(Me.txtCommProvincia)
		Me.GroupBox1.Controls.Add(Me.txtCommComune)
		Me.GroupBox1.Controls.Add(Me.txtCommCap)
		Me.GroupBox1.Controls.Add(Me.txtCommNazionalita)
		Me.GroupBox1.Controls.Add(Me.txtCommCivico)
		Me.GroupBox1.Controls.Add(Me.txtCommNome)
		Me.GroupBox1.Controls.Add(Me.txtCommCognome)
		Me.GroupBox1.Controls.Add(Me.cmdCercaComuneCommercialista)
		Me.GroupBox1.Controls.Add(Me.txtCommIndirizzo)
		Me.GroupBox1.Controls.Add(Me.Label23)
		Me.GroupBox1.Controls.Add(Me.Label24)
		Me.GroupBox1.Controls.Add(Me.Label27)
		Me.GroupBox1.Controls.Add(Me.Label30)
		Me.GroupBox1.Controls.Add(Me.Label38)
		Me.GroupBox1.Controls.Add(Me.Label41)
		Me.GroupBox1.Controls.Add(Me.Label42)
		Me.GroupBox1.Controls.Add(Me.Label44)
		Me.GroupBox1.Controls.Add(Me.Label50)
		Me.GroupBox1.Controls.Add(Me.Label51)
		Me.GroupBox1.Controls.Add(Me.PictureBox1)
		Me.GroupBox1.Controls.Add(Me.PictureBox2)
		Me.GroupBox1.Controls.Add(Me.PictureBox3)
		Me.GroupBox1.ForeColor = System.Drawing.Color.Black
		Me.GroupBox1.Location = New System.Drawing.Point(7, 306)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox1.Size = New System.Drawing.Size(556, 142)
		Me.GroupBox1.TabIndex = 79
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "       Commercialista "
		'
		'txtCommFax
		'
		Me.txtCommFax.AcceptsReturn = True
		Me.txtCommFax.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommFax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommFax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommFax.Location = New System.Drawing.Point(386, 116)
		Me.txtCommFax.MaxLength = 20
		Me.txtCommFax.Multiline = True
		Me.txtCommFax.Name = "txtCommFax"
		Me.txtCommFax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommFax.Size = New System.Drawing.Size(161, 21)
		Me.txtCommFax.TabIndex = 10
		Me.txtCommFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommTelefono
		'
		Me.txtCommTelefono.AcceptsReturn = True
		Me.txtCommTelefono.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommTelefono.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommTelefono.Location = New System.Drawing.Point(386, 77)
		Me.txtCommTelefono.MaxLength = 20
		Me.txtCommTelefono.Multiline = True
		Me.txtCommTelefono.Name = "txtCommTelefono"
		Me.txtCommTelefono.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommTelefono.Size = New System.Drawing.Size(161, 21)
		Me.txtCommTelefono.TabIndex = 9
		Me.txtCommTelefono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommProvincia
		'
		Me.txtCommProvincia.AcceptsReturn = True
		Me.txtCommProvincia.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommProvincia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommProvincia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommProvincia.Location = New System.Drawing.Point(292, 116)
		Me.txtCommProvincia.MaxLength = 2
		Me.txtCommProvincia.Multiline = True
		Me.txtCommProvincia.Name = "txtCommProvincia"
		Me.txtCommProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommProvincia.Size = New System.Drawing.Size(55, 21)
		Me.txtCommProvincia.TabIndex = 7
		Me.txtCommProvincia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommComune
		'
		Me.txtCommComune.AcceptsReturn = True
		Me.txtCommComune.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommComune.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommComune.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommComune.Location = New System.Drawing.Point(52, 116)
		Me.txtCommComune.MaxLength = 50
		Me.txtCommComune.Multiline = True
		Me.txtCommComune.Name = "txtCommComune"
		Me.txtCommComune.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommComune.Size = New System.Drawing.Size(236, 21)
		Me.txtCommComune.TabIndex = 6
		Me.txtCommComune.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommCap
		'
		Me.txtCommCap.AcceptsReturn = True
		Me.txtCommCap.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommCap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommCap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommCap.Location = New System.Drawing.Point(7, 116)
		Me.txtCommCap.MaxLength = 5
		Me.txtCommCap.Multiline = True
		Me.txtCommCap.Name = "txtCommCap"
		Me.txtCommCap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommCap.Size = New System.Drawing.Size(41, 21)
		Me.txtCommCap.TabIndex = 5
		Me.txtCommCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommNazionalita
		'
		Me.txtCommNazionalita.AcceptsReturn = True
		Me.txtCommNazionalita.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommNazionalita.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommNazionalita.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommNazionalita.Location = New System.Drawing.Point(386, 34)
		Me.txtCommNazionalita.MaxLength = 50
		Me.txtCommNazionalita.Multiline = True
		Me.txtCommNazionalita.Name = "txtCommNazionalita"
		Me.txtCommNazionalita.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommNazionalita.Size = New System.Drawing.Size(161, 21)
		Me.txtCommNazionalita.TabIndex = 2
		Me.txtCommNazionalita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommCivico
		'
		Me.txtCommCivico.AcceptsReturn = True
		Me.txtCommCivico.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommCivico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommCivico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommCivico.Location = New System.Drawing.Point(328, 78)
		Me.txtCommCivico.MaxLength = 10
		Me.txtCommCivico.Multiline = True
		Me.txtCommCivico.Name = "txtCommCivico"
		Me.txtCommCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommCivico.Size = New System.Drawing.Size(46, 21)
		Me.txtCommCivico.TabIndex = 4
		Me.txtCommCivico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommNome
		'
		Me.txtCommNome.AcceptsReturn = True
		Me.txtCommNome.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommNome.Location = New System.Drawing.Point(193, 34)
		Me.txtCommNome.MaxLength = 50
		Me.txtCommNome.Multiline = True
		Me.txtCommNome.Name = "txtCommNome"
		Me.txtCommNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommNome.Size = New System.Drawing.Size(181, 21)
		Me.txtCommNome.TabIndex = 1
		Me.txtCommNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'txtCommCognome
		'
		Me.txtCommCognome.AcceptsReturn = True
		Me.txtCommCognome.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommCognome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommCognome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommCognome.Location = New System.Drawing.Point(7, 34)
		Me.txtCommCognome.MaxLength = 50
		Me.txtCommCognome.Multiline = True
		Me.txtCommCognome.Name = "txtCommCognome"
		Me.txtCommCognome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommCognome.Size = New System.Drawing.Size(180, 21)
		Me.txtCommCognome.TabIndex = 0
		Me.txtCommCognome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'cmdCercaComuneCommercialista
		'
		Me.cmdCercaComuneCommercialista.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCercaComuneCommercialista.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCercaComuneCommercialista.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCercaComuneCommercialista.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCercaComuneCommercialista.Location = New System.Drawing.Point(353, 116)
		Me.cmdCercaComuneCommercialista.Name = "cmdCercaComuneCommercialista"
		Me.cmdCercaComuneCommercialista.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCercaComuneCommercialista.Size = New System.Drawing.Size(21, 21)
		Me.cmdCercaComuneCommercialista.TabIndex = 8
		Me.cmdCercaComuneCommercialista.Text = "..."
		Me.cmdCercaComuneCommercialista.UseVisualStyleBackColor = False
		'
		'txtCommIndirizzo
		'
		Me.txtCommIndirizzo.AcceptsReturn = True
		Me.txtCommIndirizzo.BackColor = System.Drawing.SystemColors.Window
		Me.txtCommIndirizzo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCommIndirizzo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCommIndirizzo.Location = New System.Drawing.Point(7, 77)
		Me.txtCommIndirizzo.MaxLength = 50
		Me.txtCommIndirizzo.Multiline = True
		Me.txtCommIndirizzo.Name = "txtCommIndirizzo"
		Me.txtCommIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCommIndirizzo.Size = New System.Drawing.Size(315, 21)
		Me.txtCommIndirizzo.TabIndex = 3
		Me.txtCommIndirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.SystemColors.Control
		Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label23.ForeColor = System.Drawing.Color.Black
		Me.Label23.Location = New System.Drawing.Point(386, 101)
		Me.Label23.Name = "Label23"
		Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label23.Size = New System.Drawing.Size(91, 16)
		Me.Label23.TabIndex = 75
		Me.Label23.Text = "Fax"
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.ForeColor = System.Drawing.Color.Black
		Me.Label24.Location = New System.Drawing.Point(386, 62)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(91, 16)
		Me.Label24.TabIndex = 74
		Me.Label24.Text = "Telefono"
		'
		'Label27
		'
		Me.Label27.BackColor = System.Drawing.SystemColors.Control
		Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label27.ForeColor = System.Drawing.Color.Black
		Me.Label27.Location = New System.Drawing.Point(292, 101)
		Me.Label27.Name = "Label27"
		Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label27.Size = New System.Drawing.Size(55, 16)
		Me.Label27.TabIndex = 73
		Me.Label27.Text = "Provincia"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label30
		'
		Me.Label30.BackColor = System.Drawing.SystemColors.Control
		Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label30.ForeColor = System.Drawing.Color.Black
		Me.Label30.Location = New System.Drawing.Point(52, 101)
		Me.Label30.Name = "Label30"
		Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label30.Size = New System.Drawing.Size(136, 16)
		Me.Label30.TabIndex = 72
		Me.Label30.Text = "Comune di Residenza"
		'
		'Label38
		'
		Me.Label38.BackColor = System.Drawing.SystemColors.Control
		Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label38.ForeColor = System.Drawing.Color.Black
		Me.Label38.Location = New System.Drawing.Point(7, 101)
		Me.Label38.Name = "Label38"
		Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label38.Size = New System.Drawing.Size(41, 16)
		Me.Label38.TabIndex = 71
		Me.Label38.Text = "CAP"
		Me.Label38.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label41
		'
		Me.Label41.BackColor = System.Drawing.SystemColors.Control
		Me.Label41.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label41.ForeColor = System.Drawing.Color.Black
		Me.Label41.Location = New System.Drawing.Point(386, 19)
		Me.Label41.Name = "Label41"
		Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label41.Size = New System.Drawing.Size(91, 16)
		Me.Label41.TabIndex = 70
		Me.Label41.Text = "Nazionalità"
		'
		'Label42
		'
		Me.Label42.BackColor = System.Drawing.SystemColors.Control
		Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label42.ForeColor = System.Drawing.Color.Black
		Me.Label42.Location = New System.Drawing.Point(328, 63)
		Me.Label42.Name = "Label42"
		Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label42.Size = New System.Drawing.Size(46, 16)
		Me.Label42.TabIndex = 69
		Me.Label42.Text = "N° Civico"
		Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label44
		'
		Me.Label44.BackColor = System.Drawing.SystemColors.Control
		Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label44.ForeColor = System.Drawing.Color.Black
		Me.Label44.Location = New System.Drawing.Point(193, 19)
		Me.Label44.Name = "Label44"
		Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label44.Size = New System.Drawing.Size(91, 16)
		Me.Label44.TabIndex = 68
		Me.Label44.Text = "Nome"
		'
		'Label50
		'
		Me.Label50.BackColor = System.Drawing.SystemColors.Control
		Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label50.ForeColor = System.Drawing.Color.Black
		Me.Label50.Location = New System.Drawing.Point(7, 19)
		Me.Label50.Name = "Label50"
		Me.Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label50.Size = New System.Drawing.Size(91, 16)
		Me.Label50.TabIndex = 67
		Me.Label50.Text = "Cognome"
		'
		'Label51
		'
		Me.Label51.BackColor = System.Drawing.SystemColors.Control
		Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label51.ForeColor = System.Drawing.Color.Black
		Me.Label51.Location = New System.Drawing.Point(27, 62)
		Me.Label51.Name = "Label51"
		Me.Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label51.Size = New System.Drawing.Size(126, 16)
		Me.Label51.TabIndex = 66
		Me.Label51.Text = "Indirizzo"
		'
		'PictureBox1
		'
		Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(10, 0)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
		Me.PictureBox1.TabIndex = 76
		Me.PictureBox1.TabStop = False
		'
		'PictureBox2
		'
		Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Default
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(7, 61)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
		Me.PictureBox2.TabIndex = 77
		Me.PictureBox2.TabStop = False
		'
		'PictureBox3
		'
		Me.PictureBox3.Cursor = System.Windows.Forms.Cursors.Default
		Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
		Me.PictureBox3.Location = New System.Drawing.Point(526, 101)
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
		Me.PictureBox3.TabIndex = 78
		Me.PictureBox3.TabStop = False
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.SystemColors.Control
		Me.Frame2.Controls.Add(Me.RappresentanteFax)
		Me.Frame2.Controls.Add(Me.RappresentanteTelefono)
		Me.Frame2.Controls.Add(Me.RappresentanteProvincia)
		Me.Frame2.Controls.Add(Me.RappresentanteComuneResidenza)
		Me.Frame2.Controls.Add(Me.RappresentanteCap)
		Me.Frame2.Controls.Add(Me.RappresentanteNazionalita)
		Me.Frame2.Controls.Add(Me.RappresentanteNumeroCivico)
		Me.Frame2.Controls.Add(Me.RappresentanteNome)
		Me.Frame2.Controls.Add(Me.RappresentanteCognome)
		Me.Frame2.Controls.Add(Me.CercaComuneRappresentante)
		Me.Frame2.Controls.Add(Me.RappresentanteIndirizzo)
		Me.Frame2.Controls.Add(Me.Label39)
		Me.Frame2.Controls.Add(Me.Label19)
		Me.Frame2.Controls.Add(Me.Label18)
		Me.Frame2.Controls.Add(Me.Label17)
		Me.Frame2.Controls.Add(Me.Label16)
		Me.Frame2.Controls.Add(Me.Label15)
		Me.Frame2.Controls.Add(Me.Label14)
		Me.Frame2.Controls.Add(Me.Label13)
		Me.Frame2.Controls.Add(Me.Label12)
		Me.Frame2.Controls.Add(Me.Label10)
		Me.Frame2.Controls.Add(Me.Image12)
		Me.Frame2.Controls.Add(Me.Image10)
		Me.Frame2.Controls.Add(Me.Image7)
		Me.Frame2.ForeColor = System.Drawing.Color.Black
		Me.Frame2.Location = New System.Drawing.Point(7, 158)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame2.Size = New System.Drawing.Size(556, 142)
		Me.Frame2.TabIndex = 65
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "       Legale Rappresentante "
		'
		'RappresentanteFax
		'
		Me.RappresentanteFax.AcceptsReturn = True
		Me.RappresentanteFax.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteFax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteFax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteFax.Location = New System.Drawing.Point(386, 116)
		Me.RappresentanteFax.MaxLength = 20
		Me.RappresentanteFax.Multiline = True
		Me.RappresentanteFax.Name = "RappresentanteFax"
		Me.RappresentanteFax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteFax.Size = New System.Drawing.Size(161, 21)
		Me.RappresentanteFax.TabIndex = 10
		Me.RappresentanteFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteTelefono
		'
		Me.RappresentanteTelefono.AcceptsReturn = True
		Me.RappresentanteTelefono.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteTelefono.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteTelefono.Location = New System.Drawing.Point(386, 77)
		Me.RappresentanteTelefono.MaxLength = 20
		Me.RappresentanteTelefono.Multiline = True
		Me.RappresentanteTelefono.Name = "RappresentanteTelefono"
		Me.RappresentanteTelefono.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteTelefono.Size = New System.Drawing.Size(161, 21)
		Me.RappresentanteTelefono.TabIndex = 9
		Me.RappresentanteTelefono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteProvincia
		'
		Me.RappresentanteProvincia.AcceptsReturn = True
		Me.RappresentanteProvincia.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteProvincia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteProvincia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteProvincia.Location = New System.Drawing.Point(292, 116)
		Me.RappresentanteProvincia.MaxLength = 2
		Me.RappresentanteProvincia.Multiline = True
		Me.RappresentanteProvincia.Name = "RappresentanteProvincia"
		Me.RappresentanteProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteProvincia.Size = New System.Drawing.Size(55, 21)
		Me.RappresentanteProvincia.TabIndex = 7
		Me.RappresentanteProvincia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteComuneResidenza
		'
		Me.RappresentanteComuneResidenza.AcceptsReturn = True
		Me.RappresentanteComuneResidenza.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteComuneResidenza.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteComuneResidenza.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteComuneResidenza.Location = New System.Drawing.Point(52, 116)
		Me.RappresentanteComuneResidenza.MaxLength = 50
		Me.RappresentanteComuneResidenza.Multiline = True
		Me.RappresentanteComuneResidenza.Name = "RappresentanteComuneResidenza"
		Me.RappresentanteComuneResidenza.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteComuneResidenza.Size = New System.Drawing.Size(236, 21)
		Me.RappresentanteComuneResidenza.TabIndex = 6
		Me.RappresentanteComuneResidenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteCap
		'
		Me.RappresentanteCap.AcceptsReturn = True
		Me.RappresentanteCap.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteCap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteCap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteCap.Location = New System.Drawing.Point(7, 116)
		Me.RappresentanteCap.MaxLength = 5
		Me.RappresentanteCap.Multiline = True
		Me.RappresentanteCap.Name = "RappresentanteCap"
		Me.RappresentanteCap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteCap.Size = New System.Drawing.Size(41, 21)
		Me.RappresentanteCap.TabIndex = 5
		Me.RappresentanteCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteNazionalita
		'
		Me.RappresentanteNazionalita.AcceptsReturn = True
		Me.RappresentanteNazionalita.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteNazionalita.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteNazionalita.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteNazionalita.Location = New System.Drawing.Point(386, 34)
		Me.RappresentanteNazionalita.MaxLength = 50
		Me.RappresentanteNazionalita.Multiline = True
		Me.RappresentanteNazionalita.Name = "RappresentanteNazionalita"
		Me.RappresentanteNazionalita.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteNazionalita.Size = New System.Drawing.Size(161, 21)
		Me.RappresentanteNazionalita.TabIndex = 2
		Me.RappresentanteNazionalita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteNumeroCivico
		'
		Me.RappresentanteNumeroCivico.AcceptsReturn = True
		Me.RappresentanteNumeroCivico.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteNumeroCivico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteNumeroCivico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteNumeroCivico.Location = New System.Drawing.Point(328, 78)
		Me.RappresentanteNumeroCivico.MaxLength = 10
		Me.RappresentanteNumeroCivico.Multiline = True
		Me.RappresentanteNumeroCivico.Name = "RappresentanteNumeroCivico"
		Me.RappresentanteNumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteNumeroCivico.Size = New System.Drawing.Size(46, 21)
		Me.RappresentanteNumeroCivico.TabIndex = 4
		Me.RappresentanteNumeroCivico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteNome
		'
		Me.RappresentanteNome.AcceptsReturn = True
		Me.RappresentanteNome.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteNome.Location = New System.Drawing.Point(193, 34)
		Me.RappresentanteNome.MaxLength = 50
		Me.RappresentanteNome.Multiline = True
		Me.RappresentanteNome.Name = "RappresentanteNome"
		Me.RappresentanteNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteNome.Size = New System.Drawing.Size(181, 21)
		Me.RappresentanteNome.TabIndex = 1
		Me.RappresentanteNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'RappresentanteCognome
		'
		Me.RappresentanteCognome.AcceptsReturn = True
		Me.RappresentanteCognome.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteCognome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteCognome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteCognome.Location = New System.Drawing.Point(7, 34)
		Me.RappresentanteCognome.MaxLength = 50
		Me.RappresentanteCognome.Multiline = True
		Me.RappresentanteCognome.Name = "RappresentanteCognome"
		Me.RappresentanteCognome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteCognome.Size = New System.Drawing.Size(180, 21)
		Me.RappresentanteCognome.TabIndex = 0
		Me.RappresentanteCognome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'CercaComuneRappresentante
		'
		Me.CercaComuneRappresentante.BackColor = System.Drawing.SystemColors.Control
		Me.CercaComuneRappresentante.Cursor = System.Windows.Forms.Cursors.Default
		Me.CercaComuneRappresentante.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CercaComuneRappresentante.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaComuneRappresentante.Location = New System.Drawing.Point(353, 116)
		Me.CercaComuneRappresentante.Name = "CercaComuneRappresentante"
		Me.CercaComuneRappresentante.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CercaComuneRappresentante.Size = New System.Drawing.Size(21, 21)
		Me.CercaComuneRappresentante.TabIndex = 8
		Me.CercaComuneRappresentante.Text = "..."
		Me.CercaComuneRappresentante.UseVisualStyleBackColor = False
		'
		'RappresentanteIndirizzo
		'
		Me.RappresentanteIndirizzo.AcceptsReturn = True
		Me.RappresentanteIndirizzo.BackColor = System.Drawing.SystemColors.Window
		Me.RappresentanteIndirizzo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.RappresentanteIndirizzo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.RappresentanteIndirizzo.Location = New System.Drawing.Point(7, 77)
		Me.RappresentanteIndirizzo.MaxLength = 50
		Me.RappresentanteIndirizzo.Multiline = True
		Me.RappresentanteIndirizzo.Name = "RappresentanteIndirizzo"
		Me.RappresentanteIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RappresentanteIndirizzo.Size = New System.Drawing.Size(315, 21)
		Me.RappresentanteIndirizzo.TabIndex = 3
		Me.RappresentanteIndirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Label39
		'
		Me.Label39.BackColor = System.Drawing.SystemColors.Control
		Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label39.ForeColor = System.Drawing.Color.Black
		Me.Label39.Location = New System.Drawing.Point(386, 101)
		Me.Label39.Name = "Label39"
		Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label39.Size = New System.Drawing.Size(91, 16)
		Me.Label39.TabIndex = 75
		Me.Label39.Text = "Fax"
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.SystemColors.Control
		Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label19.ForeColor = System.Drawing.Color.Black
		Me.Label19.Location = New System.Drawing.Point(386, 62)
		Me.Label19.Name = "Label19"
		Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label19.Size = New System.Drawing.Size(91, 16)
		Me.Label19.TabIndex = 74
		Me.Label19.Text = "Telefono"
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.SystemColors.Control
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.ForeColor = System.Drawing.Color.Black
		Me.Label18.Location = New System.Drawing.Point(292, 101)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(55, 16)
		Me.Label18.TabIndex = 73
		Me.Label18.Text = "Provincia"
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.ForeColor = System.Drawing.Color.Black
		Me.Label17.Location = New System.Drawing.Point(52, 101)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(136, 16)
		Me.Label17.TabIndex = 72
		Me.Label17.Text = "Comune di Residenza"
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.ForeColor = System.Drawing.Color.Black
		Me.Label16.Location = New System.Drawing.Point(7, 101)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(41, 16)
		Me.Label16.TabIndex = 71
		Me.Label16.Text = "CAP"
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label15
		'
		Me.Label15.BackColor = System.Drawing.SystemColors.Control
		Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label15.ForeColor = System.Drawing.Color.Black
		Me.Label15.Location = New System.Drawing.Point(386, 19)
		Me.Label15.Name = "Label15"
		Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label15.Size = New System.Drawing.Size(91, 16)
		Me.Label15.TabIndex = 70
		Me.Label15.Text = "Nazionalità"
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.Color.Black
		Me.Label14.Location = New System.Drawing.Point(328, 63)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(46, 16)
		Me.Label14.TabIndex = 69
		Me.Label14.Text = "N° Civico"
		Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.Color.Black
		Me.Label13.Location = New System.Drawing.Point(193, 19)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(91, 16)
		Me.Label13.TabIndex = 68
		Me.Label13.Text = "Nome"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.SystemColors.Control
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.ForeColor = System.Drawing.Color.Black
		Me.Label12.Location = New System.Drawing.Point(7, 19)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(91, 16)
		Me.Label12.TabIndex = 67
		Me.Label12.Text = "Cognome"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.ForeColor = System.Drawing.Color.Black
		Me.Label10.Location = New System.Drawing.Point(27, 62)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(126, 16)
		Me.Label10.TabIndex = 66
		Me.Label10.Text = "Indirizzo"
		'
		'Image12
		'
		Me.Image12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image12.Image = CType(resources.GetObject("Image12.Image"), System.Drawing.Image)
		Me.Image12.Location = New System.Drawing.Point(10, 0)
		Me.Image12.Name = "Image12"
		Me.Image12.Size = New System.Drawing.Size(16, 16)
		Me.Image12.TabIndex = 76
		Me.Image12.TabStop = False
		'
		'Image10
		'
		Me.Image10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image10.Image = CType(resources.GetObject("Image10.Image"), System.Drawing.Image)
		Me.Image10.Location = New System.Drawing.Point(7, 61)
		Me.Image10.Name = "Image10"
		Me.Image10.Size = New System.Drawing.Size(16, 16)
		Me.Image10.TabIndex = 77
		Me.Image10.TabStop = False
		'
		'Image7
		'
		Me.Image7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image7.Image = CType(resources.GetObject("Image7.Image"), System.Drawing.Image)
		Me.Image7.Location = New System.Drawing.Point(526, 101)
		Me.Image7.Name = "Image7"
		Me.Image7.Size = New System.Drawing.Size(16, 16)
		Me.Image7.TabIndex = 78
		Me.Image7.TabStop = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.TitolareIndirizzo)
		Me.Frame1.Controls.Add(Me.CercaComuneTitolare)
		Me.Frame1.Controls.Add(Me.TitolareCognome)
		Me.Frame1.Controls.Add(Me.TitolareNome)
		Me.Frame1.Controls.Add(Me.TitolareNumeroCivico)
		Me.Frame1.Controls.Add(Me.TitolareNazionalita)
		Me.Frame1.Controls.Add(Me.TitolareCap)
		Me.Frame1.Controls.Add(Me.TitolareComuneResidenza)
		Me.Frame1.Controls.Add(Me.TitolareProvincia)
		Me.Frame1.Controls.Add(Me.TitolareTelefono)
		Me.Frame1.Controls.Add(Me.TitolareFax)
		Me.Frame1.Controls.Add(Me.Image9)
		Me.Frame1.Controls.Add(Me.Image8)
		Me.Frame1.Controls.Add(Me.Image2)
		Me.Frame1.Controls.Add(Me.Label25)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Controls.Add(Me.Label3)
		Me.Frame1.Controls.Add(Me.Label4)
		Me.Frame1.Controls.Add(Me.Label5)
		Me.Frame1.Controls.Add(Me.Label2)
		Me.Frame1.Controls.Add(Me.Label6)
		Me.Frame1.Controls.Add(Me.Label7)
		Me.Frame1.Controls.Add(Me.Label8)
		Me.Frame1.Controls.Add(Me.Label9)
		Me.Frame1.ForeColor = System.Drawing.Color.Black
		Me.Frame1.Location = New System.Drawing.Point(7, 10)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(556, 142)
		Me.Frame1.TabIndex = 54
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "       Titolare "
		'
		'TitolareIndirizzo
		'
		Me.TitolareIndirizzo.AcceptsReturn = True
		Me.TitolareIndirizzo.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareIndirizzo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareIndirizzo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareIndirizzo.Location = New System.Drawing.Point(7, 77)
		Me.TitolareIndirizzo.MaxLength = 50
		Me.TitolareIndirizzo.Multiline = True
		Me.TitolareIndirizzo.Name = "TitolareIndirizzo"
		Me.TitolareIndirizzo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareIndirizzo.Size = New System.Drawing.Size(315, 21)
		Me.TitolareIndirizzo.TabIndex = 3
		Me.TitolareIndirizzo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'CercaComuneTitolare
		'
		Me.CercaComuneTitolare.BackColor = System.Drawing.SystemColors.Control
		Me.CercaComuneTitolare.Cursor = System.Windows.Forms.Cursors.Default
		Me.CercaComuneTitolare.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CercaComuneTitolare.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CercaComuneTitolare.Location = New System.Drawing.Point(351, 116)
		Me.CercaComuneTitolare.Name = "CercaComuneTitolare"
		Me.CercaComuneTitolare.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CercaComuneTitolare.Size = New System.Drawing.Size(21, 21)
		Me.CercaComuneTitolare.TabIndex = 8
		Me.CercaComuneTitolare.Text = "..."
		Me.CercaComuneTitolare.UseVisualStyleBackColor = False
		'
		'TitolareCognome
		'
		Me.TitolareCognome.AcceptsReturn = True
		Me.TitolareCognome.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareCognome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareCognome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareCognome.Location = New System.Drawing.Point(7, 34)
		Me.TitolareCognome.MaxLength = 50
		Me.TitolareCognome.Multiline = True
		Me.TitolareCognome.Name = "TitolareCognome"
		Me.TitolareCognome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareCognome.Size = New System.Drawing.Size(180, 21)
		Me.TitolareCognome.TabIndex = 0
		Me.TitolareCognome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareNome
		'
		Me.TitolareNome.AcceptsReturn = True
		Me.TitolareNome.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareNome.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareNome.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareNome.Location = New System.Drawing.Point(193, 34)
		Me.TitolareNome.MaxLength = 50
		Me.TitolareNome.Multiline = True
		Me.TitolareNome.Name = "TitolareNome"
		Me.TitolareNome.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareNome.Size = New System.Drawing.Size(181, 21)
		Me.TitolareNome.TabIndex = 1
		Me.TitolareNome.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareNumeroCivico
		'
		Me.TitolareNumeroCivico.AcceptsReturn = True
		Me.TitolareNumeroCivico.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareNumeroCivico.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareNumeroCivico.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareNumeroCivico.Location = New System.Drawing.Point(328, 78)
		Me.TitolareNumeroCivico.MaxLength = 10
		Me.TitolareNumeroCivico.Multiline = True
		Me.TitolareNumeroCivico.Name = "TitolareNumeroCivico"
		Me.TitolareNumeroCivico.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareNumeroCivico.Size = New System.Drawing.Size(46, 21)
		Me.TitolareNumeroCivico.TabIndex = 4
		Me.TitolareNumeroCivico.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareNazionalita
		'
		Me.TitolareNazionalita.AcceptsReturn = True
		Me.TitolareNazionalita.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareNazionalita.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareNazionalita.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareNazionalita.Location = New System.Drawing.Point(386, 34)
		Me.TitolareNazionalita.MaxLength = 50
		Me.TitolareNazionalita.Multiline = True
		Me.TitolareNazionalita.Name = "TitolareNazionalita"
		Me.TitolareNazionalita.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareNazionalita.Size = New System.Drawing.Size(161, 21)
		Me.TitolareNazionalita.TabIndex = 2
		Me.TitolareNazionalita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareCap
		'
		Me.TitolareCap.AcceptsReturn = True
		Me.TitolareCap.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareCap.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareCap.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareCap.Location = New System.Drawing.Point(5, 116)
		Me.TitolareCap.MaxLength = 5
		Me.TitolareCap.Multiline = True
		Me.TitolareCap.Name = "TitolareCap"
		Me.TitolareCap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareCap.Size = New System.Drawing.Size(41, 21)
		Me.TitolareCap.TabIndex = 5
		Me.TitolareCap.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareComuneResidenza
		'
		Me.TitolareComuneResidenza.AcceptsReturn = True
		Me.TitolareComuneResidenza.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareComuneResidenza.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareComuneResidenza.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareComuneResidenza.Location = New System.Drawing.Point(50, 116)
		Me.TitolareComuneResidenza.MaxLength = 50
		Me.TitolareComuneResidenza.Multiline = True
		Me.TitolareComuneResidenza.Name = "TitolareComuneResidenza"
		Me.TitolareComuneResidenza.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareComuneResidenza.Size = New System.Drawing.Size(236, 21)
		Me.TitolareComuneResidenza.TabIndex = 6
		Me.TitolareComuneResidenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareProvincia
		'
		Me.TitolareProvincia.AcceptsReturn = True
		Me.TitolareProvincia.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareProvincia.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareProvincia.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareProvincia.Location = New System.Drawing.Point(290, 116)
		Me.TitolareProvincia.MaxLength = 2
		Me.TitolareProvincia.Multiline = True
		Me.TitolareProvincia.Name = "TitolareProvincia"
		Me.TitolareProvincia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareProvincia.Size = New System.Drawing.Size(55, 21)
		Me.TitolareProvincia.TabIndex = 7
		Me.TitolareProvincia.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareTelefono
		'
		Me.TitolareTelefono.AcceptsReturn = True
		Me.TitolareTelefono.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareTelefono.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareTelefono.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareTelefono.Location = New System.Drawing.Point(386, 77)
		Me.TitolareTelefono.MaxLength = 20
		Me.TitolareTelefono.Multiline = True
		Me.TitolareTelefono.Name = "TitolareTelefono"
		Me.TitolareTelefono.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareTelefono.Size = New System.Drawing.Size(161, 21)
		Me.TitolareTelefono.TabIndex = 9
		Me.TitolareTelefono.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TitolareFax
		'
		Me.TitolareFax.AcceptsReturn = True
		Me.TitolareFax.BackColor = System.Drawing.SystemColors.Window
		Me.TitolareFax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TitolareFax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TitolareFax.Location = New System.Drawing.Point(384, 116)
		Me.TitolareFax.MaxLength = 20
		Me.TitolareFax.Multiline = True
		Me.TitolareFax.Name = "TitolareFax"
		Me.TitolareFax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TitolareFax.Size = New System.Drawing.Size(161, 21)
		Me.TitolareFax.TabIndex = 10
		Me.TitolareFax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Image9
		'
		Me.Image9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image9.Image = CType(resources.GetObject("Image9.Image"), System.Drawing.Image)
		Me.Image9.Location = New System.Drawing.Point(526, 101)
		Me.Image9.Name = "Image9"
		Me.Image9.Size = New System.Drawing.Size(16, 16)
		Me.Image9.TabIndex = 40
		Me.Image9.TabStop = False
		'
		'Image8
		'
		Me.Image8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image8.Image = CType(resources.GetObject("Image8.Image"), System.Drawing.Image)
		Me.Image8.Location = New System.Drawing.Point(7, 61)
		Me.Image8.Name = "Image8"
		Me.Image8.Size = New System.Drawing.Size(16, 16)
		Me.Image8.TabIndex = 41
		Me.Image8.TabStop = False
		'
		'Image2
		'
		Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
		Me.Image2.Location = New System.Drawing.Point(10, 0)
		Me.Image2.Name = "Image2"
		Me.Image2.Size = New System.Drawing.Size(16, 16)
		Me.Image2.TabIndex = 42
		Me.Image2.TabStop = False
		'
		'Label25
		'
		Me.Label25.BackColor = System.Drawing.SystemColors.Control
		Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label25.ForeColor = System.Drawing.Color.Black
		Me.Label25.Location = New System.Drawing.Point(27, 62)
		Me.Label25.Name = "Label25"
		Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label25.Size = New System.Drawing.Size(126, 16)
		Me.Label25.TabIndex = 64
		Me.Label25.Text = "Indirizzo"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.Color.Black
		Me.Label1.Location = New System.Drawing.Point(7, 19)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(91, 16)
		Me.Label1.TabIndex = 63
		Me.Label1.Text = "Cognome"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.Color.Black
		Me.Label3.Location = New System.Drawing.Point(198, 19)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(91, 16)
		Me.Label3.TabIndex = 62
		Me.Label3.Text = "Nome"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.Color.Black
		Me.Label4.Location = New System.Drawing.Point(328, 63)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(46, 16)
		Me.Label4.TabIndex = 61
		Me.Label4.Text = "N° Civico"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.ForeColor = System.Drawing.Color.Black
		Me.Label5.Location = New System.Drawing.Point(386, 19)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(91, 16)
		Me.Label5.TabIndex = 60
		Me.Label5.Text = "Nazionalità"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.Color.Black
		Me.Label2.Location = New System.Drawing.Point(5, 101)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(41, 16)
		Me.Label2.TabIndex = 59
		Me.Label2.Text = "CAP"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.Color.Black
		Me.Label6.Location = New System.Drawing.Point(50, 101)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(136, 16)
		Me.Label6.TabIndex = 58
		Me.Label6.Text = "Comune di Residenza"
		'
		'Label7
		'
		Me.Label7.BackColor = System.Drawing.SystemColors.Control
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.Color.Black
		Me.Label7.Location = New System.Drawing.Point(290, 101)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(55, 16)
		Me.Label7.TabIndex = 57
		Me.Label7.Text = "Provincia"
		Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.Control
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.ForeColor = System.Drawing.Color.Black
		Me.Label8.Location = New System.Drawing.Point(386, 62)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(91, 16)
		Me.Label8.TabIndex = 56
		Me.Label8.Text = "Telefono"
		'
		'Label9
		'
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.Color.Black
		Me.Label9.Location = New System.Drawing.Point(384, 101)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(91, 16)
		Me.Label9.TabIndex = 55
		Me.Label9.Text = "Fax"
		'
		'_Cartella_TabPage2
		'
		Me._Cartella_TabPage2.Controls.Add(Me.cmdNewUL)
		Me._Cartella_TabPage2.Controls.Add(Me.Elenco)
		Me._Cartella_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._Cartella_TabPage2.Name = "_Cartella_TabPage2"
		Me._Cartella_TabPage2.Size = New System.Drawing.Size(575, 454)
		Me._Cartella_TabPage2.TabIndex = 2
		Me._Cartella_TabPage2.Text = "Unità Locali"
		'
		'cmdNewUL
		'
		Me.cmdNewUL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdNewUL.Location = New System.Drawing.Point(7, 426)
		Me.cmdNewUL.Name = "cmdNewUL"
		Me.cmdNewUL.Size = New System.Drawing.Size(144, 23)
		Me.cmdNewUL.TabIndex = 52
		Me.cmdNewUL.Text = "Nuova Unità Locale..."
		Me.cmdNewUL.UseVisualStyleBackColor = True
		'
		'Elenco
		'
		Me.Elenco.AllowColumnReorder = True
		Me.Elenco.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Elenco.BackColor = System.Drawing.SystemColors.Window
		Me.Elenco.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._Elenco_ColumnHeader_1, Me._Elenco_ColumnHeader_2, Me._Elenco_ColumnHeader_3, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.idUL})
		Me.Elenco.ForeColor = System.Drawing.Color.Black
		Me.Elenco.FullRowSelect = True
		Me.Elenco.Location = New System.Drawing.Point(7, 10)
		Me.Elenco.Name = "Elenco"
		Me.Elenco.Size = New System.Drawing.Size(561, 410)
		Me.Elenco.SmallImageList = Me.ListaImmagini
		Me.Elenco.Sorting = System.Windows.Forms.SortOrder.Ascending
		Me.Elenco.TabIndex = 51
		Me.Elenco.UseCompatibleStateImageBehavior = False
		Me.Elenco.View = System.Windows.Forms.View.Details
		Me.Elenco.VirtualMode = True
		'
		'_Elenco_ColumnHeader_1
		'
		Me._Elenco_ColumnHeader_1.Text = "Nome Insediamento"
		Me._Elenco_ColumnHeader_1.Width = 320
		'
		'_Elenco_ColumnHeader_2
		'
		Me._Elenco_ColumnHeader_2.Text = "Tipologia"
		Me._Elenco_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me._Elenco_ColumnHeader_2.Width = 80
		'
		'_Elenco_ColumnHeader_3
		'
		Me._Elenco_ColumnHeader_3.Text = "Attività"
		Me._Elenco_ColumnHeader_3.Width = 80
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Indirizzo"
		Me.ColumnHeader1.Width = 300
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Temporaneo"
		Me.ColumnHeader2.Width = 30
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Registro"
		Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'idUL
		'
		Me.idUL.Text = "Rif."
		Me.idUL.Width = 40
		'
		'ListaImmagini
		'
		Me.ListaImmagini.ImageStream = CType(resources.GetObject("ListaImmagini.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ListaImmagini.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ListaImmagini.Images.SetKeyName(0, "NuovaUnità")
		Me.ListaImmagini.Images.SetKeyName(1, "Unità")
		'
		'_Cartella_TabPage3
		'
		Me._Cartella_TabPage3.Controls.Add(Me.Note)
		Me._Cartella_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._Cartella_TabPage3.Name = "_Cartella_TabPage3"
		Me._Cartella_TabPage3.Size = New System.Drawing.Size(575, 454)
		Me._Cartella_TabPage3.TabIndex = 3
		Me._Cartella_TabPage3.Text = "Annotazioni"
		'
		'Aziende
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.Annulla
		Me.ClientSize = New System.Drawing.Size(591, 526)
		Me.Controls.Add(Me.cmdAlbo)
		Me.Controls.Add(Me.Annulla)
		Me.Controls.Add(Me.Conferma)
		Me.Controls.Add(Me.Cartella)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(133, 139)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(1024, 560)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(599, 550)
		Me.Name = "Aziende"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Azienda"
		Me.Cartella.ResumeLayout(False)
		Me._Cartella_TabPage0.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		CType(Me.Image4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image15, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image14, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image13, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame4.ResumeLayout(False)
		Me.Frame4.PerformLayout()
		CType(Me.Image3, System.ComponentModel.ISupportInitialize).EndInit()
		Me._Cartella_TabPage1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		CType(Me.Image12, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image10, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image7, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.Image9, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._Cartella_TabPage2.ResumeLayout(False)
		Me._Cartella_TabPage3.ResumeLayout(False)
		Me._Cartella_TabPage3.PerformLayout()
		CType(Me.TipoAzienda, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
