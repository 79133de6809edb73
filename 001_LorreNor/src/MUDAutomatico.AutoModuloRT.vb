' Builds the RT entries of the MUD analytic table for one waste code and physical state, delivered
' to or carried by local unit CodUL in year g_Anno. It sums verified destination weights per
' holder and adds them to the MudAnaliticoRif recordset. A grouped snapshot query, sorted by
' holder, feeds two nested loops. The inner loop totals one holder's rows. The outer loop writes
' those totals into the row keyed by schedule code, holder unit and scheda 'RT', creating that row
' if it is missing, and new rows take their key from the CANAMUD parameter.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Partial Module MUDAutomatico
	
    ''' <summary>
    ''' Quantities are added to whatever the matching RT row already holds, so repeated calls with
    ''' the same inputs accumulate; the ByRef arguments are only read.
    ''' </summary>
    Public Sub AutoModuloRT(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)
		
		Dim Str_SQL As String
		
		Dim CodEuro As String
		Dim Classificazione As Integer
		
		Dim Detentore As Integer
		Dim detentoreQuery As Integer
		
		Dim LocaleCorrente As UnitàLocale
		
		Dim qta As Decimal
        Dim qtaRecupero As Decimal
        Dim qtaSmaltimento As Decimal
        Dim qtaDiscarica As Decimal
        Dim qtaIncenerimento As Decimal
		
		Dim CeeCode As String
		
		Dim gt_Rs As DAO.Recordset
		Dim gt_Rs1 As DAO.Recordset
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		' Opened before the Try so the Finally block can close it without a check, and kept open
		' across all holders so each group can search and update it.
		gt_Rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)
		Try
		
		' Acquisizione dati degli impianti
		LocaleCorrente = New UnitàLocale(CodUL)
		
		' Non-transport units also select the recovery and disposal flags and codes, which the
		' inner loop splits into sub-totals. A transport unit's query lacks those columns, so they
		' are read only under the same test below.
		If LocaleCorrente.TipoAttività <> UnitàLocale.TipologiaAttività.AttivitàTrasporto Then
			
			Str_SQL = "SELECT TESTATA_MOVIMENTI.Detentore, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			Str_SQL = Str_SQL & ", RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.CLASSIFICAZIONE, RIGHE_MOVIMENTI.RECUPERO, RIGHE_MOVIMENTI.SMALTIMENTO "
			Str_SQL = Str_SQL & " FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
			Str_SQL = Str_SQL & " WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
			' Single quotes in the physical state are doubled so the text stays one SQL literal;
			' the waste code, year and CodUL are numbers and go in unquoted.
			Str_SQL = Str_SQL & " AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
			Str_SQL = Str_SQL & " AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Detentore <> 0 "
			' A movement counts if CodUL is the receiver, or if CodUL carried it for a different
			' holder that is not a temporary local unit; the Trasportatore <> Detentore test
			' excludes loads a unit carried for itself.
			Str_SQL = Str_SQL & " AND      (TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
			Str_SQL = Str_SQL & " OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Detentore NOT IN (SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE "
			Str_SQL = Str_SQL & "  UNITA_LOCALI.Temporaneo = true ))) "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 "
            Str_SQL = Str_SQL & " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
			' Grouping by holder plus the code columns can give several rows per holder, and ORDER
			' BY Detentore keeps them adjacent, which the inner loop's change-of-holder test
			' relies on.
			Str_SQL = Str_SQL & " GROUP BY TESTATA_MOVIMENTI.Detentore, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			Str_SQL = Str_SQL & " , RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.CLASSIFICAZIONE, RIGHE_MOVIMENTI.RECUPERO, RIGHE_MOVIMENTI.SMALTIMENTO "
			Str_SQL = Str_SQL & " ORDER BY TESTATA_MOVIMENTI.Detentore"
        Else
			' Same filter as the branch above, but without recovery and disposal columns, so there
			' are fewer groups per holder.
			Str_SQL = "SELECT TESTATA_MOVIMENTI.Detentore, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			Str_SQL = Str_SQL & ", RIFIUTI.CLASSIFICAZIONE "
			Str_SQL = Str_SQL & " FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
			Str_SQL = Str_SQL & " WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
			Str_SQL = Str_SQL & " AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
			Str_SQL = Str_SQL & " AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Detentore <> 0 "
			Str_SQL = Str_SQL & " AND      (TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
			Str_SQL = Str_SQL & " OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.Detentore NOT IN (SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE "
			Str_SQL = Str_SQL & "  UNITA_LOCALI.Temporaneo = true ))) "
			Str_SQL = Str_SQL & " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 "
            Str_SQL = Str_SQL & " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
			Str_SQL = Str_SQL & " GROUP BY TESTATA_MOVIMENTI.Detentore, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			Str_SQL = Str_SQL & " , RIFIUTI.CLASSIFICAZIONE "
			Str_SQL = Str_SQL & " ORDER BY TESTATA_MOVIMENTI.Detentore"
		End If

        gt_Rs1 = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Str_SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
		
		' Seeds Detentore with the first holder so the inner loop does not break on its first row;
		' Classificazione is read from this first row only and reused for every RT row this call
		' creates. An empty result skips both loops and writes nothing.
		If Not gt_Rs1.EOF Then
            Detentore = CInt(gt_Rs1.Fields("Detentore").Value)
            Classificazione = CInt(VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("Classificazione")))
		End If
		
        Do While Not gt_Rs1.EOF
            qta = 0
            qtaRecupero = 0
            qtaSmaltimento = 0
            qtaDiscarica = 0
            qtaIncenerimento = 0
            CodEuro = ""
            CeeCode = ""
            ' ********************************************************************
            Do While Not gt_Rs1.EOF
                ' esco quando cambia il detentore
                ' ********************************************************************
                If gt_Rs1.Fields("Detentore").Value <> Detentore Then
                    ' On a holder change the new holder is remembered and the cursor stepped back
                    ' one row, so the outer loop's closing MoveNext lands on this row again and
                    ' starts the next group with it.
                    Detentore = CInt(gt_Rs1.Fields("Detentore").Value)
                    gt_Rs1.MovePrevious()
                    Exit Do
                End If
                ' ********************************************************************
                detentoreQuery = CInt(gt_Rs1.Fields("Detentore").Value)
                qta = qta + VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("qta"))
                ' ********************************************************************
                If LocaleCorrente.TipoAttività <> UnitàLocale.TipologiaAttività.AttivitàTrasporto Then
                    ' A row flagged -1 for recovery counts there even if it is also flagged for
                    ' disposal, and a row with neither flag adds only to qta.
                    If gt_Rs1.Fields("RECUPERO").Value = -1 Then
                        qtaRecupero = qtaRecupero + VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("qta"))
                    Else
                        If gt_Rs1.Fields("SMALTIMENTO").Value = -1 Then
                            ' Wrapping the code in commas makes the match exact: D1 becomes ,D1,
                            ' and hits the landfill list, while D10 becomes ,D10, which is in this
                            ' list and is not found inside ,D1,D5,D12,. A null or unlisted code
                            ' falls through to generic disposal.
                            If ",D10,D11,".Contains("," & Libreria.TNullo(gt_Rs1.Fields("CODICE_SMALTIMENTO")) & ",") Then
                                qtaIncenerimento = qtaIncenerimento + VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("qta"))
                            ElseIf ",D1,D5,D12,".Contains("," & Libreria.TNullo(gt_Rs1.Fields("CODICE_SMALTIMENTO")) & ",") Then
                                qtaDiscarica = qtaDiscarica + VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("qta"))
                            Else
                                qtaSmaltimento = qtaSmaltimento + VariabiliCostanti.FunzioniArchivi.null2Decimal(gt_Rs1.Fields("qta"))
                            End If
                        End If
                    End If
                End If
                ' ********************************************************************
                If Trim(Libreria.TNullo(gt_Rs1.Fields("BAS_CODE"))) <> "" Then
                    CodEuro = CStr(gt_Rs1.Fields("BAS_CODE").Value)
                End If
                ' ********************************************************************
                If Trim(Libreria.TNullo(gt_Rs1.Fields("CEE_CODE"))) <> "" Then
                    CeeCode = CStr(gt_Rs1.Fields("CEE_CODE").Value)
                End If
                gt_Rs1.MoveNext()
            Loop
            ' ********************************************************************
            ' Assegnazione parametri
            If Not gt_Rs.EOF Then gt_Rs.MoveFirst()
            ' The search key uses the holder of the group just summed, together with the schedule
            ' code and scheda 'RT'.
            gt_Rs.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & detentoreQuery & " and scheda = 'RT'")
            If gt_Rs.NoMatch Then
                gt_Rs.AddNew()
                ' The next analytic key is the CANAMUD parameter plus one, and the new value is
                ' saved back at once so later new rows and later calls count on from it.
                gt_Rs.Fields("codicemudanal").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("CANAMUD") + 1
                VariabiliCostanti.FunzioniParametri.ScriviParametro("CANAMUD", gt_Rs.Fields("codicemudanal"), False)
                gt_Rs.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                gt_Rs.Fields("progr").Value = progr
                gt_Rs.Fields("Scheda").Value = "RT"
                gt_Rs.Fields("Unitalocale").Value = detentoreQuery
                gt_Rs.Fields("unitamisura").Value = 0
                gt_Rs.Fields("Classificazione").Value = Classificazione
            Else
                gt_Rs.Edit()
            End If
            ' ********************************************************************
            ' assegnazione quantita
            ' ********************************************************************
            gt_Rs.Fields("quantita").Value = gt_Rs.Fields("quantita").Value + qta
            ' Sub-totals are added onto the stored values, so a holder's row keeps growing across
            ' calls instead of being replaced.
            gt_Rs.Fields("QuantitaRecupero").Value = gt_Rs.Fields("QuantitaRecupero").Value + qtaRecupero
            gt_Rs.Fields("QuantitaSmaltimento").Value = gt_Rs.Fields("QuantitaSmaltimento").Value + qtaSmaltimento
            gt_Rs.Fields("QuantitaDiscarica").Value = gt_Rs.Fields("QuantitaDiscarica").Value + qtaDiscarica
            gt_Rs.Fields("QuantitaIncenerimento").Value = gt_Rs.Fields("QuantitaIncenerimento").Value + qtaIncenerimento
            ' Codes are overwritten, not merged, and an empty string is stored when the group had
            ' none.
            gt_Rs.Fields("BasCod").Value = CodEuro
            gt_Rs.Fields("CeeCod").Value = CeeCode
            gt_Rs.Update(, False)
            ' Undoes the MovePrevious of a holder break; when the inner loop ended at end of data,
            ' EOF is already true and the outer loop ends.
            If Not gt_Rs1.EOF Then gt_Rs1.MoveNext()
        Loop
		
		Finally
		' gt_Rs1 may still be Nothing if building the unit or running the query failed, so it is
		' checked before closing.
		If gt_Rs1 IsNot Nothing Then
			gt_Rs1.Close()
			gt_Rs1 = Nothing
		End If
		
		' gt_Rs was assigned before the Try, so it is closed without a check, and the wait cursor
		' set at the start is restored here on every exit.
		gt_Rs.Close()
		gt_Rs = Nothing
		Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
		
	End Sub
End Module
