' Warning form shown when the software's support contract or its unlicensed usage period has run
' out. On load it picks the title and message text from Sistema.ScambioDati and lays the labels
' over the background image. On close it can store a date one month ahead under the "Avviso" key
' of the configuration.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class AvvisoScadenza
	Inherits System.Windows.Forms.Form
	
	Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
		Dim sResp As String
		' Date one month from today, formatted by CStr using the current locale; from 31 January,
		' DateAdd gives the last day of February.
		sResp = CStr(DateAdd(Microsoft.VisualBasic.DateInterval.Month, 1, Today))
		' The date is written only if the box is ticked; otherwise nothing is saved.
		If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            FileConfigurazione.Scrivi("Configurazione", "Avviso", sResp)
		End If
		Me.Close()
	End Sub
	
	Private Sub AvvisoScadenza_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Puts the form 1000 twips from the left and top, converted to pixels.
		Me.Left = CInt(VB6.TwipsToPixelsX(1000))
        Me.Top = CInt(VB6.TwipsToPixelsY(1000))
		' Exact, case-sensitive match; any other value gets the licence text.
		If Sistema.ScambioDati = "SCADUTO" Then
			Me.Check1.Visible = True
			Me.Text = "Avviso di Scadenza dell'Assistenza all'uso"
			Me.MessaggioAvviso1.Text = "Il contratto che regola l'Assistenza all'uso del software risulta essere scaduto."
			Me.MessaggioAvviso2.Text = "Si consiglia di contattare il proprio rivenditore per Rinnovare tale contratto ed ottenere il nuovo codice di attivazione,  tramite tale codice sarà possibile Riprendere ad ottenere Supporto per l'uso del prodotto."
		Else
			Me.Text = "Avviso di Scadenza della Licenza di Utilizzo"
			Me.MessaggioAvviso1.Text = "Il periodo di utilizzo Senza Licenza d'uso del software risulta essere scaduto."
			Me.MessaggioAvviso2.Text = "Si consiglia di contattare il proprio rivenditore per Attivare il contratto ed ottenere il codice di attivazione,  tramite tale codice sarà possibile Riprendere ad Utilizzare il prodotto."
		End If
		' A transparent back colour shows the parent control, so each label is moved onto Image1
		' to show the picture behind its text.
		Label1.Parent = Image1
		Label1.BackColor = System.Drawing.Color.Transparent
		Label1.BringToFront()
		MessaggioAvviso1.Parent = Image1
		MessaggioAvviso1.BackColor = System.Drawing.Color.Transparent
		MessaggioAvviso1.BringToFront()
		MessaggioAvviso2.Parent = Image1
		MessaggioAvviso2.BackColor = System.Drawing.Color.Transparent
		MessaggioAvviso2.BringToFront()
		Label3.Parent = Image1
		Label3.BackColor = System.Drawing.Color.Transparent
		Label3.BringToFront()
		Beep()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
End Class
