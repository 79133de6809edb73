' Holds one driver record in memory, checks its mandatory fields and moves it to and from the
' AUTISTI table through DAO recordsets. The private fields are the shared state: Esiste and
' LeggiDati fill them from the database, the properties let callers read and change them, and
' Inserisci and Cancella write or remove the row keyed by m_Riferimento. Inserisci takes a new key
' from the CAUTISTI parameter counter when the reference is -1. Option Strict Off allows the
' implicit conversions used here, such as Object dates to String and the counter value to Short.
Option Strict Off
Option Explicit On

Friend Class Autista
    ' ************************************************************************************
    ' CLASSE AUTISTA
    '
    ' Progetto:         AMBIENTE .NET
    ' Data:             24/10/2005
    '
    ' Descrizione:      Classe Base adibita alla gestione dell'autista
    '
    '
    ' Modifiche:        22/10/2008      aggiunta colonna "Patente"
    ' ************************************************************************************
    Private m_Riferimento As Short
    Private m_UnitàLocale As Short
    Private m_Nominativo As String
    ''' <summary>
    ''' Kept as Object so it can hold DBNull read from the database, while the property setter
    ''' stores a String.
    ''' </summary>
    Private m_DataNascita As Object
    Private m_NumeroPatente As String
    Private m_DataRilascio As Object
    ''' <summary>
    ''' Unlike the two dates above, this value is exposed as raw Object, so DBNull reaches callers
    ''' unchanged.
    ''' </summary>
    Private m_Scadenza As Object
    Private m_CategoriaPatente As String
    Private m_CertificatoAbilitazione As Boolean

    ''' <summary>
    ''' Checks the name, then the licence number, then the category, and stops at the first empty
    ''' one with a beep and a message box, so the user sees one error at a time. It returns True
    ''' only when all three are non-empty. An unset String (Nothing) compares equal to "" in VB, so
    ''' unassigned fields also fail.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        '
        '	Controllo dati obbligatori
        '

        If m_Nominativo = "" Then
            Beep()
            MsgBox("Il nominativo dell'autista è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Nominativo")
            ControllaDati = False
            Exit Function
        End If
        '
        If m_NumeroPatente = "" Then
            Beep()
            MsgBox("Il numero della patente dell'autista è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Numero Patente")
            ControllaDati = False
            Exit Function
        End If
        '
        If m_CategoriaPatente = "" Then
            Beep()
            MsgBox("La categoria della patente dell'autista è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Categoria Patente")
            ControllaDati = False
            Exit Function
        End If
        '
        ControllaDati = True
        Exit Function
    End Function
    Property UnitàLocale() As Short
        Get
            UnitàLocale = m_UnitàLocale
        End Get
        Set(ByVal _value As Short)
            m_UnitàLocale = _value
        End Set
    End Property
    Property Riferimento() As Short
        Get
            Riferimento = m_Riferimento
        End Get
        Set(ByVal _value As Short)
            m_Riferimento = _value
        End Set
    End Property
    Property Nominativo() As String
        Get
            Nominativo = m_Nominativo
        End Get
        Set(ByVal _value As String)
            m_Nominativo = _value
        End Set
    End Property
    Property DataNascita() As String
        Get
            ' DBNull becomes an empty string; any other value is converted to String implicitly.
            If IsDBNull(m_DataNascita) Then
                DataNascita = ""
            Else
                DataNascita = m_DataNascita
            End If
        End Get
        Set(ByVal _value As String)
            ' After a set, the field holds a String and is no longer DBNull, and Inserisci writes
            ' that value back as it is.
            m_DataNascita = _value
        End Set
    End Property
    Property NumeroPatente() As String
        Get
            NumeroPatente = m_NumeroPatente
        End Get
        Set(ByVal _value As String)
            m_NumeroPatente = _value
        End Set
    End Property
    Property DataRilascio() As String
        Get
            If IsDBNull(m_DataRilascio) Then
                DataRilascio = ""
            Else
                DataRilascio = m_DataRilascio
            End If
        End Get
        Set(ByVal _value As String)
            m_DataRilascio = _value
        End Set
    End Property
    Property Scadenza() As Object
        Get
            Scadenza = m_Scadenza
        End Get
        Set(ByVal _value As Object)
            m_Scadenza = _value
        End Set
    End Property
    Property CategoriaPatente() As String
        Get
            CategoriaPatente = m_CategoriaPatente
        End Get
        Set(ByVal _value As String)
            m_CategoriaPatente = _value
        End Set
    End Property
    Property CertificatoAbilitazione() As Boolean
        Get
            CertificatoAbilitazione = m_CertificatoAbilitazione
        End Get
        Set(ByVal _value As Boolean)
            m_CertificatoAbilitazione = _value
        End Set
    End Property
    ''' <summary>
    ''' Looks up the row by m_Riferimento. On a match it loads that row into this object through
    ''' LeggiDati, which overwrites every field, so any unsaved edits on the instance are lost.
    ''' </summary>
    Public Function Esiste() As Boolean
        '
        '   Determina se il Autista esiste su db
        '
        '   input : -
        '   output: True se esiste, False  se non esiste
        '

        Dim sql As String
        Dim DATIDB As DAO.Recordset
        '
        sql = "SELECT * "
        sql = sql & "FROM AUTISTI "
        sql = sql & "WHERE RIFERIMENTO = " & FunzioniDatabase.NumeroSQL(m_Riferimento) & ";"
        '
        DATIDB = FunzioniDatabase.EseguiQuery(sql, 0)
        ' EOF straight after opening means the query returned no rows.
        If DATIDB.EOF Then
            Esiste = False
        Else
            LeggiDati(DATIDB)
            Esiste = True
        End If
        '
        DATIDB.Close()
    End Function
    ''' <summary>
    ''' Copies the recordset's current row into the fields. String columns pass through
    ''' LeggiStringa, while dates and the expiry keep their raw values, including DBNull. The caller
    ''' owns the recordset and its position.
    ''' </summary>
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        '
        '   Carica proprieta classe AUTISTA
        '
        '   Input:  DATIDB: recordset dei dati provenienti da AUTISTI
        '   Output: -
        '   NOTE:   -
        '
        With DATIDB
            m_Riferimento = .Fields("[RIFERIMENTO]").Value
            m_UnitàLocale = .Fields("[RIFERIMENTO_UNITA]").Value
            m_Nominativo = FunzioniDatabase.LeggiStringa(.Fields("[NOMINATIVO]"))
            m_DataNascita = .Fields("[DATA_NASCITA]").Value
            m_NumeroPatente = FunzioniDatabase.LeggiStringa(.Fields("[NUMERO_PATENTE]"))
            m_DataRilascio = .Fields("[DATA_RILASCIO]").Value
            m_Scadenza = .Fields("[SCADENZA]").Value
            m_CategoriaPatente = FunzioniDatabase.LeggiStringa(.Fields("[CATEGORIA_PATENTE]"))
            m_CertificatoAbilitazione = .Fields("[CERTIFICATO_ABILITAZIONE]").Value
        End With
    End Sub
    ''' <summary>
    ''' Deletes the row whose primary key equals m_Riferimento. Seek needs the indexed table
    ''' recordset from ApriTabella. If no row matches, nothing is deleted and no error is raised.
    ''' </summary>
    Public Sub Cancella()
        '
        '   Elimina Autista da database
        '
        '   input : -
        '   output: -
        '
        Dim DATIDB As DAO.Recordset


        '   Apri recordset indicizzato per riferimento
        DATIDB = FunzioniDatabase.ApriTabella("AUTISTI")
        DATIDB.Index = "PrimaryKey"

        '   Cancella elemento
        DATIDB.Seek("=", m_Riferimento)
        If Not DATIDB.NoMatch Then
            DATIDB.Delete()
        End If
        '
        DATIDB.Close()
    End Sub
    ''' <summary>
    ''' Always adds a new row and does not validate the data, so ControllaDati is meant to be called
    ''' first.
    ''' </summary>
    Public Sub Inserisci()
        '
        '   Inserisce autista su database
        '
        '   input : -
        '   output: -
        '
        Dim DATIDB As DAO.Recordset

        '
        '   determina riferimento autista in caso di inserimento
        If m_Riferimento = -1 Then
            m_Riferimento = FunzioniParametri.LeggiParametro("CAUTISTI")
            m_Riferimento = m_Riferimento + 1
            FunzioniParametri.ScriviParametro("CAUTISTI", m_Riferimento, False)
        End If

        '   Apri recordset indicizzato per riferimento
        DATIDB = FunzioniDatabase.ApriTabella("AUTISTI")
        DATIDB.Index = "PrimaryKey"

        '   aggiungi dati autista
        DATIDB.AddNew()
        DATIDB.Fields("[RIFERIMENTO]").Value = m_Riferimento
        DATIDB.Fields("[RIFERIMENTO_UNITA]").Value = m_UnitàLocale
        ' String columns go through ScriviStringa, mirroring LeggiStringa in LeggiDati.
        DATIDB.Fields("[NOMINATIVO]").Value = FunzioniDatabase.ScriviStringa(m_Nominativo)
        DATIDB.Fields("[DATA_NASCITA]").Value = m_DataNascita
        DATIDB.Fields("[NUMERO_PATENTE]").Value = FunzioniDatabase.ScriviStringa(m_NumeroPatente)
        DATIDB.Fields("[DATA_RILASCIO]").Value = m_DataRilascio
        DATIDB.Fields("[SCADENZA]").Value = m_Scadenza
        DATIDB.Fields("[CATEGORIA_PATENTE]").Value = FunzioniDatabase.ScriviStringa(m_CategoriaPatente)
        DATIDB.Fields("[CERTIFICATO_ABILITAZIONE]").Value = m_CertificatoAbilitazione
        DATIDB.Update(1, False)
        '
        DATIDB.Close()
    End Sub
End Class
