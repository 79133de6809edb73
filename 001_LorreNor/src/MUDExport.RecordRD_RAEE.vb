' Writes the RD lines of the DR-RAEE section of an export file, one group per local unit that has
' analytic waste rows for the given waste sheet. The method reads the sheet's European waste code
' once, then walks the analytic rows grouped by local unit and, for each unit, emits one line per
' distinct first letter found in the destination codes. Each line combines module-level values
' (Anno, CodiceFiscaleUL, CodiceUL), the unit's registry data from the main database and the
' per-destination quantity totals from the MUD database. Lines are written with Print to file
' number 10, so that file must already be open for output before the call.
Partial Module MUDExport

    ''' <summary>
    ''' idSchedaRif selects both the sheet row and its analytic rows; tipoScheda is written
    ''' verbatim; idCategoriaRAEE goes through GetCategoriaRAEE_MUD; lblMessaggio only receives
    ''' progress text.
    ''' </summary>
    Private Sub RecordRD_RAEE(ByVal idSchedaRif As Integer, _
                             ByVal tipoScheda As String, _
                             ByVal idCategoriaRAEE As Integer, _
                             ByVal lblMessaggio As System.Windows.Forms.Panel)

        Dim CodiceCategoriaRaee As String

        Dim codUnita As Integer

        Dim var As String = ""

        Dim i As Integer

        Dim j As Integer

        Dim numrecord As Integer

        Dim haR As Boolean

        Dim coda() As Decimal

        Dim rs As DAO.Recordset

        Dim rsdes As DAO.Recordset

        Dim rsdest As DAO.Recordset

        Dim rsQ As DAO.Recordset

        Dim sql As String

        Dim block As Boolean

        Dim ospite As Boolean

        Dim sud1 As String = ""

        Dim sud2 As String = ""

        Dim contarecord As Integer = 0

        Dim comuneUL As New Comune

        Dim Destino As String

        Dim Quantita As Decimal

        CodiceCategoriaRaee = ""

        Dim indice As String

        Dim res As String

        Dim camp() As Decimal, camp1() As Decimal

        Cursor.Current = Cursors.WaitCursor

        ' Only the first row of the sheet is read; if no row matches, reading the field on an
        ' empty recordset raises a DAO error.
        sql = "SELECT * FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        rsQ = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        CodiceCategoriaRaee = rsQ("codiceeuropeorifiuto").Value

        rsQ.Close()

        'Ciclo sulle unità locali
        sql = "SELECT UnitaLocale, Max(CeeCod) as CeeCodMax, sum(Quantita) as SumQta " & _
              " FROM MUDAnaliticoRif " & _
              " WHERE CodiceSchedaRif=" & idSchedaRif & _
              " AND Scheda='DR-RAEE'" & _
              " GROUP BY UnitaLocale "

        ' One row per local unit; CeeCodMax and SumQta from this row are reused in every line
        ' written for that unit.
        rsQ = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rsQ.EOF
            ' The loop runs on the UI thread, so Refresh forces the progress text to repaint
            ' before the slow queries below.
            lblMessaggio.Text = "Record RD " & (contarecord + 1) & " ..."
            lblMessaggio.Refresh()

            codUnita = CInt(rsQ.Fields("Unitalocale").Value)

            ' Collects the distinct first letters of the destination codes; for example, rows with
            ' R1, R13 and D1 yield "R" and "D".
            sql = "SELECT DISTINCT left(Destino ,1)  FROM MUDAnaliticoRif " & _
                    " WHERE CodiceSchedaRif=" & idSchedaRif & _
                    " AND Scheda='DR-RAEE'" & _
                    " AND UnitaLocale=" & codUnita & _
                    " AND Destino is not null"

            rsdest = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' A DAO snapshot's RecordCount is only complete after moving to the last row, so
            ' MoveLast comes first and MoveFirst rewinds for the scan.
            If Not rsdest.EOF Then rsdest.MoveLast()
            numrecord = rsdest.RecordCount
            haR = False
            If numrecord > 0 Then rsdest.MoveFirst()
            Do While Not rsdest.EOF
                If CStr(rsdest.Fields(0).Value) = "R" Then haR = True
                rsdest.MoveNext()
            Loop
            rsdest.Close()

            ' One line per distinct letter: with "R" and "D", pass 1 writes the R amounts and pass
            ' 2 the D amounts; with only "D", or only "R", there is a single pass; with no
            ' non-null destination, the unit writes nothing.
            For i = 1 To numrecord

                contarecord = contarecord + 1

                ' Fields are joined by semicolons, each padded to a fixed width by the Format
                ' helpers.
                var = "RD" & ";"
                var = var & FormatNumberToLength(Anno, 4) & ";"

                var = var & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                var = var & FormatStringToLength(CodiceUL, 15) & ";"
                var = var & tipoScheda & ";"

                var = var & FormatNumberToLength(FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"
                var = var & FormatStringToLength(CodiceCategoriaRaee, 6) & ";"
                ' contarecord is written as the record's 5-digit progressive number.
                var = var & FormatNumberToLength(contarecord, 5) & ";"

                'Estraggo unita locale di riferimento
                sql = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*" & _
                  " FROM (AziendE INNER JOIN UNITA_LOCALI ON  AziendE.Azienda = UNITA_LOCALI.Azienda) " & _
                  " WHERE UNITA_LOCALI.RIFERIMENTO = " & codUnita

                ' The unit's registry comes from the main database, not the MUD one; if several
                ' rows match, only the first is used.
                rs = FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If Not rs.EOF Then
                    var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("Codice_Fiscale")), 16) & ";"

                    var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("Ragione_sociale")), 60) & ";"

                    ' An empty nation or ITALIA counts as a domestic unit; the ISTAT code is split
                    ' into its first and last three characters, so "015146" gives "015" and "146".
                    If FunzioniArchivi.null2String(rs("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(rs("UNITA_LOCALI.Nazione"))) = "ITALIA" Then

                        comuneUL.Descrizione = FunzioniArchivi.null2String(rs("UNITA_LOCALI.comune"))
                        comuneUL.Codice = FunzioniArchivi.null2String(rs("ISTAT_COMUNE"))

                        var = var & FormatNumberToLength(Left(comuneUL.Codice, 3), 3) & ";"
                        var = var & FormatNumberToLength(Right(comuneUL.Codice, 3), 3) & ";"
                        var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("UNITA_LOCALI.Indirizzo")), 30) & ";"
                        var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                        var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("UNITA_LOCALI.CAP")), 5) & ";"
                    Else
                        'ospite

                        var = var & FormatNumberToLength(0, 3) & ";"
                        var = var & FormatNumberToLength(0, 3) & ";"
                        var = var & FormatStringToLength(" ", 30) & ";"
                        var = var & FormatStringToLength(" ", 6) & ";"
                        var = var & FormatStringToLength(" ", 5) & ";"

                    End If
                    ' indice is reset to 1 before each quantity; when the amount is not positive,
                    ' the literal zero amount is written followed by this 1.
                    indice = 1

                    ' The unit's total quantity is repeated unchanged on every pass; when
                    ' positive, the amount and its second field are the sud1 and sud2 values left
                    ' by FormatQtaToLength with 7 integer and 3 decimal places.
                    If rsQ("SumQta").Value > 0 Then
                        block = FormatQtaToLength(FunzioniArchivi.null2Decimal(rsQ("SumQta")), indice, 7, 3, sud1, sud2)
                        var = var & sud1 & ";" & sud2 & ";"
                    Else
                        var = var & "0000000,000" & ";" & indice & ";"
                    End If

                    ' The nation test is repeated here because the nation and CeeCodMax fields
                    ' follow the quantity; domestic units get blanks of 20 and 6 characters
                    ' instead.
                    If FunzioniArchivi.null2String(rs("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(rs("UNITA_LOCALI.Nazione"))) = "ITALIA" Then
                        var = var & Space(20) & ";"
                        var = var & Space(6) & ";"
                        ospite = False
                    Else
                        var = var & FormatStringToLength(FunzioniArchivi.null2String(rs("UNITA_LOCALI.Nazione")), 20) & ";"
                        var = var & FormatStringToLength(TNullo(rsQ("CeeCodMax")), 6) & ";"
                        ospite = True
                    End If

                    rs.Close()
                    rs = Nothing

                    ' Destination totals are re-read on each pass, grouped by the full destination
                    ' code.
                    sql = "SELECT Destino, sum(Quantita) as SumQta " & _
                          " FROM MUDAnaliticoRif" & _
                          " WHERE CodiceSchedaRif=" & idSchedaRif & _
                          " AND Scheda='DR-RAEE'" & _
                          " AND UnitaLocale=" & codUnita & _
                          " GROUP BY Destino "
                    rsdes = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                    ' ReDim gives fresh zeroed arrays on every pass, so codes the unit lacks write
                    ' as zero; slots 0 to 14 hold codes 1 to 15, and codes outside R1–R15 and
                    ' D1–D15 match no Case and are dropped.
                    ReDim camp1(14)
                    ReDim camp(14)

                    Do While Not rsdes.EOF

                        Destino = FunzioniArchivi.null2String(rsdes("Destino"))
                        Quantita = rsdes("SumQta").Value

                        Select Case Destino

                            Case "R1"
                                camp1(0) = Quantita
                            Case "R2"
                                camp1(1) = Quantita
                            Case "R3"
                                camp1(2) = Quantita
                            Case "R4"
                                camp1(3) = Quantita
                            Case "R5"
                                camp1(4) = Quantita
                            Case "R6"
                                camp1(5) = Quantita
                            Case "R7"
                                camp1(6) = Quantita
                            Case "R8"
                                camp1(7) = Quantita
                            Case "R9"
                                camp1(8) = Quantita
                            Case "R10"
                                camp1(9) = Quantita
                            Case "R11"
                                camp1(10) = Quantita
                            Case "R12"
                                camp1(11) = Quantita
                            Case "R13"
                                camp1(12) = Quantita
                            Case "R14"
                                camp1(13) = Quantita
                            Case "R15"
                                camp1(14) = Quantita

                            Case "D1"
                                camp(0) = Quantita
                            Case "D2"
                                camp(1) = Quantita
                            Case "D3"
                                camp(2) = Quantita
                            Case "D4"
                                camp(3) = Quantita
                            Case "D5"
                                camp(4) = Quantita
                            Case "D6"
                                camp(5) = Quantita
                            Case "D7"
                                camp(6) = Quantita
                            Case "D8"
                                camp(7) = Quantita
                            Case "D9"
                                camp(8) = Quantita
                            Case "D10"
                                camp(9) = Quantita
                            Case "D11"
                                camp(10) = Quantita
                            Case "D12"
                                camp(11) = Quantita
                            Case "D13"
                                camp(12) = Quantita
                            Case "D14"
                                camp(13) = Quantita
                            Case "D15"
                                camp(14) = Quantita
                        End Select

                        rsdes.MoveNext()

                    Loop

                    rsdes.Close()
                    ' When the unit has R destinations the first pass writes R1–R13 from camp1;
                    ' any other pass writes D1–D13 from camp; each amount is followed by its R or D marker.
                    For j = 0 To 12

                        ' The R amounts are used only on the first pass and only when some
                        ' destination starts with R; every other pass, including a unit with no R
                        ' at all, uses the D amounts.
                        If i = 1 And haR Then

                            Quantita = camp1(j)
                            res = "R;"

                        Else

                            Quantita = camp(j)
                            res = "D;"

                        End If

                        ' Same zero rule as the total: a non-positive amount writes "0000000,000"
                        ' and indice 1.
                        indice = 1
                        If Quantita > 0 Then
                            block = FormatQtaToLength(Quantita, indice, 7, 3, sud1, sud2)
                            var = var & sud1 & ";" & sud2 & ";"

                        Else
                            var = var & "0000000,000" & ";" & indice & ";"
                        End If

                        var = var & res

                    Next

                    indice = 1
                    ' The two trailing fields take slots 13 and 14 from camp1 on the R pass and
                    ' from camp on the D pass.
                    coda = If(i = 1 And haR, camp1, camp)
                    ' Slot 13 holds code 14 and slot 14 holds code 15, written after the thirteen
                    ' paired fields without an R or D marker.
                    If coda(13) > 0 Then
                        block = FormatQtaToLength(coda(13), indice, 7, 3, sud1, sud2)
                        var = var & sud1 & ";" & sud2 & ";"
                    Else
                        var = var & "0000000,000" & ";" & indice & ";"
                    End If

                    If coda(14) > 0 Then
                        block = FormatQtaToLength(coda(14), indice, 7, 3, sud1, sud2)
                        var = var & sud1 & ";" & sud2 & ";"
                    Else
                        var = var & "0000000,000" & ";" & indice & ";"
                    End If

                Else
                    ' A unit with no registry row stops the whole export; lines already printed
                    ' for earlier units stay in the file.
                    Throw New Exception("Record RD, modulo DR-RAEE. Anagrafica inesistente, codice Unità Locale: " & codUnita)
                End If

                ' Each finished line is written to file number 10 and ended with a carriage return
                ' only.
                If var <> "" Then

                    Print(10, var & vbCr)

                End If

            Next

            ' Advancing here after all passes means every line of a unit is written before the
            ' next unit's progress text appears.
            rsQ.MoveNext()

        Loop

        ' Closing the unit recordset ends the RD section for this sheet.
        rsQ.Close()
        rsQ = Nothing


    End Sub
End Module
