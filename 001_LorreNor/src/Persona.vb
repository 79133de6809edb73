''' <summary>
''' Holds one contact person with an idUL value and writes it to table tPersoneDaContattare using
''' SQL text built by String.Format. Save picks INSERT or UPDATE by ID: zero means a new row, and
''' any other value updates the row with that ID. Delete removes the row for the current ID. Text
''' fields pass through EscapeString before being placed inside quoted literals, and both commands
''' go to VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs.
''' </summary>
Public Class Persona
    Private m_ID As Int32
    Private m_idUL As Int32
    Private m_Nome As String
    Private m_Cognome As String
    Private m_Telefono As String
    Private m_Fax As String
    Private m_email As String
    Private m_Ruolo As String
    Private m_CodiceFiscale As String
    Private m_DataNascita As Date
    Private m_LuogoNascita As String

    Public Property ID() As Int32
        Get
            Return m_ID
        End Get
        Set(ByVal Value As Int32)
            m_ID = Value
        End Set
    End Property

    Public Property idUL() As Int32
        Get
            Return m_idUL
        End Get
        Set(ByVal Value As Int32)
            m_idUL = Value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return m_Nome
        End Get
        Set(ByVal Value As String)
            m_Nome = Value
        End Set
    End Property

    Public Property Cognome() As String
        Get
            Return m_Cognome
        End Get
        Set(ByVal Value As String)
            m_Cognome = Value
        End Set
    End Property

    Public ReadOnly Property DisplayName() As String
        Get
            ' Surname comes first, then name, and the role is added in brackets only when Ruolo is
            ' neither Nothing nor empty; for example Cognome "X", Nome "Y", Ruolo "Z" gives "X Y
            ' (Z)", and with no role it gives "X Y".
            If String.IsNullOrEmpty(m_Ruolo) Then Return m_Cognome & " " & m_Nome
            Return m_Cognome & " " & m_Nome & " (" & m_Ruolo & ")"
        End Get
    End Property

    Public Property Telefono() As String
        Get
            Return m_Telefono
        End Get
        Set(ByVal Value As String)
            m_Telefono = Value
        End Set
    End Property

    Public Property Fax() As String
        Get
            Return m_Fax
        End Get
        Set(ByVal Value As String)
            m_Fax = Value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return m_email
        End Get
        Set(ByVal Value As String)
            m_email = Value
        End Set
    End Property

    Public Property Ruolo() As String
        Get
            Return m_Ruolo
        End Get
        Set(ByVal Value As String)
            m_Ruolo = Value
        End Set
    End Property

    Public Property CodiceFiscale() As String
        Get
            Return m_CodiceFiscale
        End Get
        Set(ByVal Value As String)
            m_CodiceFiscale = Value
        End Set
    End Property

    Public Property DataNascita() As Date
        Get
            Return m_DataNascita
        End Get
        Set(ByVal Value As Date)
            m_DataNascita = Value
        End Set
    End Property

    Public Property LuogoNascita() As String
        Get
            Return m_LuogoNascita
        End Get
        Set(ByVal Value As String)
            m_LuogoNascita = Value
        End Set
    End Property

    Friend Sub Save()

        Dim sqlString As String
        ' An ID of 0 marks a person that has not been stored yet.
        If m_ID = 0 Then
            sqlString = "INSERT INTO tPersoneDaContattare (idUL, Nome, Cognome, CodiceFiscale, Telefono, Fax, Ruolo) " _
                        & "VALUES ({0}, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}')"

            ' Placeholder {0} takes idUL unquoted as a number, while {1} to {6} land inside single
            ' quotes, which is why each text value is escaped first.
            sqlString = String.Format(sqlString, _
                                      m_idUL, _
                                      EscapeString(m_Nome), _
                                      EscapeString(m_Cognome), _
                                      EscapeString(m_CodiceFiscale), _
                                      EscapeString(m_Telefono), _
                                      EscapeString(m_Fax), _
                                      EscapeString(m_Ruolo))
        Else
            ' Both branches fill {1} to {6} in the same order. Here {0} is the ID used in the
            ' WHERE clause, so an update leaves idUL as it is.
            sqlString = "UPDATE tPersoneDaContattare SET Nome='{1}', Cognome='{2}', CodiceFiscale='{3}', Telefono='{4}', Fax='{5}', Ruolo='{6}' WHERE ID = {0}"

            sqlString = String.Format(sqlString, _
                                      m_ID, _
                                      EscapeString(m_Nome), _
                                      EscapeString(m_Cognome), _
                                      EscapeString(m_CodiceFiscale), _
                                      EscapeString(m_Telefono), _
                                      EscapeString(m_Fax), _
                                      EscapeString(m_Ruolo))
        End If
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlString)
    End Sub

    Friend Sub Delete()
        ' ID is an Int32 and is appended without quotes, so it needs no escaping.
        Dim sqlString As String = "DELETE * FROM tPersoneDaContattare WHERE ID=" & m_ID
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlString)

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its '...' literal, turning a'b into
    ''' a''b. Nothing is returned unchanged, and String.Format renders it as empty text, giving ''.
    ''' </summary>
    Private Function EscapeString(ByVal text As String) As String
        If text Is Nothing Then Return text
        Return text.Replace("'", "''")
    End Function

End Class
