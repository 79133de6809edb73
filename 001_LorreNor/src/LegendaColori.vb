Option Strict Off
Option Explicit On

''' <summary>
''' Explains the colours the program gives to fields and list rows. The lists of the main window
''' use no colours of their own (only their plain backgrounds); the colours explained are those
''' set by the edit forms, the transport calendar and the invoice forms. Each row shows a sample
''' in the colour and its meaning.
''' </summary>
Partial Friend Class LegendaColori

    Private Sub LegendaColori_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' The yellow of the mandatory fields set in the edit forms' designers (255, 255, 128), and
        ' by Aziende on the fields the MUD needs when the company keeps the MUD.
        AggiungiVoce("Campo giallo", Color.FromArgb(255, 255, 128), Color.Black, _
                     "Dato obbligatorio (nelle Aziende con MUD: dato obbligatorio per il MUD)")
        ' The grey (224, 224, 224) of fields that are filled by a search or not in use.
        AggiungiVoce("Campo grigio", Color.FromArgb(224, 224, 224), Color.Black, _
                     "Dato non modificabile: si compila con la ricerca (pulsante ...) o non è richiesto")
        ' Calendario colours each appointment by its Stato: C da fare, F fatta, A annullata.
        AggiungiVoce("Testo nero", Color.White, Color.Black, "Calendario Trasporti: trasporto da fare")
        AggiungiVoce("Testo verde", Color.White, Color.MediumSeaGreen, "Calendario Trasporti: trasporto eseguito")
        AggiungiVoce("Testo rosso", Color.White, Color.Red, "Calendario Trasporti: trasporto annullato")
        ' FormFattura and FormFatturaEdit shade the unit the invoice is made out to.
        AggiungiVoce("Riga grigia", Color.LightGray, Color.Black, "Fatture: unità locale intestataria della fattura")

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds one row whose first cell is drawn in the colours explained.
    ''' </summary>
    Private Sub AggiungiVoce(ByVal Esempio As String, ByVal Sfondo As Color, ByVal Carattere As Color, ByVal Significato As String)
        Dim Voce As New ListViewItem(Esempio)

        ' Each cell keeps its own colours, so only the sample cell is coloured.
        Voce.UseItemStyleForSubItems = False
        Voce.BackColor = Sfondo
        Voce.ForeColor = Carattere
        Voce.SubItems.Add(Significato)
        lvLegenda.Items.Add(Voce)
    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

End Class
