' Builds the XX summary record of the MUD export for the local-unit entries selected in a list
' box. It first folds the CodiceMud item data of each selected entry into reusable OR filters. It
' then runs one count query per record kind against the MUD database and stores each result in a
' module-level total (TotAA, TotBA … TotRF, TotAU). From those totals it derives TotRecord, an
' estimated file size dimFile and the disk count NumDischi. Finally it concatenates a
' semicolon-separated line: a header, the counts, and the declarant fields held in the MUD_ module
' variables, each padded to a fixed width. The totals are module state, so they stay set after the
' call returns.
Imports Microsoft.VisualBasic.Compatibility
Imports LorreNor.EsportazioneMud
#Const ModV2 = False
Partial Module MUDExport
#If Not ModV2 Then
    ''' <summary>
    ''' Reads FormName only to pick the disk-size source, and both branches read the same variable.
    ''' lstMudUL must carry a CodiceMud in the item data of every entry, because the queries filter
    ''' on those values.
    ''' </summary>
    Function RecordXX(ByRef FormName As String, ByVal lstMudUL As ListBox) As String

        Dim TotAB As Integer

        Dim RecordAA As String

        Dim rec As DAO.Recordset
        Dim tipoVersamento As Short
        Dim sql As String

        Dim a As Short
        Dim e As Integer
        Dim talboi As String
        Dim wh As String
        ' Starts as the always-false predicate 0=1 so that each treatment unit can be appended as
        ' " OR …" and the result stays valid SQL. With treatment units 12 and 15 it becomes "0=1
        ' OR MUDRiassuntivo.CodiceUnitaLocale=12 OR MUDRiassuntivo.CodiceUnitaLocale=15". It stays
        ' exactly "0=1" when no selected unit is a treatment unit, which is what the check before
        ' the RB queries relies on.
        Dim condTratt As String = "0=1"

        ' TotAU is accumulated with += inside the loop, so it has to be zeroed first or counts
        ' from an earlier call would carry over.
        TotAU = 0
        talboi = ""
        wh = ""
        ' TotAA is the number of selected entries. It enters TotRecord twice and carries the
        ' 502-byte weight in dimFile.
        TotAA = CShort(lstMudUL.SelectedItems.Count)
        For a = 0 To lstMudUL.Items.Count - 1
            If lstMudUL.GetSelected(a) Then

                ' The first selected entry starts the filter without a leading OR. With item data
                ' 5 and 9 selected, talboi becomes " MUDRiassuntivo.CodiceMud=5 OR
                ' MUDRiassuntivo.CodiceMud=9".
                If talboi = "" Then
                    talboi = " MUDRiassuntivo.CodiceMud=" & VB6.GetItemData(lstMudUL, a)
                Else
                    talboi = talboi & " OR MUDRiassuntivo.CodiceMud=" & VB6.GetItemData(lstMudUL, a)
                End If
                ' Same filter without the table prefix, for the imballaggi queries. Those queries
                ' read a single table, where a MUDRiassuntivo qualifier would not resolve.
                If wh = "" Then
                    wh = " CodiceMud=" & VB6.GetItemData(lstMudUL, a)
                Else
                    wh = wh & " OR CodiceMud=" & VB6.GetItemData(lstMudUL, a)
                End If
                ' Looks up the local unit that owns this CodiceMud, so its activity type can be
                ' checked.
                sql = "SELECT CodiceUnitaLocale FROM MUDRiassuntivo " & _
                    " WHERE CodiceMUD = " & VB6.GetItemData(lstMudUL, a)
                ' CodiceUL is module-level and is overwritten for each selected entry. After the
                ' loop it holds the local unit of the last selected entry.
                CodiceUL = VariabiliCostanti.FunzioniDBMud.ExecuteScalar(sql)
                Dim ul As UnitàLocale = New UnitàLocale(CodiceUL)
                ' Only treatment units are collected in condTratt. Later this splits the RAEE
                ' received quantities into two RB queries.
                If ul.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
                    condTratt = condTratt & " OR MUDRiassuntivo.CodiceUnitaLocale=" & CodiceUL
                End If
                ' Disposal, storage and treatment units each add their counted authorizations to
                ' TotAU. Units of any other type add nothing.
                If ul.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Or
                    ul.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio Or
                    ul.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Then
                    ' Counts authorizations of this unit that are not flagged IsScaduta = -1
                    ' (Access True) and whose validity years include the competence year,
                    ' inclusive at both ends.
                    sql = String.Format("SELECT count(*) AS TotAU FROM Autorizzazioni " & _
" WHERE RIFERIMENTO_UNITA={0} AND IsScaduta<>-1 " & _
" AND year(INIZIO_VALIDITA)<={1} AND year(SCADENZA)>={1} ", CodiceUL, GetAnnoCompetenza)
                    ' Runs on FunzioniDatabase rather than FunzioniDBMud, the connection every
                    ' other query in this function uses.
                    TotAU += VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql)

                End If
            End If
        Next

        'CONTA 1 record BA per ogni scheda RT, TE e record BD per ogni sottoScheda SottoSchedaTE
        'in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW count(MUDSchedaRif.CodiceSchedaRif) as tot"
        sql = sql & " FROM MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud"
        ' intermediario=false keeps BA to non-intermediary rows. The intermediary rows are counted
        ' separately as DA further down.
        sql = sql & " WHERE (" & talboi & ") and intermediario=false "
        ' The two parenthesised branches, any flag nonzero or all flags zero, together accept
        ' every row whose eight flags are all non-Null. In practice only Null flag values drop a
        ' row here.
        sql = sql & " and ((rifiutoprodotto <> 0 or rifiutoricevuto <>0 "
        sql = sql & "  or RifiutoProdottoEsterno <> 0 or RifiutoTrasportato <>0 "
        sql = sql & "  or RifiutoStoccato <> 0 or RifiutoTrattato <>0 "
        sql = sql & "  or RifiutoDR <> 0 or RifiutoSmaltito <>0) "
        sql = sql & "  OR (rifiutoprodotto = 0 AND rifiutoricevuto = 0 "
        sql = sql & "  AND RifiutoProdottoEsterno = 0 AND RifiutoTrasportato = 0 "
        sql = sql & "  AND RifiutoStoccato = 0 AND RifiutoTrattato = 0 "
        sql = sql & "  AND RifiutoDR = 0 AND RifiutoSmaltito = 0)) "
        ' For installation rows (IsImpianto true), packaging and RAEE codes are left out of BA.
        ' Those same rows are counted by the IA/IB and RA/RB queries below.
        sql = sql & " AND ( MUDSchedaRif.CodiceEuropeoRifiuto NOT IN " & elencoCerImballaggi & " OR IsImpianto=false )"
        sql = sql & " AND ( MUDSchedaRif.CodiceEuropeoRifiuto NOT IN " & elencoCerRAEE & " OR IsImpianto=false )"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' A count query returns one row; the EOF check only leaves TotBA unchanged if nothing
        ' comes back.
        If Not rec.EOF Then
            TotBA = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing


        'CONTA 1 record BD per ogni riciclatore in una scheda MA in tutte le unita' locali selezionate
        TotBD = 0
        sql = "SELECT MUDAnaliticoRif.Codiceschedarif"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) INNER JOIN MUDAnaliticoRif ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif"
        ' Grouping yields one row per CodiceSchedaRif that has MG or MA analytic lines, so the row
        ' count is the number of such cards, not of lines.
        sql = sql & " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('mg','ma')) group by MUDAnaliticoRif.Codiceschedarif"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            ' A DAO snapshot reports an accurate RecordCount only after it is fully populated,
            ' hence MoveLast before reading it. On EOF the zero set just above is kept.
            rec.MoveLast()
            TotBD = rec.RecordCount
        End If
        rec.Close()
        rec = Nothing

        ' One BE record is counted for each BD record.
        TotBE = TotBD


        'CONTA 1 record BB per ogni scheda RT e TE (nella stessa scheda) in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDAnaliticoRif.CodiceMudAnal) AS tot"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) INNER JOIN MUDAnaliticoRif ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif"
        ' Unlike BD, this counts every analytic line of type rt, dr or te, not distinct cards.
        sql = sql & " WHERE ((" & talboi & ") AND (MUDAnaliticoRif.Scheda='rt' Or MUDAnaliticoRif.Scheda='dr' Or MUDAnaliticoRif.Scheda='te'));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotBB = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record DB per ogni scheda UO e UD in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDAnaliticoRif.CodiceMudAnal) AS tot"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) INNER JOIN MUDAnaliticoRif ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif"
        ' Counts every analytic line of type uo or ud.
        sql = sql & " WHERE ((" & talboi & ") AND (MUDAnaliticoRif.Scheda='uo' Or MUDAnaliticoRif.Scheda='ud'));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotDB = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record BC per ogni scheda RE in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDAnaliticoRif.CodiceMudAnal) AS tot"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) INNER JOIN MUDAnaliticoRif ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif"
        ' Counts every analytic line of type re.
        sql = sql & " WHERE ((" & talboi & ") AND (MUDAnaliticoRif.Scheda='re'));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotBC = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record CA per ogni scheda principale RSU comunali in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDRsuComune.CodiceRSUComune) AS tot"
        sql = sql & " FROM MUDRiassuntivo INNER JOIN MUDRsuComune ON MUDRiassuntivo.CodiceMud = MUDRsuComune.CodiceMud"
        ' talboi is the only condition here, so it needs no extra parentheses.
        sql = sql & " WHERE " & talboi
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotCA = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record CB per ogni scheda CNS delle RSU comunali in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDSchedaRSUComune.CodiceSchedeRSUComune) AS tot"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDRsuComune ON MUDRiassuntivo.CodiceMud = MUDRsuComune.CodiceMud) INNER JOIN MUDSchedaRSUComune ON MUDRsuComune.CodiceRSUComune = MUDSchedaRSUComune.CodiceRSUComune"
        ' Counts RSU cards of type CNS, reached through the join from MUDRsuComune.
        sql = sql & " WHERE ((" & talboi & ") AND (MUDSchedaRSUComune.Scheda='CNS'));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotCB = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing


        'CONTA 1 record CC per ogni scheda TTU delle RSU comunali in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW Count(MUDSchedaRSUComune.CodiceSchedeRSUComune) AS tot"
        sql = sql & " FROM (MUDRiassuntivo INNER JOIN MUDRsuComune ON MUDRiassuntivo.CodiceMud = MUDRsuComune.CodiceMud) INNER JOIN MUDSchedaRSUComune ON MUDRsuComune.CodiceRSUComune = MUDSchedaRSUComune.CodiceRSUComune"
        ' TTU, TD and TEU cards are all counted together as CC.
        sql = sql & " WHERE ((" & talboi & ") AND (MUDSchedaRSUComune.Scheda='TTU' Or MUDSchedaRSUComune.Scheda='TD' Or MUDSchedaRSUComune.Scheda='TEU'));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotCC = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record DA per ogni scheda RT intermediarie in tutte le unita' locali selezionate
        sql = "SELECT DISTINCTROW count(MUDSchedaRif.CodiceSchedaRif) as tot"
        sql = sql & " FROM MUDRiassuntivo INNER JOIN MUDSchedaRif ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud"
        ' Complement of the BA filter on intermediario: only intermediary rows count here.
        sql = sql & " WHERE (" & talboi & ") and intermediario=true "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            TotDA = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing

        'CONTA 1 record EA per ogni sottoscheda 'M1' e 'M2' per imballaggi, in tutte le unita' locali selezionate
        sql = "SELECT count(*) as tot from imballaggi WHERE (" & wh & ") and tiposcheda in('M1','M2')"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotEA = rec.Fields("Tot").Value
        rec.Close()
        rec = Nothing

        'CONTA 1 record FA per ogni sottoscheda 'RI' e 'TI' per imballaggi, in tutte le unita' locali selezionate
        sql = "SELECT count(*) as tot from imballaggi WHERE (" & wh & ") and tiposcheda in('RI','TI')"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotFA = rec.Fields("Tot").Value
        rec.Close()
        rec = Nothing

        ' TotAB is the only total kept locally, yet it is still added into TotRecord and written
        ' to the record.
        TotAB = 0

        'CONTA 1 record AB per ogni coppia Codice del rifiuto e U.L. che compare nella scheda RT o MA
        'in tutte le unita' locali selezionate
        For a = 0 To lstMudUL.Items.Count - 1
            If lstMudUL.GetSelected(a) Then
                ' Adds CountRecordMA for each selected CodiceMud, so TotAB is the sum across
                ' entries.
                TotAB = TotAB + CountRecordMA(VB6.GetItemData(lstMudUL, a))
            End If
        Next

        'CONTA 1 record IA, IB, IC, ID, IE per schede imballaggi (somma record IN, IF, IG, IH, II)
        TotIA = 0
        ' The DISTINCT subquery is wrapped in count(*) because Access SQL has no COUNT(DISTINCT
        ' …). IA is the number of distinct local units with at least one active installation
        ' packaging row.
        sql = "SELECT count(*) AS Tot FROM " & _
            "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale " & _
            " FROM (MUDRiassuntivo " & _
            "INNER JOIN MUDSchedaRif " & _
            "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
            " WHERE (" & talboi & ") AND intermediario=false " & _
            " AND IsImpianto = true " & _
            " AND (rifiutoprodotto <> 0 or rifiutoricevuto <>0 " & _
            "  OR RifiutoProdottoEsterno <> 0 or RifiutoTrasportato <>0 " & _
            "  OR RifiutoStoccato <> 0 or RifiutoTrattato <>0 " & _
            "  OR RifiutoDR <> 0 or RifiutoSmaltito <>0) " & _
            " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerImballaggi & _
            " ) AS T "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotIA = rec.Fields("Tot").Value
        rec.Close()
        TotIB = 0
        ' IB, first part: distinct (unit, code) pairs with a produced quantity, leaving out code
        ' 150104.
        sql = "SELECT count(*) AS Tot FROM " & _
            "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.CodiceEuropeoRifiuto " & _
            " FROM (MUDRiassuntivo " & _
            "INNER JOIN MUDSchedaRif " & _
            "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
            " WHERE (" & talboi & ") AND intermediario=false " & _
            " AND IsImpianto = true " & _
            " AND (RifiutoProdotto <> 0 " & _
            "  ) " & _
            " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerImballaggi & " AND MUDSchedaRif.CodiceEuropeoRifiuto <> ""150104"" " & _
            " ) AS T "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotIB = rec.Fields("Tot").Value
        rec.Close()
        ' Second part: pairs with code 150104, whatever their flags are.
        sql = "SELECT count(*) AS Tot FROM " & _
    "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.CodiceEuropeoRifiuto " & _
    " FROM (MUDRiassuntivo " & _
    "INNER JOIN MUDSchedaRif " & _
    "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
    " WHERE (" & talboi & ") AND intermediario=false " & _
    " AND IsImpianto = true " & _
    " AND MUDSchedaRif.CodiceEuropeoRifiuto = ""150104"" " & _
    " ) AS T "

        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' Each 150104 pair adds two to IB. For example, 3 such pairs add 6.
        TotIB += (rec.Fields("Tot").Value * 2)
        rec.Close()

        ' Third part: pairs with a received quantity, with 150104 allowed. A pair both produced
        ' and received is counted by the first and the third query, so it adds 2 in total.
        sql = "SELECT count(*) AS Tot FROM " & _
    "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.CodiceEuropeoRifiuto " & _
    " FROM (MUDRiassuntivo " & _
    "INNER JOIN MUDSchedaRif " & _
    "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
    " WHERE (" & talboi & ") AND intermediario=false " & _
    " AND IsImpianto = true " & _
    " AND ( RifiutoRicevuto <>0 " & _
    "  ) " & _
    " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerImballaggi & _
    " ) AS T "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotIB = TotIB + rec.Fields("Tot").Value
        rec.Close()

        ' IC counts every RT-IMB and TE-IMB analytic line, with no grouping.
        TotIC = 0
        sql = "SELECT MUDAnaliticoRif.Codiceschedarif" & _
                " FROM (MUDRiassuntivo" & _
                        " INNER JOIN MUDSchedaRif" & _
                        " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                 " INNER JOIN MUDAnaliticoRif" & _
                 " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('RT-IMB', 'TE-IMB')) "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotIC = rec.RecordCount
        End If
        rec.Close()

        TotID = 0
        ' ID counts distinct combinations of card, unit, first letter of Destino and CeeCod among
        ' DR-IMB lines. Two lines that differ only in the rest of Destino count once.
        sql = "SELECT DISTINCT MUDAnaliticoRif.Codiceschedarif," & _
                " MUDAnaliticoRif.UnitaLocale," & _
                " left(MUDAnaliticoRif.Destino, 1) as TipoDestino," & _
                " MUDAnaliticoRif.CeeCod " & _
              "  FROM (MUDRiassuntivo" & _
                        " INNER JOIN MUDSchedaRif" & _
                        " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                 " INNER JOIN MUDAnaliticoRif" & _
                 " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('DR-IMB')) "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotID = rec.RecordCount
        End If
        rec.Close()
        TotIE = 0
        TotIF = 0
        ' MG-IMB lines are grouped per card. IE and IF are both set to the number of such cards.
        sql = "SELECT MUDAnaliticoRif.Codiceschedarif" & _
                           " FROM (MUDRiassuntivo" & _
                                   " INNER JOIN MUDSchedaRif" & _
                                   " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                            " INNER JOIN MUDAnaliticoRif" & _
                            " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                           " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('MG-IMB')) group by MUDAnaliticoRif.Codiceschedarif"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotIE = rec.RecordCount
            TotIF = TotIE
        End If
        rec.Close()
        rec = Nothing

        TotRA = 0
        ' RA counts distinct (unit, RAEE category) pairs, not (unit, code) pairs.
        sql = "SELECT count(*) AS Tot FROM " & _
                "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.IDCategoriaRAEE " & _
                " FROM (MUDRiassuntivo " & _
                "INNER JOIN MUDSchedaRif " & _
                "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                " WHERE (" & talboi & ") AND intermediario=false " & _
                " AND IsImpianto = true " & _
                " AND (rifiutoprodotto <> 0 or rifiutoricevuto <>0 " & _
                "  OR RifiutoProdottoEsterno <> 0 or RifiutoTrasportato <>0 " & _
                "  OR RifiutoStoccato <> 0 or RifiutoTrattato <>0 " & _
                "  OR RifiutoDR <> 0 or RifiutoSmaltito <>0) " & _
                " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerRAEE & _
                " ) AS T "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotRA = rec.Fields("Tot").Value
        rec.Close()
        'CONTA 1 record RA, RB, RC, RD, RE, RF per schede RAEE (somma record RM, RN, RO, RP, RQ, RR)
        TotRB = 0
        ' Received RAEE quantities are counted apart only for the selected treatment units,
        ' which condTratt lists.
        Dim ulCorrente As UnitàLocale = New UnitàLocale(CodiceUL)
        ' Set to 1 only when condTratt gained at least one OR term in the first loop.
        Dim IsTrattamento As Integer = 0
        If condTratt <> "0=1" Then
            IsTrattamento = 1
        End If
        ' RB, first part: pairs produced anywhere, or received at units not listed in condTratt.
        ' When condTratt is "0=1", NOT (0=1) is true, so all received pairs land here and the
        ' treatment query is skipped.
        sql = "SELECT count(*) AS Tot FROM " & _
                "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.CodiceEuropeoRifiuto " & _
                " FROM (MUDRiassuntivo " & _
                "INNER JOIN MUDSchedaRif " & _
                "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                " WHERE (" & talboi & ") AND intermediario=false " & _
                " AND IsImpianto = true " & _
                " AND (RifiutoProdotto <> 0 " & _
                " OR (RifiutoRicevuto <>0 AND NOT (" & condTratt & ")) " & _
                " ) " & _
                " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerRAEE & _
                " ) AS T "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        TotRB = rec.Fields("Tot").Value
        rec.Close()

        If IsTrattamento = 1 Then
            ' Adds received pairs at treatment units only. A pair both produced and received at a
            ' treatment unit is counted by both queries.
            sql = "SELECT count(*) AS Tot FROM " & _
            "(SELECT DISTINCT MUDRiassuntivo.CodiceUnitaLocale, MUDSchedaRif.CodiceEuropeoRifiuto " & _
            " FROM (MUDRiassuntivo " & _
            "INNER JOIN MUDSchedaRif " & _
            "      ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
            " WHERE (" & talboi & ") AND intermediario=false " & _
            " AND IsImpianto = true " & _
            " AND ( RifiutoRicevuto <>0 " & _
            "  ) " & _
            " AND (" & condTratt & ") " & _
            " AND MUDSchedaRif.CodiceEuropeoRifiuto IN " & elencoCerRAEE & _
            " ) AS T "
            rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            TotRB = TotRB + rec.Fields("Tot").Value
            rec.Close()
        End If

        TotRC = 0
        ' RC counts every RT-RAEE and TE-RAEE analytic line.
        sql = "SELECT MUDAnaliticoRif.CodiceschedaRif " & _
                 " FROM (MUDRiassuntivo" & _
                         " INNER JOIN MUDSchedaRif" & _
                         " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                  " INNER JOIN MUDAnaliticoRif" & _
                  " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                 " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('RT-RAEE', 'TE-RAEE')) "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotRC = rec.RecordCount
        End If
        rec.Close()

        TotRD = 0
        ' RD counts distinct combinations of card, unit and destination letter among DR-RAEE
        ' lines.
        sql = "SELECT DISTINCT MUDAnaliticoRif.Codiceschedarif," & _
                               " MUDAnaliticoRif.UnitaLocale," & _
                               " left(MUDAnaliticoRif.Destino, 1) as TipoDestino " & _
                               " FROM (MUDRiassuntivo" & _
                                        " INNER JOIN MUDSchedaRif" & _
                                        " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                                " INNER JOIN MUDAnaliticoRif" & _
                                " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                               " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('DR-RAEE')) "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotRD = rec.RecordCount
        End If
        rec.Close()

        TotRE = 0
        ' RE counts distinct (code, RAEE category) pairs of MG-RAEE lines whose Destino starts
        ' with D, across all selected units together.
        sql = "SELECT DISTINCT MUDSchedaRif.CodiceEuropeoRifiuto, MUDSchedaRif.IDCategoriaRAEE " & _
                           " FROM (MUDRiassuntivo" & _
                                   " INNER JOIN MUDSchedaRif" & _
                                   " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                            " INNER JOIN MUDAnaliticoRif" & _
                            " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                           " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('MG-RAEE'))" & _
                            " AND left(MUDAnaliticoRif.Destino, 1) = 'D' "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotRE = rec.RecordCount
        End If
        rec.Close()
        TotRF = 0

        ' Same as RE, but for Destino starting with R.
        sql = "SELECT DISTINCT MUDSchedaRif.CodiceEuropeoRifiuto, MUDSchedaRif.IDCategoriaRAEE " & _
                         " FROM (MUDRiassuntivo" & _
                                 " INNER JOIN MUDSchedaRif" & _
                                 " ON MUDRiassuntivo.CodiceMud = MUDSchedaRif.CodiceMud) " & _
                          " INNER JOIN MUDAnaliticoRif" & _
                          " ON MUDSchedaRif.CodiceSchedaRif = MUDAnaliticoRif.CodiceSchedaRif" & _
                         " WHERE ((" & talboi & ") AND MUDAnaliticoRif.Scheda in('MG-RAEE'))" & _
                          " AND left(MUDAnaliticoRif.Destino, 1) = 'R' "
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            rec.MoveLast()
            TotRF = rec.RecordCount
        End If
        rec.Close()

        '*****calcolo tot num record****
        TotRecord = 2 * TotAA + TotBA + TotBB + TotBC + TotBD + TotBE + _
                    TotCA + TotCB + TotCC + TotDA + TotDB _
                    + TotEA + TotFA + TotAB


        ' Adds the packaging, authorization and RAEE totals to TotRecord. Only the A–F kinds are
        ' weighted in dimFile below; these enter it only through the per-record term.
        TotRecord = TotRecord + TotIA + TotIB + TotIC + TotID + TotIE + TotIF
        TotRecord = TotRecord + TotAU
        TotRecord = TotRecord + TotRA + TotRB + TotRC + TotRD + TotRE + TotRF

        If FormName = "FRMMUD" Then
            e = MUD_cboFloppy
        Else
            e = MUD_cboFloppy
        End If
        ' e indexes the disk-size table. Any value outside 0–3 falls back to the first size.
        Select Case e
            Case 0
                'dimensione 3,5 HD
                dimDischi = 1457152
            Case 1
                'dimensione 3,5 DD
                dimDischi = 736768
            Case 2
                '5"1/4 HD
                dimDischi = 1257779
            Case 3
                '5"1/4 DD
                dimDischi = 368128
            Case Else
                dimDischi = 1457152
        End Select

        'dimensioni in bytes
        dimFile = 385 + TotAA * 502 + TotBA * 146 + TotBB * 238 + TotBC * 83 + TotBD * 236 + TotBE * 251 + _
            TotCA * 133 + TotCB * 242 + TotCC * 228 + TotDA * 88 + _
            TotDB * 226 + _
            (TotRecord + 1) * 2

        ' Integer division plus one, so at least one disk. 2373 \ 1457152 = 0 gives 1, and a size
        ' of exactly 1457152 gives 2.
        NumDischi = (dimFile \ dimDischi) + 1

        '*****inizio costruzione record XX*****
        sql = "SELECT DISTINCTROW count(MUDRiassuntivo.TipoVersamento) as tot"
        sql = sql & " From MUDRiassuntivo"
        sql = sql & " WHERE ((MUDRiassuntivo.TipoVersamento=0));"
        rec = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rec.EOF Then
            tipoVersamento = rec.Fields("tot").Value
        End If
        rec.Close()
        rec = Nothing


        RecordAA = ""
        ' The field order below is fixed by position: header, counts, declarant data, filler.
        ' Inserting or reordering a field shifts every later field.
        RecordAA = "XX;"
        'numero versione
        RecordAA = RecordAA & "6.04/25;"

        'numero sequenza, se disponibili + supporti (id supporto)
        RecordAA = RecordAA & "01;"

        'data lavorazione
        RecordAA = RecordAA & VB6.Format(Today, "yyyymmdd") & ";"

        'ora emissione file
        RecordAA = RecordAA & VB6.Format(TimeOfDay, "hhmmss") & ";"

        '***** fino a qui l'intestazione standard 

        'numero record in file
        RecordAA = RecordAA & FormatNumberToLength(TotRecord, 8) & ";"

        'numero schede RA (concessionario, gestore centro raccolta)
        RecordAA = RecordAA & FormatNumberToLength(TotAA, 5) & ";"

        'numero schede RA. coerente con quanto dichiarato nel riassuntivo di ricezione materiale
        RecordAA = RecordAA & FormatNumberToLength(TotAA, 5) & ";"

        ' Order is BA, BB, BC, BD, BE, then DA, DB, then RA to RF. CA, CB, CC, EA and FA get no
        ' field of their own; they only enter TotRecord and dimFile.
        RecordAA = RecordAA & FormatNumberToLength(TotBA, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotBB, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotBC, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotBD, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotBE, 5) & ";"

        RecordAA = RecordAA & FormatNumberToLength(TotDA, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotDB, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRA, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRB, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRC, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRD, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRE, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotRF, 5) & ";"
        ' Six count fields are always written as zero.
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"

        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"

        ' Packaging counts IA to IF, in the same order they were computed.
        RecordAA = RecordAA & FormatNumberToLength(TotIA, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotIB, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotIC, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotID, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotIE, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotIF, 5) & ";"

        ' AB and AU follow, then one more zero field.
        RecordAA = RecordAA & FormatNumberToLength(TotAB, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(TotAU, 5) & ";"
        RecordAA = RecordAA & FormatNumberToLength(0, 5) & ";"


        'codice fiscale 
        RecordAA = RecordAA & FormatStringToLength(MUD_txtCodiceFiscale, 16) & ";"

        'denominazione
        RecordAA = RecordAA & FormatStringToLength(MUD_txtNome, 60) & ";"

        'via, piazza ecc 
        RecordAA = RecordAA & FormatStringToLength(MUD_txtVia, 30) & ";"

        'civico
        RecordAA = RecordAA & FormatStringToLength(MUD_txtCivico, 10) & ";"

        'CAP
        RecordAA = RecordAA & FormatStringToLength(MUD_txtCAP, 5) & ";"

        'comune
        RecordAA = RecordAA & FormatStringToLength(MUD_txtComune, 30) & ";"

        'sigla provincia
        RecordAA = RecordAA & FormatStringToLength(MUD_txtProvincia, 2) & ";"

        'prefisso telefonico
        RecordAA = RecordAA & FormatStringToLength(MUD_txtPrefisso, 5) & ";"
        'telefono
        RecordAA = RecordAA & FormatStringToLength(MUD_txtTelefono, 10) & ";"


        'indirizzo e-mail
        RecordAA = RecordAA & FormatStringToLength(MUD_txtEMail, 60) & ";"

        'PER FUTURI INSERIMENTI PRIMA DI CHIUDERE IL RECORD XX
        RecordAA = RecordAA & Space(30) & ";"

        ' Appends CRLF so the caller receives a complete line. The result is returned; the
        ' function itself writes nothing to a file.
        RecordXX = RecordAA & vbCrLf

    End Function
#End If
End Module
