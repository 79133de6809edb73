' Several windows: the invoice list and the automatic invoice, the check of
' the units' ISTAT codes, the About window and the log pack, each opened the way the program opens it.
Imports LorreNor

''' <summary>
''' Every test starts from the archive Prepara builds, and TearDown closes each window a test left
''' open except MenuPrincipale.
''' </summary>
<TestFixture>
Public Class VarieTests

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        ' Ambiente.Apri runs first, then Archivio.Prepara, whose ids (Produttore, Stoccaggio,
        ' Trasportatore, Carta) the tests below use.
        Archivio.Prepara()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        ' The open forms are copied to a list first, because closing a form takes it out of
        ' Application.OpenForms while the loop would still be walking it.
        For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
            If Not TypeOf f Is MenuPrincipale Then f.Close()
        Next
    End Sub

    Private Shared Function Conta(sql As String) As Integer
        ' CInt of the single value a query returns; used for COUNT(*), MAX and RowID lookups.
        Return CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql))
    End Function

    <Test>
    Public Sub GestioneFatture_ElencaStampaEdEliminaLaFattura()
        ' Behind the operator edition and the invoicing plug-in, as ApriGestioneFatture opens it.
        VariabiliCostanti.VersioneProduttore = False
        ' Invoice 7 of this year, from the storage site to the producer at 22% VAT, with
        ' IDContratto 0.
        Archivio.Aggiungi("Fatture_T", "Numero", 7, "Anno", Today.Year, "Data", Today, "IDUnitaLocale", CInt(Archivio.Stoccaggio),
                          "IDUnitaLocaleCliente", CInt(Archivio.Produttore), "IDContratto", 0, "AliquotaIVA", 22, "StartDate", Today, "EndDate", Today)
        ' The header's RowID is found again by its number, since Aggiungi hands back nothing the
        ' test uses.
        Dim id As Integer = CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT RowID FROM Fatture_T WHERE Numero = 7"))
        ' A line added the way FormFatturaEdit adds one, saved with SaveToDB.
        Dim fattura As New Fattura(id)
        Dim riga As New FatturaDataRow With {.RifiutoID = Archivio.Carta, .Descrizione = "CARTA", .UM = "KG", .Quantita = 100, .RicavoUnitario = 1, .RowID = -1}
        ' RowID -1 is both the line's id and its key in Details; after SaveToDB exactly one
        ' Fatture_D row must point at the invoice.
        fattura.Details.Add(riga.RowID, riga)
        fattura.SaveToDB()
        Assert.AreEqual(1, Conta("SELECT COUNT(*) FROM Fatture_D WHERE FatturaRowID = " & id))

        Dim richieste As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")
        Directory.CreateDirectory(richieste)
        ' Requests already in the Crystal output folder are recorded, so only a request written by
        ' this print click is counted.
        Dim prima As New HashSet(Of String)(Directory.GetFiles(richieste))
        ' Dialoghi is built to answer Yes, and its Testi go into the failure messages below.
        Using d As New Dialoghi(Windows.Forms.DialogResult.Yes), f As New FormFatture
            f.Show()
            Assert.AreEqual(1, f.dgvHeader.Rows.Count)
            Assert.AreEqual("7", CStr(f.dgvHeader.Rows(0).Cells("Numero").Value))
            ' 100 kg at 1 is 100, plus 22% VAT gives 122, shown with a decimal comma.
            Assert.AreEqual("122,00", CStr(f.dgvHeader.Rows(0).Cells("Totale").Value))
            f.dgvHeader.Rows(0).Selected = True

            f.cmdStampa.PerformClick()
            Dim nuove As List(Of String) = Directory.GetFiles(richieste).Where(Function(r) Not prima.Contains(r)).Select(Function(r) File.ReadAllText(r)).
                Where(Function(t) t.Contains("BozzaFattura.rpt")).ToList()
            Assert.AreEqual(1, nuove.Count, String.Join(" | ", d.Testi))
            StringAssert.Contains("{Fatture_T.Numero} = 7", nuove(0))

            f.cmdElimina.PerformClick()
            Assert.AreEqual(0, f.dgvHeader.Rows.Count, String.Join(" | ", d.Testi))
            ' Deleting records exactly one message, and the grid is left empty.
            Assert.AreEqual(1, d.Messaggi.Count)
        End Using
        ' Header and line are both gone from the database, not only from the grid.
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM Fatture_T"))
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM Fatture_D"))
    End Sub

    <Test>
    Public Sub FatturaAutomatica_DalContrattoEDalloScarico()
        ' Behind the operator edition and the invoicing plug-in, as FormFatture's Nuova opens it.
        VariabiliCostanti.VersioneProduttore = False
        Dim rifiuto As Short = Archivio.Carta
        ' The storage site's contract with the producer: the waste at 0,15 per kg, its U.M. left blank as the line editor leaves it, and a flat transport.
        Archivio.Aggiungi("CONTRATTI_T", "Cod_Contratto", "C1", "ID_UnitaLocaleTitolare", CInt(Archivio.Stoccaggio), "ID_Unita_Locale", CInt(Archivio.Produttore),
                          "Data_Contratto", Today.AddDays(-30), "Data_Scadenza", Today.AddDays(300), "Aliquota_IVA", 22)
        Dim contratto As Integer = Conta("SELECT MAX(ID_Contratto) FROM CONTRATTI_T")
        ' The waste line prices 0,15 per kg; the next line, with Id_Rifiuto -1, is a flat 90
        ' service.
        Archivio.Aggiungi("CONTRATTI_D", "ID_Contratto", contratto, "Riga", 1, "Id_Rifiuto", CInt(rifiuto), "Rifiuto_Servizio", "150101", "Ricavo_Kg", 0.15, "UM_Fatturazione", "")
        Archivio.Aggiungi("CONTRATTI_D", "ID_Contratto", contratto, "Riga", 2, "Id_Rifiuto", -1, "Rifiuto_Servizio", "Trasporto", "Ricavo_Forfait", 90)
        ' A production and then a discharge of the same 1200 kg today, producer to storage site
        ' through the carrier; the start date set below, seven days back, includes today.
        StrumentiTests.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Today, Archivio.Produttore, 0, 0, rifiuto, 1200)
        StrumentiTests.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Today, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio, rifiuto, 1200)

        Using d As New Dialoghi(Windows.Forms.DialogResult.Yes), f As New FormFattura
            f.Show()
            ' The form proposes number 1, and the save moves it on to 2.
            Assert.AreEqual("1", f.txtNumeroFattura.Text)
            f.dtpStartDate.Value = Today.AddDays(-7)
            ' The unit search: the storage site heads the invoice.
            Using t As Windows.Forms.Timer = LibreriaTests.AlProssimoDialogo(Of RicercaUnitàLocali)(Sub(r) VariabiliCostanti.Sistema.ScambioDati = CStr(Archivio.Stoccaggio))
                f.cmdCercaUnitaLocale.PerformClick()
            End Using
            ' A click on the customer list offers the producer of the movement.
            GetType(Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.cmbUnitaLocaleCliente, {EventArgs.Empty})
            Assert.AreEqual(CInt(Archivio.Produttore), CInt(f.cmbUnitaLocaleCliente.SelectedValue), String.Join(" | ", d.Testi))
            f.cmdSalva.PerformClick()
            Assert.AreEqual("2", f.txtNumeroFattura.Text, String.Join(" | ", d.Testi))
            ' Replacing it with the carrier checked too, which has no contract with the producer,
            ' fails and leaves the invoice as it was.
            f.txtNumeroFattura.Text = "1"
            f.lvListaUnitaLocali.Items(CStr(Archivio.Trasportatore)).Checked = True
            f.cmdSalva.PerformClick()
            ' One warning and two errors, the last starting with the refusal to save.
            Assert.AreEqual({"Attenzione", "Errore", "Errore"}, d.Messaggi.ToArray(), String.Join(" | ", d.Testi))
            StringAssert.StartsWith("Impossibile salvare la fattura.", d.Testi.Last())
        End Using

        Dim id As Integer = Conta("SELECT RowID FROM Fatture_T WHERE Numero = 1")
        ' The saved invoice is linked to contract C1.
        Assert.AreEqual(1, Conta("SELECT COUNT(*) FROM ContrattiFattura WHERE FatturaRowID = " & id & " AND ContrattoRowID = " & contratto))
        Dim righe As List(Of FatturaDataRow) = New Fattura(id).Details.Values.ToList()
        Assert.AreEqual(2, righe.Count)
        Assert.AreEqual(CInt(rifiuto), righe(0).Rifiuto)
        ' The quantity comes from the discharge, the unit price from the contract line.
        Assert.AreEqual(1200D, righe(0).QuantitaDestino)
        Assert.AreEqual(0.15D, righe(0).RicavoUnitario)
        ' The line's DataFormulario is the movement's date, today.
        Assert.AreEqual(Today, CDate(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT DataFormulario FROM Fatture_D WHERE RowID = " & righe(0).RowID)))
        Assert.AreEqual("Trasporto", righe(1).Descrizione)
        Assert.AreEqual(90D, righe(1).RicavoForfait)
        ' 1200 kg x 0,15 + 90, and 22% VAT.
        Assert.AreEqual(270D, CDec(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Imponibile FROM Fatture_T WHERE RowID = " & id)))
        Assert.AreEqual(329.4D, CDec(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Totale FROM Fatture_T WHERE RowID = " & id)))
    End Sub

    <Test>
    Public Sub VerificaCodiciISTAT_RiallineaIlComuneDellUnita()
        ' A unit whose town name is in Istat.mdb under another code, CAP and province.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET COMUNE = 'MILANO', ISTAT_COMUNE = '999999', CAP = '00000', PROVINCIA = 'XX' WHERE RIFERIMENTO = 1")
        Dim menu As New MenuPrincipale
        Try
            ' The private menu handler is invoked by reflection; Ambiente.Rispondi returns the
            ' messages it showed, the second reporting completion.
            Dim messaggi As List(Of String) = Ambiente.Rispondi(
                Sub() GetType(MenuPrincipale).GetMethod("tsmiVerificaCodiciISTAT_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {menu, EventArgs.Empty}))
            Assert.AreEqual(2, messaggi.Count)
            StringAssert.Contains("completata", messaggi(1))
        Finally
            ' The menu is disposed even when an assert fails.
            menu.Dispose()
        End Try
        Dim unita As New UnitàLocale(Archivio.Produttore)
        ' The values now match the MILANO entry of Istat.mdb.
        Assert.AreEqual("015146", unita.IstatComune)
        Assert.AreEqual("20121", unita.Cap)
        Assert.AreEqual("MI", unita.Provincia)
    End Sub

    <Test>
    Public Sub Informazioni_MostraVersioneEdEdizione()
        ' VersioneProduttore False is the operator edition, checked below as "VERSIONE OPERATORE".
        VariabiliCostanti.VersioneProduttore = False
        Dim versione As String = Nothing, edizione As String = Nothing
        Dim menu As New MenuPrincipale
        Try
            Using d As New Dialoghi
                ' The callback, registered before the window opens, reads both labels and closes
                ' the window with its Chiudi button.
                d.Quando(Of Informazioni)(Sub(f)
                                              versione = f.Versione.Text
                                              edizione = f.VersioneSW.Text
                                              f.Chiudi.PerformClick()
                                          End Sub)
                menu.OpzioneInformazioni_Click(menu, EventArgs.Empty)
            End Using
        Finally
            menu.Dispose()
        End Try
        Dim db As String = CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("VERSIONEDB"))
        ' The version label joins Sistema.Versione, the assembly revision and, in brackets, the
        ' database version read from the VERSIONEDB parameter.
        Assert.AreEqual(VariabiliCostanti.Sistema.Versione & "." & LorreNor.My.MyProject.Application.Info.Version.Revision & " (db " & db & ")", versione)
        Assert.AreEqual("VERSIONE OPERATORE", edizione)
    End Sub

    <Test>
    Public Sub CreaLogPack_ImpacchettaDatabaseELog()
        ' The pack goes to the Documents folder (under Mono the home folder), made by the 7za.exe beside the program.
        Dim pacchetto As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LorreNor_Logpack.zip")
        ' A log line is written first, so there is a log to pack.
        Logger.WriteLog("Log pack", "VarieTests", False)
        Dim menu As New MenuPrincipale
        Try
            Dim messaggi As List(Of String) = Ambiente.Rispondi(
                Sub() GetType(MenuPrincipale).GetMethod("CreaLogPackToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {menu, EventArgs.Empty}))
            Assert.AreEqual(1, messaggi.Count)
            StringAssert.Contains("è stato creato", messaggi(0))
            ' The pack must hold AmbienteDebug.log and one database copy ending in
            ' _Ambiente2000.mdb, the same size as the open database.
            Using zip As New IO.Compression.ZipArchive(File.OpenRead(pacchetto))
                Assert.IsNotNull(zip.GetEntry("AmbienteDebug.log"))
                Dim copia As IO.Compression.ZipArchiveEntry = zip.Entries.Single(Function(e) e.Name.EndsWith("_Ambiente2000.mdb"))
                Assert.AreEqual(New FileInfo(CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)).Length, copia.Length)
                ' The copy made for packing is not left behind in the temp folder.
                Assert.IsFalse(File.Exists(Path.Combine(Path.GetTempPath(), copia.Name)))
            End Using
        Finally
            menu.Dispose()
            ' The pack is deleted, so the next run cannot find an old one.
            File.Delete(pacchetto)
        End Try
    End Sub
End Class
