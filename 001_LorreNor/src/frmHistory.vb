' Loads a history form centred in the client area, showing a wait cursor while the load handler
' positions the window.
Imports System.Windows.Forms

Public Class frmHistory

#Region "Eventi della Form"

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor

        'Posiziona la form nell'area client
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        'Imposta opzioni Cursore
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
