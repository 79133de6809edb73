' Builds the automatic yearly MUD declaration for one local unit. AutoMUD validates the unit and
' year and creates a MUDRiassuntivo header under the next CMUD counter value. It then recalculates
' stocks and walks every distinct waste code, physical state and RAEE category moved that year,
' handing each to AutoSchedaInt or AutoSchedaRif. AutoSchedaInt fills or extends a MUDSchedaRif
' card and passes its card number and progressive to AutoModuloUO and AutoModuloUD, relying on the
' shared g_Anno that AutoMUD sets first. CalcoloGiacenzaIniziale computes a stock balance from
' initial stocks, loads and unloads, and ReinizializzaMUD empties the header table and resets the
' counters.
Option Strict Off
Option Explicit On

Imports System.Text
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module MUDAutomatico

    ''' <summary>
    ''' Returns the stock for a waste at unit CodUL as initial stock plus loads minus unloads. The
    ''' waste is matched by its CODICE, so every RIFIUTI row sharing that code counts, not only
    ''' idRifiuto itself.
    ''' </summary>
    Public Function CalcoloGiacenzaIniziale(ByVal idRifiuto As Integer, ByRef sqlData As String, ByRef CodUL As Short, Optional ByRef Filtro As String = "") As Decimal

        Dim g_Rifiuto As New Rifiuto

        Dim Totale As Decimal
        Dim rsTemp As DAO.Recordset
        Dim SQL As String
        Dim iGiucen As Decimal
        Dim iGiucenIniziale As Decimal 'GIACENZA INIZIALE INTROTTE IN CONTO CORRENTE
        Dim TotScarico As Decimal
        Dim TotScarico_ConDestino As Decimal
        Dim TotCarico As Decimal
        Dim TotCarico_ConDestino As Decimal
        Dim CodiceRif As String = ""

        ' Resolves the reference to its code, because all the later queries filter on the code.
        SQL = "SELECT CODICE FROM RIFIUTI WHERE RIFERIMENTO = " & idRifiuto
        rsTemp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rsTemp.EOF Then
            CodiceRif = VariabiliCostanti.FunzioniArchivi.null2String(rsTemp.Fields("CODICE"))
        End If
        rsTemp.Close()


        ' Sums the initial stocks of all wastes with this code for the unit, limited to the year
        ' in the ANNO_COMP parameter. Embedded double quotes are doubled so the code stays a
        ' single Access string literal.
        SQL = "SELECT sum(ESISTENZE_INIZIALI.QUANTITA) as Tot" & _
            " FROM ESISTENZE_INIZIALI" & _
            " WHERE  ESISTENZE_INIZIALI.UNITA_LOCALE = " & CodUL & _
            " AND RIFIUTO IN (SELECT RIFERIMENTO " & _
            "FROM RIFIUTI " & _
            "WHERE CODICE = """ & Replace(CodiceRif, """", """""") & """) " & _
            " AND ANNO = " & VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

        rsTemp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, CType(0, DAO.RecordsetTypeEnum))
        ' A SUM without GROUP BY still returns one row when nothing matches, with a null total
        ' that null2Decimal handles. The RecordCount test covers an empty recordset.
        If rsTemp.RecordCount = 0 Then
            iGiucenIniziale = 0
        Else
            iGiucenIniziale = VariabiliCostanti.FunzioniArchivi.null2Decimal(rsTemp.Fields("Tot"))
        End If
        rsTemp.Close()


        ' Per waste reference, load rows (CARICO = -1, Access True) are split. QTA sums QUANTITA
        ' only where PESO_VERIFICA_DESTINO is 0, and TotDestino sums the destination weight, so
        ' each row counts once, either by quantity or by verified weight. These movement sums
        ' carry no year condition.
        SQL = "SELECT " & _
              "Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA],0)) AS QTA, " & _
              "Sum(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS TotDestino, " & _
              "RIGHE_MOVIMENTI.RIFIUTO as Rif " & _
              "FROM (REGISTRI INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA) AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO)) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO " & _
              "WHERE (((REGISTRI.UNITA_LOCALE)=" & CodUL & ") AND ((REGISTRI.CARICO)=-1) AND ((RIFIUTI.CODICE)=""" & Replace(CodiceRif, """", """""") & """)) " & _
              "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) " & _
              "GROUP BY REGISTRI.UNITA_LOCALE, REGISTRI.CARICO, RIGHE_MOVIMENTI.RIFIUTO "

        rsTemp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, CType(0, DAO.RecordsetTypeEnum))
        If rsTemp.RecordCount = 0 Then
            TotCarico = 0
            TotCarico_ConDestino = 0
        Else
            While Not rsTemp.EOF
                g_Rifiuto = New Rifiuto
                g_Rifiuto.Riferimento = CLng(VariabiliCostanti.FunzioniArchivi.null2Short(rsTemp.Fields("Rif")))
                If g_Rifiuto.Esiste Then
                End If

                ' Only the quantity part goes through GetQuantitaAsKg for the waste's unit of
                ' measure, while destination weights are added as stored. Example with a kg waste:
                ' rows of 100 with no destination weight and 50 with destination weight 48 give
                ' QTA 100 and TotDestino 48, so 148 after the merge below.
                TotCarico = TotCarico + g_Rifiuto.GetQuantitaAsKg(VariabiliCostanti.FunzioniArchivi.null2Decimal(rsTemp.Fields("Qta")))
                TotCarico_ConDestino = TotCarico_ConDestino + VariabiliCostanti.FunzioniArchivi.null2Decimal(rsTemp.Fields("TotDestino"))
                rsTemp.MoveNext()
            End While
            ' Destination weights are merged after the loop, since TotCarico_ConDestino
            ' accumulates across all references.
            TotCarico = TotCarico + TotCarico_ConDestino
        End If
        rsTemp.Close()

        'SEZIONE DI CALCOLO DEL TOT.SCARICHI


        SQL = "SELECT " & _
                  "Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA],0)) AS QTA, " & _
                  "Sum(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS TotDestino, " & _
                  "RIGHE_MOVIMENTI.RIFIUTO as Rif " & _
                  "FROM (REGISTRI INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA) AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO)) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO " & _
                  "WHERE (((REGISTRI.UNITA_LOCALE)=" & CodUL & ") AND ((REGISTRI.SCARICO)=-1) AND ((RIFIUTI.CODICE)=""" & Replace(CodiceRif, """", """""") & """)) " & _
                  "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) " & _
                  "GROUP BY REGISTRI.UNITA_LOCALE, REGISTRI.SCARICO, RIGHE_MOVIMENTI.RIFIUTO "


        ' Uses the same split as for loads, but over unloads (SCARICO = -1), and the result is
        ' subtracted.
        rsTemp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, CType(0, DAO.RecordsetTypeEnum))
        If rsTemp.RecordCount = 0 Then
            TotScarico = 0
            TotScarico_ConDestino = 0
        Else
            While Not rsTemp.EOF
                g_Rifiuto = New Rifiuto
                g_Rifiuto.Riferimento = CLng(VariabiliCostanti.FunzioniArchivi.null2Short(rsTemp.Fields("Rif")))
                If g_Rifiuto.Esiste Then
                End If
                TotScarico = TotScarico + g_Rifiuto.GetQuantitaAsKg(VariabiliCostanti.FunzioniArchivi.null2Decimal(rsTemp.Fields("Qta")))
                TotScarico_ConDestino = TotScarico_ConDestino + VariabiliCostanti.FunzioniArchivi.null2Decimal(rsTemp.Fields("TotDestino"))
                rsTemp.MoveNext()
            End While
            TotScarico = TotScarico + TotScarico_ConDestino
        End If
        rsTemp.Close()

        ' Example: initial 200, loads 150 and unloads 120 give 230. The result goes negative when
        ' unloads exceed the other two.
        iGiucen = iGiucenIniziale + TotCarico - TotScarico
        CalcoloGiacenzaIniziale = iGiucen

    End Function

    ''' <summary>
    ''' Builds or extends the MUD waste card for a unit that acts only as intermediary.
    ''' RifiutoProdotto is the destination weight of this year's movements where CodUL is
    ''' Intermediario or Intermediario_2, for the given waste reference, physical state and RAEE
    ''' category. DescStatoFisico hands the state's description back to the caller.
    ''' </summary>
    Sub AutoSchedaInt(ByRef CodiceMud As Integer, _
                      ByRef codiceRifiutoUL As Integer, _
                      ByRef CodiceEuropeo As String, _
                      ByRef StatoFisico As Short, _
                      ByVal IdCategoriaRAEE As Short, _
                      ByRef CodUL As Short, _
                      ByRef DescStatoFisico As String _
                     )
        Dim RifiutoProdotto As Decimal
        Dim sql As String
        Dim rstemp As DAO.Recordset
        Dim codicescheda As Integer
        Dim codicerif As Integer
        Dim progr As Short
        Dim TotRifUlNoTrasf As Decimal

        Dim iCaricatoNoTrasformato As Decimal

        ' The numeric state is turned into its description because RIGHE_MOVIMENTI stores the
        ' physical state as text.
        Dim Sfisico As String = Rifiuto.GetStatoFisicoFromID(StatoFisico)
        DescStatoFisico = Sfisico

        sql = "SELECT "
        sql += "SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        sql += "FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)  INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sql += "WHERE    RIFIUTO = " & codiceRifiutoUL & " "
        sql += "AND      RIGHE_MOVIMENTI.STATO_FISICO = '" & Replace(Sfisico, "'", "''") & "' "
        ' g_Anno must already be set by AutoMUD. A null RAEE category is compared as 0, so wastes
        ' without one match an IdCategoriaRAEE of 0.
        sql += "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        sql += "AND      (TESTATA_MOVIMENTI.Intermediario = " & CodUL & _
               " OR TESTATA_MOVIMENTI.Intermediario_2 = " & CodUL & ") "
        sql += "AND      iif(RIFIUTI.IDCategoriaRAEE is not null, RIFIUTI.IDCategoriaRAEE, 0) = " & IdCategoriaRAEE & " "
        sql += "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        ' Grouping is per unit of measure and state, so several rows can come back, and the loop
        ' below adds them all.
        sql += "GROUP BY RIFIUTI.UNITA_MISURA, RIGHE_MOVIMENTI.STATO_FISICO "
        sql += "HAVING   SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) > 0 " 'per non creare le schede con intermediario presente anche come quantità, quantità nulla
        rstemp = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        RifiutoProdotto = 0

        Do While Not rstemp.EOF
            ' Each group total is rounded to three decimals and formatted as text. The addition
            ' converts the text back to Decimal under Option Strict Off, so for example 12.34567
            ' becomes 12.346.
            RifiutoProdotto = RifiutoProdotto + VB6.Format(System.Math.Round(VariabiliCostanti.FunzioniArchivi.null2Decimal(rstemp.Fields("qta")), 3), "##,##0.000")
            rstemp.MoveNext()
        Loop
        rstemp.Close()
        rstemp = Nothing


        ' Cards are looked up within this MUD only. An exact match on code, state and RAEE
        ' category is edited in place, and otherwise a new card is added.
        rstemp = VariabiliCostanti.FunzioniDBMud.EseguiQuery("Select * from MUDSchedaRif where codicemud = " & CodiceMud, DAO.RecordsetTypeEnum.dbOpenDynaset)
        rstemp.FindFirst("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "' and statofisico = " & StatoFisico & " AND iif(IDCategoriaRAEE is not null, IDCategoriaRAEE, 0) = " & IdCategoriaRAEE)

        If rstemp.NoMatch Then
            ' For a known code with a new state or category, the progressive continues from the
            ' last matching card in recordset order: if that card has progr 2, the new one gets 3.
            ' A code not yet present in this MUD starts at 1.
            rstemp.FindLast("CodiceEuropeoRifiuto = '" & Replace(CodiceEuropeo, "'", "''") & "'")
            If rstemp.NoMatch Then
                rstemp.AddNew()
                ' New cards take the next CRIFMUD counter value, and the counter is saved at once
                ' so the following new card gets a different number.
                rstemp.Fields("CodiceSchedaRif").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("CRIFMUD") + 1
                VariabiliCostanti.FunzioniParametri.ScriviParametro("CRIFMUD", rstemp.Fields("CodiceSchedaRif"), False)
                progr = 1
            Else
                progr = rstemp.Fields("progr").Value + 1
                rstemp.AddNew()
                rstemp.Fields("CodiceSchedaRif").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("CRIFMUD") + 1
                VariabiliCostanti.FunzioniParametri.ScriviParametro("CRIFMUD", rstemp.Fields("CodiceSchedaRif"), False)
            End If
        Else
            rstemp.Edit()
            progr = rstemp.Fields("progr").Value
        End If

        rstemp.Fields("Intermediario").Value = True
        codicescheda = rstemp.Fields("CodiceSchedaRif").Value
        rstemp.Fields("CodiceEuropeoRifiuto").Value = CodiceEuropeo
        rstemp.Fields("StatoFisico").Value = StatoFisico
        rstemp.Fields("progr").Value = progr
        rstemp.Fields("CodiceMud").Value = CodiceMud
        ' The weight is added to what the card already holds, so repeated calls for the same code,
        ' state and category accumulate rather than overwrite.
        rstemp.Fields("RifiutoProdotto").Value = rstemp.Fields("RifiutoProdotto").Value + RifiutoProdotto
        rstemp.Fields("IDCategoriaRAEE").Value = IdCategoriaRAEE

        rstemp.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)

        rstemp.Close()
        rstemp = Nothing

        ' The card number and progressive are saved first, because both modules are built against
        ' them.
        AutoModuloUO(codicescheda, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
        AutoModuloUD(codicescheda, codiceRifiutoUL, progr, CodUL, DescStatoFisico)
    End Sub

    ''' <summary>
    ''' Returns True only when the run reaches the end. Every early exit jumps to ErrorHandler,
    ''' which restores the cursor and leaves the False result.
    ''' </summary>
    Function AutoMUD(ByRef idUL As Short, ByRef Anno As String) As Boolean
        Dim DB As New FrameDatabase

        AutoMUD = False
        'mud
        Dim rs As DAO.Recordset
        Dim sql As String
        Dim CodiceMud As Integer
        Dim i As Short
        Dim Sfisico As Short
        Dim Descr As String
        Dim SoloIntermediario As Boolean
        Dim ragione_sociale As String
        Dim sql2 As String
        Dim sql3 As String
        Dim rs3 As DAO.Recordset
        Dim CodiceEuro As String

        If idUL = 0 Then
            MsgBox("Errore nell' inserimento dell'unità locale", MsgBoxStyle.Exclamation)
            GoTo ErrorHandler
        End If

        ' Val yields 0 for non-numeric text, so both a missing year and a malformed one are
        ' rejected here.
        If Val(Anno) = 0 Then
            MsgBox("Errore nell'inserimento dell'anno", MsgBoxStyle.Exclamation)
            GoTo ErrorHandler
        End If

        ' g_Anno is shared with AutoSchedaInt, which filters movements by it.
        g_Anno = CShort(Anno)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        sql = "Select * from UNITA_LOCALI where RIFERIMENTO = " & idUL
        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, CType(0, DAO.RecordsetTypeEnum))

        ' A TIPO_Attivita of 5 sends every waste to AutoSchedaInt instead of AutoSchedaRif below.
        If rs.Fields("TIPO_Attivita").Value = 5 Then
            SoloIntermediario = True
        Else
            SoloIntermediario = False
        End If

        ragione_sociale = rs.Fields("NOME_INSEDIAMENTO").Value
        rs.Close()

        Dim sb1 As New StringBuilder
        If Not IsDbMudConsistente() Then
            sb1.AppendLine("Il database MUD risulta inconsistente rispetto al database corrente e la compilazione potrebbe fallire.")
            sb1.AppendLine("E' possibile reinizializzare il database MUD.")
            sb1.AppendLine("Continuare?")
            sb1.AppendLine()
            sb1.AppendLine("Si -> elimina i dati nel db MUD (reinizializzazione)")
            sb1.AppendLine("No -> tenta ugualmente la compilazione del MUD")
            sb1.AppendLine("Annulla -> annulla la compilazione del MUD corrente")
            ' Yes wipes the MUD headers and counters before continuing. No continues as is, and
            ' Cancel aborts with a False result.
            Select Case MsgBox(sb1.ToString(), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNoCancel, "Compilazione MUD - Attenzione")
                Case MsgBoxResult.Yes
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    ReinizializzaMUD()
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    GoTo ErrorHandler
            End Select
        End If

        ' The next MUD number is the CMUD counter plus one. A leftover header already using that
        ' number is deleted first.
        CodiceMud = VariabiliCostanti.FunzioniParametri.LeggiParametro("CMUD") + 1

        rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery("SELECT * FROM MUDRiassuntivo WHERE CODICEMUD = " & CodiceMud, DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rs.RecordCount > 0 Then
            rs.Delete()
        End If
        rs.Close()
        rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery("MUDRiassuntivo", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' An existing MUD for the same unit and year is replaced only if the user agrees, and
        ' refusing aborts the run.
        rs.FindFirst("CodiceUnitaLocale=" & idUL & " AND Anno='" & Anno & "'")

        If Not rs.NoMatch Then
            If MsgBox("Attenzione! Il Mud per l'unità locale" & vbCrLf & UCase(ragione_sociale) & vbCrLf & "è già stato elaborato. Si desidera elaborarlo nuovamente ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                rs.Delete()
            Else
                rs.Close()
                rs = Nothing
                GoTo ErrorHandler
            End If
        End If


        ' CMUD is written back only after the header row is saved, so an abort before this point
        ' leaves the counter unchanged.
        rs.AddNew()
        rs.Fields("CodiceMud").Value = CodiceMud
        rs.Fields("CodiceUnitaLocale").Value = idUL
        rs.Fields("Anno").Value = Anno
        rs.Fields("data").Value = Today
        rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        rs.Close()
        VariabiliCostanti.FunzioniParametri.ScriviParametro("CMUD", CodiceMud, False)

        rs = Nothing

        VariabiliCostanti.FunzioniDBMud.EnsureDatabase()
        VariabiliCostanti.FunzioniDatabase.EnsureDatabase()

        ' Stocks for the year are recalculated before any card is built.
        VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenze(Anno)


        'scheda riassuntiva
        sql = "SELECT DISTINCT RIFIUTI.CODICE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.STATO_FISICO, RIFIUTI.IDCategoriaRAEE "
        ' Collects each distinct waste reference, code, physical state and RAEE category moved in
        ' the year with this unit in any role. Cancelled forms are skipped, and so are
        ' classifications 2, 5 and 8, which are only checked later. Rows are ordered by code and
        ' state.
        sql += " FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) "
        sql += " INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        sql += " WHERE (RIFIUTI.Classificazione NOT IN (2,5,8)) "
        sql += " AND    YEAR([DATA_MOVIMENTO]) = " & Anno & " "
        sql += " AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Trasportatore = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Intermediario = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Intermediario_2 = " & idUL & ")) "
        sql += " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "
        sql += " ORDER BY RIFIUTI.CODICE, RIGHE_MOVIMENTI.STATO_FISICO "

        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        i = 1
        While Not rs.EOF
            ' The text state is upper-cased and trimmed before being mapped to its numeric id. A
            ' null field becomes an empty string through the concatenation.
            Descr = UCase(Trim(rs.Fields("Stato_Fisico").Value & ""))
            Sfisico = Rifiuto.GetStatoFisicoFromDescription(Descr)

            If SoloIntermediario Then
                ' A null reference is passed as -1 and a null RAEE category as 0, matching how the
                ' card queries treat a missing category.
                AutoSchedaInt(CodiceMud, _
                              Libreria.INullo(rs.Fields("Riferimento"), -1), _
                              Libreria.TNullo(rs.Fields("Codice")), _
                              Sfisico, _
                              CShort(Libreria.INullo(rs.Fields("IDCategoriaRAEE"), 0)), _
                              idUL, _
                              String.Empty _
                             )
            Else
                AutoSchedaRif(CodiceMud, _
                              Libreria.INullo(rs.Fields("Riferimento"), -1), _
                              Libreria.TNullo(rs.Fields("Codice")), _
                              Sfisico, _
                              CShort(Libreria.INullo(rs.Fields("IDCategoriaRAEE"), 0)), _
                              idUL, _
                              String.Empty _
                             )
            End If
            rs.MoveNext()
        End While
        rs.Close()
        rs = Nothing

        'RifiutiSolidiUrbani
        sql = "SELECT DISTINCTROW RIFIUTI.* "
        sql += " FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)"
        sql += " INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO"
        ' Movements of classifications 2, 5 and 8 are not written to any card. Their presence only
        ' triggers a warning to finish the MUD by hand.
        sql += " WHERE (RIFIUTI.Classificazione IN (2,5,8))"
        sql += " AND    YEAR([DATA_MOVIMENTO]) = " & Anno & " "
        sql += " AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Trasportatore = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Intermediario = " & idUL & ")"
        sql += " OR    (TESTATA_MOVIMENTI.Intermediario_2 = " & idUL & "))"
        sql += " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null)"
        sql += " ORDER BY RIFIUTI.CODICE"
        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        If Not rs.EOF Then

            ' The cursor is reset before the message so the user does not see a wait cursor while
            ' the message is open.
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox("Attenzione: sono presenti movimenti relativi a rifiuti solidi urbani. " & _
                   "E' necessario completare le informazioni per il Mud attraverso la " & _
                   "compilazione manuale dello stesso.")

        End If
        rs.Close()
        rs = Nothing


        AutoMUD = True

ErrorHandler:
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Function

    ''' <summary>
    ''' Always throws NotImplementedException, so callers must use AutoMUD.
    ''' </summary>
    Function AutoMUD_XML(ByRef idUL As Short, ByRef Anno As String) As Boolean
        Throw New NotImplementedException("Metodo AutoMUD_XML deprecato!")
    End Function

    ''' <summary>
    ''' Deletes every MUDRiassuntivo row and resets the CMUD, CRIFMUD and CANAMUD counters to 0, so
    ''' the next MUD and card numbers start again at 1. Any failure is reported to the user and not
    ''' rethrown, so AutoMUD continues either way.
    ''' </summary>
    Private Sub ReinizializzaMUD()
        Try
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            VariabiliCostanti.FunzioniDBMud.EseguiQueryNoRs("DELETE * FROM MUDRiassuntivo")
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CMUD", 0, False)
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CRIFMUD", 0, False)
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CANAMUD", 0, False)
        Catch ex As Exception
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            MsgBox("Si è verificato un errore durante l'inizializzazione del db MUD. Procedere manualmente.", MsgBoxStyle.Critical, "Errore inizializzazione database MUD")
        End Try
        ' The cursor is restored on both the success path and the error path.
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

End Module
