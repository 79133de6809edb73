' Writes one semicolon-separated "IF" record for a waste sheet to the export file that is open as
' file number 10. RecordIF_IMB first reads the sheet's European waste code from the MUD database
' and uses it to look up the matching reference in the main Rifiuti table. It then builds a line
' from module-level values (Anno, CodiceFiscaleUL, CodiceUL), the quantities totalled per
' destination code R1 to R13, and an initial stock figure. The opening stock is placed in one of
' two slots, chosen by Rifiuto.IsMostlySentToRecovery. Progress is shown on the passed Panel while
' it runs.
Partial Module MUDExport


    ''' <summary>
    ''' The caller must already have file number 10 open, because every record is written with
    ''' Print(10, ...). The function has no Return statement of its own.
    ''' </summary>
    Private Function RecordIF_IMB(ByVal FormName As String, ByVal idSchedaRif As Integer, ByVal lblMessaggio As Panel) As String

        Dim Comune As New Comune
        Dim Progressivo As Short
        Dim TestoTracciato As String
        Dim RecordSet As DAO.Recordset
        Dim RecordSetDati As DAO.Recordset
        Dim SQL As String
        Dim CodiceEuropeo As String

        Dim Operazione As Boolean
        Dim CodiceLer As Integer
        Dim Comp5 As Integer

        ' The sheet row must exist: reading a field from an empty DAO recordset raises an error,
        ' so an unknown idSchedaRif stops the export here.
        SQL = "SELECT * FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        RecordSetDati = VariabiliCostanti.FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        CodiceEuropeo = RecordSetDati.Fields("codiceeuropeorifiuto").Value
        RecordSetDati.Close()

        ' Single quotes in the code are doubled so the value stays a valid SQL string literal. The
        ' lookup goes to the main database (FunzioniDatabase), not the MUD one, and expects at
        ' least one Rifiuti row for this code.
        SQL = "SELECT RIFERIMENTO FROM Rifiuti WHERE codice = '" & Replace(CodiceEuropeo, "'", "''") & "'"
        RecordSetDati = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, CType(0, DAO.RecordsetTypeEnum))
        ' CodiceLer is the Rifiuti reference, not the European code. It is used only for the stock
        ' calculation and the recovery test further down.
        CodiceLer = RecordSetDati.Fields("RIFERIMENTO").Value()
        RecordSetDati.Close()

        ' The sequence number starts at 1 and goes up by one for each record written by the loop.
        Progressivo = 1
        TestoTracciato = ""
        ' Refresh forces the panel to repaint at once, so the status shows even though the export
        ' keeps the UI thread busy.
        lblMessaggio.Text = "Record IF-IMB ..."
        lblMessaggio.Refresh()

        ' Both grouping columns are fixed by the WHERE clause, so this returns one row when the
        ' sheet has any MG-IMB analytic rows and none otherwise. The loop below therefore writes
        ' either a single record or nothing.
        SQL = "SELECT CodiceSchedaRif, Scheda FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda = ""MG-IMB""  GROUP BY CodiceSchedaRif, Scheda "
        RecordSetDati = VariabiliCostanti.FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Dim CarattereSegno As String = ""
        Dim QuantitaSegno As String = ""
        While Not RecordSetDati.EOF
            ' Comp5 is reset to 1 before each record. It is passed to FormatQtaToLength and is
            ' also written literally as 1 in every zero placeholder.
            Comp5 = 1
            ' The five fixed-width key fields follow the "IF" tag, in order: year (4), fiscal code
            ' (16), unit code (15), European code (6) and progressive (5).
            TestoTracciato = "IF;"
            'Comp1: Identificazione anno
            TestoTracciato = TestoTracciato & FormatNumberToLength(Anno, 4) & ";"
            'Comp2: Codice Fiscale
            TestoTracciato = TestoTracciato & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            'Comp3: Identificazione UL
            TestoTracciato = TestoTracciato & FormatStringToLength(CodiceUL, 15) & ";"
            'Comp4: Codice Europeo
            TestoTracciato = TestoTracciato & FormatStringToLength(CodiceEuropeo, 6) & ";"
            'Comp5: Numero progressivo
            TestoTracciato = TestoTracciato & FormatNumberToLength(Progressivo, 5) & ";"

            ' Quantities are summed per Destino, so each destination code has at most one row
            ' holding its totals for this sheet.
            SQL = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta, sum(Giacenza) as TotGiacenza FROM MUDAnaliticoRif "
            SQL = SQL & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = ""MG-IMB"" "
            SQL = SQL & "GROUP BY CodiceSchedaRif, Scheda, Destino "
            ' This recordset is reopened and closed on every pass of the loop. Each FindFirst
            ' below searches it from the start, so the R blocks do not depend on the order of the
            ' rows.
            RecordSet = VariabiliCostanti.FunzioniDBMud.EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

            'Comp6 R1
            RecordSet.FindFirst("destino = 'R1'")
            ' Every destination block appends exactly two fields, whichever branch runs. The
            ' record therefore always has the same column count for R1 to R13, whether a
            ' destination is missing, zero or positive.
            If Not RecordSet.NoMatch Then
                ' Only a positive total is formatted. A zero or negative sum is written as the
                ' placeholder, just like a missing destination.
                If RecordSet.Fields("Qta").Value > 0 Then
                    ' The widths 7 and 3 give the same shape as the placeholder literal: seven
                    ' integer digits, a comma and three decimals. The formatted text comes back
                    ' through CarattereSegno and QuantitaSegno.
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    ' For example, with Comp5 = 1 this appends "0000000,000;1;".
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            'Comp7 R2
            RecordSet.FindFirst("destino = 'R2'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            ' From R3 on the blocks have no Comp label, but they follow the same numbering as R1
            ' and R2 (Comp6, Comp7, and so on).
            RecordSet.FindFirst("destino = 'R3'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R4'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R5'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R6'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R7'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R8'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R9'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R10'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R11'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R12'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            RecordSet.FindFirst("destino = 'R13'")
            If Not RecordSet.NoMatch Then
                If RecordSet.Fields("Qta").Value > 0 Then
                    Operazione = FormatQtaToLength(RecordSet.Fields("Qta").Value, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                    TestoTracciato = TestoTracciato & CarattereSegno & ";"
                    TestoTracciato = TestoTracciato & QuantitaSegno & ";"
                Else
                    TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
                End If
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If

            ' Giacenza is worked out from the reference code and unit. The extra filter limits
            ' movements to dates on or before 31 December of Anno.
            Dim Giacenza As Decimal
            'giacenza iniziale
            Giacenza = MUDAutomatico.CalcoloGiacenzaIniziale(CodiceLer, " AND DATA_MOVIMENTO <= #31/12/" & Anno & "#", CodiceUL, "")

            'Comp. 8-9 Giacenze iniziali (kg)
            Dim GiacenzaInizialeDeposito As Decimal = 0 : Dim GiacenzaInizialeRecupero As Decimal = 0
            'determina se destinato prevalentemente a recupero o smaltimento
            If Rifiuto.IsMostlySentToRecovery(CodiceLer, CodiceUL) Then
                ' When IsMostlySentToRecovery is true, the whole stock goes in the first of the
                ' two fields and the second is zero.
                GiacenzaInizialeDeposito = Giacenza : GiacenzaInizialeRecupero = 0
            Else
                ' Otherwise the whole stock goes in the second field, so exactly one of the two
                ' slots can be non-zero.
                GiacenzaInizialeDeposito = 0 : GiacenzaInizialeRecupero = Giacenza
            End If

            ' A stock of zero or less is written as the placeholder, with the same rule as the
            ' destination totals.
            If GiacenzaInizialeDeposito > 0 Then
                Operazione = FormatQtaToLength(GiacenzaInizialeDeposito, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                TestoTracciato = TestoTracciato & CarattereSegno & ";"
                TestoTracciato = TestoTracciato & QuantitaSegno & ";"
            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If
            If GiacenzaInizialeRecupero > 0 Then
                Operazione = FormatQtaToLength(GiacenzaInizialeRecupero, Comp5, 7, 3, CarattereSegno, QuantitaSegno)
                TestoTracciato = TestoTracciato & CarattereSegno & ";"
                TestoTracciato = TestoTracciato & QuantitaSegno & ";"

            Else
                TestoTracciato = TestoTracciato & "0000000,000;" & Comp5 & ";"
            End If


            ' The per-destination recordset is closed here, before the next pass opens a new one.
            RecordSet.Close() : RecordSet = Nothing

            ' TestoTracciato always starts with "IF;" inside the loop, so this check always passes
            ' and each pass writes one line.
            If TestoTracciato <> "" Then
                ' Each line ends with a carriage return only (vbCr), with no line feed.
                Print(10, TestoTracciato & vbCr)
            End If
            Progressivo = Progressivo + 1
            ' Moving the outer recordset ends the loop. Because of the GROUP BY, this is normally
            ' reached once.
            RecordSetDati.MoveNext()
        End While

        ' Runs whether or not the loop wrote anything, so the outer recordset is released even
        ' when there are no MG-IMB rows.
        RecordSetDati.Close()
        RecordSetDati = Nothing
        ' Clears the status text shown during the export.
        lblMessaggio.Text = ""
        lblMessaggio.Refresh()

    End Function

End Module
