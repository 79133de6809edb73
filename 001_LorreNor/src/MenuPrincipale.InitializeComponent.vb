Partial Friend Class MenuPrincipale
	Inherits System.Windows.Forms.Form
	Implements dv.Plugin.Connector.IPluginContext
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MenuPrincipale))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneNuovaAzienda = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneNuovoRifiuto = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSpazio1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioneEsci = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisualizzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsRestoreLayout = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrumenti = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiSpazio1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioneParametri = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneCodiceAttivazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneConfigurazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiSpazio2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAnnoCompetenza = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneEsistenze = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtezioneGiacenzeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLockEsistenzeIniziali = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiUnlockEsistenzeIniziali = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiSpazio3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioneRegistri = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneVidimazione = New System.Windows.Forms.ToolStripMenuItem()
        Me.StrumentiSpazio4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrasferisciDati = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasferisciDati2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerificaCodiciISTAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiVerificaAutorizzazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificaScadenzaStampaRegistriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiEsportaDatiBolle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExportMovimentiContab = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDichiara = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_Mud = New System.Windows.Forms.ToolStripMenuItem()
        Me.MudCrea = New System.Windows.Forms.ToolStripMenuItem()
        Me.MudEsporta = New System.Windows.Forms.ToolStripMenuItem()
        Me.MudDummyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.DichiaraSpazio1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuMud = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMudCrea = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMudStampa = New System.Windows.Forms.ToolStripMenuItem()
        Me.DichiaraSpazio2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuOrso = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampeMasiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnagraficheAttiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormulariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSISTRI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchiviToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroCronologicoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasferimentoDatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StoricoTrasferimentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioneSommarioGuida = New System.Windows.Forms.ToolStripMenuItem()
        Me.LegendaColoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GuidaSpazio1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpzioneInformazioni = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaLogPackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProvaCrystalReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separatore = New System.Windows.Forms.Panel()
        Me.Spostamento = New System.Windows.Forms.Panel()
        Me.ListaPulsanti = New System.Windows.Forms.ImageList(Me.components)
        Me.ListaImmaginiPiccole = New System.Windows.Forms.ImageList(Me.components)
        Me.Struttura = New System.Windows.Forms.TreeView()
        Me.Elenco = New System.Windows.Forms.ListView()
        Me.ListaImmaginiGrandi = New System.Windows.Forms.ImageList(Me.components)
        Me.BarraStato = New System.Windows.Forms.StatusStrip()
        Me.BarraStato_Panel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Beta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Token = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ListaRicercheOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ListaRicercheSave = New System.Windows.Forms.SaveFileDialog()
        Me.ListaRicercheFont = New System.Windows.Forms.FontDialog()
        Me.ListaRicercheColor = New System.Windows.Forms.ColorDialog()
        Me.ListaRicerchePrint = New System.Windows.Forms.PrintDialog()
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgFileFont = New System.Windows.Forms.FontDialog()
        Me.dlgFileColor = New System.Windows.Forms.ColorDialog()
        Me.dlgFilePrint = New System.Windows.Forms.PrintDialog()
        Me.BarraPulsanti = New System.Windows.Forms.ToolStrip()
        Me.TSBNuovo = New System.Windows.Forms.ToolStripButton()
        Me.TSBModifica = New System.Windows.Forms.ToolStripButton()
        Me.TSBElimina = New System.Windows.Forms.ToolStripButton()
        Me.TSBCopia = New System.Windows.Forms.ToolStripButton()
        Me.TSBTrova = New System.Windows.Forms.ToolStripButton()
        Me.TSBFattura = New System.Windows.Forms.ToolStripButton()
        Me.TSBEsci = New System.Windows.Forms.ToolStripButton()
        Me.AnnoC = New System.Windows.Forms.ToolStripLabel()
        Me.TSLAnno = New System.Windows.Forms.ToolStripLabel()
        Me.TSCFiltro = New System.Windows.Forms.ToolStripComboBox()
        Me.TSLFiltro = New System.Windows.Forms.ToolStripLabel()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Modulo = New AxCrystal.AxCrystalReport()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ApriMovimentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Segnala4CopiaArrivataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrToken = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuContratti = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmClona = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmConvertToContract = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNewOfferFromContract = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmElimina = New System.Windows.Forms.ToolStripMenuItem()
        Dim ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Dim ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.MainMenu1.SuspendLayout()
        Me.BarraStato.SuspendLayout()
        Me.BarraPulsanti.SuspendLayout()
        CType(Me.Modulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuContratti.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSeparator11
        '
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        ToolStripSeparator11.Size = New System.Drawing.Size(371, 6)
        '
        'ToolStripSeparator8
        '
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New System.Drawing.Size(229, 6)
        '
        'ToolStripSeparator12
        '
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        ToolStripSeparator12.Size = New System.Drawing.Size(229, 6)
        ToolStripSeparator12.Visible = False
        '
        'ToolStripSeparator10
        '
        ToolStripSeparator10.Name = "ToolStripSeparator10"
        ToolStripSeparator10.Size = New System.Drawing.Size(229, 6)
        ToolStripSeparator10.Visible = False
        '
        'toolStripSeparator1
        '
        toolStripSeparator1.Name = "toolStripSeparator1"
        toolStripSeparator1.Size = New System.Drawing.Size(6, 71)
        '
        'toolStripSeparator2
        '
        toolStripSeparator2.Name = "toolStripSeparator2"
        toolStripSeparator2.Size = New System.Drawing.Size(6, 71)
        '
        'ToolStripSeparator3
        '
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(6, 71)
        '
        'ToolStripSeparator4
        '
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 71)
        '
        'ToolStripSeparator5
        '
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New System.Drawing.Size(6, 71)
        '
        'ToolStripSeparator6
        '
        ToolStripSeparator6.AutoSize = False
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator7
        '
        ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        ToolStripSeparator7.AutoSize = False
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ToolStripSeparator7.Size = New System.Drawing.Size(26, 39)
        '
        'ToolStripSeparator9
        '
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        ToolStripSeparator9.Size = New System.Drawing.Size(206, 6)
        ToolStripSeparator9.Visible = False
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.VisualizzaToolStripMenuItem, Me.MenuStrumenti, Me.MenuDichiara, Me.StampeMasiveToolStripMenuItem, Me.MenuSISTRI, Me.MenuHelp, Me.ProvaCrystalReportToolStripMenuItem, Me.ToolStripMenuItem1})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(998, 24)
        Me.MainMenu1.TabIndex = 16
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpzioneNuovaAzienda, Me.OpzioneNuovoRifiuto, Me.FileSpazio1, Me.OpzioneEsci})
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(35, 20)
        Me.MenuFile.Text = "&File"
        '
        'OpzioneNuovaAzienda
        '
        Me.OpzioneNuovaAzienda.Name = "OpzioneNuovaAzienda"
        Me.OpzioneNuovaAzienda.Size = New System.Drawing.Size(157, 22)
        Me.OpzioneNuovaAzienda.Text = "Nuova Azienda"
        '
        'OpzioneNuovoRifiuto
        '
        Me.OpzioneNuovoRifiuto.Name = "OpzioneNuovoRifiuto"
        Me.OpzioneNuovoRifiuto.Size = New System.Drawing.Size(157, 22)
        Me.OpzioneNuovoRifiuto.Text = "Nuovo Rifiuto"
        '
        'FileSpazio1
        '
        Me.FileSpazio1.Name = "FileSpazio1"
        Me.FileSpazio1.Size = New System.Drawing.Size(154, 6)
        '
        'OpzioneEsci
        '
        Me.OpzioneEsci.Name = "OpzioneEsci"
        Me.OpzioneEsci.Size = New System.Drawing.Size(157, 22)
        Me.OpzioneEsci.Text = "&Esci"
        '
        'VisualizzaToolStripMenuItem
        '
        Me.VisualizzaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsRestoreLayout})
        Me.VisualizzaToolStripMenuItem.Name = "VisualizzaToolStripMenuItem"
        Me.VisualizzaToolStripMenuItem.Size = New System.Drawing.Size(64, 20)
        Me.VisualizzaToolStripMenuItem.Text = "Visualizza"
        '
        'tsRestoreLayout
        '
        Me.tsRestoreLayout.Name = "tsRestoreLayout"
        Me.tsRestoreLayout.Size = New System.Drawing.Size(162, 22)
        Me.tsRestoreLayout.Text = "Ripristina layout"
        Me.tsRestoreLayout.ToolTipText = "Ripristina il layout della vista corrente"
        '
        'MenuStrumenti
        '
        Me.MenuStrumenti.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupDati, Me.StrumentiSpazio1, Me.OpzioneParametri, Me.OpzioneCodiceAttivazione, Me.OpzioneConfigurazione, Me.StrumentiSpazio2, Me.mnuAnnoCompetenza, Me.OpzioneEsistenze, Me.ProtezioneGiacenzeToolStripMenuItem, Me.StrumentiSpazio3, Me.OpzioneRegistri, Me.OpzioneVidimazione, Me.StrumentiSpazio4, Me.TrasferisciDati, Me.TrasferisciDati2, ToolStripSeparator11, Me.tsmiVerificaCodiciISTAT, Me.tsmiVerificaAutorizzazioni, Me.VerificaScadenzaStampaRegistriToolStripMenuItem, Me.ToolStripSeparator13, Me.tsmiEsportaDatiBolle, Me.tsmiExportMovimentiContab})
        Me.MenuStrumenti.Name = "MenuStrumenti"
        Me.MenuStrumenti.Size = New System.Drawing.Size(65, 20)
        Me.MenuStrumenti.Text = "&Strumenti"
        '
        'BackupDati
        '
        Me.BackupDati.Name = "BackupDati"
        Me.BackupDati.Size = New System.Drawing.Size(374, 22)
        Me.BackupDati.Text = "Copia di Sicurezza Archivi e Tabelle"
        '
        'StrumentiSpazio1
        '
        Me.StrumentiSpazio1.Name = "StrumentiSpazio1"
        Me.StrumentiSpazio1.Size = New System.Drawing.Size(371, 6)
        '
        'OpzioneParametri
        '
        Me.OpzioneParametri.Name = "OpzioneParametri"
        Me.OpzioneParametri.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneParametri.Text = "Parametri di Configurazione"
        '
        'OpzioneCodiceAttivazione
        '
        Me.OpzioneCodiceAttivazione.Name = "OpzioneCodiceAttivazione"
        Me.OpzioneCodiceAttivazione.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneCodiceAttivazione.Text = "Aggiorna Licenza"
        '
        'OpzioneConfigurazione
        '
        Me.OpzioneConfigurazione.Name = "OpzioneConfigurazione"
        Me.OpzioneConfigurazione.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneConfigurazione.Text = "Configurazione Programma"
        '
        'StrumentiSpazio2
        '
        Me.StrumentiSpazio2.Name = "StrumentiSpazio2"
        Me.StrumentiSpazio2.Size = New System.Drawing.Size(371, 6)
        '
        'mnuAnnoCompetenza
        '
        Me.mnuAnnoCompetenza.Name = "mnuAnnoCompetenza"
        Me.mnuAnnoCompetenza.Size = New System.Drawing.Size(374, 22)
        Me.mnuAnnoCompetenza.Text = "Gestione Cambio Anno di Competenza e Chiusura Anno"
        '
        'OpzioneEsistenze
        '
        Me.OpzioneEsistenze.Name = "OpzioneEsistenze"
        Me.OpzioneEsistenze.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneEsistenze.Text = "Aggiornamento Esistenze Iniziali per Singolo Rifiuto"
        '
        'ProtezioneGiacenzeToolStripMenuItem
        '
        Me.ProtezioneGiacenzeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiLockEsistenzeIniziali, Me.tsmiUnlockEsistenzeIniziali})
        Me.ProtezioneGiacenzeToolStripMenuItem.Name = "ProtezioneGiacenzeToolStripMenuItem"
        Me.ProtezioneGiacenzeToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.ProtezioneGiacenzeToolStripMenuItem.Text = "Protezione Esistenze Iniziali"
        '
        'tsmiLockEsistenzeIniziali
        '
        Me.tsmiLockEsistenzeIniziali.Name = "tsmiLockEsistenzeIniziali"
        Me.tsmiLockEsistenzeIniziali.Size = New System.Drawing.Size(148, 22)
        Me.tsmiLockEsistenzeIniziali.Text = "Blocca tutto"
        Me.tsmiLockEsistenzeIniziali.ToolTipText = "Protegge i valori delle Esistenze Iniziali per tutte le unità locali"
        '
        'tsmiUnlockEsistenzeIniziali
        '
        Me.tsmiUnlockEsistenzeIniziali.Name = "tsmiUnlockEsistenzeIniziali"
        Me.tsmiUnlockEsistenzeIniziali.Size = New System.Drawing.Size(148, 22)
        Me.tsmiUnlockEsistenzeIniziali.Text = "Sblocca tutto"
        Me.tsmiUnlockEsistenzeIniziali.ToolTipText = "Rimuove la protezione per i valori delle Esistenze Iniziali per tutte le unità loc" & _
    "ali"
        '
        'StrumentiSpazio3
        '
        Me.StrumentiSpazio3.Name = "StrumentiSpazio3"
        Me.StrumentiSpazio3.Size = New System.Drawing.Size(371, 6)
        '
        'OpzioneRegistri
        '
        Me.OpzioneRegistri.Name = "OpzioneRegistri"
        Me.OpzioneRegistri.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneRegistri.Text = "Numero Progressivo di Registro per Unità Locali"
        '
        'OpzioneVidimazione
        '
        Me.OpzioneVidimazione.Name = "OpzioneVidimazione"
        Me.OpzioneVidimazione.Size = New System.Drawing.Size(374, 22)
        Me.OpzioneVidimazione.Text = "Stampa Frontespizio e/o Fogli da Vidimare per Registro"
        '
        'StrumentiSpazio4
        '
        Me.StrumentiSpazio4.Name = "StrumentiSpazio4"
        Me.StrumentiSpazio4.Size = New System.Drawing.Size(371, 6)
        '
        'TrasferisciDati
        '
        Me.TrasferisciDati.Name = "TrasferisciDati"
        Me.TrasferisciDati.Size = New System.Drawing.Size(374, 22)
        Me.TrasferisciDati.Text = "Trasferimento Aziende / Unità Locali da Versione Precedente"
        '
        'TrasferisciDati2
        '
        Me.TrasferisciDati2.Name = "TrasferisciDati2"
        Me.TrasferisciDati2.Size = New System.Drawing.Size(374, 22)
        Me.TrasferisciDati2.Text = "Trasferimento Tabella Rifiuti da Versione Precedente"
        '
        'tsmiVerificaCodiciISTAT
        '
        Me.tsmiVerificaCodiciISTAT.Name = "tsmiVerificaCodiciISTAT"
        Me.tsmiVerificaCodiciISTAT.Size = New System.Drawing.Size(374, 22)
        Me.tsmiVerificaCodiciISTAT.Text = "Verifica codici ISTAT Unità Locali"
        '
        'tsmiVerificaAutorizzazioni
        '
        Me.tsmiVerificaAutorizzazioni.Name = "tsmiVerificaAutorizzazioni"
        Me.tsmiVerificaAutorizzazioni.Size = New System.Drawing.Size(374, 22)
        Me.tsmiVerificaAutorizzazioni.Text = "Verifica scadenza Autorizzazioni"
        '
        'VerificaScadenzaStampaRegistriToolStripMenuItem
        '
        Me.VerificaScadenzaStampaRegistriToolStripMenuItem.Name = "VerificaScadenzaStampaRegistriToolStripMenuItem"
        Me.VerificaScadenzaStampaRegistriToolStripMenuItem.Size = New System.Drawing.Size(374, 22)
        Me.VerificaScadenzaStampaRegistriToolStripMenuItem.Text = "Verifica scadenza Stampa Registro"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(371, 6)
        '
        'tsmiEsportaDatiBolle
        '
        Me.tsmiEsportaDatiBolle.Name = "tsmiEsportaDatiBolle"
        Me.tsmiEsportaDatiBolle.Size = New System.Drawing.Size(374, 22)
        Me.tsmiEsportaDatiBolle.Text = "Esporta dati bolle..."
        '
        'tsmiExportMovimentiContab
        '
        Me.tsmiExportMovimentiContab.Name = "tsmiExportMovimentiContab"
        Me.tsmiExportMovimentiContab.Size = New System.Drawing.Size(374, 22)
        Me.tsmiExportMovimentiContab.Text = "Esporta movimenti per contabilità..."
        '
        'MenuDichiara
        '
        Me.MenuDichiara.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_Mud, Me.MudDummyMenu, Me.DichiaraSpazio1, Me.MenuMud, Me.DichiaraSpazio2, Me.MenuOrso})
        Me.MenuDichiara.Name = "MenuDichiara"
        Me.MenuDichiara.Size = New System.Drawing.Size(78, 20)
        Me.MenuDichiara.Text = "&Dichiarazioni"
        '
        'Menu_Mud
        '
        Me.Menu_Mud.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MudCrea, Me.MudEsporta})
        Me.Menu_Mud.Name = "Menu_Mud"
        Me.Menu_Mud.Size = New System.Drawing.Size(211, 22)
        Me.Menu_Mud.Text = CustomDocChildNode6Text
        '
        'MudCrea
        '
        Me.MudCrea.Name = "MudCrea"
        Me.MudCrea.Size = New System.Drawing.Size(212, 22)
        Me.MudCrea.Text = "Creazione Archivi per MUD"
        '
        'MudEsporta
        '
        Me.MudEsporta.Name = "MudEsporta"
        Me.MudEsporta.Size = New System.Drawing.Size(212, 22)
        Me.MudEsporta.Text = "Esportazione MUD"
        '
        'MudDummyMenu
        '
        Me.MudDummyMenu.Name = "MudDummyMenu"
        Me.MudDummyMenu.Size = New System.Drawing.Size(211, 22)
        Me.MudDummyMenu.Text = CustomDocChildNode6Text
        Me.MudDummyMenu.Visible = False
        '
        'DichiaraSpazio1
        '
        Me.DichiaraSpazio1.Name = "DichiaraSpazio1"
        Me.DichiaraSpazio1.Size = New System.Drawing.Size(208, 6)
        Me.DichiaraSpazio1.Visible = False
        '
        'MenuMud
        '
        Me.MenuMud.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuMudCrea, Me.MenuMudStampa})
        Me.MenuMud.Name = "MenuMud"
        Me.MenuMud.Size = New System.Drawing.Size(211, 22)
        Me.MenuMud.Text = "&MUD - Nuovo formato XML"
        Me.MenuMud.Visible = False
        '
        'MenuMudCrea
        '
        Me.MenuMudCrea.Name = "MenuMudCrea"
        Me.MenuMudCrea.Size = New System.Drawing.Size(245, 22)
        Me.MenuMudCrea.Text = "Elaborazione e Creazione file XML"
        '
        'MenuMudStampa
        '
        Me.MenuMudStampa.Enabled = False
        Me.MenuMudStampa.Name = "MenuMudStampa"
        Me.MenuMudStampa.Size = New System.Drawing.Size(245, 22)
        Me.MenuMudStampa.Text = "Stampa Modulistica Semplificata"
        '
        'DichiaraSpazio2
        '
        Me.DichiaraSpazio2.Name = "DichiaraSpazio2"
        Me.DichiaraSpazio2.Size = New System.Drawing.Size(208, 6)
        Me.DichiaraSpazio2.Visible = False
        '
        'MenuOrso
        '
        Me.MenuOrso.Name = "MenuOrso"
        Me.MenuOrso.Size = New System.Drawing.Size(211, 22)
        Me.MenuOrso.Text = "&O.R.So."
        '
        'StampeMasiveToolStripMenuItem
        '
        Me.StampeMasiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnagraficheAttiveToolStripMenuItem, Me.FormulariToolStripMenuItem})
        Me.StampeMasiveToolStripMenuItem.Name = "StampeMasiveToolStripMenuItem"
        Me.StampeMasiveToolStripMenuItem.Size = New System.Drawing.Size(96, 20)
        Me.StampeMasiveToolStripMenuItem.Text = "Stampe Massive"
        '
        'AnagraficheAttiveToolStripMenuItem
        '
        Me.AnagraficheAttiveToolStripMenuItem.Name = "AnagraficheAttiveToolStripMenuItem"
        Me.AnagraficheAttiveToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AnagraficheAttiveToolStripMenuItem.Text = "Anagrafiche attive"
        Me.AnagraficheAttiveToolStripMenuItem.ToolTipText = "Genera report delle unità locali movimentate nell'anno di lavoro attivo"
        '
        'FormulariToolStripMenuItem
        '
        Me.FormulariToolStripMenuItem.Name = "FormulariToolStripMenuItem"
        Me.FormulariToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.FormulariToolStripMenuItem.Text = "Formulari..."
        Me.FormulariToolStripMenuItem.ToolTipText = "Consente di stampare tutti i formulari corrispondenti al criterio di ricerca"
        '
        'MenuSISTRI
        '
        Me.MenuSISTRI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchiviToolStripMenuItem, Me.SchedeToolStripMenuItem, Me.RegistroCronologicoToolStripMenuItem, Me.FirmaToolStripMenuItem, ToolStripSeparator8, Me.OpzioniToolStripMenuItem1, ToolStripSeparator12, Me.TrasferimentoDatiToolStripMenuItem, Me.StoricoTrasferimentiToolStripMenuItem, ToolStripSeparator10, Me.OpzioniToolStripMenuItem})
        Me.MenuSISTRI.Name = "MenuSISTRI"
        Me.MenuSISTRI.Size = New System.Drawing.Size(52, 20)
        Me.MenuSISTRI.Text = "SISTRI"
        Me.MenuSISTRI.Visible = False
        '
        'ArchiviToolStripMenuItem
        '
        Me.ArchiviToolStripMenuItem.Enabled = False
        Me.ArchiviToolStripMenuItem.Name = "ArchiviToolStripMenuItem"
        Me.ArchiviToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.ArchiviToolStripMenuItem.Text = "Archivi"
        '
        'SchedeToolStripMenuItem
        '
        Me.SchedeToolStripMenuItem.Enabled = False
        Me.SchedeToolStripMenuItem.Name = "SchedeToolStripMenuItem"
        Me.SchedeToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.SchedeToolStripMenuItem.Text = "Schede"
        '
        'RegistroCronologicoToolStripMenuItem
        '
        Me.RegistroCronologicoToolStripMenuItem.Enabled = False
        Me.RegistroCronologicoToolStripMenuItem.Name = "RegistroCronologicoToolStripMenuItem"
        Me.RegistroCronologicoToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.RegistroCronologicoToolStripMenuItem.Text = "Registro cronologico"
        '
        'FirmaToolStripMenuItem
        '
        Me.FirmaToolStripMenuItem.Enabled = False
        Me.FirmaToolStripMenuItem.Name = "FirmaToolStripMenuItem"
        Me.FirmaToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.FirmaToolStripMenuItem.Text = "Firma..."
        '
        'OpzioniToolStripMenuItem1
        '
        Me.OpzioniToolStripMenuItem1.Enabled = False
        Me.OpzioniToolStripMenuItem1.Name = "OpzioniToolStripMenuItem1"
        Me.OpzioniToolStripMenuItem1.Size = New System.Drawing.Size(232, 22)
        Me.OpzioniToolStripMenuItem1.Text = "Opzioni..."
        '
        'TrasferimentoDatiToolStripMenuItem
        '
        Me.TrasferimentoDatiToolStripMenuItem.Enabled = False
        Me.TrasferimentoDatiToolStripMenuItem.Name = "TrasferimentoDatiToolStripMenuItem"
        Me.TrasferimentoDatiToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.TrasferimentoDatiToolStripMenuItem.Text = "Avvio Trasferimento Dati"
        Me.TrasferimentoDatiToolStripMenuItem.Visible = False
        '
        'StoricoTrasferimentiToolStripMenuItem
        '
        Me.StoricoTrasferimentiToolStripMenuItem.Enabled = False
        Me.StoricoTrasferimentiToolStripMenuItem.Name = "StoricoTrasferimentiToolStripMenuItem"
        Me.StoricoTrasferimentiToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.StoricoTrasferimentiToolStripMenuItem.Text = "Visualizza Storico Trasferimenti"
        Me.StoricoTrasferimentiToolStripMenuItem.Visible = False
        '
        'OpzioniToolStripMenuItem
        '
        Me.OpzioniToolStripMenuItem.Enabled = False
        Me.OpzioniToolStripMenuItem.Name = "OpzioniToolStripMenuItem"
        Me.OpzioniToolStripMenuItem.Size = New System.Drawing.Size(232, 22)
        Me.OpzioniToolStripMenuItem.Text = "Opzioni"
        Me.OpzioniToolStripMenuItem.Visible = False
        '
        'MenuHelp
        '
        Me.MenuHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpzioneSommarioGuida, Me.LegendaColoriToolStripMenuItem, Me.GuidaSpazio1, Me.OpzioneInformazioni, Me.CreaLogPackToolStripMenuItem})
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Size = New System.Drawing.Size(24, 20)
        Me.MenuHelp.Text = "&?"
        '
        'OpzioneSommarioGuida
        '
        Me.OpzioneSommarioGuida.Name = "OpzioneSommarioGuida"
        Me.OpzioneSommarioGuida.Size = New System.Drawing.Size(176, 22)
        Me.OpzioneSommarioGuida.Text = "&Manuale Operativo"
        '
        'LegendaColoriToolStripMenuItem
        '
        Me.LegendaColoriToolStripMenuItem.Name = "LegendaColoriToolStripMenuItem"
        Me.LegendaColoriToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.LegendaColoriToolStripMenuItem.Text = "Legenda Colori"
        '
        'GuidaSpazio1
        '
        Me.GuidaSpazio1.Name = "GuidaSpazio1"
        Me.GuidaSpazio1.Size = New System.Drawing.Size(173, 6)
        '
        'OpzioneInformazioni
        '
        Me.OpzioneInformazioni.Name = "OpzioneInformazioni"
        Me.OpzioneInformazioni.Size = New System.Drawing.Size(176, 22)
        Me.OpzioneInformazioni.Text = "&Informazioni su ..."
        '
        'CreaLogPackToolStripMenuItem
        '
        Me.CreaLogPackToolStripMenuItem.Name = "CreaLogPackToolStripMenuItem"
        Me.CreaLogPackToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CreaLogPackToolStripMenuItem.Text = "Crea Log Pack"
        Me.CreaLogPackToolStripMenuItem.ToolTipText = "Crea pacchetto dati da inviare al supporto tecnico"
        '
        'ProvaCrystalReportToolStripMenuItem
        '
        Me.ProvaCrystalReportToolStripMenuItem.Enabled = False
        Me.ProvaCrystalReportToolStripMenuItem.Name = "ProvaCrystalReportToolStripMenuItem"
        Me.ProvaCrystalReportToolStripMenuItem.Size = New System.Drawing.Size(120, 20)
        Me.ProvaCrystalReportToolStripMenuItem.Text = "Prova Crystal Report"
        Me.ProvaCrystalReportToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 20)
        '
        'Separatore
        '
        Me.Separatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Separatore.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.Separatore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Separatore.Location = New System.Drawing.Point(264, 148)
        Me.Separatore.Name = "Separatore"
        Me.Separatore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Separatore.Size = New System.Drawing.Size(2, 76)
        Me.Separatore.TabIndex = 6
        '
        'Spostamento
        '
        Me.Spostamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Spostamento.Cursor = System.Windows.Forms.Cursors.VSplit
        Me.Spostamento.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Spostamento.Location = New System.Drawing.Point(274, 147)
        Me.Spostamento.Name = "Spostamento"
        Me.Spostamento.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Spostamento.Size = New System.Drawing.Size(17, 76)
        Me.Spostamento.TabIndex = 5
        Me.Spostamento.Visible = False
        '
        'ListaPulsanti
        '
        Me.ListaPulsanti.ImageStream = CType(resources.GetObject("ListaPulsanti.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaPulsanti.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaPulsanti.Images.SetKeyName(0, "LivelloSuperiore")
        Me.ListaPulsanti.Images.SetKeyName(1, "Statistiche")
        Me.ListaPulsanti.Images.SetKeyName(2, "Magazzino")
        Me.ListaPulsanti.Images.SetKeyName(3, "CostiGenerali")
        Me.ListaPulsanti.Images.SetKeyName(4, "Stampa")
        Me.ListaPulsanti.Images.SetKeyName(5, "Anteprima")
        Me.ListaPulsanti.Images.SetKeyName(6, "ApriDatabase")
        Me.ListaPulsanti.Images.SetKeyName(7, "Taglia")
        Me.ListaPulsanti.Images.SetKeyName(8, "ChiudiDatabase")
        Me.ListaPulsanti.Images.SetKeyName(9, "Copia")
        Me.ListaPulsanti.Images.SetKeyName(10, "Incolla")
        Me.ListaPulsanti.Images.SetKeyName(11, "Cancella")
        Me.ListaPulsanti.Images.SetKeyName(12, "Proprietà")
        Me.ListaPulsanti.Images.SetKeyName(13, "IconeGrandi")
        Me.ListaPulsanti.Images.SetKeyName(14, "IconePiccole")
        Me.ListaPulsanti.Images.SetKeyName(15, "ListaElementi")
        Me.ListaPulsanti.Images.SetKeyName(16, "Dettaglio")
        Me.ListaPulsanti.Images.SetKeyName(17, "Binocolo")
        Me.ListaPulsanti.Images.SetKeyName(18, "OrdineCrescente")
        Me.ListaPulsanti.Images.SetKeyName(19, "OrdineDecrescente")
        Me.ListaPulsanti.Images.SetKeyName(20, "Legenda")
        Me.ListaPulsanti.Images.SetKeyName(21, "Esci")
        '
        'ListaImmaginiPiccole
        '
        Me.ListaImmaginiPiccole.ImageStream = CType(resources.GetObject("ListaImmaginiPiccole.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmaginiPiccole.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmaginiPiccole.Images.SetKeyName(0, "Ingranaggio")
        Me.ListaImmaginiPiccole.Images.SetKeyName(1, "Ricerche")
        Me.ListaImmaginiPiccole.Images.SetKeyName(2, "NuoviAttrezzi")
        Me.ListaImmaginiPiccole.Images.SetKeyName(3, "Database")
        Me.ListaImmaginiPiccole.Images.SetKeyName(4, "CartellaAperta")
        Me.ListaImmaginiPiccole.Images.SetKeyName(5, "CartellaChiusa")
        Me.ListaImmaginiPiccole.Images.SetKeyName(6, "FunzioniUtilità")
        Me.ListaImmaginiPiccole.Images.SetKeyName(7, "Fogli")
        Me.ListaImmaginiPiccole.Images.SetKeyName(8, "Tabella")
        Me.ListaImmaginiPiccole.Images.SetKeyName(9, "Attrezzi")
        Me.ListaImmaginiPiccole.Images.SetKeyName(10, "Soldi")
        Me.ListaImmaginiPiccole.Images.SetKeyName(11, "Imballo")
        Me.ListaImmaginiPiccole.Images.SetKeyName(12, "Documento")
        Me.ListaImmaginiPiccole.Images.SetKeyName(13, "Elenco")
        Me.ListaImmaginiPiccole.Images.SetKeyName(14, "Struttura")
        Me.ListaImmaginiPiccole.Images.SetKeyName(15, "Persone")
        Me.ListaImmaginiPiccole.Images.SetKeyName(16, "NessunaPersona")
        Me.ListaImmaginiPiccole.Images.SetKeyName(17, "Floppy")
        Me.ListaImmaginiPiccole.Images.SetKeyName(18, "Calendario")
        Me.ListaImmaginiPiccole.Images.SetKeyName(19, "Cartella")
        Me.ListaImmaginiPiccole.Images.SetKeyName(20, "NuovaTabella")
        Me.ListaImmaginiPiccole.Images.SetKeyName(21, "NuovoImballo")
        Me.ListaImmaginiPiccole.Images.SetKeyName(22, "Schedario")
        Me.ListaImmaginiPiccole.Images.SetKeyName(23, "AnagraficaMateriali")
        Me.ListaImmaginiPiccole.Images.SetKeyName(24, "NuovaStruttura")
        Me.ListaImmaginiPiccole.Images.SetKeyName(25, "NuovaPersona")
        Me.ListaImmaginiPiccole.Images.SetKeyName(26, "")
        Me.ListaImmaginiPiccole.Images.SetKeyName(27, "NuoviFogli")
        Me.ListaImmaginiPiccole.Images.SetKeyName(28, "Fabbrica")
        Me.ListaImmaginiPiccole.Images.SetKeyName(29, "FabbricaEntra")
        Me.ListaImmaginiPiccole.Images.SetKeyName(30, "FabbricaEsci")
        Me.ListaImmaginiPiccole.Images.SetKeyName(31, "Etichetta")
        Me.ListaImmaginiPiccole.Images.SetKeyName(32, "Trasporto")
        Me.ListaImmaginiPiccole.Images.SetKeyName(33, "Ingranaggi")
        Me.ListaImmaginiPiccole.Images.SetKeyName(34, "Stampa")
        Me.ListaImmaginiPiccole.Images.SetKeyName(35, "Statistiche")
        Me.ListaImmaginiPiccole.Images.SetKeyName(36, "Magazzino")
        Me.ListaImmaginiPiccole.Images.SetKeyName(37, "Trasportatori")
        Me.ListaImmaginiPiccole.Images.SetKeyName(38, "")
        Me.ListaImmaginiPiccole.Images.SetKeyName(39, "Attrezzature")
        Me.ListaImmaginiPiccole.Images.SetKeyName(40, "MovimentiMagazzino")
        '
        'Struttura
        '
        Me.Struttura.HideSelection = False
        Me.Struttura.ImageIndex = 0
        Me.Struttura.ImageList = Me.ListaImmaginiPiccole
        Me.Struttura.Indent = 19
        Me.Struttura.ItemHeight = 18
        Me.Struttura.Location = New System.Drawing.Point(0, 54)
        Me.Struttura.Name = "Struttura"
        Me.Struttura.SelectedImageIndex = 0
        Me.Struttura.Size = New System.Drawing.Size(258, 266)
        Me.Struttura.TabIndex = 0
        '
        'Elenco
        '
        Me.Elenco.AllowColumnReorder = True
        Me.Elenco.BackColor = System.Drawing.Color.AliceBlue
        Me.Elenco.ForeColor = System.Drawing.Color.Black
        Me.Elenco.FullRowSelect = True
        Me.Elenco.HideSelection = False
        Me.Elenco.LargeImageList = Me.ListaImmaginiGrandi
        Me.Elenco.Location = New System.Drawing.Point(299, 145)
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(195, 121)
        Me.Elenco.SmallImageList = Me.ListaImmaginiPiccole
        Me.Elenco.TabIndex = 1
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        'ListaImmaginiGrandi
        '
        Me.ListaImmaginiGrandi.ImageStream = CType(resources.GetObject("ListaImmaginiGrandi.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ListaImmaginiGrandi.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ListaImmaginiGrandi.Images.SetKeyName(0, "FunzioniUtilità")
        Me.ListaImmaginiGrandi.Images.SetKeyName(1, "Calendario")
        Me.ListaImmaginiGrandi.Images.SetKeyName(2, "NuoviAttrezzi")
        Me.ListaImmaginiGrandi.Images.SetKeyName(3, "Fogli")
        Me.ListaImmaginiGrandi.Images.SetKeyName(4, "Ingranaggio")
        Me.ListaImmaginiGrandi.Images.SetKeyName(5, "Tabella")
        Me.ListaImmaginiGrandi.Images.SetKeyName(6, "Attrezzi")
        Me.ListaImmaginiGrandi.Images.SetKeyName(7, "Imballo")
        Me.ListaImmaginiGrandi.Images.SetKeyName(8, "Documento")
        Me.ListaImmaginiGrandi.Images.SetKeyName(9, "Struttura")
        Me.ListaImmaginiGrandi.Images.SetKeyName(10, "Persone")
        Me.ListaImmaginiGrandi.Images.SetKeyName(11, "Floppy")
        Me.ListaImmaginiGrandi.Images.SetKeyName(12, "NuovaTabella")
        Me.ListaImmaginiGrandi.Images.SetKeyName(13, "Schedario")
        Me.ListaImmaginiGrandi.Images.SetKeyName(14, "AnagraficaMateriali")
        Me.ListaImmaginiGrandi.Images.SetKeyName(15, "Ricerche")
        Me.ListaImmaginiGrandi.Images.SetKeyName(16, "NuovoImballo")
        Me.ListaImmaginiGrandi.Images.SetKeyName(17, "NuoviFogli")
        Me.ListaImmaginiGrandi.Images.SetKeyName(18, "NuovaStruttura")
        Me.ListaImmaginiGrandi.Images.SetKeyName(19, "NuovaPersona")
        Me.ListaImmaginiGrandi.Images.SetKeyName(20, "")
        Me.ListaImmaginiGrandi.Images.SetKeyName(21, "Fabbrica")
        Me.ListaImmaginiGrandi.Images.SetKeyName(22, "FabbricaEntra")
        Me.ListaImmaginiGrandi.Images.SetKeyName(23, "FabbricaEsci")
        Me.ListaImmaginiGrandi.Images.SetKeyName(24, "Ingranaggi")
        Me.ListaImmaginiGrandi.Images.SetKeyName(25, "Trasporto")
        Me.ListaImmaginiGrandi.Images.SetKeyName(26, "Elenco")
        Me.ListaImmaginiGrandi.Images.SetKeyName(27, "Etichetta")
        Me.ListaImmaginiGrandi.Images.SetKeyName(28, "Statistiche")
        Me.ListaImmaginiGrandi.Images.SetKeyName(29, "")
        Me.ListaImmaginiGrandi.Images.SetKeyName(30, "Magazzino")
        Me.ListaImmaginiGrandi.Images.SetKeyName(31, "Trasportatori")
        Me.ListaImmaginiGrandi.Images.SetKeyName(32, "Attrezzature")
        Me.ListaImmaginiGrandi.Images.SetKeyName(33, "MovimentiMagazzino")
        '
        'BarraStato
        '
        Me.BarraStato.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarraStato_Panel1, Me.Beta, Me.Token})
        Me.BarraStato.Location = New System.Drawing.Point(0, 382)
        Me.BarraStato.Name = "BarraStato"
        Me.BarraStato.Size = New System.Drawing.Size(998, 22)
        Me.BarraStato.TabIndex = 3
        '
        'BarraStato_Panel1
        '
        Me.BarraStato_Panel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.BarraStato_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.BarraStato_Panel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BarraStato_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.BarraStato_Panel1.Name = "BarraStato_Panel1"
        Me.BarraStato_Panel1.Size = New System.Drawing.Size(975, 22)
        Me.BarraStato_Panel1.Spring = True
        Me.BarraStato_Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Beta
        '
        Me.Beta.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.Beta.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.Beta.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Beta.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Beta.ForeColor = System.Drawing.Color.DarkBlue
        Me.Beta.Margin = New System.Windows.Forms.Padding(2, 2, 2, 1)
        Me.Beta.Name = "Beta"
        Me.Beta.Size = New System.Drawing.Size(4, 19)
        Me.Beta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Token
        '
        Me.Token.AutoSize = False
        Me.Token.BackColor = System.Drawing.SystemColors.Control
        Me.Token.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.Token.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedInner
        Me.Token.Margin = New System.Windows.Forms.Padding(2, 2, 2, 1)
        Me.Token.Name = "Token"
        Me.Token.Size = New System.Drawing.Size(120, 19)
        Me.Token.Visible = False
        '
        'BarraPulsanti
        '
        Me.BarraPulsanti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBNuovo, toolStripSeparator1, Me.TSBModifica, toolStripSeparator2, Me.TSBElimina, ToolStripSeparator3, Me.TSBCopia, Me.TSBTrova, ToolStripSeparator4, Me.TSBFattura, ToolStripSeparator5, Me.TSBEsci, ToolStripSeparator6, Me.AnnoC, Me.TSLAnno, ToolStripSeparator7, Me.TSCFiltro, Me.TSLFiltro})
        Me.BarraPulsanti.Location = New System.Drawing.Point(0, 24)
        Me.BarraPulsanti.Name = "BarraPulsanti"
        Me.BarraPulsanti.Size = New System.Drawing.Size(998, 71)
        Me.BarraPulsanti.Stretch = True
        Me.BarraPulsanti.TabIndex = 19
        Me.BarraPulsanti.Text = "ToolStrip1"
        '
        'TSBNuovo
        '
        Me.TSBNuovo.Image = CType(resources.GetObject("TSBNuovo.Image"), System.Drawing.Image)
        Me.TSBNuovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBNuovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBNuovo.Name = "TSBNuovo"
        Me.TSBNuovo.Size = New System.Drawing.Size(106, 68)
        Me.TSBNuovo.Text = "Nuovo"
        Me.TSBNuovo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TSBNuovo.ToolTipText = "Inserisci un nuovo elemento"
        '
        'TSBModifica
        '
        Me.TSBModifica.Image = CType(resources.GetObject("TSBModifica.Image"), System.Drawing.Image)
        Me.TSBModifica.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBModifica.Name = "TSBModifica"
        Me.TSBModifica.Size = New System.Drawing.Size(114, 68)
        Me.TSBModifica.Text = "Modifica"
        Me.TSBModifica.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.TSBModifica.ToolTipText = "Apri un elemento esistente per modifica"
        '
        'TSBElimina
        '
        Me.TSBElimina.Image = CType(resources.GetObject("TSBElimina.Image"), System.Drawing.Image)
        Me.TSBElimina.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBElimina.Name = "TSBElimina"
        Me.TSBElimina.Size = New System.Drawing.Size(107, 68)
        Me.TSBElimina.Text = "Elimina"
        Me.TSBElimina.ToolTipText = "Elimina l'elemento selezionato"
        '
        'TSBCopia
        '
        Me.TSBCopia.Image = CType(resources.GetObject("TSBCopia.Image"), System.Drawing.Image)
        Me.TSBCopia.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBCopia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBCopia.Name = "TSBCopia"
        Me.TSBCopia.Size = New System.Drawing.Size(102, 68)
        Me.TSBCopia.Text = "Copia"
        Me.TSBCopia.ToolTipText = "Copia l'elenco visibile negli Appunti"
        '
        'TSBTrova
        '
        Me.TSBTrova.Image = CType(resources.GetObject("TSBTrova.Image"), System.Drawing.Image)
        Me.TSBTrova.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBTrova.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBTrova.Name = "TSBTrova"
        Me.TSBTrova.Size = New System.Drawing.Size(103, 68)
        Me.TSBTrova.Text = "Trova"
        Me.TSBTrova.ToolTipText = "Apre la videata di ricerca"
        '
        'TSBFattura
        '
        Me.TSBFattura.Image = CType(resources.GetObject("TSBFattura.Image"), System.Drawing.Image)
        Me.TSBFattura.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBFattura.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBFattura.Name = "TSBFattura"
        Me.TSBFattura.Size = New System.Drawing.Size(91, 68)
        Me.TSBFattura.Text = "Fatture..."
        Me.TSBFattura.ToolTipText = "Apre la finestra di gestione fatture"
        '
        'TSBEsci
        '
        Me.TSBEsci.Image = CType(resources.GetObject("TSBEsci.Image"), System.Drawing.Image)
        Me.TSBEsci.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBEsci.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBEsci.Name = "TSBEsci"
        Me.TSBEsci.Size = New System.Drawing.Size(72, 68)
        Me.TSBEsci.Text = "Uscita"
        Me.TSBEsci.ToolTipText = "Esci dal programma"
        '
        'AnnoC
        '
        Me.AnnoC.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.AnnoC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.AnnoC.ForeColor = System.Drawing.Color.Blue
        Me.AnnoC.Name = "AnnoC"
        Me.AnnoC.Size = New System.Drawing.Size(35, 68)
        Me.AnnoC.Text = "2012"
        Me.AnnoC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TSLAnno
        '
        Me.TSLAnno.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLAnno.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TSLAnno.Name = "TSLAnno"
        Me.TSLAnno.Size = New System.Drawing.Size(77, 68)
        Me.TSLAnno.Text = "Anno Attivo:"
        '
        'TSCFiltro
        '
        Me.TSCFiltro.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSCFiltro.AutoSize = False
        Me.TSCFiltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TSCFiltro.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.TSCFiltro.Items.AddRange(New Object() {"Nessun Filtro", "Solo quelli del giorno", "Solo quelli del mese", "Gli ultimi 30 inseriti", "Personalizzato da ricerca .."})
        Me.TSCFiltro.Name = "TSCFiltro"
        Me.TSCFiltro.Size = New System.Drawing.Size(175, 21)
        '
        'TSLFiltro
        '
        Me.TSLFiltro.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSLFiltro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TSLFiltro.Name = "TSLFiltro"
        Me.TSLFiltro.Size = New System.Drawing.Size(78, 13)
        Me.TSLFiltro.Text = "Filtro Elenco:"
        '
        'Modulo
        '
        Me.Modulo.Enabled = True
        Me.Modulo.Location = New System.Drawing.Point(720, 347)
        Me.Modulo.Name = "Modulo"
        Me.Modulo.OcxState = CType(resources.GetObject("Modulo.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Modulo.Size = New System.Drawing.Size(28, 28)
        Me.Modulo.TabIndex = 15
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApriMovimentoToolStripMenuItem, ToolStripSeparator9, Me.Segnala4CopiaArrivataToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(210, 54)
        '
        'ApriMovimentoToolStripMenuItem
        '
        Me.ApriMovimentoToolStripMenuItem.Name = "ApriMovimentoToolStripMenuItem"
        Me.ApriMovimentoToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.ApriMovimentoToolStripMenuItem.Text = "Apri Movimento"
        '
        'Segnala4CopiaArrivataToolStripMenuItem
        '
        Me.Segnala4CopiaArrivataToolStripMenuItem.Name = "Segnala4CopiaArrivataToolStripMenuItem"
        Me.Segnala4CopiaArrivataToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.Segnala4CopiaArrivataToolStripMenuItem.Text = "Segnala 4^ copia arrivata"
        '
        'tmrToken
        '
        Me.tmrToken.Interval = 5000
        '
        'ContextMenuContratti
        '
        Me.ContextMenuContratti.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmClona, Me.tsmConvertToContract, Me.tsmNewOfferFromContract, Me.tsmElimina})
        Me.ContextMenuContratti.Name = "ContextMenuContratti"
        Me.ContextMenuContratti.ShowImageMargin = False
        Me.ContextMenuContratti.Size = New System.Drawing.Size(184, 92)
        '
        'tsmClona
        '
        Me.tsmClona.Name = "tsmClona"
        Me.tsmClona.Size = New System.Drawing.Size(183, 22)
        Me.tsmClona.Text = "Clona"
        '
        'tsmConvertToContract
        '
        Me.tsmConvertToContract.Name = "tsmConvertToContract"
        Me.tsmConvertToContract.Size = New System.Drawing.Size(183, 22)
        Me.tsmConvertToContract.Text = "Converti in contratto"
        '
        'tsmNewOfferFromContract
        '
        Me.tsmNewOfferFromContract.Name = "tsmNewOfferFromContract"
        Me.tsmNewOfferFromContract.Size = New System.Drawing.Size(183, 22)
        Me.tsmNewOfferFromContract.Text = "Crea offerta da contratto"
        '
        'tsmElimina
        '
        Me.tsmElimina.Name = "tsmElimina"
        Me.tsmElimina.Size = New System.Drawing.Size(183, 22)
        Me.tsmElimina.Text = "Elimina"
        '
        'MenuPrincipale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(998, 404)
        Me.Controls.Add(Me.BarraPulsanti)
        Me.Controls.Add(Me.Separatore)
        Me.Controls.Add(Me.Spostamento)
        Me.Controls.Add(Me.Struttura)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.BarraStato)
        Me.Controls.Add(Me.Modulo)
        Me.Controls.Add(Me.MainMenu1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(106, 155)
        Me.Name = "MenuPrincipale"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LorreNor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.BarraStato.ResumeLayout(False)
        Me.BarraStato.PerformLayout()
        Me.BarraPulsanti.ResumeLayout(False)
        Me.BarraPulsanti.PerformLayout()
        CType(Me.Modulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuContratti.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
