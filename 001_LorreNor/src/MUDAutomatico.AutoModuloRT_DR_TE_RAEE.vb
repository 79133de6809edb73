' Folds one year of waste-movement lines for a single waste code and local unit into the MUD
' analytic table MudAnaliticoRif, as RT-RAEE, DR-RAEE and TE-RAEE rows. Each procedure runs an
' aggregate query over RIGHE_MOVIMENTI, TESTATA_MOVIMENTI and RIFIUTI, filtered by g_Anno, the
' waste code and CodUL. It then walks the ordered result in runs of rows that share a counterpart
' unit (and, for DR, a treatment code). Each run's summed weight is added to the matching analytic
' row, or to a new row whose key comes from incrementing the CANAMUD parameter. Calling a
' procedure again adds to the stored quantities and does not replace them.
Partial Module MUDAutomatico

    ''***********************************************************************
    '' procedure Automodulo RAEE RT
    ''***********************************************************************
    Private Sub AutoModuloRT_RAEE(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, _
        ByVal progr As Short, ByVal CodUL As Short)
        ' The analytic table is opened as a dynaset so that FindFirst can search it and rows can
        ' be edited or appended in place.
        Dim rsMudAnalitico As DAO.Recordset
        Dim sSQL As String, unitalocale As Integer
        Dim codTrasportatore As Integer
        Dim quantita As Decimal
        Dim rsQuery As DAO.Recordset

        ' The wait cursor is set here, and nothing in these procedures resets it.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Apro la tabella degli analitici
        rsMudAnalitico = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        'partendo dal detentore a cui e' stato spedito o trasportato il rifiuto
        ' si esegue la query con codiceUl < -10 altrimenti mud rifiuti consegnate da
        ' diverse ul portano.
        sSQL = "SELECT TESTATA_MOVIMENTI.Detentore, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA "
        ' The counterparts are the holders (Detentore) whose waste reached CodUL. The SUM is per
        ' holder and unit of measure, so one holder can produce several rows, and the loop below
        ' merges them.
        sSQL = sSQL & " FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sSQL = sSQL & " WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        sSQL = sSQL & " AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sSQL = sSQL & " AND      TESTATA_MOVIMENTI.Detentore <> 0 "
        ' CodUL qualifies either as the destination or as a carrier distinct from the holder. In
        ' the carrier case, holders flagged Temporaneo in UNITA_LOCALI are excluded.
        sSQL = sSQL & " AND      (TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        sSQL = sSQL & " OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        sSQL = sSQL & " AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore "
        sSQL = sSQL & " AND      TESTATA_MOVIMENTI.Detentore NOT IN (SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE "
        sSQL = sSQL & "  UNITA_LOCALI.Temporaneo = true ))) "
        ' Movements with TIPO_MOVIMENTO 0 are left out. Lines whose form is annulled are also left
        ' out, and both 0 and Null count as not annulled.
        sSQL = sSQL & " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 "
        sSQL = sSQL & " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sSQL = sSQL & " GROUP BY TESTATA_MOVIMENTI.Detentore, RIFIUTI.UNITA_MISURA "
        sSQL = sSQL & " ORDER BY TESTATA_MOVIMENTI.Detentore"
        rsQuery = FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        ' tutti i tipi e qta del rifiuto 
        If Not rsQuery.EOF Then
            ' Seeding the group key with the first holder makes the first inner pass accumulate
            ' instead of breaking at once. On an empty result both loops are skipped and nothing
            ' is written.
            codTrasportatore = rsQuery.Fields("Detentore").Value
        End If
        ' Control-break walk. The inner loop sums consecutive rows of one holder. On the first row
        ' of a different holder it stores the new key, steps back one row and exits, and the
        ' MoveNext at the bottom returns to that row. Example: rows (5, 10), (5, 3), (7, 4) give
        ' 13 for holder 5, then 4 for holder 7. After the last row the inner loop stops at EOF, so
        ' the bottom MoveNext is skipped.
        Do While Not rsQuery.EOF
            quantita = 0
            Do While Not rsQuery.EOF
                If rsQuery.Fields("Detentore").Value <> codTrasportatore Then
                    codTrasportatore = rsQuery.Fields("Detentore").Value
                    rsQuery.MovePrevious()
                    Exit Do
                End If
                ' unitalocale is set on every summed row, so it always holds the holder of the run
                ' just summed when the search below uses it.
                unitalocale = rsQuery.Fields("Detentore").Value
                quantita = quantita + FunzioniArchivi.null2Decimal(rsQuery.Fields("qta"))
                rsQuery.MoveNext()
            Loop

            'creare la report annuale della ditta per il codice
            ' del rifiuto.
            If Not rsMudAnalitico.EOF Then
                ' MoveFirst raises an error on an empty DAO recordset, hence the EOF guard.
                ' FindFirst then looks for this sheet, this holder and RT-RAEE.
                rsMudAnalitico.MoveFirst()
            End If
            rsMudAnalitico.FindFirst("codiceschedarif = " & CodiceSchedaRIF & _
                                      " and unitalocale = " & unitalocale & " and scheda = 'RT-RAEE'")
            If rsMudAnalitico.NoMatch Then
                rsMudAnalitico.AddNew()
                ' A new row takes the next CANAMUD value, and the parameter is written back
                ' immediately so the next insert reads the incremented number. unitamisura is
                ' stored as 0 whatever UNITA_MISURA the query returned.
                rsMudAnalitico.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", rsMudAnalitico.Fields("codicemudanal"), False)
                rsMudAnalitico.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                rsMudAnalitico.Fields("progr").Value = progr
                rsMudAnalitico.Fields("Scheda").Value = "RT-RAEE"
                rsMudAnalitico.Fields("Unitalocale").Value = unitalocale
                rsMudAnalitico.Fields("unitamisura").Value = 0
            Else
                rsMudAnalitico.Edit()
            End If
            ' The quantity is added to any value already on the row instead of overwriting it, so
            ' repeated calls for the same sheet and holder accumulate.
            rsMudAnalitico.Fields("quantita").Value = rsMudAnalitico.Fields("quantita").Value + quantita
            rsMudAnalitico.Update()
            If Not rsQuery.EOF Then
                rsQuery.MoveNext()
            End If
        Loop
        rsQuery.Close()
        rsQuery = Nothing
        rsMudAnalitico.Close()
        rsMudAnalitico = Nothing

    End Sub

    ''***********************************************************************
    '' procedure Automodulo DR RAEE
    ''***********************************************************************
    Private Sub AutoModuloDR_RAEE(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, _
        ByVal progr As Int16, ByVal CodUL As Short)
        Dim rsMudAnalitico As DAO.Recordset
        Dim sSQL As String, unitalocale As Integer
        Dim codDestinatario As Integer
        Dim quantita As Decimal
        Dim rsQuery As DAO.Recordset
        ' destino holds the treatment code of the run being summed and is what gets written to
        ' Destino. CODICE_SMALTIMENTO holds the current group's code, and vecCODICE_SMALTIMENTO
        ' holds the code of the row just read.
        Dim destino As String = ""
        Dim CODICE_SMALTIMENTO As String
        Dim vecCODICE_SMALTIMENTO As String = ""
        CODICE_SMALTIMENTO = ""

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        'Apro la tabella degli analitici
        rsMudAnalitico = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)


        'le quantità del rifiuto consegnato agli impianti o consegnate a terzi come DR
        sSQL = "SELECT TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA "
        ' The counterparts are destinations: movements where CodUL is the holder, or where it is
        ' the carrier and the destination differs from the carrier. Grouping also by the disposal
        ' and recovery codes splits each destination by treatment.
        sSQL = sSQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sSQL = sSQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        sSQL = sSQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
        sSQL = sSQL & "AND      (TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        sSQL = sSQL & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Destinatario <> [TESTATA_MOVIMENTI].[Trasportatore])) "
        sSQL = sSQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sSQL = sSQL & "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA  "
        sSQL = sSQL & "ORDER BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
        rsQuery = FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)


        ' The effective treatment code is CODICE_SMALTIMENTO when its trimmed text is not empty,
        ' otherwise CODICE_RECUPERO. The first row seeds both the destination key and that code.
        If Not rsQuery.EOF Then
            codDestinatario = rsQuery.Fields("Destinatario").Value
            If Trim(TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))) = "" Then
                CODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_RECUPERO"))
            Else
                CODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))
            End If
            vecCODICE_SMALTIMENTO = CODICE_SMALTIMENTO
            destino = CODICE_SMALTIMENTO
        End If

        ' This is the same control-break walk as RT-RAEE, but a run ends when either the
        ' destination or the effective code changes.
        Do While Not rsQuery.EOF

            quantita = 0
            ' After a break, CODICE_SMALTIMENTO already holds the code of the run about to be
            ' summed, so destino is realigned to it here.
            destino = CODICE_SMALTIMENTO
            Do While Not rsQuery.EOF

                If Trim(TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))) = "" Then
                    vecCODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_RECUPERO"))
                Else
                    vecCODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))
                End If
                ' On a break, destino keeps the old CODICE_SMALTIMENTO, which is the code of the
                ' run just summed, before CODICE_SMALTIMENTO moves to the new row's code. Example:
                ' for destination 12, rows with code A weighing 8 and code B weighing 2 are
                ' written as 8 under A, then 2 under B.
                If rsQuery.Fields("Destinatario").Value <> codDestinatario Or vecCODICE_SMALTIMENTO <> CODICE_SMALTIMENTO Then
                    codDestinatario = rsQuery.Fields("Destinatario").Value
                    destino = CODICE_SMALTIMENTO
                    CODICE_SMALTIMENTO = vecCODICE_SMALTIMENTO
                    rsQuery.MovePrevious()
                    Exit Do
                End If
                unitalocale = rsQuery.Fields("Destinatario").Value
                quantita = quantita + FunzioniArchivi.null2Decimal(rsQuery.Fields("qta"))
                rsQuery.MoveNext()
            Loop
            If Not rsMudAnalitico.EOF Then
                rsMudAnalitico.MoveFirst()
            End If
            ' Destino is part of the search key, so one destination gets a separate row per code.
            ' Runs with the same effective code can be non-adjacent, because the sort uses the raw
            ' columns rather than the fallback. Such runs still merge into one row here.
            rsMudAnalitico.FindFirst("codiceschedarif = " & CodiceSchedaRIF & _
                                      " and unitalocale = " & unitalocale & " and scheda = 'DR-RAEE' and Destino='" & destino & "' ")
            If rsMudAnalitico.NoMatch Then
                rsMudAnalitico.AddNew()
                ' The key comes from CANAMUD in the same way as for RT-RAEE, and the parameter is
                ' saved before Update runs.
                rsMudAnalitico.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", rsMudAnalitico.Fields("codicemudanal"), False)
                rsMudAnalitico.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                rsMudAnalitico.Fields("progr").Value = progr
                rsMudAnalitico.Fields("Scheda").Value = "DR-RAEE"
                rsMudAnalitico.Fields("Unitalocale").Value = unitalocale
                rsMudAnalitico.Fields("unitamisura").Value = 0
                rsMudAnalitico.Fields("Destino").Value = destino
            Else
                rsMudAnalitico.Edit()
            End If
            ' The quantity accumulates onto an existing row for the same sheet, destination and
            ' code.
            rsMudAnalitico.Fields("quantita").Value = rsMudAnalitico.Fields("quantita").Value + quantita
            rsMudAnalitico.Update()
            If Not rsQuery.EOF Then
                rsQuery.MoveNext()
            End If
        Loop

        'le quantità del rifiuto consegnato agli impianti o consegnato a terzi come DR direttamente senza fase di deposito istantaneo riportato dal quadro T
        If rsQuery.RecordCount = 0 Then
            sSQL = "SELECT DISTINCTROW TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA "
            sSQL = sSQL & "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
            sSQL = sSQL & "WHERE RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
            sSQL = sSQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
            sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
            sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Destinatario <> TESTATA_MOVIMENTI.Trasportatore "
            sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
            sSQL = sSQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
            sSQL = sSQL & "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA "
            sSQL = sSQL & "ORDER BY TESTATA_MOVIMENTI.Destinatario, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
            ' The first recordset is closed before the variable is reused for the new query.
            rsQuery.Close()
            rsQuery = FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            destino = ""
            If Not rsQuery.EOF Then
                ' The seeding is the same as before: the first row sets the destination key and
                ' the effective code, using CODICE_RECUPERO when CODICE_SMALTIMENTO is blank.
                codDestinatario = rsQuery.Fields("Destinatario").Value
                If Trim(TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))) = "" Then
                    CODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_RECUPERO"))
                Else
                    CODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))
                End If
                vecCODICE_SMALTIMENTO = CODICE_SMALTIMENTO
                destino = CODICE_SMALTIMENTO
            End If

            Do While Not rsQuery.EOF

                quantita = 0
                destino = CODICE_SMALTIMENTO
                Do While Not rsQuery.EOF

                    If Trim(TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))) = "" Then
                        vecCODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_RECUPERO"))
                    Else
                        vecCODICE_SMALTIMENTO = TNullo(rsQuery.Fields("CODICE_SMALTIMENTO"))
                    End If
                    ' The break test matches the first pass: a change of destination or effective
                    ' code closes the run, and the stepped-back row is reread by the outer
                    ' MoveNext.
                    If rsQuery.Fields("Destinatario").Value <> codDestinatario Or vecCODICE_SMALTIMENTO <> CODICE_SMALTIMENTO Then
                        codDestinatario = rsQuery.Fields("Destinatario").Value
                        destino = CODICE_SMALTIMENTO
                        CODICE_SMALTIMENTO = vecCODICE_SMALTIMENTO
                        rsQuery.MovePrevious()
                        Exit Do
                    End If
                    unitalocale = rsQuery.Fields("Destinatario").Value
                    quantita = quantita + FunzioniArchivi.null2Decimal(rsQuery.Fields("qta"))
                    rsQuery.MoveNext()
                Loop
                If Not rsMudAnalitico.EOF Then
                    rsMudAnalitico.MoveFirst()
                End If
                rsMudAnalitico.FindFirst("codiceschedarif = " & CodiceSchedaRIF & _
                                          " and unitalocale = " & unitalocale & " and scheda = 'DR-RAEE' and Destino='" & destino & "' ")
                If rsMudAnalitico.NoMatch Then
                    rsMudAnalitico.AddNew()
                    rsMudAnalitico.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                    FunzioniParametri.ScriviParametro("CANAMUD", rsMudAnalitico.Fields("codicemudanal"), False)
                    rsMudAnalitico.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                    rsMudAnalitico.Fields("progr").Value = progr
                    rsMudAnalitico.Fields("Scheda").Value = "DR-RAEE"
                    rsMudAnalitico.Fields("Unitalocale").Value = unitalocale
                    rsMudAnalitico.Fields("unitamisura").Value = 0
                    rsMudAnalitico.Fields("Destino").Value = destino
                Else
                    rsMudAnalitico.Edit()
                End If
                rsMudAnalitico.Fields("quantita").Value = rsMudAnalitico.Fields("quantita").Value + quantita
                rsMudAnalitico.Update()
                If Not rsQuery.EOF Then
                    rsQuery.MoveNext()
                End If
            Loop
        End If
        ' Whichever query ran last is the one closed here, because the first recordset was already
        ' closed when the fallback was taken.
        rsQuery.Close()
        rsQuery = Nothing
        rsMudAnalitico.Close()
        rsMudAnalitico = Nothing

    End Sub

    ''***********************************************************************
    '' procedure Automodulo TE RAEE
    ''***********************************************************************
    Private Sub AutoModuloTE_RAEE(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, _
        ByVal progr As Int16, ByVal CodUL As Short)
        Dim rsMudAnalitico As DAO.Recordset
        Dim sSQL As String, unitalocale As Integer
        Dim codTrasportatore As Integer
        Dim quantita As Decimal
        Dim rsQuery As DAO.Recordset

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Apro la tabella degli analitici
        rsMudAnalitico = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        ' The counterparts are carriers different from the holder, on movements where CodUL is the
        ' holder. HAVING drops groups whose summed weight is not positive. Grouping by unit of
        ' measure can split one carrier over several rows, which the loop merges.
        sSQL = "SELECT TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA "
        sSQL = sSQL & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sSQL = sSQL & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        sSQL = sSQL & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Trasportatore <> 0 "
        sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Trasportatore <> [TESTATA_MOVIMENTI].[Detentore] "
        sSQL = sSQL & "AND      TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        sSQL = sSQL & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sSQL = sSQL & "GROUP BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, RIFIUTI.UNITA_MISURA "
        sSQL = sSQL & "HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 "
        sSQL = sSQL & "ORDER BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto "
        rsQuery = FunzioniDatabase.EseguiQuery(sSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        ' The first carrier seeds the group key, so the first inner pass accumulates. With no
        ' rows, nothing is written.
        If Not rsQuery.EOF Then
            codTrasportatore = rsQuery.Fields("Trasportatore").Value
        End If

        ' scorro le ditte ===1 campo codice destinatario
        Do While Not rsQuery.EOF
            ' The total restarts for each carrier. The break logic matches RT-RAEE, keyed on
            ' Trasportatore.
            quantita = 0
            Do While Not rsQuery.EOF
                If rsQuery.Fields("Trasportatore").Value <> codTrasportatore Then
                    codTrasportatore = rsQuery.Fields("Trasportatore").Value
                    rsQuery.MovePrevious()
                    Exit Do
                End If

                ' unitalocale is the carrier here, so TE-RAEE rows are keyed by carrier and not by
                ' holder.
                unitalocale = rsQuery.Fields("Trasportatore").Value
                quantita = quantita + FunzioniArchivi.null2Decimal(rsQuery.Fields("qta"))
                rsQuery.MoveNext()
            Loop
            ' This is the same EOF guard before MoveFirst as in the other procedures. The search
            ' key is the sheet, the carrier and TE-RAEE.
            If Not rsMudAnalitico.EOF Then
                rsMudAnalitico.MoveFirst()
            End If
            rsMudAnalitico.FindFirst("codiceschedarif = " & CodiceSchedaRIF & _
                                      " and unitalocale = " & unitalocale & " and scheda = 'TE-RAEE'")
            If rsMudAnalitico.NoMatch Then
                rsMudAnalitico.AddNew()
                ' The new row's key is the incremented CANAMUD value, which is written back before
                ' the row is saved.
                rsMudAnalitico.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", rsMudAnalitico.Fields("codicemudanal"), False)
                rsMudAnalitico.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                rsMudAnalitico.Fields("progr").Value = progr
                rsMudAnalitico.Fields("Scheda").Value = "TE-RAEE"
                rsMudAnalitico.Fields("Unitalocale").Value = unitalocale
                rsMudAnalitico.Fields("unitamisura").Value = 0
            Else
                rsMudAnalitico.Edit()
            End If
            ' The quantity is added to any existing TE-RAEE total for this carrier instead of
            ' replacing it.
            rsMudAnalitico.Fields("quantita").Value = rsMudAnalitico.Fields("quantita").Value + quantita
            rsMudAnalitico.Update()
            If Not rsQuery.EOF Then
                rsQuery.MoveNext()
            End If
        Loop
        rsQuery.Close()
        rsQuery = Nothing
        rsMudAnalitico.Close()
        rsMudAnalitico = Nothing

    End Sub

End Module
