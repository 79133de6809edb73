Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dv.Plugin.Connector

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Elenco for a tree node or list key, or opens the record of a list row. A list key is
    ''' matched whole and becomes currentAlias. A row name is matched on its first LunghezzaSigla
    ''' characters; the rest is the record id. A row key leaves currentAlias as it is, and the list
    ''' is reloaded after the form closes.
    ''' </summary>
    Private Sub PreparaElenco(ByVal key As String)
        Dim riga As ListViewItem = Elenco.Items(key)
        Dim posizione As Object = Nothing
        Dim nodi() As TreeNode

        ' The layout of the list being left is saved before its columns are rebuilt.
        If lvLayoutHelper IsNot Nothing Then lvLayoutHelper.SaveLayout()
        If Elenco.FocusedItem IsNot Nothing Then posizione = True

        Select Case key
            Case DicRadice, DicAnagrafiche, DicListaAziente, DicListaRifiuti, DicGestione, DicProduzione, DicCarico, DicScarico, _
                 Dic4Copia, Dic4CopiaExpiring, DicTrasporto, Dic4CopiaT, Dic4CopiaTExpiring, DicTrasferimento, DicTrattamento, _
                 DicIntermediazione, DicRegistri, DicRegProduttore, DicRegTrasporto, DicRegStoccaggio, DicRegTrattamento, _
                 DicRegSmaltimento, DicRegIntermediario, DicRiepiloghi, DicTrasportatori, DicListaContratti, DIC_LISTA_OFFERTE, _
                 DicListaAttrezzature, DicListaCalendario, DicMagazzino, DicListaAnagMateriali, DicListaMovMagazzino, _
                 DIC_REG_TRATT, DIC_MOV_MAG, DIC_MAG_EOW, CustomDocRootNodeKey, CustomDocChildNode1Key, CustomDocChildNode2Key, _
                 CustomDocChildNode3Key, CustomDocChildNode4Key, CustomDocChildNode5Key, CustomDocChildNode6Key, _
                 CustomDocChildNode7Key, CustomDocChildNode8Key, CustomDocChildNode9Key
                ' A sort left by a column click on the previous list would re-sort the new rows.
                Elenco.ListViewItemSorter = Nothing
                m_SortingColumn = Nothing
                currentAlias = key
                ' A list reached from a row of another list also selects its tree node, so the
                ' toolbar and the context menus act on it.
                nodi = Struttura.Nodes.Find(key, True)
                If nodi.Length > 0 AndAlso (Struttura.SelectedNode Is Nothing OrElse Struttura.SelectedNode.Name <> key) Then Struttura.SelectedNode = nodi(0)
        End Select

        Select Case key
            Case DicRadice : DatiRadice()
            Case DicAnagrafiche : DatiAnagrafiche()
            Case DicListaAziente : DatiAziende()
            Case DicListaRifiuti : DatiRifiuti()
            Case DicGestione : DatiGestione()
            Case DicProduzione : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaProduzione)
            Case DicCarico : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaCarico)
            Case DicScarico : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaScarico)
            Case Dic4Copia : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaScarico4Copia)
            Case Dic4CopiaExpiring : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaScarico4CopiaInScadenza)
            Case DicTrasporto : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaTrasporto)
            Case Dic4CopiaT : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaTrasporto4Copia)
            Case Dic4CopiaTExpiring : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza)
            Case DicTrasferimento : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaTrasferimento)
            Case DicTrattamento : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaTrattamento)
            Case DicIntermediazione : DatiMovimenti(Movimento.TipologiaMovimento.TipologiaIntermediazione)
            Case DicRegistri : DatiRegistri()
            Case DicRegProduttore : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàProduttore)
            Case DicRegTrasporto : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàTrasporto)
            Case DicRegStoccaggio : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàStoccaggio)
            Case DicRegTrattamento : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàTrattamento)
            Case DicRegSmaltimento : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàSmaltimento)
            Case DicRegIntermediario : DatiUnitàRegistro(UnitàLocale.TipologiaAttività.AttivitàIntermediario)
            Case DicRiepiloghi : DatiRiepiloghi()
            Case DicTrasportatori : DatiTrasportatori()
            Case DicListaContratti
                ' The list is shown without filter, so the filter the plug-ins read is cleared too.
                currentViewFilter = ""
                currentViewFilterForReport = ""
                DatiContratti(Nothing, False)
            Case DIC_LISTA_OFFERTE : DatiContratti(Nothing, True)
            Case DicListaAttrezzature : DatiAttrezzature()
            Case DicListaCalendario : DatiCalendario()
            Case DicMagazzino : DatiMagazzino()
            Case DicListaAnagMateriali : DatiAnagMateriali()
            Case DicListaMovMagazzino : DatiMovMagazzino(False)
            Case DIC_REG_TRATT : DatiRegistroTrattamento()
            Case DIC_MOV_MAG : DatiMovMagazzino(True)
            Case DIC_MAG_EOW : DisplayMagazzinoEOW()
            Case DIC_GESTIONE_DDT
                gestioneDDT = New FormElencoDDT
                gestioneDDT.ShowDialog(Me)
            Case DicGestioneFatture
                If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") And Not VariabiliCostanti.VersioneProduttore Then
                    ApriGestioneFatture()
                Else
                    NotifyFunctionNotEnabled()
                End If
            Case CustomDocRootNodeKey, CustomDocChildNode1Key, CustomDocChildNode2Key, CustomDocChildNode3Key, CustomDocChildNode4Key, _
                 CustomDocChildNode5Key, CustomDocChildNode6Key, CustomDocChildNode7Key, CustomDocChildNode8Key, CustomDocChildNode9Key
                DatiDocumenti(key)

            ' Statistics and prints of the "Riepiloghi e Statistiche" list. StampaStatisticheExt
            ' reads its mode from ScambioDati: Riepiloghi, Statistiche or ElencoSintetico.
            Case DicStampe, DicStatistiche, DicElencoSint
                Select Case key
                    Case DicStampe : VariabiliCostanti.Sistema.ScambioDati = "Riepiloghi"
                    Case DicStatistiche : VariabiliCostanti.Sistema.ScambioDati = "Statistiche"
                    Case DicElencoSint : VariabiliCostanti.Sistema.ScambioDati = "ElencoSintetico"
                End Select
                Dim frmStat As New StampaStatisticheExt : frmStat.ShowDialog(Me)
            Case DicSitMagazzino
                Dim frmSit As New SituazioneMagazzino : frmSit.ShowDialog(Me)
            Case SituazioneMagazzinoDettagliataKey
                Dim frmSitDet As New SituazioneMagazzinoDettaglio : frmSitDet.ShowDialog(Me)
            Case DicStatistCnt
                Dim frmCnt As New StampaStatisticheCnt : frmCnt.ShowDialog(Me)
            Case DicSituazAttrez
                Dim frmAtt As New StampaElencoAttrezzature : frmAtt.ShowDialog(Me)
            Case DicFoglioGiorn
                Dim frmFoglio As New StampaFoglioGiornaliero : frmFoglio.ShowDialog(Me)
            Case DicMatRecCern
                Dim frmMat As New StampaStatisticheMat : frmMat.ShowDialog(Me)
            Case DicModServizio
                Dim frmServ As New StampaModuloServizio : frmServ.ShowDialog(Me)
            Case DIC_STAMPA_PRODUZIONE
                Dim frmCER As New StampaCERPerAnagrafica : frmCER.ShowDialog(Me)
            Case DIC_STAMPA_SCHEDARIFIUTO
                Dim frmScheda As New StampaSchedaRifiuto : frmScheda.ShowDialog(Me)

            Case Else
                ' A list row: the form opens with the record id in ScambioDati, then the list is
                ' reloaded keeping the position.
                VariabiliCostanti.Sistema.ScambioDati = Mid(key, LunghezzaSigla + 1)
                Select Case Strings.Left(key, LunghezzaSigla)
                    Case DicDatiAzienda
                        Dim frmAz As New Aziende : frmAz.ShowDialog(Me)
                        DatiAziende(posizione)
                    Case DicDatiRifiuto
                        Dim frmRif As New Rifiuti : frmRif.ShowDialog(Me)
                        DatiRifiuti(posizione)
                    Case DicDatiMovimento
                        ' TipoMovSelezionato stays the type of the list, 4th-copy ones included:
                        ' Movimento.Aggiorna saves those as the plain unload or transport.
                        Dim frmMov As New Movimenti : frmMov.ShowDialog(Me)
                        DatiMovimenti(VariabiliCostanti.TipoMovSelezionato, "riposiziona")
                    Case DicDatiRegistro
                        Dim frmReg As New StampaRegistroV3 : frmReg.ShowDialog(Me)
                    Case DicDatiContratto, DIC_DATI_OFFERTA
                        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                            Dim frmCon As New Contratti
                            frmCon.GestisciOfferte = (Strings.Left(key, LunghezzaSigla) = DIC_DATI_OFFERTA)
                            frmCon.Riferimento = CInt(Mid(key, LunghezzaSigla + 1))
                            frmCon.ShowDialog(Me)
                            If frmCon.GestisciOfferte Then
                                DatiContratti(posizione, True, If(m_filterOfferBuilder Is Nothing, "", m_filterOfferBuilder.Filter))
                            Else
                                DatiContratti(posizione, False, currentViewFilter)
                            End If
                        Else
                            NotifyFunctionNotEnabled()
                        End If
                    Case DicDatiAttrezzatura
                        Dim frmAttr As New Attrezzature : frmAttr.ShowDialog(Me)
                        DatiAttrezzature(posizione)
                    Case DicDatiCalendario
                        ' Calendario reads the agenda id from the first 10 characters and the day
                        ' (the row's "Giorno" column) from the rest.
                        VariabiliCostanti.Sistema.ScambioDati = Strings.Left(Mid(key, LunghezzaSigla + 1) & Space(10), 10) & riga.SubItems(1).Text
                        Dim frmCal As New Calendario : frmCal.ShowDialog(Me)
                        DatiCalendario(posizione)
                    Case DicDatiAnagMateriali
                        Dim frmMater As New Materiali : frmMater.ShowDialog(Me)
                        DatiAnagMateriali(posizione)
                    Case DicDatiMovMagazzino, DIC_DATI_MOV_MAG
                        ' The row name also carries the line number; the row text is ID_Magazzino.
                        VariabiliCostanti.Sistema.ScambioDati = riga.Text
                        Dim frmMag As New Magazzino
                        frmMag.UseGestioneSeparata = (Strings.Left(key, LunghezzaSigla) = DIC_DATI_MOV_MAG)
                        frmMag.ShowDialog(Me)
                        DatiMovMagazzino(frmMag.UseGestioneSeparata, posizione)
                    Case DIC_EDIT_EOW
                        Dim frmEOW As New EditEOWForm
                        frmEOW.item = riga
                        frmEOW.StartPosition = FormStartPosition.CenterParent
                        frmEOW.ShowDialog(Me)
                        DisplayMagazzinoEOW()
                    Case Else
                        Beep()
                End Select
        End Select

        ' A new helper applies the saved layout of the list now shown before it starts tracking
        ' column changes.
        lvLayoutHelper = New ListviewLayoutHelper(currentAlias, Elenco)
        tsRestoreLayout.Enabled = lvLayoutHelper.IsLoadedCustomLayout
    End Sub

    ''' <summary>
    ''' Fills Elenco with the movements of one type (or a 4th-copy list) filtered by SqlFiltroMov and
    ''' SqlFiltroDet, the "Filtro Elenco" combo or the movement search. Each row is named
    ''' DicDatiMovimento plus the movement number, which is also in column 1 and in the Tag.
    ''' </summary>
    Private Sub DatiMovimenti(ByVal tipo As Movimento.TipologiaMovimento, Optional ByVal riposiziona As String = "")
        Dim ListaMov As List(Of Movimento)
        Dim Riga As ListViewItem
        Dim PrimoTVisibile As Integer
        Dim Immagine As String
        ' Copies, because ListaMovimenti takes the detail filter ByRef and rewrites "" as "0".
        Dim Filtro As String = SqlFiltroMov
        Dim FiltroDettaglio As String = SqlFiltroDet

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The search dialog, the line editor and the toolbar's Nuovo read the type of the list shown.
        VariabiliCostanti.TipoMovSelezionato = tipo

        If riposiziona <> "" AndAlso Elenco.FocusedItem IsNot Nothing Then
            PrimoTVisibile = Elenco.FocusedItem.Index
        Else
            riposiziona = ""
        End If

        Select Case tipo
            Case Movimento.TipologiaMovimento.TipologiaProduzione : Immagine = "Fabbrica"
            Case Movimento.TipologiaMovimento.TipologiaCarico : Immagine = "FabbricaEntra"
            Case Movimento.TipologiaMovimento.TipologiaScarico : Immagine = "FabbricaEsci"
            Case Movimento.TipologiaMovimento.TipologiaTrasporto : Immagine = "Imballo"
            Case Movimento.TipologiaMovimento.TipologiaTrasferimento : Immagine = "Trasporto"
            Case Movimento.TipologiaMovimento.TipologiaTrattamento : Immagine = "Attrezzi"
            Case Movimento.TipologiaMovimento.TipologiaIntermediazione : Immagine = "Elenco"
            Case Else : Immagine = "Documento"
        End Select

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", CInt(VB6.TwipsToPixelsX(300)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(1, "N. Mov.", CInt(VB6.TwipsToPixelsX(900)), HorizontalAlignment.Right)
        Elenco.Columns(1).Tag = "NUMERO"
        Elenco.Columns.Insert(2, "Riga", CInt(VB6.TwipsToPixelsX(500)), HorizontalAlignment.Right)
        Elenco.Columns(2).Tag = "NUMERO"
        Elenco.Columns.Insert(3, "Data", CInt(VB6.TwipsToPixelsX(1200)), HorizontalAlignment.Center)
        Elenco.Columns(3).Tag = "DATA"
        Elenco.Columns.Insert(4, "Detentore", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(5, "Trasportatore", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(6, "Destinatario", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(7, "Intermediario", CInt(VB6.TwipsToPixelsX(2000)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(8, "Rifiuto", CInt(VB6.TwipsToPixelsX(3500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(9, "Quantità (Kg)", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Right)
        Elenco.Columns(9).Tag = "NUMERO"
        Elenco.Columns.Insert(10, "Formulario", CInt(VB6.TwipsToPixelsX(1600)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(11, "Data Formulario", CInt(VB6.TwipsToPixelsX(1300)), HorizontalAlignment.Center)
        Elenco.Columns(11).Tag = "DATA"
        Elenco.Columns.Insert(12, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        ' "LAST_30" is read by ListaMovimenti as the last 30 movements inserted.
        ListaMov = FunzioniArchivi.ListaMovimenti(tipo, Filtro, FiltroDettaglio)
        For Each Mov As Movimento In ListaMov
            Riga = Elenco.Items.Add(DicDatiMovimento & CStr(Mov.NumeroMovimento), CStr(Mov.NumeroMovimento), Immagine)
            ' CancellaDati reads the number from column 1, the 4th-copy notice from the Tag.
            Riga.Tag = Mov.NumeroMovimento
            Riga.SubItems.Add(CStr(Mov.NumeroMovimento))
            Riga.SubItems.Add(CStr(Mov.RigaMovimento))
            Riga.SubItems.Add(VB6.Format(Mov.DataMovimento, "DD/MM/YYYY"))
            Riga.SubItems.Add(Mov.DesDetentore)
            Riga.SubItems.Add(Mov.DesTrasportatore)
            Riga.SubItems.Add(Mov.DesDestinatario)
            Riga.SubItems.Add(Mov.DesIntermediario)
            Riga.SubItems.Add(Mov.Rifiuto & " - " & Mov.DesRifiuto)
            Riga.SubItems.Add(VB6.Format(Mov.Quantità, "#,##0.00"))
            Riga.SubItems.Add(Mov.Formulario)
            Riga.SubItems.Add(VB6.Format(Mov.DataFormulario, "DD/MM/YYYY"))
        Next

        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Movimento in archivio"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Movimenti in archivio"
        End If

        If riposiziona <> "" AndAlso Elenco.Items.Count > 0 Then
            If PrimoTVisibile >= Elenco.Items.Count Then PrimoTVisibile = Elenco.Items.Count - 1
            Elenco.Items(PrimoTVisibile).Selected = True
            Elenco.Items(PrimoTVisibile).Focused = True
            Elenco.Items(PrimoTVisibile).EnsureVisible()
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Lists the local units that keep a register for one activity. Each row is named
    ''' DicDatiRegistro plus the unit id, which StampaRegistroV3 reads from ScambioDati.
    ''' </summary>
    Private Sub DatiUnitàRegistro(ByVal tipoAttività As UnitàLocale.TipologiaAttività)
        Dim Riga As ListViewItem

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", "Unità Locale", CInt(VB6.TwipsToPixelsX(5000)))
        Elenco.Columns.Insert(1, "Rif.", CInt(VB6.TwipsToPixelsX(600)), HorizontalAlignment.Right)
        Elenco.Columns(1).Tag = "NUMERO"
        Elenco.Columns.Insert(2, "Indirizzo", CInt(VB6.TwipsToPixelsX(3500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(3, "Comune", CInt(VB6.TwipsToPixelsX(2500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(4, "N. Registro", CInt(VB6.TwipsToPixelsX(1100)), HorizontalAlignment.Right)
        Elenco.Columns(4).Tag = "NUMERO"
        Elenco.Columns.Insert(5, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        For Each Unità As UnitàLocale In FunzioniArchivi.ListaUnitàLocali(tipoAttività)
            Riga = Elenco.Items.Add(DicDatiRegistro & CStr(Unità.Riferimento), Unità.NomeInsediamento, "Documento")
            Riga.SubItems.Add(CStr(Unità.Riferimento))
            Riga.SubItems.Add(Trim(Unità.Indirizzo & " " & Unità.NumeroCivico))
            Riga.SubItems.Add(Unità.Comune)
            Riga.SubItems.Add(CStr(Unità.NumeroRegistro))
        Next

        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Unità Locale con registro"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Unità Locali con registro"
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The entries of the "Registro Trattamento" node: materials, separate movements, EOW stock and
    ''' transport documents.
    ''' </summary>
    Private Sub DatiRegistroTrattamento()
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", "Oggetto", CInt(VB6.TwipsToPixelsX(4000)))
        Elenco.Columns.Insert(1, "", "Descrizione", CInt(VB6.TwipsToPixelsX(6000)))
        Elenco.Columns.Insert(2, "", "", CInt(VB6.TwipsToPixelsX(0)))

        Elenco.Items.Add(DicListaAnagMateriali, "Anagrafica", "AnagraficaMateriali").SubItems.Add("Lista delle anagrafiche dei materiali recuperati")
        Elenco.Items.Add(DIC_MOV_MAG, "Movimenti", "MovimentiMagazzino").SubItems.Add("Lista dei movimenti di trattamento a gestione separata")
        Elenco.Items.Add(DIC_MAG_EOW, "Magazzino EOW", "Ricerche").SubItems.Add("Giacenze End Of Waste dell'anno di competenza")
        Elenco.Items.Add(DIC_GESTIONE_DDT, "Gestione DDT", "Ricerche").SubItems.Add("Gestione dei documenti di trasporto")

        BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
    End Sub

    ''' <summary>
    ''' "Ambiente Globale": the root lists its topics; a topic becomes the current documents topic
    ''' (customDocCurrentChildNodeKey). No documents are stored in the program for a topic.
    ''' </summary>
    Private Sub DatiDocumenti(ByVal key As String)
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", "Oggetto", CInt(VB6.TwipsToPixelsX(6000)))
        Elenco.Columns.Insert(1, "", "", CInt(VB6.TwipsToPixelsX(0)))

        If key = CustomDocRootNodeKey Then
            ' Same order as the tree.
            Elenco.Items.Add(CustomDocChildNode9Key, CustomDocChildNode9Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode1Key, CustomDocChildNode1Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode2Key, CustomDocChildNode2Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode3Key, CustomDocChildNode3Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode4Key, CustomDocChildNode4Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode5Key, CustomDocChildNode5Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode6Key, CustomDocChildNode6Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode8Key, CustomDocChildNode8Text, "Struttura")
            Elenco.Items.Add(CustomDocChildNode7Key, CustomDocChildNode7Text, "Struttura")
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        Else
            customDocCurrentChildNodeKey = key
            BarraStato_Panel1.Text = "Nessun documento disponibile"
        End If
    End Sub

    ''' <summary>
    ''' Opens the invoice management window.
    ''' </summary>
    Private Sub ApriGestioneFatture()
        mustOpenGestioneFatture = False
        gestioneFatture = New FormFatture
        gestioneFatture.ShowDialog(Me)
    End Sub

    Private Sub NotifyFunctionNotEnabled()
        MsgBox("Funzione non abilitata in questa versione del programma.", MsgBoxStyle.Information, "Funzione non abilitata")
    End Sub

    ''' <summary>
    ''' The SISTRI USB token is a device the program cannot reach here, so it is never present.
    ''' </summary>
    Private Function TestToken(ByVal s As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The list calls this helper unqualified; it is FormFatturaEdit's.
    ''' </summary>
    Private Shared Function CreateNewSubItem(ByVal key As String, ByVal value As String) As ListViewItem.ListViewSubItem
        Return FormFatturaEdit.CreateNewSubItem(key, value)
    End Function

    ' Context menu of the contract and offer lists. tsmClona is joined to one of the two clone
    ' handlers by Elenco_MouseUp, so their signatures match EventHandler exactly.

    Private Sub tsmClonaContratto_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Elenco.FocusedItem Is Nothing Then Exit Sub
        If Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
            NotifyFunctionNotEnabled()
            Exit Sub
        End If
        If MsgBox("Si conferma la clonazione del contratto " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Clona Contratto") = MsgBoxResult.Yes Then
            ' Not silent, so ClonaContratto reports the new code; with no renewal date the copy
            ' starts the day after the original expires.
            ContabHelper.ClonaContratto(CInt(Elenco.FocusedItem.Text), False, DateTime.MinValue, False)
            DatiContratti(True, False, currentViewFilter)
        End If
    End Sub

    Private Sub tsmClonaOfferta_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Elenco.FocusedItem Is Nothing Then Exit Sub
        If Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
            NotifyFunctionNotEnabled()
            Exit Sub
        End If
        If MsgBox("Si conferma la clonazione dell'offerta " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Clona Offerta") = MsgBoxResult.Yes Then
            If Contratti.ClonaOfferta(CInt(Elenco.FocusedItem.Text)) > 0 Then
                DatiContratti(True, True, If(m_filterOfferBuilder Is Nothing, "", m_filterOfferBuilder.Filter))
            End If
        End If
    End Sub

    Private Sub tsmConvertToContract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmConvertToContract.Click
        If Elenco.FocusedItem Is Nothing Then Exit Sub
        If Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
            NotifyFunctionNotEnabled()
            Exit Sub
        End If
        If MsgBox("Si conferma la conversione in contratto dell'offerta " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Converti in contratto") = MsgBoxResult.Yes Then
            Contratti.ConvertiOffertaInContratto(CInt(Elenco.FocusedItem.Text))
        End If
    End Sub

    Private Sub tsmNewOfferFromContract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmNewOfferFromContract.Click
        If Elenco.FocusedItem Is Nothing Then Exit Sub
        If Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
            NotifyFunctionNotEnabled()
            Exit Sub
        End If
        If MsgBox("Si conferma la creazione di un'offerta dal contratto " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Crea offerta da contratto") = MsgBoxResult.Yes Then
            Contratti.CreaOffertaDaContratto(CInt(Elenco.FocusedItem.Text))
        End If
    End Sub

    Private Sub tsmElimina_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmElimina.Click
        ' CancellaDati asks for confirmation and reloads the contract or offer list.
        If Elenco.FocusedItem IsNot Nothing Then CancellaDati(Elenco.FocusedItem.Name)
    End Sub

    ''' <summary>
    ''' The hidden duplicate of the "MUD" menu opens the real one.
    ''' </summary>
    Private Sub MudDummyMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MudDummyMenu.Click
        Menu_Mud.ShowDropDown()
    End Sub

    Private Sub tsmiExportMovimentiContab_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiExportMovimentiContab.Click
        Dim _form As New ExportDatiFatture
        _form.ShowDialog(Me)
        _form = Nothing
        ' The menu item stays visible only while the export is enabled in the settings.
        LoadExtensions()
    End Sub

    ''' <summary>
    ''' Reloads COMUNI, PROVINCIE and NAZIONI from ISTAT.mdb and realigns the units' ISTAT codes,
    ''' the same realignment the database upgrades run.
    ''' </summary>
    Private Sub tsmiVerificaCodiciISTAT_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiVerificaCodiciISTAT.Click
        If MsgBox("Le tabelle di comuni, province e nazioni saranno ricaricate da ISTAT.mdb e i codici ISTAT delle unità locali riallineati." & vbCrLf & "Si desidera proseguire ?", vbYesNo + vbQuestion + vbDefaultButton2, "Verifica codici ISTAT") <> MsgBoxResult.Yes Then Exit Sub

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            FunzioniDatabase.EnsureDatabase()
            FunzioniDatabase.InizioTransazione()
            dbUpgradeHelper.AggiornaCodiciISTAT()
            FunzioniDatabase.FineTransazione()
            MsgBox("Verifica dei codici ISTAT delle unità locali completata.", MsgBoxStyle.Information, "Verifica codici ISTAT")
        Catch ex As Exception
            FunzioniDatabase.GestioneErrore()
            MsgBox("Verifica dei codici ISTAT non eseguita." & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Verifica codici ISTAT")
        End Try
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
