' Stands in for the maker's licence client dv.LicenceManager.LicenceServiceProxy. There is no licence
' server to reach: Register always refuses, returning False, and reports it through RegisterCompleted.

Namespace dv.LicenceManager

    Public Class LicenceServiceProxy

        Private Shared ReadOnly Instance As New LicenceServiceProxy

        Public Event RegisterCompleted(ByVal sender As Object, ByVal e As Object)

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As LicenceServiceProxy
            Return Instance
        End Function

        Public Function Register(ByVal clientGuid As Guid, ByVal user As String, ByVal applicationName As String, ByVal applicationVersion As String) As Boolean
            RaiseEvent RegisterCompleted(Me, "Register refused, no licence server: " & applicationName & " " & applicationVersion & " " & clientGuid.ToString())
            Return False
        End Function

    End Class

End Namespace
