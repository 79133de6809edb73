' Computes waste stock balances. One method returns a single site's current balance for one waste
' code: the year's initial stock plus registered loads minus registered unloads. Another method
' rebuilds a working quantity table with the balances of one site or all sites up to the day
' before a period starts, then hands it to two recalculations. A period is a "start - end" string,
' and every method reads its start date from the text before the first hyphen. All database access
' goes through FunzioniDatabase, which returns DAO recordsets that are closed as soon as they are
' read.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class FrameArchivi
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Works on the year returned by GetAnnoCompetenza; the ByRef parameters are only read, never
    ''' assigned. A NumeroMovimento other than -1 removes that movement from the unloads only, never
    ''' from the loads.
    ''' </summary>
    Public Function CalcolaGiacenza(ByRef NumUnità As Short, ByRef Rifiuto As Short, ByRef NumeroMovimento As Integer) As Decimal

        Dim Giacenza As Decimal
        Dim SqlStringa As String
        Dim R1 As DAO.Recordset
        Dim GiacenzaIniziale As Decimal
        Dim QtaS As Decimal
        Dim QtaC As Decimal
        Dim C As New Collection
        Dim S As New Collection
        Dim Cl As Decimal
        Dim Sl As Decimal
        Dim QtaClocale As Decimal
        Dim QtaSlocale As Decimal
        Dim DatiRifiutoCarico As Rifiuto

        'calcolo le giacenze iniziali - Anno corrente
        SqlStringa = "SELECT ESISTENZE_INIZIALI.RIFIUTO, ESISTENZE_INIZIALI.QUANTITA FROM ESISTENZE_INIZIALI " & _
                     "WHERE  ESISTENZE_INIZIALI.UNITA_LOCALE = " & FunzioniDatabase.NumeroSQL(NumUnità) & _
                     " AND RIFIUTO = " & Rifiuto & " AND ANNO = " & GetAnnoCompetenza() & _
                     " ORDER BY ESISTENZE_INIZIALI.RIFIUTO;"
        ' Filtered to one site, waste and year; only the first row's QUANTITA is used, and it is
        ' added as stored, with no unit conversion.
        R1 = FunzioniDatabase.EseguiQuery(SqlStringa, 0)
        ' DAO reports a RecordCount of at least 1 for any non-empty recordset even before
        ' MoveLast, so 0 here reliably means there is no initial stock row.
        If R1.RecordCount = 0 Then
            GiacenzaIniziale = 0
        Else
            GiacenzaIniziale = null2Decimal(R1.Fields("QUANTITA"))
        End If
        R1.Close()

        'calcolo le movimentazioni 
        SqlStringa = "SELECT Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA], 0)) AS QTA " & _
                    ",Sum([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]) AS TotDestino " & _
                    "FROM REGISTRI INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO) " & _
                    "AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA)  " & _
                    "WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 AND REGISTRI.ANNO = " & GetAnnoCompetenza() & " " & _
                    "GROUP BY REGISTRI.UNITA_LOCALE, REGISTRI.CARICO, RIGHE_MOVIMENTI.RIFIUTO " & _
                    "HAVING (((REGISTRI.UNITA_LOCALE)=" & FunzioniDatabase.NumeroSQL(NumUnità) & " ) AND ((REGISTRI.CARICO)=-1) AND ((RIGHE_MOVIMENTI.RIFIUTO)=" & FunzioniDatabase.NumeroSQL(Rifiuto) & "));"
        ' Rows are joined on year, movement and row number, and cancelled forms are skipped.
        ' HAVING narrows the grouping to one site, one waste and CARICO=-1 (Access true), so at
        ' most one row returns. QTA sums QUANTITA only where there is no destination check weight,
        ' and TotDestino sums those weights, so each row counts once: a row with QUANTITA 5 and
        ' check weight 4.8 adds 4.8 to TotDestino and nothing to QTA.
        R1 = FunzioniDatabase.EseguiQuery(SqlStringa, 0)
        ' A group with no matching rows yields no row at all rather than a row of zeros, so both
        ' totals default to 0.
        If R1.RecordCount = 0 Then
            QtaC = 0
            Cl = 0
        Else
            QtaC = null2Decimal(R1.Fields("Qta"))
            Cl = null2Decimal(R1.Fields("TotDestino"))
        End If
        R1.Close()

        ' Unloads use the same shape as the loads query but group and filter on SCARICO instead of
        ' CARICO.
        SqlStringa = "SELECT Sum(IIf([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]=0,[RIGHE_MOVIMENTI].[QUANTITA],0)) AS QTA " & _
        ",Sum([RIGHE_MOVIMENTI].[PESO_VERIFICA_DESTINO]) AS TotDestino " & _
        "FROM REGISTRI INNER JOIN RIGHE_MOVIMENTI ON (REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO) " & _
        "AND (REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) AND (REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA)  " & _
        "WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 AND REGISTRI.ANNO = " & GetAnnoCompetenza() & " "

        ' The excluded movement is appended before GROUP BY so it filters rows, not groups.
        If NumeroMovimento <> -1 Then
            SqlStringa &= "AND (((RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) <> " & NumeroMovimento & ")) "
        End If

        SqlStringa &= "GROUP BY REGISTRI.UNITA_LOCALE, REGISTRI.SCARICO, RIGHE_MOVIMENTI.RIFIUTO " & _
        "HAVING (((REGISTRI.UNITA_LOCALE)=" & FunzioniDatabase.NumeroSQL(NumUnità) & " ) AND ((REGISTRI.SCARICO)=-1) AND ((RIGHE_MOVIMENTI.RIFIUTO)=" & FunzioniDatabase.NumeroSQL(Rifiuto) & "));"
        R1 = FunzioniDatabase.EseguiQuery(SqlStringa, 0)
        If R1.RecordCount = 0 Then
            QtaS = 0
            Sl = 0
        Else
            QtaS = null2Decimal(R1.Fields("Qta"))
            Sl = null2Decimal(R1.Fields("TotDestino"))
        End If
        R1.Close()

        DatiRifiutoCarico = New Rifiuto(Rifiuto)

        ' Only the QUANTITA sums go through GetQuantitaAsKg for this waste's unit; the
        ' check-weight sums Cl and Sl are added unconverted.
        QtaClocale = DatiRifiutoCarico.GetQuantitaAsKg(QtaC) + Cl
        QtaSlocale = DatiRifiutoCarico.GetQuantitaAsKg(QtaS) + Sl

        ' Example: initial stock 100, loads whose QTA converts to 50 plus Cl 20, unloads whose QTA
        ' converts to 30 plus Sl 0 give 100 + 70 - 30 = 140. Nothing stops the result from going
        ' negative.
        Giacenza = GiacenzaIniziale + QtaClocale - QtaSlocale

        Return Giacenza
    End Function

    ''' <summary>
    ''' Parses the text before the first hyphen with DateTime.Parse under the current culture and
    ''' returns True only when it falls on 1 January of any year. Null, empty or blank start text
    ''' gives False.
    ''' </summary>
    Friend Function IsPrimoDellAnno(periodo As String) As Boolean
        Try
            If String.IsNullOrEmpty(periodo) = False Then
                Dim dataDA As String
                Dim dtDA As DateTime

                dataDA = Split(periodo, "-")(0).Trim()
                If dataDA.Length > 0 Then
                    dtDA = DateTime.Parse(dataDA)
                    If dtDA.Day = 1 AndAlso dtDA.Month = 1 Then
                        Return True
                    End If
                End If
            End If
            Return False
        Catch ex As Exception
            ' After the message the Function ends without a Return, so Visual Basic hands back the
            ' default False.
            MessageBox.Show(ex.Message, "Errore verifica periodo")
        End Try
    End Function

    ''' <summary>
    ''' Fills the working quantity table with the stock per site and waste as of the day before the
    ''' period starts, then runs the stock recalculations on it. A CodiceUnitaLocale of 0 takes every
    ''' site. An escludiIdMovimento of 0 or less excludes nothing.
    ''' </summary>
    Private Sub CalcolaGiacenzaAlGiornoPrecedente(periodo As String, anno As String, CodiceUnitaLocale As Integer, consideraGiacenza As Boolean, Optional escludiIdMovimento As Integer = 0)

        Dim Sql As String
        Dim dataA As String
        Dim dataDA As String
        Dim R As DAO.Recordset
        Dim dictRifiuti As New Dictionary(Of Integer, Rifiuto)
        Dim quantita As Decimal

        'carica la lista dei rifiuti e le relative unita di misura
        dictRifiuti = ListaRifiuti()

        ' The start date is the text before the first hyphen and the end date the text after it,
        ' each trimmed of spaces.
        dataDA = Trim(VB.Left(periodo, InStr(periodo, "-") - 1))
        dataA = Trim(VB.Mid(periodo, InStr(periodo, "-") + 1))

        ' An empty start part falls back to 1 January of the year of competence, written
        ' dd/MM/yyyy. When anno is that same year, the date window below is then empty and only
        ' the initial stock counts.
        If String.IsNullOrEmpty(dataDA) Then
            dataDA = New DateTime(GetAnnoCompetenza(), 1, 1).ToString("dd/MM/yyyy")
        End If

        If String.IsNullOrEmpty(dataDA) = False Then


            ' The mode-1 call with zero values is made once, before any of the mode-2 calls below
            ' that add quantities per site and waste.
            FunzioniDatabase.MemorizzaInWrkQuantita(1, 0, 0, 0, 0, 0)

            'carica le esistenze iniziali dell'anno
            If consideraGiacenza Then
                ' Val turns the year text into a number; text not starting with digits becomes 0.
                Sql = "SELECT * FROM ESISTENZE_INIZIALI WHERE ANNO = " & Val(anno) & " "
                ' A site code of 0 leaves the query unfiltered, so the initial stock of every site
                ' is stored.
                If CodiceUnitaLocale = 0 Then
                Else
                    'è stata richiesta la simulazione della giacenza di una unità locale
                    Sql &= "AND UNITA_LOCALE = " & CodiceUnitaLocale
                End If

                R = FunzioniDatabase.EseguiQuery(Sql, 0)

                ' Do...Loop Until tests only at the bottom, so this EOF check keeps an empty
                ' recordset from reading fields with no current row.
                If R.EOF = False Then
                    Do
                        ' Initial stock goes in positive, under its own site and waste.
                        FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(R.Fields("[UNITA_LOCALE]")), _
                                                                null2Integer(R.Fields("[RIFIUTO]")), _
                                                                null2Decimal(R.Fields("[QUANTITA]")), _
                                                                0, _
                                                                0)
                        R.MoveNext()
                    Loop Until R.EOF
                End If
                R.Close()
            End If

            'considera i movimenti dell'anno
            Sql = "SELECT TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.DESTINATARIO, RIGHE_MOVIMENTI.RIFIUTO, QUANTITA, QUANTITA_1, QUANTITA_2, PESO_VERIFICA_DESTINO "
            Sql &= "FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO "
            Sql &= " WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 "
            ' The window runs from 1 January of anno up to, but not including, the period start,
            ' so movements on the start day itself are not counted here. VB6.Format rewrites the
            ' start date as year/month/day for the Access # date literal.
            If dataDA <> "" Then Sql &= "AND (TESTATA_MOVIMENTI.DATA_MOVIMENTO < #" & VB6.Format(dataDA, "YYYY/MM/DD") & "# AND TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & Val(anno) & "/01/01#) "
            ' Zero or a negative id excludes nothing.
            If escludiIdMovimento > 0 Then
                Sql &= "AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO <> " & escludiIdMovimento
            End If

            R = FunzioniDatabase.EseguiQuery(Sql, 0)
            If R.EOF = False Then
                Do
                    ' Type 0 adds to the holder (DETENTORE), and type 5 subtracts from the holder.
                    ' Every other type moves stock from the holder to the recipient
                    ' (DESTINATARIO). With a site filter, only the entries that concern that site
                    ' are stored.
                    Select Case Me.null2Short(R.Fields("[TIPO_MOVIMENTO]"))
                        Case 0
                            If CodiceUnitaLocale = 0 Then
                                'movimento di CARICO
                                quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                     Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))
                                FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                       Me.null2Integer(R.Fields("[DETENTORE]")), _
                                                                       Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                       quantita, 0, 0)
                            Else
                                ' When a single site is requested, a load for any other holder is
                                ' skipped.
                                If CodiceUnitaLocale = Me.null2Integer(R.Fields("[DETENTORE]")) Then
                                    'movimento di CARICO
                                    quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                                Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))
                                    FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                            Me.null2Integer(R.Fields("[DETENTORE]")), _
                                                                            Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                            quantita, 0, 0)
                                End If
                            End If

                        Case 5
                            If CodiceUnitaLocale = 0 Then
                                quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                     Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                     Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))
                                ' Negated so that the mode-2 entry lowers the holder's stock.
                                FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                      Me.null2Integer(R.Fields("[DETENTORE]")), Me.null2Integer(R.Fields("[RIFIUTO]")), quantita * -1, 0, 0)
                            Else
                                If CodiceUnitaLocale = Me.null2Integer(R.Fields("[DETENTORE]")) Then
                                    quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                                Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                                Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))

                                    FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                            Me.null2Integer(R.Fields("[DETENTORE]")), _
                                                                            Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                            quantita * -1, 0, 0)
                                End If
                            End If


                        Case Else
                            If CodiceUnitaLocale = 0 Then
                                quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                             Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))

                                ' Other types write two entries from the same converted quantity,
                                ' minus at the holder and plus at the recipient, so the total
                                ' across all sites is unchanged. ConvertiQuantità is called a
                                ' second time with identical arguments for the recipient entry.
                                FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                        Me.null2Integer(R.Fields("[DETENTORE]")), _
                                                                        Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                        quantita * -1, 0, 0)

                                quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                             Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                             Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))

                                FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                        Me.null2Integer(R.Fields("[DESTINATARIO]")), _
                                                                        Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                        quantita, 0, 0)
                            Else
                                ' The holder and recipient checks are independent. With
                                ' CodiceUnitaLocale 7 and a converted quantity of 10, a transfer
                                ' from site 3 to site 7 stores only +10 for site 7, and one from 7
                                ' to 3 stores only -10 for site 7.
                                If CodiceUnitaLocale = Me.null2Integer(R.Fields("[DETENTORE]")) Then
                                    quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                             Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))

                                    FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                            Me.null2Integer(R.Fields("[DETENTORE]")), _
                                                                            Me.null2Integer(R.Fields("[RIFIUTO]")), _
                                                                            quantita * -1, 0, 0)
                                End If
                                If CodiceUnitaLocale = Me.null2Integer(R.Fields("[DESTINATARIO]")) Then
                                    quantita = ConvertiQuantità(dictRifiuti, Me.null2Short(R.Fields("[RIFIUTO]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA_1]")), _
                                                             Me.null2Decimal(R.Fields("[QUANTITA_2]")), _
                                                             Me.null2Decimal(R.Fields("[PESO_VERIFICA_DESTINO]")))

                                    FunzioniDatabase.MemorizzaInWrkQuantita(2, _
                                                                            Me.null2Integer(R.Fields("[DESTINATARIO]")), _
                                                                            Me.null2Integer(R.Fields("[RIFIUTO]")), quantita, 0, 0)
                                End If
                            End If
                    End Select

                    R.MoveNext()
                Loop Until R.EOF
            End If
            R.Close()

            ' Cleared only after the working table holds both the initial stock and the movements,
            ' and before either recalculation runs.
            AggiornaWrkQta = False

            ' Both recalculations get the same anno and the full periodo string, start and end
            ' included. This one runs first, with the "NoLista" argument.
            FunzioniDatabase.RicalcolaGiacenzeMovMag(anno, "NoLista", periodo)

            RicalcolaGiacenzeMovMagAllaData(anno, periodo)

        End If

    End Sub

End Class
