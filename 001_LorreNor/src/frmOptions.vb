Option Strict Off
Option Explicit On

''' <summary>
''' Options of the SISTRI connection (national waste tracking service). The service is not
''' reachable (it has been shut down and its endpoint is not configured), and the menu that opens
''' this window is hidden and disabled; the window only says so and closes.
''' </summary>
Partial Friend Class frmOptions

    Private Sub Chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

End Class
