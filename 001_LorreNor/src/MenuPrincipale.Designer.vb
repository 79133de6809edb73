Partial Class MenuPrincipale
    Inherits System.Windows.Forms.Form

    Public WithEvents BackupDati As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StrumentiSpazio1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents OpzioneParametri As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneCodiceAttivazione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneConfigurazione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StrumentiSpazio2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents mnuAnnoCompetenza As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneEsistenze As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StrumentiSpazio3 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents OpzioneRegistri As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneVidimazione As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents StrumentiSpazio4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents TrasferisciDati As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TrasferisciDati2 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuStrumenti As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MudCrea As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MudEsporta As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_Mud As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DichiaraSpazio1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MenuMudCrea As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuMudStampa As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuMud As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents DichiaraSpazio2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents MenuOrso As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuDichiara As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents OpzioneSommarioGuida As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents GuidaSpazio1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents OpzioneInformazioni As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MenuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents Separatore As System.Windows.Forms.Panel
    Public WithEvents Spostamento As System.Windows.Forms.Panel
    Public WithEvents ListaImmaginiPiccole As System.Windows.Forms.ImageList
    Public WithEvents Struttura As System.Windows.Forms.TreeView
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents BarraStato_Panel1 As System.Windows.Forms.ToolStripStatusLabel
    Public WithEvents BarraStato As System.Windows.Forms.StatusStrip
    Public WithEvents ListaPulsanti As System.Windows.Forms.ImageList
    Public WithEvents ListaImmaginiGrandi As System.Windows.Forms.ImageList
    Public WithEvents Modulo As AxCrystal.AxCrystalReport
End Class
