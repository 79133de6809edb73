' The plug-in context of the main window (MenuPrincipale.PluginContext.vb): a plug-in that is not one of the
' editions, put in <exe>/Plugins, is loaded by the program at its start and works through the context.
' The plug-in is PluginDiProva below: this test assembly copied into the Plugins folder.
Imports System.Windows.Forms
Imports LorreNor
Imports dv.Plugin.Connector

<TestFixture>
Public Class PluginTests

    <Test>
    Public Sub PluginCaricato_UsaIlContestoDelProgramma()
        Dim cartella As String = Ambiente.Apri()
        ' A waste and a favourite site for the plug-in to find, saved through the program's classes.
        Dim rif As New Rifiuto
        rif.Codice = "150101"
        rif.Descrizione = "Imballaggi di carta"
        rif.Classificazione = 103
        rif.StatoFisico = "1"
        rif.UnitàMisura = 1
        rif.FattoreKGLT = 1
        rif.FattoreKGMC = 1
        Assert.IsTrue(rif.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento))
        Dim ul As New UnitàLocale
        ul.Riferimento = -1
        ul.NomeInsediamento = "Sede di prova"
        ul.Indirizzo = "Via Roma"
        ul.NumeroCivico = "1"
        ul.Comune = "Bologna"
        ul.Provincia = "BO"
        ul.Preferita = True
        ul.Inserisci()
        ' A contract of that site for the plug-in to renew.
        Dim contratto As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.ApriTabella("CONTRATTI_T")
        contratto.AddNew()
        contratto.Fields("Cod_Contratto").Value = VariabiliCostanti.FunzioniArchivi.ProgressivoContratto()
        contratto.Fields("ID_Unita_Locale").Value = ul.Riferimento
        contratto.Fields("Data_Contratto").Value = New Date(2025, 1, 1)
        contratto.Fields("Data_Scadenza").Value = New Date(2025, 12, 31)
        contratto.Update()
        contratto.Close()
        Dim anno As String = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

        File.Copy(GetType(PluginDiProva).Assembly.Location, Path.Combine(cartella, "Plugins", "LorreNor.Tests.dll"))
        Dim richieste As String = Path.Combine(Path.GetTempPath(), "LorreNor-Crystal")
        Directory.CreateDirectory(richieste)
        Dim prima As String() = Directory.GetFiles(richieste, "PluginProva_*.txt")
        Dim esito As String = Path.Combine(cartella, PluginDiProva.FileEsito)
        Assert.IsTrue(Ambiente.Avvia(cartella, Function() File.Exists(esito)), "the plug-in did not finish")

        ' One menu action for each click, and the plug-in's entries go away again by its name.
        Dim righe As String() = File.ReadAllLines(esito)
        CollectionAssert.AreEqual(New String() {
            "Initialize MenuPrincipale",
            "Ambiente_DBPATH=" & cartella & "\Ambiente2000.mdb",
            "ANNO_COMP=" & anno,
            "Load",
            "VersioneProduttore=True",
            "Menu PluginProva",
            "Menu PluginProva.Voce",
            "Toolbar PluginProva.Pulsante",
            "GetCurrentFilter=",
            "GetRifiutiList=" & rif.Riferimento & " 150101 - Imballaggi di carta",
            "FindUL=" & ul.Riferimento & " Sede di prova (Produttore) - Via Roma 1 - Bologna",
            "PrintReport=True",
            "CloneAllFilteredContracts=True 2",
            "Rimossi=True",
            "FINE"}, righe)

        ' The print the plug-in asked for, as the report control got it.
        Dim nuove As String() = Directory.GetFiles(richieste, "PluginProva_*.txt").Except(prima).ToArray()
        Assert.AreEqual(1, nuove.Length)
        Dim richiesta As String() = File.ReadAllLines(nuove(0))
        CollectionAssert.Contains(richiesta, "ReportFileName=" & cartella & "\Reports\PluginProva.rpt")
        CollectionAssert.Contains(richiesta, "SelectionFormula={RIFIUTI.CODICE} = '150101'")
        CollectionAssert.Contains(richiesta, "DataFiles(0)=" & cartella & "\Ambiente2000.mdb")
    End Sub
End Class

''' <summary>
''' A plug-in as the connector loads it: it notes what the program's context gives it, one line each,
''' and writes the lines to PluginDiProva.txt in the program's folder when it is done.
''' </summary>
Public Class PluginDiProva
    Implements IPlugin

    Friend Const FileEsito As String = "PluginDiProva.txt"

    Private m_Contesto As IPluginContext
    Private ReadOnly m_Righe As New List(Of String)
    Private WithEvents m_Avvio As Timer
    Private WithEvents m_Ricerca As Timer
    Private m_Tentativi As Integer

    Public Sub Initialize(context As IPluginContext) Implements IPlugin.Initialize
        m_Contesto = context
        m_Righe.Add("Initialize " & context.GetType().Name)
        m_Righe.Add("Ambiente_DBPATH=" & CStr(context.GetSetting("Ambiente_DBPATH")))
        m_Righe.Add("ANNO_COMP=" & CStr(context.GetSetting("ANNO_COMP")))
        context.SetMenubarEntry("Prova", "PluginProva")
        context.SetMenubarSubEntry("Voce di prova", "PluginProva.Voce", "PluginProva", True)
        context.SetToolbarButton("Prova", "PluginProva.Pulsante")
        AddHandler context.OnPluginContextLoad, AddressOf Caricato
        AddHandler context.OnPluginContextMenuAction, AddressOf Menu
        AddHandler context.OnPluginContextToolBarAction, AddressOf Pulsante
    End Sub

    Private Sub Caricato(sender As Object, e As Object)
        m_Righe.Add("Load")
        m_Righe.Add("VersioneProduttore=" & VariabiliCostanti.VersioneProduttore)
        ' The rest runs once the main window is up, as a user's clicks would.
        m_Avvio = New Timer With {.Interval = 1000}
        m_Avvio.Start()
    End Sub

    Private Sub Menu(sender As Object, e As Object)
        If e Is Nothing Then
            m_Righe.Add("Menu " & CType(sender, ToolStripItem).Name)
        Else
            m_Righe.Add("Menu " & CType(e, ToolStripItemClickedEventArgs).ClickedItem.Name)
        End If
    End Sub

    Private Sub Pulsante(sender As Object, e As Object)
        m_Righe.Add("Toolbar " & CType(e, ToolStripItemClickedEventArgs).ClickedItem.Name)
    End Sub

    Private Sub m_Avvio_Tick(sender As Object, e As EventArgs) Handles m_Avvio.Tick
        m_Avvio.Stop()
        Dim principale As MenuPrincipale = CType(m_Contesto, MenuPrincipale)
        Clic(principale.MainMenu1, "PluginProva")
        CType(principale.MainMenu1.Items("PluginProva"), ToolStripMenuItem).DropDownItems("PluginProva.Voce").PerformClick()
        Clic(principale.BarraPulsanti, "PluginProva.Pulsante")

        m_Righe.Add("GetCurrentFilter=" & CStr(m_Contesto.InvokeMethod("GetCurrentFilter", Nothing)))
        For Each r As KeyValuePair(Of Integer, String) In CType(m_Contesto.InvokeMethod("GetRifiutiList", Nothing), List(Of KeyValuePair(Of Integer, String)))
            m_Righe.Add("GetRifiutiList=" & r.Key & " " & r.Value)
        Next
        ' The site search is a dialog: the timer picks the first favourite site and confirms.
        Dim descrizione As Object = Nothing
        m_Ricerca = New Timer With {.Interval = 300}
        m_Ricerca.Start()
        Dim riferimento As Object = m_Contesto.InvokeMethod("FindUL", Nothing, descrizione)
        m_Ricerca.Stop()
        m_Righe.Add("FindUL=" & CStr(riferimento) & " " & CStr(descrizione))
        m_Righe.Add("PrintReport=" & CStr(m_Contesto.InvokeMethod("PrintReport", New Object() {"PluginProva.rpt", "{RIFIUTI.CODICE} = '150101'"})))
        ' A renewal with its date and no closing flag: the contract gets its copy.
        m_Righe.Add("CloneAllFilteredContracts=" & CStr(m_Contesto.InvokeMethod("CloneAllFilteredContracts", New Object() {"", New Date(2026, 1, 1)})) &
                    " " & CStr(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM CONTRATTI_T")))
        ' A plug-in takes its entries away by its name.
        Try
            m_Contesto.RemoveMenubarEntries("PluginProva")
            m_Contesto.RemoveToolbarButtons("PluginProva")
            m_Righe.Add("Rimossi=" & Not (principale.MainMenu1.Items.ContainsKey("PluginProva") OrElse principale.BarraPulsanti.Items.ContainsKey("PluginProva.Pulsante")))
        Catch ex As Exception
            m_Righe.Add("Rimossi=" & ex.GetType().Name)
        End Try
        m_Righe.Add("FINE")
        File.WriteAllLines(Path.Combine(Application.StartupPath, FileEsito), m_Righe)
    End Sub

    ''' <summary>A click on an item of a strip, which the strip reports as its ItemClicked.</summary>
    Private Shared Sub Clic(barra As ToolStrip, chiave As String)
        Dim voce As ToolStripItem = barra.Items(chiave)
        voce.PerformClick()
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(barra, New Object() {New ToolStripItemClickedEventArgs(voce)})
    End Sub

    Private Sub m_Ricerca_Tick(sender As Object, e As EventArgs) Handles m_Ricerca.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim ricerca As RicercaUnitàLocali = TryCast(f, RicercaUnitàLocali)
            If ricerca Is Nothing OrElse Not ricerca.Visible Then Continue For
            m_Tentativi += 1
            If ricerca.ElencoPreferite.Items.Count > 0 Then
                ricerca.ElencoPreferite.Focus()
                ricerca.ElencoPreferite.Items(0).Selected = True
                ricerca.ElencoPreferite.Items(0).Focused = True
                ricerca.Conferma.PerformClick()
            End If
            ' A search that cannot be confirmed is cancelled, so that the program goes on.
            If ricerca.Visible AndAlso m_Tentativi > 10 Then ricerca.Close()
        Next
    End Sub
End Class
