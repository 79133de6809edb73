Partial Class RigheMovimento
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents _Label1_17 As System.Windows.Forms.Label
    Public WithEvents _Label1_18 As System.Windows.Forms.Label
    Public WithEvents _Label1_19 As System.Windows.Forms.Label
    Public WithEvents NoteFormulario As System.Windows.Forms.TextBox
    Public WithEvents TargaAutomezzo As System.Windows.Forms.ComboBox
    Public WithEvents TargaRimorchio As System.Windows.Forms.ComboBox
    Public WithEvents Autista As System.Windows.Forms.ComboBox
    Public WithEvents Percorso As System.Windows.Forms.TextBox
    Public WithEvents NormativaADRRID As System.Windows.Forms.CheckBox
    Public WithEvents Caratteristiche As System.Windows.Forms.TextBox
    Public WithEvents cboAutTras As System.Windows.Forms.ComboBox
    Public WithEvents cboAutDest As System.Windows.Forms.ComboBox
    Public WithEvents _Cartella_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents Cartella As System.Windows.Forms.TabControl
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Quantità As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents UnitàMisura As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region 
End Class
