' Fills the MUD analytic table, opened from MudAnaliticoRif, with per-waste summary rows for the
' year held in g_Anno, with one method per scheda: RE rows per municipality, TE rows per
' transporter and MG rows per holder and destination code. Each method sums PESO_VERIFICA_DESTINO
' from non-annulled movement rows, filtered by waste, physical state and the local unit CodUL. It
' then looks up the matching analytic row with FindFirst and either adds that row or edits it,
' adding the new amount to quantita. New rows take their codicemudanal from the CANAMUD parameter,
' which is read, incremented and written back each time, so all three methods share that counter.
' Every query filters YEAR(DATA_MOVIMENTO) on g_Anno, so it must hold the wanted year before any
' call.
#Region "Imports"

Imports DAO

#End Region

Partial Module MUDAutomatico

    ''' <summary>
    ''' Year read by every query here; AutoModuloGestione also builds its 31 December cutoff from
    ''' it. No method here assigns it.
    ''' </summary>
    Private g_Anno As Short

#Region "Oggetti"

    Private MudGen As New MudGenerale

#End Region

#Region "Proprieta"

    ''' <summary>
    ''' Code lists are kept as text, so any lookup against them compares strings rather than
    ''' numbers.
    ''' </summary>
    Friend CERImballaggi() As String =
        New String() {"150000",
                         "150100",
                         "150101",
                         "150102",
                         "150103",
                         "150104",
                         "150105",
                         "150106",
                         "150107",
                         "150109",
                         "150110",
                         "150111",
                         "150200",
                         "150202",
                         "150203"}

    Friend CERRaee() As String =
        New String() {"160200",
                         "160209",
                         "160210",
                         "160211",
                         "160212",
                         "160213",
                         "160214",
                         "160215",
                         "160216",
                         "200121",
                         "200123",
                         "200135",
                         "200136"}

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Builds RE rows: one analytic row per municipality ISTAT code, summing what CodUL carried as
    ''' transporter from temporary local units for the given waste and physical state. Rows are
    ''' keyed on CodiceSchedaRIF plus Comune, so running it twice for the same scheda adds the sums
    ''' again rather than replacing them.
    ''' </summary>
    Public Sub AutoModuloRE(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)

        Dim trattamento As Integer
        Dim numeroDestinatario As Integer
        Dim istat As String = ""
        Dim _SQL As String
        Dim Recordset As Recordset
        Dim RSAutoMod As Recordset

        Cursor.Current = Cursors.WaitCursor

        RSAutoMod = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", RecordsetTypeEnum.dbOpenDynaset)

        ' Groups by ISTAT_COMUNE and STATO_FISICO, but the WHERE clause fixes STATO_FISICO, so the
        ' result has one row per municipality. Apostrophes in DescStatoFisico are doubled so the
        ' SQL string literal stays intact.
        _SQL = "SELECT UNITA_LOCALI.ISTAT_COMUNE, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS QTA, RIGHE_MOVIMENTI.STATO_FISICO  "
        _SQL &= "FROM UNITA_LOCALI INNER JOIN ((TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO) ON UNITA_LOCALI.RIFERIMENTO = TESTATA_MOVIMENTI.DETENTORE "
        _SQL &= "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        _SQL &= "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
        _SQL &= "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        _SQL &= "AND      TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        _SQL &= "AND      UNITA_LOCALI.Temporaneo = True "
        _SQL &= "AND      (RIGHE_MOVIMENTI.FormularioAnnullato=0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        _SQL &= "GROUP BY ISTAT_COMUNE, RIGHE_MOVIMENTI.STATO_FISICO "
        _SQL &= "ORDER BY ISTAT_COMUNE "

        Recordset = FunzioniDatabase.EseguiQuery(_SQL, RecordsetTypeEnum.dbOpenSnapshot)

        If Not Recordset.EOF Then
            istat = Recordset.Fields("ISTAT_COMUNE").Value
        End If

        Do While Not Recordset.EOF
            trattamento = 0

            ' MoveFirst is guarded because DAO raises an error when it is called on an empty
            ' recordset; FindFirst then searches the whole dynaset.
            If Not RSAutoMod.EOF Then
                RSAutoMod.MoveFirst()
            End If

            RSAutoMod.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and Comune = """ & Recordset.Fields("ISTAT_COMUNE").Value & """ and scheda = 'RE'")
            If RSAutoMod.NoMatch Then
                RSAutoMod.AddNew()

                ' Reads the CANAMUD counter, uses counter plus one as this row's key and writes
                ' that value back at once, so the next new row gets the next number; for example,
                ' a stored 40 gives key 41 and leaves 41 stored.
                RSAutoMod.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RSAutoMod.Fields("codicemudanal"), False)
                RSAutoMod.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RSAutoMod.Fields("progr").Value = progr
                RSAutoMod.Fields("Scheda").Value = "RE"
                RSAutoMod.Fields("Unitalocale").Value = numeroDestinatario
                RSAutoMod.Fields("Comune").Value = Recordset.Fields("ISTAT_COMUNE").Value
                RSAutoMod.Fields("Provincia").Value = ""
                RSAutoMod.Fields("unitamisura").Value = 0
            Else
                RSAutoMod.Edit()
            End If
            ' Adds the group's weight to what the row already holds, passing both values through
            ' null2Decimal; for example, a stored 30 plus a group of 120 gives 150.
            RSAutoMod.Fields("quantita").Value = FunzioniArchivi.null2Decimal(RSAutoMod.Fields("quantita")) + FunzioniArchivi.null2Decimal(Recordset.Fields("qta"))
            ' trattamento is reset to 0 at the top of each pass and nothing changes it, so every
            ' RE row written here gets 0.
            RSAutoMod.Fields("Trattamento").Value = trattamento
            RSAutoMod.Update()
            If Not Recordset.EOF Then Recordset.MoveNext()
        Loop

        Recordset.Close()
        Recordset = Nothing

        RSAutoMod.Close()
        RSAutoMod = Nothing


    End Sub

    ''' <summary>
    ''' Builds TE rows: one analytic row per transporter that moved this waste and physical state
    ''' for holder CodUL. Rows with no transporter, or where the holder carried its own waste, are
    ''' excluded. Query rows that are split by unit, BAS_CODE and CEE_CODE are merged per
    ''' transporter by the nested loops.
    ''' </summary>
    Public Sub AutoModuloTE(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)

        Dim sBasCode As String
        Dim sCeeCode As String
        Dim numeroDestinatario As Integer
        Dim numeroDestinatarioPrecedente As Integer
        Dim qta_tot As Decimal
        Dim _SQL As String
        Dim Recordset As Recordset
        Dim RSAutoMod As Recordset

        Cursor.Current = Cursors.WaitCursor

        RSAutoMod = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", RecordsetTypeEnum.dbOpenDynaset)

        _SQL = "SELECT TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        _SQL &= "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        _SQL &= "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        _SQL &= "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
        _SQL &= "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        _SQL &= "AND      TESTATA_MOVIMENTI.Trasportatore <> 0 "
        _SQL &= "AND      TESTATA_MOVIMENTI.Trasportatore <> [TESTATA_MOVIMENTI].[Detentore] "
        _SQL &= "AND      TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        _SQL &= "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        _SQL &= "GROUP BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        ' HAVING drops groups whose summed weight is zero or negative, so no TE amount comes from
        ' them.
        _SQL &= "HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 "
        ' Ordering by Trasportatore first is what lets the nested loops treat each transporter's
        ' rows as one consecutive run.
        _SQL &= "ORDER BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, RIGHE_MOVIMENTI.STATO_FISICO"

        Recordset = FunzioniDatabase.EseguiQuery(_SQL, RecordsetTypeEnum.dbOpenSnapshot)

        ' Seeds the previous-transporter value from the first row, so the inner loop does not
        ' break on its first row.
        If Not Recordset.EOF Then
            numeroDestinatarioPrecedente = Recordset.Fields("Trasportatore").Value
        End If

        Do While Not Recordset.EOF

            qta_tot = 0
            sBasCode = ""
            sCeeCode = ""
            Do While Not Recordset.EOF
                ' On a new transporter, the code records it and steps back one row, so the outer
                ' loop's MoveNext lands on that row again. For example, rows T5:10, T5:4, T7:3
                ' write T5 with 14 and then T7 with 3.
                If Recordset.Fields("Trasportatore").Value <> numeroDestinatarioPrecedente Then
                    numeroDestinatarioPrecedente = Recordset.Fields("Trasportatore").Value
                    Recordset.MovePrevious()
                    Exit Do
                End If
                numeroDestinatario = Recordset.Fields("Trasportatore").Value
                qta_tot += FunzioniArchivi.null2Decimal(Recordset.Fields("qta"))
                ' The last non-blank BAS_CODE and CEE_CODE in the run win; if none is set, the row
                ' gets empty strings.
                If Trim(TNullo(Recordset.Fields("BAS_CODE"))) <> "" Then sBasCode = Recordset.Fields("BAS_CODE").Value
                If Trim(TNullo(Recordset.Fields("CEE_CODE"))) <> "" Then sCeeCode = Recordset.Fields("CEE_CODE").Value
                Recordset.MoveNext()
            Loop

            If Not RSAutoMod.EOF Then RSAutoMod.MoveFirst()

            ' Existing rows are matched on scheda, transporter and 'TE'. The run total is added to
            ' quantita, while BasCod and CeeCod are overwritten.
            RSAutoMod.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & numeroDestinatario & " and scheda = 'TE'")

            If RSAutoMod.NoMatch Then
                RSAutoMod.AddNew()
                RSAutoMod.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RSAutoMod.Fields("codicemudanal"), False)
                RSAutoMod.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RSAutoMod.Fields("progr").Value = progr
                RSAutoMod.Fields("Scheda").Value = "TE"
                RSAutoMod.Fields("Unitalocale").Value = numeroDestinatario
                RSAutoMod.Fields("unitamisura").Value = 0
            Else
                RSAutoMod.Edit()
            End If

            RSAutoMod.Fields("quantita").Value += qta_tot
            RSAutoMod.Fields("BasCod").Value = sBasCode
            RSAutoMod.Fields("CeeCod").Value = sCeeCode
            RSAutoMod.Update()
            ' Skipped when the inner loop ended on EOF; otherwise it moves from the stepped-back
            ' row onto the next transporter's first row.
            If Not Recordset.EOF Then Recordset.MoveNext()
        Loop

        Recordset.Close()
        Recordset = Nothing

        RSAutoMod.Close()
        RSAutoMod = Nothing

    End Sub

    ''' <summary>
    ''' Builds MG rows: one analytic row per holder and destination code for the given waste and
    ''' physical state, from type 1 movements delivered to CodUL and type 5 movements held by CodUL.
    ''' The rows are first copied into tmpAutoModuloGestione so that missing kilogram weights can be
    ''' filled in before summing.
    ''' </summary>
    Public Sub AutoModuloGestione(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)

        Dim detentore As Integer
        Dim qta_tot As Decimal
        Dim _SQL As String
        Dim Recordset As Recordset
        Dim RSAutoMod As Recordset
        Dim giacenzaIniziale As Decimal

        Cursor.Current = Cursors.WaitCursor

        RSAutoMod = FunzioniDBMud.EseguiQuery("MudAnaliticoRif", RecordsetTypeEnum.dbOpenDynaset)

        ' Drops any leftover temp table first and ignores the error when the table does not exist;
        ' this also clears a table left behind by an earlier call that exited through the error
        ' handler.
        Try
            FunzioniDatabase.CurrentDB.Execute("DROP TABLE tmpAutoModuloGestione")
        Catch ex As Exception
        End Try

        Try

            _SQL = "SELECT TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, "
            _SQL &= " RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO AS QuantitaKg, RIGHE_MOVIMENTI.STATO_FISICO "
            _SQL &= " INTO [tmpAutoModuloGestione]"
            _SQL &= " FROM     (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
            _SQL &= " WHERE    RIGHE_MOVIMENTI.RIFIUTO = " & codiceRifiutoUL & " "
            _SQL &= " AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
            _SQL &= " AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
            _SQL &= " AND      TESTATA_MOVIMENTI.Detentore <> 0 "
            _SQL &= " AND ("
            _SQL &= " (        TESTATA_MOVIMENTI.TIPO_MOVIMENTO IN (1)  " 'Scarico da produzione
            _SQL &= " AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
            _SQL &= " )"
            _SQL &= " OR "
            _SQL &= " (        TESTATA_MOVIMENTI.TIPO_MOVIMENTO IN (5)  " 'Carico da giacenza vecchio al nuovo
            _SQL &= " AND      TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
            _SQL &= " )"
            _SQL &= " )"
            _SQL &= " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "

            FunzioniDatabase.CurrentDB.Execute(_SQL)

            Dim Rifiuto As New Rifiuto(codiceRifiutoUL)

            Recordset = FunzioniDatabase.EseguiQuery("tmpAutoModuloGestione", RecordsetTypeEnum.dbOpenDynaset)
            ' Rows whose QuantitaKg reads as 0 through DNullo get a weight converted from QUANTITA
            ' by the waste's GetQuantitaAsKg, so the later SUM includes them.
            Do While Not Recordset.EOF
                If DNullo(Recordset.Fields("QuantitaKg")) = 0 Then
                    Recordset.Edit()
                    Recordset.Fields("QuantitaKg").Value = Rifiuto.GetQuantitaAsKg(DNullo(Recordset.Fields("Quantita")))
                    Recordset.Update()
                End If
                Recordset.MoveNext()
            Loop
            Try
                Recordset.Close()
            Catch ex As Exception
            End Try

        Catch ex As Exception
            ' Any failure while building or filling the temp table shows a message and stops
            ' without writing MG rows; the next call's initial drop removes any table left behind.
            MsgBox("Errore AutoModuloGestione. " & vbCrLf & ex.Message, , "Errore preparazione MUD")
            RSAutoMod.Close()
            RSAutoMod = Nothing
            Exit Sub
        End Try

        ' The query has no ORDER BY, and the merge loop below combines only rows that arrive next
        ' to each other.
        _SQL = "SELECT Detentore, CODICE_SMALTIMENTO, CODICE_RECUPERO, SUM(QuantitaKg) AS Qta, STATO_FISICO "
        _SQL &= "FROM [tmpAutoModuloGestione] "
        _SQL &= "GROUP BY Detentore, CODICE_SMALTIMENTO, CODICE_RECUPERO, STATO_FISICO "

        Dim codiceSmalt_restituitoPrecedente As String = ""
        Recordset = FunzioniDatabase.EseguiQuery(_SQL, RecordsetTypeEnum.dbOpenSnapshot)
        If Not Recordset.EOF Then
            codiceSmalt_restituitoPrecedente = IIf(Trim(TNullo(Recordset.Fields("CODICE_SMALTIMENTO"))) = "", TNullo(Recordset.Fields("CODICE_RECUPERO")), TNullo(Recordset.Fields("CODICE_SMALTIMENTO")))
        End If

        Do While Not Recordset.EOF

            ' For example, holder 12 with rows (D15, blank, 100) and (D15, R13, 50) merges into
            ' one D15 total of 150, while a row (blank, R13, 30) for the same holder forms a
            ' separate R13 run.
            detentore = Recordset.Fields("Detentore").Value
            qta_tot = 0
            Dim codiceSmalt_restituito As String = IIf(Trim(TNullo(Recordset.Fields("CODICE_SMALTIMENTO"))) = "", TNullo(Recordset.Fields("CODICE_RECUPERO")), TNullo(Recordset.Fields("CODICE_SMALTIMENTO")))

            ' Sums consecutive rows while the holder and the effective code stay the same. The
            ' effective code is the disposal code, or the recovery code when that is blank.
            Do While Not Recordset.EOF

                qta_tot += FunzioniArchivi.null2Decimal(Recordset.Fields("qta"))
                codiceSmalt_restituito = IIf(Trim(TNullo(Recordset.Fields("CODICE_SMALTIMENTO"))) = "", TNullo(Recordset.Fields("CODICE_RECUPERO")), TNullo(Recordset.Fields("CODICE_SMALTIMENTO")))

                Recordset.MoveNext()
                If Recordset.EOF Then Exit Do
                If detentore <> Recordset.Fields("Detentore").Value Then Exit Do
                ' Leaves the cursor on the first row with a different holder or code, so the outer
                ' loop starts the next run there without moving again.
                If codiceSmalt_restituito <> IIf(Trim(TNullo(Recordset.Fields("CODICE_SMALTIMENTO"))) = "", TNullo(Recordset.Fields("CODICE_RECUPERO")), TNullo(Recordset.Fields("CODICE_SMALTIMENTO"))) Then
                    Exit Do
                End If

            Loop

            If Not RSAutoMod.EOF Then
                RSAutoMod.MoveFirst()
            End If

            'se il detentore è lo stesso ma cambia il codice smaltimento si devono sommare i dati dalla giacenza da l'analitico
            RSAutoMod.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & detentore & " and scheda = 'MG' and destino = '" & codiceSmalt_restituito & "'")
            If RSAutoMod.NoMatch Then
                RSAutoMod.AddNew()
                RSAutoMod.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RSAutoMod.Fields("codicemudanal"), False)
                RSAutoMod.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RSAutoMod.Fields("progr").Value = progr
                If Left(codiceSmalt_restituito, 1) = "R" Then
                    RSAutoMod.Fields("Scheda").Value = "MG"
                Else
                    RSAutoMod.Fields("Scheda").Value = "MG"
                End If
                RSAutoMod.Fields("Unitalocale").Value = detentore
                RSAutoMod.Fields("unitamisura").Value = 0
                RSAutoMod.Fields("Destino").Value = codiceSmalt_restituito
            Else
                RSAutoMod.Edit()
            End If

            ' quantita accumulates kilogram sums taken from QuantitaKg.
            RSAutoMod.Fields("quantita").Value += qta_tot

            'Scrive la giacenza iniziale alla fine
            giacenzaIniziale = CalcoloGiacenzaIniziale(codiceRifiutoUL, " AND DATA_MOVIMENTO <= #31/12/" & g_Anno & "#", CodUL, "")
            RSAutoMod.Fields("Giacenza").Value = giacenzaIniziale / 1000

            RSAutoMod.Update()

        Loop

        Try
            Recordset.Close()
        Catch ex As Exception
        End Try

        ' Removes the temp table after use; errors are ignored, as in the initial drop.
        Try
            FunzioniDatabase.CurrentDB.Execute("DROP TABLE tmpAutoModuloGestione")
        Catch ex As Exception
        End Try

        RSAutoMod.Close()
        RSAutoMod = Nothing

    End Sub
#End Region

End Module
