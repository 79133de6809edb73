' Declares a Windows Forms dialog as a partial form class. Its public control fields are created
' and laid out by InitializeComponent, which the constructor calls, and they are released through
' the components container when the form is disposed. Alongside the controls it holds private
' state for the rest of the class: an initializing flag, a current UnitàLocale record, an insert
' flag, a saved position and two company-level settings, plus short string and length constants.
' Option Strict Off allows late binding and implicit narrowing conversions throughout the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class UnitàLocali
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run before any other code touches the control fields, because until
	''' then every one of them is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Child components are released only on an explicit Dispose call (Disposing is True), not
		' on the finalizer path. The Nothing check covers a form whose designer code created no
		' container.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Base disposal runs last on both paths, so the form's own handle and controls are freed
		' after the container.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no Handles clause in the class can bind to this tooltip's
	''' events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets methods in the class attach to these controls' events through Handles
	''' clauses. Assigning a new control to the field moves those handlers to it.
	''' </summary>
	Public WithEvents chkAutoUnitaLocale As System.Windows.Forms.CheckBox
	''' <summary>
	''' Six radio buttons, numbered 0 to 5 by their name suffix. Radio buttons that share one parent
	''' container are mutually exclusive.
	''' </summary>
	Public WithEvents _TipoAttività_5 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoAttività_4 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoAttività_3 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoAttività_2 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoAttività_1 As System.Windows.Forms.RadioButton
	Public WithEvents _TipoAttività_0 As System.Windows.Forms.RadioButton
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents Conferma As System.Windows.Forms.Button
	Public WithEvents Annulla As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Image8 As System.Windows.Forms.PictureBox
	Public WithEvents Label25 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Image4 As System.Windows.Forms.PictureBox
	Public WithEvents Label26 As System.Windows.Forms.Label
	Public WithEvents Label49 As System.Windows.Forms.Label
	Public WithEvents Label48 As System.Windows.Forms.Label
	Public WithEvents Image13 As System.Windows.Forms.PictureBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label14 As System.Windows.Forms.Label
	Public WithEvents Label15 As System.Windows.Forms.Label
	Public WithEvents NomeInsediamento As System.Windows.Forms.TextBox
	Public WithEvents Temporaneo As System.Windows.Forms.CheckBox
	Public WithEvents Indirizzo As System.Windows.Forms.TextBox
	Public WithEvents Preferiti As System.Windows.Forms.CheckBox
	Public WithEvents chkIsCessata As System.Windows.Forms.CheckBox
    Public WithEvents grpImpianto As System.Windows.Forms.GroupBox
    Public WithEvents lblCapacitaRifNonPericolosi As System.Windows.Forms.Label
    Public WithEvents lblCapacitaRifPericolosi As System.Windows.Forms.Label
    Public WithEvents txtCapacitaMaxRifNonPericolosi As System.Windows.Forms.TextBox
    Public WithEvents txtCapacitaMaxRifPericolosi As System.Windows.Forms.TextBox
    Public WithEvents cmbTipologiaImpianto As System.Windows.Forms.ComboBox
    Public WithEvents lblCapacitaMax As System.Windows.Forms.Label
    Public WithEvents txtCapacitaMax As System.Windows.Forms.TextBox
    Public WithEvents cmbCodiceEsenzioneIVA As System.Windows.Forms.ComboBox
    Public WithEvents lblEsenzioneIVA As System.Windows.Forms.Label
    Public WithEvents lblTipoProduttore As System.Windows.Forms.Label
    Public WithEvents cmbTipoProduttore As System.Windows.Forms.ComboBox
    Public WithEvents chkRemindStampaRegistro As System.Windows.Forms.CheckBox
    Public WithEvents chkStampaRegistro As System.Windows.Forms.CheckBox
    Public WithEvents chkIsGiacenzaLocked As System.Windows.Forms.CheckBox
    Public WithEvents cmdContatti As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' This starts as False, the Boolean default, until code in the class sets it.
    ''' </summary>
    Private IsInitializing As Boolean

    Const LunghezzaSigla As Short = 3

    Const DicNuovoElemento As String = "NEL"
    Const DicDatiAutorizzazione As String = "AUT"
    Const DicDatiAutomezzo As String = "ATM"
    Const DicDatiAutista As String = "ATS"

	''' <summary>
	''' Class-level Dim fields are private to the form. They start as False and 0 until assigned.
	''' </summary>
	Dim Inserimento As Boolean
	Dim SavPosizione As Short

	''' <summary>
	''' This holds Nothing until a UnitàLocale instance is assigned to it.
	''' </summary>
	Dim currentUL As UnitàLocale

    Private m_AziendaIsMudEnabled As Boolean
    Private m_NazioneAzienda As String

End Class
