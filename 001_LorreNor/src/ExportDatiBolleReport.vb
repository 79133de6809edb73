''' <summary>
''' Handles txtElencoBolle's TextChanged event with an empty body, so text edits trigger no action.
''' </summary>
Public Class ExportDatiBolleReport


    Private Sub txtElencoBolle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtElencoBolle.TextChanged

    End Sub
End Class
