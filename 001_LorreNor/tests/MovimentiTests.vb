' The movement form Movimenti: a movement entered with its lines through the
' form and the line editor, read back through Movimento, its register entries and stock, and its
' delete; then the rules Movimento.Aggiorna applies when the form saves.
Imports LorreNor

<TestFixture>
Public Class MovimentiTests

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
    End Sub

    Private Shared Function Conta(sql As String) As Integer
        Return CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql))
    End Function

    <Test>
    Public Sub Movimento_ConDueRighe_SalvatoRilettoEdEliminato()
        Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Archivio.Produttore)
        Dim numero As Integer

        Using dialoghi As New Dialoghi
            ' A line given up with Annulla once its waste is chosen adds nothing.
            dialoghi.Quando(Of RigheMovimento)(Sub(editor)
                                                   editor.Rifiuto.SelectedIndex = 0
                                                   editor._Quantità_0.Text = "50"
                                                   editor.Annulla.PerformClick()
                                               End Sub)
            frm.NuovaRiga.PerformClick()
            Assert.AreEqual(0, frm.Elenco.Items.Count)
            Archivio.AggiungiRighe(frm, dialoghi, 300, 200)
            frm.Conferma.PerformClick()
            Assert.IsEmpty(dialoghi.Testi)
        End Using
        Assert.IsTrue(frm.IsDisposed, "Conferma closes the form after saving")
        numero = frm.DatiMovimento.NumeroMovimento

        Dim letto As New Movimento(numero)
        Assert.AreEqual(Movimento.TipologiaMovimento.TipologiaProduzione, letto.TipoMovimento)
        Assert.AreEqual(Archivio.Produttore, letto.Detentore)
        Assert.AreEqual(2, letto.ListaRighe.Count)
        Assert.AreEqual(300, CType(letto.ListaRighe(1), RigaMovimento).Quantità)
        Assert.AreEqual(200, CType(letto.ListaRighe(2), RigaMovimento).Quantità)
        ' Production loads each line on the holder's register, and the stock grows by both lines.
        Assert.AreEqual(2, Conta("SELECT COUNT(*) FROM REGISTRI WHERE NUMERO_MOVIMENTO = " & numero & " AND UNITA_LOCALE = " & Archivio.Produttore & " AND CARICO = TRUE"))
        Assert.AreEqual(500D, VariabiliCostanti.FunzioniArchivi.GetGiacenzaRifiutoAllaData(Archivio.Produttore, Archivio.Carta, Today))

        ' Reopened from its number, the movement is deleted from the form after confirmation.
        VariabiliCostanti.Sistema.ScambioDati = CStr(numero)
        frm = New Movimenti
        frm.Show()
        Assert.AreEqual(2, frm.Elenco.Items.Count)
        Using dialoghi As New Dialoghi(System.Windows.Forms.DialogResult.Yes)
            frm.Elimina.PerformClick()
            Assert.AreEqual(1, dialoghi.Messaggi.Count)
        End Using
        Assert.IsTrue(frm.IsDisposed)
        Assert.IsFalse(New Movimento(numero).Esiste())
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero))
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM REGISTRI WHERE NUMERO_MOVIMENTO = " & numero))
    End Sub

    <Test>
    Public Sub Riga_FormularioAnnullatoSenzaQuantita_Aggiunta()
        Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Archivio.Produttore)
        Using dialoghi As New Dialoghi
            ' A cancelled form may leave the quantity empty.
            dialoghi.Quando(Of RigheMovimento)(Sub(editor)
                                                   editor.Rifiuto.SelectedIndex = 0
                                                   editor._Quantità_0.Text = ""
                                                   editor.chkFormularioAnnullato.Checked = True
                                                   editor.Conferma.PerformClick()
                                                   If editor.Visible Then editor.Close()
                                               End Sub)
            frm.NuovaRiga.PerformClick()
            Assert.AreEqual(1, frm.Elenco.Items.Count, String.Join(", ", dialoghi.Testi))
        End Using
        frm.Close()
    End Sub

    <Test>
    Public Sub Conferma_SenzaLeParti_RifiutaIlMovimento()
        Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico)

        Using dialoghi As New Dialoghi
            Archivio.AggiungiRighe(frm, dialoghi, 100)
            ' An unload needs holder, carrier and destination; each missing one stops the save.
            frm.Conferma.PerformClick()
            frm.ImpostaUnitàLocale(0, Archivio.Produttore)
            frm.Conferma.PerformClick()
            frm.ImpostaUnitàLocale(1, Archivio.Trasportatore)
            frm.Conferma.PerformClick()
            Assert.AreEqual({"Controllo Detentore", "Controllo trasportatore", "Controllo Destinatario"}, dialoghi.Messaggi.ToArray(), String.Join(", ", dialoghi.Testi))
        End Using
        Assert.IsFalse(frm.IsDisposed)
        Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM TESTATA_MOVIMENTI"))
        frm.Close()
    End Sub

    <Test>
    Public Sub Scarico_OltreLaGiacenza_RifiutatoSalvoCaricoAutomaticoOControlloDisattivato()
        Dim frm As Movimenti
        Dim scarico As Movimento
        Using dialoghi As New Dialoghi
            ' 1000 kg produced by the holder.
            frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Archivio.Produttore)
            Archivio.AggiungiRighe(frm, dialoghi, 1000)
            frm.Conferma.PerformClick()

            ' 1500 kg unloaded against 1000 in stock: refused.
            frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio)
            Archivio.AggiungiRighe(frm, dialoghi, 1500)
            frm.Conferma.PerformClick()
            Assert.AreEqual({"Attenzione"}, dialoghi.Messaggi.ToArray(), String.Join(", ", dialoghi.Testi))
            Assert.IsFalse(frm.IsDisposed)
            frm.Close()

            ' With CaricoAutomatico the unload is preceded by a load of its lines for the holder,
            ' which its lines refer to: the stock covers it.
            VariabiliCostanti.CaricoAutomatico = True
            frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio)
            Archivio.AggiungiRighe(frm, dialoghi, 1500)
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
            scarico = New Movimento(frm.DatiMovimento.NumeroMovimento)
            VariabiliCostanti.CaricoAutomatico = False

            ' 1500 kg again against the 1000 left: DisabilitaControlloGiacenza=S lets it through.
            With VariabiliCostanti.FileConfigurazione
                .Scrivi(.SezioneConfigurazione, "DisabilitaControlloGiacenza", "S")
                frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio)
                Archivio.AggiungiRighe(frm, dialoghi, 1500)
                frm.Conferma.PerformClick()
                Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
            End With
            Assert.AreEqual({"Attenzione"}, dialoghi.Messaggi.ToArray(), String.Join(", ", dialoghi.Testi))
        End Using

        Dim automatico As New Movimento(scarico.NumeroMovimento - 1)
        Assert.AreEqual(Movimento.TipologiaMovimento.TipologiaScarico, scarico.TipoMovimento)
        Assert.AreEqual(Movimento.TipologiaMovimento.TipologiaProduzione, automatico.TipoMovimento)
        Assert.AreEqual(Archivio.Produttore, automatico.Detentore)
        Assert.AreEqual(1500, CType(automatico.ListaRighe(1), RigaMovimento).Quantità)
        Assert.AreEqual(CStr(automatico.NumeroMovimento), CType(scarico.ListaRighe(1), RigaMovimento).RiferimentiCarico)
        Assert.AreEqual(4, Conta("SELECT COUNT(*) FROM TESTATA_MOVIMENTI"))
    End Sub

    <Test>
    Public Sub Trattamento_Eliminato_NonLasciaLaTestata()
        VariabiliCostanti.VersioneProduttore = False
        ' The storage unit treats waste here.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET TIPO_ATTIVITA = 3 WHERE RIFERIMENTO = " & Archivio.Stoccaggio)
        Dim frm As Movimenti
        Using dialoghi As New Dialoghi(System.Windows.Forms.DialogResult.Yes)
            With VariabiliCostanti.FileConfigurazione
                .Scrivi(.SezioneConfigurazione, "DisabilitaControlloGiacenza", "S")
            End With
            ' An internal treatment goes through the forced deletion of its sorting data; the
            ' sorting offered on saving it is left.
            dialoghi.Quando(Of Magazzino)(Sub(m) m.Close())
            For Each interno As Boolean In {False, True}
                frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaTrattamento, Archivio.Stoccaggio)
                frm.chkMovimentoInterno.Checked = interno
                Archivio.AggiungiRighe(frm, dialoghi, 100)
                frm.Conferma.PerformClick()
                Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
                Dim numero As Integer = frm.DatiMovimento.NumeroMovimento

                VariabiliCostanti.Sistema.ScambioDati = CStr(numero)
                frm = New Movimenti
                frm.Show()
                frm.Elimina.PerformClick()
                Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
                Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM TESTATA_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero))
                Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero))
                Assert.AreEqual(0, Conta("SELECT COUNT(*) FROM REGISTRI WHERE NUMERO_MOVIMENTO = " & numero))
            Next
        End Using
    End Sub

    <Test>
    Public Sub Produzione_DaTrattamentoInterno_PrendeLaQuantitaDellaCernita()
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET TIPO_ATTIVITA = 3 WHERE RIFERIMENTO = " & Archivio.Stoccaggio)
        With VariabiliCostanti.FileConfigurazione
            .Scrivi(.SezioneConfigurazione, "DisabilitaControlloGiacenza", "S")
        End With
        ' An internal treatment whose sorting gave 80 kg of a material of the same waste.
        Dim numero As Integer = StrumentiTests.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaTrattamento, Today, Archivio.Stoccaggio, 0, 0, Archivio.Carta, 100)
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE TESTATA_MOVIMENTI SET IsMovimentoInterno = -1 WHERE NUMERO_MOVIMENTO = " & numero)
        Archivio.Aggiungi("MATERIALI", "Cod_Materiale", "150101", "Tipo_Materiale", "M", "IdRifiuto", CInt(Archivio.Carta))
        Archivio.Aggiungi("MAGAZZINO_D", "ID_Magazzino", 1, "Anno", Today.Year, "Riga", 1, "Id_Materiale", Conta("SELECT MAX(Id_Materiale) FROM MATERIALI"), "Qta", 80)
        Archivio.Aggiungi("tRegMovInt", "ID_Movimento", numero, "ID_Magazzino", 1, "IsScaricato", True, "Anno", Today.Year)

        ' The line editor of a production that is not internal opens this dialog.
        Using dialoghi As New Dialoghi, f As New SelectMovimentiCaricoGenericForm With {.TipoOperazione = SelectMovimentiCaricoGenericForm.TipoTrattamento.Produzione,
                .RifUnitaLocale = Archivio.Stoccaggio, .idRifiuto = Archivio.Carta, .DataMovimento = Today}
            f.Show()
            f.lvMainView.Items(CStr(numero)).Checked = True
            f.cmdOK.PerformClick()
            Assert.AreEqual(80D, f.Quantita, String.Join(", ", dialoghi.Testi))
            Assert.AreEqual(System.Windows.Forms.DialogResult.OK, f.DialogResult)
        End Using
        ' The line editor of an internal production opens the other dialog, on the same query.
        Using dialoghi As New Dialoghi, f As New SelectMovimentiCaricoForm With {.TipoOperazione = SelectMovimentiCaricoForm.TipoTrattamento.Produzione,
                .RifUnitaLocale = Archivio.Stoccaggio, .idRifiuto = Archivio.Carta, .DataMovimento = Today}
            f.Show()
            f.lvMainView.Items(CStr(numero)).Checked = True
            f.cmdOK.PerformClick()
            Assert.AreEqual(80D, f.Quantita, String.Join(", ", dialoghi.Testi))
        End Using
    End Sub
End Class

''' <summary>
''' The records the movement tests use, written through the program's DAO layer with the columns
''' its forms always fill: one company with a producer (keeping a register), a carrier and a
''' storage unit, and one waste measured in kilograms; and movements entered through the form.
''' </summary>
Friend NotInheritable Class Archivio
    Friend Const Produttore As Short = 1
    Friend Const Trasportatore As Short = 2
    Friend Const Stoccaggio As Short = 3
    Friend Const Carta As Short = 1
    Private Shared m_Formulari As Integer

    Friend Shared Sub Aggiungi(tabella As String, ParamArray campi() As Object)
        Dim rs As Object = VariabiliCostanti.FunzioniDatabase.ApriTabella(tabella)
        rs.AddNew()
        For i As Integer = 0 To campi.Length - 1 Step 2
            rs.Fields(CStr(campi(i))).Value = campi(i + 1)
        Next
        rs.Update()
        rs.Close()
    End Sub

    Private Shared Sub Unità(riferimento As Short, attività As UnitàLocale.TipologiaAttività, nome As String)
        Aggiungi("UNITA_LOCALI", "RIFERIMENTO", riferimento, "AZIENDA", 1, "TIPO_ATTIVITA", attività, "NOME_INSEDIAMENTO", nome,
                 "INDIRIZZO", "Via Roma", "NUMERO_CIVICO", CStr(riferimento), "CAP", "20100", "COMUNE", "Milano", "PROVINCIA", "MI",
                 "NAZIONE", "Italia", "ISTAT_COMUNE", "015146", "CAPACITA_MASSIMA", 0, "NUMERO_REGISTRO", 0, "TEMPORANEO", False,
                 "PREFERITA", False, "IsCessata", False, "StampaRegistro", attività = UnitàLocale.TipologiaAttività.AttivitàProduttore,
                 "RemindStampaRegistro", False, "IsGiacenzaLocked", False)
    End Sub

    Friend Shared Sub Prepara()
        Aggiungi("AZIENDE", "AZIENDA", 1, "RAGIONE_SOCIALE", "Alfa Srl", "INDIRIZZO", "Via Roma", "NUMERO_CIVICO", "1", "CAP", "20100",
                 "COMUNE", "Milano", "PROVINCIA", "MI", "NAZIONE", "Italia", "TIPO_AZIENDA", 0, "MUD", False, "AUTO_CALC", False,
                 "ST_REG", False, "CESSATA", False, "TOTALE_ADDETTI", 1, "ADDETTI_UTENZE_ORDINARIE", 0, "ADDETTI_UTENZE_DIVERSE", 0,
                 "MesiAttivita", 12, "DATA_AUTORIZZAZIONE", Today)
        Unità(Produttore, UnitàLocale.TipologiaAttività.AttivitàProduttore, "Alfa Produzione")
        Unità(Trasportatore, UnitàLocale.TipologiaAttività.AttivitàTrasporto, "Alfa Trasporti")
        Unità(Stoccaggio, UnitàLocale.TipologiaAttività.AttivitàStoccaggio, "Alfa Stoccaggio")
        Aggiungi("RIFIUTI", "RIFERIMENTO", Carta, "CODICE", "150101", "DESCRIZIONE", "Imballaggi in carta", "CLASSIFICAZIONE", 1,
                 "STATO_FISICO", "Solido", "UNITA_MISURA", 1, "FATTORE_KG_LT", 1, "FATTORE_KG_MC", 1, "FATTORE_LT_KG", 1,
                 "FATTORE_LT_MC", 1, "FATTORE_MC_KG", 1, "FATTORE_MC_LT", 1, "CLASSE_PERICOLO", "")
        VariabiliCostanti.ListaRigheMovimento = New Collection
        ' The movements are dated today, in the competence year (a second start may leave another).
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", CStr(Today.Year))
    End Sub

    ''' <summary>A new movement form of one type, shown and with its parties set.</summary>
    Friend Shared Function NuovoMovimento(tipo As Movimento.TipologiaMovimento, ParamArray parti() As Short) As Movimenti
        VariabiliCostanti.TipoMovSelezionato = tipo
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim frm As New Movimenti
        frm.Show()
        For i As Integer = 0 To parti.Length - 1
            frm.ImpostaUnitàLocale(i, parti(i))
        Next
        Return frm
    End Function

    ''' <summary>
    ''' Adds one line per quantity through Nuova riga: the line editor opens modally and gets the
    ''' waste, the quantity and, where the type has a form, a new form number and recovery code.
    ''' </summary>
    Friend Shared Sub AggiungiRighe(frm As Movimenti, dialoghi As Dialoghi, ParamArray quantita() As Integer)
        Dim prossima As Integer = 0
        dialoghi.Quando(Of RigheMovimento)(Sub(editor)
                                               editor.Rifiuto.SelectedIndex = 0
                                               editor._Quantità_0.Text = CStr(quantita(prossima))
                                               prossima += 1
                                               If editor.NumeroFormulario.Enabled Then
                                                   m_Formulari += 1
                                                   editor.NumeroFormulario.Text = "FIR-" & m_Formulari
                                                   editor.Recupero.Checked = True
                                                   editor.CodiceRecupero.SelectedIndex = 0
                                               End If
                                               editor.Conferma.PerformClick()
                                               ' A line refused by the editor leaves it open.
                                               If editor.Visible Then editor.Close()
                                           End Sub)
        For Each q As Integer In quantita
            frm.NuovaRiga.PerformClick()
        Next
        Assert.AreEqual(quantita.Length, frm.Elenco.Items.Count, String.Join(", ", dialoghi.Testi))
    End Sub

    ''' <summary>
    ''' The main window as the forms find it once the program has started (MenuPrincipale.GetInstance
    ''' and its extensions), without showing it: its Shown handler runs the whole start sequence.
    ''' </summary>
    Friend Shared Function FinestraPrincipale() As MenuPrincipale
        Dim menu As New MenuPrincipale
        MenuPrincipale.Instance = menu
        GetType(MenuPrincipale).GetMethod("LoadExtensions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(menu, Nothing)
        Return menu
    End Function
End Class

''' <summary>
''' Answers the modal windows the program opens while a test runs: a timer, ticking inside their
''' modal loop, answers every message box (its title goes to Messaggi) and hands each other window
''' of a registered type to its action once.
''' </summary>
Friend NotInheritable Class Dialoghi
    Implements IDisposable

    Private WithEvents m_Timer As New System.Windows.Forms.Timer With {.Interval = 100}
    Private ReadOnly m_Visti As New HashSet(Of System.Windows.Forms.Form)
    Private ReadOnly m_Gestiti As New HashSet(Of System.Windows.Forms.Form)
    Private ReadOnly m_Azioni As New Dictionary(Of Type, Action(Of System.Windows.Forms.Form))
    Private ReadOnly m_Risposta As System.Windows.Forms.DialogResult
    Friend ReadOnly Messaggi As New List(Of String)
    ''' <summary>The texts of the same message boxes, for the failure messages.</summary>
    Friend ReadOnly Testi As New List(Of String)

    Friend Sub New(Optional risposta As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.OK)
        m_Risposta = risposta
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf Errore
        m_Timer.Start()
    End Sub

    ''' <summary>
    ''' An exception in a window's event goes here instead of to the default handler, which would
    ''' end the application and close every window.
    ''' </summary>
    Private Sub Errore(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Testi.Add(e.Exception.ToString())
    End Sub

    Friend Sub Quando(Of T As System.Windows.Forms.Form)(azione As Action(Of T))
        m_Azioni(GetType(T)) = Sub(f) azione(CType(f, T))
    End Sub

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        For Each f As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form)().ToArray()
            If Not f.Visible OrElse m_Gestiti.Contains(f) Then Continue For
            ' A window is answered on the tick after the one that first sees it: the first tick can
            ' come while it is still being shown, before its modal loop has started.
            If m_Visti.Add(f) Then Continue For
            m_Gestiti.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messaggi.Add(f.Text)
                Testi.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))
                f.DialogResult = m_Risposta
            ElseIf m_Azioni.ContainsKey(f.GetType()) Then
                m_Azioni(f.GetType())(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
        RemoveHandler System.Windows.Forms.Application.ThreadException, AddressOf Errore
    End Sub
End Class
