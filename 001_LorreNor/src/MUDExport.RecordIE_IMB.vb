' Writes one semicolon-separated IE record for the packaging (MG-IMB) entries of a single waste
' sheet to the already open output file number 10. RecordIE_IMB first checks whether
' MUDAnaliticoRif holds any MG-IMB rows for the sheet. Only if it does, it builds a fixed header
' and a quantity summed over destinations D1, D5 and D12. It then adds twelve quantity pairs, one
' per destination D2 to D15, read from a per-destination total query. The Panel passed in only
' shows progress and is cleared once the record is written.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Module MUDExport

#Region "TRACCIATO RECORD 2016"
    ''' <summary>
    ''' Builds and prints the IE record for idSchedaRif, and writes nothing when the sheet has no
    ''' MG-IMB rows. The file with handle 10 must already be open for output when this is called,
    ''' because Print writes to it directly.
    ''' </summary>
    Private Function RecordIE_IMB(ByVal FormName As String, ByVal idSchedaRif As Integer,
                                  ByVal lblMessaggio As Panel) As String

        Dim Comuni As New Comune
        Dim ResultAS As Boolean
        Dim strRecord As String
        Dim strSQLRif1 As String
        Dim Rs As DAO.Recordset
        Dim RsRif As DAO.Recordset
        Dim RsSched As DAO.Recordset
        Dim Dep As Integer
        Dim qta_rif As Decimal
        ' Sequence number written in the fifth field as a five-digit value. It starts at 1 and
        ' goes up once per record written.
        Dim RecordProgressivo As Short = 1
        ' Output buffers filled by FormatQtaToLength. They are reused for every destination, so
        ' each call must set both before they are appended.
        Dim BuffDec As String = ""
        Dim BuffUni As String = ""

        strRecord = ""

        ' Refresh forces the Panel to repaint at once, because the queries below run on the same
        ' thread and would otherwise delay the redraw until the method returns.
        lblMessaggio.Text = "Record IE-IMB ..."
        lblMessaggio.Refresh()

        'SE ESISTONO GLI IMBALLAGGI
        strSQLRif1 = "SELECT CodiceSchedaRif, Scheda FROM MUDAnaliticoRif " &
            "WHERE CodiceSchedaRif=" & idSchedaRif & " AND Scheda = ""MG-IMB"" " &
            " GROUP BY CodiceSchedaRif, Scheda "
        ' The WHERE clause fixes both grouped columns, so this snapshot has at most one row, and
        ' the loop body runs once or not at all.
        RsSched = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQLRif1, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        While Not RsSched.EOF
            ' Value that FormatQtaToLength receives and that the fallback branches write as the
            ' second field of a pair when a destination has no positive quantity.
            Dep = 1
            'CREO IL RECORD TIPO "IE"
            strRecord = "IE;"
            ' Header fields are padded or cut to fixed widths: year 4, fiscal code 16, unit code
            ' 15, waste code 6. Anno, CodiceFiscaleUL, CodiceUL and Cod_Rifiuto are module-level
            ' values that must be set before this runs.
            strRecord = strRecord & FormatNumberToLength(Anno, 4) & ";"
            strRecord = strRecord & FormatStringToLength(CodiceFiscaleUL, 16) & ";"
            strRecord = strRecord & FormatStringToLength(CodiceUL, 15) & ";"
            strRecord = strRecord & FormatStringToLength(Cod_Rifiuto, 6) & ";"
            strRecord = strRecord & FormatNumberToLength(RecordProgressivo, 5) & ";"
            ' Two constant zero fields that keep the field positions of the record layout before
            ' the quantities start.
            strRecord = strRecord & "0;"
            strRecord = strRecord & "0;"

            strSQLRif1 = "SELECT CodiceSchedaRif, Scheda, sum(Quantita) as Qta " &
                "FROM MUDAnaliticoRif "
            strSQLRif1 = strSQLRif1 & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & RsSched.Fields("scheda").Value & "' "
            ' Only destinations D1, D5 and D12 are added into this single total. Every other
            ' destination is reported on its own further down.
            strSQLRif1 = strSQLRif1 & "AND Destino IN (""D1"", ""D5"", ""D12"") "
            strSQLRif1 = strSQLRif1 & "GROUP BY CodiceSchedaRif, Scheda "
            RsRif = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQLRif1, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            If Not RsRif.EOF Then
                ' The summed quantity is divided by 1000 and padded to seven integer and three
                ' decimal digits. For example, a total of 2500 becomes 2.5 and prints as
                ' 0000002.500, with the current culture's decimal separator. A null sum is turned
                ' into a number by null2Decimal before the division.
                strRecord = strRecord & VB6.Format(VariabiliCostanti.FunzioniArchivi.null2Decimal(RsRif.Fields("Qta")) / 1000, "000000#.000") & ";"
            Else
                ' Written when no row matches any of D1, D5 or D12. It keeps the same
                ' seven-plus-three digit width as the formatted value.
                strRecord = strRecord & "0000000,000;"
            End If
            RsRif.Close()
            RsRif = Nothing

            ''''''''''''''''''''''D2/D16 - Immissione al consumo tramite commercio all’ingrosso/all’esportazione verso l’UE
            ''''''''''''''''''''''D3/D17 - Immissione al consumo tramite commercio all’ingrosso/all’esportazione extra UE
            ''''''''''''''''''''''D4 - Immissone al consumo tramite vendita da parte del produttore nell’ambito della GDO
            ''''''''''''''''''''''D6 - Immissione al consumo tramite esportazione
            ''''''''''''''''''''''D7 - Immissione al consumo extra UE/D15 - Immissione al consumo UE
            ''''''''''''''''''''''D8 - Immissione al consumo per conto terzi extra UE/D16 - Immissone al consumo per conto terzi UE
            ''''''''''''''''''''''D9 - Immissione al consumo tramite commercio estero
            strSQLRif1 = "SELECT CodiceSchedaRif, Scheda, Destino, sum(Quantita) as Qta " &
                    "FROM MUDAnaliticoRif "
            strSQLRif1 = strSQLRif1 & "WHERE CodiceSchedaRif = " & idSchedaRif & " AND Scheda = '" & RsSched.Fields("scheda").Value & "' "
            strSQLRif1 = strSQLRif1 & "GROUP BY CodiceSchedaRif, Scheda, Destino "

            ' One row per Destino with its summed quantity. Each FindFirst below searches this
            ' recordset from the start, so the destination blocks can be reordered without
            ' affecting each other. The order in which they append is the field order of the
            ' record, though.
            RsRif = VariabiliCostanti.FunzioniDBMud.EseguiQuery(strSQLRif1, DAO.RecordsetTypeEnum.dbOpenDynaset)
            'faccio il record IM con destino D2
            RsRif.FindFirst("destino = 'D2'")
            ' Each destination block has three outcomes. A found row with a positive total is
            ' formatted by FormatQtaToLength. A found row whose total is zero or less, and a
            ' missing row, both fall back to a zero quantity followed by Dep.
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ' FormatQtaToLength is given widths 7 and 3 and fills BuffUni and BuffDec.
                    ' These become two consecutive fields, so every destination always adds
                    ' exactly two fields to the record.
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    ' Zero or negative totals are written the same way as a missing destination,
                    ' so the field count stays constant.
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D3
            RsRif.FindFirst("destino = 'D3'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D4
            RsRif.FindFirst("destino = 'D4'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D6
            RsRif.FindFirst("destino = 'D6'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D7
            RsRif.FindFirst("destino = 'D7'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D8
            RsRif.FindFirst("destino = 'D8'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D9
            RsRif.FindFirst("destino = 'D9'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D10
            RsRif.FindFirst("destino = 'D10'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D11
            RsRif.FindFirst("destino = 'D11'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            'faccio il record IM con destino D13
            RsRif.FindFirst("destino = 'D13'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If
            'faccio il record IM con destino D14
            RsRif.FindFirst("destino = 'D14'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If
            'faccio il record IM con destino D15
            RsRif.FindFirst("destino = 'D15'")
            If Not RsRif.NoMatch Then
                If RsRif.Fields("Qta").Value > 0 Then
                    qta_rif = RsRif.Fields("Qta").Value
                    ResultAS = FormatQtaToLength(qta_rif, Dep, 7, 3, BuffUni, BuffDec)
                    strRecord = strRecord & BuffUni & ";"
                    strRecord = strRecord & BuffDec & ";"
                Else
                    strRecord = strRecord & "0000000,000;" & Dep & ";"
                End If
            Else
                strRecord = strRecord & "0000000,000;" & Dep & ";"
            End If

            ' Closes the per-destination recordset before moving to the next sheet row, because
            ' RsRif is reassigned by a new query on each pass.
            RsRif.Close()
            RsRif = Nothing

            'SCRIVO IL RECORD
            If strRecord <> "" Then
                ' Print, unlike PrintLine, adds no line terminator. The Chr(13) appended here is
                ' therefore the only end-of-record mark, and the record ends with its last
                ' semicolon just before it.
                Print(10, strRecord & Chr(13))
            End If
            ' Advanced after each written record so the next IE record, if the loop ran again,
            ' would carry the following sequence number.
            RecordProgressivo = RecordProgressivo + 1
            RsSched.MoveNext()
        End While
        ' Both recordsets are closed here, so a second call for another sheet starts with fresh
        ' queries and leaves no open DAO objects behind.
        RsSched.Close()
        RsSched = Nothing

        ' Clears the progress text so the Panel does not keep showing this step after the record
        ' has been written.
        lblMessaggio.Text = ""
        lblMessaggio.Refresh()

    End Function
#End Region


End Module
