Public NotInheritable Class SplashScreen1

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set up the dialog text at runtime according to the application's assembly information.

        'Titolo dell'applicazione 
        If Not My.Application.Info.Title = "" Then
            ApplicationTitle.Text = My.Application.Info.Title

        Else
            ' Used only when the assembly title is empty.
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)


        End If

        ' Version.Text holds the designer's format string and is replaced here, so this runs only
        ' once; version 1.5 shows "Version 1.05".
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, _
                                              My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.Copyright

    End Sub

End Class
