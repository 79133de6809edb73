' Represents a municipality record from the COMUNI table, with its code, description, postal code,
' province and region kept in private fields. Callers set Codice and then call Esiste. Esiste
' queries COMUNI by that code through FunzioniDatabase and, when a row matches, passes the
' recordset to LeggiDati to fill the fields before closing it. DescrizioneProvincia and Regione
' are never loaded from the database here and change only through their setters.
Imports LorreNor.VariabiliCostanti

Friend Class Comune
    ' Variabili private delle proprietà
    Private m_Codice As String
    Private m_Descrizione As String
    Private m_CAP As String
    Private m_SiglaProvincia As String
    Private m_DescrizioneProvincia As String
    Private m_Regione As String

    ''' <summary>
    ''' Returns False and leaves every field untouched when no row matches. Otherwise the first
    ''' matching row overwrites Codice, Descrizione, CAP and SiglaProvincia.
    ''' </summary>
    Public Function Esiste() As Boolean
        Const FN_NAME As String = "Esiste"
        Dim SQLstr As String
        Dim RTAB As DAO.Recordset

        SQLstr = "SELECT * "
        SQLstr = SQLstr & "FROM COMUNI "
        SQLstr = SQLstr & "WHERE CODICE = " & FunzioniDatabase.StringaSQL(m_Codice) & ";"
        RTAB = FunzioniDatabase.EseguiQuery(SQLstr)

        If RTAB.EOF() Then
            Esiste = False
        Else
            LeggiDati(RTAB)
            Esiste = True
        End If
        ' Chiudo la tabella
        RTAB.Close()
    End Function
    ''' <summary>
    ''' Reads the recordset's current row, turning null columns into strings through null2String.
    ''' The PROVINCIA column feeds SiglaProvincia.
    ''' </summary>
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        Const FN_NAME As String = "LeggiDati"

        m_Codice = FunzioniArchivi.null2String(DATIDB.Fields("[CODICE]"))
        m_Descrizione = FunzioniArchivi.null2String(DATIDB.Fields("[DESCRIZIONE]"))
        m_CAP = FunzioniArchivi.null2String(DATIDB.Fields("[CAP]"))
        m_SiglaProvincia = FunzioniArchivi.null2String(DATIDB.Fields("[PROVINCIA]"))

    End Sub

    ' proprietà read/write
    Public Property Codice() As String
        Get
            Codice = m_Codice
        End Get
        Set(ByVal Value As String)
            m_Codice = Value
        End Set
    End Property
    Public Property CAP() As String
        Get
            CAP = m_CAP
        End Get
        Set(ByVal Value As String)
            m_CAP = Value
        End Set
    End Property
    Public Property SiglaProvincia() As String
        Get
            SiglaProvincia = m_SiglaProvincia
        End Get
        Set(ByVal Value As String)
            m_SiglaProvincia = Value
        End Set
    End Property
    Public Property DescrizioneProvincia() As String
        Get
            DescrizioneProvincia = m_DescrizioneProvincia
        End Get
        Set(ByVal Value As String)
            m_DescrizioneProvincia = Value
        End Set
    End Property
    Public Property Descrizione() As String
        Get
            Descrizione = m_Descrizione
        End Get
        Set(ByVal Value As String)
            m_Descrizione = Value
        End Set
    End Property
    Public Property Regione() As String
        Get
            Regione = m_Regione
        End Get
        Set(ByVal Value As String)
            m_Regione = Value
        End Set
    End Property

End Class
