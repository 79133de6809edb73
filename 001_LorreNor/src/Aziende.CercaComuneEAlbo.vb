' Manages input on the company form. Key filters and validation tidy the numeric and postal-code
' fields. Three buttons open a municipality search and copy the chosen postal code, name and
' province into the company, owner or representative fields. An import button fills the form from
' a register company, saves it as a new Azienda, then inserts authorizations and vehicles linked
' to the first local unit in VariabiliCostanti.UnitàLocaliAzienda. The municipality and register
' searches return their choice through Sistema.ScambioDati, which is read after ShowDialog and
' treated as cancelled when empty.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class Aziende
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents _Elenco_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
#End Region
#Region "Metodi Pubblici"
	''' <summary>
	''' Has no getter, so the value is only stored in m_Att_NuovaAzUL.
	''' </summary>
	Public WriteOnly Property Att_NuovaAzUL() As String
		Set(ByVal Value As String)
			m_Att_NuovaAzUL = Value
		End Set
	End Property
#End Region
	''' <summary>
	''' An empty field becomes "0" so the later CShort in cmdAlbo_Click gets a number. Other text
	''' goes through CShort and back, so " 007" becomes "7", and non-numeric text throws. Cancel is
	''' written back unchanged, so focus is never held.
	''' </summary>
	Private Sub AddettiUtenzeDiverse_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles AddettiUtenzeDiverse.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		If AddettiUtenzeDiverse.Text = "" Then
			AddettiUtenzeDiverse.Text = "0"
		Else
			AddettiUtenzeDiverse.Text = VB6.Format(CShort(AddettiUtenzeDiverse.Text), "")
		End If
		eventArgs.Cancel = Cancel
	End Sub
	''' <summary>
	''' Same normalisation as AddettiUtenzeDiverse_Validating: empty gives "0", and other text is
	''' reformatted through CShort.
	''' </summary>
	Private Sub AddettiUtenzeOrdinarie_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles AddettiUtenzeOrdinarie.Validating
		Dim Cancel As Boolean = eventArgs.Cancel
		If AddettiUtenzeOrdinarie.Text = "" Then
			AddettiUtenzeOrdinarie.Text = "0"
		Else
			AddettiUtenzeOrdinarie.Text = VB6.Format(CShort(AddettiUtenzeOrdinarie.Text), "")
		End If
		eventArgs.Cancel = Cancel
	End Sub
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Sistema.CarattereNumerico sees the current text and the key and returns 0 to reject it.
	''' Handled then stops the key from being typed.
	''' </summary>
	Private Sub Cap_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Cap.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		KeyAscii = Sistema.CarattereNumerico(Cap.Text, KeyAscii, 0)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	''' <summary>
	''' Searches the Attivita table of Istat.mdb, starting from the code already typed. An empty
	''' result leaves the field as it was. EndRicerca runs on both paths.
	''' </summary>
	Private Sub cmdCercaCodice_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCercaCodice.Click
		frmRicerca.Ricerca("Istat.mdb", "Attivita", "Codice", "Descrizione", txtCodiceISTAT.Text, "")
		If frmRicerca.rsResult.EOF Then
			frmRicerca.EndRicerca()
			Exit Sub
		End If
		txtCodiceISTAT.Text = frmRicerca.rsResult.Fields("Codice").Value
		frmRicerca.EndRicerca()
	End Sub
	''' <summary>
	''' The postal code is only replaced when the municipality has one, so a code typed by hand
	''' survives. During a new entry the first local unit follows the company's seat.
	''' </summary>
	Private Sub CercaComuneAzienda_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComuneAzienda.Click
		Dim Comuni As New Comune
		Dim UnitàLocale As New UnitàLocale
		Dim Ricerca As New RicercaComuni
		Ricerca.ShowDialog()
		If Not Sistema.ScambioDati = "" Then
			Comuni.Codice = Sistema.ScambioDati
			If Comuni.Esiste Then
				If Not String.IsNullOrEmpty(Comuni.CAP) Then
					Cap.Text = Comuni.CAP
				End If
				Comune.Text = Comuni.Descrizione
				Provincia.Text = Comuni.SiglaProvincia
				If Inserimento Then
					' Collection indexes start at 1, so this is the first local unit. It replaces
					' the new UnitàLocale created above.
					UnitàLocale = VariabiliCostanti.UnitàLocaliAzienda.Item(1)
					' Takes Cap.Text rather than Comuni.CAP, so the unit keeps the form's code
					' when the municipality has none.
					UnitàLocale.Cap = Cap.Text
					UnitàLocale.Comune = Comuni.Descrizione
					UnitàLocale.Provincia = Comuni.SiglaProvincia
					UnitàLocale.IstatComune = Comuni.Codice
				End If
				UnitàLocale = Nothing
			End If
		End If
		Comuni = Nothing
	End Sub
	''' <summary>
	''' Unlike the company search, the postal code is copied even when empty, which clears the
	''' field.
	''' </summary>
	Private Sub CercaComuneRappresentante_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComuneRappresentante.Click
		Dim Comuni As New Comune
		Dim Ricerca As New RicercaComuni
		Ricerca.ShowDialog()
		If Not Sistema.ScambioDati = "" Then
			Comuni.Codice = Sistema.ScambioDati
			If Comuni.Esiste Then
				RappresentanteCap.Text = Comuni.CAP
				RappresentanteComuneResidenza.Text = Comuni.Descrizione
				RappresentanteProvincia.Text = Comuni.SiglaProvincia
			End If
		End If
		Comuni = Nothing
	End Sub
	''' <summary>
	''' Same flow as the representative search, writing to the owner's fields.
	''' </summary>
	Private Sub CercaComuneTitolare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComuneTitolare.Click
		Dim Comuni As New Comune
		Dim Ricerca As New RicercaComuni
		Ricerca.ShowDialog()
		If Not Sistema.ScambioDati = "" Then
			Comuni.Codice = Sistema.ScambioDati
			If Comuni.Esiste Then
				TitolareCap.Text = Comuni.CAP
				TitolareComuneResidenza.Text = Comuni.Descrizione
				TitolareProvincia.Text = Comuni.SiglaProvincia
			End If
		End If
		Comuni = Nothing
	End Sub
	Private Sub cmdAlbo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlbo.Click
		Dim Impresa As New Azienda
		Dim Alboimpresa As New AlboAzienda
		Dim Unitalocale As New UnitàLocale
		Dim AutorAbilit As New Autorizzazione
		Dim UnitaAutorizzata As AlboAutorizzazione
		Dim UnitaMezzi As AlboMezzo
		Dim i As Short
		Dim ElencoSedi As Microsoft.VisualBasic.Collection
		Dim Mezzo As Automezzo
		ElencoSedi = New Microsoft.VisualBasic.Collection
		UnitaAutorizzata = New AlboAutorizzazione
		UnitaMezzi = New AlboMezzo
		Mezzo = New Automezzo
		' When Versione115 is set, the import does nothing.
		If Versione115 Then
			Exit Sub
		End If
		Call RicercaAlbo.ShowDialog()
		If Sistema.ScambioDati = "" Then Exit Sub
		' A non-empty ScambioDati holds the register company's numeric ID.
		Alboimpresa.IDImpresa = CDbl(Sistema.ScambioDati)
		If Not Alboimpresa.Esiste Then Exit Sub
		CodiceAlbo = Alboimpresa.IDImpresa
		RagioneSociale.Text = Alboimpresa.RagioneSociale
		' A nonzero result splits the address around that position. If it returned 9 for "Via Roma
		' 5", the street would be "Via Roma" and the number "5". Zero keeps the whole address as
		' the street and puts "." as the number.
		i = Estrai_NumCivico(Alboimpresa.Indirizzo)
		If i Then
			Indirizzo.Text = VB.Left(Alboimpresa.Indirizzo, i - 1)
			NumeroCivico.Text = Mid(Alboimpresa.Indirizzo, i + 1)
		Else
			Indirizzo.Text = Alboimpresa.Indirizzo
			NumeroCivico.Text = "."
		End If
		Telefono.Text = "."
		Fax.Text = "."
		Cap.Text = Alboimpresa.Cap
		Me.Comune.Text = Alboimpresa.Comune
		Provincia.Text = Alboimpresa.Provincia
		Me.CodiceFiscale.Text = Alboimpresa.CodiceFiscale
		IscrizioneRegistroSmaltitori.Text = Alboimpresa.IscrizioneRegistroSmaltitori
		' Built from the form after the register copy. Fields the register does not supply, such
		' as PartitaIVA, Nazione, owner and representative, keep what the user typed. CShort
		' throws if TotaleAddetti is not numeric.
		Impresa.RagioneSociale = RagioneSociale.Text
		Impresa.Indirizzo = Indirizzo.Text
		Impresa.NumeroCivico = NumeroCivico.Text
		Impresa.Cap = Cap.Text
		Impresa.Comune = Me.Comune.Text
		Impresa.Provincia = Provincia.Text
		Impresa.Nazione = Nazione.Text
		Impresa.Telefono = Telefono.Text
		Impresa.Fax = Fax.Text
		Impresa.CodiceFiscale = Me.CodiceFiscale.Text
		Impresa.PartitaIVA = Me.PartitaIVA.Text
		Impresa.IscrizioneRegistroImprese = IscrizioneRegistroImprese.Text
		Impresa.IscrizioneRegistroSmaltitori = IscrizioneRegistroSmaltitori.Text
		Impresa.DataAutorizzazione = CStr(DataAutorizzazione.Value)
		Impresa.TotaleAddetti = CShort(TotaleAddetti.Text)
		If Mud.CheckState = System.Windows.Forms.CheckState.Checked Then
			Impresa.Mud = True
		Else
			Impresa.Mud = False
		End If
		If TipoAzienda(0).Checked Then
			Impresa.TipoAzienda = Azienda.TipologiaAzienda.TipoAziendaPrivata
		Else
			Impresa.TipoAzienda = Azienda.TipologiaAzienda.TipoComune
		End If
		If chkAutoCalc.CheckState = System.Windows.Forms.CheckState.Checked Then
			Impresa.AutoCalc = 1
		Else
			Impresa.AutoCalc = 0
		End If
		If chkCessata.CheckState = System.Windows.Forms.CheckState.Checked Then
			Impresa.Cessata = 1
		Else
			Impresa.Cessata = 0
		End If
		Impresa.AddettiUtenzeOrdinarie = CShort(AddettiUtenzeOrdinarie.Text)
		Impresa.AddettiUtenzeDiverse = CShort(AddettiUtenzeDiverse.Text)
		Impresa.TitolareCognome = TitolareCognome.Text
		Impresa.TitolareNome = TitolareNome.Text
		Impresa.TitolareIndirizzo = TitolareIndirizzo.Text
		Impresa.TitolareNumeroCivico = TitolareNumeroCivico.Text
		Impresa.TitolareCap = TitolareCap.Text
		Impresa.TitolareComuneResidenza = TitolareComuneResidenza.Text
		Impresa.TitolareProvincia = TitolareProvincia.Text
		Impresa.TitolareNazionalità = TitolareNazionalita.Text
		Impresa.TitolareTelefono = TitolareTelefono.Text
		Impresa.TitolareFax = TitolareFax.Text
		Impresa.RappresentanteCognome = RappresentanteCognome.Text
		Impresa.RappresentanteNome = RappresentanteNome.Text
		Impresa.RappresentanteIndirizzo = RappresentanteIndirizzo.Text
		Impresa.RappresentanteNumeroCivico = RappresentanteNumeroCivico.Text
		Impresa.RappresentanteCap = RappresentanteCap.Text
		Impresa.RappresentanteComuneResidenza = RappresentanteComuneResidenza.Text
		Impresa.RappresentanteProvincia = RappresentanteProvincia.Text
		Impresa.RappresentanteNazionalità = RappresentanteNazionalita.Text
		Impresa.RappresentanteTelefono = RappresentanteTelefono.Text
		Impresa.RappresentanteFax = RappresentanteFax.Text
		Unitalocale = VariabiliCostanti.UnitàLocaliAzienda.Item(1)
		' The first unit is only overwritten while its name still equals DicUnitàPrincipale. The
		' ISTAT municipality code is looked up by the municipality's name.
		If Unitalocale.NomeInsediamento = Me.DicUnitàPrincipale Then
			Unitalocale.NomeInsediamento = Alboimpresa.RagioneSociale
			i = Estrai_NumCivico(Alboimpresa.Indirizzo)
			If i Then
				Unitalocale.Indirizzo = VB.Left(Alboimpresa.Indirizzo, i - 1)
				Unitalocale.NumeroCivico = Mid(Alboimpresa.Indirizzo, i + 1)
			Else
				Unitalocale.Indirizzo = Alboimpresa.Indirizzo
				Unitalocale.NumeroCivico = "."
			End If
			Unitalocale.Cap = Alboimpresa.Cap
			Unitalocale.Comune = Alboimpresa.Comune
			Unitalocale.IstatComune = FunzioniArchivi.IstatComuni(Alboimpresa.Comune)
			Unitalocale.Provincia = Alboimpresa.Provincia
			Unitalocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrasporto
		End If
		Impresa.ListaUnitàLocali = VariabiliCostanti.UnitàLocaliAzienda
		' The whole unit collection is saved with the company as an insertion. If that fails, no
		' authorizations or vehicles are added.
		If Not Impresa.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento) Then Exit Sub
		' ------------INSERIMENTO AUTORIZZAZIONI
		For Each UnitaAutorizzata In Alboimpresa.ListaUnitàLocali()
			' This condition does not depend on the loop item. With no registration number, no
			' authorization is inserted for any unit.
			If Not Alboimpresa.IscrizioneRegistroSmaltitori & "" = "" Then
				AutorAbilit.Riferimento = -1
				' The same AutorAbilit object is reused for every unit. Each insert is linked to
				' the first local unit, not to the register unit.
				AutorAbilit.UnitàLocale = Unitalocale.Riferimento
				AutorAbilit.TipoAutorizzazione = Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrasporto
				AutorAbilit.NumeroAutorizzazione = Alboimpresa.IscrizioneRegistroSmaltitori
				AutorAbilit.InizioValidità = "15/05/2000"
				AutorAbilit.Scadenza = "15/05/2000"
				' The first character of the category picks TipoRifiuto, so a category starting
				' with "4" gives 103. Any other start falls to 102, the same as "5".
				Select Case VB.Left(UnitaAutorizzata.Categoria, 1)
					Case "2"
						AutorAbilit.TipoRifiuto = 104
					Case "3"
						AutorAbilit.TipoRifiuto = 105
					Case "4"
						AutorAbilit.TipoRifiuto = 103
					Case "5"
						AutorAbilit.TipoRifiuto = 102
					Case "6"
						AutorAbilit.TipoRifiuto = 106
					Case Else
						AutorAbilit.TipoRifiuto = 102
				End Select
				AutorAbilit.Regione = "LOMBARDIA"
				AutorAbilit.QuantitàMassima = 0
				AutorAbilit.Inserisci()
			End If
		Next UnitaAutorizzata
		' ------------INSERIMENTO MEZZI
		ElencoSedi = Nothing
		' Vehicles are fetched by the register company's ID, which is converted from Double to a
		' number with Val.
		ElencoSedi = FunzioniArchivi.ListaAlboMezzi(Val(CStr(Alboimpresa.IDImpresa)))
		' One Automezzo is inserted per register vehicle, reusing the same Mezzo object. All
		' vehicles are tied to the first local unit.
		For Each UnitaMezzi In ElencoSedi
			If Not Alboimpresa.IscrizioneRegistroSmaltitori & "" = "" Then
				Mezzo.Riferimento = -1
				Mezzo.UnitàLocale = Unitalocale.Riferimento
				' Impresa.IscrizioneRegistroSmaltitori was copied from the register through the
				' form, so it matches the number tested above.
				Mezzo.NumeroAutorizzazione = Impresa.IscrizioneRegistroSmaltitori
				Mezzo.Targa = UnitaMezzi.Targa
				Mezzo.TipoAutomezzo = UnitaMezzi.MezzoTipo
				Mezzo.Scadenza = "15/05/2000"
				Mezzo.Inserisci()
			End If
		Next UnitaMezzi
		Unitalocale = Nothing
		' Clearing Inserimento ends the new-entry mode before the form closes.
		Inserimento = False
		Me.Close()
	End Sub
	Private Sub Comune_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Comune.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Sistema.CarattereAlfanumerico returns 0 for a rejected key, and Handled then stops it
		' from being typed.
		KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
End Class
