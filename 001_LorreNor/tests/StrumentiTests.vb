' The tools of menu "Strumenti": each tool through
' the form or class the menu opens, checked on the database or file it writes.
Imports System.Windows.Forms
Imports LorreNor

''' <summary>
''' Each test gets a fresh Finestre and the folder returned by Ambiente.Apri in SetUp, and TearDown
''' stops that Finestre, so no timer outlives its test. Tests that need a particular dialog answered
''' set Finestre.Gestisci just before the click that opens it, replacing the previous handler.
''' </summary>
<TestFixture>
Public Class StrumentiTests

#Region "Supporto"

    ''' <summary>
    ''' Answers the modal windows a job opens, from a timer of the test's own thread: a message box
    ''' gets Risposta (OK where it has no Yes/No), any other modal form goes to Gestisci or is closed.
    ''' The texts of the message boxes are kept in Messaggi.
    ''' </summary>
    Friend NotInheritable Class Finestre
        Implements IDisposable

        ''' <summary>
        ''' A Windows Forms timer raises Tick through the message queue of the thread that made it,
        ''' so it fires while a modal dialog or message box runs its own message loop, every 100 ms.
        ''' That is what lets a test click a button whose handler blocks on ShowDialog or MsgBox.
        ''' </summary>
        Private WithEvents m_Timer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' Forms already answered or handed to Gestisci. A form stays here while it is visible, so
        ''' it is never answered twice.
        ''' </summary>
        Private ReadOnly m_Viste As New HashSet(Of Form)
        ''' <summary>
        ''' Forms seen on one tick but not yet answered. A form is acted on only when Add returns
        ''' False, that is, on a later tick than the one that found it.
        ''' </summary>
        Private ReadOnly m_Aperte As New HashSet(Of Form)
        ''' <summary>
        ''' Texts of the message boxes, plus "[TypeName]" for each unexpected form closed. It is
        ''' never cleared automatically: a test that needs only the newer messages clears it itself.
        ''' </summary>
        Friend ReadOnly Messaggi As New List(Of String)
        ''' <summary>
        ''' Used only for Yes/No and Yes/No/Cancel boxes. Every other message box gets OK whatever
        ''' this holds.
        ''' </summary>
        Friend Risposta As DialogResult = DialogResult.Yes
        ''' <summary>
        ''' Called with each new modal form that is not a message box. True means the handler dealt
        ''' with the form. False, or no handler, makes the tick close the form and log its type
        ''' name.
        ''' </summary>
        Friend Gestisci As Func(Of Form, Boolean)

        Friend Sub New()
            ' Started in the constructor, so the answering begins as soon as SetUp creates the
            ' instance.
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            ' A dialog closed is only hidden, and may be shown again (default instances).
            m_Viste.RemoveWhere(Function(x) x.IsDisposed OrElse Not x.Visible)
            ' A form that vanished before being answered is forgotten, so if it is shown again it
            ' waits one more tick before being acted on.
            m_Aperte.RemoveWhere(Function(x) x.IsDisposed OrElse Not x.Visible)
            ' The open forms are copied first, because closing a form inside the loop removes it
            ' from Application.OpenForms while it is being walked.
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                ' Non-modal windows, such as the forms the tests call Show on, are never touched.
                If Not f.Modal OrElse Not f.Visible OrElse m_Viste.Contains(f) Then Continue For
                ' A window is answered on the tick after the one that first finds it, once it is shown.
                If m_Aperte.Add(f) Then Continue For
                ' Mono's MsgBox/MessageBox is a form of its own, holding its text and buttons in fields.
                If f.GetType().Name = "MessageBoxForm" Then
                    ' Marked as handled before it is answered, so the next tick, possibly while
                    ' the box is still closing, does not answer it again.
                    m_Viste.Add(f)
                    Dim testo As String = ""
                    Dim pulsanti As MessageBoxButtons = MessageBoxButtons.OK
                    ' Every private instance string field declared on the box's type is appended.
                    ' Messaggi may therefore hold the caption run together with the text, and the
                    ' tests only check these entries with Contains.
                    For Each c As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                        If c.FieldType Is GetType(String) Then testo &= CStr(c.GetValue(f))
                        ' If several fields have the button type, the last one read wins. If none
                        ' has it, the box is treated as OK-only.
                        If c.FieldType Is GetType(MessageBoxButtons) Then pulsanti = CType(c.GetValue(f), MessageBoxButtons)
                    Next
                    Messaggi.Add(testo)
                    ' Setting DialogResult on a form shown modally ends its modal loop. A Yes/No
                    ' box thus returns Risposta (Yes by default), and an OK, OK/Cancel or other
                    ' box returns OK.
                    Select Case pulsanti
                        Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel
                            f.DialogResult = Risposta
                        Case Else
                            f.DialogResult = DialogResult.OK
                    End Select
                ElseIf Gestisci Is Nothing OrElse Not Gestisci(f) Then
                    ' An unexpected dialog is closed rather than left open, so the test goes on
                    ' instead of blocking. Its type name in Messaggi then shows up in the
                    ' assertion text built from Tutti.
                    m_Viste.Add(f)
                    Messaggi.Add("[" & f.GetType().Name & "]")
                    f.Close()
                Else
                    ' The handler may have closed the form or only filled and confirmed it. Either
                    ' way it is not offered again while it stays visible.
                    m_Viste.Add(f)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Joined with " | ". The tests use this both as the haystack for StringAssert.Contains and
        ''' as the failure message of their assertions.
        ''' </summary>
        Friend Function Tutti() As String
            Return String.Join(" | ", Messaggi)
        End Function

        ''' <summary>
        ''' Called from TearDown. Once stopped, no tick from this test can act on a form opened by
        ''' the next one.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Stop()
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>A company with one local unit, saved through Azienda.Aggiorna; returns the unit.</summary>
    Friend Shared Function NuovaUnita(nome As String, tipo As UnitàLocale.TipologiaAttività, Optional codiceFiscale As String = "12345678903", Optional autoCalc As Boolean = True, Optional autorizzazioni As Date() = Nothing, Optional istat As String = "016024") As Integer
        ' The returned number is the unit's Riferimento as it stands after Azienda.Aggiorna has
        ' saved the company that holds it.
        Dim ul As New UnitàLocale
        ul.Riferimento = -1
        ul.TipoAttività = tipo
        ul.NomeInsediamento = nome & " sede"
        ul.Indirizzo = "Via Roma" : ul.NumeroCivico = "1" : ul.Cap = "24121" : ul.Comune = "BERGAMO"
        ul.Provincia = "BG" : ul.IstatComune = istat : ul.Nazione = "ITALIA" : ul.Telefono = "035111111"
        Dim az As New Azienda
        az.RagioneSociale = nome
        az.Indirizzo = "Via Roma" : az.NumeroCivico = "1" : az.Cap = "24121" : az.Comune = "BERGAMO"
        az.Provincia = "BG" : az.Nazione = "ITALIA" : az.Telefono = "035111111" : az.Fax = "035111112"
        ' The same code serves as fiscal code and VAT number. Tests that make several companies
        ' pass distinct codes, and the export tests find these codes in their output, e.g.
        ' 12345678903 for the producer.
        az.CodiceFiscale = codiceFiscale : az.PartitaIVA = codiceFiscale : az.AutoCalc = autoCalc
        az.Mud = True : az.TotaleAddetti = 5 : az.IstatAttivita = "381100" : az.IscrizioneRegistroImprese = "BG-123"
        az.TitolareCognome = "Rossi" : az.TitolareNome = "Mario"
        az.RappresentanteCognome = "Rossi" : az.RappresentanteNome = "Mario" : az.MesiAttivita = 12
        ' With no dates given, the loop runs over an empty array. Each date becomes one storage
        ' authorization numbered "AUT-" plus the date as yyyyMMdd, starting five years before it,
        ' which is the number the expiry test reads back from the grid.
        For Each scadenza As Date In If(autorizzazioni, New Date() {})
            Dim aut As New Autorizzazione
            aut.Riferimento = -1
            aut.NumeroAutorizzazione = "AUT-" & scadenza.ToString("yyyyMMdd")
            aut.InizioValidità = scadenza.AddYears(-5)
            aut.Scadenza = scadenza
            aut.Regione = "LOMBARDIA"
            ul.AutorizzazioniStoccaggio.Add(aut)
        Next
        az.ListaUnitàLocali.Add(ul)
        ' A failed save fails the test at once, with the company name in the message.
        Assert.IsTrue(az.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), "Azienda.Aggiorna " & nome)
        Return ul.Riferimento
    End Function

    ''' <summary>A waste in kg saved through Rifiuto.Aggiorna; returns its reference.</summary>
    Friend Shared Function NuovoRifiuto(codice As String, classificazione As Short) As Short
        ' Unit of measure 1 with all factors 1 gives a waste counted in kg. The accounting export
        ' test changes one waste afterwards to show a different unit.
        Dim r As New Rifiuto
        r.Codice = codice
        r.Descrizione = "Rifiuto " & codice
        r.Classificazione = classificazione
        r.StatoFisico = "SOLIDO NON POLVERULENTO"
        r.UnitàMisura = 1
        r.FattoreKGLT = 1 : r.FattoreKGMC = 1
        Assert.IsTrue(r.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), "Rifiuto.Aggiorna " & codice)
        Return r.Riferimento
    End Function

    ''' <summary>A movement with one line, saved through Movimento.Aggiorna; returns its number.</summary>
    Friend Shared Function NuovoMovimento(tipo As Movimento.TipologiaMovimento, data As Date, detentore As Integer, trasportatore As Integer, destinatario As Integer, rifiuto As Short, quantita As Double, Optional bolla As Boolean = False, Optional pesoDestino As Double = -1) As Integer
        ' The date is stored as a dd/MM/yyyy string. The same text is reused as the form date of
        ' the line.
        Dim m As New Movimento
        m.TipoMovimento = tipo
        m.Causale = Movimento.TipologiaCausale.CausaleStoccaggio
        m.DataMovimento = data.ToString("dd/MM/yyyy")
        ' The holder is also the party billed. The accounting export relies on that party's fiscal
        ' code.
        m.Detentore = detentore : m.Trasportatore = trasportatore : m.Destinatario = destinatario : m.FatturareA = detentore
        Dim riga As New RigaMovimento
        riga.Rifiuto = rifiuto
        riga.Quantità = quantita
        riga.UnitàMisura = 1
        riga.StatoFisico = "SOLIDO NON POLVERULENTO"
        riga.FormularioAnnullato = False
        riga.GeneraBolla = bolla
        riga.NumeroSerieSpedizione = ""
        ' Production lines get no transport form. Every other type gets "FIR" plus month and day:
        ' a movement of 10 April gets "FIR0410", the number the export tests expect. Two such
        ' movements on the same day share it.
        If tipo <> Movimento.TipologiaMovimento.TipologiaProduzione Then
            riga.NumeroFormulario = "FIR" & data.ToString("MMdd")
            riga.DataFormulario = m.DataMovimento
            ' A negative pesoDestino, the default, means the weight checked at destination equals
            ' the quantity.
            riga.PesoVerificaDestino = If(pesoDestino < 0, quantita, pesoDestino)
        End If
        m.ListaRighe.Add(riga)
        Assert.IsTrue(m.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), "Movimento.Aggiorna")
        Return m.NumeroMovimento
    End Function

    ''' <summary>The first field of the first row of a query through FrameDatabase ("" with no row).</summary>
    Friend Shared Function Valore(fd As FrameDatabase, sql As String) As String
        ' A snapshot read. The recordset is closed before returning, and no row or a NULL field
        ' gives "", which Val turns into 0 in the callers.
        Dim rs As DAO.Recordset = fd.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Dim v As String = If(rs.EOF OrElse IsDBNull(rs.Fields(0).Value), "", CStr(rs.Fields(0).Value))
        rs.Close()
        Return v
    End Function

#End Region

    ''' <summary>
    ''' The folder of the environment opened for the current test. The tests write their copies, CSV
    ''' files and old databases here.
    ''' </summary>
    Private m_Cartella As String
    ''' <summary>
    ''' Replaced in every SetUp and disposed in every TearDown.
    ''' </summary>
    Private m_Finestre As Finestre

    <SetUp>
    Public Sub Prepara()
        ' Created before Ambiente.Apri, so its timer is already running while the environment is
        ' opened.
        m_Finestre = New Finestre
        m_Cartella = Ambiente.Apri()
    End Sub

    <Test>
    Public Sub CopiaDiSicurezza_CopiaEComprimeIlDatabase()
        ' The first Conferma uses the program's own database as destination and must be refused
        ' with a message. Only after that is a different file picked.
        Dim copia As String = Path.Combine(m_Cartella, "Copia.mdb")
        Dim cartellaBackup As String = BackupHelper.EnsureBackupPath()
        ' The backup files already present are remembered, so the single file added by this copy
        ' can be told apart.
        Dim prima As New HashSet(Of String)(Directory.GetFiles(cartellaBackup))
        Dim f As New BackupDatabase
        f.Show()
        f.NomeDatabase.Text = CStr(VariabiliCostanti.FunzioniDatabase.NomeDatabase)
        f.Conferma.PerformClick()
        StringAssert.Contains("Scegliere un nome o un percorso di salvataggio diversi", m_Finestre.Tutti())
        ' The destination box is read-only: the copy is named through "..." and its Save dialog.
        ' Mono's Save dialog is a form holding its SaveFileDialog in "owner": the name is typed in its
        ' file name box, then Save is clicked.
        m_Finestre.Gestisci = Function(frm As Form)
                                  ' The null-conditional read gives Nothing on forms without an
                                  ' "owner" field. Those fail the type check, return False and are
                                  ' closed as unexpected.
                                  Dim dialogo As Object = frm.GetType().GetField("owner", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(frm)
                                  If TypeOf dialogo IsNot SaveFileDialog Then Return False
                                  ' Reads private fields declared on FileDialog itself, the layout
                                  ' of the Mono dialog the comment above describes.
                                  Dim campo = Function(nome As String) GetType(FileDialog).GetField(nome, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dialogo)
                                  campo("fileNameComboBox").Text = copia
                                  campo("openSaveButton").PerformClick()
                                  Return True
                              End Function
        f.CercaDatabase.PerformClick()
        Assert.AreEqual(copia, f.NomeDatabase.Text)
        f.Conferma.PerformClick()
        StringAssert.Contains("conclusa con successo", m_Finestre.Tutti())
        ' The copy is read as a SQLite file, and its VERSIONEDB must match the running database's,
        ' which shows the copy is complete and readable.
        Assert.AreEqual(VariabiliCostanti.FunzioniParametri.LeggiParametro("VERSIONEDB"), Ambiente.Sqlite(copia, "SELECT VALORE FROM PARAMETRI__SISTEMA WHERE CHIAVE='VERSIONEDB'"))
        ' Exactly one new "*_Backup.gzip" must appear, and once decompressed it must equal the
        ' copy byte for byte.
        Dim nuovi As String() = Directory.GetFiles(cartellaBackup, "*_Backup.gzip").Where(Function(x) Not prima.Contains(x)).ToArray()
        Assert.AreEqual(1, nuovi.Length)
        Using gz As New IO.Compression.GZipStream(File.OpenRead(nuovi(0)), IO.Compression.CompressionMode.Decompress), ms As New MemoryStream
            gz.CopyTo(ms)
            CollectionAssert.AreEqual(File.ReadAllBytes(copia), ms.ToArray())
        End Using
        ' Deleted so the backup folder gets back only the files it had before the test.
        File.Delete(nuovi(0))
        ' The program's database is open again after the copy.
        Assert.AreEqual("0", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("CMUD")))
    End Sub

    <Test>
    Public Sub ParametriDiConfigurazione_ModificaUnContatore()
        ' The default instance from My.Forms, the one the program itself uses.
        Dim lista As ParametriSistema = LorreNor.My.MyProject.Forms.ParametriSistema
        lista.Show()
        ' The first child of the first section. The test then expects ten parameters listed.
        lista.Sezioni.SelectedNode = lista.Sezioni.Nodes(0).Nodes(0)
        lista.Funzione.Text = "Leggi Dati"
        Assert.AreEqual("10  Parametri selezionati", lista.BarraStato.Items(0).Text)
        ' The list item is looked up by its key, the parameter name, and focused so the double
        ' click acts on it.
        lista.Elenco.FocusedItem = lista.Elenco.Items("CMOVRIF")
        m_Finestre.Gestisci = Function(frm As Form)
                                  If TypeOf frm IsNot ModificaParametroSistema Then Return False
                                  Dim modifica As ModificaParametroSistema = frm
                                  modifica.lValore.Text = "41"
                                  modifica.Conferma.PerformClick()
                                  Return True
                              End Function
        ' OnDoubleClick is protected, so it is invoked through reflection. The modal editor it
        ' opens is filled with 41 and confirmed by Gestisci.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lista.Elenco, {EventArgs.Empty})
        ' The new value must reach both the stored parameter and the second column of the list.
        Assert.AreEqual(41, VariabiliCostanti.FunzioniParametri.LeggiParametro("CMOVRIF"))
        Assert.AreEqual("41", lista.Elenco.Items("CMOVRIF").SubItems(1).Text)
        lista.Close()
    End Sub

    <Test>
    Public Sub CambioAnno_PortaLeGiacenzeNelNuovoAnno()
        ' The year is fixed so the movements of 2025 fall in the current year.
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        Dim produttore As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim impianto As Integer = NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio, "01234567897")
        Dim rifiuto As Short = NuovoRifiuto("120101", 103)
        ' 1000 produced by the producer, then 600 of it loaded to the plant. Expected opening
        ' stocks for 2026: producer 1000 − 600 = 400, plant 600.
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), produttore, 0, 0, rifiuto, 1000)
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaCarico, New Date(2025, 4, 10), produttore, impianto, impianto, rifiuto, 600)
        Dim f As New AnnoCompetenza
        f.Show()
        f.Anno.Value = 2026
        f.ValoreSI.Checked = True
        ' ValoreSI asks for stocks to be carried into the new year. The assertion message holds
        ' every message box shown, in case the change fails.
        f.Conferma.PerformClick()
        Assert.AreEqual("2026", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")), m_Finestre.Tutti())
        Dim esistenza As String = "SELECT QUANTITA FROM ESISTENZE_INIZIALI WHERE ANNO=2026 AND RIFIUTO=" & rifiuto & " AND UNITA_LOCALE="
        Assert.AreEqual(400, Val(Valore(VariabiliCostanti.FunzioniDatabase, esistenza & produttore)))
        Assert.AreEqual(600, Val(Valore(VariabiliCostanti.FunzioniDatabase, esistenza & impianto)))
        ' After the change, the current movement table is empty and both movements of 2025 sit in
        ' the history table.
        Assert.AreEqual("0", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM TESTATA_MOVIMENTI"))
        Assert.AreEqual("2", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM TESTATA_MOVIMENTI_STORICO WHERE ANNO=2025"))
    End Sub

    <Test>
    Public Sub CambioAnno_RispettaLeEsistenzeBloccateETornaIndietroConIMovimenti()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        Dim bloccata As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        ' Locked before the second unit exists, so only the first unit's stock is protected.
        EsistenzeInizialiHelper.LockAll()
        Dim libera As Integer = NuovaUnita("Officina Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore, "01234567897")
        Dim rifiuto As Short = NuovoRifiuto("120101", 103)
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), bloccata, 0, 0, rifiuto, 500)
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 11), libera, 0, 0, rifiuto, 1000)
        Dim esistente As New EsistenzaMagazzino
        ' An opening stock of 77 for 2026 is written ahead of time for the locked unit. The year
        ' change must keep it rather than recalculate 500 from its movement, while the free unit
        ' gets 1000.
        esistente.UnitàLocale = bloccata : esistente.Rifiuto = rifiuto : esistente.Esistenza = 77
        Assert.IsTrue(esistente.Aggiorna(2026))
        Dim avanti As New AnnoCompetenza
        avanti.Show()
        avanti.Anno.Value = 2026
        avanti.ValoreSI.Checked = True
        avanti.Conferma.PerformClick()
        Dim esistenza As String = "SELECT QUANTITA FROM ESISTENZE_INIZIALI WHERE ANNO=2026 AND RIFIUTO=" & rifiuto & " AND UNITA_LOCALE="
        Assert.AreEqual(77, Val(Valore(VariabiliCostanti.FunzioniDatabase, esistenza & bloccata)))
        Assert.AreEqual(1000, Val(Valore(VariabiliCostanti.FunzioniDatabase, esistenza & libera)))
        ' Back to 2025: no stock is recalculated and the movements of 2025 come back.
        Dim indietro As New AnnoCompetenza
        indietro.Show()
        indietro.Anno.Value = 2025
        ' Moving back to an earlier year must offer "no" for recalculating stock by default.
        Assert.IsTrue(indietro.ValoreNO.Checked)
        indietro.Conferma.PerformClick()
        Assert.AreEqual("2025", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")))
        Assert.AreEqual("2", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM TESTATA_MOVIMENTI WHERE ANNO=2025"))
        Assert.AreEqual("0", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM TESTATA_MOVIMENTI_STORICO"))
        ' The 2026 stock of the free unit is still 1000 after going back, since the backward
        ' change leaves stock untouched.
        Assert.AreEqual(1000, Val(Valore(VariabiliCostanti.FunzioniDatabase, esistenza & libera)))
    End Sub

    <Test>
    Public Sub ChiusuraAnno_SalvaSbloccaEPassaAllAnnoSuccessivo()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        Dim produttore As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim rifiuto As Short = NuovoRifiuto("120101", 103)
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), produttore, 0, 0, rifiuto, 1000)
        EsistenzeInizialiHelper.LockAll()
        Dim cartellaBackup As String = BackupHelper.EnsureBackupPath()
        Dim prima As New HashSet(Of String)(Directory.GetFiles(cartellaBackup))
        Dim f As New AnnoCompetenza
        f.Show()
        f.Anno.Value = 2026
        ' The year-closing button is on the second tab, so that tab is selected first.
        f.SSTab1.SelectedIndex = 1
        f.Chiusura.PerformClick()
        Assert.AreEqual("2026", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")), m_Finestre.Tutti())
        ' Closing the year resets the CMOVRIF counter to 0, unlocks the unit locked above and
        ' writes 1000 as its 2026 opening stock.
        Assert.AreEqual("0", CStr(VariabiliCostanti.FunzioniParametri.LeggiParametro("CMOVRIF")))
        Assert.IsFalse(New UnitàLocale(produttore).IsGiacenzaLocked)
        Assert.AreEqual(1000, Val(Valore(VariabiliCostanti.FunzioniDatabase, "SELECT QUANTITA FROM ESISTENZE_INIZIALI WHERE ANNO=2026 AND UNITA_LOCALE=" & produttore)))
        ' The closing backup is recognised by its name ending, and must be the only new file of
        ' that kind.
        Dim nuovi As String() = Directory.GetFiles(cartellaBackup, "*ChiusuraAnno_Ambiente2000.gzip").Where(Function(x) Not prima.Contains(x)).ToArray()
        Assert.AreEqual(1, nuovi.Length)
        File.Delete(nuovi(0))
    End Sub

    <Test>
    Public Sub ProtezioneEsistenzeIniziali_BloccaESbloccaLeUnitaConCalcoloAutomatico()
        Dim automatica As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        ' Passing False for autoCalc makes a unit that LockAll must leave unlocked.
        Dim manuale As Integer = NuovaUnita("Officina Gamma", UnitàLocale.TipologiaAttività.AttivitàProduttore, "01234567897", False)
        EsistenzeInizialiHelper.LockAll()
        Assert.IsTrue(New UnitàLocale(automatica).IsGiacenzaLocked)
        Assert.IsFalse(New UnitàLocale(manuale).IsGiacenzaLocked)
        EsistenzeInizialiHelper.UnlockAll()
        Assert.IsFalse(New UnitàLocale(automatica).IsGiacenzaLocked)
    End Sub

    <Test>
    Public Sub VerificaScadenzaAutorizzazioni_ElencaLeScaduteEQuelleInScadenza()
        ' Authorizations expiring in 30 days, in 200 days and 10 days ago. Only the first and the
        ' last are expected: the one in 30 days shows -30 in column 5, the expired one shows
        ' SCADUTA, and the one in 200 days is left out.
        NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio, autorizzazioni:={Today.AddDays(30), Today.AddDays(200), Today.AddDays(-10)})
        Dim righe As New List(Of String)
        m_Finestre.Gestisci = Function(frm As Form)
                                  If TypeOf frm IsNot VerificaAutorizzazioniForm Then Return False
                                  ' Cell 1 holds the authorization number and cell 5 its status.
                                  ' The placeholder new row is skipped.
                                  For Each r As DataGridViewRow In CType(frm, VerificaAutorizzazioniForm).dgvAutorizzazioni.Rows
                                      If r.IsNewRow Then Continue For
                                      righe.Add(CStr(r.Cells(1).Value) & " " & CStr(r.Cells(5).Value))
                                  Next
                                  frm.Close()
                                  Return True
                              End Function
        ' Gestisci closes the form once its rows are read, so the call returns.
        ReminderManager.VerificaAutorizzazioni()
        CollectionAssert.AreEqual({"AUT-" & Today.AddDays(30).ToString("yyyyMMdd") & " -30", "AUT-" & Today.AddDays(-10).ToString("yyyyMMdd") & " SCADUTA"}, righe)
    End Sub

    <Test>
    Public Sub EsportaDatiBolle_ScriveLeRigheDelRegistro()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        Dim produttore As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim impianto As Integer = NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio, "01234567897")
        Dim trasportatore As Integer = NuovaUnita("Trasporti Delta", UnitàLocale.TipologiaAttività.AttivitàTrasporto, "02345678904")
        Dim rifiuto As Short = NuovoRifiuto("120101", 103)
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, New Date(2025, 3, 10), produttore, 0, 0, rifiuto, 1000)
        ' Two unloads to the plant: the one of 600 asks for a delivery note, the one of 300 does
        ' not. With the load below they make register entries 1 to 4 of the plant.
        NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 4, 10), produttore, trasportatore, impianto, rifiuto, 600, True)
        Dim escluso As Integer = NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, New Date(2025, 5, 12), produttore, trasportatore, impianto, rifiuto, 300)
        ' A load with two lines, only the first for delivery notes: register entries 3 and 4.
        Dim carico As New Movimento
        carico.TipoMovimento = Movimento.TipologiaMovimento.TipologiaCarico
        carico.Causale = Movimento.TipologiaCausale.CausaleStoccaggio
        carico.DataMovimento = "10/06/2025"
        carico.Detentore = produttore : carico.Trasportatore = trasportatore : carico.Destinatario = impianto : carico.FatturareA = produttore
        ' Each array holds waste, quantity and the delivery-note flag. The second waste is created
        ' inline, so the load has two lines of different wastes.
        For Each r As Object() In {New Object() {rifiuto, 1250, True}, New Object() {NuovoRifiuto("170405", 103), 300, False}}
            Dim riga As New RigaMovimento
            riga.Rifiuto = r(0) : riga.Quantità = r(1) : riga.PesoVerificaDestino = r(1) : riga.UnitàMisura = 1 : riga.GeneraBolla = r(2)
            riga.StatoFisico = "SOLIDO NON POLVERULENTO" : riga.FormularioAnnullato = False : riga.NumeroSerieSpedizione = ""
            riga.NumeroFormulario = "FIR0610" : riga.DataFormulario = carico.DataMovimento
            carico.ListaRighe.Add(riga)
        Next
        Assert.IsTrue(carico.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento), "Movimento.Aggiorna")
        ' The plant's register for 2025 is built before exporting, since the export works on
        ' register entries.
        Assert.IsTrue(VariabiliCostanti.FunzioniArchivi.AggiornaRegistro(CShort(impianto), New Date(2025, 1, 1), New Date(2025, 12, 31), 0))
        ' The export is switched on in the configuration file before the main window is created.
        VariabiliCostanti.FileConfigurazione.Scrivi(BolleExporter.SECTION_KEY, BolleExporter.ENABLE_EXPORT_KEY, "True")
        Principale()
        Dim csv As String = Path.Combine(m_Cartella, "DatiBolle.csv")
        Dim f As New ExportDatiBolle
        f.Show()
        ' The unit picker is answered with the plant, whose register is exported.
        m_Finestre.Gestisci = ScegliUnita(impianto)
        f.cmdSelectUnitaLocale.PerformClick()
        Dim escluse As String = Nothing
        ' The report of excluded entries is read and closed. It is expected to list entry 2 (the
        ' unload of 300) and entry 4 (the second load line), each with its movement number.
        m_Finestre.Gestisci = Function(x As Form)
                                  If TypeOf x IsNot ExportDatiBolleReport Then Return False
                                  escluse = CType(x, ExportDatiBolleReport).txtElencoBolle.Text
                                  x.Close()
                                  Return True
                              End Function
        f.txtDestPath.Text = csv
        f.cmdSaveSettings.PerformClick()
        ' Entries are selected by register number from 1 to 10, which covers all four.
        f.optSearchByNumber.Checked = True
        f.txtStartNumber.Text = "1"
        f.txtFinalNumber.Text = "10"
        f.cmdExport.PerformClick()
        Assert.AreEqual("Export completato", f.lblStatus.Text, m_Finestre.Tutti())
        ' Each line holds the entry number, ISO date, producer fiscal code, waste code, and
        ' description with form number and quantity. Only entries 1 and 3 are written, the ones
        ' whose lines ask for a delivery note.
        Assert.AreEqual({"1;2025-04-10;12345678903;120101;120101 - Rifiuto 120101 # Formulario n.: FIR0410;600",
                         "3;2025-06-10;12345678903;120101;120101 - Rifiuto 120101 # Formulario n.: FIR0610;1250"}, File.ReadAllLines(csv))
        ' Each register entry once, with its own line.
        Assert.AreEqual("2 (mov. " & escluso & ")" & vbCrLf & "4 (mov. " & carico.NumeroMovimento & ")" & vbCrLf, escluse)
        f.Close()
    End Sub

    <Test>
    Public Sub EsportaMovimentiPerContabilita_ScriveIlFileERegistraIMovimenti()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", "2025")
        Dim produttore As Integer = NuovaUnita("Officina Alfa", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim impianto As Integer = NuovaUnita("Recuperi Beta", UnitàLocale.TipologiaAttività.AttivitàStoccaggio, "01234567897")
        NuovoRifiuto("120101", 103)
        ' A waste in litres at 0,9 kg each, beside one in kg: each line is converted by its own waste.
        Dim liquido As New Rifiuto(NuovoRifiuto("200108", 103))
        liquido.UnitàMisura = 3 : liquido.FattoreLTKG = 0.9 : liquido.FattoreLTMC = 0.001
        Assert.IsTrue(liquido.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica))
        ' The movement is entered in Gestione Movimenti, where "Fatturare a" names the client billed.
        Archivio.FinestraPrincipale()
        ' A load with an empty ScambioDati opens the movement window on a new movement. Setting it
        ' to a number below reopens that one.
        VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaCarico
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim mov As New Movimenti
        mov.Show()
        mov.DataMovimento.Value = New Date(2025, 4, 10)
        ' The three unit slots of the movement are filled directly with the producer, then the
        ' plant twice.
        mov.ImpostaUnitàLocale(0, produttore) : mov.ImpostaUnitàLocale(1, impianto) : mov.ImpostaUnitàLocale(2, impianto)
        m_Finestre.Gestisci = ScegliUnita(produttore)
        ' "Fatturare a" is picked through the unit search, answered with the producer, which makes
        ' its fiscal code the client column of the exported lines.
        mov.cmdCercaFatturareA.PerformClick()
        ' One entry is taken for each line editor that opens, so the two NuovaRiga clicks make two
        ' lines in this order.
        Dim dati As New Queue(Of String)({"120101;600;FIR0410", "200108;1250;FIR0411"})
        m_Finestre.Gestisci = Function(frm As Form)
                                  Dim editor As RigheMovimento = TryCast(frm, RigheMovimento)
                                  If editor Is Nothing Then Return False
                                  Dim riga As String() = dati.Dequeue().Split(";"c)
                                  ' FindString selects the first waste whose text starts with the
                                  ' code.
                                  editor.Rifiuto.SelectedIndex = editor.Rifiuto.FindString(riga(0))
                                  editor._Quantità_0.Text = riga(1)
                                  editor.NumeroFormulario.Text = riga(2)
                                  editor.Recupero.Checked = True
                                  editor.CodiceRecupero.SelectedIndex = 0
                                  editor.Conferma.PerformClick()
                                  Return True
                              End Function
        mov.NuovaRiga.PerformClick()
        mov.NuovaRiga.PerformClick()
        mov.Conferma.PerformClick()
        ' A disposed window means Conferma saved and closed it. Otherwise the messages shown
        ' explain why.
        Assert.IsTrue(mov.IsDisposed, m_Finestre.Tutti())
        Dim numero As Integer = mov.DatiMovimento.NumeroMovimento
        ' Opened again and saved, it keeps its client.
        VariabiliCostanti.Sistema.ScambioDati = CStr(numero)
        mov = New Movimenti
        mov.Show()
        ' Saved again with no change, it must still be billed to the producer, as the exported
        ' lines check.
        mov.Conferma.PerformClick()
        Assert.IsTrue(mov.IsDisposed, m_Finestre.Tutti())
        Dim csv As String = Path.Combine(m_Cartella, "Fatture.csv")
        Dim f As New ExportDatiFatture
        f.Show()
        m_Finestre.Gestisci = ScegliUnita(impianto)
        f.cmdSelectUnitaLocale.PerformClick()
        f.txtDestPath.Text = csv
        f.dtpStartDate.Value = New Date(2025, 1, 1)
        f.dtpEndDate.Value = New Date(2025, 12, 31)
        ' The load button is found by its name among the form's controls, searching nested
        ' containers too.
        Dim carica As Button = f.Controls.Find("cmdLoadData", True)(0)
        carica.PerformClick()
        Assert.AreEqual(1, f.lvAziende.Items.Count, m_Finestre.Tutti())
        ' A file that cannot be written registers no movement, so they are offered again.
        f.txtDestPath.Text = Path.Combine(m_Cartella, "Manca", "Fatture.csv")
        f.cmdEsporta.PerformClick()
        Assert.AreEqual("0", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM ContabExportLogDetails"), m_Finestre.Tutti())
        f.txtDestPath.Text = csv
        f.cmdEsporta.PerformClick()
        StringAssert.Contains("Esportate 2 righe in 1 fatture", m_Finestre.Tutti())
        Dim righe As String() = File.ReadAllLines(csv)
        ' A header line, then one line per movement line. The plant is the issuer, the producer
        ' the client, and the document date is today.
        Assert.AreEqual(3, righe.Length)
        StringAssert.StartsWith("01234567897;;;Fattura articoli da import;" & Today.ToString("yyyyMMdd") & ";1;;12345678903;120101-Rifiuto 120101;600;;Formulario FIR0410 del 10-04-2025;Kg;", righe(1))
        StringAssert.StartsWith("01234567897;;;Fattura articoli da import;" & Today.ToString("yyyyMMdd") & ";1;;12345678903;200108-Rifiuto 200108;1125;;Formulario FIR0411 del 10-04-2025;Kg;", righe(2))
        ' The movement is logged once even though it has two lines, and one export run is logged
        ' for the plant.
        Assert.AreEqual("1", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM ContabExportLogDetails WHERE Anno=2025 AND idULEmittente=" & impianto & " AND idMovimento=" & numero))
        Assert.AreEqual("1", Valore(VariabiliCostanti.FunzioniDatabase, "SELECT COUNT(*) FROM ContabExportLog WHERE idULEmittente=" & impianto))
        ' A movement already exported is not offered again unless forced.
        m_Finestre.Messaggi.Clear()
        carica.PerformClick()
        Assert.AreEqual(0, f.lvAziende.Items.Count)
        StringAssert.Contains("Nessun movimento da esportare", m_Finestre.Tutti())
        ' Forcing the export lists the already exported movement again.
        f.chkForceExport.Checked = True
        carica.PerformClick()
        Assert.AreEqual(1, f.lvAziende.Items.Count)
        f.Close()
    End Sub

    ''' <summary>A database of the previous version, as a SQLite file made by the sqlite3 tool.</summary>
    Private Function VecchioDatabase(sql As String) As String
        ' The sqlite3 program on the PATH builds the file: the script is written to its standard
        ' input, and closing that input ends the script. WaitForExit makes sure the file is
        ' complete before it is returned.
        Dim file As String = Path.Combine(m_Cartella, "Precedente.mdb")
        Dim psi As New ProcessStartInfo("sqlite3", """" & file & """")
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        Using p As Process = Process.Start(psi)
            p.StandardInput.Write(sql)
            p.StandardInput.Close()
            p.WaitForExit()
        End Using
        Return file
    End Function

    <Test>
    Public Sub TrasferimentoAziende_CopiaAziendeUnitaERappresentanti()
        ' The test expects prefix and number to be joined ("035" and "222222" into "035222222"),
        ' and the owner and representative codes 1 and 2 to resolve to Bianchi and Neri. It also
        ' expects the unit's area 4 to become storage, its province "BERGAMO" to be cut to "BE",
        ' and R13 to become its recovery code.
        Dim vecchio As String = VecchioDatabase(
            "CREATE TABLE Azienda (IdAzienda INTEGER, RagioneSociale VARCHAR(60), Via VARCHAR(50), Civico VARCHAR(10), CAP VARCHAR(5), Comune VARCHAR(50), Provincia VARCHAR(2), Nazione VARCHAR(30), Prefisso VARCHAR(5), Telefono VARCHAR(15), PrefissoFax VARCHAR(5), Fax VARCHAR(15), CodiceFiscale VARCHAR(16), PartitaIVA VARCHAR(11), RegistroImprese VARCHAR(20), MUD VARCHAR(1), Tipo SMALLINT, UtenzeOrdinarie SMALLINT, UtenzeDiverse SMALLINT);" &
            "CREATE UNIQUE INDEX Azienda_PrimaryKey ON Azienda (IdAzienda);" &
            "CREATE TABLE ULGenerale (IdAzienda INTEGER, CodiceTitolare INTEGER, CodiceRappresentante INTEGER, AreaAttivita SMALLINT, Nome VARCHAR(60), Via VARCHAR(50), Civico VARCHAR(10), CAP VARCHAR(5), Comune VARCHAR(50), Provincia VARCHAR(20), CodiceIstatComune VARCHAR(6), Nazione VARCHAR(30), Prefisso VARCHAR(5), Telefono VARCHAR(15), PrefissoFax VARCHAR(5), Fax VARCHAR(15), CodRecupero VARCHAR(10), CodSmaltimento VARCHAR(10));" &
            "CREATE TABLE ULRappresentanteTitolare (CodiceRappresentanteTitolare INTEGER, Cognome VARCHAR(30), Nome VARCHAR(30), Via VARCHAR(50), nCivico VARCHAR(10), CAP VARCHAR(5), Comune VARCHAR(50), Provincia VARCHAR(2), Nazione VARCHAR(30), Prefisso VARCHAR(5), Telefono VARCHAR(15), PrefissoFax VARCHAR(5), Fax VARCHAR(15));" &
            "INSERT INTO Azienda VALUES (7, 'Officina Vecchia', 'Via Verdi', '3', '24121', 'BERGAMO', 'BG', 'ITALIA', '035', '222222', '035', '222223', '12345678903', '12345678903', 'BG-9', 'N', 0, 2, 1);" &
            "INSERT INTO ULGenerale VALUES (7, 1, 2, 4, 'Deposito Verdi', 'Via Verdi', '5', '24121', 'BERGAMO', 'BERGAMO', '016024', 'ITALIA', '035', '222224', '035', '222225', 'R13', NULL);" &
            "INSERT INTO ULRappresentanteTitolare VALUES (1, 'Bianchi', 'Anna', 'Via Po', '1', '24121', 'BERGAMO', 'BG', 'ITALIA', '035', '1', '035', '2');" &
            "INSERT INTO ULRappresentanteTitolare VALUES (2, 'Neri', 'Luca', 'Via Po', '2', '24121', 'BERGAMO', 'BG', 'ITALIA', '035', '3', '035', '4');")
        Dim f As New ConversioneDati
        f.Show()
        f.DatabasePrecedente.Text = vecchio
        f.Conferma.PerformClick()
        StringAssert.Contains("concluso con successo", m_Finestre.Tutti())
        Dim az As New Azienda(CInt(Valore(VariabiliCostanti.FunzioniDatabase, "SELECT AZIENDA FROM AZIENDE WHERE RAGIONE_SOCIALE='Officina Vecchia'")))
        Assert.AreEqual("035222222", az.Telefono)
        Assert.AreEqual("Bianchi", az.TitolareCognome)
        Assert.AreEqual("Neri", az.RappresentanteCognome)
        ' The converted unit is read at index 1 of the company's unit list.
        Dim ul As UnitàLocale = az.ListaUnitàLocali(1)
        Assert.AreEqual("Deposito Verdi", ul.NomeInsediamento)
        Assert.AreEqual(UnitàLocale.TipologiaAttività.AttivitàStoccaggio, ul.TipoAttività)
        Assert.AreEqual("BE", ul.Provincia)
        Assert.AreEqual("R13", ul.CodiceRecupero)
    End Sub

    <Test>
    Public Sub TrasferimentoRifiuti_CopiaIRifiutiESegnalaQuelliNonValidi()
        ' Two wastes: 150110, with risk factor 5 and both hazard classes listed, and 999999, which
        ' the conversion must report as invalid.
        Dim vecchio As String = VecchioDatabase(
            "CREATE TABLE Rifiuti (CodiceRifiuto INTEGER, CodiceEuropeo VARCHAR(8), Nome VARCHAR(60), Classificazione SMALLINT, StatoFisico VARCHAR(30), CaratteristicheOrganolettiche VARCHAR(60), UnitaMisura SMALLINT, FattoreRischio INTEGER);" &
            "CREATE UNIQUE INDEX Rifiuti_PrimaryKey ON Rifiuti (CodiceRifiuto);" &
            "CREATE TABLE ClassiPericolo (IdClasse INTEGER, Sigla VARCHAR(5), Descrizione VARCHAR(60));" &
            "INSERT INTO ClassiPericolo VALUES (1, 'HP1', 'Esplosivo'), (4, 'HP4', 'Irritante');" &
            "INSERT INTO Rifiuti VALUES (1, '150110', 'Fusti sporchi', 102, 'SOLIDO', NULL, 0, 5), (2, '999999', 'Sconosciuto', 103, 'LIQUIDO', NULL, 2, 0);")
        ' The conversion writes its problems to this log beside the program. The test reads it and
        ' then deletes it.
        Dim registro As String = Path.Combine(LorreNor.My.MyProject.Application.Info.DirectoryPath, "Conversionedati.log")
        Dim f As New ConversioneDati2
        f.Show()
        f.DatabasePrecedente.Text = vecchio
        f.Conferma.PerformClick()
        StringAssert.Contains("alcuni rifiuti devo essere controllati", m_Finestre.Tutti())
        Dim fusti As New Rifiuto(CShort(Valore(VariabiliCostanti.FunzioniDatabase, "SELECT RIFERIMENTO FROM RIFIUTI WHERE CODICE='150110'")))
        Assert.AreEqual("HP1,HP4", fusti.ClassePericolo)
        Assert.AreEqual("Esplosivo,Irritante", fusti.Note)
        ' Unit 0 in the old data is expected as 1 and unit 2 as 3.
        Assert.AreEqual(1, fusti.UnitàMisura)
        Dim sconosciuto As New Rifiuto(CShort(Valore(VariabiliCostanti.FunzioniDatabase, "SELECT RIFERIMENTO FROM RIFIUTI WHERE CODICE='999999'")))
        Assert.AreEqual(3, sconosciuto.UnitàMisura)
        StringAssert.Contains("999999 : Il codice europeo del rifiuto non è indicato oppure non è un codice valido", File.ReadAllText(registro))
        File.Delete(registro)
    End Sub

    <Test>
    Public Sub AggiornaLicenza_RifiutaUnCodiceNonValido()
        ' The stored activation code is read first, so the test can show that a refused code
        ' leaves it unchanged.
        Dim prima As String = Registro_Leggi("ACTIVATIONCODE")
        Dim f As New AggiornaCodiceAttivazione
        f.Show()
        ' The four boxes get "AB10" to "AB13", a code that must be refused.
        For i As Short = 0 To 3
            f.CodiceAttivazione(i).Text = "AB1" & i
        Next
        f.Conferma.PerformClick()
        StringAssert.Contains("non è un codice valido", m_Finestre.Tutti())
        Assert.AreEqual(prima, Registro_Leggi("ACTIVATIONCODE"))
        ' A refused code must not switch the program to read-only mode and must leave the form
        ' open.
        Assert.AreEqual("", VariabiliCostanti.FileConfigurazione.Leggi("Configurazione", "ReadOnlyMode", ""))
        Assert.IsTrue(f.Visible)
        f.Close()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        ' Stops the timer so no dialog of a later test is answered by this one.
        m_Finestre.Dispose()
    End Sub

    ''' <summary>Answers the unit search dialog with the given unit, as a pick in its list does.</summary>
    Friend Shared Function ScegliUnita(unita As Integer) As Func(Of Form, Boolean)
        ' The chosen unit's number is left in ScambioDati as text and the search form is closed.
        ' Forms that must not get an answer return False and are closed as unexpected.
        Return Function(frm As Form)
                   If TypeOf frm IsNot RicercaUnitàLocali Then Return False
                   VariabiliCostanti.Sistema.ScambioDati = CStr(unita)
                   frm.Close()
                   Return True
               End Function
    End Function

    ''' <summary>The main window as the menus find it (MenuPrincipale.GetInstance), not shown.</summary>
    Private Shared Function Principale() As MenuPrincipale
        ' Created only once. Later calls return the same window, not shown, so menus that look it
        ' up find an instance.
        If MenuPrincipale.Instance Is Nothing Then MenuPrincipale.Instance = New MenuPrincipale
        Return MenuPrincipale.Instance
    End Function

End Class
