' The MUD declaration (gaps/jobs.md 44 and 45): "Creazione Archivi per MUD" fills mud.mdb from the
' movements of a unit, "Esportazione MUD" writes the declaration file from it. Both are off in the
' demo, so each test starts behind that gate (VersioneDemo = False), and the MUD year (2025, fixed in
' the forms) must be the active year, set through the program's parameter write.
Imports System.Windows.Forms
Imports LorreNor
Imports F = LorreNor.Tests.StrumentiTests

<TestFixture>
Public Class MudTests

    Private m_Cartella As String
    Private m_Produttore As Integer
    Private m_Impianto As Integer
    Private m_Rifiuto As Short

    Private m_Finestre As F.Finestre

    <SetUp>
    Public Sub Prepara()
        m_Finestre = New F.Finestre
        m_Cartella = Ambiente.Apri()
        VariabiliCostanti.VersioneDemo = False
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", CStr(VariabiliCostanti.MUD_YEAR))
        m_Produttore = F.NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        m_Impianto = F.NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio)
        m_Rifiuto = F.NuovoRifiuto("120101", 103)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), m_Produttore, 0, 0, m_Rifiuto, 1000)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 4, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 600)
    End Sub

    <TearDown>
    Public Sub Chiudi()
        m_Finestre.Dispose()
    End Sub

    ''' <summary>Menu "Creazione Archivi per MUD": picks the unit in its search dialog and confirms.</summary>
    Private Function CreaMud(unita As Integer, Optional risposta As DialogResult = DialogResult.Yes) As String
        m_Finestre.Messaggi.Clear()
        m_Finestre.Risposta = risposta
        m_Finestre.Gestisci = Function(frm As Form)
                                  If TypeOf frm IsNot RicercaUnitàLocali Then Return False
                                  VariabiliCostanti.Sistema.ScambioDati = CStr(unita)
                                  frm.Close()
                                  Return True
                              End Function
        Dim mud As New Mud_Automatico
        mud.Show()
        mud.CercaUnitàLocale.PerformClick()
        mud.cmdOk.PerformClick()
        mud.Close()
        m_Finestre.Gestisci = Nothing
        Return m_Finestre.Tutti()
    End Function

    Private Shared Function Mud(sql As String) As String
        Return F.Valore(VariabiliCostanti.FunzioniDBMud, sql)
    End Function

    <Test>
    Public Sub CreazioneArchiviMud_CompilaLaSchedaDelRifiuto()
        Dim messaggi As String = CreaMud(m_Produttore)
        StringAssert.Contains("Compilazione automatica completata con successo", messaggi)
        Dim codice As String = Mud("SELECT CodiceMud FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & m_Produttore & " AND Anno='2025'")
        Assert.AreEqual("1", codice)
        Assert.AreEqual("1", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("CMUD")))
        Dim scheda As String = "FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='120101'"
        Assert.AreEqual(1000, Val(Mud("SELECT RifiutoProdotto " & scheda)), messaggi)
        Assert.AreEqual(600, Val(Mud("SELECT RifiutoDR " & scheda)))
        Assert.AreEqual(400, Val(Mud("SELECT RifiutoStoccato " & scheda)))
    End Sub

    <Test>
    Public Sub EsportazioneMud_ScriveIlFileDellaDichiarazione()
        CreaMud(m_Produttore)
        Dim file As String = Path.Combine(m_Cartella, "Mud2025.000")
        m_Finestre.Messaggi.Clear()
        Dim exp As New Mud_Export
        exp.Show()
        Assert.AreEqual(1, exp.lstUL.Items.Count)
        exp.txtExportFile.Text = file
        exp.cmdExport.PerformClick()
        exp.Close()
        StringAssert.Contains("[ExportMUDMsgBox]", m_Finestre.Tutti())
        Dim testo As String = IO.File.ReadAllText(file)
        StringAssert.Contains("12345678903", testo)
        StringAssert.Contains("120101", testo)
    End Sub

End Class
