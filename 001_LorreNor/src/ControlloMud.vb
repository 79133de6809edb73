' Opens the Aziende form, then the UnitàLocali form as a modal dialog, for the colon-joined id
' pair in a double-clicked list entry's key.
Option Strict Off
Option Explicit On
Friend Class ControlloMud
  Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
    Me.Close()
  End Sub

  Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
    Dim nId As String
    Dim Frm1 As Aziende
    Dim Frm2 As UnitàLocali

    ' Double-clicking with nothing selected does nothing.
    If List1.SelectedIndex = -1 Then Exit Sub


    ' For a key like "12:3", "12" is placed in the shared ScambioDati before Aziende is created,
    ' then "3" overwrites it before UnitàLocali is created.
    nId = CType(List1.SelectedItem, Collections.Generic.KeyValuePair(Of String, String)).Key.ToString
    VariabiliCostanti.Sistema.ScambioDati = nId.Split(":")(0)
    Frm1 = New Aziende
    Frm1.Show()

    VariabiliCostanti.Sistema.ScambioDati = nId.Split(":")(1)
    Frm2 = New UnitàLocali
    Frm2.ShowDialog()
    ' ShowDialog blocks, so this runs only after the dialog closes.
    Frm1.BringToFront()
  End Sub

  Private Sub cmdEditAzienda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditAzienda.Click

  End Sub
End Class
