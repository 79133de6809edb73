''' <summary>
''' Shows a licence expiry notice: on load it checks the stored activation code and, when the
''' licence is no longer valid, swaps in expired-licence messages and leaves "NEWCODE" in
''' Sistema.ScambioDati for whatever opened the form.
''' </summary>
Friend Class AvvisoScadenzaNew
	Inherits System.Windows.Forms.Form
	
	Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
		Me.Close()

	End Sub
	
	Private Sub AvvisoScadenza_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim gcf As New Cifratura
        gcf.CodiceAttivazione = Registro_Leggi("ACTIVATIONCODE")
        gcf.VerificaCodiceAttivazione(False)
        If Not gcf.IsValidLicense() Then
            Mess01.Text = "Licenza scaduta"
            Mess03.Text = "La licenza per l’utilizzo di LorreNor è scaduta il:"
            Mess05.Text = "Pertanto non è più possibile continuare ad utilizzare questa versione di LorreNor"
            Mess06.Visible = False : Mess07.Visible = False
            Sistema.ScambioDati = "NEWCODE"
        End If

        Mess04.Text = gcf.ScadenzaContratto
        ' Counts today as a day left, so a deadline tomorrow shows 2 and one due today shows 1.
        Mess07.Text = CStr(DateDiff(DateInterval.Day, Now.Date, gcf.ScadenzaContratto) + 1)

        Beep()
        Cursor.Current = Windows.Forms.Cursors.Default
	End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        ' Sets the same marker as an expired licence, then closes.
        Sistema.ScambioDati = "NEWCODE"
        Me.Close()
    End Sub
End Class
