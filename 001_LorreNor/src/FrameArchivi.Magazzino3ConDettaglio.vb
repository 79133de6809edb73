' Builds a per-site, per-waste stock summary for one year by filling the WRK_QUANTITA work table
' through VariabiliCostanti.FunzioniDatabase and then reading it back. The work table is opened
' with a mode 1 call, optionally seeded from ESISTENZE_INIZIALI, then fed with every non-cancelled
' movement row in the period. Each movement row goes to a different quantity slot of
' MemorizzaInWrkQuantitaConDettaglio according to its movement type. RicalcolaGiacenzeMovMag then
' runs over the stored data, and only after that is the table joined with site and waste names
' into EsistenzaMagazzino items, so the order of these stages matters.
Imports System.Math
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class FrameArchivi


    ''' <summary>
    ''' Anno is pasted into the SQL as a bare number. A non-Nothing CodiceUnitaLocale limits both
    ''' the seed and the movements to one site. Periodo is text of the form "start - end" where
    ''' either side may be blank. A non-Nothing CaricaLista fills the work table but returns Nothing
    ''' instead of a list.
    ''' </summary>
    Public Function ListaDatiMagazzino3ConDettaglio(ByRef Anno As String, Optional ByRef CodiceUnitaLocale As Object = Nothing, Optional ByRef Periodo As Object = Nothing, Optional ByRef CaricaLista As Object = Nothing, Optional consideraGiacenza As Boolean = False, Optional FiltroClassiPericolo As String = "") As System.Collections.Generic.List(Of EsistenzaMagazzino)
        Dim sSQL As String

        Dim DataInizioPeriodo As String = ""
        Dim DataFinePeriodo As String = ""

        Dim rsAppoggio As DAO.Recordset
        Dim NuovoElementoLista As EsistenzaMagazzino

        Dim Rifiuto As Short

        Dim Listadati As New System.Collections.Generic.List(Of EsistenzaMagazzino)
        ' Keyed by integer waste reference and passed to ConvertiQuantità for every movement row.
        Dim ElencoRifiuti As New System.Collections.Generic.Dictionary(Of Integer, Rifiuto)


        ElencoRifiuti = ListaRifiuti() 'Elenco contenente le descrizioni dei rifiuti

        Dim QtaConvertita As Decimal

        With VariabiliCostanti.FunzioniDatabase

            ' Mode 1 with all-zero quantities runs before any of the mode 2 calls below, which
            ' each pass a site, a waste and quantities in fixed argument positions.
            .MemorizzaInWrkQuantitaConDettaglio(1, 0, 0, 0, 0, 0, 0, 0)

        End With


        '*******************************************************************************************
        'carica il giacenziale
        '*******************************************************************************************

        If IsNothing(Periodo) OrElse consideraGiacenza Then
            ' The opening stock is read here only when no period is given or consideraGiacenza is
            ' set. With a period and no flag, opening values can come only from
            ' CalcolaGiacenzaAlGiornoPrecedente further down.
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM ESISTENZE_INIZIALI "
            sSQL = sSQL & "WHERE ANNO = " & Anno & " "

            If Not IsNothing(CodiceUnitaLocale) Then
                sSQL = sSQL & "AND UNITA_LOCALE = " & CodiceUnitaLocale
            End If

            rsAppoggio = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)


            If Not rsAppoggio.EOF Then


                Do While Not rsAppoggio.EOF


                    With VariabiliCostanti.FunzioniDatabase

                        ' The opening quantity goes in the fourth slot, with the other quantity
                        ' slots zero.
                        .MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[UNITA_LOCALE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), null2Decimal(rsAppoggio.Fields("[QUANTITA]")), 0, 0, 0, 0)

                        rsAppoggio.MoveNext()
                    End With

                Loop

            End If


            rsAppoggio.Close()

        End If

        '----------------------------------------------------------------------------------------
        '                                  LAVORO SULLA WRK_QUANTITA 
        '----------------------------------------------------------------------------------------
        'Non è necessario cancellare WRK_QUANTITA poiché, in questa pagina
        'non si può uscire senza indicare un anno e un periodo

        '*******************************************************************************************

        sSQL = "SELECT TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.DESTINATARIO, RIGHE_MOVIMENTI.RIFIUTO, QUANTITA, QUANTITA_1, QUANTITA_2, PESO_VERIFICA_DESTINO "
        ' The inner join keeps only headers that have at least one row.
        sSQL = sSQL & "FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO "

        If Not String.IsNullOrEmpty(Periodo) Then

            ' Periodo is split at its first hyphen, so for "A - B" the trimmed text before it is
            ' the start and the trimmed text after it is the end. A blank side drops that bound
            ' from the WHERE clause.
            DataInizioPeriodo = Trim(Strings.Left(Periodo, InStr(Periodo, "-") - 1))

            DataFinePeriodo = Trim(Mid(Periodo, InStr(Periodo, "-") + 1))

            If DataInizioPeriodo <> "" And DataFinePeriodo <> "" Then
                ' Dates are reformatted as year/month/day between # signs, the Access SQL date
                ' literal form read through DAO, and both bounds are inclusive.
                sSQL = sSQL & "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(DataInizioPeriodo, "YYYY/MM/DD") & "# AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(DataFinePeriodo, "YYYY/MM/DD") & "#) "
            Else
                If DataInizioPeriodo <> "" Then
                    sSQL = sSQL & "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(DataInizioPeriodo, "YYYY/MM/DD") & "#) "
                Else
                    sSQL = sSQL & "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(DataFinePeriodo, "YYYY/MM/DD") & "#) "
                End If
            End If
            ' Cancelled forms are excluded whether or not a period was given.
            sSQL = sSQL & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        Else
            sSQL = sSQL & " WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        End If

        If Not String.IsNullOrEmpty(FiltroClassiPericolo) Then
            ' The filter text is inserted verbatim as an SQL condition and is reused in the
            ' read-back query, so it may only name columns present in both joins.
            sSQL &= " AND (" & FiltroClassiPericolo & ") "
        End If

        Dim DataInizioPeriodoDate As Date
        ' A blank or unparsable start falls back to the first day of the competence year, which
        ' gives DayOfYear 1 and skips the next call.
        If Not Date.TryParse(DataInizioPeriodo, DataInizioPeriodoDate) Then
            DataInizioPeriodoDate = New Date(Libreria.GetAnnoCompetenza(), 1, 1)
        End If

        ' This runs before the movement query executes, and only when a period starts after the
        ' first day of the year. A start on the first of January gives DayOfYear 1 and skips it,
        ' while any later start calls it.
        If Not IsNothing(Periodo) AndAlso DataInizioPeriodoDate.DayOfYear > 1 Then
            CalcolaGiacenzaAlGiornoPrecedente(Periodo, Anno, CodiceUnitaLocale, consideraGiacenza, 0)
        End If
        'FUNZIONE PER LA SOMMA DELLE QUANTITA'
        '---------------------------------------------------------------------------

        rsAppoggio = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)

        If Not rsAppoggio.EOF Then

            Do While Not rsAppoggio.EOF

                'Memorizza nella WRK_QUANTITA carichi, scarichi etc... 

                Rifiuto = null2Short(rsAppoggio.Fields("[RIFIUTO]"))
                ' Null fields become zero, so a missing quantity never stops the loop.
                Dim qta As Decimal = null2Decimal(rsAppoggio.Fields("[QUANTITA]"))
                Dim Qta_1 As Decimal = null2Decimal(rsAppoggio.Fields("[QUANTITA_1]"))
                Dim Qta_2 As Decimal = null2Decimal(rsAppoggio.Fields("[QUANTITA_2]"))
                Dim PesoVerificaDestino As Decimal = null2Decimal(rsAppoggio.Fields("[PESO_VERIFICA_DESTINO]"))

                ' The stored quantity comes from the waste's own settings in ElencoRifiuti. It is
                ' not taken straight from QUANTITA.
                QtaConvertita = ConvertiQuantità(ElencoRifiuti, Rifiuto, qta, Qta_1, Qta_2, PesoVerificaDestino)

                ' The movement type decides which slot, and which of the holder and destination
                ' sites, receive the converted quantity.
                Select Case null2Short(rsAppoggio.Fields("[TIPO_MOVIMENTO]"))


                    ' Type 0 records the quantity only for the holder, in the seventh slot.
                    Case 0

                        If IsNothing(CodiceUnitaLocale) Then

                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, 0, QtaConvertita, 0)

                        Else

                            ' CodiceUnitaLocale is an Object, so this comparison is late-bound
                            ' against the integer holder code.
                            If CodiceUnitaLocale = null2Integer(rsAppoggio.Fields("[DETENTORE]")) Then

                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, 0, QtaConvertita, 0)

                            End If

                        End If

                    ' Type 2 rows are read and converted but passed nowhere.
                    Case 2

                    ' Type 5 records the quantity only for the holder, in the eighth slot.
                    Case 5

                        If IsNothing(CodiceUnitaLocale) Then

                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, 0, 0, QtaConvertita)

                        Else


                            If CodiceUnitaLocale = null2Integer(rsAppoggio.Fields("[DETENTORE]")) Then

                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, 0, 0, QtaConvertita)

                            End If

                        End If

                    ' Any other type records the row on both sides. For example, an unfiltered row
                    ' with DETENTORE 3, DESTINATARIO 7 and converted quantity 10 passes 10 in slot
                    ' six for site 3 and 10 in slot five for site 7.
                    Case Else

                        If IsNothing(CodiceUnitaLocale) Then

                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, QtaConvertita, 0, 0)
                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DESTINATARIO]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, QtaConvertita, 0, 0, 0)

                        Else

                            ' Each side is tested on its own, so with a filter only the matching
                            ' side is recorded. If holder and destination are both the filtered
                            ' site, both calls run.
                            If CodiceUnitaLocale = null2Integer(rsAppoggio.Fields("[DETENTORE]")) Then

                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DETENTORE]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, 0, QtaConvertita, 0, 0)

                            End If

                            If CodiceUnitaLocale = null2Integer(rsAppoggio.Fields("[DESTINATARIO]")) Then

                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantitaConDettaglio(2, null2Integer(rsAppoggio.Fields("[DESTINATARIO]")), null2Integer(rsAppoggio.Fields("[RIFIUTO]")), 0, QtaConvertita, 0, 0, 0)

                            End If

                        End If


                End Select

                ' The cursor advances for every type, including the empty type 2 case.
                rsAppoggio.MoveNext()

            Loop


        End If

        rsAppoggio.Close()


        ' The flag is cleared only after all movement rows have been passed to the work table.
        VariabiliCostanti.AggiornaWrkQta = False

        '----------------------------------------------------------
        'Metto le giacenze negli scarichi
        VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenzeMovMag(Anno, "NoLista", Periodo)
        '----------------------------------------------------------

        '----------------------------------------------------------------------------------------
        '                        LEGGO DALLA WRK_QUANTITA E MEMORIZZO IN LISTADATI()
        '----------------------------------------------------------------------------------------

        If IsNothing(CaricaLista) Then

            ' The derived table T lets ORDER BY apply to the result of DISTINCT. DISTINCT is
            ' needed because the optional join below can repeat each work-table row.
            sSQL = "SELECT * FROM ("
            sSQL = sSQL & "SELECT DISTINCT WRK_QUANTITA.*, UNITA_LOCALI.NOME_INSEDIAMENTO, RIFIUTI.CODICE "
            sSQL = sSQL & "FROM (RIFIUTI INNER JOIN (UNITA_LOCALI INNER JOIN WRK_QUANTITA ON UNITA_LOCALI.RIFERIMENTO = WRK_QUANTITA.UNITA_LOCALE) "
            sSQL = sSQL & "ON RIFIUTI.RIFERIMENTO = WRK_QUANTITA.RIFIUTO) "
            If Not String.IsNullOrEmpty(FiltroClassiPericolo) Then
                ' The LEFT JOIN to movement rows exists only so the hazard-class filter can test
                ' movement columns. Since one waste matches many movement rows, DISTINCT folds the
                ' repeats back to one row per work-table row.
                sSQL &= " LEFT JOIN RIGHE_MOVIMENTI ON RIFIUTI.RIFERIMENTO = RIGHE_MOVIMENTI.RIFIUTO "
                sSQL &= " WHERE " & FiltroClassiPericolo
            End If
            ' Items come out grouped by site name, then site code, then waste code.
            sSQL &= ") AS T ORDER BY UNITA_LOCALI.NOME_INSEDIAMENTO, UNITA_LOCALE, RIFIUTI.CODICE "

            rsAppoggio = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)

            If Not rsAppoggio.EOF Then

                Do While Not rsAppoggio.EOF

                    NuovoElementoLista = New EsistenzaMagazzino

                    With NuovoElementoLista
                        ' Site and waste codes are narrowed to Short.
                        .UnitàLocale = null2Short(rsAppoggio.Fields("[UNITA_LOCALE]"))
                        .Rifiuto = null2Short(rsAppoggio.Fields("[RIFIUTO]"))

                        ' Each quantity column of the work table maps one-to-one onto an
                        ' EsistenzaMagazzino property, and nulls become zero.
                        .Esistenza = null2Decimal(rsAppoggio.Fields("[QTA_INIZIALE]"))
                        .Carico = null2Decimal(rsAppoggio.Fields("[QTA_CARICO]"))
                        .Scarico = null2Decimal(rsAppoggio.Fields("[QTA_SCARICO]"))

                        .Recupero = null2Decimal(rsAppoggio.Fields("[QTA_RECUP]"))
                        .NonCern = null2Decimal(rsAppoggio.Fields("[QTA_NONCER]"))

                        ' These are kept apart from Recupero and NonCern so the two sources of the
                        ' same quantity stay distinguishable.
                        .Recupero_DaMovimento = null2Decimal(rsAppoggio.Fields("[QTA_RECUP_DaMovimento]"))
                        .NonCern_DaMovimento = null2Decimal(rsAppoggio.Fields("[QTA_NONCER_DaMovimento]"))

                        .Produzione = null2Decimal(rsAppoggio.Fields("[QTA_Produzione]"))
                        .Trattamento = null2Decimal(rsAppoggio.Fields("[QTA_Trattamento]"))

                    End With

                    Listadati.Add(NuovoElementoLista)

                    NuovoElementoLista = Nothing


                    rsAppoggio.MoveNext()


                Loop


            End If

            rsAppoggio.Close()

            ' An empty work table gives an empty list, not Nothing.
            Return Listadati

        Else

            ' The work table is still fully populated on this path; callers passing CaricaLista
            ' get Nothing and must not iterate the result.
            Return Nothing

        End If


    End Function

End Class
