' Lets the user pick a local unit (unità locale) by choosing a company in the Struttura tree,
' which fills the Elenco list, or by picking directly from the ElencoPreferite list of preferred
' units. Load builds the tree and Shown fills the preferred list. Clicking a node calls
' UpdateElencoUnitaLocali, and Conferma_Click returns the chosen unit's Riferimento in
' Sistema.ScambioDati with DialogResult OK. Preferite.Enabled doubles as a marker of which list
' last had focus, so Conferma knows which one to read. The Aziende form is opened for new or
' edited records, and the lists are refreshed afterwards.
Imports Microsoft.VisualBasic.Compatibility
Friend Class RicercaUnitàLocali
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Length of the prefix on every tree node name, so "AZD" plus the company id can be split back
    ''' into prefix and id.
    ''' </summary>
    Private Const LunghezzaSigla As Short = 3
    Private Const DicRadice As String = "RDC"
    Private Const DicAzienda As String = "AZD"
    Private Const DicNuovaUnità As String = "NUT"
    Private Const DicDatiUnità As String = "DUT"

    ''' <summary>
    ''' Id of the company whose units are shown in Elenco, parsed from the clicked node name and
    ''' reused by cmdEdit to refresh the list.
    ''' </summary>
    Private m_SelectedAzienda As Short
    ''' <summary>
    ''' Column currently carrying the "&gt; " or "&lt; " sort marker; Nothing until the first column
    ''' click.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader

    ''' <summary>
    ''' Chooses which company list Load reads and suppresses the preferred list in Shown; it must be
    ''' set before the form loads.
    ''' </summary>
    Private m_FlagMud As Boolean
    Public WriteOnly Property FlagMud() As Boolean
        Set(value As Boolean)
            m_FlagMud = value
        End Set
    End Property

    Private m_Nuova As Boolean

    Public WriteOnly Property Nuova() As Boolean
        Set(value As Boolean)
            m_Nuova = value
        End Set
    End Property

    ''' <summary>
    ''' Also called directly by NuovaAzUL_Click to rebuild the tree after a new record, so it clears
    ''' everything before refilling.
    ''' </summary>
    Private Sub RicercaUnitàLocali_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Az As Azienda
        Dim Aziende As New Dictionary(Of Integer, Azienda)
        Dim NodoRadice As TreeNode

        Az = New Azienda()

        Cursor.Current = Cursors.WaitCursor

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        Elenco.Items.Clear()

        Struttura.Nodes.Clear()
        ' The root is keyed "RDC" and each company node "AZD" & id, for example "AZD12" for
        ' company 12, which Struttura_NodeClick decodes.
        NodoRadice = Struttura.Nodes.Add(DicRadice, "Elenco Aziende", "Schedario")
        '------------------------------------------------------------------
        If m_FlagMud Then
            Aziende = FunzioniArchivi.ListaAziendeMud()
        Else
            Aziende = FunzioniArchivi.ListaAziende()
        End If
        '------------------------------------------------------------------
        NodoRadice = Struttura.Nodes.Find(DicRadice, True)(0)
        For Each Az In Aziende.Values.ToList
            NodoRadice.Nodes.Add(DicAzienda & Az.aa, Az.RagioneSociale, "CartellaChiusa", "CartellaAperta")
        Next Az
        Struttura.Nodes(DicRadice).Expand()

        'Liste preferite
        'Il flag preferite è a False di default
        Preferite.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' Cleared so no stale selection is returned if the form closes without Conferma.
        Sistema.ScambioDati = ""

        'Rilascio gli oggetti
        Aziende = Nothing
        Az = Nothing
        ' The new company/unit button only appears when the caller set Nuova.
        NuovaAzUL.Visible = m_Nuova
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Preferred units are loaded only in the non-Mud mode, so in Mud mode ElencoPreferite stays
    ''' empty.
    ''' </summary>
    Private Sub RicercaUnitàLocali_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown


        Dim UL As UnitàLocale
        Dim Item As ListViewItem

        UL = New UnitàLocale()

        'Mud 2015
        'Elenco Preferite
        If m_FlagMud = False Then
            ElencoPreferite.Items.Clear()
            For Each UL In FunzioniArchivi.ListaUnitàLocaliPreferite()

                ' The key and column 1 hold Riferimento, which Conferma and cmdEdit read back from
                ' SubItems(1); column 2 holds the decoded activity type.
                Item = ElencoPreferite.Items.Add(UL.Riferimento.ToString, UL.NomeInsediamento & " - " & UL.Comune & " (" & UL.Provincia & ") - " & UL.Indirizzo & ", " & UL.NumeroCivico, "Scatole")

                ' A new item has only its text subitem, so the inserts below normally run; the
                ' checks keep columns 1 and 2 in place if subitems already exist.
                If Item.SubItems.Count > 1 Then
                    Item.SubItems(1).Text = VB6.Format(UL.Riferimento)
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(UL.Riferimento)))
                End If

                If Item.SubItems.Count > 2 Then
                    Item.SubItems(2).Text = VB6.Format(UL.TipoAttivitaDecodificata)
                Else
                    Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(UL.TipoAttivitaDecodificata)))
                End If
            Next
        End If
        ' Starts with nothing selected so cmdEdit does not treat a preferred unit as chosen.
        ElencoPreferite.SelectedItems.Clear()

        'Rilascio gli oggetti
        UL = Nothing
    End Sub



    Private Sub RicercaUnitàLocali_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
    End Sub


    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens Aziende empty for a new record, passing an activity id taken from
    ''' FunzioniArchivi.FiltroAttività when a filter is set, then rebuilds the tree.
    ''' </summary>
    Private Sub NuovaAzUL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NuovaAzUL.Click
        ' E' una nuova scheda e richiede la creazione di una nuova azienda o di una nuova unità locale
        ' Si richiama la maschera Stazioni.frm con i campi vuoti
        ' Aggiunta gestione del filtro attività
        Dim nPos As Short
        Dim FrmStaz As Aziende
        Dim IdAttività As Short

        ' With no filter, or no "=" in it, IdAttività stays 0.
        If FunzioniArchivi.FiltroAttività <> "" Then
            nPos = InStr(FunzioniArchivi.FiltroAttività, "=") 'a=2,
            If nPos > 0 Then
                IdAttività = Mid(FunzioniArchivi.FiltroAttività, nPos + 2, 1)   'Prende l'ID dell'attività
            End If
        End If

        Sistema.ScambioDati = ""

        FrmStaz = New Aziende()
        FrmStaz.Att_NuovaAzUL = IdAttività          'Passo l'id dell'attività alla nuova form
        FrmStaz.ShowDialog()
        FrmStaz.Att_NuovaAzUL = ""
        FrmStaz.Dispose()

        RicercaUnitàLocali_Load(Me, New System.EventArgs())
    End Sub


    ''' <summary>
    ''' Reads from ElencoPreferite when Preferite is disabled (that list had focus last), otherwise
    ''' from Elenco. An empty list beeps and a missing selection returns silently; both leave the
    ''' dialog open.
    ''' </summary>
    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click

        Dim CmdTxt As String

        CmdTxt = ""

        If Preferite.Enabled = False Then
            If ElencoPreferite.Items.Count = 0 Then
                Beep()
                GoTo EventExitSub
            End If

            If ElencoPreferite.SelectedItems.Count = 0 Then
                GoTo EventExitSub
            End If

            ' SubItems(1) is the Riferimento column filled when the list was built.
            Sistema.ScambioDati = ElencoPreferite.FocusedItem.SubItems(1).Text
        Else
            If Elenco.Items.Count = 0 Then
                Beep()
                GoTo EventExitSub
            End If

            If Elenco.SelectedItems.Count = 0 Then
                GoTo EventExitSub
            End If

            Sistema.ScambioDati = Elenco.FocusedItem.SubItems(1).Text
            'Aggiunto il 28/06/2011
            'Se flaggata aggiungo l'US tra quelle preferite
            If Preferite.CheckState = CheckState.Checked Then
                CmdTxt = "UPDATE UNITA_LOCALI SET PREFERITA = True WHERE RIFERIMENTO = " & CInt(Elenco.FocusedItem.SubItems(1).Text)
                If FunzioniDatabase.EseguiQueryNoRs(CmdTxt) Then
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

EventExitSub:

    End Sub

    ''' <summary>
    ''' Only company nodes load units; for "AZD12" the first three characters are dropped and "12"
    ''' is converted to the Short company id.
    ''' </summary>
    Private Sub Struttura_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick
        Dim Nodo As TreeNode
        Dim Sigla As String

        Nodo = eventArgs.Node

        Sigla = Strings.Left(Nodo.Name, LunghezzaSigla)
        If Sigla = DicRadice Then
            'Mi trovo sulla radice, non faccio nulla
        Else
            m_SelectedAzienda = Strings.Right(Nodo.Name, Len(Nodo.Name) - LunghezzaSigla)
            UpdateElencoUnitaLocali(m_SelectedAzienda)
            ' Clears the preferred selection so cmdEdit falls back to the company picked in the
            ' tree.
            ElencoPreferite.SelectedItems.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the main list drops any preferred selection, keeping a single active choice for
    ''' cmdEdit.
    ''' </summary>
    Private Sub Elenco_Click(sender As Object, e As EventArgs) Handles Elenco.Click
        ElencoPreferite.SelectedItems.Clear()
    End Sub

    Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
        Call Conferma_Click(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds Elenco for one company; with Sorting set to None the items stay in the order
    ''' returned by GetListaUnitaLocali until a column is clicked.
    ''' </summary>
    Private Sub UpdateElencoUnitaLocali(ByVal azienda As Short)

        Dim Az As Azienda
        Dim UL As UnitàLocale
        Dim Item As ListViewItem

        Az = New Azienda()
        UL = New UnitàLocale()

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None

        Az.aa = azienda

        UnitàLocaliAzienda = Az.GetListaUnitaLocali(False)

        For Each UL In UnitàLocaliAzienda
            Item = Elenco.Items.Add(UL.Riferimento.ToString, UL.NomeInsediamento & " - " & UL.Comune & " (" & UL.Provincia & ") - " & UL.Indirizzo & ", " & UL.NumeroCivico, "Scatole")

            If Item.SubItems.Count > 1 Then
                Item.SubItems(1).Text = VB6.Format(UL.Riferimento)
            Else
                Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(UL.Riferimento)))
            End If

            If Item.SubItems.Count > 2 Then
                Item.SubItems(2).Text = VB6.Format(UL.TipoAttivitaDecodificata)
            Else
                Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(UL.TipoAttivitaDecodificata)))
            End If
        Next

        ' Singular text for one unit; otherwise the count is formatted with thousands grouping,
        ' for example 1234 as "1,234  Unità Locali trovate".
        If Elenco.Items.Count = 1 Then
            BarraStato.Text = "1  Unità Locale trovata"
        Else
            BarraStato.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Unità Locali trovate"
        End If

        'Rilascio gli oggetti
        Az = Nothing
        UL = Nothing

    End Sub

    Private Sub Elenco_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Elenco.GotFocus
        ' Enabled Preferite means Elenco is the active list for Conferma and the "add to
        ' preferred" checkbox applies.
        Preferite.Enabled = True
    End Sub

    Private Sub ElencoPreferite_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElencoPreferite.DoubleClick
        Call Conferma_Click(sender, e)
    End Sub

    Private Sub ElencoPreferite_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElencoPreferite.GotFocus
        ' Disabled Preferite tells Conferma to read ElencoPreferite; the checkbox has no meaning
        ' there.
        Preferite.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggles the sort of Elenco. The first click on a column sorts ascending, and clicking it
    ''' again flips the order each time. Clicking another column strips the two-character marker
    ''' from the old header and starts ascending. For example "Nome" becomes "&gt; Nome", then "&lt;
    ''' Nome", then "&gt; Nome".
    ''' </summary>
    Private Sub Elenco_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Elenco.ColumnClick
        Dim SortingOrder As SortOrder
        Dim clickColumn As ColumnHeader
        clickColumn = Elenco.Columns.Item(e.Column)
        If m_SortingColumn Is Nothing Then
            SortingOrder = SortOrder.Ascending
        Else
            ' Se è la stessa colonna su cui ho cliccato in precedenza, inverto l'ordinamento
            If clickColumn.Equals(m_SortingColumn) Then
                ' A "> " prefix means the column is currently ascending, so the next click goes
                ' descending.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    SortingOrder = SortOrder.Descending
                Else
                    SortingOrder = SortOrder.Ascending
                End If
            Else
                SortingOrder = SortOrder.Ascending
            End If
            ' Rimuovi il segnalino di ordinamento dalla colonna precedente
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If
        ' Imposta la nuova colonna di ordinamento e mostra il segnalino
        m_SortingColumn = clickColumn
        If SortingOrder = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " + m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " + m_SortingColumn.Text
        End If
        ' Riordina le colonne
        Elenco.ListViewItemSorter = New clsListviewSorter(e.Column, SortingOrder)
        Elenco.Sort()
    End Sub

    ''' <summary>
    ''' Opens Aziende on the company of the selected preferred unit, or else the company last
    ''' clicked in the tree, passing its id through Sistema.ScambioDati, then reloads Elenco for
    ''' that company.
    ''' </summary>
    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        Dim FrmAzU As Aziende
        Dim UL As UnitàLocale

        If (IsNothing(Struttura.SelectedNode) OrElse IsNothing(m_SelectedAzienda)) AndAlso ElencoPreferite.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        'Da impostare scambio dati
        If ElencoPreferite.SelectedItems.Count > 0 Then
            UL = New UnitàLocale()
            UL.Riferimento = ElencoPreferite.FocusedItem.SubItems(1).Text
            ' The unit's company is used only if the Riferimento exists; otherwise ScambioDati and
            ' m_SelectedAzienda stay unchanged.
            If UL.Esiste Then
                Sistema.ScambioDati = UL.Azienda
                m_SelectedAzienda = UL.Azienda
            End If
            UL = Nothing
        Else
            Sistema.ScambioDati = m_SelectedAzienda
        End If
        FrmAzU = New Aziende()
        FrmAzU.ShowDialog()
        UpdateElencoUnitaLocali(m_SelectedAzienda)

    End Sub

    Private Sub txtSearchAzienda_GotFocus(sender As Object, e As EventArgs) Handles txtSearchAzienda.GotFocus
        txtSearchAzienda.SelectAll()
    End Sub

    Private Sub txtSearchAzienda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchAzienda.KeyPress
        If e.KeyChar.Equals(ControlChars.Cr) Then
            FindNode()
        End If
    End Sub

    Private Sub txtSearchAzienda_LostFocus(sender As Object, e As EventArgs) Handles txtSearchAzienda.LostFocus
        FindNode()
    End Sub

    ''' <summary>
    ''' Selects the first company whose name starts with the search text, ignoring case; if none
    ''' does, it tries the first name that contains it. Fewer than three characters do nothing, and
    ''' only the children of the root node are searched.
    ''' </summary>
    Private Sub FindNode()
        If txtSearchAzienda.Text.Length < 3 Then Exit Sub

        Dim oNode As TreeNode
        For Each oNode In Struttura.Nodes(0).Nodes
            If oNode.Text.StartsWith(txtSearchAzienda.Text, True, System.Globalization.CultureInfo.InvariantCulture) Then
                oNode.EnsureVisible()
                Struttura.SelectedNode = oNode
                ' Moves focus to the tree so the match is highlighted; the first hit ends the
                ' search.
                Struttura.Focus()
                Exit Sub
            End If
        Next

        For Each oNode In Struttura.Nodes(0).Nodes
            If oNode.Text.ToUpper.Contains(txtSearchAzienda.Text.ToUpper) Then
                oNode.EnsureVisible()
                Struttura.SelectedNode = oNode
                Struttura.Focus()
                Exit Sub
            End If
        Next
    End Sub

End Class
