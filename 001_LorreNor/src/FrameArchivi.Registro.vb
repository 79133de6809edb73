' Builds the list of register rows for one local unit over a date range, ready for printing. It
' first calls PreparaCaricoScarico with the same unit and dates, then reads REGISTRI joined to the
' movement header and line tables. For each row it fills a LorreNor.Registro with waste details,
' three quantity measures, party names and addresses, treatment codes and a register number. Rows
' without a stored register number are numbered consecutively, continuing from InizioRegistro.
' Records are returned in a Collection in date, movement and line order.
Imports dv.Comune

Partial Friend Class FrameArchivi
	
	
	Public   Function ListaDatiRegistro(ByRef NumUnità As Short, ByRef InizioRegistro As Integer, ByRef DataInizio As Object, ByRef DataFine As Object, ByRef NonStampati As Boolean) As Collection
		Dim Selezione As String
		Dim x As Rifiuto
		Dim RecordR As LorreNor.Registro
		Dim RS As DAO.Recordset
		Dim li As New Collection
		Dim NumRegistro As Integer
		
		
		' NumRegistro is a local copy, so InizioRegistro itself is not advanced here. Because the
		' counter is incremented before it is assigned, InizioRegistro = 10 gives unnumbered rows
		' 11, 12, 13.
		NumRegistro = InizioRegistro
		
		' Runs before the SELECT, so the query reads the tables as they are after this call for
		' the same unit and period.
		PreparaCaricoScarico(NumUnità,InizioRegistro,DataInizio,DataFine)
		' The dates are inclusive on both ends. Lines whose form is flagged FormularioAnnullato
		' are excluded. REGISTRI rows are matched on year, movement number and line number.
		Selezione = "SELECT REGISTRI.*, TIPO_MOVIMENTO, DETENTORE, TRASPORTATORE, DESTINATARIO, INTERMEDIARIO, RIFIUTO, QUANTITA, QUANTITA_1, QUANTITA_2, PESO_VERIFICA_DESTINO, STATO_FISICO, NUMERO_FORMULARIO, DATA_FORMULARIO, RECUPERO, CODICE_RECUPERO, SMALTIMENTO, CODICE_SMALTIMENTO, CLASSE_PERICOLO, RIFERIMENTO_CARICO, NOTE " & "FROM (REGISTRI INNER JOIN TESTATA_MOVIMENTI ON REGISTRI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO AND REGISTRI.ANNO = TESTATA_MOVIMENTI.ANNO) " & "INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA) AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO) " & "WHERE UNITA_LOCALE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(NumUnità) & " " & "AND REGISTRI.DATA_MOVIMENTO >= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataInizio) & " " & "AND REGISTRI.DATA_MOVIMENTO <= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataFine) & " " & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
		' With NonStampati set, only rows that have never received a register number are returned,
		' so every returned row takes a fresh number from the counter.
		If NonStampati Then Selezione = Selezione & "AND REGISTRI.NUMERO_REGISTRO IS NULL "
		' This ordering fixes the sequence in which new register numbers are handed out.
		Selezione = Selezione & "ORDER BY REGISTRI.DATA_MOVIMENTO, REGISTRI.NUMERO_MOVIMENTO, REGISTRI.NUMERO_RIGA;"
		RS = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Selezione, _
		CType(0, DAO.RecordsetTypeEnum))
		' An empty result yields an empty Collection, and the recordset is still closed below.
		If Not RS.EOF Then
			Do Until RS.EOF
				RecordR = New LorreNor.Registro
				With RecordR
					.UnitàLocale = null2Integer(RS.Fields("[UNITA_LOCALE]"))
					.Carico = null2Boolean(RS.Fields("[CARICO]"))
					.Scarico = null2Boolean(RS.Fields("[SCARICO]"))
					.DataMovimento = null2String(RS.Fields("[DATA_MOVIMENTO]"))
				End With
				x = New Rifiuto
				x.Riferimento = null2Short(RS.Fields("[RIFIUTO]"))
				If x.Esiste Then
					RecordR.NomeRifiuto = null2empty(x.EuroDescrizioneRif)
					RecordR.CodiceRifiuto = null2empty(x.CodiceAsterisco)
					
					RecordR.StatoFisicoChimico = null2String(RS.Fields("[STATO_FISICO]"))
					' QUANTITA is expressed in the waste's own unit and goes to the matching
					' field. The other two measures come from QUANTITA_1 and QUANTITA_2 when
					' QUANTITA_1 is present, otherwise from the waste's conversion functions. A
					' unit code outside 1 to 4 leaves all three measures unset.
					Select Case x.UnitàMisura
						Case 1 'kg
							RecordR.Peso = null2Decimal(RS.Fields("[QUANTITA]"))
							If IsDBNull(CType(RS.Fields("[QUANTITA_1]"), DAO.Field).Value) Then
								RecordR.Litri = CDbl(x.QuantitàAlternativa1AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
								RecordR.Volume = CDbl(x.QuantitàAlternativa2AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
							Else
								RecordR.Litri = null2Decimal(RS.Fields("[QUANTITA_1]"))
								RecordR.Volume = null2Decimal(RS.Fields("[QUANTITA_2]"))
							End If
						Case 2 'tonn
							' Weight is stored in kilograms, so 2.5 tonnes becomes a Peso of 2500.
							' The conversions below still receive the original 2.5.
							RecordR.Peso = null2Decimal(RS.Fields("[QUANTITA]")) * 1000
							If IsDBNull(CType(RS.Fields("[QUANTITA_1]"), DAO.Field).Value) Then
								RecordR.Litri = CDbl(x.QuantitàAlternativa1AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
								RecordR.Volume = CDbl(x.QuantitàAlternativa2AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
							Else
								RecordR.Litri = null2Decimal(RS.Fields("[QUANTITA_1]"))
								RecordR.Volume = null2Decimal(RS.Fields("[QUANTITA_2]"))
							End If
						Case 3 'litri
							RecordR.Litri = null2Decimal(RS.Fields("[QUANTITA]"))
							If IsDBNull(CType(RS.Fields("[QUANTITA_1]"), DAO.Field).Value) Then
								RecordR.Peso = CDbl(x.QuantitàAlternativa1AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
								RecordR.Volume = CDbl(x.QuantitàAlternativa2AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
							Else
								RecordR.Peso = null2Decimal(RS.Fields("[QUANTITA_1]"))
								RecordR.Volume = null2Decimal(RS.Fields("[QUANTITA_2]"))
							End If
						Case 4 'metri cubi
							RecordR.Volume = null2Decimal(RS.Fields("[QUANTITA]"))
							If IsDBNull(CType(RS.Fields("[QUANTITA_1]"), DAO.Field).Value) Then
								RecordR.Peso = CDbl(x.QuantitàAlternativa1AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
								RecordR.Litri = CDbl(x.QuantitàAlternativa2AsString(null2Decimal(RS.Fields("[QUANTITA]"))))
							Else
								RecordR.Peso = null2Decimal(RS.Fields("[QUANTITA_1]"))
								RecordR.Litri = null2Decimal(RS.Fields("[QUANTITA_2]"))
							End If
					End Select
				Else
					' The record is still added to the list, but without waste name, code,
					' physical state or quantities.
					MsgBox("DEBUG ERROR: RISCONTRATO MOVIMENTO CON RIFIUTO NON PRESENTE IN ARCHIVIO")
				End If
				x = Nothing
				
				' A missing destination check weight is reported as 0 rather than left empty.
				If IsDBNull(CType(RS.Fields("[PESO_VERIFICA_DESTINO]"), DAO.Field).Value) Then
					RecordR.PesoVerificaDestino = 0
				Else
					RecordR.PesoVerificaDestino = null2Decimal(RS.Fields("[PESO_VERIFICA_DESTINO]"))
				End If
				If Not IsDBNull(CType(RS.Fields("[NUMERO_FORMULARIO]"), DAO.Field).Value) Then
					RecordR.NumeroFormulario = null2String(RS.Fields("[NUMERO_FORMULARIO]"))
					RecordR.DataFormulario = null2String(RS.Fields("[DATA_FORMULARIO]"))
				End If
				' The four party blocks below share one pattern. A reference of 0 means no party.
				' Otherwise the UnitàLocale supplies name and address, and its Azienda supplies
				' the tax code. The address is split into a street line ("Via X, 5") and a town
				' line ("00100 Town (PR)").
				Dim u As Azienda
				Dim z As UnitàLocale
				If null2Short(RS.Fields("[DETENTORE]")) <> 0 Then
					z = New UnitàLocale
					z.Riferimento = null2Short(RS.Fields("[DETENTORE]"))
					If z.Esiste Then
						RecordR.Produttore = z.NomeInsediamento
						RecordR.SedeProduttore = z.Indirizzo & ", " & z.NumeroCivico
						RecordR.ComuneProduttore = z.Cap & " " & z.Comune & " (" & z.Provincia & ")"
						u = New Azienda
						u.aa = z.Azienda
						If u.Esiste Then
							RecordR.CodFiscProduttore = u.CodiceFiscale
						End If
						u = Nothing
					End If
					z = Nothing
				End If
				If null2Short(RS.Fields("[TRASPORTATORE]")) <> 0 Then
					z = New UnitàLocale
					z.Riferimento = null2Short(RS.Fields("[TRASPORTATORE]"))
					If z.Esiste Then
						RecordR.Trasportatore = z.NomeInsediamento
						RecordR.SedeTrasportatore = z.Indirizzo & ", " & z.NumeroCivico
						RecordR.ComuneTrasportatore = z.Cap & " " & z.Comune & " (" & z.Provincia & ")"
						u = New Azienda
						u.aa = z.Azienda
						If u.Esiste Then
							RecordR.CodFiscTrasportatore = u.CodiceFiscale
						End If
						u = Nothing
					End If
					z = Nothing
				End If
				If null2Short(RS.Fields("[DESTINATARIO]")) <> 0 Then
					z = New UnitàLocale
					z.Riferimento = null2Short(RS.Fields("[DESTINATARIO]"))
					If z.Esiste Then
						RecordR.Destinatario = z.NomeInsediamento
						RecordR.SedeDestinatario = z.Indirizzo & ", " & z.NumeroCivico
						RecordR.ComuneDestinatario = z.Cap & " " & z.Comune & " (" & z.Provincia & ")"
						u = New Azienda
						u.aa = z.Azienda
						If u.Esiste Then
							RecordR.CodFiscDestinatario = u.CodiceFiscale
						End If
						u = Nothing
					End If
					z = Nothing
				End If
				If null2Short(RS.Fields("[INTERMEDIARIO]")) <> 0 Then
					z = New UnitàLocale
					z.Riferimento = null2Short(RS.Fields("[INTERMEDIARIO]"))
					If z.Esiste Then
						RecordR.Intermediario = z.NomeInsediamento
						RecordR.SedeIntermediario = z.Indirizzo & ", " & z.NumeroCivico
						RecordR.ComuneIntermediario = z.Cap & " " & z.Comune & " (" & z.Provincia & ")"
						u = New Azienda
						u.aa = z.Azienda
						If u.Esiste Then
							RecordR.CodFiscIntermediario = u.CodiceFiscale
							' Only the intermediary also receives the registration number from the
							' company record.
							RecordR.IscrAlboIntermediario = u.IscrizioneRegistroSmaltitori
						End If
						u = Nothing
					End If
					z = Nothing
				End If
				If Not IsDBNull(CType(RS.Fields("[CLASSE_PERICOLO]"), DAO.Field).Value) Then RecordR.CaratteristichePericolo = null2String(RS.Fields("[CLASSE_PERICOLO]"))
				If Not IsDBNull(CType(RS.Fields("[RIFERIMENTO_CARICO]"), DAO.Field).Value) Then RecordR.RiferimentoCarico = null2String(RS.Fields("[RIFERIMENTO_CARICO]"))
				' Smaltimento is marked only when the flag is true and a code is present. A
				' flagged row with no code leaves both Smaltimento and CodiceSmaltimento unset.
				If CType(RS.Fields("[SMALTIMENTO]"), DAO.Field).Value = True Then
					If Not IsDBNull(CType(RS.Fields("[CODICE_SMALTIMENTO]"), DAO.Field).Value) Then
						RecordR.Smaltimento = True
						RecordR.CodiceSmaltimento = null2String(RS.Fields("[CODICE_SMALTIMENTO]"))
					End If
				End If
				' Same rule as for disposal: the recovery flag alone is not enough without
				' CODICE_RECUPERO.
				If CType(RS.Fields("[RECUPERO]"), DAO.Field).Value = True Then
					If Not IsDBNull(CType(RS.Fields("[CODICE_RECUPERO]"), DAO.Field).Value) Then
						RecordR.Recupero = True
						RecordR.CodiceRecupero = null2String(RS.Fields("[CODICE_RECUPERO]"))
					End If
				End If
				If Not IsDBNull(CType(RS.Fields("[NOTE]"), DAO.Field).Value) Then RecordR.Annotazioni = null2String(RS.Fields("[NOTE]"))
				' A stored number is kept as it is and does not move the counter. Only rows
				' without one consume the next number.
				If IsDBNull(CType(RS.Fields("[NUMERO_REGISTRO]"), DAO.Field).Value) Then
					NumRegistro = NumRegistro + 1
					RecordR.NumeroRegistro = NumRegistro
				Else
					RecordR.NumeroRegistro = CType(RS.Fields("[NUMERO_REGISTRO]"), DAO.Field).Value
				End If
				Call li.Add(RecordR)
				RecordR = Nothing
				RS.MoveNext()
			Loop 
		End If
		' Closed only after the loop has finished, once every record has been copied into the
		' Collection.
		RS.Close()
		ListaDatiRegistro = li
	End Function
End Class
