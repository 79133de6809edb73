''' <summary>
''' On load, shows the shared Sistema.ScambioDati value, then overwrites it with a fixed string.
''' </summary>
Public Class frmManualeOperativo

    Private Sub AAA2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MsgBox(Sistema.ScambioDati)
        Sistema.ScambioDati = "PLUTO"
    End Sub
End Class
