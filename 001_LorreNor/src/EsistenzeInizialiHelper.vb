' Sets or clears the IsGiacenzaLocked flag on every local unit whose company has AUTO_CALC = -1,
' using one joined UPDATE per call. LockAll writes -1 and UnlockAll writes 0. Both use the shared
' database object. When EseguiQueryNoRs reports failure they only show a warning box, and nothing
' is returned to the caller.
Imports System.Windows.Forms

Friend Class EsistenzeInizialiHelper

    Friend Shared Sub LockAll()
        Dim db As FrameDatabase = VariabiliCostanti.FunzioniDatabase
        Dim query As String = "UPDATE UNITA_LOCALI AS U INNER JOIN AZIENDE AS A " & _
                                    " ON U.AZIENDA = A.AZIENDA" & _
                                    " SET U.IsGiacenzaLocked = -1" & _
                                    " WHERE A.AUTO_CALC = -1"
        If Not db.EseguiQueryNoRs(query) Then
            MsgBox("Impossibile eseguire, riprovare in un secondo momento.", MsgBoxStyle.Exclamation, "Operazione non riuscita")
        End If
    End Sub

    Friend Shared Sub UnlockAll()
        Dim db As FrameDatabase = VariabiliCostanti.FunzioniDatabase
        ' Same join and filter as LockAll, so units of companies without AUTO_CALC = -1 keep
        ' whatever flag they had.
        Dim query As String = "UPDATE UNITA_LOCALI AS U INNER JOIN AZIENDE AS A " & _
                              " ON U.AZIENDA = A.AZIENDA" & _
                              " SET U.IsGiacenzaLocked = 0" & _
                              " WHERE A.AUTO_CALC = -1"
        If Not db.EseguiQueryNoRs(query) Then
            MsgBox("Impossibile eseguire, riprovare in un secondo momento.", MsgBoxStyle.Exclamation, "Operazione non riuscita")
        End If
    End Sub

End Class
