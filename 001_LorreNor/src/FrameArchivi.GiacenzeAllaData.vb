' Recalculates and reads stock per local unit and waste id using the WRK_QUANTITA work table and
' the VariabiliCostanti.FunzioniDatabase helper that every method here shares.
' RicalcolaGiacenzeMovMagAllaData subtracts, from each row's QTA_INIZIALE, the summed quantities
' of the year's movements dated before a start date, in two passes for material types R and N.
' GetGiacenzaRifiutoAllaData calls CalcolaGiacenzaAlGiornoPrecedente with an open period starting
' the day after the requested date, then reads QTA_INIZIALE for the pair. GetMagazzinoEOW returns
' the tEndOfWaste quantities for the competence year.
Imports dcoDatabase
Imports LorreNor.FrameDatabase
Imports LorreNor.Imprese.Shared.Database
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Partial Class FrameArchivi

    ''' <summary>
    ''' Runs both update passes between InizioTransazione and FineTransazione(False). On error it
    ''' reaches GestioneErrore(True) and closes the recordsets without calling FineTransazione.
    ''' </summary>
    Private Sub RicalcolaGiacenzeMovMagAllaData(ByRef Anno As String, Optional ByRef Periodo As Object = Nothing)
        Dim DataInizialeSQL, DataFinaleSQL As String
        Dim Quantita As New Collection
        Dim TabWRKQuantita As DAO.Recordset = Nothing
        Dim RstStatoIdentificativoRifiuto As DAO.Recordset = Nothing
        On Error GoTo ErrHandler

        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        With VariabiliCostanti.FunzioniDatabase
            TabWRKQuantita = .ApriTabella("WRK_QUANTITA")
            TabWRKQuantita.Index = "PrimaryKey"
            Dim SQL As String
            Dim Filtro As String = String.Empty
            ' With no Periodo, only internal movements are filtered out. The HAVING clause still
            ' limits rows to Anno, so the whole year's movements are subtracted.
            If Not String.IsNullOrEmpty(Periodo) Then
                Dim DataDa, DataA As String
                ' Periodo is read as "from-to". The text before the first "-" is the start date,
                ' and an empty start is 1 January of Anno, so nothing is subtracted.
                DataDa = Trim(Microsoft.VisualBasic.Left(Periodo, InStr(Periodo, "-") - 1))
                DataA = Trim(Microsoft.VisualBasic.Mid(Periodo, InStr(Periodo, "-") + 1))
                If DataDa = "" Then DataDa = "01/01/" & CInt(Anno)
                If DataDa <> "" Then
                    ' Example: Anno "2023" and Periodo "15/03/2023-31/03/2023" give DataDa
                    ' "15/03/2023". The filter is then DATA_MOVIMENTO < #2023/03/15# AND >=
                    ' #2023/01/01#, with DataDa read by CDate.
                    Filtro = " WHERE (MAGAZZINO_T.DATA_MOVIMENTO < #" & VB6.Format(CDate(DataDa), "YYYY/MM/DD") & "# AND MAGAZZINO_T.DATA_MOVIMENTO >= #" & CInt(Anno) & "/01/01#) "
                    Filtro &= " AND MAGAZZINO_T.IsMovimentoInterno=0 "
                End If
            Else
                Filtro = " WHERE MAGAZZINO_T.IsMovimentoInterno=0 "
            End If

            ' Appended with a leading AND, which needs the WHERE that both branches above already
            ' set. It drops rows that have a parent movement.
            Filtro &= " AND MAGAZZINO_T.ID_MovimentoPadre is null "

            '----R
            SQL = "SELECT MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale, Sum(MAGAZZINO_D.Qta) AS SommaDiQta " &
                "FROM ((MAGAZZINO_T INNER JOIN MAGAZZINO_D ON (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) AND (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno)) INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) "
            ' HAVING keeps only type R rows of Anno. Anno is in GROUP BY so that HAVING can test
            ' it.
            SQL &= Filtro & "GROUP BY MAGAZZINO_T.ID_Unita_Locale, " &
                "MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale, " &
                "MAGAZZINO_T.Anno " &
                "Having (((Materiali.Tipo_Materiale) = 'R') And ((MAGAZZINO_T.Anno) = " & CInt(Anno) & ")) " &
                "ORDER BY MAGAZZINO_T.ID_Unita_Locale, " &
                "MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale "

            RstStatoIdentificativoRifiuto = .EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            While Not RstStatoIdentificativoRifiuto.EOF
                ' Seeks on the PrimaryKey index by unit and waste id. Pairs with no WRK_QUANTITA
                ' row are skipped, so this pass never adds rows.
                TabWRKQuantita.Seek("=", RstStatoIdentificativoRifiuto.Fields("ID_Unita_Locale"), RstStatoIdentificativoRifiuto.Fields("Id_Rifiuto"))
                If Not TabWRKQuantita.NoMatch Then
                    TabWRKQuantita.Edit()
                    ' Example: QTA_INIZIALE 100 and SommaDiQta 30 leave 70.
                    TabWRKQuantita.Fields("QTA_INIZIALE").Value = TabWRKQuantita.Fields("QTA_INIZIALE").Value - RstStatoIdentificativoRifiuto.Fields("SommaDiQta").Value
                    TabWRKQuantita.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End If
                RstStatoIdentificativoRifiuto.MoveNext()
            End While
            RstStatoIdentificativoRifiuto.Close()

            '----N
            SQL = "SELECT MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale, Sum(MAGAZZINO_D.Qta) AS SommaDiQta " &
                "FROM ((MAGAZZINO_T INNER JOIN MAGAZZINO_D ON (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) AND (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno)) INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) "
            ' Same query with type N. It updates the same WRK_QUANTITA rows, so a pair with both R
            ' and N movements has both sums removed.
            SQL &= Filtro & "GROUP BY MAGAZZINO_T.ID_Unita_Locale, " &
                "MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale, " &
                "MAGAZZINO_T.Anno " &
                "Having (((Materiali.Tipo_Materiale) = 'N') And ((MAGAZZINO_T.Anno) = " & CInt(Anno) & ")) " &
                "ORDER BY MAGAZZINO_T.ID_Unita_Locale, " &
                "MAGAZZINO_T.Id_Rifiuto, " &
                "MATERIALI.Tipo_Materiale "

            RstStatoIdentificativoRifiuto = .EseguiQuery(SQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
            While Not RstStatoIdentificativoRifiuto.EOF
                TabWRKQuantita.Seek("=", RstStatoIdentificativoRifiuto.Fields("ID_Unita_Locale"), RstStatoIdentificativoRifiuto.Fields("Id_Rifiuto"))
                If Not TabWRKQuantita.NoMatch Then
                    TabWRKQuantita.Edit()
                    TabWRKQuantita.Fields("QTA_INIZIALE").Value = TabWRKQuantita.Fields("QTA_INIZIALE").Value - RstStatoIdentificativoRifiuto.Fields("SommaDiQta").Value
                    TabWRKQuantita.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End If
                RstStatoIdentificativoRifiuto.MoveNext()
            End While
            RstStatoIdentificativoRifiuto.Close()

            TabWRKQuantita.Close()
        End With

        ' Only reached after both passes and the closing of the work table.
        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
        Exit Sub


ErrHandler:

        ' After the error is handled, both recordsets are closed through ChiudiRecordset, whatever
        ' state they were left in.
        VariabiliCostanti.FunzioniDatabase.GestioneErrore(True)
        VariabiliCostanti.FunzioniDatabase.ChiudiRecordset(RstStatoIdentificativoRifiuto)
        VariabiliCostanti.FunzioniDatabase.ChiudiRecordset(TabWRKQuantita)
    End Sub

    ''' <summary>
    ''' The recordset is returned open. DISTINCT removes duplicate rows produced by the join.
    ''' </summary>
    Public Function GetMagazzinoEOW() As DAO.Recordset
        Dim SQL As String
        Dim rst As DAO.Recordset

        SQL = String.Format("SELECT DISTINCT MATERIALI.Cod_Materiale, MATERIALI.Des_Materiale, tEndOfWaste.Quantita AS Giacenza, MATERIALI.Id_Materiale " &
                            " FROM MATERIALI INNER JOIN tEndOfWaste ON MATERIALI.Id_Materiale = tEndOfWaste.ID_Materiale " &
                            " WHERE tEndOfWaste.Anno={0} ", GetAnnoCompetenza())

        ' Runs the query with type 0.
        rst = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, 0)

        GetMagazzinoEOW = rst

    End Function

    ''' <summary>
    ''' Ritorna la quantità presente in magazzino per il rifiuto idRifiuto della unità locale idUnitaLocale alla data.
    ''' </summary>
    ''' <param name="escludiIdMovimento">Se diverso da 0, non prende in considerazione i movimenti con id uguale al valore indicato.</param>
    Friend Function GetGiacenzaRifiutoAllaData(ByVal idUnitaLocale As Integer, ByVal idRifiuto As Integer, data As Date, Optional ByVal escludiIdMovimento As Integer = 0) As Decimal
        Dim sql As String
        Dim giacenza As Decimal

        Dim dataFiore As String

        ' Example: 31/03/2023 becomes "01/04/2023-". This is a start with no end, so movements
        ' dated before 1 April, including the whole requested day, fall before the start.
        dataFiore = data.AddDays(1).ToString("dd/MM/yyyy") & "-"

        ' Passes the competence year and the exclusion id. When escludiIdMovimento is 0, no
        ' movement is excluded.
        CalcolaGiacenzaAlGiornoPrecedente(dataFiore, GetAnnoCompetenza(), idUnitaLocale, True, escludiIdMovimento)

        sql = String.Format("SELECT QTA_INIZIALE FROM WRK_QUANTITA WHERE UNITA_LOCALE={0} AND RIFIUTO={1}", idUnitaLocale, idRifiuto)
        ' If the scalar does not parse, for example because no row exists for the pair, TryParse
        ' leaves giacenza at 0, and 0 is returned.
        Decimal.TryParse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql), giacenza)

        GetGiacenzaRifiutoAllaData = giacenza

    End Function

End Class
