' Writes one CA record for a municipal waste record, then the detail records that belong to it,
' each as one semicolon-separated line printed to file number 10. RecordCA reads the MUDRsuComune
' row and counts its MUDSchedaRSUComune sheets by kind. It then writes the CA line and passes the
' CNS sheets to RecordCB and the TEU, TTU and TD sheets to RecordCC, numbering each kind from 1.
' RecordCB looks up the local unit of one sheet through FunzioniDatabase and adds its identity,
' address and quantities. Both functions read the module values Anno, CodiceFiscaleUL and
' CodiceUL, and show progress in the panel passed in.
Option Strict Off
Option Explicit On

Imports System.Math
Imports LorreNor.Costanti
Imports LorreNor.DBAmbiente
Imports DAO

Partial Module MUDExport
    ''' <summary>
    ''' Output order is fixed: the CA line first, then every CB line, then the CC lines for TEU, TTU
    ''' and TD, in that order. The function returns conta, which stays an empty string, so the
    ''' records reach callers only through file number 10.
    ''' </summary>
    Function RecordCA(ByRef FormName As String, ByRef idRSUComune As Integer, ByRef lblMessaggio As System.Windows.Forms.Panel) As String
        Dim strFileOut, conta, sql As String
        Dim rst, rst2 As Recordset
        Dim retVal, i, qta As Short
        ' All four counters start at zero, so a sheet kind with no rows in the grouped query is
        ' written in the CA tail as a count of 0.
        Dim NumeroUtenzeDiverse As Integer = 0
        Dim NumeroUtenzeNonDomestiche As Integer = 0
        Dim NumeroTipologieParti As Integer = 0
        Dim LegameParentale As Integer = 0
        strFileOut = ""
        conta = ""
        LegameParentale = 0
        NumeroUtenzeDiverse = 0
        NumeroUtenzeNonDomestiche = 0
        NumeroTipologieParti = 0
        LegameParentale = 0
        ' attivita holds bit flags; bits 1, 2 and 4 each give one presence flag in the CA tail.
        Dim attivita As Integer

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'leggo per il rsucomune la scheda RSUComune
        sql = "SELECT * FROM MUDRsuComune WHERE CodiceRSUComune=" & idRSUComune
        ' A snapshot is a static, read-only DAO recordset, which is enough because the row is only
        ' read here.
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)

        ' If no row exists, strFileOut stays empty, so the Print below writes a bare CR. The CB
        ' and CC loops further down still run for this idRSUComune.
        If Not rst.EOF Then

            'calcolo utenze non domestiche, diverse, tipologie parti e legami parentali
            sql = "SELECT DISTINCTROW MUDSchedaRSUComune.Scheda, Count(MUDSchedaRSUComune.Scheda) AS tot "
            sql = sql & " FROM MUDRsuComune INNER JOIN MUDSchedaRSUComune ON MUDRsuComune.CodiceRSUComune = MUDSchedaRSUComune.CodiceRSUComune"
            ' These counts cover only the sheets of idRSUComune, as do the CB and CC loops below,
            ' so the counts written in CA match the records that follow it.
            sql = sql & " Where MUDRsuComune.CodiceRSUComune = " & idRSUComune
            sql = sql & " GROUP BY MUDSchedaRSUComune.Scheda;"

            rst2 = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)

            Do While Not rst2.EOF
                ' Only the four known kinds are kept, and any other Scheda value is skipped.
                ' Example: three CNS rows and one TD row set the non-domestic count to 3 and
                ' LegameParentale to 1, and the other two counts stay 0.
                Select Case rst2.Fields("Scheda").Value
                    Case "CNS"
                        NumeroUtenzeNonDomestiche = rst2.Fields("tot").Value
                    Case "TEU"
                        NumeroUtenzeDiverse = rst2.Fields("tot").Value
                    Case "TTU"
                        NumeroTipologieParti = rst2.Fields("tot").Value
                    Case "TD"
                        LegameParentale = rst2.Fields("tot").Value
                End Select

                rst2.MoveNext()
            Loop
            'chiudo record set di appoggio
            rst2.Close()
            rst2 = Nothing

            'uso lable per messaggio ins.
            If FormName = "FRMMUD" Then
                lblMessaggio.Text = "Record CA ..."
                lblMessaggio.Refresh()
            Else
                lblMessaggio.Text = "Record CA ..."
                lblMessaggio.Refresh()
            End If

            ' Field order of the CA line: record type, year, fiscal code, unit code, two user
            ' counts, ten waste category pairs, then four counts with three activity flags between
            ' them.
            strFileOut = "CA;"

            strFileOut = strFileOut & FormatNumberToLength(Anno, 4) & ";" 'Anno
            strFileOut = strFileOut & FormatStringToLength(CodiceFiscaleUL, 16) & ";" 'Codice Fiscale UL
            strFileOut = strFileOut & FormatStringToLength(CodiceUL, 15) & ";" 'Codice UL
            ' The user counts use width 7, the category quantities width 8 and the sheet counts
            ' width 4.
            strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("UtenzeOrdinarie")), 7) & ";" 'NumeroUtenzeOrdinarie
            strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("UtenzeDiverse")), 7) & ";" 'NumeroUtenzeDiverse
            ' Each waste category becomes two fields. It is either flag 1 with the quantity at
            ' width 8, or the literal "0;00000000;" when the value is zero or less. Both branches
            ' therefore add the same number of fields, and later columns keep their positions.
            ' Example: Vetro = 0 writes "0;00000000;".
            If rst.Fields("NonDifferenziata").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Rifiuti non differenziati
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("NonDifferenziata")), 8) & ";" 'Rifiuti non differenziata
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Rifiuti non differenziati
            End If
            If rst.Fields("Organico").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Umido Organico
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Organico")), 8) & ";" 'Umido Organico
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Umido Organico
            End If
            If rst.Fields("vetro").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Vetro
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("vetro")), 8) & ";" 'Vetro
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Vetro
            End If

            If rst.Fields("Carta").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Carta
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Carta")), 8) & ";" 'Carta
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Carta
            End If

            If rst.Fields("Plastica").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Plastica
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Plastica")), 8) & ";" 'Plastica
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Plastica
            End If

            If rst.Fields("Ingombranti").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Ingombranti
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Ingombranti")), 8) & ";" 'Ingombranti
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Ingombranti
            End If

            If rst.Fields("Alluminio").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Alluminio 
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Alluminio")), 8) & ";" 'Alluminio
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Alluminio
            End If

            If rst.Fields("Farmaci").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Farmaci 
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Farmaci")), 8) & ";" 'Farmaci
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Farmaci
            End If

            If rst.Fields("Pile").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Pile
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Pile")), 8) & ";" 'Pile
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Pile
            End If

            If rst.Fields("Contenitori").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Contenitori
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Contenitori")), 8) & ";" 'Contenitori
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Contenitori
            End If

            If rst.Fields("Altre").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Altre
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Altre")), 8) & ";" 'Altre
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Altre
            End If
            ' This count of CNS sheets equals the number of CB lines written below for the same
            ' idRSUComune.
            strFileOut = strFileOut & FormatNumberToLength(CStr(NumeroUtenzeNonDomestiche), 4) & ";" 'utenze non domestiche
            'legami parentali
            attivita = rst.Fields("attivita").Value
            ' With Option Strict Off, the masked Integer serves directly as the condition, and any
            ' nonzero result counts as True.
            If (attivita And &H1) Then
                strFileOut = strFileOut & "1;"
            Else
                strFileOut = strFileOut & "0;"
            End If
            strFileOut = strFileOut & FormatNumberToLength(CStr(NumeroUtenzeDiverse), 4) & ";"
            If (attivita And &H2) Then
                strFileOut = strFileOut & "1;"
            Else
                strFileOut = strFileOut & "0;"
            End If
            strFileOut = strFileOut & FormatNumberToLength(CStr(NumeroTipologieParti), 4) & ";"
            If (attivita And &H4) Then
                strFileOut = strFileOut & "1;"
            Else
                strFileOut = strFileOut & "0;"
            End If
            strFileOut = strFileOut & FormatNumberToLength(CStr(LegameParentale), 4) & ";"

        End If ''''rst
        'chiudo record set di appoggio
        rst.Close()
        rst = Nothing

        'uso lable per messaggio ins.
        If FormName = "FRMMUD" Then
            ' The progress text is cleared before the CA line is printed. Print writes to file
            ' number 10, which must already be open for output, or the call fails. Print adds no
            ' line break of its own, so each record ends with the vbCr appended here.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If
        'stampo su file di output
        Print(10, strFileOut & vbCr)
        '---------------------------------------------------------------------------------

        'RECORD CB ripetuto una o più volte 

        retVal = 1
        ' Each CNS sheet yields one CB line. retVal is its progressive number, starting at 1.
        ' retVal is a Short, so the numbering cannot go past 32767 sheets of one kind.
        sql = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceRsucomune=" & idRSUComune
        sql = sql & " AND Scheda='CNS'"
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rst.EOF
            ' RecordCB prints its own line. Its return value is always empty and plays no part
            ' here.
            ret = RecordCB(FormName, CInt(rst.Fields("CodiceSchedeRsuComune").Value), retVal, lblMessaggio)
            rst.MoveNext()
            retVal = retVal + 1
        Loop
        rst.Close()
        rst = Nothing

        'utenze diverse T.E.U.
        retVal = 1
        ' retVal is reset to 1 before each kind, so every kind has its own sequence. Example: two
        ' TEU sheets and three TTU sheets are numbered 1, 2 and then 1, 2, 3.
        sql = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceRsucomune=" & idRSUComune
        sql = sql & " AND Scheda='TEU'"
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rst.EOF
            ' RecordCC writes the line for one TEU sheet, receiving its key and its progressive
            ' number.
            ret = RecordCC(FormName, CInt(rst.Fields("CodiceSchedeRsuComune").Value), retVal, lblMessaggio)
            rst.MoveNext()
            retVal = retVal + 1
        Loop
        rst.Close()
        rst = Nothing

        'tipologie parti T.T.U.
        retVal = 1
        ' TTU sheets go through RecordCC too, with their own numbering from 1.
        sql = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceRsucomune=" & idRSUComune
        sql = sql & " AND Scheda='TTU'"
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rst.EOF
            ' Same call as for TEU; only the selected sheet kind differs.
            ret = RecordCC(FormName, CInt(rst.Fields("CodiceSchedeRsuComune").Value), retVal, lblMessaggio)
            rst.MoveNext()
            retVal = retVal + 1
        Loop
        rst.Close()
        rst = Nothing

        'legami parentali TD
        retVal = 1
        ' TD sheets are the last group, so their lines close the output for this idRSUComune.
        sql = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceRsucomune=" & idRSUComune
        sql = sql & " AND Scheda='TD'"
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rst.EOF
            ret = RecordCC(FormName, CInt(rst.Fields("CodiceSchedeRsuComune").Value), retVal, lblMessaggio)
            rst.MoveNext()
            retVal = retVal + 1
        Loop
        rst.Close()
        rst = Nothing
        ' conta was never filled, so the result is always an empty string.
        Return conta
    End Function

    ''' <summary>
    ''' Writes the CB line for one CNS sheet. Index is the progressive number chosen by RecordCA and
    ''' is only read here. The result is always an empty string; the record itself goes to file
    ''' number 10.
    ''' </summary>
    Function RecordCB(ByRef FormName As String, ByRef idSchedeRSUComune As Integer, ByRef Index As Short, ByRef lblMessaggio As System.Windows.Forms.Panel) As String
        '*******************************************************************
        'PROGETTO  : MUD
        'FILE SORGENTE: MUD
        'FUNZIONE : RecordCB 
        'INPUT    : 
        'OUTPUT   :
        'DESCRIZIONE: RECORD CB */
        ' UTENZE NON DOMESTICHE E FORNITURE DI MERCI
        'Variato Rif e RifFormat che NON servono */
        '---------------------------------
        Dim strFileOut As String
        Dim conta As String
        Dim retVal As Short
        strFileOut = ""
        conta = ""
        '-----------------------------------------------
        Dim rstUA As Recordset
        Dim rstUL As Recordset
        Dim rst As Recordset
        Dim CodiceUa As String
        Dim sql As String
        Dim Indirizzo As String
        Dim Foglio As String
        Dim Sezione As String
        Dim Catasto As String
        Dim DatiCatastali As String
        Dim Ubicazione As String
        Dim Rif As String
        Dim RifFormat As String
        ' ComuneUL receives the unit's municipality name and code. Only Codice is written to the
        ' output.
        Dim ComuneUL As New Comune
        Dim Reparto As String

        If FormName = "FRMMUD" Then
            lblMessaggio.Text = "Record CB ..."
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = "Record CB ..."
            lblMessaggio.Refresh()
        End If


        'trovo l'UNITA LOCALE 
        '*****************************************************************************************
        sql = "SELECT * FROM MUDSchedaRSUComune WHERE CodiceSchedeRSUComune=" & idSchedeRSUComune
        ' The query selects by the sheet's own key. Every row it returns is added to the same
        ' strFileOut, so all of them end up in a single printed line.
        rst = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
        Do While Not rst.EOF

            strFileOut = strFileOut & "CB;"
            strFileOut = strFileOut & FormatNumberToLength(Anno, 4) & ";" 'Anno
            strFileOut = strFileOut & FormatStringToLength(CodiceFiscaleUL, 16) & ";" 'Codice Fiscale UL
            strFileOut = strFileOut & FormatStringToLength(CodiceUL, 15) & ";" 'Codice UL
            ' The progressive number uses width 4. Example: the third CNS sheet of the loop in
            ' RecordCA is written with Index 3.
            strFileOut = strFileOut & FormatNumberToLength(CStr(Index), 4) & ";" 'Progressivo record CB
            '**********************************
            sql = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"
            sql = sql & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            sql = sql & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            sql = sql & " where UNITA_LOCALI.RIFERIMENTO = " & rst.Fields("Unitalocale").Value
            rstUL = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)
            ' When no unit matches, blanks and zeros of the same widths are written. The CB line
            ' then has the same number of fields either way.
            If Not rstUL.EOF Then

                'Codice fiscale plesso
                strFileOut = strFileOut & FormatStringToLength(CStr(rstUL.Fields("CodiceFiscale").Value), 16) & ";" '16 'Partita IVA plesso
                strFileOut = strFileOut & FormatStringToLength(CStr(rstUL.Fields("Ragionesociale").Value), 60) & ";" '60 'Ragione sociale plesso
                ' The table-qualified names select the UNITA_LOCALI columns, since both joined
                ' tables are selected with *.
                ComuneUL.Descrizione = (VariabiliCostanti.FunzioniArchivi.null2String(rstUL.Fields("UNITA_LOCALI.comune")))
                ComuneUL.Codice = (VariabiliCostanti.FunzioniArchivi.null2String(rstUL.Fields("ISTAT_COMUNE")))
                ' The code is split into its first three and last three characters. Example:
                ' "015146" gives "015" and "146". A four-character code "1234" gives "123" and
                ' "234", which overlap.
                strFileOut = strFileOut & FormatNumberToLength(Left(ComuneUL.Codice, 3), 3) & ";" '3 CodiceBelfiore o provincia se UE o estero
                strFileOut = strFileOut & FormatNumberToLength(Right(ComuneUL.Codice, 3), 3) & ";" '3 Codice Istat unità locale
                strFileOut = strFileOut & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rstUL.Fields("UNITA_LOCALI.Indirizzo")), 30) & ";" '30 Toponimo via plesso
                strFileOut = strFileOut & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rstUL.Fields("UNITA_LOCALI.Numero_Civico")), 6) & ";" '6 Numero civico
                strFileOut = strFileOut & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rstUL.Fields("UNITA_LOCALI.CAP")), 5) & ";" '5 CAP plesso
            Else
                'Codice fiscale plesso
                strFileOut = strFileOut & FormatStringToLength(" ", 16) & ";" '16 'Partita IVA plesso
                strFileOut = strFileOut & FormatStringToLength(" ", 60) & ";" '60 'Ragione sociale plesso
                ' Left("0", 3) and Right("0", 3) both return "0", which is then formatted to width
                ' 3.
                strFileOut = strFileOut & FormatNumberToLength(Left("0", 3), 3) & ";" '3 CodiceBelfiore o provincia se UE o estero
                strFileOut = strFileOut & FormatNumberToLength(Right("0", 3), 3) & ";" '3 Codice Istat unità locale
                strFileOut = strFileOut & FormatStringToLength(" ", 30) & ";" '30 Toponimo via plesso
                strFileOut = strFileOut & FormatStringToLength(" ", 6) & ";" '6 Numero civico
                strFileOut = strFileOut & FormatStringToLength(" ", 5) & ";" '5 CAP plesso
            End If
            ' The unit recordset is closed for each sheet row, because a new one is opened on the
            ' next pass of the loop.
            rstUL.Close()
            rstUL = Nothing

            ' The category pairs follow the same flag-and-quantity scheme as the CA line. The
            ' first pair here holds quantita, where CA has NonDifferenziata.
            If rst.Fields("quantita").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Quantita
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("quantita")), 8) & ";" 'Quantita
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Quantita
            End If

            If rst.Fields("Organico").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Umido Organico
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Organico")), 8) & ";" 'Umido Organico
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Umido Organico
            End If
            If rst.Fields("vetro").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Vetro
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("vetro")), 8) & ";" 'Vetro
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Vetro
            End If

            If rst.Fields("Carta").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Carta
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Carta")), 8) & ";" 'Carta
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Carta
            End If

            If rst.Fields("Plastica").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Plastica
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Plastica")), 8) & ";" 'Plastica
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Plastica
            End If

            If rst.Fields("Ingombranti").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Ingombranti
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Ingombranti")), 8) & ";" 'Ingombranti
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Ingombranti
            End If

            If rst.Fields("Alluminio").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Alluminio 
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Alluminio")), 8) & ";" 'Alluminio
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Alluminio
            End If

            If rst.Fields("Farmaci").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Farmaci 
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Farmaci")), 8) & ";" 'Farmaci
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Farmaci
            End If

            If rst.Fields("Pile").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Pile
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Pile")), 8) & ";" 'Pile
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Pile
            End If

            If rst.Fields("Contenitori").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Contenitori
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Contenitori")), 8) & ";" 'Contenitori
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Contenitori
            End If

            If rst.Fields("Altre").Value > 0 Then
                strFileOut = strFileOut & "1;" 'Presenza Altre
                strFileOut = strFileOut & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.null2String(rst.Fields("Altre")), 8) & ";" 'Altre
            Else
                strFileOut = strFileOut & "0;00000000;" 'Presenza Altre
            End If

            ' Moving to the next row appends another CB block to the same line, if the key
            ' returned more than one row.
            rst.MoveNext()
        Loop
        rst.Close()
        rst = Nothing
        '*************************************************************************
        If FormName = "FRMMUD" Then
            ' The progress text is cleared before printing, following the same pattern as in
            ' RecordCA.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        Else
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()
        End If
        ' The CB line is written to file number 10, ending with a CR only. If the sheet key found
        ' no row, strFileOut is empty and only the CR is written.
        Print(10, strFileOut & vbCr)
        '---------------------------------------------------------------------------------

        Return conta
    End Function


End Module
