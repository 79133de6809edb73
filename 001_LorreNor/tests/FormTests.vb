' Every screen of the program opens: each form class is created, shown and loaded under
' Xvfb without an exception and without an error message, with what its caller sets before it
' opens. Message boxes and dialogs its Load opens are closed by a timer. Also the list layout
' in My.Settings.
Imports System.Windows.Forms
Imports LorreNor

<TestFixture>
Public Class FormTests

    Private m_Azienda As Integer
    Private m_Unità As Integer
    Private m_Rifiuto As Integer
    Private m_Errori As New List(Of String)
    Private m_Nome As String

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        ' What the start sequence reads from the configuration file before any form opens.
        With VariabiliCostanti.FileConfigurazione
            Libreria.g_Formulario = .Leggi(.SezioneConfigurazione, "Formulario", "")
        End With
        ' The main window as its Load and the end of the start sequence leave it: the shared
        ' instance and the delivery-note exporter.
        MenuPrincipale.Instance = Global.LorreNor.My.MyProject.Forms.MenuPrincipale
        MenuPrincipale.Instance.DatiBolleExporter = New BolleExporter(VariabiliCostanti.FileConfigurazione.Leggi("BOLLE_EXPORT_SETTINGS", "EXPORT_PATH", ""))
    End Sub

    ''' <summary>A company with one site, saved through the program's Azienda and UnitàLocale.</summary>
    Private Sub NuovaAzienda()
        Dim ul As New UnitàLocale With {.NomeInsediamento = "Sede", .Indirizzo = "Via Lunga", .NumeroCivico = "1", .Comune = "Lugano", .Nazione = "SVIZZERA", .IstatComune = "999999"}
        Dim az As New Azienda With {.RagioneSociale = "Prova", .Indirizzo = "Via Lunga", .NumeroCivico = "1", .Comune = "Lugano", .Nazione = "SVIZZERA", .Telefono = "1", .Fax = "1", .CodiceFiscale = "X", .DataAutorizzazione = CStr(Today)}
        az.ListaUnitàLocali.Add(ul)
        Assert.IsTrue(az.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        m_Azienda = ul.Azienda
        m_Unità = ul.Riferimento
    End Sub

    ''' <summary>A waste type, saved through the program's Rifiuto.</summary>
    Private Sub NuovoRifiuto()
        Dim r As New Rifiuto With {.Codice = "080318", .Descrizione = "Toner", .Classificazione = 103, .StatoFisico = "1", .UnitàMisura = 1, .FattoreKGLT = 1, .FattoreKGMC = 1}
        Assert.IsTrue(r.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        m_Rifiuto = r.Riferimento
    End Sub

    ''' <summary>
    ''' Closes the innermost modal window that a form opened, so that the test never waits. A
    ''' message box telling of an error (the error handlers of the program say "Errore") is a fault.
    ''' </summary>
    Private Sub ChiudiModale(sender As Object, e As EventArgs)
        Dim modale As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If modale Is Nothing Then Return
        ' Mono's message box keeps its text in this field.
        Dim campo As Reflection.FieldInfo = modale.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim testo As String = modale.Text & If(campo Is Nothing, "", ": " & CStr(campo.GetValue(modale)))
        If testo.IndexOf("Errore", StringComparison.OrdinalIgnoreCase) >= 0 Then m_Errori.Add(m_Nome & ": " & testo)
        modale.Close()
    End Sub

    Private Shared Sub Mostra(f As Form)
        f.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Opens one form class the way its caller does.</summary>
    Private Sub Apri(t As Type)
        Select Case t.Name
            Case "MenuPrincipale"
                ' The main window's Shown runs the start sequence; it is only built here.
                Using f As New MenuPrincipale
                End Using
            Case "AggiornamentoEsistenze"
                ' From the initial-stock list, on a waste row, with the site in ScambioDati.
                Dim elenco As EsistenzeIniziali = Global.LorreNor.My.MyProject.Forms.EsistenzeIniziali
                Mostra(elenco)
                elenco.Elenco.FocusedItem = elenco.Elenco.Items(0)
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Unità)
                Mostra(Global.LorreNor.My.MyProject.Forms.AggiornamentoEsistenze)
            Case "Aziende"
                ' A company row of the main list: its id in ScambioDati.
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Azienda)
                Mostra(New Aziende)
            Case "UnitàLocali"
                ' From the site list of the company form, on the company's site.
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Azienda)
                Dim aziende As New Aziende
                Mostra(aziende)
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Unità)
                Mostra(New UnitàLocali With {.NazioneAzienda = aziende.Nazione.Text, .AziendaIsMudEnabled = aziende.Mud.Checked})
            Case "Rifiuti"
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Rifiuto)
                Mostra(New Rifiuti)
            Case "StampaStatisticheExt"
                ' The three entries of the summaries list, each with its kind in ScambioDati.
                For Each tipo As String In {"Riepiloghi", "Statistiche", "ElencoSintetico"}
                    VariabiliCostanti.Sistema.ScambioDati = tipo
                    Mostra(New StampaStatisticheExt)
                Next
            Case "Autorizzazioni"
                ' A new transport authorisation of a site.
                VariabiliCostanti.Sistema.ScambioDati = "1"
                Mostra(New Autorizzazioni With {.IsImpianto = False})
            Case "FormPersoneDaContattare"
                Mostra(New FormPersoneDaContattare With {.currentUL = New UnitàLocale(m_Unità)})
            Case "frmRicerca"
                ' The ISTAT activity search of the company form: Ricerca opens it as a dialog.
                Dim ricerca As New frmRicerca
                ricerca.Ricerca("Istat.mdb", "Attivita", "Codice", "Descrizione", "", "")
                ricerca.EndRicerca()
            Case "ModificaParametroSistema"
                ' From the parameter list, on the first parameter of the first section.
                Dim parametri As ParametriSistema = Global.LorreNor.My.MyProject.Forms.ParametriSistema
                Mostra(parametri)
                Dim sezione As TreeNode = parametri.Sezioni.Nodes(0).Nodes(0)
                parametri.Sezioni.SelectedNode = sezione
                GetType(TreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(parametri.Sezioni, {New TreeNodeMouseClickEventArgs(sezione, MouseButtons.Left, 1, 0, 0)})
                parametri.Elenco.FocusedItem = parametri.Elenco.Items(0)
                Mostra(New ModificaParametroSistema)
            Case "RigheMovimento"
                ApriRiga()
            Case "ScadenziarioStampaRegistroForm"
                ' From the menu: not silent.
                Mostra(New ScadenziarioStampaRegistroForm(False))
            Case "StampaDDMForm"
                Mostra(New StampaDDMForm With {.RigaMovimento = ApriRiga()})
            Case "StampaFormulario"
                Mostra(New StampaFormulario With {.RigheMov = ApriRiga()})
            Case "StampaRegistroV3"
                ' A register row of the main list: the site in ScambioDati.
                VariabiliCostanti.Sistema.ScambioDati = CStr(m_Unità)
                Mostra(New StampaRegistroV3)
            Case "RicercaAlbo", "RicercaAlboMezzi"
                ' They read the outside register of carriers, which the program opens only when
                ' the configuration names it (RiferimentoDbAlbo); without it the button is off.
            Case Else
                Mostra(CType(Activator.CreateInstance(t, True), Form))
        End Select
    End Sub

    ''' <summary>
    ''' The line editor of a new unload movement with the site as holder, carrier and destination,
    ''' set up as the movement form sets it.
    ''' </summary>
    Private Function ApriRiga() As RigheMovimento
        VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaScarico
        Dim mov As New Movimento With {.TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico}
        For i As Integer = 0 To 4
            VariabiliCostanti.UnitàLocaleMovimento(i) = CShort(If(i < 3, m_Unità, 0))
        Next
        VariabiliCostanti.ListaRigheMovimento = mov.ListaRighe
        Dim editor As New RigheMovimento With {.DatiMovimento = mov, .DataForm = Today, .Detentore = m_Unità, .Trasportatore = m_Unità, .Destinatario = m_Unità}
        VariabiliCostanti.Sistema.ScambioDati = ""
        Mostra(editor)
        Return editor
    End Function

    <Test>
    Public Sub OgniForm_SiApre()
        m_Errori.Clear()
        NuovaAzienda()
        NuovoRifiuto()
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, AddressOf ChiudiModale
        timer.Start()
        Try
            For Each t As Type In GetType(MenuPrincipale).Assembly.GetTypes().Where(Function(x) GetType(Form).IsAssignableFrom(x) AndAlso Not x.IsAbstract).OrderBy(Function(x) x.Name)
                m_Nome = t.Name
                Dim errore As Threading.ThreadExceptionEventHandler = Sub(o, ev) m_Errori.Add(m_Nome & ": " & ev.Exception.ToString())
                AddHandler Application.ThreadException, errore
                ' Nothing left over by the form before: no exchange value, no pending VB error.
                VariabiliCostanti.Sistema.ScambioDati = ""
                Err.Clear()
                Try
                    Apri(t)
                Catch ex As Exception
                    Dim causa As Exception = If(TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
                    m_Errori.Add(m_Nome & ": " & causa.ToString())
                End Try
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                    f.Close()
                    f.Dispose()
                Next
                Application.DoEvents()
                RemoveHandler Application.ThreadException, errore
            Next
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Assert.IsEmpty(m_Errori, String.Join(vbLf & vbLf, m_Errori))
    End Sub

    Private Shared Function NuovaLista(f As Form) As ListView
        Dim lista As New ListView With {.View = View.Details, .AllowColumnReorder = True}
        lista.Columns.Add("Ragione sociale", 200)
        lista.Columns.Add("Comune", 120)
        lista.Columns.Add("Codice fiscale", 100)
        f.Controls.Add(lista)
        Return lista
    End Function

    ''' <summary>
    ''' A list of the main window (here the summaries list) keeps the columns the user moved
    ''' or widened in My.Settings when it is left, applies them when it is shown again, and
    ''' "Ripristina layout" drops them and shows the default layout at once.
    ''' </summary>
    <Test>
    Public Sub Layout_SalvatoERipristinato()
        Using f As New Form
            Mostra(f)
            Dim lista As ListView = NuovaLista(f)
            Dim helper As New ListviewLayoutHelper("RIE", lista)
            Assert.IsFalse(helper.IsLoadedCustomLayout)
            lista.Columns(1).Width = 150
            lista.Columns(2).DisplayIndex = 0
            helper.SaveLayout()

            Dim ancora As ListView = NuovaLista(f)
            helper = New ListviewLayoutHelper("RIE", ancora)
            Assert.IsTrue(helper.IsLoadedCustomLayout)
            Assert.AreEqual(150, ancora.Columns(1).Width)
            Assert.AreEqual(0, ancora.Columns(2).DisplayIndex)

            ' Made again on the list as it is, as after a dialog opened from one of its rows.
            helper = New ListviewLayoutHelper("RIE", ancora)
            helper.RestoreLayout()
            Assert.IsFalse(helper.IsLoadedCustomLayout)
            ' The list shown takes its default layout at once, and leaving it stores nothing.
            Assert.AreEqual(120, ancora.Columns(1).Width)
            Assert.AreEqual(2, ancora.Columns(2).DisplayIndex)
            helper.SaveLayout()
            Assert.IsFalse(New ListviewLayoutHelper("RIE", NuovaLista(f)).IsLoadedCustomLayout)
        End Using
    End Sub
End Class
