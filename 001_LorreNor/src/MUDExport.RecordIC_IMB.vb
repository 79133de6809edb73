' Writes one semicolon-separated IC record to file number 10 for each packaging row of an analytic
' MUD entry, showing progress on a panel while it runs. For each MUDAnaliticoRif row matching
' idMudAnal it appends shared header fields, then looks up the referenced local unit joined with
' its company. When the unit is found, the address, quantity, foreign-destination and category
' fields depend on whether the sheet is RT-IMB or TE-IMB and whether the unit's nation is blank or
' ITALIA. When no unit is found, fixed blank and zero placeholders fill the same positions. Anno,
' CodiceFiscaleUL, CodiceUL and Cod_Rifiuto are read from outside the method, and file 10 must
' already be open before the call.
Imports Microsoft.VisualBasic.Compatibility

Partial Module MUDExport

    ''' <summary>
    ''' Both branches of the local-unit lookup append thirteen fields after the seven header fields,
    ''' so every record keeps the same column positions whatever data is found.
    ''' </summary>
    Private Function RecordIC_IMB(ByVal FormName As String, ByVal idMudAnal As Integer, ByVal Index As Short, ByVal UM As Short, ByVal lblMessaggio As Panel) As String
        Dim oComune As New Comune

        Dim bValido As Boolean
        Dim bNazione As Boolean = False

        Dim nRiga As Short = 1
        Dim RecordPrecedente As String = ""

        Dim dsUL As DAO.Recordset

        '*********************************************
        '   IMBALLAGGI
        '*********************************************
        lblMessaggio.Text = "Record IC ..."
        ' Refresh repaints the panel at once, so the text shows even though the loop below does
        ' not hand control back to the message loop.
        lblMessaggio.Refresh()
        Dim SqlString As String = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal
        ' A snapshot is a static read-only copy of the rows; the loop only reads it and steps
        ' forward with MoveNext.
        Dim dsRifiuti As DAO.Recordset = VariabiliCostanti.FunzioniDBMud.EseguiQuery(SqlString, CType(DAO.RecordsetTypeEnum.dbOpenSnapshot, DAO.RecordsetTypeEnum))
        Dim UMs As String = ""
        Dim UMm As String = ""
        ' Declared outside the loop, so a value set for one row is still there for the next.
        Dim nCatImb As Integer
        While Not dsRifiuti.EOF

            ' The record is built up here and then printed and cleared at the end of each pass, so
            ' one row never leaks into the next.
            RecordPrecedente &= "IC;"
            RecordPrecedente &= FormatNumberToLength(Anno, 4) & ";"
            RecordPrecedente &= FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            RecordPrecedente &= FormatStringToLength(CodiceUL, 15) & ";"
            RecordPrecedente &= FormatStringToLength(Cod_Rifiuto, 6) & ";"
            RecordPrecedente &= FormatStringToLength(CStr(dsRifiuti.Fields("Scheda").Value), 2) & ";"
            ' Index comes from the caller and is the same for every row written by this call.
            RecordPrecedente &= FormatNumberToLength(CStr(Index), 5) & ";"

            ' Each row's Unitalocale value selects its local unit by RIFERIMENTO, through a
            ' different query helper from the one that read the rows.
            SqlString = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.* FROM (AziendE INNER JOIN UNITA_LOCALI ON " & _
                        " AziendE.Azienda = UNITA_LOCALI.Azienda)  WHERE UNITA_LOCALI.RIFERIMENTO = " & dsRifiuti.Fields("Unitalocale").Value
            dsUL = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SqlString, CType(DAO.RecordsetTypeEnum.dbOpenSnapshot, DAO.RecordsetTypeEnum))
            If Not dsUL.EOF Then

                RecordPrecedente &= FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("Codice_Fiscale")), 16) & ";"
                RecordPrecedente &= FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("Ragione_sociale")), 60) & ";"
                ' The printer's address is written only for an RT-IMB sheet whose unit nation is
                ' blank or ITALIA; the UCase and String.Compare checks ignore case. The qualified
                ' field names pick the UNITA_LOCALI columns out of the joined result.
                If (VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione")) = "" Or UCase(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione"))) = "ITALIA") And String.Compare(dsRifiuti.Fields("Scheda").Value, "RT-IMB", True) = 0 Then
                    '   dati dello stampatore
                    oComune.Descrizione = VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.comune"))
                    oComune.Codice = VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("ISTAT_COMUNE"))
                    ' The six-character ISTAT code is split into two three-digit fields; for
                    ' example "123456" gives "123" and "456".
                    RecordPrecedente &= FormatNumberToLength(Microsoft.VisualBasic.Left(oComune.Codice, 3), 3) & ";"
                    RecordPrecedente &= FormatNumberToLength(Microsoft.VisualBasic.Right(oComune.Codice, 3), 3) & ";"
                    RecordPrecedente &= FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";"
                    RecordPrecedente &= FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                    RecordPrecedente &= FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.CAP")), 5) & ";"
                Else
                    '   bisogna inserire dati fittizzi
                    RecordPrecedente &= FormatNumberToLength(0, 3) & ";"
                    RecordPrecedente &= FormatNumberToLength(0, 3) & ";"
                    RecordPrecedente &= FormatStringToLength(" ", 30) & ";"
                    RecordPrecedente &= FormatStringToLength(" ", 6) & ";"
                    RecordPrecedente &= FormatStringToLength(" ", 5) & ";"
                End If

                ' qUANTITA
                If String.Compare(dsRifiuti.Fields("Scheda").Value, "TE-IMB", True) = 0 Or String.Compare(dsRifiuti.Fields("Scheda").Value, "RT-IMB", True) = 0 Then
                    ' The stored unit code is shifted up by one, so a stored 0 becomes 1 and a
                    ' stored 1 becomes 2. This replaces the UM passed in.
                    UM = dsRifiuti.Fields("unitamisura").Value + 1

                    If dsRifiuti.Fields("Quantita").Value > 0 Then
                        ' Formats the quantity with 7 integer and 3 decimal digits and fills UMs
                        ' and UMm with the quantity text and unit code written next.
                        bValido = FormatQtaToLength(CDec(dsRifiuti.Fields("Quantita").Value), _
                                                    UM, 7, 3, UMs, UMm)
                        RecordPrecedente &= UMs & ";"
                        RecordPrecedente &= UMm & ";"
                    Else
                        ' A zero or negative quantity is written as the fixed zero value, with the
                        ' shifted unit code still written after it.
                        RecordPrecedente &= "0000000,000" & ";"
                        RecordPrecedente &= CStr(UM) & ";"
                    End If

                Else
                    ' Sheets other than TE-IMB and RT-IMB carry no quantity, so a zero quantity
                    ' and unit 0 are written.
                    RecordPrecedente &= "0000000,000" & ";"
                    RecordPrecedente &= "0" & ";"
                End If

                '   NAZIONE Ultima Destinazione
                If (VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione")) <> "" And UCase(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione"))) <> "ITALIA") And String.Compare(dsRifiuti.Fields("Scheda").Value, "RT-IMB", True) = 0 Then
                    RecordPrecedente &= FormatStringToLength(CStr(dsUL.Fields("UNITA_LOCALI.Nazione").Value), 20) & ";"
                    RecordPrecedente &= FormatStringToLength(Libreria.TNullo(dsRifiuti.Fields("CeeCod")), 6) & ";"
                    bNazione = True
                Else
                    RecordPrecedente &= Space(20) & ";"
                    RecordPrecedente &= Space(6) & ";"
                    bNazione = False
                End If

                '   dati del destinatario
                RecordPrecedente &= "2" & ";"

                If (VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione")) <> "" And UCase(VariabiliCostanti.FunzioniArchivi.null2String(dsUL.Fields("UNITA_LOCALI.Nazione"))) <> "ITALIA") And String.Compare(dsRifiuti.Fields("Scheda").Value, "RT-IMB", True) = 0 Then
                    ' The destination code picks the category written next. For example, R1 gives
                    ' 2, R2 to R9 give 1, D1 and D5 give 3, and D10 and D11 give 4. An unlisted
                    ' code leaves nCatImb as an earlier row set it, or 0 if none did.
                    Select Case dsRifiuti.Fields("Destino").Value

                        Case "R1"
                            nCatImb = 2
                        Case "R2"
                            nCatImb = 1
                        Case "R3"
                            nCatImb = 1
                        Case "R4"
                            nCatImb = 1
                        Case "R5"
                            nCatImb = 1
                        Case "R6"
                            nCatImb = 1
                        Case "R7"
                            nCatImb = 1
                        Case "R8"
                            nCatImb = 1
                        Case "R9"
                            nCatImb = 1
                        Case "R10"
                            nCatImb = 5
                        Case "R11"
                            nCatImb = 5
                        Case "R12"
                            nCatImb = 5
                        Case "R13"
                            nCatImb = 5
                        Case "R14"
                            nCatImb = 5
                        Case "R15"
                            nCatImb = 5

                        Case "D1"
                            nCatImb = 3
                        Case "D2"
                            nCatImb = 5
                        Case "D3"
                            nCatImb = 5
                        Case "D4"
                            nCatImb = 5
                        Case "D5"
                            nCatImb = 3
                        Case "D6"
                            nCatImb = 5
                        Case "D7"
                            nCatImb = 5
                        Case "D8"
                            nCatImb = 5
                        Case "D9"
                            nCatImb = 5
                        Case "D10"
                            nCatImb = 4
                        Case "D11"
                            nCatImb = 4
                        Case "D12"
                            nCatImb = 5
                        Case "D13"
                            nCatImb = 5
                        Case "D14"
                            nCatImb = 5
                        Case "D15"
                            nCatImb = 5
                    End Select
                    RecordPrecedente &= CStr(nCatImb) & ";"
                Else
                    ' Domestic units and non-RT-IMB sheets always report category 0.
                    RecordPrecedente &= "0" & ";"
                End If

                nRiga = nRiga + 1

            Else
                '   bisogna inserire dati fittizzi
                RecordPrecedente &= FormatStringToLength(" ", 16) & ";"
                RecordPrecedente &= FormatStringToLength(" ", 60) & ";"
                RecordPrecedente &= FormatNumberToLength("0", 3) & ";"
                RecordPrecedente &= FormatNumberToLength("0", 3) & ";"
                RecordPrecedente &= FormatStringToLength(" ", 30) & ";"
                RecordPrecedente &= FormatStringToLength(" ", 6) & ";"
                RecordPrecedente &= FormatStringToLength(" ", 5) & ";"

                ' The quantity as stored, formatted as "000000#.000", is 11 characters while the integer
                ' part fits in 7 digits. Longer values are divided by 1000 and forced to unit 2;
                ' for example 12345678.5 becomes 12345.679.
                If Len(VB6.Format(dsRifiuti.Fields("Quantita").Value, "000000#.000")) <= 11 Then
                    RecordPrecedente &= VB6.Format(dsRifiuti.Fields("Quantita").Value, "000000#.000") & ";"

                    ' A stored unit code of 0 is written as 1, and any other value is written as
                    ' 2.
                    If dsRifiuti.Fields("Unitamisura").Value = 0 Then
                        RecordPrecedente &= "1" & ";"
                    Else
                        RecordPrecedente &= "2" & ";"
                    End If

                Else
                    RecordPrecedente &= Microsoft.VisualBasic.Right(VB6.Format(dsRifiuti.Fields("Quantita").Value / 1000, "000000#.000"), 11) & ";"
                    RecordPrecedente &= "2" & ";"
                End If

                RecordPrecedente &= FormatStringToLength(" ", 20) & ";"
                RecordPrecedente &= FormatStringToLength(" ", 6) & ";"
                RecordPrecedente &= "2" & ";"
                RecordPrecedente &= "0" & ";"
                nRiga = nRiga + 1
            End If

            ' dsUL is reopened for every row, so it is closed on each pass whichever branch ran.
            dsUL.Close()
            dsRifiuti.MoveNext()

            If RecordPrecedente <> "" Then
                ' Print adds no line terminator, so each record ends only with the vbCr appended
                ' here.
                Print(10, RecordPrecedente & vbCr)
                RecordPrecedente = ""
            End If
        End While

        ' The rows recordset is closed once all rows have been written.
        dsRifiuti.Close()
        dsRifiuti = Nothing

        ' Clearing the panel text marks the end of this record type's progress message.
        lblMessaggio.Text = ""
        lblMessaggio.Refresh()
    End Function

End Module
