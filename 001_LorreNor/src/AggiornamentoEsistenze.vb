Option Strict Off
Option Explicit On

''' <summary>
''' Edits the initial stock of one waste at one site for the competence year. It is opened from
''' EsistenzeIniziali through its default instance: Sistema.ScambioDati holds the site reference
''' and the waste is the focused row of EsistenzeIniziali.Elenco (column 1 reference, column 2
''' code, column 3 current quantity). A quantity of 0 removes the stock row.
''' </summary>
Friend Class AggiornamentoEsistenze
    Inherits System.Windows.Forms.Form

    Private SavUnitàLocale As Short
    Private SavRifiuto As Short

    ''' <summary>
    ''' The default instance is shown again for each row, so the fields are filled every time the
    ''' form becomes visible, not only on the first load.
    ''' </summary>
    Private Sub AggiornamentoEsistenze_VisibleChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.VisibleChanged
        If Not Me.Visible Then Exit Sub

        Dim UL As New UnitàLocale
        Dim Riga As ListViewItem = EsistenzeIniziali.Elenco.FocusedItem

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        SavUnitàLocale = CShort(Sistema.ScambioDati)
        UL.Riferimento = SavUnitàLocale
        If UL.Esiste Then
            lblUnitàLocale.Text = UL.NomeInsediamento
        End If
        UL = Nothing

        SavRifiuto = CShort(Riga.SubItems(1).Text)
        lblRifiuto.Text = Riga.SubItems(2).Text & " - " & Riga.Text
        If Riga.SubItems.Count > 3 Then
            Quantita.Text = Riga.SubItems(3).Text
        Else
            Quantita.Text = ""
        End If
        Label3.Text = "Esistenza iniziale anno " & CStr(GetAnnoCompetenza())
        Me.ActiveControl = Quantita
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Es As New EsistenzaMagazzino

        ' An empty field means no stock.
        If Trim(Quantita.Text) <> "" And Not IsNumeric(Quantita.Text) Then
            MsgBox("La quantità indicata non è valida.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Es.UnitàLocale = SavUnitàLocale
        Es.Rifiuto = SavRifiuto
        If Trim(Quantita.Text) = "" Then
            Es.Esistenza = 0
        Else
            Es.Esistenza = CDec(Quantita.Text)
        End If
        ' Aggiorna writes the year in ANNO_COMP and shows its own messages on failure.
        If Es.Aggiorna() Then
            Me.Close()
        End If
        Es = Nothing
    End Sub

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Quantita_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quantita.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        KeyAscii = Sistema.CarattereNumerico(Quantita.Text, KeyAscii, -1)
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
