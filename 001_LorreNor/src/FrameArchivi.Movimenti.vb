Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class FrameArchivi

    ''' <summary>
    ''' Builds a query over movement headers and rows, runs it, and turns each record into a
    ''' Movimento through LeggiDatiExtended. FiltroWhere is pasted into the SQL after the built
    ''' conditions, so it must be empty or start with a connector such as " AND ...". Detentore,
    ''' transporter, recipient and both brokers are each joined to their own UNITA_LOCALI alias, and
    ''' the D_ aliased site names travel with each record.
    ''' </summary>
    Function ListaMovimenti(ByRef TipoMovimento As Movimento.TipologiaMovimento, Optional ByVal FiltroWhere As Object = Nothing, Optional ByRef FiltroDett As Object = Nothing) As List(Of Movimento)

        Dim objRs As DAO.Recordset

        Dim QueryType As String = ""

        Dim top As String = ""
        Dim desc As String = ""

        Dim n As Movimento

        Dim lista As New List(Of Movimento)
        '--- cerca di individuare l'argomento
        If IsNothing(FiltroWhere) Then
            ' A missing filter becomes an empty string, so appending it later adds nothing to the
            ' SQL.
            FiltroWhere = ""
        Else
            ' "LAST_30" is a keyword, not a condition. It puts TOP 30 into every SELECT and then
            ' clears the filter so the word itself never reaches the SQL. In the Case Else branch
            ' the rows are ordered by movement number descending, so with one row per movement
            ' these are the 30 highest movement numbers.
            If FiltroWhere = "LAST_30" Then
                top = "TOP 30"
                desc = "DESC"
                FiltroWhere = ""
            End If
        End If

        ' FiltroDett is ByRef, so a Nothing or blank value is written back to the caller as "0".
        ' "0" keeps only row 1 of each movement, so each movement appears once. Any other value
        ' returns every row.
        If IsNothing(FiltroDett) Then
            FiltroDett = "0"
        Else
            If Trim(FiltroDett) = "" Then
                FiltroDett = "0"
            End If
        End If

        ' The two 4Copia pairs search unloading or transport movements whose form is old enough
        ' and whose fourth copy is not yet marked. Every other type is filtered on its own value.
        Select Case TipoMovimento
            Case Movimento.TipologiaMovimento.TipologiaScarico4Copia, Movimento.TipologiaMovimento.TipologiaScarico4CopiaInScadenza
                ' The WHERE opens two parentheses and closes only one here. The remaining group
                ' stays open through the row and date conditions and is closed by the 4Copia
                ' condition below. Both values in this Case query TipologiaScarico movements.
                QueryType = "SELECT " & top & " TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, " & _
                "TESTATA_MOVIMENTI.TRASPORTATORE,  TESTATA_MOVIMENTI.DESTINATARIO, TESTATA_MOVIMENTI.INTERMEDIARIO, " & _
                "TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.CAUSALE, UNITA_LOCALI.NOME_INSEDIAMENTO AS D_DETENTORE, " & _
                " UNITA_LOCALI_1.NOME_INSEDIAMENTO AS D_TRASPORTATORE, UNITA_LOCALI_2.NOME_INSEDIAMENTO AS D_DESTINATARIO, UNITA_LOCALI_3.NOME_INSEDIAMENTO AS D_INTERMEDIARIO, " & _
                " RIFIUTI.CODICE, RIGHE_MOVIMENTI.CLASSE_PERICOLO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO," & _
                "RIGHE_MOVIMENTI.NUMERO_FORMULARIO, RIGHE_MOVIMENTI.DATA_FORMULARIO, " & _
                " RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.DESCRIZIONE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.NUMERO_COLLI " & _
                ", TESTATA_MOVIMENTI.[INTERMEDIARIO_2], UNITA_LOCALI_4.NOME_INSEDIAMENTO AS [D_INTERMEDIARIO_2] " & _
                " FROM ((((((TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)" & _
                " LEFT JOIN UNITA_LOCALI ON TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON TESTATA_MOVIMENTI.TRASPORTATORE = UNITA_LOCALI_1.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_2 ON TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI_2.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_3 ON TESTATA_MOVIMENTI.INTERMEDIARIO = UNITA_LOCALI_3.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_4 ON TESTATA_MOVIMENTI.[INTERMEDIARIO_2] = UNITA_LOCALI_4.RIFERIMENTO) " & _
                " LEFT JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO " & _
                " WHERE ((TIPO_MOVIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Movimento.TipologiaMovimento.TipologiaScarico) & ") " 'Il legame va effettuato perchè sulle schede verificare intermedio 1 potrebbe essere lo stesso di intermedio 2 
                ' Added inside the open group, so it is ANDed with the type test.
                If FiltroDett = "0" Then
                    QueryType = QueryType & " AND (RIGHE_MOVIMENTI.NUMERO_RIGA = 1) "
                End If

                ' The "in scadenza" variant keeps forms dated after 90 days ago and up to 75 days
                ' ago. For example, run on day 100 of a year, it keeps form dates after day 10 up
                ' to day 25. The plain variant keeps forms 90 or more days old. The dates are
                ' written as mm/dd/yyyy between # signs as Jet literals, and the time of day is
                ' dropped, so each bound falls at midnight.
                If TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico4CopiaInScadenza Then
                    QueryType = QueryType & " AND (DATA_FORMULARIO > #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -90, Now), "mm/dd/YYYY") & "# " & _
                    " AND DATA_FORMULARIO <= #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -75, Now), "mm/dd/YYYY") & "#) "
                Else
                    QueryType = QueryType & " AND (DATA_FORMULARIO <= #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -90, Now), "mm/dd/YYYY") & "#) "
                End If
                ' Treats a null 4Copia like an unmarked one. The trailing extra parenthesis closes
                ' the group opened at the WHERE, so FiltroWhere comes after all built conditions.
                QueryType = QueryType & " AND ((RIGHE_MOVIMENTI.[4Copia])<>1 Or (RIGHE_MOVIMENTI.[4Copia]) Is Null)) "
                QueryType = QueryType & FiltroWhere
                ' Every selected column is repeated here without its alias, which collapses
                ' identical joined records into one. A column added to the SELECT list must also
                ' be added here, or Jet rejects the query.
                QueryType = QueryType & _
                " GROUP BY TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.TRASPORTATORE, " & _
                " TESTATA_MOVIMENTI.DESTINATARIO, TESTATA_MOVIMENTI.INTERMEDIARIO, TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.CAUSALE, UNITA_LOCALI.NOME_INSEDIAMENTO, " & _
                " UNITA_LOCALI_1.NOME_INSEDIAMENTO, UNITA_LOCALI_2.NOME_INSEDIAMENTO, UNITA_LOCALI_3.NOME_INSEDIAMENTO, " & _
                " RIFIUTI.CODICE, RIGHE_MOVIMENTI.CLASSE_PERICOLO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO," & _
                "RIGHE_MOVIMENTI.NUMERO_FORMULARIO, RIGHE_MOVIMENTI.DATA_FORMULARIO, " & _
                " RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.DESCRIZIONE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.NUMERO_COLLI " & _
                ", TESTATA_MOVIMENTI.[INTERMEDIARIO_2], UNITA_LOCALI_4.NOME_INSEDIAMENTO "
            ' Same query shape as the unloading case, but it filters on TipologiaTrasporto
            ' movements.
            Case Movimento.TipologiaMovimento.TipologiaTrasporto4Copia, Movimento.TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza
                QueryType = "SELECT " & top & " TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, " & _
                "TESTATA_MOVIMENTI.TRASPORTATORE,  TESTATA_MOVIMENTI.DESTINATARIO, TESTATA_MOVIMENTI.INTERMEDIARIO, " & _
                "TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.CAUSALE, UNITA_LOCALI.NOME_INSEDIAMENTO AS D_DETENTORE, " & _
                " UNITA_LOCALI_1.NOME_INSEDIAMENTO AS D_TRASPORTATORE, UNITA_LOCALI_2.NOME_INSEDIAMENTO AS D_DESTINATARIO, UNITA_LOCALI_3.NOME_INSEDIAMENTO AS D_INTERMEDIARIO, " & _
                " RIFIUTI.CODICE, RIGHE_MOVIMENTI.CLASSE_PERICOLO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO," & _
                "RIGHE_MOVIMENTI.NUMERO_FORMULARIO, RIGHE_MOVIMENTI.DATA_FORMULARIO, " & _
                " RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.DESCRIZIONE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.NUMERO_COLLI " & _
                ", TESTATA_MOVIMENTI.[INTERMEDIARIO_2], UNITA_LOCALI_4.NOME_INSEDIAMENTO AS [D_INTERMEDIARIO_2] " & _
                " FROM ((((((TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)" & _
                " LEFT JOIN UNITA_LOCALI ON TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON TESTATA_MOVIMENTI.TRASPORTATORE = UNITA_LOCALI_1.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_2 ON TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI_2.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_3 ON TESTATA_MOVIMENTI.INTERMEDIARIO = UNITA_LOCALI_3.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_4 ON TESTATA_MOVIMENTI.[INTERMEDIARIO_2] = UNITA_LOCALI_4.RIFERIMENTO) " & _
                " LEFT JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO" & _
                " WHERE ((TIPO_MOVIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Movimento.TipologiaMovimento.TipologiaTrasporto) & ") "

                ' Same row-1 restriction as above.
                If FiltroDett = "0" Then
                    QueryType = QueryType & " AND (RIGHE_MOVIMENTI.NUMERO_RIGA = 1) "
                End If

                ' Same 75 to 90 day window as the unloading case, applied to transport forms.
                If TipoMovimento = Movimento.TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza Then
                    QueryType = QueryType & " AND (DATA_FORMULARIO > #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -90, Now), "mm/dd/YYYY") & "# " & _
                    " AND DATA_FORMULARIO <= #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -75, Now), "mm/dd/YYYY") & "#) "
                Else
                    QueryType = QueryType & " AND (DATA_FORMULARIO <= #" & VB6.Format(DateAdd(Microsoft.VisualBasic.DateInterval.Day, -90, Now), "mm/dd/YYYY") & "#) "
                End If
                ' Also closes the WHERE group, exactly as in the unloading branch.
                QueryType = QueryType & " AND ((RIGHE_MOVIMENTI.[4Copia])<>1 Or (RIGHE_MOVIMENTI.[4Copia]) Is Null)) "
                QueryType = QueryType & FiltroWhere
                QueryType = QueryType & _
                " GROUP BY TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, TESTATA_MOVIMENTI.TRASPORTATORE, " & _
                " TESTATA_MOVIMENTI.DESTINATARIO, TESTATA_MOVIMENTI.INTERMEDIARIO, TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.CAUSALE, UNITA_LOCALI.NOME_INSEDIAMENTO, " & _
                " UNITA_LOCALI_1.NOME_INSEDIAMENTO, UNITA_LOCALI_2.NOME_INSEDIAMENTO, UNITA_LOCALI_3.NOME_INSEDIAMENTO, " & _
                " RIFIUTI.CODICE, RIGHE_MOVIMENTI.CLASSE_PERICOLO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO," & _
                "RIGHE_MOVIMENTI.NUMERO_FORMULARIO, RIGHE_MOVIMENTI.DATA_FORMULARIO, " & _
                " RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.DESCRIZIONE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.NUMERO_COLLI " & _
                ", TESTATA_MOVIMENTI.[INTERMEDIARIO_2], UNITA_LOCALI_4.NOME_INSEDIAMENTO "
            ' The remaining types have no date window, no 4Copia test and no GROUP BY. Rows come
            ' newest movement first, then by row number.
            Case Else
                QueryType = "SELECT " & top & " TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.DETENTORE, " & _
                "TESTATA_MOVIMENTI.TRASPORTATORE,  TESTATA_MOVIMENTI.DESTINATARIO, TESTATA_MOVIMENTI.INTERMEDIARIO, " & _
                "TESTATA_MOVIMENTI.TIPO_MOVIMENTO, TESTATA_MOVIMENTI.CAUSALE, UNITA_LOCALI.NOME_INSEDIAMENTO AS D_DETENTORE, " & _
                " UNITA_LOCALI_1.NOME_INSEDIAMENTO AS D_TRASPORTATORE, UNITA_LOCALI_2.NOME_INSEDIAMENTO AS D_DESTINATARIO, UNITA_LOCALI_3.NOME_INSEDIAMENTO AS D_INTERMEDIARIO, " & _
                " RIFIUTI.CODICE, RIGHE_MOVIMENTI.CLASSE_PERICOLO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO," & _
                "RIGHE_MOVIMENTI.NUMERO_FORMULARIO, RIGHE_MOVIMENTI.DATA_FORMULARIO, " & _
                " RIGHE_MOVIMENTI.CODICE_RECUPERO, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIFIUTI.DESCRIZIONE, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.NUMERO_COLLI " & _
                ", TESTATA_MOVIMENTI.[INTERMEDIARIO_2], UNITA_LOCALI_4.NOME_INSEDIAMENTO AS [D_INTERMEDIARIO_2] " & _
                " FROM ((((((TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO)" & _
                " LEFT JOIN UNITA_LOCALI ON TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON TESTATA_MOVIMENTI.TRASPORTATORE = UNITA_LOCALI_1.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_2 ON TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI_2.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_3 ON TESTATA_MOVIMENTI.INTERMEDIARIO = UNITA_LOCALI_3.RIFERIMENTO) " & _
                " LEFT JOIN UNITA_LOCALI AS UNITA_LOCALI_4 ON TESTATA_MOVIMENTI.[INTERMEDIARIO_2] = UNITA_LOCALI_4.RIFERIMENTO) " & _
                " LEFT JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO " & _
                " WHERE (((TESTATA_MOVIMENTI.TIPO_MOVIMENTO) = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(TipoMovimento) & ")) "
                ' With FiltroDett "0" each movement contributes only its first row.
                If FiltroDett = "0" Then QueryType = QueryType & " AND (RIGHE_MOVIMENTI.NUMERO_RIGA = 1) "
                ' FiltroWhere must come before ORDER BY, so it is inserted between the conditions
                ' and the sort.
                QueryType = QueryType & FiltroWhere & " ORDER BY TESTATA_MOVIMENTI.NUMERO_MOVIMENTO DESC, RIGHE_MOVIMENTI.NUMERO_RIGA"

        End Select

        objRs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(QueryType, 0)

        ' The guard is needed because the Do ... Loop Until body runs once before testing EOF. An
        ' empty result skips it and returns an empty list.
        If Not objRs.EOF Then
            Do

                n = New Movimento
                ' Reads the current record, including the joined site names and waste fields
                ' selected above.
                n.LeggiDatiExtended(objRs)
                lista.Add(n)
                n = Nothing
                objRs.MoveNext()
            Loop Until objRs.EOF
        End If

        ' The recordset is closed only after every record has been copied into the list.
        objRs.Close()

        Return lista

    End Function


    ''' <summary>
    ''' Returns single movement rows dated from DataInizio to DataFine, both included, and skips
    ''' rows whose form is cancelled. A zero id means "any" for that party or waste. The optional
    ''' filter is ANDed in parentheses. Each RigaMovimento is filled by LeggiDati, then the header
    ''' columns are copied onto it.
    ''' </summary>
    Function ListaDatiStatistici(ByRef Detentore As Short, ByRef Trasportatore As Short, ByRef Destinatario As Short, ByRef Intermediario As Short, ByRef Rifiuto As Short, ByRef DataInizio As Object, ByRef DataFine As Object, Optional ByVal filter As String = "") As List(Of RigaMovimento)
        Dim sql As String
        Dim objRs As DAO.Recordset
        Dim r As RigaMovimento
        Dim list As New List(Of RigaMovimento)
        ' Header columns are listed by name and the row columns come through RIGHE_MOVIMENTI.*.
        ' Dates go through DataSQL so they reach the SQL in a form the database accepts.
        sql = "SELECT DETENTORE, TRASPORTATORE, DESTINATARIO, INTERMEDIARIO, DATA_MOVIMENTO, TIPO_MOVIMENTO, CAUSALE, RIGHE_MOVIMENTI.*  " & _
            "FROM TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO  " & _
            "WHERE DATA_MOVIMENTO >= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataInizio) & _
            " AND DATA_MOVIMENTO <= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataFine) & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "

        ' Only nonzero ids add a condition. For example, Detentore 5 with all others 0 adds just
        ' "AND DETENTORE = 5".
        If Detentore <> 0 Then sql = sql & "AND DETENTORE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Detentore) & " "
        If Trasportatore <> 0 Then sql = sql & "AND TRASPORTATORE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Trasportatore) & " "
        If Destinatario <> 0 Then sql = sql & "AND DESTINATARIO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Destinatario) & " "
        If Intermediario <> 0 Then sql = sql & "AND INTERMEDIARIO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Intermediario) & " "
        If Rifiuto <> 0 Then sql = sql & "AND RIFIUTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Rifiuto) & " "
        If Not String.IsNullOrEmpty(filter) Then
            ' The parentheses keep an OR inside the caller's filter from escaping the date and
            ' cancellation conditions.
            sql &= " AND (" + filter + ") "
        End If
        ' Rows come grouped by waste, then by date within each waste.
        sql = sql & " ORDER BY RIFIUTO, DATA_MOVIMENTO;"

        objRs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)
        If Not objRs.EOF Then
            Do
                r = New RigaMovimento
                r.LeggiDati(objRs)
                ' These header values are not set by LeggiDati from the row table, so they are
                ' copied here. Null fields become the null2 helpers' defaults.
                r.DataMovimento = null2String(objRs.Fields("[DATA_MOVIMENTO]"))
                r.Detentore = null2Short(objRs.Fields("[DETENTORE]"))
                r.Trasportatore = null2Short(objRs.Fields("[TRASPORTATORE]"))
                r.Destinatario = null2Short(objRs.Fields("[DESTINATARIO]"))
                r.Intermediario = null2Short(objRs.Fields("[INTERMEDIARIO]"))
                r.TipoMovimento = null2Integer(objRs.Fields("[TIPO_MOVIMENTO]"))
                r.Causale = null2Integer(objRs.Fields("[CAUSALE]"))
                list.Add(r)
                r = Nothing
                objRs.MoveNext()
            Loop Until objRs.EOF
        End If
        ' Closed after the loop, once every record has been copied into a RigaMovimento.
        objRs.Close()
        objRs = Nothing

        Return list

    End Function

    ''' <summary>
    ''' Returns an open recordset of contract statistics joined to contract details on both waste
    ''' and contract id. The caller must close it. Detentore is matched against the site column, and
    ''' a zero id disables its filter.
    ''' </summary>
    Function ListaDatiStatisticaCnt(ByRef Detentore As Short, ByRef Rifiuto As Short, ByRef DataInizio As Object, ByRef DataFine As Object, ByRef TipoStampa As Short) As DAO.Recordset
        Dim sql As String = ""

        sql = sql & "SELECT StatisticaContratti.*, CONTRATTI_D.Costo_Kg, CONTRATTI_D.Ricavo_KG, CONTRATTI_D.Costo_Forfait, CONTRATTI_D.Ricavo_Forfait "
        sql = sql & "FROM StatisticaContratti  INNER JOIN CONTRATTI_D "
        sql = sql & "ON (StatisticaContratti.RIFIUTO = CONTRATTI_D.Id_Rifiuto) AND (StatisticaContratti.ID_Contratto = CONTRATTI_D.ID_Contratto) "

        ' Records with contract id -1 never match. The fixed first condition also lets every
        ' optional clause below start with AND.
        sql = sql & "WHERE StatisticaContratti.ID_Contratto <> -1 "

        If Detentore <> 0 Then sql = sql & "AND StatisticaContratti.ID_Unita_Locale = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Detentore) & " "
        If Rifiuto <> 0 Then sql = sql & "AND StatisticaContratti.RIFIUTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Rifiuto) & " "
        ' Unlike the optional filters, the date range is always applied and includes both ends.
        sql = sql & "AND StatisticaContratti.DATA_MOVIMENTO >= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataInizio) & " AND StatisticaContratti.DATA_MOVIMENTO <= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataFine) & " "

        ' TipoStampa 0 sorts by site, then waste. Any other value sorts by waste, then site.
        If TipoStampa = 0 Then
            sql = sql & "ORDER BY StatisticaContratti.ID_Unita_Locale, StatisticaContratti.RIFIUTO"
        Else
            sql = sql & "ORDER BY StatisticaContratti.RIFIUTO, StatisticaContratti.ID_Unita_Locale"
        End If

        ' The recordset is handed back unread and still open.
        ListaDatiStatisticaCnt = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

    End Function

End Class
