''' <summary>
''' Connects an invoice row, identified by FatturaRowID, to a Contratto object and has its own
''' RowID. It only stores these three values through plain properties and does no loading or
''' checking.
''' </summary>
Public Class ContrattoFattura

    Private m_RowID As Integer
    Public Property RowID() As Integer
        Get
            Return m_RowID
        End Get
        Set(ByVal value As Integer)
            m_RowID = value
        End Set
    End Property

    Private m_FatturaRowID As Integer
    Public Property FatturaRowID() As Integer
        Get
            Return m_FatturaRowID
        End Get
        Set(ByVal value As Integer)
            m_FatturaRowID = value
        End Set
    End Property

    Private m_Contratto As Contratto
    Public Property Contratto() As Contratto
        Get
            Return m_Contratto
        End Get
        Set(ByVal value As Contratto)
            m_Contratto = value
        End Set
    End Property


End Class
