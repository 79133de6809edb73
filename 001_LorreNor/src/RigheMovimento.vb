' Declares the designer-built controls of a Windows Forms dialog and the private state it works
' with. The controls include Rifiuto, Recupero and Smaltimento, three quantity boxes, the
' formulario number and date, the hazard class inputs and a print split button. The state is a
' Rifiuto list, an insertion flag, a saved position, two Object references, four Integer ids and a
' Movimento. The constructor must run InitializeComponent before any control field is used, and
' Dispose releases the component container before the base form cleans up.
Imports DAO_Utils
Imports LorreNor.DAO_Utils
Imports LorreNor.DAO_Utils.MovimentoUtility
Imports System.Data.OleDb
Imports DatabaseUtilities

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class RigheMovimento
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Container for non-control components such as ToolTip1; it stays Nothing if the designer
    ''' never creates it, which is why Dispose checks it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Until InitializeComponent runs, every WithEvents control field below is Nothing, so no code
    ''' may touch the controls before this constructor finishes.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'Required for Windows Form Designer support
        InitializeComponent()


    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path the owned
        ' components are left alone, since they may already have been finalized.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base Form always releases its own resources, whatever the
        ' Disposing flag.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    'Do not modify it using the code editor.
    Public WithEvents NuovoRifiuto As System.Windows.Forms.Button
    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses bind event handlers to them, and
    ''' being Public lets code outside the form read or set them directly.
    ''' </summary>
    Public WithEvents Recupero As System.Windows.Forms.RadioButton
    Public WithEvents Smaltimento As System.Windows.Forms.RadioButton
    Public WithEvents Rifiuto As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents _Label1_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_11 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents _UnitàMisura_0 As System.Windows.Forms.Label
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _UnitàMisura_1 As System.Windows.Forms.Label
    Public WithEvents _UnitàMisura_2 As System.Windows.Forms.Label
    Public WithEvents _Label1_10 As System.Windows.Forms.Label
    Public WithEvents _Label1_8 As System.Windows.Forms.Label
    Public WithEvents _Label1_9 As System.Windows.Forms.Label
    Public WithEvents NumeroColli As System.Windows.Forms.TextBox
    Public WithEvents Note As System.Windows.Forms.TextBox
    Public WithEvents _Quantità_0 As System.Windows.Forms.TextBox
    Public WithEvents NumeroFormulario As System.Windows.Forms.TextBox
    Public WithEvents _Quantità_1 As System.Windows.Forms.TextBox
    Public WithEvents _Quantità_2 As System.Windows.Forms.TextBox
    Public WithEvents PesoVerificaDestino As System.Windows.Forms.TextBox
    Public WithEvents ClassePericolo As System.Windows.Forms.TextBox
    Public WithEvents CodiceBasilea As System.Windows.Forms.ComboBox
    Public WithEvents CodiceCEE As System.Windows.Forms.ComboBox
    Public WithEvents _Cartella_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _Label1_12 As System.Windows.Forms.Label
    Public WithEvents _Label1_13 As System.Windows.Forms.Label
    Public WithEvents _Label1_14 As System.Windows.Forms.Label
    Public WithEvents _Label1_21 As System.Windows.Forms.Label
    Public WithEvents _Label1_20 As System.Windows.Forms.Label
    Public WithEvents _Label1_22 As System.Windows.Forms.Label
    Public WithEvents _Label1_16 As System.Windows.Forms.Label
    Public WithEvents CodiceRecupero As System.Windows.Forms.ComboBox
    Public WithEvents CodiceSmaltimento As System.Windows.Forms.ComboBox
    Public WithEvents StatoFisico As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_4 As System.Windows.Forms.Label
    Public WithEvents DataFormulario As System.Windows.Forms.DateTimePicker
    Public WithEvents chkFormularioAnnullato As System.Windows.Forms.CheckBox
    Public WithEvents txtNumSerieSpedizione As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents chkIsMovimentoInterno As System.Windows.Forms.CheckBox
    Public WithEvents cmdSelectMovimentiCarico As System.Windows.Forms.Button
    Public WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Public WithEvents tsPrintSplit As System.Windows.Forms.ToolStripSplitButton
    Public WithEvents StampaFormularioTsmi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StampaDDMTsmi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StampaFacsimileFormularioTsmi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents chkDisableVerificaPesoDestino As System.Windows.Forms.CheckBox
    Public WithEvents chkGeneraBolla As System.Windows.Forms.CheckBox
    Public WithEvents chkClassePericolo As System.Windows.Forms.CheckedListBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Copia4 As System.Windows.Forms.CheckBox
    Public WithEvents cmdClearFiltroRifiuto As System.Windows.Forms.Button
    Public WithEvents cmdSetFiltroRifiuto As System.Windows.Forms.Button
    Public WithEvents txtFiltroRifiuto As System.Windows.Forms.TextBox
    Public WithEvents lblFiltroRifiuto As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Created with the form, so it is never Nothing and starts empty rather than unset.
    ''' </summary>
    Private ListaRifiuti As New List(Of Rifiuto)
    ''' <summary>
    ''' Defaults to False until assigned, so code that reads it before it is set treats the dialog
    ''' as not inserting.
    ''' </summary>
    Private Inserimento As Boolean
    ''' <summary>
    ''' A Short, so any value stored here must fit in -32768 to 32767.
    ''' </summary>
    Private SavPosizione As Short
    ''' <summary>
    ''' Typed as Object, so member access through it is late-bound and is resolved only at run time.
    ''' </summary>
    Private mDataForm As Object
    ''' <summary>
    ''' Also Object-typed and late-bound, and Nothing until assigned.
    ''' </summary>
    Private mSelectMovimenti As Object
    ''' <summary>
    ''' These four Integer ids default to 0 until assigned, so 0 means no id has been set yet.
    ''' </summary>
    Private m_Detentore As Integer
    Private m_Trasportatore As Integer
    Private m_Destinatario As Integer
    Private m_Intermediario As Integer
    ''' <summary>
    ''' Nothing until a Movimento is assigned, so any member access before that throws a
    ''' NullReferenceException.
    ''' </summary>
    Private m_DatiMovimento As Movimento
End Class
