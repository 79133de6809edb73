' Builds the semicolon-separated DB and BD export records for one analytical MUD entry and writes
' them to file number 10. Both functions walk the MUDAnaliticoRif rows whose CodiceMudAnal equals
' idMudAnal, read through FunzioniDBMud, and take local-unit and plant data from the archive
' database through FunzioniDatabase. Each field is padded to a fixed width by
' FormatStringToLength, FormatNumberToLength or FormatQtaToLength and ends with a semicolon, and
' the header fields come from module-level values such as Anno, CodiceFiscaleUL, CodiceUL and
' Cod_Rifiuto. RecordDB assigns the caller's UM from the row's unit of measure, while RecordBD
' only reads UM, so the unit has to be set before RecordBD runs. Both functions return an empty
' string, and their text reaches the output only through Print, so file 10 must already be open.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Module MUDExport

    ''' <summary>
    ''' Appends one DB record per MUDAnaliticoRif row of the entry to strRecord and writes the whole
    ''' text with one Print call at the end. FormName only chooses between two branches that put the
    ''' same progress text on lblMessaggio. UM is ByRef and is overwritten on every row, so after
    ''' the call it holds the unit of the last row read; when the query returns no rows it keeps the
    ''' caller's value.
    ''' </summary>
    Function RecordDB(ByRef FormName As String, _
            ByVal CodiceEuropeoRifiuto As String, _
    ByRef idMudAnal As Integer, _
    ByRef Index As Short, _
    ByRef UM As Short, _
    ByRef lblMessaggio As Panel) As String

        'GESTIONE QUANTITÀ
        Dim NewQta As String = ""
        ' NewQta and NewQtaKG are output arguments of FormatQtaToLength and are declared once, so
        ' each call overwrites the text left by the previous row.
        Dim NewQtaKG As String = ""

        '*****************************************************************
        ' valorizza:
        '
        ' - record tipo DB
        '
        '*****************************************************************
        Dim NewComune As New Comune
        Dim FlagOK As Boolean

        Dim rsAziende As DAO.Recordset
        Dim sql As String
        Dim recMUDAnal As DAO.Recordset
        Dim indexRif As Short
        Dim strRecord As String


        RecordDB = ""
        indexRif = 1
        strRecord = ""


        If FormName = "FRMMUD" Then

            ' Refresh repaints the panel at once, since the loop below does not yield to the
            ' message loop and the new text would otherwise not be painted until the export ends.
            lblMessaggio.Text = "Record DB ..."
            lblMessaggio.Refresh()

        Else

            lblMessaggio.Text = "Record DB ..."
            lblMessaggio.Refresh()

        End If

        ' idMudAnal is an Integer concatenated straight into the SQL, so the filter is numeric; a
        ' read-only snapshot is enough for the single forward pass below.
        sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal

        recMUDAnal = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        ' -----------------
        While Not recMUDAnal.EOF

            ' The carriage return goes only between records, so the first record has no leading
            ' separator; one more is added after the last record when the text is printed.
            If strRecord <> "" Then strRecord = strRecord & Chr(13)
            strRecord = strRecord & "DB;"

            '  ANNO
            strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
            '  CODICE FISCALE U.L.
            strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            '  NUMERO ESPORTAZIONE (STATO FISSO)
            strRecord = strRecord & FormatStringToLength(CodiceUL, 15) & ";"
            ' NUMERO PROGRESSIVO U.L.
            strRecord = strRecord & FormatNumberToLength((recMUDAnal.Fields("progr").Value), 4) & ";"

            ' CODICE RIFIUTO
            strRecord = strRecord & FormatStringToLength(CodiceEuropeoRifiuto, 6) & ";"
            ' NUMERO SCHEDE DELLO STESSO TIPO
            strRecord = strRecord & FormatStringToLength(CStr(recMUDAnal.Fields("Scheda").Value), 2) & ";"
            ' PROGRESSIVO SCHEDA
            strRecord = strRecord & FormatNumberToLength(CStr(Index), 5) & ";"

            ' -----------------------------------------------------------------
            ' DATI ANAGRAFICI DELLA SEDE LEGALE PER DISTINTA U.L. CON INTAC
            ' -----------------------------------------------------------------
            sql = "SELECT DISTINCTROW UNITA_LOCALI.*, AziendE.*"

            ' The join returns the company together with its local unit for the row's Unitalocale
            ' value; columns are later read with a table prefix, such as UNITA_LOCALI.comune, to
            ' take the local-unit values from the joined row.
            sql = sql & " FROM (AziendE INNER JOIN UNITA_LOCALI ON "
            sql = sql & "AziendE.Azienda = UNITA_LOCALI.Azienda) "
            sql = sql & " where UNITA_LOCALI.RIFERIMENTO = " & recMUDAnal.Fields("Unitalocale").Value

            ' Company and unit data come through FunzioniDatabase, a different helper from the
            ' FunzioniDBMud one that supplies the MUD rows.
            rsAziende = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)


            ' When no local unit matches, the else branch writes blank or zero fields of the same
            ' widths, so the quantity fields that follow stay at the same positions in the record.
            If Not rsAziende.EOF Then

                'CODICE FISCALE SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("Codice_Fiscale")), 16) & ";"
                'RAGIONE SOCIALE ARCHIVIO GENERICO
                strRecord = strRecord & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("Ragione_sociale")), 60) & ";"
                'CODICE COMUNE SEDE LEGALE

                NewComune.Descrizione = VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("UNITA_LOCALI.comune"))

                NewComune.Codice = VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("ISTAT_COMUNE"))




                ' ISTAT_COMUNE is split into two three-character fields, its first three
                ' characters here and its last three in the next field, so '123456' gives '123'
                ' and '456'. With a code shorter than three characters Left and Right both return
                ' the whole text, and an empty code gives two empty strings to pad.
                strRecord = strRecord & FormatNumberToLength(VB.Left(NewComune.Codice, 3), 3) & ";"
                'CODICE CONSORZIO SEDE LEGALE
                strRecord = strRecord & FormatNumberToLength(VB.Right(NewComune.Codice, 3), 3) & ";"
                'INDIRIZZO SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("Unita_Locali.Indirizzo")), 30) & ";"
                'CIVICO SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(VariabiliCostanti.FunzioniArchivi.null2String(rsAziende.Fields("Unita_Locali.Numero_Civico")), 6) & ";"
                ' NAZIONE
                If (CBool(IsDBNull(rsAziende.Fields("UNITA_LOCALI.Nazione").Value)) = False) Then
                    ' The nation field stays blank for a Null, empty or ITALIA value, compared
                    ' without case through UCase, so 'Italia' gives 20 spaces while 'Francia' is
                    ' padded to 20 characters. Null is tested first so the string comparisons
                    ' never see a DBNull value.
                    If (rsAziende.Fields("Unita_Locali.Nazione").Value = "") Or (UCase(rsAziende.Fields("Unita_Locali.Nazione").Value) = "ITALIA") Then
                        strRecord = strRecord & VB.Space(20) & ";"
                    Else
                        strRecord = strRecord & FormatStringToLength(CStr(rsAziende.Fields("Unita_Locali.Nazione").Value), 20) & ";"
                    End If
                Else
                    strRecord = strRecord & VB.Space(20) & ";"
                End If


                ' The stored unit code is shifted by one, so a stored 0 becomes 1; since UM is
                ' ByRef this also changes the caller's variable.
                UM = ((recMUDAnal.Fields("unitamisura").Value) + 1)
                Dim NewQtaKG1 As Decimal

                ' Only a positive quantity goes through FormatQtaToLength with the arguments 7 and
                ' 3; zero or negative quantities write the literal 0000000,000, which has 7 digits
                ' before and 3 after the comma, followed by the raw UM in the slot NewQtaKG would
                ' fill.
                If recMUDAnal.Fields("Quantita").Value > 0 Then
                    NewQtaKG1 = recMUDAnal.Fields("Quantita").Value
                    FlagOK = FormatQtaToLength(NewQtaKG1, UM, 7, 3, NewQta, NewQtaKG)
                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If


            Else

                'CODICE FISCALE SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(" ", 16) & ";"
                'RAGIONE SOCIALE ARCHIVIO GENERICO
                strRecord = strRecord & FormatStringToLength(" ", 60) & ";"
                'CODICE COMUNE SEDE LEGALE
                strRecord = strRecord & FormatNumberToLength("0", 3) & ";"
                'CODICE CONSORZIO SEDE LEGALE
                strRecord = strRecord & FormatNumberToLength("0", 3) & ";"
                'INDIRIZZO SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(" ", 30) & ";"
                'CIVICO SEDE LEGALE
                strRecord = strRecord & FormatStringToLength(" ", 6) & ";"
                'NAZIONE
                strRecord = strRecord & FormatStringToLength(" ", 20) & ";"

                ' Same quantity handling as in the matched branch, so both paths end the record
                ' with the same two quantity fields.
                UM = ((recMUDAnal.Fields("unitamisura").Value) + 1)
                Dim NewQtaKG1 As Decimal

                If recMUDAnal.Fields("Quantita").Value > 0 Then
                    NewQtaKG1 = recMUDAnal.Fields("Quantita").Value
                    FlagOK = FormatQtaToLength(NewQtaKG1, UM, 7, 3, NewQta, NewQtaKG)
                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            End If

            ' A company recordset is opened for every row, so it is closed here before the next
            ' row opens another.
            rsAziende.Close()
            rsAziende = Nothing

            indexRif += 1
            ' When the last row has been read EOF ends the loop; with no matching rows the body
            ' never runs and only a lone carriage return is printed.
            recMUDAnal.MoveNext()
        End While

        recMUDAnal.Close()
        recMUDAnal = Nothing

        If FormName = "FRMMUD" Then

            ' The progress text is cleared once every row has been processed.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

        Else

            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

        End If

        ' -----------------
        Print(10, strRecord & Chr(13))
    End Function

    ''' <summary>
    ''' For each MUDAnaliticoRif row of the entry, builds a BD record in strRecord: header fields,
    ''' the plant type of the local unit, two zero price fields, the summed incoming quantity and a
    ''' pair of fields for each of twelve destination codes, then prints strRecord to file 10.
    ''' idSchedaRif and the row's Scheda select the rows whose quantities are summed, while
    ''' idMudAnal only selects the rows the loop walks. UM is read but never assigned here.
    ''' </summary>
    Function RecordBD(ByRef FormName As String, _
                      ByRef idSchedaRif As Integer, _
    ByRef idMudAnal As Integer, _
    ByRef UM As Short, _
    ByRef lblMessaggio As Panel) As String

        '*****************************************************************
        ' valorizza:
        '
        ' - record tipo BD
        '
        '*****************************************************************
        Dim NewComune As New Comune

        Dim FlagOK As Boolean

        Dim sql As String
        Dim recMUDAnal As DAO.Recordset
        Dim indexRif As Short
        Dim strRecord As String
        Dim rs As DAO.Recordset

        ' NewQtaKG1 to NewQtaKG11 and NewQtaKG15 each hold one destination's summed quantity,
        ' numbered by position rather than by destination code, so NewQtaKG4 holds D6 and
        ' NewQtaKG15 holds D15.
        Dim NewQtaKG1 As Decimal
        Dim NewQtaKG2 As Decimal
        Dim NewQtaKG3 As Decimal
        Dim NewQtaKG4 As Decimal
        Dim NewQtaKG5 As Decimal
        Dim NewQtaKG6 As Decimal
        Dim NewQtaKG7 As Decimal
        Dim NewQtaKG8 As Decimal
        Dim NewQtaKG9 As Decimal
        Dim NewQtaKG10 As Decimal
        Dim NewQtaKG11 As Decimal
        Dim NewQtaKG15 As Decimal

        'GESTIONE QUANTITÀ
        Dim NewQta As String = ""
        Dim NewQtaKG As String = ""


        ' siQta turns True when the incoming sum or any quantity for D2 to D14 is positive; the
        ' D15 block reads it to decide whether the D15 amount is written.
        Dim siQta As Boolean

        RecordBD = ""
        indexRif = 1
        strRecord = ""
        siQta = False


        If FormName = "FRMMUD" Then

            lblMessaggio.Text = "Record BD ..."
            lblMessaggio.Refresh()

        Else

            lblMessaggio.Text = "Record BD ..."
            lblMessaggio.Refresh()

        End If


        sql = "SELECT * FROM MUDAnaliticoRif WHERE CodiceMudAnal=" & idMudAnal

        recMUDAnal = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)


        While Not recMUDAnal.EOF

            strRecord = "BD;"

            ' ANNO
            strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
            ' CODICE FISCALE U.L.
            strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            ' NUMERO ESPORTAZIONE
            strRecord = strRecord & FormatStringToLength(CodiceUL, 15) & ";"
            ' NUMERO PROGRESSIVO U.L.
            strRecord = strRecord & FormatNumberToLength(CStr(recMUDAnal.Fields("progr").Value), 4) & ";"
            ' CODICE RIFIUTO
            strRecord = strRecord & FormatStringToLength(Cod_Rifiuto, 6) & ";"
            ' PROGRESSIVO SCHEDA
            strRecord = strRecord & FormatNumberToLength(CStr(recMUDAnal.Fields("progr").Value), 4) & ";"
            ' TIPOLOGIA IMPIANTO
            Dim codImpianto As Integer = 0


            ' The plant type is looked up by CodiceUL, which String.Format inserts unquoted into
            ' the WHERE clause; when no unit or plant type matches, codImpianto stays 0 and that
            ' value fills the two-character field.
            Dim sqlT As String = String.Format("SELECT TipologiaImpianto.CodiceImpianto FROM Unita_Locali INNER JOIN TipologiaImpianto " & _
                    " ON Unita_Locali.ID_TipologiaImpianto = TipologiaImpianto.ID " & _
                    " WHERE RIFERIMENTO = {0}", CodiceUL)
            Dim rsT As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlT, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            If Not rsT.EOF Then
                codImpianto = VariabiliCostanti.FunzioniArchivi.null2Integer(rsT.Fields("CodiceImpianto"))
            End If
            rsT.Close()

            strRecord = strRecord & FormatNumberToLength(codImpianto, 2) & ";"

            ' PREZZO INIZIALE DEL RIFIUTO
            strRecord = strRecord & "0" & ";"

            ' PREZZO PRESTAZIONE DEL TRASPORTATORE AL NETTO DI IVA
            strRecord = strRecord & "0" & ";"

            ' QUANTITÀ DEL RIFIUTO IN INGRESSO ALL'IMPIANTO
            sql = "SELECT CodiceSchedaRif, Scheda, sum(Quantita) as Qta FROM MUDAnaliticoRif "
            ' Single quotes in Scheda are doubled so the value can sit inside the quoted SQL
            ' literal, and concatenating an empty string turns a Null Scheda into an empty string
            ' before Replace runs.
            sql = sql & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & Replace(recMUDAnal.Fields("scheda").Value & "", "'", "''") & "' "
            ' Rows for D1, D5 and D12 make up the incoming quantity; these codes have no block
            ' among the per-destination pairs below.
            sql = sql & "AND Destino IN (""D1"", ""D5"", ""D12"") "
            sql = sql & "GROUP BY CodiceSchedaRif, Scheda "

            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenSnapshot)

            If Not rs.EOF Then
                ' With a grouped row present, siQta records whether the sum is positive; when the
                ' card has no D1, D5 or D12 rows the else branch writes a zero field and leaves
                ' siQta unchanged.
                siQta = (VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Qta")) > 0)

                ' The sum is divided by 1000 and given seven integer positions and three decimals,
                ' so 12345 becomes 12.345 and prints as 0000012.345 using the current culture's
                ' decimal separator, while the fallback literal always uses a comma.
                strRecord = strRecord & VB6.Format(VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Qta")) / 1000, "000000#.000") & ";" ' KG
            Else
                strRecord = strRecord & "0000000,000;"
            End If

            rs.Close()
            rs = Nothing


            ' Grouping by Destino gives at most one summed row per destination code for this card
            ' and Scheda.
            sql = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta FROM MUDAnaliticoRif "
            sql = sql & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & Replace(recMUDAnal.Fields("scheda").Value & "", "'", "''") & "' "
            sql = sql & "GROUP BY CodiceSchedaRif, Scheda, Destino "

            'Per non leggere tutta la tabella per 13 volte, portiamo il recordset in cache e ricerchiamo quindi in memoria

            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sql, DAO.RecordsetTypeEnum.dbOpenDynaset)

            ' --- GESTIONE MULTIRECORD D2 ----

            Call rs.FindFirst("destino = 'D2'")

            ' FindFirst searches from the first row every time, so the blocks may look for
            ' destinations in any order, and NoMatch means the card has no D2 rows. Each block
            ' writes exactly two fields, either the FormatQtaToLength pair or zero and UM, so the
            ' twelve destination pairs keep fixed positions in the record.
            If Not rs.NoMatch Then
                ' A positive D2 amount sets siQta, which later stops the D15 amount from being
                ' written.
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG1 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG1, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D2 ----

            ' --- GESTIONE MULTIRECORD D3 ----

            Call rs.FindFirst("destino = 'D3'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG2 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG2, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D3 ----

            ' --- GESTIONE MULTIRECORD D4 ----

            Call rs.FindFirst("destino = 'D4'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG3 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG3, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D4 ----

            ' --- GESTIONE MULTIRECORD D6 (deposito preliminare) ----

            Call rs.FindFirst("destino = 'D6'")

            ' D6 follows the same pattern as D2 to D4, with its amount held in NewQtaKG4.
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG4 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG4, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D6 ----

            ' --- GESTIONE MULTIRECORD D7 ----

            Call rs.FindFirst("destino = 'D7'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG5 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG5, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D7 ----

            ' --- GESTIONE MULTIRECORD D8 ----

            Call rs.FindFirst("destino = 'D8'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG6 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG6, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D8 ----

            ' --- GESTIONE MULTIRECORD D9 ----

            Call rs.FindFirst("destino = 'D9'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG7 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG7, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D9 ----

            ' --- GESTIONE MULTIRECORD D10 ----

            Call rs.FindFirst("destino = 'D10'")

            ' The filter compares whole strings, so 'D10' matches only D10 rows and never D1 rows;
            ' the same holds for D11, D13 and D14.
            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG8 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG8, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D10 ----

            ' --- GESTIONE MULTIRECORD D11 ----

            Call rs.FindFirst("destino = 'D11'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG9 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG9, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D11 ----

            ' --- GESTIONE MULTIRECORD D13 ----

            Call rs.FindFirst("destino = 'D13'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG10 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG10, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D13 ----

            ' --- GESTIONE MULTIRECORD D14 ----

            Call rs.FindFirst("destino = 'D14'")

            If Not rs.NoMatch Then
                If rs.Fields("Qta").Value > 0 Then
                    siQta = True
                    NewQtaKG11 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG11, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If

            ' --- FINE GESTIONE D14 ----

            ' --- GESTIONE MULTIRECORD D15 ----

            Call rs.FindFirst("destino = 'D15'")

            ' D15 is written only while siQta is still False, meaning neither the incoming sum nor
            ' any of D2 to D14 was positive; with D2 at 500 and D15 at 200 the slot gets the zero
            ' quantity and UM. A positive D15 amount does not set siQta.
            If Not rs.NoMatch And Not siQta Then
                If rs.Fields("Qta").Value > 0 Then
                    NewQtaKG15 = rs.Fields("Qta").Value
                    FlagOK = FormatQtaToLength(NewQtaKG15, UM, 7, 3, NewQta, NewQtaKG)

                    ' Liquida
                    strRecord = strRecord & NewQta & ";"
                    strRecord = strRecord & NewQtaKG & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & UM & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & UM & ";"
            End If
            ' --- FINE GESTIONE D15 ----

            rs.Close()
            ' The grouped recordset is opened again on each row because its filter depends on that
            ' row's Scheda.
            rs = Nothing

            indexRif += 1

            recMUDAnal.MoveNext()

        End While

        recMUDAnal.Close()
        recMUDAnal = Nothing

        ' -----------------
        If FormName = "FRMMUD" Then

            ' The progress text is cleared after the loop, as in RecordDB.
            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

        Else

            lblMessaggio.Text = ""
            lblMessaggio.Refresh()

        End If

        ' A carriage return ends the text and Print writes it to file number 10, which must
        ' already be open; when the query returned no rows only the carriage return is written.
        Print(10, strRecord & Chr(13))

    End Function


End Module
