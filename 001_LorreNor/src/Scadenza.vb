''' <summary>
''' Holds one payment deadline of an invoice: the row id, the invoice id, the due date, the payment
''' date and the amount. Each property only reads or writes its private field, with no checks and no
''' derived values. The parameterless constructor leaves the numbers at 0 and the dates at
''' DateTime.MinValue. The other constructor sets all five fields in one call. Both constructors are
''' Friend, so only code in the same assembly can create instances, although the class itself is
''' Public.
''' </summary>
Public Class Scadenza

#Region "Variabili private"
    Private m_RowID As Integer
    Private m_FatturaID As Integer
    Private m_DataScadenza As DateTime
    Private m_DataPagamento As DateTime
    Private m_Importo As Decimal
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
    Public Property FatturaID() As Integer
        Get
            Return m_FatturaID
        End Get
        Set(ByVal Value As Integer)
            m_FatturaID = Value
        End Set
    End Property

    Public Property DataScadenza() As DateTime
        Get
            Return m_DataScadenza
        End Get
        Set(ByVal Value As DateTime)
            m_DataScadenza = Value
        End Set
    End Property

    Public Property DataPagamento() As DateTime
        Get
            Return m_DataPagamento
        End Get
        Set(ByVal Value As DateTime)
            m_DataPagamento = Value
        End Set
    End Property

    Public Property Importo() As Decimal
        Get
            Return m_Importo
        End Get
        Set(ByVal Value As Decimal)
            m_Importo = Value
        End Set
    End Property
#End Region

#Region "Construttori"

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub New(ByVal rowID As Integer, ByVal fatturaID As Integer, ByVal dataScadenza As DateTime, ByVal dataPagamento As DateTime, ByVal importo As Decimal)
        MyBase.New()
        m_RowID = rowID
        m_FatturaID = fatturaID
        m_DataScadenza = dataScadenza
        m_DataPagamento = dataPagamento
        m_Importo = importo
    End Sub

#End Region

End Class
