' Edits the parameter focused in the ParametriSistema list. Load reads the parameter's value and
' type, fills the text box with a format and length limit, and sets the two flags that the key
' filter checks before it filters keystrokes through Sistema.CarattereNumerico. Confirm converts
' the text back using the same grouping of types, writes it with ScriviParametro, then sets the
' list window's Funzione text before closing. Both handlers need Elenco.FocusedItem to still point
' at the same item.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class ModificaParametroSistema
	Inherits System.Windows.Forms.Form

	Private Const CancellaElemento As String = "(Nessun Dato)"
	''' <summary>
	''' Set only in Load and read by the key filter; when False every typed character passes
	''' unchanged.
	''' </summary>
	Private CampoNumero As Boolean
	Private AccettaVirgola As Boolean
	Private MassimoContatore As String
	Private TabCodice(1000) As String

	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		Me.Close()
	End Sub

	Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
    Dim Nome As String = ParametriSistema.Elenco.FocusedItem.Name
    Select Case FunzioniParametri.TipologiaParametro(Nome)
      ' Empty text is written as 0; otherwise CInt rounds and throws on text that isn't a number.
      Case Parametro.TipoParametro.Contatore, Parametro.TipoParametro.Numerico: 
				If Trim(lValore.Text) = "" Then
          FunzioniParametri.ScriviParametro(Nome, 0, True)
	      Else
          FunzioniParametri.ScriviParametro(Nome, CInt(lValore.Text), True)
				End If
      Case Parametro.TipoParametro.SiNo, Parametro.TipoParametro.Data, Parametro.TipoParametro.Mese, Parametro.TipoParametro.Percentuale:
	      If Trim(lValore.Text) = "" Then
          FunzioniParametri.ScriviParametro(Nome, 0, True)
        Else
          ' CSng keeps the decimals that Load shows with its "0.00" format.
          FunzioniParametri.ScriviParametro(Nome, CSng(lValore.Text), True)
        End If
      Case Else
        FunzioniParametri.ScriviParametro(Nome, lValore.Text, True)
		End Select
		' tolgo le modifiche
		ParametriSistema.Funzione.Text = "Leggi Dati"
    Me.Close()
	End Sub

	Private Sub ModificaParametroSistema_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Ritorno As Object
		' inizializo i records
		Cursor.Current = Cursors.WaitCursor
    Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
    lSezione.Text = ParametriSistema.Sezioni.SelectedNode.Text
    lParametro.Text = ParametriSistema.Elenco.FocusedItem.Text
    CampoNumero = False
		AccettaVirgola = False
    Ritorno = FunzioniParametri.LeggiParametro(ParametriSistema.Elenco.FocusedItem.Name)
	  Select Case FunzioniParametri.TipologiaParametro(ParametriSistema.Elenco.FocusedItem.Name)
      Case Parametro.TipoParametro.SiNo, Parametro.TipoParametro.Data, Parametro.TipoParametro.Mese, Parametro.TipoParametro.Percentuale:
        PannelloParametro.Visible = True
        ' Two decimals within a five-character limit, so for example 12.5 shows as "12.50".
        lValore.Text = VB6.Format(Ritorno, "0.00")
        lValore.MaxLength = 5
        CampoNumero = True
        AccettaVirgola = True
      Case Parametro.TipoParametro.Contatore, Parametro.TipoParametro.Numerico:
        PannelloParametro.Visible = True
        lValore.Text = VB6.Format(Ritorno, "0")
        ' Column 2 of the list row holds the field length; CShort throws if that text isn't
        ' numeric.
        lValore.MaxLength = CShort(ParametriSistema.Elenco.FocusedItem.SubItems(2).Text)
        CampoNumero = True
	    Case Else
        PannelloParametro.Visible = True
        lValore.Text = Ritorno
        lValore.MaxLength = CShort(ParametriSistema.Elenco.FocusedItem.SubItems(2).Text)
	  End Select
	  Cursor.Current = Cursors.Default
	End Sub

  Private Sub lValore_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lValore.KeyPress
    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    If CampoNumero = True Then
		  If AccettaVirgola = True Then
        KeyAscii = Sistema.CarattereNumerico(lValore.Text, KeyAscii, -1)
      Else
        KeyAscii = Sistema.CarattereNumerico(lValore.Text, KeyAscii, 0)
      End If
	  End If
	  eventArgs.KeyChar = Chr(KeyAscii)
	  ' A code of 0 marks the key as handled, so the text box discards it.
	  If KeyAscii = 0 Then eventArgs.Handled = True
  End Sub

End Class
