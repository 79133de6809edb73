' Builds the printable load/unload register rows for one local unit in a single database pass, as
' one part of a class that implements IFunzioniGestioneArchivi. ListaDatiRegistroV3 first uses the
' shared FROM/WHERE clause to fetch the local units and their companies. It then reads each joined
' movement row in date, movement and row order and fills a Registro with waste, quantity, party,
' form and note data. Party units and companies missing from the preloaded dictionaries are
' created on demand and cached for later rows. Rows with no stored register number get consecutive
' numbers that continue from the supplied start value.
Partial Friend Class FrameArchivi
	Implements IFunzioniGestioneArchivi


#Region "Lista dati carico/scarico"
	''' <summary>
	''' Returns the register rows keyed by register number, or an empty dictionary if no rows match.
	''' NonStampati keeps only rows without NUMERO_REGISTRO and Stampati keeps only rows with one.
	''' If both are True, both conditions are appended and exclude each other.
	''' </summary>
	Public Function ListaDatiRegistroV3(ByRef NumUnità As Short, ByRef InizioRegistro As Integer, ByRef DataInizio As Object, ByRef DataFine As Object, ByRef NonStampati As Boolean, ByRef Stampati As Boolean) As Dictionary(Of Integer, Registro) Implements IFunzioniGestioneArchivi.ListaDatiRegistroV3

		'metodo chiamato solo per stampe query carico scarico v3
		'utilizza struttura semplificata rigo per rigo senza passaggio
		'intermediario per prestazioni migliori (single query)

		Dim strQuery As String
		Dim strSelect As String
		Dim rscModuloV3 As DAO.Recordset
		Dim mRegistro As Registro
		Dim contatore As Integer
		Dim mRifiutoIn As Rifiuto
		Dim ListaRifInUL As Dictionary(Of Integer, Rifiuto)
		Dim ListaULinv3 As Dictionary(Of Integer, UnitàLocale)
		Dim mUnitaLocale As UnitàLocale
		Dim m_UnitaLocale As UnitàLocale
		Dim ListaAziende As Dictionary(Of Integer, Azienda)
		Dim ManutenzioneAbilitata As Boolean
		Dim TrasportoInterno As Boolean
		Dim maxImpostaRegistro As Integer
		Dim DisattivaStampaDatiIntermediario As Boolean
		Dim result As Dictionary(Of Integer, Registro)
		Dim localeTrasportatore As UnitàLocale
		Dim localeProduttore As UnitàLocale
		Dim localeDestinatario As UnitàLocale
		Dim localeIntermediario As UnitàLocale
		Dim localeIntermediario2 As UnitàLocale
		Dim key As Integer
		Dim messaggioIntermediario As String
		Dim messaggioFormat As String

		'caricamento parametri di configurazione
		DisattivaStampaDatiIntermediario = FileConfigurazione.LeggiBool("Configurazione", "DisattivaStampaDatiIntermediario")

		'inizializzazione variabili
		result = New Dictionary(Of Integer, Registro)
		' Running counter for unnumbered rows. With InizioRegistro = 100 and three unnumbered
		' rows, they get 101, 102 and 103 in query order.
		maxImpostaRegistro = InizioRegistro
		' Runs with the same unit and dates before any query below is built or executed.
		PreparaCaricoScarico(NumUnità, InizioRegistro, DataInizio, DataFine)

		' Kept apart from strQuery so the FROM/WHERE part can be used alone to list units and then
		' joined to this column list.
		strSelect = "SELECT " &
			"REGISTRI.*, " &
			"TIPO_MOVIMENTO, " &
			"DETENTORE, " &
			"TRASPORTATORE, " &
			"DESTINATARIO, " &
			"INTERMEDIARIO, " &
			"[INTERMEDIARIO_2], " &
			"RIFIUTO, " &
			"QUANTITA, " &
			"QUANTITA_1, " &
			"QUANTITA_2, " &
			"PESO_VERIFICA_DESTINO, " &
			"STATO_FISICO, " &
			"NUMERO_FORMULARIO, " &
			"DATA_FORMULARIO, " &
			"RECUPERO, " &
			"CODICE_RECUPERO, " &
			"SMALTIMENTO, " &
			"CODICE_SMALTIMENTO, " &
			"CLASSE_PERICOLO, " &
			"RIFERIMENTO_CARICO, " &
			"NOTE " _
			& ", FormularioAnnullato "
		' REGISTRI is joined to the movement header on movement number and year, and to the
		' movement rows on row, movement and year. Both date bounds are inclusive, and rows whose
		' form is cancelled are excluded.
		strQuery = " FROM " _
			& "(REGISTRI INNER JOIN TESTATA_MOVIMENTI ON REGISTRI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO AND REGISTRI.ANNO = TESTATA_MOVIMENTI.ANNO) " _
			& " INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA) AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO) " _
			& " WHERE " _
			& "UNITA_LOCALE = " & FunzioniDatabase.NumeroSQL(NumUnità) _
			& " AND REGISTRI.DATA_MOVIMENTO >= " & FunzioniDatabase.DataSQL(DataInizio) _
			& " AND REGISTRI.DATA_MOVIMENTO <= " & FunzioniDatabase.DataSQL(DataFine) _
			& " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
		If NonStampati Then
			strQuery = strQuery & "AND REGISTRI.NUMERO_REGISTRO IS NULL "
		End If
		If Stampati Then
			strQuery = strQuery & "AND REGISTRI.NUMERO_REGISTRO IS NOT NULL "
		End If

		'inizializzo collezione di rifiuti
		ListaRifInUL = New Dictionary(Of Integer, Rifiuto)
		ListaULinv3 = New Dictionary(Of Integer, UnitàLocale)
		ListaAziende = New Dictionary(Of Integer, Azienda)

		'carico la lista delle unità locali da stampare in registro
		ListaULinv3 = FunzioniArchivi.ListaULInRegistro(strQuery)

		'carico la lista delle aziende da stampare in registro
		'necessario per avere il codice fiscale dell'azienda, non disponibile su unità locale
		For Each mUnitaLocale In ListaULinv3.Values
			' Dictionary.Add throws ArgumentException on a duplicate key, so a company shared by
			' several units is kept once and later duplicates are ignored.
			Try
				ListaAziende.Add(mUnitaLocale.Azienda, mUnitaLocale.GetAzienda)
			Catch ex As ArgumentException
				'se aggiungo un'impresa che già esiste non dovrà essere aggiunta
			End Try
		Next

		' Full waste catalogue keyed by waste id, used for each row's RIFIUTO lookup.
		ListaRifInUL = Rifiuto.GetRifiutiDictionary()

		'composizione della query di estrazione dei dati
		'dare l'ordinamento per condensazione per ordinare i valori semplicemente
		strQuery = strSelect & strQuery & " ORDER BY REGISTRI.DATA_MOVIMENTO, " &
			"REGISTRI.NUMERO_MOVIMENTO, " &
			"REGISTRI.NUMERO_RIGA;"

		'carico il recordset
		rscModuloV3 = FunzioniDatabase.EseguiQuery(strQuery, 0)
		' The Finally block closes the recordset even if building a row throws.
		Try

		'aggiorno l'array con dati stampabili
		m_UnitaLocale = New UnitàLocale()
		ManutenzioneAbilitata = False
		TrasportoInterno = False
		' Only "S" (any case, via ToUpper) enables maintenance; a missing key defaults to "",
		' which leaves it off.
		If FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "AbilitaManutenzione", "").ToUpper = "S" Then ManutenzioneAbilitata = True
		m_UnitaLocale.Riferimento = NumUnità
		'autorizzo la stampa dei percorsi interni solo per le att. di trasporto
		If m_UnitaLocale.Esiste Then
			' Internal transport is allowed only when the printed unit exists and is a transport
			' activity. Together with maintenance, this controls whether LuogoProduzione is filled
			' for the producer.
			If m_UnitaLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrasporto Then TrasportoInterno = True
		End If

		' The EOF check before the Do lets an empty recordset skip the loop and return an empty
		' dictionary.
		If Not rscModuloV3.EOF Then
			Do
				mRegistro = New Registro
				mRegistro.NumeroMovimento = null2Integer(rscModuloV3.Fields("[NUMERO_MOVIMENTO]"))
				mRegistro.UnitàLocale = null2Integer(rscModuloV3.Fields("[UNITA_LOCALE]"))
				mRegistro.Carico = null2Boolean(rscModuloV3.Fields("[CARICO]"))
				mRegistro.Scarico = null2Boolean(rscModuloV3.Fields("[SCARICO]"))
				mRegistro.DataMovimento = null2String(rscModuloV3.Fields("[DATA_MOVIMENTO]"))
				' contatore is reused as the lookup key for the waste here and for each party
				' below.
				contatore = null2Short(rscModuloV3.Fields("[RIFIUTO]"))
				If ListaRifInUL.ContainsKey(contatore) Then
					mRifiutoIn = ListaRifInUL.Item(contatore)
					'popolamento rifiuto campi testuali
					mRegistro.NomeRifiuto = null2empty(mRifiutoIn.EuroDescrizioneRif)
					mRegistro.CodiceRifiuto = null2empty(mRifiutoIn.CodiceAsterisco)
					mRegistro.StatoFisicoChimico = null2String(rscModuloV3.Fields("[STATO_FISICO]"))
					'popolamento quantità
					'selezione dell'unità di misura avviene su quella specificata dal rifiuto in un.l.
					Select Case mRifiutoIn.UnitàMisura
						' The waste's unit of measure decides which field receives QUANTITA. The
						' other two fields take QUANTITA_1 and QUANTITA_2 when QUANTITA_1 is not
						' null; otherwise they are derived from QUANTITA by QuantitàAlternativa1
						' and QuantitàAlternativa2. Units outside 1–4 leave all three quantities
						' unset.
						Case 1

							mRegistro.Peso = null2Decimal(rscModuloV3.Fields("[QUANTITA]"))
							If IsDBNull(rscModuloV3.Fields("[QUANTITA_1]").Value) Then
								mRegistro.Litri = mRifiutoIn.QuantitàAlternativa1(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
								mRegistro.Volume = mRifiutoIn.QuantitàAlternativa2(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
							Else
								mRegistro.Litri = null2Decimal(rscModuloV3.Fields("[QUANTITA_1]"))
								mRegistro.Volume = null2Decimal(rscModuloV3.Fields("[QUANTITA_2]"))
							End If


						Case 2

							' QUANTITA is multiplied by 1000 for Peso, so 2.5 gives 2500. The
							' alternative quantities below are still derived from the raw 2.5.
							mRegistro.Peso = null2Decimal(rscModuloV3.Fields("[QUANTITA]")) * 1000
							If IsDBNull(rscModuloV3.Fields("[QUANTITA_1]").Value) Then
								mRegistro.Litri = mRifiutoIn.QuantitàAlternativa1(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
								mRegistro.Volume = mRifiutoIn.QuantitàAlternativa2(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
							Else
								mRegistro.Litri = null2Decimal(rscModuloV3.Fields("[QUANTITA_1]"))
								mRegistro.Volume = null2Decimal(rscModuloV3.Fields("[QUANTITA_2]"))
							End If


						Case 3

							mRegistro.Litri = null2Decimal(rscModuloV3.Fields("[QUANTITA]"))
							If IsDBNull(rscModuloV3.Fields("[QUANTITA_1]").Value) Then
								mRegistro.Peso = mRifiutoIn.QuantitàAlternativa1(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
								mRegistro.Volume = mRifiutoIn.QuantitàAlternativa2(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
							Else
								mRegistro.Peso = null2Decimal(rscModuloV3.Fields("[QUANTITA_1]"))
								mRegistro.Volume = null2Decimal(rscModuloV3.Fields("[QUANTITA_2]"))
							End If

						Case 4

							mRegistro.Volume = null2Decimal(rscModuloV3.Fields("[QUANTITA]"))
							If IsDBNull(rscModuloV3.Fields("[QUANTITA_1]").Value) Then
								mRegistro.Peso = mRifiutoIn.QuantitàAlternativa1(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
								mRegistro.Litri = mRifiutoIn.QuantitàAlternativa2(null2Decimal(rscModuloV3.Fields("[QUANTITA]")))
							Else
								mRegistro.Peso = null2Decimal(rscModuloV3.Fields("[QUANTITA_1]"))
								mRegistro.Litri = null2Decimal(rscModuloV3.Fields("[QUANTITA_2]"))
							End If

					End Select
				Else
					' The row is still added, but without waste name, code or quantities.
					MsgBox("DEBUG ERROR: RISCONTRATO MOVIMENTO CON RIFIUTO NON PRESENTE IN ARCHIVIO")
				End If

				'popolamento dati verifica
				If IsDBNull(rscModuloV3.Fields("[PESO_VERIFICA_DESTINO]").Value) Then
					' A null verification weight is stored as 0 rather than left unset.
					mRegistro.PesoVerificaDestino = 0
				Else
					mRegistro.PesoVerificaDestino = null2Decimal(rscModuloV3.Fields("[PESO_VERIFICA_DESTINO]"))
				End If


				'popolamento formulario
				If Not IsDBNull(rscModuloV3.Fields("[NUMERO_FORMULARIO]").Value) Then
					mRegistro.NumeroFormulario = null2String(rscModuloV3.Fields("[NUMERO_FORMULARIO]"))
					mRegistro.DataFormulario = null2String(rscModuloV3.Fields("[DATA_FORMULARIO]"))
				End If

				'popolamento produttore, trasportatore, destinatario
				'la scomposizione deve essere fatta collegando gli indirizzi
				If null2Integer(rscModuloV3.Fields("[DETENTORE]")) <> 0 Then
					contatore = null2Integer(rscModuloV3.Fields("[DETENTORE]"))
					localeProduttore = Nothing
					Try
						localeProduttore = ListaULinv3.Item(contatore)
					Catch eNotExist As Exception
						localeProduttore = New UnitàLocale(contatore)
						ListaULinv3.Add(contatore, localeProduttore)
						If Not ListaAziende.ContainsKey(localeProduttore.Azienda) Then ListaAziende.Add(localeProduttore.Azienda, localeProduttore.GetAzienda)
					End Try
					If Not localeProduttore Is Nothing Then
						mRegistro.Produttore = localeProduttore.NomeInsediamento
						'carico indirizzi della sede legale e operativa (?)
						mRegistro.SedeProduttore = localeProduttore.Indirizzo & ", " & localeProduttore.NumeroCivico
						mRegistro.ComuneProduttore = localeProduttore.Cap & " " & localeProduttore.Comune & " (" & localeProduttore.Provincia & ")"
						' LuogoProduzione repeats the producer's address on two lines only under
						' the maintenance plus transport-activity condition set before the loop.
						If ManutenzioneAbilitata And TrasportoInterno Then mRegistro.LuogoProduzione = mRegistro.SedeProduttore & vbNewLine & mRegistro.ComuneProduttore
						' The tax code comes from the company cache keyed by the unit's company
						' id. That entry was added either in the initial loop or in the catch
						' above.
						mRegistro.CodFiscProduttore = ListaAziende.Item(localeProduttore.Azienda).CodiceFiscale
					End If
					localeProduttore = Nothing
				End If

				If null2Integer(rscModuloV3.Fields("[TRASPORTATORE]")) <> 0 Then
					contatore = null2Short(rscModuloV3.Fields("[TRASPORTATORE]"))
					localeTrasportatore = Nothing
					Try
						localeTrasportatore = ListaULinv3.Item(contatore)
					Catch eNotExist As Exception
						localeTrasportatore = New UnitàLocale(contatore)
						ListaULinv3.Add(contatore, localeTrasportatore)
						If Not ListaAziende.ContainsKey(localeTrasportatore.Azienda) Then ListaAziende.Add(localeTrasportatore.Azienda, localeTrasportatore.GetAzienda)
					End Try
					If Not localeTrasportatore Is Nothing Then
						mRegistro.Trasportatore = localeTrasportatore.NomeInsediamento
						mRegistro.SedeTrasportatore = localeTrasportatore.Indirizzo & ", " & localeTrasportatore.NumeroCivico
						mRegistro.ComuneTrasportatore = localeTrasportatore.Cap & " " & localeTrasportatore.Comune & " (" & localeTrasportatore.Provincia & ")"
						mRegistro.CodFiscTrasportatore = ListaAziende.Item(localeTrasportatore.Azienda).CodiceFiscale
					End If
					localeTrasportatore = Nothing
				End If

				If null2Integer(rscModuloV3.Fields("[DESTINATARIO]")) <> 0 Then
					contatore = null2Short(rscModuloV3.Fields("[DESTINATARIO]"))
					localeDestinatario = Nothing
					Try
						localeDestinatario = ListaULinv3.Item(contatore)
					Catch eNotExist As Exception
						localeDestinatario = New UnitàLocale(contatore)
						ListaULinv3.Add(contatore, localeDestinatario)
						If Not ListaAziende.ContainsKey(localeDestinatario.Azienda) Then ListaAziende.Add(localeDestinatario.Azienda, localeDestinatario.GetAzienda)
					End Try
					If Not localeDestinatario Is Nothing Then
						mRegistro.Destinatario = localeDestinatario.NomeInsediamento
						mRegistro.SedeDestinatario = localeDestinatario.Indirizzo & ", " & localeDestinatario.NumeroCivico
						mRegistro.ComuneDestinatario = localeDestinatario.Cap & " " & localeDestinatario.Comune & " (" & localeDestinatario.Provincia & ")"
						mRegistro.CodFiscDestinatario = ListaAziende.Item(localeDestinatario.Azienda).CodiceFiscale
					End If
					localeDestinatario = Nothing
				End If

				'popolamento intermediario
				If null2Integer(rscModuloV3.Fields("[INTERMEDIARIO]")) <> 0 Then
					contatore = null2Short(rscModuloV3.Fields("[INTERMEDIARIO]"))
					localeIntermediario = Nothing
					Try
						localeIntermediario = ListaULinv3.Item(contatore)
					Catch eNotExist As Exception
						localeIntermediario = New UnitàLocale(contatore)
						ListaULinv3.Add(contatore, localeIntermediario)
						If Not ListaAziende.ContainsKey(localeIntermediario.Azienda) Then ListaAziende.Add(localeIntermediario.Azienda, localeIntermediario.GetAzienda)
					End Try
					If Not localeIntermediario Is Nothing Then
						mRegistro.Intermediario = localeIntermediario.NomeInsediamento
						mRegistro.SedeIntermediario = localeIntermediario.Indirizzo & ", " & localeIntermediario.NumeroCivico
						mRegistro.ComuneIntermediario = localeIntermediario.Cap & " " & localeIntermediario.Comune & " (" & localeIntermediario.Provincia & ")"
						mRegistro.CodFiscIntermediario = ListaAziende.Item(localeIntermediario.Azienda).CodiceFiscale
						mRegistro.IscrAlboIntermediario = ListaAziende.Item(localeIntermediario.Azienda).IscrizioneRegistroSmaltitori
					End If
					localeIntermediario = Nothing
				End If

				' Unlike the other parties, the whole unit object is stored rather than text
				' fields, and its company is not cached.
				If null2Integer(rscModuloV3.Fields("[INTERMEDIARIO_2]")) <> 0 Then
					contatore = null2Short(rscModuloV3.Fields("[INTERMEDIARIO_2]"))
					localeIntermediario2 = Nothing
					Try
						localeIntermediario2 = ListaULinv3.Item(contatore)
					Catch eNotExist As Exception
						localeIntermediario2 = New UnitàLocale(contatore)
						ListaULinv3.Add(contatore, localeIntermediario2)
					End Try

					mRegistro.Intermediario2 = localeIntermediario2
					localeIntermediario2 = Nothing
				End If


				If Not IsDBNull(rscModuloV3.Fields("[CLASSE_PERICOLO]").Value) Then mRegistro.CaratteristichePericolo = null2String(rscModuloV3.Fields("[CLASSE_PERICOLO]"))

				'note di carico
				If Not IsDBNull(rscModuloV3.Fields("[RIFERIMENTO_CARICO]").Value) Then mRegistro.RiferimentoCarico = null2String(rscModuloV3.Fields("[RIFERIMENTO_CARICO]"))

				' Smaltimento is set only when the flag is True and a code is present. Otherwise
				' both fields keep their defaults. The Recupero block below follows the same rule.
				If rscModuloV3.Fields("[SMALTIMENTO]").Value = True AndAlso Not IsDBNull(rscModuloV3.Fields("[CODICE_SMALTIMENTO]").Value) Then
					mRegistro.Smaltimento = True
					mRegistro.CodiceSmaltimento = null2String(rscModuloV3.Fields("[CODICE_SMALTIMENTO]"))
				End If

				If rscModuloV3.Fields("[RECUPERO]").Value = True AndAlso Not IsDBNull(rscModuloV3.Fields("[CODICE_RECUPERO]").Value) Then
					mRegistro.Recupero = True
					mRegistro.CodiceRecupero = null2String(rscModuloV3.Fields("[CODICE_RECUPERO]"))
				End If

				'caricamento intermediario
				If Not DisattivaStampaDatiIntermediario Then
					If NumUnità = mRegistro.Intermediario2.Riferimento Then
						If Not String.IsNullOrEmpty(mRegistro.Intermediario) Then

							messaggioFormat = "{0} - {1} {2}"

							messaggioIntermediario = String.Format(messaggioFormat,
																   mRegistro.Intermediario,
																   mRegistro.SedeIntermediario,
																   mRegistro.ComuneIntermediario)

							' The tax code starts on a new line, and the authorisation number, if
							' any, follows on that same line.
							mRegistro.Annotazioni = "1° intermediario: " & messaggioIntermediario & vbNewLine & "CF: " & mRegistro.CodFiscIntermediario
							If Not String.IsNullOrEmpty(mRegistro.IscrAlboIntermediario) Then
								mRegistro.Annotazioni = mRegistro.Annotazioni & " Aut. N. " & mRegistro.IscrAlboIntermediario
							End If
						End If
					ElseIf (mRegistro.Intermediario2.Riferimento <> 0) Then
						mRegistro.Annotazioni = "2° intermediario: " & mRegistro.Intermediario2.GetDescription(False) & vbNewLine & mRegistro.Intermediario2.GetCFandPIVA()
						If Not String.IsNullOrEmpty(mRegistro.Intermediario2.AlboTrasporto) Then
							mRegistro.Annotazioni = mRegistro.Annotazioni & " Aut. N. " & mRegistro.Intermediario2.AlboTrasporto
						End If
					End If
				End If

				'note movimento
				If Not IsDBNull(rscModuloV3.Fields("[NOTE]").Value) Then mRegistro.Annotazioni = mRegistro.Annotazioni & null2String(rscModuloV3.Fields("[NOTE]"))

				' A stored register number is kept as is. Only unnumbered rows consume the running
				' counter, so printed and unprinted rows can mix in one result.
				If IsDBNull(rscModuloV3.Fields("[NUMERO_REGISTRO]").Value) Then
					'il registro ha numerazione sequenziale indipendente
					'dal numero di movimento
					maxImpostaRegistro = maxImpostaRegistro + 1
					mRegistro.NumeroRegistro = maxImpostaRegistro
				Else
					mRegistro.NumeroRegistro = CInt(rscModuloV3.Fields("[NUMERO_REGISTRO]").Value)
				End If

				' The WHERE clause admits only rows with FormularioAnnullato = 0, so this is False
				' for every row returned.
				mRegistro.FormularioAnnullato = CBool(rscModuloV3.Fields("[FormularioAnnullato]").Value)

				' The dictionary key is the register number as an integer, with 0 used if the text
				' form does not parse.
				If Not Integer.TryParse(CStr(mRegistro.NumeroRegistro), key) Then key = 0

				'aggiungo il registro nella lista
				result.Add(key, mRegistro)

				mRegistro = Nothing
				' Advances before the loop condition re-tests EOF, so each row is read exactly
				' once.
				rscModuloV3.MoveNext()

			Loop While Not rscModuloV3.EOF
		End If

		m_UnitaLocale = Nothing
		Finally
			' Closes the recordset on both normal and exceptional exit from the Try.
			rscModuloV3.Close()
		End Try

		' Returns the rows keyed by register number; the unit and company caches are local and are
		' discarded here.
		Return result

	End Function

#End Region

End Class
