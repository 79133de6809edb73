' Lists authorizations of local units that have already expired or expire within a notice period,
' skipping those flagged IsScaduta = -1. The notice period in days is read from the configuration
' file and defaults to 90. Rows are ordered by expiry date, latest first.
Imports System.ServiceModel

Public Class VerificaAutorizzazioni

#Region "variables"
    Friend Const KEY_GIORNI_PROMEMORIA_SCADENZA As String = "GiorniPromemoriaScadenzaAutorizzazioni"
    Private Const DEFAULT_GIORNI_PREAVVISO As String = "90"
#End Region


#Region "public methods"


    Friend Function CheckScadenza() As DataTable
        Dim q As String
        Dim frmVerifica As New VerificaAutorizzazioniForm

        'Il riferimento complesso è  UL | Auto
        Dim prevalence As Integer
        ' The default string is passed to Leggi and is also used when the stored value is not an
        ' integer, converted implicitly to 90.
        If Not Integer.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, KEY_GIORNI_PROMEMORIA_SCADENZA, DEFAULT_GIORNI_PREAVVISO), prevalence) Then
            prevalence = DEFAULT_GIORNI_PREAVVISO
        End If

        ' Type 1 maps to Trasporto, 2 to Stoccaggio, 3 to Trattamento, and any other value to
        ' Smaltimento. DateDiff("d", Scadenza, Now()) is negative for future dates, so "> -90"
        ' keeps expiries up to 89 days ahead and every past one. For example, an expiry 30 days
        ' ahead gives -30 and is included.
        q = String.Format("SELECT U.RIFERIMENTO AS RifUL, U.NOME_INSEDIAMENTO, A.RIFERIMENTO AS RifAut, " & _
                           " A.SCADENZA, A.TIPO_AUTORIZZAZIONE, A.NUMERO_AUTORIZZAZIONE, " & _
                           " iif(A.TIPO_AUTORIZZAZIONE=1, ""Trasporto"", " & _
                           " iif(A.TIPO_AUTORIZZAZIONE=2, ""Stoccaggio"", " & _
                           " iif(A.TIPO_AUTORIZZAZIONE=3, ""Trattamento"", " & _
                           " ""Smaltimento""))) AS TipoAutorizzazione, " & _
                           " A.INIZIO_VALIDITA, A.SCADENZA, A.REGIONE, " & _
                           " DateDiff(""d"", [Scadenza], Now()) AS GiorniAllaScadenza, " & _
                           " DateDiff(""yyyy"", [Scadenza], Now()) AS AnnoDiff " & _
                           " FROM AUTORIZZAZIONI AS A INNER JOIN UNITA_LOCALI AS U " & _
                           " ON A.RIFERIMENTO_UNITA = U.Riferimento " & _
                           " WHERE(DateDiff(""d"", [Scadenza], Now()) > -{0}) " & _
                           " AND A.IsScaduta<>-1 " & _
                           " ORDER BY [Scadenza] DESC;", prevalence)

        Return VariabiliCostanti.FunzioniDatabase.ExecuteDataTable(q)
    End Function


#End Region


End Class
