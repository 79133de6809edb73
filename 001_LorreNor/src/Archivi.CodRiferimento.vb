' Holds a code paired with its description as a plain data object, with read/write properties and
' no logic of its own.
Imports LorreNor.VariabiliCostanti

Friend Class CodRiferimento
    ' Variabili private delle proprietà
    Private m_Codice As Object
    Private m_Descrizione As String


    ' proprietà sola lettura ---------------------------------------------------------------------


    ' proprietà read/write -----------------------------------------------------------------------
    Public Property Codice() As String
        Get
            Codice = m_Codice
        End Get
        Set(ByVal Value As String)
            m_Codice = Value
        End Set
    End Property
    Public Property Descrizione() As String
        Get
            Descrizione = m_Descrizione
        End Get
        Set(ByVal Value As String)
            m_Descrizione = Value
        End Set
    End Property

End Class
