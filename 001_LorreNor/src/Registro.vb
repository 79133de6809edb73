''' <summary>
''' Holds the data of one REGISTRI row as read/write properties over private fields, plus two shared
''' lookups that turn a movement number into a register number and back for the year given by
''' GetAnnoCompetenza. Each lookup parses its text argument to a Long, builds a SELECT on REGISTRI
''' and returns whatever FunzioniDatabase.ExecuteScalar gives back. An instance has no database
''' access of its own: callers fill its properties and read them back. The constructor must run its
''' two steps first, so DataFormulario starts out as empty text and Intermediario2 starts out as an
''' object rather than Nothing.
''' </summary>
Friend Class Registro

#Region "Metodi Friend Shared"

    ''' <summary>
    ''' Long.TryParse ignores its result, so text that does not parse (for example "abc" or "")
    ''' leaves numMovimento at 0 and the query looks for NUMERO_MOVIMENTO=0. Text such as " 42 "
    ''' parses to 42, since the default integer style allows surrounding white space. Only the
    ''' parsed Long and the year are formatted into the SQL text, so the argument text itself never
    ''' reaches the query. The result is whatever ExecuteScalar returns for that SELECT.
    ''' </summary>
    Friend Shared Function GetNumRegistroForMovimento(ByVal idMovimento As String) As String
        Dim numMovimento As Long
        Long.TryParse(idMovimento, numMovimento)
        Dim strSQL As String = String.Format("SELECT NUMERO_REGISTRO FROM REGISTRI WHERE ANNO={0} AND NUMERO_MOVIMENTO={1}", GetAnnoCompetenza, numMovimento)
        Return VariabiliCostanti.FunzioniDatabase.ExecuteScalar(strSQL)
    End Function

    ''' <summary>
    ''' Mirror of GetNumRegistroForMovimento: "17" gives NUMERO_REGISTRO=17 for the current year,
    ''' and unparsable text gives 0. NUMERO_MOVIMENTO is read back through ExecuteScalar.
    ''' </summary>
    Friend Shared Function GetNumMovimentoForRegistro(ByVal idRegistro As String) As String
        Dim numRegistro As Long
        Long.TryParse(idRegistro, numRegistro)
        Dim strSQL As String = String.Format("SELECT NUMERO_MOVIMENTO FROM REGISTRI WHERE ANNO={0} AND NUMERO_REGISTRO={1}", GetAnnoCompetenza, numRegistro)
        Return VariabiliCostanti.FunzioniDatabase.ExecuteScalar(strSQL)
    End Function

#End Region

#Region "Costruttori"

    ''' <summary>
    ''' The order matters only in that both steps run before any property is read: m_DataFormulario
    ''' becomes DBNull, so DataFormulario returns "", and m_Intermediario2 gets a fresh UnitàLocale.
    ''' Intermediario2 is therefore not Nothing unless a caller later assigns Nothing.
    ''' </summary>
    Public Sub New()
        Class_Initialize_Renamed()
        m_Intermediario2 = New UnitàLocale
    End Sub

#End Region

#Region "Variabili privati interni alla classe"

    ''' <summary>
    ''' Stored as Integer, while the shared lookups parse their arguments as Long. A value above
    ''' Integer.MaxValue can be looked up but not stored here.
    ''' </summary>
    Private m_NumeroRegistro As Integer
    ''' <summary>
    ''' Carico and Scarico are independent flags. Nothing in this class stops both, or neither, from
    ''' being True.
    ''' </summary>
    Private m_Carico As Boolean
    Private m_Scarico As Boolean
    ''' <summary>
    ''' Stays at Date.MinValue until DataMovimento is assigned, so the getter on a fresh object
    ''' returns the text of that minimum date.
    ''' </summary>
    Private m_DataMovimento As Date
    Private m_NomeRifiuto As String
    Private m_CodiceRifiuto As String
    Private m_StatoFisicoChimico As String

    ''' <summary>
    ''' These four Decimal amounts start at 0 and are stored as given. No unit conversion, sign
    ''' check or rounding is applied.
    ''' </summary>
    Private m_Peso As Decimal
    Private m_Litri As Decimal
    Private m_Volume As Decimal
    Private m_PesoVerificaDestino As Decimal

    Private m_NumeroFormulario As String
    ''' <summary>
    ''' Declared as Object so it can hold either DBNull (the "not set" state from
    ''' Class_Initialize_Renamed) or the string passed to the DataFormulario setter.
    ''' </summary>
    Private m_DataFormulario As Object
    Private m_Produttore As String
    Private m_CodFiscProduttore As String
    Private m_SedeProduttore As String
    Private m_ComuneProduttore As String
    Private m_Destinatario As String
    Private m_CodFiscDestinatario As String
    Private m_SedeDestinatario As String
    Private m_ComuneDestinatario As String
    Private m_Trasportatore As String
    Private m_CodFiscTrasportatore As String
    Private m_SedeTrasportatore As String
    Private m_ComuneTrasportatore As String
    Private m_Intermediario As String
    Private m_CodFiscIntermediario As String
    Private m_SedeIntermediario As String
    Private m_ComuneIntermediario As String
    Private m_IscrAlboIntermediario As String

    ''' <summary>
    ''' Kept as an object, separate from the string fields Intermediario, CodFiscIntermediario and
    ''' the others. Nothing here copies data between the two.
    ''' </summary>
    Private m_Intermediario2 As UnitàLocale
    ''' <summary>
    ''' Smaltimento/CodiceSmaltimento and Recupero/CodiceRecupero are stored independently. Setting
    ''' a flag does not check or clear the matching code.
    ''' </summary>
    Private m_Smaltimento As Boolean
    Private m_CodiceSmaltimento As String
    Private m_Recupero As Boolean
    Private m_CodiceRecupero As String
    Private m_CaratteristichePericolo As String
    Private m_RiferimentoCarico As String
    Private m_Annotazioni As String
    Private m_LuogoProduzione As String
    Private m_UnitàLocale As Integer
    Private m_FormularioAnnullato As Boolean

    Private m_NumeroMovimento As Integer

#End Region

#Region "Property Pubbliche"

    Public Property RiferimentoCarico() As String
        Get
            Return m_RiferimentoCarico
        End Get
        Set(ByVal Value As String)
            m_RiferimentoCarico = Value
        End Set
    End Property

    Public Property NumeroRegistro() As Integer
        Get
            Return m_NumeroRegistro
        End Get
        Set(ByVal Value As Integer)
            m_NumeroRegistro = Value
        End Set
    End Property
    Public Property Carico() As Boolean
        Get
            Return m_Carico
        End Get
        Set(ByVal Value As Boolean)
            m_Carico = Value
        End Set
    End Property
    Public Property Scarico() As Boolean
        Get
            Return m_Scarico
        End Get
        Set(ByVal Value As Boolean)
            m_Scarico = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes a Date field as text. The setter uses CDate, so parsing follows the current culture
    ''' and invalid text throws InvalidCastException. The getter uses CStr, so the text read back is
    ''' the culture's own format, not the caller's: a date with no time part comes back as the short
    ''' date alone, and a time part, if present, is appended.
    ''' </summary>
    Public Property DataMovimento() As String
        Get
            DataMovimento = CStr(m_DataMovimento)
        End Get
        Set(ByVal Value As String)
            m_DataMovimento = CDate(Value)
        End Set
    End Property

    Public Property CodiceRifiuto() As String
        Get
            Return m_CodiceRifiuto
        End Get
        Set(ByVal Value As String)
            m_CodiceRifiuto = Value
        End Set
    End Property

    Public Property StatoFisicoChimico() As String
        Get
            Return m_StatoFisicoChimico
        End Get
        Set(ByVal Value As String)
            m_StatoFisicoChimico = Value
        End Set
    End Property


    Public Property Peso() As Decimal
        Get
            Return m_Peso
        End Get
        Set(ByVal Value As Decimal)
            m_Peso = Value
        End Set
    End Property

    Public Property Litri() As Decimal
        Get
            Return m_Litri
        End Get
        Set(ByVal Value As Decimal)
            m_Litri = Value
        End Set
    End Property

    Public Property Volume() As Decimal
        Get
            Return m_Volume
        End Get
        Set(ByVal Value As Decimal)
            m_Volume = Value
        End Set
    End Property


    Public Property PesoVerificaDestino() As Decimal
        Get
            Return m_PesoVerificaDestino
        End Get
        Set(ByVal Value As Decimal)
            m_PesoVerificaDestino = Value
        End Set
    End Property

    Public Property NumeroFormulario() As String
        Get
            Return m_NumeroFormulario
        End Get
        Set(ByVal Value As String)
            m_NumeroFormulario = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns "" while the field still holds DBNull, and otherwise the stored value through CStr.
    ''' The setter stores the string unchanged, with no date parsing, so any text (including "")
    ''' replaces the DBNull state. Once set, this property cannot be returned to the DBNull state
    ''' through it.
    ''' </summary>
    Public Property DataFormulario() As String
        Get
            If IsDBNull(m_DataFormulario) Then
                DataFormulario = ""
            Else
                DataFormulario = CStr(m_DataFormulario)
            End If
        End Get
        Set(ByVal Value As String)
            m_DataFormulario = Value
        End Set
    End Property

    Public Property Produttore() As String
        Get
            Return m_Produttore
        End Get
        Set(ByVal Value As String)
            m_Produttore = Value
        End Set
    End Property
    Public Property CodFiscProduttore() As String
        Get
            Return m_CodFiscProduttore
        End Get
        Set(ByVal Value As String)
            m_CodFiscProduttore = Value
        End Set
    End Property
    Public Property SedeProduttore() As String
        Get
            Return m_SedeProduttore
        End Get
        Set(ByVal Value As String)
            m_SedeProduttore = Value
        End Set
    End Property
    Public Property ComuneProduttore() As String
        Get
            Return m_ComuneProduttore
        End Get
        Set(ByVal Value As String)
            m_ComuneProduttore = Value
        End Set
    End Property

    Public Property Destinatario() As String
        Get
            Return m_Destinatario
        End Get
        Set(ByVal Value As String)
            m_Destinatario = Value
        End Set
    End Property

    Public Property CodFiscDestinatario() As String
        Get
            Return m_CodFiscDestinatario
        End Get
        Set(ByVal Value As String)
            m_CodFiscDestinatario = Value
        End Set
    End Property

    Public Property SedeDestinatario() As String
        Get
            Return m_SedeDestinatario
        End Get
        Set(ByVal Value As String)
            m_SedeDestinatario = Value
        End Set
    End Property

    Public Property ComuneDestinatario() As String
        Get
            Return m_ComuneDestinatario
        End Get
        Set(ByVal Value As String)
            m_ComuneDestinatario = Value
        End Set
    End Property

    Public Property Trasportatore() As String
        Get
            Return m_Trasportatore
        End Get
        Set(ByVal Value As String)
            m_Trasportatore = Value
        End Set
    End Property

    Public Property CodFiscTrasportatore() As String
        Get
            Return m_CodFiscTrasportatore
        End Get
        Set(ByVal Value As String)
            m_CodFiscTrasportatore = Value
        End Set
    End Property

    Public Property SedeTrasportatore() As String
        Get
            Return m_SedeTrasportatore
        End Get
        Set(ByVal Value As String)
            m_SedeTrasportatore = Value
        End Set
    End Property

    Public Property ComuneTrasportatore() As String
        Get
            Return m_ComuneTrasportatore
        End Get
        Set(ByVal Value As String)
            m_ComuneTrasportatore = Value
        End Set
    End Property

    Public Property Intermediario() As String
        Get
            Return m_Intermediario
        End Get
        Set(ByVal Value As String)
            m_Intermediario = Value
        End Set
    End Property

    Public Property CodFiscIntermediario() As String
        Get
            Return m_CodFiscIntermediario
        End Get
        Set(ByVal Value As String)
            m_CodFiscIntermediario = Value
        End Set
    End Property

    Public Property SedeIntermediario() As String
        Get
            Return m_SedeIntermediario
        End Get
        Set(ByVal Value As String)
            m_SedeIntermediario = Value
        End Set
    End Property

    Public Property ComuneIntermediario() As String
        Get
            Return m_ComuneIntermediario
        End Get
        Set(ByVal Value As String)
            m_ComuneIntermediario = Value
        End Set
    End Property

    Public Property IscrAlboIntermediario() As String
        Get
            Return m_IscrAlboIntermediario
        End Get
        Set(ByVal Value As String)
            m_IscrAlboIntermediario = Value
        End Set
    End Property


    ''' <summary>
    ''' The getter and setter hand over the same reference, so changes made through the returned
    ''' object change this record's data directly.
    ''' </summary>
    Public Property Intermediario2() As UnitàLocale
        Get
            Return m_Intermediario2
        End Get
        Set(ByVal Value As UnitàLocale)
            m_Intermediario2 = Value
        End Set
    End Property

    Public Property Smaltimento() As Boolean
        Get
            Return m_Smaltimento
        End Get
        Set(ByVal Value As Boolean)
            m_Smaltimento = Value
        End Set
    End Property

    Public Property CodiceSmaltimento() As String
        Get
            Return m_CodiceSmaltimento
        End Get
        Set(ByVal Value As String)
            m_CodiceSmaltimento = Value
        End Set
    End Property

    Public Property Recupero() As Boolean
        Get
            Return m_Recupero
        End Get
        Set(ByVal Value As Boolean)
            m_Recupero = Value
        End Set
    End Property

    Public Property CodiceRecupero() As String
        Get
            Return m_CodiceRecupero
        End Get
        Set(ByVal Value As String)
            m_CodiceRecupero = Value
        End Set
    End Property

    Public Property CaratteristichePericolo() As String
        Get
            Return m_CaratteristichePericolo
        End Get
        Set(ByVal Value As String)
            m_CaratteristichePericolo = Value
        End Set
    End Property

    Public Property Annotazioni() As String
        Get
            Return m_Annotazioni
        End Get
        Set(ByVal Value As String)
            m_Annotazioni = Value
        End Set
    End Property

    Public Property LuogoProduzione() As String
        Get
            Return m_LuogoProduzione
        End Get
        Set(ByVal Value As String)
            m_LuogoProduzione = Value
        End Set
    End Property
    ''' <summary>
    ''' A plain Integer with no check against any table. Its default is 0 until assigned.
    ''' </summary>
    Public Property UnitàLocale() As Integer
        Get
            Return m_UnitàLocale
        End Get
        Set(ByVal Value As Integer)
            m_UnitàLocale = Value
        End Set
    End Property
    Public Property NomeRifiuto() As String
        Get
            Return m_NomeRifiuto
        End Get
        Set(ByVal Value As String)
            m_NomeRifiuto = Value
        End Set
    End Property
    ''' <summary>
    ''' Only a stored flag. Setting it does not clear or alter NumeroFormulario or DataFormulario.
    ''' </summary>
    Public Property FormularioAnnullato() As Boolean
        Get
            Return m_FormularioAnnullato
        End Get
        Set(ByVal Value As Boolean)
            m_FormularioAnnullato = Value
        End Set
    End Property
    ''' <summary>
    ''' An Integer, like NumeroRegistro. The shared lookups can search for movement numbers outside
    ''' the Integer range, but this property cannot hold them.
    ''' </summary>
    Public Property NumeroMovimento() As Integer
        Get
            Return m_NumeroMovimento
        End Get
        Set(ByVal Value As Integer)
            m_NumeroMovimento = Value
        End Set
    End Property

#End Region


#Region "Costruttore e distruttore della classe interni"

    ''' <summary>
    ''' Called only from the constructor. DBNull is used as the "no form date" marker because the
    ''' DataFormulario getter tests for it with IsDBNull and maps it to "".
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        ' setta il default iniziale per l'oggetto 
        m_DataFormulario = System.DBNull.Value
    End Sub

#End Region

End Class
