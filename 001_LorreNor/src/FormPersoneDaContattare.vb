''' <summary>
''' Lets the user edit the contact persons of the UnitàLocale that the caller puts in currentUL
''' before showing the form. On load, each Persona fills a list-view row and is kept in that row's
''' Tag. Add, edit and delete then act on these rows and their Persona objects. OK rebuilds
''' currentUL.PersoneDaContattare from the Tags, while Cancel just closes. Edits and Delete calls
''' hit the Persona objects directly, so they have already happened whichever button is pressed.
''' </summary>
Public Class FormPersoneDaContattare

    Friend currentUL As UnitàLocale
    Dim currentContact As Persona

    Private Sub FormPersoneDaContattare_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvContatti.Columns.Add("Nome", 200)
        lvContatti.Columns.Add("Cognome", 200)
        lvContatti.Columns.Add("Ruolo", 150)

        Dim lvItm As ListViewItem

        ' With no collection, the columns are shown but the list stays empty.
        If currentUL.PersoneDaContattare Is Nothing Then Exit Sub

        For Each pers As Persona In currentUL.PersoneDaContattare
            lvItm = New ListViewItem(pers.Nome)
            lvItm.SubItems.Add(pers.Cognome)
            lvItm.SubItems.Add(pers.Ruolo)
            lvItm.Tag = pers
            lvContatti.Items.Add(lvItm)
        Next
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        txtNome.Text = String.Empty
        txtCognome.Text = String.Empty
        txtRuolo.Text = String.Empty
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        Dim lvitm As ListViewItem

        ' Name and surname are both required, while the role may be left blank.
        If String.IsNullOrEmpty(txtNome.Text) Or String.IsNullOrEmpty(txtCognome.Text) Then Exit Sub

        lvitm = New ListViewItem(txtNome.Text)
        lvitm.SubItems.Add(txtCognome.Text)
        lvitm.SubItems.Add(txtRuolo.Text)
        ' The new Persona lives only in the row's Tag until OK copies it into the collection.
        lvitm.Tag = New Persona With {.Nome = txtNome.Text, .Cognome = txtCognome.Text, .Ruolo = txtRuolo.Text}
        lvContatti.Items.Add(lvitm)
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If lvContatti.Items.Count = 0 Then Exit Sub
        ' currentContact is set only by a double-click, so Edit does nothing until a row has been
        ' double-clicked.
        If currentContact Is Nothing Then Exit Sub

        Dim currentLVItem As ListViewItem = Nothing

        ' Rows are matched by DisplayName. The selected row is tried first, and otherwise every
        ' row is scanned, so with two equal DisplayNames the later row wins.
        If lvContatti.SelectedItems.Count > 0 AndAlso CType(lvContatti.SelectedItems(0).Tag, Persona).DisplayName = currentContact.DisplayName Then
            currentLVItem = lvContatti.SelectedItems(0)
        Else
            For Each lvItm As ListViewItem In lvContatti.Items
                If (CType(lvItm.Tag, Persona)).DisplayName = currentContact.DisplayName Then
                    currentLVItem = lvItm
                End If
            Next
        End If

        If currentLVItem Is Nothing Then Exit Sub

        ' This changes the very object held in the row's Tag, and also in currentUL's collection
        ' if it came from Load.
        currentContact.Nome = txtNome.Text
        currentContact.Cognome = txtCognome.Text
        currentContact.Ruolo = txtRuolo.Text

        currentLVItem.Text = currentContact.Nome
        currentLVItem.SubItems(1).Text = currentContact.Cognome
        currentLVItem.SubItems(2).Text = currentContact.Ruolo
    End Sub

    Private Sub lvContatti_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvContatti.DoubleClick
        ' Loads the double-clicked contact into the text boxes and marks it as the target for
        ' Edit.
        currentContact = CType(lvContatti.SelectedItems(0).Tag, Persona)

        txtNome.Text = currentContact.Nome
        txtCognome.Text = currentContact.Cognome
        txtRuolo.Text = currentContact.Ruolo
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lvContatti.SelectedItems.Count = 0 Then Exit Sub

        ' Delete is called at once, before the user chooses OK or Cancel.
        CType(lvContatti.SelectedItems(0).Tag, Persona).Delete()

        lvContatti.Items.Remove(lvContatti.SelectedItems(0))
    End Sub

    Private Sub lvContatti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvContatti.SelectedIndexChanged
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If Not (currentUL.PersoneDaContattare Is Nothing) Then
            ' The collection is cleared and refilled so that its contents and order match the list
            ' exactly.
            currentUL.PersoneDaContattare.Clear()
        End If

        For Each itm As ListViewItem In lvContatti.Items
            currentUL.PersoneDaContattare.Add(CType(itm.Tag, Persona))
        Next

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
