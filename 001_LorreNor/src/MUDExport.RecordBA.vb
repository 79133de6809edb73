' Builds the semicolon-separated BA line for one waste scheda of the MUD export, then drives the
' writers of its dependent lines. RecordBA reads the scheda, the Rifiuti entry for its waste code
' and the per-Scheda counts of MUDAnaliticoRif, and pads each field with FormatStringToLength and
' FormatNumberToLength. It writes the BA line to file number 10. It then calls RecordBB for RT, TE
' and DR rows and RecordBC for RE rows, and calls RecordBD and then RecordBE once per MG or ma
' Scheda value. It relies on module-level state set elsewhere (Anno, CodiceFiscaleUL, CodiceUL)
' and on file number 10 already being open, and the BA line is always printed before any of its
' dependent lines.
Option Strict Off
Option Explicit On

Imports LorreNor.DataLayer.DataAccess

Partial Module MUDExport

    'vedere se lasciarla qua o metterla nella form

    Public Function RecordBA(ByRef FormName As String, ByRef idSchedaRif As Int32, ByRef lblMessaggio As System.Windows.Forms.Panel) As String

        ' RecordBA returns Res, which stays empty here; its output is the BA line printed to file
        ' 10 plus whatever the Record* calls it makes emit, while lblMessaggio only receives
        ' progress text.
        Dim S As String
        Dim qs As Integer
        Dim NumAnal As Short
        Dim Record As String
        Dim nRecordSubriga As Short
        Dim NumeroRT As Integer
        Dim nAnalitici, nDr, NumeroRT_1 As Integer
        Dim R As DAO.Recordset

        Dim QtaTmp2 As String
        Dim QtaTmp3 As String
        Dim Cod_RifiutoID As Integer

        Dim NRecSottrige As Integer
        Dim VarStringa As String

        Dim Qta3Num As Decimal
        Dim Qta11 As String

        Dim Qta2Num As Decimal
        Dim Qta10 As String

        Dim RsRT As DAO.Recordset

        Dim QtaTmp As String
        Dim OkConv As Boolean

        Dim inUL As Boolean

        Dim rsUL As DAO.Recordset
        Dim sql As String

        ' UM is recomputed as unitamisura + 1 before the quantities, so a stored 0 becomes 1; its
        ' last value is also handed to every RecordBB, RecordBC, RecordBD and RecordBE call.
        Dim UM As Short = 0

        'Esitenza di un'unita locale con codice uguale a quello dell'anno

        nRecordSubriga = 0
        nDr = 0
        NumeroRT = 0
        nAnalitici = 0

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim Res As String = ""

        Record = ""
        ' Because & binds looser than +, nRecordSubriga + 1 is added first, so the panel shows
        ' "Record BA 1 ...".
        lblMessaggio.Text = "Record BA " & nRecordSubriga + 1 & " ..."
        lblMessaggio.Refresh()

        With FunzioniDBMud

            ' Only non-intermediary schede produce output; if the id is missing or flagged
            ' intermediario, the final Else closes R and nothing is written.
            R = .EseguiQuery("Select * from mudSchedaRif WHERE MUDSchedaRif.CodiceSchedaRif=" & idSchedaRif & " and intermediario=false", 0)

        End With

        QtaTmp2 = ""
        QtaTmp3 = ""

        If R.EOF = False Then

            'recordBA prima parte
            '--------------------

            Dim D As DAO.Recordset

            ' Single quotes in the waste code are doubled so the value stays inside the SQL string
            ' literal.
            sql = "SELECT Rifiuti.* FROM Rifiuti WHERE codice = '" & Replace(R("codiceeuropeorifiuto").Value & "", "'", "''") & "'"
            D = FunzioniDatabase.EseguiQuery(sql, 0)

                ' Field order of the BA line: type tag, year (4), fiscal code (16), unit code
                ' (15), progressive (4), waste code (6), seven StatoFisico flags, five quantity
                ' groups (four followed by a count), two initial-stock quantities and two
                ' destination quantities.
                Record = "BA;"

                Record = Record & FormatNumberToLength(Anno, 4) & ";"
                Record = Record & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
                Record = Record & FormatStringToLength(CodiceUL, 15) & ";"

                Record = Record & FormatNumberToLength(CStr(R("progr").Value), 4) & ";"
                Record = Record & FormatStringToLength(R("codiceeuropeorifiuto").Value & "", 6) & ";"
                ' Cod_Rifiuto is a module-level field, so the raw waste code stays visible to the
                ' module after this call.
                Cod_Rifiuto = R("codiceeuropeorifiuto").Value & ""

                ' With no matching Rifiuti row, Cod_RifiutoID stays 0, and that 0 is what
                ' CalcoloGiacenzaIniziale and IsMostlySentToRecovery receive later.
                If D.EOF = False Then Cod_RifiutoID = D("RIFERIMENTO").Value

                ' The seven flags form a one-hot group over StatoFisico: 1 or 2, 3 or 4, 5 or 6,
                ' then 7, 8, 9 and 10 each alone. For StatoFisico "4" the group is
                ' "0;1;0;0;0;0;0;"; a null or any other value gives seven zeros.
                If Libreria.TNullo(R("StatoFisico")) = "1" Or Libreria.TNullo(R("StatoFisico")) = "2" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "3" Or Libreria.TNullo(R("StatoFisico")) = "4" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "5" Or Libreria.TNullo(R("StatoFisico")) = "6" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "7" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "8" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "9" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                If Libreria.TNullo(R("StatoFisico")) = "10" Then
                    Record = Record + "1;"
                Else
                    Record = Record + "0;"
                End If

                D.Close()
                D = Nothing


            ' Counts analytic rows per Scheda with this mapping: RE to NumeroRT, DR to nDr, TE to
            ' NumeroRT_1 and RT to nAnalitici. Any other Scheda, such as MG, is ignored and leaves
            ' no counter changed.
            sql = "SELECT scheda, count(Scheda) as tot from MUDAnaliticoRIF WHERE CodiceSchedaRif=" & idSchedaRif & " GROUP BY Scheda"

            D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            While (D.EOF = False)
                Select Case D("Scheda").Value
                    Case "RE"
                        NumeroRT = D("tot").Value
                    Case "DR"
                        nDr = D("tot").Value
                    Case "TE"
                        NumeroRT_1 = D("tot").Value
                    Case "RT"
                        nAnalitici = D("tot").Value
                End Select
                D.MoveNext()
            End While

            D.Close()
            D = Nothing

            ' The scheda is read again without the intermediario filter; if this returns nothing,
            ' both recordsets are closed and no line is printed.
            sql = "SELECT * FROM MUDSchedaRif WHERE CodiceschedaRif=" & idSchedaRif

            D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If D.EOF Then
                D.Close()
                D = Nothing
                R.Close()
                R = Nothing
            Else

                UM = (D("unitamisura").Value + 1)

                ' Every quantity follows one pattern: a positive amount goes through
                ' FormatQtaToLength with the arguments 7 and 3 into QtaTmp2 and QtaTmp3, while
                ' zero or a negative amount writes a literal zero in the seven-plus-three digit
                ' shape followed by UM. With unitamisura 0 and RifiutoProdotto 0 the text is
                ' "0000000,000;1;".
                If D("RifiutoProdotto").Value > 0 Then
                    OkConv = FormatQtaToLength(CDec(D("RifiutoProdotto").Value), UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If


                UM = (D("unitamisura").Value + 1)

                If D("RifiutoRicevuto").Value > 0 Then
                    OkConv = FormatQtaToLength(CDec(D("RifiutoRicevuto").Value), UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If

                ' The count after the received quantity is the RT total (nAnalitici), not the RE
                ' one.
                Record = Record & FormatNumberToLength(CStr(nAnalitici), 5) & ";"

                UM = (D("unitamisura").Value + 1)

                If D("RifiutoProdottoEsterno").Value > 0 Then
                    OkConv = FormatQtaToLength(CDec(D("RifiutoProdottoEsterno").Value), UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If

                ' The count after the external quantity is the RE total, held in NumeroRT.
                Record = Record & FormatNumberToLength(CStr(NumeroRT), 5) & ";"


                UM = (D("unitamisura").Value + 1)

                If D("RifiutoTrasportato").Value > 0 Then
                    OkConv = FormatQtaToLength(CDec(D("RifiutoTrasportato").Value), UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If

                ' The count after the transported quantity is the TE total, held in NumeroRT_1.
                Record = Record & FormatNumberToLength(CStr(NumeroRT_1), 5) & ";"


                UM = (D("unitamisura").Value + 1)

                If D("Rifiutodr").Value > 0 Then
                    OkConv = FormatQtaToLength(CDec(D("Rifiutodr").Value), UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If

                Record = Record & FormatNumberToLength(CStr(nDr), 5) & ";"


                ' R is no longer needed; everything below reads D, module fields or new queries.
                R.Close()
                R = Nothing

                'recordBA seconda parte
                '----------------------
                '---- Giacenze
                '----


                Dim InizioRif As Integer
                InizioRif = Cod_RifiutoID
                Dim qqq As Short

                ' CodiceUL is copied into the Short qqq for the stock calculation and copied back
                ' right after, so a value the call leaves in qqq replaces CodiceUL.
                qqq = CodiceUL

                Dim rt As String = ""

                ' The filter limits stock movements to dates up to 31 December of Anno, written as
                ' a DAO/Access date literal.
                Dim giacenza As Decimal = MUDAutomatico.CalcoloGiacenzaIniziale(InizioRif, " AND DATA_MOVIMENTO <= #31/12/" & Anno & "#", qqq, rt)
                CodiceUL = qqq

                Dim SQLUL As String
                Dim RSUL1 As DAO.Recordset
                Dim boolUL As Boolean
                ' boolUL is True only when the local unit has a UNITA_LOCALI row with
                ' Tipo_Attivita 0; otherwise both initial-stock fields below are written as zero.
                SQLUL = "SELECT Riferimento, Tipo_Attivita  FROM UNITA_LOCALI " & _
               " WHERE Riferimento = " & CodiceUL & " AND Tipo_Attivita = 0 "
                RSUL1 = FunzioniDatabase.EseguiQuery(SQLUL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                If RSUL1.EOF = False Then
                    boolUL = True
                Else
                    boolUL = False
                End If
                RSUL1.Close()
                RSUL1 = Nothing


                Dim giInRec As Decimal
                Dim giFinRec As Decimal


                ' The whole initial stock goes into exactly one of the two fields: the first when
                ' IsMostlySentToRecovery returns True, otherwise the second. For example, giacenza
                ' 40 with True gives 40 then 0.
                If Rifiuto.IsMostlySentToRecovery(Cod_RifiutoID, CInt(CodiceUL)) Then
                    giInRec = giacenza
                    giFinRec = 0
                Else
                    giInRec = 0
                    giFinRec = giacenza
                End If

                'GI in recupero

                UM = (D("unitamisura").Value + 1)

                ' The UM computed just above applies to this field and to every later one.
                If giInRec > 0 And boolUL = True Then
                    OkConv = FormatQtaToLength(giInRec, UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If


                'GI in deposito preliminare

                If giFinRec > 0 And boolUL = True Then
                    OkConv = FormatQtaToLength(giFinRec, UM, 7, 3, QtaTmp2, QtaTmp3)
                    Record = Record & QtaTmp2 & ";"
                    Record = Record & QtaTmp3 & ";"
                Else
                    Record = Record & "0000000,000;" & UM & ";"
                End If


                Dim R3 As DAO.Recordset

                Dim Giac As Decimal
                Dim Qta3 As Decimal
                Dim QtaUscita As Decimal

                'Recupero
                sql = "SELECT sum(Quantita) AS Qta FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & _
                    " AND SCHEDA='MG' " & _
                    " AND DESTINO like ""R*"" " & _
                    " AND DESTINO <> 'R13'"

                ' Sums MG rows whose DESTINO starts with R, excluding R13; the * wildcard is the
                ' LIKE syntax of the DAO/Access engine. Qta3 keeps its 0 default if no row comes
                ' back.
                R3 = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If R3.EOF = False Then
                    Qta3 = FunzioniArchivi.null2Decimal(R3.Fields("Qta"))
                End If

                R3.Close()
                R3 = Nothing

                sql = "SELECT sum(Quantita) AS Qta FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & _
                    " AND SCHEDA='MG' " & _
                    " AND DESTINO = 'R13'"

                ' The R13 sum, used only as a fallback below.
                R3 = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If R3.EOF = False Then
                    QtaUscita = FunzioniArchivi.null2Decimal(R3.Fields("Qta"))
                End If

                R3.Close()
                R3 = Nothing


                ' The two sums are never added: the non-R13 total wins when positive, otherwise
                ' the R13 total is used. With 0 and 12.5, the field carries 12.5. Unlike the
                ' earlier fields, this one always goes through FormatQtaToLength, even for 0.
                If Qta3 > 0 Then
                    Giac = Qta3
                Else
                    Giac = QtaUscita
                End If

                OkConv = FormatQtaToLength(Giac, UM, 7, 3, QtaTmp2, QtaTmp3)

                Record = Record & QtaTmp2 & ";"
                Record = Record & QtaTmp3 & ";"

                'GI in deposito

                sql = "SELECT sum(Quantita) AS Qta FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & _
                    " AND SCHEDA='MG' " & _
                    " AND DESTINO like ""D*"" " & _
                    " AND DESTINO <> 'D15'"

                ' Same split for disposal destinations: D codes except D15 first, then D15 alone
                ' as the fallback.
                R3 = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If R3.EOF = False Then
                    Qta2Num = FunzioniArchivi.null2Decimal(R3.Fields("Qta"))
                End If

                R3.Close()
                R3 = Nothing

                sql = "SELECT sum(Quantita) AS Qta FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif & _
                   " AND SCHEDA='MG' " & _
                   " AND DESTINO = 'D15'"

                R3 = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                If R3.EOF = False Then
                    Qta3Num = FunzioniArchivi.null2Decimal(R3.Fields("Qta"))
                End If

                R3.Close()
                R3 = Nothing

                ' For example, 8 from D codes and 3 from D15 gives 8, not 11.
                If Qta2Num > 0 Then
                    Giac = Qta2Num
                Else
                    Giac = Qta3Num
                End If

                OkConv = FormatQtaToLength(Giac, UM, 7, 3, QtaTmp2, QtaTmp3)

                Record = Record & QtaTmp2 & ";"
                Record = Record & QtaTmp3 & ";"

                '========================================================
                'Terza stampa

                If FormName = "FRMMUD" Then
                    lblMessaggio.Text = ""
                    lblMessaggio.Refresh()
                Else
                    lblMessaggio.Text = ""
                    lblMessaggio.Refresh()
                End If

                ' Print writes to file number 10, which the caller must already have opened. The
                ' line ends with a bare carriage return because Print adds no terminator of its
                ' own.
                If Record <> "" Then
                    Print(10, Record & ControlChars.Cr)
                End If

                ' Sub-row numbering restarts at 1 for each group (RT, TE, DR, RE), so a number is
                ' unique only within its group.
                nRecordSubriga = 1

                'parentesi copiate
                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                sql = sql & " AND (SCHEDA='RT')"

                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)


                While (D.EOF = False)
                    ' RT, TE and DR rows all become lines through RecordBB, in that order; each
                    ' call gets only the analytic row key, the sub-row number and UM besides the
                    ' form name and panel.
                    ret = RecordBB(FormName, CInt(D("CodiceMudAnal").Value), nRecordSubriga, UM, lblMessaggio)
                    D.MoveNext()
                    nRecordSubriga = nRecordSubriga + 1
                End While

                D.Close()
                D = Nothing


                '<<<<<===== [Inizio] Aggiunta Record TE =====>>>>>
                nRecordSubriga = 1

                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                sql = sql & " AND (SCHEDA='TE')"

                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                While (D.EOF = False)
                    ret = RecordBB(FormName, CInt(D("CodiceMudAnal").Value), nRecordSubriga, UM, lblMessaggio)
                    D.MoveNext()
                    nRecordSubriga = nRecordSubriga + 1
                End While

                D.Close()
                D = Nothing
                '<<<<<===== [Fine] Aggiunta Record TE =====>>>>>

                'DR
                nRecordSubriga = 1

                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                sql = sql & " AND (SCHEDA='DR')"

                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)


                While (D.EOF = False)
                    ret = RecordBB(FormName, CInt(D("CodiceMudAnal").Value), nRecordSubriga, UM, lblMessaggio)
                    D.MoveNext()
                    nRecordSubriga = nRecordSubriga + 1
                End While

                D.Close()
                D = Nothing


                'parentie copiate

                nRecordSubriga = 1

                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                sql = sql & " AND (SCHEDA='RE')"
                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                While (D.EOF = False)
                    ' RE rows go to RecordBC instead of RecordBB.
                    ret = RecordBC(FormName, CInt(D("CodiceMudAnal").Value), nRecordSubriga, UM, lblMessaggio)
                    D.MoveNext()
                    nRecordSubriga = nRecordSubriga + 1
                End While

                D.Close()
                D = Nothing


                'seconda stampa
                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                ' ORDER BY Scheda keeps the MG and ma rows in runs, so the change check below
                ' fires once per value.
                sql = sql & " AND (SCHEDA='MG' or (scheda='ma')) ORDER BY Scheda"

                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

                VarStringa = ""

                ' The rows come sorted by Scheda, so RecordBD runs once for each Scheda value, on
                ' its first row.
                While (D.EOF = False)

                    If VarStringa <> D("scheda").Value Then
                        ret = RecordBD(FormName, idSchedaRif, CInt(D("CodiceMudAnal").Value), UM, lblMessaggio)
                        VarStringa = D("scheda").Value
                    End If
                    D.MoveNext()
                End While

                D.Close()
                D = Nothing

                ' The same rows are queried again so that all RecordBD output precedes all
                ' RecordBE output. Like RecordBD, RecordBE gets the scheda id and the first
                ' analytic key of each Scheda value.
                sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceSchedaRif=" & idSchedaRif

                sql = sql & " AND (SCHEDA='MG' or (scheda='ma')) ORDER BY Scheda"

                D = FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)
                VarStringa = ""

                While (D.EOF = False)
                    If VarStringa <> D("scheda").Value Then
                        ret = RecordBE(FormName, idSchedaRif, CInt(D("CodiceMudAnal").Value), UM, lblMessaggio)
                        VarStringa = D("scheda").Value
                    End If
                    D.MoveNext()
                End While

                D.Close()
                D = Nothing

            End If

        Else
            ' Nothing is written when no non-intermediary scheda matched; Res is returned empty in
            ' either case.
            R.Close()
            R = Nothing
        End If

        Return Res
    End Function
    ''' <summary>
    ''' Makes a text field exactly length characters long. Accented vowels become the plain letter
    ''' plus an apostrophe, any remaining character with a code above 126 becomes a space, and the
    ''' result is uppercased, then space-padded or truncated. "Città" with length 8 becomes "CITTA'
    ''' ". Because St is ByRef, a variable passed in also receives the replaced text.
    ''' </summary>
    Public Function FormatStringToLength(ByRef St As String, ByRef length As Short) As String


        Dim i As Short
        Dim Ar As String
        Dim bol As Boolean

        ' Replacement runs before the length is measured, since each accent adds a character:
        ' "Città" grows from 5 to 6.
        St = Replace(St, "à", "a'")
        St = Replace(St, "è", "e'")
        St = Replace(St, "ì", "i'")
        St = Replace(St, "ò", "o'")
        St = Replace(St, "ù", "u'")

        St = Replace(St, "À", "A'")
        St = Replace(St, "Á", "A'")

        St = Replace(St, "È", "E'")
        St = Replace(St, "É", "E'")

        St = Replace(St, "Ì", "I'")
        St = Replace(St, "Í", "I'")

        St = Replace(St, "Ò", "O'")
        St = Replace(St, "Ó", "O'")

        St = Replace(St, "Ù", "U'")
        St = Replace(St, "Ú", "U'")

        ' Lowercase acute letters such as é are not in the list above, so they reach this loop and
        ' become spaces.
        For i = 1 To Len(St)
            If Asc(Mid(St, i, 1)) > 126 Then
                Mid$(St, i, 1) = " "
            End If
        Next

        Ar = UCase(St)

        ' Truncation keeps the leftmost length characters of the replaced text, so "Città" with
        ' length 5 gives "CITTA" and loses the apostrophe.
        If Len(St) < length Then
            For i = Len(St) + 1 To length
                Ar = Ar & " "
            Next
        Else
            Ar = UCase(Left$(St, length))
        End If

        FormatStringToLength = Ar

    End Function
    ''' <summary>
    ''' Left-pads a numeric string with zeros to length, or keeps its leftmost length characters
    ''' when it is already that long or longer. "7" with 4 gives "0007", and "12345" with 4 gives
    ''' "1234"; the text is not checked to be numeric.
    ''' </summary>
    Public Function FormatNumberToLength(ByRef number As String, ByRef length As Short) As String


        Dim i As Short
        Dim Ar As String

        Ar = number

        If Len(Ar) < length Then
            For i = Len(number) + 1 To length
                Ar = "0" & Ar
            Next i
        Else
            Ar = Left$(number, length)
        End If

        FormatNumberToLength = Ar

    End Function

End Module
