''' <summary>
''' Holds a code with its description, with no behavior beyond the two properties.
''' </summary>
Friend Class ClassePericolo

    Private m_Codice As String
    Public Property Codice() As String
        Get
            Codice = m_Codice
        End Get
        Set(ByVal value As String)
            m_Codice = value
        End Set
    End Property

    Private m_Descrizione As String
    Public Property Descrizione() As String
        Get
            Descrizione = m_Descrizione
        End Get
        Set(ByVal value As String)
            m_Descrizione = value
        End Set
    End Property

End Class
