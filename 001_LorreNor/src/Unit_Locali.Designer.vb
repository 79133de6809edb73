Option Strict Off
Option Explicit On

Partial Class UnitàLocali
    Inherits System.Windows.Forms.Form
#Region "Codice generato da Progettazione Windows Form "
    Public WithEvents CercaComune As System.Windows.Forms.Button
	Public WithEvents NumeroCivico As System.Windows.Forms.TextBox
	Public WithEvents Cap As System.Windows.Forms.TextBox
	Public WithEvents Comune As System.Windows.Forms.TextBox
	Public WithEvents Provincia As System.Windows.Forms.TextBox
	Public WithEvents Nazione As System.Windows.Forms.TextBox
	Public WithEvents Fax As System.Windows.Forms.TextBox
	Public WithEvents Telefono As System.Windows.Forms.TextBox
	Public WithEvents IstatComune As System.Windows.Forms.TextBox
	Public WithEvents Note As System.Windows.Forms.TextBox
	Public WithEvents txtAlboTrasporto As System.Windows.Forms.TextBox
	Public WithEvents txtEmail As System.Windows.Forms.TextBox
	Public WithEvents _Cartella_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents _ElencoAutorizzazioniTrasporto_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniTrasporto_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniTrasporto_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutorizzazioniTrasporto As System.Windows.Forms.ListView
	Public WithEvents _ElencoAutomezzi_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutomezzi_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutomezzi As System.Windows.Forms.ListView
	Public WithEvents _ElencoAutisti_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutisti As System.Windows.Forms.ListView
	Public WithEvents _Cartella_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents _ElencoAutorizzazioniStoccaggio_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniStoccaggio_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniStoccaggio_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutorizzazioniStoccaggio As System.Windows.Forms.ListView
	Public WithEvents _Cartella_TabPage2 As System.Windows.Forms.TabPage
	Public WithEvents CodiceRecupero As System.Windows.Forms.ComboBox
	Public WithEvents CodiceSmaltimento As System.Windows.Forms.ComboBox
	Public WithEvents _TipoTrattamento_0 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_1 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_11 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_10 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_9 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_7 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_3 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_4 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_6 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_5 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_2 As System.Windows.Forms.CheckBox
	Public WithEvents _TipoTrattamento_8 As System.Windows.Forms.CheckBox
	Public WithEvents fraTrattamento As System.Windows.Forms.GroupBox
	Public WithEvents _ElencoAutorizzazioniTrattamento_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniTrattamento_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniTrattamento_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutorizzazioniTrattamento As System.Windows.Forms.ListView
	Public WithEvents Label13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Public WithEvents _Cartella_TabPage3 As System.Windows.Forms.TabPage
	Public WithEvents CapacitàMassima As System.Windows.Forms.TextBox
	Public WithEvents CategoriaDiscarica As System.Windows.Forms.ComboBox
	Public WithEvents _ElencoAutorizzazioniSmaltimento_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniSmaltimento_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _ElencoAutorizzazioniSmaltimento_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents ElencoAutorizzazioniSmaltimento As System.Windows.Forms.ListView
	Public WithEvents Label11 As System.Windows.Forms.Label
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents _Cartella_TabPage4 As System.Windows.Forms.TabPage
#End Region 
End Class
