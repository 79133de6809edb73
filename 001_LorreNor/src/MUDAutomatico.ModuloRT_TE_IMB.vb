' Builds and checks the packaging rows ('RT-IMB' and 'TE-IMB' schede) of the MUD analytic table
' from the year's waste movements. Each builder reads the movements for one waste code and one
' local unit as a snapshot sorted by counterpart. It walks that snapshot with a control break
' keyed on counterpart and destination code. Each group's summed quantity is added to a
' MudAnaliticoRif row that is found or created for that key. New analytic rows take their id from
' the CANAMUD parameter, which is incremented and written back at once; the consistency check
' compares that parameter, and the CMUD and CRIFMUD ones, with the highest ids actually stored.
Partial Module MUDAutomatico

    ''' <summary>
    ''' Returns True only when each of the three counters equals the largest id in its table: CMUD
    ''' with MUDRiassuntivo.CodiceMud, CRIFMUD with MUDSchedaRif.CodiceSchedaRif and CANAMUD with
    ''' MUDAnaliticoRif.CodiceMudAnal. For example, CANAMUD = 41 with a highest CodiceMudAnal of 42
    ''' gives False.
    ''' </summary>
    Private Function IsDbMudConsistente() As Boolean
        Dim CodAGG As Integer
        Dim CodAnno As Integer
        Dim CodAnal As Integer
        Dim LastIdRiassunti As Int32
        Dim LastIdRif As Int32
        Dim LastIdAnali As Int32

        Dim rsT As DAO.Recordset
        Dim sSql As String

        Dim res As Boolean

        CodAGG = FunzioniParametri.LeggiParametro("CMUD")
        CodAnno = FunzioniParametri.LeggiParametro("CRIFMUD")
        CodAnal = FunzioniParametri.LeggiParametro("CANAMUD")

        ' If EseguiQuery returns Nothing or no rows, the matching LastId keeps its initial 0.
        sSql = "SELECT max(CodiceMud) as LastId FROM MUDRiassuntivo"
        rsT = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Not rsT Is Nothing Then
            If rsT.RecordCount > 0 Then
                LastIdRiassunti = FunzioniArchivi.null2Integer(rsT.Fields("LastId"))
            End If
            rsT.Close()
        End If

        sSql = "SELECT max(CodiceSchedaRif) as LastId FROM MUDSchedaRif"
        rsT = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Not rsT Is Nothing Then
            If rsT.RecordCount > 0 Then
                LastIdRif = FunzioniArchivi.null2Integer(rsT.Fields("LastId"))
            End If
            rsT.Close()
        End If

        sSql = "SELECT max(CodiceMudAnal) as LastId FROM MUDAnaliticoRif"
        rsT = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If Not rsT Is Nothing Then
            If rsT.RecordCount > 0 Then
                LastIdAnali = FunzioniArchivi.null2Integer(rsT.Fields("LastId"))
            End If
            rsT.Close()
        End If

        ' A mismatch in any one of the three pairs makes the result False.
        If (CodAGG <> LastIdRiassunti) Or (CodAnno <> LastIdRif) Or (CodAnal <> LastIdAnali) Then
            res = False
        Else
            res = True
        End If

        Return res
    End Function


    ''' <summary>
    ''' Adds 'RT-IMB' analytic rows for waste code codiceRifiutoUL received by unit CodUL in year
    ''' g_Anno, one per holder (Detentore) and destination, under scheda CodiceSchedaRIF with
    ''' sequence progr.
    ''' </summary>
    Private Sub ModuloRT_IMB(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, ByVal progr As Int16, ByVal CodUL As Int16)
        Dim sSql As String
        Dim rstImballaggi As DAO.Recordset
        Dim rstAnaliRif As DAO.Recordset

        Dim UnitaLocalePrev As Integer
        Dim UnitaLocale As Integer

        Dim BasCodPrev, BasCodCurr, CeeCodCurr As String
        Dim CodStatoFisicoUL As String

        Dim qtaAggFTM As Decimal


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The query text is only the table name, so the whole MudAnaliticoRif table is opened as
        ' an updatable dynaset for the FindFirst, AddNew and Edit calls below.
        sSql = "MudAnaliticoRif"
        rstAnaliRif = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenDynaset)

        ' A row counts when CodUL is the consignee, or when CodUL carries a load it does not hold
        ' and the holder is not a temporary unit. Holder 0, TIPO_MOVIMENTO 0 and cancelled forms
        ' are left out. Grouping also splits by unit, physical state, BAS and CEE code, so several
        ' result rows can share one holder and destination, and the loop below merges them.
        sSql = "SELECT TESTATA_MOVIMENTI.Detentore, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        sSql = sSql & ", RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO "
        sSql = sSql & "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sSql = sSql & "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        sSql = sSql & "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sSql = sSql & "AND      TESTATA_MOVIMENTI.Detentore <> 0 "
        sSql = sSql & "AND      (TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        sSql = sSql & "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        sSql = sSql & "AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore "
        'Il Trasportatore NON deve essere un temporaneo
        sSql = sSql & "AND      TESTATA_MOVIMENTI.Detentore NOT IN (SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE "
        sSql = sSql & " UNITA_LOCALI.Temporaneo = true ))) "
        sSql = sSql & "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 "
        sSql = sSql & "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sSql = sSql & "GROUP BY TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        sSql = sSql & "ORDER BY TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
        ' The loop moves backwards as well as forwards through this snapshot, because it relies on
        ' MovePrevious.
        rstImballaggi = FunzioniDatabase.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        BasCodPrev = String.Empty
        CodStatoFisicoUL = String.Empty

        ' Seeds the break key from the first row so that row never causes a break; on an empty
        ' result both loops are skipped and nothing is written.
        If Not rstImballaggi.EOF Then
            UnitaLocalePrev = CInt(rstImballaggi.Fields("Detentore").Value)
            ' The destination key is CODICE_SMALTIMENTO when it is not blank, else
            ' CODICE_RECUPERO; the same expression is repeated wherever the key is read.
            BasCodPrev = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
        End If

        ' Each outer pass writes one group. With rows (holder 5, D1, 10), (5, D1, 4), (7, R3, 2),
        ' the first pass sums 14, breaks on row 3 and writes 14 for unit 5, Destino D1; the second
        ' pass sums 2, reaches EOF and writes 2 for unit 7, Destino R3.
        While Not rstImballaggi.EOF

            qtaAggFTM = 0
            BasCodCurr = ""
            CeeCodCurr = ""
            ' An empty value after the inner loop marks a group that ended at EOF rather than on a
            ' break.
            CodStatoFisicoUL = ""

            While Not rstImballaggi.EOF

                ' A change of holder or of destination key ends the current group.
                If (rstImballaggi.Fields("Detentore").Value <> UnitaLocalePrev) Or (IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) <> BasCodPrev) Then
                    UnitaLocalePrev = CInt(rstImballaggi.Fields("Detentore").Value)
                    BasCodPrev = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
                    ' Steps back onto the group's last row, so the key read next is the finished
                    ' group's destination. The outer MoveNext then lands again on the row that
                    ' caused the break, which now matches the updated key.
                    rstImballaggi.MovePrevious()
                    CodStatoFisicoUL = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
                    Exit While
                End If

                ' Taken from rows inside the group, so it names the finished group's holder, not
                ' the row that caused the break.
                UnitaLocale = CInt(rstImballaggi.Fields("Detentore").Value)

                qtaAggFTM += FunzioniArchivi.null2Decimal(rstImballaggi.Fields("qta"))

                ' BAS and CEE codes keep the last non-blank value met in the group; a blank value
                ' does not clear an earlier one.
                If Trim(Libreria.TNullo(rstImballaggi.Fields("BAS_CODE"))) <> "" Then
                    BasCodCurr = rstImballaggi.Fields("BAS_CODE").Value
                End If

                If Trim(Libreria.TNullo(rstImballaggi.Fields("CEE_CODE"))) <> "" Then
                    CeeCodCurr = rstImballaggi.Fields("CEE_CODE").Value
                End If

                rstImballaggi.MoveNext()
            End While


            'Ordinamento in base all'MU RRR, FUTURO
            If String.IsNullOrEmpty(CodStatoFisicoUL) Then
                ' Reached when the inner loop ended at EOF, where BasCodPrev still holds the
                ' current group's destination.
                CodStatoFisicoUL = BasCodPrev
            End If

            If rstAnaliRif.EOF = False Then rstAnaliRif.MoveFirst()
            ' Looks for an existing row with this scheda, holder, type and destination; single
            ' quotes in the destination are doubled so they cannot close the string literal in the
            ' criteria.
            rstAnaliRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocale & " and scheda = 'RT-IMB' and Destino = '" & Replace(CodStatoFisicoUL, "'", "''") & "'")
            If rstAnaliRif.NoMatch Then

                rstAnaliRif.AddNew()

                ' The new id is CANAMUD + 1, and the parameter is written back at once so the next
                ' new row gets the following id and IsDbMudConsistente keeps matching the table
                ' maximum.
                rstAnaliRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", rstAnaliRif.Fields("codicemudanal"), False)

                rstAnaliRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                rstAnaliRif.Fields("progr").Value = progr
                rstAnaliRif.Fields("Scheda").Value = "RT-IMB"
                rstAnaliRif.Fields("Unitalocale").Value = UnitaLocale
                rstAnaliRif.Fields("unitamisura").Value = 0
                rstAnaliRif.Fields("Destino").Value = CodStatoFisicoUL
            Else
                rstAnaliRif.Edit()
            End If
            ' The group total is added to the quantita the row already holds, so a key met twice,
            ' in this run or an earlier one, accumulates rather than being replaced; BasCod and
            ' CeeCod are overwritten with this group's values.
            rstAnaliRif.Fields("quantita").Value = rstAnaliRif.Fields("quantita").Value + qtaAggFTM
            rstAnaliRif.Fields("BasCod").Value = BasCodCurr
            rstAnaliRif.Fields("CeeCod").Value = CeeCodCurr
            ' Saves the new or edited row before the next group's FindFirst searches the table.
            rstAnaliRif.Update(1, False)

            ' Moves from the finished group's last row to the first row of the next group; at EOF
            ' the outer loop ends.
            If Not rstImballaggi.EOF Then rstImballaggi.MoveNext()
        End While
        rstImballaggi.Close()
        rstImballaggi = Nothing

        rstAnaliRif.Close()
        rstAnaliRif = Nothing

    End Sub


    ''' <summary>
    ''' Adds 'TE-IMB' analytic rows for waste code codiceRifiutoUL held by unit CodUL in year
    ''' g_Anno, one per carrier (Trasportatore) and destination, using the same control-break
    ''' pattern as ModuloRT_IMB.
    ''' </summary>
    Private Sub ModuloTE_IMB(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, ByVal progr As Int16, ByVal CodUL As Int16)
        Dim sSql As String
        Dim rstImballaggi As DAO.Recordset
        Dim rstAnaliRif As DAO.Recordset

        Dim UnitaTrasportatorePrev As Integer
        Dim UnitaTrasportatore As Integer

        Dim BasCodPrev, BasCodCurr, CeeCodCurr As String
        Dim CodStatoFisicoUL As String

        Dim qtaAggFTM As Decimal


        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        sSql = "MudAnaliticoRif"
        rstAnaliRif = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenDynaset)

        ' Only movements where CodUL is the holder and a non-zero carrier other than the holder
        ' moved the load are read, and cancelled forms are left out. Unlike the RT query there is
        ' no TIPO_MOVIMENTO filter, and HAVING drops groups whose summed weight is not above zero.
        sSql = "SELECT TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        sSql = sSql & ", RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
        sSql = sSql & " FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sSql = sSql & " WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        sSql = sSql & " AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sSql = sSql & " AND      TESTATA_MOVIMENTI.Trasportatore <> 0 "
        sSql = sSql & " AND      TESTATA_MOVIMENTI.Trasportatore <> [TESTATA_MOVIMENTI].[Detentore] "
        sSql = sSql & " AND      TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        sSql = sSql & " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sSql = sSql & " GROUP BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO "
        sSql = sSql & " HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 "
        ' STATO_FISICO sorts ahead of the destination codes, so rows for one carrier and
        ' destination can fall into more than one group; each of those groups finds the same
        ' analytic row and adds to its quantita.
        sSql = sSql & " ORDER BY TESTATA_MOVIMENTI.Trasportatore, RIGHE_MOVIMENTI.Rifiuto, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO"
        rstImballaggi = FunzioniDatabase.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        BasCodPrev = String.Empty
        ' Not reset at the start of each group here; both branches after the inner loop reassign
        ' it every time.
        CodStatoFisicoUL = String.Empty

        If Not rstImballaggi.EOF Then
            UnitaTrasportatorePrev = CInt(rstImballaggi.Fields("Trasportatore").Value)
            BasCodPrev = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
        End If

        While Not rstImballaggi.EOF

            qtaAggFTM = 0
            BasCodCurr = ""
            CeeCodCurr = ""

            While Not rstImballaggi.EOF

                ' Same break rule as the RT builder, keyed on the carrier instead of the holder.
                If ((rstImballaggi.Fields("Trasportatore").Value <> UnitaTrasportatorePrev) Or (IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) <> BasCodPrev)) Then
                    UnitaTrasportatorePrev = CInt(rstImballaggi.Fields("Trasportatore").Value)
                    BasCodPrev = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
                    ' Leaves the cursor on the group's last row, which is the row the destination
                    ' lookup after the loop reads.
                    rstImballaggi.MovePrevious()
                    Exit While
                End If

                UnitaTrasportatore = CInt(rstImballaggi.Fields("Trasportatore").Value)

                qtaAggFTM += FunzioniArchivi.null2Decimal(rstImballaggi.Fields("qta"))

                If Trim(Libreria.TNullo(rstImballaggi.Fields("BAS_CODE"))) <> "" Then
                    BasCodCurr = rstImballaggi.Fields("BAS_CODE").Value
                End If

                If Trim(Libreria.TNullo(rstImballaggi.Fields("CEE_CODE"))) <> "" Then
                    CeeCodCurr = rstImballaggi.Fields("CEE_CODE").Value
                End If

                rstImballaggi.MoveNext()
            End While


            'Ordinamento in base all'MU RRR, FUTURO
            If Not rstImballaggi.EOF Then
                ' Not at EOF means a break happened and the cursor sits on the finished group's
                ' last row, so that row's destination belongs to the group; at EOF, BasCodPrev
                ' still holds the current group's destination.
                CodStatoFisicoUL = IIf(Trim(Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO"))) = "", Libreria.TNullo(rstImballaggi.Fields("CODICE_RECUPERO")), Libreria.TNullo(rstImballaggi.Fields("CODICE_SMALTIMENTO")))
            Else
                CodStatoFisicoUL = BasCodPrev
            End If

            If rstAnaliRif.EOF = False Then rstAnaliRif.MoveFirst()
            ' Same find-or-create step as in ModuloRT_IMB, with the carrier stored in unitalocale
            ' and scheda 'TE-IMB'.
            rstAnaliRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaTrasportatore & " and scheda = 'TE-IMB' and Destino = '" & Replace(CodStatoFisicoUL, "'", "''") & "'")
            If rstAnaliRif.NoMatch Then

                rstAnaliRif.AddNew()

                ' Same CANAMUD increment and immediate write-back as in ModuloRT_IMB, so the
                ' consistency check keeps holding.
                rstAnaliRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", rstAnaliRif.Fields("codicemudanal"), False)

                rstAnaliRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                rstAnaliRif.Fields("progr").Value = progr
                rstAnaliRif.Fields("Scheda").Value = "TE-IMB"
                rstAnaliRif.Fields("Unitalocale").Value = UnitaTrasportatore
                rstAnaliRif.Fields("unitamisura").Value = 0
                rstAnaliRif.Fields("Destino").Value = CodStatoFisicoUL
            Else
                rstAnaliRif.Edit()
            End If
            ' As in the RT builder, the total is added to any quantita already stored for this
            ' carrier and destination.
            rstAnaliRif.Fields("quantita").Value = rstAnaliRif.Fields("quantita").Value + qtaAggFTM
            rstAnaliRif.Fields("BasCod").Value = BasCodCurr
            rstAnaliRif.Fields("CeeCod").Value = CeeCodCurr
            rstAnaliRif.Update(1, False)

            If Not rstImballaggi.EOF Then rstImballaggi.MoveNext()
        End While
        rstImballaggi.Close()
        rstImballaggi = Nothing

        rstAnaliRif.Close()
        rstAnaliRif = Nothing

    End Sub
End Module
