''' <summary>
''' One line of an invoice (a Fatture_D row): a waste carried on a form, or a service. Services
''' have negative ids. RowID is negative for a line not yet saved.
''' </summary>
Friend Class FatturaDataRow

#Region "Variabili private"
    Private m_RowID As Integer
    ''' <summary>
    ''' The id read from the table, 0 for a new line.
    ''' </summary>
    Private m_RifiutoLetto As Integer
    Private m_RifiutoID As Integer
    Private m_Descrizione As String
    Private m_UM As String
    Private m_NumeroFormulario As String = String.Empty
    Private m_QuantitaDestino As Decimal
    Private m_CostoUnitario As Decimal
    Private m_RicavoUnitario As Decimal
    Private m_CostoForfait As Decimal
    Private m_RicavoForfait As Decimal
    Private m_Sconto As Decimal
    Private m_CodiceEsenzioneIVA As Integer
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

    ''' <summary>
    ''' The article chosen in the line editor: the negative id of a service (a new one for free
    ''' text). When read from the table it equals Rifiuto.
    ''' </summary>
    Public Property RifiutoID() As Integer
        Get
            Return m_RifiutoID
        End Get
        Set(ByVal Value As Integer)
            m_RifiutoID = Value
        End Set
    End Property

    ''' <summary>
    ''' Column Rifiuto, the id the line is stored under. A waste (positive id) read from the table
    ''' keeps its id whatever the editor sets; a service or a new line takes RifiutoID. Setting it
    ''' (when the line is read) sets RifiutoID too.
    ''' </summary>
    Public Property Rifiuto() As Integer
        Get
            If m_RifiutoLetto > 0 Then
                Return m_RifiutoLetto
            Else
                Return m_RifiutoID
            End If
        End Get
        Friend Set(ByVal Value As Integer)
            m_RifiutoLetto = Value
            m_RifiutoID = Value
        End Set
    End Property

    ''' <summary>
    ''' Column Servizio, or the waste's description when that is empty.
    ''' </summary>
    Public Property Descrizione() As String
        Get
            Return m_Descrizione
        End Get
        Set(ByVal Value As String)
            m_Descrizione = Value
        End Set
    End Property

    Public Property UM() As String
        Get
            Return m_UM
        End Get
        Set(ByVal Value As String)
            m_UM = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty, never Nothing, for lines without a form.
    ''' </summary>
    Public Property NumeroFormulario() As String
        Get
            Return m_NumeroFormulario
        End Get
        Set(ByVal Value As String)
            m_NumeroFormulario = Value
        End Set
    End Property

    ''' <summary>
    ''' Quantity billed, in the billing unit UM (column QuantitaDestino).
    ''' </summary>
    Public Property QuantitaDestino() As Decimal
        Get
            Return m_QuantitaDestino
        End Get
        Set(ByVal Value As Decimal)
            m_QuantitaDestino = Value
        End Set
    End Property

    ''' <summary>
    ''' The same value as QuantitaDestino.
    ''' </summary>
    Public Property Quantita() As Decimal
        Get
            Return QuantitaDestino
        End Get
        Set(ByVal Value As Decimal)
            QuantitaDestino = Value
        End Set
    End Property

    Public Property CostoUnitario() As Decimal
        Get
            Return m_CostoUnitario
        End Get
        Set(ByVal Value As Decimal)
            m_CostoUnitario = Value
        End Set
    End Property

    Public Property RicavoUnitario() As Decimal
        Get
            Return m_RicavoUnitario
        End Get
        Set(ByVal Value As Decimal)
            m_RicavoUnitario = Value
        End Set
    End Property

    Public Property CostoForfait() As Decimal
        Get
            Return m_CostoForfait
        End Get
        Set(ByVal Value As Decimal)
            m_CostoForfait = Value
        End Set
    End Property

    Public Property RicavoForfait() As Decimal
        Get
            Return m_RicavoForfait
        End Get
        Set(ByVal Value As Decimal)
            m_RicavoForfait = Value
        End Set
    End Property

    ''' <summary>
    ''' Discount on the line, in percent.
    ''' </summary>
    Public Property Sconto() As Decimal
        Get
            Return m_Sconto
        End Get
        Set(ByVal Value As Decimal)
            m_Sconto = Value
        End Set
    End Property

    Public Property CodiceEsenzioneIVA() As Integer
        Get
            Return m_CodiceEsenzioneIVA
        End Get
        Set(ByVal Value As Integer)
            m_CodiceEsenzioneIVA = Value
        End Set
    End Property

    ''' <summary>
    ''' Code 1 is "Nessuna" and 0 is no code, so only the codes above 1 exempt the line.
    ''' </summary>
    Public ReadOnly Property IsEsenteIVA() As Boolean
        Get
            Return m_CodiceEsenzioneIVA > 1
        End Get
    End Property

    ''' <summary>
    ''' Revenue of the line after its discount: unit revenue times quantity plus the lump sum.
    ''' </summary>
    Friend ReadOnly Property Importo() As Decimal
        Get
            Return (m_RicavoUnitario * m_QuantitaDestino + m_RicavoForfait) * (1 - m_Sconto / 100)
        End Get
    End Property

#End Region

    Public Sub New()
        MyBase.New()
    End Sub

End Class
