' Builds or updates one MUDSchedaRif card for a waste code, physical state and RAEE category at
' local unit CodUL for year g_Anno. Aggregate queries over the year's movement rows, with
' cancelled forms left out, give the per-role totals that are added onto the card's quantity
' fields. The card is found by a key that depends on whether the CER is in CERImballaggi or
' CERRaee. If no card matches, a new one is created with the next CRIFMUD number and progr. After
' the card is saved, one family of module routines is called with its code and progr. The card is
' then reopened to add the stock, produced and externally produced amounts, which depend on
' MudGen.CaricaTotale for that card.
Imports Microsoft.VisualBasic.Compatibility

Partial Module MUDAutomatico
    ''' <summary>
    ''' Only DescStatoFisico is written back to the caller; the other ByRef arguments are only read
    ''' here.
    ''' </summary>
    Public Sub AutoSchedaRif(ByRef CodiceMud As Integer, ByRef codiceRifiutoUL As Integer, ByRef CodiceEuropeo As String, ByRef StatoFisico As Short, ByVal IdCategoriaRAEE As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)
        Dim CodiceSchedaRif As Integer
        Dim progr As Short
        ' Each total starts at zero and sums every group its query returns. PesoDR, PesoRT, PesoTR
        ' and PesoRE go into RifiutoDR, RifiutoTrasportato, RifiutoTrattato and RifiutoSmaltito
        ' before the first save. PesoMG and PesoTE are added only in the second pass.
        Dim PesoDR As Decimal
        Dim PesoTE As Decimal
        Dim PesoRT As Decimal
        Dim PesoRE As Decimal
        Dim PesoMG As Decimal
        Dim PesoTR As Decimal
        Dim LngTemp As Decimal
        Dim val_chk_carico As Decimal
        ' rs2 is reused for every movement query and then for the card itself, so each recordset
        ' is closed before the variable is reassigned.
        Dim rs2 As DAO.Recordset
        Dim rs3 As DAO.Recordset
        Dim rs4 As DAO.Recordset
        Dim SQL As String
        Dim IsImpianto As Boolean

        ' Storage, treatment and disposal units count as plants. That flag decides how packaging
        ' cards are keyed and which module routines run.
        Select Case UnitàLocale.GetTipologiaAttivita(CodUL)
            Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio, UnitàLocale.TipologiaAttività.AttivitàTrattamento, UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                IsImpianto = True
            Case Else
                IsImpianto = False
        End Select

        val_chk_carico = 0

        Dim StatoFisicoDescr As String
        ' Every query matches this description against the upper-cased STATO_FISICO column, with
        ' embedded double quotes doubled so the Jet string literal stays closed.
        StatoFisicoDescr = Rifiuto.GetStatoFisicoFromID(StatoFisico)

        ' PesoDR sums PESO_VERIFICA_DESTINO where the unit is the holder, or the carrier of a load
        ' it does not also receive, and a destination is set.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.RIFIUTO = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      (TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        SQL = SQL & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Destinatario)) "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        ' A waste with no RAEE category is treated as category 0, so IdCategoriaRAEE = 0 selects
        ' exactly the uncategorised wastes.
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        ' Rows whose FormularioAnnullato is Null count as not cancelled, the same as 0.
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        ' A group whose net weight is zero or negative is dropped, so it adds nothing instead of
        ' lowering PesoDR.
        SQL = SQL & "HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoDR = 0
        While Not rs2.EOF
            ' The sum is rounded to three decimals and formatted as text, then turned back into
            ' Decimal by the implicit conversion on +. For example, 1234.56789 becomes 1234.568. A
            ' null Qta adds 0.
            PesoDR = PesoDR + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' PesoTE sums the declared QUANTITA, not the verified weight, for movements of type 0 held
        ' by the unit. With no HAVING clause, a negative total would reduce it.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.QUANTITA) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.RIFIUTO = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 0 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoTE = 0
        While Not rs2.EOF
            PesoTE = PesoTE + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' PesoRT counts every movement the unit carried, including loads it also sends or
        ' receives; only positive totals are kept.
        SQL = "SELECT RIGHE_MOVIMENTI.Rifiuto, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.Rifiuto, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoRT = 0
        While Not rs2.EOF
            PesoRT = PesoRT + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' This query sums arrivals at the unit with movement type 1 and causale 1 into PesoMG.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Causale = 1 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoMG = 0
        While Not rs2.EOF
            PesoMG = PesoMG + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' The quantity the unit sent as holder (type other than 0), or carried, is then subtracted
        ' from PesoMG.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      ((TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0)"
        SQL = SQL & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & ") "
        SQL = SQL & "         ) "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        While Not rs2.EOF
            PesoMG = PesoMG - VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' PesoRE counts arrivals at the unit with movement type 1 and causale 2.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      Year([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Causale = 2 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoRE = 0
        While Not rs2.EOF
            PesoRE = PesoRE + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' PesoTR counts arrivals at the unit with movement type 1 and causale 0; the row groups
        ' only by waste and physical state.
        SQL = "SELECT SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1 "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Causale = 0 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        PesoTR = 0
        While Not rs2.EOF
            PesoTR = PesoTR + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("Qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' LngTemp sums movements of any non-zero type that have a holder and for which the unit is
        ' either the destination or a carrier distinct from the holder.
        SQL = "SELECT RIGHE_MOVIMENTI.RIFIUTO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        SQL = SQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        SQL = SQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        SQL = SQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Detentore <> 0 "
        SQL = SQL & "AND      (TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        SQL = SQL & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.Detentore NOT IN "
        ' Loads carried for holders flagged TEMPORANEO in UNITA_LOCALI are not counted in the
        ' carrier branch.
        SQL = SQL & "(SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE TEMPORANEO = TRUE))) "
        SQL = SQL & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 "
        SQL = SQL & "AND      UCase(RIGHE_MOVIMENTI.STATO_FISICO) = """ & Replace(StatoFisicoDescr, """", """""") & """ "
        SQL = SQL & "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        SQL = SQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        SQL = SQL & "GROUP BY RIGHE_MOVIMENTI.RIFIUTO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        rs2 = FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        LngTemp = 0
        While Not rs2.EOF
            LngTemp = LngTemp + VB6.Format(Math.Round(FunzioniArchivi.null2Decimal(rs2.Fields("qta")), 3), "##,##0.000")
            rs2.MoveNext()
        End While
        rs2.Close()
        rs2 = Nothing

        ' FIX 103519 - Se è al primo cambio anno, a gennaio la giacenza è determinata dalla giacenza finale al 31/12
        ' dell'anno precedente e non più dalla giacenza iniziale dell'anno precedente 
        PesoMG = CalcoloGiacenzaIniziale(codiceRifiutoUL, " AND DATA_MOVIMENTO < #01/01/" & g_Anno + 1 & "#", CodUL, "")

        ' At this point PesoMG holds the CalcoloGiacenzaIniziale result for movements dated before
        ' 1 January of the year after g_Anno. The card set is opened as a dynaset because it is
        ' edited in place.
        rs2 = FunzioniDBMud.EseguiQuery("Select * from MUDSchedaRif where codicemud = " & CodiceMud, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' verifica presenza schedatura
        If CERImballaggi.Contains(CodiceEuropeo) And IsImpianto Then
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' ")
        ElseIf CERRaee.Contains(CodiceEuropeo) Then
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "'  AND iif(IDCategoriaRAEE is not null, IDCategoriaRAEE, 0) = " & IdCategoriaRAEE)
        Else
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' and statofisico = " & StatoFisico)
        End If
        ' For a new card, progr continues from the last card already holding this CER, whatever
        ' its state or category. For example, a found progr of 2 gives 3, and none found gives 1.
        If rs2.NoMatch = True Then
            rs2.FindLast("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "'")
            If rs2.NoMatch Then
                rs2.AddNew()
                progr = 1
            Else
                ' progr must be read before AddNew, because AddNew switches the record buffer to
                ' an empty new row.
                progr = CType(rs2.Fields("progr").Value + 1, Short)
                rs2.AddNew()
            End If
            ' Ottengo un nuovo codice scheda rifiuto dai parametri
            rs2.Fields("CodiceSchedaRif").Value = FunzioniParametri.LeggiParametro("CRIFMUD") + 1
            FunzioniParametri.ScriviParametro("CRIFMUD", rs2.Fields("CodiceSchedaRif"), False)
        Else
            rs2.Edit()
            progr = CType(rs2.Fields("progr").Value, Short)
        End If

        rs2.Fields("Intermediario").Value = False
        rs2.Fields("IsImpianto").Value = IsImpianto
        ' For a new card this reads the number just assigned; for an existing one it keeps the
        ' stored code.
        CodiceSchedaRif = rs2.Fields("CodiceSchedaRif").Value
        rs2.Fields("CodiceEuropeoRifiuto").Value = CodiceEuropeo
        rs2.Fields("StatoFisico").Value = StatoFisico
        rs2.Fields("progr").Value = progr
        rs2.Fields("CodiceMud").Value = CodiceMud

        ' The totals are added to what the card already holds, so a card matched by several calls
        ' accumulates each call's quantities.
        rs2.Fields("RifiutoRicevuto").Value = rs2.Fields("RifiutoRicevuto").Value + LngTemp
        rs2.Fields("RifiutoTrasportato").Value = rs2.Fields("RifiutoTrasportato").Value + PesoRT
        rs2.Fields("RifiutoTrattato").Value = rs2.Fields("RifiutoTrattato").Value + PesoTR
        rs2.Fields("RifiutoSmaltito").Value = rs2.Fields("RifiutoSmaltito").Value + PesoRE
        rs2.Fields("RifiutoDR").Value = rs2.Fields("RifiutoDR").Value + PesoDR
        rs2.Fields("IDCategoriaRAEE").Value = IdCategoriaRAEE

        ' calcolo capacità residua unità locale

        rs3 = FunzioniDatabase.EseguiQuery("SELECT * FROM UNITA_LOCALI WHERE  RIFERIMENTO=" & CodUL, 0)
        ' Residual capacity and landfill category default to 0 and -1 when the local unit is not
        ' found.
        If rs3.EOF = False Then
            rs4 = FunzioniDatabase.EseguiQuery("SELECT * FROM RIFIUTI WHERE  RIFERIMENTO=" & codiceRifiutoUL, 0)
            ' RifiutoSmaltito was updated just above, so the subtraction uses the new total. For
            ' example, CapacitaAutMax 50 with 12,500 disposed gives 50 − 12.5 = 37.5.
            rs2.Fields("CapacitaResidua").Value = FunzioniArchivi.null2Decimal(rs3.Fields("CapacitaAutMax")) - (rs2.Fields("RifiutoSmaltito").Value / 1000)   ' tonnellate

            ' A blank category is stored as -1; otherwise only its first character is kept.
            If Trim(TNullo(rs3.Fields("Categoria_Discarica"))) = "" Then
                rs2.Fields("CategoriaDiscarica").Value = -1
            Else
                rs2.Fields("CategoriaDiscarica").Value = Left(rs3.Fields("Categoria_Discarica").Value, 1)
            End If
            rs2.Fields("unitaMisura").Value = 0
            rs4.Close()
            rs4 = Nothing
        Else
            rs2.Fields("CapacitaResidua").Value = 0
            rs2.Fields("CategoriaDiscarica").Value = -1
        End If
        rs3.Close()
        rs3 = Nothing

        ' Val keeps the leading numeric part of TipI_Trattamento, giving 0 when the text does not
        ' start with a number.
        rs3 = FunzioniDatabase.EseguiQuery("SELECT * FROM UNITA_LOCALI WHERE  RIFERIMENTO=" & CodUL, 0)
        If rs3.EOF = False Then
            rs2.Fields("Trattamento").Value = Val(rs3.Fields("TipI_Trattamento").Value)
        Else
            rs2.Fields("Trattamento").Value = 0
        End If
        rs3.Close()
        rs3 = Nothing
        ' The card is saved and closed before the module routines run with its code and progr, and
        ' before it is reopened below.
        rs2.Update()
        rs2.Close()
        rs2 = Nothing

        ' The same description is returned to the caller and passed to the generic routines.
        DescStatoFisico = StatoFisicoDescr

        ' The IMB routines run only for packaging codes at a plant, matching the lookup rule used
        ' above.
        If CERImballaggi.Contains(CodiceEuropeo) And IsImpianto Then
            ModuloRT_IMB(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            ModuloTE_IMB(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            ModuloDR_IMB(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            ModuloMG_IMB(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)

        ElseIf CERRaee.Contains(CodiceEuropeo) And IsImpianto Then
            AutoModuloTE_RAEE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            AutoModuloDR_RAEE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            AutoModuloRT_RAEE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
            AutoModuloMG_RAEE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL)
        Else
            AutoModuloTE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
            AutoModuloDR(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
            AutoModuloRT(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
            AutoModuloRE(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
            AutoModuloGestione(CodiceSchedaRif, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
        End If
        ' The card is located again with the same criteria used when it was saved, so the update
        ' lands on the same row.
        rs2 = FunzioniDBMud.EseguiQuery("Select * from MUDSchedaRif where codicemud = " & CodiceMud, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' verifica presenza schedatura
        If CERImballaggi.Contains(CodiceEuropeo) And IsImpianto Then
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' ")
        ElseIf CERRaee.Contains(CodiceEuropeo) Then
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' AND iif(IDCategoriaRAEE is not null, IDCategoriaRAEE, 0) = " & IdCategoriaRAEE)
        Else
            rs2.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' and statofisico = " & StatoFisico)
        End If
        rs2.Edit()
        ' The CaricaTotale result for this card is taken out of both PesoMG and PesoTE.
        val_chk_carico = MudGen.CaricaTotale(CodiceSchedaRif, "RE", Nothing)
        PesoMG = PesoMG - val_chk_carico
        PesoTE = PesoTE - val_chk_carico
        ' PesoTE keeps its total split across two fields. For example, PesoTE 1,000 with a
        ' CaricaTotale of 200 adds 800 to RifiutoProdotto and 200 to RifiutoProdottoEsterno.
        rs2.Fields("RifiutoStoccato").Value = rs2.Fields("RifiutoStoccato").Value + PesoMG
        rs2.Fields("RifiutoProdotto").Value = rs2.Fields("RifiutoProdotto").Value + PesoTE
        rs2.Fields("RifiutoProdottoEsterno").Value = rs2.Fields("RifiutoProdottoEsterno").Value + val_chk_carico

        rs2.Update()
        rs2.Close()
        rs2 = Nothing

    End Sub
End Module
