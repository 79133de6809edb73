''' <summary>
''' Shows the authorization-expiry dialog and the register-printing schedule dialog, the latter in
''' silent mode, at most once per calendar day. A stored parameter holds the date of the last check.
''' Each dialog is shown modally and disposed when closed.
''' </summary>
Public Class ReminderManager

#Region "initialize and close"
    Private Const LAST_AUTOCHECK As String = "LAST_AUTOCHECK"
#End Region

#Region "private methods"
    Friend Shared Sub PlayReminders()
        'cerco quando è stato eseguito l'ultimo autocheck
        Dim myLastAutocheck As DateTime
        Dim okCheck As Boolean
        Dim x As String = VariabiliCostanti.FunzioniParametri.LeggiParametro(LAST_AUTOCHECK)
        If (Not String.IsNullOrEmpty(x)) Then
            ' A value that fails to parse leaves DateTime.MinValue, which is earlier than today,
            ' so the checks still run.
            DateTime.TryParse(x, myLastAutocheck)
            If (myLastAutocheck < Now.Date) Then
                okCheck = True
            End If
        Else
            ' With no stored date, the first run skips the dialogs and only records today below.
            okCheck = False
        End If
        If (okCheck) Then
            'silenced check
            VerificaAutorizzazioni()
            VerificaScadenzaStampaRegistri(True)
        End If
        'update last check date
        VariabiliCostanti.FunzioniParametri.ScriviParametro(LAST_AUTOCHECK, DateTime.Now.Date.ToShortDateString, False)
    End Sub

    Friend Shared Sub VerificaAutorizzazioni()
        Using x As New VerificaAutorizzazioniForm()
            x.ShowDialog()
        End Using
    End Sub

    Friend Shared Sub VerificaScadenzaStampaRegistri(ByVal silentMode As Boolean)
        Using x As New ScadenziarioStampaRegistroForm(silentMode)
            x.ShowDialog()
        End Using
    End Sub

#End Region

End Class
