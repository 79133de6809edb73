' Builds the BB records of the MUD export for one analytic declaration, turning each waste row
' linked to idMudAnal into a semicolon-separated record of fixed-width fields. For each row it
' looks up the local unit and its company, writes identity and address data, then writes
' production and movement quantities chosen by the row's Scheda value and by whether the unit's
' nation is Italy. All records are joined into one string and written once to file number 10,
' while the status panel shows progress. Through ByRef, the caller's UM ends up holding the unit
' code plus one of the last row that had a matching local unit.
Imports Microsoft.VisualBasic.Compatibility

Partial Module MUDExport

    Function RecordBB(ByRef FormName As String, ByRef idMudAnal As Integer, ByRef Index As Short, ByRef UM As Short, ByRef lblMessaggio As Panel) As String
        Dim stm As New Comune
        Dim Convertito As Boolean
        Dim Soluzione As String
        Dim confezionamento As Boolean
        Dim rst As DAO.Recordset
        Dim rsUL As DAO.Recordset
        Dim Codice_Attivita As String = ""
        Dim progressivo As Short
        Dim ParErr As String
        Dim Quantita As String
        Dim unitamisura As String

        progressivo = 1
        ParErr = ""

        ' Both branches show the same status text; Refresh makes it appear before the queries
        ' start.
        If FormName = "FRMMUD" Then
            lblMessaggio.Text = "Record BB ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record BB ..."
            lblMessaggio.Refresh()
        End If
        'imposto il record dei rifiuti

        Soluzione = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal
        ' idMudAnal is appended unquoted as a number; the snapshot recordset is only read here.
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(Soluzione, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        Quantita = ""
        unitamisura = ""
        ' Each waste row appends one complete record to ParErr with no separator between records,
        ' so every record goes out on a single output line.
        Do While rst.EOF = False
            ParErr = ParErr & "BB" & ";"
            ' Anno, CodiceFiscaleUL, CodiceUL and Cod_Rifiuto are not local, so they must already
            ' hold the values for the current waste before the call.
            ParErr = ParErr & FormatNumberToLength(Anno, 4) & ";" 'ANNO DICHIARAZIONE
            ParErr = ParErr & FormatStringToLength(CodiceFiscaleUL, 16) & ";" 'CODICE FISCALE UNITà LOCALE
            ParErr = ParErr & FormatStringToLength(CodiceUL, 15) & ";" 'CODICE UNITA' LOCALE
            ParErr = ParErr & FormatNumberToLength(CStr(rst.Fields("progr").Value), 4) & ";" 'PROGRESSIVO
            ParErr = ParErr & FormatStringToLength(Cod_Rifiuto, 6) & ";" ' CODICE RIFIUTO
            ParErr = ParErr & FormatStringToLength(CStr(rst.Fields("Scheda").Value), 2) & ";" 'TIPO MUD 
            ParErr = ParErr & FormatNumberToLength(CStr(Index), 5) & ";" 'CURRENT INDEX
            '*****TUTTO QUESTO PER CODICE FISCALE, RAGIONE SOCIALE, comune e indirizzo della UL
            Soluzione = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
            Soluzione = Soluzione & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            Soluzione = Soluzione & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            ' The join returns both local unit and company columns, which is why the fields below
            ' use qualified names such as UNITA_LOCALI.Nazione.
            Soluzione = Soluzione & " where UNITA_LOCALI.RIFERIMENTO = " & rst.Fields("Unitalocale").Value

            rsUL = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Soluzione, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            ' Only the first matching local unit is used; with no match the row still gets a
            ' record, with blank address data.
            If rsUL.EOF = False Then
                ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("Codice_Fiscale")), 16) & ";" 'CODICE FISCALE
                ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("Ragione_sociale")), 60) & ";" 'RAGIONE SOCIALE
                ' The address counts as Italian only when Nazione is not null and is empty or
                ' ITALIA in any letter case; a null nation takes the else branch.
                If Not TypeOf rsUL.Fields("UNITA_LOCALI.Nazione").Value Is System.DBNull AndAlso ((rsUL.Fields("UNITA_LOCALI.Nazione").Value = "") Or (UCase(rsUL.Fields("UNITA_LOCALI.Nazione").Value) = "ITALIA")) Then
                    stm.Descrizione = VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("UNITA_LOCALI.comune"))
                    stm.Codice = VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("ISTAT_COMUNE"))
                    ' The ISTAT code is split into its first and last three characters, so a code
                    ' such as 123456 gives 123 for the province and 456 for the municipality.
                    ParErr = ParErr & FormatNumberToLength(Left(stm.Codice, 3), 3) & ";" 'PROVINCIA
                    ParErr = ParErr & FormatNumberToLength(Right(stm.Codice, 3), 3) & ";" ' COMUNE
                    ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";"
                    ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                    ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("UNITA_LOCALI.CAP")), 5) & ";"
                Else
                    ' For a foreign or null nation, province and municipality become zeros and the
                    ' address fields blanks.
                    ParErr = ParErr & FormatNumberToLength(0, 3) & ";" 'PROVINCIA
                    ParErr = ParErr & FormatNumberToLength(0, 3) & ";" ' COMUNE
                    ParErr = ParErr & FormatStringToLength(" ", 30) & ";"
                    ParErr = ParErr & FormatStringToLength(" ", 6) & ";"
                    ParErr = ParErr & FormatStringToLength(" ", 5) & ";"
                End If

                '******* PRODUZIONE RIFIUTO
                If String.Compare(rst.Fields("Scheda").Value, "DR", True) = 0 Or String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0 Then
                    ' The stored unit code is shifted up by one, so a stored 0 becomes 1; being
                    ' ByRef, the new value reaches the caller.
                    UM = rst.Fields("unitamisura").Value + 1
                    'quota rifiuto
                    If rst.Fields("Quantita").Value > 0 Then
                        ' FormatQtaToLength fills Quantita and unitamisura with a value of 7
                        ' integer and 3 decimal digits plus its unit code.
                        Convertito = FormatQtaToLength(CDec(rst.Fields("Quantita").Value), UM, 7, 3, Quantita, unitamisura)
                        ParErr = ParErr & Quantita & ";"
                        ParErr = ParErr & unitamisura & ";"
                    Else
                        ' A zero or negative quantity writes the zero template with the shifted
                        ' unit code.
                        ParErr = ParErr & "0000000,000" & ";" & UM & ";"
                    End If
                Else
                    ' Rows whose Scheda is neither DR nor RT get a zero quantity with unit 0.
                    ParErr = ParErr & "0000000,000" & ";0" & ";"
                End If
                '******* RIFIUTO MOVIMENTATO
                If Not TypeOf rsUL.Fields("UNITA_LOCALI.Nazione").Value Is System.DBNull AndAlso ((rsUL.Fields("UNITA_LOCALI.Nazione").Value = "") Or (UCase(rsUL.Fields("UNITA_LOCALI.Nazione").Value) = "ITALIA")) Then
                    ' confezionamento is set only here and gates every movement quantity below:
                    ' True only for units outside Italy.
                    ParErr = ParErr & Space(20) & ";" 'STATO
                    ParErr = ParErr & Space(6) & ";" 'COD. ISTAT
                    confezionamento = False
                Else
                    ParErr = ParErr & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsUL.Fields("UNITA_LOCALI.Nazione")), 20) & ";" 'STATO
                    ' The ISTAT field for foreign units comes from the waste row's CeeCod, not
                    ' from the local unit.
                    ParErr = ParErr & FormatStringToLength(Libreria.TNullo(rst.Fields("CeeCod")), 6) & ";" 'COD. ISTAT
                    confezionamento = True
                End If
                ParErr = ParErr & "0" & ";" 'con FIR o VIC
                ' Recomputed because the production step sets UM only for DR and RT rows, and the
                ' zero templates below need it for every Scheda.
                UM = rst.Fields("unitamisura").Value + 1
                ' The disposal quantity is written only for DR rows of foreign units; RT rows get
                ' zeros here.
                If String.Compare(rst.Fields("Scheda").Value, "DR", True) = 0 And confezionamento = True Then
                    Convertito = FormatQtaToLength(CDec(rst.Fields("QuantitaSmaltimento").Value), UM, 7, 3, Quantita, unitamisura)
                    ParErr = ParErr & Quantita & ";"
                    ParErr = ParErr & unitamisura & ";"
                Else
                    ParErr = ParErr & "0000000,000;" & UM & ";"
                End If
                ' Recovery, incineration and landfill quantities are written for DR or RT rows of
                ' foreign units, otherwise zeros with UM.
                If (String.Compare(rst.Fields("Scheda").Value, "DR", True) = 0 Or String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0) And confezionamento = True Then
                    Convertito = FormatQtaToLength(CDec(rst.Fields("QuantitaRecupero").Value), UM, 7, 3, Quantita, unitamisura)
                    ParErr = ParErr & Quantita & ";"
                    ParErr = ParErr & unitamisura & ";"
                Else
                    ParErr = ParErr & "0000000,000;" & UM & ";"
                End If
                ' A fixed zero slot sits between the recovery and incineration quantities.
                ParErr = ParErr & "0000000,000;0" & ";" 'FIR O VIR
                If (String.Compare(rst.Fields("Scheda").Value, "DR", True) = 0 Or String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0) And confezionamento = True Then
                    Convertito = FormatQtaToLength(CDec(rst.Fields("QuantitaIncenerimento").Value), UM, 7, 3, Quantita, unitamisura)
                    ParErr = ParErr & Quantita & ";"
                    ParErr = ParErr & unitamisura & ";"
                Else
                    ParErr = ParErr & "0000000,000;" & UM & ";"
                End If
                If (String.Compare(rst.Fields("Scheda").Value, "DR", True) = 0 Or String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0) And confezionamento = True Then
                    Convertito = FormatQtaToLength(CDec(rst.Fields("QuantitaDiscarica").Value), UM, 7, 3, Quantita, unitamisura)
                    ParErr = ParErr & Quantita & ";"
                    ParErr = ParErr & unitamisura & ";"
                Else
                    ParErr = ParErr & "0000000,000;" & UM & ";"
                End If
                ' The flag is 1 only for RT rows whose code is found inside the comma-joined list
                ' or starts with 1912, and whose CLASSIFICAZIONE is found inside 100,101,201; for
                ' example RT, 191212 and 101 give 1.
                If String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0 And ("190501,190503".Contains(Cod_Rifiuto) Or Cod_Rifiuto.StartsWith("1912")) And ("100,101,201".Contains(rst.Fields("CLASSIFICAZIONE").Value)) Then
                    ParErr = ParErr & "1;" 'prodotto idoneo a fertilizzante
                Else
                    ParErr = ParErr & "0;" 'prodotto idoneo a fertilizzante
                End If
                ' The health-hazard flag is 1 only for RT rows whose waste code is found inside
                ' this comma-joined list.
                If String.Compare(rst.Fields("Scheda").Value, "RT", True) = 0 And ("160601,160602,160603,160604,160605,200133,200134".Contains(Cod_Rifiuto)) Then
                    ParErr = ParErr & "1;" 'pericoloso per la salute umana
                Else
                    ParErr = ParErr & "0;" 'pericoloso per la salute umana
                End If
                progressivo = progressivo + 1
            Else
                ' No local unit was found, so the address fields are blank and the quantity is
                ' written as stored in the waste row.
                ParErr = ParErr & FormatStringToLength(" ", 16) & ";" 'CODICE FISCALE
                ParErr = ParErr & FormatStringToLength(" ", 60) & ";"
                ParErr = ParErr & FormatNumberToLength("0", 3) & ";" 'PROVINCIA
                ParErr = ParErr & FormatNumberToLength("0", 3) & ";" ' COMUNE
                ParErr = ParErr & FormatStringToLength(" ", 30) & ";" 'indirizzo
                ParErr = ParErr & FormatStringToLength(" ", 6) & ";"
                ParErr = ParErr & FormatStringToLength(" ", 5) & ";" 'CAP
                '******* PRODUZIONE RIFIUTO
                'quota rifiuto
                If Len(VB6.Format(rst.Fields("Quantita").Value, "000000#.000")) <= 11 Then
                    ParErr = ParErr & VB6.Format(rst.Fields("Quantita").Value, "000000#.000") & ";" 'QUOTA RIFIUTO
                    If (rst.Fields("Unitamisura").Value = 0) Then
                        ' Here the stored code 0 maps to 1 and any other to 2, unlike the plus-one
                        ' rule used when a local unit is found.
                        ParErr = ParErr & "1;" 'CODICE UNITA' DI MISURA
                    Else
                        ParErr = ParErr & "2;" 'CODICE UNITA' DI MISURA
                    End If
                Else
                    ' A quantity of eight or more integer digits is divided by 1000 and written
                    ' with unit code 2; for example 12345678 becomes 0012345.678.
                    ParErr = ParErr & Right(VB6.Format(rst.Fields("Quantita").Value / 1000, "000000#.000"), 11) & ";" 'QUOTA RIFIUTO
                    ParErr = ParErr & "2;" 'CODICE UNITA' DI MISURA
                End If

                '******* RIFIUTO MOVIMENTATO
                ParErr = ParErr & FormatStringToLength(" ", 20) & ";" 'STATO
                ParErr = ParErr & FormatStringToLength(" ", 6) & ";" 'COD. ISTAT
                ParErr = ParErr & "0" & ";" 'CON FIR O VIC
                ' Five zero quantity pairs with unit 0 fill the same five slots as the branch with
                ' a local unit.
                ParErr = ParErr & "0000000,000" & ";0" & ";"
                ParErr = ParErr & "0000000,000" & ";0" & ";"
                ParErr = ParErr & "0000000,000" & ";0" & ";"
                ParErr = ParErr & "0000000,000" & ";0" & ";"
                ParErr = ParErr & "0000000,000" & ";0" & ";"
                ParErr = ParErr & "0" & ";" 'prodotto idoneo a fertilizzante 
                ParErr = ParErr & "0" & ";" 'pericoloso per la salute umana 
                progressivo = progressivo + 1
            End If
            ' rsUL is opened anew for each waste row, so it is closed before moving to the next
            ' one.
            rsUL.Close()
            rst.MoveNext()
        Loop
        rst.Close()
        rst = Nothing


        ' Clears the status text once all rows are built.
        If FormName = "FRMMUD" Then
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If

        ' File number 10 must already be open for output; the whole block is written with one
        ' carriage return at the end.
        Print(10, ParErr & vbCr)

        Return Codice_Attivita
    End Function

End Module
