' Fills the shared main-form ListView Elenco with either contracts/offers or warehouse movements,
' rebuilding its columns each time, and reports the row count in BarraStato_Panel1. Both routines
' follow the same path: remember the focused row, clear items and columns, add columns, stream a
' DAO Recordset from FunzioniArchivi into ListViewItems, close it, then reselect the remembered
' row. They share Elenco, the status panel and the field P, so each call fully replaces what the
' previous one showed. The movement listing ends by running a stock recalculation after the grid
' is built.
Imports DAO

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32
Imports dv.Plugin.Connector
Imports System.ServiceModel

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form

#Region "SEZIONE RINUNCIATARIO - CONTRATTO"

    ''' <summary>
    ''' Posizione is only tested for Nothing; its value is never read, it just asks the routine to
    ''' restore the previously focused row. Filter is handed to the FunzioniArchivi list query and
    ''' also switches the withdrawal columns, so columns and subitems must be kept in the same
    ''' order.
    ''' </summary>
    Private Sub DatiContratti(Optional ByRef Posizione As Object = Nothing, Optional ByVal mostraOfferte As Boolean = False, Optional filter As String = "")

        FunzioniDatabase.EnsureDatabase()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ListaLV As String
        Dim Rs As Recordset
        Dim I As Integer

        If Not IsNothing(Posizione) Then
            If Not (Elenco.FocusedItem Is Nothing) Then I = Elenco.FocusedItem.Index
        End If
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None

        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", CInt(VB6.TwipsToPixelsX(300)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(1, "Codice", CInt(VB6.TwipsToPixelsX(2500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(2, "Oggetto", CInt(VB6.TwipsToPixelsX(2500)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(3, "Data", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
        ' The Tag "DATA" marks the date columns; Data Scadenza gets the same tag below.
        Elenco.Columns(3).Tag = "DATA"
        Elenco.Columns.Insert(4, "Azienda Cliente", CInt(VB6.TwipsToPixelsX(3000)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(5, "Data Scadenza", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
        Elenco.Columns(5).Tag = "DATA"

        ' Offers get no withdrawal or closing columns, matching the subitems skipped in the loop
        ' for offers.
        If mostraOfferte = False Then
            If Not String.IsNullOrEmpty(filter) Then
                Elenco.Columns.Add("Scadenza Ritiro", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
                Elenco.Columns.Add("Data Ritiro", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
            Else
                Elenco.Columns.Add("Ultimo Ritiro", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
            End If

            Elenco.Columns.Add("Data Chiusura", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
        End If

        ' A zero-width trailing column is always added, in both modes.
        Elenco.Columns.Add("", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        Dim LI As ListViewItem
        Dim Messaggio As String
        If mostraOfferte Then
            Messaggio = "Offerte in archivio: {0:#,##0}"
            ListaLV = DIC_DATI_OFFERTA
            Rs = FunzioniArchivi.ListaOfferte(filter)
        Else
            Messaggio = "Contratti in archivio: {0:#,##0}"
            ListaLV = DicDatiContratto
            Rs = FunzioniArchivi.ListaContratti(filter)
        End If


        While Not Rs.EOF
            ' The item key is the list prefix followed by Id_Contratto, the text is the bare id
            ' and the image key is "Ricerche"; with prefix X and id 15 the key is "X15".
            LI = Elenco.Items.Add(ListaLV & FunzioniArchivi.null2String((Rs("Id_Contratto"))), FunzioniArchivi.null2String((Rs("Id_Contratto"))), "Ricerche")
            LI.SubItems.Add(CreateNewSubItem("Cod_Contratto", Rs("Cod_Contratto").Value))
            LI.SubItems.Add(CreateNewSubItem("Oggetto", FunzioniArchivi.null2String((Rs("Oggetto")))))
            LI.SubItems.Add(CreateNewSubItem("Data_Contratto", FunzioniArchivi.null2String((Rs("Data_Contratto")))))
            LI.SubItems.Add(CreateNewSubItem("NOME_INSEDIAMENTO", FunzioniArchivi.null2String((Rs("NOME_INSEDIAMENTO")))))
            LI.SubItems.Add(CreateNewSubItem("Data_Scadenza", FunzioniArchivi.null2String((Rs("Data_Scadenza")))))
            If mostraOfferte = False Then
                If Not String.IsNullOrEmpty(filter) Then
                    ' With a filter each contract shows its withdrawal due date and withdrawal
                    ' date; without one only the UltimoRitiro field is shown, in the same column
                    ' position.
                    LI.SubItems.Add(CreateNewSubItem("ScadenzaRitiro", FunzioniArchivi.null2String((Rs("DataScadenzaRitiro")))))
                    LI.SubItems.Add(CreateNewSubItem("DataRitiro", FunzioniArchivi.null2String((Rs("DataRitiro")))))
                Else
                    LI.SubItems.Add(CreateNewSubItem("DataRitiro", FunzioniArchivi.null2String((Rs("UltimoRitiro")))))
                End If

                LI.SubItems.Add(CreateNewSubItem("DataChiusura", FunzioniArchivi.null2String((Rs("DataChiusura")))))
            End If
            Rs.MoveNext()
        End While
        ' An empty recordset still reaches this point, leaving no rows and a count of 0 in the
        ' status bar.
        Rs.Close()

        ' The format adds thousands separators from the current culture, so 1234 shows as 1,234 or
        ' 1.234.
        BarraStato_Panel1.Text = String.Format(Messaggio, Elenco.Items.Count)

        If Not IsNothing(Posizione) Then
            If Not Elenco.Items Is Nothing Then
                If Elenco.Items.Count > 0 Then
                    ' If the list shrank since the last load, the saved index is clamped to the
                    ' last row.
                    If I >= Elenco.Items.Count Then I = Elenco.Items.Count - 1
                    Elenco.Items(I).Selected = True
                    Elenco.Items(I).EnsureVisible()
                    LI = Elenco.TopItem
                    ' P scrolls past the selection by half its distance from the top row; with I =
                    ' 20 and TopItem at 10, P = 20 + 5 = 25, and it is clamped below.
                    P = I + ((I - LI.Index) / 2)
                    If (P >= Elenco.Items.Count) Then P = Elenco.Items.Count - 1
                    Elenco.Items(P).EnsureVisible()
                End If
            End If
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' UseGestioneSeparata picks both the query passed to ListaMagazzino and the key prefix, so the
    ''' two kinds of movements get distinct item keys.
    ''' </summary>
    Private Sub DatiMovMagazzino(ByVal UseGestioneSeparata As Boolean, Optional ByRef Posizione As Object = Nothing)

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim Rs As Recordset
        Dim LI As ListViewItem
        Dim I As Integer
        Dim ListaLV As String

        If Not IsNothing(Posizione) Then
            If Not (Elenco.FocusedItem Is Nothing) Then I = Elenco.FocusedItem.Index
        End If
        Elenco.Items.Clear()
        Elenco.Sorting = SortOrder.None
        Elenco.Columns.Clear()
        Elenco.Columns.Insert(0, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(1, "M. Magazzino", CInt(VB6.TwipsToPixelsX(1300)), HorizontalAlignment.Center)
        Elenco.Columns.Insert(2, "Riga", CInt(VB6.TwipsToPixelsX(600)), HorizontalAlignment.Right)
        Elenco.Columns.Insert(3, "Data Movimento", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Center)
        Elenco.Columns.Insert(4, "Unità Locale", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(5, "Rifiuto", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(6, "Materiale recuperato/non cernito", CInt(VB6.TwipsToPixelsX(2800)), HorizontalAlignment.Left)
        Elenco.Columns.Insert(7, "Qta Recuperata", CInt(VB6.TwipsToPixelsX(1400)), HorizontalAlignment.Right)
        Elenco.Columns.Insert(8, "Qta Non Cernibile", CInt(VB6.TwipsToPixelsX(1500)), HorizontalAlignment.Right)
        Elenco.Columns.Insert(9, "", CInt(VB6.TwipsToPixelsX(0)), HorizontalAlignment.Left)

        ' Aggiornameno della lista movimenti di magazzino
        Rs = FunzioniArchivi.ListaMagazzino(UseGestioneSeparata)
        If UseGestioneSeparata Then
            ListaLV = DIC_DATI_MOV_MAG
        Else
            ListaLV = DicDatiMovMagazzino
        End If
        While Not Rs.EOF
            ' The key joins the prefix, the movement id and the row number padded to three digits,
            ' so id 42 row 3 gives prefix & "42003"; the text and image key come from the id and
            ' "MovimentiMagazzino".
            LI = Elenco.Items.Add(ListaLV & Libreria.Tnullo(Rs("MAGAZZINO_T.ID_Magazzino")) & VB6.Format(Rs("Riga").Value, "000"), (Libreria.INullo(Rs("MAGAZZINO_T.ID_Magazzino"), -1)), "MovimentiMagazzino")

            ' A newly added item holds only its own text as SubItems(0), so each Count check fails
            ' and Insert appends at the next index; the overwrite branch only runs if the item
            ' already had that subitem.
            If LI.SubItems.Count > 1 Then
                LI.SubItems(1).Text = Rs("MAGAZZINO_T.ID_Magazzino").Value
            Else
                LI.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Rs("MAGAZZINO_T.ID_Magazzino").Value))
            End If

            If LI.SubItems.Count > 2 Then
                LI.SubItems(2).Text = Rs("Riga").Value
            Else
                LI.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Rs("Riga").Value))
            End If

            ' Rows numbered 1 or more show blanks for date, local unit and waste, so these are
            ' shown only on row 0 (Val also gives 0 for non-numeric text); a row 0 shows the waste
            ' as code, " - " and description.
            If (Val(Rs("Riga").Value) >= 1) Then
                If LI.SubItems.Count > 3 Then
                    LI.SubItems(3).Text = " "
                Else
                    LI.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
                If LI.SubItems.Count > 4 Then
                    LI.SubItems(4).Text = " "
                Else
                    LI.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
                If LI.SubItems.Count > 5 Then
                    LI.SubItems(5).Text = " "
                Else
                    LI.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
            Else
                If LI.SubItems.Count > 3 Then
                    LI.SubItems(3).Text = Tnullo(Rs("Data_Movimento"))
                Else
                    LI.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("Data_Movimento"))))
                End If
                If LI.SubItems.Count > 4 Then
                    LI.SubItems(4).Text = Tnullo(Rs("NOME_INSEDIAMENTO"))
                Else
                    LI.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("NOME_INSEDIAMENTO"))))
                End If
                If LI.SubItems.Count > 5 Then
                    LI.SubItems(5).Text = Tnullo(Rs("CODICE")) & " - " & Rs("DESCRIZIONE").Value
                Else
                    LI.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("CODICE")) & " - " & Rs("DESCRIZIONE").Value))
                End If
            End If

            If LI.SubItems.Count > 6 Then
                LI.SubItems(6).Text = Tnullo(Rs("Des_Materiale"))
            Else
                LI.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("Des_Materiale"))))
            End If
            ' Tipo_Materiale "R" puts the quantity in the Qta Recuperata column; any other value,
            ' including null, puts it in Qta Non Cernibile, and the other column gets a blank.
            If Tnullo(Rs("Tipo_Materiale")) = "R" Then
                If LI.SubItems.Count > 7 Then
                    LI.SubItems(7).Text = Tnullo(Rs("Qta"))
                Else
                    LI.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("Qta"))))
                End If
                If LI.SubItems.Count > 8 Then
                    LI.SubItems(8).Text = " "
                Else
                    LI.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
            Else
                If LI.SubItems.Count > 7 Then
                    LI.SubItems(7).Text = " "
                Else
                    LI.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, " "))
                End If
                If LI.SubItems.Count > 8 Then
                    LI.SubItems(8).Text = Tnullo(Rs("Qta"))
                Else
                    LI.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, Tnullo(Rs("Qta"))))
                End If
            End If

            Rs.MoveNext()
        End While

        Rs.Close()

        ' The singular text is used only for exactly one row; 0 and larger counts use the plural,
        ' e.g. "1,250  Movimenti di Magazzino in archivio".
        If Elenco.Items.Count = 1 Then
            BarraStato_Panel1.Text = "1  Movimento di Magazzino in archivio"
        Else
            BarraStato_Panel1.Text = VB6.Format(Elenco.Items.Count, "#,##0") & "  Movimenti di Magazzino in archivio"
        End If
        ' Unlike DatiContratti there is no separate check that Items is Nothing; the same clamp
        ' and half-distance scroll via P are used.
        If Not IsNothing(Posizione) Then
            If Elenco.Items.Count > 0 Then
                If I >= Elenco.Items.Count Then I = Elenco.Items.Count - 1
                Elenco.Items(I).Selected = True
                Elenco.Items(I).EnsureVisible()
                LI = Elenco.TopItem
                P = I + ((I - LI.Index) / 2)
                If (P >= Elenco.Items.Count) Then P = Elenco.Items.Count - 1
                Elenco.Items(P).EnsureVisible()
            End If
        End If

        FunzioniDatabase.EnsureDatabase()
        ' The recalculation runs after the grid is filled, so the rows shown are those read before
        ' it; ANNO_COMP is read through LeggiParametro and passed on as a string.
        FunzioniDatabase.RicalcolaGiacenzeMovMag(CStr(FunzioniParametri.LeggiParametro("ANNO_COMP")), Nothing, Nothing)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region


End Class
