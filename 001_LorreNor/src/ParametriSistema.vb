' Shows the system parameters grouped by section. On load it fills ListaSezioni from
' FunzioniParametri.StrutturaParametri and builds a tree with one child node per section under a
' fixed root. Clicking a section, or setting Funzione's text to "Leggi Dati", lists that section's
' parameters, each value formatted by its type in FormatoParametro. Dragging the Separatore bar
' resizes the tree and list panes, and the Spostamento bar shows where the drag will land.
' LeggiDati depends on the tree children staying in the same order as ListaSezioni.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Friend Class ParametriSistema
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Key of the root tree node, which LeggiDati checks to clear the list and show nothing.
	''' </summary>
	Const DicRadice As String = "RDC"
	
	''' <summary>
	''' A 1-based Collection of sections, replaced on every load; section n matches the root child
	''' at index n-1.
	''' </summary>
	Private ListaSezioni As New Collection
	
    ''' <summary>
    ''' Opens the edit dialog modally and disposes it once closed; this handler itself does not
    ''' reload the list.
    ''' </summary>
    Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
        Dim Modifica As New ModificaParametroSistema
        Modifica.ShowDialog()
        Modifica.Dispose()
    End Sub
	
    Private Sub ParametriSistema_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Cursor.Current = Cursors.WaitCursor

        ' Passes a 600 by 800 pixel size converted to twips, centred.
        Sistema.PosizionaFinestra(Me, CInt(VB6.PixelsToTwipsY(600)), CInt(VB6.PixelsToTwipsX(800)), clsSistema.PosizioneForm.Centro)

        ' 3000 twips is 200 pixels at the usual 15 twips per pixel.
        Sezioni.Width = CInt(VB6.TwipsToPixelsX(3000))

        Sezioni.Nodes.Clear()
        Elenco.Items.Clear()

        ListaSezioni = FunzioniParametri.StrutturaParametri()

        Dim Ramo As TreeNode = Sezioni.Nodes.Add(DicRadice, "Sezioni", "Schedario")
        ' Children are added in collection order, so child index i corresponds to collection item
        ' i+1.
        For Passo As Short = 1 To ListaSezioni.Count
            Ramo = Sezioni.Nodes.Find(DicRadice, True)(0).Nodes.Add("", ListaSezioni.Item(Passo).Descrizione, "CartellaChiusa", "CartellaAperta")
        Next

        ' Selecting the root gives Funzione's "Leggi Dati" command a selected node, and the root
        ' shows an empty list.
        Sezioni.Nodes.Item(DicRadice).Expand()
        Sezioni.SelectedNode = Sezioni.Nodes.Item(DicRadice)

        Cursor.Current = Cursors.Default
    End Sub
	
    Private Sub ParametriSistema_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' When minimized the client area collapses, so the layout is left alone.
        If WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

        ' The tree fills the client height above the status bar.
        Sezioni.Height = CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ClientRectangle.Height) - VB6.PixelsToTwipsY(BarraStato.Height)))

        Elenco.Top = Sezioni.Top
        ' Leaves a 20-twip gap after the tree, where Separatore is placed below.
        Elenco.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Sezioni.Left) + VB6.PixelsToTwipsX(Sezioni.Width) + 20))
        Elenco.Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left)))
        Elenco.Height = Sezioni.Height

        ' Column 1 takes the width left after column 0, so a 600-pixel list with a 150-pixel first
        ' column gets a 450-pixel second column.
        Elenco.Columns(1).Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Elenco.Columns(0).Width)))

        Separatore.Width = CInt(VB6.TwipsToPixelsX(30))
        Separatore.Top = Sezioni.Top
        Separatore.Height = Sezioni.Height
        Separatore.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) - 20))
    End Sub
	
	
    Private Sub Separatore_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseDown
        ' Integer division maps MouseButtons.Left (&H100000) to 1.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' Spostamento overlays the separator as a 50-twip-wide drag marker.
        Spostamento.Top = Separatore.Top
        Spostamento.Left = Separatore.Left
        Spostamento.Height = Separatore.Height
        Spostamento.Width = CInt(VB6.TwipsToPixelsX(50))
        Spostamento.Visible = True
    End Sub
	
    Private Sub Separatore_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' The mouse x is relative to Separatore, so the marker follows the pointer while
        ' Separatore stays put until MouseUp.
        Spostamento.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Separatore.Left) + x))
    End Sub
	
    Private Sub Separatore_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseUp
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim x As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        Spostamento.Visible = False

        ' A drop within 100 twips of either client edge beeps and changes nothing; on a
        ' 12000-twip-wide client only 100 to 11900 is accepted.
        If VB6.PixelsToTwipsX(Spostamento.Left) < 100 Or VB6.PixelsToTwipsX(Spostamento.Left) > VB6.PixelsToTwipsX(ClientRectangle.Width) - 100 Then
            Beep()
        Else
            Separatore.Left = Spostamento.Left

            ' Tree width becomes the distance from its left edge to the dropped separator.
            Sezioni.Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Separatore.Left) - VB6.PixelsToTwipsX(Sezioni.Left)))

            ' The gap here is 10 twips, while Resize uses 20 and reapplies it on the next resize.
            Elenco.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Sezioni.Left) + VB6.PixelsToTwipsX(Sezioni.Width) + 10))
            Elenco.Width = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left)))

            Separatore.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) - 10))
        End If
    End Sub
	
    ''' <summary>
    ''' Also fires for the root node, which LeggiDati turns into an empty list.
    ''' </summary>
    Private Sub Sezioni_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Sezioni.NodeMouseClick
        Dim Nodo As TreeNode = eventArgs.Node

        Cursor.Current = Cursors.WaitCursor
        LeggiDati(Nodo)
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Nodo.Index + 1 picks the section, which only holds for direct children of the root.
    ''' </summary>
    Private Sub LeggiDati(ByRef Nodo As TreeNode)
        Dim Riga As ListViewItem
        Dim Passo As Short
        Dim Sezione As Short

        Elenco.Items.Clear()
        BarraStato_Panel1.Text = ""

        If Nodo.Name = DicRadice Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        Sezione = Nodo.Index + 1
        For Passo = 1 To ListaSezioni.Item(Sezione).Parametri.Count
            ' The item key is the parameter's Chiave, its text is Parametro and its image key is
            ' Icona.
            Riga = Elenco.Items.Add(ListaSezioni.Item(Sezione).Parametri(Passo).Chiave, ListaSezioni.Item(Sezione).Parametri(Passo).Parametro, ListaSezioni.Item(Sezione).Parametri(Passo).Icona)

            ' A fresh item has only its main subitem, so the Insert branches normally fill columns
            ' 1 to 3.
            If Riga.SubItems.Count > 1 Then
                Riga.SubItems(1).Text = FormatoParametro(ListaSezioni.Item(Sezione).Parametri(Passo).Chiave)
            Else
                Riga.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, FormatoParametro(ListaSezioni.Item(Sezione).Parametri(Passo).Chiave)))
            End If

            If Riga.SubItems.Count > 2 Then
                Riga.SubItems(2).Text = VB6.Format(ListaSezioni.Item(Sezione).Parametri(Passo).Lunghezza, "0")
            Else
                Riga.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(ListaSezioni.Item(Sezione).Parametri(Passo).Lunghezza, "0")))
            End If

            If Riga.SubItems.Count > 3 Then
                Riga.SubItems(3).Text = ListaSezioni.Item(Sezione).Parametri(Passo).Estensione
            Else
                Riga.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, ListaSezioni.Item(Sezione).Parametri(Passo).Estensione))
            End If

        Next

        ' The status text is singular for one parameter; otherwise the count gets thousands
        ' separators, so 1234 shows as "1,234".
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Parametro selezionato"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Parametri selezionati"
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the stored value and turns it into display text by parameter type; under Option Strict
    ''' Off the comparisons below are late-bound.
    ''' </summary>
    Private Function FormatoParametro(ByRef Chiave As String) As Object
        Dim Appoggio As Object
        Dim Mese As String

        Appoggio = FunzioniParametri.LeggiParametro(Chiave)

        Select Case FunzioniParametri.TipologiaParametro(Chiave)
            Case Parametro.TipoParametro.CodiceAttivazione
                ' Splits the code into four 4-character groups separated by two spaces, so
                ' "ABCDEFGHIJKLMNOP" becomes "ABCD  EFGH  IJKL  MNOP".
                Return Strings.Left(Appoggio, 4) & "  " & Mid(Appoggio, 5, 4) & "  " & Mid(Appoggio, 9, 4) & "  " & Strings.Right(Appoggio, 4)

            Case Parametro.TipoParametro.Contatore, Parametro.TipoParametro.Numerico
                Return VB6.Format(Appoggio, "0")

            Case Parametro.TipoParametro.Percentuale
                ' Two decimals plus a percent sign, so 12.5 becomes "12.50%".
                Return VB6.Format(Appoggio, "0.00") & "%"

            Case Parametro.TipoParametro.SiNo
                If Appoggio = True Then
                    Return "Sì"
                Else
                    Return "No"
                End If

            Case Parametro.TipoParametro.Data
                ' A database null date shows as "-".
                If IsDBNull(Appoggio) Then
                    Return "-"
                Else
                    Return VB6.Format(Appoggio, "dd/mm/yyyy")
                End If

            Case Parametro.TipoParametro.Mese
                If IsDBNull(Appoggio) Then
                    Return "-"
                Else
                    ' The month name comes from Sistema.NomeMese and is followed by the 4-digit
                    ' year.
                    Mese = Sistema.NomeMese(Month(Appoggio))

                    Return Mese & " " & VB6.Format(Appoggio, "yyyy")
                End If

            Case Else
                ' An empty text value shows as "-".
                If Appoggio = "" Then
                    Return "-"
                Else
                    Return Appoggio
                End If

        End Select

    End Function

    ''' <summary>
    ''' Funzione works as a command channel; clearing it afterwards lets the same command fire
    ''' again, and the TextChanged raised by the clearing does not match.
    ''' </summary>
    Private Sub Funzione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Funzione.TextChanged
        If Funzione.Text = "Leggi Dati" Then
            LeggiDati(Sezioni.SelectedNode)
            Funzione.Text = ""
        End If
    End Sub
End Class
