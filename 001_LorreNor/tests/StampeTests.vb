' The print jobs: each print form opened the way the program opens
' it, driven through its buttons; checked by the print request the report control writes and by the
' print tables the form filled in the work area.
Imports LorreNor

''' <summary>
''' The fixture's fields are shared by its helpers: m_Timer answers the modal windows of the forms,
''' m_Messaggi keeps what they said, m_AltraFinestra drives every other modal window, and Richieste
''' keeps only the requests that mention m_Cartella.
''' </summary>
<TestFixture>
Public Class StampeTests

    ''' <summary>
    ''' Folder of the test's environment as Ambiente.Apri returns it; a request counts for the test
    ''' only if its text contains this path.
    ''' </summary>
    Private m_Cartella As String
    ''' <summary>
    ''' Request files already in the shared folder before the test; Richieste leaves them out.
    ''' </summary>
    Private m_RichiestePrima As HashSet(Of String)
    ''' <summary>
    ''' Text of each message box answered and each escaped exception, in order; many checks read the
    ''' last entry.
    ''' </summary>
    Private m_Messaggi As List(Of String)
    Private m_Risposta As Windows.Forms.DialogResult
    Private m_AltraFinestra As Action(Of Windows.Forms.Form)
    ''' <summary>
    ''' Created once for the fixture instance and restarted by Rispondi; its Tick answers message
    ''' boxes and hands other modal windows on.
    ''' </summary>
    Private WithEvents m_Timer As Windows.Forms.Timer

    ''' <summary>
    ''' One folder under the temp path for every run, so the files of older tests and other
    ''' environments pile up here and are filtered by Richieste.
    ''' </summary>
    Private Shared ReadOnly CartellaRichieste As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")

    <SetUp>
    Public Sub Prepara()
        m_Cartella = Ambiente.Apri()
        ' The movements are made today, in the year of competence.
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", CStr(Today.Year))
        ' Created first so that GetFiles does not fail on a run where the folder does not exist
        ' yet.
        Directory.CreateDirectory(CartellaRichieste)
        ' Snapshot of the file names present now, compared by full path in Richieste.
        m_RichiestePrima = New HashSet(Of String)(Directory.GetFiles(CartellaRichieste))
        m_Messaggi = New List(Of String)
        ' The forms reach the report control, the plug-in events and the delivery-note exporter
        ' through the main window, as its start leaves them.
        MenuPrincipale.Instance = Global.LorreNor.My.MyProject.Forms.MenuPrincipale
        ' An exporter is made only when none is set yet; its export path comes from the
        ' configuration, with an empty text as the default.
        If MenuPrincipale.Instance.DatiBolleExporter Is Nothing Then
            MenuPrincipale.Instance.DatiBolleExporter = New BolleExporter(VariabiliCostanti.FileConfigurazione.Leggi("BOLLE_EXPORT_SETTINGS", "EXPORT_PATH", ""))
        End If
        ' Without plug-ins the program runs as the producer edition, in demo until licensed.
        VariabiliCostanti.VersioneProduttore = True
        VariabiliCostanti.VersioneDemo = True
        ' A handler left by an earlier test must not drive this test's windows.
        m_AltraFinestra = Nothing
        ' SetUp runs before every test on the same fixture instance, so the handler is removed
        ' before it is added and stays registered once.
        RemoveHandler Windows.Forms.Application.ThreadException, AddressOf Eccezione
        AddHandler Windows.Forms.Application.ThreadException, AddressOf Eccezione
        ' By default every message box is answered OK; tests that need another answer call
        ' Rispondi again.
        Rispondi(Windows.Forms.DialogResult.OK)
    End Sub

    <TearDown>
    Public Sub Chiudi()
        ' The main window stays open, since SetUp reuses it through MenuPrincipale.Instance; every
        ' other form is closed from a copied list, as closing changes OpenForms.
        If m_Timer IsNot Nothing Then m_Timer.Stop()
        For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
            If Not TypeOf f Is MenuPrincipale Then f.Close()
        Next
    End Sub

#Region "Support"

    ''' <summary>Answers every modal box the forms show with the given result, noting its text.</summary>
    Private Sub Rispondi(risposta As Windows.Forms.DialogResult)
        ' The new result applies to every box from now on; the timer is created only once and
        ' restarting it keeps the 200 ms interval.
        m_Risposta = risposta
        If m_Timer Is Nothing Then
            m_Timer = New Windows.Forms.Timer
            m_Timer.Interval = 200
        End If
        m_Timer.Start()
    End Sub

    ''' <summary>An exception a window's event lets escape is noted like a message.</summary>
    Private Sub Eccezione(sender As Object, e As Threading.ThreadExceptionEventArgs)
        ' The "Eccezione" prefix is what checks such as StartsWith("Eccezione") look for.
        m_Messaggi.Add("Eccezione: " & e.Exception.ToString())
        TestContext.Progress.WriteLine("[eccezione] " & e.Exception.ToString())
    End Sub

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        ' The open forms are copied to a list first, because answering a box closes it and changes
        ' OpenForms during the loop.
        For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
            ' Only visible modal windows are handled, so windows a test shows itself with Show are
            ' left alone.
            If Not f.Modal OrElse Not f.Visible Then Continue For
            ' A form that has a private msgbox_text field is treated as a message box: its title
            ' and text are noted and it is closed with m_Risposta.
            Dim testo As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If testo IsNot Nothing Then
                m_Messaggi.Add(f.Text & ": " & CStr(testo.GetValue(f)))
                TestContext.Progress.WriteLine("[finestra] " & m_Messaggi.Last())
                ' Setting DialogResult on a modal form closes it and ends the ShowDialog that
                ' opened it.
                f.DialogResult = m_Risposta
            ElseIf m_AltraFinestra IsNot Nothing Then
                m_AltraFinestra(f)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The X server of the tests runs no window manager, so a shown window is never activated:
    ''' this raises the activation it would get.
    ''' </summary>
    Private Shared Sub Attiva(frm As Windows.Forms.Form)
        ' OnActivated is protected, so it is reached by reflection; calling it raises the form's
        ' Activated event for its handlers.
        GetType(Windows.Forms.Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Picks the unit in the unit search the forms open, as a user does: a click on it in the
    ''' favourites list, then Conferma.
    ''' </summary>
    Private Shared Function ScegliUnita(unita As UnitàLocale) As Action(Of Windows.Forms.Form)
        ' The returned action ignores windows that are not the unit search, and searches whose
        ' favourites list is empty. It looks the unit up in the favourites by its Riferimento as
        ' item key, then selects and focuses it before Conferma, as a click would.
        Return Sub(f As Windows.Forms.Form)
                   Dim ricerca As RicercaUnitàLocali = TryCast(f, RicercaUnitàLocali)
                   If ricerca Is Nothing OrElse ricerca.ElencoPreferite.Items.Count = 0 Then Return
                   ricerca.ElencoPreferite.Focus()
                   Dim voce As Windows.Forms.ListViewItem = ricerca.ElencoPreferite.Items(CStr(unita.Riferimento))
                   voce.Selected = True
                   voce.Focused = True
                   ricerca.Conferma.PerformClick()
               End Sub
    End Function

    ''' <summary>The print requests written since the test began on its data, oldest first.</summary>
    Private Function Richieste() As List(Of String)
        ' Files not in the snapshot are ordered by last write time and then by name for equal
        ' times, read in full, and kept only if their text contains the test's folder. Requests
        ' from other environments sharing the folder drop out this way.
        Return Directory.GetFiles(CartellaRichieste).Where(Function(f) Not m_RichiestePrima.Contains(f)).
            OrderBy(Function(f) File.GetLastWriteTime(f)).ThenBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).
            Where(Function(testo) testo.Contains(m_Cartella)).ToList()
    End Function

    ''' <summary>The only print request of the test.</summary>
    Private Function Richiesta() As String
        Dim tutte As List(Of String) = Richieste()
        ' The failure message carries the noted messages, which usually tell why a print did not
        ' happen or happened twice.
        Assert.AreEqual(1, tutte.Count, "print requests; messages: " & String.Join(" | ", m_Messaggi))
        Return tutte(0)
    End Function

    ''' <summary>The rows of a query, each as its values in text joined by "|" (Null as "-").</summary>
    Private Shared Function Valori(db As FrameDatabase, sql As String) As List(Of String)
        ' Each row becomes its fields in column order, DBNull as "-" and every other value through
        ' CStr; a row of 150101 and 40 gives "150101|40". The recordset is closed before
        ' returning.
        Dim lista As New List(Of String)
        Dim rs As DAO.Recordset = db.EseguiQuery(sql)
        Do Until rs.EOF
            Dim campi As New List(Of String)
            For i As Integer = 0 To rs.Fields.Count - 1
                campi.Add(If(IsDBNull(rs.Fields(i).Value), "-", CStr(rs.Fields(i).Value)))
            Next
            lista.Add(String.Join("|", campi))
            rs.MoveNext()
        Loop
        rs.Close()
        Return lista
    End Function

    ''' <summary>
    ''' Saves a new company with its one unit through Azienda.Aggiorna, so the unit is written
    ''' together with the company. The tests then use the returned object's Riferimento as the
    ''' unit's key in queries and in the unit search.
    ''' </summary>
    Private Function NuovaUnita(nome As String, tipo As UnitàLocale.TipologiaAttività) As UnitàLocale
        Dim ditta As New Azienda
        ditta.RagioneSociale = nome
        ditta.Indirizzo = "Via Roma"
        ditta.NumeroCivico = "1"
        ditta.Cap = "20100"
        ditta.Comune = "MILANO"
        ditta.Provincia = "MI"
        ditta.Nazione = "ITALIA"
        ditta.Telefono = "02 1234"
        ditta.Fax = "02 1235"
        ditta.CodiceFiscale = "01234567890"
        Dim unita As New UnitàLocale
        unita.Riferimento = -1
        unita.TipoAttività = tipo
        ' The site takes the name with " sede" added: the DDM check expects this site name, while
        ' the form checks expect the company name alone.
        unita.NomeInsediamento = nome & " sede"
        unita.Indirizzo = "Via Roma"
        unita.NumeroCivico = "1"
        unita.Cap = "20100"
        unita.Comune = "MILANO"
        unita.Provincia = "MI"
        unita.IstatComune = "015146"
        unita.Nazione = "ITALIA"
        unita.StampaRegistro = True
        ' Favourite, so that the unit appears in the favourites list that ScegliUnita clicks.
        unita.Preferita = True
        Dim lista As New Collection
        lista.Add(unita)
        ditta.ListaUnitàLocali = lista
        ' On failure the noted messages show what the program complained about.
        Assert.IsTrue(ditta.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), String.Join(" | ", m_Messaggi))
        Return unita
    End Function

    ''' <summary>
    ''' Always the same waste code 150101, whose text appears in the expected rows and report names;
    ''' a test creates it at most once.
    ''' </summary>
    Private Function NuovoRifiuto() As Rifiuto
        Dim rif As New Rifiuto
        rif.Codice = "150101"
        rif.Descrizione = "Imballaggi di carta"
        rif.Classificazione = 103
        rif.StatoFisico = "4"
        rif.UnitàMisura = 1
        rif.FattoreKGLT = 1
        rif.FattoreKGMC = 0.001
        Assert.IsTrue(rif.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), String.Join(" | ", m_Messaggi))
        Return rif
    End Function

    ''' <summary>A production movement of the unit, today unless another day is given, with one line of the waste.</summary>
    Private Function NuovaProduzione(unita As UnitàLocale, rif As Rifiuto, kg As Double, Optional giorno As Date = Nothing) As Movimento
        Dim mov As New Movimento
        mov.TipoMovimento = Movimento.TipologiaMovimento.TipologiaProduzione
        ' An omitted Date is Nothing, the type's zero value, so comparing with Nothing picks
        ' today; the date is stored as text through CStr in the current culture.
        mov.DataMovimento = CStr(If(giorno = Nothing, Today, giorno))
        mov.Detentore = unita.Riferimento
        Dim riga As New RigaMovimento
        riga.Rifiuto = rif.Riferimento
        riga.Quantità = kg
        riga.StatoFisico = "4"
        riga.FormularioAnnullato = "False"
        riga.NumeroSerieSpedizione = ""
        mov.ListaRighe.Add(riga)
        Assert.IsTrue(mov.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), String.Join(" | ", m_Messaggi))
        Return mov
    End Function

    ''' <summary>An unloading from the producer, with its form, today.</summary>
    Private Function NuovoScarico(produttore As UnitàLocale, trasportatore As UnitàLocale, destinatario As UnitàLocale, rif As Rifiuto, kg As Double, formulario As String) As Movimento
        ' Each line carries its form number and today as form date, which the form and DDM prints
        ' read back.
        Dim mov As New Movimento
        mov.TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico
        mov.DataMovimento = CStr(Today)
        mov.Detentore = produttore.Riferimento
        mov.Trasportatore = trasportatore.Riferimento
        mov.Destinatario = destinatario.Riferimento
        Dim riga As New RigaMovimento
        riga.Rifiuto = rif.Riferimento
        riga.Quantità = kg
        riga.StatoFisico = "4"
        riga.NumeroFormulario = formulario
        riga.DataFormulario = CStr(Today)
        riga.FormularioAnnullato = "False"
        riga.NumeroSerieSpedizione = ""
        mov.ListaRighe.Add(riga)
        Assert.IsTrue(mov.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), String.Join(" | ", m_Messaggi))
        Return mov
    End Function

    ''' <summary>
    ''' A producer that has produced 100 kg of the waste and unloaded 40 of them with form
    ''' "FIR 7/26" to a carrier and a disposer.
    ''' </summary>
    Private Function ScaricoConFormulario() As Movimento
        ' Three units with different activity types; 100 kg produced and 40 unloaded give the
        ' stock the unloading needs, and the expected print rows show the company names and 40.
        Dim produttore As UnitàLocale = NuovaUnita("Produttore Theta", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim trasportatore As UnitàLocale = NuovaUnita("Trasporti Iota", UnitàLocale.TipologiaAttività.AttivitàTrasporto)
        Dim destinatario As UnitàLocale = NuovaUnita("Discarica Kappa", UnitàLocale.TipologiaAttività.AttivitàSmaltimento)
        Dim rif As Rifiuto = NuovoRifiuto()
        NuovaProduzione(produttore, rif, 100)
        Return NuovoScarico(produttore, trasportatore, destinatario, rif, 40, "FIR 7/26")
    End Function

    ''' <summary>
    ''' Opens the movement as its list does, and its line in the line editor, where the entry of
    ''' the print menu that voce gives is clicked; each dialog the print opens goes to dialogo.
    ''' </summary>
    Private Sub StampaDallaRiga(mov As Movimento, voce As Func(Of RigheMovimento, Windows.Forms.ToolStripMenuItem), dialogo As Action(Of Windows.Forms.Form))
        ' The list form reads the movement type and number from these shared values when it is
        ' built, so they are set before it is made.
        VariabiliCostanti.TipoMovSelezionato = mov.TipoMovimento
        VariabiliCostanti.Sistema.ScambioDati = CStr(mov.NumeroMovimento)
        Dim frm As New Movimenti
        frm.Show()
        ' 0: editor not open yet, 1: print asked, 2: print done.
        Dim stato As Integer = 0
        ' Called at every tick for each open modal window that is not a message box: the line
        ' editor goes through the three states, any other window goes to dialogo.
        m_AltraFinestra = Sub(f As Windows.Forms.Form)
                              Dim righe As RigheMovimento = TryCast(f, RigheMovimento)
                              If righe Is Nothing Then
                                  dialogo(f)
                              ElseIf stato = 0 Then
                                  stato = 1
                                  ' Clicked once this tick is over, since the print may open a dialog of its own.
                                  righe.BeginInvoke(New Windows.Forms.MethodInvoker(Sub()
                                                                                        Assert.IsTrue(voce(righe).Enabled)
                                                                                        voce(righe).PerformClick()
                                                                                        ' The state moves to 2 only once PerformClick
                                                                                        ' returns, so the editor is closed on a later tick,
                                                                                        ' after the print and its dialogs are over.
                                                                                        stato = 2
                                                                                    End Sub))
                              ElseIf stato = 2 Then
                                  ' Closing the modal editor ends its ShowDialog, which lets the
                                  ' ModificaRiga click below return.
                                  righe.Close()
                              End If
                          End Sub
        ' The editor must open modally: the timer acts only on modal windows, and stato has to be
        ' 2 when the click returns.
        frm.Elenco.Items(0).Selected = True
        frm.ModificaRiga.PerformClick()
        frm.Close()
        Assert.AreEqual(2, stato)
    End Sub

#End Region

#Region "Forms and DDM"

    ''' <summary>
    ''' The Formulario print table as the form print fills it; FormularioAtteso is its one expected
    ''' row for the movement of ScaricoConFormulario.
    ''' </summary>
    Private Const SoggettiFormulario As String = "SELECT NomeProduttore, NomeTrasportatore, NomeDestinatario, CodiceEuropeo, Peso FROM Formulario"
    Private Const FormularioAtteso As String = "Produttore Theta|Trasporti Iota|Discarica Kappa|150101|40"

    <Test>
    Public Sub Formulario_FacSimileInDemo_FormularioDellaRigaFuoriDemo()
        Dim mov As Movimento = ScaricoConFormulario()
        ' In demo only the fac-simile is printed.
        StampaDallaRiga(mov, Function(e) e.StampaFacsimileFormularioTsmi, Nothing)
        Assert.That(Richiesta(), Does.Contain("FacSimileFormulario.rpt"))
        CollectionAssert.AreEqual({FormularioAtteso}, Valori(VariabiliCostanti.FunzioniDBStampe, SoggettiFormulario))

        ' Outside demo the form entry opens the StampaFormulario dialog, whose Stampa is enabled,
        ' and its preview is used.
        VariabiliCostanti.VersioneDemo = False
        StampaDallaRiga(mov, Function(e) e.StampaFormularioTsmi, Sub(f As Windows.Forms.Form)
                                                                   Dim stampa As StampaFormulario = CType(f, StampaFormulario)
                                                                   Assert.IsTrue(stampa.Stampa.Enabled)
                                                                   stampa.Anteprima.PerformClick()
                                                                   stampa.Close()
                                                               End Sub)
        Dim r As List(Of String) = Richieste()
        ' Both prints of the test in write order: the fac-simile first, then the form.
        Assert.AreEqual(2, r.Count, String.Join(" | ", m_Messaggi))
        Assert.That(r(1), Does.Contain("\Formulario1.rpt"))
        ' The form report reads the print database, not the main archive.
        Assert.That(r(1), Does.Contain("DataFiles(0)=" & CStr(VariabiliCostanti.FunzioniDBStampe.NomeDatabase)))
        CollectionAssert.AreEqual({FormularioAtteso}, Valori(VariabiliCostanti.FunzioniDBStampe, SoggettiFormulario))
    End Sub

    <Test>
    Public Sub Formulario_ErroreAvvisaENonStampa()
        Dim mov As Movimento = ScaricoConFormulario()
        ' The site form takes 50 characters for the carrier's register entry, the form's column 32.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET ALBO_TRASPORTO = 'MI/012345 categoria 4 classe F del 12/03/2019' WHERE NOME_INSEDIAMENTO = 'Trasporti Iota sede'")
        VariabiliCostanti.VersioneDemo = False
        Dim cliccato As Boolean = False
        ' Clicked once this tick is over, since the print opens a message of its own.
        StampaDallaRiga(mov, Function(e) e.StampaFormularioTsmi, Sub(f As Windows.Forms.Form)
                                                                   ' The dialog is handed over at every tick while it
                                                                   ' stays open, so only the first call queues the
                                                                   ' click.
                                                                   If cliccato Then Return
                                                                   cliccato = True
                                                                   f.BeginInvoke(New Windows.Forms.MethodInvoker(Sub()
                                                                                                                     CType(f, StampaFormulario).Anteprima.PerformClick()
                                                                                                                     f.Close()
                                                                                                                 End Sub))
                                                               End Sub)
        ' The too-long entry is rejected with a message the timer answers, no request is written
        ' and no exception escapes.
        Assert.AreEqual(0, Richieste().Count)
        Assert.That(m_Messaggi.LastOrDefault(), Does.Contain("too small"))
        Assert.IsFalse(m_Messaggi.Any(Function(m) m.StartsWith("Eccezione")), String.Join(" | ", m_Messaggi))
    End Sub

    <Test>
    Public Sub DDM_StampaIlDocumentoDellaRiga()
        Dim mov As Movimento = ScaricoConFormulario()
        StampaDallaRiga(mov, Function(e) e.StampaDDMTsmi, Sub(f As Windows.Forms.Form)
                                                              ' Confirming the DDM dialog is all the print needs.
                                                              CType(f, StampaDDMForm).cmdOK.PerformClick()
                                                          End Sub)
        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("StampaDDM.rpt"))
        Assert.That(r, Does.Contain("DataFiles(0)=" & CStr(VariabiliCostanti.FunzioniDBStampe.NomeDatabase)))
        ' The DDM row takes the producer's site name and the form number, where the form print
        ' takes the company name and the weight.
        CollectionAssert.AreEqual({"Produttore Theta sede|Trasporti Iota|Discarica Kappa|150101|FIR 7/26"},
                                  Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT NomeProduttore, NomeTrasportatore, NomeDestinatario, CodiceEuropeo, NumeroFormulario FROM DDM"))
    End Sub

    <Test>
    Public Sub StampaMassivaFormulari_StampaIFormulariDelPeriodo()
        Dim mov As Movimento = ScaricoConFormulario()
        Dim frm As New StampaFormulari
        frm.Show()
        ' In demo, as SetUp leaves it, only the preview is enabled.
        Assert.IsFalse(frm.Stampa.Enabled)
        ' The movement type is picked by the entry whose text is "scarico" in any case, not by
        ' position.
        frm.cmbTipoMovimento.SelectedItem = frm.cmbTipoMovimento.Items.Cast(Of Object).First(Function(i) CStr(i).ToLower = "scarico")
        frm.Anteprima.PerformClick()
        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("\Formulario1.rpt"))
        CollectionAssert.AreEqual({FormularioAtteso}, Valori(VariabiliCostanti.FunzioniDBStampe, SoggettiFormulario))
    End Sub

    <Test>
    Public Sub StampaMassivaFormulari_ErroreAvvisaENonStampa()
        ScaricoConFormulario()
        ' The site form takes 50 characters for the carrier's register entry, the form's column 32.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET ALBO_TRASPORTO = 'MI/012345 categoria 4 classe F del 12/03/2019' WHERE NOME_INSEDIAMENTO = 'Trasporti Iota sede'")
        Dim frm As New StampaFormulari
        frm.Show()
        frm.cmbTipoMovimento.SelectedItem = frm.cmbTipoMovimento.Items.Cast(Of Object).First(Function(i) CStr(i).ToLower = "scarico")
        frm.Anteprima.PerformClick()
        Assert.AreEqual(0, Richieste().Count)
        Assert.That(m_Messaggi.LastOrDefault(), Does.Contain("too small"))
    End Sub

#End Region

#Region "Load/unload register"

    ''' <summary>
    ''' The register form reads the unit from ScambioDati when it is built, so the value is set
    ''' before it is made.
    ''' </summary>
    Private Function ApriRegistro(unita As UnitàLocale) As StampaRegistroV3
        VariabiliCostanti.Sistema.ScambioDati = CStr(unita.Riferimento)
        Dim frm As New StampaRegistroV3
        frm.Show()
        Return frm
    End Function

    Private Function NumeriRegistro(unita As UnitàLocale) As List(Of String)
        ' Register numbers of the unit's movements in movement order; "-" stands for a movement
        ' with no number yet.
        Return Valori(VariabiliCostanti.FunzioniDatabase, "SELECT NUMERO_REGISTRO FROM REGISTRI WHERE UNITA_LOCALE = " & unita.Riferimento & " ORDER BY NUMERO_MOVIMENTO")
    End Function

    <Test>
    Public Sub Registro_StampaDiControllo_NonNumeraIMovimenti()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rif As Rifiuto = NuovoRifiuto()
        NuovaProduzione(unita, rif, 100)
        NuovaProduzione(unita, rif, 250)

        Dim frm As StampaRegistroV3 = ApriRegistro(unita)
        ' The control print fills the print table with both movements and their weights and leaves
        ' the register numbers empty.
        frm.TipoStampa(1).Checked = True
        frm.Stampa.PerformClick()

        Assert.That(Richiesta(), Does.Contain("RegistroMovimenti.rpt"))
        CollectionAssert.AreEqual({"-", "-"}, NumeriRegistro(unita))
        Dim stampa As List(Of String) = Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT pesoRifiuti FROM RegCaricoScarico ORDER BY pesoRifiuti")
        CollectionAssert.AreEqual({"100", "250"}, stampa)
        Assert.That(Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT Annotazioni FROM RegCaricoScarico")(0), Does.StartWith("STAMPA di CONTROLLO"))
    End Sub

    <Test>
    Public Sub Registro_StampaDefinitiva_NumeraSoloIMovimentiNuovi_LaRistampaNonNumera()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Beta", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rif As Rifiuto = NuovoRifiuto()
        NuovaProduzione(unita, rif, 100)
        NuovaProduzione(unita, rif, 250)
        Dim frm As StampaRegistroV3 = ApriRegistro(unita)
        ' Yes answers the confirmation the definitive print asks for.
        Rispondi(Windows.Forms.DialogResult.Yes)

        ' The definitive print numbers the movements of the period and the unit's counter follows.
        frm.TipoStampa(2).Checked = True
        frm.Stampa.PerformClick()
        Assert.That(Richieste().Last(), Does.Contain("RegistroMovimenti.rpt"))
        Assert.That(m_Messaggi.Last(), Does.Contain("Confermi la stampa definitiva"))
        ' The two movements get 1 and 2 and the unit's counter stops at the last one given.
        CollectionAssert.AreEqual({"1", "2"}, NumeriRegistro(unita))
        Assert.AreEqual(2, New UnitàLocale(unita.Riferimento).NumeroRegistro)
        CollectionAssert.AreEqual({"1", "2"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT nProgr FROM RegCaricoScarico ORDER BY nProgr"))

        ' A second one numbers and prints only what came after, going on from the counter.
        NuovaProduzione(unita, rif, 30)
        ' The same form and option again: only the 30 kg movement gets a number, 3, and the print
        ' table is refilled with that row alone.
        frm.Stampa.PerformClick()
        CollectionAssert.AreEqual({"1", "2", "3"}, NumeriRegistro(unita))
        Assert.AreEqual(3, New UnitàLocale(unita.Riferimento).NumeroRegistro)
        CollectionAssert.AreEqual({"3|30"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT nProgr, pesoRifiuti FROM RegCaricoScarico"))

        ' The reprint prints every numbered movement again and numbers nothing.
        NuovaProduzione(unita, rif, 5)
        ' The reprint takes the numbered movements 1 to 3 and leaves the new 5 kg one without a
        ' number.
        frm.TipoStampa(3).Checked = True
        frm.Stampa.PerformClick()
        CollectionAssert.AreEqual({"1", "2", "3", "-"}, NumeriRegistro(unita))
        CollectionAssert.AreEqual({"1", "2", "3"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT nProgr FROM RegCaricoScarico ORDER BY nProgr"))
        ' One request for each of the three prints of the test.
        Assert.AreEqual(3, Richieste().Count)
    End Sub

    <Test>
    Public Sub Registro_StampaDefinitivaFinalizzata_ContaLeCaselleDelleSoleRigheStampate()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rif As Rifiuto = NuovoRifiuto()
        NuovaProduzione(unita, rif, 100)
        NuovaProduzione(unita, rif, 250)
        ' The setting is written to the configuration file before the register form is opened, and
        ' only then is chkFinalizzaStampa checked.
        With VariabiliCostanti.FileConfigurazione
            .Scrivi(.SezioneConfigurazione, "StampaRegistroAvanzata", "True")
        End With
        Dim frm As StampaRegistroV3 = ApriRegistro(unita)
        frm.chkFinalizzaStampa.Checked = True
        Rispondi(Windows.Forms.DialogResult.Yes)
        frm.TipoStampa(2).Checked = True
        frm.Stampa.PerformClick()
        CollectionAssert.AreEqual({"1", "2", "10000002"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT nProgr FROM RegCaricoScarico ORDER BY nProgr"))

        ' The second print writes only the new movement, so 3 of the page's 4 boxes stay empty.
        NuovaProduzione(unita, rif, 30)
        frm.Stampa.PerformClick()
        CollectionAssert.AreEqual({"3", "10000003"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT nProgr FROM RegCaricoScarico ORDER BY nProgr"))
    End Sub

    <Test>
    Public Sub Registro_StampaDefinitivaConErrori_ENnullataSenzaNumerare()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Omicron", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        ' A production of 0 kg, which the definitive print refuses as a whole.
        NuovaProduzione(unita, NuovoRifiuto(), 0)
        Dim frm As StampaRegistroV3 = ApriRegistro(unita)
        Rispondi(Windows.Forms.DialogResult.Yes)
        frm.TipoStampa(2).Checked = True
        frm.Stampa.PerformClick()

        Assert.That(m_Messaggi.Last(), Does.Contain("QUANTITA' MOVIMENTI A ZERO").And.Contain("La stampa DEFINITIVA è ANNULLATA"))
        Assert.AreEqual(0, Richieste().Count)
        CollectionAssert.AreEqual({"-"}, NumeriRegistro(unita))
        ' The refused print gives no number to any movement and leaves the unit's counter at 0.
        Assert.AreEqual(0, New UnitàLocale(unita.Riferimento).NumeroRegistro)
    End Sub

#End Region

#Region "Warehouse situation, summaries and statistics"

    <Test>
    Public Sub SituazioneMagazzino_AnteprimaStampaLeGiacenzeDellElenco()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        NuovaProduzione(unita, NuovoRifiuto(), 120)

        Dim frm As New SituazioneMagazzino
        frm.Show()
        ' Without the raised activation the form's Activated handlers never run.
        Attiva(frm)
        Assert.IsFalse(frm.Stampa.Enabled)
        frm.Anteprima.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("RiepilogoMagazzino.rpt"))
        ' No period is chosen, so the Periodo formula is an empty string.
        Assert.That(r, Does.Contain("Formulas(0)=Periodo="""""))
        ' The opening stock is Null, shown as "-", and the load of 120 Kg is also the closing
        ' stock.
        CollectionAssert.AreEqual({"150101 - Imballaggi di carta|-|120 Kg|120 Kg"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT Rifiuto, [Esistenza Iniziale], Carico, [Esistenza Finale] FROM [Dati Magazzino]"))
    End Sub

    <Test>
    Public Sub SituazioneMagazzino_PeriodoDiTutteLeUnitaParteDallaGiacenzaDelGiornoPrima()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Mu", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        NuovaProduzione(unita, NuovoRifiuto(), 90, DateSerial(Today.Year, 1, 10))

        Dim frm As New SituazioneMagazzino
        frm.Show()
        Attiva(frm)
        ' The first argument is left out and the period is passed as text,
        ' "dd/mm/yyyy-dd/mm/yyyy". The 10 January production lies before the 1 February start, so
        ' the list can show it only as stock carried from the day before: 90 Kg.
        frm.CaricaDati(, String.Format("01/02/{0}-31/12/{0}", Today.Year))
        CollectionAssert.AreEqual({"150101 - Imballaggi di carta|90 Kg"}, frm.Elenco.Items.Cast(Of Windows.Forms.ListViewItem).Select(Function(i) i.SubItems(1).Text & "|" & i.SubItems(2).Text))
    End Sub

    <Test>
    Public Sub SituazioneMagazzinoDettagliata_StampaFuoriDemoVaAllaStampante()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Lambda", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        NuovaProduzione(unita, NuovoRifiuto(), 75)
        ' Outside demo Stampa is enabled, and the request goes to the printer instead of a window.
        VariabiliCostanti.VersioneDemo = False

        Dim frm As New SituazioneMagazzinoDettaglio
        frm.Show()
        Attiva(frm)
        Assert.IsTrue(frm.Stampa.Enabled)
        frm.Stampa.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("RiepilogoMagazzinoDettagliato.rpt"))
        Assert.That(r, Does.Contain("Destination=crptToPrinter"))
        CollectionAssert.AreEqual({"150101 - Imballaggi di carta|-|75 Kg|75 Kg"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT Rifiuto, Carico, Produzione, [Esistenza Finale] FROM [Dati Magazzino]"))
    End Sub

    ''' <summary>
    ''' The mode text in ScambioDati is read when the form is built; the tests use Riepiloghi,
    ''' Statistiche and ElencoSintetico.
    ''' </summary>
    Private Function ApriStatistiche(modo As String) As StampaStatisticheExt
        VariabiliCostanti.Sistema.ScambioDati = modo
        Dim frm As New StampaStatisticheExt
        frm.Show()
        Return frm
    End Function

    <Test>
    Public Sub StampeRiepilogativeEStatistiche_RiportanoIMovimentiDelPeriodo()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Delta", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        NuovaProduzione(unita, NuovoRifiuto(), 80)

        For Each modo As String In {"Riepiloghi", "Statistiche"}
            Dim frm As StampaStatisticheExt = ApriStatistiche(modo)
            Assert.IsFalse(frm.Stampa.Enabled)
            frm.SoloSelezioneRifiuto.Checked = True
            frm.Rifiuto.SelectedIndex = 1
            frm.Anteprima.PerformClick()
            ' Each mode gets its own form, closed before the next one opens.
            frm.Close()
        Next

        Dim r As List(Of String) = Richieste()
        ' In write order: the summary request first, then the statistics one.
        Assert.AreEqual(2, r.Count, String.Join(" | ", m_Messaggi))
        Assert.That(r(0), Does.Contain("DatiStatistici.rpt"))
        Assert.That(r(1), Does.Contain("StatisticheMovimenti.rpt"))
        Assert.That(r(1), Does.Contain("Formulas(0)=Ragione Sociale Azienda = ""(Nessuna Selezione)"""))
        ' The statistics table holds the waste code, the 80 kg and the movement type as text.
        CollectionAssert.AreEqual({"150101|80|Produzione"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT [Codice Rifiuto], [Quantità], [Tipo Movimento] FROM [Dati Statistici]"))
    End Sub

    <Test>
    Public Sub ElencoSintetico_FiltraPerPeriodoEUnitaNelReport()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Epsilon", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim frm As StampaStatisticheExt = ApriStatistiche("ElencoSintetico")
        ' The first movement type and the chosen unit appear in the selection formula as
        ' TIPO_MOVIMENTO = 0 and as the unit's key.
        frm.TipoMov(0).Checked = True
        m_AltraFinestra = ScegliUnita(unita)
        frm.CercaUnitàLocale(0).PerformClick()
        ' With this box checked the request names the ElencoSinteticoMovimentiSud report.
        frm.chkSuddividi.Checked = True
        frm.Anteprima.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("ElencoSinteticoMovimentiSud.rpt"))
        ' This report reads the main archive and filters it with a selection formula, with no
        ' print table in between.
        Assert.That(r, Does.Contain("DataFiles(0)=" & CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)))
        ' The expected start date is read from the form itself, so the check follows whatever
        ' default date the form sets.
        Dim inizio As Date = frm.DataSelezione.Value
        Assert.That(r, Does.Contain("SelectionFormula={TESTATA_MOVIMENTI.DATA_MOVIMENTO} >= Date (" & inizio.Year & " ," & inizio.Month & " ," & inizio.Day & ") and "))
        Assert.That(r, Does.Contain("and {TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = 0 and {TESTATA_MOVIMENTI.DETENTORE} = " & unita.Riferimento & " "))
    End Sub

    <Test>
    Public Sub StampaCERMovimentati_UsaLeQueryDelLAnnoEPoiLeElimina()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Zeta", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim frm As New StampaCERPerAnagrafica
        frm.Show()
        frm.chkPrintAll.Checked = True
        ' Without movements in the year there is nothing to print.
        frm.cmdOk.PerformClick()
        Assert.AreEqual(0, Richieste().Count)
        ' The empty run is answered through the message box and writes no request.
        Assert.That(m_Messaggi.Last(), Does.Contain("Nessun dato trovato"))

        NuovaProduzione(unita, NuovoRifiuto(), 10)
        frm.chkPrintAll.Checked = False
        ' Now for the chosen unit only, with a production of the year.
        m_AltraFinestra = ScegliUnita(unita)
        frm.cmdSelectUL.PerformClick()
        frm.cmdOk.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("Produzione.rpt"))
        ' The year is the one SetUp writes as ANNO_COMP, today's.
        Assert.That(r, Does.Contain("Formulas(0)=Anno=""" & Today.Year & """"))
        ' None of the three named queries may be left among the archive's query definitions after
        ' the print.
        Assert.AreEqual(0, VariabiliCostanti.FunzioniDatabase.CurrentDB.QueryDefs.Cast(Of Object).Count(Function(q) CStr(q.Name).StartsWith("q") AndAlso {"qAnagrafica", "qMovimenti", "qReportProduzione"}.Contains(CStr(q.Name))))
    End Sub

    <Test>
    Public Sub SchedaRifiuto_StampaLaSchedaDelRifiutoPerLaSedeScelta()
        Dim unita As UnitàLocale = NuovaUnita("Produttore Eta", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rif As Rifiuto = NuovoRifiuto()
        Dim frm As New StampaSchedaRifiuto
        frm.Show()
        m_AltraFinestra = ScegliUnita(unita)
        frm.cmdSelectUL.PerformClick()
        frm.cmbRifiuto.SelectedIndex = 0
        frm.cmdOk.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("SchedaDescrittiva150101.rpt"))
        ' The sheet is selected by the waste's key; formulas 10 and 6 carry the company name and
        ' the site address with its number.
        Assert.That(r, Does.Contain("SelectionFormula={RIFIUTI.RIFERIMENTO}=" & rif.Riferimento))
        Assert.That(r, Does.Contain("Formulas(10)=RagioneSociale=""Produttore Eta"""))
        Assert.That(r, Does.Contain("Formulas(6)=SedeOperativaIndirizzo=""Via Roma 1"""))
        ' A report file named after the waste code is left in the temp folder.
        Assert.IsTrue(File.Exists(Path.Combine(Path.GetTempPath(), "SchedaDescrittiva150101.rpt")))
    End Sub

    <Test>
    Public Sub AnagraficheAttive_AnteprimaDalMenuStampeMassive()
        ' Clicked straight on the main window's menu, which sends the preview to a window and
        ' reads the main archive.
        MenuPrincipale.Instance.AnagraficheAttiveToolStripMenuItem.PerformClick()
        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("AnagraficheAttive.rpt"))
        Assert.That(r, Does.Contain("Destination=crptToWindow"))
        Assert.That(r, Does.Contain("DataFiles(0)=" & CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)))
    End Sub

#End Region

#Region "Operator edition"

    <Test>
    Public Sub StatisticheContratti_SenzaDatiNonLasciaAperteLeTransazioni()
        ' Operator edition, where this statistic is offered.
        VariabiliCostanti.VersioneProduttore = False
        Dim frm As New StampaStatisticheCnt
        frm.Show()
        frm.Anteprima.PerformClick()
        Assert.AreEqual(0, Richieste().Count)
        ' With no movements the preview stops on a message and writes no request.
        Assert.That(m_Messaggi.Last(), Does.Contain("Non ci sono movimenti"))
        ' What is saved afterwards reaches the file, where others read it.
        Dim rif As Rifiuto = NuovoRifiuto()
        ' Read from the file through a separate connection, not through the program's database:
        ' the count is 1 only if the failed preview left nothing holding the new waste back.
        Assert.AreEqual("1", Ambiente.Sqlite(Path.Combine(m_Cartella, "Ambiente2000.mdb"), "SELECT count(*) FROM RIFIUTI WHERE CODICE = '150101'"))

        ' A client's contract for the year, with a movement inside the period printed and one after it.
        Dim cliente As UnitàLocale = NuovaUnita("Cliente Omega", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Archivio.Aggiungi("CONTRATTI_T", "Cod_Contratto", "C1", "ID_Unita_Locale", cliente.Riferimento, "Data_Contratto", New Date(2025, 1, 1), "Data_Scadenza", New Date(2025, 12, 31))
        ' The detail row belongs to the newest contract, found by MAX(ID_Contratto), and sets 0.1
        ' revenue per kg of the waste.
        Archivio.Aggiungi("CONTRATTI_D", "ID_Contratto", CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT MAX(ID_Contratto) FROM CONTRATTI_T")), "Riga", 1, "Id_Rifiuto", rif.Riferimento, "Ricavo_Kg", 0.1)
        StrumentiTests.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), cliente.Riferimento, 0, 0, rif.Riferimento, 500)
        ' 10 March with 500 kg falls inside March and 10 June with 300 kg falls after it, so the
        ' table holds 500 kg and 500 × 0.1 = 50 of revenue.
        StrumentiTests.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 6, 10), cliente.Riferimento, 0, 0, rif.Riferimento, 300)
        frm.DataSelezione.Value = New Date(2025, 3, 1)
        frm.DataFineSelezione.Value = New Date(2025, 3, 31)
        frm.Anteprima.PerformClick()
        Assert.AreEqual(1, Richieste().Count, String.Join(" | ", m_Messaggi))
        CollectionAssert.AreEqual({"150101|500|50"}, Valori(VariabiliCostanti.FunzioniDBStampe, "SELECT [Codice Rifiuto], [Quantità], [Ricavo] FROM [Statistica Redditività]"))
    End Sub

    <Test>
    Public Sub SituazioneAttrezzature_FiltraPerCollocazioneEUnita()
        VariabiliCostanti.VersioneProduttore = False
        Dim unita As UnitàLocale = NuovaUnita("Cliente Mu", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim frm As New StampaElencoAttrezzature
        frm.Show()
        ' This option shows up in the selection formula as Collocazione = 'E', next to the chosen
        ' unit.
        frm.TipoStampa(2).Checked = True
        m_AltraFinestra = ScegliUnita(unita)
        frm.CercaUnitàLocale(0).PerformClick()
        frm.Anteprima.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("ElencoAttrezzature.rpt"))
        Assert.That(r, Does.Contain("SelectionFormula={ATTREZZATURE.ID_Attrezzatura} > 0 and {ATTREZZATURE.Collocazione} = 'E' and {ATTREZZATURE.ID_Unita_Locale} = " & unita.Riferimento & " "))
    End Sub

    <Test>
    Public Sub MaterialiRecuperati_FiltraPerPeriodoEUnita()
        VariabiliCostanti.VersioneProduttore = False
        Dim unita As UnitàLocale = NuovaUnita("Impianto Nu", UnitàLocale.TipologiaAttività.AttivitàTrattamento)
        Dim frm As New StampaStatisticheMat
        frm.Show()
        ' The first quarter of the current year, which shows up as the two Date bounds of the
        ' formula.
        frm.DataSelezione.Value = New Date(Today.Year, 1, 1)
        frm.DataFineSelezione.Value = New Date(Today.Year, 3, 31)
        m_AltraFinestra = ScegliUnita(unita)
        frm.CercaUnitàLocale(0).PerformClick()
        frm.Anteprima.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("StatisticaMaterialiRecuperati.rpt"))
        Assert.That(r, Does.Contain("SelectionFormula={MAGAZZINO_T.Data_Movimento} >= Date (" & Today.Year & " ,1 ,1) and {MAGAZZINO_T.Data_Movimento} <= Date (" & Today.Year & " ,3 ,31) and {MAGAZZINO_T.ID_Unita_Locale} = " & unita.Riferimento & " "))
    End Sub

    <Test>
    Public Sub FoglioGiornaliero_StampaLeAttivitaDelGiorno()
        VariabiliCostanti.VersioneProduttore = False
        Dim cliente As UnitàLocale = NuovaUnita("Cliente Xi", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        ' An activity of today in the transport calendar, entered in its slot as the user does.
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim calendario As New Calendario
        calendario.Show()
        calendario.Text1(0).Text = Today.ToString("dd/MM/yyyy")
        calendario.Text1(1).Text = "09:00"
        m_AltraFinestra = ScegliUnita(cliente)
        calendario.cmdCercaUnitàLocale.PerformClick()
        calendario.Text1(3).Text = "Ritiro cassone"
        calendario.Periodo.SelectedIndex = 0
        calendario.optAtt(0).Checked = True
        ' Confirming saves the activity for today at 09:00 for the chosen client.
        calendario.cmdConferma.PerformClick()
        calendario.Close()

        Dim frm As New StampaFoglioGiornaliero
        frm.Show()
        frm.Anteprima.PerformClick()
        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("FoglioGiornaliero.rpt"))
        ' The date is typed as dd/MM/yyyy but appears in the formula as yyyy/MM/dd.
        Assert.That(r, Does.Contain("SelectionFormula={AGENDA.Data} = '" & Today.ToString("yyyy/MM/dd") & "'"))

        ' A day without activities prints nothing.
        frm.DataSelezione.Value = Today.AddDays(1)
        frm.Anteprima.PerformClick()
        ' Still only the request of today's print: the empty day stops on its message.
        Assert.AreEqual(1, Richieste().Count)
        Assert.That(m_Messaggi.Last(), Does.Contain("Non ci sono attività programmate"))
    End Sub

    <Test>
    Public Sub ModuloServizio_StampaITrasportiDelGiorno()
        VariabiliCostanti.VersioneProduttore = False
        Dim frm As New StampaModuloServizio
        frm.Show()
        ' Without transports on the day there is nothing to print.
        frm.Anteprima.PerformClick()
        ' With no transport on the day, only the message is shown.
        Assert.AreEqual(0, Richieste().Count)
        Assert.That(m_Messaggi.Last(), Does.Contain("Non ci sono movimenti nel giorno selezionato"))

        Dim scarico As Movimento = ScaricoConFormulario()
        Dim trasporto As New Movimento
        trasporto.TipoMovimento = Movimento.TipologiaMovimento.TipologiaTrasporto
        trasporto.DataMovimento = CStr(Today)
        ' Same holder, carrier, receiver and line as the unloading, on the same day.
        trasporto.Detentore = CShort(scarico.Detentore)
        trasporto.Trasportatore = scarico.Trasportatore
        trasporto.Destinatario = scarico.Destinatario
        trasporto.ListaRighe.Add(scarico.ListaRighe(1))
        Assert.IsTrue(trasporto.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), String.Join(" | ", m_Messaggi))
        frm.Anteprima.PerformClick()

        Dim r As String = Richiesta()
        Assert.That(r, Does.Contain("ModuloServizio.rpt"))
        ' The transport type appears as 3 in the formula, and the day appears as dd/MM/yyyy inside
        ' cdate.
        Assert.That(r, Does.Contain("SelectionFormula={TESTATA_MOVIMENTI.TIPO_MOVIMENTO} = 3 AND {TESTATA_MOVIMENTI.DATA_MOVIMENTO} = cdate('" & Today.ToString("dd/MM/yyyy") & "') "))
    End Sub

#End Region

End Class
