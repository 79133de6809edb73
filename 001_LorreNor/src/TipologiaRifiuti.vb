Friend Class TipologiaRifiuti

#Region "Variabili"

    Private m_Tipologia As Short
    Private m_Descrizione As String
    Private m_Pericoloso As Boolean

#End Region

#Region "Proprietà"

    Public Property Pericoloso() As Boolean
        Get
            Return m_Pericoloso
        End Get
        Set(ByVal Value As Boolean)
            m_Pericoloso = Value
        End Set
    End Property

    Public Property Tipologia() As Short
        Get
            Return m_Tipologia
        End Get
        Set(ByVal Value As Short)
            m_Tipologia = Value
        End Set
    End Property

    Public Property Descrizione() As String
        Get
            Return m_Descrizione
        End Get
        Set(ByVal Value As String)
            m_Descrizione = Value
        End Set
    End Property

#End Region

#Region "Metodi"

    ''' <summary>
    ''' Determina se il record caricato esiste nella tabella.
    ''' </summary>
    ''' <returns>Un valore booleano che determina se il record caricato esiste nel database.</returns>
    Public Function Esiste() As Boolean
        Dim Tabella As DAO.Recordset
        Dim Query As String

        Query = "SELECT * FROM TIPOLOGIE_RIFIUTI WHERE TIPOLOGIA = " & FunzioniDatabase.NumeroSQL(m_Tipologia) & ";"
        Tabella = FunzioniDatabase.EseguiQuery(Query, CType(0, DAO.RecordsetTypeEnum))
        If Tabella.EOF Then
            Esiste = False
        Else
            ' LeggiDati also overwrites m_Tipologia with the stored value, from the current row
            ' only.
            Me.LeggiDati(Tabella)
            Esiste = True
        End If
        'lettura terminata: le impostazioni sono finite
        Tabella.Close()
        Tabella = Nothing
    End Function

    ''' <summary>
    ''' Effettua la lettura dei dati dal record passato come parametro al form.
    ''' </summary>
    ''' <param name="DATIDB">Il record del DATABASE passato per parametro.</param>
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        m_Tipologia = DATIDB.Fields("[TIPOLOGIA]").Value
        m_Descrizione = DATIDB.Fields("[DESCRIZIONE]").Value
        m_Pericoloso = DATIDB.Fields("[PERICOLOSO]").Value
    End Sub

#End Region

#Region "Costruttori"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The Int32 is narrowed to Short. A value outside the Short range raises an overflow before
    ''' any lookup.
    ''' </summary>
    Public Sub New(ByVal IdTipologia As Int32)
        'imposto il codice che identifica il record.
        m_Tipologia = IdTipologia

        ' A successfully constructed instance always holds data loaded from the table.
        If Not Me.Esiste Then
            Throw New Exception("ID tipologia rifiuto inesistente!")
        End If
    End Sub

#End Region

#Region "Funzioni"

    Public Function IsSpecificTypeForAutorizzazione() As Boolean

        ' The comparison is strict, so 200 itself returns False.
        Return m_Tipologia > 200
    End Function

#End Region

End Class
