''' <summary>
''' Holds the description of one parameter as plain read-write values: its name, a TipoParametro
''' kind, a length, plus extension, icon and key strings. No member checks or links these values, so
''' setting Tipo does not change Lunghezza or any other field, and every field starts at its type
''' default until assigned.
''' </summary>
Friend Class Parametro
    ''' <summary>
    ''' Each member has an explicit value from 0 to 7, so converting an integer such as 5 yields
    ''' SiNo whatever order the members are listed in.
    ''' </summary>
    Friend Enum TipoParametro
        CodiceAttivazione = 0
        AlfaNumerico = 1
        Numerico = 2
        Percentuale = 3
        Contatore = 4
        SiNo = 5
        Data = 6
        Mese = 7
    End Enum

    Private m_Parametro As String
    Private m_Tipo As TipoParametro
    Private m_Lunghezza As Short
    Private m_Estensione As String
    Private m_Icona As String
    Private m_Chiave As String

    Public Property Parametro() As String
        Get
            Return m_Parametro
        End Get
        Set(ByVal Value As String)
            m_Parametro = Value
        End Set
    End Property

    Public Property Tipo() As TipoParametro
        Get
            Return m_Tipo
        End Get
        Set(ByVal Value As TipoParametro)
            m_Tipo = Value
        End Set
    End Property

    Public Property Lunghezza() As Short
        Get
            Return m_Lunghezza
        End Get
        Set(ByVal Value As Short)
            m_Lunghezza = Value
        End Set
    End Property

    Public Property Estensione() As String
        Get
            Return m_Estensione
        End Get
        Set(ByVal Value As String)
            m_Estensione = Value
        End Set
    End Property

    Public Property Icona() As String
        Get
            Return m_Icona
        End Get
        Set(ByVal Value As String)
            m_Icona = Value
        End Set
    End Property

    Public Property Chiave() As String
        Get
            Return m_Chiave
        End Get
        Set(ByVal Value As String)
            m_Chiave = Value
        End Set
    End Property

End Class
