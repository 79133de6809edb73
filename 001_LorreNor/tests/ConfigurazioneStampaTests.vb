' The configuration file (FileConfig over the INI functions) and a print job as its form runs it: the
' equipment list asks Crystal for its report, which the stand-in writes down as a request file.
Imports System.Windows.Forms
Imports LorreNor

<TestFixture>
Public Class ConfigurazioneStampaTests

    Private m_Cartella As String

    <SetUp>
    Public Sub Prepara()
        m_Cartella = Ambiente.Apri()
    End Sub

    <TearDown>
    Public Sub Ripristina()
        VariabiliCostanti.VersioneDemo = False
    End Sub

    <Test>
    Public Sub FileConfig_ScriveELeggeUnaChiave()
        With VariabiliCostanti.FileConfigurazione
            Dim database As String = .Leggi(.SezioneConfigurazione, "RiferimentoDatabase", "")
            .Scrivi(.SezioneConfigurazione, "ST_Programma", "Stampante di prova")
            .Scrivi("FATTURE_EXPORT_SETTINGS", "ENABLE_EXPORT", "True")
            Assert.AreEqual("Stampante di prova", .Leggi(.SezioneConfigurazione, "ST_Programma", ""))
            Assert.IsTrue(.LeggiBool("FATTURE_EXPORT_SETTINGS", "ENABLE_EXPORT"))
            ' As in Windows: section and key names without case, a missing key or section gives the
            ' default, and rewriting a key keeps one line and the rest of the file.
            Assert.AreEqual("Stampante di prova", .Leggi("CONFIGURAZIONE", "st_programma", ""))
            Assert.AreEqual("nessuna", .Leggi(.SezioneConfigurazione, "ST_Formulari", "nessuna"))
            Assert.AreEqual("nessuna", .Leggi("SISTRI", "NomeCRT", "nessuna"))
            Assert.IsFalse(.LeggiBool("FATTURE_EXPORT_SETTINGS", "ALTRA_CHIAVE"))
            .Scrivi("configurazione", "st_programma", "Altra stampante")
            Assert.AreEqual("Altra stampante", .Leggi(.SezioneConfigurazione, "ST_Programma", ""))
            Assert.AreEqual(database, .Leggi(.SezioneConfigurazione, "RiferimentoDatabase", ""))
        End With
        Assert.AreEqual(1, File.ReadAllLines(Path.Combine(m_Cartella, "Ambiente2000.ini")).Count(Function(r) r.StartsWith("st_programma=", StringComparison.OrdinalIgnoreCase)))
    End Sub

    ''' <summary>The request files the Crystal stand-in has written for the equipment list.</summary>
    Private Shared Function Richieste() As String()
        Dim cartella As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")
        If Not Directory.Exists(cartella) Then Return New String() {}
        Return Directory.GetFiles(cartella, "ElencoAttrezzature_*.txt")
    End Function

    ''' <summary>Clicks the button and reads the one request file it made.</summary>
    Private Shared Function Richiesta(pulsante As Button) As Dictionary(Of String, String)
        Dim prima As String() = Richieste()
        pulsante.PerformClick()
        Dim nuove As String() = Richieste().Except(prima).ToArray()
        Assert.AreEqual(1, nuove.Length, "one request file")
        Dim valori As New Dictionary(Of String, String)
        For Each riga As String In File.ReadAllLines(nuove(0))
            valori(riga.Substring(0, riga.IndexOf("="))) = riga.Substring(riga.IndexOf("=") + 1)
        Next
        Return valori
    End Function

    ''' <summary>Behind the operator edition: the inner equipment of one type, printed.</summary>
    <Test>
    Public Sub ElencoAttrezzature_Stampa()
        VariabiliCostanti.VersioneProduttore = False
        Using f As New StampaElencoAttrezzature
            f.Show()
            Application.DoEvents()
            f.TipoStampa(1).Checked = True
            f.TipoAttrezzatura.SelectedIndex = f.TipoAttrezzatura.FindStringExact("SAC - SACCHI")
            Dim r = Richiesta(f.Stampa)
            Assert.AreEqual(VariabiliCostanti.FunzioniReports.DirectoryReports & "ElencoAttrezzature.rpt", r("ReportFileName"))
            Assert.AreEqual("crptToPrinter", r("Destination"))
            Assert.AreEqual(CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase), r("DataFiles(0)"))
            Assert.AreEqual("{ATTREZZATURE.ID_Attrezzatura} > 0 and {ATTREZZATURE.Collocazione} = 'I' and {ATTREZZATURE.Tipo_Attrezzatura} = 'SAC' ", r("SelectionFormula"))
        End Using
    End Sub

    ''' <summary>The demo gate: only the preview, and the preview without its print and export buttons.</summary>
    <Test>
    Public Sub ElencoAttrezzature_Demo_SoloAnteprimaSenzaStampa()
        VariabiliCostanti.VersioneProduttore = False
        Using f As New StampaElencoAttrezzature
            f.Show()
            Application.DoEvents()
            Dim r = Richiesta(f.Anteprima)
            Assert.AreEqual("crptToWindow", r("Destination"))
            Assert.AreEqual("True", r("WindowShowPrintBtn"))
            Assert.AreEqual("True", r("WindowShowExportBtn"))
        End Using
        VariabiliCostanti.VersioneDemo = True
        Using f As New StampaElencoAttrezzature
            f.Show()
            Application.DoEvents()
            Assert.IsFalse(f.Stampa.Enabled)
            Dim r = Richiesta(f.Anteprima)
            Assert.AreEqual("crptToWindow", r("Destination"))
            Assert.AreEqual("False", r("WindowShowPrintBtn"))
            Assert.AreEqual("False", r("WindowShowPrintSetupBtn"))
            Assert.AreEqual("False", r("WindowShowExportBtn"))
        End Using
    End Sub
End Class
