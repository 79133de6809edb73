''' <summary>
''' Carries a named event together with an arbitrary payload object; the constructor fills both and
''' the properties let either be read or replaced later. STAMPA_REGISTRO_DEFINITIVA supplies one
''' event name to pass as nameOfEvent.
''' </summary>
Public Class CustomEventDescriptor

    Private m_EventName As String
    Private m_Data As Object

    Public Sub New(ByVal nameOfEvent As String, ByVal eventData As Object)
        m_EventName = nameOfEvent
        m_Data = eventData
    End Sub

    'Eventi membro del messaggio
    Public Const STAMPA_REGISTRO_DEFINITIVA As String = "StampaRegistroDefinitiva"

    Public Property EventName() As String
        Get
            Return m_EventName
        End Get
        Set(ByVal Value As String)
            m_EventName = Value
        End Set
    End Property

    Public Property Data() As Object
        Get
            Return m_Data
        End Get
        Set(ByVal Value As Object)
            m_Data = Value
        End Set
    End Property

End Class
