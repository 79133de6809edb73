''' <summary>
''' Holds one pickup deadline of a contract: the row id, the contract id, the scheduled pickup date
''' and the actual pickup date. The properties are plain wrappers over private fields, with no
''' checks. The parameterless constructor leaves the ids at 0 and both dates at DateTime.MinValue.
''' The four-argument constructor sets every field at once. Both constructors are Friend, so
''' instances can only be created within the same assembly.
''' </summary>
Public Class ScadenzaRitiro

#Region "Variabili private"
    Private m_RowID As Integer
    Private m_ContrattoID As Integer
    Private m_DataScadenzaRitiro As DateTime
    Private m_DataRitiro As DateTime
#End Region

#Region "Proprietà"

    Public Property RowID() As Integer
        Get
            Return m_RowID
        End Get
        Set(ByVal Value As Integer)
            m_RowID = Value
        End Set
    End Property
    Public Property ContrattoID() As Integer
        Get
            Return m_ContrattoID
        End Get
        Set(ByVal Value As Integer)
            m_ContrattoID = Value
        End Set
    End Property

    Public Property DataScadenzaRitiro() As DateTime
        Get
            Return m_DataScadenzaRitiro
        End Get
        Set(ByVal Value As DateTime)
            m_DataScadenzaRitiro = Value
        End Set
    End Property

    Public Property DataRitiro() As DateTime
        Get
            Return m_DataRitiro
        End Get
        Set(ByVal Value As DateTime)
            m_DataRitiro = Value
        End Set
    End Property
#End Region

#Region "Construttori"

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub New(ByVal rowID As Integer, ByVal ContrattoID As Integer, ByVal DataScadenzaRitiro As DateTime, ByVal DataRitiro As DateTime)
        MyBase.New()
        m_RowID = rowID
        m_ContrattoID = ContrattoID
        m_DataScadenzaRitiro = DataScadenzaRitiro
        m_DataRitiro = DataRitiro
    End Sub

#End Region

End Class
