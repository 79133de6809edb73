' Lists the local units that have register rows for the current competence year still lacking a
' register number. Only units with both StampaRegistro and RemindStampaRegistro set to -1 are
' included. The query joins movement headers to register rows through each of the four roles a
' unit can hold in a movement (DESTINATARIO, DETENTORE, TRASPORTATORE, INTERMEDIARIO). It unions
' the four results, so a unit that qualifies through several roles appears once. The rows are
' returned as a DataTable from the shared database object.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class ScadenziarioRegistro

    Friend Function CheckScadenze() As DataTable
        Dim q As String

        'Adesso vengono visualizzati tutti i registri in scadenza (non solo quelli che non hanno il trasportatore o intermediario)
        Dim frmVerifica As New VerificaAutorizzazioniForm

        ' The year from GetAnnoCompetenza fills {0} in all four WHERE clauses. A row qualifies 2
        ' days after the movement date when the unit is the recipient, and 10 days after for the
        ' other three roles. For example, a movement 5 days old lists only its recipient unit.
        ' UNION drops duplicate rows, and the column names come from the first SELECT (RifUL,
        ' NOME_INSEDIAMENTO).
        q = String.Format("SELECT U.Riferimento AS RifUL, U.NOME_INSEDIAMENTO " & _
                          " FROM UNITA_LOCALI AS U INNER JOIN (TESTATA_MOVIMENTI AS T INNER JOIN REGISTRI AS R ON (R.UNITA_LOCALE = T.DESTINATARIO) AND (T.NUMERO_MOVIMENTO = R.NUMERO_MOVIMENTO) AND (T.ANNO = R.ANNO)) ON U.RIFERIMENTO = R.UNITA_LOCALE " & _
                          " WHERE R.ANNO={0} " & _
                          "   AND U.StampaRegistro=-1 AND U.RemindStampaRegistro=-1 " & _
                          "   AND R.NUMERO_REGISTRO Is Null " & _
                          "   AND DateDiff(""d"", T.[Data_Movimento], Now()) >= 2 " & _
                          " UNION " & _
                          " SELECT U.Riferimento, U.NOME_INSEDIAMENTO " & _
                          " FROM UNITA_LOCALI AS U INNER JOIN (TESTATA_MOVIMENTI AS T INNER JOIN REGISTRI AS R ON (R.UNITA_LOCALE = T.DETENTORE) AND (T.NUMERO_MOVIMENTO = R.NUMERO_MOVIMENTO) AND (T.ANNO = R.ANNO)) ON U.RIFERIMENTO = R.UNITA_LOCALE " & _
                          " WHERE R.ANNO={0} " & _
                          "   AND U.StampaRegistro=-1 AND U.RemindStampaRegistro=-1 " & _
                          "   AND R.NUMERO_REGISTRO Is Null " & _
                          "   AND DateDiff(""d"", T.[Data_Movimento], Now()) >= 10 " & _
                          " UNION " & _
                          " SELECT U.Riferimento, U.NOME_INSEDIAMENTO " & _
                          " FROM UNITA_LOCALI AS U INNER JOIN (TESTATA_MOVIMENTI AS T INNER JOIN REGISTRI AS R ON (R.UNITA_LOCALE = T.TRASPORTATORE) AND (T.NUMERO_MOVIMENTO = R.NUMERO_MOVIMENTO) AND (T.ANNO = R.ANNO)) ON U.RIFERIMENTO = R.UNITA_LOCALE " & _
                          " WHERE R.ANNO={0} " & _
                          "   AND U.StampaRegistro=-1 AND U.RemindStampaRegistro=-1 " & _
                          "   AND R.NUMERO_REGISTRO Is Null " & _
                          "   AND DateDiff(""d"", T.[Data_Movimento], Now()) >= 10 " & _
                          " UNION " & _
                          " SELECT U.Riferimento, U.NOME_INSEDIAMENTO " & _
                          " FROM UNITA_LOCALI AS U INNER JOIN (TESTATA_MOVIMENTI AS T INNER JOIN REGISTRI AS R ON (R.UNITA_LOCALE = T.INTERMEDIARIO) AND (T.NUMERO_MOVIMENTO = R.NUMERO_MOVIMENTO) AND (T.ANNO = R.ANNO)) ON U.RIFERIMENTO = R.UNITA_LOCALE " & _
                          " WHERE R.ANNO={0} " & _
                          "   AND U.StampaRegistro=-1 AND U.RemindStampaRegistro=-1 " & _
                          "   AND R.NUMERO_REGISTRO Is Null " & _
                          "   AND DateDiff(""d"", T.[Data_Movimento], Now()) >= 10;", Libreria.GetAnnoCompetenza)

        ' DateDiff against Now() is evaluated when the query runs, so the result depends on the
        ' day it is called.
        Return VariabiliCostanti.FunzioniDatabase.ExecuteDataTable(q)
    End Function


End Class
