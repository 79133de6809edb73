' Shows a dialog that lists, in a tree, the firms and vehicles of the register given by
' CodiceAlbo, and returns the chosen vehicle's reference through Sistema.ScambioDati. On load,
' every firm becomes a root node with the key RDC. Every vehicle is added under the first node
' found with that key, and its key is RDC followed by its reference. ScambioDati is emptied on
' load, so closing with Annulla leaves it empty, while Conferma stores the number after the prefix
' and then closes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms

Friend Class RicercaAlboMezzi
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Length of the key prefix that is stripped to recover a vehicle's reference.
    ''' </summary>
    Const LunghezzaSigla As Short = 3
    Const DicRadice As String = "RDC"
    Const DicMezzo As String = "MZZ"
	
	Private m_FlagMud As Boolean
	
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		Me.Close()
	End Sub
	
	Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
		
		If Struttura.SelectedNode.IsSelected = False Then
			Call Beep()
			Exit Sub
		End If
		
		' Firm nodes are keyed exactly RDC, three characters long, so only vehicle nodes pass this
		' check.
		If Len(Struttura.SelectedNode.Name) <= LunghezzaSigla Then
			Call Beep()
			Exit Sub
		End If
		
		' For a key such as RDC42, the rightmost 5 - 3 = 2 characters give 42.
		Sistema.ScambioDati = CDbl(VB.Right(Struttura.SelectedNode.Name, Len(Struttura.SelectedNode.Name) - LunghezzaSigla))
		Me.Close()
		
	End Sub
	
    Private Sub RicercaAlboMezzi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim TabAzienda As New Collection
        Dim DatiAzienda As New AlboAzienda
        Dim TabMezzi As New Collection
        Dim DatiMezzi As New AlboMezzo

        Dim Nodo As TreeNode

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Call Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)


        'Lista Aziende
        TabAzienda = FunzioniArchivi.ListaAlboAziendeMezzi(Val(CStr(CodiceAlbo)))
        For Each DatiAzienda In TabAzienda
            Nodo = Struttura.Nodes.Add(DicRadice, CStr(DatiAzienda.IDImpresa) & " - " & DatiAzienda.RagioneSociale, "Schedario")
        Next

        'Lista Mezzi
        TabMezzi = FunzioniArchivi.ListaAlboMezzi(Val(CStr(CodiceAlbo)))
        For Each DatiMezzi In TabMezzi
            ' Find searches the whole tree for the exact key RDC and takes the first match. That
            ' match is the first firm node, so all vehicles end up beneath it.
            Nodo = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicRadice & CStr(DatiMezzi.Riferimento), DatiMezzi.Targa & " - " & DatiMezzi.MezzoTipo, "Schedario")
        Next

        If Not Struttura.Nodes(DicRadice) Is Nothing Then
            Struttura.Nodes(DicRadice).Expand()
        End If

        ' Cleared so that a cancelled dialog returns no earlier selection.
        Sistema.ScambioDati = ""

        TabAzienda = Nothing
        DatiAzienda = Nothing

        Cursor.Current = Cursors.Default

	End Sub
	
    Private Sub RicercaAlboMezzi_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        ' Leaves a 20-twip strip above the tree.
        Struttura.Top = VB6.TwipsToPixelsY(20)
        Struttura.Left = 0
        Struttura.Width = Me.ClientRectangle.Width
        Annulla.Top = Conferma.Top
    End Sub
	
	Private Sub Struttura_NodeClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick
		
		Dim nodoX As System.Windows.Forms.TreeNode = e.Node

        Dim DatiMezzo As New AlboMezzo

		'Se è un Nodo Radice
		If VB.Left(nodoX.Name, LunghezzaSigla) = DicRadice Then
			Exit Sub
		End If
		
		DatiMezzo.Riferimento = CDbl(VB.Right(nodoX.Name, Len(nodoX.Name) - LunghezzaSigla))
		
		DatiMezzo = Nothing
		
	End Sub
	
End Class
