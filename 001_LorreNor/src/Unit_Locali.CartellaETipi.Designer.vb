Partial Class UnitàLocali
    Inherits System.Windows.Forms.Form

    Public WithEvents Cartella As System.Windows.Forms.TabControl
    Public WithEvents TipoTrattamento As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents TipoAttività As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents ListaImmagini As System.Windows.Forms.ImageList
End Class
