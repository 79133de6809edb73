' A Windows Forms dialog whose constructor builds the controls and whose Dispose override releases
' the designer's component container before the base form cleans up. The public WithEvents fields
' hold its buttons, check boxes, text boxes, radio buttons, date picker, combo box, labels,
' picture boxes and column headers, so event handlers can bind to them. The private fields keep
' column-sort state, an insertion flag, a saved code and fixed strings shared by the form's
' members.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Aziende
    Inherits System.Windows.Forms.Form
#Region "Gestione Dialog"
    ''' <summary>
    ''' InitializeComponent runs before anything else, because the control fields below have no
    ''' initializers and hold Nothing until they are assigned.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True when Dispose() is called explicitly and False on the finalizer path,
        ' where managed objects such as the container must not be touched.
        If Disposing Then
            ' The container can be Nothing, so the check avoids a NullReferenceException during
            ' disposal.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the Form still releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

#Region "Controlli Dialog"
    ''' <summary>
    ''' Unlike the other controls, ToolTip1 is not declared WithEvents, so no Handles clause can
    ''' attach to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves every
    ''' Handles-bound handler to that control.
    ''' </summary>
    Public WithEvents cmdAlbo As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents chkCessata As System.Windows.Forms.CheckBox
    Public WithEvents chkAutoCalc As System.Windows.Forms.CheckBox
    Public WithEvents Mud As System.Windows.Forms.CheckBox
    Public WithEvents Nazione As System.Windows.Forms.TextBox
    Public WithEvents AddettiUtenzeOrdinarie As System.Windows.Forms.TextBox
    Public WithEvents AddettiUtenzeDiverse As System.Windows.Forms.TextBox
    Public WithEvents RagioneSociale As System.Windows.Forms.TextBox
    Public WithEvents _TipoAzienda_1 As System.Windows.Forms.RadioButton
    Public WithEvents _TipoAzienda_0 As System.Windows.Forms.RadioButton
    Public WithEvents Fax As System.Windows.Forms.TextBox
    Public WithEvents DataAutorizzazione As System.Windows.Forms.DateTimePicker
    Public WithEvents cmbMesiAttivita As System.Windows.Forms.ComboBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtIBAN As System.Windows.Forms.TextBox
    Public WithEvents lblIBAN As System.Windows.Forms.Label
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents txtPEC As System.Windows.Forms.TextBox
    Public WithEvents Label21 As System.Windows.Forms.Label
    Public WithEvents txtEmail As System.Windows.Forms.TextBox
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtCommFax As System.Windows.Forms.TextBox
    Public WithEvents txtCommTelefono As System.Windows.Forms.TextBox
    Public WithEvents txtCommProvincia As System.Windows.Forms.TextBox
    Public WithEvents txtCommComune As System.Windows.Forms.TextBox
    Public WithEvents txtCommCap As System.Windows.Forms.TextBox
    Public WithEvents txtCommNazionalita As System.Windows.Forms.TextBox
    Public WithEvents txtCommCivico As System.Windows.Forms.TextBox
    Public WithEvents txtCommNome As System.Windows.Forms.TextBox
    Public WithEvents txtCommCognome As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaComuneCommercialista As System.Windows.Forms.Button
    Public WithEvents txtCommIndirizzo As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents Label27 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label41 As System.Windows.Forms.Label
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents Label50 As System.Windows.Forms.Label
    Public WithEvents Label51 As System.Windows.Forms.Label
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Public WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Public WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Public WithEvents idUL As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdNewUL As System.Windows.Forms.Button
#End Region
#End Region

#Region "Classe Aziende"
#Region "Variabili"
    ''' <summary>
    ''' The field is Nothing until a column is recorded, so code that reads it must allow for no
    ''' column yet.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' The value 3 is stored as a Short constant, so it is fixed at compile time.
    ''' </summary>
    Const LunghezzaSigla As Short = 3
    Const DicNuovaUnità As String = "NUT"
    Const DicUnitàPrincipale As String = "(Unità Locale Principale)"
    ''' <summary>
    ''' A Boolean field starts as False, so the form is not treated as inserting until this is set.
    ''' </summary>
    Private Inserimento As Boolean
    ''' <summary>
    ''' As a Short, the value can only range from -32768 to 32767, and it starts at 0.
    ''' </summary>
    Private SavCodice As Short
    ''' <summary>
    ''' The default value of an enum field is 0, which is SortOrder.None, so the first sort starts
    ''' from no direction.
    ''' </summary>
    Private sort_order As SortOrder
    Private m_Att_NuovaAzUL As String
#End Region
#End Region
End Class
