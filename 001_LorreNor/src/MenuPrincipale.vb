' A partial main-menu form that also acts as a plugin context by implementing the IPluginContext
' events. It holds the SQL filter strings used to choose which movements and sub-details go into
' ElencoMovimenti. It also holds a large set of three-character prefix constants and key/text
' pairs for the custom-document nodes. DisplayMagazzinoEOW refills the Elenco list view with one
' row per material returned by FunzioniArchivi.GetMagazzinoEOW. Shared state lives in public and
' private fields, including the Shared Instance reference, so other code reaches this form through
' it.
Option Strict Off
Option Explicit On

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form
    Implements dv.Plugin.Connector.IPluginContext

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' MyBase.New must run before InitializeComponent so the base Form exists before the designer
    ''' code creates child controls and assigns the WithEvents fields below, which is when their
    ''' handlers become attached.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Managed components are released only when Disposing is True, meaning an explicit Dispose
    ''' call; the base Dispose always runs so the form's own handle and resources are freed in both
    ''' paths.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The designer leaves components as Nothing when no component needed a container, so
            ' this check keeps Dispose from failing in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind menu click handlers to these items once
    ''' InitializeComponent assigns them.
    ''' </summary>
    Public WithEvents OpzioneNuovaAzienda As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneNuovoRifiuto As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FileSpazio1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents OpzioneEsci As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Two parallel sets of common dialogs are declared, one prefixed ListaRicerche and one
    ''' prefixed dlgFile, and each set has open, save, font, colour and print dialogs.
    ''' </summary>
    Public ListaRicercheOpen As System.Windows.Forms.OpenFileDialog
    Public ListaRicercheSave As System.Windows.Forms.SaveFileDialog
    Public ListaRicercheFont As System.Windows.Forms.FontDialog
    Public ListaRicercheColor As System.Windows.Forms.ColorDialog
    Public ListaRicerchePrint As System.Windows.Forms.PrintDialog
    Public dlgFileOpen As System.Windows.Forms.OpenFileDialog
    Public dlgFileSave As System.Windows.Forms.SaveFileDialog
    Public dlgFileFont As System.Windows.Forms.FontDialog
    Public dlgFileColor As System.Windows.Forms.ColorDialog
    Public dlgFilePrint As System.Windows.Forms.PrintDialog
#End Region

    Public FirstActivate As Boolean ' serve per segnalare alla procedura di check che è necessaria nell'activate
    Public SaltaEvento As Boolean 'serve per gestire l'evento Itemcheck del comp. filtro nel menu principale

    Public P As Integer 'Conta gli Item contenuti dentro l'ElencoMovimenti

    Public SqlFiltroMov As String 'Codice sql che serve per definire quali movimenti mandare in ElencoMovimenti
    Public SqlFiltroDet As String 'Codice sql che serve per definire quali sottodettagli mandare in ElencoMovimenti
    Private SqlFiltroRif As String

    'Define Constants for the Various Parameters
    Private Const ParRiferimentoDatabase As String = "RiferimentoDatabase"
    ''' <summary>
    ''' Parameter names are literal strings, so changing one changes which setting name every lookup
    ''' uses.
    ''' </summary>
    Private Const ParTipoVisualizzazione As String = "TipoVisualizzazione"
    Private Const ParMostraNote As String = "MostraNoteMenu"
    Private Const ParAltezzaNote As String = "AltezzaNoteMenu"
    Private Const ParFiltroMovimenti As String = "FiltroMovimenti"
    Private Const ParSortMovimenti As String = "SortMovimenti"
    Private Const ParFiltroRicerca As String = "FiltroRicerca"
    Private Const ParDettag As String = "Dettag"

    ''' <summary>
    ''' Every Dic* prefix below, along with SituazioneMagazzinoDettagliataKey and CustomDocKey, is
    ''' exactly this many characters long, and no two prefix values repeat. A new prefix should keep
    ''' that length so it stays consistent with LunghezzaSigla.
    ''' </summary>
    Private Const LunghezzaSigla As Short = 3
    Private Const DicRadice As String = "RDC"
    Private Const DicUtility As String = "UTL"
    Private Const DicParametri As String = "PRS"
    Private Const DicNumRegistri As String = "NRG"
    Private Const DicAnagrafiche As String = "ANG"
    Private Const DicListaAziente As String = "LAZ"
    Private Const DicDatiAzienda As String = "DAZ"
    Private Const DicListaRifiuti As String = "LRF"
    Private Const DicDatiRifiuto As String = "DRF"
    Private Const DicGestione As String = "GST"
    Private Const DicProduzione As String = "PRD"
    Private Const DicCarico As String = "CAR"
    Private Const DicScarico As String = "SCA"
    Private Const Dic4Copia As String = "4CP"
    Private Const Dic4CopiaExpiring As String = "4SE"
    Private Const DicTrasporto As String = "TRS"
    Private Const Dic4CopiaT As String = "4CT"
    Private Const Dic4CopiaTExpiring As String = "4TE"
    Private Const DicTrasferimento As String = "TFR"
    Private Const DicTrattamento As String = "TRT"
    Private Const DicIntermediazione As String = "ITM"
    Private Const DicDatiMovimento As String = "DMV"

    ''' <summary>
    ''' Register prefixes, one per register type plus DRG for register data.
    ''' </summary>
    Private Const DicRegistri As String = "RGS"
    Private Const DicRegProduttore As String = "RPR"
    Private Const DicRegTrasporto As String = "RTR"
    Private Const DicRegStoccaggio As String = "RST"
    Private Const DicRegTrattamento As String = "RTT"
    Private Const DicRegSmaltimento As String = "RSM"
    Private Const DicRegIntermediario As String = "RIT"
    Private Const DicDatiRegistro As String = "DRG"

    ''' <summary>
    ''' Summary, print and statistics prefixes share the S/ST naming, but each value is still
    ''' unique.
    ''' </summary>
    Private Const DicRiepiloghi As String = "RIE"
    Private Const DicStampe As String = "STA"
    Private Const DicStatistiche As String = "STS"
    Private Const DicSitMagazzino As String = "STM"
    Private Const DicElencoSint As String = "SES"
    Private Const DicStatistCnt As String = "SCN"
    Private Const DicSituazAttrez As String = "SAT"
    Private Const DicFoglioGiorn As String = "SFG"
    Private Const DicMatRecCern As String = "SMR"
    Private Const DicSitMovMagazzino As String = "SMM"

    Private Const DicModServizio As String = "MSR"

    Private Const DicTrasportatori As String = "GTR"

    Private Const DicListaContratti As String = "LCN"
    Private Const DicDatiContratto As String = "DCN"

    Private Const DicListaAttrezzature As String = "LAT"
    Private Const DicDatiAttrezzatura As String = "DAT"

    Private Const DicListaCalendario As String = "LCA"
    Private Const DicDatiCalendario As String = "DCA"

    Private Const DicGestioneFatture As String = "LFT"
    Private Const DicMagazzino As String = "MAG"

    Private Const DicListaAnagMateriali As String = "LAM"
    Private Const DicDatiAnagMateriali As String = "DAM"

    Private Const DicListaMovMagazzino As String = "LMM"
    Private Const DicDatiMovMagazzino As String = "DMM"

    ''' <summary>
    ''' These upper-case constants follow the same three-character rule as the Dic* prefixes above.
    ''' </summary>
    Private Const DIC_REG_TRATT As String = "RET"
    Private Const DIC_MOV_MAG As String = "MOV"
    Private Const DIC_DATI_MOV_MAG As String = "DMI"

    ''' <summary>
    ''' The root key plus nine child keys, where child key N pairs with child text N by its number
    ''' suffix, so adding a node needs both a key and a text constant.
    ''' </summary>
    Private Const CustomDocRootNodeKey As String = "CDK_RootKey"
    Private Const CustomDocKey As String = "CDK"
    Private Const CustomDocChildNode1Key As String = "CDK_ChildNodeKey1"
    Private Const CustomDocChildNode2Key As String = "CDK_ChildNodeKey2"
    Private Const CustomDocChildNode3Key As String = "CDK_ChildNodeKey3"
    Private Const CustomDocChildNode4Key As String = "CDK_ChildNodeKey4"
    Private Const CustomDocChildNode5Key As String = "CDK_ChildNodeKey5"
    Private Const CustomDocChildNode6Key As String = "CDK_ChildNodeKey6"
    Private Const CustomDocChildNode7Key As String = "CDK_ChildNodeKey7"
    Private Const CustomDocChildNode8Key As String = "CDK_ChildNodeKey8"
    Private Const CustomDocChildNode9Key As String = "CDK_ChildNodeKey9"
    ''' <summary>
    ''' Display texts in the same order as the child keys above.
    ''' </summary>
    Private Const CustomDocChildNode1Text As String = "SISTRI - Sistema Tracciabilità Rifiuti"
    Private Const CustomDocChildNode2Text As String = "S.G.A. - Sistema di Gestione Ambientale"
    Private Const CustomDocChildNode3Text As String = "EMISSIONI IN ATMOSFERA"
    Private Const CustomDocChildNode4Text As String = "SCARICO IN FOGNATURA"
    Private Const CustomDocChildNode5Text As String = "DETASSAZIONE RIFIUTI - TARES"
    Private Const CustomDocChildNode6Text As String = "MUD"
    Private Const CustomDocChildNode7Text As String = "NEWS"
    Private Const CustomDocChildNode8Text As String = "ANALISI RIFIUTI"
    Private Const CustomDocChildNode9Text As String = "ASSISTENZA"

    ' TASK_2015/09/22 Ticket #1318
    Private m_filterContractBuilder As FiltraContratti
    ' TASK_2015/09/22 end

    ' TASK_2015/10/27 Ticket #1323 [OFFERTE]
    Private m_filterOfferBuilder As FiltraOfferte
    ' TASK_2015/10/27 end

    ' TASK_2016/03/23 Ticket #1480 [Gestione fatture]
    ''' <summary>
    ''' Specifica da quale "deep level" è stato innescato il click sul bottone documenti.
    ''' </summary>
    ''' <remarks></remarks>
    Private customDocCurrentChildNodeKey As String
    ' TASK_2016/03/23 end

    Private Const SituazioneMagazzinoDettagliataKey As String = "SMD"
    ''' <summary>
    ''' Holds the invoice form instance; mustOpenGestioneFatture starts as False, so nothing is
    ''' requested until code sets it.
    ''' </summary>
    Private gestioneFatture As FormFatture
    Private mustOpenGestioneFatture As Boolean = False

    Private currentAlias As String
    Private currentViewFilter As String
    Private currentViewFilterForReport As String

    Private lvLayoutHelper As ListviewLayoutHelper

    ' TASK_2016/10/07 #1540 [DDT da contratto]
    Private gestioneDDT As FormElencoDDT
    ' TASK_2016/10/07 end

    ' TASK_2017/11/13 Ticket #1750 [Licenza]
    Private Shared licenceProxy As dv.LicenceManager.LicenceServiceProxy
    ' TASK_2017/11/13 end

    Public MostraFiguraIniziale As Boolean

    ' TASK_2018/11/12 Ticket #1727 [newfix/mod. Codici ISTAT]
    Private m_SortingColumn As ColumnHeader

    Friend DatiBolleExporter As BolleExporter
    ''' <summary>
    ''' Being Shared, this single reference is common to every MenuPrincipale object and holds
    ''' whichever form was assigned to it last.
    ''' </summary>
    Friend Shared Instance As MenuPrincipale

    ''' <summary>
    ''' Rebuilds Elenco from scratch as a three-column material list (code, description, stock)
    ''' using the current material recordset, showing a wait cursor while it works.
    ''' </summary>
    Private Sub DisplayMagazzinoEOW()
        Cursor.Current = Cursors.WaitCursor

        Elenco.Items.Clear()
        ' Sorting is switched off before rows are added, so rows keep the order the recordset
        ' returns them in.
        Elenco.Sorting = System.Windows.Forms.SortOrder.None
        Elenco.Columns.Clear()

        Elenco.Columns.Add("Cod")
        Elenco.Columns.Add("Descrizione")
        Elenco.Columns.Add("Giacenza")

        ' The recordset is opened before Try, so the Finally block closes only a recordset that
        ' was actually obtained.
        Dim SAppoggio As DAO.Recordset = VariabiliCostanti.FunzioniArchivi.GetMagazzinoEOW()

        Try
        ' With an empty recordset, EOF is True at once, leaving the three headers with no rows.
        ' MoveNext at the end of each pass is what moves the loop toward EOF.
        While Not SAppoggio.EOF
            ' The first column uses ToString on the code, while the next two pass Value objects
            ' directly; Option Strict Off lets them convert to String at run time.
            Dim ItmX As New System.Windows.Forms.ListViewItem(SAppoggio.Fields("Cod_Materiale").Value.ToString())
            ItmX.SubItems.Add(SAppoggio.Fields("Des_Materiale").Value)
            ItmX.SubItems.Add(SAppoggio.Fields("Giacenza").Value)
            ' The item name joins the DIC_EDIT_EOW prefix with the material code, so code M01
            ' gives DIC_EDIT_EOW & "M01". The Tag carries Id_Materiale as a string, so the id can
            ' be read back from the selected item.
            ItmX.Name = DIC_EDIT_EOW & SAppoggio.Fields("Cod_Materiale").Value.ToString()
            ItmX.Tag = SAppoggio.Fields("Id_Materiale").Value.ToString()
            Elenco.Items.Add(ItmX)

            SAppoggio.MoveNext()
        End While

        ' Widths are fitted to the header text after all rows are added, not to the cell contents.
        Elenco.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Finally
            ' Runs even if reading a row throws, so the recordset is always closed and the cursor
            ' is put back to default.
            SAppoggio.Close()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each event is tied to its IPluginContext member through Implements, so a plugin that
    ''' subscribes through the interface receives what this form raises.
    ''' </summary>
    Public Event OnPluginContextCustomEvent As dv.Plugin.Connector.raiseCustomEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextCustomEvent

    Public Event OnPluginContextDispose As dv.Plugin.Connector.disposeEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextDispose

    Public Event OnPluginContextInitialize As dv.Plugin.Connector.initializeEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextInitialize

    Public Event OnPluginContextLoad As dv.Plugin.Connector.loadEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextLoad

    Public Event OnPluginContextMenuAction As dv.Plugin.Connector.menuActionEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextMenuAction

    Public Event OnPluginContextToolBarAction As dv.Plugin.Connector.toolbarActionEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextToolBarAction

    Public Event OnPluginContextUnload As dv.Plugin.Connector.unloadEventHandler Implements dv.Plugin.Connector.IPluginContext.OnPluginContextUnload
End Class
