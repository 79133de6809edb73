' Jobs of several windows (gaps/jobs.md): the invoice list (36), the check of the units' ISTAT codes
' (54), the About window (62) and the log pack (63), each opened the way the program opens it.
Imports LorreNor

<TestFixture>
Public Class VarieTests

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        Archivio.Prepara()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
            If Not TypeOf f Is MenuPrincipale Then f.Close()
        Next
    End Sub

    Private Shared Function Conta(sql As String) As Integer
        Return CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql))
    End Function

    <Test>
    Public Sub GestioneFatture_ElencaStampaEdEliminaLaFattura()
        ' Behind the operator edition and the invoicing plug-in, as ApriGestioneFatture opens it.
        VariabiliCostanti.VersioneProduttore = False
        Archivio.Aggiungi("Fatture_T", "Numero", 7, "Anno", Today.Year, "Data", Today, "IDUnitaLocale", CInt(Archivio.Stoccaggio),
                          "IDUnitaLocaleCliente", CInt(Archivio.Produttore), "IDContratto", 0, "AliquotaIVA", 22, "StartDate", Today, "EndDate", Today)
        Dim id As Integer = CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT RowID FROM Fatture_T WHERE Numero = 7"))
        ' A line added the way FormFatturaEdit adds one, saved with SaveToDB.
        Dim fattura As New Fattura(id)
        Dim riga As New FatturaDataRow With {.RifiutoID = Archivio.Carta, .Descrizione = "CARTA", .UM = "KG", .Quantita = 100, .RicavoUnitario = 1, .RowID = -1}
        fattura.Details.Add(riga.RowID, riga)
        fattura.SaveToDB()
        Assert.AreEqual(1, Conta("SELECT COUNT(*) FROM Fatture_D WHERE FatturaRowID = " & id))

        Dim richieste As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")
        Directory.CreateDirectory(richieste)
        Dim prima As New HashSet(Of String)(Directory.GetFiles(richieste))
        Using d As New Dialoghi(Windows.Forms.DialogResult.Yes), f As New FormFatture
            f.Show()
            Assert.AreEqual(1, f.dgvHeader.Rows.Count)
            Assert.AreEqual("7", CStr(f.dgvHeader.Rows(0).Cells("Numero").Value))
            Assert.AreEqual("122,00", CStr(f.dgvHeader.Rows(0).Cells("Totale").Value))
            f.dgvHeader.Rows(0).Selected = True

            f.cmdStampa.PerformClick()
            Dim nuove As List(Of String) = Directory.GetFiles(richieste).Where(Function(r) Not prima.Contains(r)).Select(Function(r) File.ReadAllText(r)).
                Where(Function(t) t.Contains("BozzaFattura.rpt")).ToList()
            Assert.AreEqual(1, nuove.Count, String.Join(" | ", d.Testi))
            StringAssert.Contains("{Fatture_T.Numero} = 7", nuove(0))

            f.cmdElimina.PerformClick()
            Assert.AreEqual(0, f.dgvHeader.Rows.Count, String.Join(" | ", d.Testi))
            Assert.AreEqual(1, d.Messaggi.Count)
        End Using
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM Fatture_T"))
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM Fatture_D"))
    End Sub

    <Test>
    Public Sub VerificaCodiciISTAT_RiallineaIlComuneDellUnita()
        ' A unit whose town name is in Istat.mdb under another code, CAP and province.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET COMUNE = 'MILANO', ISTAT_COMUNE = '999999', CAP = '00000', PROVINCIA = 'XX' WHERE RIFERIMENTO = 1")
        Dim menu As New MenuPrincipale
        Try
            Dim messaggi As List(Of String) = Ambiente.Rispondi(
                Sub() GetType(MenuPrincipale).GetMethod("tsmiVerificaCodiciISTAT_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {menu, EventArgs.Empty}))
            Assert.AreEqual(2, messaggi.Count)
            StringAssert.Contains("completata", messaggi(1))
        Finally
            menu.Dispose()
        End Try
        Dim unita As New UnitàLocale(Archivio.Produttore)
        Assert.AreEqual("015146", unita.IstatComune)
        Assert.AreEqual("20121", unita.Cap)
        Assert.AreEqual("MI", unita.Provincia)
    End Sub

    <Test>
    Public Sub Informazioni_MostraVersioneEdEdizione()
        VariabiliCostanti.VersioneProduttore = False
        Dim versione As String = Nothing, edizione As String = Nothing
        Dim menu As New MenuPrincipale
        Try
            Using d As New Dialoghi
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
        Assert.AreEqual(VariabiliCostanti.Sistema.Versione & "." & LorreNor.My.MyProject.Application.Info.Version.Revision & " (db " & db & ")", versione)
        Assert.AreEqual("VERSIONE OPERATORE", edizione)
    End Sub

    <Test>
    Public Sub CreaLogPack_ImpacchettaDatabaseELog()
        ' The pack goes to the Documents folder (under Mono the home folder), made by the 7za.exe beside the program.
        Dim pacchetto As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "LorreNor_Logpack.zip")
        Logger.WriteLog("Log pack", "VarieTests", False)
        Dim menu As New MenuPrincipale
        Try
            Dim messaggi As List(Of String) = Ambiente.Rispondi(
                Sub() GetType(MenuPrincipale).GetMethod("CreaLogPackToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, {menu, EventArgs.Empty}))
            Assert.AreEqual(1, messaggi.Count)
            StringAssert.Contains("è stato creato", messaggi(0))
            Using zip As New IO.Compression.ZipArchive(File.OpenRead(pacchetto))
                Assert.IsNotNull(zip.GetEntry("AmbienteDebug.log"))
                Dim copia As IO.Compression.ZipArchiveEntry = zip.Entries.Single(Function(e) e.Name.EndsWith("_Ambiente2000.mdb"))
                Assert.AreEqual(New FileInfo(CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)).Length, copia.Length)
                Assert.IsFalse(File.Exists(Path.Combine(Path.GetTempPath(), copia.Name)))
            End Using
        Finally
            menu.Dispose()
            File.Delete(pacchetto)
        End Try
    End Sub
End Class
