' Module Libreria as the program calls it: the checks that refuse deleting a company, a waste or a
' material in use (MenuPrincipale.CancellaDati), the active year, and the data
' checks that Mud_Automatico runs before it builds the MUD archives.
Imports LorreNor

<TestFixture>
Public Class LibreriaTests

#Region "Archivi di prova, scritti con le classi del programma"

    ''' <summary>A local unit as the UnitàLocali form leaves it before its company is saved.</summary>
    Friend Shared Function NuovaUnita(nome As String, istat As String) As UnitàLocale
        Dim u As New UnitàLocale
        u.Riferimento = -1
        u.NomeInsediamento = nome
        u.Indirizzo = "VIA ROMA"
        u.NumeroCivico = "1"
        u.Cap = "20100"
        u.Comune = "MILANO"
        u.Provincia = "MI"
        u.Nazione = "ITALIA"
        u.IstatComune = istat
        u.Telefono = "02123456"
        Return u
    End Function

    ''' <summary>A company saved with Azienda.Aggiorna, as the Aziende form saves it.</summary>
    Friend Shared Function NuovaAzienda(ragioneSociale As String, istatAttivita As String, addetti As Short, ParamArray unita() As UnitàLocale) As Azienda
        Dim a As New Azienda
        a.RagioneSociale = ragioneSociale
        a.Indirizzo = "VIA ROMA"
        a.NumeroCivico = "1"
        a.Cap = "20100"
        a.Comune = "MILANO"
        a.Provincia = "MI"
        a.Nazione = "ITALIA"
        a.Telefono = "02123456"
        a.Fax = "02123457"
        a.CodiceFiscale = "01234567890"
        a.IstatAttivita = istatAttivita
        a.TotaleAddetti = addetti
        a.MesiAttivita = 12
        Dim lista As New Collection
        For Each u As UnitàLocale In unita
            lista.Add(u)
        Next
        a.ListaUnitàLocali = lista
        Assert.IsTrue(a.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Return a
    End Function

    ''' <summary>A non-hazardous waste saved with Rifiuto.Aggiorna, as the Rifiuti form saves it.</summary>
    Friend Shared Function NuovoRifiuto() As Rifiuto
        Dim r As New Rifiuto
        r.Codice = "120101"
        r.Descrizione = "LIMATURA"
        r.Classificazione = 103
        r.StatoFisico = "SOLIDO"
        r.ClassePericolo = ""
        r.UnitàMisura = 1
        r.FattoreKGLT = 1
        r.FattoreKGMC = 0.001
        Assert.IsTrue(r.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Return r
    End Function

    ''' <summary>A transfer between two units of one company, saved with Movimento.Aggiorna, with no 'peso verificato a destino'.</summary>
    Friend Shared Function NuovoTrasferimento(da As UnitàLocale, a As UnitàLocale, rifiuto As Rifiuto) As Movimento
        Dim m As New Movimento
        Dim riga As New RigaMovimento
        m.TipoMovimento = Movimento.TipologiaMovimento.TipologiaTrasferimento
        m.DataMovimento = CStr(New Date(Libreria.GetAnnoCompetenza(), 3, 1))
        m.Detentore = da.Riferimento
        m.Trasportatore = a.Riferimento
        m.Destinatario = a.Riferimento
        riga.Rifiuto = rifiuto.Riferimento
        riga.Quantità = 100
        riga.NumeroFormulario = "FIR 1"
        riga.DataFormulario = m.DataMovimento
        ' The movement line editor stores its check box as "True"/"False" and its text boxes as "".
        riga.FormularioAnnullato = CStr(False)
        riga.NumeroSerieSpedizione = ""
        m.ListaRighe.Add(riga)
        Assert.IsTrue(m.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Return m
    End Function

    ''' <summary>A recovered material saved through the Materiali form; gives its Id_Materiale.</summary>
    Friend Shared Function NuovoMateriale(codice As String) As Integer
        VariabiliCostanti.Sistema.ScambioDati = ""
        Using f As New Materiali
            f.Show()
            f.CodiceMateriale.Text = codice
            f.DescrizioneMateriale.Text = "MATERIALE " & codice
            f.TipologiaMateriale.SelectedIndex = 0
            f.Conferma.PerformClick()
        End Using
        Return CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Id_Materiale FROM MATERIALI WHERE Cod_Materiale = '" & codice & "'"))
    End Function

    ''' <summary>
    ''' Runs azione on the next visible form of type T (a modal dialog the code under test opens),
    ''' then closes it. Dispose the timer given back once the call that may open it has returned.
    ''' </summary>
    Friend Shared Function AlProssimoDialogo(Of T As Windows.Forms.Form)(azione As Action(Of T)) As Windows.Forms.Timer
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim trovato As T = Nothing
                For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                    If TypeOf f Is T AndAlso f.Visible Then trovato = DirectCast(f, T)
                Next
                If trovato Is Nothing Then Exit Sub
                timer.Stop()
                azione(trovato)
                trovato.Close()
            End Sub
        timer.Start()
        Return timer
    End Function

#End Region

    ''' <summary>
    ''' UnitaLocaliNonCorrette as Mud_Automatico calls it; the lines ControlloMud shows (none when
    ''' it is not shown), checked against the result.
    ''' </summary>
    Private Shared Function UnitaMostrateDaControlloMud(idUnita As Integer) As List(Of String)
        Dim elenco As New List(Of String)
        Dim timer As Windows.Forms.Timer = AlProssimoDialogo(Of ControlloMud)(
            Sub(f)
                For Each voce As Object In f.List1.Items
                    elenco.Add(f.List1.GetItemText(voce))
                Next
            End Sub)
        Dim esito As Boolean = Libreria.UnitaLocaliNonCorrette(idUnita, False)
        timer.Dispose()
        Assert.AreEqual(esito, elenco.Count > 0)
        Return elenco
    End Function

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        ' The active year written as the start sequence writes it (the start test may leave another one).
        VariabiliCostanti.FunzioniParametri.ScriviParametro(VariabiliCostanti.ParAnnoCompetenza, Today.Year)
    End Sub

    <Test>
    Public Sub AziendaUtilizzata_RifiutaLaCancellazioneSoloSeUnaSuaUnitaELavorata()
        Dim libera As Azienda = NuovaAzienda("LIBERA SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"))
        Dim usata As Azienda = NuovaAzienda("USATA SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"), NuovaUnita("DEPOSITO", "015146"))
        Dim unita As Collection = usata.ListaUnitàLocali
        NuovoTrasferimento(unita(1), unita(2), NuovoRifiuto())

        ' CancellaDati reads the id from the list's text and passes it as Azienda.aa.
        Assert.IsFalse(Libreria.Azienda_Utilizzata(libera.aa))
        Assert.IsTrue(Libreria.Azienda_Utilizzata(usata.aa))

        ' The delete CancellaDati then runs removes the company with its units.
        Dim daCancellare As New Azienda
        daCancellare.aa = libera.aa
        Assert.IsTrue(daCancellare.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione))
        Assert.IsFalse(New Azienda(libera.aa).Esiste())
        Assert.AreEqual("0", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM UNITA_LOCALI WHERE AZIENDA = " & libera.aa))
    End Sub

    <Test>
    Public Sub CancellazioneAzienda_ConFiltroAttivitaTogliTutteLeUnita()
        Dim azienda As Azienda = NuovaAzienda("FILTRATA SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"))
        ' The carrier search of a movement leaves this filter set; the unit is a producer.
        VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 1 "
        Try
            Dim daCancellare As New Azienda
            daCancellare.aa = azienda.aa
            Assert.IsTrue(daCancellare.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione))
        Finally
            VariabiliCostanti.FunzioniArchivi.FiltroAttività = ""
        End Try
        Assert.AreEqual("0", VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM UNITA_LOCALI WHERE AZIENDA = " & azienda.aa))
    End Sub

    <Test>
    Public Sub RifiutoUtilizzato_DopoUnMovimento()
        Dim azienda As Azienda = NuovaAzienda("PRODUTTORE SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"), NuovaUnita("DEPOSITO", "015146"))
        Dim rifiuto As Rifiuto = NuovoRifiuto()
        Dim unita As Collection = azienda.ListaUnitàLocali

        ' CancellaDati passes the list's text, the waste's reference.
        Assert.IsFalse(Libreria.Rifiuto_Utilizzato(CStr(rifiuto.Riferimento)))
        NuovoTrasferimento(unita(1), unita(2), rifiuto)
        Assert.IsTrue(Libreria.Rifiuto_Utilizzato(CStr(rifiuto.Riferimento)))
    End Sub

    <Test>
    Public Sub MaterialeUtilizzato_DopoUnDDT()
        Dim azienda As Azienda = NuovaAzienda("RECUPERI SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"), NuovaUnita("DEPOSITO", "015146"))
        Dim usato As Integer = NuovoMateriale("M1")
        Dim libero As Integer = NuovoMateriale("M2")
        Dim ddt As New DDT

        ddt.Numero = 1
        ddt.Data = Today
        ddt.TipoDocumento = "C"c
        ddt.Cedente = azienda.ListaUnitàLocali(1)
        ddt.Cessionario = azienda.ListaUnitàLocali(2)
        ddt.details.Add(New DDTDetail(usato, "M1", 10, 0))
        ddt.SaveToDB()

        ' CancellaDati passes the list's first column as a Short.
        Assert.IsTrue(Libreria.Materiale_Utilizzato(CShort(usato)))
        Assert.IsFalse(Libreria.Materiale_Utilizzato(CShort(libero)))
    End Sub

    <Test>
    Public Sub GetAnnoCompetenza_SegueIlCambioAnno()
        ' After the parameter write of SetUp.
        Assert.AreEqual(Today.Year, Libreria.GetAnnoCompetenza())

        ' The AnnoCompetenza form steps back one year, without recalculating the stock.
        Using f As New AnnoCompetenza
            f.Show()
            f.Anno.Value = Today.Year - 1
            f.Conferma.PerformClick()
        End Using
        Assert.AreEqual(Today.Year - 1, Libreria.GetAnnoCompetenza())
    End Sub

    <Test>
    Public Sub ControlliMud_AziendaUnitaEPesoDestino()
        Dim corretta As Azienda = NuovaAzienda("DICHIARANTE SRL", "38.11.00", 5, NuovaUnita("SEDE", "015146"), NuovaUnita("CANTIERE", ""))
        Dim senzaAteco As Azienda = NuovaAzienda("SENZA ATECO SRL", "", 5, NuovaUnita("SEDE", "015146"))
        Dim senzaAddetti As Azienda = NuovaAzienda("SENZA ADDETTI SRL", "38.11.00", 0, NuovaUnita("SEDE", "015146"))
        Dim sede As UnitàLocale = corretta.ListaUnitàLocali(1)
        Dim cantiere As UnitàLocale = corretta.ListaUnitàLocali(2)
        Dim anno As String = CStr(Libreria.GetAnnoCompetenza())
        Dim elenco As List(Of String)

        ' Mud_Automatico passes the declaring unit.
        Assert.IsFalse(Libreria.AziendaNonCorretta(sede.Riferimento, anno))
        Assert.IsTrue(Libreria.AziendaNonCorretta(CType(senzaAteco.ListaUnitàLocali(1), UnitàLocale).Riferimento, anno), "ISTAT activity code")
        Assert.IsTrue(Libreria.AziendaNonCorretta(CType(senzaAddetti.ListaUnitàLocali(1), UnitàLocale).Riferimento, anno), "employees")

        ' Without movements only the declaring unit is checked, and it is correct.
        Assert.IsEmpty(UnitaMostrateDaControlloMud(sede.Riferimento), "declaring unit")
        Assert.IsFalse(Libreria.EsistePesoDestinoaZero(sede.Riferimento, anno), "no movements")

        ' A movement to a unit without ISTAT code: ControlloMud lists that unit only.
        NuovoTrasferimento(sede, cantiere, NuovoRifiuto())
        elenco = UnitaMostrateDaControlloMud(sede.Riferimento)
        Assert.AreEqual(1, elenco.Count, "unit of the movement")
        StringAssert.Contains("CANTIERE", elenco(0))

        ' The movement has no destination weight until Mud_Automatico fills it in.
        Assert.IsTrue(Libreria.EsistePesoDestinoaZero(sede.Riferimento, anno), "weight not given")
        Assert.IsFalse(Libreria.EsistePesoDestinoaZero(sede.Riferimento, CStr(CInt(anno) - 1)))
        VariabiliCostanti.FunzioniDatabase.AggiornaPesoDestino(sede.Riferimento, anno)
        Assert.IsFalse(Libreria.EsistePesoDestinoaZero(sede.Riferimento, anno))
    End Sub

End Class
