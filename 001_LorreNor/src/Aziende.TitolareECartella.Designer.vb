Partial Class Aziende
    Inherits System.Windows.Forms.Form
    Public WithEvents TitolareIndirizzo As System.Windows.Forms.TextBox
    Public WithEvents CercaComuneTitolare As System.Windows.Forms.Button
    Public WithEvents TitolareCognome As System.Windows.Forms.TextBox
    Public WithEvents TitolareNome As System.Windows.Forms.TextBox
    Public WithEvents TitolareNumeroCivico As System.Windows.Forms.TextBox
    Public WithEvents TitolareNazionalita As System.Windows.Forms.TextBox
    Public WithEvents TitolareCap As System.Windows.Forms.TextBox
    Public WithEvents TitolareComuneResidenza As System.Windows.Forms.TextBox
    Public WithEvents TitolareProvincia As System.Windows.Forms.TextBox
    Public WithEvents TitolareTelefono As System.Windows.Forms.TextBox
    Public WithEvents TitolareFax As System.Windows.Forms.TextBox
    Public WithEvents Image9 As System.Windows.Forms.PictureBox
    Public WithEvents Image8 As System.Windows.Forms.PictureBox
    Public WithEvents Image2 As System.Windows.Forms.PictureBox
    Public WithEvents Label25 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _Cartella_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _Elenco_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _Elenco_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents _Cartella_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Note As System.Windows.Forms.TextBox
    Public WithEvents _Cartella_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents Cartella As System.Windows.Forms.TabControl
    Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
    Public WithEvents TipoAzienda As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
End Class
