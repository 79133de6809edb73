' Shows each Rifiuto record (description, reference, asterisk code) together with the initial
' stock held for one chosen UnitàLocale. Picking a site through the search dialog stores its
' reference in SavRiferimento and fills the stock column. Double-clicking the list passes that
' reference through the shared Sistema.ScambioDati to AggiornamentoEsistenze, then re-reads the
' stock. Load rebuilds the list every time and keeps the chosen site only while the competence
' year matches LoadedYear.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class EsistenzeIniziali
	Inherits System.Windows.Forms.Form
	Private SavRiferimento As Short
    Private LoadedYear As Integer
	
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
		
		Dim UL As UnitàLocale = New UnitàLocale
		' FiltroCessate is switched on only while the modal search dialog is open and is reset
		' straight afterwards.
		FunzioniArchivi.FiltroCessate = True
        RicercaUnitàLocali.Nuova = False
		RicercaUnitàLocali.ShowDialog()
		FunzioniArchivi.FiltroCessate = False
		' An empty ScambioDati means nothing was picked, so the current site and its stock stay as
		' they were.
		If Sistema.ScambioDati <> "" Then
			UL.Riferimento = CShort(Sistema.ScambioDati)
			' Only a site that exists replaces SavRiferimento and triggers a reload.
			If UL.Esiste Then
				SavRiferimento = CShort(UL.Riferimento)
				Me.UnitàLocale.Text = UL.NomeInsediamento
				Call LeggiEsistenze()
			End If
		End If
		UL = Nothing
		
	End Sub
	
	Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
		
		' Needs both a chosen site and at least one row before the update dialog opens.
		If Me.UnitàLocale.Text = "" Then Beep() : Exit Sub
		If Elenco.Items.Count = 0 Then Beep() : Exit Sub
		
		Sistema.ScambioDati = VB6.Format(SavRiferimento)
		AggiornamentoEsistenze.ShowDialog()
		
		' Re-reading after the dialog closes shows any stock it changed.
		Call LeggiEsistenze()
		
	End Sub
	
	Private Sub EsistenzeIniziali_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim R As Rifiuto = New Rifiuto
        Dim LI As System.Windows.Forms.ListViewItem, i As Integer, Rifiuti As Generic.Dictionary(Of Integer, Rifiuto)

        i = GetAnnoCompetenza()

        ' When the competence year differs from the last one loaded, the chosen site is reset so
        ' stock from another year is not shown.
        If LoadedYear <> i Then
            LoadedYear = i
            SavRiferimento = 0
            Me.UnitàLocale.Text = String.Empty
        End If
        Me.Elenco.Items.Clear()
		
		Call Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        Rifiuti = FunzioniArchivi.ListaRifiuti()
		
        For Each R In Rifiuti.Values.ToList()
            LI = Me.Elenco.Items.Add(R.Descrizione, "Tabella")

            ' Column 1 holds the reference as text, which LeggiEsistenze later matches against
            ' each stock record.
            If LI.SubItems.Count > 1 Then
                LI.SubItems(1).Text = VB6.Format(R.Riferimento)
            Else
                LI.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(R.Riferimento)))
            End If

            If LI.SubItems.Count > 2 Then
                LI.SubItems(2).Text = R.CodiceAsterisco
            Else
                LI.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, R.CodiceAsterisco))
            End If
        Next

        ' Stock is filled in only when a site survived the year check above.
        If SavRiferimento <> 0 Then Call LeggiEsistenze()
        Rifiuti = Nothing
		R = Nothing

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub LeggiEsistenze()
		
		Dim i As Short
		Dim Lista As Collection = New Collection
		Dim UL As UnitàLocale = New UnitàLocale
		Dim Es As EsistenzaMagazzino = New EsistenzaMagazzino
		
		
		UL.Riferimento = SavRiferimento
		' Column 3 is blanked on every row first, so a type with no stock record does not keep the
		' previous site's value.
		For i = 0 To Elenco.Items.Count - 1
            If Elenco.Items(i).SubItems.Count > 3 Then
                Elenco.Items(i).SubItems(3).Text = ""
            Else
                Elenco.Items(i).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, ""))
            End If
        Next
        Lista = UL.ListaEsistenzeIniziali
        For Each Es In Lista
            For i = 0 To Elenco.Items.Count - 1
                ' The match is textual: a record whose Rifiuto is 12 fills the first row whose
                ' column 1 reads "12", and Exit For stops the search there.
                If Es.Rifiuto = Elenco.Items(i).SubItems(1).Text Then
                    If Elenco.Items(i).SubItems.Count > 3 Then
                        Elenco.Items(i).SubItems(3).Text = Es.Esistenza
                    Else
                        Elenco.Items(i).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Es.Esistenza))
                    End If
                    Exit For
                End If
            Next
        Next

		UL = Nothing
		Lista = Nothing
		Es = Nothing
		
	End Sub
End Class
