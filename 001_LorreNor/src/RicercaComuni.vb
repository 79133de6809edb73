' Lets the user pick a comune, either by browsing a tree of regions and provinces or by typing a
' search text, and hands back the chosen comune's code. On load, the tree is built from
' FunzioniArchivi.ListaProvincie and Sistema.ScambioDati is cleared. Clicking a province node,
' leaving the search box, or changing the match mode each fetch a collection of comuni, and
' MostraDati shows that collection in Elenco. Confirming or double-clicking copies the fourth
' column of the focused row into ScambioDati and closes the form, so the caller finds the code
' there, or an empty string after Annulla.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Friend Class RicercaComuni
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Length of the node key prefixes. Struttura_NodeClick compares the first 3 characters of a
	''' key with DicProvincia, then keeps the last 3 - 1 = 2 characters as the province sigla, so
	''' "PROMI" yields "MI".
	''' </summary>
	Private Const LunghezzaSigla As Short = 3
	''' <summary>
	''' Prefixes for node keys: the root, "REG" plus the region name, and "PRO" plus the province
	''' sigla. The load loop uses them to find parent nodes, and the click handler uses them to
	''' recognise province nodes.
	''' </summary>
	Private Const DicRadice As String = "RDC"
	Private Const DicRegione As String = "REG"
	Private Const DicProvincia As String = "PRO"
	
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' An empty list beeps. A list with no focused row just returns. Index 3 is the Codice column
	''' written by MostraDati.
	''' </summary>
	Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
		
		If Elenco.Items.Count = 0 Then
			Beep()
			Exit Sub
		End If
		
		If Elenco.FocusedItem Is Nothing Then
			Exit Sub
		End If
		VariabiliCostanti.Sistema.ScambioDati = Elenco.FocusedItem.SubItems.Item(4 - 1).Text
		Me.Close()
		
	End Sub
	
	
	Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
		
		If Elenco.Items.Count = 0 Then
			Beep()
			Exit Sub
		End If
		
		' Unlike Conferma_Click, this reads FocusedItem without checking it first.
		VariabiliCostanti.Sistema.ScambioDati = Elenco.FocusedItem.SubItems.Item(4 - 1).Text
		Me.Close()
		
	End Sub
	
	
	Private Sub RicercaComuni_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Dim ListaProvincie As Collection
		ListaProvincie = New Collection
		
		Dim C As Comune
		C = New Comune
		
		Dim Nodo As System.Windows.Forms.TreeNode
		Dim SiglaRegione As String
		SiglaRegione = ""
		
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		
		Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
		
		Nodo = Struttura.Nodes.Add(DicRadice, "Regioni", "Schedario")
		
		ListaProvincie = FunzioniArchivi.ListaProvincie
		' A region node is created only when the region differs from the previous province's
		' region, so provinces must arrive grouped by region. Find(..., True)(0) takes the first
		' node with the matching key.
		For	Each C In ListaProvincie
			If SiglaRegione <> C.Regione Then
				Nodo = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicRegione & C.Regione, C.Regione, "CartellaChiusa", "CartellaAperta")
				SiglaRegione = C.Regione
			End If
			Nodo = Struttura.Nodes.Find(DicRegione & C.Regione, True)(0).Nodes.Add(DicProvincia & C.SiglaProvincia, C.DescrizioneProvincia, "Mondo")
		Next C
		Struttura.Nodes(DicRadice).Expand()
		
		TipoRicerca.Items.Add("Inizia per ...")
		TipoRicerca.Items.Add("Contiene ...")
		
		TipoRicerca.SelectedIndex = 0
		
		' Cleared here, so closing with Annulla leaves the caller an empty result.
		Sistema.ScambioDati = ""
		
		ListaProvincie = Nothing
		C = Nothing
		
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub RicercaComuni_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		
		If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
		
		' Layout is computed in twips and converted back to pixels. The search box stretches to
		' the right edge, and the list fills the space right of the tree above the buttons.
		StringaRicerca.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(StringaRicerca.Left))
		
		Struttura.Top = VB6.TwipsToPixelsY(20)
		Struttura.Left = 0
		Struttura.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Struttura.Top) - VB6.PixelsToTwipsY(BarraStato.Height))
		
		Elenco.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Struttura.Left) + VB6.PixelsToTwipsX(Struttura.Width))
		Elenco.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left) - 10)
		Elenco.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Struttura.Height) - VB6.PixelsToTwipsY(Elenco.Top) - VB6.PixelsToTwipsY(Conferma.Height) - 50)
		
		' The buttons are right-aligned 50 twips below the list, with Conferma 75 twips left of
		' Annulla.
		Annulla.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) + VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Annulla.Width))
		Annulla.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Elenco.Top) + VB6.PixelsToTwipsY(Elenco.Height) + 50)
		
		Conferma.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Annulla.Left) - VB6.PixelsToTwipsX(Conferma.Width) - 75)
		Conferma.Top = Annulla.Top
		
		
	End Sub
	
	Private Sub StringaRicerca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles StringaRicerca.KeyPress
		
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		' A result of 0 means the key is rejected. Double and single quotes are also rejected, so
		' they never reach the LIKE pattern.
		KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, -1)
		
		If KeyAscii = 34 Or KeyAscii = 39 Then
			KeyAscii = 0
		End If
		
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			' Handled with Chr(0) suppresses the keystroke.
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private  Sub StringaRicerca_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StringaRicerca.Leave
		
		CercaDati()
		
	End Sub
	
	''' <summary>
	''' Empty search text does nothing and the list keeps its previous rows. Both branches pass an
	''' empty first argument and the pattern as the second. "Inizia per" with "ROM" gives "ROM"
	''' followed by CarattereLIKE, while "Contiene" wraps the text in CarattereLIKE on both sides.
	''' </summary>
	Private Sub CercaDati()
		
		Dim ListaComuni As New Collection
		Dim Parametro1 As String
		Dim Parametro2 As String
		
		If StringaRicerca.Text = "" Then Exit Sub
		
		If TipoRicerca.SelectedIndex = 0 Then
			Parametro1 = ""
			Parametro2 = StringaRicerca.Text & FunzioniDatabase.CarattereLIKE
			ListaComuni = FunzioniArchivi.ListaComuni(Parametro1, Parametro2)
		Else
			Parametro2 = ""
			Parametro1 = FunzioniDatabase.CarattereLIKE & StringaRicerca.Text & FunzioniDatabase.CarattereLIKE
			ListaComuni = FunzioniArchivi.ListaComuni(Parametro2, Parametro1)
		End If
		MostraDati(ListaComuni)
		ListaComuni = Nothing
		
	End Sub
	
	Private Sub Struttura_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick
		Dim Nodo As System.Windows.Forms.TreeNode = eventArgs.Node
		
		Dim ListaComuni As New Collection
		
		' Clicks on the root or a region node are ignored.
		If VB.Left(Nodo.Name, LunghezzaSigla) <> DicProvincia Then Exit Sub
		
		' The province sigla goes in the first argument, with no name pattern.
		ListaComuni = FunzioniArchivi.ListaComuni(VB.Right(Nodo.Name, LunghezzaSigla - 1), "")
		
		MostraDati(ListaComuni)
		ListaComuni = Nothing
	End Sub
	
	''' <summary>
	''' A new item carries one subitem (its own text), so the Insert branches normally run. Index 1
	''' holds CAP, 2 holds the province sigla and 3 holds Codice, the column read on confirm.
	''' </summary>
	Private Sub MostraDati(ByRef ListaComuni As Collection)
		
		Dim C As Comune
		C = New Comune
		
		Dim Valore As System.Windows.Forms.ListViewItem
		Elenco.Items.Clear()
		Elenco.Sorting = System.Windows.Forms.SortOrder.None
		
		For	Each C In ListaComuni
			Valore = Elenco.Items.Add(C.Descrizione, "Fogli")
			
			If Valore.SubItems.Count > 1 Then
				Valore.SubItems.Item(2 - 1).Text = C.CAP
			Else
				Valore.SubItems.Insert(2 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, C.CAP))
			End If
			If Valore.SubItems.Count > 2 Then
				Valore.SubItems.Item(3 - 1).Text = C.SiglaProvincia
			Else
				Valore.SubItems.Insert(3 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, C.SiglaProvincia))
			End If
			If Valore.SubItems.Count > 3 Then
				Valore.SubItems.Item(4 - 1).Text = C.Codice
			Else
				Valore.SubItems.Insert(4 - 1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, C.Codice))
			End If
			
		Next C
		
		If Elenco.Items.Count = 1 Then
			BarraStato.Text = "1  Comune selezionato"
		Else
			' The count uses grouped thousands, so 1234 shows as "1,234" in a culture whose
			' separator is a comma.
			BarraStato.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Comuni selezionati"
		End If
		
		C = Nothing
		
	End Sub
	
	
	''' <summary>
	''' Changing the mode reruns the search with the current text.
	''' </summary>
	Private Sub TipoRicerca_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoRicerca.SelectedIndexChanged
		
		CercaDati()
		
	End Sub
End Class
