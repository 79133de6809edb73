Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports dv.Plugin.Connector
Imports System.Data.SqlClient


Partial Friend Class MenuPrincipale
	Inherits System.Windows.Forms.Form
	Implements dv.Plugin.Connector.IPluginContext

    Private Sub MenuPrincipale_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        ' The combo must exist under the key "TSCFiltro", otherwise the lookup gives Nothing and
        ' saving the filter fails.
        Dim CBFiltro As ToolStripComboBox = CType(BarraPulsanti.Items("TSCFiltro"), ToolStripComboBox)

        VariabiliCostanti.FileConfigurazione.Scrivi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParTipoVisualizzazione, VB6.Format(Elenco.View, "0"))
        ' SelectedIndex is -1 when nothing is selected and is saved as "-1".
        VariabiliCostanti.FileConfigurazione.Scrivi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMovimenti, VB6.Format(CBFiltro.SelectedIndex, "0"))

        ' aggiorna data selezione incrementale movimentazioni
        If Not VersioneProduttore Then
            If AggiornaWrkQta Then
                ' When AggiornaWrkQta is set, the incremental selection date is written as this
                ' fixed early date rather than today, so the next selection starts from there.
                FunzioniParametri.ScriviParametro("UPD_WRKQTA", "01/01/2008", False)
            Else
                FunzioniParametri.ScriviParametro("UPD_WRKQTA", VB6.Format(Now, "DD/MM/YYYY"), False)
            End If
        End If

        frmRicercaMov.Close()

        ' BackupHelper
        BackupHelper.CleanUpBackupFolder()

        ' Chiudo le altre classi
        Sistema = Nothing
        ' These are released only after the settings and parameter writes above, which still use
        ' FileConfigurazione and FunzioniParametri.
        FunzioniParametri = Nothing
        FileConfigurazione = Nothing
        FunzioniDatabase = Nothing
        FunzioniDBStampe = Nothing
        FunzioniReports = Nothing
        FunzioniArchivi = Nothing
        UnitàLocaliAzienda = Nothing
        AutorizzazioniTrasporto = Nothing
        AutorizzazioniStoccaggio = Nothing
        AutorizzazioniTrattamento = Nothing
        AutorizzazioniSmaltimento = Nothing
        AutomezziUnitàLocale = Nothing
        AutistiUnitàLocale = Nothing
        ListaRigheMovimento = Nothing
        eventArgs.Cancel = Cancel

	End Sub

    Private Sub MenuPrincipale_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        licenceProxy = dv.LicenceManager.LicenceServiceProxy.GetInstance()
        ' The handler is attached before the thread starts so a quick completion is not missed;
        ' registration runs off the UI thread so loading is not blocked.
        AddHandler licenceProxy.RegisterCompleted, AddressOf licenceProxy_RegisterCompleted
        Dim t As New System.Threading.Thread(AddressOf Register)
        t.Start()

        Instance = Me

        ' Imposto colori di background elenchi
        Struttura.BackColor = Color.WhiteSmoke
        Elenco.BackColor = SystemColors.Window
        BarraPulsanti.ImageScalingSize = New Size(32, 32)
        BarraPulsanti.Height = 39
        ' With AutoSize off, the strip keeps the 39-pixel height needed for 32-pixel icons.
        BarraPulsanti.AutoSize = False

        ' correzione per ridimensionamento con risoluzione > 100%
        For Each arm As ToolStripItem In BarraPulsanti.Items
            ' Only buttons are scaled to fit; the combo and other items keep their own size.
            If TypeOf (arm) Is ToolStripButton Then
                arm.ImageScaling = ToolStripItemImageScaling.SizeToFit
            End If
        Next

        Cursor.Current = Cursors.WaitCursor


        '================================
        ' Restituiamo se siamo dentro al plug-in chiuso oppure non è presente. In qualunque caso non visualizziamo
        ' caratteristiche solo disponibili da plug-in. Uniamo per comodità entrambe le condizioni, ma al momento non sono ugualmente riconosciute. Non si può
        ' ancora Fare PluginHelper.IsAviableFunction("Licences.Hide") perchè lo checchi non funziona firstchancetime, pertanto non riesce a trovare il file licenze.hide.config,
        ' in quanto non ancora caricato finchè non viene costruito il plugin.
        Call LoadPlugins()
        ' This must follow LoadPlugins, because it checks which plug-ins are loaded; the flag is
        ' read again on close.
        VersioneProduttore = Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Full")

        ' piccolo ritardo per fare vedere la figura iniziale
        FiguraIniziale.Show(Me)

        Ritardo(2)

        FunzioniArchivi.FiltroAttività = ""
        FunzioniArchivi.FiltroCessate = False
        ' Chr(34) is the double-quote character.
        AP = Chr(34)
        SP = ""

        Beta.Text = " " & Sistema.Versione & " "
        Beta.Visible = True

        Menu_Mud.Visible = True
        MudDummyMenu.Visible = False
    End Sub

End Class
