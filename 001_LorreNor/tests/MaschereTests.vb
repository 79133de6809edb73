' Several forms, each opened and driven as the program opens it: recovered materials,
' sorting/recovery movements, vehicles of a unit, program configuration,
' register stamping prints, colour legend, DDT list, initial stock and the
' register print deadlines. The operator edition's forms begin behind its gate.
Imports LorreNor

''' <summary>
''' Tests that open each form as the program does, fill its controls, press its buttons and then
''' read the result back from the database, the INI file or the print request files. Each test
''' starts from the base archive that ContrattiTests.DatiBase gives back, and extra rows are seeded
''' with Ambiente.Sqlite on that file. Dialogs the code opens, such as unit searches, message boxes
''' and answer windows, are handled through Ambiente.Rispondi, whose callback gets each form that
''' appears. The SetUp reset of the global flags keeps tests independent of their order, since some
''' tests change them.
''' </summary>
<TestFixture>
Public Class MaschereTests

    ''' <summary>
    ''' Base archive file for the current test; SetUp reassigns it, so rows seeded by one test do
    ''' not reach the next.
    ''' </summary>
    Private m_Db As String

    <SetUp>
    Public Sub Prepara()
        m_Db = ContrattiTests.DatiBase()
        ' Both globals are reset here because tests change them; for example, the materials test
        ' leaves ScambioDati set to "1".
        VariabiliCostanti.VersioneProduttore = False
        VariabiliCostanti.Sistema.ScambioDati = ""
    End Sub

    ''' <summary>A double-click on a list, as the user makes it on its focused row.</summary>
    Private Shared Sub DoppioClic(lista As Windows.Forms.Control)
        ' DoubleClick has no public way to be raised, so the protected OnDoubleClick is invoked by
        ' reflection; the form acts on the focused row, which the caller must select and focus
        ' first.
        lista.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lista, {EventArgs.Empty})
    End Sub

    <Test>
    Public Sub Materiali_SalvatoERiletto()
        Dim f As New Materiali
        f.Show()
        f.CodiceMateriale.Text = "CARTA"
        f.DescrizioneMateriale.Text = "Carta da macero"
        f.TipologiaMateriale.SelectedIndex = f.TipologiaMateriale.FindStringExact("Carta e cartone")
        f.optNonCernibile.Checked = True
        f.RifiutoEOW.SelectedIndex = 1
        f.Conferma.PerformClick()
        ' IsDisposed proves that Conferma both saved and closed the form; if validation had
        ' stopped it, the form would still be open.
        Assert.IsTrue(f.IsDisposed, "saved and closed")

        ' Opened again from the materials list, which passes the id.
        VariabiliCostanti.Sistema.ScambioDati = "1"
        ' The id "1" in ScambioDati expects the material just saved to be the first row of
        ' MATERIALI in the base archive.
        Dim g As New Materiali
        g.Show()
        Assert.AreEqual("CARTA", g.CodiceMateriale.Text)
        Assert.AreEqual("Carta da macero", g.DescrizioneMateriale.Text)
        Assert.AreEqual("Carta e cartone", g.TipologiaMateriale.Text)
        Assert.IsTrue(g.optNonCernibile.Checked)
        Assert.AreEqual(1, g.RifiutoEOW.SelectedIndex)
        g.Close()
    End Sub

    <Test>
    Public Sub Magazzino_SalvaLeRighe()
        ' Two materials are seeded so the combo has indexes 0 and 1; the read-back below expects
        ' CARTA first and SCARTI second.
        Ambiente.Sqlite(m_Db, "INSERT INTO MATERIALI (Cod_Materiale, Des_Materiale, Tipo_Materiale, ID_TipologiaMateriale) VALUES ('CARTA', 'Carta', 'R', 9), ('SCARTI', 'Scarti', 'N', 15)")
        Dim f As New Magazzino
        f.Show()
        ' The click opens the unit search, and ScegliUnita(1) answers it with unit 1, which the
        ' stock header must then carry.
        Ambiente.Rispondi(Sub() f.CercaUnitàLocale.PerformClick(), altra:=ContrattiTests.ScegliUnita(1))
        f.Rifiuto.SelectedIndex = 0
        f.Materiale.SelectedIndex = 0
        ' The comma is the decimal separator the form parses, so "10,5" must come back as 10.5.
        f.Quantita.Text = "10,5"
        f.cmdAggiungi.PerformClick()
        f.Materiale.SelectedIndex = 1
        f.Quantita.Text = "2"
        f.cmdAggiungi.PerformClick()
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "saved and closed")

        Dim t = VariabiliCostanti.FunzioniArchivi.LeggiMagazzino(1)
        Assert.AreEqual(1, CInt(t.Fields("ID_Unita_Locale").Value))
        Assert.AreEqual(1, CInt(t.Fields("Id_Rifiuto").Value))
        t.Close()
        Dim r = VariabiliCostanti.FunzioniArchivi.LeggiRigheMagazzino(1)
        Assert.AreEqual("CARTA", r.Fields("Cod_Materiale").Value)
        Assert.AreEqual(10.5, CDbl(r.Fields("Qta").Value))
        r.MoveNext()
        Assert.AreEqual("SCARTI", r.Fields("Cod_Materiale").Value)
        Assert.AreEqual(2, CDbl(r.Fields("Qta").Value))
        r.MoveNext()
        ' EOF after two rows shows that each cmdAggiungi added exactly one line and that Conferma
        ' wrote no duplicates.
        Assert.IsTrue(r.EOF)
        r.Close()
    End Sub

    <Test>
    Public Sub Automezzi_SalvaUnAutomezzoDellUnita()
        ' The unit form hands the editor the vehicles of the unit it shows.
        VariabiliCostanti.AutomezziUnitàLocale = New UnitàLocale(1).ListaAutomezzi
        ' The editor works on the collection held in AutomezziUnitàLocale; confirming only adds to
        ' it, and nothing reaches the database until the loop below gives each vehicle its unit
        ' and inserts it.
        Dim f As New Automezzi
        f.Show()
        f.Targa.Text = "AB123CD"
        f.TipoAutomezzo.Text = "Autocarro"
        f.NumeroAutorizzazione.Text = "TO1234"
        f.PortataMassima.Text = "12000"
        f.Tara.Text = "8000"
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "confirmed and closed")

        ' The company's save writes the unit's vehicles as Azienda.Aggiorna does.
        For Each a As Automezzo In VariabiliCostanti.AutomezziUnitàLocale
            a.UnitàLocale = 1
            a.Inserisci()
        Next
        Dim letti = New UnitàLocale(1).ListaAutomezzi
        Assert.AreEqual(1, letti.Count)
        Dim m As Automezzo = letti(1)
        Assert.AreEqual("AB123CD", m.Targa)
        Assert.AreEqual("Autocarro", m.TipoAutomezzo)
        Assert.AreEqual(12000, m.PortataMassima)
        ' Scadenza is never typed, so this checks that the form fills it with today's date.
        Assert.AreEqual(Today, CDate(m.Scadenza))
    End Sub

    <Test>
    Public Sub Configurazione_ScriveLeChiaviDelFileIni()
        Dim f As New Configurazione
        f.Show()
        ' Rows are found by the key in column 1; column 2 holds the editable value and column 3
        ' the description.
        Dim riga = Function(chiave As String) f.dgvImpostazioni.Rows.Cast(Of Windows.Forms.DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = chiave)
        ' A check-box row and a combo row show the value in the value column and the description beside it.
        Assert.AreEqual(False, riga("CaricoAutomatico").Cells(2).Value)
        StringAssert.StartsWith("Un nuovo scarico è preceduto", CStr(riga("CaricoAutomatico").Cells(3).Value))
        Assert.AreEqual("Grafiche Maspero Fontana", riga("Formulario").Cells(2).Value)
        Assert.AreEqual("Modello di formulario proposto in stampa", riga("Formulario").Cells(3).Value)
        riga("CaricoAutomatico").Cells(2).Value = True
        ' A non-numeric day count is meant to make Conferma refuse the whole save.
        riga(VerificaAutorizzazioni.KEY_GIORNI_PROMEMORIA_SCADENZA).Cells(2).Value = "abc"
        ' A number that is none is refused, and nothing is written.
        Dim msg = Ambiente.Rispondi(Sub() f.Conferma.PerformClick(), Windows.Forms.DialogResult.OK)
        StringAssert.Contains("deve essere un numero intero", msg(0))
        ' The key is still missing even though the check box was set to True, so validation runs
        ' before any key is written.
        Assert.AreEqual("", VariabiliCostanti.FileConfigurazione.Leggi("Configurazione", "CaricoAutomatico", ""))

        riga(VerificaAutorizzazioni.KEY_GIORNI_PROMEMORIA_SCADENZA).Cells(2).Value = "30"
        ' A click on the model's value begins editing its combo, which keeps the value.
        f.dgvImpostazioni.CurrentCell = riga("Formulario").Cells(2)
        ' Leaving the combo cell in edit mode checks that its value is still written when Conferma
        ' is pressed mid-edit.
        f.dgvImpostazioni.BeginEdit(True)
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "confirmed and closed")
        Dim ini = File.ReadAllText(VariabiliCostanti.FileConfigurazione.FileINI.Replace("\", "/"))
        ' A checked box is stored as "S" in the INI file.
        StringAssert.Contains("CaricoAutomatico=S", ini)
        StringAssert.Contains(VerificaAutorizzazioni.KEY_GIORNI_PROMEMORIA_SCADENZA & "=30", ini)
        StringAssert.Contains("Formulario=Grafiche Maspero Fontana", ini)
        ' The global flag must change without a restart, so the save also reloads the
        ' configuration.
        Assert.IsTrue(VariabiliCostanti.CaricoAutomatico, "read again at once")
    End Sub

    <Test>
    Public Sub VidimazioneRegistri_Anteprima_RichiesteDiStampa()
        ' Going back one second keeps request files written during this test even with coarse file
        ' timestamps, while older runs are excluded; Single() below fails if none or several
        ' match.
        Dim inizio = Now.AddSeconds(-1)
        Dim f As New VidimazioneRegistri
        f.Show()
        Ambiente.Rispondi(Sub() f.CercaUnitàLocale.PerformClick(), altra:=ContrattiTests.ScegliUnita(1))
        Assert.AreEqual("Sede", f.DesUnitàLocale.Text)
        f.chkFrontespizio.Checked = True
        f.chkFogli.Checked = True
        f.PrimoFoglio.Value = 5
        f.NumeroFogli.Value = 3
        f.Anteprima.PerformClick()
        f.Close()

        ' Each print request is written as a text file named after its report in this temp folder,
        ' and the tests read it there.
        Dim cartella = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")
        Dim richiesta = Function(report As String) File.ReadAllText(Directory.GetFiles(cartella, report & "_*.txt").
                                                                  Where(Function(x) File.GetLastWriteTime(x) >= inizio).Single())
        Dim fronte = richiesta("FrontespizioRegistro")
        StringAssert.Contains("TipoRegistro = ""DETENTORI (Mod. A)""", fronte)
        StringAssert.Contains("RagioneSociale = ""Ditta""", fronte)
        StringAssert.Contains("UnitaLocale = ""Sede""", fronte)
        StringAssert.Contains("AreaLavoro.mdb", richiesta("FogliVidimazione"))
        ' The sheets are written to the print database: PrimoFoglio 5 with NumeroFogli 3 gives the
        ' sheets 5, 6 and 7.
        Dim fogli = VariabiliCostanti.FunzioniDBStampe.EseguiQuery("SELECT NumeroFoglio FROM FogliVidimazione ORDER BY NumeroFoglio")
        Dim numeri As New List(Of Integer)
        Do Until fogli.EOF
            numeri.Add(CInt(fogli.Fields("NumeroFoglio").Value))
            fogli.MoveNext()
        Loop
        fogli.Close()
        CollectionAssert.AreEqual({5, 6, 7}, numeri)
    End Sub

    <Test>
    Public Sub LegendaColori_SiApre()
        Dim f As New LegendaColori
        f.Show()
        Assert.AreEqual(6, f.lvLegenda.Items.Count)
        ' Colours are compared by ARGB value because Color equality also compares the colour's
        ' name.
        Assert.AreEqual(Drawing.Color.FromArgb(255, 255, 128).ToArgb(), f.lvLegenda.Items(0).BackColor.ToArgb())
        f.Chiudi.PerformClick()
        Assert.IsTrue(f.IsDisposed)
    End Sub

    <Test>
    Public Sub FormElencoDDT_ElencaUnDDT()
        Dim d As New DDT
        d.Numero = 7
        d.Data = Today
        ' With causale 1 and type "S", the list must show "Vendita" and "Scarico"; unit 2 of the
        ' base archive is named Cliente.
        d.ID_Causale = 1
        d.TipoDocumento = "S"c
        d.Cedente = New UnitàLocale(1)
        d.Cessionario = New UnitàLocale(2)
        d.SaveToDB()

        Dim f As New FormElencoDDT
        f.Show()
        Assert.AreEqual("1 DDT in archivio", f.lblTotale.Text)
        Dim r = f.dgvElenco.Rows(0)
        Assert.AreEqual(7, r.Cells("Numero").Value)
        Assert.AreEqual("Scarico", r.Cells("Tipo").Value)
        Assert.AreEqual("Vendita", r.Cells("Causale").Value)
        Assert.AreEqual("Sede", r.Cells("Cedente").Value)
        Assert.AreEqual("Cliente", r.Cells("Cessionario").Value)
        f.Close()
    End Sub

    <Test>
    Public Sub AggiornamentoEsistenze_SalvaLaQuantitaIniziale()
        ' Opened as the Strumenti menu opens it: the default instance.
        Dim elenco = LorreNor.My.MyProject.Forms.EsistenzeIniziali
        elenco.Show()
        Ambiente.Rispondi(Sub() elenco.CercaUnitàLocale.PerformClick(), altra:=ContrattiTests.ScegliUnita(1))
        elenco.Elenco.Items(0).Selected = True
        elenco.Elenco.Items(0).Focused = True
        Ambiente.Rispondi(Sub() DoppioClic(elenco.Elenco), altra:=Sub(f)
                                                                     ' Rispondi passes every form that appears, the unit
                                                                     ' search included, so any form that is not the
                                                                     ' quantity editor is skipped.
                                                                     Dim a = TryCast(f, AggiornamentoEsistenze)
                                                                     If a Is Nothing Then Exit Sub
                                                                     a.Quantita.Text = "150,5"
                                                                     a.Conferma.PerformClick()
                                                                 End Sub)
        ' The list's fourth column must show the new quantity as soon as the editor closes,
        ' without reopening the form.
        Assert.AreEqual("150,5", elenco.Elenco.Items(0).SubItems(3).Text)
        elenco.Close()

        Dim es As EsistenzaMagazzino = New UnitàLocale(1).ListaEsistenzeIniziali(1)
        Assert.AreEqual(1, es.Rifiuto)
        Assert.AreEqual(150.5D, es.Esistenza)
    End Sub

    <Test>
    Public Sub ScadenziarioStampaRegistro_ElencaLeUnitaInRitardo()
        ' Unit 1 holds an unprinted row 12 days old, unit 2 one 5 days old: the holder's deadline
        ' is 10 days.
        Dim anno = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")
        ' The value -1 is VB's True, and it turns on the register print and its reminder for every
        ' unit. Rows not yet numbered count as unprinted, so with a 10-day deadline the row from
        ' 12 days ago is late and the one from 5 days ago is not.
        Ambiente.Sqlite(m_Db, String.Format("UPDATE UNITA_LOCALI SET StampaRegistro=-1, RemindStampaRegistro=-1;" &
            "INSERT INTO TESTATA_MOVIMENTI (NUMERO_MOVIMENTO, DATA_MOVIMENTO, TIPO_MOVIMENTO, DETENTORE, ANNO) VALUES (1, '{1:yyyy-MM-dd} 00:00:00', 1, 1, {0}), (2, '{2:yyyy-MM-dd} 00:00:00', 1, 2, {0});" &
            "INSERT INTO REGISTRI (UNITA_LOCALE, CARICO, NUMERO_MOVIMENTO, NUMERO_RIGA, ANNO) VALUES (1, -1, 1, 1, {0}), (2, -1, 2, 1, {0})",
            anno, Today.AddDays(-12), Today.AddDays(-5)))

        Dim elencate As New List(Of String)
        ' The same silent call is made twice; it shows the deadline window only when some register
        ' is due.
        Ambiente.Rispondi(Sub() ReminderManager.VerificaScadenzaStampaRegistri(True), altra:=Sub(f)
                                                                                               Dim s = TryCast(f, ScadenziarioStampaRegistroForm)
                                                                                               If s Is Nothing Then Exit Sub
                                                                                               For Each r As Windows.Forms.DataGridViewRow In s.dgvRegistri.Rows
                                                                                                   elencate.Add(CStr(r.Cells(1).Value))
                                                                                               Next
                                                                                               s.cmdChiudi.PerformClick()
                                                                                           End Sub)
        CollectionAssert.AreEqual({"Sede"}, elencate)

        ' Once printed (numbered) nothing is due, and the silent check shows no window.
        Ambiente.Sqlite(m_Db, "UPDATE REGISTRI SET NUMERO_REGISTRO = 1")
        Dim mostrata As Boolean = False
        Ambiente.Rispondi(Sub() ReminderManager.VerificaScadenzaStampaRegistri(True), altra:=Sub(f)
                                                                                               mostrata = True
                                                                                               f.Close()
                                                                                           End Sub)
        Assert.IsFalse(mostrata)
    End Sub

End Class
