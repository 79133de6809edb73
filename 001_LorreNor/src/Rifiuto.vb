' Represents one waste record of the RIFIUTI table. LeggiDati fills its fields from a DAO
' recordset, either through Esiste (one row by Riferimento, also run by the Integer constructor)
' or GetRifiutiDictionary (all rows). Aggiorna validates the record against ClassificazioneRifiuto
' and TipologiaRifiuti, then inserts, updates or deletes it inside a transaction. The stored unit
' code (1 KG, 2 TON, 3 LT, 4 MC) picks which of the six conversion factors the quantity methods
' apply, so those methods only give meaningful results once the factors are loaded or set. Shared
' helpers count or sum recovery and disposal movement lines for the year in parameter ANNO_COMP,
' and map physical-state descriptions to numeric IDs and back.
Imports torrirex.Log
Imports Microsoft.VisualBasic.Compatibility

Friend Class Rifiuto
	#Region " CAMPI PRIVATI "

	''' <summary>
	''' Primary key of the RIFIUTI row, used by Esiste, by both Seek calls in Aggiorna and as the
	''' GetRifiutiDictionary key; Aggiorna assigns it on insert from the CRIFIUTI counter.
	''' </summary>
	Private m_Riferimento As Short
	Private m_Codice As String
	Private m_Descrizione As String
	Private m_Classificazione As Short
	Private m_ClassePericolo As String
	Private m_StatoFisico As String
	Private m_Caratteristiche As String
	''' <summary>
	''' Unit code 1 KG, 2 TON, 3 LT, 4 MC, matching UnitaMisuraEnum; any other value makes the
	''' alternative-unit methods return 0 or an empty string and makes Aggiorna reject the record.
	''' </summary>
	Private m_UnitàMisura As Byte
	''' <summary>
	''' One factor per ordered pair of units: a quantity in the first unit times the factor gives
	''' the second. Which factors matter depends on m_UnitàMisura, and interactive Aggiorna requires
	''' the two leading out of the stored unit to be non-zero.
	''' </summary>
	Private m_FattoreKGLT As Single
	Private m_FattoreKGMC As Single
	Private m_FattoreLTKG As Single
	Private m_FattoreLTMC As Single
	Private m_FattoreMCKG As Single
	Private m_FattoreMCLT As Single
	Private m_Note As String
	Private m_CicloProduttivo As String
	Private m_MateriePrime As String
	Private m_QuantitaAnnuaPrevista As Decimal
	Private m_ModalitaStoccaggio As String
	Private m_NoteModalitaStoccaggio As String
	
	''' <summary>
	''' Description from CLASSIFICAZIONE_RIFIUTI, brought in by the LEFT JOIN alias; it is only read
	''' here and Aggiorna never writes it back.
	''' </summary>
	Private m_EuroDescrizioneRif As String
	Private m_IDCategoriaRAEE As Integer


	#End Region

	#Region " PROPRIETA' "

       ReadOnly Property EuroDescrizioneRif() As String
           Get
               EuroDescrizioneRif = m_EuroDescrizioneRif
           End Get
       End Property

       ''' <summary>
       ''' True only when the code exists in the European classification and that entry is marked
       ''' hazardous; unknown or empty codes give False. A new ClassificazioneRifiuto is built on
       ''' every read.
       ''' </summary>
       ReadOnly Property IsPericoloso() As Boolean
           Get
               Dim Classificazione As New ClassificazioneRifiuto

               Classificazione.Codice = m_Codice

               If Classificazione.Esiste AndAlso Classificazione.Pericoloso Then
                   IsPericoloso = True
               Else
                   IsPericoloso = False
               End If
           End Get
       End Property

	Property Codice() As String
		Get
			Codice = m_Codice
		End Get
		Set(ByVal Value As String)
			m_Codice = Value
		End Set
	End Property

	''' <summary>
	''' Same lookup as IsPericoloso, but returns the code with a trailing asterisk for hazardous
	''' entries, so code X becomes X*; unknown and non-hazardous codes come back unchanged.
	''' </summary>
	ReadOnly Property CodiceAsterisco() As String
		Get
			Dim Classificazione As New ClassificazioneRifiuto
			
			Classificazione.Codice = m_Codice
			
			If Classificazione.Esiste Then
				If Classificazione.Pericoloso Then
					CodiceAsterisco = m_Codice & "*"
				Else
					CodiceAsterisco = m_Codice
				End If
			Else
				CodiceAsterisco = m_Codice
			End If
		End Get
	End Property

	Property Riferimento() As Short
		Get
			Riferimento = m_Riferimento
		End Get
		Set(ByVal Value As Short)
			m_Riferimento = Value
		End Set
	End Property

	Property Classificazione() As Short
		Get
			Classificazione = m_Classificazione
		End Get
		Set(ByVal Value As Short)
			m_Classificazione = Value
		End Set
	End Property

	Property StatoFisico() As String
		Get
			StatoFisico = m_StatoFisico
		End Get
		Set(ByVal Value As String)
			m_StatoFisico = Value
		End Set
	End Property

	Property ClassePericolo() As String
		Get
			ClassePericolo = m_ClassePericolo
		End Get
		Set(ByVal Value As String)
			m_ClassePericolo = Value
		End Set
	End Property

	Property Caratteristiche() As String
		Get
			Caratteristiche = m_Caratteristiche
		End Get
		Set(ByVal Value As String)
			m_Caratteristiche = Value
		End Set
	End Property

	''' <summary>
	''' Setting this changes which factors every conversion method uses; no range check happens
	''' until Aggiorna.
	''' </summary>
	Property UnitàMisura() As Byte
		Get
			UnitàMisura = m_UnitàMisura
		End Get
		Set(ByVal Value As Byte)
			m_UnitàMisura = Value
		End Set
	End Property

	Property FattoreKGLT() As Single
		Get
			FattoreKGLT = m_FattoreKGLT
		End Get
		Set(ByVal Value As Single)
			m_FattoreKGLT = Value
		End Set
	End Property

	Property FattoreKGMC() As Single
		Get
			FattoreKGMC = m_FattoreKGMC
		End Get
		Set(ByVal Value As Single)
			m_FattoreKGMC = Value
		End Set
	End Property

	Property FattoreLTKG() As Single
		Get
			FattoreLTKG = m_FattoreLTKG
		End Get
		Set(ByVal Value As Single)
			m_FattoreLTKG = Value
		End Set
	End Property

	Property FattoreLTMC() As Single
		Get
			FattoreLTMC = m_FattoreLTMC
		End Get
		Set(ByVal Value As Single)
			m_FattoreLTMC = Value
		End Set
	End Property

	Property FattoreMCKG() As Single
		Get
			FattoreMCKG = m_FattoreMCKG
		End Get
		Set(ByVal Value As Single)
			m_FattoreMCKG = Value
		End Set
	End Property

	Property FattoreMCLT() As Single
		Get
			FattoreMCLT = m_FattoreMCLT
		End Get
		Set(ByVal Value As Single)
			m_FattoreMCLT = Value
		End Set
	End Property

	Property Note() As String
		Get
			Note = m_Note
		End Get
		Set(ByVal Value As String)
			m_Note = Value
		End Set
	End Property

	Property Descrizione() As String
		Get
			Descrizione = m_Descrizione
		End Get
		Set(ByVal Value As String)
			m_Descrizione = Value
		End Set
	End Property

	Property CicloProduttivo() As String
		Get
			CicloProduttivo = m_CicloProduttivo
		End Get
		Set(ByVal Value As String)
			m_CicloProduttivo = Value
		End Set
	End Property

	Property MateriePrime() As String
		Get
			MateriePrime = m_MateriePrime
		End Get
		Set(ByVal Value As String)
			m_MateriePrime = Value
		End Set
	End Property

	Property QuantitaAnnuaPrevista() As Decimal
		Get
			QuantitaAnnuaPrevista = m_QuantitaAnnuaPrevista
		End Get
		Set(ByVal Value As Decimal)
			m_QuantitaAnnuaPrevista = Value
		End Set
	End Property

	Property ModalitaStoccaggio() As String
		Get
			ModalitaStoccaggio = m_ModalitaStoccaggio
		End Get
		Set(ByVal Value As String)
			m_ModalitaStoccaggio = Value
		End Set
	End Property

	Property NoteModalitaStoccaggio() As String
		Get
			NoteModalitaStoccaggio = m_NoteModalitaStoccaggio
		End Get
		Set(ByVal Value As String)
			m_NoteModalitaStoccaggio = Value
		End Set
	End Property

	Property IDCategoriaRAEE() As Integer
		Get
			IDCategoriaRAEE = m_IDCategoriaRAEE
		End Get
		Set(ByVal value As Integer)
			m_IDCategoriaRAEE = value
		End Set
	End Property

	#End Region

	#Region " METODI PUBBLICI "

       ''' <summary>
       ''' Names the unit QuantitàAlternativa1 converts into: KG and TON go to LT, LT and MC go to
       ''' KG. Any other stored code matches no case and returns the Byte default 0.
       ''' </summary>
       Function UnitàMisuraAlternativa1() As Byte
           Select Case m_UnitàMisura
               Case 1, 2 'KG, TON
                   UnitàMisuraAlternativa1 = 3 'LT
               Case 3, 4 'LT, MC
                   UnitàMisuraAlternativa1 = 1 'KG
           End Select
       End Function

	''' <summary>
	''' Converts a quantity in the stored unit into the unit from UnitàMisuraAlternativa1. The
	''' Decimal becomes a Single before multiplying, so the result has Single precision. Example: 2
	''' TON with FattoreKGLT 1.2 gives 2000 × 1.2 = 2400 LT. COLLO and other codes leave the result
	''' at 0; the ByRef argument is not changed.
	''' </summary>
	Function QuantitàAlternativa1(ByRef Quantità As Decimal) As Decimal
		Select Case m_UnitàMisura
			Case 1 'KG
				QuantitàAlternativa1 = Convert.ToSingle(Quantità) * m_FattoreKGLT
			Case 2 'TON
				' Tonnes are scaled to kilograms in Decimal before conversion, because the factor
				' is per kilogram.
				QuantitàAlternativa1 = Convert.ToSingle(Quantità * 1000) * m_FattoreKGLT
			Case 3 'LT
				QuantitàAlternativa1 = Convert.ToSingle(Quantità) * m_FattoreLTKG
			Case 4 'MC
				QuantitàAlternativa1 = Convert.ToSingle(Quantità) * m_FattoreMCKG
			Case 5 'COLLO
			Case Else
		End Select
	End Function

       ''' <summary>
       ''' Counterpart of QuantitàAlternativa1 for UnitàMisuraAlternativa2: KG, TON and LT go to MC,
       ''' while MC goes to LT through FattoreMCLT. Example: 500 LT with FattoreLTMC 0.001 gives 0.5
       ''' MC. Unmatched codes return 0.
       ''' </summary>
       Function QuantitàAlternativa2(ByRef Quantità As Decimal) As Decimal
           Select Case m_UnitàMisura
               Case 1 'KG
                   QuantitàAlternativa2 = Convert.ToSingle(Quantità) * m_FattoreKGMC
               Case 2 'TON
                   QuantitàAlternativa2 = Convert.ToSingle(Quantità * 1000) * m_FattoreKGMC
               Case 3 'LT
                   QuantitàAlternativa2 = Convert.ToSingle(Quantità) * m_FattoreLTMC
               Case 4 'MC
                   QuantitàAlternativa2 = Convert.ToSingle(Quantità) * m_FattoreMCLT
               Case 5 'COLLO
               Case Else
           End Select
       End Function

	''' <summary>
	''' Same arithmetic as QuantitàAlternativa1, but the product is formatted with three decimals
	''' and grouping, parsed back by CDbl and reformatted in general form. The text therefore keeps
	''' at most three decimals and drops trailing zeros; 2400.0004 becomes 2400. Unmatched units
	''' give an empty string instead of 0.
	''' </summary>
	Function QuantitàAlternativa1AsString(ByRef Quantità As Decimal) As String
		Select Case m_UnitàMisura
			Case 1 'KG
				QuantitàAlternativa1AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreKGLT, "#,##0.000")), "")
			Case 2 'TON
				QuantitàAlternativa1AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità * 1000) * m_FattoreKGLT, "#,##0.000")), "")
			Case 3 'LT
				QuantitàAlternativa1AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreLTKG, "#,##0.000")), "")
			Case 4 'MC
				QuantitàAlternativa1AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreMCKG, "#,##0.000")), "")
			Case Else
				QuantitàAlternativa1AsString = ""
		End Select
	End Function

	''' <summary>
	''' Text form of QuantitàAlternativa2 with the same three-decimal round trip; units outside 1 to
	''' 4 give an empty string.
	''' </summary>
	Function QuantitàAlternativa2AsString(ByRef Quantità As Decimal) As String
		Select Case m_UnitàMisura
			Case 1 'KG
				QuantitàAlternativa2AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreKGMC, "#,##0.000")), "")
			Case 2 'TON
				QuantitàAlternativa2AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità * 1000) * m_FattoreKGMC, "#,##0.000")), "")
			Case 3 'LT
				QuantitàAlternativa2AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreLTMC, "#,##0.000")), "")
			Case 4 'MC
				QuantitàAlternativa2AsString = VB6.Format(CDbl(VB6.Format(Convert.ToSingle(Quantità) * m_FattoreMCLT, "#,##0.000")), "")
			Case Else
				QuantitàAlternativa2AsString = ""
		End Select
	End Function

	''' <summary>
	''' Unit produced by QuantitàAlternativa2; codes outside 1 to 4 return 0.
	''' </summary>
	Function UnitàMisuraAlternativa2() As Byte
		Select Case m_UnitàMisura
			Case 1, 2, 3 'KG, TON, LT
				UnitàMisuraAlternativa2 = 4 'MC
			Case 4 'MC
				UnitàMisuraAlternativa2 = 3 'LT
		End Select
	End Function

	''' <summary>
	''' Maps a unit code to its label; the ByRef argument is not modified. Codes outside 1 to 4,
	''' including 5, give "??".
	''' </summary>
	Function SiglaUnitàMisura(ByRef NumUnità As Byte) As String
		Select Case NumUnità
			Case 1
				SiglaUnitàMisura = "KG"
			Case 2
				SiglaUnitàMisura = "TON"
			Case 3
				SiglaUnitàMisura = "LT"
			Case 4
				SiglaUnitàMisura = "MC"
               Case Else
                   SiglaUnitàMisura = "??"
		End Select
	End Function

	''' <summary>
	''' Loads this waste by m_Riferimento and fills every field through LeggiDati, returning True.
	''' The LEFT JOIN keeps wastes whose code has no classification entry, with the joined
	''' description column then Null. If the join yields several rows, only the first is read.
	''' </summary>
	Public Function Esiste() As Boolean
		Dim s As String = "SELECT RIFIUTI.*, CLASSIFICAZIONE_RIFIUTI.DESCRIZIONE AS EuroDescrizioneRif FROM RIFIUTI " + _
			"LEFT JOIN CLASSIFICAZIONE_RIFIUTI  ON RIFIUTI.CODICE = CLASSIFICAZIONE_RIFIUTI.CODICE " + _
			" WHERE RIFERIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & ";"
		Dim r As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(s)

		' Fields are read only when a row exists, so a failed lookup leaves the object's current
		' values untouched.
		If r.EOF Then
			Esiste = False
		Else
			LeggiDati(r)
			Esiste = True
		End If

		r.Close()
		r = Nothing
	End Function

       ''' <summary>
       ''' Builds one Rifiuto per returned row, keyed by Riferimento. Dictionary.Add throws
       ''' ArgumentException when two rows carry the same Riferimento, so the joined query has to
       ''' return one row per waste.
       ''' </summary>
       Public Shared Function GetRifiutiDictionary() As Dictionary(Of Integer, Rifiuto)
           Dim rifiuti As New Dictionary(Of Integer, Rifiuto)
           Dim rifiuto As Rifiuto

           Const sSQL As String = "SELECT DISTINCT RIFIUTI.*, CLASSIFICAZIONE_RIFIUTI.DESCRIZIONE AS EuroDescrizioneRif FROM RIFIUTI " + _
           "LEFT JOIN CLASSIFICAZIONE_RIFIUTI  ON RIFIUTI.CODICE = CLASSIFICAZIONE_RIFIUTI.CODICE;"
           Dim r As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL)
           While Not r.EOF
               rifiuto = New Rifiuto
               rifiuto.LeggiDati(r)
               rifiuti.Add(rifiuto.Riferimento, rifiuto)
               r.MoveNext()
           End While
           r.Close()

           Return rifiuti
       End Function

       ''' <summary>
       ''' Copies one recordset row into the fields. The recordset must expose the
       ''' EuroDescrizioneRif alias, so it fits rows from Esiste or GetRifiutiDictionary rather than
       ''' the bare RIFIUTI table. Key, classification, unit and factor columns are read straight
       ''' from Value, while text and the later columns go through the null-handling helpers.
       ''' </summary>
       Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
           ' Value is converted implicitly to the Short and Single field types on these direct
           ' reads.
           m_Riferimento = DATIDB.Fields("[RIFERIMENTO]").Value
           m_Codice = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE]"))
           m_Descrizione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DESCRIZIONE]"))
           m_Classificazione = DATIDB.Fields("[CLASSIFICAZIONE]").Value
           m_ClassePericolo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CLASSE_PERICOLO]"))
           m_StatoFisico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[STATO_FISICO]"))
           m_Caratteristiche = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CARATTERISTICHE]"))
           m_UnitàMisura = DATIDB.Fields("[UNITA_MISURA]").Value
           m_FattoreKGLT = DATIDB.Fields("[FATTORE_KG_LT]").Value
           m_FattoreKGMC = DATIDB.Fields("[FATTORE_KG_MC]").Value
           m_FattoreLTKG = DATIDB.Fields("[FATTORE_LT_KG]").Value
           m_FattoreLTMC = DATIDB.Fields("[FATTORE_LT_MC]").Value
           m_FattoreMCKG = DATIDB.Fields("[FATTORE_MC_KG]").Value
           m_FattoreMCLT = DATIDB.Fields("[FATTORE_MC_LT]").Value
           m_Note = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOTE]"))
           ' No brackets here because this is the alias named in the SELECT, not a table column.
           m_EuroDescrizioneRif = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("EuroDescrizioneRif"))
           m_CicloProduttivo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CicloProduttivo]"))
           m_MateriePrime = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[MateriePrime]"))
           m_QuantitaAnnuaPrevista = VariabiliCostanti.FunzioniArchivi.null2Decimal(DATIDB.Fields("[QuantitaAnnuaPrevista]"))
           m_ModalitaStoccaggio = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[ModalitaStoccaggio]"))
           m_NoteModalitaStoccaggio = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[NoteModalitaStoccaggio]"))
           m_IDCategoriaRAEE = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("IDCategoriaRAEE"))
       End Sub

       ''' <summary>
       ''' Validates, then inserts, updates or deletes this waste in RIFIUTI. Only Inserimento and
       ''' Modifica are validated; Cancellazione goes straight to the delete. When ImportRifiuti is
       ''' passed, every check runs, each failure is logged and sets ImportRifiuti to "KO", and the
       ''' record is still written. Otherwise the first failing check shows a message box and
       ''' returns False before any database access.
       ''' </summary>
       Public Function Aggiorna(ByRef TipoOperazione As FrameDatabase.TipoAggiornamento, Optional ByRef ImportRifiuti As Object = Nothing) As Boolean
BeforeUpdate:
           Dim TipoRif As New ClassificazioneRifiuto
           Dim classeR As New TipologiaRifiuti

           If TipoOperazione = VariabiliCostanti.FunzioniDatabase.TipoAggiornamento.Inserimento Or TipoOperazione = VariabiliCostanti.FunzioniDatabase.TipoAggiornamento.Modifica Then
               TipoRif.Codice = m_Codice
               If Not IsNothing(ImportRifiuti) Then
                   Dim LogFile As String
                   LogFile = My.Application.Info.DirectoryPath & "\Conversionedati.log"
                   ' File number 255 serves the whole import log block and is closed at its end,
                   ' so the log is reopened in append mode on every call.
                   FileOpen(255, LogFile, OpenMode.Append)

                   ' Import mode checks code, description, tipologia, hazard agreement, hazard
                   ' class, physical state and unit range. It does not check the conversion
                   ' factors that the interactive branch requires.
                   If Not TipoRif.Esiste Then
                       PrintLine(255, m_Codice & " : Il codice europeo del rifiuto non è indicato oppure non è un codice valido !")
                       ImportRifiuti = "KO"
                   End If
                   If m_Descrizione = "" Then
                       PrintLine(255, m_Codice & " : Il nome convenzionale (descrizione) del rifiuto è un dato obbligatorio e deve essere indicato !")
                       ImportRifiuti = "KO"
                   End If
                   If m_Classificazione = 0 Then
                       PrintLine(255, m_Codice & " : La classificazione (tipologia) del rifiuto è un dato obbligatorio e deve essere indicata !")
                       ImportRifiuti = "KO"
                   Else
                       classeR.Tipologia = m_Classificazione
                       If Not classeR.Esiste Then
                           PrintLine(255, m_Codice & " : La classificazione (tipologia) del rifiuto non è più valida !")
                           ImportRifiuti = "KO"
                       End If
                   End If
                   ' The European hazard flag and the chosen tipologia's flag must agree; the
                   ' empty first branch means a match passes.
                   If TipoRif.Pericoloso = classeR.Pericoloso Then
                   Else
                       If TipoRif.Pericoloso Then
                           PrintLine(255, m_Codice & " : La classificazione europea definisce il rifiuto come pericoloso mentre la tipologia scelta non è dello stesso tipo !")
                           ImportRifiuti = "KO"
                       Else
                           PrintLine(255, m_Codice & " : La classificazione europea definisce il rifiuto come non pericoloso mentre la tipologia scelta non è dello stesso tipo !")
                           ImportRifiuti = "KO"
                       End If
                   End If
                   ' Hazard class is mandatory only for hazardous codes; non-hazardous wastes may
                   ' leave it empty.
                   If TipoRif.Pericoloso And m_ClassePericolo = "" Then
                       PrintLine(255, m_Codice & " : La classe di pericolo per un rifiuto classificato come pericoloso è un dato obbligatorio e deve essere indicata !")
                       ImportRifiuti = "KO"
                   End If
                   If m_StatoFisico = "" Then
                       PrintLine(255, m_Codice & " : Lo stato fisico del rifiuto è un dato obbligatorio e deve essere indicato !")
                       ImportRifiuti = "KO"
                   End If
                   ' Only codes 1 to 4 pass; 5 (COLLO) and higher are logged as missing.
                   If m_UnitàMisura < 1 Or m_UnitàMisura > 4 Then
                       PrintLine(255, m_Codice & " : L'unità di misura del rifiuto è un dato obbligatorio e deve essere indicata !")
                       ImportRifiuti = "KO"
                   End If

                   FileClose(255)
               Else
                   ' Interactive checks stop at the first failure, so the user sees one message at
                   ' a time, in this order.
                   If Not TipoRif.Esiste Then
                       Beep()
                       MsgBox("Il codice europeo del rifiuto non è indicato oppure non è un codice valido !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Return False
                   End If
                   If m_Descrizione = "" Then
                       Beep()
                       MsgBox("Il nome convenzionale (descrizione) del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Return False
                   End If
                   If m_Classificazione = 0 Then
                       Beep()
                       MsgBox("La classificazione (tipologia) del rifiuto è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Return False
                   Else
                       classeR.Tipologia = m_Classificazione
                       If Not classeR.Esiste Then
                           Beep()
                           MsgBox("La classificazione (tipologia) del rifiuto non è più valida !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                           Return False
                       End If
                   End If
                   If TipoRif.Pericoloso = classeR.Pericoloso Then
                   Else
                       Beep()
                       If TipoRif.Pericoloso Then
                           MsgBox("La classificazione europea definisce il rifiuto come pericoloso mentre la tipologia scelta non è dello stesso tipo !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Else
                           MsgBox("La classificazione europea definisce il rifiuto come non pericoloso mentre la tipologia scelta non è dello stesso tipo !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       End If
                       Return False
                   End If
                   If TipoRif.Pericoloso And m_ClassePericolo = "" Then
                       Beep()
                       MsgBox("La classe di pericolo per un rifiuto classificato come pericoloso è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Return False
                   End If
                   If m_StatoFisico = "" Then
                       Beep()
                       MsgBox("Lo stato fisico del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                       Return False
                   End If
                   ' Each stored unit needs non-zero values for the two factors
                   ' QuantitàAlternativa1 and QuantitàAlternativa2 use for it; a LT waste needs
                   ' FattoreLTKG and FattoreLTMC. This also keeps the Decimal divisions in
                   ' ConvertKgToSpecifiedUM away from zero.
                   Select Case m_UnitàMisura
                       Case 1, 2 'KG, TON
                           If m_FattoreKGLT = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da chilogrammi a litri è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                           If m_FattoreKGMC = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da chilogrammi a metri cubi è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                       Case 3 'LT
                           If m_FattoreLTKG = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da litri a chilogrammi è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                           If m_FattoreLTMC = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da litri a metri cubi è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                       Case 4 'MC
                           If m_FattoreMCKG = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da metri cubi a chilogrammi è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                           If m_FattoreMCLT = 0 Then
                               Beep()
                               MsgBox("Il fattore di conversione da metri cubi a litri è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                               Return False
                           End If
                       Case Else
                           Beep()
                           MsgBox("L'unità di misura del rifiuto è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, VariabiliCostanti.NomeProdotto)
                           Return False
                   End Select
               End If
           End If

           ' From here any runtime error jumps to ERR_Aggiorna, which returns False.
           On Error GoTo ERR_Aggiorna

           VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
           ' The transaction starts only after validation, so rejected records never open one.
           VariabiliCostanti.FunzioniDatabase.InizioTransazione()

           Dim DATIDB As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.ApriTabella("RIFIUTI")
           ' Seek needs a table-type recordset with an active index; PrimaryKey is searched with
           ' m_Riferimento by both Seek calls.
           DATIDB.Index = "PrimaryKey"
           ' Deletion seeks by m_Riferimento alone; no other field is consulted.
           If TipoOperazione = VariabiliCostanti.FunzioniDatabase.TipoAggiornamento.Cancellazione Then
               DATIDB.Seek("=", m_Riferimento)
               DATIDB.Delete()
           Else
               If TipoOperazione = VariabiliCostanti.FunzioniDatabase.TipoAggiornamento.Inserimento Then
                   ' New key is the CRIFIUTI counter plus one, stored back before AddNew; a
                   ' counter of 41 gives Riferimento 42 and leaves 42 in the parameter. Because
                   ' m_Riferimento is a Short, a counter of 32767 raises an overflow that goes to
                   ' ERR_Aggiorna.
                   m_Riferimento = VariabiliCostanti.FunzioniParametri.LeggiParametro("CRIFIUTI")
                   m_Riferimento = m_Riferimento + 1
                   VariabiliCostanti.FunzioniParametri.ScriviParametro("CRIFIUTI", m_Riferimento)
                   DATIDB.AddNew()
                   DATIDB.Fields("[RIFERIMENTO]").Value = m_Riferimento
               Else
                   DATIDB.Seek("=", m_Riferimento)
                   DATIDB.Edit()
               End If
               ' Every editable field is written on both insert and modify; EuroDescrizioneRif is
               ' not, as it comes from the classification table.
               DATIDB.Fields("[CODICE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Codice)
               DATIDB.Fields("[DESCRIZIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Descrizione)
               DATIDB.Fields("[CLASSIFICAZIONE]").Value = m_Classificazione
               DATIDB.Fields("[CLASSE_PERICOLO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_ClassePericolo)
               DATIDB.Fields("[STATO_FISICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_StatoFisico)
               DATIDB.Fields("[CARATTERISTICHE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Caratteristiche)
               DATIDB.Fields("[UNITA_MISURA]").Value = m_UnitàMisura
               DATIDB.Fields("[FATTORE_KG_LT]").Value = m_FattoreKGLT
               DATIDB.Fields("[FATTORE_KG_MC]").Value = m_FattoreKGMC
               DATIDB.Fields("[FATTORE_LT_KG]").Value = m_FattoreLTKG
               DATIDB.Fields("[FATTORE_LT_MC]").Value = m_FattoreLTMC
               DATIDB.Fields("[FATTORE_MC_KG]").Value = m_FattoreMCKG
               DATIDB.Fields("[FATTORE_MC_LT]").Value = m_FattoreMCLT
               DATIDB.Fields("[NOTE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Note)
               DATIDB.Fields("[CicloProduttivo]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CicloProduttivo)
               DATIDB.Fields("[MateriePrime]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_MateriePrime)
               DATIDB.Fields("[QuantitaAnnuaPrevista]").Value = m_QuantitaAnnuaPrevista
               DATIDB.Fields("[ModalitaStoccaggio]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_ModalitaStoccaggio)
               DATIDB.Fields("[NoteModalitaStoccaggio]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NoteModalitaStoccaggio)
               DATIDB.Fields("IDCategoriaRAEE").Value = m_IDCategoriaRAEE
               ' DAO Update with the regular update type and Force False commits the pending
               ' AddNew or Edit.
               DATIDB.Update(1, False)
           End If
           DATIDB.Close()

           ' Reached only when every step succeeded; the error path ends with
           ' GestioneErrore(False) instead.
           VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
           Aggiorna = True
           On Error GoTo 0

           TipoRif = Nothing
           classeR = Nothing

           Exit Function

ERR_Aggiorna:
           ' Closes the recordset if it was opened and leaves transaction handling to
           ' GestioneErrore.
           If Not DATIDB Is Nothing Then DATIDB.Close()
           VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
           Return False
       End Function

       ''' <summary>
       ''' Returns the quantity in kilograms from the stored unit: KG unchanged, TON times 1000, LT
       ''' and MC through QuantitàAlternativa1, which multiplies by FattoreLTKG or FattoreMCKG.
       ''' Example: 3 TON gives 3000, and 100 LT with FattoreLTKG 0.9 gives 90. Other units give 0.
       ''' </summary>
       Public Function GetQuantitaAsKg(ByVal Quantita As Decimal) As Decimal
           GetQuantitaAsKg = 0
           Select Case UnitàMisura
               Case 1
                   GetQuantitaAsKg = Quantita
               Case 2
                   GetQuantitaAsKg = Quantita * 1000
               Case 3
                   GetQuantitaAsKg = QuantitàAlternativa1(Quantita)
               Case 4
                   GetQuantitaAsKg = QuantitàAlternativa1(Quantita)
           End Select
       End Function

       ''' <summary>
       ''' 2500 kg to Ton gives 2.5. For Lt and Mc a waste kept in LT or MC first turns the kg back
       ''' into its own unit with FattoreLTKG or FattoreMCKG; the others use FattoreKGLT and
       ''' FattoreKGMC. Collo and Altro return 0.
       ''' </summary>
       Public Function ConvertKgToSpecifiedUM(ByVal pesoKg As Decimal, ByVal NewUM As UnitaMisuraEnum) As Decimal
           ' The enum value n, like Collo and Altro, matches no case and falls through to the
           ' Decimal default 0.
           Select Case NewUM
               Case UnitaMisuraEnum.Kg
                   Return pesoKg
               Case UnitaMisuraEnum.Ton
                   Return pesoKg / 1000
               Case UnitaMisuraEnum.Lt
                   ' Decimal division, so a zero factor raises DivideByZeroException. Example: 90
                   ' kg with FattoreLTKG 0.9 gives 100 LT.
                   If m_UnitàMisura = 3 Then Return pesoKg / Convert.ToDecimal(m_FattoreLTKG)
                   ' Kilograms become MC through FattoreMCKG. QuantitàAlternativa2, which for a MC
                   ' waste multiplies by FattoreMCLT, then turns them into litres.
                   If m_UnitàMisura = 4 Then Return QuantitàAlternativa2(pesoKg / Convert.ToDecimal(m_FattoreMCKG))
                   Return Convert.ToSingle(pesoKg) * m_FattoreKGLT
               Case UnitaMisuraEnum.Mc
                   ' Kilograms become litres through FattoreLTKG. QuantitàAlternativa2, which for
                   ' a LT waste multiplies by FattoreLTMC, then reaches MC.
                   If m_UnitàMisura = 3 Then Return QuantitàAlternativa2(pesoKg / Convert.ToDecimal(m_FattoreLTKG))
                   If m_UnitàMisura = 4 Then Return pesoKg / Convert.ToDecimal(m_FattoreMCKG)
                   ' KG and TON wastes, and any other stored code, multiply directly by the
                   ' kilogram factor in Single precision.
                   Return Convert.ToSingle(pesoKg) * m_FattoreKGMC
           End Select
       End Function

       ''' <summary>
       ''' Reads SogliaMaxGiacenza for this waste at the given local unit from GestioneRifiuti.
       ''' Returns 0 when no row exists and uses the first row if there are several.
       ''' </summary>
       Public Function GetSogliaGiacenza(ByVal riferimentoUL As Integer) As Decimal
           Dim s As String = String.Format("SELECT SogliaMaxGiacenza FROM GestioneRifiuti " & _
                   " WHERE UnitaLocale = {0} AND Rifiuto = {1}", riferimentoUL, Riferimento)
           Dim sogliaGiacenza As Decimal = 0
           Dim dati As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(s)
           If Not dati.EOF Then sogliaGiacenza = CDec(dati.Fields("SogliaMaxGiacenza").Value)
           dati.Close()

           Return sogliaGiacenza
       End Function

       ''' <summary>
       ''' Case-insensitive exact match of a physical-state description to IDs 1 to 7; spaces are
       ''' not trimmed and unknown text returns 0. GetStatoFisicoFromID is its inverse, so IDs 1 to
       ''' 7 survive a round trip.
       ''' </summary>
       Public Shared Function GetStatoFisicoFromDescription(ByVal description As String) As Short
           Dim upperDesc As String = UCase(description)
           Dim idStato As Short

           If upperDesc = UCase("Solido polverulento") Then
               idStato = 1
           ElseIf upperDesc = UCase("In polvere o polverulento") Then
               idStato = 2
           ElseIf upperDesc = UCase("Solido non polverulento") Then
               idStato = 3
           ElseIf upperDesc = UCase("Solido") Then
               idStato = 4
           ElseIf upperDesc = UCase("Fangoso palabile") Then
               idStato = 5
           ElseIf upperDesc = UCase("Fangoso") Then
               idStato = 6
           ElseIf upperDesc = UCase("Liquido") Then
               idStato = 7
           End If

           Return idStato
       End Function

       ''' <summary>
       ''' Returns the upper-case description for IDs 1 to 7 and an empty string for any other ID.
       ''' </summary>
       Public Shared Function GetStatoFisicoFromID(ByVal idStato As Short) As String
           Dim statoFisico As String = String.Empty

           Select Case idStato
               Case 1
                   statoFisico = UCase("Solido polverulento")
               Case 2
                   statoFisico = UCase("In polvere o polverulento")
               Case 3
                   statoFisico = UCase("Solido non polverulento")
               Case 4
                   statoFisico = UCase("Solido")
               Case 5
                   statoFisico = UCase("Fangoso palabile")
               Case 6
                   statoFisico = UCase("Fangoso")
               Case 7
                   statoFisico = UCase("Liquido")
           End Select

           Return statoFisico
       End Function

       ''' <summary>
       ''' Picks an authorisation for this waste at the given date. The first pass keeps a valid one
       ''' whose TipoRifiuto equals m_Classificazione. Only if none matches does the second pass
       ''' take a valid one of any type. With no valid entry, a new empty Autorizzazione is
       ''' returned.
       ''' </summary>
       Public Function GetAutorizzazioneForRifiuto(ByVal datiAutorizzazioni As Collection, ByVal allaData As DateTime) As Autorizzazione
           Dim auto As New Autorizzazione
           Dim generica As Boolean = True

           Try
               ' The loop does not exit on a match, so with several valid matches the last one in
               ' the collection wins.
               For Each autorizz As Autorizzazione In datiAutorizzazioni
                   If autorizz.TipoRifiuto = m_Classificazione And _
                       autorizz.IsValidAllaData(allaData) Then
                       auto = autorizz
                       generica = False
                   End If
               Next

               If (generica AndAlso datiAutorizzazioni.Count > 0) Then
                   For Each autorizz As Autorizzazione In datiAutorizzazioni
                       If autorizz.IsValidAllaData(allaData) Then
                           auto = autorizz
                       End If
                   Next
               End If
           Catch ex As Exception
               ' Any exception, such as a null collection or an item that is not an
               ' Autorizzazione, is logged and replaced by an empty Autorizzazione.
               Logger.WriteLog(ex)
               auto = New Autorizzazione
           End Try

           Return auto
       End Function

       ''' <summary>
       ''' Counts the year's non-cancelled movement lines for the waste where the local unit is
       ''' holder, transporter, recipient or intermediary: once for lines flagged RECUPERO, once for
       ''' SMALTIMENTO. Returns True when recoveries are at least disposals, so ties count as
       ''' recovery; 3 and 3 gives True, 0 and 0 gives True, 2 and 5 gives False. A line flagged
       ''' both ways counts in both totals.
       ''' </summary>
       Friend Shared Function IsMostlySentToRecovery(ByVal idRifiuto As Integer, ByVal idUL As Integer) As Boolean
           Dim anno As Integer
           Dim sSQL As String
           Dim numRecuperi As Integer = 0
           Dim numSmaltimenti As Integer = 0

           anno = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

           sSQL = " SELECT Count(*) AS CountRecupero FROM TESTATA_MOVIMENTI" & _
               " INNER JOIN RIGHE_MOVIMENTI " & _
               " ON TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO" & _
               " AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO" & _
               " WHERE TESTATA_MOVIMENTI.ANNO = " & anno & _
               " AND RIGHE_MOVIMENTI.RIFIUTO = " & idRifiuto & _
               " AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Trasportatore = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Intermediario = " & idUL & "))" & _
               "  AND   (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null)" & _
               "  AND RIGHE_MOVIMENTI.RECUPERO=True;"

           Dim dati As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL)
           If Not dati.EOF Then
               numRecuperi = dati.Fields("CountRecupero").Value
           End If
           dati.Close()

           sSQL = "SELECT Count(*) AS CountSmaltimento FROM TESTATA_MOVIMENTI" & _
               " INNER JOIN RIGHE_MOVIMENTI " & _
               " ON TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO" & _
               " AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO" & _
               " WHERE TESTATA_MOVIMENTI.ANNO = " & anno & _
               " AND RIGHE_MOVIMENTI.RIFIUTO = " & idRifiuto & _
               " AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Trasportatore = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & ")" & _
               "   OR    (TESTATA_MOVIMENTI.Intermediario = " & idUL & "))" & _
               "  AND   (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null)" & _
               "  AND RIGHE_MOVIMENTI.SMALTIMENTO=True;"

           dati = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL)
           If Not dati.EOF Then
               numSmaltimenti = dati.Fields("CountSmaltimento").Value
           End If
           dati.Close()

           Return numRecuperi >= numSmaltimenti
       End Function

       ''' <summary>
       ''' Instance shortcut using this object's Riferimento, widened from Short to Integer.
       ''' </summary>
       Friend Function IsMostlySentToRecovery(ByVal idUL As Integer) As Boolean
           Return IsMostlySentToRecovery(Me.Riferimento, idUL)
       End Function

	''' <summary>
	''' Sums QUANTITA of the year's non-cancelled disposal lines of movement type 1 where the local
	''' unit is holder or recipient. Lines with a non-zero PESO_VERIFICA_DESTINO add 0; lines (100,
	''' 0) and (200, 180) sum to 100. Unlike IsMostlySentToRecovery, transporter and intermediary
	''' roles are not included.
	''' </summary>
	Friend Shared Function QuantitaASmaltimento(ByVal idRifiuto As Integer, ByVal idUL As Integer) As Decimal
		Dim anno As Integer
		Dim sSQL As String
		
		Dim qta As Decimal = 0
		
		anno = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

		sSQL = "SELECT Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA],0)) AS Qta " & _
			" FROM TESTATA_MOVIMENTI" & _
			" INNER JOIN RIGHE_MOVIMENTI " & _
			" ON TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO" & _
			" AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO" & _
			" WHERE TESTATA_MOVIMENTI.ANNO = " & anno & _
			" AND RIGHE_MOVIMENTI.RIFIUTO = " & idRifiuto & _
			" AND TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 " & _
			" AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")" & _
			"   OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & "))" & _
			" AND   (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null)" & _
			"  AND RIGHE_MOVIMENTI.SMALTIMENTO=True;"

           Dim dati As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL)
           If Not dati.EOF Then
               ' Sum over no matching lines yields Null, so the value passes through
               ' Libreria.DNullo before becoming the result.
               qta = Libreria.DNullo(dati.Fields("Qta"))
           End If
           dati.Close()

           Return qta
       End Function

	''' <summary>
	''' Same query and rules as QuantitaASmaltimento, but over lines flagged RECUPERO.
	''' </summary>
	Friend Shared Function QuantitaARecupero(ByVal idRifiuto As Integer, ByVal idUL As Integer) As Decimal
		Dim anno As Integer
		Dim sSQL As String

		Dim qta As Decimal = 0

		anno = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

		sSQL = "SELECT Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA],0)) AS Qta " & _
			" FROM TESTATA_MOVIMENTI" & _
			" INNER JOIN RIGHE_MOVIMENTI " & _
			" ON TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO" & _
			" AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO" & _
			" WHERE TESTATA_MOVIMENTI.ANNO = " & anno & _
			" AND RIGHE_MOVIMENTI.RIFIUTO = " & idRifiuto & _
			" AND TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 " & _
			" AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")" & _
			"   OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & "))" & _
			" AND   (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null)" & _
			"  AND RIGHE_MOVIMENTI.RECUPERO=True;"
		
		Dim dati As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL)
		If Not dati.EOF Then
			qta = Libreria.DNullo(dati.Fields("Qta"))
		End If
		dati.Close()

		Return qta
	End Function

	Friend Shared Function GetIDFromCER(ByVal codiceCER As String) As Integer
		Dim id As Integer
		' Single quotes are doubled so the code stays inside the SQL string literal.
		Dim sSql As String = "SELECT Riferimento FROM Rifiuti WHERE codice = '" & Replace(codiceCER, "'", "''") & "'"
		Dim dati As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSql)
		' Returns -1 when no waste has this code; with several matches, the first returned row's
		' Riferimento is used.
		If Not dati.EOF Then
			id = dati.Fields("Riferimento").Value
		Else
			id = -1
		End If
		dati.Close()
		dati = Nothing

		Return id
	End Function

	#End Region

	#Region " COSTRUTTORI E DISTRUTTORI "

       ''' <summary>
       ''' Empty object; fields keep their defaults until set or loaded through Esiste or LeggiDati.
       ''' </summary>
       Public Sub New()
       End Sub

       ''' <summary>
       ''' Loads the waste at once. The result of Esiste is discarded, so an unknown ID leaves an
       ''' object with only Riferimento set. The Integer is narrowed to the Short property.
       ''' </summary>
       Public Sub New(ByVal idRifiuto As Integer)
           Me.Riferimento = idRifiuto
           Me.Esiste()
       End Sub

	#End Region

       ''' <summary>
       ''' Values 1 to 4 match the codes stored in m_UnitàMisura and tested by the conversion and
       ''' validation methods. 5 appears only as an empty case in QuantitàAlternativa1 and
       ''' QuantitàAlternativa2.
       ''' </summary>
       Enum UnitaMisuraEnum
           Kg = 1
           Ton = 2
           Lt = 3
           Mc = 4
           Collo = 5
           Altro = 6
           n = 7 'numero di pezzi, solo per la fatturazione
       End Enum

   End Class 'Rifiuto
