' Holds the state and designer-created controls of a Windows Forms contract editor built on
' Contratto, Rifiuto and ScadenzaRitiro objects. The class keeps string constants for column keys
' and a numeric display format, private fields for the current Contratto and ScadenzaRitiro and
' three local-unit codes, and two Friend properties that callers can set. The constructor runs the
' base Form constructor and then InitializeComponent. Dispose releases the components container
' before delegating to the base class.
#Region "Imports"

Imports System.Data.SqlClient
Imports LorreNor.BusinessLogic.ContrattoModule
Imports LorreNor.BusinessLogic.RifiutoModule
Imports LorreNor.BusinessLogic.ServizioModule

#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class Contratti
	Inherits System.Windows.Forms.Form

#Region "  Friend Variables   "

	''' <summary>
	''' Friend so other code in the assembly can read or set it directly; it starts as False.
	''' </summary>
	Friend Modificato As Boolean

	''' <summary>
	''' A class-level Dim is Private; the Short starts at 0.
	''' </summary>
	Dim SavNumeroContratto As Short
	''' <summary>
	''' The initializer runs on every new instance, so the dictionary starts empty rather than
	''' Nothing. With the Integer key, Add throws ArgumentException on a duplicate key, while the
	''' indexer overwrites the existing entry.
	''' </summary>
	Private ListaRifiuti As New Dictionary(Of Integer, Rifiuto)

	''' <summary>
	''' The three local-unit codes are Short, so they start at 0 and hold values only up to 32767.
	''' </summary>
	Dim CodUnitàLocale As Short
	Dim CodUnitaLocaleTitolare As Short
	Dim CodUnitàLocaleFornitore As Short

#End Region

#Region "Constants"

    ''' <summary>
    ''' Custom .NET numeric format with group separators and always four decimals: in the invariant
    ''' culture 1234.5 gives "1,234.5000", and 0.05 gives "0.0500".
    ''' </summary>
    Private Const VALUE_FORMAT_STRING As String = "#,#0.0000"

    ''' <summary>
    ''' Const values are fixed at compile time, so renaming a key string here changes it everywhere
    ''' the constant is used.
    ''' </summary>
    Private Const DESCRIPTION_COL_NAME As String = "Description"
    Private Const STATO_FISICO_COL_NAME As String = "StatoFisico"
    Private Const RANGE_FROM_COL_NAME As String = "FromKg"
    Private Const RANGE_TO_COL_NAME As String = "ToKg"
    Private Const COSTO_KG_COL_NAME As String = "CostoKg"
    Private Const RICAVO_KG_COL_NAME As String = "RicavoKg"
    Private Const COSTO_FORFAIT_COL_NAME As String = "CostoForfait"
    Private Const RICAVO_FORFAIT_COL_NAME As String = "RicavoForfait"
    Private Const UM_COL_NAME As String = "UM"
    Private Const ID_RIFIUTO_COL_NAME As String = "idRifiuto"
    Private Const NOTE_COL_NAME As String = "Note"
    Private Const RIGA_COL_NAME As String = "NumeroRiga"
    Private Const USO_INTERNO_COL_NAME As String = "UsoInterno"
	''' <summary>
	''' Kept in the same set of key constants as the ones above, despite its different indentation.
	''' </summary>
	Private Const ID_UL_FORNITORE_COL_NAME As String = "idULFornitore"

#End Region

#Region "Member Variables"

	''' <summary>
	''' Both start as Nothing and stay so until assigned, so code reading them must allow for
	''' Nothing.
	''' </summary>
	Private m_CurrentScadenza As ScadenzaRitiro
	Private m_CurrentContratto As Contratto

#End Region

#Region "Constants"

	'Sezione Imballo
	Private Const ID_IMBALLO_COL_NAME As String = "idImballo"

	''' <summary>
	''' Further key strings, declared in a second Constants region.
	''' </summary>
	Private Const QTA_PREVISTA_COL_NAME As String = "qtaPrevista"
	Private Const NUM_IMBALLI_COL_NAME As String = "numImballi"
	Private Const TIPO_IMBALLO_COL_NAME As String = "tipoImballo"

#End Region

#Region "  Constants  "

    ''' <summary>
    ''' Italian user-interface texts, kept as constants so every use shows the same wording.
    ''' </summary>
    Private Const OFFERTE_FORM_TITLE As String = "Gestione Offerte"
    Private Const OFFERTE_CODICE_LABEL As String = "Codice Offerta"
    Private Const OFFERTE_DATA_LABEL As String = "Data Offerta"

#End Region

#Region "  Variables  "

    ''' <summary>
    ''' Starts as False, so offer handling is off unless the GestisciOfferte property is set.
    ''' </summary>
    Private m_gestisciOfferte As Boolean

#End Region

	''' <summary>
	''' Both Integer fields start at 0. m_Riferimento is exposed through the Riferimento property.
	''' </summary>
	Private m_LastIdServizio As Integer
	Private m_Riferimento As Integer

	''' <summary>
	''' A plain pass-through to m_gestisciOfferte, with no validation and no change notification.
	''' </summary>
	Friend Property GestisciOfferte() As Boolean
		Get
			Return m_gestisciOfferte
		End Get
		Set(ByVal value As Boolean)
			m_gestisciOfferte = value
		End Set
	End Property

	''' <summary>
	''' Accepts any Integer, including 0 and negative values, and stores it unchanged in
	''' m_Riferimento.
	''' </summary>
	Friend Property Riferimento() As Integer
		Get
			Return m_Riferimento
		End Get
		Set(ByVal value As Integer)
			m_Riferimento = value
		End Set
	End Property

#Region "Windows Form Designer generated code "
	''' <summary>
	''' MyBase.New must come first so the Form exists before InitializeComponent creates and
	''' attaches the controls.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' When Disposing is False, the managed components container is left alone and only the
		' base cleanup runs.
		If Disposing Then
			' The guard skips the call when no container was created, which avoids a
			' NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs in both branches, so the base Form always releases its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Richiesto da Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public fields in a Friend class are still reachable only within the assembly.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' With WithEvents, any handler declared with a Handles clause is attached to the button each
	''' time the field is assigned.
	''' </summary>
	Public WithEvents cmdStampa As System.Windows.Forms.Button
	Public WithEvents cmdConferma As System.Windows.Forms.Button
	Public WithEvents cmdUscita As System.Windows.Forms.Button
	Friend WithEvents tabControl As System.Windows.Forms.TabControl
	Friend WithEvents tabTestata As System.Windows.Forms.TabPage
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtNotePagamento As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmbModalitaPagamento As System.Windows.Forms.ComboBox
	Friend WithEvents txtCondizioniContrattuali As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents DataScadenza As System.Windows.Forms.DateTimePicker
	Friend WithEvents DataContratto As System.Windows.Forms.DateTimePicker
	Friend WithEvents txtNote As System.Windows.Forms.TextBox
	Friend WithEvents txtDescrizione As System.Windows.Forms.TextBox
	Friend WithEvents txtAziendaCliente As System.Windows.Forms.TextBox
	Friend WithEvents cmdCercaUnitàLocale As System.Windows.Forms.Button
	Friend WithEvents txtCodiceContratto As System.Windows.Forms.TextBox
	Friend WithEvents _Label1_6 As System.Windows.Forms.Label
	Friend WithEvents _Label1_4 As System.Windows.Forms.Label
	Friend WithEvents _Label1_0 As System.Windows.Forms.Label
	Friend WithEvents _Label1_5 As System.Windows.Forms.Label
	Friend WithEvents lblDataContratto As System.Windows.Forms.Label
	Friend WithEvents lblCodiceContratto As System.Windows.Forms.Label
	Friend WithEvents tabDettaglio As System.Windows.Forms.TabPage
	Friend WithEvents txtNoteRifiuto As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
	Friend WithEvents cmdAggiungi As System.Windows.Forms.Button
	Friend WithEvents cmdElimina As System.Windows.Forms.Button
	Friend WithEvents txtCostoForfait As System.Windows.Forms.TextBox
	Friend WithEvents txtRicavoForfait As System.Windows.Forms.TextBox
	Friend WithEvents txtCostoAlKg As System.Windows.Forms.TextBox
	Friend WithEvents txtRicavoAlKg As System.Windows.Forms.TextBox
	Friend WithEvents Text6 As System.Windows.Forms.TextBox
	Friend WithEvents Text5 As System.Windows.Forms.TextBox
	''' <summary>
	''' A control field whose name matches the Rifiuto type used by ListaRifiuti.
	''' </summary>
	Public WithEvents Rifiuto As System.Windows.Forms.ComboBox
	''' <summary>
	''' ListView whose column headers are the _Elenco_ fields declared here, numbered 1 to 12 plus
	''' the named ones.
	''' </summary>
	Friend WithEvents Elenco As System.Windows.Forms.ListView
	Friend WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_5 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_6 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_7 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_8 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_9 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_10 As System.Windows.Forms.ColumnHeader
	Friend WithEvents lblRiga As System.Windows.Forms.Label
	Friend WithEvents _Label1_12 As System.Windows.Forms.Label
	Friend WithEvents _Label1_13 As System.Windows.Forms.Label
	Friend WithEvents _Label1_10 As System.Windows.Forms.Label
	Friend WithEvents _Label1_11 As System.Windows.Forms.Label
	Friend WithEvents _Label1_9 As System.Windows.Forms.Label
	Friend WithEvents _Label1_8 As System.Windows.Forms.Label
	Friend WithEvents _Label1_7 As System.Windows.Forms.Label
	Friend WithEvents txtTotale As System.Windows.Forms.TextBox
	Friend WithEvents txtIVA As System.Windows.Forms.TextBox
	Friend WithEvents txtImponibile As System.Windows.Forms.TextBox
	Friend WithEvents txtAzienda As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents cmdCercaUnitaLocaleTitolare As System.Windows.Forms.Button
	Friend WithEvents txtAliquotaIVA As System.Windows.Forms.TextBox
	Friend WithEvents _Label1_3 As System.Windows.Forms.Label
	Friend WithEvents txtOggetto As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents cmbUnitaMisuraFatturazione As System.Windows.Forms.ComboBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents _Elenco_ColumnHeader_11 As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_ColumnHeader_12 As System.Windows.Forms.ColumnHeader
	Friend WithEvents txtStatoFisicoRifiuto As System.Windows.Forms.TextBox
	Friend WithEvents lblStatoFisico As System.Windows.Forms.Label
	Friend WithEvents chkUsoInterno As System.Windows.Forms.CheckBox
	Friend WithEvents _Elenco_UsoInterno As System.Windows.Forms.ColumnHeader
	''' <summary>
	''' Tab page holding the deadline list, its date pickers and the add, remove, save and generate
	''' buttons declared below.
	''' </summary>
	Friend WithEvents tabScadenzario As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdGeneraScadenze As System.Windows.Forms.Button
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents cmbScadenzeRitiroPredefinite As System.Windows.Forms.ComboBox
	Friend WithEvents lvScadenzario As System.Windows.Forms.ListView
	Friend WithEvents cmdSaveScadenza As System.Windows.Forms.Button
	Friend WithEvents dtpDataRitiroEffettiva As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtpScadenza As System.Windows.Forms.DateTimePicker
	Friend WithEvents cmdAddScadenza As System.Windows.Forms.Button
	Friend WithEvents cmdRemoveScadenza As System.Windows.Forms.Button
	Friend WithEvents txtQtaPrevista As System.Windows.Forms.TextBox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents cmdSelectULFornitore As System.Windows.Forms.Button
	Friend WithEvents txtULFornitore As System.Windows.Forms.TextBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents _Elenco_IDUlFornitore As System.Windows.Forms.ColumnHeader
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents cmbImballo As System.Windows.Forms.ComboBox
	Friend WithEvents _Elenco_IDImballo As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_QtaPrevista As System.Windows.Forms.ColumnHeader
	Friend WithEvents txtNumeroImballi As System.Windows.Forms.TextBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents _Elenco_NumeroImballi As System.Windows.Forms.ColumnHeader
	Friend WithEvents _Elenco_TipoImballo As System.Windows.Forms.ColumnHeader
	''' <summary>
	''' Date picker paired with lblDataChiusura.
	''' </summary>
	Friend WithEvents dtpDataChiusura As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblDataChiusura As System.Windows.Forms.Label
	''' <summary>
	''' Check box whose checked state can be read as a Boolean.
	''' </summary>
	Friend WithEvents chkIsFirmato As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Tab page containing txtNoteOrdineServizio and its Label10 caption.
    ''' </summary>
    Friend WithEvents tabOrdineServizio As System.Windows.Forms.TabPage
    Friend WithEvents txtNoteOrdineServizio As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
#End Region

End Class
