' Fills the form's shared ListView Elenco with the entries of several menu levels and with the
' materials archive, then writes a count of the shown entries to the status panel
' BarraStato_Panel1. Each Dati method follows the same order: it clears the items and sorting,
' rebuilds the columns, adds items by key, caption and image key, writes a description into
' subitem 1, and ends with the status text. Some entries are added only when
' VariabiliCostanti.VersioneProduttore is False, and one also needs a plugin to be loaded.
' DatiAnagMateriali instead reads a DAO recordset row by row and can reselect the previously
' focused row after reloading.
#Region "Imports"

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports dv.Plugin.Connector
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports DAO

Imports System.Linq.Expressions
#End Region

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form

#Region "Membri"

#End Region

#Region " DatiRadice "

    ''' <summary>
    ''' Item keys for the two print entries that DatiRiepiloghi adds at the end of its list; the
    ''' ListView finds an item by key through these strings.
    ''' </summary>
    Private Const DIC_STAMPA_PRODUZIONE As String = "SPR"
    Private Const DIC_STAMPA_SCHEDARIFIUTO As String = "SDR"

    ''' <summary>
    ''' Root menu level: three entries are always added, and two more only in the non-producer
    ''' edition, so the status text reads 3 or 5 objects.
    ''' </summary>
    Private Sub DatiRadice()

        ' Items and columns are both reset because every Dati method reuses the same ListView with
        ' its own column layout.
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        With Elenco.Columns
            .Clear()
            ' This overload is (index, key, text, width); widths are given in twips and converted
            ' to pixels, so at 96 DPI (1440 twips per inch) 4000 twips becomes about 267 pixels.
            .Insert(0, "", "Oggetto", CInt(Support.TwipsToPixelsX(4000)))
            .Insert(1, "", "Descrizione", CInt(Support.TwipsToPixelsX(6000)))
            ' The third column has zero width, so it takes up no visible space.
            .Insert(2, "", "", CInt(Support.TwipsToPixelsX(0)))
        End With
        ' Items.Add returns the new ListViewItem, which already holds one subitem (its own text);
        ' SubItems.Count is therefore 1 and the Insert branch is the one that runs, placing the
        ' description in column 1.
        With Elenco.Items.Add(DicAnagrafiche, "Archivi e Tabelle", "Schedario")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Archivi anagrafici e tabelle utilizzate dall'applicazione"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Archivi anagrafici e tabelle utilizzate dall'applicazione"))
            End If
        End With
        With Elenco.Items.Add(DicGestione, "Gestione Movimenti", "Fogli")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Gestione della produzione, movimentazione e smaltimento dei rifiuti"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Gestione della produzione, movimentazione e smaltimento dei rifiuti"))
            End If
        End With
        With Elenco.Items.Add(DicRegistri, "Registri Carico/Scarico", "Documento")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Stampa dei registri di produzione, movimentazione e smaltimento dei rifiuti"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampa dei registri di produzione, movimentazione e smaltimento dei rifiuti"))
            End If
        End With

        ' In the producer edition the transport and warehouse areas are left out of the root menu.
        If VariabiliCostanti.VersioneProduttore = False Then
            With Elenco.Items.Add(DicTrasportatori, "Gestione", "Trasportatori")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Contratti cliente, collocazione attrezzature e calendario trasporti"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Contratti cliente, collocazione attrezzature e calendario trasporti"))
                End If
            End With
            With Elenco.Items.Add(DicMagazzino, "Magazzino Stoccaggio", "Magazzino")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Anagrafiche materiali recuperati e gestione movimenti cernita/recupero"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Anagrafiche materiali recuperati e gestione movimenti cernita/recupero"))
                End If
            End With
        End If
        ' Singular wording is used only for exactly one item; any other count, zero included, goes
        ' through the "#,##0" format, so 5 items read "5  Oggetti disponibili" and 1234 would get
        ' a thousands separator from the current culture.
        If (Elenco.Items.Count = 1) Then
            BarraStato_Panel1.Text = "1  Oggetto disponibile"
        Else
            BarraStato_Panel1.Text = Support.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        End If

    End Sub


#End Region

#Region " DatiTrasportatori "

    ''' <summary>
    ''' Transport menu level: four fixed entries with no edition check, so the status text always
    ''' shows 4; two entries share the image key "Ricerche".
    ''' </summary>
    Private Sub DatiTrasportatori()

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        With Elenco.Columns
            .Clear()
            .Insert(0, "", "Oggetto", CInt(Support.TwipsToPixelsX(4000)))
            .Insert(1, "", "Descrizione", CInt(Support.TwipsToPixelsX(6000)))
            .Insert(2, "", "", CInt(Support.TwipsToPixelsX(0)))
        End With

        ' Same pattern as the root menu: on a freshly added item only the Insert branch runs.
        With Elenco.Items.Add(DicListaContratti, "Contratti", "Ricerche")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Lista dei contatti stipulati con i clienti"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Lista dei contatti stipulati con i clienti"))
            End If
        End With

        With Elenco.Items.Add(DicGestioneFatture, "Fatture", "Ricerche")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Gestione Fatture"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Gestione Fatture"))
            End If
        End With

        With Elenco.Items.Add(DicListaAttrezzature, "Attrezzature", "Attrezzature")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Lista delle attrezzature (cassoni, cisterne, bidoni) e loro collocazione"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Lista delle attrezzature (cassoni, cisterne, bidoni) e loro collocazione"))
            End If
        End With

        With Elenco.Items.Add(DicListaCalendario, "Calendario Trasporti", "Calendario")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Lista dei trasporti programmati"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Lista dei trasporti programmati"))
            End If
        End With

        ' With four fixed entries the plural branch always applies here.
        If (Elenco.Items.Count = 1) Then
            BarraStato_Panel1.Text = "1  Oggetto disponibile"
        Else
            BarraStato_Panel1.Text = Support.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        End If

    End Sub


#End Region

#Region " DatiRegistri "

    ''' <summary>
    ''' Registers menu level: the producer register is always present and five more follow only
    ''' outside the producer edition, so the producer edition shows "1  Oggetto disponibile" and the
    ''' other edition shows 6.
    ''' </summary>
    Private Sub DatiRegistri()

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        With Elenco.Columns
            .Clear()
            .Insert(0, "", "Oggetto", CInt(Support.TwipsToPixelsX(4000)))
            .Insert(1, "", "Descrizione", CInt(Support.TwipsToPixelsX(6000)))
            .Insert(2, "", "", CInt(Support.TwipsToPixelsX(0)))
        End With
        ' Items.Add arguments are key, caption and image key; the key is what identifies the
        ' chosen register.
        With Elenco.Items.Add(DicRegProduttore, "Produttore", "Fabbrica")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Registro per produzione di rifiuti"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per produzione di rifiuti"))
            End If
        End With
        ' The transport, storage, treatment, disposal and broker registers depend on the same
        ' edition flag used by DatiRadice.
        If VariabiliCostanti.VersioneProduttore = False Then
            With Elenco.Items.Add(DicRegTrasporto, "Trasporto", "Imballo")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Registro per trasporto di rifiuti"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per trasporto di rifiuti"))
                End If
            End With
            With Elenco.Items.Add(DicRegStoccaggio, "Stoccaggio", "Etichetta")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Registro per stoccaggio di rifiuti"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per stoccaggio di rifiuti"))
                End If
            End With
            With Elenco.Items.Add(DicRegTrattamento, "Trattamento", "Attrezzi")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Registro per trattamento di rifiuti"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per trattamento di rifiuti"))
                End If
            End With
            With Elenco.Items.Add(DicRegSmaltimento, "Smaltimento", "Ingranaggi")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Registro per smaltimento di rifiuti"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per smaltimento di rifiuti"))
                End If
            End With
            With Elenco.Items.Add(DicRegIntermediario, "Intermediario", "Elenco")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Registro per operazioni di intermediazione"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Registro per operazioni di intermediazione"))
                End If
            End With
        End If
        ' This is the one menu where the singular branch is reached in normal use, in the producer
        ' edition.
        If (Elenco.Items.Count = 1) Then
            BarraStato_Panel1.Text = "1  Oggetto disponibile"
        Else
            BarraStato_Panel1.Text = Support.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        End If

    End Sub


#End Region

#Region " DatiRiepiloghi "

    ''' <summary>
    ''' Summaries menu level: five fixed entries, then up to five edition- and plugin-dependent
    ''' ones, then the two print entries; totals are 7 in the producer edition, 11 without the
    ''' plugin and 12 with it.
    ''' </summary>
    Private Sub DatiRiepiloghi()
        Dim Frase As String

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None

        With Elenco.Columns
            .Clear()
            .Insert(0, "", "Oggetto", CInt(Support.TwipsToPixelsX(4000)))
            ' The description column is 7000 twips here, wider than the 6000 used by the other
            ' menus, which fits the longer descriptions of this level.
            .Insert(1, "", "Descrizione", CInt(Support.TwipsToPixelsX(7000)))
            .Insert(2, "", "", CInt(Support.TwipsToPixelsX(0)))
        End With
        With Elenco.Items.Add(DicStampe, "Stampe Riepilogative", "Documento")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Stampe riepilogative dei movimenti di carico e scarico"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampe riepilogative dei movimenti di carico e scarico"))
            End If
        End With
        With Elenco.Items.Add(DicStatistiche, "Statistiche", "Statistiche")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Statistiche dei movimenti di carico e scarico"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Statistiche dei movimenti di carico e scarico"))
            End If
        End With
        With Elenco.Items.Add(DicElencoSint, "Elenco Movimenti Sintetico", "NuovaStruttura")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Stampa elenco sintetico dei movimenti per controllo dati"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampa elenco sintetico dei movimenti per controllo dati"))
            End If
        End With
        With Elenco.Items.Add(DicSitMagazzino, "Situazione Magazzino", "Imballo")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Stampa riepilogativa della situazione del magazzino Carico/Scarico"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampa riepilogativa della situazione del magazzino Carico/Scarico"))
            End If
        End With
        ' Unlike its neighbours, this entry is keyed by SituazioneMagazzinoDettagliataKey and
        ' reuses the image key "Imballo".
        With Elenco.Items.Add(SituazioneMagazzinoDettagliataKey, "Situazione Magazzino Dettagliata", "Imballo")
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = "Stampa riepilogativa della situazione del magazzino Carico/Scarico con dettaglio Produzione/Trattamento"
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampa riepilogativa della situazione del magazzino Carico/Scarico con dettaglio Produzione/Trattamento"))
            End If
        End With

        If VariabiliCostanti.VersioneProduttore = False Then
            ' The contract statistics entry needs both the non-producer edition and a loaded
            ' plugin with this exact name, as reported by PluginHelper.IsLoadedPlugin.
            If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                With Elenco.Items.Add(DicStatistCnt, "Statistiche Contratti", "NuovaTabella")
                    If .SubItems.Count > 1 Then
                        .SubItems.Item(1).Text = "Statistica Redditività Contratti Costi/Ricavi"
                    Else
                        .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Statistica Redditività Contratti Costi/Ricavi"))
                    End If
                End With
            End If
            ' These four entries depend only on the edition flag, not on the plugin.
            With Elenco.Items.Add(DicSituazAttrez, "Situazione Attrezzature", "Attrezzature")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Elenco delle attrezzature e loro collocazione"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Elenco delle attrezzature e loro collocazione"))
                End If
            End With
            With Elenco.Items.Add(DicFoglioGiorn, "Stampa Foglio Giornaliero", "Calendario")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Elenco dei trasporti programmati giornalmente"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Elenco dei trasporti programmati giornalmente"))
                End If
            End With
            With Elenco.Items.Add(DicMatRecCern, "Stampa Materiali Recuperati/Non cernibili", "MovimentiMagazzino")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Elenco dei materiali recuperati / non cernibili"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Elenco dei materiali recuperati / non cernibili"))
                End If
            End With
            With Elenco.Items.Add(DicModServizio, "Stampa Modulo di Servizio", "NuoviFogli")
                If .SubItems.Count > 1 Then
                    .SubItems.Item(1).Text = "Stampa dei moduli di servizio dei movimenti di un giorno"
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Stampa dei moduli di servizio dei movimenti di un giorno"))
                End If
            End With
        End If

        ''Stampa CER prodotti
        With Elenco.Items.Add(DIC_STAMPA_PRODUZIONE, "Stampa CER movimentati", "Documento")
            ' Frase holds the description so the same text can go to either branch below; it is
            ' reassigned for the next entry.
            Frase = "Stampa dei CER prodotti dall'unità locale nell'anno specificato."
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = Frase
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Frase))
            End If
        End With

        ''Scheda Descrittiva
        With Elenco.Items.Add(DIC_STAMPA_SCHEDARIFIUTO, "Stampa Scheda Descrittiva Rifiuto", "Documento")
            ' This print entry and the one before it are added in every edition, after all the
            ' conditional ones, so they always close the list.
            Frase = "Stampa della Scheda Descrittiva Rifiuto per il CER ed il Produttore scelti."
            If .SubItems.Count > 1 Then
                .SubItems.Item(1).Text = Frase
            Else
                .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Frase))
            End If
        End With

        ' Because at least seven entries are always added, the plural text is always used here.
        If (Elenco.Items.Count = 1) Then
            BarraStato_Panel1.Text = "1  Oggetto disponibile"
        Else
            BarraStato_Panel1.Text = Support.Format(Elenco.Items.Count, "#,##0") & "  Oggetti disponibili"
        End If
    End Sub


#End Region

#Region " DatiAnagMateriali "

    ''' <summary>
    ''' Materials archive view. Only whether Posizione is Nothing matters, since its value is never
    ''' read; when it is passed, the focused row index is saved before the reload and reselected
    ''' afterwards.
    ''' </summary>
    Private Sub DatiAnagMateriali(Optional ByRef Posizione As Object = Nothing)
        Dim DaApplicare As Recordset
        Dim PosizioneAttuale As Integer
        Dim IIt As ListViewItem

        ' The wait cursor stays up while the recordset is read and is reset at the end of the
        ' method.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The index is read before Items.Clear, which would discard the focused item; when
        ' Posizione is passed, a row must be focused at that moment.
        If Not IsNothing(Posizione) Then
            PosizioneAttuale = Elenco.FocusedItem.Index
        End If

        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        With Elenco.Columns
            .Clear()
            ' This overload is (index, text, width, alignment), with no key; column 0 is a narrow
            ' 300-twip column that shows the item text, the material Id.
            .Insert(0, "", CInt(Support.TwipsToPixelsX(300)), HorizontalAlignment.Left)
            .Insert(1, "Codice Materiale", CInt(Support.TwipsToPixelsX(2500)), HorizontalAlignment.Left)
            .Insert(2, "Descrizione Materiale", CInt(Support.TwipsToPixelsX(3500)), HorizontalAlignment.Left)
            .Insert(3, "Tipologia Materiale", CInt(Support.TwipsToPixelsX(3500)), HorizontalAlignment.Left)
            .Insert(4, "Recuperabile", CInt(Support.TwipsToPixelsX(1200)), HorizontalAlignment.Center)
            .Insert(5, "Non cernibile", CInt(Support.TwipsToPixelsX(1200)), HorizontalAlignment.Center)
            .Insert(6, "Note", CInt(Support.TwipsToPixelsX(4000)), HorizontalAlignment.Left)
            ' As in the menus, a zero-width column closes the layout.
            .Insert(7, "", CInt(Support.TwipsToPixelsX(0)), HorizontalAlignment.Left)
        End With

        ' ListaMateriali returns a DAO Recordset that is walked from its current record until EOF;
        ' with no rows the loop body never runs and the status text reads "0  Materiali in
        ' archivio".
        DaApplicare = VariabiliCostanti.FunzioniArchivi.ListaMateriali

        While Not DaApplicare.EOF
            ' The item key is DicDatiAnagMateriali followed by the Id as text, and the caption is
            ' the bare Id. For example, Id 12 gives DicDatiAnagMateriali & "12", so every material
            ' row has its own key under one common prefix.
            With Elenco.Items.Add(DicDatiAnagMateriali & VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("Id_Materiale")), VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("Id_Materiale")), "AnagraficaMateriali")
                If .SubItems.Count > 1 Then
                    ' Cod_Materiale and Des_Materiale go through CStr directly, unlike the
                    ' null2String fields, so a Null in either raises a conversion error; both must
                    ' hold a value in every row.
                    .SubItems.Item(1).Text = CStr(DaApplicare.Fields.Item("Cod_Materiale").Value)
                Else
                    .SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, CStr(DaApplicare.Fields.Item("Cod_Materiale").Value)))
                End If
                ' The subitems are inserted one after another at indexes 1 to 6 of an item that
                ' starts with one subitem, so each Insert appends and the values line up with
                ' columns 1 to 6.
                If .SubItems.Count > 2 Then
                    .SubItems.Item(2).Text = CStr(DaApplicare.Fields.Item("Des_Materiale").Value)
                Else
                    .SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, CStr(DaApplicare.Fields.Item("Des_Materiale").Value)))
                End If
                If .SubItems.Count > 3 Then
                    .SubItems.Item(3).Text = VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("TipologiaMateriale"))
                Else
                    .SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("TipologiaMateriale"))))
                End If
                ' Only a Tipo_Materiale of exactly "R" marks the material as recoverable; any
                ' other value, including a Null turned into text by null2String, puts "N" under
                ' Non cernibile. Each row therefore shows a mark in exactly one of the two
                ' columns, with a single space in the other.
                If VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("Tipo_Materiale")) = "R" Then
                    If .SubItems.Count > 4 Then
                        .SubItems.Item(4).Text = "R"
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, "R"))
                    End If
                    If .SubItems.Count > 5 Then
                        .SubItems.Item(5).Text = " "
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, " "))
                    End If
                Else
                    If .SubItems.Count > 4 Then
                        .SubItems.Item(4).Text = " "
                    Else
                        .SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, " "))
                    End If
                    If .SubItems.Count > 5 Then
                        .SubItems.Item(5).Text = "N"
                    Else
                        .SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, "N"))
                    End If
                End If
                ' The Note text goes through null2String, so a Null note is converted to text
                ' rather than passed to CStr.
                If .SubItems.Count > 6 Then
                    .SubItems.Item(6).Text = VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("Note"))
                Else
                    .SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, VariabiliCostanti.FunzioniArchivi.null2String(DaApplicare.Fields.Item("Note"))))
                End If
            End With

            ' MoveNext is the only step that advances the recordset; without it EOF would never
            ' become true and the loop would not end.
            DaApplicare.MoveNext()

        End While

        ' The recordset is closed after the last row, once every value needed has been copied into
        ' the list.
        DaApplicare.Close()


        If (Elenco.Items.Count = 1) Then
            BarraStato_Panel1.Text = "1  Materiale in archivio"
        Else
            BarraStato_Panel1.Text = Support.Format(Elenco.Items.Count, "#,##0") & "  Materiali in archivio"
        End If


        ' The saved index is reused as it stands, so it must still fall inside the reloaded list,
        ' and the same position may now hold a different material if rows were added or removed.
        If Not IsNothing(Posizione) Then
            Elenco.Items.Item(PosizioneAttuale).Selected = True
            Elenco.Items.Item(PosizioneAttuale).EnsureVisible()
            ' TopItem gives the first visible row, which measures how far down the window the
            ' selected row sits.
            IIt = Elenco.TopItem ' Prima voce nella finestra visibile
            ' P moves half that distance further down, so scrolling to it pulls the selected row
            ' toward the middle of the window. For example, selected 30 with top 20 gives 30 + (30
            ' - 20) / 2 = 35; CInt rounds halves to even, so 31 with top 20 gives 36.5 and becomes
            ' 36.
            P = CInt(PosizioneAttuale + (PosizioneAttuale - IIt.Index) / 2)
            ' P is capped at the last index, so with 33 items a computed 35 becomes 32 and
            ' EnsureVisible gets a valid row.
            If P >= Elenco.Items.Count Then P = Elenco.Items.Count - 1
            Elenco.Items.Item(P).EnsureVisible()
        End If

        ' Resets the cursor set at the start of the method.
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
