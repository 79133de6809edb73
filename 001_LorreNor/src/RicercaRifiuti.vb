' Search dialog that turns a description, a code prefix, a physical state and a set of hazard
' classes into a WHERE clause for the waste records, and remembers the criteria of the last search
' that found something. On load it fills the state list and then restores the saved criteria. On
' OK, CreaFiltroRifiuti builds the clause and refills FilterConfig in the same pass. Only when the
' query returns at least one record is FilterConfig written to the configuration file and the
' clause exposed through Filtro for the caller.
Imports System.Text

Public Class RicercaRifiuti
    ''' <summary>
    ''' Holds either an empty string or a clause starting with " WHERE ". It is set only after a
    ''' search that returned records.
    ''' </summary>
    Friend Filtro As String
    Private Const KEY_FILTRO_RIFIUTI = "FiltroRifiuti"

    ''' <summary>
    ''' Pipe-separated key:value pairs, rebuilt on every CreaFiltroRifiuti call. SalvaConfigurazione
    ''' must therefore run after the filter is built.
    ''' </summary>
    Private FilterConfig As New StringBuilder

    Private Sub cmdClearClassiPericolo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearClassiPericolo.Click
        ClearClassiPericolo()
    End Sub

    ''' <summary>
    ''' The combo must be filled before CaricaConfigurazione, because the saved "Stato" entry is
    ''' restored as an index into these items.
    ''' </summary>
    Private Sub RicercaRifiuti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ListaStatiFisici As Collection = New Collection

        ListaStatiFisici = FunzioniArchivi.ListaStatiFisici

        For Each statoFisico As CodRiferimento In ListaStatiFisici
            cmbStatoFisico.Items.Add(statoFisico.Descrizione)
        Next

        CaricaConfigurazione()

    End Sub
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Me.txtDescription.Text = String.Empty
        Me.txtCER.Text = String.Empty
        Me.cmbStatoFisico.SelectedIndex = -1
        ClearClassiPericolo()
    End Sub

    Private Sub ClearClassiPericolo()
        ' The checked indices are copied into an array first, because unchecking items changes
        ' CheckedIndices while it is being enumerated.
        For Each obj In Me.chkClassePericolo.CheckedIndices.Cast(Of Integer)().ToArray()
            Me.chkClassePericolo.SetItemChecked(obj, False)
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim strFiltro As String
        Dim ListaRifiuti As List(Of Rifiuto) = New List(Of Rifiuto)
        Dim ItemRifiuto As New Rifiuto
        Dim msgBoxResult As MsgBoxResult
        Dim messaggio As String

        Cursor.Current = Cursors.WaitCursor


        'creo il filtro
        strFiltro = CreaFiltroRifiuti()

        ListaRifiuti = FunzioniArchivi.ListaRifiuti(strFiltro).Values.ToList

        ' On an empty result the form stays open, and neither Filtro nor the saved configuration
        ' changes.
        If ListaRifiuti.Count = 0 Then
            MsgBox("Nessun rifiuto trovato con i parametri di ricerca impostati.", MsgBoxStyle.Information)
            ListaRifiuti = Nothing
            Cursor.Current = Cursors.Default
            strFiltro = ""
        Else
            'salvo la configurazione solo se la ricerca e' andata a buon fine
            SalvaConfigurazione()
            ListaRifiuti = Nothing
            Filtro = strFiltro
            Cursor.Current = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        End If

    End Sub

    Private Function CreaFiltroRifiuti() As String
        Dim res As String = ""
        Dim ClausolaClassi As String
        Dim CodiceClassePericolo As String
        Dim strOperatore As String
        Dim ValoreSelezionato As String

        FilterConfig.Clear()

        If Not String.IsNullOrEmpty(txtDescription.Text) Then
            ' Quotes are doubled to stay inside the literal, and the wildcards make a contains
            ' match, e.g. olio gives like "*olio*". FilterConfig stores the raw text.
            res += String.Format(" RIFIUTI.[DESCRIZIONE] like ""*{0}*"" AND ", txtDescription.Text.Replace("""", """"""))
            FilterConfig.AppendFormat("{0}:{1}|", "Desc", txtDescription.Text)
        End If

        If Not String.IsNullOrEmpty(txtCER.Text) Then
            ' The code matches as a prefix, e.g. 1301 gives like "1301*".
            res += String.Format(" RIFIUTI.[CODICE] like ""{0}*"" AND ", txtCER.Text.Replace("""", """"""))
            FilterConfig.AppendFormat("{0}:{1}|", "CER", txtCER.Text)
        End If

        If cmbStatoFisico.SelectedIndex <> -1 Then
            res += String.Format(" RIFIUTI.[STATO_FISICO] = ""{0}"" AND ", cmbStatoFisico.SelectedItem)
            ' The index is saved, not the text, so restoring relies on the combo keeping the same
            ' order.
            FilterConfig.AppendFormat("{0}:{1}|", "Stato", cmbStatoFisico.SelectedIndex)
        End If

        'elimina l'ultimo AND
        res = res.SafeSubString(0, res.Length - 4)

        'parte per le whereclause delle classi di pericolo
        If chkClassePericolo.CheckedIndices.Count > 0 Then
            ' The hazard group is joined with AND only if earlier conditions exist.
            If res.Length > 0 Then
                ClausolaClassi = " AND ("
            Else
                ClausolaClassi = " ("
            End If
            If rbSearchTypeOR.Checked Then
                strOperatore = "OR"
            Else
                strOperatore = "AND"
            End If
            For Each ValoreSelezionato In chkClassePericolo.CheckedItems
                ' A comma is appended to the field value before the search. Every term is followed
                ' by the chosen operator.
                ClausolaClassi += String.Format(" Instr(RIFIUTI.[CLASSE_PERICOLO] & ""{0}"", ""{1}"") > 0 {2}", ",", ClassiPericoloHelper.GetAsComparableString(ValoreSelezionato), strOperatore)
            Next
            FilterConfig.AppendFormat("{0}:{1}|", "Operatore", strOperatore)
            FilterConfig.AppendFormat("{0}:{1}|", "ClassiPericolo", ClassiPericoloHelper.SerializeClassiPericolo(chkClassePericolo.CheckedItems))

            ' Drops the operator after the last term. With two classes and OR, "... > 0 OR ... > 0
            ' OR" loses its final OR before ") " closes the group.
            ClausolaClassi = ClausolaClassi.Substring(0, ClausolaClassi.Length - strOperatore.Length)

            ClausolaClassi += ") "
            res += ClausolaClassi
        End If

        ' With no condition the result stays empty, which means no filter.
        If res.Length > 0 Then
            ' AGGIUNGO LA PAROLA INIZIALE
            res = " WHERE " & res
        End If

        Return res
    End Function
    Private Sub SalvaConfigurazione()
        ' TrimEnd removes the pipe left after the last pair.
        FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, KEY_FILTRO_RIFIUTI, FilterConfig.ToString.TrimEnd("|"c))
    End Sub
    Private Sub CaricaConfigurazione()
        ' The default is empty, so with nothing saved the split yields a single empty item that
        ' matches no case.
        Dim filterItem = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, RicercaRifiuti.KEY_FILTRO_RIFIUTI, "").Split("|"c)
        For Each currentItem In filterItem
            Select Case currentItem.Split(":"c)(0)
                Case "Desc"
                    txtDescription.Text = currentItem.Split(":"c)(1)
                Case "CER"
                    txtCER.Text = currentItem.Split(":"c)(1)
                Case "Stato"
                    cmbStatoFisico.SelectedIndex = CInt(currentItem.Split(":"c)(1))
                Case "Operatore"
                    ' Any value other than "AND" selects OR.
                    If currentItem.Split(":"c)(1) = "AND" Then
                        rbSearchTypeAND.Checked = True
                    Else
                        rbSearchTypeOR.Checked = True
                    End If
                Case "ClassiPericolo"
                    ClassiPericoloHelper.PopulateCheckedListBox(Me.chkClassePericolo, currentItem.Split(":"c)(1))
            End Select
        Next
    End Sub


    ''' <summary>
    ''' Each clear button removes one field, so that condition is omitted from the next filter.
    ''' </summary>
    Private Sub cmdClearStatoFisico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearStatoFisico.Click
        Me.cmbStatoFisico.SelectedIndex = -1
    End Sub

    Private Sub cmdClearDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearDescription.Click
        txtDescription.Text = String.Empty
    End Sub

    Private Sub cmdClearCER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearCER.Click
        txtCER.Text = String.Empty
    End Sub
End Class
