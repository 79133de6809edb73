''' <summary>
''' Editor of one vehicle of the site being edited in UnitàLocali. It works on the in-memory list
''' AutomezziUnitàLocale, like Autisti does for drivers; the site's save writes the list to the
''' AUTOMEZZI table. An empty Sistema.ScambioDati means a new vehicle, otherwise it holds the
''' vehicle's position in the list.
''' </summary>
Friend Class Automezzi
    Inherits System.Windows.Forms.Form
    Private Inserimento As Boolean
    Private SavPosizione As Short

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        ' ANNULLA
        Me.Close()
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Automezzo As New Automezzo
        ' CONFERMA
        If Inserimento = True Then
            ' A new vehicle gets its reference from the CAUTOMEZ counter when it is inserted.
            Automezzo.Riferimento = -1
        Else
            Automezzo = CType(AutomezziUnitàLocale.Item(CInt(SavPosizione)), Automezzo)
        End If
        Automezzo.Targa = Me.Targa.Text
        Automezzo.TipoAutomezzo = Me.TipoAutomezzo.Text
        Automezzo.NumeroAutorizzazione = Me.NumeroAutorizzazione.Text
        ' Empty or non-numeric weights are stored as 0.
        Automezzo.PortataMassima = CInt(Val(Me.PortataMassima.Text))
        Automezzo.Tara = CInt(Val(Me.Tara.Text))
        ' Stored as text in the current culture's date format, as Autisti does.
        Automezzo.Scadenza = CStr(Me.Scadenza.Value.Date)
        ' CONTROLLA DATI
        If Automezzo.ControllaDati() = False Then Exit Sub
        ' INSERIMENTO
        If Inserimento = True Then
            AutomezziUnitàLocale.Add(Automezzo)
        End If
        Automezzo = Nothing
        Me.Close()
    End Sub

    Private Sub Automezzi_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Automezzo As New Automezzo

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' The list is editable: other types can be typed. The trailer names are the ones
        ' Automezzo.IsRimorchio recognises.
        TipoAutomezzo.Items.Add("Autocarro")
        TipoAutomezzo.Items.Add("Autoarticolato")
        TipoAutomezzo.Items.Add("Autotreno")
        TipoAutomezzo.Items.Add("Autocisterna")
        TipoAutomezzo.Items.Add("Trattore Stradale")
        TipoAutomezzo.Items.Add("Rimorchio")
        TipoAutomezzo.Items.Add("Semirimorchio")
        TipoAutomezzo.Items.Add("Semirimorchio a Cisterna")

        If (Sistema.ScambioDati = "") Then
            Me.Scadenza.Value = Today
            Inserimento = True
        Else
            SavPosizione = CShort(Sistema.ScambioDati)
            Automezzo = CType(AutomezziUnitàLocale.Item(CInt(SavPosizione)), Automezzo)
            Targa.Text = Automezzo.Targa
            TipoAutomezzo.Text = Automezzo.TipoAutomezzo
            NumeroAutorizzazione.Text = Automezzo.NumeroAutorizzazione
            PortataMassima.Text = CStr(Automezzo.PortataMassima)
            Tara.Text = CStr(Automezzo.Tara)
            ' A missing or unreadable deadline shows today.
            If IsDate(Automezzo.Scadenza) Then
                Me.Scadenza.Value = CDate(Automezzo.Scadenza)
            Else
                Me.Scadenza.Value = Today
            End If
            Inserimento = False
        End If
        Automezzo = Nothing
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Targa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Targa.KeyPress, NumeroAutorizzazione.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Plates and permit numbers: no spaces, upper case.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Peso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles PortataMassima.KeyPress, Tara.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' Whole kilograms only.
        KeyAscii = Sistema.CarattereNumerico(DirectCast(eventSender, TextBox).Text, KeyAscii, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
End Class
