Option Strict Off
Option Explicit On
''' <summary>
''' A permit of a local unit (transport, storage, treatment or disposal), read from and written to
''' the AUTORIZZAZIONI table by its reference. Autorizzazioni is the form that edits it.
''' </summary>
Friend Class Autorizzazione

    ''' <summary>
    ''' Stored in TIPO_AUTORIZZAZIONE. The numbers are the ones the queries on the table use.
    ''' </summary>
    Public Enum TipologiaAutorizzazione
        TipoAutorizzazioneTrasporto = 1
        TipoAutorizzazioneStoccaggio = 2
        TipoAutorizzazioneTrattamento = 3
        TipoAutorizzazioneSmaltimento = 4
    End Enum

    'Riferimento dell'autorizzazione e dell'unità locale a cui appartiene
    Private m_Riferimento As Integer
    Private m_UnitàLocale As Integer
    Private m_TipoAutorizzazione As TipologiaAutorizzazione

    ''' <summary>
    ''' Left as Nothing on a new object: the callers test it with Is Nothing to tell an empty
    ''' permit from a real one.
    ''' </summary>
    Private m_NumeroAutorizzazione As String

    ''' <summary>
    ''' Object, so they can hold a Date, a date text, "" or the DBNull read from the table.
    ''' </summary>
    Private m_InizioValidità As Object
    Private m_Scadenza As Object

    'Tipologia del rifiuto autorizzato (TIPOLOGIE_RIFIUTI)
    Private m_TipoRifiuto As Integer
    Private m_Regione As String
    'Quantità massima in tonnellate
    Private m_QuantitàMassima As Double

    'Dati richiesti dal MUD
    Private m_OperazioniRecupero As String
    Private m_OperazioniSmaltimento As String
    Private m_EnteRilascio As Integer
    Private m_TipologiaAutorizzazioneMUD As Integer
    Private m_IsRinnovoAutocertificato As Boolean
    Private m_IsScaduta As Boolean
    Private m_SvolgeAttivitaGestioneRAEE As Boolean
    Private m_AutorizzazioneEOW As Boolean

    ''' <summary>
    ''' Issuing bodies, in the order of the codes written to the MUD (IdEnteRilascio is the index
    ''' chosen in the form; 0 means not given).
    ''' </summary>
    Public Shared ReadOnly Property EnteRilascioDescription() As Object()
        Get
            Return New Object() {"", "Regione", "Provincia", "Città metropolitana", "Ministero dell'Ambiente"}
        End Get
    End Property

    ''' <summary>
    ''' Permit types of the MUD, in the order of their codes (IdTipoAutorizzazioneMUD is the index
    ''' chosen in the form; 0 means not given). The form allows End Of Waste for 1, 2, 4 and 5.
    ''' </summary>
    Public Shared ReadOnly Property DescrizioneTipologiaAutorizzazioniMUD() As Object()
        Get
            Return New Object() {"", _
                "Autorizzazione unica per impianti di smaltimento e recupero (art. 208 del D.lgs. 152/2006)", _
                "Autorizzazione integrata ambientale - AIA (Titolo III-bis, Parte II del D.lgs. 152/2006)", _
                "Autorizzazione per impianti di ricerca e sperimentazione (art. 211 del D.lgs. 152/2006)", _
                "Comunicazione in procedura semplificata (artt. 214-216 del D.lgs. 152/2006)", _
                "Autorizzazione unica ambientale - AUA (D.P.R. 59/2013)"}
        End Get
    End Property

    'Questa funzione controlla che i dati inseriti siano validi
    Public Function ControllaDati() As Boolean

        ' The checks stop at the first failing item, so each call shows at most one message.
        If Trim(m_NumeroAutorizzazione) = "" Then

            Beep()
            MsgBox("Il numero dell'autorizzazione è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Numero Autorizzazione")
            ControllaDati = False

        ElseIf m_TipoRifiuto = 0 Then

            Beep()
            MsgBox("Il tipo di rifiuto autorizzato è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Tipo Rifiuto")
            ControllaDati = False

        ElseIf Trim(m_Regione) = "" Then

            Beep()
            MsgBox("La regione è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Regione")
            ControllaDati = False

        ElseIf IsDate(m_InizioValidità) AndAlso IsDate(m_Scadenza) AndAlso CDate(m_Scadenza) < CDate(m_InizioValidità) Then

            Beep()
            MsgBox("La scadenza non può precedere l'inizio della validità !", MsgBoxStyle.Critical, "Controllo Scadenza")
            ControllaDati = False

        Else

            ControllaDati = True

        End If

    End Function

    Public Property Riferimento() As Integer
        Get
            Riferimento = m_Riferimento
        End Get
        Set(ByVal value As Integer)
            m_Riferimento = value
        End Set
    End Property

    Public Property UnitàLocale() As Integer
        Get
            UnitàLocale = m_UnitàLocale
        End Get
        Set(ByVal value As Integer)
            m_UnitàLocale = value
        End Set
    End Property

    Public Property TipoAutorizzazione() As TipologiaAutorizzazione
        Get
            TipoAutorizzazione = m_TipoAutorizzazione
        End Get
        Set(ByVal value As TipologiaAutorizzazione)
            m_TipoAutorizzazione = value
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

    Public Property InizioValidità() As Object
        Get
            InizioValidità = m_InizioValidità
        End Get
        Set(ByVal value As Object)
            m_InizioValidità = value
        End Set
    End Property

    Public Property Scadenza() As Object
        Get
            Scadenza = m_Scadenza
        End Get
        Set(ByVal value As Object)
            m_Scadenza = value
        End Set
    End Property

    Public Property TipoRifiuto() As Integer
        Get
            TipoRifiuto = m_TipoRifiuto
        End Get
        Set(ByVal value As Integer)
            m_TipoRifiuto = value
        End Set
    End Property

    Public Property Regione() As String
        Get
            Regione = m_Regione
        End Get
        Set(ByVal value As String)
            m_Regione = value
        End Set
    End Property

    Public Property QuantitàMassima() As Double
        Get
            QuantitàMassima = m_QuantitàMassima
        End Get
        Set(ByVal value As Double)
            m_QuantitàMassima = value
        End Set
    End Property

    Public Property OperazioniRecupero() As String
        Get
            OperazioniRecupero = m_OperazioniRecupero
        End Get
        Set(ByVal value As String)
            m_OperazioniRecupero = value
        End Set
    End Property

    Public Property OperazioniSmaltimento() As String
        Get
            OperazioniSmaltimento = m_OperazioniSmaltimento
        End Get
        Set(ByVal value As String)
            m_OperazioniSmaltimento = value
        End Set
    End Property

    Public Property EnteRilascio() As Integer
        Get
            EnteRilascio = m_EnteRilascio
        End Get
        Set(ByVal value As Integer)
            m_EnteRilascio = value
        End Set
    End Property

    Public Property TipologiaAutorizzazioneMUD() As Integer
        Get
            TipologiaAutorizzazioneMUD = m_TipologiaAutorizzazioneMUD
        End Get
        Set(ByVal value As Integer)
            m_TipologiaAutorizzazioneMUD = value
        End Set
    End Property

    Public Property IsRinnovoAutocertificato() As Boolean
        Get
            IsRinnovoAutocertificato = m_IsRinnovoAutocertificato
        End Get
        Set(ByVal value As Boolean)
            m_IsRinnovoAutocertificato = value
        End Set
    End Property

    Public Property IsScaduta() As Boolean
        Get
            IsScaduta = m_IsScaduta
        End Get
        Set(ByVal value As Boolean)
            m_IsScaduta = value
        End Set
    End Property

    Public Property SvolgeAttivitaGestioneRAEE() As Boolean
        Get
            SvolgeAttivitaGestioneRAEE = m_SvolgeAttivitaGestioneRAEE
        End Get
        Set(ByVal value As Boolean)
            m_SvolgeAttivitaGestioneRAEE = value
        End Set
    End Property

    Public Property AutorizzazioneEOW() As Boolean
        Get
            AutorizzazioneEOW = m_AutorizzazioneEOW
        End Get
        Set(ByVal value As Boolean)
            m_AutorizzazioneEOW = value
        End Set
    End Property

    ''' <summary>
    ''' Text the movement combos draw ("number - start date"). A movement row keeps the same text
    ''' and finds its permit again by it, so an empty permit shows "".
    ''' </summary>
    Public ReadOnly Property DisplayName() As String
        Get
            If m_NumeroAutorizzazione = "" Then
                DisplayName = ""
            ElseIf IsDate(m_InizioValidità) Then
                DisplayName = m_NumeroAutorizzazione & " - " & CStr(m_InizioValidità)
            Else
                DisplayName = m_NumeroAutorizzazione
            End If
        End Get
    End Property

    Public ReadOnly Property DescrizioneTipoRifiuto() As String
        Get
            Dim Tipologia As TipologiaRifiuti = LeggiTipologia()
            If Tipologia Is Nothing Then
                DescrizioneTipoRifiuto = ""
            Else
                DescrizioneTipoRifiuto = Tipologia.Descrizione
            End If
        End Get
    End Property

    ''' <summary>
    ''' True when the permitted waste type is flagged hazardous in TIPOLOGIE_RIFIUTI.
    ''' </summary>
    Public ReadOnly Property RifiutoPericoloso() As Boolean
        Get
            Dim Tipologia As TipologiaRifiuti = LeggiTipologia()
            RifiutoPericoloso = Not Tipologia Is Nothing AndAlso Tipologia.Pericoloso
        End Get
    End Property

    ''' <summary>
    ''' A permit for a mixed type (the types above 200, "... misto") covers both hazardous and
    ''' non-hazardous waste.
    ''' </summary>
    Public ReadOnly Property IsAutMista() As Boolean
        Get
            Dim Tipologia As New TipologiaRifiuti
            Tipologia.Tipologia = m_TipoRifiuto
            IsAutMista = Tipologia.IsSpecificTypeForAutorizzazione()
        End Get
    End Property

    ''' <summary>
    ''' Valid on a day between the start and the expiry, both included. A missing date sets no
    ''' limit on that side.
    ''' </summary>
    Public Function IsValidAllaData(ByVal AllaData As Date) As Boolean

        If IsDate(m_InizioValidità) AndAlso AllaData.Date < CDate(m_InizioValidità).Date Then Return False
        If IsDate(m_Scadenza) AndAlso AllaData.Date > CDate(m_Scadenza).Date Then Return False
        Return True

    End Function

    Private Function LeggiTipologia() As TipologiaRifiuti

        Dim Tipologia As New TipologiaRifiuti
        Tipologia.Tipologia = m_TipoRifiuto
        If Tipologia.Esiste() Then
            LeggiTipologia = Tipologia
        Else
            LeggiTipologia = Nothing
        End If

    End Function

    ''' <summary>
    ''' The permit a movement row refers to by number and start date, or Nothing when there is
    ''' none (also for an empty number or date).
    ''' </summary>
    Public Shared Function GetFromNumberAndDate(ByVal Numero As String, ByVal Data As String) As Autorizzazione

        Dim Query As DAO.QueryDef
        Dim DATIDB As DAO.Recordset

        GetFromNumberAndDate = Nothing
        If Numero = "" Or Not IsDate(Data) Then Exit Function

        Query = VariabiliCostanti.FunzioniDatabase.CurrentDB.CreateQueryDef("", "SELECT * FROM AUTORIZZAZIONI WHERE NUMERO_AUTORIZZAZIONE = [pNumero] AND INIZIO_VALIDITA = [pInizio] ORDER BY RIFERIMENTO;")
        Query.Parameters("pNumero").Value = Numero
        Query.Parameters("pInizio").Value = CDate(Data)
        DATIDB = Query.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If Not DATIDB.EOF Then
            GetFromNumberAndDate = New Autorizzazione
            GetFromNumberAndDate.LeggiDati(DATIDB)
        End If

        DATIDB.Close()

    End Function

    Sub LeggiDati(ByRef DATIDB As DAO.Recordset)

        m_Riferimento = DATIDB.Fields("[RIFERIMENTO]").Value
        m_UnitàLocale = DATIDB.Fields("[RIFERIMENTO_UNITA]").Value
        m_TipoAutorizzazione = DATIDB.Fields("[TIPO_AUTORIZZAZIONE]").Value
        m_NumeroAutorizzazione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_AUTORIZZAZIONE]"))
        m_InizioValidità = DATIDB.Fields("[INIZIO_VALIDITA]").Value
        m_Scadenza = DATIDB.Fields("[SCADENZA]").Value
        m_TipoRifiuto = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[TIPO_RIFIUTO]"))
        m_Regione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[REGIONE]"))
        m_QuantitàMassima = VariabiliCostanti.FunzioniArchivi.null2Double(DATIDB.Fields("[QUANTITA_MASSIMA]"))

        ' The MUD columns were added by later upgrades, so older rows may hold Null there.
        m_OperazioniRecupero = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[OperazioniRecupero]"))
        m_OperazioniSmaltimento = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[OperazioniSmaltimento]"))
        m_EnteRilascio = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[IdEnteRilascio]"))
        m_TipologiaAutorizzazioneMUD = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[IdTipoAutorizzazioneMUD]"))
        m_IsRinnovoAutocertificato = VariabiliCostanti.FunzioniArchivi.null2Boolean(DATIDB.Fields("[IsRinnovoAutocertificato]"))
        m_IsScaduta = VariabiliCostanti.FunzioniArchivi.null2Boolean(DATIDB.Fields("[IsScaduta]"))
        m_SvolgeAttivitaGestioneRAEE = VariabiliCostanti.FunzioniArchivi.null2Boolean(DATIDB.Fields("[GestioneRAEE]"))
        m_AutorizzazioneEOW = VariabiliCostanti.FunzioniArchivi.null2Boolean(DATIDB.Fields("[GestioneEOW]"))

    End Sub

    Sub Cancella()

        Dim DATIDB As DAO.Recordset

        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("AUTORIZZAZIONI")
        ' Seek only works on a table opened with an index.
        DATIDB.Index = "PrimaryKey"

        DATIDB.Seek("=", m_Riferimento)

        DATIDB.Delete()
        DATIDB.Close()

    End Sub

    Sub Inserisci()

        Dim DATIDB As DAO.Recordset

        'Decido se devo assegnare io un numero di riferimento oppure no
        If m_Riferimento = -1 Then

            ' With -1 the reference is the CAUTORIZ parameter plus one, written back before the
            ' row is added.
            m_Riferimento = VariabiliCostanti.FunzioniParametri.LeggiParametro(VariabiliCostanti.ParUltimaAutorizzazione)
            m_Riferimento = m_Riferimento + 1
            VariabiliCostanti.FunzioniParametri.ScriviParametro(VariabiliCostanti.ParUltimaAutorizzazione, m_Riferimento, False)

        End If

        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("AUTORIZZAZIONI")
        DATIDB.Index = "PrimaryKey"

        DATIDB.AddNew()

        DATIDB.Fields("[RIFERIMENTO]").Value = m_Riferimento
        DATIDB.Fields("[RIFERIMENTO_UNITA]").Value = m_UnitàLocale
        DATIDB.Fields("[TIPO_AUTORIZZAZIONE]").Value = CShort(m_TipoAutorizzazione)
        DATIDB.Fields("[NUMERO_AUTORIZZAZIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NumeroAutorizzazione)
        DATIDB.Fields("[INIZIO_VALIDITA]").Value = ScriviData(m_InizioValidità)
        DATIDB.Fields("[SCADENZA]").Value = ScriviData(m_Scadenza)
        DATIDB.Fields("[TIPO_RIFIUTO]").Value = m_TipoRifiuto
        DATIDB.Fields("[REGIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Regione)
        DATIDB.Fields("[QUANTITA_MASSIMA]").Value = m_QuantitàMassima
        DATIDB.Fields("[OperazioniRecupero]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_OperazioniRecupero)
        DATIDB.Fields("[OperazioniSmaltimento]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_OperazioniSmaltimento)
        DATIDB.Fields("[IdEnteRilascio]").Value = m_EnteRilascio
        DATIDB.Fields("[IdTipoAutorizzazioneMUD]").Value = m_TipologiaAutorizzazioneMUD
        DATIDB.Fields("[IsRinnovoAutocertificato]").Value = m_IsRinnovoAutocertificato
        DATIDB.Fields("[IsScaduta]").Value = m_IsScaduta
        DATIDB.Fields("[GestioneRAEE]").Value = m_SvolgeAttivitaGestioneRAEE
        DATIDB.Fields("[GestioneEOW]").Value = m_AutorizzazioneEOW

        DATIDB.Update()
        DATIDB.Close()

    End Sub

    ''' <summary>
    ''' An empty or missing date is stored as Null; a date text is read in the current culture.
    ''' </summary>
    Private Shared Function ScriviData(ByVal Valore As Object) As Object
        If IsDate(Valore) Then
            ScriviData = CDate(Valore)
        Else
            ScriviData = DBNull.Value
        End If
    End Function

End Class
