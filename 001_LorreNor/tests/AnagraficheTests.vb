' The registry forms: a company entered in Aziende, a local unit added to it
' through UnitàLocali, a driver (Autisti) and a contact (FormPersoneDaContattare) of a unit saved
' with the company, and a waste entered in Rifiuti with a stock threshold per unit; each read back
' through the program's data classes.
Imports LorreNor

''' <summary>
''' Each test starts from a fresh copy of the first start's data, drives the program's own forms
''' through their controls, answers the windows they open with dialoghi, and then reads the saved
''' rows back through the program's data classes or plain SQL.
''' </summary>
<TestFixture>
Public Class AnagraficheTests

    <SetUp>
    Public Sub Prepara()
        ' Apri comes first: it closes the databases of the previous test and opens those of a new
        ' folder, so everything after it works on this test's own copy.
        Ambiente.Apri()
        Archivio.Prepara()
        ' The counters as the program leaves them once it has saved Archivio's records.
        With VariabiliCostanti.FunzioniParametri
            .ScriviParametro("CAZIENDE", 1)
            .ScriviParametro("CUNITA", Archivio.Stoccaggio)
            .ScriviParametro("CRIFIUTI", Archivio.Carta)
        End With
    End Sub

    ''' <summary>
    ''' The query runs on the main database that Apri opened, and its result comes back as a String,
    ''' so callers convert it with CInt, CDec or CBool.
    ''' </summary>
    Private Shared Function Valore(sql As String) As String
        Return VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql)
    End Function

    ''' <summary>The company of Archivio opened in Aziende, as a row of the main list opens it.</summary>
    Private Shared Function ApriAzienda() As Aziende
        ' ScambioDati is set before the form is created, to pass the record it opens; the tests
        ' below use "" for a new record and a reference for an existing one.
        VariabiliCostanti.Sistema.ScambioDati = "1"
        Dim frm As New Aziende
        frm.Show()
        ' Archivio leaves out what the form requires on saving: phone, fax and tax code.
        frm.Telefono.Text = "02 1234"
        frm.Fax.Text = "02 1235"
        frm.CodiceFiscale.Text = "RSSMRA80A01F205X"
        Return frm
    End Function

    ''' <summary>The carrier unit of that company opened in UnitàLocali, as the unit list opens it.</summary>
    Private Shared Function ApriUnità(aziende As Aziende) As UnitàLocali
        VariabiliCostanti.Sistema.ScambioDati = CStr(Archivio.Trasportatore)
        ' Nation and MUD flag come from the company form, so this needs an Aziende already shown,
        ' as ApriAzienda gives.
        Dim frm As New UnitàLocali With {.NazioneAzienda = aziende.Nazione.Text, .AziendaIsMudEnabled = aziende.Mud.Checked}
        frm.Show()
        Return frm
    End Function

    <Test>
    Public Sub Azienda_NuovaSalvataERiletta()
        ' An empty ScambioDati opens Aziende on a blank, new company.
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim frm As New Aziende
        frm.Show()
        ' The handlers given to Quando act on the form of that type once it opens, and the texts
        ' dialoghi gathers go into each failure message, so a refused save shows what the program
        ' said.
        Using dialoghi As New Dialoghi
            ' The municipality search fills town, province and CAP and the main site's ISTAT code.
            dialoghi.Quando(Of RicercaComuni)(Sub(d)
                                                   ' The search hands back its choice through
                                                   ' ScambioDati before closing; code 015146 is what
                                                   ' later reads back as province MI and as the main
                                                   ' site's IstatComune.
                                                   VariabiliCostanti.Sistema.ScambioDati = "015146"
                                                   d.Close()
                                               End Sub)
            frm.CercaComuneAzienda.PerformClick()
            ' The ISTAT activity search ("..."): a code picked with Seleziona, and the form still answers.
            dialoghi.Quando(Of frmRicerca)(Sub(r)
                                                r.txtStringa.Text = "38.12"
                                                r.cmdRicerca.PerformClick()
                                                ' Searching "38.12" and then choosing Seleziona
                                                ' fills the field with the full code "38.12.00",
                                                ' checked on the next line.
                                                r.cmdSeleziona.PerformClick()
                                            End Sub)
            frm.cmdCercaCodice.PerformClick()
            Assert.AreEqual("38.12.00", frm.txtCodiceISTAT.Text)
            frm.RagioneSociale.Text = "Beta Spa"
            frm.Indirizzo.Text = "Corso Italia"
            frm.NumeroCivico.Text = "7"
            frm.Telefono.Text = "02 1234"
            frm.Fax.Text = "02 1235"
            frm.CodiceFiscale.Text = "RSSMRA80A01F205X"
            ' Leaving the fields copies the address to the main site.
            frm.ValidateChildren()
            ' A save that succeeds closes the form, so IsDisposed is the sign that Conferma went
            ' through; a refusal leaves it open and its messages in dialoghi.Testi.
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using

        ' MAX(AZIENDA) finds the company just saved, given that it takes a higher code than
        ' Archivio's company 1.
        Dim id As Integer = CInt(Valore("SELECT MAX(AZIENDA) FROM AZIENDE"))
        Dim letta As New Azienda(id)
        Assert.AreEqual("Beta Spa", letta.RagioneSociale)
        Assert.AreEqual("Corso Italia", letta.Indirizzo)
        Assert.AreEqual("MI", letta.Provincia)
        Assert.AreEqual("RSSMRA80A01F205X", letta.CodiceFiscale)
        Assert.AreEqual("38.12.00", letta.IstatAttivita)
        ' The main site takes the company's name, address and municipality, as a producer.
        Assert.AreEqual(1, letta.ListaUnitàLocali.Count)
        ' With Count at 1, index 1 fetches the only unit, so this list is read from 1.
        Dim sede As UnitàLocale = letta.ListaUnitàLocali(1)
        Assert.AreEqual("Beta Spa", sede.NomeInsediamento)
        Assert.AreEqual("Corso Italia", sede.Indirizzo)
        Assert.AreEqual("015146", sede.IstatComune)
        Assert.AreEqual(UnitàLocale.TipologiaAttività.AttivitàProduttore, sede.TipoAttività)
    End Sub

    <Test>
    Public Sub UnitaLocale_AggiuntaAllAziendaESalvata()
        Dim frm As Aziende = ApriAzienda()
        Using dialoghi As New Dialoghi
            dialoghi.Quando(Of UnitàLocali)(Sub(u)
                                                 ' Ticking option 1 of TipoAttività is what reads
                                                 ' back below as AttivitàTrasporto.
                                                 u.TipoAttività(1).Checked = True
                                                 u.NomeInsediamento.Text = "Alfa Deposito"
                                                 u.Indirizzo.Text = "Via Po"
                                                 u.NumeroCivico.Text = "9"
                                                 u.Cap.Text = "20100"
                                                 u.Comune.Text = "Milano"
                                                 u.Provincia.Text = "MI"
                                                 u.IstatComune.Text = "015146"
                                                 u.chkIsGiacenzaLocked.Checked = True
                                                 u.Conferma.PerformClick()
                                                 ' Closes the dialog only if Conferma left it open,
                                                 ' so the test goes on and the count check fails with
                                                 ' the collected texts instead of hanging.
                                                 If u.Visible Then u.Close()
                                             End Sub)
            ' "Nuova Unità Locale..." on the units tab.
            frm.Cartella.SelectedIndex = 2
            frm.cmdNewUL.PerformClick()
            ' The new unit is already counted in VariabiliCostanti.UnitàLocaliAzienda before the
            ' company is confirmed; after Conferma the company read back from the database holds
            ' the same 4.
            Assert.AreEqual(4, VariabiliCostanti.UnitàLocaliAzienda.Count, String.Join(", ", dialoghi.Testi))
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using

        Dim letta As New Azienda(1)
        Assert.AreEqual(4, letta.ListaUnitàLocali.Count)
        ' The unit is found by its name, since its reference is given by the program on saving.
        Dim id As Integer = CInt(Valore("SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE NOME_INSEDIAMENTO = 'Alfa Deposito'"))
        Dim unita As New UnitàLocale(id)
        Assert.AreEqual(1, unita.Azienda)
        Assert.AreEqual("Via Po", unita.Indirizzo)
        Assert.AreEqual(UnitàLocale.TipologiaAttività.AttivitàTrasporto, unita.TipoAttività)
        ' "Proteggi Esistenze Iniziali" is saved with the unit.
        Assert.IsTrue(CBool(Valore("SELECT IsGiacenzaLocked FROM UNITA_LOCALI WHERE RIFERIMENTO = " & id)))
    End Sub

    <Test>
    Public Sub Autista_SalvatoConLUnita()
        Dim frm As Aziende = ApriAzienda()
        Dim unita As UnitàLocali = ApriUnità(frm)
        Using dialoghi As New Dialoghi
            dialoghi.Quando(Of Autisti)(Sub(a)
                                             a.Nominativo.Text = "Rossi Mario"
                                             a.NumeroPatente.Text = "MI123456"
                                             ' Entry 2 of the licence category list is the one
                                             ' read back as "C" below.
                                             a.CategoriaPatente.SelectedIndex = 2
                                             a.DataNascita.Value = New Date(1970, 5, 1)
                                             a.Conferma.PerformClick()
                                             If a.Visible Then a.Close()
                                         End Sub)
            ' A double-click on the "(Nuovo)" row of the drivers list, on the transport tab.
            unita.Cartella.SelectedIndex = 1
            ' The double-click works on the focused row, so the "(Nuovo)" row is focused first.
            unita.ElencoAutisti.FocusedItem = unita.ElencoAutisti.Items(0)
            ' OnDoubleClick is protected, so it is invoked by reflection to raise the list's
            ' DoubleClick as a user would.
            GetType(Windows.Forms.Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(unita.ElencoAutisti, {EventArgs.Empty})
            ' Two rows: the "(Nuovo)" row plus the driver just entered.
            Assert.AreEqual(2, unita.ElencoAutisti.Items.Count, String.Join(", ", dialoghi.Testi))
            ' The unit form is confirmed first and the company form after it, and only then is the
            ' driver read back.
            unita.Conferma.PerformClick()
            Assert.IsTrue(unita.IsDisposed, String.Join(", ", dialoghi.Testi))
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using

        Dim letta As New UnitàLocale(Archivio.Trasportatore)
        Assert.AreEqual(1, letta.ListaAutisti.Count)
        Dim autista As Autista = letta.ListaAutisti(1)
        Assert.AreEqual("Rossi Mario", autista.Nominativo)
        Assert.AreEqual("MI123456", autista.NumeroPatente)
        Assert.AreEqual("C", autista.CategoriaPatente)
        ' DataNascita is a String (the next tests assign it with CStr), so it goes through CDate,
        ' and .Date drops any time part before comparing.
        Assert.AreEqual(New Date(1970, 5, 1), CDate(autista.DataNascita).Date)
    End Sub

    <Test>
    Public Sub Autista_SenzaDateSiApreInModifica()
        ' A driver stored without birth and issue dates, opened from the unit's drivers list.
        Dim senzaDate As New Autista With {.Riferimento = 900, .UnitàLocale = Archivio.Trasportatore, .Nominativo = "Bianchi Luca", .NumeroPatente = "MI9", .CategoriaPatente = "C", .Scadenza = New Date(2030, 1, 1)}
        senzaDate.Inserisci()
        ' Inserisci writes the dates; clearing them afterwards with SQL leaves the NULL columns
        ' the form must cope with.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE AUTISTI SET DATA_NASCITA = NULL, DATA_RILASCIO = NULL WHERE RIFERIMENTO = 900")
        VariabiliCostanti.AutistiUnitàLocale = New UnitàLocale(Archivio.Trasportatore).ListaAutisti
        ' "1" is not the driver's reference 900, so the form picks the driver by its position in
        ' AutistiUnitàLocale, here the only one.
        VariabiliCostanti.Sistema.ScambioDati = "1"
        Using a As New Autisti
            a.Show()
            ' Passing means Show did not fail on the missing dates and still loaded the driver's
            ' name.
            Assert.AreEqual("Bianchi Luca", a.Nominativo.Text)
        End Using
    End Sub

    <Test>
    Public Sub Autista_ModificaNonValidaEAnnullataLasciaIlDatoDiPrima()
        Dim autista As New Autista With {.Riferimento = 900, .Nominativo = "Bianchi Luca", .NumeroPatente = "MI9", .CategoriaPatente = "C", .DataNascita = CStr(New Date(1970, 5, 1)), .DataRilascio = CStr(New Date(1990, 5, 1)), .Scadenza = New Date(2030, 1, 1)}
        ' The list holds only this object, built in memory, so the check below sees whether the
        ' form wrote into it.
        VariabiliCostanti.AutistiUnitàLocale = New Collection
        VariabiliCostanti.AutistiUnitàLocale.Add(autista)
        VariabiliCostanti.Sistema.ScambioDati = "1"
        Using dialoghi As New Dialoghi
            Using a As New Autisti
                a.Show()
                ' The licence number is required: the check refuses it, then the user cancels.
                a.NumeroPatente.Text = ""
                a.Conferma.PerformClick()
                Assert.AreEqual(1, dialoghi.Messaggi.Count)
                a.Annulla.PerformClick()
            End Using
        End Using
        ' The object keeps "MI9": the blank number the form refused, then cancelled, never reached
        ' it.
        Assert.AreEqual("MI9", autista.NumeroPatente)
    End Sub

    <Test>
    Public Sub UnitaLocale_TipoTrattamentoToltoESalvato()
        ' The first flag of TIPI_TRATTAMENTO is 'S', so the form shows TipoTrattamento(0) ticked;
        ' the data class reads the same flag as TipoTrattamento(1).
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET TIPI_TRATTAMENTO = 'SNNNNNNNNNNNNNNNNNNN' WHERE RIFERIMENTO = " & Archivio.Trasportatore)
        Dim frm As Aziende = ApriAzienda()
        Dim unita As UnitàLocali = ApriUnità(frm)
        Using dialoghi As New Dialoghi
            Assert.IsTrue(unita.TipoTrattamento(0).Checked)
            unita.TipoTrattamento(0).Checked = False
            unita.Conferma.PerformClick()
            Assert.IsTrue(unita.IsDisposed, String.Join(", ", dialoghi.Testi))
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using
        Assert.IsFalse(New UnitàLocale(Archivio.Trasportatore).TipoTrattamento(1))
    End Sub

    <Test>
    Public Sub UnitaLocale_ModificaNonValidaEAnnullataLasciaIlDatoDiPrima()
        Dim frm As Aziende = ApriAzienda()
        Dim unita As UnitàLocali = ApriUnità(frm)
        ' The company's units are kept under the unit reference as a String key; this is the same
        ' object the unit form works on.
        Dim salvata As UnitàLocale = VariabiliCostanti.UnitàLocaliAzienda(CStr(Archivio.Trasportatore))
        Dim nome As String = salvata.NomeInsediamento
        Using dialoghi As New Dialoghi
            ' The address is required: the check refuses it, then the user cancels.
            unita.NomeInsediamento.Text = "Altro nome"
            unita.Indirizzo.Text = ""
            unita.Conferma.PerformClick()
            Assert.AreEqual(1, dialoghi.Messaggi.Count)
            unita.Annulla.PerformClick()
        End Using
        ' The company is closed without Conferma, so nothing of this edit is saved.
        frm.Close()
        Assert.AreEqual(nome, salvata.NomeInsediamento)
    End Sub

    <Test>
    Public Sub PersonaDaContattare_SalvataConLUnita()
        Dim frm As Aziende = ApriAzienda()
        Dim unita As UnitàLocali = ApriUnità(frm)
        Using dialoghi As New Dialoghi
            dialoghi.Quando(Of FormPersoneDaContattare)(Sub(p)
                                                             p.txtNome.Text = "Anna"
                                                             p.txtCognome.Text = "Bianchi"
                                                             p.txtRuolo.Text = "Responsabile ambiente"
                                                             ' cmdAdd files the contact in the list, then cmdOK
                                                             ' closes the window and the unit keeps it.
                                                             p.cmdAdd.PerformClick()
                                                             p.cmdOK.PerformClick()
                                                         End Sub)
            unita.cmdContatti.PerformClick()
            unita.Conferma.PerformClick()
            Assert.IsTrue(unita.IsDisposed, String.Join(", ", dialoghi.Testi))
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using

        Dim letta As New UnitàLocale(Archivio.Trasportatore)
        Assert.AreEqual(1, letta.PersoneDaContattare.Count)
        ' Unlike the drivers, PersoneDaContattare is read from index 0.
        Assert.AreEqual("Anna", letta.PersoneDaContattare(0).Nome)
        Assert.AreEqual("Bianchi", letta.PersoneDaContattare(0).Cognome)
        Assert.AreEqual("Responsabile ambiente", letta.PersoneDaContattare(0).Ruolo)
    End Sub

    <Test>
    Public Sub Rifiuto_SalvatoConSogliaPerUnita()
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim frm As New Rifiuti
        frm.Show()
        Dim id As Integer
        Using dialoghi As New Dialoghi
            frm.ClassificazioneEuropea.Text = "080318"
            frm.Descrizione.Text = "Toner esauriti"
            frm.TipoRifiuto.SelectedIndex = 0
            frm.StatoFisico.SelectedIndex = 0
            frm._UnitàMisura_0.Checked = True
            ' The unit search picks the producer; Aggiungi files its threshold for the new waste.
            dialoghi.Quando(Of RicercaUnitàLocali)(Sub(r)
                                                        ' The unit search returns the producer through
                                                        ' ScambioDati, as the municipality search does.
                                                        VariabiliCostanti.Sistema.ScambioDati = CStr(Archivio.Produttore)
                                                        r.Close()
                                                    End Sub)
            ' The thresholds tab is selected before its buttons are clicked.
            frm.TabControl1.SelectedTab = frm.tabGestione
            frm.cmdSelectUL.PerformClick()
            frm.txtSogliaMaxGiacenza.Text = "1500"
            frm.cmdAdd.PerformClick()
            Assert.AreEqual(1, frm.dgvSoglie.Rows.Count)
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
            ' The new waste is found by its European code, since its reference is given by the
            ' program on saving.
            id = CInt(Valore("SELECT RIFERIMENTO FROM RIFIUTI WHERE CODICE = '080318'"))
            Assert.AreEqual("Toner esauriti", New Rifiuto(id).Descrizione)
            ' The threshold of 1500 is filed against the producer unit and the new waste together.
            Assert.AreEqual(1500D, CDec(Valore("SELECT SogliaMaxGiacenza FROM GestioneRifiuti WHERE UnitaLocale = " & Archivio.Produttore & " AND Rifiuto = " & id)))

            ' Reopened, Rimuovi drops the selected threshold.
            VariabiliCostanti.Sistema.ScambioDati = CStr(id)
            frm = New Rifiuti
            frm.Show()
            frm.TabControl1.SelectedTab = frm.tabGestione
            Assert.AreEqual(1, frm.dgvSoglie.Rows.Count)
            frm.dgvSoglie.Rows(0).Selected = True
            ' Rimuovi acts on the selected row, so row 0 is selected first.
            frm.cmdRemove.PerformClick()
            Assert.AreEqual(0, frm.dgvSoglie.Rows.Count)
            frm.Close()
        End Using

        ' A threshold given to a new waste that is then cancelled goes with it.
        Using dialoghi As New Dialoghi
            dialoghi.Quando(Of RicercaUnitàLocali)(Sub(r)
                                                        VariabiliCostanti.Sistema.ScambioDati = CStr(Archivio.Produttore)
                                                        r.Close()
                                                    End Sub)
            ' Set after Quando but before New: the handler changes ScambioDati only later, once
            ' the unit search opens.
            VariabiliCostanti.Sistema.ScambioDati = ""
            frm = New Rifiuti
            frm.Show()
            frm.TabControl1.SelectedTab = frm.tabGestione
            frm.cmdSelectUL.PerformClick()
            frm.txtSogliaMaxGiacenza.Text = "700"
            frm.cmdAdd.PerformClick()
            Assert.AreEqual(1, frm.dgvSoglie.Rows.Count)
            ' Annulla leaves the new waste unsaved, and its threshold of 700 must not stay behind
            ' either.
            frm.Annulla.PerformClick()
        End Using
        ' Counting the whole table checks both rows at once: the 1500 one removed with Rimuovi and
        ' the 700 one of the cancelled waste.
        Assert.AreEqual("0", Valore("SELECT COUNT(*) FROM GestioneRifiuti"))
    End Sub

    <Test>
    Public Sub RicercaRifiuti_AzzeraTogliLeClassiDiPericolo()
        ' The waste search of the toolbar Trova: Azzera clears every ticked hazard class, and Cerca
        ' then finds the wastes with no filter.
        Dim frm As New RicercaRifiuti
        frm.Show()
        ' Two hazard classes are ticked, at positions 3 and 4, so that Azzera has something to
        ' clear.
        frm.chkClassePericolo.SetItemChecked(3, True)
        frm.chkClassePericolo.SetItemChecked(4, True)
        frm.cmdClear.PerformClick()
        Assert.AreEqual(0, frm.chkClassePericolo.CheckedIndices.Count)
        frm.cmdOK.PerformClick()
        ' An empty Filtro means Cerca ran with no condition at all.
        Assert.AreEqual("", frm.Filtro)
        frm.Close()
    End Sub
End Class
