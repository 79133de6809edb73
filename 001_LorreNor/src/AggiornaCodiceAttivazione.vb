' Lets the user view or enter a 16-character activation code split across four text boxes, and
' generates a station ID when none is stored. Confirm checks the code through Cifratura, makes
' sure it matches the station ID shown, and stores it in the registry. Renew replaces the station
' ID and unlocks the boxes for a new code. Sistema.ScambioDati is state shared with the caller:
' "NEWCODE" on entry keeps the boxes empty, and it becomes "END" on cancel or "" on confirm.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Friend Class AggiornaCodiceAttivazione
    Inherits System.Windows.Forms.Form
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click

        ' Only the "NEWCODE" request is turned into "END" on cancel, so the caller can tell an
        ' abandoned new-code request from a completed one.
        If Sistema.ScambioDati = "NEWCODE" Then
            Sistema.ScambioDati = "END"
        End If

        Me.Close()
    End Sub

    Private Sub CodiceAttivazione_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CodiceAttivazione.TextChanged
        Dim Index As Short = CodiceAttivazione.GetIndex(eventSender)

        ' When a box reaches its MaxLength, a simulated Tab moves focus to the next box so the
        ' code can be typed in one go.
        If Len(CodiceAttivazione.Item(Index).Text) = CodiceAttivazione.Item(Index).MaxLength Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
        End If

        ' Confirm is enabled only while all four boxes hold non-blank text; exact lengths are
        ' checked later in Conferma_Click.
        Conferma.Enabled = Trim(CodiceAttivazione.Item(0).Text) <> "" And Trim(CodiceAttivazione.Item(1).Text) <> "" And Trim(CodiceAttivazione.Item(2).Text) <> "" And Trim(CodiceAttivazione.Item(3).Text) <> ""
    End Sub

    Private Sub CodiceAttivazione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CodiceAttivazione.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = CodiceAttivazione.GetIndex(eventSender)

        ' Lowercase input is folded to uppercase before filtering, so typing "a" yields "A".
        KeyAscii = Asc(UCase(Chr(KeyAscii)))

        Select Case KeyAscii
            ' Enter is swallowed and turned into a Tab, moving to the next box instead of
            ' submitting.
            Case System.Windows.Forms.Keys.Return
                KeyAscii = 0
                System.Windows.Forms.SendKeys.Send("{TAB}")
            ' Backspace and digits pass unchanged, and uppercase letters fall through the next
            ' case untouched; anything else beeps and is dropped.
            Case System.Windows.Forms.Keys.Back, Asc("0") To Asc("9")
            Case Asc("A") To Asc("Z")
            Case Else
                Beep()
                KeyAscii = 0
        End Select

        ' In a full box, every accepted key except Backspace is dropped, so the text cannot grow
        ' past MaxLength.
        If KeyAscii <> 0 And KeyAscii <> System.Windows.Forms.Keys.Back And Len(CodiceAttivazione.Item(Index).Text) = CodiceAttivazione.Item(Index).MaxLength Then
            KeyAscii = 0
        End If

        ' A zeroed key also sets Handled, so the control ignores it instead of inserting a
        ' character.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Cifra As New Cifratura

        ' In read-only mode the code is neither validated nor stored; only the mode setting below
        ' is saved.
        If Me.chkReadOnlyMode.Checked = False Then

            Dim i As Short
            For i = 0 To 3
                ' Each segment must be exactly four characters, giving 4 x 4 = 16 in total.
                If Len(CodiceAttivazione(i).Text) <> 4 Then
                    Beep()
                    MsgBox("Il codice di attivazione deve essere composto da 4 stringhe di 4 caratteri ciascuna contenenti lettere maiuscole oppure numeri !", MsgBoxStyle.Critical, Me.Text)
                    Exit Sub
                End If
            Next i

            Cifra.CodiceAttivazione = CodiceAttivazione.Item(0).Text & CodiceAttivazione.Item(1).Text & CodiceAttivazione.Item(2).Text & CodiceAttivazione.Item(3).Text
            If Cifra.VerificaCodiceAttivazione(False) = False Then
                Beep()
                MsgBox("Il codice di attivazione indicato non è un codice valido !", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If


            ' The key recovered from the code must equal the station ID shown, with spaces
            ' removed, so a code for another station is rejected even if it passes verification.
            If Cifra.ChiaveCliente <> Replace(Me.Codice.Text, " ", "") Then
                Beep()
                MsgBox("Il codice di attivazione indicato non è un codice valido !", MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If

            Dim ReturnValue As Boolean
            Dim Value As String
            Dim Key As String

            Key = "ACTIVATIONCODE"
            Value = Me.CodiceAttivazione.Item(0).Text & Me.CodiceAttivazione.Item(1).Text & Me.CodiceAttivazione.Item(2).Text & Me.CodiceAttivazione.Item(3).Text

            ReturnValue = Registro_Scrivi(Key, Value)
            MsgBox("Aggiornamento Licenza effettuato con Successo." & vbNewLine & "Per rendere effettiva l'attivazione chiudere il programma.", MsgBoxStyle.Information, Me.Text)

        End If

        ' The read-only mode choice is saved on every confirm, whichever branch ran above.
        Call FileConfigurazione.Scrivi("Configurazione", "ReadOnlyMode", Me.chkReadOnlyMode.Checked.ToString())
        Cifra = Nothing

        If Sistema.ScambioDati = "NEWCODE" Then
            Sistema.ScambioDati = ""
        End If
        Me.Close()
    End Sub

    Private Sub AggiornaCodiceAttivazione_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.cmdRenew.Enabled = True
        Dim Codice As String
        Dim ID As String

        Dim Cifra As New Cifratura

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Call Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ID = Registro_Leggi("IDSTATION")
        ' A station ID is generated and stored only on first use; after that the stored one is
        ' reused.
        If ID = "" Then
            'generazione nuovo ID Stazione
            ID = Cifra.CalcolaIDStazione
            Call Registro_Scrivi("IDSTATION", ID)
        End If

        Me.Codice.Text = ID
        Codice = Registro_Leggi("ACTIVATIONCODE")

        ' A new-code request leaves the boxes empty and editable even if a code is stored.
        If Sistema.ScambioDati = "NEWCODE" Then
            'devo rigenerare una nuova chiave

        ElseIf Codice <> "" Then
            ' The stored code is split at positions 1, 5, 9 and 13, e.g. "ABCD1234EFGH5678"
            ' becomes ABCD, 1234, EFGH and 5678.
            Me.CodiceAttivazione.Item(0).Text = Mid(Codice, 1, 4)
            Me.CodiceAttivazione.Item(1).Text = Mid(Codice, 5, 4)
            Me.CodiceAttivazione.Item(2).Text = Mid(Codice, 9, 4)
            Me.CodiceAttivazione.Item(3).Text = Mid(Codice, 13, 4)

            ' An existing code is shown locked, with a different background, until the user renews
            ' it.
            Me.CodiceAttivazione(0).ReadOnly = True
            Me.CodiceAttivazione(1).ReadOnly = True
            Me.CodiceAttivazione(2).ReadOnly = True
            Me.CodiceAttivazione(3).ReadOnly = True

            Me.CodiceAttivazione(0).BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            Me.CodiceAttivazione(1).BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            Me.CodiceAttivazione(2).BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
            Me.CodiceAttivazione(3).BackColor = System.Drawing.ColorTranslator.FromOle(&HF0F0F0)
        End If

        ' Setting Checked here can raise chkReadOnlyMode_CheckedChanged during load, which may
        ' show its message if no full code is present.
        Me.chkReadOnlyMode.Checked = FileConfigurazione.LeggiBool("Configurazione", "ReadOnlyMode")

        Cifra = Nothing
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        System.Diagnostics.Process.Start("http://www.licenze.example/download/attiva-licenza")
    End Sub

    Private Sub cmdRenew_Click(sender As Object, e As EventArgs) Handles cmdRenew.Click
        Dim result As DialogResult
        Dim Cifra As New Cifratura
        Dim ID As String

        ' Button2 (No) is the default button, so pressing Enter does not start the irreversible
        ' renewal.
        result = MessageBox.Show("L'operazione di rinnovo è irreversibile, sarà necessario procedere all'attivazione del software richiedendo una nuova chiave di attivazione.", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If result = Windows.Forms.DialogResult.No Then Exit Sub

        Me.CodiceAttivazione(0).Text = String.Empty
        Me.CodiceAttivazione(1).Text = String.Empty
        Me.CodiceAttivazione(2).Text = String.Empty
        Me.CodiceAttivazione(3).Text = String.Empty

        Me.CodiceAttivazione(0).ReadOnly = False
        Me.CodiceAttivazione(1).ReadOnly = False
        Me.CodiceAttivazione(2).ReadOnly = False
        Me.CodiceAttivazione(3).ReadOnly = False

        Me.CodiceAttivazione(0).BackColor = System.Drawing.SystemColors.Window
        Me.CodiceAttivazione(1).BackColor = System.Drawing.SystemColors.Window
        Me.CodiceAttivazione(2).BackColor = System.Drawing.SystemColors.Window
        Me.CodiceAttivazione(3).BackColor = System.Drawing.SystemColors.Window

        'generazione nuovo ID Stazione
        ID = Cifra.CalcolaIDStazione
        Call Registro_Scrivi("IDSTATION", ID)

        Me.Codice.Text = ID

    End Sub

    Private Sub chkReadOnlyMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkReadOnlyMode.CheckedChanged


        ' With a full 16-character code, Confirm follows the checkbox; otherwise the box still
        ' toggles but the user is told a code is required.
        If LicenseCodeHasValue() Then
            Me.Conferma.Enabled = Me.chkReadOnlyMode.Checked
        Else
            MsgBox("Per abilitare questa modalità occorre inserire il codice della licenza scaduta.", MsgBoxStyle.OkOnly, "Modalità sola lettura")
        End If

    End Sub

    Private Function LicenseCodeHasValue() As Boolean
        ' The sum of the four lengths must be 16, e.g. 4+4+4+4.
        Return CodiceAttivazione.Item(0).Text.Length + CodiceAttivazione.Item(1).Text.Length + CodiceAttivazione.Item(2).Text.Length + CodiceAttivazione.Item(3).Text.Length = 16
    End Function
End Class
