' Builds the opening records of a MUD export and then drives the records that follow them.
' RecordAA reads the MUD summary row and the joined local unit and company data, and assembles a
' semicolon-separated AA record. It stores the year, fiscal code and unit code in module-level
' variables, writes AA (unless skipped) together with the AB record from RecordAA2 to file number
' 10, and then calls RecordAU, RecordBA, RecordCA and RecordDA for the authorizations, waste
' sheets, municipal waste rows and intermediary sheets. RecordAA2 reads those module-level values,
' so it only works when called after RecordAA has set them.
Imports LorreNor.Libreria
Imports Microsoft.VisualBasic.ControlChars
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module MUDExport



    ''' <summary>
    ''' Strips every dot and returns the result in upper case, for example "a.b.c" gives "ABC".
    ''' Because Stringa is ByRef, the caller's variable also loses its dots but keeps its original
    ''' case.
    ''' </summary>
    Public Function FormatStringWithoutPoint(ByRef Stringa As String) As String
        Dim i As Int16, p1 As String, p2 As String

        ' InStr returns 0 when no dot is left, which ends the loop. Each pass joins the text
        ' before and after the first dot and searches again.
        i = InStr(Stringa, ".")

        Do While i <> 0
            p1 = Left(Stringa, i - 1)
            p2 = Right(Stringa, Len(Stringa) - i)

            Stringa = p1 & p2
            i = InStr(Stringa, ".")
        Loop

        FormatStringWithoutPoint = UCase(Stringa)
    End Function


    ''' <summary>
    ''' The function's own return value stays empty. All its output goes to file number 10 through
    ''' Print, either here or inside the Record* routines it calls. A MudRiassuntivo row must exist
    ''' for idMud, because its CodiceUnitaLocale field is read without an EOF check.
    ''' </summary>
    Public Function RecordAA(ByRef FormName As String, ByRef idMud As Int32, ByRef idUL As Int16, ByRef SaltaRecordAA As Boolean, ByVal lstMudUL As ListBox, ByRef lblMessaggio As Panel) As String
        Dim Rec As DAO.Recordset
        Dim rsUnita As DAO.Recordset
        Dim Comune As New Comune
        Dim SQL As String
        Dim ATECO As String
        Dim ATECOParziale As String
        Dim GravosoSanit As Boolean
        Dim TipoDichiarazione As Int32
        Dim Tipo88_197 As Int32
        Dim Giorni As Int32
        Dim Stringa As String
        Dim UL As UnitàLocale

        Cursor.Current = Cursors.WaitCursor

        RecordAA = ""
        Stringa = ""
        TipoDichiarazione = 0
        Tipo88_197 = 0
        Giorni = 0

        ' recordset MAster del mud
        Rec = FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo where codicemud = " & idMud)

        ' Joins the unit with its company and left-joins COMUNI on the company's town name. The
        ' company's ISTAT code is then available as CodiceISTATComuneAzienda, even when it is not
        ' stored in Aziende itself.
        SQL = "SELECT DISTINCTROW UNITA_LOCALI.RIFERIMENTO, " & _
             "UNITA_LOCALI.AZIENDA, UNITA_LOCALI.TIPO_ATTIVITA, UNITA_LOCALI.NOME_INSEDIAMENTO, " & _
             "UNITA_LOCALI.INDIRIZZO, UNITA_LOCALI.NUMERO_CIVICO, UNITA_LOCALI.CAP, " & _
             "UNITA_LOCALI.COMUNE, UNITA_LOCALI.PROVINCIA, UNITA_LOCALI.ISTAT_COMUNE, " & _
             "UNITA_LOCALI.NAZIONE, UNITA_LOCALI.TELEFONO, UNITA_LOCALI.FAX, " & _
             "UNITA_LOCALI.TEMPORANEO, UNITA_LOCALI.TIPI_TRATTAMENTO, " & _
             "UNITA_LOCALI.CODICE_SMALTIMENTO, UNITA_LOCALI.CODICE_RECUPERO, " & _
             "UNITA_LOCALI.CATEGORIA_DISCARICA, UNITA_LOCALI.CapacitaAutMax, UNITA_LOCALI.NOTE, " & _
             "UNITA_LOCALI.NUMERO_REGISTRO, UNITA_LOCALI.ALBO_TRASPORTO, UNITA_LOCALI.EMAIL, " & _
             "UNITA_LOCALI.PREFERITA, UNITA_LOCALI.IsCessata, UNITA_LOCALI.ID_TipologiaImpianto, " & _
             "UNITA_LOCALI.CapacitaAutRifPericolosi, UNITA_LOCALI.CapacitaAutRifNonPericolosi " & _
             ", Aziende.*"
        SQL = SQL & ", COMUNI.CODICE AS CodiceISTATComuneAzienda, COMUNI.DESCRIZIONE AS DescISTATComuneAzienda "

        SQL = SQL & " FROM (Aziende INNER JOIN UNITA_LOCALI ON " & _
                        "Aziende.Azienda = UNITA_LOCALI.Azienda) "

        SQL = SQL & "LEFT JOIN COMUNI ON Aziende.COMUNE = COMUNI.DESCRIZIONE "
        SQL = SQL & " where UNITA_LOCALI.RIFERIMENTO = " & Rec.Fields("CodiceUnitaLocale").Value

        ' Kept in module state for other export routines to use.
        CodiceUnitaLocaleAnalisi = Rec.Fields("CodiceUnitaLocale").Value


        rsUnita = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Anno = Rec.Fields("anno").Value

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = "Record AA ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record AA ..."
            lblMessaggio.Refresh()
        End If

        Stringa = ""
        Stringa = Stringa & "AA;"
        Stringa = Stringa & FormatNumberToLength(FunzioniArchivi.null2String(Rec.Fields("anno")), 4) & ";"
        Anno = Rec.Fields("anno").Value

        ' The fiscal code read here is also kept in CodiceFiscaleUL, because RecordAA2 repeats it
        ' in the AB record.
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("Codice_Fiscale")), 16) & ";"
        CodiceFiscaleUL = FunzioniArchivi.null2String(rsUnita.Fields("Codice_Fiscale"))
        ' The record identifier and the later authorization lookups use the idUL argument. The
        ' address data above comes from the MUD's CodiceUnitaLocale, so callers should pass
        ' matching values.
        Stringa = Stringa & FormatStringToLength(idUL, 15) & ";"
        CodiceUL = idUL

        ' Keeps only the digit pairs at positions 1-2, 4-5 and 7-8. For example "38.11.00" gives
        ' "381100". A shorter code such as "38.11" gives "3811", because Mid returns "" past the
        ' end and IsNumeric("") is False.
        ATECO = FunzioniArchivi.null2String(rsUnita.Fields("Codice_Attivita"))
        ATECOParziale = ""
        If IsNumeric(Mid(ATECO, 1, 2)) Then
            ATECOParziale = ATECOParziale & Mid(ATECO, 1, 2)
        Else
            ATECOParziale = ATECOParziale & ""
        End If
        If IsNumeric(Mid(ATECO, 4, 2)) Then
            ATECOParziale = ATECOParziale & Mid(ATECO, 4, 2)
        Else
            ATECOParziale = ATECOParziale & ""
        End If
        If IsNumeric(Mid(ATECO, 7, 2)) Then
            ATECOParziale = ATECOParziale & Mid(ATECO, 7, 2)
        Else
            ATECOParziale = ATECOParziale & ""
        End If

        Stringa = Stringa & FormatStringToLength(ATECOParziale, 6) & ";"

        Stringa = Stringa & FormatNumberToLength(FunzioniArchivi.null2String(rsUnita.Fields("Iscrizione_Registro_IMPRESE")), 9) & ";"
        Stringa = Stringa & FormatNumberToLength(FunzioniArchivi.null2String(rsUnita.Fields("Totale_Addetti")), 5) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("NOME_INSEDIAMENTO")), 60) & ";"

        ' Comune is reused. It is first filled with the unit's town and later with the company's
        ' town.
        Comune.Descrizione = FunzioniArchivi.null2String(rsUnita.Fields("UNITA_LOCALI.comune"))
        Comune.Codice = FunzioniArchivi.null2String(rsUnita.Fields("ISTAT_COMUNE"))

        ' The ISTAT code is split into its first three and last three characters. For example
        ' "015146" yields "015" and "146". A code shorter than six characters overlaps: "1234"
        ' gives "123" and "234".
        Stringa = Stringa & FormatNumberToLength(Left(Comune.Codice, 3), 3) & ";"
        Stringa = Stringa & FormatNumberToLength(Right(Comune.Codice, 3), 3) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("UNITA_LOCALI.INDIRIZZO")), 30) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("UNITA_LOCALI.NUMERO_CIVICO")), 6) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("UNITA_LOCALI.CAP")), 5) & ";"

        ' An empty five-character field is written between CAP and telephone. The same gap appears
        ' again in the company block.
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2empty(""), 5) & ";"

        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("UNITA_LOCALI.telefono")), 10) & ";"

        'Codice istat dell'intestatario
        Comune.Descrizione = FunzioniArchivi.null2String(rsUnita.Fields("AZIENDE.comune"))
        Comune.Codice = FunzioniArchivi.null2String(rsUnita.Fields("CodiceISTATComuneAzienda"))

        Stringa = Stringa & FormatNumberToLength(Left(Comune.Codice, 3), 3) & ";"
        Stringa = Stringa & FormatNumberToLength(Right(Comune.Codice, 3), 3) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("AZIENDE.INDIRIZZO")), 30) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("AZIENDE.NUMERO_CIVICO")), 6) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("AZIENDE.CAP")), 5) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2empty(""), 5) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("AZIENDE.telefono")), 10) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("RAPPRESENTANTE_COGNOME")), 25) & ";"
        Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rsUnita.Fields("RAPPRESENTANTE_NOME")), 25) & ";"

        ' Uses the current date, formatted as yyyymmdd, not a date stored with the MUD.
        Stringa = Stringa & VB6.Format(Today, "yyyymmdd") & ";"
        Stringa = Stringa & FormatNumberToLength(Libreria.INullo(rsUnita.Fields("MesiAttivita"), -1), 2) & ";"

        'Annullamento e sostituzione dele comunicazione
        Stringa = Stringa & If(MUD_chkAnnullaSostituisce, "1", "0") & ";"
        ' The module-level replacement flag becomes "1" or "0". The replaced communication's date
        ' is written as "00000000" when it is blank, and otherwise converted to yyyymmdd.
        Stringa = Stringa & If(String.IsNullOrEmpty(MUD_txtDataComunicazioneSostituita), "00000000", VB6.Format(MUD_txtDataComunicazioneSostituita, "yyyymmdd")) & ";"

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If

        ' Bitwise test of TIPO_Attivita against 32. Any non-zero result counts as True.
        If rsUnita.Fields("TIPO_Attivita").Value And 32.0 Then
            GravosoSanit = True
        Else
            GravosoSanit = False
        End If

        ' Both recordsets are closed before the AB record is built, because RecordAA2 opens its
        ' own queries.
        rsUnita.Close()
        rsUnita = Nothing

        Rec.Close()
        Rec = Nothing

        ' When SaltaRecordAA is True only the AB record is written. In both cases each record ends
        ' with vbCr.
        If SaltaRecordAA = False Then
            'aa record gereralista
            Print(10, Stringa & vbCr & RecordAA2(FormName, idMud, lstMudUL, lblMessaggio) & vbCr)
        Else
            Print(10, RecordAA2(FormName, idMud, lstMudUL, lblMessaggio) & vbCr)
        End If


        ' The unit's activity type decides whether authorization records are produced.
        UL = New UnitàLocale(CodiceUL)

        ' NumAB numbers the authorizations 1, 2, 3… in query order and is passed to each RecordAU
        ' call.
        Dim NumAB As Int16 = 0
        '' autorizzazioni
        If UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Or UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Or UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
            ' Selects authorizations that are not marked IsScaduta = -1 and whose validity years
            ' include GetAnnoCompetenza. RecordAA2 counts with the same conditions, so both
            ' queries must be changed together to keep the AB count equal to the number of AU
            ' records.
            SQL = String.Format("SELECT * FROM Autorizzazioni  WHERE RIFERIMENTO_UNITA={0} AND IsScaduta<>-1  AND year(INIZIO_VALIDITA)<={1} AND year(SCADENZA)>={1} ", CodiceUL, Libreria.GetAnnoCompetenza)

            Rec = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            Do While Rec.EOF = False
                NumAB = NumAB + 1
                RecordAU(FormName, idMud, lstMudUL, lblMessaggio, NumAB, Rec)
                Rec.MoveNext()
            Loop
            Rec.Close()
            Rec = Nothing
        End If

        ' A sheet is kept unless its CER is in the packaging or RAEE list while IsImpianto is
        ' true.
        Rec = FunzioniDBMud.EseguiQuery("SELECT * from MUDSChedaRIF WHERE CodiceMud=" & idMud & " AND (( CodiceEuropeoRifiuto NOT IN " & elencoCerImballaggi & " AND CodiceEuropeoRifiuto NOT IN " & elencoCerRAEE & ")  OR IsImpianto=false ) ")
        Do While Rec.EOF = False
            Dim rsWork As DAO.Recordset = FunzioniDBMud.EseguiQuery("Select * from Mudanaliticorif where codiceschedarif = " & Rec.Fields("CodiceSchedaRIF").Value)
            ' A BA record is written when the sheet has analytic rows or any quantity is non-zero.
            ' RifiutoSmaltito is tested directly as a Boolean, which is True for any non-zero
            ' value. Or does not short-circuit, so every field is read on every row.
            If Not rsWork.EOF Or Rec.Fields("RifiutoProdotto").Value <> 0 Or Rec.Fields("RifiutoRicevuto").Value <> 0 Or Rec.Fields("RifiutoProdottoEsterno").Value <> 0 Or Rec.Fields("RifiutoTrasportato").Value <> 0 Or Rec.Fields("RifiutoStoccato").Value <> 0 Or Rec.Fields("RifiutoTrattato").Value <> 0 Or Rec.Fields("RifiutoDR").Value <> 0 Or Rec.Fields("RifiutoSmaltito").Value Then

                ret = RecordBA(FormName, Rec.Fields("CodiceSchedaRif").Value, lblMessaggio)
            End If
            rsWork.Close()
            rsWork = Nothing
            Rec.MoveNext()
        Loop
        Rec.Close()
        Rec = Nothing

        '' record su rsu
        Rec = FunzioniDBMud.EseguiQuery("SELECT * FROM MUDRsuComune WHERE CodiceMud=" & idMud, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Rec.EOF = False
            ret = RecordCA(FormName, Rec.Fields("CodiceRsuComune").Value, lblMessaggio)
            Rec.MoveNext()
        Loop
        Rec.Close()
        Rec = Nothing

        '' record su intermediario nel caso se trattasi di movimento da intermediario diretto o indiretto
        Rec = FunzioniDBMud.EseguiQuery("SELECT * FROM MUDSChedaRIF WHERE CodiceMud=" & idMud & " and intermediario=true", DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Rec.EOF = False
            ret = RecordDA(FormName, Rec.Fields("CodiceSchedaRif").Value, lblMessaggio)
            Rec.MoveNext()
        Loop
        Rec.Close()
        Rec = Nothing

    End Function

    ''' <summary>
    ''' Builds and returns the AB summary record. It uses Anno, CodiceFiscaleUL and CodiceUL, which
    ''' RecordAA sets before calling it.
    ''' </summary>
    Function RecordAA2(ByRef FormName As String, ByRef idMud As Int32, ByVal lstMudUL As ListBox, ByRef lblMessaggio As Panel) As String
        Dim rsUnita As DAO.Recordset
        Dim Comune As New Comune
        Dim Stringa As String
        Dim SQL As String
        Dim UL As UnitàLocale

        Cursor.Current = Cursors.WaitCursor


        ' Read only to get CodiceUnitaLocale for the unit query below. It is closed right after
        ' the SQL is built.
        Dim rec As DAO.Recordset = FunzioniDBMud.EseguiQuery("Select * from MudRiassuntivo where codicemud = " & idMud)

        'recordset SLAVE con infomazione dell'unita locale
        SQL = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
        SQL = SQL & " FROM (AziendE INNER JOIN UNITA_LOCALI ON " & _
                        "AziendE.Azienda = UNITA_LOCALI.Azienda) "
        SQL = SQL & " where UNITA_LOCALI.RIFERIMENTO = " & rec.Fields("CodiceUnitaLocale").Value
        rec.Close()
        rec = Nothing

        rsUnita = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        rsUnita.Close()
        rsUnita = Nothing


        If FormName = "FRMMUD" Then
            lblMessaggio.Text = "Record AB ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record AB ..."
            lblMessaggio.Refresh()
        End If

        Stringa = ""
        Stringa = Stringa & "AB;"
        Stringa = Stringa & FormatNumberToLength(Anno, 4) & ";"
        Stringa = Stringa & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
        Stringa = Stringa & FormatStringToLength(CodiceUL, 15) & ";"

        'elenco movimenti (diversi da armi)
        SQL = "SELECT * from MUDSChedaRIF WHERE CodiceMud=" & idMud & " and intermediario=false"
        SQL = SQL & " and ((rifiutoprodotto <> 0 or rifiutoricevuto <>0 "
        SQL = SQL & "  or RifiutoProdottoEsterno <> 0 or RifiutoTrasportato <>0 "
        SQL = SQL & "  or RifiutoStoccato <> 0 or RifiutoTrattato <>0 "
        SQL = SQL & "  or RifiutoDR <> 0 or RifiutoSmaltito <>0) "
        SQL = SQL & "  OR (rifiutoprodotto = 0 AND rifiutoricevuto = 0 "
        SQL = SQL & "  AND RifiutoProdottoEsterno = 0 AND RifiutoTrasportato = 0 "
        SQL = SQL & "  AND RifiutoStoccato = 0 AND RifiutoTrattato = 0 "
        SQL = SQL & "  AND RifiutoDR = 0 AND RifiutoSmaltito = 0)) "

        ' These two clauses are equivalent to the exclusion used by RecordAA's BA loop: a CER in
        ' either list is dropped only when IsImpianto is true.
        SQL = SQL & " AND ( MUDSchedaRif.CodiceEuropeoRifiuto NOT IN " & elencoCerImballaggi & " OR IsImpianto=false ) "
        SQL = SQL & " AND ( MUDSchedaRif.CodiceEuropeoRifiuto NOT IN " & elencoCerRAEE & " OR IsImpianto=false ) "

        rec = FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rec.EOF Then
            Stringa = Stringa & FormatNumberToLength(0, 6) & ";"
        Else
            ' On a DAO snapshot, RecordCount is only complete after moving to the last row, so
            ' MoveLast comes before the count. An empty result skips it and writes 0.
            rec.MoveLast(0)
            Stringa = Stringa & FormatNumberToLength(rec.RecordCount, 6) & ";"

        End If
        rec.Close()
        rec = Nothing

        SQL = "SELECT * from MUDSChedaRIF WHERE CodiceMud=" & idMud & " and intermediario=true"
        rec = FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rec.EOF Then
            Stringa = Stringa & FormatNumberToLength(0, 6) & ";"
        Else
            rec.MoveLast(0)
            Stringa = Stringa & FormatNumberToLength(rec.RecordCount, 6) & ";"

        End If
        rec.Close()
        rec = Nothing

        'mud semplificato > non x le armi 
        Stringa = Stringa & "0" & ";"

        'slave semplificato (movimenti) > non x le armi 
        Stringa = Stringa & "0" & ";"

        'Totale schede rifiuto altro (movimenti) > non x le armi 
        Stringa = Stringa & "0" & ";"

        ' Both totals start at 0. For a storage unit TotRA fills the second two-digit field and
        ' the first stays 0. Any other activity puts TotRA in the first field and leaves the
        ' second at 0.
        Dim TotAltroProduzione, TotAltroSmaltimento As Integer
        Dim ul1 As UnitàLocale = New UnitàLocale(CodiceUL)
        If ul1.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Then
            TotAltroProduzione = TotRA
        Else
            TotAltroSmaltimento = TotRA
        End If

        ' - Numero schede rifiuto (Rifiuto o altro) totale per produzione
        Stringa = Stringa & FormatNumberToLength(TotAltroSmaltimento, 2) & ";"


        ' - Numero schede rifiuto (Rifiuto o altro) totale per smaltimento
        Stringa = Stringa & FormatNumberToLength(TotAltroProduzione, 2) & ";"

        'gestione situazione dove siano presenti imballaggi: ripristino la vecchia gestione
        SQL = "SELECT TOP 1 MUDRiassuntivo.CodiceUnitaLocale  " & _
               "FROM MUDRiassuntivo INNER JOIN " & _
               " (MUDSchedaRif INNER JOIN MUDAnaliticoRif ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif) " & _
               " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud " & _
               " WHERE MUDRiassuntivo.CodiceMud=" & idMud & "   AND MUDAnaliticoRif.Scheda like '*-IMB'"
        rec = FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If rec.EOF Then
            Stringa = Stringa & "0" & ";"
        Else
            Stringa = Stringa & "1" & ";"
        End If
        rec.Close()
        rec = Nothing

        UL = New UnitàLocale(CodiceUL)

        Dim TotAB As Integer
        '' autorizzazioni
        If UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Or UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Or UL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
            ' Counts the same authorizations that RecordAA passes to RecordAU, so this two-digit
            ' total matches the AU records written. Units that are not disposal, storage or
            ' treatment get 00.
            SQL = String.Format("SELECT count(*) AS TotAU FROM Autorizzazioni  WHERE RIFERIMENTO_UNITA={0} AND IsScaduta<>-1  AND year(INIZIO_VALIDITA)<={1} AND year(SCADENZA)>={1}", CodiceUL, Libreria.GetAnnoCompetenza)

            TotAB = FunzioniDatabase.ExecuteScalar(SQL)
            Stringa = Stringa & FormatNumberToLength(TotAB, 2) & ";"
        Else
            Stringa = Stringa & FormatNumberToLength(0, 2) & ";"
        End If

        ' The record ends with a fixed "00" field and 181 spaces, each followed by a semicolon.
        Stringa = Stringa & "00;"
        Stringa = Stringa & Space(181) & ";"

        RecordAA2 = Stringa

    End Function

End Module
