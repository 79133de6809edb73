' The data layer the whole program rests on: DAO and the Jet SQL over the SQLite files, and the
' OLE DB provider, through FrameDatabase, FrameArchivi and the program's own data classes, called
' as the program calls them. Each test fails when the translation of what it sends breaks.
Imports LorreNor

<TestFixture>
Public Class DatiTests

    Private Shared m_Guardia As Windows.Forms.Timer
    Private Shared m_Messaggi As List(Of String)

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        ApriGuardia()
    End Sub

    <TearDown>
    Public Sub Termina()
        Assert.IsEmpty(ChiudiGuardia(), "messages shown")
    End Sub

    ''' <summary>
    ''' From now on a message box the program shows is noted and closed (as with No or Cancel), so a
    ''' test that meets one fails instead of waiting for a click.
    ''' </summary>
    Friend Shared Sub ApriGuardia()
        m_Messaggi = New List(Of String)
        m_Guardia = New Windows.Forms.Timer With {.Interval = 300}
        AddHandler m_Guardia.Tick, Sub()
                                       For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToList()
                                           If Not f.GetType().Name.Contains("MessageBox") Then Continue For
                                           Dim testo As String = f.Text
                                           For Each c As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                               If c.FieldType Is GetType(String) Then testo &= ": " & CStr(c.GetValue(f))
                                           Next
                                           m_Messaggi.Add(testo)
                                           f.Close()
                                       Next
                                   End Sub
        m_Guardia.Start()
    End Sub

    Friend Shared Function ChiudiGuardia() As List(Of String)
        m_Guardia.Stop()
        m_Guardia.Dispose()
        Return m_Messaggi
    End Function

    ''' <summary>
    ''' A company with one site, saved as the company form saves it (Azienda.Aggiorna); returns the
    ''' site's number. A foreign address keeps the Italian tax-code checks out of the way.
    ''' </summary>
    Friend Shared Function NuovaUnità(nome As String, attività As UnitàLocale.TipologiaAttività, Optional calcoloAutomatico As Boolean = False, Optional autorizzazioni As Autorizzazione() = Nothing) As Integer
        Dim unità As New UnitàLocale
        unità.Riferimento = -1
        unità.TipoAttività = attività
        unità.NomeInsediamento = nome
        unità.Indirizzo = "Rue de la Gare"
        unità.NumeroCivico = "3"
        unità.Comune = "Nizza"
        unità.Nazione = "FRANCIA"
        unità.IstatComune = "999999"
        If autorizzazioni IsNot Nothing Then
            For Each aut As Autorizzazione In autorizzazioni
                unità.AutorizzazioniTrasporto.Add(aut)
            Next
        End If
        Dim azienda As New Azienda
        azienda.RagioneSociale = nome
        azienda.Indirizzo = "Rue de la Gare"
        azienda.NumeroCivico = "3"
        azienda.Comune = "Nizza"
        azienda.Nazione = "FRANCIA"
        azienda.Telefono = "0493000000"
        azienda.Fax = "0493000001"
        azienda.CodiceFiscale = "FR12345678901"
        azienda.AutoCalc = calcoloAutomatico
        azienda.ListaUnitàLocali.Add(unità)
        Assert.IsTrue(azienda.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Return unità.Riferimento
    End Function

    ''' <summary>A non-hazardous waste measured in tonnes (unit 2), saved through Rifiuto.Aggiorna.</summary>
    Friend Shared Function NuovoRifiuto() As Short
        Dim rif As New Rifiuto
        rif.Codice = "120101"
        rif.Descrizione = "Trucioli di ferro"
        rif.Classificazione = 103
        rif.StatoFisico = "Solido non polverulento"
        rif.UnitàMisura = 2
        rif.FattoreKGLT = 1
        rif.FattoreKGMC = 0.001
        Assert.IsTrue(rif.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Return rif.Riferimento
    End Function

    ''' <summary>
    ''' An unload of 1.5 t on 5 March of the current year, saved as the movement form saves it
    ''' (Movimento.Aggiorna with the lines and load reference -1); returns its number.
    ''' </summary>
    Friend Shared Function NuovoScarico(detentore As Integer, trasportatore As Integer, destinatario As Integer, rifiuto As Short) As Integer
        Dim riga As New RigaMovimento
        riga.Rifiuto = rifiuto
        riga.Quantità = 1.5
        riga.FormularioAnnullato = False
        riga.NumeroSerieSpedizione = ""
        riga.NumeroFormulario = "FIR 7/A"
        riga.DataFormulario = CStr(DateSerial(Year(Today), 3, 5))
        Dim mov As New Movimento
        mov.TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico
        mov.DataMovimento = CStr(DateSerial(Year(Today), 3, 5))
        mov.Detentore = detentore
        mov.Trasportatore = trasportatore
        mov.Destinatario = destinatario
        mov.ListaRighe.Add(riga)
        Assert.IsTrue(mov.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento, Nothing, -1))
        Return mov.NumeroMovimento
    End Function

    ' Saving writes header, line and the three register entries in one transaction; editing finds
    ' them again by Seek on the PrimaryKey (whole and partial keys) and replaces them.
    <Test>
    Public Sub Movimento_SalvatoRilettoEModificato()
        Dim p As Integer = NuovaUnità("Officina Rossi", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim t As Integer = NuovaUnità("Trasporti Bianchi", UnitàLocale.TipologiaAttività.AttivitàTrasporto)
        Dim d As Integer = NuovaUnità("Fonderia Verdi", UnitàLocale.TipologiaAttività.AttivitàSmaltimento)
        Dim rifiuto As Short = NuovoRifiuto()
        Dim numero As Integer = NuovoScarico(p, t, d, rifiuto)
        Assert.AreEqual(1, numero)
        Assert.AreEqual(1, VariabiliCostanti.FunzioniParametri.LeggiParametro("CMOVRIF"))

        Dim letto As New Movimento(numero)
        Assert.AreEqual(CStr(DateSerial(Year(Today), 3, 5)), letto.DataMovimento)
        Assert.AreEqual(Movimento.TipologiaMovimento.TipologiaScarico, letto.TipoMovimento)
        Assert.AreEqual({p, t, d}, {letto.Detentore, letto.Trasportatore, letto.Destinatario})
        Assert.IsFalse(letto.IsMovimentoInterno)
        Dim riga As RigaMovimento = letto.ListaRighe(1)
        Assert.AreEqual(1.5, riga.Quantità)
        Assert.AreEqual("FIR 7/A", riga.NumeroFormulario)
        Assert.AreEqual(rifiuto, riga.Rifiuto)
        Assert.AreEqual("3", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Count(*) FROM REGISTRI WHERE NUMERO_REGISTRO Is Null"))

        riga.Quantità = 2.25
        Assert.IsTrue(letto.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica, Nothing, -1))
        Dim riletto As New Movimento(numero)
        Assert.AreEqual(1, riletto.ListaRighe.Count)
        Assert.AreEqual(2.25, CType(riletto.ListaRighe(1), RigaMovimento).Quantità)
        Assert.AreEqual("3", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Count(*) FROM REGISTRI"))
        Assert.AreEqual("1", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Count(*) FROM TESTATA_MOVIMENTI"))
    End Sub

    ' AggiornaPesoDestino: UPDATE (a JOIN b) JOIN c SET ... = IIF(...) WHERE YEAR(...) = ... fills the
    ' weight checked at destination from the quantity in the waste's unit (1.5 t gives 1500 kg).
    <Test>
    Public Sub PesoDestino_UpdateConJoin()
        Dim p As Integer = NuovaUnità("Officina Rossi", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim t As Integer = NuovaUnità("Trasporti Bianchi", UnitàLocale.TipologiaAttività.AttivitàTrasporto)
        Dim d As Integer = NuovaUnità("Fonderia Verdi", UnitàLocale.TipologiaAttività.AttivitàSmaltimento)
        Dim numero As Integer = NuovoScarico(p, t, d, NuovoRifiuto())

        VariabiliCostanti.FunzioniDatabase.AggiornaPesoDestino(CShort(d), CStr(Year(Today) - 1))
        Assert.AreEqual(0, CType(New Movimento(numero).ListaRighe(1), RigaMovimento).PesoVerificaDestino)
        VariabiliCostanti.FunzioniDatabase.AggiornaPesoDestino(CShort(d), CStr(Year(Today)))
        Assert.AreEqual(1500, CType(New Movimento(numero).ListaRighe(1), RigaMovimento).PesoVerificaDestino)
    End Sub

    ' The year change's stock steps: EsistenzaMagazzino.Aggiorna finds its row by Seek on the
    ' three-column PrimaryKey; LockAll sends UPDATE t AS U INNER JOIN ... SET U.x; DeleteGiacenze
    ' sends DELETE E.* FROM ... INNER JOIN ... and so spares the locked site.
    <Test>
    Public Sub Giacenze_BloccateESvuotate()
        Dim bloccata As Integer = NuovaUnità("Officina Rossi", UnitàLocale.TipologiaAttività.AttivitàProduttore, True)
        Dim libera As Integer = NuovaUnità("Officina Neri", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rifiuto As Short = NuovoRifiuto()
        Dim anno As Integer = Year(Today) + 1
        For Each e As Object() In {New Object() {bloccata, 100D}, New Object() {libera, 200D}, New Object() {bloccata, 150D}}
            Dim esistenza As New EsistenzaMagazzino
            esistenza.UnitàLocale = e(0)
            esistenza.Rifiuto = rifiuto
            esistenza.Esistenza = e(1)
            Assert.IsTrue(esistenza.Aggiorna(anno))
        Next
        Assert.AreEqual("350", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Sum(QUANTITA) FROM ESISTENZE_INIZIALI"))

        EsistenzeInizialiHelper.LockAll()
        Assert.IsTrue(New UnitàLocale(bloccata).IsGiacenzaLocked)
        Assert.IsFalse(New UnitàLocale(libera).IsGiacenzaLocked)

        Assert.IsTrue(VariabiliCostanti.FunzioniDatabase.DeleteGiacenze(CShort(anno)))
        Assert.AreEqual(CStr(bloccata), VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT UNITA_LOCALE FROM ESISTENZE_INIZIALI"))
        Assert.AreEqual("150", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Sum(QUANTITA) FROM ESISTENZE_INIZIALI"))
    End Sub

    ' Nested transactions: an inner commit only hands its changes to the outer transaction, and
    ' rolling that back undoes them; a rollback with none open is silent with GestioneErrore(True).
    <Test>
    Public Sub Transazione_AnnullataNonLasciaTracce()
        Dim db As FrameDatabase = VariabiliCostanti.FunzioniDatabase
        Dim aperte As Integer = db.TransactionCounter
        With VariabiliCostanti.FunzioniParametri
            .ScriviParametro("CMOVRIF", 41, True)
            db.InizioTransazione()
            db.InizioTransazione()
            .ScriviParametro("CMOVRIF", 99)
            db.FineTransazione()
            Assert.AreEqual(99, .LeggiParametro("CMOVRIF"))
            db.RollbackTransazione()
            Assert.AreEqual(41, .LeggiParametro("CMOVRIF"))
            Assert.AreEqual(aperte, db.TransactionCounter)
            db.GestioneErrore(True)
            .ScriviParametro("CMOVRIF", 42, True)
            Assert.AreEqual(42, .LeggiParametro("CMOVRIF"))
            ' A level rolled back through GestioneErrore is no longer counted as open.
            db.InizioTransazione()
            db.GestioneErrore(True)
            Assert.AreEqual(aperte, db.TransactionCounter)
        End With
    End Sub

    ' The upgrade to version 3 makes the work table WRK_QUANTITA (CreaTabelleDiLavoro), keyed by
    ' site and waste under the index PrimaryKey that RicalcolaGiacenzeMovMag seeks on.
    <Test>
    Public Sub CreaTabelleDiLavoro_CreaWrkQuantita()
        Dim db As FrameDatabase = VariabiliCostanti.FunzioniDatabase
        db.CurrentDB.Execute("DROP TABLE WRK_QUANTITA")
        Assert.IsTrue(db.CreaTabelleDiLavoro())
        db.CurrentDB.Execute("INSERT INTO WRK_QUANTITA (UNITA_LOCALE, RIFIUTO, QTA_FINALE) VALUES (1, 2, 30)")
        Dim rs As DAO.Recordset = db.ApriTabella("WRK_QUANTITA")
        rs.Index = "PrimaryKey"
        rs.Seek("=", 1, 2)
        Assert.AreEqual(30, CDbl(rs.Fields("QTA_FINALE").Value))
        rs.Close()
    End Sub

    ' The expiry check runs its Jet query through OLE DB: IIf, DateDiff("d", ...), Now(),
    ' double-quoted strings and a Yes/No compared with -1.
    <Test>
    Public Sub ScadenzaAutorizzazioni_DataTableDaJet()
        Dim vicina As New Autorizzazione With {.Riferimento = -1, .NumeroAutorizzazione = "TO/123", .InizioValidità = Today.AddYears(-5), .Scadenza = Today.AddDays(30)}
        Dim lontana As New Autorizzazione With {.Riferimento = -1, .NumeroAutorizzazione = "TO/456", .InizioValidità = Today.AddYears(-5), .Scadenza = Today.AddDays(200)}
        Dim t As Integer = NuovaUnità("Trasporti Bianchi", UnitàLocale.TipologiaAttività.AttivitàTrasporto, False, {vicina, lontana})

        Dim dt As DataTable = New VerificaAutorizzazioni().CheckScadenza()
        Assert.AreEqual(1, dt.Rows.Count)
        Dim r As DataRow = dt.Rows(0)
        Assert.AreEqual(t, CInt(r("RifUL")))
        Assert.AreEqual("TO/123", r("NUMERO_AUTORIZZAZIONE"))
        Assert.AreEqual("Trasporto", r("TipoAutorizzazione"))
        Assert.AreEqual(-30, CInt(r("GiorniAllaScadenza")))
        Assert.AreEqual(Today.AddDays(30), CDate(r("SCADENZA")))
    End Sub

    ' The ISTAT activity search of the company form (frmRicerca over Istat.mdb, called as
    ' Aziende.cmdCercaCodice calls it): the "part of" option, chosen through the option array,
    ' searches with FindFirst/FindNext and LIKE '*x*' without regard to case; Seleziona finds the
    ' chosen match again for the caller.
    <Test>
    Public Sub RicercaIstat_FindFirstEFindNext()
        Dim ricerca As New frmRicerca
        Dim elenco As New List(Of String)
        Dim timer As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If Not ricerca.Visible Then Return
                                   timer.Stop()
                                   ricerca.optTipoRicerca(1).Checked = True
                                   For Each item As Object In ricerca.lstSelezione.Items
                                       elenco.Add(CStr(item))
                                   Next
                                   ricerca.lstSelezione.SelectedIndex = 2
                                   ricerca.cmdSeleziona.PerformClick()
                               End Sub
        timer.Start()
        ricerca.Ricerca("Istat.mdb", "Attivita", "Codice", "Descrizione", "RIFIUTI", "")
        Dim codice As String = ricerca.rsResult.Fields("Codice").Value
        ricerca.EndRicerca()
        Assert.AreEqual(4, elenco.Count, String.Join(" | ", elenco))
        StringAssert.StartsWith("38.11.00 - Raccolta di rifiuti", elenco(0))
        Assert.AreEqual("38.21.09", codice)
    End Sub

    ' UpgradeTo223 on a database below 2.2.3.0 that already holds ContabExportLog: the table that
    ' is there counts as done and the upgrade goes on.
    <Test>
    Public Sub UpgradeTo223_TabellaGiaPresente()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.2.0")
        Assert.IsTrue(dbUpgradeHelper.UpgradeTo223())
    End Sub

    ' UpgradeTo224 rebuilds Fatture_T and Fatture_D: the invoices keep their RowID, so a detail
    ' row still points to its invoice after a deleted invoice left a gap.
    <Test>
    Public Sub UpgradeTo224_FattureTengonoIlRowID()
        Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
        db.Execute("INSERT INTO Fatture_T (Numero, Anno) VALUES (1, 2024)")
        db.Execute("INSERT INTO Fatture_T (Numero, Anno) VALUES (2, 2024)")
        db.Execute("INSERT INTO Fatture_T (Numero, Anno) VALUES (3, 2024)")
        db.Execute("DELETE FROM Fatture_T WHERE Numero = 2")
        db.Execute("INSERT INTO Fatture_D (FatturaRowID, Rifiuto) SELECT RowID, 7 FROM Fatture_T WHERE Numero = 3")
        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.3.0")
        Assert.IsTrue(dbUpgradeHelper.UpgradeTo224())
        Assert.AreEqual("3", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT T.Numero FROM Fatture_T AS T INNER JOIN Fatture_D AS D ON T.RowID = D.FatturaRowID"))
    End Sub

    ' The same Numero in two years, as the yearly numbering gives, is copied back by UpgradeTo224:
    ' no invoice is lost.
    <Test>
    Public Sub UpgradeTo224_StessoNumeroInAnniDiversi()
        Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
        db.Execute("INSERT INTO Fatture_T (Numero, Anno) VALUES (5, 2023)")
        db.Execute("INSERT INTO Fatture_T (Numero, Anno) VALUES (5, 2024)")
        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.3.0")
        Assert.IsTrue(dbUpgradeHelper.UpgradeTo224())
        Assert.AreEqual("2", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Count(*) FROM Fatture_T"))
        Assert.AreEqual("2.2.4.1", VariabiliCostanti.FunzioniParametri.LeggiParametro("VERSIONEDB"))
    End Sub
End Class
