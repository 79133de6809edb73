' Builds the per-partner rows of the MUD analytic table for one waste code, physical state and
' year, from the movements in which a given local unit took part. Each routine runs one grouped
' query over TESTATA_MOVIMENTI, RIGHE_MOVIMENTI and RIFIUTI and walks the result in partner order
' with a control-break loop. It merges one total per partner into the MudAnaliticoRif recordset
' under its own scheda tag: DR for destinations when the unit was holder or carrier, UO for
' holders and UD for destinations when it was intermediary. New rows take their key from the
' CANAMUD parameter counter, while matching rows have their quantities added to.
Partial Module MUDAutomatico

    ''' <summary>
    ''' Fills the DR rows: one per destination of the waste, with the total weight split into
    ''' recovery, incineration, landfill and other disposal, plus the last BAS and CEE codes seen.
    ''' None of the ByRef parameters is changed.
    ''' </summary>
    Sub AutoModuloDR(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)
        Cursor.Current = Cursors.WaitCursor
        Dim RsMudAnaliticoRif As DAO.Recordset
        Dim RsRowsetDett As DAO.Recordset
        Dim UnitaLocaleAttuale As Integer
        Dim UnitaLocaleLetta As Integer
        Dim Qta As Decimal, QtaRecupero As Decimal
        Dim QtaSmaltimento As Decimal, QtaIncenerimento As Decimal, QtaDiscarica As Decimal
        Dim StoCodePg As String, StoCeeCode As String
        Dim Classif As Integer

        ' Opened as a dynaset because the loop below both searches it with FindFirst and edits or
        ' adds rows.
        RsMudAnaliticoRif = VariabiliCostanti.FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        Dim StrSelect As String
        ' The weight summed is PESO_VERIFICA_DESTINO. The grouping also splits by flags, disposal
        ' codes and codes, so one Destinatario can span several consecutive rows, which the inner
        ' loop merges back together.
        StrSelect = "SELECT TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE "
        StrSelect += ", RIGHE_MOVIMENTI.RECUPERO, RIGHE_MOVIMENTI.SMALTIMENTO, RIFIUTI.CLASSIFICAZIONE "
        StrSelect += ", RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO "
        StrSelect += "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        StrSelect += "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        ' Single quotes are doubled so the physical state can sit inside an Access string literal.
        StrSelect += "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
        StrSelect += "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        StrSelect += "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
        ' The unit counts as holder, or as carrier only when the carrier is not also the
        ' destination.
        StrSelect += "AND      (TESTATA_MOVIMENTI.Detentore = " & CodUL & " "
        StrSelect += "OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodUL & " "
        StrSelect += "AND      TESTATA_MOVIMENTI.Destinatario <> [TESTATA_MOVIMENTI].[Trasportatore])) "
        ' A null cancellation flag is treated the same as not cancelled.
        StrSelect += "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        StrSelect += "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO, RIGHE_MOVIMENTI.BAS_CODE, RIGHE_MOVIMENTI.CEE_CODE, RIGHE_MOVIMENTI.RECUPERO, RIGHE_MOVIMENTI.SMALTIMENTO "
        StrSelect += ", RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.CLASSIFICAZIONE "
        ' The control-break loop relies on this order; without it the same destination would be
        ' written in several pieces.
        StrSelect += "ORDER BY TESTATA_MOVIMENTI.Destinatario"

        'Apro la query per l'elenco dei dettagli del rifiuto che mi servono
        RsRowsetDett = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSelect, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' Seeds the current partner from the first row. Classif is read only here, so every new DR
        ' row created by this call gets the first row's classification.
        If RsRowsetDett.EOF = False Then
            UnitaLocaleAttuale = RsRowsetDett.Fields("Destinatario").Value
            Classif = CInt(FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("Classificazione")))
        End If
        'Scorro
        Do While RsRowsetDett.EOF = False
            Qta = 0
            QtaSmaltimento = 0
            QtaIncenerimento = 0
            QtaRecupero = 0
            QtaDiscarica = 0
            StoCodePg = ""
            StoCeeCode = ""
            ' Inner loop: adds up consecutive rows with the same Destinatario, then stops on a
            ' change or at EOF.
            Do While Not RsRowsetDett.EOF
                If RsRowsetDett.Fields("Destinatario").Value <> UnitaLocaleAttuale Then
                    UnitaLocaleAttuale = RsRowsetDett.Fields("Destinatario").Value
                    ' Steps back one row so that the MoveNext at the end of the outer loop lands
                    ' on the first row of the new partner; without it that row would be skipped.
                    RsRowsetDett.MovePrevious()
                    Exit Do
                End If
                UnitaLocaleLetta = RsRowsetDett.Fields("Destinatario").Value
                Qta += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))

                ' -1 is the Access True value. Recovery wins over disposal, and a row with neither
                ' flag set counts only in the overall Qta.
                If RsRowsetDett.Fields("RECUPERO").Value = -1 Then
                    QtaRecupero += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                Else
                    If RsRowsetDett.Fields("SMALTIMENTO").Value = -1 Then
                        ' Commas around the code stop partial matches. For example, "D1" becomes
                        ' ",D1," and is not found in ",D10,D11,", so it goes to landfill. "D13" or
                        ' an empty code falls through to generic disposal.
                        If ",D10,D11,".Contains("," & FunzioniArchivi.null2String(RsRowsetDett.Fields("CODICE_SMALTIMENTO")) & ",") Then
                            QtaIncenerimento += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                        ElseIf ",D1,D5,D12,".Contains("," & FunzioniArchivi.null2String(RsRowsetDett.Fields("CODICE_SMALTIMENTO")) & ",") Then
                            QtaDiscarica += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                        Else
                            QtaSmaltimento += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                        End If
                    End If
                End If
                ' Within a group the last non-blank BAS and CEE codes win; blanks never clear a
                ' code already stored.
                If Trim(TNullo(RsRowsetDett.Fields("BAS_CODE"))) <> "" Then StoCodePg = RsRowsetDett.Fields("BAS_CODE").Value
                If Trim(TNullo(RsRowsetDett.Fields("CEE_CODE"))) <> "" Then StoCeeCode = RsRowsetDett.Fields("CEE_CODE").Value
                RsRowsetDett.MoveNext()
            Loop
            'SCRIVO IL RECORD
            If Not RsMudAnaliticoRif.EOF Then RsMudAnaliticoRif.MoveFirst()
            ' A row is identified by card, local unit and scheda, so each destination has at most
            ' one DR row per card after this call.
            RsMudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocaleLetta & " and scheda = 'DR'")
            If RsMudAnaliticoRif.NoMatch Then
                RsMudAnaliticoRif.AddNew()
                ' The new key is the CANAMUD counter plus one, written straight back so that the
                ' next insert gets the following number.
                RsMudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RsMudAnaliticoRif.Fields("codicemudanal"), False)
                RsMudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RsMudAnaliticoRif.Fields("progr").Value = progr
                RsMudAnaliticoRif.Fields("Scheda").Value = "DR"
                RsMudAnaliticoRif.Fields("Unitalocale").Value = UnitaLocaleLetta
                RsMudAnaliticoRif.Fields("unitamisura").Value = 0
                RsMudAnaliticoRif.Fields("Classificazione").Value = Classif
            Else
                RsMudAnaliticoRif.Edit()
            End If
            ' Quantities are added to what is already stored, so running the routine again for the
            ' same card and data raises the totals again.
            RsMudAnaliticoRif.Fields("quantita").Value += Qta
            RsMudAnaliticoRif.Fields("QuantitaRecupero").Value += QtaRecupero
            RsMudAnaliticoRif.Fields("QuantitaSmaltimento").Value += QtaSmaltimento
            RsMudAnaliticoRif.Fields("QuantitaDiscarica").Value += QtaDiscarica
            RsMudAnaliticoRif.Fields("QuantitaIncenerimento").Value += QtaIncenerimento
            ' Unlike the quantities, the codes overwrite the stored values.
            RsMudAnaliticoRif.Fields("BasCod").Value = StoCodePg
            RsMudAnaliticoRif.Fields("CeeCod").Value = StoCeeCode

            RsMudAnaliticoRif.Update()
            ' This is skipped when the inner loop ran to EOF, since there is no next partner to
            ' move onto.
            If RsRowsetDett.EOF = False Then RsRowsetDett.MoveNext()
        Loop
        If RsRowsetDett.RecordCount > 0 Then
        End If
        'Chiudo il recordset
        RsRowsetDett.Close()
        RsRowsetDett = Nothing
        RsMudAnaliticoRif.Close()
        RsMudAnaliticoRif = Nothing

    End Sub

    ''' <summary>
    ''' Fills the UO rows: one per holder of movements in which the given unit appears as either
    ''' intermediary, carrying only the total quantity.
    ''' </summary>
    Sub AutoModuloUO(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)
        Cursor.Current = Cursors.WaitCursor

        Dim RsMudAnaliticoRif As DAO.Recordset
        Dim RsRowsetDett As DAO.Recordset
        Dim UnitaLocaleAttuale As Integer
        Dim UnitaLocaleLetta As Integer
        Dim Qta As Decimal

        RsMudAnaliticoRif = VariabiliCostanti.FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        Dim StrSelect As String
        ' The grouping is only by holder, unit of measure and state, so a holder spans more than
        ' one row only when its waste appears with different units of measure. Those rows are
        ' still summed into a single total.
        StrSelect = "SELECT DISTINCTROW TESTATA_MOVIMENTI.Detentore, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        StrSelect += "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        StrSelect += "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        StrSelect += "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
        StrSelect += "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        StrSelect += "AND      TESTATA_MOVIMENTI.Detentore <> 0 "
        ' Either intermediary slot matches the unit.
        StrSelect += "AND      (TESTATA_MOVIMENTI.Intermediario = " & CodUL & " OR TESTATA_MOVIMENTI.Intermediario_2 = " & CodUL & ") "
        StrSelect += "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        StrSelect += "GROUP BY TESTATA_MOVIMENTI.Detentore, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        StrSelect += "ORDER BY TESTATA_MOVIMENTI.Detentore"

        'Apro la query per l'elenco dei dettagli del rifiuto che mi servono
        RsRowsetDett = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSelect, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' This holds the holder whose rows are being summed; it changes when the inner loop sees a
        ' new Detentore.
        If RsRowsetDett.EOF = False Then UnitaLocaleAttuale = RsRowsetDett.Fields("Detentore").Value
        'Scorro
        Do While RsRowsetDett.EOF = False
            Qta = 0
            Do While Not RsRowsetDett.EOF
                If RsRowsetDett.Fields("Detentore").Value <> UnitaLocaleAttuale Then
                    UnitaLocaleAttuale = RsRowsetDett.Fields("Detentore").Value
                    ' Same step-back as in the DR routine, so the outer MoveNext does not skip the
                    ' first row of the next holder.
                    RsRowsetDett.MovePrevious()
                    Exit Do
                End If
                UnitaLocaleLetta = RsRowsetDett.Fields("Detentore").Value
                Qta += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                RsRowsetDett.MoveNext()
            Loop
            'SCRIVO IL RECORD
            If Not RsMudAnaliticoRif.EOF Then RsMudAnaliticoRif.MoveFirst()
            ' The search is keyed on card, holder and the UO tag.
            RsMudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocaleLetta & " and scheda = 'UO'")
            If RsMudAnaliticoRif.NoMatch Then
                ' New rows get only key fields and a zero unit of measure here; unlike DR rows, no
                ' classification is set.
                RsMudAnaliticoRif.AddNew()
                RsMudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RsMudAnaliticoRif.Fields("codicemudanal"), False)
                RsMudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RsMudAnaliticoRif.Fields("progr").Value = progr
                RsMudAnaliticoRif.Fields("Scheda").Value = "UO"
                RsMudAnaliticoRif.Fields("Unitalocale").Value = UnitaLocaleLetta
                RsMudAnaliticoRif.Fields("unitamisura").Value = 0
            Else
                RsMudAnaliticoRif.Edit()
            End If
            ' Adds to any quantity already stored for this holder and card.
            RsMudAnaliticoRif.Fields("quantita").Value += Qta
            RsMudAnaliticoRif.Update()
            If RsRowsetDett.EOF = False Then RsRowsetDett.MoveNext()
        Loop

        'Chiudo il recordset
        RsRowsetDett.Close()
        RsRowsetDett = Nothing
        RsMudAnaliticoRif.Close()
        RsMudAnaliticoRif = Nothing

    End Sub
    ''' <summary>
    ''' Fills the UD rows: the same as UO, but totals are grouped by destination instead of holder,
    ''' for movements in which the given unit was an intermediary.
    ''' </summary>
    Sub AutoModuloUD(ByRef CodiceSchedaRIF As Integer, ByRef codiceRifiutoUL As Integer, ByRef progr As Short, ByRef CodUL As Short, ByRef DescStatoFisico As String)
        Cursor.Current = Cursors.WaitCursor

        Dim RsMudAnaliticoRif As DAO.Recordset
        Dim RsRowsetDett As DAO.Recordset
        Dim UnitaLocaleAttuale As Integer
        Dim UnitaLocaleLetta As Integer
        Dim Qta As Decimal

        RsMudAnaliticoRif = VariabiliCostanti.FunzioniDBMud.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        Dim StrSelect As String
        ' This is the same query as in the UO routine, with Destinatario in place of Detentore in
        ' the select list, filter, grouping and order.
        StrSelect = "SELECT DISTINCTROW TESTATA_MOVIMENTI.Destinatario, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        StrSelect += "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        StrSelect += "WHERE    RIGHE_MOVIMENTI.Rifiuto = " & codiceRifiutoUL & " "
        StrSelect += "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(DescStatoFisico, "'", "''") & "' "
        StrSelect += "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        StrSelect += "AND      TESTATA_MOVIMENTI.Destinatario <> 0 "
        StrSelect += "AND      (TESTATA_MOVIMENTI.Intermediario = " & CodUL & " OR TESTATA_MOVIMENTI.Intermediario_2 = " & CodUL & ") "
        StrSelect += "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        StrSelect += "GROUP BY TESTATA_MOVIMENTI.Destinatario, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        StrSelect += "ORDER BY TESTATA_MOVIMENTI.Destinatario"

        'Apro la query per l'elenco dei dettagli del rifiuto che mi servono
        RsRowsetDett = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSelect, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' Seeds the current destination so that the first row does not trigger a partner change.
        If RsRowsetDett.EOF = False Then UnitaLocaleAttuale = RsRowsetDett.Fields("Destinatario").Value
        'Scorro
        Do While RsRowsetDett.EOF = False
            Qta = 0
            Do While Not RsRowsetDett.EOF
                If RsRowsetDett.Fields("Destinatario").Value <> UnitaLocaleAttuale Then
                    UnitaLocaleAttuale = RsRowsetDett.Fields("Destinatario").Value
                    ' Steps back so that the outer MoveNext re-reads the first row of the next
                    ' destination.
                    RsRowsetDett.MovePrevious()
                    Exit Do
                End If
                UnitaLocaleLetta = RsRowsetDett.Fields("Destinatario").Value
                Qta += FunzioniArchivi.null2Decimal(RsRowsetDett.Fields("qta"))
                RsRowsetDett.MoveNext()
            Loop
            'SCRIVO IL RECORD
            If Not RsMudAnaliticoRif.EOF Then RsMudAnaliticoRif.MoveFirst()
            ' Each destination gets one UD row per card, found again on later runs and added to.
            RsMudAnaliticoRif.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & UnitaLocaleLetta & " and scheda = 'UD'")
            If RsMudAnaliticoRif.NoMatch Then
                RsMudAnaliticoRif.AddNew()
                RsMudAnaliticoRif.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", RsMudAnaliticoRif.Fields("codicemudanal"), False)
                RsMudAnaliticoRif.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                RsMudAnaliticoRif.Fields("progr").Value = progr
                RsMudAnaliticoRif.Fields("Scheda").Value = "UD"
                RsMudAnaliticoRif.Fields("Unitalocale").Value = UnitaLocaleLetta
                RsMudAnaliticoRif.Fields("unitamisura").Value = 0
            Else
                RsMudAnaliticoRif.Edit()
            End If
            ' The total is added to any existing value rather than replacing it.
            RsMudAnaliticoRif.Fields("quantita").Value += Qta
            RsMudAnaliticoRif.Update()
            If RsRowsetDett.EOF = False Then RsRowsetDett.MoveNext()
        Loop

        'Chiudo il recordset
        RsRowsetDett.Close()
        RsRowsetDett = Nothing
        RsMudAnaliticoRif.Close()
        RsMudAnaliticoRif = Nothing


    End Sub


End Module
