' Builds the RF record lines of a MUD export for a waste form whose analytic rows are tagged
' MG-RAEE, and holds a small class of helpers for path splitting and quantity totals.
' RecordRF_RAEE looks up the form's European waste code, maps it to a waste reference, then writes
' one semicolon-separated line per MG-RAEE group to file number 10, which must already be open.
' Each line carries fixed-width header fields, a quantity pair for each destination code R1 to
' R13, and two pairs that split the initial stock. MudGenerale.CaricaTotale sums the same analytic
' table.
#Region "Imports"

Imports Microsoft.VisualBasic.FileIO

#End Region

Partial Module MUDExport

#Region "Variabili a livello di modulo"

    '--- T: Testata

#End Region

#Region "Funzioni"

#Region "Funzioni per i Rifiuti in Regime particolare"

    ''' <summary>
    ''' Emits RF lines for one form: fixed header fields, thirteen destination pairs, then the stock
    ''' pair, showing progress on lblMessaggio.
    ''' </summary>
    Private Sub RecordRF_RAEE(ByVal idSchedaRif As Integer, ByVal tipoScheda As String, ByVal idCategoriaRAEE As Integer, ByVal lblMessaggio As Panel)
        Dim sqlstr As String
        Dim CER As String
        Dim riga As String
        Dim contax As Short
        Dim RifRif As Integer
        Dim rs As DAO.Recordset
        Dim rsRR As DAO.Recordset
        Dim rsA As DAO.Recordset
        Dim rsSchedaR As DAO.Recordset
        Dim objComune As New Comune
        Dim strQta As String
        Dim strQta2 As String
        Dim i As Integer
        Dim esito As Boolean
        Dim Qta As Decimal
        Dim QtaS As Decimal
        Dim GiacenzaIniziale As Decimal

        ' recupera il codice europeo
        sqlstr = "SELECT * FROM MUDSchedaRif WHERE CodiceSchedaRif=" & idSchedaRif
        rsSchedaR = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sqlstr, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        ' The waste code read here feeds both the reference lookup below and the CER field of
        ' every line written.
        CER = rsSchedaR.Fields("codiceeuropeorifiuto").Value
        rsSchedaR.Close()


        '--- Ricava il valore del Riferimento
        sqlstr = "SELECT RIFERIMENTO FROM Rifiuti WHERE codice = '" & Replace(CER, "'", "''") & "'"
        rsA = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlstr, 0)
        ' RifRif is the key later passed to the initial-stock calculation and to the recovery
        ' check.
        RifRif = rsA.Fields("RIFERIMENTO").Value
        rsA.Close()

        '--- Azzera il contatore dei record
        contax = 0
        riga = ""

        ' Refresh repaints the panel at once so the status is visible while the export runs on the
        ' same thread.
        lblMessaggio.Text = "Record RF-RAEE ..."
        lblMessaggio.Refresh()

        ' Both grouping columns are pinned by the WHERE clause, so this returns at most one row
        ' and the loop below runs zero or one times; with no MG-RAEE rows nothing is written.
        sqlstr = "SELECT CodiceSchedaRif, Scheda FROM MUDAnaliticoRif" & _
            " WHERE CodiceSchedaRif=" & idSchedaRif & _
            " AND Scheda = """ & "MG-RAEE" & """ " & _
            " GROUP BY CodiceSchedaRif, Scheda "
        rsRR = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sqlstr, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        strQta = ""
        strQta2 = ""

        While rsRR.EOF = False
            i = 1
            contax = contax + 1
            ' Header fields are padded to fixed widths: year 4, fiscal code 16, unit code 15, RAEE
            ' category 2, waste code 6, progressive counter 5, so on the first line contax prints
            ' as a 5-digit 1.
            riga = "RF" & ";"
            riga = riga & FormatNumberToLength(Anno, 4) & ";"
            riga = riga & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            riga = riga & FormatStringToLength(CodiceUL, 15) & ";"
            riga = riga & tipoScheda & ";"
            riga = riga & FormatNumberToLength(VariabiliCostanti.FunzioniArchivi.GetCategoriaRAEE_MUD(idCategoriaRAEE), 2) & ";"
            riga = riga & FormatStringToLength(CER, 6) & ";"
            riga = riga & FormatNumberToLength(contax, 5) & ";"

            'Qta
            sqlstr = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta, sum(Giacenza) as TotGiacenza FROM MUDAnaliticoRif "
            sqlstr += "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = """ & "MG-RAEE" & """ "
            sqlstr += "GROUP BY CodiceSchedaRif, Scheda, Destino "
            ' One row per Destino with its summed quantity; FindFirst then looks up each
            ' destination by code in this set.
            rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sqlstr, DAO.RecordsetTypeEnum.dbOpenDynaset)

            ' Each FindFirst searches from the start of the set, so the order of the destination
            ' checks does not depend on row order; a missing destination or a sum of zero or less
            ' both give the zero pair.
            rs.FindFirst("destino = 'R1'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    ' The zero pair hard-codes 7 integer digits, a comma and 3 decimals, the same
                    ' widths passed to FormatQtaToLength, followed by i.
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            ' R2 through R13 repeat the R1 pattern; every line therefore always holds exactly
            ' thirteen destination pairs in fixed order.
            rs.FindFirst("destino = 'R2'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R3'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R4'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R5'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R6'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R7'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R8'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R9'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R10'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R11'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R12'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            rs.FindFirst("destino = 'R13'")
            If rs.NoMatch = False Then
                If rs.Fields("Qta").Value > 0 Then
                    esito = FormatQtaToLength(CDec(rs.Fields("Qta").Value), i, 7, 3, strQta, strQta2)
                    riga = riga & strQta & ";"
                    riga = riga & strQta2 & ";"
                Else
                    riga = riga & "0000000,000" & ";" & i & ";"
                End If
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            '--- Calcola la Giacenza Iniziale
            GiacenzaIniziale = MUDAutomatico.CalcoloGiacenzaIniziale(RifRif, " AND DATA_MOVIMENTO <= #31/12/" & Anno & "#", CodiceUL, "")
            Qta = 0
            QtaS = 0

            ' The whole stock goes to one column only: with a stock of 12.5 and a true result, Qta
            ' is 12.5 and QtaS is 0, so the first pair holds 12.5 and the second is the zero pair.
            If Rifiuto.IsMostlySentToRecovery(RifRif, CodiceUL) Then
                Qta = GiacenzaIniziale
                QtaS = 0
            Else
                Qta = 0
                QtaS = GiacenzaIniziale
            End If

            If Qta > 0 Then
                esito = FormatQtaToLength(Qta, i, 7, 3, strQta, strQta2)
                riga = riga & strQta & ";"
                riga = riga & strQta2 & ";"
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            If QtaS > 0 Then
                esito = FormatQtaToLength(QtaS, i, 7, 3, strQta, strQta2)
                riga = riga & strQta & ";"
                riga = riga & strQta2 & ";"
            Else
                riga = riga & "0000000,000" & ";" & i & ";"
            End If

            ' The destination set is reopened for every loop pass, so it is closed here before the
            ' next row.
            rs.Close()
            rs = Nothing

            If riga <> "" Then
                ' Print adds no line ending of its own, so Chr(13) is what ends each record.
                Print(10, riga & Chr(13))
            End If

            rsRR.MoveNext()
        End While

        rsRR.Close()
        rsRR = Nothing

        ' Clearing the panel signals that this record type is finished.
        lblMessaggio.Text = ""
        lblMessaggio.Refresh()
    End Sub
#End Region

#End Region

End Module

Class MudGenerale
    ''' <summary>
    ''' Returns the path segment at position Indent, counted from zero, where the first segment is
    ''' taken as the server name. Indent is ByRef and is left one higher for the caller. For
    ''' FullPath "Server\Dir\File", separator "\" and Indent 1, Indent becomes 2, the path becomes
    ''' "\Server\Dir\File\", the second separator is found at position 8, and the scan stops at the
    ''' next one at 12, returning Mid(path, 9, 3) = "Dir". An Indent past the last segment returns
    ''' "".
    ''' </summary>
    Public Function Branch(ByVal FullPath As String, ByRef Indent As Short, ByRef PathSeparator As String) As String


        Dim x As Short
        Dim lbx As Short
        Dim counter As Short
        Dim t As String

        t = FullPath
        '
        '  This function returns the string
        '  from the (nth) PathSeparator specified in Indent to the
        '  either the next PathSeparator or to the end of FullPath.
        '
        ' increment the indent by 1 to take into account the Server name
        Indent = Indent + 1
        ' Wrapping the path in separators makes the first and last segments bounded like the
        ' others; FullPath is ByVal, so the caller's string is unchanged.
        FullPath = PathSeparator & FullPath & PathSeparator
        For x = 1 To Len(FullPath)
            If Mid(FullPath, x, Len(PathSeparator)) = PathSeparator Then
                counter = counter + 1
                ' Skipping the rest of the separator keeps a multi-character separator from being
                ' counted more than once.
                x = x + Len(PathSeparator) - 1
            End If
            If counter = Indent Then
                ' The inner scan always ends, because the trailing separator added above
                ' guarantees a match.
                For lbx = x + 1 To Len(FullPath)
                    If Mid(FullPath, lbx, Len(PathSeparator)) = _
                       PathSeparator Or _
                       lbx = Len(FullPath) Then
                        Branch = Mid(FullPath, x + 1, lbx - x - 1)
                        Exit Function
                    End If
                Next lbx
            End If
        Next x

        Branch = ""
    End Function

    ''' <summary>
    ''' Sums quantita for one form and Scheda. When dest is given the total is stored in dest and
    ''' the function itself returns 0, so callers must read one or the other. An empty match yields
    ''' a null SUM, which is mapped to 0.
    ''' </summary>
    Public Function CaricaTotale(ByRef CodiceSchedaRIF As Integer, ByRef scheda As String, Optional ByRef dest As Object = Nothing) As Decimal
        Dim sqlstr As String
        Dim rs As DAO.Recordset

        sqlstr = "SELECT sum(quantita) as somma FROM MUDAnaliticoRif WHERE codiceSchedaRif=" & CodiceSchedaRIF
        sqlstr = sqlstr & " AND Scheda='" & Replace(scheda, "'", "''") & "'"
        rs = VariabiliCostanti.FunzioniDBMud.EseguiQuery(sqlstr, DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' SUM over no rows returns a single row holding Null, so the IsDBNull test is the case
        ' that catches an empty selection.
        If rs.EOF = True Or IsDBNull(rs.Fields("somma").Value) = True Then
            If (dest Is Nothing) Then
                CaricaTotale = 0
            Else
                dest = 0
            End If
        Else
            If (dest Is Nothing) Then
                CaricaTotale = rs.Fields("somma").Value
            Else
                dest = rs.Fields("somma").Value
            End If
        End If
        ' The recordset is closed on both branches before returning.
        rs.Close()
        rs = Nothing
    End Function
End Class
