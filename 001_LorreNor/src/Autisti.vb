''' <summary>
''' Form for adding a driver to AutistiUnitàLocale or editing one already in it. On load, an empty
''' Sistema.ScambioDati selects insert mode with every date set to today. Any other value is read as
''' the item's position, which is kept in SavPosizione, and the controls are filled from that item.
''' Conferma builds a temporary Autista from the controls and stops if ControllaDati rejects it;
''' otherwise it adds the driver or copies the values onto the stored item. Annulla closes the form
''' with no change, and key presses in the name and licence fields pass through
''' Sistema.CarattereAlfanumerico.
''' </summary>
Friend Class Autisti
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set only in Autisti_Load; True makes Conferma add a new driver instead of updating the one
    ''' at SavPosizione.
    ''' </summary>
    Private Inserimento As Boolean
    ''' <summary>
    ''' Position in AutistiUnitàLocale of the driver being edited, parsed from Sistema.ScambioDati;
    ''' read only when Inserimento is False.
    ''' </summary>
    Private SavPosizione As Short

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        ' ANNULLA
        Me.Close()
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Autista As New Autista
        ' CONFERMA
        If Inserimento = True Then
            ' New drivers get -1 here rather than a Riferimento taken from an existing item.
            Autista.Riferimento = -1
        Else
            ' In edit mode the fields below are checked on a new item carrying the Riferimento of the
            ' item in AutistiUnitàLocale at SavPosizione, and copied onto that item once valid.
            Autista.Riferimento = CType(AutistiUnitàLocale.Item(CInt(SavPosizione)), Autista).Riferimento
        End If
        Autista.Nominativo = Me.Nominativo.Text
        ' Both dates are stored as text through CStr, which Autisti_Load reads back with CDate,
        ' while Scadenza takes the picker value directly.
        Autista.DataNascita = CStr(Me.DataNascita.Value)
        Autista.NumeroPatente = Me.NumeroPatente.Text
        Autista.DataRilascio = CStr(Me.DataRilascio.Value)
        Autista.Scadenza = Me.Scadenza.Value
        Autista.CategoriaPatente = Me.CategoriaPatente.Text
        If Me.CertificatoAbilitazione.CheckState = System.Windows.Forms.CheckState.Checked Then
            Autista.CertificatoAbilitazione = True
        Else
            Autista.CertificatoAbilitazione = False
        End If
        ' CONTROLLA DATI
        If Autista.ControllaDati() = False Then Exit Sub
        ' INSERIMENTO
        If Inserimento = True Then
            ' A new driver is added; in edit mode the checked values are copied onto the existing
            ' item.
            AutistiUnitàLocale.Add(Autista)
        Else
            With CType(AutistiUnitàLocale.Item(CInt(SavPosizione)), Autista)
                .Nominativo = Autista.Nominativo
                .DataNascita = Autista.DataNascita
                .NumeroPatente = Autista.NumeroPatente
                .DataRilascio = Autista.DataRilascio
                .Scadenza = Autista.Scadenza
                .CategoriaPatente = Autista.CategoriaPatente
                .CertificatoAbilitazione = Autista.CertificatoAbilitazione
            End With
        End If
        ' PULISCE E RILEGGE
        Autista = Nothing
        Me.Close()
    End Sub

    Private Sub Autisti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Used only to read the selected item's values; the form keeps no reference to it after
        ' loading.
        Dim Autista As New Autista
        Dim N_Nominativo As Short

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        CategoriaPatente.Items.Add("A")
        CategoriaPatente.Items.Add("B")
        CategoriaPatente.Items.Add("C")
        CategoriaPatente.Items.Add("D")
        CategoriaPatente.Items.Add("B-E")
        CategoriaPatente.Items.Add("C-E")
        CategoriaPatente.Items.Add("D-E")

        If (Sistema.ScambioDati = "") Then
            Me.DataNascita.Value = Today
            Me.DataRilascio.Value = Today
            Me.Scadenza.Value = Today
            Inserimento = True
        Else
            SavPosizione = CShort(Sistema.ScambioDati)
            Autista = CType(AutistiUnitàLocale.Item(CInt(SavPosizione)), Autista)
            Nominativo.Text = Autista.Nominativo
            If Autista.DataNascita <> "" Then Me.DataNascita.Value = CDate(Autista.DataNascita)
            NumeroPatente.Text = Autista.NumeroPatente
            If Autista.DataRilascio <> "" Then Me.DataRilascio.Value = CDate(Autista.DataRilascio)
            Me.Scadenza.Value = CDate(Autista.Scadenza)
            ' Selects the list entry whose text equals the stored category, for example "C-E"
            ' gives index 5. If nothing matches, no entry is selected.
            For N_Nominativo = 0 To CShort(CategoriaPatente.Items.Count - 1)
                If Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(CategoriaPatente, N_Nominativo) = Autista.CategoriaPatente Then
                    CategoriaPatente.SelectedIndex = N_Nominativo
                    Exit For
                End If
            Next
            If Autista.CertificatoAbilitazione = True Then
                Me.CertificatoAbilitazione.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                Me.CertificatoAbilitazione.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            Inserimento = False
        End If
        Autista = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Text43_Change()
    End Sub

    Private Sub Nominativo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Nominativo.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' A result of 0 sets Handled, so the key is dropped; any other result replaces the typed
        ' character.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub NumeroPatente_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroPatente.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Same filter as for Nominativo, with the last two arguments swapped.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
