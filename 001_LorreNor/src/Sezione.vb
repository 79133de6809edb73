''' <summary>
''' Holds a description together with a VB Collection of parameters, both publicly settable.
''' </summary>
Friend Class Sezione

#Region " Proprietà "

    Public Property Parametri() As New Collection

    Public Property Descrizione() As String

#End Region

End Class
