' Shows the companies of the register as a tree under one root node, fills two lists with a
' clicked company's categories and CER codes, and hands the chosen company ID back through
' Sistema.ScambioDati. Load builds the tree and clears ScambioDati, so closing with Annulla leaves
' an empty string. Each company node key is a three-letter prefix followed by the company ID, and
' both Conferma and the node click handler strip that prefix to get the ID.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class RicercaAlbo
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Length of both DicRadice and DicAzienda; ID extraction depends on the prefixes keeping this
    ''' length.
    ''' </summary>
    Private Const LunghezzaSigla As Short = 3
    Private Const DicRadice As String = "RDC"
    Private Const DicAzienda As String = "AZD"
    Private m_FlagMud As Boolean
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        If Not Struttura.SelectedNode.IsSelected Then
            Beep()
            Exit Sub
        End If
        ' The root node carries no company ID, so confirming it only beeps and keeps the form
        ' open.
        If Struttura.SelectedNode.Name = DicRadice Then
            Beep()
            Exit Sub
        End If
        ' Example: key "AZD125" keeps its last 6 - 3 = 3 characters, "125"; the round trip through
        ' CDbl turns a key such as "AZD007" into "7".
        Sistema.ScambioDati = CStr(CDbl(Strings.Right(Struttura.SelectedNode.Name, Len(Struttura.SelectedNode.Name) - LunghezzaSigla)))
        Me.Close()
    End Sub

    Private Sub RicercaAlbo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Aziende As New Collection
        Dim Azienda As New AlboAzienda
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        Dim nodo As System.Windows.Forms.TreeNode = Struttura.Nodes.Add(DicRadice, "Elenco Aziende", "Schedario")
        Aziende = FunzioniArchivi.ListaAlboAziende
        For Each Azienda In Aziende
            ' Each company is added under the root, which is found again by its key on every pass.
            nodo = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicAzienda & Azienda.IDImpresa, Azienda.RagioneSociale, "CartellaChiusa", "CartellaAperta")
        Next

        Struttura.Nodes(DicRadice).Expand()

        ' Stays empty unless Conferma later writes an ID.
        Sistema.ScambioDati = "" ' Default
        Aziende = Nothing
        Azienda = Nothing
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub RicercaAlbo_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If WindowState = FormWindowState.Minimized Then
            Exit Sub
        End If
        ' When less than 50 twips remain below the list after the status bar, the height is reset
        ' to 6000 twips; that size change raises Resize again, which then lays out the tree.
        If VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Elenco.Top) - VB6.PixelsToTwipsY(BarraStato.Height) < 50 Then
            Me.Height = VB6.TwipsToPixelsY(6000)
            Exit Sub
        End If
        Struttura.Top = VB6.TwipsToPixelsY(20)
        Struttura.Left = 0
        Struttura.Width = Me.ClientRectangle.Width
    End Sub
	Private Sub Struttura_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick
		Dim nodo As System.Windows.Forms.TreeNode = eventArgs.Node
		Dim Azienda As New AlboAzienda
		Dim Autorizzazione As New AlboAutorizzazione
		Dim Cer As New AlboCER
		Dim Elemento As System.Windows.Forms.ListViewItem
		' Only the root has the RDC prefix, so every other clicked node is a company.
		If Strings.Left(nodo.Name, LunghezzaSigla) = DicRadice Then Exit Sub
		Elenco.Items.Clear()
		Elenco.Sorting = System.Windows.Forms.SortOrder.None
		Azienda.IDImpresa = CDbl(Strings.Right(nodo.Name, Len(nodo.Name) - LunghezzaSigla))
        For Each Autorizzazione In Azienda.ListaUnitàLocali
            Elemento = Elenco.Items.Add(Autorizzazione.Categoria & " - " & Autorizzazione.DescrizioneCategoria)
            ' A newly added item holds only its main text, so the Insert branch adds the second
            ' column.
            If Elemento.SubItems.Count > 1 Then
                Elemento.SubItems.Item(1).Text = VB6.Format(Autorizzazione.Classe & " - " & Autorizzazione.DescrizioneClasse)
            Else
                Elemento.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(Autorizzazione.Classe & " - " & Autorizzazione.DescrizioneClasse)))
            End If
        Next Autorizzazione
        If Elenco.Items.Count = 1 Then
            BarraStato.Text = "1  Categoria selezionata"
        Else
            ' The count is shown with thousands grouping, so 1234 gives "1,234" in a culture that
            ' uses commas.
            BarraStato.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Categorie selezionate"
        End If
        ' Lets the category list and status bar repaint before the CER list is loaded.
        Application.DoEvents()
        ElencoCER.Items.Clear()
        For Each Cer In Azienda.ListaCer
            Elemento = ElencoCER.Items.Add(Cer.CodiceCER)
            If Elemento.SubItems.Count > 1 Then
                Elemento.SubItems.Item(1).Text = VB6.Format(Cer.DescrizioneCer)
            Else
                Elemento.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(Cer.DescrizioneCer)))
            End If
		Next Cer
        Azienda = Nothing
        Autorizzazione = Nothing
		Cer = Nothing
	End Sub
End Class
