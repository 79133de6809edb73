' Deletes the record behind the row focused in the Elenco list view, and fills that list view with
' the registry, management and warehouse menus and with the company list. CancellaDati picks a
' branch from the first three characters of the selection code. Each branch asks for confirmation
' and calls a delete routine. When that routine reports success, it rebuilds the list through
' PreparaElenco or DatiMovimenti. Each Dati method clears the rows and columns, adds columns sized
' by converting twips to pixels, adds rows keyed by dictionary codes, and writes a singular or
' plural count into BarraStato_Panel1.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports LorreNor.Data.EOW
Partial Friend Class MenuPrincipale
	Inherits System.Windows.Forms.Form
	Implements dv.Plugin.Connector.IPluginContext

    ''' <summary>
    ''' Three-character codes compared against Left(Selezione, 3) in CancellaDati. Both EOW codes
    ''' share one deletion branch, and that branch always reloads with DIC_MAG_EOW, so deleting from
    ''' the edit view lands back on the stock view.
    ''' </summary>
    Private Const DIC_MAG_EOW As String = "EOW"
    Private Const DIC_EDIT_EOW As String = "EEO"

	''' <summary>
	''' Code for offer rows, matched in CancellaDati next to the dictionary codes declared elsewhere
	''' in the class.
	''' </summary>
	Private Const DIC_DATI_OFFERTA As String = "DOF"
	
	''' <summary>
	''' Selezione only chooses the branch; the record to delete is read from Elenco.FocusedItem (its
	''' text, second column or Tag, depending on the entity), so a row must be focused for any known
	''' code. Every confirmation defaults to No. The list is refreshed only when the delete call
	''' returns True, so a failed delete leaves the rows as they were. Unknown codes just beep.
	''' </summary>
	Private Sub CancellaDati(ByRef Selezione As String)
		' Azienda and Rifiuto are built up front whatever the branch; Movimento is rebuilt inside
		' its own branch with the selected number.
		Dim Azienda As Azienda = New Azienda
		Dim Rifiuto As Rifiuto = New Rifiuto
		Dim Movimento As New Movimento
		Dim Risposta As Short
		' Only the prefix matters: for Selezione "EOW123", Left gives "EOW" and the End Of Waste
		' branch runs. A string shorter than three characters is returned whole and will normally
		' fall to Case Else.
		Select Case Microsoft.VisualBasic.Left(Selezione, 3)
			Case DicDatiAzienda
				' The company reference is read from the second column, where DatiAziende writes
				' Azienda.aa. The usage check runs before the question, so a company whose local
				' units are in use is never offered for deletion.
				Azienda.aa = Elenco.FocusedItem.SubItems(1).Text
				If Libreria.Azienda_Utilizzata(Azienda.aa) = True Then
					MsgBox("Impossibile cancellare l'azienda selezionata perchè una delle sue unità locali è utilizzata.", vbOKOnly + vbExclamation, "Cancellazione Azienda")
				Else
					If MsgBox("Si conferma la cancellazione dell'azienda " & Elenco.FocusedItem.Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Azienda") = MsgBoxResult.Yes Then
						If Azienda.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione) Then
							PreparaElenco(DicListaAziente)
						End If
					End If
				End If
			Case DicDatiRifiuto
				' Same guard as for companies: the usage check runs on the second-column reference
				' before Riferimento is set and before any confirmation.
				If Libreria.Rifiuto_Utilizzato(Elenco.FocusedItem.SubItems(1).Text) Then
					MsgBox("Impossibile cancellare il rifiuto selezionato perchè utilizzato.", vbOKOnly + vbExclamation, "Cancellazione Rifiuto")
                Else
                    Rifiuto.Riferimento = Elenco.FocusedItem.SubItems(1).Text
                    If MsgBox("Si conferma la cancellazione del rifiuto " & Elenco.FocusedItem.Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Rifiuto") = MsgBoxResult.Yes Then
                        If Rifiuto.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione) Then
                            PreparaElenco(DicListaRifiuti)
                        End If
                    End If
                End If
			Case DicDatiMovimento
                ' The movement is constructed from the number in the second column, and Aggiorna
                ' later acts on this instance.
                Movimento = New Movimento(Elenco.FocusedItem.SubItems(1).Text)
                ' Only a scarico movement with CaricoAutomatico set gets the extra warning about
                ' the linked automatic carico. The deletion call below is the same in every case;
                ' only the prompt text differs.
                If TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaScarico Then
                    If CaricoAutomatico = True Then
                        Risposta = MsgBox("ATTENZIONE! Cancellando un movimento di scarico occorre cancellare anche il relativo movimento di carico automatico." & vbNewLine & vbNewLine & "Si conferma la cancellazione del movimento n° " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimentazione Rifiuti")
                    Else
                        Risposta = MsgBox("Si conferma la cancellazione del movimento n° " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimentazione Rifiuti")
                    End If
                Else
                    Risposta = MsgBox("Si conferma la cancellazione del movimento n° " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimentazione Rifiuti")
                End If
                ' On success, DatiMovimenti is called with the current TipoMovSelezionato, so the
                ' list reloads with movements of the same type.
                If Risposta = MsgBoxResult.Yes Then
                    If Movimento.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione, , ) Then
                        DatiMovimenti(TipoMovSelezionato)
                    End If
                End If
            Case DicDatiContratto
                If MsgBox("Si conferma la cancellazione del contratto selezionato " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Contratto") = MsgBoxResult.Yes Then
                    ' Contracts, offers, equipment, calendar entries, materials and warehouse
                    ' movements keep their numeric id in the item text. CType to Short throws if
                    ' that text is not a number or lies outside the Short range.
                    If FunzioniDatabase.EliminaContratto(CType(Elenco.FocusedItem.Text, Short)) Then
                        PreparaElenco(DicListaContratti)
                    End If
                End If
			Case DIC_DATI_OFFERTA
				If MsgBox("Si conferma la cancellazione dell'offerta selezionata " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Contratto") = MsgBoxResult.Yes Then
					If FunzioniDatabase.EliminaOfferta(CType(Elenco.FocusedItem.Text, Short)) Then
						PreparaElenco(DIC_LISTA_OFFERTE)
					End If
				End If
			Case DicDatiAttrezzatura
				If MsgBox("Si conferma la cancellazione dell'attrezzatura selezionata " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Attrezzatura") = MsgBoxResult.Yes Then
					If FunzioniDatabase.EliminaAttrezzatura(CType(Elenco.FocusedItem.Text, Short)) Then
						PreparaElenco(DicListaAttrezzature)
					End If
				End If
            Case DicDatiCalendario
                ' The calendar prompt shows both the second and third columns so the user can
                ' recognise the activity.
                If MsgBox("Si conferma la cancellazione dell'attività selezionata " & Elenco.FocusedItem.SubItems(1).Text & " " & Elenco.FocusedItem.SubItems(2).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Attività") = MsgBoxResult.Yes Then
                    If FunzioniDatabase.EliminaCalendario(CType(Elenco.FocusedItem.Text, Short)) Then
                        PreparaElenco(DicListaCalendario)
                    End If
                End If
            Case DicDatiAnagMateriali
                ' The materials branch checks usage before confirming, like companies and wastes;
                ' a material in use is refused with a warning.
                If Libreria.Materiale_Utilizzato(CType(Elenco.FocusedItem.Text, Short)) Then
                    MsgBox("Impossibile cancellare il materiale selezionato perchè utilizzato.", vbOKOnly + vbExclamation, "Cancellazione Anagrafica Materiale")
                Else
                    If MsgBox("Si conferma la cancellazione dell'anagrafica materiale selezionata " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Anagrafica Materiale") = MsgBoxResult.Yes Then
                        If FunzioniDatabase.EliminaAnagMateriale(CType(Elenco.FocusedItem.Text, Short)) Then
                            PreparaElenco(DicListaAnagMateriali)
                        End If
                    End If
                End If
            Case DicDatiMovMagazzino
                If MsgBox("Si conferma la cancellazione del movimento di magazzino selezionato " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimento Magazzino") = MsgBoxResult.Yes Then
                    ' Both warehouse movement codes delete through EliminaMovMagazzino but reload
                    ' different lists: this one DicListaMovMagazzino, the next one DIC_MOV_MAG.
                    If FunzioniDatabase.EliminaMovMagazzino(CType(Elenco.FocusedItem.Text, Short)) Then
                        PreparaElenco(DicListaMovMagazzino)
                    End If
                End If
            Case DIC_DATI_MOV_MAG
                If MsgBox("Si conferma la cancellazione del movimento di magazzino selezionato " & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimento Magazzino") = MsgBoxResult.Yes Then
                    If FunzioniDatabase.EliminaMovMagazzino(CType(Elenco.FocusedItem.Text, Short)) Then
                        PreparaElenco(DIC_MOV_MAG)
                    End If
                End If

            Case DIC_MAG_EOW, DIC_EDIT_EOW
                If MsgBox("Si conferma la cancellazione della giacenza End Of Waste " & vbCrLf & Elenco.FocusedItem.SubItems(0).Text & "-" & Elenco.FocusedItem.SubItems(1).Text & " ?", vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimento Magazzino") = MsgBoxResult.Yes Then
                    ' End Of Waste rows carry their id in Tag rather than in the text. The delete
                    ' also needs the competence year from GetAnnoCompetenza, so the same id is
                    ' deleted within the selected year.
                    If EOWHelper.DeleteGiacenzaEOW(CInt(Elenco.FocusedItem.Tag), GetAnnoCompetenza) Then
                        PreparaElenco(DIC_MAG_EOW)
                    End If
                End If

			Case Else
				' Any unrecognised code only sounds a beep; nothing is deleted or reloaded.
				Beep()
		End Select
		' The local object references are cleared before leaving, whichever branch ran.
		Azienda = Nothing
		Rifiuto = Nothing
		Movimento = Nothing
	End Sub

	''' <summary>
	''' Builds the registry menu with two fixed rows. Their keys are list codes that PreparaElenco
	''' receives elsewhere to open the companies or wastes list.
	''' </summary>
	Private Sub DatiAnagrafiche()
		Dim ElementoLista As System.Windows.Forms.ListViewItem
		Elenco.Items.Clear()
		Elenco.Sorting = System.Windows.Forms.SortOrder.None
		Elenco.Columns.Clear()
		' VB6.TwipsToPixelsX converts using the screen resolution: at 96 DPI, 15 twips make one
		' pixel, so 4000 twips become 266.67 and CInt rounds this to 267 pixels.
		Elenco.Columns.Insert(0, "", "Oggetto", CInt(VB6.TwipsToPixelsX(4000)))
		Elenco.Columns.Insert(1, "", "Descrizione", CInt(VB6.TwipsToPixelsX(6000)))
		' A third column of zero width is present but hidden.
		Elenco.Columns.Insert(2, "", "", CInt(VB6.TwipsToPixelsX(0)))
		
        ' Items.Add takes the key, the shown text and the image key from the list view's image
        ' list.
        ElementoLista = Elenco.Items.Add(DicListaAziente, "Aziende / Unità Locali", "Struttura")
		' A newly added item has exactly one subitem, its own text, so this test is false and the
		' Insert path adds the description. The check keeps the code correct if a subitem already
		' exists.
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista delle aziende ed unità locali ad esse collegate"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista delle aziende ed unità locali ad esse collegate"))
		End If

		ElementoLista = Elenco.Items.Add(DicListaRifiuti, "Rifiuti", "Tabella")
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista dei rifiuti da movimentare"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei rifiuti da movimentare"))
		End If
		
		' Chooses the singular or plural status text. "#,##0" adds the culture's group separator,
		' so 1234 shows as 1,234 or 1.234.
		If Elenco.Items.Count = 1 Then
			BarraStato_Panel1.Text = "1  Oggetto disponibile"
		Else
			BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
		End If
	End Sub

    ''' <summary>
    ''' Lists every company returned by FunzioniArchivi.ListaAziende. Posizione is only tested for
    ''' Nothing. When a value is passed, the focused row index is saved before the reload and
    ''' reselected afterwards, so a row must be focused at that point.
    ''' </summary>
    Private Sub DatiAziende(Optional ByRef Posizione As Object = Nothing)
        Dim Azienda As Azienda
        Dim StrutturaAziende As New Dictionary(Of Integer, Azienda)
        Dim ElementoLista As System.Windows.Forms.ListViewItem
        Dim Posizionamento As Integer
        Azienda = New Azienda
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The index is taken before Clear, because clearing the items drops FocusedItem.
        If Not IsNothing(Posizione) Then Posizionamento = Elenco.FocusedItem.Index
        Elenco.Items.Clear()
        Elenco.Sorting = System.Windows.Forms.SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", "Ragione Sociale", CInt(VB6.TwipsToPixelsX(6000)))
        ' The "NUMERO" tag below tells the column sorter to compare this column as numbers rather
        ' than text.
        Elenco.Columns.Insert(1, "Rif.", CInt(VB6.TwipsToPixelsX(600)), System.Windows.Forms.HorizontalAlignment.Right)
        'tag sull'intero elemento 1 per capire il tipo di campo di ordinamento: PERCENTUALE, NUMERO, STRINGA, DATA
        Elenco.Columns(1).Tag = "NUMERO"
        Elenco.Columns.Insert(2, CustomDocChildNode6Text, CInt(VB6.TwipsToPixelsX(800)), System.Windows.Forms.HorizontalAlignment.Center)
        Elenco.Columns.Insert(3, "Registro", CInt(VB6.TwipsToPixelsX(800)), System.Windows.Forms.HorizontalAlignment.Center)
        Elenco.Columns.Insert(4, "Cessata", CInt(VB6.TwipsToPixelsX(800)), System.Windows.Forms.HorizontalAlignment.Center)
        Elenco.Columns.Insert(5, "", "Annotazioni", CInt(VB6.TwipsToPixelsX(5000)))
        StrutturaAziende = FunzioniArchivi.ListaAziende
        For Each Azienda In StrutturaAziende.Values.ToList
            ' The row key is DicDatiAzienda followed by the company reference, and the reference
            ' is also written into the second column, where CancellaDati reads it.
            ElementoLista = Elenco.Items.Add(DicDatiAzienda & VB6.Format(Azienda.aa, ""), Azienda.RagioneSociale, "Struttura")
            If ElementoLista.SubItems.Count > 1 Then
                ElementoLista.SubItems(1).Text = VB6.Format(Azienda.aa, "")
            Else
                ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(Azienda.aa, "")))
            End If
            If ElementoLista.SubItems.Count > 2 Then
                ' Boolean flags are shown as "SI" when true and left blank otherwise, here and in
                ' the next two columns.
                ElementoLista.SubItems(2).Text = IIf(Azienda.Mud = True, "SI", "")
            Else
                ElementoLista.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(Azienda.Mud = True, "SI", "")))
            End If
            If ElementoLista.SubItems.Count > 3 Then
                ElementoLista.SubItems(3).Text = IIf(Azienda.StampaReg = True, "SI", "")
            Else
                ElementoLista.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(Azienda.StampaReg = True, "SI", "")))
            End If
            If ElementoLista.SubItems.Count > 4 Then
                ElementoLista.SubItems(4).Text = IIf(Azienda.Cessata = True, "SI", "")
            Else
                ElementoLista.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, IIf(Azienda.Cessata = True, "SI", "")))
            End If
            If ElementoLista.SubItems.Count > 5 Then
                ' Free-text notes go into the last, widest column.
                ElementoLista.SubItems(5).Text = Azienda.Note
            Else
                ElementoLista.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Azienda.Note))
            End If
        Next
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Azienda in archivio"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Aziende in archivio"
        End If
        ' After the reload, the saved row is selected and scrolled into view. P is a class-level
        ' variable, not a local one.
        If Not IsNothing(Posizione) Then
            Elenco.Items(Posizionamento).Selected = True
            Elenco.Items(Posizionamento).EnsureVisible()
            ElementoLista = Elenco.TopItem
            ' Scrolling to a row half the distance further down places the selection nearer the
            ' middle of the view. For example, with row 40 selected and the top row 30, P = 40 +
            ' 10/2 = 45. With the top row 31, the value is 44.5, and CInt rounds half to even,
            ' giving 44.
            P = CInt(Posizionamento + (Posizionamento - ElementoLista.Index) / 2)
            ' P is clamped to the last index so EnsureVisible never gets a row past the end of the
            ' list.
            If P >= Elenco.Items.Count Then P = Elenco.Items.Count - 1
            Elenco.Items(P).EnsureVisible()
        End If
        ' Restores the normal cursor, which was set to the wait cursor at the start of the reload.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

	''' <summary>
	''' Builds the management menu. Produzione and Scarico always appear. Carico, Trasporto,
	''' Trasferimento, Trattamento and Intermediazione are added only when VersioneProduttore is
	''' False, so the status bar shows 2 or 7 objects.
	''' </summary>
	Private Sub DatiGestione()
		Dim ElementoLista As System.Windows.Forms.ListViewItem
		Elenco.Items.Clear()
		Elenco.Sorting = System.Windows.Forms.SortOrder.None
		Elenco.Columns.Clear()
		Elenco.Columns.Insert(0, "", "Oggetto", CInt(VB6.TwipsToPixelsX(4000)))
		Elenco.Columns.Insert(1, "", "Descrizione", CInt(VB6.TwipsToPixelsX(6000)))
		Elenco.Columns.Insert(2, "", "", CInt(VB6.TwipsToPixelsX(0)))
		
		ElementoLista = Elenco.Items.Add(DicProduzione, "Produzione", "Fabbrica")
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista dei movimenti di produzione di rifiuti"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di produzione di rifiuti"))
		End If
		
		' In the producer version there is no Carico row, so Scarico comes straight after
		' Produzione.
		If VersioneProduttore = False Then
			ElementoLista = Elenco.Items.Add(DicCarico, "Carico", "FabbricaEntra")
			If ElementoLista.SubItems.Count > 1 Then
				ElementoLista.SubItems(1).Text = "Lista dei movimenti di carico dei rifiuti"
			Else
				ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di carico dei rifiuti"))
			End If
		End If
		
		ElementoLista = Elenco.Items.Add(DicScarico, "Scarico", "FabbricaEsci")
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista dei movimenti di scarico dei rifiuti"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di scarico dei rifiuti"))
		End If
		
		' The four remaining movement types share one VersioneProduttore check.
		If VersioneProduttore = False Then
			ElementoLista = Elenco.Items.Add(DicTrasporto, "Trasporto", "Imballo")
			If ElementoLista.SubItems.Count > 1 Then
				ElementoLista.SubItems(1).Text = "Lista dei movimenti di trasporto dei rifiuti"
			Else
                ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di trasporto dei rifiuti"))
            End If
            
            ElementoLista = Elenco.Items.Add(DicTrasferimento, "Trasferimento", "Trasporto")
            If ElementoLista.SubItems.Count > 1 Then
                ElementoLista.SubItems(1).Text = "Lista dei movimenti di trasferimento tra unità locali dei rifiuti"
            Else
                ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di trasferimento tra unità locali dei rifiuti"))
            End If
            
            ElementoLista = Elenco.Items.Add(DicTrattamento, "Trattamento", "Attrezzi")
            If ElementoLista.SubItems.Count > 1 Then
                ElementoLista.SubItems(1).Text = "Lista dei movimenti di trattamento dei rifiuti"
            Else
                ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di trattamento dei rifiuti"))
            End If
            
            ElementoLista = Elenco.Items.Add(DicIntermediazione, "Intermediazione", "Elenco")
            If ElementoLista.SubItems.Count > 1 Then
                ElementoLista.SubItems(1).Text = "Lista dei movimenti di intermediazione per la gestione dei rifiuti"
            Else
                ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di intermediazione per la gestione dei rifiuti"))
            End If
        End If
        
        ' Same count message as the other menus; the total depends on which rows the version
        ' allowed.
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Oggetto disponibile"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        End If
	End Sub

	''' <summary>
	''' Builds the warehouse menu with two fixed rows: material records and sorting/recovery
	''' warehouse movements. Their keys match the list codes that CancellaDati reloads after a
	''' delete.
	''' </summary>
	Private Sub DatiMagazzino()
		Dim ElementoLista As System.Windows.Forms.ListViewItem
		Elenco.Items.Clear()
		Elenco.Sorting = System.Windows.Forms.SortOrder.None
		Elenco.Columns.Clear()
		Elenco.Columns.Insert(0, "", "Oggetto", CInt(VB6.TwipsToPixelsX(4000)))
		Elenco.Columns.Insert(1, "", "Descrizione", CInt(VB6.TwipsToPixelsX(6000)))
		Elenco.Columns.Insert(2, "", "", CInt(VB6.TwipsToPixelsX(0)))
		
		ElementoLista = Elenco.Items.Add(DicListaAnagMateriali, "Anagrafica Materiali", "AnagraficaMateriali")
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista delle anagrafiche dei materiali recuperati"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista delle anagrafiche dei materiali recuperati"))
		End If
		
		ElementoLista = Elenco.Items.Add(DicListaMovMagazzino, "Movimenti Magazzino Cernita/Recupero", "MovimentiMagazzino")
		If ElementoLista.SubItems.Count > 1 Then
			ElementoLista.SubItems(1).Text = "Lista dei movimenti di magazzino da attività di cernita e/o recupero"
		Else
			ElementoLista.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Lista dei movimenti di magazzino da attività di cernita e/o recupero"))
		End If
		
		' With both rows always added, the plural branch runs here and shows "2  Oggetti
		' disponibili".
		If Elenco.Items.Count = 1 Then
			BarraStato_Panel1.Text = "1  Oggetto disponibile"
		Else
			BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
		End If
	End Sub
End Class
