Option Strict Off
Option Explicit On

Imports System
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class FrameArchivi


    ''' <summary>
    ''' Builds stock figures per site and waste for a year or a period by filling the WRK_QUANTITA
    ''' work table and then reading it back as a list of EsistenzaMagazzino. A mode-1
    ''' MemorizzaInWrkQuantita call comes before every mode-2 call. The mode-2 calls then add
    ''' opening stocks and each non-cancelled movement, converted by ConvertiQuantità.
    ''' CalcolaGiacenzaAlGiornoPrecedente runs for a period that starts after 1 January.
    ''' RicalcolaGiacenzeMovMag adjusts the table after the movements, so the final read must stay
    ''' last.
    ''' </summary>
    Public Function ListaDatiMagazzino3(ByRef Anno As String, _
                                        Optional ByRef CodiceUnitaLocale As Object = Nothing, _
                                        Optional ByRef Periodo As Object = Nothing, _
                                        Optional ByRef CaricaLista As Object = Nothing, _
                                        Optional consideraGiacenza As Boolean = False, _
                                        Optional FiltroClassiPericolo As String = Nothing) As List(Of EsistenzaMagazzino)

        Dim sSQL As String
        Dim StringaDataDa As String = ""
        Dim StringaDataA As String = ""
        Dim myRs As DAO.Recordset
        Dim TempoComp As Date
        Dim listaMagazzino As New List(Of EsistenzaMagazzino)
        Dim datoMagazzino As EsistenzaMagazzino
        Dim DatiRifiuto As Dictionary(Of Integer, Rifiuto)
        Dim quantita As Decimal

        DatiRifiuto = New Dictionary(Of Integer, Rifiuto)

        ' The return variable is bound to this list at the start. On the CaricaLista path the
        ' method therefore returns this empty list, not Nothing.
        ListaDatiMagazzino3 = listaMagazzino

        'Dati rifiuto
        DatiRifiuto = ListaRifiuti()

        'Esistenze iniziali
        VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(1, 0, 0, 0, 0, 0)

        ' Opening stocks are loaded only for a whole year, or for a period when consideraGiacenza
        ' is set.
        If IsNothing(Periodo) OrElse consideraGiacenza Then
            sSQL = "SELECT * "
            sSQL = sSQL & "FROM ESISTENZE_INIZIALI "
            ' Anno and CodiceUnitaLocale are concatenated without quotes, so both must be numeric
            ' text.
            sSQL = sSQL & "WHERE ANNO = " & Anno & " "
            If Not IsNothing(CodiceUnitaLocale) Then
                sSQL = sSQL & "AND UNITA_LOCALE = " & CodiceUnitaLocale
            End If
            myRs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)
            If Not myRs.EOF Then
                Do While Not myRs.EOF
                    ' Opening quantities go in the first quantity argument, keyed by site and
                    ' waste.
                    VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[UNITA_LOCALE]")), null2Integer(myRs.Fields("[RIFIUTO]")), null2Decimal(myRs.Fields("[QUANTITA]")), 0, 0)
                    myRs.MoveNext()
                Loop
            End If
            myRs.Close()
        End If

        'Movimenti
        sSQL = "SELECT TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.DESTINATARIO, RIGHE_MOVIMENTI.RIFIUTO, QUANTITA, QUANTITA_1, QUANTITA_2, PESO_VERIFICA_DESTINO "
        sSQL = sSQL & "FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO "

        ' Periodo is read as "from-to". An absent or empty period adds only the cancelled-form
        ' filter.
        If Not String.IsNullOrEmpty(CStr(Periodo)) Then
            ' Without a hyphen, InStr returns 0 and Left gets a length of -1, which throws. The
            ' dates themselves must contain no hyphen.
            StringaDataDa = Trim(Strings.Left(CStr(Periodo), InStr(CStr(Periodo), "-") - 1))
            StringaDataA = Trim(Mid(CStr(Periodo), InStr(CStr(Periodo), "-") + 1))
            ' Each bound is used only when present. For example, "01/03/2024-" keeps only the
            ' lower bound.
            If StringaDataDa <> "" And StringaDataA <> "" Then
                ' Formatting as YYYY/MM/DD between # keeps the Jet date literal independent of
                ' regional date order.
                sSQL = sSQL + "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(StringaDataDa, "YYYY/MM/DD") & "# " & _
                 "AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(StringaDataA, "YYYY/MM/DD") & "#) "
            Else
                If StringaDataDa <> "" Then
                    sSQL = sSQL + "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(StringaDataDa, "YYYY/MM/DD") & "#) "
                Else
                    sSQL = sSQL + "WHERE (TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(StringaDataA, "YYYY/MM/DD") & "#) "
                End If
            End If
            sSQL &= " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        Else
            sSQL &= " WHERE RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        End If

        ' The filter is raw SQL joined with AND, so it must name columns of TESTATA_MOVIMENTI or
        ' RIGHE_MOVIMENTI.
        If Not String.IsNullOrEmpty(FiltroClassiPericolo) Then
            sSQL &= " AND (" & FiltroClassiPericolo & ") "
        End If

        ' A missing or unreadable start date becomes 1 January of the competence year, not of
        ' Anno. Its day of year is 1, so no carry-forward runs.
        If Not System.DateTime.TryParse(StringaDataDa, TempoComp) Then
            TempoComp = New Date(Libreria.GetAnnoCompetenza(), 1, 1)
        End If
        ' This must run before the movement query executes and before the movements are added to
        ' the work table.
        If Not IsNothing(Periodo) AndAlso TempoComp.DayOfYear > 1 Then
            'Calcolo della giacenza al giorno precedente lo spostamento dell'anno precedente
            'deve essere considerata anche nel caso non si voglia includere la giacenza iniziale se si effettua l'import 
            'della parte ufficiale dello stesso anno
            CalcolaGiacenzaAlGiornoPrecedente(Periodo, Anno, CodiceUnitaLocale, consideraGiacenza, 0)
        End If
        myRs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)
        If Not myRs.EOF Then
            Do While Not myRs.EOF
                Dim PesoVerificaDestinatario As Decimal
                Dim Quantita_2 As Decimal
                Dim Quantita_1 As Decimal
                ' Waste and movement type are read as Short, so their values must fit that range.
                Dim Rifiuto As Short
                Dim TipoMovimento As Short

                Rifiuto = null2Short(myRs.Fields("[RIFIUTO]"))
                quantita = null2Decimal(myRs.Fields("[QUANTITA]"))
                Quantita_1 = null2Decimal(myRs.Fields("[QUANTITA_1]"))
                Quantita_2 = null2Decimal(myRs.Fields("[QUANTITA_2]"))
                PesoVerificaDestinatario = null2Decimal(myRs.Fields("[PESO_VERIFICA_DESTINO]"))
                'Converte la quantità nell'unita principale del rifiuto
                quantita = ConvertiQuantità(DatiRifiuto, Rifiuto, quantita, Quantita_1, Quantita_2, PesoVerificaDestinatario)

                TipoMovimento = null2Short(myRs.Fields("[TIPO_MOVIMENTO]"))

                ' Type 0 adds to the holder's second quantity argument and type 5 to its third.
                ' Type 2 changes nothing. Any other type is a transfer that updates two sites.
                Select Case TipoMovimento
                    Case 0
                        If IsNothing(CodiceUnitaLocale) Then
                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, quantita, 0)
                        Else
                            ' With Option Strict Off this is a late-bound comparison between the
                            ' Object code and the Integer holder.
                            If CodiceUnitaLocale = null2Integer(myRs.Fields("[DETENTORE]")) Then
                                'Non devo gestire gli scarichi tra detentore e destinatario quale perdita e quale giacenza
                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, quantita, 0)
                            End If
                        End If
                    Case 5
                        If IsNothing(CodiceUnitaLocale) Then
                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, 0, quantita)
                        Else
                            If CodiceUnitaLocale = null2Integer(myRs.Fields("[DETENTORE]")) Then
                                'Non devo gestire gli scarichi tra detentore e destinatario quale perdita e quale giacenza
                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, 0, quantita)
                            End If
                        End If

                    Case 2

                    Case Else
                        ' Without a site filter, one movement row credits the holder's third
                        ' argument and the receiver's second.
                        If IsNothing(CodiceUnitaLocale) Then
                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, 0, quantita)
                            VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DESTINATARIO]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, quantita, 0)
                        Else
                            ' The two checks are independent. A movement whose holder and receiver
                            ' are both the filtered site records both sides.
                            If CodiceUnitaLocale = null2Integer(myRs.Fields("[DETENTORE]")) Then
                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DETENTORE]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, 0, quantita)
                            End If
                            If CodiceUnitaLocale = null2Integer(myRs.Fields("[DESTINATARIO]")) Then
                                VariabiliCostanti.FunzioniDatabase.MemorizzaInWrkQuantita(2, null2Integer(myRs.Fields("[DESTINATARIO]")), null2Integer(myRs.Fields("[RIFIUTO]")), 0, quantita, 0)
                            End If
                        End If

                End Select
                myRs.MoveNext()
            Loop
        End If
        myRs.Close()

        VariabiliCostanti.AggiornaWrkQta = False

        'Giacenze iniziali registrate ed escluse quelle gestite automaticamente
        VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenzeMovMag(Anno, "NoLista", Periodo)

        ' Any non-Nothing CaricaLista skips the read, but the work table is still filled and
        ' recalculated.
        If IsNothing(CaricaLista) Then
            ' The derived table lets ORDER BY apply after DISTINCT. With a filter, the join
            ' repeats a work row for each matching movement line, and DISTINCT merges those
            ' copies.
            sSQL = "SELECT * FROM ("
            sSQL = sSQL & "SELECT DISTINCT WRK_QUANTITA.*, UNITA_LOCALI.NOME_INSEDIAMENTO, RIFIUTI.CODICE "
            sSQL = sSQL & "FROM (RIFIUTI INNER JOIN (UNITA_LOCALI INNER JOIN WRK_QUANTITA ON UNITA_LOCALI.RIFERIMENTO = WRK_QUANTITA.UNITA_LOCALE) "
            sSQL = sSQL & "ON RIFIUTI.RIFERIMENTO = WRK_QUANTITA.RIFIUTO) "

            If Not String.IsNullOrEmpty(FiltroClassiPericolo) Then
                sSQL = sSQL & " LEFT JOIN RIGHE_MOVIMENTI ON RIFIUTI.RIFERIMENTO = RIGHE_MOVIMENTI.RIFIUTO "
                ' The WHERE on movement-line columns drops work rows whose waste has no matching
                ' line.
                sSQL = sSQL & " WHERE " & FiltroClassiPericolo
            End If

            sSQL = sSQL & ") AS T "
            sSQL = sSQL & "ORDER BY UNITA_LOCALI.NOME_INSEDIAMENTO, UNITA_LOCALE, RIFIUTI.CODICE "

            myRs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSQL, 0)

            If Not myRs.EOF Then
                Do While Not myRs.EOF
                    datoMagazzino = New EsistenzaMagazzino
                    ' Site and waste codes are narrowed to Short here.
                    datoMagazzino.UnitàLocale = null2Short(myRs.Fields("[UNITA_LOCALE]"))
                    datoMagazzino.Rifiuto = null2Short(myRs.Fields("[RIFIUTO]"))

                    ' QTA_INIZIALE is read after RicalcolaGiacenzeMovMag and any carry-forward
                    ' have changed it, so Esistenza is the adjusted opening figure.
                    datoMagazzino.Esistenza = null2Decimal(myRs.Fields("[QTA_INIZIALE]"))
                    datoMagazzino.Carico = null2Decimal(myRs.Fields("[QTA_CARICO]"))
                    datoMagazzino.Scarico = null2Decimal(myRs.Fields("[QTA_SCARICO]"))
                    datoMagazzino.Recupero = null2Decimal(myRs.Fields("[QTA_RECUP]"))
                    datoMagazzino.NonCern = null2Decimal(myRs.Fields("[QTA_NONCER]"))
                    datoMagazzino.Recupero_DaMovimento = null2Decimal(myRs.Fields("[QTA_RECUP_DaMovimento]"))
                    datoMagazzino.NonCern_DaMovimento = null2Decimal(myRs.Fields("[QTA_NONCER_DaMovimento]"))

                    listaMagazzino.Add(datoMagazzino)
                    datoMagazzino = Nothing
                    myRs.MoveNext()
                Loop
            End If

            myRs.Close()

            ListaDatiMagazzino3 = listaMagazzino
        Else
            ' Clearing these locals does not change the return variable set earlier.
            listaMagazzino = Nothing
            DatiRifiuto = Nothing
        End If


        Return ListaDatiMagazzino3

    End Function

End Class
