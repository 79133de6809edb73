' Form that builds a filtered equipment list report and either previews or prints it. On load it
' fills the type combo with "code - description" entries from a recordset and disables printing in
' demo mode. The unit search opens a lookup dialog, reads the chosen reference from
' Sistema.ScambioDati, and keeps both the unit's name (shown) and its code (CodUnitàLocale).
' Preview and Print both call PreparaReport, which turns the current choices into a selection
' formula for the shared report module. Annulla clears every filter back to "all".
Partial Friend Class StampaElencoAttrezzature

	''' <summary>
	''' Used in the filter only when the unit text box is non-empty, so the name and the code must
	''' be set and cleared together.
	''' </summary>
	Dim CodUnitàLocale As Short
	Dim ListaTipiAtt As DAO.Recordset

	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		Me.TipoStampa.Item(0).Checked = True
		Me.UnitàLocale.Item(0).Text = ""
		CodUnitàLocale = 0
		Me.TipoAttrezzatura.SelectedIndex = -1
	End Sub

	Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
		Call PreparaReport(False)
	End Sub

	Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
		Dim UnitàSelezionata As UnitàLocale
		Dim Index As Short = Me.CercaUnitàLocale.GetIndex(eventSender)

		UnitàSelezionata = New UnitàLocale
		RicercaUnitàLocali.Nuova = False
		RicercaUnitàLocali.ShowDialog()
		' An empty exchange value means nothing was chosen, and the previous unit stays selected.
		If Sistema.ScambioDati <> "" Then
			UnitàSelezionata.Riferimento = CShort(Sistema.ScambioDati)
			If UnitàSelezionata.Esiste Then
				Me.UnitàLocale(Index).Text = UnitàSelezionata.NomeInsediamento
				CodUnitàLocale = CShort(UnitàSelezionata.Riferimento)
			End If
		End If
		UnitàSelezionata = Nothing
	End Sub

	Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
		Me.Close()
	End Sub

	Private Sub StampaElencoAttrezzature_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

		ListaTipiAtt = FunzioniArchivi.ListaTipiAttrezzature
		While Not ListaTipiAtt.EOF
			Me.TipoAttrezzatura.Items.Add(TNullo(ListaTipiAtt.Fields("Codice")) & " - " & TNullo(ListaTipiAtt.Fields("Descrizione")))
			ListaTipiAtt.MoveNext()
		End While
		ListaTipiAtt.Close()
		Me.Stampa.Enabled = Not VersioneDemo
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' True sends the report to the printer and False shows a preview; the flag is passed to
	''' CostruisciReport.
	''' </summary>
	Private Sub PreparaReport(ByRef Stampante As Boolean)

		Dim Filtro As String

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Filtro = ""

		' This condition always holds, so every later clause can start with "and".
		Filtro = Filtro & "{ATTREZZATURE.ID_Attrezzatura} > 0 "

		If Me.TipoStampa(0).Checked Then ' tutte
		ElseIf Me.TipoStampa(1).Checked Then ' interne
			Filtro = Filtro & "and {ATTREZZATURE.Collocazione} = 'I' "
		ElseIf Me.TipoStampa(2).Checked Then ' esterne
			Filtro = Filtro & "and {ATTREZZATURE.Collocazione} = 'E' "
		End If

		If Me.UnitàLocale(0).Text <> "" Then
			Filtro = Filtro & "and {ATTREZZATURE.ID_Unita_Locale} = " & CodUnitàLocale & " "
		End If

		If Me.TipoAttrezzatura.Text <> "" Then
			' Takes the code from the start of the combo text, e.g. "A01 - Scale" gives 'A01';
			' codes are expected to be three characters.
			Filtro = Filtro & "and {ATTREZZATURE.Tipo_Attrezzatura} = '" & Microsoft.VisualBasic.Left(Me.TipoAttrezzatura.Text, 3) & "' "
		End If

		With MenuPrincipale.Modulo
			' Modulo is shared through MenuPrincipale, so it is reset before this report's
			' settings are applied.
			.Reset()
			Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
			MenuPrincipale.Modulo.CopiesToPrinter = 1
			MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
			MenuPrincipale.Modulo.SelectionFormula = Filtro
			MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\ElencoAttrezzature.rpt"
			FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)
		End With
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
		Call PreparaReport(True)
	End Sub
End Class
