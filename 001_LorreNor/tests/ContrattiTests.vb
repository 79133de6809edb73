' Contracts and offers (operator edition, invoicing plug-in). The plug-in check
' (PluginHelper.IsLoadedPlugin) cannot be opened by a test, so each test starts where the
' program goes after it: the Contratti form opened as MenuPrincipale opens it, the conversion
' the list's context menu calls, the list query with the filter of FiltraContratti.
Imports LorreNor

<TestFixture>
Public Class ContrattiTests

    Private m_Db As String

    <SetUp>
    Public Sub Prepara()
        m_Db = DatiBase()
        VariabiliCostanti.VersioneProduttore = False
    End Sub

    ''' <summary>
    ''' A fresh database (Ambiente.Apri) with a company, its two preferred units (1 "Sede",
    ''' 2 "Cliente") and one waste (1, 200301). Returns the database file.
    ''' </summary>
    Friend Shared Function DatiBase() As String
        Dim db As String = Path.Combine(Ambiente.Apri(), "Ambiente2000.mdb")
        Ambiente.Sqlite(db, "INSERT INTO AZIENDE (AZIENDA, RAGIONE_SOCIALE, TOTALE_ADDETTI, MUD, TIPO_AZIENDA, ADDETTI_UTENZE_ORDINARIE, ADDETTI_UTENZE_DIVERSE, AUTO_CALC, CESSATA, MesiAttivita) VALUES (1, 'Ditta', 0, 0, 0, 0, 0, 0, 0, 12);" &
            "INSERT INTO RIFIUTI VALUES (1, '200301', 'Rifiuti urbani', 1, 'SP', '', 1, 0, 0, 0, 0, 0, 0, '', '', '', '', 0, '', '', 0)")
        NuovaUnita(1, "Sede")
        NuovaUnita(2, "Cliente")
        Return db
    End Function

    ''' <summary>A preferred unit of company 1, saved by the program's own UnitàLocale.</summary>
    Friend Shared Sub NuovaUnita(riferimento As Integer, nome As String)
        Dim ul As New UnitàLocale
        ul.Riferimento = riferimento
        ul.Azienda = 1
        ul.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore
        ul.NomeInsediamento = nome
        ul.Comune = "Torino"
        ul.Preferita = True
        ul.Inserisci()
    End Sub

    ''' <summary>Picks a unit in the unit search (RicercaUnitàLocali) from its preferred list.</summary>
    Friend Shared Function ScegliUnita(riferimento As Integer) As Action(Of Windows.Forms.Form)
        Return Sub(f)
                   Dim r = TryCast(f, RicercaUnitàLocali)
                   If r Is Nothing OrElse r.ElencoPreferite.Items.Count = 0 Then Exit Sub
                   r.Preferite.Enabled = False
                   Dim li = r.ElencoPreferite.Items(CStr(riferimento))
                   li.Selected = True
                   li.Focused = True
                   r.Conferma.PerformClick()
               End Sub
    End Function

    Private Shared Function NuovoDocumento(offerta As Boolean) As Contratti
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim f As New Contratti
        f.GestisciOfferte = offerta
        f.Show()
        Ambiente.Rispondi(Sub() f.cmdCercaUnitaLocaleTitolare.PerformClick(), altra:=ScegliUnita(1))
        Ambiente.Rispondi(Sub() f.cmdCercaUnitàLocale.PerformClick(), altra:=ScegliUnita(2))
        f.cmbModalitaPagamento.SelectedIndex = 0
        f.txtOggetto.Text = "Ritiro rifiuti"
        ' One waste line and one service line (a text that is no waste).
        f.tabControl.SelectedTab = f.tabDettaglio
        f.Rifiuto.SelectedIndex = 0
        f.txtRicavoForfait.Text = "100"
        f.cmdAggiungi.PerformClick()
        f.Rifiuto.Text = "Trasporto"
        f.txtRicavoForfait.Text = "50"
        f.cmdAggiungi.PerformClick()
        Return f
    End Function

    <Test>
    Public Sub Contratto_SalvatoConDueRighe_SiRilegge()
        Dim f = NuovoDocumento(False)
        Dim codice = f.txtCodiceContratto.Text
        Dim msg = Ambiente.Rispondi(Sub() f.cmdConferma.PerformClick(), Windows.Forms.DialogResult.OK)
        f.Close()
        CollectionAssert.Contains(msg, "Salvataggio effettuato con successo.")

        Dim t = VariabiliCostanti.FunzioniArchivi.LeggiContratto(1)
        Assert.IsFalse(t.EOF)
        Assert.AreEqual(codice, t.Fields("Cod_Contratto").Value)
        Assert.AreEqual(1, CInt(t.Fields("ID_UnitaLocaleTitolare").Value))
        Assert.AreEqual(2, CInt(t.Fields("ID_Unita_Locale").Value))
        Assert.AreEqual("Ritiro rifiuti", t.Fields("Oggetto").Value)
        t.Close()
        Dim r = VariabiliCostanti.FunzioniArchivi.LeggiRigheContratto(1)
        Assert.AreEqual(1, CInt(r.Fields("Id_Rifiuto").Value))
        Assert.AreEqual(100, CDbl(r.Fields("Ricavo_Forfait").Value))
        r.MoveNext()
        Assert.Less(CInt(r.Fields("Id_Rifiuto").Value), 0)
        Assert.AreEqual("Trasporto", r.Fields("Rifiuto_Servizio").Value)
        Assert.AreEqual(50, CDbl(r.Fields("Ricavo_Forfait").Value))
        r.MoveNext()
        Assert.IsTrue(r.EOF)
        r.Close()
    End Sub

    <Test>
    Public Sub Offerta_FirmataEConvertita_DiventaContratto()
        Dim f = NuovoDocumento(True)
        f.chkIsFirmato.Checked = True
        ' Saved, then converted when asked.
        Dim msg = Ambiente.Rispondi(Sub() f.cmdConferma.PerformClick())
        Assert.IsFalse(f.chkIsFirmato.Enabled, "a converted offer stays signed")
        f.Close()
        CollectionAssert.Contains(msg, "Creato il contratto " & Today.Year & "-0001.")

        Dim t = VariabiliCostanti.FunzioniArchivi.LeggiContratto(1)
        Assert.AreEqual(2, CInt(t.Fields("ID_Unita_Locale").Value))
        Assert.AreEqual("Ritiro rifiuti", t.Fields("Oggetto").Value)
        Assert.AreEqual(Today, CDate(t.Fields("Data_Contratto").Value))
        t.Close()
        Dim r = VariabiliCostanti.FunzioniArchivi.LeggiRigheContratto(1)
        Assert.AreEqual("SP", r.Fields("StatoFisico").Value, "the waste's physical state goes to the contract line")
        r.MoveNext()
        Assert.AreEqual("Trasporto", r.Fields("Rifiuto_Servizio").Value)
        r.Close()
        Dim o = VariabiliCostanti.FunzioniArchivi.LeggiOfferta(1)
        Assert.AreEqual(Today, CDate(o.Fields("DataCreazioneContratto").Value))
        o.Close()

        ' A converted offer is not converted again; a contract gives a new offer, which can be cloned.
        msg = Ambiente.Rispondi(Sub() Assert.AreEqual(-1, Contratti.ConvertiOffertaInContratto(1)), Windows.Forms.DialogResult.OK)
        StringAssert.StartsWith("L'offerta è già stata convertita", msg(0))
        Ambiente.Rispondi(Sub() Assert.AreEqual(2, Contratti.CreaOffertaDaContratto(1)), Windows.Forms.DialogResult.OK)
        Ambiente.Rispondi(Sub() Assert.AreEqual(3, Contratti.ClonaOfferta(2)), Windows.Forms.DialogResult.OK)
        o = VariabiliCostanti.FunzioniArchivi.LeggiOfferta(3)
        Assert.IsTrue(IsDBNull(o.Fields("DataCreazioneContratto").Value))
        Assert.AreEqual(Today.Year & "-0003", o.Fields("Cod_Contratto").Value)
        o.Close()
        r = VariabiliCostanti.FunzioniArchivi.LeggiRigheOfferta(3)
        Assert.AreEqual(100, CDbl(r.Fields("Ricavo_Forfait").Value))
        r.Close()
    End Sub

    <Test>
    Public Sub FiltroContratti_ElencaSoloIContrattiScelti()
        ' Contracts 1 (customer 2) and 2 (customer 1) both with a pickup in March; 1 also in June.
        Ambiente.Sqlite(m_Db, "INSERT INTO CONTRATTI_T (ID_Contratto, Cod_Contratto, ID_Unita_Locale, ID_UnitaLocaleTitolare, Data_Contratto) VALUES " &
            "(1, '2020-0001', 2, 1, '2020-01-10 00:00:00'), (2, '2020-0002', 1, 2, '2020-02-10 00:00:00');" &
            "INSERT INTO ScadenzarioRitiri (ID_Contratto, DataScadenzaRitiro) VALUES (1, '2020-03-01 00:00:00'), (1, '2020-06-01 00:00:00'), (2, '2020-03-05 00:00:00')")
        Dim f As New FiltraContratti
        f.Show()
        Ambiente.Rispondi(Sub() f.cmdFindUnitaLocaleCliente.PerformClick(), altra:=ScegliUnita(2))
        f.dtpStartScadenzaRitiro.Value = New Date(2020, 3, 1)
        f.dtpStartScadenzaRitiro.Checked = True
        f.dtpEndScadenzaRitiro.Value = New Date(2020, 3, 31)
        f.dtpEndScadenzaRitiro.Checked = True
        f.cmdOK.PerformClick()

        Dim rs = VariabiliCostanti.FunzioniArchivi.ListaContratti(f.Filter)
        Assert.AreEqual("2020-0001", rs.Fields("Cod_Contratto").Value)
        Assert.AreEqual(New Date(2020, 3, 1), CDate(rs.Fields("DataScadenzaRitiro").Value))
        rs.MoveNext()
        Assert.IsTrue(rs.EOF)
        rs.Close()
        f.Close()
        ' OK ends the dialog opened from a window, which answers again.
        Using principale As New Windows.Forms.Form, dialogo As New FiltraContratti
            principale.Show()
            Ambiente.Rispondi(Sub() dialogo.ShowDialog(principale), altra:=Sub(d) If d Is dialogo Then dialogo.cmdOK.PerformClick())
            Assert.IsTrue(principale.Enabled)
        End Using
    End Sub

End Class
