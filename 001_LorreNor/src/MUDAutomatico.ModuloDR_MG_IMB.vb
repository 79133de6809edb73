' Fills the MudAnaliticoRif table with per-partner totals for one waste code in the year g_Anno.
' It writes 'DR-IMB' entries from movements where the local unit is the holder, or the carrier to
' another destination, and 'MG-IMB' entries from movements of type 1 whose destination is the
' local unit. Each routine opens MudAnaliticoRif as an editable dynaset and runs a grouped SUM
' over RIGHE_MOVIMENTI, joined to TESTATA_MOVIMENTI and RIFIUTI, as a snapshot. It then walks the
' snapshot with a control break on partner plus operation code, which is the disposal code, or the
' recovery code when the disposal code is blank. Each group's total is added to an entry matched
' by form, scheda, partner unit and code, or to a new entry numbered from the CANAMUD parameter
' counter. Option Strict Off lets the late-bound Field values and IIf results be compared and
' summed without casts.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.Odbc
Partial Module MUDAutomatico
	
	
	''' <summary>
	''' Sums waste codiceRifiutoUL moved in g_Anno per destination unit and operation code, and adds
	''' the totals to 'DR-IMB' rows of form CodiceSchedaRIF; progr is written only on rows created
	''' here.
	''' </summary>
	Private Sub ModuloDR_IMB(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, ByVal progr As Short, ByVal CodUL As Short)
		Dim BasCod, CeeCod As String
		Dim Destinatario, UnitaLocale As Integer
		Dim Destino As String = ""
		Dim CodeTot As String
		Dim CodTemp As String = ""
		CodeTot = ""
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Dim QtaTot As Decimal
		Dim rec_Movimenti, rec_MudAnaliticoRif As DAO.Recordset
		Dim SQL_MudAnaliticoRif As String
		
		' Opened as a dynaset so rows can be located with FindFirst and then added or edited; the
		' same recordset serves both passes below.
		rec_MudAnaliticoRif = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)
		
		' Grouping also by unit of measure, BAS and CEE code can split one destination and code
		' over several rows; ordering by destination first keeps each destination's rows together
		' for the break.
		SQL_MudAnaliticoRif = "SELECT TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
		' The parentheses make the carrier branch count a movement only when it delivers to a unit
		' other than the carrier, while any movement held by CodUL counts.
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      (TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Destinatario <> [TESTATA_MOVIMENTI].[Trasportatore])) "
		' Cancelled forms are left out; a null flag counts as not cancelled.
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "ORDER BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
		
		rec_Movimenti = FunzioniDatabase.EseguiQuery(SQL_MudAnaliticoRif, DAO.RecordsetTypeEnum.dbOpenSnapshot)
		
		' Seeds the break keys from the first row so the first group cannot break on its own first
		' row; on an empty result nothing is seeded and both loops are skipped.
		If Not rec_Movimenti.EOF Then
			
			'Estraggo le informazioni per la rottura
			'--------------------------------
			
			Destinatario = rec_Movimenti.Fields("Destinatario").Value
			CodeTot = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
			CodTemp = CodeTot
			Destino = CodeTot
		End If
		Do While Not rec_Movimenti.EOF
			' Each pass of the outer loop writes one group, so its totals and codes start empty
			' here.
			QtaTot = 0
			BasCod = ""
			CeeCod = ""
			
			Do While Not rec_Movimenti.EOF
				
				'Verifico che le condizioni per la rottura siano soddisfatte
				'--------------------------------
				
				CodTemp = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
				' A change of destination or code ends the group: Destino takes the code just
				' summed, the keys move to the new row, and MovePrevious steps back so the later
				' MoveNext lands on this row again. With rows (5,D15),(5,D15),(5,R13), the third
				' row breaks, Destino becomes D15, CodeTot becomes R13 and the cursor returns to
				' the second row.
				If rec_Movimenti.Fields("Destinatario").Value <> Destinatario Or CodTemp <> CodeTot Then
					Destinatario = rec_Movimenti.Fields("Destinatario").Value
					Destino = CodeTot
					CodeTot = CodTemp
					rec_Movimenti.MovePrevious()
					Exit Do
				End If
				
				'--------------------------------
				
				UnitaLocale = rec_Movimenti.Fields("Destinatario").Value
				QtaTot = QtaTot + FunzioniArchivi.null2Decimal(rec_Movimenti.Fields("qta"))
				' BAS and CEE codes keep the last non-blank value met in the group; a group
				' without any writes empty strings.
				If Trim(Libreria.TNullo(rec_Movimenti.Fields("BAS_CODE"))) <> "" Then
					BasCod = rec_Movimenti.Fields("BAS_CODE").Value
				End If
				If Trim(Libreria.TNullo(rec_Movimenti.Fields("CEE_CODE"))) <> "" Then
					CeeCod = rec_Movimenti.Fields("CEE_CODE").Value
				End If
				
				rec_Movimenti.MoveNext()
			Loop
			' Reaching the end without a break leaves Destino holding the previous group's code,
			' so the last group takes its code from CodeTot here.
			If rec_Movimenti.EOF Then
				Destino = CodeTot
			End If
			
			'faccio la ricerca del codice
			'--------------------------------
			
			If Not rec_MudAnaliticoRif.EOF Then
				rec_MudAnaliticoRif.MoveFirst()
			End If
			' Apostrophes are doubled so a code containing one cannot end the quoted string in the
			' search criteria.
			rec_MudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocale & " and scheda = 'DR-IMB' and Destino='" & Replace(Destino, "'", "''") & "' ")
			
			If rec_MudAnaliticoRif.NoMatch Then
				'Se non lo trovo lo creo
				'--------------------------------
				
				rec_MudAnaliticoRif.AddNew()
				' New rows take the next CANAMUD value, e.g. 41 becomes 42, and the counter is
				' written back at once so the next new row gets 43.
				rec_MudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
				FunzioniParametri.ScriviParametro("CANAMUD", rec_MudAnaliticoRif.Fields("codicemudanal"), False)
				rec_MudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
				rec_MudAnaliticoRif.Fields("progr").Value = progr
				rec_MudAnaliticoRif.Fields("Scheda").Value = "DR-IMB"
				rec_MudAnaliticoRif.Fields("Unitalocale").Value = UnitaLocale
				rec_MudAnaliticoRif.Fields("unitamisura").Value = 0
				rec_MudAnaliticoRif.Fields("Destino").Value = Destino
			Else
				'Se lo trovo faccio una modifica
				'--------------------------------
				
				rec_MudAnaliticoRif.Edit()
			End If
			
			'Salvo in maniera provvisoria i valori calcolati
			'--------------------------------
			
			rec_MudAnaliticoRif.Fields("quantita").Value = rec_MudAnaliticoRif.Fields("quantita").Value + QtaTot
			' quantita is added to, so a row that already existed keeps its earlier quantity plus
			' this group's, while BasCod and CeeCod are replaced by this group's codes.
			rec_MudAnaliticoRif.Fields("BasCod").Value = BasCod
			rec_MudAnaliticoRif.Fields("CeeCod").Value = CeeCod
			rec_MudAnaliticoRif.Update()
			
			' Steps over the row MovePrevious went back to; at the end of the data there is
			' nothing to skip.
			If Not rec_Movimenti.EOF Then
				rec_Movimenti.MoveNext()
			End If
		Loop
		
		' RecordCount is read after the snapshot was walked to its end, so zero means the first
		' query returned no rows, and only then is the second query run.
		If rec_Movimenti.RecordCount > 0 Then
		Else
			' Keeps only movements where CodUL is the carrier and the destination is another unit,
			' with the same grouping and order as the first query.
			SQL_MudAnaliticoRif = "SELECT DISTINCTROW TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "WHERE RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Destinatario <> TESTATA_MOVIMENTI.Trasportatore "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
			SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "ORDER BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
			
			rec_Movimenti.Close()
			rec_Movimenti = FunzioniDatabase.EseguiQuery(SQL_MudAnaliticoRif, DAO.RecordsetTypeEnum.dbOpenSnapshot)
			
			' Destino starts empty here and is set from the first row when one exists.
			Destino = ""
			If Not rec_Movimenti.EOF Then
				Destinatario = rec_Movimenti.Fields("Destinatario").Value
				CodeTot = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
				CodTemp = CodeTot
				Destino = CodeTot
			End If
			' Same control break, lookup and accumulation as the first pass, applied to the second
			' result.
			Do While Not rec_Movimenti.EOF
				QtaTot = 0
				BasCod = ""
				CeeCod = ""
				
				Do While Not rec_Movimenti.EOF
					CodTemp = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
					If rec_Movimenti.Fields("Destinatario").Value <> Destinatario Or CodTemp <> CodeTot Then
						Destinatario = rec_Movimenti.Fields("Destinatario").Value
						Destino = CodeTot
						CodeTot = CodTemp
						rec_Movimenti.MovePrevious()
						Exit Do
					End If
					
					UnitaLocale = rec_Movimenti.Fields("Destinatario").Value
					QtaTot = QtaTot + FunzioniArchivi.null2Decimal(rec_Movimenti.Fields("qta"))
					If Trim(Libreria.TNullo(rec_Movimenti.Fields("BAS_CODE"))) <> "" Then
						BasCod = rec_Movimenti.Fields("BAS_CODE").Value
					End If
					If Trim(Libreria.TNullo(rec_Movimenti.Fields("CEE_CODE"))) <> "" Then
						CeeCod = rec_Movimenti.Fields("CEE_CODE").Value
					End If
					
					rec_Movimenti.MoveNext()
				Loop
				If rec_Movimenti.EOF Then
					Destino = CodeTot
				End If
				
				If Not rec_MudAnaliticoRif.EOF Then
					rec_MudAnaliticoRif.MoveFirst()
				End If
				rec_MudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocale & " and scheda = 'DR-IMB' and Destino='" & Replace(Destino, "'", "''") & "' ")
				
				If rec_MudAnaliticoRif.NoMatch Then
					rec_MudAnaliticoRif.AddNew()
					rec_MudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
					FunzioniParametri.ScriviParametro("CANAMUD", rec_MudAnaliticoRif.Fields("codicemudanal"), False)
					rec_MudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
					rec_MudAnaliticoRif.Fields("progr").Value = progr
					rec_MudAnaliticoRif.Fields("Scheda").Value = "DR-IMB"
					rec_MudAnaliticoRif.Fields("Unitalocale").Value = UnitaLocale
					rec_MudAnaliticoRif.Fields("unitamisura").Value = 0
					rec_MudAnaliticoRif.Fields("Destino").Value = Destino
				Else
					rec_MudAnaliticoRif.Edit()
				End If
				
				rec_MudAnaliticoRif.Fields("quantita").Value = rec_MudAnaliticoRif.Fields("quantita").Value + QtaTot
				rec_MudAnaliticoRif.Fields("BasCod").Value = BasCod
				rec_MudAnaliticoRif.Fields("CeeCod").Value = CeeCod
				rec_MudAnaliticoRif.Update()
				
				If Not rec_Movimenti.EOF Then
					rec_Movimenti.MoveNext()
				End If
			Loop
		End If
		
		' Both recordsets are closed here, after both passes have used the shared dynaset.
		rec_Movimenti.Close()
		rec_Movimenti = Nothing
		rec_MudAnaliticoRif.Close()
		rec_MudAnaliticoRif = Nothing
	End Sub
	
	''' <summary>
	''' Sums waste codiceRifiutoUL from type 1 movements in g_Anno whose destination is CodUL, per
	''' holder and operation code, into 'MG-IMB' rows keyed by the holder, and stamps each written
	''' row with CodUL's stock up to year end.
	''' </summary>
	Private Sub ModuloMG_IMB(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, ByVal progr As Short, ByVal CodUL As Short)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Dim Detentore As Integer
		Dim destinatario As String
		Dim giacenzaIniziale As Decimal
		Dim CodTemp As String
		Dim QtaTot As Decimal
		Dim rec_Movimenti, rec_MudAnaliticoRif As DAO.Recordset
		Dim SQL_MudAnaliticoRif As String
		
		rec_MudAnaliticoRif = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)
		
		' STATO_FISICO is part of the grouping, so one holder and code can come back as several
		' rows, which the break merges when they are adjacent.
		SQL_MudAnaliticoRif = "SELECT TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.STATO_FISICO "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "FROM     (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "WHERE    RIGHE_MOVIMENTI.RIFIUTO = " & codiceRifiutoUL & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Detentore <> 0 "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1  "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
		SQL_MudAnaliticoRif = SQL_MudAnaliticoRif & "GROUP BY TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.STATO_FISICO "
		
		destinatario = ""
		
		rec_Movimenti = FunzioniDatabase.EseguiQuery(SQL_MudAnaliticoRif, DAO.RecordsetTypeEnum.dbOpenSnapshot)
		
		If Not rec_Movimenti.EOF Then
			destinatario = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
		End If
		Do While Not rec_Movimenti.EOF
			Detentore = rec_Movimenti.Fields("Detentore").Value
			QtaTot = 0
			' Detentore is read from the first row of each group and compared with each following
			' row while the group is summed.
			CodTemp = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
			
			' This inner loop stops with the cursor already on the first row of the next group, so
			' unlike ModuloDR_IMB no MovePrevious or extra MoveNext is needed.
			Do While Not rec_Movimenti.EOF
				QtaTot = QtaTot + FunzioniArchivi.null2Decimal(rec_Movimenti.Fields("qta"))
				' CodTemp is set before moving on, so after the inner loop it holds the code of
				' the last row summed. The break compares that code and the holder with the next row's.
				CodTemp = IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO")))
				rec_Movimenti.MoveNext()
				' At the end of the data the group closes without a comparison, and the outer loop
				' ends after this group is written.
				If rec_Movimenti.EOF Then
					Exit Do
				End If
				
				'Verifico che le condizioni per la rottura siano soddisfatte
				'--------------------------------
				
				If CodTemp <> IIf(Trim(Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rec_Movimenti.Fields("CODICE_RECUPERO")), Libreria.TNullo(rec_Movimenti.Fields("CODICE_SMALTIMENTO"))) Or rec_Movimenti.Fields("Detentore").Value <> Detentore Then
					Exit Do
				End If
			Loop
			
			'faccio la ricerca del codice
			'--------------------------------
			
			If Not rec_MudAnaliticoRif.EOF Then
				rec_MudAnaliticoRif.MoveFirst()
			End If
			' destino holds the operation code, not a unit: holder 12 with code R13 matches the
			' row with unitalocale 12 and destino 'R13'.
			rec_MudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & Detentore & " AND scheda = 'MG-IMB' and destino = '" & Replace(CodTemp, "'", "''") & "'")
			
			If rec_MudAnaliticoRif.NoMatch Then
				'Se non lo trovo lo creo
				'--------------------------------
				
				rec_MudAnaliticoRif.AddNew()
				' Uses the same CANAMUD counter as ModuloDR_IMB, so entries of both schede share
				' one numbering.
				rec_MudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
				FunzioniParametri.ScriviParametro("CANAMUD", rec_MudAnaliticoRif.Fields("codicemudanal"), False)
				rec_MudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
				rec_MudAnaliticoRif.Fields("progr").Value = progr
				rec_MudAnaliticoRif.Fields("Scheda").Value = "MG-IMB"
				rec_MudAnaliticoRif.Fields("Unitalocale").Value = Detentore
				rec_MudAnaliticoRif.Fields("unitamisura").Value = 0
				rec_MudAnaliticoRif.Fields("Destino").Value = CodTemp
			Else
				'Se lo trovo faccio una modifica
				'--------------------------------
				
				rec_MudAnaliticoRif.Edit()
				
			End If
			
			'Salvo in maniera provvisoria i valori calcolati
			'--------------------------------
			
			rec_MudAnaliticoRif.Fields("quantita").Value = rec_MudAnaliticoRif.Fields("quantita").Value + QtaTot
			
			'--------------------------------
			
			giacenzaIniziale = CalcoloGiacenzaIniziale(codiceRifiutoUL, " AND DATA_MOVIMENTO <= #31/12/" & g_Anno & "#", CodUL, "")
			' The stock is computed with the same arguments for every group, from movements dated
			' up to 31 December of g_Anno, so each written row gets the same value. It is divided
			' by 1000 and overwrites the field rather than adding to it, e.g. 2500 is stored as
			' 2.5.
			rec_MudAnaliticoRif.Fields("Giacenza").Value = giacenzaIniziale / 1000
			
			rec_MudAnaliticoRif.Update()
			
			'--------------------------------
			
		Loop
		
		' Each group was already saved by its own Update, so closing here only releases the
		' recordsets.
		rec_Movimenti.Close()
		rec_Movimenti = Nothing
		rec_MudAnaliticoRif.Close()
		rec_MudAnaliticoRif = Nothing
	End Sub
End Module
