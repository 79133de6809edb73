' Writes the semicolon-separated "RC" records for RAEE waste sheets to file number 10, with one
' line for each analytic row of the given sheet. Both routines read the EER code once, then loop
' over MUDAnaliticoRif rows filtered by SCHEDA, look up the local unit joined to its company, and
' append fixed-width fields in a set order. The RT variant writes the unit's Italian location or
' its foreign country, while the TE variant always blanks the location and foreign fields. Both
' rely on the module-level Anno, CodiceFiscaleUL and CodiceUL, and on file 10 already being open.
Imports System.Data.OleDb


Partial Module MUDExport


#Region "RC - RAEE"

    ''' <summary>
    ''' Builds one RC line per 'RT-RAEE' analytic row; the counter i starts at 0 and is incremented
    ''' before use, so the progressive field runs 1, 2, 3 across the rows of this sheet only.
    ''' </summary>
    Private Sub RecordRC_RAEE_RT(ByVal idSchedaRif As Integer, ByVal tipoScheda As String, ByVal idCategoriaRAEE As Integer, ByVal lblMessaggio As System.Windows.Forms.Panel)
        Dim Stringa As String
        Dim CodiceEER As String
        Dim Comune As New Comune
        Dim comuneStraniero As Boolean = False
        Dim i As Integer
        Dim f As Boolean
        Dim rs As DAO.Recordset
        Dim rs1 As DAO.Recordset
        Dim sSql As String
        Dim QtaIntStr As String = ""
        Dim QtaDecStr As String = ""
        Dim UnitaMisuraStr As String
        Dim tipoStoccaggio As String = "RT"

        'Leggo il codice EER
        sSql = "SELECT CodiceEuropeoRifiuto FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        ' Read once and reused for every row, because all analytic rows belong to the same sheet.
        CodiceEER = FunzioniDBMud.ExecuteScalar(sSql)

        '  Leggo l'analitico
        sSql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif
        sSql = sSql & " AND (SCHEDA='RT-RAEE')"
        ' Snapshot recordset from the MUD database; it stays open for the whole loop and is closed
        ' after it.
        rs = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rs.EOF
            i = i + 1
            ' The panel's Text is refreshed on each row so progress shows while the loop blocks
            ' the UI thread.
            lblMessaggio.Text = "Record RC (RT) " & i & " ..."
            lblMessaggio.Refresh()

            '  Tipo record
            Stringa = "RC" & ";"
            ' Anno
            Stringa = Stringa & FormatNumberToLength(Anno, 4) & ";"
            ' Codice fiscale UL

            Stringa = Stringa & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            ' Progressivo Impianto

            Stringa = Stringa & FormatStringToLength(CodiceUL, 15) & ";"
            ' Tipo scheda
            Stringa = Stringa & tipoScheda & ";"

            'Categoria RAEE 
            Stringa = Stringa & FormatNumberToLength(FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"
            '  Codice EER
            Stringa = Stringa & FormatStringToLength(CodiceEER, 6) & ";"
            '  Tipo Stoccaggio
            Stringa = Stringa & tipoStoccaggio & ";"
            '  progressivo
            Stringa = Stringa & FormatStringToLength(i, 5) & ";"

            ' leggo l'UL
            sSql = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
            sSql = sSql & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            sSql = sSql & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            ' The unit id is concatenated straight into the SQL, so a non-numeric Unitalocale
            ' value changes the query text.
            sSql = sSql & " WHERE UNITA_LOCALI.RIFERIMENTO = " & rs.Fields("Unitalocale").Value

            ' The unit lookup goes through FunzioniDatabase, a different connection from the
            ' FunzioniDBMud used for the sheet data.
            rs1 = FunzioniDatabase.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' When no unit matches, none of the fields below are added, yet the line is still
            ' printed with only the header fields up to the progressive.
            If Not rs1.EOF Then
                ' codice fiscale del comune di localizzazione
                Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("Codice_Fiscale")), 16) & ";"
                ' ragione sociale
                Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("Ragione_sociale")), 60) & ";"

                ' An empty country or "ITALIA" (any case) counts as domestic; every other value
                ' takes the Else branch with zero province/comune and blank address fields.
                If FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Nazione"))) = "ITALIA" Then
                    ' Comune di ubicazione
                    Comune.Descrizione = FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.comune"))
                    ' The ISTAT code is split below: Left 3 becomes the province and Right 3 the
                    ' comune, so "058091" yields 058 and 091.
                    Comune.Codice = FunzioniArchivi.null2String(rs1.Fields("ISTAT_COMUNE"))

                    ' Provincia
                    Stringa = Stringa & FormatNumberToLength(Left(Comune.Codice, 3), 3) & ";"
                    ' Comune
                    Stringa = Stringa & FormatNumberToLength(Right(Comune.Codice, 3), 3) & ";"

                    ' Indirizzo
                    Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";"

                    ' Civico
                    Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                    ' Cap
                    Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.CAP")), 5) & ";"
                Else
                    ' provincia
                    Stringa = Stringa & FormatNumberToLength(0, 3) & ";"
                    ' Comune
                    Stringa = Stringa & FormatNumberToLength(0, 3) & ";"
                    ' Indirizzo
                    Stringa = Stringa & FormatStringToLength(" ", 30) & ";"
                    ' Civico
                    Stringa = Stringa & FormatStringToLength(" ", 6) & ";"
                    ' Cap
                    Stringa = Stringa & FormatStringToLength(" ", 5) & ";"
                End If

                ' The stored unit code is shifted by one before output, e.g. a stored 0 is written
                ' as 1.
                UnitaMisuraStr = rs.Fields("unitamisura").Value + 1
                ' quantita
                If rs.Fields("Quantita").Value > 0 Then
                    ' FormatQtaToLength fills QtaDecStr and QtaIntStr by reference using 7 integer
                    ' and 3 decimal places; those two strings are written as the next two fields.
                    f = FormatQtaToLength(FunzioniArchivi.null2Decimal(rs.Fields("Quantita")), UnitaMisuraStr, 7, 3, QtaDecStr, QtaIntStr)
                    Stringa = Stringa & QtaDecStr & ";" & QtaIntStr & ";"
                Else
                    ' Zero or negative quantity writes a fixed all-zero value with a comma decimal
                    ' separator, followed by the shifted unit code.
                    Stringa = Stringa & "0000000,000" & ";" & UnitaMisuraStr & ";"
                End If

                ' Repeats the domestic test from above so comuneStraniero matches the location
                ' fields already written.
                If FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(rs1.Fields("UNITA_LOCALI.Nazione"))) = "ITALIA" Then
                    ' Comune estero
                    Stringa = Stringa & Space(20) & ";"
                    comuneStraniero = False
                Else
                    ' Comune estero
                    Stringa = Stringa & FormatStringToLength(rs1.Fields("UNITA_LOCALI.Nazione").Value, 20) & ";"
                    comuneStraniero = True
                End If

                ' Regione estero 
                If tipoStoccaggio = "RT" Then
                    ' tipoStoccaggio is fixed to "RT" in this routine, so this branch is always
                    ' taken and writes CeeCod in 6 characters.
                    Stringa = Stringa & FormatStringToLength(Libreria.TNullo(rs.Fields("CeeCod")), 6) & ";"
                Else
                    Stringa = Stringa & Space(6) & ";"
                End If

                ' qualita
                Stringa = Stringa & "0;"

                ' tipo quantita
                If tipoStoccaggio = "RT" And Not comuneStraniero Then
                    ' Both branches write "0", so the field is the same whether the unit is
                    ' domestic or foreign.
                    Stringa = Stringa & "0;"
                ElseIf tipoStoccaggio = "RT" And comuneStraniero Then
                    Stringa = Stringa & "0;"
                End If
            End If
            ' rs1 is closed on every pass, including when the lookup returned no row.
            rs1.Close()
            ' Each record ends with a lone carriage return (vbCr), not CR+LF.
            Print(10, Stringa & vbCr)
            rs.MoveNext()
        Loop
        ' The loop ends at EOF; a sheet with no matching rows writes nothing.
        rs.Close()
        rs = Nothing
    End Sub
    ''' <summary>
    ''' TE variant: the same header and quantity logic as the RT routine but for 'TE-RAEE' rows; the
    ''' transfer location, foreign comune and foreign region fields are always zero or blank,
    ''' whatever the unit's country.
    ''' </summary>
    Private Sub RecordRC_RAEE_TE(ByVal idSchedaRif As Integer, ByVal tipoScheda As String, ByVal idCategoriaRAEE As Integer, ByVal lblMessaggio As System.Windows.Forms.Panel)
        Dim Stringa As String
        Dim CodiceEER As String
        Dim Comune As New Comune
        Dim comuneStraniero As Boolean = False
        Dim i As Integer
        Dim f As Boolean
        Dim rs As DAO.Recordset
        Dim rs1 As DAO.Recordset
        Dim sSql As String
        Dim QtaIntStr As String = ""
        Dim QtaDecStr As String = ""
        Dim UnitaMisuraStr As String
        Dim tipoStoccaggio As String = "TE"

        'Leggo il codice EER
        sSql = "SELECT CodiceEuropeoRifiuto FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        ' As in the RT routine, the EER code is read once for the whole sheet.
        CodiceEER = FunzioniDBMud.ExecuteScalar(sSql)

        '  Leggo l'analitico
        sSql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif
        sSql = sSql & " AND (SCHEDA='TE-RAEE')"
        rs = FunzioniDBMud.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rs.EOF
            i = i + 1
            lblMessaggio.Text = "Record RC (TE) " & i & " ..."
            lblMessaggio.Refresh()

            '  Tipo record
            Stringa = "RC" & ";"
            ' anno
            Stringa = Stringa & FormatNumberToLength(Anno, 4) & ";"
            ' codice fiscale ul

            Stringa = Stringa & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            ' progressivo impianto

            Stringa = Stringa & FormatStringToLength(CodiceUL, 15) & ";"
            ' tipo scheda
            Stringa = Stringa & tipoScheda & ";"
            'categoria RAEE
            Stringa = Stringa & FormatNumberToLength(FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"
            '  codice eer
            Stringa = Stringa & FormatStringToLength(CodiceEER, 6) & ";"
            '  tipo stoccaggio
            Stringa = Stringa & tipoStoccaggio & ";"
            '  progressivo
            Stringa = Stringa & FormatStringToLength(i, 5) & ";"

            ' leggo l'ul
            sSql = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
            sSql = sSql & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            sSql = sSql & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            ' The join returns the unit and its company; only Codice_Fiscale and Ragione_sociale
            ' are used here, since the location fields below are fixed.
            sSql = sSql & " WHERE UNITA_LOCALI.RIFERIMENTO = " & rs.Fields("Unitalocale").Value

            rs1 = FunzioniDatabase.EseguiQuery(sSql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' A missing unit leaves the line with only its header fields, which is still printed
            ' below.
            If Not rs1.EOF Then
                'codice fiscale del comune di localizzazione
                Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("Codice_Fiscale")), 16) & ";"
                ' ragione sociale
                Stringa = Stringa & FormatStringToLength(FunzioniArchivi.null2String(rs1.Fields("Ragione_sociale")), 60) & ";"

                'provincia traferimento
                Stringa = Stringa & FormatNumberToLength(0, 3) & ";"
                'comune traferimento
                Stringa = Stringa & FormatNumberToLength(0, 3) & ";"
                'indirizzo traferimento
                Stringa = Stringa & FormatStringToLength(" ", 30) & ";"
                'civico traferimento
                Stringa = Stringa & FormatStringToLength(" ", 6) & ";"
                'cap traferimento
                Stringa = Stringa & FormatStringToLength(" ", 5) & ";"


                ' The same one-step unit code shift as in the RT routine.
                UnitaMisuraStr = rs.Fields("unitamisura").Value + 1
                ' quantita
                If rs.Fields("Quantita").Value > 0 Then
                    ' QtaDecStr and QtaIntStr are output parameters filled by FormatQtaToLength
                    ' with 7 integer and 3 decimal places.
                    f = FormatQtaToLength(FunzioniArchivi.null2Decimal(rs.Fields("Quantita")), UnitaMisuraStr, 7, 3, QtaDecStr, QtaIntStr)
                    Stringa = Stringa & QtaDecStr & ";" & QtaIntStr & ";"
                Else
                    ' Zero or negative quantity uses the fixed zero literal and the shifted unit
                    ' code.
                    Stringa = Stringa & "0000000,000" & ";" & UnitaMisuraStr & ";"
                End If

                'comune estero
                Stringa = Stringa & Space(20) & ";"

                ' regione estero 
                Stringa = Stringa & Space(6) & ";"
                ' qualita
                Stringa = Stringa & "0;"

                ' tipo quantita
                Stringa = Stringa & "0;"

            End If
            ' Closed every iteration so each row's lookup opens a fresh recordset.
            rs1.Close()
            ' Written to the same file number 10 as the RT records, ending with vbCr.
            Print(10, Stringa & vbCr)
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing
    End Sub

#End Region

End Module
