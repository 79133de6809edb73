' Shows the waste records from the archive list in a modal picker and returns the one the user
' chooses. The Load handler adds one list row per record and keeps the record itself in the row's
' Tag. OK copies the first selected row's record into SelectedRifiuto. The caller should read that
' property only after the dialog returns OK.
Imports dv.Plugin.Connector

Friend Class SelectRifiutoForm
    Private m_SelectedRifiuto As Rifiuto
    ''' <summary>
    ''' Restituisce il rifiuto selezionato dall'utente
    ''' </summary>
    Friend ReadOnly Property SelectedRifiuto() As Rifiuto
        Get
            ' This is Nothing until OK is pressed with a row selected; Cancel leaves it as it was.
            Return m_SelectedRifiuto
        End Get
    End Property

    Private Sub SelectRifiutoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvRifiuti.Columns.Add("CER").Width = 60
        lvRifiuti.Columns.Add("Descrizione").Width = 420
        Dim Item As ListViewItem

        For Each Rifiuto In VariabiliCostanti.FunzioniArchivi.ListaRifiuti.Values.ToList
            Item = New ListViewItem(Rifiuto.Codice)
            ' The row is also keyed by the record's Riferimento, so it can be found by name in the
            ' list's items.
            Item.Name = Rifiuto.Riferimento
            Item.Tag = Rifiuto
            Item.SubItems.Add(Rifiuto.Descrizione)

            lvRifiuti.Items.Add(Item)
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If lvRifiuti.SelectedItems.Count > 0 Then
            'è stato selezionato un rifiuto
            m_SelectedRifiuto = DirectCast(lvRifiuti.SelectedItems(0).Tag, Rifiuto)
            Me.DialogResult = DialogResult.OK
            ' The form is hidden, not closed, so the caller can still read SelectedRifiuto after
            ' ShowDialog returns.
            Me.Hide()
        Else
            'nessun rifiuto selezionato
            MessageBox.Show("Selezionare un rifiuto!")
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
