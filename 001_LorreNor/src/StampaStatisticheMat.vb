' A form for choosing a movement date range, an optional local unit and an optional waste type,
' which turns those choices into a report selection formula over MAGAZZINO_T and hands it to the
' shared report module in MenuPrincipale for preview or print. Load fills the waste combo with an
' "all" entry followed by the archive's wastes, and PreparaReport depends on that one-item offset
' to find the chosen record. The unit is picked in a search dialog that passes its key back
' through Sistema.ScambioDati. PreparaTabellaDB and CalcolaCostiRicavi are public helpers that no
' handler here calls.
Option Explicit On
Friend Class StampaStatisticheMat
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the wastes in the same order as the combo entries after the first, so combo index i
	''' matches list index i - 1.
	''' </summary>
	Private ListaRifiuti As New List(Of Rifiuto)
	
	''' <summary>
	''' Unit keys parallel to the UnitàLocale control array by index; PreparaReport reads only
	''' element 0.
	''' </summary>
	Private CodUnitàLocale(3) As Short
	
	
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		
		' Restores the same defaults as Load: 1 January of the current year through today.
		DataSelezione.Value = DateSerial(Year(Today), 1, 1)
		DataFineSelezione.Value = Today
		
		UnitàLocale(0).Text = ""
		CodUnitàLocale(0) = 0
		
		' Clearing the selection removes the waste filter that PreparaReport would otherwise add.
		Rifiuto.SelectedIndex = -1
		
	End Sub
	
	Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
		
		PreparaReport(False)
		
	End Sub
	
	Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
		
		Dim TempUnitàLocale As UnitàLocale
		' Tells which button of the control array was pressed, so the result goes into the
		' matching text box and key slot.
		Dim Indice As Short = CercaUnitàLocale.GetIndex(eventSender)
		
		TempUnitàLocale = New UnitàLocale
		
		RicercaUnitàLocali.Nuova = False
		RicercaUnitàLocali.ShowDialog()
		
		' If the dialog passes back no key, the unit already shown stays as it was.
		If Sistema.ScambioDati <> "" Then
			
			TempUnitàLocale.Riferimento = Sistema.ScambioDati
			
			' Text and key are updated together, and only for a unit that exists, so they stay in
			' step.
			If TempUnitàLocale.Esiste Then
				
				UnitàLocale(Indice).Text = TempUnitàLocale.NomeInsediamento
				CodUnitàLocale(Indice) = TempUnitàLocale.Riferimento
				
			End If
			
		End If
		
		TempUnitàLocale = Nothing
		
	End Sub
	
	Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub StampaStatisticheMat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Dim TmpRif As New Rifiuto

		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
		
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' Item 0 is the "all wastes" placeholder; choosing it is turned back into no selection by
        ' Rifiuto_SelectedIndexChanged.
        Rifiuto.Items.Add("(Tutti i Rifiuti)")

        ListaRifiuti = FunzioniArchivi.ListaRifiuti.Values.ToList
        For Each TmpRif In ListaRifiuti
            Rifiuto.Items.Add(TmpRif.CodiceAsterisco & " - " & TmpRif.Descrizione)
        Next

        DataSelezione.Value = DateSerial(Year(Today), 1, 1)
        DataFineSelezione.Value = Today

        ' In demo mode only preview is available.
        Stampa.Enabled = Not VersioneDemo

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
	
	Public Sub PreparaTabellaDB()
		
		Dim TmpTable As New DAO.TableDef
		Dim NewField As DAO.Field
		Dim NewField2 As DAO.Field
		Dim NewField3 As DAO.Field
		Dim NewField4 As DAO.Field
		Dim NewField5 As DAO.Field
		Dim NewField6 As DAO.Field
		
		With TmpTable
			
            ' Each field variable is given a New object before it is appended, so reusing NewField
            ' and NewField2 never adds the same field twice; ten fields are appended in all.
            .Name = "Statistica Redditività"

            NewField = New DAO.Field
            With NewField
                .Name = "Sequenza"
                .Type = DAO.DataTypeEnum.dbLong
            End With
            .Fields.Append(NewField)

            NewField2 = New DAO.Field
            With NewField2
                .Name = "Id_Cliente"
                .Type = DAO.DataTypeEnum.dbInteger
            End With
            .Fields.Append(NewField2)

            NewField = New DAO.Field
            With NewField
                .Name = "Cliente"
                .Type = DAO.DataTypeEnum.dbText
                .Size = 200
            End With
            .Fields.Append(NewField)

            NewField4 = New DAO.Field
            With NewField4
                .Name = "Id_Rifiuto"
                .Type = DAO.DataTypeEnum.dbInteger
            End With
            .Fields.Append(NewField4)

            NewField2 = New DAO.Field
            With NewField2
                .Name = "Codice Rifiuto"
                .Type = DAO.DataTypeEnum.dbText
                .Size = 10
            End With
            .Fields.Append(NewField2)

            NewField3 = New DAO.Field
            With NewField3
                .Name = "Descrizione Rifiuto"
                .Type = DAO.DataTypeEnum.dbText
                .Size = 200
            End With
            .Fields.Append(NewField3)

            NewField = New DAO.Field
            With NewField
                .Name = "Unità Misura"
                .Type = DAO.DataTypeEnum.dbText
                .Size = 10
            End With
            .Fields.Append(NewField)

            NewField5 = New DAO.Field
            With NewField5
                .Name = "Quantità"
                .Type = DAO.DataTypeEnum.dbDouble
            End With
            .Fields.Append(NewField5)

            NewField6 = New DAO.Field
            With NewField6
                .Name = "Costo"
                .Type = DAO.DataTypeEnum.dbDouble
            End With
            .Fields.Append(NewField6)

            NewField = New DAO.Field
            With NewField
                .Name = "Ricavo"
                .Type = DAO.DataTypeEnum.dbDouble
            End With
            .Fields.Append(NewField)

        End With

        FunzioniDBStampe.CreaTabella(TmpTable)

    End Sub
	
    Private Sub PreparaReport(ByRef Stampante As Boolean)
        Dim TmpRif As New Rifiuto

        ' Stops before the cursor changes, so an invalid range leaves the cursor untouched.
        If DataSelezione.Value > DataFineSelezione.Value Then
            Beep()
            MsgBox("La data di inizio ricerca non può essere posteriore a quella di fine ricerca !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        Dim Selezione As String
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Selezione = ""
        ' Both ends are inclusive, and each date is written as Date (year ,month ,day) built from
        ' its separate parts.
        Selezione = Selezione & "{MAGAZZINO_T.Data_Movimento} >= Date (" & Year(DataSelezione.Value) & " ," & Month(DataSelezione.Value) & " ," & DateAndTime.Day(DataSelezione.Value) & ") and {MAGAZZINO_T.Data_Movimento} <= Date (" & Year(DataFineSelezione.Value) & " ," & Month(DataFineSelezione.Value) & " ," & DateAndTime.Day(DataFineSelezione.Value) & ") "

        ' The filter depends on the text box not being empty, and CodUnitàLocale(0) supplies the
        ' key that goes into the formula.
        If UnitàLocale(0).Text <> "" Then
            Selezione = Selezione & "and {MAGAZZINO_T.ID_Unita_Locale} = " & CodUnitàLocale(0) & " "
        End If

        If Rifiuto.Text <> "" Then
            ' Subtracting 1 skips the placeholder: the third combo entry, index 2, maps to
            ' ListaRifiuti(1).
            TmpRif = ListaRifiuti(Rifiuto.SelectedIndex - 1)
            Selezione = Selezione & "and {MAGAZZINO_T.Id_Rifiuto} = " & TmpRif.Riferimento
        End If

        ' Clears whatever an earlier report left on the shared module before this form applies its
        ' own settings.
        MenuPrincipale.Modulo.Reset()

        ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
        MenuPrincipale.Modulo.CopiesToPrinter = 1
        MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
        MenuPrincipale.Modulo.SelectionFormula = Selezione
        MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\StatisticaMaterialiRecuperati.rpt"

        ' Preview passes False and Stampa passes True.
        FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub
	
	Private Sub Rifiuto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rifiuto.SelectedIndexChanged
		
		' Setting -1 raises this event again, but -1 is not 0, so the handler stops there.
		If Rifiuto.SelectedIndex = 0 Then Rifiuto.SelectedIndex = -1
		
	End Sub
	
	Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
		
		PreparaReport(True)
		
	End Sub
	
	''' <summary>
	''' The results come back through Costo and Ricavo: a per-unit rate times Qta plus a fixed
	''' amount. For example, Qta 100, CKG 0.5 and CFO 20 give Costo 70; a zero Qta returns 0 even
	''' when fixed amounts are set.
	''' </summary>
	Public Sub CalcolaCostiRicavi(ByRef Qta As Double, ByRef CKG As Double, ByRef RKG As Double, ByRef CFO As Double, ByRef RFO As Double, ByRef Costo As Double, ByRef Ricavo As Double)
		
		Costo = 0
		Ricavo = 0

        If Qta = 0 Then Exit Sub

        If CKG <> 0 Then Costo = Qta * CKG
        If RKG <> 0 Then Ricavo = Qta * RKG

        If CFO <> 0 Then Costo = Costo + CFO
        If RFO <> 0 Then Ricavo = Ricavo + RFO

	End Sub
	
End Class
