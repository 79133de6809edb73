Namespace My
    ' Start of the program: the Visual Basic application framework opens the default instance of
    ' MenuPrincipale, which shows its own splash (FiguraIniziale) while it starts.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.LorreNor.MenuPrincipale
        End Sub
    End Class
End Namespace
