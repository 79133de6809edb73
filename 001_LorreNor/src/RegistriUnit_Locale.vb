' Dialog for choosing a local unit and saving its register number. The search button opens
' RicercaUnitàLocali with two FunzioniArchivi filters switched on only while it is shown, then
' reads the chosen reference from Sistema.ScambioDati, loads that UnitàLocale and keeps its
' Riferimento in SavRiferimento. Confirm writes the typed number for that saved reference and
' closes only when AggiornaNumeroRegistro returns True. The number box refuses input until a unit
' name is shown.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class RegistriUnitàLocale
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reference of the unit last found by the search. Conferma_Click uses this value rather than
    ''' reading anything back from the unit text box.
    ''' </summary>
    Dim SavRiferimento As Short

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
        Dim RT As New UnitàLocale

        'Setto le var. pubbliche per far uscire dalla lista solo le
        'ditte che hanno scaricato tutto l'alluminio
        'posseduto negli ultimi registri di carico/scarico
        FunzioniArchivi.FiltroCessate = True
        FunzioniArchivi.FiltroStampaReg = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()

        'Resetto le var. pubbliche
        FunzioniArchivi.FiltroStampaReg = False
        ' The flags are cleared as soon as ShowDialog returns, so they affect only this search.
        FunzioniArchivi.FiltroCessate = False

        'Uscita con Annullamento
        If Sistema.ScambioDati <> "" Then
            ' An empty exchange value is taken as a cancelled search and leaves the form
            ' unchanged.
            RT.Riferimento = CShort(Sistema.ScambioDati)
            If RT.Esiste = True Then
                ' The unit text is filled only here, together with SavRiferimento, so
                ' Conferma_Click can treat a non-empty unit text as proof that a unit was found.
                SavRiferimento = RT.Riferimento
                '-------------------------------------
                'Riporto il Numero di Registri sulla
                'casella dei Numeri di Registro
                '-------------------------------------
                Me.UnitàLocale.Text = RT.NomeInsediamento
                Me.NumeroRegistro.Text = VB6.Format(RT.NumeroRegistro)
            End If
        End If
        RT = Nothing
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim RT As New UnitàLocale

        '-------------------------------------
        'Verifico che siano inserite le
        'variabili indispensabili al
        'caricamento del numero di registro
        '-------------------------------------
        If Me.UnitàLocale.Text = "" Then
            Beep()
        Else
            RT.Riferimento = SavRiferimento
            ' CInt converts the typed text, which the KeyPress filter limits to what
            ' CarattereNumerico accepts.
            RT.NumeroRegistro = CInt(Me.NumeroRegistro.Text)

            If RT.AggiornaNumeroRegistro = True Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub RegistriUnitàLocale_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NumeroRegistro_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroRegistro.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If Me.UnitàLocale.Text = "" Then
            Beep()
            KeyAscii = 0
        Else
            ' CarattereNumerico gets the current text and the key, and a returned 0 is treated
            ' below as a rejected key.
            KeyAscii = Sistema.CarattereNumerico(Me.NumeroRegistro.Text, KeyAscii, 0)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            ' Changing KeyChar to Chr(0) alone would still pass a character, so Handled is what
            ' stops the key from reaching the box.
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub NumeroRegistro_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles NumeroRegistro.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' An empty box becomes "0", and any other value is normalised through CInt, so "0042"
        ' becomes "42".
        If NumeroRegistro.Text = "" Then
            NumeroRegistro.Text = "0"
        Else
            NumeroRegistro.Text = VB6.Format(CInt(NumeroRegistro.Text))
        End If
        ' Cancel is written back unchanged, so this handler never keeps focus in the box.
        eventArgs.Cancel = Cancel
    End Sub

End Class
