' Writes the MA and IA records of the MUD export as semicolon-separated lines to file number 10,
' and counts how many MA records a unit will produce. RecordMA adds up warehouse movements of one
' unit and year into 25 quantity/unit pairs per record. CountRecordMA repeats RecordMA's filters
' and groups so that each group counts as one record. RecordIA_IMB writes one packaging summary
' line from the MUD tables and then calls the IB, IC, ID, IE and IF writers for each packaging
' scheda in a fixed order. Quantities in both writers go through FormatQtaToLength, which scales
' oversized values and picks the unit code. The module-level Anno, CodiceUL, CodiceFiscaleUL,
' elencoCerImballaggi and elencoCerRAEE are read by these queries and records.
Imports dv.Log
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO

Partial Module MUDExport


    ''' <summary>
    ''' Formats Qta into strQta with lenghtI integer digits and lenghtD decimals, and sets strUm.
    ''' When the integer part has more than lenghtI characters, the fraction is dropped and the
    ''' value is divided by 1000. This is allowed only for UM 1, which becomes unit code 2; any
    ''' other UM returns False. Qta is ByRef, so the caller's variable keeps the scaled value.
    ''' Example: 12345678.9 with lenghtI 7 and UM 1 becomes 12345.678 with strUm "2". The value
    ''' 1234.5 keeps its UM and is formatted to seven integer digits, 0001234, and three decimals.
    ''' </summary>
    Public Function FormatQtaToLength(ByRef Qta As Decimal, _
                                      ByRef UM As Short, _
                                      ByRef lenghtI As Short, _
                                      ByRef lenghtD As Short, _
                                      ByRef strQta As String, _
                                      ByRef strUm As String) As Boolean

        FormatQtaToLength = True
        ' Len counts the minus sign too, so -123456 has seven characters and already exceeds a
        ' width of 6.
        If Len(CStr(Int(Qta))) > lenghtI Then
            Qta = Int(Qta) / 1000
            If UM = 1 Then
                strUm = "2"
            Else
                Return False
            End If
        Else
            ' The Short is converted implicitly to its decimal text, so UM 1 gives "1".
            strUm = UM
        End If
        ' Checked again after scaling. A value still too wide, such as 12345678901 with lenghtI 7
        ' (12345678 after dividing), returns False and leaves strQta as it was.
        If Len(CStr(Int(Qta))) > lenghtI Then
            Return False
        Else
            ' Only widths 6, 7 and 8 are formatted; any other lenghtI returns True with strQta
            ' unchanged. A lenghtD of 2 gives two decimals, and every other value gives three.
            Select Case lenghtI
                Case 6
                    If lenghtD = 2 Then
                        strQta = VB6.Format(Qta, "00000#.00")
                    Else
                        strQta = VB6.Format(Qta, "00000#.000")
                    End If
                Case 7
                    If lenghtD = 2 Then
                        strQta = VB6.Format(Qta, "000000#.00")
                    Else
                        strQta = VB6.Format(Qta, "000000#.000")
                    End If
                Case 8
                    If lenghtD = 2 Then
                        strQta = VB6.Format(Qta, "0000000#.00")
                    Else
                        strQta = VB6.Format(Qta, "0000000#.000")
                    End If
            End Select
        End If
    End Function

    ''' <summary>
    ''' Writes at most one MA record for the module-level year, the given unit and one scheda type,
    ''' or, for TRA, one MA record per RAEE category.
    ''' </summary>
    Public Function RecordMA(ByVal tipoScheda As String, _
                             ByVal codiceUL As Integer, _
                             ByRef UM As Short, _
                             ByRef lblMessaggio As System.Windows.Forms.Panel) As Boolean
        Dim query As String
        Dim RecordApp As DAO.Recordset
        Dim strRecord As String
        Dim strCodice As String
        Dim strRegistroAutorizzazioneTrasporto As String
        Dim strQta As String
        Dim strUm As String
        Dim idCategoria As String = ""

        Dim k As Integer
        ' Upper bound 24 gives 25 slots, 0 through 24, and the writing loop below emits one
        ' quantity/unit pair for each slot, slot 0 included.
        Dim QtaMud(24) As Decimal

        query = ""

        strQta = ""
        strUm = ""
        strRegistroAutorizzazioneTrasporto = ""
        Try

            'Leggo i dati conferimento x impianto

            strRecord = ""

            lblMessaggio.Text = "Record MA ..."
            lblMessaggio.Refresh()

            ' The three queries share the same joins and filters on material type R, unit, year
            ' and non-internal movements, and differ only in the waste codes they keep. RIF drops
            ' packaging codes, RAEE codes and any RAEE category. IMB keeps only packaging codes
            ' without a RAEE category. TRA keeps rows with a non-zero category. Any other
            ' tipoScheda leaves query empty.
            If tipoScheda = "RIF" Then
                query = String.Format("SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID, " _
                                      & "Sum(MAGAZZINO_D.Qta) AS SommaDiQta " _
                                      & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
                                      & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
                                      & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
                                      & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
                                      & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
                                      & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
                                      & "AND MAGAZZINO_T.Anno = {1}  " _
                                      & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
                                      & "AND (R.IDCategoriaRAEE is null OR R.IDCategoriaRAEE=0)  " _
                                      & "AND R.CODICE NOT IN " & elencoCerImballaggi & " " _
                                      & "AND R.CODICE NOT IN " & elencoCerRAEE & " " _
                                      & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID ", _
                                      codiceUL, Anno)
            ElseIf tipoScheda = "TRA" Then
                ' TRA also groups and sorts by IDCategoriaRAEE, so rows of one category arrive one
                ' after another. The inner loop below relies on this to emit exactly one record
                ' per category.
                query = String.Format("SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID, R.IDCategoriaRAEE, " _
                                      & "Sum(MAGAZZINO_D.Qta) AS SommaDiQta " _
                                      & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
                                      & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
                                      & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
                                      & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
                                      & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
                                      & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
                                      & "AND MAGAZZINO_T.Anno = {1}  " _
                                      & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
                                      & "AND R.IDCategoriaRAEE <> 0  " _
                                      & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID, R.IDCategoriaRAEE " _
                                      & "ORDER BY R.IDCategoriaRAEE ", _
                                      codiceUL, Anno)

            ElseIf tipoScheda = "IMB" Then
                query = String.Format("SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID, " _
                                      & "Sum(MAGAZZINO_D.Qta) AS SommaDiQta " _
                                      & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
                                      & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
                                      & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
                                      & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
                                      & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
                                      & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
                                      & "AND MAGAZZINO_T.Anno = {1}  " _
                                      & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
                                      & "AND (R.IDCategoriaRAEE is null OR R.IDCategoriaRAEE=0)  " _
                                      & "AND R.CODICE IN " & elencoCerImballaggi & " " _
                                      & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, TipologiaMateriali.MudMappingID ", _
                                      codiceUL, Anno)

            End If


            RecordApp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            ' Each pass of the outer loop starts one MA record, and the inner loop consumes its
            ' rows. For RIF and IMB the inner condition never stops early, so all rows go into a
            ' single record and at most one line is written. No rows means nothing is written and
            ' True is returned.
            While Not RecordApp.EOF
                ' Cleared for every record so that totals of the previous RAEE category do not
                ' carry into the next one.
                Array.Clear(QtaMud, 0, QtaMud.Length)
                strRecord = "MA;"
                strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
                strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                strRecord = strRecord & FormatStringToLength(codiceUL, 15) & ";"
                strRecord = strRecord & tipoScheda & ";"
                If tipoScheda = "TRA" Then
                    ' The RAEE category in the header is the category of the rows grouped into this record.
                    idCategoria = CStr(RecordApp.Fields("IDCategoriaRAEE").Value)
                    strCodice = VariabiliCostanti.FunzioniArchivi.GetCategoriaRAEE_MUD(Libreria.INullo(RecordApp.Fields("IDCategoriaRAEE"), -1))
                    ' The mapped category code is padded to two positions; every non-TRA record
                    ' carries "00" in this field instead.
                    strRegistroAutorizzazioneTrasporto = FormatNumberToLength(strCodice, 2)
                Else
                    strRegistroAutorizzazioneTrasporto = "00"
                End If
                strRecord = strRecord & strRegistroAutorizzazioneTrasporto & ";"
                'copio nell'array i valori delle quantità per la colonna MudMappingID presente in TipologiaMateriali
                While Not RecordApp.EOF AndAlso (tipoScheda <> "TRA" OrElse CStr(RecordApp.Fields("IDCategoriaRAEE").Value) = idCategoria)
                    k = CInt(RecordApp.Fields("MudMappingID").Value)
                    ' Grouping by MudMappingID makes each k appear once for RIF and IMB, so plain
                    ' assignment is enough there. MudMappingID must lie in 0..24. A larger value
                    ' throws, is logged, and the function returns False with the current MA record not written.
                    QtaMud(k) = RecordApp.Fields("SommaDiQta").Value
                    RecordApp.MoveNext()
                End While
                'ARRAY QtaMud da 1 a 24 ; corrisponde DM Ambiente 
                For k = 0 To QtaMud.Length - 1
                    ' Zero or negative totals, and totals too wide to format, are written as a zero
                    ' quantity with the caller's unscaled unit.
                    If QtaMud(k) > 0 AndAlso FormatQtaToLength(QtaMud(k), UM, 7, 3, strQta, strUm) Then
                        ' strUm is "2" when the total needed scaling and UM was 1, otherwise UM
                        ' itself. For example, 2500.5 is written with seven integer digits,
                        ' 0002500, and three decimals.
                        strRecord = strRecord & strQta & ";"
                        strRecord = strRecord & strUm & ";"
                    Else
                        strRecord = strRecord & "0000000,000;" & CStr(UM) & ";"
                    End If
                Next
                'Scrive il record del file Rifiuti Assimilati Agricoltura

                Print(10, strRecord & vbCr)
            End While
            RecordApp.Close()
            ' Closing and True are reached only after the whole recordset has been read.
            Return True
        Catch ex As Exception
            ' Errors from the query, the field reads or the formatting are logged and not
            ' rethrown, so the caller sees only False. Lines already printed for earlier
            ' categories stay in the file.
            Logger.WriteLog(ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Counts the MA records for the MUD codiceMud: one for ordinary waste if any qualifying
    ''' movement exists, one per RAEE category for treatment-activity units, and one for packaging.
    ''' The year comes from the MUDRiassuntivo row, while the unit filter uses the module-level
    ''' CodiceUL. Any exception yields 0 instead of a partial sum.
    ''' </summary>
    Private Function CountRecordMA(ByVal codiceMud As Integer) As Integer


        Dim rec As DAO.Recordset
        Dim uL As Integer
        Dim aA As Integer
        Dim countMA As Integer

        Dim query As String

        Try

            query = "SELECT CodiceUnitaLocale, Anno "
            query &= " FROM MUDRiassuntivo "
            query &= " WHERE CodiceMUD = " & codiceMud

            rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            ' With no MUDRiassuntivo row, aA stays 0 and the queries below run with year 0.
            If Not rec.EOF Then
                uL = VariabiliCostanti.FunzioniArchivi.null2Integer(rec.Fields("CodiceUnitaLocale"))
                aA = VariabiliCostanti.FunzioniArchivi.null2Integer(rec.Fields("Anno"))
            End If
            rec.Close()
            rec = Nothing

            ' Grouping only by year and unit makes the inner query return at most one row. This
            ' step therefore adds 0 or 1, matching the single RIF record RecordMA writes.
            query = String.Format("SELECT count(*) as tot FROM (" _
               & "SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale " _
               & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
               & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
               & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
               & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
               & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
               & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
               & "AND MAGAZZINO_T.Anno = {1}  " _
               & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
               & "AND (R.IDCategoriaRAEE is null OR R.IDCategoriaRAEE=0)  " _
               & "AND R.CODICE NOT IN " & elencoCerImballaggi & " " _
               & "AND R.CODICE NOT IN " & elencoCerRAEE & " " _
               & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale ) ", _
                                        CodiceUL, aA)

            countMA += Integer.Parse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(query))

            'RECUPERO IL NUMERO DI MA PER CER RAEE &&TRATTAMENTO
            Dim datiUL As New UnitàLocale(CInt(CodiceUL))
            ' RAEE records are counted only for treatment-activity units. Each distinct non-zero
            ' category adds one, as RecordMA's TRA grouping does.
            If datiUL.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
                query = String.Format("SELECT count(*) as tot FROM (" _
                                  & "SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, R.IDCategoriaRAEE " _
                                  & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
                                  & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
                                  & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
                                  & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
                                  & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
                                  & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
                                  & "AND MAGAZZINO_T.Anno = {1}  " _
                                  & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
                                  & "AND R.IDCategoriaRAEE <> 0  " _
                                  & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, R.IDCategoriaRAEE )", _
                                      CodiceUL, aA)

                countMA += Integer.Parse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(query))
            End If


            'IMBALLAGGI
            query = String.Format("SELECT count(*) as tot FROM (" _
                         & "SELECT DISTINCT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale " _
                         & " FROM (((MAGAZZINO_T INNER JOIN (MAGAZZINO_D INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " _
                         & "ON (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno) AND (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino))  " _
                         & "INNER JOIN TipologiaMateriali ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID)  " _
                         & "INNER JOIN RIFIUTI AS R ON MAGAZZINO_T.ID_RIFIUTO = R.RIFERIMENTO)  " _
                         & "WHERE MATERIALI.Tipo_Materiale=""R""  " _
                         & "AND MAGAZZINO_T.ID_Unita_Locale = {0}  " _
                         & "AND MAGAZZINO_T.Anno = {1}  " _
                         & "AND MAGAZZINO_T.IsMovimentoInterno=0  " _
                         & "AND (R.IDCategoriaRAEE is null OR R.IDCategoriaRAEE=0)  " _
                         & "AND R.CODICE IN " & elencoCerImballaggi & " " _
                         & "GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale )", _
                         CodiceUL, aA)


            countMA += Integer.Parse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(query))

            CountRecordMA = countMA

        Catch ex As Exception
            CountRecordMA = 0
        End Try

    End Function


    ''' <summary>
    ''' Writes the IA packaging summary line and then the detail records of every packaging scheda
    ''' of MUD idMUD. Nothing is written when the MUD has no packaging scheda of an installation
    ''' outside intermediary activity. There is no Catch here: the Finally only closes the
    ''' recordsets, so exceptions reach the caller.
    ''' </summary>
    Public Function RecordIA_IMB(ByRef FormName As String, _
                             ByRef idMUD As Integer, _
                             ByRef lblMessaggio As System.Windows.Forms.Panel) As String

        Dim query As String = ""
        Dim RecordApp As DAO.Recordset = Nothing
        Dim RecordApp1 As DAO.Recordset
        Dim idCodiceMad As Integer

        Dim idCodiceRif As Integer
        Dim countOtt As Short
        Dim strRecord As String = ""
        Dim te As Integer
        Dim dr As Integer
        Dim RDR As Decimal
        Dim tr As Integer
        Dim mg As Integer
        Dim tipoUM As Short
        Dim res As Boolean
        Dim strQta As String = ""
        Dim strUm As String = ""

        countOtt = 0

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Aggiorno il Form
        lblMessaggio.Text = "Record IA " & CStr(countOtt + 1) & " ..."

        lblMessaggio.Refresh()


        '******************
        '* IMBALLAGGI
        '******************

        'Verifico se ci sono imballaggi con il C.E.R. attivo
        'se ci sono allora devono comparire nella scheda riassuntiva
        query = "Select * from mudSchedaRif WHERE CodiceMUD=" & idMUD & " AND intermediario=false " _
                & " AND IsImpianto=true " _
                & " AND CodiceEuropeoRifiuto IN " & elencoCerImballaggi

        ' RecordApp1 drives both the stock total and the per-scheda loop. It is opened before the
        ' Try, so the Finally can close it unconditionally.
        RecordApp1 = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Try

        If Not RecordApp1.EOF Then

            te = 0
            tr = 0
            dr = 0
            mg = 0
            tipoUM = 0
            strRecord = "IA;"
            strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
            strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            strRecord = strRecord & FormatStringToLength(CodiceUL, 15) & ";"

            'recupero il totale della Rd per imballaggi
            query = "SELECT sum(RifiutoDR) as TotDR FROM MUDSchedaRif" _
                    & " WHERE CodiceMUD=" & idMUD _
                    & " AND CodiceEuropeoRifiuto IN " & elencoCerImballaggi _
                    & " AND IsImpianto=true "
            RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            RDR = 0

            If Not RecordApp.EOF Then
                RDR = RecordApp.Fields("TotDR").Value

            End If

            'Scrive il record del file Rifiuti Assimilati Agricoltura --> MUD 2010 POS. 12
            tipoUM = 1
            ' Unit code 1 lets FormatQtaToLength switch to code 2 past seven integer digits. For
            ' example, 25000000 becomes 25000 with three decimals and unit 2.
            If RDR > 0 Then
                res = FormatQtaToLength(RDR, tipoUM, 7, 3, strQta, strUm)
                strRecord = strRecord & strQta & ";"
                strRecord = strRecord & strUm & ";"
            Else
                strRecord = strRecord & "0000000,000;" & CStr(tipoUM) & ";"
            End If

            RecordApp.Close()
            RecordApp = Nothing

            'recupero il totale dei tipi di schede analitiche: IC/ID/IE/IF
            'presentazione differenziata per RT_IMB/TE_IMB/MG_IMB

            query = "SELECT scheda, count(Scheda) as tot" _
                    & " FROM MUDAnaliticoRIF " _
                    & " INNER JOIN MUDSchedaRif ON MUDAnaliticoRIF.CodiceSchedaRif=MUDSchedaRif.CodiceSchedaRif " _
                    & " WHERE CodiceMUD=" & idMUD _
                    & " GROUP BY Scheda"
            RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            'Variabili che contengono le sommatorie delle righe ottenute in base al Vbl della Schedas
            While Not RecordApp.EOF
                Select Case RecordApp.Fields("Scheda").Value
                    Case "RT-IMB"
                        tr = RecordApp.Fields("tot").Value
                    Case "TE-IMB"
                        te = RecordApp.Fields("tot").Value
                    Case "MG-IMB"
                        mg = RecordApp.Fields("tot").Value
                End Select

                'Esamina tutte le schede con scheda del flusso(RT-IMB) presenti con un quantità superiore a 0
                RecordApp.MoveNext()


            End While

            'Libealoro le variabili di la record
            RecordApp.Close()
            RecordApp = Nothing


            'recupero il numero di schede DR-IMB
            query = "SELECT count(*) as NumeroSchede FROM " _
                    & " (SELECT DISTINCT MUDAnaliticoRIF.CodiceSchedaRif, MUDAnaliticoRIF.UnitaLocale, left(MUDAnaliticoRIF.Destino, 1) as TipoDestino " _
                    & " FROM MUDAnaliticoRIF INNER JOIN MUDSchedaRif " _
                    & "   ON MUDAnaliticoRIF.CodiceSchedaRif=MUDSchedaRif.CodiceSchedaRif " _
                    & " WHERE Scheda='DR-IMB' " _
                    & " AND CodiceMUD=" & idMUD & ") "
            RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If Not RecordApp.EOF Then
                dr = RecordApp.Fields("NumeroSchede").Value
            End If

            RecordApp.Close()
            RecordApp = Nothing
            'Scrive la seconda riga :semplificata (MUD 2010 POS. 13 a 16)
            strRecord = strRecord & FormatNumberToLength((tr), 5) & ";"
            strRecord = strRecord & FormatNumberToLength((dr), 5) & ";"
            strRecord = strRecord & FormatNumberToLength((te), 5) & ";"
            strRecord = strRecord & FormatNumberToLength((mg), 5) & ";"

            '*****
            '* RACCOLTA STOCCATA
            '*****


            'MUD 2010 POS. 17
            RecordApp1.MoveFirst()
            RDR = 0
            While Not RecordApp1.EOF

                'recupero l'ID del Rifiuto dalla tabella Rifiuti
                query = "SELECT Riferimento FROM Rifiuti" _
                        & " WHERE codice = '" & Replace(RecordApp1.Fields("CodiceEuropeoRifiuto").Value & "", "'", "''") & "'"
                RecordApp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(query, CType(0, DAO.RecordsetTypeEnum))
                ' The waste code must exist in Rifiuti. Otherwise this field read throws, and the
                ' exception leaves the method after the Finally closes both recordsets.
                idCodiceRif = RecordApp.Fields("RIFERIMENTO").Value
                RecordApp.Close()
                RecordApp = Nothing
                ' Adds CalcoloGiacenzaIniziale for every packaging scheda, passing a movement-date
                ' filter up to 31 December of the module-level year and the unit CodiceUL.
                RDR = RDR + _
                 MUDAutomatico.CalcoloGiacenzaIniziale(idCodiceRif, " AND DATA_MOVIMENTO <= #31/12/" & Anno & "#", CodiceUL, "")

                RecordApp1.MoveNext()
            End While

            'Calcolo della Giacenza iniziale di magazzino x una generico rifiuto
            tipoUM = 1
            If RDR > 0 Then
                res = FormatQtaToLength(RDR, tipoUM, 7, 3, strQta, strUm)
                strRecord = strRecord & strQta & ";"
                strRecord = strRecord & strUm & ";"
            Else
                ' Same zero pattern as the RD total, with unit code 1 written literally.
                strRecord = strRecord & "0000000,000;1;"
            End If

            'Scrive il record del file Rifiuti Assimilati Agricoltura --> unico occorrenza x la raccola differenziata
            If strRecord <> "" Then
                Print(10, strRecord & vbCr) ' Vai a capo
            End If

            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

            ' A second rewind is needed because the stock loop left RecordApp1 at EOF.
            RecordApp1.MoveFirst()
            While Not RecordApp1.EOF
                idCodiceMad = RecordApp1.Fields("CodiceSchedaRif").Value
                ' For each scheda, the writers run in a fixed order: IB, then one IC per TE-IMB or
                ' RT-IMB row, then ID, then IE and IF.
                ret = RecordIB_IMB(FormName, idCodiceMad, lblMessaggio)

                ' IC sequence numbers restart at 1 for each scheda and rise by one per analytic
                ' row. tipoUM is 1 here, set by the stock step.
                countOtt = 1
                query = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idCodiceMad
                query &= " AND SCHEDA IN ('TE-IMB', 'RT-IMB')"
                RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                While Not RecordApp.EOF
                    ret = RecordIC_IMB(FormName, CInt(RecordApp.Fields("CodiceMudAnal").Value), countOtt, tipoUM, lblMessaggio)
                    RecordApp.MoveNext()
                    countOtt = countOtt + 1
                End While
                RecordApp.Close()
                RecordApp = Nothing

                ' ID is called once, with countOtt 0, whenever the scheda has at least one DR-IMB
                ' row, however many there are.
                countOtt = 0
                query = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idCodiceMad & " AND SCHEDA='DR-IMB'"
                RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                If Not RecordApp.EOF Then
                    ret = RecordID_IMB(FormName, idCodiceMad, countOtt, lblMessaggio)
                    RecordApp.MoveNext()
                End If
                RecordApp.Close()
                RecordApp = Nothing

                query = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idCodiceMad & " AND SCHEDA='MG-IMB'"
                RecordApp = VariabiliCostanti.FunzioniDBMud.EseguiQuery(query, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                ' IE and IF are both called when the scheda has any MG-IMB row.
                If Not RecordApp.EOF Then
                    ret = RecordIE_IMB(FormName, idCodiceMad, lblMessaggio)
                    ret = RecordIF_IMB(FormName, idCodiceMad, lblMessaggio)
                End If
                RecordApp.Close()
                RecordApp = Nothing

                RecordApp1.MoveNext()
            End While

        End If

        Finally
            ' Each recordset is set to Nothing right after it is closed, so this only closes one
            ' left open by an exception.
            If RecordApp IsNot Nothing Then
                RecordApp.Close()
                RecordApp = Nothing
            End If
            RecordApp1.Close()
            RecordApp1 = Nothing
        End Try

    End Function

End Module
