' Start-up splash form that shows the product image with the edition and version labels laid over
' it and animates a waiting label. Load stretches the image over the client area, reparents the
' two labels onto it and places the version text in the bottom-right corner. Timer1 then changes
' the colour of LabelWait on each tick. Closing the form brings MenuPrincipale to the front.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Friend Class FiguraIniziale

    Private Sub FiguraIniziale_Click(eventSender As Object, eventArgs As EventArgs) Handles Me.Click

    End Sub

    Private Sub FiguraIniziale_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MenuPrincipale.BringToFront()
    End Sub

    Private Sub FiguraIniziale_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles Me.KeyPress

        Dim attraverso As Short

        ' The key is turned into its character code and back again. Only a code of 0 is marked
        ' handled; every other key is left for normal processing.
        attraverso = CShort(Asc(eventArgs.KeyChar))
        eventArgs.KeyChar = Chr(attraverso)
        If attraverso = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub FiguraIniziale_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ImmagineSoftware.Left = 0
        ImmagineSoftware.Top = 0
        ' The image fills the whole client area, so it forms the backdrop for the labels
        ' reparented onto it below.
        ImmagineSoftware.Width = ClientRectangle.Width
        ImmagineSoftware.Height = ClientRectangle.Height

        If (VersioneProduttore) Then
            VersioneSW.Text = "VERSIONE PRODUTTORE"
            VersioneSW.Visible = True
        Else
            VersioneSW.Text = "VERSIONE OPERATORE"
            VersioneSW.Visible = True
        End If

        ' With the image as parent, the label's transparent background shows the image rather than
        ' the form.
        VersioneSW.Parent = ImmagineSoftware

        Versione.Parent = ImmagineSoftware
        ' Places the label 30 twips above the bottom of the image. At 15 twips per pixel (96 DPI),
        ' a 300 px image and a 20 px label give 4500 - (300 + 30) = 4170 twips, so Top = 278 px.
        Versione.Top = CInt(VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(ImmagineSoftware.Height) - (VB6.PixelsToTwipsY(Versione.Height) + 30)))
        ' Shows the first three parts of the version, e.g. 2.5.1 for 2.5.1.0.
        Versione.Text = My.Application.Info.Version.ToString(3)
        ' Same calculation horizontally, with a right margin of 90 twips (6 px at 96 DPI).
        Versione.Left = CInt(VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(ClientRectangle.Width) - (VB6.PixelsToTwipsX(Versione.Width) + 90)))
        Versione.BackColor = Color.Transparent
        Versione.BringToFront()

        ' Assicura il corretto cursore del mouse
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub ImmagineOperatore_Click(eventSender As Object, eventArgs As EventArgs) Handles ImmagineSoftware.Click

    End Sub

    Private Sub Messaggio_Click(eventSender As Object, eventArgs As EventArgs) Handles VersioneSW.Click

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Cycles LabelWait through ten blue shades, with Navy wrapping back to DarkBlue. Colours
        ' are compared using Color equality, so if the label starts on any other colour no case
        ' matches and the colour never changes.
        Select Case LabelWait.ForeColor
            Case Color.DarkBlue
                LabelWait.ForeColor = Color.MediumBlue
            Case Color.MediumBlue
                LabelWait.ForeColor = Color.Blue
            Case Color.Blue
                LabelWait.ForeColor = Color.DodgerBlue
            Case Color.DodgerBlue
                LabelWait.ForeColor = Color.RoyalBlue
            Case Color.RoyalBlue
                LabelWait.ForeColor = Color.LightSkyBlue
            Case Color.LightSkyBlue
                LabelWait.ForeColor = Color.CornflowerBlue
            Case Color.CornflowerBlue
                LabelWait.ForeColor = Color.MediumSlateBlue
            Case Color.MediumSlateBlue
                LabelWait.ForeColor = Color.SlateBlue
            Case Color.SlateBlue
                LabelWait.ForeColor = Color.Navy
            Case Color.Navy
                LabelWait.ForeColor = Color.DarkBlue
        End Select

    End Sub
End Class
