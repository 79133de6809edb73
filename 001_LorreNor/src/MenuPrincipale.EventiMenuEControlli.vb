Imports dv.Plugin.Connector
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form
    Implements IPluginContext

    'Associazione al tipo di riferimento del Dictionary (v. DIC_4CP)

    ''' <summary>
    ''' Like the codes above, this is compared with Struttura.SelectedNode.Name to choose the list's
    ''' context menu.
    ''' </summary>
    Private Const DIC_LISTA_OFFERTE As String = "LOF"

    Private Sub MenuPrincipale_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        'UPGRADE_ISSUE: Nome costante 'vbMinimized' è stato aggiornato a 'Windows.Forms.FormWindowState.Minimized'. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="74E2F11D-75CB-403A-8C47-7A3AEE1EFC39"'
        If WindowState = FormWindowState.Minimized Then Exit Sub

        ' The tree sits under the toolbar and reaches down to the status bar. The list fills the
        ' rest to its right at the same height. For example, with a client height of 600 px, a
        ' toolbar ending at 25 and a status bar of 22, both are about 553 px high.
        Struttura.Top = Me.BarraPulsanti.Top + Me.BarraPulsanti.Height
        Struttura.Left = 0
        'UPGRADE_WARNING: TwipsToPixelsY è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Struttura.Height = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - VB6.PixelsToTwipsY(Struttura.Top)) - VB6.PixelsToTwipsY(BarraStato.Height))

        Elenco.Top = Struttura.Top
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Elenco.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Struttura.Left) + VB6.PixelsToTwipsX(Struttura.Width))
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Elenco.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left))
        Elenco.Height = Struttura.Height

        ' The separator starts 10 twips left of the list and is 30 twips wide, so it straddles the
        ' tree's right edge. At 96 DPI (15 twips per pixel), 30 twips is 2 px.
        Separatore.Top = Struttura.Top
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Separatore.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) - 10)
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Separatore.Width = VB6.TwipsToPixelsX(30)
        Separatore.Height = Struttura.Height

    End Sub

    Public Sub tmrToken_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrToken.Tick

        ' The timer is off while TestToken runs and is switched back on at the end, so checks
        ' repeat at the timer interval. If TestToken throws, the timer stays off.
        tmrToken.Enabled = False

        'UPGRADE_ISSUE: Impossibile controllare l'ambito della funzione dichiarata nella classe base. L'output potrebbe risultare non corretto.
        If TestToken("") = True Then
            Token.Text = "Token presente"
            'UPGRADE_ISSUE: Costante vbCyan è stata aggiornata. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="CA034F35-ECC3-4B06-89F2-BE464B67F2D7"'
            'UPGRADE_WARNING: Impostazione backcolor. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AD4BCA-B82D-4A9A-BA35-E799C71C4D58"'
            Token.BackColor = Color.Chartreuse
        Else
            Token.Text = "Token non presente"
            ' A missing token is shown in red only when g_SIS_PresenzaToKen holds a non-blank
            ' value. Otherwise the label keeps the normal control colour.
            If Trim(g_SIS_PresenzaToKen) <> "" Then
                'UPGRADE_ISSUE: Costante vbRed è stata aggiornata. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="CA034F35-ECC3-4B06-89F2-BE464B67F2D7"'
                'UPGRADE_WARNING: Impostazione backcolor. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AD4BCA-B82D-4A9A-BA35-E799C71C4D58"'
                Token.BackColor = Color.Tomato
            Else
                'UPGRADE_ISSUE: Costante vbButtonFace è stata aggiornata. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="CA034F35-ECC3-4B06-89F2-BE464B67F2D7"'
                'UPGRADE_WARNING: Impostazione backcolor. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AD4BCA-B82D-4A9A-BA35-E799C71C4D58"'
                Token.BackColor = SystemColors.Control
            End If
        End If

        tmrToken.Enabled = True

    End Sub

    Public Sub MenuMudCrea_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuMudCrea.Click
        Throw New NotImplementedException("TESTING. Questa è una chiamata alla form per la creazione del MUD XML")

    End Sub

    Public Sub MudCrea_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MudCrea.Click

        ' FiltroTemporaneo is "SI" only while the modal Mud_Automatico dialog is open. If the
        ' dialog throws, the value is not cleared.
        FiltroTemporaneo = "SI"
        'UPGRADE_NOTE: L'oggetto frmMud_Automatico è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New Mud_Automatico() : CF.ShowDialog(Me)
        FiltroTemporaneo = ""

    End Sub

    Public Sub MudEsporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MudEsporta.Click

        'UPGRADE_NOTE: L'oggetto frmMud_Export è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New Mud_Export() : CF.ShowDialog(Me)

    End Sub

    Public Sub MenuOrso_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuOrso.Click

        'UPGRADE_NOTE: L'oggetto frmORSO è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New frmORSO() : CF.ShowDialog(Me)

    End Sub

    Public Sub BackupDati_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BackupDati.Click

        'UPGRADE_NOTE: L'oggetto BackupDatabase è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New BackupDatabase() : CF.ShowDialog(Me)

    End Sub

    Public Sub mnuAnnoCompetenza_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAnnoCompetenza.Click

        ShowChangeAnnoCompetenza()
    End Sub

    Public Sub OpzioneCodiceAttivazione_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneCodiceAttivazione.Click

        'UPGRADE_NOTE: L'oggetto AggiornaCodiceAttivazione è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New AggiornaCodiceAttivazione() : CF.ShowDialog(Me)

    End Sub

    Public Sub OpzioneConfigurazione_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneConfigurazione.Click

        'UPGRADE_NOTE: L'oggetto Configurazione è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New Configurazione() : CF.ShowDialog(Me)
        ' Extensions are reloaded every time the configuration dialog closes, whether or not
        ' anything was changed.
        LoadExtensions()

    End Sub

    Public Sub OpzioneEsistenze_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneEsistenze.Click

        EsistenzeIniziali.ShowDialog(Me)

    End Sub

    Public Sub OpzioneInformazioni_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneInformazioni.Click

        'UPGRADE_NOTE: L'oggetto Informazioni è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New Informazioni() : CF.ShowDialog(Me)

    End Sub

    Public Sub OpzioneNuovaAzienda_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneNuovaAzienda.Click

        ' ScambioDati is emptied before the dialog opens, so no value left by an earlier caller
        ' reaches it.
        Sistema.ScambioDati = ""

        'UPGRADE_NOTE: L'oggetto frmAziende è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim Cf As New Aziende : Cf.ShowDialog(Me)

    End Sub

    Public Sub OpzioneNuovoRifiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneNuovoRifiuto.Click

        ' Utilizzata per inserire un nuovo Rifiuto

        Sistema.ScambioDati = ""

        'UPGRADE_NOTE: L'oggetto FrmRifiuti è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Dim CF As New Rifiuti() : CF.ShowDialog(Me)

    End Sub

    Public Sub OpzioneParametri_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneParametri.Click

        'UPGRADE_NOTE: L'oggetto ParametriSistema è stato aggiornato. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        ParametriSistema.ShowDialog(Me)

    End Sub

    Public Sub OpzioneRegistri_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneRegistri.Click

        Dim CF As New RegistriUnitàLocale() : CF.ShowDialog(Me)

    End Sub

    Public Sub OpzioneVidimazione_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneVidimazione.Click

        Dim CF As New VidimazioneRegistri() : CF.ShowDialog(Me)

    End Sub

    Public Sub TrasferisciDati_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrasferisciDati.Click

        Dim CF As New ConversioneDati() : CF.ShowDialog(Me)

    End Sub

    Public Sub TrasferisciDati2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrasferisciDati2.Click

        Dim CF As New ConversioneDati2() : CF.ShowDialog(Me)

    End Sub

    Private Sub LegendaColoriToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LegendaColoriToolStripMenuItem.Click
        Dim CF As New LegendaColori() : CF.ShowDialog(Me)
    End Sub

    Private Sub Elenco_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles Elenco.ColumnClick

        Dim NewColorColumn As ColumnHeader
        Dim intSortOrder As SortOrder

        NewColorColumn = Elenco.Columns.Item(eventArgs.Column)

        If (m_SortingColumn Is Nothing) Then
            intSortOrder = SortOrder.Ascending
        Else
            If NewColorColumn.Equals(m_SortingColumn) Then
                ' A second click on a column already sorted ascending ("> ") sorts it descending.
                ' Any other click, including a third click on the same column, sorts ascending.
                If m_SortingColumn.Text.StartsWith("> ") Then
                    intSortOrder = SortOrder.Descending
                Else
                    intSortOrder = SortOrder.Ascending
                End If
            Else
                intSortOrder = SortOrder.Ascending
            End If
            ' Strips the two-character marker ("> " or "< ") that this handler put on the previous
            ' sort column. It must run after the test above, which reads that marker. It assumes
            ' nothing else has changed the header text since.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        m_SortingColumn = NewColorColumn

        If intSortOrder = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        Elenco.ListViewItemSorter = New clsListviewSorter(eventArgs.Column, intSortOrder)

        ' Sort.
        Elenco.Sort()

    End Sub

    Public Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick

        'UPGRADE_WARNING: L'istruzione On Error Resume Next viene compresa obbligatoriamente. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        On Error Resume Next
        ' Under On Error Resume Next a failing statement is skipped and the next one runs.
        ' currentAlias is therefore restored even if opening the entry fails.
        If Elenco.Items.Count = 0 Then Exit Sub

        ' PreparaElenco is called with the focused item's name. Whatever it does to currentAlias,
        ' the value held before the double click is put back afterwards.
        Dim aliasAttuale As String = Me.currentAlias

        FunzioniDatabase.CommitAllTransactions()
        PreparaElenco(Elenco.FocusedItem.Name)

        Me.currentAlias = aliasAttuale

    End Sub

    Private Sub Elenco_KeyDown(ByVal eventSender As System.Object, _
                              ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Elenco.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Deletion acts on the focused item. Without one, the key is ignored.
        If (KeyCode = System.Windows.Forms.Keys.Delete AndAlso Elenco.FocusedItem IsNot Nothing) Then
            CancellaDati(Elenco.FocusedItem.Name)
        End If
    End Sub

    Private Sub Elenco_MouseUp( _
    ByVal eventSender As System.Object, _
    ByVal eventArgs As System.Windows.Forms.MouseEventArgs) _
    Handles Elenco.MouseUp

        ' MouseButtons keeps the button above bit 20. Right is &H200000, so dividing by &H100000
        ' gives 2, the VB6 right-button value. Left gives 1 and Middle gives 4.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        'UPGRADE_WARNING: PixelsToTwipsY è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' Every mouse release, whatever the button, first detaches all context-menu handlers. Only
        ' a right click re-attaches the ones for the current section. Without this, each right
        ' click would add one more handler and a menu item would run its action several times.
        ' Removing a handler that is not attached does nothing.
        RemoveHandler tsmClona.Click, AddressOf tsmClonaOfferta_Click
        RemoveHandler tsmClona.Click, AddressOf tsmClonaContratto_Click

        RemoveHandler ApriMovimentoToolStripMenuItem.Click, AddressOf ApriMovimentoToolStripMenuItem_Click
        RemoveHandler Segnala4CopiaArrivataToolStripMenuItem.Click, AddressOf Segnala4CopiaArrivataToolStripMenuItem_Click

        Select Case Button

            Case VB6.MouseButtonConstants.RightButton

                ' Requires a node to be selected in the tree, because the section chosen there
                ' decides the menu.
                Select Case Struttura.SelectedNode.Name

                    Case Dic4Copia, Dic4CopiaT, Dic4CopiaExpiring, Dic4CopiaTExpiring

                        Me.ContextMenuStrip = ContextMenuStrip1
                        AddHandler ApriMovimentoToolStripMenuItem.Click, AddressOf ApriMovimentoToolStripMenuItem_Click
                        AddHandler Segnala4CopiaArrivataToolStripMenuItem.Click, AddressOf Segnala4CopiaArrivataToolStripMenuItem_Click

                    Case DicListaContratti

                        Me.ContextMenuStrip = Me.ContextMenuContratti
                        tsmConvertToContract.Visible = False
                        tsmNewOfferFromContract.Visible = True

                        ' tsmClona is shared by contracts and offers, so the handler attached here
                        ' decides which clone routine runs.
                        AddHandler tsmClona.Click, AddressOf tsmClonaContratto_Click

                    Case DIC_LISTA_OFFERTE

                        ' Offers reuse the contract menu but show the convert-to-contract item and
                        ' hide new-offer-from-contract. Contracts do the opposite.
                        Me.ContextMenuStrip = Me.ContextMenuContratti
                        tsmConvertToContract.Visible = True
                        tsmNewOfferFromContract.Visible = False

                        AddHandler tsmClona.Click, AddressOf tsmClonaOfferta_Click

                    Case Else
                        ' Setting Nothing also removes a menu left over from a different section.
                        Me.ContextMenuStrip = Nothing
                End Select
        End Select

    End Sub

    Public Sub OpzioneEsci_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneEsci.Click
        Me.Close()
    End Sub

    Public Sub OpzioneSommarioGuida_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OpzioneSommarioGuida.Click

        ' The manual is expected as "Manuale Operativo.pdf" in the program's own folder.
        Libreria.RunFile(My.Forms.frmManualeOperativo, My.Application.Info.DirectoryPath & "\" & "Manuale Operativo.pdf", Nothing, Nothing, AppWinStyle.NormalFocus)

    End Sub

    Private Sub Separatore_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseDown

        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        'UPGRADE_WARNING: PixelsToTwipsY è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' Spostamento is the bar shown while dragging, placed over the separator. 50 twips is
        ' about 3 px at 96 DPI. The layout itself changes only on release.
        Spostamento.Top = Separatore.Top
        Spostamento.Left = Separatore.Left
        Spostamento.Height = Separatore.Height
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Spostamento.Width = VB6.TwipsToPixelsX(50)
        Spostamento.Visible = True

    End Sub

    ''' <summary>
    ''' X is relative to the separator, so adding Separatore.Left gives the drag bar's position on
    ''' the form.
    ''' </summary>
    Private Sub Separatore_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseMove

        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        'UPGRADE_WARNING: PixelsToTwipsY è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Spostamento.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Separatore.Left) + X)

    End Sub

    Private Sub Separatore_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Separatore.MouseUp

        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        'UPGRADE_WARNING: PixelsToTwipsY è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        ' The drag bar is hidden first, so it disappears even when the drop is rejected below. A
        ' drop within 100 twips (about 7 px at 96 DPI) of either side of the client area beeps and
        ' leaves the layout unchanged.
        Spostamento.Visible = False

        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        If VB6.PixelsToTwipsX(Spostamento.Left) < 100 Or VB6.PixelsToTwipsX(Spostamento.Left) > VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - 100 Then
            Beep()
            Exit Sub
        End If

        ' The order matters. The tree width comes from the new separator position. The list then
        ' starts 10 twips right of the tree and takes the remaining width. Finally the separator
        ' is placed again 10 twips left of the list.
        Separatore.Left = Spostamento.Left
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Struttura.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Separatore.Left) - VB6.PixelsToTwipsX(Struttura.Left))
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Elenco.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Struttura.Left) + VB6.PixelsToTwipsX(Struttura.Width) + 10)
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Elenco.Width = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Elenco.Left))
        'UPGRADE_WARNING: PixelsToTwipsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        'UPGRADE_WARNING: TwipsToPixelsX è stato aggiornato a un nuovo comportamento. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        Separatore.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Elenco.Left) - 10)

    End Sub

    Private Sub Struttura_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Struttura.NodeMouseClick

        Dim selectedNode As TreeNode = eventArgs.Node

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Set filter button state off.
        Me.TSBTrova.Checked = False

        ' Reset any previous filter.
        Me.m_filterContractBuilder = New FiltraContratti()
        Me.m_filterOfferBuilder = New FiltraOfferte()

        FunzioniDatabase.EnsureDatabase()

        PreparaElenco(selectedNode.Name)

        Cursor.Current = System.Windows.Forms.Cursors.Default

        If mustOpenGestioneFatture Then
            ApriGestioneFatture()
        End If

    End Sub

    Private Sub TSCFiltro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSCFiltro.SelectedIndexChanged

        Dim Filtro As ToolStripComboBox

        Filtro = sender

        ' This is a one-shot skip. Code that changes SelectedIndex itself sets the flag first, so
        ' the change event raised by that assignment is ignored once instead of reloading the
        ' list.
        If SaltaEvento Then
            SaltaEvento = False
            Exit Sub
        End If

        'UPGRADE_ISSUE: Impossibile risolvere la proprietà predefinita del Control. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        Select Case Filtro.SelectedIndex
            ' Each fragment starts with AND, so it is appended to a query that already has a WHERE
            ' clause. Dates are written as #...# literals. Index 0 clears both filters.
            Case 0 : SqlFiltroMov = "" : SqlFiltroDet = ""
            Case 1 : SqlFiltroMov = "AND (TESTATA_MOVIMENTI.DATA_MOVIMENTO = #" & VB6.Format(Now, "YYYY/MM/DD") & "#) " : SqlFiltroDet = ""
            ' Covers the current month from day 01 to the value LastDayInMonth returns, padded to
            ' two digits. For example, 30 gives a DataF ending in /30.
            Case 2 : Dim DataI, DataF As String : DataI = VB6.Format(Now, "YYYY/MM") & "/01" : DataF = VB6.Format(Now, "YYYY/MM") & "/" & VB6.Format(LastDayInMonth(Now), "00") : SqlFiltroMov = "AND (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & DataI & "# AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & DataF & "#) " : SqlFiltroDet = ""
            ' Unlike the other cases, this is a marker word and not an SQL fragment.
            Case 3 : SqlFiltroMov = "LAST_30" : SqlFiltroDet = ""
            Case 4
                MsgBox("Per utilizzare questo filtro aprire la videata di " & vbCrLf & "Ricerca Movimenti facendo click sul tasto di ricerca.", MsgBoxStyle.Information)
                SaltaEvento = True
                'UPGRADE_ISSUE: Impossibile risolvere la proprietà predefinita del Control. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Impostazione su proprietà predefinita di Control. Fare clic qui per ulteriori informazioni: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="3BF80440-F9F6-45A9-9D2C-87A5BF73F3CD"'
                Filtro.SelectedIndex = Val(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroMovimenti, ""))
                Exit Sub
        End Select

        Filtro = Nothing

        ' Reuses the tree click handler for the section already selected. A new combo filter
        ' therefore also resets the contract and offer filters and unchecks the search button.
        Struttura_NodeClick(Struttura, New TreeNodeMouseClickEventArgs(Struttura.SelectedNode, System.Windows.Forms.MouseButtons.None, 0, 0, 0))

        Elenco.Focus()

    End Sub

End Class
