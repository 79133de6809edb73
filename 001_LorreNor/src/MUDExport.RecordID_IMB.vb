' Writes the ID lines of the DR-IMB export for one waste form, with one line per destination site
' and operation letter. It reads the form's European waste code, then groups the form's DR-IMB
' detail rows by site. For each site it counts the distinct first letters of the destination codes
' to decide how many lines to emit. Each line joins fixed header fields, the site's registry data
' from the company tables, the site's total quantity and the per-code quantities for R or D
' operations. Index is shared by reference so the caller keeps a running line number, and output
' goes to file number 10, which must already be open.
Imports dv.Plugin
Imports DAO

Partial Module MUDExport
#Region " Declarations "


#End Region

#Region " Tracciato RecordID "

    ''' <summary>
    ''' Index is advanced once for each line written, so after the call it holds the last number
    ''' used. The panel serves only as a progress label.
    ''' </summary>
    Private Function RecordID_IMB(ByVal FormName As String, ByVal idSchedaRif As Int32, ByRef Index As Int16, ByVal lblMessaggio As Windows.Forms.Panel) As String
        Dim strRecord As String
        Dim SQL As String
        Dim RsUnitaLocali As DAO.Recordset
        Dim RsSchedaRifiuti As DAO.Recordset
        Dim RsRifiutiScaricati As DAO.Recordset
        Dim i, j, k As Integer
        Dim Impianto As String
        Dim ImpiantoType As String
        Dim Lettere As String
        Dim TipoOperazione As String
        Dim Opzione As String
        Dim ImpDestId As Integer
        Dim ImportDone As Boolean
        Dim impianto_ItaliaUE As Boolean
        Dim Impdesc As String = ""
        Dim Descrizione As String = ""
        Dim DescrizioneFlag As String = ""
        Dim Comune As New Comune
        Impianto = ""
        strRecord = ""
        Descrizione = ""

        ' The wait cursor is set once, before the first query, and covers the whole export of this
        ' form.
        Cursor.Current = Cursors.WaitCursor


        ' idSchedaRif is an Int32, so it is concatenated into the SQL without quotes. The first
        ' row of the form supplies the waste code used in every line.
        SQL = "SELECT * FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        RsSchedaRifiuti = FunzioniDBMud.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)

        ' Impianto keeps this waste code for the whole call. It is written with width 6 into every
        ' line and compared with 150104 further down.
        Impianto = RsSchedaRifiuti.Fields("codiceeuropeorifiuto").Value                 'SE il Modulo è il D/R IMB carico il Codiceeuropeorifiuto direttamente da MUDSchedaRifiuti.CodRifEuropeo
        RsSchedaRifiuti.Close()


        ' Single quotes in the code are doubled so the value stays inside the SQL string literal.
        SQL = "SELECT RIFERIMENTO FROM Rifiuti WHERE codice = '" & Replace(Impianto, "'", "''") & "'"
        RsUnitaLocali = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)
        Impdesc = RsUnitaLocali.Fields("RIFERIMENTO").Value
        RsUnitaLocali.Close()

        ' The grouping is by site only, so each site is visited once by
        ' the outer loop.
        SQL = "SELECT UnitaLocale, Max(CeeCod) as CeeCodMax, sum(Quantita) as SumQta " & _
              " FROM MUDAnaliticoRif " & _
              " WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda='DR-IMB' GROUP BY UnitaLocale "

        ' Each row is one site: its UnitaLocale key, the highest CeeCod among its rows and the sum
        ' of its quantities.
        RsRifiutiScaricati = FunzioniDBMud.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)
        Do While RsRifiutiScaricati.EOF = False
            ' The line number is taken before it is known whether the site yields any line. It is
            ' given back below when it yields none.
            Index += 1
            lblMessaggio.Text = "Record ID " & CStr(Index) & " ..."
            ' Refresh repaints the label at once, so the progress text shows while this loop keeps
            ' the thread busy.
            lblMessaggio.Refresh()
            ' ImpDestId is the site key used both to filter the detail rows and to find the site
            ' in UNITA_LOCALI.
            ImpDestId = RsRifiutiScaricati.Fields("Unitalocale").Value

            'IL CICLO PERMETTERà DI STAMPARE PIU' RECORD ID PER OGNI DESTINO DIVERSO

            'SE ESISTE MA NEL CASO DI CAMBIO DESTINATARIO PRIMA DEL 30 GIUGNO MI LO STAMPERà DUE VOLTE
            SQL = "SELECT DISTINCT left(Destino ,1) " & _
                  " FROM MUDAnaliticoRif " & _
                  " WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda='DR-IMB' AND UnitaLocale=" & ImpDestId & _
                  " AND Destino is not null"

            ' Only the first character of each non-null Destino is kept, so the rows reduce to the
            ' distinct letters R and D used by this site.
            RsSchedaRifiuti = FunzioniDBMud.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)
            ' A DAO snapshot only counts the rows reached so far, so MoveLast is needed before
            ' RecordCount gives the full count. MoveLast is skipped when this query returns
            ' no row.
            If RsSchedaRifiuti.EOF = False Then RsSchedaRifiuti.MoveLast()
            j = RsSchedaRifiuti.RecordCount
            ' Lettere holds the letter only when all of the site's destinations start with the
            ' same one; for example, only R3 and R13 give "R". With both R and D present, j is 2
            ' and Lettere is empty.
            If j = 1 Then Lettere = FunzioniArchivi.null2String(RsSchedaRifiuti.Fields(0)) Else Lettere = ""
            RsSchedaRifiuti.Close()
            ' A site with no non-null Destino produces no line. The increment from the top of the
            ' loop is undone, and the For below runs zero times.
            If j = 0 Then Index -= 1

            For i = 1 To j
                ' The first line reuses the number taken at the top of the site loop, and each
                ' further line takes the next one. A site with R and D rows therefore uses two
                ' consecutive numbers.
                If i > 1 Then Index += 1

                ' Header fields come first, each followed by a semicolon: year, unit fiscal code,
                ' unit code, waste code and line number, with width arguments 4, 16, 15, 6 and 5.
                strRecord = "ID;"
                strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
                strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                strRecord = strRecord & FormatStringToLength(CodiceUL, 15) & ";"
                strRecord = strRecord & FormatStringToLength(Impianto, 6) & ";"
                strRecord = strRecord & FormatNumberToLength(Index, 5) & ";"


                ' Looks up the site's registry row and its company by the same key used to group
                ' the detail rows. DISTINCTROW drops duplicate joined rows.
                SQL = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.* FROM (AziendE INNER JOIN UNITA_LOCALI ON " & _
                      " AziendE.Azienda = UNITA_LOCALI.Azienda) " & _
                      " WHERE UNITA_LOCALI.RIFERIMENTO = " & ImpDestId

                RsUnitaLocali = FunzioniDatabase.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)
                If RsUnitaLocali.EOF = False Then

                    strRecord = strRecord & FormatStringToLength(FunzioniArchivi.null2String(RsUnitaLocali.Fields("Codice_Fiscale")), 16) & ";"
                    If Impianto = "150104" Then
                        strRecord = strRecord & "0" & ";"
                    Else
                        strRecord = strRecord & "0" & ";"
                    End If
                    strRecord = strRecord & FormatStringToLength(FunzioniArchivi.null2String(RsUnitaLocali.Fields("Ragione_sociale")), 60) & ";"


                    ' An empty nation or ITALIA, in any letter case, counts as domestic and gets
                    ' the municipality and address block. Any other nation gets zeros and blanks
                    ' in the same widths, so the field count stays fixed.
                    If FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Nazione"))) = "ITALIA" Then


                        Comune.Descrizione = FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.comune"))
                        Comune.Codice = FunzioniArchivi.null2String(RsUnitaLocali.Fields("ISTAT_COMUNE"))

                        ' The ISTAT code is split into its first and last three characters; for
                        ' example, 015146 gives 015 and 146.
                        strRecord = strRecord & FormatNumberToLength(Left(Comune.Codice, 3), 3) & ";"
                        strRecord = strRecord & FormatNumberToLength(Right(Comune.Codice, 3), 3) & ";"

                        strRecord = strRecord & FormatStringToLength(FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";"
                        strRecord = strRecord & FormatStringToLength(FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";"
                        strRecord = strRecord & FormatStringToLength(FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.CAP")), 5) & ";"
                    Else
                        strRecord = strRecord & FormatNumberToLength(0, 3) & ";"
                        strRecord = strRecord & FormatNumberToLength(0, 3) & ";"
                        strRecord = strRecord & FormatStringToLength(" ", 30) & ";"
                        strRecord = strRecord & FormatStringToLength(" ", 6) & ";"
                        strRecord = strRecord & FormatStringToLength(" ", 5) & ";"
                    End If

                    'SE QUANTITA RIFIUTO è MINORE DI ZERO è DATO A ZERO
                    Opzione = 1
                    'TOTALE RIFIUTO
                    If RsRifiutiScaricati.Fields("SumQta").Value > 0 Then
                        ' Quantities are formatted with 7 integer and 3 decimal digits. The line
                        ' takes Descrizione and DescrizioneFlag as they stand after the call.
                        ImportDone = FormatQtaToLength(CDec(RsRifiutiScaricati.Fields("SumQta").Value), Opzione, 7, 3, Descrizione, DescrizioneFlag)
                        strRecord = strRecord & Descrizione & ";" & DescrizioneFlag & ";"
                    Else
                        ' A total of zero or below is written as the literal zero with Opzione,
                        ' whose assigned value 1 is stored as the text "1".
                        strRecord = strRecord & "0000000,000" & ";" & Opzione & ";"
                    End If

                    ' The same domestic test is repeated here because this block comes after the
                    ' quantity field in the line layout.
                    If FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Nazione")) = "" Or UCase(FunzioniArchivi.null2String(RsUnitaLocali.Fields("UNITA_LOCALI.Nazione"))) = "ITALIA" Then
                        strRecord = strRecord & Space(20) & ";"
                        strRecord = strRecord & Space(6) & ";"
                        impianto_ItaliaUE = False
                    Else
                        ' For a foreign site, the nation name and the highest CeeCod of the site
                        ' fill the two fields that domestic sites leave as spaces.
                        strRecord = strRecord & FormatStringToLength(CStr(RsUnitaLocali.Fields("UNITA_LOCALI.Nazione").Value), 20) & ";"
                        strRecord = strRecord & FormatStringToLength(Libreria.TNullo(RsRifiutiScaricati.Fields("CeeCodMax")), 6) & ";"
                        impianto_ItaliaUE = True
                    End If
                    ' The registry recordset is released before the next query reuses other
                    ' recordsets for the same line.
                    RsUnitaLocali.Close()
                    RsUnitaLocali = Nothing

                    ' Sums the site's quantities per full destination code, such as R3 or D10, so
                    ' they can be placed by code below.
                    SQL = "SELECT Destino, sum(Quantita) as SumQta " & _
                          " FROM MUDAnaliticoRif" & _
                          " WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda='DR-IMB' AND UnitaLocale=" & ImpDestId & _
                          " GROUP BY Destino "

                    RsSchedaRifiuti = FunzioniDbmud.EseguiQuery(SQL, RecordsetTypeEnum.dbOpenSnapshot)

                    ' Both arrays have 15 slots, index 0 to 14 for codes 1 to 15. They are
                    ' recreated at this line on each pass, so every line starts from zeros.
                    Dim TipoDestinoR(14), TipoDestinoD(14) As Decimal
                    Dim ValoreCaricato As Decimal
                    Do While RsSchedaRifiuti.EOF = False

                        ImpiantoType = FunzioniArchivi.null2String(RsSchedaRifiuti.Fields("Destino"))
                        ValoreCaricato = RsSchedaRifiuti.Fields("SumQta").Value

                        ' Code Rn goes to TipoDestinoR(n-1) and Dn to TipoDestinoD(n-1); for
                        ' example, R13 with a sum of 250 sets TipoDestinoR(12) to 250. Any other
                        ' value, including a null Destino read as an empty string, is ignored.
                        Select Case ImpiantoType
                            Case "R1"
                                TipoDestinoR(0) = ValoreCaricato
                            Case "R2"
                                TipoDestinoR(1) = ValoreCaricato
                            Case "R3"
                                TipoDestinoR(2) = ValoreCaricato
                            Case "R4"
                                TipoDestinoR(3) = ValoreCaricato
                            Case "R5"
                                TipoDestinoR(4) = ValoreCaricato
                            Case "R6"
                                TipoDestinoR(5) = ValoreCaricato
                            Case "R7"
                                TipoDestinoR(6) = ValoreCaricato
                            Case "R8"
                                TipoDestinoR(7) = ValoreCaricato
                            Case "R9"
                                TipoDestinoR(8) = ValoreCaricato
                            Case "R10"
                                TipoDestinoR(9) = ValoreCaricato
                            Case "R11"
                                TipoDestinoR(10) = ValoreCaricato
                            Case "R12"
                                TipoDestinoR(11) = ValoreCaricato
                            Case "R13"
                                TipoDestinoR(12) = ValoreCaricato
                            Case "R14"
                                TipoDestinoR(13) = ValoreCaricato
                            Case "R15"
                                TipoDestinoR(14) = ValoreCaricato

                            Case "D1"
                                TipoDestinoD(0) = ValoreCaricato
                            Case "D2"
                                TipoDestinoD(1) = ValoreCaricato
                            Case "D3"
                                TipoDestinoD(2) = ValoreCaricato
                            Case "D4"
                                TipoDestinoD(3) = ValoreCaricato
                            Case "D5"
                                TipoDestinoD(4) = ValoreCaricato
                            Case "D6"
                                TipoDestinoD(5) = ValoreCaricato
                            Case "D7"
                                TipoDestinoD(6) = ValoreCaricato
                            Case "D8"
                                TipoDestinoD(7) = ValoreCaricato
                            Case "D9"
                                TipoDestinoD(8) = ValoreCaricato
                            Case "D10"
                                TipoDestinoD(9) = ValoreCaricato
                            Case "D11"
                                TipoDestinoD(10) = ValoreCaricato
                            Case "D12"
                                TipoDestinoD(11) = ValoreCaricato
                            Case "D13"
                                TipoDestinoD(12) = ValoreCaricato
                            Case "D14"
                                TipoDestinoD(13) = ValoreCaricato
                            Case "D15"
                                TipoDestinoD(14) = ValoreCaricato
                        End Select

                        RsSchedaRifiuti.MoveNext()
                    Loop
                    RsSchedaRifiuti.Close()

                    ' Writes codes 1 to 13 of one letter as value;flag;letter; triples, giving 13
                    ' triples per line.
                    For k = 0 To 12                     'CUMULO TUTTO ANCHE SE SOTTO 10.000 Kg
                        ' The first line of a site uses the R sums unless its only letter is D,
                        ' and any other line uses the D sums. With both letters, i = 1 gives the R
                        ' line and i = 2 the D line, whatever order the distinct query returned.
                        If i = 1 And Lettere <> "D" Then
                            ValoreCaricato = TipoDestinoR(k)
                            TipoOperazione = "R;"
                        Else
                            ValoreCaricato = TipoDestinoD(k)
                            TipoOperazione = "D;"
                        End If
                        Opzione = 1
                        ' A zero slot, meaning a code absent for this site, is written as the
                        ' literal zero so every triple keeps its width.
                        If ValoreCaricato > 0 Then
                            ImportDone = FormatQtaToLength(ValoreCaricato, Opzione, 7, 3, Descrizione, DescrizioneFlag)
                            strRecord = strRecord & Descrizione & ";" & DescrizioneFlag & ";"
                        Else
                            strRecord = strRecord & "0000000,000" & ";" & Opzione & ";"
                        End If
                        ' TipoOperazione ends the loop holding this line's letter, and the two
                        ' checks below rely on that value.
                        strRecord = strRecord & TipoOperazione
                    Next
                    'IN QUANTO ISTAT DISTINGUE TRA BIOTECNOLOGICO ED AVANZATO
                    Opzione = 1
                    ' D14 and D15 are appended after the loop on every record; the R record
                    ' carries them as zero.
                    If TipoDestinoD(13) > 0 And TipoOperazione = "D;" Then
                        ImportDone = FormatQtaToLength(TipoDestinoD(13), Opzione, 7, 3, Descrizione, DescrizioneFlag)
                        strRecord = strRecord & Descrizione & ";" & DescrizioneFlag & ";"
                    Else
                        strRecord = strRecord & "0000000,000" & ";" & Opzione & ";"
                    End If

                    'IN QUANTO ISTAT DISTINGUE TRA BIOTECNOLOGICO ED AVANZATO
                    If TipoDestinoD(14) > 0 And TipoOperazione = "D;" Then
                        ImportDone = FormatQtaToLength(TipoDestinoD(14), Opzione, 7, 3, Descrizione, DescrizioneFlag)
                        strRecord = strRecord & Descrizione & ";" & DescrizioneFlag & ";"
                    Else
                        strRecord = strRecord & "0000000,000" & ";" & Opzione & ";"
                    End If
                Else
                    ' A site key missing from UNITA_LOCALI stops the export with an exception
                    ' instead of writing a partial line.
                    Throw New System.NotImplementedException("Record ID, modulo DR-IMB. Valutare compilazione ramo else in caso di anagrafica inesistente.")
                End If


                'SCRIVO IL RECORD SU FILE
                If strRecord <> "" Then
                    ' Print on file number 10 requires the caller to have opened that file. vbCr
                    ' ends each line with a carriage return only.
                    Print(10, strRecord & vbCr)
                End If
            Next i
            ' This advances to the next site only after all letter records for
            ' the current one are written.
            RsRifiutiScaricati.MoveNext()
        Loop
        ' The site recordset is closed only after every site has been written, since each pass
        ' reads its SumQta and CeeCodMax.
        RsRifiutiScaricati.Close()
        RsRifiutiScaricati = Nothing
    End Function
#End Region
End Module
