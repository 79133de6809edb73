' Lets the user pick a waste classification code, either by browsing a three-level tree or by text
' search over descriptions, and hands the chosen code back through Sistema.ScambioDati before
' closing. Load fills the shared ListaClassificazioni collection once and builds the tree from its
' group and sub-group codes. Clicking a sub-group node and running CercaDati both refill the
' Elenco list from that same collection, with code, description and a Sì/No hazard column. Tree
' node names carry a three-letter prefix plus the leading code characters, and the click and
' lookup logic depends on that naming.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class RicercaClassificazioneRifiuti
    Inherits System.Windows.Forms.Form

    Private Const LunghezzaSigla As Short = 3

    ''' <summary>
    ''' Node-name prefixes: the root is keyed RDC alone, groups GRP plus the first two code
    ''' characters and sub-groups SGR plus the first four, so Nodes.Find can locate a parent by key
    ''' and Struttura_NodeClick can recognise sub-groups by their first three characters.
    ''' </summary>
    Private Const DicRadice As String = "RDC"
    Private Const DicGruppo As String = "GRP"
    Private Const DicSottoGruppo As String = "SGR"

    ''' <summary>
    ''' Replaced in Load by the list from FunzioniArchivi, then read by both the tree click and the
    ''' text search; released in FormClosing.
    ''' </summary>
    Dim ListaClassificazioni As New Collection


    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click

        ' Needs a focused row as well as a non-empty list, because the code is read from
        ' FocusedItem; otherwise it beeps and keeps the form open.
        If Elenco.Items.Count = 0 OrElse Elenco.FocusedItem Is Nothing Then
            Beep()
        Else
            ' The caller reads the chosen code from this shared field after the form closes.
            Sistema.ScambioDati = Elenco.FocusedItem.Text
            Close()
        End If
    End Sub

    Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick

        If Elenco.Items.Count = 0 Then
            Beep()
        Else
            Sistema.ScambioDati = Elenco.FocusedItem.Text
            Me.Close()
        End If
    End Sub

    Private Sub RicercaClassificazioneRifiuti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Classificazione As New ClassificazioneRifiuto
        Dim RadiceGruppo As TreeNode


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Posizionamento della finestra
        Sistema.PosizionaFinestra(Me, VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - 2000, VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - 2000, clsSistema.PosizioneForm.Centro)


        RadiceGruppo = Struttura.Nodes.Add(DicRadice, "Classificazione Europea", "Schedario")

        ListaClassificazioni = FunzioniArchivi.ListaClassificazioneRifiuti

        ' Codes ending in 0000 become group nodes and codes ending only in 00 become sub-group
        ' nodes; all other codes stay out of the tree and appear only in Elenco. For example,
        ' 120300 becomes node SGR1203 under GRP12.
        For Each Classificazione In ListaClassificazioni
            If Microsoft.VisualBasic.Right(Classificazione.Codice, 4) = "0000" Then

                RadiceGruppo = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicGruppo & Microsoft.VisualBasic.Left(Classificazione.Codice, 2), Classificazione.Codice & " - " & Classificazione.Descrizione, "CartellaChiusa", "CartellaAperta")

            ElseIf Microsoft.VisualBasic.Right(Classificazione.Codice, 2) = "00" Then

                ' The parent group is looked up by key among nodes already added, so the list must
                ' carry each group before its sub-groups for the (0) index to find it.
                RadiceGruppo = Struttura.Nodes.Find(DicGruppo & Microsoft.VisualBasic.Left(Classificazione.Codice, 2), True)(0).Nodes.Add(DicSottoGruppo & Microsoft.VisualBasic.Left(Classificazione.Codice, 4), Classificazione.Codice & " - " & Classificazione.Descrizione, "Fogli", "Fogli")

            End If
        Next Classificazione
        Struttura.Nodes.Item(DicRadice).Expand()

        TipoRicerca.Items.Add("Inizia per ...")
        TipoRicerca.Items.Add("Contiene ...")

        ' Defaults to the contains search; setting the index raises SelectedIndexChanged and so
        ' runs CercaDati, which returns at once while the search box is empty.
        TipoRicerca.SelectedIndex = 1

        ' Cleared so that a code left in the exchange field by an earlier use is not returned if
        ' this form closes without confirming.
        Sistema.ScambioDati = ""

        Classificazione = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RicercaClassificazioneRifiuti_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ListaClassificazioni = Nothing

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub RicercaClassificazioneRifiuti_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        ' Skipped when minimized, because the client area collapses and the sizes derived from it
        ' would go negative.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub


        ' Each size is worked out in twips and converted back to pixels; the search box stretches
        ' from its own left edge to the right side of the form.
        StringaRicerca.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(StringaRicerca.Left))

        Struttura.Top = VB6.TwipsToPixelsY(20)
        Struttura.Left = 0
        Struttura.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Struttura.Top) - VB6.PixelsToTwipsY(BarraStato.Height))
        Elenco.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Struttura.Left) + VB6.PixelsToTwipsX(Struttura.Width))
        Elenco.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left) - 10)

        ' The list takes the tree's height below its own top, minus the button height and 50
        ' twips. The buttons then sit 50 twips under it, with Annulla right-aligned to the list
        ' and Conferma 75 twips to its left.
        Elenco.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Struttura.Height) - VB6.PixelsToTwipsY(Elenco.Top) - VB6.PixelsToTwipsY(Conferma.Height) - 50)
        Annulla.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) + VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Annulla.Width))
        Annulla.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Elenco.Top) + VB6.PixelsToTwipsY(Elenco.Height) + 50)

        Conferma.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Annulla.Left) - VB6.PixelsToTwipsX(Conferma.Width) - 75)
        Conferma.Top = Annulla.Top
    End Sub

    Private Sub StringaRicerca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles StringaRicerca.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' The helper returns the accepted character code, or 0 to reject the key, in which case
        ' the keystroke is marked handled and discarded.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' The search runs when focus leaves the box, not on every keystroke.
    ''' </summary>
    Private Sub StringaRicerca_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StringaRicerca.Leave
        CercaDati()
    End Sub

    Private Sub Struttura_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick
        Dim Node As System.Windows.Forms.TreeNode = eventArgs.Node

        Dim clsClassIncl As New ClassificazioneRifiuto
        Dim ElencoNodoSelezionato As ListViewItem

        ' Only sub-group nodes fill the list; clicks on the root or on a group leave Elenco as it
        ' was.
        If Microsoft.VisualBasic.Left(Node.Name, 3) = DicSottoGruppo Then

            Elenco.Items.Clear()

            For Each clsClassIncl In ListaClassificazioni

                'se è stato selezionato un sottogruppo ne ricerca i relativi rifiuti
                If (Microsoft.VisualBasic.Left(clsClassIncl.Codice, 4) = Microsoft.VisualBasic.Right(Node.Name, 4)) And (Microsoft.VisualBasic.Right(clsClassIncl.Codice, 2) <> "00") Then

                    ' Matches codes whose first four characters equal the last four of the node
                    ' name and that are not sub-group headers; for node SGR1705, code 170504
                    ' matches and 170500 does not.
                    ElencoNodoSelezionato = Elenco.Items.Add(clsClassIncl.Codice, "Libro")

                    ' Items.Add leaves the item with only its own text as a subitem, so the Insert
                    ' branches add the description and hazard columns; the Text branches cover an
                    ' item that already has them.
                    If ElencoNodoSelezionato.SubItems.Count > 1 Then
                        ElencoNodoSelezionato.SubItems(1).Text = clsClassIncl.Descrizione
                    Else
                        ElencoNodoSelezionato.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, clsClassIncl.Descrizione))
                    End If

                    If clsClassIncl.Pericoloso = True Then
                        If ElencoNodoSelezionato.SubItems.Count > 2 Then
                            ElencoNodoSelezionato.SubItems(2).Text = "Sì"
                        Else
                            ElencoNodoSelezionato.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "Sì"))
                        End If
                    Else
                        If ElencoNodoSelezionato.SubItems.Count > 2 Then
                            ElencoNodoSelezionato.SubItems(2).Text = "No"
                        Else
                            ElencoNodoSelezionato.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "No"))
                        End If
                    End If
                End If
            Next clsClassIncl

            ' The count covers the items listed for this sub-group.
            If Elenco.Items.Count = 1 Then
                BarraStato.Text = "1  Rifiuto selezionato"
            Else
                ' Uses the singular text for one row; otherwise it shows the count with a
                ' thousands separator, so 1234 becomes 1,234 (separator per current culture) and
                ' an empty list shows 0.
                BarraStato.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Rifiuti selezionati"
            End If

            clsClassIncl = Nothing

        End If
    End Sub
    ''' <summary>
    ''' Refills Elenco with the individual entries whose description matches StringaRicerca,
    ''' ignoring case, using the mode chosen in TipoRicerca.
    ''' </summary>
    Private Sub CercaDati()

        Dim Classificazione As New ClassificazioneRifiuto
        Dim ElencoRicerca As ListViewItem
        Dim OK As Boolean

        ' With an empty search box, the list and the status bar are left untouched.
        If StringaRicerca.Text = "" Then Exit Sub


        Elenco.Items.Clear()

        For Each Classificazione In ListaClassificazioni

            OK = False

            ' Codes ending in 00 are group or sub-group headers and are never returned by the text
            ' search.
            If Microsoft.VisualBasic.Right(Classificazione.Codice, 2) <> "00" Then
                If TipoRicerca.SelectedIndex = 0 Then
                    ' Left takes as many characters as the search text has, so searching 'car'
                    ' matches a description beginning 'Carta'; a description shorter than the
                    ' search text cannot match.
                    If UCase(Microsoft.VisualBasic.Left(Classificazione.Descrizione, Len(StringaRicerca.Text))) = UCase(StringaRicerca.Text) Then
                        OK = True
                    End If
                Else
                    ' Any index other than 0 falls through to this contains test; InStr returns 0
                    ' when the text is absent.
                    If InStr(1, UCase(Classificazione.Descrizione), UCase(StringaRicerca.Text)) <> 0 Then
                        OK = True
                    End If
                End If
            End If

            If OK Then

                ElencoRicerca = Elenco.Items.Add(Classificazione.Codice, "Libro")

                If ElencoRicerca.SubItems.Count > 1 Then
                    ElencoRicerca.SubItems(1).Text = Classificazione.Descrizione
                Else
                    ElencoRicerca.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Classificazione.Descrizione))
                End If

                If Classificazione.Pericoloso Then
                    If ElencoRicerca.SubItems.Count > 2 Then
                        ElencoRicerca.SubItems(2).Text = "Sì"
                    Else
                        ElencoRicerca.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "Sì"))
                    End If
                Else
                    If ElencoRicerca.SubItems.Count > 2 Then
                        ElencoRicerca.SubItems(2).Text = "No"
                    Else
                        ElencoRicerca.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "No"))
                    End If
                End If

            End If
        Next Classificazione

        If Elenco.Items.Count = 1 Then
            BarraStato.Text = "1  Rifiuto selezionato"
        Else
            BarraStato.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Rifiuti selezionati"
        End If

        Classificazione = Nothing

    End Sub

    Private Sub TipoRicerca_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoRicerca.SelectedIndexChanged

        ' Changing the mode reruns the search on the current text.
        CercaDati()

    End Sub

End Class
