' The MUD declaration: "Creazione Archivi per MUD" fills mud.mdb from the
' movements of a unit, "Esportazione MUD" writes the declaration file from it. Both are off in the
' demo, so each test starts behind that gate (VersioneDemo = False), and the MUD year (2025, fixed in
' the forms) must be the active year, set through the program's parameter write.
Imports System.Windows.Forms
Imports LorreNor
Imports F = LorreNor.Tests.StrumentiTests

''' <summary>
''' Each test starts from the same data: a producer and a plant, one waste, 1000 kg produced on 10
''' March 2025 and 600 kg unloaded to the plant on 10 April (the plant as carrier and destination).
''' The sheet values the tests expect follow from these: 1000 produced, 600 sent out, and 1000 - 600
''' = 400 still in stock.
''' </summary>
<TestFixture>
Public Class MudTests

    ''' <summary>
    ''' The folder returned by Ambiente.Apri; the export file and the ARPA database are written
    ''' here.
    ''' </summary>
    Private m_Cartella As String
    Private m_Produttore As Integer
    Private m_Impianto As Integer
    Private m_Rifiuto As Short

    ''' <summary>
    ''' Answers the windows the forms open and collects their messages; it is disposed in TearDown.
    ''' </summary>
    Private m_Finestre As F.Finestre

    <SetUp>
    Public Sub Prepara()
        ' Created before any other setup step, so it is already in place if a step opens a window.
        m_Finestre = New F.Finestre
        m_Cartella = Ambiente.Apri()
        VariabiliCostanti.VersioneDemo = False
        ' The forms compare their fixed MUD year with this parameter; the tests at 614 and 752
        ' show that any other value is refused.
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", CStr(VariabiliCostanti.MUD_YEAR))
        m_Produttore = F.NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        m_Impianto = F.NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio, "01234567897")
        m_Rifiuto = F.NuovoRifiuto("120101", 103)
        ' The production uses 0 for the carrier and the destination, while the unload names the
        ' plant for both.
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), m_Produttore, 0, 0, m_Rifiuto, 1000)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 4, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 600)
    End Sub

    <TearDown>
    Public Sub Chiudi()
        m_Finestre.Dispose()
    End Sub

    ''' <summary>Menu "Creazione Archivi per MUD": picks the unit in its search dialog and confirms.</summary>
    Private Function CreaMud(unita As Integer, Optional risposta As DialogResult = DialogResult.Yes, Optional altra As Func(Of Form, Boolean) = Nothing) As String
        ' Cleared so that the returned text holds only the messages of this run.
        m_Finestre.Messaggi.Clear()
        ' The answer given to every message box. Yes confirms prompts such as the replacement of
        ' an existing summary, and No (see 595) declines them.
        m_Finestre.Risposta = risposta
        ' A window is handled by the unit choice first. Because OrElse short-circuits, the extra
        ' handler only sees windows the unit choice did not take.
        m_Finestre.Gestisci = Function(frm As Form) F.ScegliUnita(unita)(frm) OrElse (altra IsNot Nothing AndAlso altra(frm))
        Dim crea As New Mud_Automatico
        crea.Show()
        ' The unit must be chosen through its search before cmdOk, which works on the chosen unit.
        crea.CercaUnitàLocale.PerformClick()
        crea.cmdOk.PerformClick()
        crea.Close()
        ' Reset so that windows opened later are not answered with this unit choice.
        m_Finestre.Gestisci = Nothing
        Return m_Finestre.Tutti()
    End Function

    ''' <summary>
    ''' Reads a single value from the MUD database with the given query, returned as text.
    ''' </summary>
    Private Shared Function Mud(sql As String) As String
        Return F.Valore(VariabiliCostanti.FunzioniDBMud, sql)
    End Function

    <Test>
    Public Sub CreazioneArchiviMud_CompilaLaSchedaDelRifiuto()
        Dim messaggi As String = CreaMud(m_Produttore)
        StringAssert.Contains("Compilazione automatica completata con successo", messaggi)
        Dim codice As String = Mud("SELECT CodiceMud FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & m_Produttore & " AND Anno='2025'")
        Assert.AreEqual("1", codice)
        ' The CMUD parameter follows the last code assigned, here the first one.
        Assert.AreEqual("1", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("CMUD")))
        Dim scheda As String = "FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='120101'"
        Assert.AreEqual(1000, Val(Mud("SELECT RifiutoProdotto " & scheda)), messaggi)
        Assert.AreEqual(600, Val(Mud("SELECT RifiutoDR " & scheda)))
        ' 1000 produced minus 600 unloaded leaves 400 stored.
        Assert.AreEqual(400, Val(Mud("SELECT RifiutoStoccato " & scheda)))
        ' Summaries added for another unit and another year take the next codes.
        Using crea As New Mud_Automatico
            ' CaricaMUD is called directly here, for the plant in two years. It takes codes 2 and
            ' 3, so numbering runs on across units and years.
            crea.CaricaMUD("2025", m_Impianto)
            crea.CaricaMUD("2024", m_Impianto)
        End Using
        Assert.AreEqual("1,2,3", Mud("SELECT group_concat(CodiceMud) FROM (SELECT CodiceMud FROM MUDRiassuntivo ORDER BY CodiceMud)"))
    End Sub

    <Test>
    Public Sub EsportazioneMud_ScriveIlFileDellaDichiarazione()
        CreaMud(m_Produttore)
        Dim file As String = Path.Combine(m_Cartella, "Mud2025.000")
        m_Finestre.Messaggi.Clear()
        Dim exp As New Mud_Export
        exp.Show()
        ' Only the producer has a summary, so the list holds one unit.
        Assert.AreEqual(1, exp.lstUL.Items.Count)
        exp.txtExportFile.Text = file
        exp.cmdExport.PerformClick()
        exp.Close()
        StringAssert.Contains("[ExportMUDMsgBox]", m_Finestre.Tutti())
        Dim righe As String() = IO.File.ReadAllLines(file)
        Assert.AreEqual(1, righe.Count(Function(r) r.StartsWith("AA;2025;12345678903 ")))
        Dim scheda As String = righe.Single(Function(r) r.StartsWith("BA;") AndAlso r.Contains(";120101;"))
        ' Quantities are written as seven integer digits, a comma and three decimals: 1000 becomes
        ' 0001000,000 and 400 becomes 0000400,000.
        StringAssert.Contains(";0001000,000;", scheda)
        StringAssert.Contains(";0000400,000;", scheda)
    End Sub

    <Test>
    Public Sub CreazioneArchiviMud_UnaSchedaPerRifiutoDellUnitaNellAnno()
        Dim carta As Short = F.NuovoRifiuto("150101", 103)
        Dim altro As Integer = F.NuovaUnita("Officina Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore, "02345678904")
        ' Only the 200 kg of 150101 counts. The 50 kg dated 2024 falls outside the year, and the
        ' 300 kg belong to another unit, which is why 120101 stays at 1000 with two sheets.
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 6, 1), m_Produttore, 0, 0, carta, 200)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2024, 12, 31), m_Produttore, 0, 0, m_Rifiuto, 50)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 6, 1), altro, 0, 0, m_Rifiuto, 300)
        CreaMud(m_Produttore)
        Assert.AreEqual("2", Mud("SELECT COUNT(*) FROM MUDSchedaRif WHERE CodiceMud=1"))
        Assert.AreEqual(1000, Val(Mud("SELECT RifiutoProdotto FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='120101'")))
        Assert.AreEqual(200, Val(Mud("SELECT RifiutoProdotto FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='150101'")))
        ' Each code's first sheet is number 1.
        Assert.AreEqual("1", Mud("SELECT progr FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='150101'"))
        ' A second run for the same unit and year replaces the first, if confirmed, without adding up.
        StringAssert.Contains("già stato elaborato", CreaMud(m_Produttore))
        ' After the confirmed replacement, the summary takes the next code, 2, and remains the
        ' only summary row. The produced quantity is 1000 again, not 2000.
        Assert.AreEqual("2", Mud("SELECT CodiceMud FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & m_Produttore))
        Assert.AreEqual("1", Mud("SELECT COUNT(*) FROM MUDRiassuntivo"))
        Assert.AreEqual(1000, Val(Mud("SELECT RifiutoProdotto FROM MUDSchedaRif WHERE CodiceMud=2 AND CodiceEuropeoRifiuto='120101'")))
        ' Answering No to the replacement prompt keeps the existing summary with code 2.
        CreaMud(m_Produttore, DialogResult.No)
        Assert.AreEqual("2", Mud("SELECT CodiceMud FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & m_Produttore))
    End Sub

    <Test>
    Public Sub CreazioneArchiviMud_MGDellImpiantoPerOgniDetentore()
        Dim altro As Integer = F.NuovaUnita("Officina Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore, "02345678904")
        ' Loads at the plant from two holders, with the same (empty) treatment code.
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 600)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 11), altro, m_Impianto, m_Impianto, m_Rifiuto, 300)
        Dim messaggi As String = CreaMud(m_Impianto)
        StringAssert.Contains("Compilazione automatica completata con successo", messaggi)
        Dim mg As String = "SELECT quantita FROM MUDAnaliticoRif WHERE Scheda='MG' AND UnitaLocale="
        Assert.AreEqual(600, Val(Mud(mg & m_Produttore)), messaggi)
        Assert.AreEqual(300, Val(Mud(mg & altro)))
    End Sub

    <Test>
    Public Sub CreazioneArchiviMud_RifiutaAnnoAziendaEUnitaNonValidi()
        ' Year 2026 differs from the forms' fixed year, so creation stops with a message.
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2026")
        StringAssert.Contains("diverso dall'anno attivo", CreaMud(m_Produttore))
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        ' An unload through this carrier brings the ControlloMud window up. The handler copies its
        ' entries and closes it, and the entries name the carrier and its ISTAT code but not the
        ' producer.
        Dim trasportatore As Integer = F.NuovaUnita("Trasporti Delta", UnitàLocale.TipologiaAttività.AttivitàTrasporto, "02345678904", istat:="01602A")
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 5, 10), m_Produttore, trasportatore, m_Impianto, m_Rifiuto, 100)
        Dim elenco As String = ""
        CreaMud(m_Produttore, altra:=Function(frm As Form)
                                         If TypeOf frm IsNot ControlloMud Then Return False
                                         For Each voce As KeyValuePair(Of String, String) In CType(frm, ControlloMud).List1.Items
                                             elenco &= voce.Value & "|"
                                         Next
                                         frm.Close()
                                         Return True
                                     End Function)
        StringAssert.Contains("Trasporti Delta", elenco)
        StringAssert.Contains("codice ISTAT comune", elenco)
        StringAssert.DoesNotContain("Officina Alfa", elenco)
        Dim az As Azienda = New UnitàLocale(m_Produttore).GetAzienda()
        ' The producer's company has this single unit.
        Assert.AreEqual(1, az.ListaUnitàLocali.Count)
        az.Mud = False
        az.TotaleAddetti = 0
        Assert.IsTrue(az.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica))
        ' With Mud off and no employees, the company is refused and no summary row is written.
        StringAssert.Contains("NON E' POSSIBILE eseguire la creazione", CreaMud(m_Produttore))
        Assert.AreEqual("0", Mud("SELECT COUNT(*) FROM MUDRiassuntivo"))
    End Sub

    <Test>
    Public Sub CreazioneArchiviMud_CompletaIPesiADestinoEReinizializzaIlDatabaseMud()
        ' The unload is saved with a destination weight of 0, and the counter is set to 5 while
        ' the MUD database is empty.
        Dim numero As Integer = F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 5, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 100, pesoDestino:=0)
        VariabiliCostanti.FunzioniParametri.ScriviParametro("CMUD", 5)
        Dim messaggi As String = CreaMud(m_Produttore)
        StringAssert.Contains("Peso Verificato a Destino", messaggi)
        StringAssert.Contains("inconsistente", messaggi)
        ' The run fills the missing destination weight from the line's quantity, 100 kg.
        Assert.AreEqual(100, Val(F.Valore(VariabiliCostanti.FunzioniDatabase, "SELECT PESO_VERIFICA_DESTINO FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO=" & numero)))
        ' The counter restarts, so the summary takes code 1 rather than 6.
        Assert.AreEqual("1", Mud("SELECT CodiceMud FROM MUDRiassuntivo WHERE CodiceUnitaLocale=" & m_Produttore))
        ' Sent out: 600 + 100 = 700.
        Assert.AreEqual(700, Val(Mud("SELECT RifiutoDR FROM MUDSchedaRif WHERE CodiceMud=1 AND CodiceEuropeoRifiuto='120101'")))
    End Sub

    ''' <summary>Menu "Esportazione MUD" for the one unit in the list; returns the lines of the file.</summary>
    Private Function Esporta() As String()
        ' Same file name as the earlier export test, inside the test folder.
        Dim file As String = Path.Combine(m_Cartella, "Mud2025.000")
        Dim exp As New Mud_Export
        exp.Show()
        exp.txtExportFile.Text = file
        exp.cmdExport.PerformClick()
        exp.Close()
        Return IO.File.ReadAllLines(file)
    End Function

    <Test>
    Public Sub EsportazioneMud_SchedaConCodiceFuoriAnagraficaHaIlRecordBA()
        CreaMud(m_Produttore)
        ' A code that is not in the registry still yields a BA record carrying the year and header
        ' fields.
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("UPDATE MUDSchedaRif SET CodiceEuropeoRifiuto='120199' WHERE CodiceEuropeoRifiuto='120101'")
        Dim scheda As String = Esporta().Single(Function(r) r.Contains(";120199;") AndAlso r.Contains(";0001000,000;"))
        StringAssert.StartsWith("BA;2025;12345678903 ", scheda)
    End Sub

    <Test>
    Public Sub EsportazioneMud_DestinatarioFuoriAnagraficaQuantitaNonMoltiplicata()
        CreaMud(m_Produttore)
        ' The sheet and its rows in tonnes (stored unit 1, written 2); the DR row names a site no
        ' longer in the registry.
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("UPDATE MUDSchedaRif SET UnitaMisura=1")
        ' Sheet and rows are set to unit 1; the DR row is also pointed at unit 999999.
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("UPDATE MUDAnaliticoRif SET UnitaMisura=1")
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("UPDATE MUDAnaliticoRif SET UnitaLocale=999999 WHERE Scheda='DR'")
        Dim dr As String = Esporta().Single(Function(r) r.StartsWith("BB;") AndAlso r.Contains(";DR;"))
        ' The 600 kg are written unchanged, followed by unit 2.
        StringAssert.Contains(";0000600,000;2;", dr)
    End Sub

    <Test>
    Public Sub EsportazioneOrso_OgniMeseConLeSueQuantita()
        ' Loads at the plant in April and May; the period starts in March, a month with none.
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 4, 12), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 200)
        ' The loads fall in April (200 kg) and May (300 kg).
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 300)
        ' The ARPA decoding database, where the producer is plant 77.
        Dim arpa As String = Path.Combine(m_Cartella, "Arpa.mdb")
        Ambiente.Sqlite(arpa, "CREATE TABLE impianti (id INTEGER, codfis_piva VARCHAR(16)); CREATE TABLE comune (id VARCHAR(3), provincia VARCHAR(3), nome VARCHAR(50)); INSERT INTO impianti VALUES (77, '12345678903');")
        ' The plant's stock of the waste, as Situazione Magazzino leaves it; the quote as the start sets it.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("INSERT INTO WRK_QUANTITA (UNITA_LOCALE, RIFIUTO, QTA_INIZIALE, QTA_CARICO, QTA_SCARICO, QTA_RECUP, QTA_NONCER) VALUES (" & m_Impianto & ", " & m_Rifiuto & ", 0, 500, 0, 0, 0)")
        VariabiliCostanti.AP = Chr(34)
        Dim xml As String = Path.Combine(m_Cartella, "Orso.xml")
        ' The unit search in the ORSO form picks the plant.
        m_Finestre.Gestisci = F.ScegliUnita(m_Impianto)
        Dim orso As New frmORSO
        orso.Show()
        orso.cmdCercaUnitàLocale.PerformClick()
        orso.txtDbArpa.Text = arpa : orso.txtFileXML.Text = xml
        ' The period covers March to May, so March is written even though it has no movements.
        orso.DataDAL.Value = New Date(2025, 3, 1) : orso.DataAL.Value = New Date(2025, 5, 31)
        orso.cmdElabora.PerformClick()
        orso.Close()
        Dim testo As String = IO.File.ReadAllText(xml)
        ' The failure message carries both the collected window texts and the XML file.
        Assert.AreEqual("POSITIVO", orso.lblEsito.Text, m_Finestre.Tutti() & testo)
        ' Each month once, in order, with its own quantities.
        Dim marzo As Integer = testo.IndexOf("<Mese value=""3"">")
        Assert.IsTrue(marzo > 0 AndAlso marzo < testo.IndexOf("<Mese value=""4"">"), testo)
        ' Quantities are written in tonnes: 200 kg becomes 0.2 and 300 kg becomes 0.3.
        StringAssert.Contains("<In q=""0.2"" f=""1"" ts=""I"" s=""77"" />", testo)
        StringAssert.Contains("<In q=""0.3"" f=""1"" ts=""I"" s=""77"" />", testo)
        StringAssert.Contains("<RifiutoProdotto CER=""120101"" QuantitaTrattataInternamente=""500"">", testo)
    End Sub

    <Test>
    Public Sub EsportazioneMud_UnRecordBDEBEPerTipoDiSchedaDiGestione()
        Dim altro As Integer = F.NuovaUnita("Officina Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore, "02345678904")
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 10), m_Produttore, m_Impianto, m_Impianto, m_Rifiuto, 600)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 11), altro, m_Impianto, m_Impianto, m_Rifiuto, 300)
        CreaMud(m_Impianto)
        ' The rows of the two kinds of management sheet stored in turn: ma, MG, ma.
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("UPDATE MUDAnaliticoRif SET Scheda='ma' WHERE UnitaLocale=" & m_Produttore & " AND Scheda='MG'")
        VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("INSERT INTO MUDAnaliticoRif (CodiceMudAnal, CodiceSchedaRif, progr, Scheda, UnitaLocale, Destino, Quantita) SELECT CodiceMudAnal + 100, CodiceSchedaRif, progr, 'ma', UnitaLocale, Destino, Quantita FROM MUDAnaliticoRif WHERE Scheda='MG'")
        Dim righe As String() = Esporta()
        ' The rows alternate ma, MG, ma, and the export still writes two BD and two BE records.
        Assert.AreEqual(2, righe.Count(Function(r) r.StartsWith("BD;")))
        Assert.AreEqual(2, righe.Count(Function(r) r.StartsWith("BE;")))
    End Sub

    <Test>
    Public Sub EsportazioneMud_RecordRAConLaGiacenzaDellaCategoria()
        ' Two RAEE codes of one category loaded at the storage plant.
        Dim domestico As Short = F.NuovoRifiuto("200136", 103)
        Dim industriale As Short = F.NuovoRifiuto("160214", 103)
        ' Both codes are placed in RAEE category 2.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE RIFIUTI SET IDCategoriaRAEE=2 WHERE RIFERIMENTO IN (" & domestico & ", " & industriale & ")")
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 10), m_Produttore, m_Impianto, m_Impianto, domestico, 300)
        F.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 5, 11), m_Produttore, m_Impianto, m_Impianto, industriale, 200)
        CreaMud(m_Impianto)
        Dim righe As String() = Esporta()
        ' After the MG indicator and the count of MG sheets, the stock of both codes.
        StringAssert.Contains(";1;00002;0000500,000;1;", righe.Single(Function(r) r.StartsWith("RA;")))
        ' One RB record is written for each of the two loaded codes; the stock in the RA record is
        ' 300 + 200 = 500.
        Assert.AreEqual(2, righe.Count(Function(r) r.StartsWith("RB;")))
    End Sub

    <Test>
    Public Sub EsportazioneMud_RifiutaAnnoDiversoEPercorsoMancante()
        CreaMud(m_Produttore)
        Dim file As String = Path.Combine(m_Cartella, "Mud2025.000")
        Dim exp As New Mud_Export
        exp.Show()
        m_Finestre.Messaggi.Clear()
        ' With no file path set, the export stops and asks for one.
        exp.cmdExport.PerformClick()
        StringAssert.Contains("Specificare percorso e nome del file", m_Finestre.Tutti())
        exp.txtExportFile.Text = file
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2026")
        ' The path is now set, but the year no longer matches, so the export is refused again.
        exp.cmdExport.PerformClick()
        StringAssert.Contains("diverso dall'anno attivo", m_Finestre.Tutti())
        exp.Close()
        ' Neither refused attempt creates the file.
        Assert.IsFalse(IO.File.Exists(file))
    End Sub

End Class
