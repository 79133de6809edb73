' Builds a profitability statistic for waste movements over a date range, optionally filtered by
' one local unit and one waste type, and sends it to a report for preview or printing. Load fills
' the waste combo with a placeholder entry followed by ListaRifiuti in the same order, and
' PreparaReport relies on that alignment to map the selected index back to a list item. The unit
' search dialog stores the chosen reference in CodUnitàLocale, and PreparaReport passes element 0
' as the unit filter. PreparaReport copies each queried movement into a rebuilt print table inside
' a DAO transaction, using CalcolaCostiRicavi for each row's cost and revenue, then configures and
' runs the report.
Option Strict Off
Option Explicit On

Imports DAO

Friend Class StampaStatisticheCnt
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds the waste types in combo order minus the placeholder, so combo item i corresponds to
	''' ListaRifiuti(i - 1).
	''' </summary>
	Private ListaRifiuti As New List(Of Rifiuto)
	''' <summary>
	''' Four elements indexed like the UnitàLocale control array; only element 0 is read when the
	''' report is built, and Annulla restores it to 0.
	''' </summary>
	Private CodUnitàLocale(3) As Short
	
	''' <summary>
	''' Restores the same defaults Load sets: 1 January of the current year through today, no unit
	''' and no waste type.
	''' </summary>
	Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
		
        DataSelezione.Value = DateSerial(Year(Today), 1, 1)
        DataFineSelezione.Value = Today
		UnitàLocale(0).Text = ""
		CodUnitàLocale(0) = 0
        ' Index -1 empties the combo text, which PreparaReport reads as no waste filter (IdRifiuto
        ' 0).
        Rifiuto.SelectedIndex = -1

	End Sub

    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
		PreparaReport(0)
	End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
		' The clicked button's index selects both the text box and the CodUnitàLocale slot that
		' get filled.
		Dim Indice As Short = CercaUnitàLocale.GetIndex(eventSender)
		Dim u As UnitàLocale = New UnitàLocale
		RicercaUnitàLocali.Nuova = False
		RicercaUnitàLocali.ShowDialog()
        ' The dialog returns its choice through Sistema.ScambioDati; if that is empty or the unit
        ' does not exist, the current selection is left unchanged.
        If Sistema.ScambioDati <> "" Then
            u.Riferimento = CType(Sistema.ScambioDati, Short)
            If u.Esiste() Then
                UnitàLocale(Indice).Text = u.NomeInsediamento
                CodUnitàLocale(Indice) = u.Riferimento
            End If
        End If
        u = Nothing
    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

	Private Sub StampaStatisticheCnt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim R As Rifiuto = New Rifiuto
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' Posiziona la form
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' This entry at index 0 shifts every waste type down by one position relative to
        ' ListaRifiuti.
        Me.Rifiuto.Items.Add("(Tutti i Rifiuti)")
        ListaRifiuti = FunzioniArchivi.ListaRifiuti().Values.ToList
        ' Items are added from the same list in the same loop, which keeps combo positions and
        ' list indexes aligned.
        For Each R In ListaRifiuti
            Me.Rifiuto.Items.Add(R.CodiceAsterisco & " - " & R.Descrizione)
        Next
		
        DataSelezione.Value = DateSerial(Year(Today), 1, 1)
        DataFineSelezione.Value = Today
        ' Only direct printing is disabled in the demo version; preview stays available.
        Stampa.Enabled = Not VersioneDemo
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'Creazione struttura tabella di stampa
    '26/11/2008 si passa da numerico singolo a doppio
    ' Create Structure for temporary database
    ' 26/11/2008 single to double to avoid losing precision
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Sub PreparaTabellaDB()
        ' Defines the ten columns of the print table; their names must match the bracketed field
        ' names written in PreparaReport, and the table is rebuilt through CreaTabella on every
        ' run that finds data.
        Dim NewTable As New TableDef
        NewTable.Name = "Statistica Redditività"
        Dim singRifiutoField As New Field
        ' Assegno le proprietà al nuovo campo
        singRifiutoField.Name = "Sequenza"
        singRifiutoField.Type = DataTypeEnum.dbLong
        NewTable.Fields.Append(singRifiutoField)
        Dim ID_ClienteField As New Field
        ID_ClienteField.Name = "Id_Cliente"
        ID_ClienteField.Type = DataTypeEnum.dbInteger
        NewTable.Fields.Append(ID_ClienteField)
        Dim ClienteField As New Field
        ClienteField.Name = "Cliente"
        ClienteField.Type = DataTypeEnum.dbText
        ClienteField.Size = 200
        NewTable.Fields.Append(ClienteField)
        Dim ID_RifiutoField As New Field
        ID_RifiutoField.Name = "Id_Rifiuto"
        ID_RifiutoField.Type = DataTypeEnum.dbInteger
        NewTable.Fields.Append(ID_RifiutoField)
        Dim Cod_RifiutoField As New Field
        Cod_RifiutoField.Name = "Codice Rifiuto"
        Cod_RifiutoField.Type = DataTypeEnum.dbText
        Cod_RifiutoField.Size = 10
        NewTable.Fields.Append(Cod_RifiutoField)
        Dim Descr_RifiutoField As New Field
        Descr_RifiutoField.Name = "Descrizione Rifiuto"
        Descr_RifiutoField.Type = DataTypeEnum.dbText
        Descr_RifiutoField.Size = 200
        NewTable.Fields.Append(Descr_RifiutoField)
        Dim Um_RifiutoField As New Field
        Um_RifiutoField.Name = "Unità Misura"
        Um_RifiutoField.Type = DataTypeEnum.dbText
        Um_RifiutoField.Size = 10
        NewTable.Fields.Append(Um_RifiutoField)

        Dim QuantitaField As New Field
        QuantitaField.Name = "Quantità"
        QuantitaField.Type = DataTypeEnum.dbDouble
        NewTable.Fields.Append(QuantitaField)
        Dim CostoField As New Field
        CostoField.Name = "Costo"
        CostoField.Type = DataTypeEnum.dbDouble
        NewTable.Fields.Append(CostoField)
        Dim RicavoField As New Field
        RicavoField.Name = "Ricavo"
        RicavoField.Type = DataTypeEnum.dbDouble
        NewTable.Fields.Append(RicavoField)
        FunzioniDBStampe.CreaTabella(NewTable)
    End Sub
	
	''' <summary>
	''' Callers pass 0 for preview and 1 for printing; with Option Strict Off these convert to False
	''' and True.
	''' </summary>
	Private Sub PreparaReport(ByRef Stampante As Boolean)
		Dim ArchReport As RigaMovimento = New RigaMovimento
		Dim R As Rifiuto = New Rifiuto
		Dim DatiAzienda As Azienda = New Azienda
		Dim unità As UnitàLocale = New UnitàLocale
		Dim Sequenza As Integer
		Dim rsMovimenti As Recordset
		Dim rsColonne As Recordset
		Dim IdRifiuto As Short
		Dim Costo As Double
		Dim Ricavo As Double

		' Controllo la validità delle date immesse
        If DataSelezione.Value > DataFineSelezione.Value Then
            Beep()
            MsgBox("La data di inizio ricerca non può essere posteriore a quella di fine ricerca !", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, Me.Text)
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Empty text means no waste filter; otherwise the index is shifted past the
            ' placeholder, so selecting combo item 3 reads ListaRifiuti(2).
            If Rifiuto.Text = "" Then
                IdRifiuto = 0
            Else
                R = ListaRifiuti(Rifiuto.SelectedIndex - 1)
                IdRifiuto = R.Riferimento
            End If
            FunzioniDatabase.EnsureDatabase()

            ' The query and all inserts into the print table run inside this transaction, which is
            ' committed after the loop or rolled back when nothing is found.
            DAODBEngine_definst.BeginTrans()
            ' The last argument is 0 when the first TipoStampa option is checked and 1 otherwise;
            ' the same choice later picks the C or R report file.
            rsMovimenti = FunzioniArchivi.ListaDatiStatisticaCnt(CodUnitàLocale(0), IdRifiuto, DataSelezione.Value, DataFineSelezione.Value, IIf(TipoStampa(0).Checked = True, 0, 1))
            If rsMovimenti.EOF = True Then
                MsgBox("Non ci sono movimenti che soddisfano i criteri di selezione per il periodo selezionato !", MsgBoxStyle.Critical + MsgBoxStyle.OKOnly, Me.Text)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                rsMovimenti.Close()
                ' Nothing was written: the transaction begun above ends here too.
                DAODBEngine_definst.Rollback()
            Else
                PreparaTabellaDB()
                rsColonne = FunzioniDBStampe.ApriTabella("Statistica Redditività")
                ' Rows are numbered 1, 2, 3 and so on in the order the query returns them.
                Sequenza = 0
                Do While rsMovimenti.EOF = False
                    Sequenza = Sequenza + 1
                    rsColonne.AddNew()
                    rsColonne.Fields("[Sequenza]").Value = Sequenza
                    ' The client column holds the local unit ID read from the movement.
                    rsColonne.Fields("[Id_Cliente]").Value = FunzioniArchivi.null2Integer(rsMovimenti.Fields("ID_Unita_Locale"))
                    unità.Riferimento = FunzioniArchivi.null2Integer(rsMovimenti.Fields("ID_Unita_Locale"))
                    ' Cliente is filled only when both the unit and its company exist; otherwise
                    ' that column stays unset for the row.
                    If unità.Esiste = True Then
                        DatiAzienda.aa = unità.Azienda
                        If DatiAzienda.Esiste = True Then
                            rsColonne.Fields("[Cliente]").Value = unità.NomeInsediamento & " - " & unità.Indirizzo & ", " & unità.NumeroCivico & " " & unità.Cap & " " & unità.Comune & " (" & unità.Provincia & ")"
                        End If
                    End If
                    rsColonne.Fields("[Id_Rifiuto]").Value = FunzioniArchivi.null2Integer(rsMovimenti.Fields("RIFIUTO"))
                    R.Riferimento = FunzioniArchivi.null2Short(rsMovimenti.Fields("RIFIUTO"))
                    If R.Esiste Then
                        rsColonne.Fields("[Codice Rifiuto]").Value = R.CodiceAsterisco
                        rsColonne.Fields("[Descrizione Rifiuto]").Value = R.Descrizione
                    End If
                    ' A zero or null destination verification weight keeps the movement's own
                    ' quantity and the waste's unit; otherwise the verified weight is used with
                    ' unit code 1, so QUANTITA 500 with PESO_VERIFICA_DESTINO 480 stores 480.
                    If FunzioniArchivi.null2Decimal(rsMovimenti.Fields("PESO_VERIFICA_DESTINO")) = 0 Then
                        rsColonne.Fields("[Unità Misura]").Value = R.SiglaUnitàMisura(R.UnitàMisura)
                        rsColonne.Fields("[Quantità]").Value = FunzioniArchivi.null2Decimal(rsMovimenti.Fields("QUANTITA"))
                    Else
                        rsColonne.Fields("[Unità Misura]").Value = R.SiglaUnitàMisura(1)
                        rsColonne.Fields("[Quantità]").Value = FunzioniArchivi.null2Decimal(rsMovimenti.Fields("PESO_VERIFICA_DESTINO"))
                    End If
                    ' Quantity is read back from the row just written, so cost and revenue use
                    ' whichever quantity was chosen above; Costo and Ricavo come back through the
                    ' ByRef arguments.
                    CalcolaCostiRicavi(FunzioniArchivi.null2Decimal(rsColonne.Fields("[Quantità]")), FunzioniArchivi.null2Decimal(rsMovimenti.Fields("[Costo_Kg]")), FunzioniArchivi.null2Decimal(rsMovimenti.Fields("[Ricavo_KG]")), FunzioniArchivi.null2Decimal(rsMovimenti.Fields("[Costo_Forfait]")), FunzioniArchivi.null2Decimal(rsMovimenti.Fields("[Ricavo_Forfait]")), Costo, Ricavo)
                    rsColonne.Fields("[Costo]").Value = Costo
                    rsColonne.Fields("[Ricavo]").Value = Ricavo
                    rsColonne.Update()
                    rsMovimenti.MoveNext()
                Loop
                rsColonne.Close()
                ' Committing before the report is configured makes the inserted rows visible in
                ' the print database the report reads.
                DAODBEngine_definst.CommitTrans(0)
                ' ----- Valorizza il report grafico
                MenuPrincipale.Modulo.Reset()
                ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
                MenuPrincipale.Modulo.CopiesToPrinter = 1
                ' Data file 0 points the report at the database holding the table just filled.
                MenuPrincipale.Modulo.set_DataFiles(0, FunzioniDBStampe.NomeDatabase)

                If TipoStampa(0).Checked = True Then
                    MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\StatisticaRedditivitàC.rpt"
                Else
                    MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\StatisticaRedditivitàR.rpt"
                End If
                ' Stampante decides between preview and print; the parentheses pass the report
                ' object as an expression, so the ByRef parameter cannot replace it.
                FunzioniReports.CostruisciReport((MenuPrincipale.Modulo), Stampante)
                
                rsMovimenti.Close()
                rsMovimenti = Nothing
				ArchReport = Nothing
				R = Nothing
				DatiAzienda = Nothing
				unità = Nothing
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			End If
		End If
	End Sub
	
    Private Sub Rifiuto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rifiuto.SelectedIndexChanged
        ' Choosing the placeholder clears the selection, which leaves the text empty and selects
        ' all waste types.
        If Rifiuto.SelectedIndex = 0 Then
            Rifiuto.SelectedIndex = -1
        End If
    End Sub

	Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
		' Passes 1, which converts to True for printing.
		PreparaReport(1)
	End Sub
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	' DATA 20/06/07
	' Funzione che calcola costo e ricavo dividendo in due 
	' parti quella di costo e di ricavo, una parte relativa 
	' al Kg e una relativa al trasporto, poichè in alcune stampe
	' interessava visualizzare questo dato.
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	Public Sub CalcolaCostiRicavi(ByRef Qta As Double, ByRef CKG As Double, ByRef RKG As Double, ByRef CFO As Double, ByRef RFO As Double, ByRef Costo As Double, ByRef Ricavo As Double)
		' Costo becomes Qta * CKG + CFO and Ricavo becomes Qta * RKG + RFO; for example Qta 480,
		' CKG 0.1, CFO 20 gives Costo 68, and zero revenue rates give Ricavo 0.
		Costo = 0
		Ricavo = 0
		' With zero quantity both results stay 0, even when flat-rate amounts are set.
		If Qta = 0 Then
			Exit Sub
		End If
        If CKG <> 0 Then
            Costo = Qta * CKG
        End If
        If RKG <> 0 Then
            Ricavo = Qta * RKG
        End If
        If CFO <> 0 Then
            Costo = Costo + CFO
        End If
        If RFO <> 0 Then
            Ricavo = Ricavo + RFO
        End If
    End Sub
End Class
