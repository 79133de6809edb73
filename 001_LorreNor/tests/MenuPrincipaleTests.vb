' The main window's list: what PreparaElenco opens for a row of
' the company and movement lists, and the "Filtro Elenco" combo on a movement list (DatiMovimenti).
' MenuPrincipale is created but not shown: its Shown handler runs the whole start sequence.
Imports System.Reflection
Imports LorreNor

<TestFixture>
Public Class MenuPrincipaleTests

    Private m_Menu As MenuPrincipale

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        Archivio.Prepara()
        m_Menu = Archivio.FinestraPrincipale()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        m_Menu.Dispose()
    End Sub

    Private Sub PreparaElenco(key As String)
        GetType(MenuPrincipale).GetMethod("PreparaElenco", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m_Menu, {key})
    End Sub

    Private Function Righe() As String()
        Return m_Menu.Elenco.Items.Cast(Of System.Windows.Forms.ListViewItem)().Select(Function(r) r.Name).ToArray()
    End Function

    ''' <summary>Saves a production movement of the holder dated giorno, through the movement form.</summary>
    Private Shared Function Produzione(dialoghi As Dialoghi, giorno As Date) As Integer
        Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaProduzione, Archivio.Produttore)
        frm.DataMovimento.Value = giorno
        Archivio.AggiungiRighe(frm, dialoghi, 10)
        frm.Conferma.PerformClick()
        Return frm.DatiMovimento.NumeroMovimento
    End Function

    <Test>
    Public Sub PreparaElenco_RigaDiAziendaEDiMovimento_ApreIlSuoRecord()
        Dim ragioneSociale As String = Nothing
        Dim numeroMostrato As String = Nothing
        Dim numero As Integer

        Using dialoghi As New Dialoghi
            numero = Produzione(dialoghi, Today)
            dialoghi.Quando(Of Aziende)(Sub(f)
                                            ragioneSociale = f.RagioneSociale.Text
                                            f.Close()
                                        End Sub)
            dialoghi.Quando(Of Movimenti)(Sub(f)
                                              numeroMostrato = f.NumeroMovimento.Text
                                              f.Close()
                                          End Sub)

            PreparaElenco("LAZ")
            CollectionAssert.Contains(Righe(), "DAZ1")
            PreparaElenco("DAZ1")
            Assert.AreEqual("Alfa Srl", ragioneSociale)

            PreparaElenco("PRD")
            CollectionAssert.AreEqual({"DMV" & numero}, Righe())
            PreparaElenco("DMV" & numero)
            Assert.AreEqual(CStr(numero), numeroMostrato)
            Assert.IsEmpty(dialoghi.Testi)
        End Using
    End Sub

    <Test>
    Public Sub DatiMovimenti_FiltroElenco_RestringeLaLista()
        Dim numeri As New List(Of Integer)
        ' Another day of the same month and year.
        Dim altroGiorno As Date = If(Today.Day > 1, Today.AddDays(-1), Today.AddDays(1))
        Dim altro As Integer

        Using dialoghi As New Dialoghi
            For i As Integer = 1 To 31
                numeri.Add(Produzione(dialoghi, Today))
            Next
            ' The last one inserted is dated another day.
            altro = Produzione(dialoghi, altroGiorno)
            Assert.IsEmpty(dialoghi.Testi)
        End Using

        ' The combo reloads the list of the selected tree node.
        m_Menu.Struttura.Nodes.Add("PRD", "Produzione")
        PreparaElenco("PRD")
        Assert.AreEqual(32, m_Menu.Elenco.Items.Count)

        m_Menu.TSCFiltro.SelectedIndex = 1 ' Solo quelli del giorno
        CollectionAssert.AreEquivalent(numeri.Select(Function(n) "DMV" & n), Righe())

        m_Menu.TSCFiltro.SelectedIndex = 2 ' Solo quelli del mese
        Assert.AreEqual(32, m_Menu.Elenco.Items.Count)

        m_Menu.TSCFiltro.SelectedIndex = 3 ' Gli ultimi 30 inseriti
        CollectionAssert.AreEquivalent(numeri.Skip(2).Select(Function(n) "DMV" & n).Concat({"DMV" & altro}), Righe())

        m_Menu.TSCFiltro.SelectedIndex = 0 ' Nessun Filtro
        Assert.AreEqual(32, m_Menu.Elenco.Items.Count)
    End Sub
End Class
