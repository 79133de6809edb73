' Designer-generated half of a partial Windows Forms class that declares the form's controls as
' fields, builds them through InitializeComponent in the constructor, and releases its component
' container in Dispose. Most control fields are declared WithEvents, so handlers bound with
' Handles clauses follow whatever control is assigned to them. Two plain fields after the region
' hold an integer code and a saved Short value for the rest of the class.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMUD
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Every control field is Nothing until InitializeComponent runs, so nothing may touch them
	''' before this call completes.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.        
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.        
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True when Dispose is called explicitly and False on the finalizer path,
		' where managed objects such as the container must not be touched.
		If Disposing Then
			' The container can be Nothing when no designer component needed one, so the check
			' avoids a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form releases its window handle and child controls, and it runs on both paths
		' regardless of the Disposing value.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer    
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' The tooltip is declared without WithEvents, so no Handles clause can bind to its events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' Assigning a new control to a WithEvents field detaches Handles-bound methods from the old
	''' control and attaches them to the new one.
	''' </summary>
	Public WithEvents lstUL As System.Windows.Forms.ListBox
	Public WithEvents CercaUnitàLocale As System.Windows.Forms.Button
	Public WithEvents _Label1_10 As System.Windows.Forms.Label
	Public WithEvents _Label1_9 As System.Windows.Forms.Label
	Public WithEvents _Label1_4 As System.Windows.Forms.Label
	Public WithEvents fraAzienda As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents txtISTAT As System.Windows.Forms.TextBox
	Public WithEvents CercaComuneAzienda As System.Windows.Forms.Button
	Public WithEvents txtTelefono As System.Windows.Forms.TextBox
	Public WithEvents txtPrefisso As System.Windows.Forms.TextBox
	Public WithEvents txtCAP As System.Windows.Forms.TextBox
	Public WithEvents txtProvincia As System.Windows.Forms.TextBox
	Public WithEvents txtComune As System.Windows.Forms.TextBox
	Public WithEvents txtCivico As System.Windows.Forms.TextBox
	Public WithEvents txtVia As System.Windows.Forms.TextBox
	Public WithEvents txtNome As System.Windows.Forms.TextBox
	Public WithEvents txtCodiceFiscale As System.Windows.Forms.TextBox
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents _Label2_4 As System.Windows.Forms.Label
	Public WithEvents _Label1_2 As System.Windows.Forms.Label
	Public WithEvents lblNome As System.Windows.Forms.Label
	Public WithEvents fraSoggetto As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents TextAnagrafica As System.Windows.Forms.TextBox
	Public WithEvents txtAttestati As System.Windows.Forms.TextBox
	Public WithEvents CheckPaperDoc As System.Windows.Forms.CheckBox
	Public WithEvents LabelAnagrafica As System.Windows.Forms.Label
	Public WithEvents LabelAttestati As System.Windows.Forms.Label
	Public WithEvents SSFrameDoc As AxThreed.AxSSFrame
	Public WithEvents txtImporto As System.Windows.Forms.TextBox
	Public WithEvents txtData As System.Windows.Forms.TextBox
	Public WithEvents txtIntestato As System.Windows.Forms.TextBox
	Public WithEvents txtCC As System.Windows.Forms.TextBox
	Public WithEvents lblData As System.Windows.Forms.Label
	Public WithEvents lblIntestato As System.Windows.Forms.Label
	Public WithEvents lblCC As System.Windows.Forms.Label
	Public WithEvents lblImporto As System.Windows.Forms.Label
	Public WithEvents sspVersamento As AxThreed.AxSSPanel
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents fraVersamento As System.Windows.Forms.GroupBox
	Public WithEvents cboFloppy As System.Windows.Forms.ComboBox
	Public WithEvents fraFloppy As System.Windows.Forms.GroupBox
	Public WithEvents cboProvincia As System.Windows.Forms.ComboBox
	Public WithEvents Check1 As System.Windows.Forms.CheckBox
	Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	''' <summary>
	''' The save dialog is not WithEvents, so its result is read from the return value of ShowDialog
	''' rather than from events.
	''' </summary>
	Public dlgExportSave As System.Windows.Forms.SaveFileDialog
	''' <summary>
	''' This field is a Panel, not a Label, and Friend limits its access to this assembly, unlike
	''' the Public fields around it.
	''' </summary>
	Friend WithEvents lblMessaggio As System.Windows.Forms.Panel
#End Region 
	
	'**********************************************************
	'Dichiarazioni di variabili
	'**********************************************************
	Public CodiceMud As Integer
	''' <summary>
	''' Dim at class level makes this field Private, and its Short type limits values to -32768
	''' through 32767, so assigning a larger Integer raises an OverflowException.
	''' </summary>
	Dim SavRiferimento As Short
End Class
