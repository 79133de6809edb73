''' <summary>
''' Holds a waste classification: code, description and a hazardous flag. Esiste looks the current
''' code up in CLASSIFICAZIONE_RIFIUTI and, on a match, copies that row into the fields through
''' LeggiDati.
''' </summary>
Friend Class ClassificazioneRifiuto

    Private m_Codice As String
    Public Property Codice() As String
        Get
            Codice = m_Codice
        End Get
        Set(ByVal value As String)
            m_Codice = value
        End Set
    End Property

    Private m_Pericoloso As Boolean
    Public Property Pericoloso() As Boolean
        Get
            Pericoloso = m_Pericoloso
        End Get
        Set(ByVal value As Boolean)
            m_Pericoloso = value
        End Set
    End Property

    Private m_Descrizione As String
    Public Property Descrizione() As String
        Get
            Descrizione = m_Descrizione
        End Get
        Set(ByVal value As String)
            m_Descrizione = value
        End Set
    End Property

    Public Function Esiste() As Boolean
        Dim strSQL As String
        'costruisco la query
        strSQL = "SELECT * "
        strSQL = strSQL & "FROM CLASSIFICAZIONE_RIFIUTI "
        ' The code goes through FunzioniDatabase.StringaSQL before it is joined into the query
        ' text.
        strSQL = strSQL & "WHERE CODICE = " & FunzioniDatabase.StringaSQL(m_Codice) & ";"

        Dim DATI As DAO.Recordset = FunzioniDatabase.EseguiQuery(strSQL, 0)

        ' Finally closes the recordset whether or not a row is found, and also when LeggiDati
        ' throws.
        Try
        If DATI.EOF Then
            Esiste = False
        Else
            ' Only the first matching row is loaded, and it overwrites all three fields, including
            ' the code.
            Me.LeggiDati(DATI)
            Esiste = True
        End If
        Finally
        DATI.Close()
        End Try
    End Function

    ''' <summary>
    ''' CStr and CBool throw on a DBNull value, so all three columns must be non-null in the row
    ''' passed in.
    ''' </summary>
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)

        'carico il record in memoria

        'codice rifiuto
        m_Codice = CStr(DATIDB.Fields.Item("[CODICE]").Value)

        'descrizione del rifiuto
        m_Descrizione = CStr(DATIDB.Fields.Item("[DESCRIZIONE]").Value)

        'pericoloso
        m_Pericoloso = CBool(DATIDB.Fields("[PERICOLOSO]").Value)

    End Sub

End Class
