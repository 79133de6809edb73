' Three routines each switch the shared ListView Elenco to one kind of archive data (equipment,
' calendar appointments or waste records) and refill it from FunzioniArchivi. Each follows the
' same order: read the focused row index if Posizione was passed, clear items and columns, rebuild
' the columns, add one row per record, write a singular or plural count to BarraStato_Panel1, then
' restore selection and scroll. The class-level P is shared as scratch for the scroll position.
' Only the presence of Posizione matters; its value is never read.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.Windows.Forms
Imports System.Linq
Imports System.Collections.Generic
Imports System.Windows.Forms.ListView
Imports dv.Plugin.Connector


Partial Friend Class MenuPrincipale
	Inherits System.Windows.Forms.Form
	Implements IPluginContext


    ''' <summary>
    ''' Rebuilds Elenco in equipment mode from the FunzioniArchivi.ListaAttrezzature recordset. When
    ''' Posizione is passed, Elenco must already have a focused item, because its index is read
    ''' before anything is cleared.
    ''' </summary>
    Private Sub DatiAttrezzature(Optional ByRef Posizione As Object = Nothing)
        Dim R As DAO.Recordset
        Dim PrimoTVisibile As Integer
        Dim Riga As ListViewItem

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '*** memorizzo attrezzatura che ha il focus
        If Not IsNothing(Posizione) Then
            ' Read before Items.Clear, which discards the items and with them the focused one.
            PrimoTVisibile = Elenco.FocusedItem.Index
        End If

        '*** svuoto elenco
        Elenco.Items.Clear()
        ' No automatic sorting, so rows stay in recordset order and the saved index points to the
        ' same position after the reload.
        Elenco.Sorting = SortOrder.None

        '*** imposto colonne elenco
        Elenco.Columns.Clear()
        ' Widths are given in twips and converted to pixels for the current screen. Column 0 shows
        ' the item text, which is the record ID.
        Elenco.Columns.Insert(0, "", CInt(VB6.TwipsToPixelsX(300)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(1, "Codice Attrezzatura", CInt(VB6.TwipsToPixelsX(1800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(2, "Descrizione Attrezzatura", CInt(VB6.TwipsToPixelsX(3000)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(3, "Tipo Attrezzatura", CInt(VB6.TwipsToPixelsX(1800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(4, "Collocazione", CInt(VB6.TwipsToPixelsX(1100)), HorizontalAlignment.Center)
        Elenco.Columns.Insert(5, "Azienda Cliente", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(6, "Data Consegna", CInt(VB6.TwipsToPixelsX(1300)), HorizontalAlignment.Center)
        ' The "DATA" tag marks this column as holding dates. The header text does not carry that
        ' information.
        Elenco.Columns(6).Tag = "DATA"
        Elenco.Columns.Insert(7, "Consegnata", CInt(VB6.TwipsToPixelsX(1100)), HorizontalAlignment.Center)
        Elenco.Columns.Insert(8, "Data Ritiro", CInt(VB6.TwipsToPixelsX(1100)), HorizontalAlignment.Center)
        Elenco.Columns(8).Tag = "DATA"
        Elenco.Columns.Insert(9, "Ritirata", CInt(VB6.TwipsToPixelsX(800)), HorizontalAlignment.Center)
        ' Zero-width column. The loop fills only subitems 1 to 9, so this column stays empty and
        ' invisible.
        Elenco.Columns.Insert(10, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        '*** estraggo dati
        R = FunzioniArchivi.ListaAttrezzature
        Do While Not R.EOF
            ' Key is DicDatiAttrezzatura joined to the ID, text is the ID, image key is
            ' "Attrezzature". A new item has one subitem (its own text), so on this fresh row
            ' every check below takes the Insert branch. The inserts must run in order 1, 2, 3…
            ' because each one needs the previous index to exist.
            Riga = Elenco.Items.Add(DicDatiAttrezzatura & FunzioniArchivi.null2String( R.Fields("ID_Attrezzatura")), FunzioniArchivi.null2String( R.Fields("ID_Attrezzatura")), "Attrezzature")
            If Riga.SubItems.Count > 1 Then
                ' Code and description go through CStr with no null helper, unlike the later
                ' fields.
                Riga.SubItems(1).Text = CStr(R.Fields("Cod_Attrezzatura").Value)
            Else
                Riga.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, CStr(R.Fields("Cod_Attrezzatura").Value)))
            End If
            If Riga.SubItems.Count > 2 Then
                Riga.SubItems(2).Text = CStr(R.Fields("Des_Attrezzatura").Value)
            Else
                Riga.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, CStr(R.Fields("Des_Attrezzatura").Value)))
            End If
            If Riga.SubItems.Count > 3 Then
                ' The update branch uses Libreria.TNullo and the insert branch
                ' FunzioniArchivi.null2String. Rows built here take the insert branch, so
                ' null2String decides the displayed text.
                Riga.SubItems(3).Text = Libreria.TNullo( R.Fields("Descrizione"))
            Else
                Riga.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Descrizione"))))
            End If
            If Riga.SubItems.Count > 4 Then
                Riga.SubItems(4).Text = Libreria.TNullo( R.Fields("Collocazione"))
            Else
                Riga.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Collocazione"))))
            End If
            If Riga.SubItems.Count > 5 Then
                Riga.SubItems(5).Text = Libreria.TNullo( R.Fields("NOME_INSEDIAMENTO"))
            Else
                Riga.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("NOME_INSEDIAMENTO"))))
            End If
            If Riga.SubItems.Count > 6 Then
                Riga.SubItems(6).Text = Libreria.TNullo( R.Fields("Data_Consegna"))
            Else
                Riga.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Data_Consegna"))))
            End If
            If Riga.SubItems.Count > 7 Then
                Riga.SubItems(7).Text = Libreria.TNullo( R.Fields("Consegnata"))
            Else
                Riga.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Consegnata"))))
            End If
            If Riga.SubItems.Count > 8 Then
                Riga.SubItems(8).Text = Libreria.TNullo( R.Fields("Data_Ritiro"))
            Else
                Riga.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Data_Ritiro"))))
            End If
            If Riga.SubItems.Count > 9 Then
                Riga.SubItems(9).Text = Libreria.TNullo( R.Fields("Ritirata"))
            Else
                Riga.SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, FunzioniArchivi.null2String( R.Fields("Ritirata"))))
            End If
            R.MoveNext()
        Loop
        ' Closing the recordset only after the loop, since every field read above needs it open.
        R.Close()

        '*** stampo numero attrezzature
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Attrezzatura in archivio"
        Else
            ' "#,##0" adds thousands grouping, e.g. 1234 items show as "1,234" with the locale's
            ' separator.
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Attrezzature in archivio"
        End If

        If Not IsNothing(Posizione) Then
            '*** rimetto attrezzatura che aveva il focus
            If Elenco.Items.Count > 0 Then
                ' Clamps the index if the list shrank, e.g. focus was 50 but only 40 rows remain,
                ' so row 39 is chosen.
                If PrimoTVisibile >= Elenco.Items.Count Then PrimoTVisibile = Elenco.Items.Count - 1
                Elenco.Items(PrimoTVisibile).Selected = True
                Elenco.Items(PrimoTVisibile).EnsureVisible()

                '*** rimetto attrezzatura in prima  posizione visibile
                Riga = Elenco.TopItem
                ' After EnsureVisible, the focused row may sit at the bottom edge. This targets a
                ' row half the distance from the top row further down, so scrolling to it pulls
                ' the focused row toward mid-view. Example: focus 20, TopItem 10 gives 20 + 10/2 =
                ' 25. With Option Strict Off, the "/" result converts to P's type implicitly.
                P = PrimoTVisibile + (PrimoTVisibile - Riga.Index) / 2
                ' The computed target can pass the last row, e.g. focus 38 of 40 with TopItem 30
                ' gives 42, clamped to 39.
                If P >= Elenco.Items.Count Then P = Elenco.Items.Count - 1
                Elenco.Items(P).EnsureVisible()
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Calendar version of the same reload, using FunzioniArchivi.ListaCalendario. It has the same
    ''' precondition on the focused item when Posizione is passed.
    ''' </summary>
    Private Sub DatiCalendario(Optional ByRef Posizione As Object = Nothing)
        Dim R As DAO.Recordset
        Dim PrimoTVisibile As Integer
        Dim Riga As ListViewItem

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '*** memorizzo appuntamento che ha il focus
        If Not IsNothing(Posizione) Then
            PrimoTVisibile = Elenco.FocusedItem.Index
        End If

        '*** svuoto elenco
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None

        '*** imposto colonne elenco
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", CInt(VB6.TwipsToPixelsX(300)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(1, "Giorno", CInt(VB6.TwipsToPixelsX(1100)), HorizontalAlignment.Center)
        ' Both day and time columns are tagged "DATA".
        Elenco.Columns(1).Tag = "DATA"
        Elenco.Columns.Insert(2, "Ora", CInt(VB6.TwipsToPixelsX(600)), HorizontalAlignment.Center)
        Elenco.Columns(2).Tag = "DATA"
        Elenco.Columns.Insert(3, "Azienda Cliente", CInt(VB6.TwipsToPixelsX(3500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(4, "Descrizione Attività", CInt(VB6.TwipsToPixelsX(4000)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(5, "Periodicità", CInt(VB6.TwipsToPixelsX(1300)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(6, "Costo", CInt(VB6.TwipsToPixelsX(1200)), HorizontalAlignment.Right)
        Elenco.Columns.Insert(7, "Ricavo", CInt(VB6.TwipsToPixelsX(1200)), HorizontalAlignment.Right)
        ' Hidden zero-width column. Rows fill subitems only up to 7.
        Elenco.Columns.Insert(8, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        '*** estraggo dati
        R = FunzioniArchivi.ListaCalendario
        Do While Not R.EOF
            ' The key uses ID_AGENDA through TNullo. The displayed text uses Libreria.INullo with
            ' -1 passed as the fallback argument, converted to a string.
            Riga = Elenco.Items.Add(DicDatiCalendario & Libreria.TNullo( R.Fields("ID_AGENDA")), CStr(Libreria.INullo( R.Fields("ID_AGENDA"), -1)), "Calendario")
            If Riga.SubItems.Count > 1 Then
                ' Day-first date formatting via the VB6 Format pattern.
                Riga.SubItems(1).Text = VB6.Format(R.Fields("Data").Value, "DD/MM/YYYY")
            Else
                Riga.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(R.Fields("Data").Value, "DD/MM/YYYY")))
            End If

            If Riga.SubItems.Count > 2 Then
                ' In VB6 Format, "MM" placed right after "HH" means minutes, not month, so this
                ' yields hours:minutes.
                Riga.SubItems(2).Text = VB6.Format(R.Fields("Ora").Value, "HH:MM")
            Else
                Riga.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(R.Fields("Ora").Value, "HH:MM")))
            End If
            If Riga.SubItems.Count > 3 Then
                Riga.SubItems(3).Text = Libreria.TNullo( R.Fields("NOME_INSEDIAMENTO"))
            Else
                Riga.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, Libreria.TNullo(R.Fields("NOME_INSEDIAMENTO"))))
            End If

            If Riga.SubItems.Count > 4 Then
                Riga.SubItems(4).Text = Libreria.TNullo( R.Fields("Attività"))
            Else
                Riga.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, Libreria.TNullo(R.Fields("Attività"))))
            End If


            If Riga.SubItems.Count > 5 Then
                ' The stored periodicity code is turned to text by TNullo, then to an integer by
                ' CInt, then to a readable label by DecodificaPeriodicita.
                Riga.SubItems(5).Text = Libreria.DecodificaPeriodicita(CInt(Libreria.TNullo( R.Fields("Periodicità"))))
            Else
                Riga.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, Libreria.DecodificaPeriodicita(CInt(Libreria.TNullo(R.Fields("Periodicità"))))))

            End If
            If Riga.SubItems.Count > 6 Then
                ' Cost and revenue are shown as the raw field text, with no number formatting.
                ' Only the column alignment is right-justified.
                Riga.SubItems(6).Text = Libreria.TNullo( R.Fields("Costo"))
            Else
                Riga.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, Libreria.TNullo(R.Fields("Costo"))))
            End If
            If Riga.SubItems.Count > 7 Then
                Riga.SubItems(7).Text = Libreria.TNullo( R.Fields("Ricavo"))
            Else
                Riga.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, Libreria.TNullo(R.Fields("Ricavo"))))
            End If
            R.MoveNext()
        Loop
        R.Close()

        '*** stampo numero appuntamenti
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Appuntamento in archivio"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Appuntamenti in archivio"
        End If

        If Not IsNothing(Posizione) Then
            '*** rimetto appuntamento che aveva il focus
            If Elenco.Items.Count > 0 Then
                If PrimoTVisibile >= Elenco.Items.Count Then PrimoTVisibile = Elenco.Items.Count - 1
                Elenco.Items(PrimoTVisibile).Selected = True
                Elenco.Items(PrimoTVisibile).EnsureVisible()

                '*** rimetto appuntamento in prima  posizione visibile
                Riga = Elenco.TopItem
                ' Same half-distance scroll adjustment as in the equipment list, e.g. focus 12
                ' with TopItem 4 gives 16.
                P = PrimoTVisibile + (PrimoTVisibile - Riga.Index) / 2
                If P >= Elenco.Items.Count Then P = Elenco.Items.Count - 1
                Elenco.Items(P).EnsureVisible()
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Waste version of the reload. The data comes from a dictionary returned by
    ''' FunzioniArchivi.ListaRifiuti for the current SqlFiltroRif, not from a recordset. Row order
    ''' follows the dictionary's Values enumeration.
    ''' </summary>
    Private Sub DatiRifiuti(Optional ByRef Posizione As Object = Nothing)
        Dim lista_rifiuti As New List(Of Rifiuto)
        Dim currentRif As New Rifiuto
        Dim Riga As ListViewItem
        Dim PrimoTVisibile As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '*** memorizzo rifiuto che ha il focus
        If Not IsNothing(Posizione) Then
            PrimoTVisibile = Elenco.FocusedItem.Index
        End If

        '*** svuoto elenco
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None

        '*** imposto colonne elenco
        Elenco.Columns.Clear()
        ' This overload takes (index, key, text, width), so the key is "" and the header is
        ' "Descrizione Rifiuto", with default left alignment. Column 0 is wide because the item
        ' text here is the description.
        Elenco.Columns.Insert(0, "", "Descrizione Rifiuto", CInt(VB6.TwipsToPixelsX(7000)))
        Elenco.Columns.Insert(1, "Rif.", CInt(VB6.TwipsToPixelsX(600)), HorizontalAlignment.Center)
        ' "NUMERO" tags the reference column as numeric content, unlike the "DATA" tags in the
        ' other lists.
        Elenco.Columns(1).Tag = "NUMERO"
        Elenco.Columns.Insert(2, "Codice CER", CInt(VB6.TwipsToPixelsX(1500)), HorizontalAlignment.Center)
        Elenco.Columns.Insert(3, "", "Stato Fisico", CInt(VB6.TwipsToPixelsX(3000)))
        ' Add appends, so these columns land at indexes 4 and 5 after the inserts at 0 to 3.
        Elenco.Columns.Add("", "Classi Pericolo", CInt(VB6.TwipsToPixelsX(4000)))
        ' Column 5 has zero width, yet subitem 5 receives the Note text, so notes travel with each
        ' row without being shown.
        Elenco.Columns.Add("", "", CInt(VB6.TwipsToPixelsX(0)))

        '*** estraggo dati
        lista_rifiuti = FunzioniArchivi.ListaRifiuti(SqlFiltroRif).Values.ToList

        For Each currentRif In lista_rifiuti
            ' Key is DicDatiRifiuto joined to the reference number formatted with an empty
            ' pattern. Text is the description and image key is "Tabella". The reference is
            ' repeated in subitem 1 so it appears in the "Rif." column.
            Riga = Elenco.Items.Add(DicDatiRifiuto & VB6.Format(currentRif.Riferimento, ""), currentRif.Descrizione, "Tabella")
            If Riga.SubItems.Count > 1 Then
                Riga.SubItems(1).Text = VB6.Format(currentRif.Riferimento, "")
            Else
                Riga.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(currentRif.Riferimento, "")))
            End If
            If Riga.SubItems.Count > 2 Then
                ' The code shown under "Codice CER" comes from the CodiceAsterisco property.
                Riga.SubItems(2).Text = currentRif.CodiceAsterisco
            Else
                Riga.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, currentRif.CodiceAsterisco))
            End If
            If Riga.SubItems.Count > 3 Then
                Riga.SubItems(3).Text = currentRif.StatoFisico
            Else
                Riga.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, currentRif.StatoFisico))
            End If

            If Riga.SubItems.Count > 4 Then
                Riga.SubItems(4).Text = currentRif.ClassePericolo
            Else
                Riga.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, currentRif.ClassePericolo))
            End If
            If Riga.SubItems.Count > 5 Then
                Riga.SubItems(5).Text = currentRif.Note
            Else
                Riga.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, currentRif.Note))
            End If
        Next

        '*** stampo numero rifiuti
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Rifiuto in archivio"
        Else
            ' Same singular or plural count text as the other lists, here for waste records.
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Rifiuti in archivio"
        End If

        If Not IsNothing(Posizione) Then
            '*** rimetto rifiuto che aveva il focus
            If Elenco.Items.Count > 0 Then
                If PrimoTVisibile >= Elenco.Items.Count Then PrimoTVisibile = Elenco.Items.Count - 1
                Elenco.Items(PrimoTVisibile).Selected = True
                Elenco.Items(PrimoTVisibile).EnsureVisible()

                '*** rimetto rifiuto in prima  posizione visibile
                Riga = Elenco.TopItem
                ' Same scroll-centering calculation, e.g. focus 30 with TopItem 22 targets row 34
                ' before clamping.
                P = PrimoTVisibile + (PrimoTVisibile - Riga.Index) / 2
                If P >= Elenco.Items.Count Then P = Elenco.Items.Count - 1
                Elenco.Items(P).EnsureVisible()
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
