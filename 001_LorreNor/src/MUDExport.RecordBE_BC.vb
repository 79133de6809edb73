' Builds the semicolon-separated BE and BC lines of the MUD export from data read through DAO, and
' writes each to file number 10. Both functions follow one path: show a caption on the passed
' panel, loop over the MUDAnaliticoRif rows of one analytic record, and assemble a line whose
' header fields come from shared values (Anno, CodiceFiscaleUL, CodiceUL, Cod_Rifiuto). They then
' clear the caption and print. RecordBE adds quantities per destination R1 to R13 and a stock
' amount placed on an incoming or an outgoing side, while RecordBC adds a municipality code and
' the row's own quantity. The caller must set those shared values and open file number 10 before
' either function runs.
Imports LorreNor.VariabiliCostanti
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module MUDExport

    '*****************************************************************************************
    'Scrittura record tipo BE
    '*****************************************************************************************
    Function RecordBE(ByRef FormName As String, ByRef idSchedaRif As Integer, ByRef idMudAnal As Integer, ByRef UM As Short, ByRef lblMessaggio As System.Windows.Forms.Panel) As String

        Dim ModuloTariffario As New Comune
        Dim intIndex As Short
        Dim strCodice As String
        Dim Err_Tips As String
        Dim Qta_Parte1 As String
        Dim Qta_Parte2 As String
        Dim bRet As Boolean
        Dim rs As DAO.Recordset
        Dim rs_rifiuti As DAO.Recordset
        Dim strsql As String
        ' Set to False once, before the row loop, and never reset inside it. A positive R1–R12
        ' amount found on an earlier row therefore still counts when later rows decide whether to
        ' write R13.
        Dim flagSpecificaConferimento As Boolean = False
        ' Two stock sides of the BE line; the recovery check fills only one of them and the other
        ' stays zero.
        Dim VersoIN As Decimal
        Dim VersoOUT As Decimal

        Err_Tips = ""
        intIndex = 1
        ' The function name works only as the line buffer here. The explicit Return at the end
        ' hands back Err_Tips, so callers get the built line only through the file that Print
        ' writes.
        RecordBE = ""

        If FormName = "FRMMUD" Then
            ' Refresh repaints the panel at once, because the loop below runs on the UI thread and
            ' would otherwise block the update until the function ends.
            lblMessaggio.Text = "Record BE ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record BE ..."
            lblMessaggio.Refresh()
        End If

        'RECUPERO MUD ANALITICO RIFIUTI PER QUELLO ANALITICO RIFIUTI CODICE CORRENTE
        strsql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal

        ' A read-only snapshot of every analytic row for idMudAnal; the loop walks it once with
        ' MoveNext until EOF.
        rs = FunzioniDBMud.EseguiQuery(strsql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Qta_Parte1 = ""
        Qta_Parte2 = ""

        ' Each pass rebuilds RecordBE from "BE;", discarding what the previous row built.
        While Not rs.EOF

            ' The row's progr value is written twice in the header, at the fourth and the seventh
            ' field position, each time formatted to width 4.
            strCodice = rs.Fields.Item("progr").Value
            RecordBE = "BE;"
            RecordBE = RecordBE & FormatNumberToLength(Anno, 4) & ";"
            RecordBE = RecordBE & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            RecordBE = RecordBE & FormatStringToLength(CodiceUL, 15) & ";"
            RecordBE = RecordBE & FormatNumberToLength(strCodice, 4) & ";"
            RecordBE = RecordBE & FormatStringToLength(Cod_Rifiuto, 6) & ";"
            RecordBE = RecordBE & FormatNumberToLength(rs.Fields.Item("Progr").Value, 4) & ";"

            'STAMPA LE QUANTITA RELATIVE ALLE USCITE
            strsql = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta, sum(Giacenza) as TotGiacenza FROM MUDAnaliticoRif "
            ' The filter uses only idSchedaRif and the MG sheet, not the current row. Every pass
            ' therefore sums the same groups and gets the same destination amounts.
            strsql = strsql & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = ""MG"" "
            strsql = strsql & "GROUP BY CodiceSchedaRif, Scheda, Destino "

            ' Grouping on a fixed CodiceSchedaRif and Scheda leaves at most one row per Destino.
            ' Each FindFirst below searches from the first record, so the fields are appended in
            ' R1…R13 order whatever order the rows come in.
            rs_rifiuti = FunzioniDBMud.EseguiQuery(strsql, DAO.RecordsetTypeEnum.dbOpenDynaset)

            'Destino 1
            rs_rifiuti.FindFirst("destino = 'R1'")
            ' Each destination always adds exactly two fields. When a group is found with Qta > 0,
            ' the formatted pair is appended and the flag is set; a missing group or a
            ' non-positive sum gives the zero placeholder.
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    ' FormatQtaToLength takes a width of 7 integer and 3 decimal digits and fills
                    ' Qta_Parte1 and Qta_Parte2 through its ByRef arguments. Those become the
                    ' quantity and unit fields; its Boolean result is not checked.
                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    ' Placeholder pair: a literal zero quantity with a comma separator, followed
                    ' by the UM value the caller passed in.
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 2
            rs_rifiuti.FindFirst("destino = 'R2'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If


            'Destino 3
            rs_rifiuti.FindFirst("destino = 'R3'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If


            'Destino 4
            rs_rifiuti.FindFirst("destino = 'R4'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 5
            rs_rifiuti.FindFirst("destino = 'R5'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 6
            rs_rifiuti.FindFirst("destino = 'R6'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 7
            rs_rifiuti.FindFirst("destino = 'R7'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 8
            rs_rifiuti.FindFirst("destino = 'R8'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 9
            rs_rifiuti.FindFirst("destino = 'R9'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 10
            rs_rifiuti.FindFirst("destino = 'R10'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 11
            rs_rifiuti.FindFirst("destino = 'R11'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 12
            rs_rifiuti.FindFirst("destino = 'R12'")
            If Not rs_rifiuti.NoMatch Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then
                    flagSpecificaConferimento = True

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            'Destino 13
            rs_rifiuti.FindFirst("destino = 'R13'")
            ' R13 is filled only when no R1–R12 group had a positive sum, including earlier rows,
            ' since the flag is never reset. With R3 = 5 and R13 = 8, R13 is written as zeros;
            ' with only R13 = 8, its amount is formatted.
            If (Not rs_rifiuti.NoMatch) And (flagSpecificaConferimento = False) Then
                If rs_rifiuti.Fields.Item("Qta").Value > 0 Then

                    bRet = FormatQtaToLength(CDec(rs_rifiuti.Fields.Item("Qta").Value), UM, 7, 3, Qta_Parte1, Qta_Parte2)
                    RecordBE = RecordBE & Qta_Parte1 & ";"
                    RecordBE = RecordBE & Qta_Parte2 & ";"

                Else
                    RecordBE = RecordBE & "0000000,000;" & UM & ";"
                End If
            Else
                RecordBE = RecordBE & "0000000,000;" & UM & ";"
            End If

            ' Reads the final stock quantity for this local unit and waste code by joining the
            ' work table to RIFIUTI on the waste reference.
            strsql = "SELECT WRK_QUANTITA.QTA_FINALE AS TotGiacenza "
            strsql = strsql & "FROM WRK_QUANTITA INNER JOIN RIFIUTI ON WRK_QUANTITA.RIFIUTO = RIFIUTI.RIFERIMENTO "
            strsql = strsql & " WHERE WRK_QUANTITA.UNITA_LOCALE={0} AND RIFIUTI.CODICE=""{1}"" "

            ' CInt fails on a CodiceUL that is not numeric. Doubling embedded double quotes keeps
            ' the waste code inside the double-quoted SQL literal.
            strsql = String.Format(strsql, CInt(CodiceUL), Replace(Cod_Rifiuto, """", """"""))

            ' This query runs through VariabiliCostanti.FunzioniDatabase, not through
            ' FunzioniDBMud as the other queries do.
            Dim rsGiacenza As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strsql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            If Not rsGiacenza.EOF Then
                ' The stored quantity is divided by 1000, so 2500 becomes 2.5. The result is kept
                ' in the string Qta_Parte1 and converted back to Decimal when it is assigned to a
                ' side.
                Qta_Parte1 = CDec(rsGiacenza.Fields.Item("TotGiacenza").Value) / 1000
            Else
                ' With no matching stock row, both sides end up as zero.
                Qta_Parte1 = 0
            End If
            rsGiacenza.Close()
            rsGiacenza = Nothing

            ' se il rifiuto è stato inviato a recupero compilo il verso 
            ' della giacenza positiva, altrimenti quello della giacenza negativa

            If Rifiuto.IsMostlySentToRecovery(Rifiuto.GetIDFromCER(Cod_Rifiuto), CodiceUL) Then
                VersoIN = Qta_Parte1
                VersoOUT = 0
            Else
                VersoIN = 0
                VersoOUT = Qta_Parte1
            End If

            ' Negative stock is clamped, so a value of -1.2 writes zero on both sides rather than
            ' a negative field.
            If VersoIN < 0 Then VersoIN = 0
            If VersoOUT < 0 Then VersoOUT = 0

            ' The format pads to seven integer digits and three decimals, so 2.5 is written as
            ' 0000002 followed by the decimal separator and 500. The unit field after each side is
            ' always the literal 2.
            RecordBE = RecordBE & VB6.Format(VersoIN, "000000#.000") & ";"
            RecordBE = RecordBE & "2;"

            RecordBE = RecordBE & VB6.Format(VersoOUT, "000000#.000") & ";"
            RecordBE = RecordBE & "2;"

            ' The destination recordset is reopened on every row, so it is closed here before the
            ' next pass.
            rs_rifiuti.Close()
            rs_rifiuti = Nothing
            intIndex = intIndex + 1

            rs.MoveNext()
        End While

        rs.Close()
        rs = Nothing


        If FormName = "FRMMUD" Then
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If


        ' Print runs once, after the loop, so the file receives the line built for the last row
        ' read. With no rows it receives only the carriage return. vbCr is the only terminator and
        ' no line feed is added.
        Print(10, RecordBE & vbCr)
        ' Err_Tips is never changed after its initial empty assignment, so the returned text is
        ' always empty.
        Return Err_Tips

    End Function

    '*****************************************************************************************
    'Scrittura record tipo  BC
    '*****************************************************************************************
    Function RecordBC(ByRef FormName As String, ByRef idMudAnal As Integer, ByRef Index As Short, ByRef UM As Short, ByRef lblMessaggio As System.Windows.Forms.Panel) As String

        ' Used here only as a holder for the municipality code of the current row.
        Dim ModuloTariffario As New Comune
        Dim Err_Tips As String
        Dim intIndex As Short
        Dim Qta_Parte1 As String
        Dim Qta_Parte2 As String
        Dim squantita As Decimal
        Dim bRet As Boolean
        Dim rs As DAO.Recordset
        Dim strsql As String

        Err_Tips = ""
        intIndex = 1
        RecordBC = ""

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = "Record BC ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record BC ..."
            lblMessaggio.Refresh()
        End If

        'RECUPERO MUD ANALITICO RIFIUTI PER QUELLO ANALITICO RIFIUTI CODICE CORRENTE
        strsql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal
        ' Same snapshot of the analytic rows for idMudAnal as in RecordBE. Each row yields one
        ' rebuilt BC line.
        rs = FunzioniDBMud.EseguiQuery(strsql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Qta_Parte1 = ""
        Qta_Parte2 = ""

        While Not rs.EOF
            RecordBC = "BC;"
            RecordBC = RecordBC & FormatNumberToLength(Anno, 4) & ";"
            RecordBC = RecordBC & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            RecordBC = RecordBC & FormatStringToLength(CodiceUL, 15) & ";"
            RecordBC = RecordBC & FormatNumberToLength(rs.Fields.Item("progr").Value, 4) & ";"
            RecordBC = RecordBC & FormatStringToLength(Cod_Rifiuto, 6) & ";"
            ' Index comes from the caller and is the same for every row; the local counter
            ' intIndex never reaches the output.
            RecordBC = RecordBC & FormatNumberToLength(Index, 5) & ";"

            Dim f As DAO.Field
            f = rs.Fields.Item("Comune")
            ' TNullo turns the field into text before trimming, so a null or all-blank Comune
            ' takes the zero branch.
            If Trim(Libreria.TNullo(f)) <> "" Then
                ModuloTariffario.Codice = rs.Fields.Item("Comune").Value
                ' The code is split into its first three and last three characters, so "015146"
                ' gives "015" and "146". A shorter code makes the two halves overlap, and a longer
                ' one drops its middle characters.
                RecordBC = RecordBC & FormatNumberToLength(Left(ModuloTariffario.Codice, 3), 3) & ";"
                RecordBC = RecordBC & FormatNumberToLength(Right(ModuloTariffario.Codice, 3), 3) & ";"
            Else
                ' Both parts of the municipality code fall back to "0", formatted to width 3.
                RecordBC = RecordBC & FormatNumberToLength("0", 3) & ";"
                RecordBC = RecordBC & FormatNumberToLength("0", 3) & ";"
            End If

            ' Fixed literal field 2, written before the quantity pair.
            RecordBC = RecordBC & "2;"

            ' UM is a ByRef argument and is overwritten from the row, with the stored unit plus
            ' one, so 0 becomes 1. After the call the caller holds the value from the last row
            ' read.
            UM = rs.Fields.Item("unitamisura").Value + 1

            ' Only a positive quantity is formatted. Zero or negative quantities give the
            ' placeholder pair with the UM just read from this row.
            If rs.Fields.Item("Quantita").Value > 0 Then
                squantita = rs.Fields.Item("Quantita").Value
                bRet = FormatQtaToLength(squantita, UM, 7, 3, Qta_Parte1, Qta_Parte2)
                RecordBC = RecordBC & Qta_Parte1 & ";"
                RecordBC = RecordBC & Qta_Parte2 & ";"
            Else
                RecordBC = RecordBC & "0000000,000;" & UM & ";"
            End If

            intIndex = intIndex + 1
            rs.MoveNext()
        End While

        rs.Close()
        rs = Nothing

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If

        ' As in RecordBE, this single Print after the loop writes the line built for the final
        ' row, ended by a carriage return only.
        Print(10, RecordBC & vbCr)

        Return Err_Tips
    End Function


End Module
