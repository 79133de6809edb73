''' <summary>
''' No checks here: StartRegNumber may exceed FinalRegNumber, and any number left unset stays zero.
''' </summary>
Public Class StampaRegistroEventData
    ''' <summary>
    ''' Each property reads and writes only its own backing field, so setting one value never
    ''' changes another.
    ''' </summary>
    Private m_IDul As Integer
    Public Property IDul() As Integer
        Get
            Return Me.m_IDul
        End Get
        Set(ByVal value As Integer)
            Me.m_IDul = value
        End Set
    End Property
    Private m_StartRegNumber As Integer
    Public Property StartRegNumber() As Integer
        Get
            Return Me.m_StartRegNumber
        End Get
        Set(ByVal value As Integer)
            Me.m_StartRegNumber = value
        End Set
    End Property
    ''' <summary>
    ''' FinalRegNumber is stored apart from StartRegNumber, so code that treats the two as a range
    ''' must read both itself.
    ''' </summary>
    Private m_FinalRegNumber As Integer
    Public Property FinalRegNumber() As Integer
        Get
            Return Me.m_FinalRegNumber
        End Get
        Set(ByVal value As Integer)
            Me.m_FinalRegNumber = value
        End Set
    End Property

End Class
