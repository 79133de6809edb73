' Restricts what can be typed into the company form's text boxes, validates the staff total, and
' shows the company's local units in Elenco as a virtual list. Each KeyPress handler passes the
' typed character code to a filter on VariabiliCostanti.Sistema and drops the key when the filter
' returns 0. The units live in the 1-based collection VariabiliCostanti.UnitàLocaliAzienda.
' PreparaUnitàLocali sizes the virtual list from that collection, and Elenco_RetrieveVirtualItem
' builds each row from it on demand. Sorting by a column rebuilds the collection itself in sorted
' order, so the list always shows whatever order the collection holds.
Option Explicit On
Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class Aziende
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every KeyPress handler here follows one pattern: the code goes through a filter, the
    ''' possibly changed code is written back into KeyChar, and a result of 0 sets Handled so the
    ''' control drops the key. This box, like the other name, address, phone and fax boxes, calls
    ''' CarattereAlfanumerico with the flags True, False.
    ''' </summary>
    Private Sub TitolareFax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareFax.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TitolareIndirizzo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareIndirizzo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Of all the handlers in this form, only this one passes True for both flags of
    ''' CarattereAlfanumerico.
    ''' </summary>
    Private Sub TitolareNazionalita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareNazionalita.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TitolareNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareNome.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Passes False, True, the same flags used for the province, tax code and register boxes.
    ''' </summary>
    Private Sub TitolareNumeroCivico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareNumeroCivico.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TitolareProvincia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareProvincia.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TitolareTelefono_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareTelefono.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The numeric boxes use CarattereNumerico, which also receives the box's current text, so
    ''' whether a key is accepted can depend on what has already been typed.
    ''' </summary>
    Private Sub TotaleAddetti_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TotaleAddetti.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(TotaleAddetti.Text, KeyAscii, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub AddettiUtenzeDiverse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AddettiUtenzeDiverse.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(AddettiUtenzeDiverse.Text, KeyAscii, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub AddettiUtenzeOrdinarie_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AddettiUtenzeOrdinarie.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(AddettiUtenzeOrdinarie.Text, KeyAscii, False)
        eventArgs.KeyChar = Chr(KeyAscii)


        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub CodiceFiscale_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CodiceFiscale.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Prefix for each virtual row's Name; a unit with Riferimento 12 gives the row name DUT12.
    ''' </summary>
    Private Const DicDatiUnità As String = "DUT"

    ''' <summary>
    ''' Called after sorting and after the new-unit dialog closes, so the row count always matches
    ''' the collection. In virtual mode the list holds no items of its own and asks
    ''' Elenco_RetrieveVirtualItem for each visible row.
    ''' </summary>
    Private Sub PreparaUnitàLocali()
        ' Mono refuses Items.Clear on a list in virtual mode, where .NET does nothing.
        If Not Elenco.VirtualMode Then Elenco.Items.Clear()
        ' The size is read from the collection each time, so an empty collection gives an empty
        ' list.
        Elenco.VirtualListSize = VariabiliCostanti.UnitàLocaliAzienda.Count
        Elenco.VirtualMode = True
    End Sub

    Private Sub Telefono_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Telefono.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Fax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Fax.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, True, False)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub IscrizioneRegistroSmaltitori_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles IscrizioneRegistroSmaltitori.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, False, True)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TotaleAddetti_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles TotaleAddetti.Validating
        ' Starting from the incoming value keeps any cancel already set by an earlier handler.
        Dim Cancel As Boolean = eventArgs.Cancel

        ' Empty text becomes 0, a value above 32000 keeps focus in the box, and anything else is
        ' normalised through Short, so 00150 becomes 150. The 32000 limit keeps CShort below the
        ' Short maximum of 32767.
        If TotaleAddetti.Text = "" Then
            TotaleAddetti.Text = "0"
        ElseIf Val(TotaleAddetti.Text) > 32000 Then
            Cancel = True
        Else
            TotaleAddetti.Text = VB6.Format(CShort(TotaleAddetti.Text))
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtCodiceISTAT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodiceISTAT.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case KeyAscii
            ' Keys.D0 to Keys.D9 have the same values as the character codes of "0" to "9", and
            ' Keys.Back matches the backspace character, so these codes pass and everything else
            ' is dropped. Keys.Delete has the code of the full stop, so the dots of a code such as
            ' 38.12.0 pass too.
            Case Keys.D0 To Keys.D9, Keys.Delete, Keys.Back

            ' A code of 0 makes the shared tail below mark the key as handled.
            Case Else
                KeyAscii = 0
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The header text carries the direction: "&gt; " for ascending, "&lt; " for descending.
    ''' Clicking the current column while it shows "&gt; " gives descending. Any other click gives
    ''' ascending: the first click, a different column, or the current column showing "&lt; ".
    ''' Trace: click a column, it shows "&gt; "; click again, "&lt; "; a third click shows "&gt; "
    ''' again.
    ''' </summary>
    Private Sub Elenco_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles Elenco.ColumnClick
        Dim new_sorting_column As ColumnHeader = Elenco.Columns(e.Column)


        If m_SortingColumn Is Nothing Then
            sort_order = SortOrder.Ascending
        Else
            If new_sorting_column.Equals(m_SortingColumn) Then
                If m_SortingColumn.Text.StartsWith("> ") Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                sort_order = SortOrder.Ascending
            End If
            ' Removes the two-character prefix from the previous column. This relies on this
            ' method having added the prefix when that column was chosen.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        m_SortingColumn = new_sorting_column
        If sort_order = SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' The units are copied into a List so they can be sorted with the comparers below.
        ' sort_order is already set at this point, which matters because every comparer reads it.
        Dim l As New Generic.List(Of UnitàLocale)

        For Each ul As UnitàLocale In VariabiliCostanti.UnitàLocaliAzienda
            l.Add(ul)
        Next

        ' The indices match the subitem order built in Elenco_RetrieveVirtualItem. A column index
        ' above 6 leaves the copy in collection order.
        Select Case new_sorting_column.Index
            Case 0
                l.Sort(AddressOf ulNameSorter)
            Case 1
                l.Sort(AddressOf ulTipoSorter)
            Case 2
                l.Sort(AddressOf ulAttivitaSorter)
            Case 3
                l.Sort(AddressOf ulIndirizzoSorter)
            Case 4
                l.Sort(AddressOf ulTemporaneoSorter)
            Case 5
                l.Sort(AddressOf ulRegistroSorter)
            Case 6
                l.Sort(AddressOf ulRifSorter)
        End Select

        ' The selection is cleared so no selected index points at a row that will now hold a
        ' different unit. Virtual mode stays off while the collection is rebuilt, and
        ' PreparaUnitàLocali turns it back on, so rows are fetched again in the new order.
        Elenco.SelectedIndices.Clear()
        Elenco.VirtualMode = False

        VariabiliCostanti.UnitàLocaliAzienda.Clear()
        For Each ul As UnitàLocale In l
            ' Each unit is re-added under CStr(Riferimento) as its key, so references must be
            ' unique: a duplicate key makes Collection.Add throw partway through the rebuild.
            VariabiliCostanti.UnitàLocaliAzienda.Add(ul, CStr(ul.Riferimento))
        Next

        Me.PreparaUnitàLocali()
    End Sub

    Private Sub cmdCercaComuneCommercialista_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCercaComuneCommercialista.Click
        Dim Ricerca As RicercaComuni
        Dim Comune As Comune
        Comune = New Comune
        Ricerca = New RicercaComuni
        Ricerca.ShowDialog()
        Ricerca.Dispose()

        ' The search dialog's result arrives in the shared ScambioDati string. An empty value
        ' leaves the three commercialista boxes unchanged, and so does a code for which
        ' Comune.Esiste returns False.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            Comune.Codice = VariabiliCostanti.Sistema.ScambioDati
            If Comune.Esiste() Then
                txtCommCap.Text = Comune.CAP
                txtCommComune.Text = Comune.Descrizione
                txtCommProvincia.Text = Comune.SiglaProvincia
            End If
        End If
        Comune = Nothing
    End Sub

    Private Sub Nazione_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nazione.LostFocus
        ' The highlighting of Cap and Provincia is recomputed each time Nazione loses focus.
        Me.SetMandatoryFields()
    End Sub

    Private Sub SetMandatoryFields()

        ' The text is upper-cased before the comparison, so Italia and italia both match, but
        ' surrounding spaces or another spelling do not. Only Italy gives Cap and Provincia the
        ' pale yellow background (255, 255, 128); any other nation resets them to the system
        ' window colour.
        If Not Nazione.Text.ToUpper = "ITALIA" Then
            Me.Cap.BackColor = System.Drawing.SystemColors.Window
            Me.Provincia.BackColor = System.Drawing.SystemColors.Window
        Else
            Me.Cap.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
            Me.Provincia.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        End If
    End Sub

    Private Sub Elenco_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Elenco.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Each comparer multiplies CompareTo by -1 when descending, which reverses the order: a result
    ''' of -1 (x first) becomes 1 (y first).
    ''' </summary>
    Private Function ulNameSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.NomeInsediamento.CompareTo(y.NomeInsediamento) * dir_factor
    End Function

    Private Function ulTipoSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.TipoAttivitaDecodificata.CompareTo(y.TipoAttivitaDecodificata) * dir_factor
    End Function

    Private Function ulAttivitaSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.TipoAttivitaDecodificata.CompareTo(y.TipoAttivitaDecodificata) * dir_factor
    End Function

    Private Function ulIndirizzoSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.Indirizzo.CompareTo(y.Indirizzo) * dir_factor
    End Function

    ''' <summary>
    ''' Boolean.CompareTo puts False before True, so an ascending sort lists the rows without an X
    ''' first.
    ''' </summary>
    Private Function ulTemporaneoSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.Temporaneo.CompareTo(y.Temporaneo) * dir_factor
    End Function

    Private Function ulRegistroSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        Return x.StampaRegistro.CompareTo(y.StampaRegistro) * dir_factor
    End Function

    Private Function ulRifSorter(ByVal x As UnitàLocale, ByVal y As UnitàLocale) As Integer
        Dim dir_factor As Integer = 1
        If sort_order = SortOrder.Descending Then dir_factor = -1
        ' The reference is also the collection key, so this comparer sorts on the same value the
        ' rebuilt collection is keyed by.
        Return x.Riferimento.CompareTo(y.Riferimento) * dir_factor
    End Function

    Private Sub Elenco_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles Elenco.RetrieveVirtualItem

        ' Rows are 0-based while the collection is 1-based, so row 0 reads Item(1).
        If e.ItemIndex > VariabiliCostanti.UnitàLocaliAzienda.Count Then
            'Non succede nulla...
            Exit Sub
        End If

        Dim UnitàLocale As UnitàLocale
        Dim ElencoListView As ListViewItem

        UnitàLocale = VariabiliCostanti.UnitàLocaliAzienda.Item(e.ItemIndex + 1)

        ElencoListView = New ListViewItem

        'Imposto la Key per come la vuole il Framework
        ElencoListView.Name = DicDatiUnità & UnitàLocale.Riferimento.ToString("0")

        'Imposto i campi della lista 
        ElencoListView.Text = UnitàLocale.NomeInsediamento

        ' The label depends only on row position: row 0 reads Sede Centrale and every other row
        ' reads Altra Sede, whatever the current sort.
        ElencoListView.SubItems.Add(IIf(e.ItemIndex = 0, "Sede Centrale", "Altra Sede"))
        ElencoListView.SubItems.Add(UnitàLocale.TipoAttivitaDecodificata)
        ElencoListView.SubItems.Add(UnitàLocale.GetFullAddress)
        ' Boolean flags are shown as X for True and left blank for False.
        ElencoListView.SubItems.Add(IIf(UnitàLocale.Temporaneo, "X", ""))
        ElencoListView.SubItems.Add(IIf(UnitàLocale.StampaRegistro, "X", ""))
        ' Subitems fill columns 1 to 6 in the order that ColumnClick maps to its comparers.
        ElencoListView.SubItems.Add(CStr(UnitàLocale.Riferimento))
        e.Item = ElencoListView

    End Sub


    ''' <summary>
    ''' The dialog receives the nation and the Mud checkbox state. After it closes,
    ''' PreparaUnitàLocali resizes the virtual list from the collection count, so any change in the
    ''' number of units shows up in Elenco.
    ''' </summary>
    Private Sub cmdNewUL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewUL.Click
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim UnitàLocali As UnitàLocali
        UnitàLocali = New UnitàLocali
        UnitàLocali.NazioneAzienda = Me.Nazione.Text
        UnitàLocali.AziendaIsMudEnabled = Me.Mud.Checked
        UnitàLocali.ShowDialog()
        UnitàLocali.Dispose()
        Me.PreparaUnitàLocali()
    End Sub
End Class
