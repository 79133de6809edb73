' Holds one vehicle row of the AUTOMEZZI table in memory and moves it to and from the database
' through DAO recordsets. Esiste looks the row up by m_Riferimento and, when it is found, loads
' every field through LeggiDati. Inserisci writes the fields as a new row, first taking the next
' number from the CAUTOMEZ parameter when m_Riferimento is -1. Cancella finds the row by primary
' key and deletes it. ControllaDati separately checks the three required text fields, and
' IsRimorchio classifies the vehicle by its type text.
Option Strict Off
Option Explicit On
Friend Class Automezzo

    'Questo è il riferimento dello stesso automezzo
    Private m_Riferimento As Short

    'Riferimento dell'unità locale a cui è associato l'automezzo
    Private m_UnitàLocale As Short

    'Targa dell'automezzo
    Private m_Targa As String

    'Tipo dell'automezzo
    Private m_TipoAutomezzo As String

    'Numero autorizzazione automezzo
    Private m_NumeroAutorizzazione As String

    'Portata massima in Kilogrammi
    Private m_PortataMassima As Integer

    'Tara in Kilogrammi
    Private m_Tara As Integer

    'Scadenza per la revisione dell'automezzo
    Private m_Scadenza As String

    'Questa funzione controlla che i dati inseriti siano validi
    Public Function ControllaDati() As Boolean

        ' The checks run in a fixed order (targa, tipo, numero autorizzazione), and only the first
        ' empty field is reported, so a vehicle with all three empty gets a single message. In
        ' Visual Basic a Nothing string also equals "", so a field that was never set fails here
        ' too, while a string of spaces passes.
        If m_Targa = "" Then

            Beep()

            MsgBox("La targa dell'automezzo è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Targa")

            ControllaDati = False

        ElseIf m_TipoAutomezzo = "" Then

            Beep()

            MsgBox("Il tipo di automezzo è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Tipo Automezzo")

            ControllaDati = False

        ElseIf m_NumeroAutorizzazione = "" Then

            Beep()

            MsgBox("Il numero di autorizzazione è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Numero Autorizzazione")

            ControllaDati = False

        Else

            ControllaDati = True

        End If

    End Function

    Public Property UnitàLocale() As Short
        Get
            UnitàLocale = m_UnitàLocale
        End Get
        Set(ByVal value As Short)
            m_UnitàLocale = value
        End Set
    End Property

    Public Property Targa() As String
        Get
            Targa = m_Targa
        End Get
        Set(ByVal value As String)
            m_Targa = value
        End Set
    End Property

    Public Property TipoAutomezzo() As String
        Get
            TipoAutomezzo = m_TipoAutomezzo
        End Get
        Set(ByVal value As String)
            m_TipoAutomezzo = value
        End Set
    End Property

    Public Property NumeroAutorizzazione() As String
        Get
            NumeroAutorizzazione = m_NumeroAutorizzazione
        End Get
        Set(ByVal value As String)
            m_NumeroAutorizzazione = value
        End Set
    End Property

    Public Property PortataMassima() As Integer
        Get
            PortataMassima = m_PortataMassima
        End Get
        Set(ByVal value As Integer)
            m_PortataMassima = value
        End Set
    End Property

    Public Property Tara() As Integer
        Get
            Tara = m_Tara
        End Get
        Set(ByVal value As Integer)
            m_Tara = value
        End Set
    End Property

    Public Property Scadenza() As String
        Get
            Scadenza = m_Scadenza
        End Get
        Set(ByVal value As String)
            m_Scadenza = value
        End Set
    End Property

    Public Property Riferimento() As Short
        Get
            Riferimento = m_Riferimento
        End Get
        Set(ByVal value As Short)
            m_Riferimento = value
        End Set
    End Property

    Function Esiste() As Boolean

        Dim SQL As String
        Dim DATIDB As DAO.Recordset
        Dim MetodoApertura As DAO.RecordsetTypeEnum


        SQL = "SELECT * "
        SQL = SQL & "FROM AUTOMEZZI "
        ' The reference goes through NumeroSQL before it is joined into the query text.
        SQL = SQL & "WHERE RIFERIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & ";"

        MetodoApertura = 0
        DATIDB = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL, MetodoApertura)

        ' EOF right after opening means no row matched. On a match only the first row is read, and
        ' it overwrites every field of this object, m_Riferimento included.
        If DATIDB.EOF Then

            Esiste = False

        Else

            LeggiDati(DATIDB)
            Esiste = True

        End If

        ' The recordset is closed on both branches, after LeggiDati has finished reading it.
        DATIDB.Close()

    End Function

    ''' <summary>
    ''' This reads whichever row the recordset is positioned on, so the caller must position it
    ''' first. Text columns pass through LeggiStringa, while the numeric columns and SCADENZA are
    ''' assigned directly, with the implicit conversion that Option Strict Off allows.
    ''' </summary>
    Sub LeggiDati(ByRef DATIDB As DAO.Recordset)

        m_Riferimento = DATIDB.Fields("[RIFERIMENTO]").Value
        m_UnitàLocale = DATIDB.Fields("[RIFERIMENTO_UNITA]").Value
        m_Targa = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TARGA]"))
        m_TipoAutomezzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TIPO_AUTOMEZZO]"))
        m_NumeroAutorizzazione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_AUTORIZZAZIONE]"))
        m_PortataMassima = DATIDB.Fields("[PORTATA_MASSIMA]").Value
        m_Tara = DATIDB.Fields("[TARA]").Value
        m_Scadenza = DATIDB.Fields("[SCADENZA]").Value

    End Sub


    Sub Cancella()

        Dim DATIDB As DAO.Recordset

        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("AUTOMEZZI")
        ' Seek needs an index on the table recordset, so PrimaryKey is set before the lookup by
        ' m_Riferimento.
        DATIDB.Index = "PrimaryKey"

        DATIDB.Seek("=", m_Riferimento)

        ' Delete acts on the record that Seek positioned on, so the order Seek then Delete
        ' matters.
        DATIDB.Delete()
        DATIDB.Close()

    End Sub

    Sub Inserisci()

        Dim DATIDB As DAO.Recordset

        'Decido se devo assegnare io un numero di riferimento oppure no       
        If m_Riferimento = -1 Then

            ' Example: if CAUTOMEZ holds 41, this vehicle gets 42, and 42 is written back so the
            ' next automatic insert gets 43. The parameter therefore always holds the last
            ' reference handed out.
            m_Riferimento = VariabiliCostanti.FunzioniParametri.LeggiParametro("CAUTOMEZ")       'la numerazione non è automatica e si continua con la sequenza dei parametri
            m_Riferimento = m_Riferimento + 1
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CAUTOMEZ", m_Riferimento, False)

        End If

        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("AUTOMEZZI")
        DATIDB.Index = "PrimaryKey"

        ' Nothing is stored until Update, and the column order mirrors LeggiDati so a row written
        ' here reads back into the same fields.
        DATIDB.AddNew()

        DATIDB.Fields("[RIFERIMENTO]").Value = m_Riferimento
        DATIDB.Fields("[RIFERIMENTO_UNITA]").Value = m_UnitàLocale
        ' The text fields go through ScriviStringa, the counterpart of LeggiStringa used when
        ' reading.
        DATIDB.Fields("[TARGA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Targa)
        DATIDB.Fields("[TIPO_AUTOMEZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TipoAutomezzo)
        DATIDB.Fields("[NUMERO_AUTORIZZAZIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NumeroAutorizzazione)
        DATIDB.Fields("[PORTATA_MASSIMA]").Value = m_PortataMassima
        DATIDB.Fields("[TARA]").Value = m_Tara
        DATIDB.Fields("[SCADENZA]").Value = m_Scadenza


        DATIDB.Update()
        DATIDB.Close()

    End Sub

    Friend Function IsRimorchio() As Boolean

        ' Only these three exact type strings count as a trailer. Any other value, including an
        ' empty one, returns False.
        Select Case m_TipoAutomezzo

            Case "Rimorchio", "Semirimorchio", "Semirimorchio a Cisterna"

                IsRimorchio = True

            Case Else

                IsRimorchio = False

        End Select

    End Function
End Class
