Partial Class frmMUD
    Inherits System.Windows.Forms.Form
    #Region "Windows Form Designer generated code "
    Public WithEvents txtAnno As System.Windows.Forms.TextBox
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdEsci As System.Windows.Forms.Button
    Public WithEvents txtExportFile As System.Windows.Forms.TextBox
    Public WithEvents ComExportFile As System.Windows.Forms.Button
    Public WithEvents LabelExportFile As System.Windows.Forms.Label
    Public WithEvents SSFrameFile As AxThreed.AxSSFrame
    Public WithEvents _Label1_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_5 As System.Windows.Forms.Label
    Public WithEvents _Label1_6 As System.Windows.Forms.Label
    Public WithEvents _Label1_7 As System.Windows.Forms.Label
    Public WithEvents _Label2_0 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _Label2_2 As System.Windows.Forms.Label
    Public WithEvents _Label2_3 As System.Windows.Forms.Label
    Public WithEvents _Label1_8 As System.Windows.Forms.Label
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    Public WithEvents lblAnno As System.Windows.Forms.Label
    Public WithEvents Label1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region 
End Class
