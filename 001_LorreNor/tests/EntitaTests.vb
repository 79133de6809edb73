' The entity classes as their forms use them: a unit's authorisation, a manual invoice with
' its lines and a transport document with its lines and the End Of Waste stock it moves.
Imports LorreNor

<TestFixture>
Public Class EntitaTests

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        ' The active year written as the start sequence writes it (the start test may leave another one).
        VariabiliCostanti.FunzioniParametri.ScriviParametro(VariabiliCostanti.ParAnnoCompetenza, Today.Year)
    End Sub

    <Test>
    Public Sub Autorizzazione_SalvataConLUnitaERiletta()
        ' The UnitàLocali form opens Autorizzazioni with "1" (transport, new) and hands the global
        ' list to the unit, which Azienda.Aggiorna saves.
        VariabiliCostanti.AutorizzazioniTrasporto = New Collection
        VariabiliCostanti.Sistema.ScambioDati = "1"
        Using f As New Autorizzazioni
            f.Show()
            f.NumeroAutorizzazione.Text = "MI/123"
            f.InizioValidità.Value = New Date(2024, 1, 15)
            f.Scadenza.Value = New Date(2029, 1, 14)
            f.TipoRifiuto.SelectedIndex = 2
            f.Regione.SelectedIndex = 0
            f.QuantitàMassima.Text = "500"
            f.Conferma.PerformClick()
        End Using
        Assert.AreEqual(1, VariabiliCostanti.AutorizzazioniTrasporto.Count)

        Dim unita As UnitàLocale = LibreriaTests.NuovaUnita("SEDE", "015146")
        unita.AutorizzazioniTrasporto = VariabiliCostanti.AutorizzazioniTrasporto
        LibreriaTests.NuovaAzienda("TRASPORTI SRL", "49.41.00", 5, unita)

        Dim letta As New UnitàLocale(unita.Riferimento)
        Assert.AreEqual(1, letta.AutorizzazioniTrasporto.Count)
        Assert.AreEqual(0, letta.AutorizzazioniStoccaggio.Count)
        Dim aut As Autorizzazione = letta.AutorizzazioniTrasporto(1)
        Assert.AreEqual("MI/123", aut.NumeroAutorizzazione)
        Assert.AreEqual(Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrasporto, aut.TipoAutorizzazione)
        Assert.AreEqual(New Date(2024, 1, 15), CDate(aut.InizioValidità).Date)
        Assert.AreEqual(New Date(2029, 1, 14), CDate(aut.Scadenza).Date)
        Assert.AreEqual(103, aut.TipoRifiuto)
        Assert.AreEqual("Nazionale", aut.Regione)
        Assert.AreEqual(500, aut.QuantitàMassima)
        ' A movement row finds its permit again by number and start date.
        Assert.AreEqual(aut.Riferimento, Autorizzazione.GetFromNumberAndDate("MI/123", CStr(New Date(2024, 1, 15))).Riferimento)

        ' Editing: the form opens item 1 of the unit's list ("11"), then the company is saved again.
        Dim modifica As New Azienda(letta.Azienda)
        Dim u As UnitàLocale = modifica.ListaUnitàLocali(1)
        VariabiliCostanti.AutorizzazioniTrasporto = u.AutorizzazioniTrasporto
        ' An edit that the date check refuses, then cancelled, leaves the stored item as it was.
        VariabiliCostanti.Sistema.ScambioDati = "11"
        Using dialoghi As New Dialoghi, f As New Autorizzazioni
            f.Show()
            f.NumeroAutorizzazione.Text = "MI/999"
            f.Scadenza.Value = New Date(2020, 1, 1)
            f.Conferma.PerformClick()
            Assert.AreEqual(1, dialoghi.Messaggi.Count)
            f.Annulla.PerformClick()
        End Using
        Assert.AreEqual("MI/123", CType(u.AutorizzazioniTrasporto(1), Autorizzazione).NumeroAutorizzazione)
        VariabiliCostanti.Sistema.ScambioDati = "11"
        Using f As New Autorizzazioni
            f.Show()
            Assert.AreEqual("MI/123", f.NumeroAutorizzazione.Text)
            Assert.AreEqual(2, f.TipoRifiuto.SelectedIndex)
            f.NumeroAutorizzazione.Text = "MI/124"
            f.Conferma.PerformClick()
        End Using
        Assert.IsTrue(modifica.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica))
        letta = New UnitàLocale(u.Riferimento)
        Assert.AreEqual(1, letta.AutorizzazioniTrasporto.Count)
        Assert.AreEqual("MI/124", CType(letta.AutorizzazioniTrasporto(1), Autorizzazione).NumeroAutorizzazione)
    End Sub

    <Test>
    Public Sub FatturaManuale_ConLeRigheDelContratto()
        VariabiliCostanti.VersioneProduttore = False
        Dim emittente As UnitàLocale = LibreriaTests.NuovaUnita("SEDE", "015146")
        Dim cliente As UnitàLocale = LibreriaTests.NuovaUnita("STABILIMENTO", "015146")
        LibreriaTests.NuovaAzienda("EMITTENTE SRL", "38.11.00", 5, emittente)
        LibreriaTests.NuovaAzienda("CLIENTE SRL", "25.11.00", 5, cliente)
        Dim rifiuto As Rifiuto = LibreriaTests.NuovoRifiuto()
        NuovoContratto(emittente.Riferimento, cliente.Riferimento, rifiuto.Riferimento)
        Dim idFattura As Integer

        Using f As New FormFatturaManuale
            f.Show()
            Assert.AreEqual("1", f.txtNumeroFattura.Text)
            ' The unit search: the issuer is picked.
            Using t As Windows.Forms.Timer = LibreriaTests.AlProssimoDialogo(Of RicercaUnitàLocali)(Sub(d) VariabiliCostanti.Sistema.ScambioDati = CStr(emittente.Riferimento))
                f.cmdCercaUnitaLocale.PerformClick()
            End Using
            Assert.AreEqual(1, f.lvListaUnitaLocali.CheckedItems.Count)
            ' A click on the customer list loads the customers with a contract, then their contracts.
            GetType(Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.cmbUnitaLocaleCliente, {EventArgs.Empty})
            Assert.AreEqual(cliente.Riferimento, CInt(f.cmbUnitaLocaleCliente.SelectedValue))
            Assert.AreEqual(1, f.cmbRiferimentoContratto.Items.Count)
            ' Saving opens the invoice in FormFatturaEdit.
            Using t As Windows.Forms.Timer = LibreriaTests.AlProssimoDialogo(Of FormFatturaEdit)(Sub(d) idFattura = d.Fattura.IdFattura)
                f.cmdSalva.PerformClick()
            End Using
        End Using
        Assert.AreNotEqual(0, idFattura)

        Dim fattura As New Fattura(idFattura)
        Assert.AreEqual(1, fattura.Numero)
        Assert.AreEqual(Today.Year, fattura.Anno)
        Assert.AreEqual(emittente.Riferimento, fattura.Intestazione.Riferimento)
        Assert.AreEqual(cliente.Riferimento, fattura.Cliente.Riferimento)
        Assert.AreEqual(22D, fattura.AliquotaIVA)
        Assert.AreEqual(1, fattura.Details.Count)
        Assert.AreEqual(150D, fattura.Imponibile)
        Assert.AreEqual(183D, fattura.Totale)

        ' FormFatturaEdit adds a service line under a new negative id and saves with SaveToDB.
        Dim riga As New FatturaDataRow
        riga.RifiutoID = ContabHelper.GetLastServizioID() - 1
        riga.Descrizione = "TRASPORTO"
        riga.UM = "NR"
        riga.Quantita = 2
        riga.RicavoUnitario = 25
        riga.CodiceEsenzioneIVA = 1
        riga.RowID = -100 - fattura.Details.Count
        fattura.Details.Add(riga.RowID, riga)
        fattura.SaveToDB()

        fattura = New Fattura(idFattura)
        Assert.AreEqual(2, fattura.Details.Count)
        Dim servizio As FatturaDataRow = fattura.Details.Values.Single(Function(r) r.Rifiuto < 0)
        Assert.AreEqual(-1, servizio.Rifiuto)
        Assert.AreEqual("TRASPORTO", servizio.Descrizione)
        Assert.AreEqual(2D, servizio.Quantita)
        Assert.AreEqual(200D, fattura.Imponibile)
        Assert.AreEqual(244D, fattura.Totale)
        Assert.AreEqual("244", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Totale FROM Fatture_T WHERE RowID = " & idFattura))
    End Sub

    <Test>
    Public Sub DDT_SalvatoConLeRigheERiletto()
        VariabiliCostanti.VersioneProduttore = False
        Dim azienda As Azienda = LibreriaTests.NuovaAzienda("RECUPERI SRL", "38.32.00", 5, LibreriaTests.NuovaUnita("SEDE", "015146"), LibreriaTests.NuovaUnita("DEPOSITO", "015146"))
        Dim ferro As Integer = LibreriaTests.NuovoMateriale("FE")
        Dim rame As Integer = LibreriaTests.NuovoMateriale("CU")
        Dim ddt As New DDT

        ddt.Numero = DDT.GetLastDDTNumber() + 1
        ddt.Data = New Date(Today.Year, 2, 10)
        ddt.ID_Causale = 1
        ddt.TipoDocumento = "C"c
        ddt.Cedente = azienda.ListaUnitàLocali(1)
        ddt.Cessionario = azienda.ListaUnitàLocali(2)
        ddt.Trasportatore = New UnitàLocale
        ddt.details.Add(New DDTDetail(ferro, "FE", 1200, 0.25D))
        ddt.details.Add(New DDTDetail(rame, "CU", 80.5D, 0))
        ' As FormDDT saves it.
        VariabiliCostanti.FunzioniDatabase.InizioTransazione()
        ddt.SaveToDB()
        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)

        Dim letto As New DDT(ddt.RowID)
        Assert.AreEqual(1, letto.Numero)
        Assert.AreEqual(New Date(Today.Year, 2, 10), letto.Data)
        Assert.AreEqual("C"c, letto.TipoDocumento)
        Assert.AreEqual(1, letto.ID_Causale)
        Assert.AreEqual(CType(azienda.ListaUnitàLocali(1), UnitàLocale).Riferimento, letto.Cedente.Riferimento)
        Assert.AreEqual(CType(azienda.ListaUnitàLocali(2), UnitàLocale).Riferimento, letto.Cessionario.Riferimento)
        Assert.AreEqual(2, letto.details.Count)
        Assert.AreEqual(ferro, letto.details(0).IdMateriale)
        Assert.AreEqual(1200D, letto.details(0).QuantitaKg)
        Assert.AreEqual(300D, letto.details(0).Totale)
        Assert.AreEqual("FE - MATERIALE FE", letto.details(0).DescrizioneMateriale)
        Assert.AreEqual(80.5D, letto.details(1).QuantitaKg)
        Assert.IsFalse(DDT.IsNumberAvailable(1))

        ' An incoming document raises the End Of Waste stock; made outgoing, it takes it away.
        Assert.AreEqual(1200D, EOWHelper.GetGiacenzaMateriale(CStr(ferro)))
        letto.TipoDocumento = "S"c
        letto.details(1).MustDelete = True
        letto.SaveToDB()
        Assert.AreEqual(-1200D, EOWHelper.GetGiacenzaMateriale(CStr(ferro)))
        Assert.AreEqual(0D, EOWHelper.GetGiacenzaMateriale(CStr(rame)))
        Assert.AreEqual(1, New DDT(ddt.RowID).details.Count)
        ' The re-save keeps the price per kg.
        Assert.AreEqual(300D, New DDT(ddt.RowID).details(0).Totale)
    End Sub

    ''' <summary>
    ''' A contract of the issuer with the customer, valid today, at 22% VAT, with one line: 0,5
    ''' per kg and a lump sum of 150. A manual invoice copies the line without a quantity, so it
    ''' yields the lump sum only.
    ''' </summary>
    Private Shared Sub NuovoContratto(titolare As Integer, cliente As Integer, rifiuto As Integer)
        Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.ApriTabella("CONTRATTI_T")
        Dim id As Integer
        rs.AddNew()
        id = CInt(rs.Fields("ID_Contratto").Value)
        rs.Fields("Cod_Contratto").Value = VariabiliCostanti.FunzioniArchivi.ProgressivoContratto()
        rs.Fields("Des_Contratto").Value = "SMALTIMENTO"
        rs.Fields("ID_UnitaLocaleTitolare").Value = titolare
        rs.Fields("ID_Unita_Locale").Value = cliente
        rs.Fields("Data_Contratto").Value = Today.AddDays(-30)
        rs.Fields("Data_Scadenza").Value = Today.AddDays(300)
        rs.Fields("Aliquota_IVA").Value = 22
        rs.Update()
        rs.Close()
        rs = VariabiliCostanti.FunzioniDatabase.ApriTabella("CONTRATTI_D")
        rs.AddNew()
        rs.Fields("ID_Contratto").Value = id
        rs.Fields("Riga").Value = 1
        rs.Fields("Id_Rifiuto").Value = rifiuto
        rs.Fields("Rifiuto_Servizio").Value = "SMALTIMENTO"
        rs.Fields("Costo_Kg").Value = 0
        rs.Fields("Ricavo_Kg").Value = 0.5
        rs.Fields("Costo_Forfait").Value = 0
        rs.Fields("Ricavo_Forfait").Value = 150
        rs.Update()
        rs.Close()
    End Sub

End Class
