' Writes the RE record of the RAEE export for one reference sheet. It first reads the sheet's
' waste code from MUDSchedaRif. If MUDAnaliticoRif holds MG-RAEE movements with a destination
' starting with D, it builds one semicolon-separated line of header fields and per-destination
' quantities and prints it to file number 10. Anno, CodiceFiscaleUL and CodiceUL are not declared
' in the sub and fill the header fields. File 10 must already be open when the sub runs, and the
' panel passed in shows progress text that is cleared at the end.
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.Compatibility



Partial Module MUDExport

    ''' <summary>
    ''' tipoScheda is written into the line as given, while idCategoriaRAEE is first mapped through
    ''' GetCategoriaRAEE_MUD and formatted to two digits.
    ''' </summary>
    Private Sub RecordRE_RAEE(ByVal idSchedaRif As Integer, ByVal tipoScheda As String, ByVal idCategoriaRAEE As Integer, _
        ByVal lblMessaggio As System.Windows.Forms.Panel)
        Dim Comune As New Comune

        Dim strSQL As String, rs As DAO.Recordset, rsD As DAO.Recordset

        Dim Progressivo As Short, strInt As String, CodEER As String, Errore As Boolean
        Dim Destinazione As String, EerNOK As String, indice As Integer


        strSQL = "SELECT * FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        rsD = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' The waste code is read from the first returned row and is reused as the 6-character EER
        ' field of the line.
        CodEER = rsD.Fields("codiceeuropeorifiuto").Value
        rsD.Close()

        ' Progressivo counts the lines written in this call, so the first line carries 1 in its
        ' 5-digit sequence field.
        Progressivo = 0
        strInt = ""

        lblMessaggio.Text = "Record RE-RAEE ..."
        lblMessaggio.Refresh()


        ' The WHERE clause fixes both grouped columns, so this returns at most one row and at most
        ' one RE line is written per call. If no MG-RAEE movement has a D destination, the loop
        ' body never runs and nothing is printed.
        strSQL = "SELECT CodiceSchedaRif, Scheda FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda = ""MG-RAEE"" AND left(Destino, 1) = 'D'  " & _
            " GROUP BY CodiceSchedaRif, Scheda "
        rsD = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        Destinazione = ""
        EerNOK = ""
        Do While Not rsD.EOF

            ' indice is reset to 1 before each line; it is passed to every FormatQtaToLength call
            ' and written as the second field of each zero-quantity pair.
            indice = 1

            Progressivo = Progressivo + 1
            strInt = "RE;"
            strInt = strInt & FormatNumberToLength(Anno, 4) & ";"
            strInt = strInt & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            strInt = strInt & FormatStringToLength(CodiceUL, 15) & ";"
            strInt = strInt & tipoScheda & ";"
            strInt = strInt & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"
            strInt = strInt & FormatStringToLength(CodEER, 6) & ";"
            strInt = strInt & FormatNumberToLength(Progressivo, 5) & ";"
            ' The two fields after the sequence number are always the literal 0.
            strInt = strInt & "0;"
            strInt = strInt & "0;"

            'Quantità prodotta
            strSQL = "SELECT CodiceSchedaRif, Scheda, sum(Quantita) as Qta FROM MUDAnaliticoRif "
            strSQL = strSQL & " WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & rsD.Fields("scheda").Value & "' "
            ' D1, D5 and D12 are summed into this single quantity field, which is why they have no
            ' pair of their own in the destination blocks below.
            strSQL = strSQL & " AND Destino IN (""D1"", ""D5"", ""D12"") "
            strSQL = strSQL & " GROUP BY CodiceSchedaRif, Scheda "
            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If Not rs.EOF Then
                ' The summed Quantita is divided by 1000 and shown with seven integer digits and
                ' three decimals; for example, 2500 becomes 0000002.500, using the culture's
                ' decimal separator. A null sum is passed through null2Decimal before the
                ' division.
                strInt = strInt & VB6.Format(VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Qta")) / 1000, "000000#.000") & ";"
            Else
                ' The fallback has the same 7+3 width as the formatted value and writes the
                ' separator as a comma.
                strInt = strInt & "0000000,000;"
            End If
            rs.Close()
            rs = Nothing

            ' Grouping by Destino yields one total per destination for this sheet, so each
            ' FindFirst below locates exactly that destination's sum.
            strSQL = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta FROM MUDAnaliticoRif "
            strSQL = strSQL & " WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & rsD.Fields("scheda").Value & "' "
            strSQL = strSQL & " GROUP BY CodiceSchedaRif, Scheda, Destino "
            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

            ' FindFirst searches from the start of the recordset every time, so the field order in
            ' the line is fixed by the sequence of these blocks (D2, D3, D4, D6 to D11, D13, D14,
            ' D15), not by row order. Each block appends exactly two fields.
            rs.FindFirst("destino = 'D2'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then

                    ' A positive total is formatted by FormatQtaToLength with 7 integer and 3
                    ' decimal digits into Destinazione and EerNOK, which become the pair of
                    ' fields. The Boolean result goes only into Errore.
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)

                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    ' A total of zero or less is written the same way as a destination with no
                    ' rows: a zero quantity followed by the current indice.
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            ' The D3 block repeats the D2 logic. Destinazione and EerNOK are shared across blocks,
            ' so they are written only right after FormatQtaToLength has just set them.
            rs.FindFirst("destino = 'D3'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D4'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D6'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D7'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D8'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            ' A destination code that is missing from the query result still produces its pair, so
            ' the line keeps the same number of fields whatever data exists.
            rs.FindFirst("destino = 'D9'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D10'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D11'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D13'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            rs.FindFirst("destino = 'D14'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            ' D15 closes the line, which by then holds twelve destination pairs after the
            ' D1/D5/D12 total.
            rs.FindFirst("destino = 'D15'")
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    Errore = FormatQtaToLength((rs.Fields("Qta").Value), indice, 7, 3, Destinazione, EerNOK)
                    strInt = strInt & Destinazione & ";"
                    strInt = strInt & EerNOK & ";"
                Else
                    strInt = strInt & "0000000,000;" & indice & ";"
                End If
            Else
                strInt = strInt & "0000000,000;" & indice & ";"
            End If

            ' rs is reopened on every loop pass, so it is closed here before the next query
            ' replaces it.
            rs.Close()
            rs = Nothing

            If strInt <> "" Then
                ' The line ends with a carriage return only. Print raises an error if file number
                ' 10 is not open for output.
                Print(10, strInt & vbCr)
            End If

            ' Moving to the next grouped row ends the loop after the single possible row.
            rsD.MoveNext()
        Loop
        rsD.Close()
        rsD = Nothing

        ' The progress text is cleared only after the loop completes normally.
        lblMessaggio.Text = ""
        lblMessaggio.Refresh()

    End Sub

End Module
