' Closing the main window (view and filter saved to the INI, the operator edition's date of
' the last stock recalculation) and the daily stock recalculation of the operator edition's start.
' MenuPrincipale is created but not shown: its Shown handler runs the whole start sequence.
Imports System.Reflection
Imports LorreNor

<TestFixture>
Public Class ChiusuraTests

    Private m_Menu As MenuPrincipale

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        Archivio.Prepara()
        VariabiliCostanti.CaricoAutomatico = False
        m_Menu = Archivio.FinestraPrincipale()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        m_Menu.Dispose()
        VariabiliCostanti.VersioneProduttore = False
        VariabiliCostanti.AggiornaWrkQta = False
    End Sub

    <Test>
    Public Sub Chiusura_SalvaVistaEFiltro_EDataRicalcoloGiacenze()
        VariabiliCostanti.VersioneProduttore = False
        VariabiliCostanti.FunzioniParametri.ScriviParametro("UPD_WRKQTA", "01/01/2008")
        m_Menu.Elenco.View = System.Windows.Forms.View.List
        ' The program sets SaltaEvento before it changes the filter itself, so the list is not reloaded.
        m_Menu.SaltaEvento = True
        m_Menu.TSCFiltro.SelectedIndex = 2

        ' The handler releases the program's shared objects: they are put back for the checks and the next tests.
        Dim configurazione = VariabiliCostanti.FileConfigurazione
        Dim sistema = VariabiliCostanti.Sistema
        Dim parametri = VariabiliCostanti.FunzioniParametri
        Dim database = VariabiliCostanti.FunzioniDatabase
        Dim stampe = VariabiliCostanti.FunzioniDBStampe
        Dim reports = VariabiliCostanti.FunzioniReports
        Dim archivi = VariabiliCostanti.FunzioniArchivi
        Try
            GetType(MenuPrincipale).GetMethod("MenuPrincipale_FormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(
                m_Menu, {m_Menu, New System.Windows.Forms.FormClosingEventArgs(System.Windows.Forms.CloseReason.UserClosing, False)})
            Assert.IsNull(VariabiliCostanti.FunzioniDatabase)
        Finally
            VariabiliCostanti.FileConfigurazione = configurazione
            VariabiliCostanti.Sistema = sistema
            VariabiliCostanti.FunzioniParametri = parametri
            VariabiliCostanti.FunzioniDatabase = database
            VariabiliCostanti.FunzioniDBStampe = stampe
            VariabiliCostanti.FunzioniReports = reports
            VariabiliCostanti.FunzioniArchivi = archivi
            VariabiliCostanti.UnitàLocaliAzienda = New Collection
            VariabiliCostanti.AutorizzazioniTrasporto = New Collection
            VariabiliCostanti.AutorizzazioniStoccaggio = New Collection
            VariabiliCostanti.AutorizzazioniTrattamento = New Collection
            VariabiliCostanti.AutorizzazioniSmaltimento = New Collection
            VariabiliCostanti.AutomezziUnitàLocale = New Collection
            VariabiliCostanti.AutistiUnitàLocale = New Collection
            VariabiliCostanti.ListaRigheMovimento = New Collection
        End Try

        With VariabiliCostanti.FileConfigurazione
            Assert.AreEqual(CStr(CInt(System.Windows.Forms.View.List)), .Leggi(.SezioneConfigurazione, "TipoVisualizzazione"))
            Assert.AreEqual("2", .Leggi(.SezioneConfigurazione, "FiltroMovimenti"))
        End With
        Assert.AreEqual(Today.ToString("dd/MM/yyyy"), CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("UPD_WRKQTA")))
    End Sub

    <Test>
    Public Sub RicalcoloGiacenzeAllAvvio_RicostruisceWrkQuantita()
        VariabiliCostanti.VersioneProduttore = False
        Using dialoghi As New Dialoghi
            Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Archivio.Produttore)
            Archivio.AggiungiRighe(frm, dialoghi, 300)
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using
        ' The work table is stale: the recalculation must rebuild it from the movements.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("DELETE FROM WRK_QUANTITA")

        ' As the start does when UPD_WRKQTA is not today.
        VariabiliCostanti.AggiornaWrkQta = True
        VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenzeMovMag(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), Nothing, Nothing)

        Assert.IsFalse(VariabiliCostanti.AggiornaWrkQta)
        Assert.AreEqual(300D, CDec(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(
            "SELECT QTA_FINALE FROM WRK_QUANTITA WHERE UNITA_LOCALE = " & Archivio.Produttore & " AND RIFIUTO = " & Archivio.Carta)))
    End Sub
End Class
