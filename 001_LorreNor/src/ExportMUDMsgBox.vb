''' <summary>
''' Shows a notice dialog about an export. The caller sets ExportFileName before the form loads, and
''' the Load handler fills that name into the placeholder in the link label's text. Clicking the
''' link opens the target held in the link's Description. OK closes the dialog with DialogResult.OK.
''' </summary>
Public Class ExportMUDMsgBox

    Private m_ExportFileName As String

    Public Property ExportFileName() As String
        Get
            Return m_ExportFileName
        End Get
        Set(ByVal value As String)
            m_ExportFileName = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel.LinkClicked
        Try
            Process.Start(e.Link.Description)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ExportMUDMsgBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        pbMessageIcon.Image = System.Drawing.SystemIcons.Information.ToBitmap
        pbMessageIcon.Visible = True
        ' The designer text must hold a {0} placeholder. If ExportFileName is not set before Load,
        ' nothing is inserted there.
        LinkLabel.Text = String.Format(LinkLabel.Text, m_ExportFileName)
        LinkLabel.Links(0).Description = "http://mud.ecocerved.it/Tracciati/TracciatiSoftware"
    End Sub

End Class
