''' <summary>
''' About dialog: on load it centres itself, shows the program version with the assembly revision,
''' names the edition as producer or operator, and appends the database version when it can be read.
''' One handler serves all three link labels, opening a web page, a mail message or a
''' licence-activation page through the shell.
''' </summary>
Friend Class Informazioni
    Inherits System.Windows.Forms.Form

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    Private Sub Informazioni_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strVersioneDB As String
        Call Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' For example, Sistema.Versione "2.1" and revision 7 give "2.1.7".
        Versione.Text = Sistema.Versione & "." & My.Application.Info.Version.Revision
        If VersioneProduttore Then
            VersioneSW.Text = "VERSIONE PRODUTTORE"
            VersioneSW.Visible = True
        Else
            VersioneSW.Text = "VERSIONE OPERATORE"
            VersioneSW.Visible = True
        End If

        'leggo la versione del DB
        Try
            strVersioneDB = FunzioniParametri.LeggiParametro("VERSIONEDB").ToString
            strVersioneDB = " (db " + strVersioneDB + ")"
        Catch
            strVersioneDB = String.Empty
        End Try
        Versione.Text += strVersioneDB
    End Sub

    Private Sub LinkLab_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked
        Dim llLink As LinkLabel

        llLink = CType(sender, LinkLabel)
        ' Dispatch is by control name, so renaming a label makes its click do nothing.
        Select Case llLink.Name
            Case "LinkLabel1"
                Call System.Diagnostics.Process.Start(llLink.Text)
            Case "LinkLabel2"
                Call System.Diagnostics.Process.Start("mailto:" + llLink.Text)
            Case "LinkLabel3"
                Call System.Diagnostics.Process.Start("http://www.prodotto.example/download/attiva-licenza")
        End Select

    End Sub
End Class
