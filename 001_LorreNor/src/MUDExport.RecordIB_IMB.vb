' Writes the IB records of the MUD export for one waste card. It looks up the card's European
' waste code, sums the year's quantities for the current local unit from movement rows or
' warehouse rows, and prints one semicolon-separated line per total to file number 10, which must
' already be open. The card lookup goes through FunzioniDBMud and each quantity query goes through
' FunzioniDatabase. All of them depend on the module-level Anno, CodiceUL and CodiceFiscaleUL,
' which must be set before the call. Code 150104 takes its own path, with two warehouse totals
' split by material typology, while every other code uses up to three movement totals.
Imports DAO
Imports dbDatabase
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Module MUDExport

    'Variabili x stringhe per records

    Private Function RecordIB_IMB(ByRef FormName As String, ByRef idSchedaRif As Integer, ByRef lblMessaggio As Panel) As String
        Dim vLenUMAb As Short
        Dim vQtaAbb As Decimal
        Dim vTmpStr As String
        Dim vRso As Recordset
        Dim vRso2 As Recordset
        Dim vUmisura As Short
        Dim vSql As String
        Dim vMagSql As String
        Dim vSqlR As String
        Dim vSqlRP As String
        Dim vIsFound As Boolean
        Dim vIMB As String
        Dim vIsOKFormatQta As Boolean
        Dim vCodiceSQL As String

        Cursor.Current = Cursors.WaitCursor
        vIMB = ""
        vIsFound = False
        vLenUMAb = 0
        Dim vQtaOper As String
        Dim vTmpStrP1 As String

        vTmpStrP1 = ""
        vQtaOper = ""

        vQtaAbb = 0

        ' Only a non-intermediary card with the given code is read. If none matches, nothing is
        ' printed, although the three movement queries below are still assembled.
        vRso = FunzioniDBMud.EseguiQuery("Select * from mudSchedaRif WHERE MUDSchedaRif.CodiceSchedaRif=" & idSchedaRif & " AND intermediario=false", 0)

        ' Appending an empty string turns a Null field into an empty string, and doubling each
        ' double quote lets the code sit inside the double-quoted literals of the queries below.
        If Not vRso.EOF Then vCodiceSQL = Replace(vRso.Fields("codiceeuropeorifiuto").Value & "", """", """""")

        ' Sums the verified weight at destination for rows of this code in year Anno that reached
        ' this unit. Either the unit is the recipient, or it is the carrier for a different holder
        ' that is not a temporary local unit. Type-0 movements, rows with holder 0 and annulled
        ' forms are excluded; a flag of 0 or Null counts as not annulled. The total feeds the RX
        ' line.
        vSqlR = "SELECT RIFIUTI.CODICE, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta, " &
                    "RIFIUTI.UNITA_MISURA  " &
                    "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON " &
                    "RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO)  " &
                    "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO  " &
                    "WHERE    RIFIUTI.CODICE = """ & vCodiceSQL & """ " &
                    " AND      YEAR([DATA_MOVIMENTO]) = " & Anno & " " &
                    " AND      TESTATA_MOVIMENTI.Detentore <> 0 " &
                    " AND      (TESTATA_MOVIMENTI.Destinatario = " & CodiceUL & " " &
                    " OR       (TESTATA_MOVIMENTI.Trasportatore = " & CodiceUL & " " &
                    " AND      TESTATA_MOVIMENTI.Trasportatore <> TESTATA_MOVIMENTI.Detentore " &
                    " AND      TESTATA_MOVIMENTI.Detentore NOT IN " &
                    " (SELECT RIFERIMENTO FROM UNITA_LOCALI WHERE TEMPORANEO = TRUE))) " &
                    " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO <> 0 " &
                    " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) " &
                    " GROUP BY RIFIUTI.CODICE, RIFIUTI.UNITA_MISURA"

        ' Sums the quantity of type-0 movements where this unit is the holder, for the same code
        ' and year, excluding 150105 and 150106. Because the code is also matched by equality to
        ' the card's code, this query and vSqlRP never both return rows for one card. The total
        ' feeds the P1 line.
        vSql = "SELECT RIFIUTI.CODICE, SUM(RIGHE_MOVIMENTI.QUANTITA) AS Qta, " &
                    "RIFIUTI.UNITA_MISURA  " &
                    "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON " &
                    "RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO)  " &
                    "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO  " &
                    "WHERE    RIFIUTI.CODICE = """ & vCodiceSQL & """ " &
                    " AND      YEAR([DATA_MOVIMENTO]) = " & Anno & " " &
                    " AND      TESTATA_MOVIMENTI.Detentore = " & CodiceUL & " " &
                    " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 0 " &
                    " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) " &
                    " AND RIFIUTI.CODICE NOT IN (""150105"", ""150106"") " &
                    " GROUP BY RIFIUTI.CODICE, RIFIUTI.UNITA_MISURA"

        ' Same as the previous query but limited to 150105 and 150106, and it feeds a PP line
        ' instead; for example, a card for 150106 gets a PP line and no P1 line from movements.
        vSqlRP = "SELECT RIFIUTI.CODICE, SUM(RIGHE_MOVIMENTI.QUANTITA) AS Qta, " &
                    "RIFIUTI.UNITA_MISURA  " &
                    "FROM     (RIGHE_MOVIMENTI INNER JOIN TESTATA_MOVIMENTI ON " &
                    "RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO)  " &
                    "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO  " &
                    "WHERE    RIFIUTI.CODICE = """ & vCodiceSQL & """ " &
                    " AND      YEAR([DATA_MOVIMENTO]) = " & Anno & " " &
                    " AND      TESTATA_MOVIMENTI.Detentore = " & CodiceUL & " " &
                    " AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 0 " &
                    " AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) " &
                    " AND RIFIUTI.CODICE IN (""150105"", ""150106"") " &
                    " GROUP BY RIFIUTI.CODICE, RIFIUTI.UNITA_MISURA"

        If Not vRso.EOF Then

            lblMessaggio.Text = "Record IB " & vLenUMAb + 1 & " ..."
            lblMessaggio.Refresh()
            ' Cod_Rifiuto is not declared locally, so it is module state. It must be set here
            ' because every line built below reads it for the waste-code field, formatted to
            ' length 6.
            Cod_Rifiuto = vRso.Fields("codiceeuropeorifiuto").Value
            ' Code 150104 gets one RX line from movements and then exactly two P1 lines from the
            ' warehouse, and those two are printed even when their totals are zero.
            If Cod_Rifiuto = "150104" Then
                vRso2 = FunzioniDatabase.EseguiQuery(vSqlR, 0)
                ' No RX line is written when nothing was received. When there is a result, only
                ' its first grouped row is read.
                If Not vRso2.EOF Then
                    vIMB = "IB;"
                    vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                    vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                    vIMB = vIMB & "0;" 'Certificato
                    vIMB = vIMB & "RX;" 'Qualifica
                    vUmisura = vRso2.Fields("unita_misura").Value
                    If vRso2.Fields("qta").Value > 0 Then
                        ' The line's quantity and unit fields are taken from vQtaOper and
                        ' vTmpStrP1 as they stand after this call, with 7 and 3 giving the integer
                        ' and decimal widths.
                        vIsOKFormatQta = FormatQtaToLength(vRso2.Fields("qta").Value, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                        vIMB = vIMB & vQtaOper & ";"
                        vIMB = vIMB & vTmpStrP1 & ";"
                    Else
                        ' A zero or negative total skips formatting and writes a zero literal with
                        ' the same 7-plus-3 digit shape, followed by the raw unit number.
                        vIMB = vIMB & "0000000,000;" & vUmisura & ";"
                    End If

                    ' Each record ends with a carriage return only; Print adds no line terminator
                    ' of its own.
                    Print(10, vIMB & Chr(13))
                End If
                ' The recordset is closed whether or not it had rows, before the variable is
                ' reused for the next query.
                vRso2.Close()
                vRso2 = Nothing

                ' Sums warehouse quantities of non-internal movements for this unit and year. It
                ' is restricted to 150104 by a literal rather than by the card's code, and {0} is
                ' the material typology filled in by String.Format.
                vTmpStr = "SELECT Sum(MAGAZZINO_D.Qta) AS SommaQta " & _
                            " FROM ((MAGAZZINO_T INNER JOIN (MAGAZZINO_D " & _
                            " INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " & _
                            " ON MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) INNER JOIN RIFIUTI " & _
                            " ON MAGAZZINO_T.Id_Rifiuto = RIFIUTI.RIFERIMENTO) INNER JOIN TipologiaMateriali " & _
                            " ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID " & _
                            " WHERE MAGAZZINO_T.Anno = " & Anno & " AND MAGAZZINO_T.ID_Unita_Locale = " & CodiceUL & _
                            " AND RIFIUTI.CODICE = '150104' " & _
                            " AND MATERIALI.ID_TipologiaMateriale = {0} " & _
                            " AND MAGAZZINO_T.IsMovimentoInterno=0 " & _
                            " GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, " & _
                            "RIFIUTI.CODICE, MATERIALI.ID_TipologiaMateriale"
                ' Typology 7 feeds the P1 line that carries certificate flag 1.
                vMagSql = String.Format(vTmpStr, 7)

                vRso2 = FunzioniDatabase.EseguiQuery(vMagSql, RecordsetTypeEnum.dbOpenSnapshot)
                ' Warehouse totals carry no unit of their own, so unit 1 is used for formatting.
                vUmisura = 1
                ' A missing row and a total of zero or less both become 0, so the P1 line below is
                ' still printed with a zero quantity.
                If Not vRso2.EOF Then
                    If vRso2.Fields("SommaQta").Value > 0 Then
                        vQtaAbb = vRso2.Fields("SommaQta").Value
                        vIsFound = True
                    Else
                        vQtaAbb = 0
                        vIsFound = False
                    End If
                Else
                    vQtaAbb = 0
                    vIsFound = False
                End If

                ' vQtaOper and vTmpStrP1 are overwritten here, so the warehouse line never carries
                ' values left over from the RX line.
                vIsOKFormatQta = FormatQtaToLength(vQtaAbb, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                vRso2.Close()
                vRso2 = Nothing

                vIMB = "IB;"
                vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                vIMB = vIMB & "1;" 'Certificato
                vIMB = vIMB & "P1;" 'Qualifica
                vIMB = vIMB & vQtaOper & ";"
                vIMB = vIMB & vTmpStrP1 & ";"

                Print(10, vIMB & Chr(13))

                ' The same query text is rebuilt so that typology 6 can be substituted.
                vTmpStr = "SELECT Sum(MAGAZZINO_D.Qta) AS SommaQta " & _
                           " FROM ((MAGAZZINO_T INNER JOIN (MAGAZZINO_D " & _
                           " INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) " & _
                           " ON MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) INNER JOIN RIFIUTI " & _
                           " ON MAGAZZINO_T.Id_Rifiuto = RIFIUTI.RIFERIMENTO) INNER JOIN TipologiaMateriali " & _
                           " ON MATERIALI.ID_TipologiaMateriale = TipologiaMateriali.ID " & _
                           " WHERE MAGAZZINO_T.Anno = " & Anno & " AND MAGAZZINO_T.ID_Unita_Locale = " & CodiceUL & _
                           " AND RIFIUTI.CODICE = '150104' " & _
                           " AND MATERIALI.ID_TipologiaMateriale = {0} " & _
                           " AND MAGAZZINO_T.IsMovimentoInterno=0 " & _
                           " GROUP BY MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, " & _
                           "RIFIUTI.CODICE, MATERIALI.ID_TipologiaMateriale"
                ' Typology 6 feeds the second P1 line, which differs from the first only by
                ' certificate flag 0.
                vMagSql = String.Format(vTmpStr, 6)

                vRso2 = FunzioniDatabase.EseguiQuery(vMagSql, RecordsetTypeEnum.dbOpenSnapshot)
                vUmisura = 1
                If Not vRso2.EOF Then
                    If vRso2.Fields("SommaQta").Value > 0 Then
                        vQtaAbb = vRso2.Fields("SommaQta").Value
                    Else
                        vQtaAbb = 0
                    End If
                Else
                    vQtaAbb = 0
                End If

                ' The quantity is formatted again so this line shows the typology-6 total, not the
                ' typology-7 one.
                vIsOKFormatQta = FormatQtaToLength(vQtaAbb, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                vRso2.Close()
                vRso2 = Nothing

                vIMB = "IB;"
                vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                vIMB = vIMB & "0;" 'Certificato
                vIMB = vIMB & "P1;" 'Qualifica
                vIMB = vIMB & vQtaOper & ";"
                vIMB = vIMB & vTmpStrP1 & ";"

                Print(10, vIMB & Chr(13))

            Else

                ' For any other code, the RX line comes from received weight and is followed by
                ' the holder's own production as P1 or PP. Each line is printed only when its
                ' query returns a row.
                vRso2 = FunzioniDatabase.EseguiQuery(vSqlR, 0)
                If Not vRso2.EOF Then
                    vIMB = "IB;"
                    vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                    vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                    vIMB = vIMB & "0;" 'Certificato
                    vIMB = vIMB & "RX;" 'Qualifica
                    vUmisura = vRso2.Fields("unita_misura").Value
                    If vRso2.Fields("qta").Value > 0 Then
                        vIsOKFormatQta = FormatQtaToLength(vRso2.Fields("qta").Value, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                        vIMB = vIMB & vQtaOper & ";"
                        vIMB = vIMB & vTmpStrP1 & ";"
                    Else
                        vIMB = vIMB & "0000000,000;" & vUmisura & ";"
                    End If

                    Print(10, vIMB & Chr(13))
                End If
                vRso2.Close()
                vRso2 = Nothing

                ' For 150105 or 150106 this query finds no rows, so no P1 line is written for
                ' those codes.
                vRso2 = FunzioniDatabase.EseguiQuery(vSql, 0)
                If Not vRso2.EOF Then
                    vIMB = "IB;"
                    vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                    vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                    vIMB = vIMB & "0;" 'Certificato
                    vIMB = vIMB & "P1;" 'Qualifica
                    vUmisura = vRso2.Fields("unita_misura").Value
                    If vRso2.Fields("qta").Value > 0 Then
                        vIsOKFormatQta = FormatQtaToLength(vRso2.Fields("qta").Value, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                        vIMB = vIMB & vQtaOper & ";"
                        vIMB = vIMB & vTmpStrP1 & ";"
                    Else
                        vIMB = vIMB & "0000000,000;" & vUmisura & ";"
                    End If

                    Print(10, vIMB & Chr(13))
                End If
                vRso2.Close()
                vRso2 = Nothing

                ' Only 150105 and 150106 can return rows here, and they are written with
                ' qualification PP.
                vRso2 = FunzioniDatabase.EseguiQuery(vSqlRP, 0)
                If Not vRso2.EOF Then
                    vIMB = "IB;"
                    vIMB = vIMB & FormatNumberToLength(Anno, 4) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                    vIMB = vIMB & FormatStringToLength(CodiceUL, 15) & ";"
                    vIMB = vIMB & FormatStringToLength(Cod_Rifiuto, 6) & ";"
                    vIMB = vIMB & "0;" 'Certificato
                    vIMB = vIMB & "PP;" 'Qualifica
                    vUmisura = vRso2.Fields("unita_misura").Value
                    If vRso2.Fields("qta").Value > 0 Then
                        vIsOKFormatQta = FormatQtaToLength(vRso2.Fields("qta").Value, vUmisura, 7, 3, vQtaOper, vTmpStrP1)
                        vIMB = vIMB & vQtaOper & ";"
                        vIMB = vIMB & vTmpStrP1 & ";"
                    Else
                        vIMB = vIMB & "0000000,000;" & vUmisura & ";"
                    End If

                    Print(10, vIMB & Chr(13))
                End If
                vRso2.Close()
                vRso2 = Nothing

            End If

            ' Clears the progress label once this card's lines are written.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

        End If
        ' vRso is closed even when the card was not found, because it was opened unconditionally.
        vRso.Close()
        vRso = Nothing

    End Function


End Module
