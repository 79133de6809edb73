''' <summary>
''' Represents one local unit (site) of a company as an in-memory record that is filled from, and
''' written back to, the UNITA_LOCALI table through DAO recordsets. LeggiDati copies a row into the
''' fields, rebuilds the contact-person list and then reads each lazy property, so the unit's
''' transport, storage, treatment and disposal authorizations, its drivers and its vehicles are
''' loaded at once. Esiste and the id constructor reach LeggiDati by looking up m_Riferimento.
''' Inserisci writes the fields as a new row, allocating the key from the CUNITA parameter when
''' m_Riferimento is -1, and then saves the contacts. ControllaDati validates the address data,
''' while the other helpers decode the activity type, build descriptive strings and query contracts
''' and the IVA exemption text.
''' </summary>
Friend Class UnitàLocale


    ''' <summary>
    ''' Key of the row in UNITA_LOCALI and the filter value for every child query (authorizations,
    ''' vehicles, drivers, contacts, initial stocks); Inserisci treats -1 as not yet assigned and
    ''' replaces it with a newly allocated id.
    ''' </summary>
    Private m_Riferimento As Integer
    ''' <summary>
    ''' Id of the owning company; GetDescription and GetFullAddress return an empty string when it
    ''' is 0, and GetAzienda builds an Azienda from it when no company object is held.
    ''' </summary>
    Private m_Azienda As Integer
    ''' <summary>
    ''' Stored as its integer value in TIPO_ATTIVITA; ControllaDati rejects negative values.
    ''' </summary>
    Private m_TipoAttività As TipologiaAttività
    Private m_NomeInsediamento As String
    Private m_Indirizzo As String
    Private m_NumeroCivico As String
    Private m_CAP As String
    Private m_Comune As String
    Private m_Provincia As String
    ''' <summary>
    ''' ControllaDati requires this to be six characters long with a nonzero Val, whichever nation
    ''' is set.
    ''' </summary>
    Private m_ISTATComune As String
    Private m_Nazione As String
    Private m_Telefono As String
    Private m_Fax As String
    Private m_Temporaneo As Boolean
    Private m_Preferita As Boolean
    ''' <summary>
    ''' One character per treatment type, each "S" or "N", addressed by position through the default
    ''' property TipoTrattamento and persisted as TIPI_TRATTAMENTO; the constructors start it as
    ''' twenty "N".
    ''' </summary>
    Private m_StringaTrattamento As String
    Private m_CodiceSmaltimento As String
    Private m_CodiceRecupero As String
    Private m_CategoriaDiscarica As String
    Private m_CapacitàMassima As Integer
    Private m_Note As String
    Private m_NumeroRegistro As Integer
    Private m_TipoAttivitaDecodificata As String
    Private m_AutoUL As Integer 'variaibile che indica se l'unità è legata ad una autorizzazione Sistri


    Private m_AlboTrasporto As String
    Private m_Email As String


    ''' <summary>
    ''' Optional company object; while it is Nothing, GetAzienda constructs a new Azienda from
    ''' m_Azienda on every call.
    ''' </summary>
    Private m_AziendaObject As Azienda
    Private m_IsCessata As Boolean
    'Dati introdotti con Sistri
    Private m_ID_TipologiaImpianto As Integer
    Private m_CapacitaAutMax As Decimal
    Private m_CapacitaAutRifPericolosi As Decimal
    Private m_CapacitaAutRifNonPericolosi As Decimal

    ''' <summary>
    ''' Id into the CodiciEsenzioneIVA table; LeggiDati turns a stored 0 into 1, and EsenzioneIVA
    ''' looks up the description for it.
    ''' </summary>
    Private m_CodiceEsenzioneIVA As Integer
    Private m_idTipoProduttore As Integer
    Private m_StampaRegistro As Boolean
    Private m_RemindStampaRegistro As Boolean
    ''' <summary>
    ''' Contact persons of the unit; LoadPersoneDaContattare replaces the whole list from the
    ''' database and SavePersoneDaContattare writes it back at the end of Inserisci.
    ''' </summary>
    Private m_PersoneDaContattare As List(Of Persona)


    Public Property CodiceEsenzioneIVA() As Integer
        Get
            CodiceEsenzioneIVA = m_CodiceEsenzioneIVA
        End Get
        Set(ByVal Value As Integer)
            m_CodiceEsenzioneIVA = Value
        End Set
    End Property

    Public ReadOnly Property EsenzioneIVA() As String
        Get
            ' Runs a query on every read, with no caching: the DESCRIZIONE of the first row whose
            ' ID equals m_CodiceEsenzioneIVA, or an empty string when no row matches. The id is an
            ' Integer, so String.Format places only a number in the SQL text.
            Dim sql As String
            Dim datidb As DAO.Recordset
            Dim descrizione As String = String.Empty
            sql = String.Format("SELECT DESCRIZIONE FROM CodiciEsenzioneIVA WHERE ID={0}", m_CodiceEsenzioneIVA)
            datidb = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
            If Not datidb.EOF Then
                descrizione = datidb.Fields("DESCRIZIONE").Value
            End If
            datidb.Close()
            EsenzioneIVA = descrizione
        End Get
    End Property

    Public Property IdTipoProduttore() As Integer
        Get
            IdTipoProduttore = m_idTipoProduttore
        End Get
        Set(ByVal Value As Integer)
            m_idTipoProduttore = Value
        End Set
    End Property

    Public Property StampaRegistro() As Boolean
        Get
            StampaRegistro = m_StampaRegistro
        End Get
        Set(ByVal Value As Boolean)
            m_StampaRegistro = Value
        End Set
    End Property

    Public Property RemindStampaRegistro() As Boolean
        Get
            RemindStampaRegistro = m_RemindStampaRegistro
        End Get
        Set(ByVal Value As Boolean)
            m_RemindStampaRegistro = Value
        End Set
    End Property


    Friend Function GetAzienda() As Azienda
        ' GetCFandPIVA calls this up to four times, so while no object is held each of those calls
        ' builds a separate Azienda instance.
        If m_AziendaObject Is Nothing Then
            GetAzienda = New Azienda(m_Azienda)
        Else
            GetAzienda = m_AziendaObject
        End If
    End Function
   
    ''' <summary>
    ''' Each part appears only when the company value is non-empty, and Trim drops the joining space
    ''' when one side is missing: a fiscal code "X1" with no VAT number gives "CF:X1", both present
    ''' give "CF:X1 PIVA: Y2", and neither gives an empty string. The two prefixes differ in spacing
    ''' ("CF:" versus "PIVA: ").
    ''' </summary>
    Friend Function GetCFandPIVA() As String
        'Ritorna la stringa concatenata di codice fiscale e partita IVA
        GetCFandPIVA = Trim(IIf(String.IsNullOrEmpty(GetAzienda.CodiceFiscale), "", "CF:" & GetAzienda.CodiceFiscale) & " " & IIf(String.IsNullOrEmpty(GetAzienda.PartitaIVA), "", "PIVA: " & GetAzienda.PartitaIVA))

    End Function
    ''Controllo che i dati dell'unità locale siano stati inseriti correttamente
    Public Function ControllaDati(Optional ByRef NascondiMessaggi As Boolean = False) As Boolean
        ' Checks run in a fixed order and only the first failure is reported: activity type, name,
        ' address, street number, municipality, then the nation-dependent rules. With
        ' NascondiMessaggi True the method returns False without beeping or showing a message box,
        ' so it can validate without user interaction. The enum members start at 0, so this first
        ' test fails only for a negative number cast in from elsewhere.
        If CInt(TipoAttività) < 0 Then
            If Not NascondiMessaggi Then
                Beep()
                MsgBox("Il tipo di attività dell'insediamento è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Insediamento")
            End If
            ControllaDati = False
        ElseIf Trim(m_NomeInsediamento) = "" Then
            If Not NascondiMessaggi Then
                Beep()
                MsgBox("Il nome dell'insediamento è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Insediamento")
            End If
            ControllaDati = False
        ElseIf Trim(m_Indirizzo) = "" Then
            If Not NascondiMessaggi Then
                Beep()
                MsgBox("L'indirizzo dell'unità locale è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Indirizzo")
            End If
            ControllaDati = False
        ElseIf Trim(m_NumeroCivico) = "" Then
            If Not NascondiMessaggi Then
                Beep()
                MsgBox("Il numero civico dell'unità locale è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Indirizzo")
            End If
            ControllaDati = False
        ElseIf Trim(m_Comune) = "" Then
            If Not NascondiMessaggi Then
                Beep()
                MsgBox("Il Comune dell'unità locale è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Comune")
            End If
            ControllaDati = False
        ElseIf UCase(m_Nazione) = "ITALIA" Then
            'se la nazione è ITALIA il CAP e la Provincia sono obbligatori
            If Trim(m_CAP) = "" Then
                If Not NascondiMessaggi Then
                    Beep()
                    MsgBox("Il Cap dell'unità locale è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Cap")
                End If
                ControllaDati = False
                ' Exit Function is needed because the later checks in this branch would otherwise
                ' run and overwrite the False result.
                Exit Function
            End If
            If Trim(m_Provincia) = "" Then
                If Not NascondiMessaggi Then
                    Beep()
                    MsgBox("La Provincia dell'unità locale è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Provincia")
                End If
                ControllaDati = False
                Exit Function
            End If
            ' ISTAT rule: not blank, exactly six characters, and Val not zero. "000000" fails
            ' because Val gives 0, "12345" fails on length, and "1A2345" passes because Val reads
            ' the leading "1" and stops at the letter.
            If Trim(m_ISTATComune) = "" Or Len(m_ISTATComune) <> 6 Or Val(m_ISTATComune) = 0 Then
                If Not NascondiMessaggi Then
                    Beep()
                    MsgBox("Il codice ISTAT del comune è un dato obbligatorio e deve essere indicato !" & vbCrLf & "Per nazioni diverse da Italia inserire il valore 999999", MsgBoxStyle.Critical, "Controllo Codice ISTAT")
                End If
                ControllaDati = False
            Else
                If Trim(m_Nazione) = "" Then
                    If Not NascondiMessaggi Then
                        Beep()
                        MsgBox("La Nazione dell'unità locale è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Nazione")
                    End If
                    ControllaDati = False
                Else
                    ' True is reached only when every earlier check in this chain has passed.
                    ControllaDati = True
                End If
            End If
        Else
            'controllo che se la nazione non è ITALIA l'ISTAT sia 999999
            If Trim(m_ISTATComune) = "" Or Len(m_ISTATComune) <> 6 Or Val(m_ISTATComune) = 0 Then
                If Not NascondiMessaggi Then
                    Beep()
                    MsgBox("Il codice ISTAT del comune è un dato obbligatorio e deve essere indicato !" & vbCrLf & "Per nazioni diverse da Italia inserire il valore 999999", MsgBoxStyle.Critical, "Controllo Codice ISTAT")
                End If
                ControllaDati = False
            Else
                ' An empty nation does not equal ITALIA and so reaches this branch. A missing
                ' nation is therefore reported here, and only after the ISTAT code has passed.
                If Trim(m_Nazione) = "" Then
                    If Not NascondiMessaggi Then
                        Beep()
                        MsgBox("La Nazione dell'unità locale è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical, "Controllo Nazione")
                    End If
                    ControllaDati = False
                Else
                    ControllaDati = True
                End If
            End If
        End If
    End Function

    Public Property IsCessata() As Boolean
        Get
            IsCessata = m_IsCessata
        End Get
        Set(ByVal Value As Boolean)
            m_IsCessata = Value
        End Set
    End Property


    ''' <summary>
    ''' The members take the implicit values 0 to 5 in declaration order. The same numbers are
    ''' stored in TIPO_ATTIVITA and decoded by TipoAttivitaDecodificata and DecodificaTipoAttivita,
    ''' so reordering or inserting members would change the meaning of stored rows.
    ''' </summary>
    Public Enum TipologiaAttività
        AttivitàProduttore
        AttivitàTrasporto
        AttivitàStoccaggio
        AttivitàTrattamento
        AttivitàSmaltimento
        AttivitàIntermediario
    End Enum


    Public Property Azienda() As Integer
        Get
            Azienda = m_Azienda
        End Get
        Set(ByVal value As Integer)
            m_Azienda = value
        End Set
    End Property

    Public Property NomeInsediamento() As String
        Get
            NomeInsediamento = m_NomeInsediamento
        End Get
        Set(ByVal Value As String)
            m_NomeInsediamento = Value
        End Set
    End Property

    Public Property Indirizzo() As String
        Get
            Indirizzo = m_Indirizzo
        End Get
        Set(ByVal Value As String)
            m_Indirizzo = Value
        End Set
    End Property
    Public Property NumeroCivico() As String
        Get
            NumeroCivico = m_NumeroCivico
        End Get
        Set(ByVal Value As String)
            m_NumeroCivico = Value
        End Set
    End Property

    Public Property Cap() As String
        Get
            Cap = m_CAP
        End Get
        Set(ByVal Value As String)
            m_CAP = Value
        End Set
    End Property

    Public Property Comune() As String
        Get
            Comune = m_Comune
        End Get
        Set(ByVal Value As String)
            m_Comune = Value
        End Set
    End Property

    Public Property Provincia() As String
        Get
            Provincia = m_Provincia
        End Get
        Set(ByVal Value As String)
            m_Provincia = Value
        End Set
    End Property

    Public Property CodiceSmaltimento() As String
        Get
            CodiceSmaltimento = m_CodiceSmaltimento
        End Get
        Set(ByVal Value As String)
            m_CodiceSmaltimento = Value
        End Set
    End Property

    Public Property CodiceRecupero() As String
        Get
            CodiceRecupero = m_CodiceRecupero
        End Get
        Set(ByVal Value As String)
            m_CodiceRecupero = Value
        End Set
    End Property

    Public Property CategoriaDiscarica() As String
        Get
            CategoriaDiscarica = m_CategoriaDiscarica
        End Get
        Set(ByVal Value As String)
            m_CategoriaDiscarica = Value
        End Set
    End Property

    Public Property Note() As String
        Get
            Note = m_Note
        End Get
        Set(ByVal Value As String)
            m_Note = Value
        End Set
    End Property

    Public Property CapacitàMassima() As Integer
        Get
            CapacitàMassima = m_CapacitàMassima
        End Get
        Set(ByVal Value As Integer)
            m_CapacitàMassima = Value
        End Set
    End Property

    Public Property NumeroRegistro() As Integer
        Get
            NumeroRegistro = m_NumeroRegistro
        End Get
        Set(ByVal Value As Integer)
            m_NumeroRegistro = Value
        End Set
    End Property

    Public Property IstatComune() As String
        Get
            IstatComune = m_ISTATComune
        End Get
        Set(ByVal Value As String)
            m_ISTATComune = Value
        End Set
    End Property

    Public Property Nazione() As String
        Get
            Nazione = m_Nazione
        End Get
        Set(ByVal Value As String)
            m_Nazione = Value
        End Set
    End Property

    Public Property Telefono() As String
        Get
            Telefono = m_Telefono
        End Get
        Set(ByVal Value As String)
            m_Telefono = Value
        End Set
    End Property



    Public Property Temporaneo() As Boolean
        Get
            Temporaneo = m_Temporaneo
        End Get
        Set(ByVal Value As Boolean)
            m_Temporaneo = Value
        End Set
    End Property

    Public Property Preferita() As Boolean
        Get
            Preferita = m_Preferita
        End Get
        Set(ByVal Value As Boolean)
            m_Preferita = Value
        End Set
    End Property


    Public Property AutoUL() As Boolean
        Get
            ' The Integer field is exposed as a Boolean through Visual Basic conversion: setting
            ' True stores -1, False stores 0, and any nonzero stored value reads back as True.
            AutoUL = m_AutoUL
        End Get
        Set(ByVal Value As Boolean)
            m_AutoUL = Value
        End Set
    End Property

    Public Property TipoAttività() As TipologiaAttività
        Get
            TipoAttività = m_TipoAttività
        End Get
        Set(ByVal Value As TipologiaAttività)
            m_TipoAttività = Value
        End Set
    End Property

    ''2/05/2016 - added Get
    Public Property TipoAttivitaDecodificata() As String
        Get
            ' The text is derived from m_TipoAttività on each read, with the same mapping as
            ' DecodificaTipoAttivita. A value passed to the setter goes into
            ' m_TipoAttivitaDecodificata, which this getter does not read.
            Select Case m_TipoAttività
                Case 0
                    TipoAttivitaDecodificata = "Produttore"
                Case 1
                    TipoAttivitaDecodificata = "Trasporto"
                Case 2
                    TipoAttivitaDecodificata = "Stoccaggio"
                Case 3
                    TipoAttivitaDecodificata = "Trattamento"
                Case 4
                    TipoAttivitaDecodificata = "Smaltimento"
                Case 5
                    TipoAttivitaDecodificata = "Intermediario"
                Case Else
                    ' Any number outside 0 to 5 gives this placeholder text.
                    TipoAttivitaDecodificata = "????????"
            End Select
        End Get
        Set(ByVal Value As String)
            m_TipoAttivitaDecodificata = Value
        End Set
    End Property


    Default Public Property TipoTrattamento(ByVal Posizione As Short) As Boolean
        ''Crea una stringa composta da venti "N" o "S" a seconda di quali
        ''trattamenti lo stabilimento è abilitato a fare

        Get
            ' Posizione is 1-based. Mid returns an empty string past the end of the text, so a
            ' position beyond its length reads as False, while a position of 0 or less makes Mid
            ' raise an error.
            If Mid(m_StringaTrattamento, Posizione, 1) = "S" Then
                TipoTrattamento = True
            Else
                TipoTrattamento = False

            End If
        End Get
        Set(ByVal Value As Boolean)
            Dim Valore As String
            If Value Then
                Valore = "S"
            Else
                Valore = "N"
            End If

            ' The string is rebuilt around the chosen position on the assumption that it is
            ' exactly 20 characters. For Posizione 3 and True it keeps Left 2, inserts "S" and
            ' keeps Right 17, so "NNNN…" becomes "NNSN…". Cases 1 and 20 give the same result the
            ' general formula would.
            Select Case Posizione
                Case 1
                    m_StringaTrattamento = Valore & Right(m_StringaTrattamento, 19)
                Case 20
                    m_StringaTrattamento = Left(m_StringaTrattamento, 19) & Valore
                Case Else
                    m_StringaTrattamento = Left(m_StringaTrattamento, Posizione - 1) & _
                            Valore & Right(m_StringaTrattamento, 20 - Posizione)
            End Select
        End Set
    End Property

    Public Property Fax() As String
        Get
            Fax = m_Fax
        End Get
        Set(ByVal Value As String)
            m_Fax = Value
        End Set
    End Property


    Public Property AlboTrasporto() As String
        Get
            AlboTrasporto = m_AlboTrasporto
        End Get
        Set(ByVal Value As String)
            m_AlboTrasporto = Value
        End Set
    End Property


    Public Property Email() As String
        Get
            Email = m_Email
        End Get
        Set(ByVal Value As String)
            m_Email = Value
        End Set
    End Property


    Public Property Riferimento() As Integer
        Get
            Riferimento = m_Riferimento
        End Get
        Set(ByVal Value As Integer)
            m_Riferimento = Value
        End Set
    End Property

    Private m_IsGiacenzaLocked As Boolean

    Public Property IsGiacenzaLocked() As Boolean
        Get
            IsGiacenzaLocked = m_IsGiacenzaLocked
        End Get
        Set(ByVal Value As Boolean)
            m_IsGiacenzaLocked = Value
        End Set
    End Property

    Private AutorizzazioniTrasportoLette As Boolean
    Private m_AutorizzazioniTrasporto As Collection = New Collection
    Public Property AutorizzazioniTrasporto() As Collection
        Get
            ' Lazy load: the query runs only on the first read and only if the collection is still
            ' empty, so a non-empty collection assigned through the setter is never merged with
            ' database rows. The flag stays True after an empty result, so a unit with no
            ' authorizations does not query again on later reads. The setter does not touch the
            ' flag.
            If Not AutorizzazioniTrasportoLette And m_AutorizzazioniTrasporto.Count = 0 Then
                Dim sql As String

                ' Rows are sorted first on IsScaduta, then on the authorization number; the
                ' storage, treatment and disposal queries omit NUMERO_AUTORIZZAZIONE and sort on
                ' expiry date after IsScaduta.
                sql = "SELECT * FROM AUTORIZZAZIONI WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " AND TIPO_AUTORIZZAZIONE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrasporto) & " ORDER BY IsScaduta DESC, NUMERO_AUTORIZZAZIONE, RIFERIMENTO_UNITA, Scadenza DESC, RIFERIMENTO DESC;"

                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        ''21.04.2017 - Aggiunto IsScaduta per le autorizzazioni
                        Dim autorizzazione As Autorizzazione = New Autorizzazione()
                        autorizzazione.LeggiDati(datidb)
                        ' Each authorization is keyed by its Riferimento so callers can fetch it
                        ' by key as well as by position; Collection.Add raises an error if two
                        ' rows produce the same key.
                        m_AutorizzazioniTrasporto.Add(autorizzazione, autorizzazione.Riferimento)
                        autorizzazione = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                datidb = Nothing
                AutorizzazioniTrasportoLette = True
            End If
            AutorizzazioniTrasporto = m_AutorizzazioniTrasporto
        End Get
        Set(ByVal Valore As Collection)
            m_AutorizzazioniTrasporto = Valore
        End Set
    End Property

    Private AutorizzazioniStoccaggioLette As Boolean
    Private m_AutorizzazioniStoccaggio As Collection = New Collection
    Public Property AutorizzazioniStoccaggio() As Collection
        Get
            ' Same lazy-load rule as AutorizzazioniTrasporto, filtered on the storage
            ' authorization type and sorted on IsScaduta, then Scadenza and RIFERIMENTO
            ' descending.
            If Not AutorizzazioniStoccaggioLette And m_AutorizzazioniStoccaggio.Count = 0 Then
                Dim sql As String

                sql = "SELECT * "
                sql = sql & "FROM AUTORIZZAZIONI "
                sql = sql & "WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " "
                sql = sql & "AND TIPO_AUTORIZZAZIONE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneStoccaggio) & " "
                sql = sql & "ORDER BY IsScaduta DESC, RIFERIMENTO_UNITA, Scadenza DESC, RIFERIMENTO DESC;"

                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        Dim autorizzazione As Autorizzazione = New Autorizzazione()
                        autorizzazione.LeggiDati(datidb)
                        m_AutorizzazioniStoccaggio.Add(autorizzazione, autorizzazione.Riferimento)
                        autorizzazione = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                datidb = Nothing
                AutorizzazioniStoccaggioLette = True
            End If
            AutorizzazioniStoccaggio = m_AutorizzazioniStoccaggio
        End Get
        Set(ByVal Valore As Collection)
            m_AutorizzazioniStoccaggio = Valore
        End Set
    End Property

    Private AutorizzazioniTrattamentoLette As Boolean
    Private m_AutorizzazioniTrattamento As Collection = New Collection
    Public Property AutorizzazioniTrattamento() As Collection
        Get
            ' Same lazy-load rule as AutorizzazioniTrasporto, filtered on the treatment
            ' authorization type.
            If Not AutorizzazioniTrattamentoLette And m_AutorizzazioniTrattamento.Count = 0 Then
                Dim sql As String

                sql = "SELECT * "
                sql = sql & "FROM AUTORIZZAZIONI "
                sql = sql & "WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " "
                sql = sql & "AND TIPO_AUTORIZZAZIONE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrattamento) & " "
                sql = sql & "ORDER BY IsScaduta DESC, RIFERIMENTO_UNITA, Scadenza DESC, RIFERIMENTO DESC;"

                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        Dim autorizzazione As Autorizzazione = New Autorizzazione()
                        autorizzazione.LeggiDati(datidb)
                        m_AutorizzazioniTrattamento.Add(autorizzazione, autorizzazione.Riferimento)
                        autorizzazione = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                datidb = Nothing
                AutorizzazioniTrattamentoLette = True
            End If
            AutorizzazioniTrattamento = m_AutorizzazioniTrattamento
        End Get
        Set(ByVal Valore As Collection)
            m_AutorizzazioniTrattamento = Valore
        End Set
    End Property

    Private AutorizzazioniSmaltimentoLette As Boolean
    Private m_AutorizzazioniSmaltimento As Collection = New Collection
    Public Property AutorizzazioniSmaltimento() As Collection
        Get
            ' Same lazy-load rule as AutorizzazioniTrasporto, filtered on the disposal
            ' authorization type.
            If Not AutorizzazioniSmaltimentoLette And m_AutorizzazioniSmaltimento.Count = 0 Then
                Dim sql As String

                sql = "SELECT * "
                sql = sql & "FROM AUTORIZZAZIONI "
                sql = sql & "WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " "
                sql = sql & "AND TIPO_AUTORIZZAZIONE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneSmaltimento) & " "
                sql = sql & "ORDER BY IsScaduta DESC, RIFERIMENTO_UNITA, Scadenza DESC, RIFERIMENTO DESC;"

                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        Dim autorizzazione As Autorizzazione = New Autorizzazione()
                        autorizzazione.LeggiDati(datidb)
                        m_AutorizzazioniSmaltimento.Add(autorizzazione, autorizzazione.Riferimento)
                        autorizzazione = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                datidb = Nothing
                AutorizzazioniSmaltimentoLette = True
            End If
            AutorizzazioniSmaltimento = m_AutorizzazioniSmaltimento
        End Get
        Set(ByVal Valore As Collection)
            m_AutorizzazioniSmaltimento = Valore
        End Set
    End Property

    Private ListaAutomezziLetta As Boolean
    Private m_ListaAutomezzi As Collection = New Collection
    Public Property ListaAutomezzi() As Collection
        Get
            ' Loaded lazily like the authorizations, but vehicles are added without a key, so
            ' items are reached only by position or enumeration, in plate order.
            If Not ListaAutomezziLetta And m_ListaAutomezzi.Count = 0 Then
                Dim sql As String

                sql = "SELECT * FROM AUTOMEZZI WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " ORDER BY TARGA, RIFERIMENTO_UNITA, RIFERIMENTO;"
                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        Dim automezzo As Automezzo = New Automezzo()
                        automezzo.LeggiDati(datidb)
                        m_ListaAutomezzi.Add(automezzo)
                        automezzo = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                ListaAutomezziLetta = True
            End If
            ListaAutomezzi = m_ListaAutomezzi
        End Get
        Set(ByVal Valore As Collection)
            m_ListaAutomezzi = Valore
        End Set
    End Property

    Private ListaAutistiLetta As Boolean
    Private m_ListaAutisti As Collection = New Collection
    Public Property ListaAutisti() As Collection
        Get
            ' Loaded lazily like the vehicles, without keys and in NOMINATIVO order.
            If Not ListaAutistiLetta And m_ListaAutisti.Count = 0 Then
                Dim sql As String

                sql = "SELECT * FROM AUTISTI WHERE RIFERIMENTO_UNITA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " ORDER BY NOMINATIVO, RIFERIMENTO_UNITA, RIFERIMENTO;"
                Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

                If Not datidb.EOF Then
                    Do
                        Dim autista As Autista = New Autista()
                        autista.LeggiDati(datidb)
                        m_ListaAutisti.Add(autista)
                        autista = Nothing
                        datidb.MoveNext()
                    Loop While Not datidb.EOF
                End If
                datidb.Close()
                ListaAutistiLetta = True
            End If
            ListaAutisti = m_ListaAutisti
        End Get
        Set(ByVal Valore As Collection)
            m_ListaAutisti = Valore
        End Set
    End Property

    ReadOnly Property ListaEsistenzeIniziali() As Collection
        Get
            ' Unlike the cached lists, this builds a fresh collection on every read. Rows are
            ' filtered on the unit and on the ANNO_COMP parameter as read at that moment, so
            ' changing the parameter changes the result. The parameter value is concatenated into
            ' the SQL as it is returned.
            Dim esistenza As EsistenzaMagazzino
            Dim ret As New Collection
            Dim sql As String
            sql = "SELECT * "
            sql = sql & "FROM ESISTENZE_INIZIALI "
            sql = sql & "WHERE UNITA_LOCALE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " "
            sql = sql & "AND   ANNO = " & VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP") & " "

            Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

            If Not datidb.EOF Then
                Do
                    esistenza = New EsistenzaMagazzino()
                    ' Only the unit, the waste code and the quantity are filled. Each read returns
                    ' new objects, so edits to them do not affect later reads.
                    esistenza.UnitàLocale = m_Riferimento
                    esistenza.Rifiuto = datidb.Fields("[RIFIUTO]").Value
                    esistenza.Esistenza = datidb.Fields("[QUANTITA]").Value
                    ret.Add(esistenza)
                    esistenza = Nothing
                    datidb.MoveNext()
                Loop While Not datidb.EOF
            End If
            datidb.Close()
            ListaEsistenzeIniziali = ret
            ret = Nothing
        End Get
    End Property

    ''Variabili e Property aggiunto introdotti con Sistri

    Public Property ID_TipologiaImpianto() As Integer
        Get
            Return m_ID_TipologiaImpianto
        End Get
        Set(ByVal value As Integer)
            m_ID_TipologiaImpianto = value
        End Set
    End Property

    Public Property CapacitaAutMax() As Decimal
        Get
            Return m_CapacitaAutMax
        End Get
        Set(ByVal value As Decimal)
            m_CapacitaAutMax = value
        End Set
    End Property

    Public Property CapacitaAutRifPericolosi() As Decimal
        Get
            Return m_CapacitaAutRifPericolosi
        End Get
        Set(ByVal value As Decimal)
            m_CapacitaAutRifPericolosi = value
        End Set
    End Property

    Public Property CapacitaAutRifNonPericolosi() As Decimal
        Get
            Return m_CapacitaAutRifNonPericolosi
        End Get
        Set(ByVal value As Decimal)
            m_CapacitaAutRifNonPericolosi = value
        End Set
    End Property

    ''' <summary>
    ''' Legge i dati dell'unità locale dal database e restituisce un valore indicante se l'unità stessa è presente nel database
    ''' nelle tabelle delle unità locali.
    ''' </summary>
    Function Esiste() As Boolean
        ' When the key is found, LeggiDati loads the row together with the contacts and all lazy
        ' collections, and True is returned. When it is missing, the fields keep whatever values
        ' they had.
        Dim sql As String
        sql = "SELECT * FROM UNITA_LOCALI WHERE RIFERIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & ";"
        Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        If datidb.EOF Then
            Esiste = False
        Else
            LeggiDati(datidb)
            LoadPersoneDaContattare()
            Esiste = True
        End If
        datidb.Close()
        datidb = Nothing
    End Function

    Sub Cancella()
        Dim datidb As DAO.Recordset
        ' Seek works only on a table-type recordset with an active index, so the table is opened
        ' directly and PrimaryKey is selected before seeking m_Riferimento. Only the UNITA_LOCALI
        ' row is removed here; authorizations, vehicles, drivers and contacts stay in their own
        ' tables.
        datidb = VariabiliCostanti.FunzioniDatabase.ApriTabella("UNITA_LOCALI")
        datidb.Index = "PrimaryKey"
        datidb.Seek("=", m_Riferimento)
        datidb.Delete()
        datidb.Close()
    End Sub
    Sub Inserisci()
        ' New() leaves m_Riferimento at 0, so a caller must set -1 to have a key allocated;
        ' otherwise the current value is written as the key. Example: CUNITA holding 41 gives the
        ' new key 42, and 42 is written back to the parameter.
        If m_Riferimento = -1 Then
            m_Riferimento = VariabiliCostanti.FunzioniParametri.LeggiParametro("CUNITA")
            m_Riferimento = m_Riferimento + 1
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CUNITA", m_Riferimento)
        End If
        ' DBEngine.Idle lets the DAO engine finish pending background work and refresh its read
        ' locks before the table is opened for the insert.
        UpgradeSupport.DAODBEngine_definst.Idle()
        Dim datidb As DAO.Recordset
        datidb = VariabiliCostanti.FunzioniDatabase.ApriTabella("UNITA_LOCALI")
        datidb.Index = "PrimaryKey"
        ' AddNew stages a new row; nothing reaches the table until Update below.
        datidb.AddNew()
        datidb.Fields("[RIFERIMENTO]").Value = m_Riferimento
        datidb.Fields("[AZIENDA]").Value = m_Azienda
        datidb.Fields("[TIPO_ATTIVITA]").Value = m_TipoAttività
        ' The name is cut to 50 characters after ScriviStringa has processed it; the other strings
        ' are written without truncation.
        datidb.Fields("[NOME_INSEDIAMENTO]").Value = Left(VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NomeInsediamento), 50)
        datidb.Fields("[INDIRIZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Indirizzo)
        datidb.Fields("[NUMERO_CIVICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NumeroCivico)
        datidb.Fields("[CAP]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CAP)
        datidb.Fields("[COMUNE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Comune)
        datidb.Fields("[PROVINCIA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Provincia)
        datidb.Fields("[ISTAT_COMUNE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_ISTATComune)
        datidb.Fields("[NAZIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Nazione)
        datidb.Fields("[TELEFONO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Telefono)
        datidb.Fields("[FAX]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Fax)
        datidb.Fields("[ALBO_TRASPORTO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_AlboTrasporto)
        datidb.Fields("[EMAIL]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Email)
        datidb.Fields("[TEMPORANEO]").Value = m_Temporaneo
        datidb.Fields("[PREFERITA]").Value = m_Preferita
        datidb.Fields("[TIPI_TRATTAMENTO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_StringaTrattamento)
        datidb.Fields("[CODICE_SMALTIMENTO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CodiceSmaltimento)
        datidb.Fields("[CODICE_RECUPERO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CodiceRecupero)
        datidb.Fields("[CATEGORIA_DISCARICA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CategoriaDiscarica)
        datidb.Fields("[CAPACITA_MASSIMA]").Value = m_CapacitàMassima
        datidb.Fields("[NOTE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Note)
        datidb.Fields("[NUMERO_REGISTRO]").Value = m_NumeroRegistro
        datidb.Fields("[IsCessata]").Value = m_IsCessata

        'Dati inseriti per la gestione di SISTRI
        datidb.Fields("[ID_TipologiaImpianto]").Value = m_ID_TipologiaImpianto
        datidb.Fields("[CapacitaAutMax]").Value = m_CapacitaAutMax
        datidb.Fields("[CapacitaAutRifPericolosi]").Value = m_CapacitaAutRifPericolosi
        datidb.Fields("[CapacitaAutRifNonPericolosi]").Value = m_CapacitaAutRifNonPericolosi
        ' Written as held in memory; LeggiDati turns a stored 0 back into 1 when the row is read.
        datidb.Fields("[CodiceEsenzioneIVA]").Value = m_CodiceEsenzioneIVA
        datidb.Fields("[TipologiaProduttore]").Value = m_idTipoProduttore
        datidb.Fields("[StampaRegistro]").Value = m_StampaRegistro
        datidb.Fields("[RemindStampaRegistro]").Value = m_RemindStampaRegistro
        datidb.Fields("[IsGiacenzaLocked]").Value = m_IsGiacenzaLocked
        datidb.Update()
        datidb.Close()
        ' Contacts are saved after the unit row, so they receive the final m_Riferimento,
        ' including a key allocated above.
        SavePersoneDaContattare()
    End Sub

    ''' <summary>
    ''' Aggiorna il valore del numero registro e il nome dell'utente
    ''' </summary>
    ''' <returns>true</returns>
    Public Function AggiornaNumeroRegistro() As Boolean
        ' Delegates to the shared overload with this unit's key and its in-memory register number.
        Return AggiornaNumeroRegistro(m_Riferimento, m_NumeroRegistro)
    End Function

    ''' <summary>
    ''' Aggiorna il valore del numero registro e il nome dell'utente
    ''' </summary>
    ''' <param name="idUL">L'ID dell'unità locale</param>
    ''' <param name="numRegistro">il numero Registro da aggiornare</param>
    ''' <returns>true</returns>
    Public Shared Function AggiornaNumeroRegistro(ByVal idUL As Integer, ByVal numRegistro As Integer) As Boolean
        ' On any error control jumps to errore, which passes the error to GestioneErrore and
        ' leaves the default False as the result. True is set only after FineTransazione has run.
        ' Only NUMERO_REGISTRO is changed; the rest of the row is left as stored.
        On Error GoTo errore
        VariabiliCostanti.FunzioniDatabase.InizioTransazione()
        Dim datidb As DAO.Recordset
        datidb = VariabiliCostanti.FunzioniDatabase.ApriTabella("UNITA_LOCALI")
        datidb.Index = "PrimaryKey"
        datidb.Seek("=", idUL)
        datidb.Edit()
        datidb.Fields("[NUMERO_REGISTRO]").Value = numRegistro
        datidb.Update()
        datidb.Close()
        VariabiliCostanti.FunzioniDatabase.FineTransazione()
        AggiornaNumeroRegistro = True
        On Error GoTo 0
        Exit Function
errore:
        VariabiliCostanti.FunzioniDatabase.GestioneErrore()
        Exit Function
    End Function

    ''' <summary>
    '''   Legge dalla tabella le caratteristiche dell'Unità Locale
    ''' </summary>
    ''' <param name="DATIDB"></param>
    Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        ' The recordset must already be positioned on a UNITA_LOCALI row. Strings pass through
        ' LeggiStringa, the SISTRI columns through the null2 helpers, and the other numbers and
        ' booleans are read straight from Value.
        m_Riferimento = DATIDB.Fields("[RIFERIMENTO]").Value
        m_Azienda = DATIDB.Fields("[AZIENDA]").Value
        m_TipoAttività = DATIDB.Fields("[TIPO_ATTIVITA]").Value

        m_NomeInsediamento = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOME_INSEDIAMENTO]"))
        m_Indirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[INDIRIZZO]"))
        m_NumeroCivico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_CIVICO]"))
        m_CAP = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CAP]"))
        m_Comune = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[COMUNE]"))
        m_Provincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[PROVINCIA]"))
        m_ISTATComune = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[ISTAT_COMUNE]"))
        m_Nazione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NAZIONE]"))
        m_Telefono = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TELEFONO]"))
        m_Fax = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[FAX]"))
        m_AlboTrasporto = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[ALBO_TRASPORTO]"))
        m_Email = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[EMAIL]"))
        m_StringaTrattamento = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TIPI_TRATTAMENTO]"))
        m_CodiceSmaltimento = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_SMALTIMENTO]"))
        m_CodiceRecupero = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_RECUPERO]"))
        m_CategoriaDiscarica = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CATEGORIA_DISCARICA]"))

        m_CapacitàMassima = DATIDB.Fields("[CAPACITA_MASSIMA]").Value
        m_Note = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOTE]"))
        m_NumeroRegistro = DATIDB.Fields("[NUMERO_REGISTRO]").Value
        m_Temporaneo = DATIDB.Fields("[TEMPORANEO]").Value
        m_Preferita = DATIDB.Fields("[PREFERITA]").Value
        m_IsCessata = DATIDB.Fields("[IsCessata]").Value
        'Dati di interesse per SISTRI
        m_ID_TipologiaImpianto = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[ID_TipologiaImpianto]"))
        m_CapacitaAutMax = VariabiliCostanti.FunzioniArchivi.null2Decimal(DATIDB.Fields("[CapacitaAutMax]"))
        m_CapacitaAutRifPericolosi = VariabiliCostanti.FunzioniArchivi.null2Decimal(DATIDB.Fields("[CapacitaAutRifPericolosi]"))
        m_CapacitaAutRifNonPericolosi = VariabiliCostanti.FunzioniArchivi.null2Decimal(DATIDB.Fields("[CapacitaAutRifNonPericolosi]"))
        m_CodiceEsenzioneIVA = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[CodiceEsenzioneIVA]"))
        ' A stored 0 becomes 1, so a unit saved without an exemption code reads back with code 1.
        If m_CodiceEsenzioneIVA = 0 Then m_CodiceEsenzioneIVA = 1
        m_idTipoProduttore = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[TipologiaProduttore]"))
        m_StampaRegistro = DATIDB.Fields("[StampaRegistro]").Value
        m_RemindStampaRegistro = DATIDB.Fields("[RemindStampaRegistro]").Value

        ' Rebuilds the contact list for the key just read, discarding any contacts held in memory.
        LoadPersoneDaContattare()

        m_IsGiacenzaLocked = DATIDB.Fields("[IsGiacenzaLocked]").Value

        ' Reading each lazy property makes its query run now, while m_Riferimento holds the loaded
        ' key. The getters skip loading once their flag is set or their collection is non-empty,
        ' so calling LeggiDati again on the same object with another row keeps the first unit's
        ' collections.
        Dim forzalettura As Object
        forzalettura = AutorizzazioniSmaltimento
        forzalettura = AutorizzazioniStoccaggio
        forzalettura = AutorizzazioniTrasporto
        forzalettura = AutorizzazioniTrattamento
        forzalettura = ListaAutisti
        forzalettura = ListaAutomezzi

    End Sub

    Private Sub Class_Initialize_Renamed()
        ' Twenty "N" let TipoTrattamento address positions 1 to 20 on a new unit; LeggiDati
        ' replaces the string with the stored text.
        m_StringaTrattamento = New String("N", 20) 'imposto la stringa dei trattamenti
        AutorizzazioniTrasportoLette = False
        AutorizzazioniStoccaggioLette = False
        AutorizzazioniTrattamentoLette = False
        AutorizzazioniSmaltimentoLette = False
        ListaAutomezziLetta = False
        ListaAutistiLetta = False
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()

        ' Starts with an empty contact list, so callers and SavePersoneDaContattare can enumerate
        ' it on a unit that was never loaded.
        m_PersoneDaContattare = New List(Of Persona)()

    End Sub

    Public Sub New(idUnitaLocale As Integer)
        MyBase.New()
        Class_Initialize_Renamed()

        m_PersoneDaContattare = New List(Of Persona)()
        ' The key is set before Esiste, so the lookup and every lazy query use it. The Boolean
        ' result is discarded, so an unknown id gives an object with default values apart from its
        ' key.
        m_Riferimento = idUnitaLocale
        Esiste()
    End Sub

    Private Sub Class_Terminate_Renamed()
        ' Drops the references to the six cached collections.
        m_AutorizzazioniTrasporto = Nothing
        m_AutorizzazioniStoccaggio = Nothing
        m_AutorizzazioniTrattamento = Nothing
        m_AutorizzazioniSmaltimento = Nothing
        m_ListaAutomezzi = Nothing
        m_ListaAutisti = Nothing
    End Sub

    ''' <summary>
    ''' Decodifica codice tipo attività
    ''' </summary>
    ''' <param name="idTipoAttivita">
    ''' 0 - AttivitàProduttore
    ''' 1 - AttivitàTrasporto
    ''' 2 - AttivitàStoccaggio
    ''' 3 - AttivitàTrattamento
    ''' 4 - AttivitàSmaltimento
    ''' 5 - AttivitàIntermediario
    ''' </param>
    ''' <returns>Testo descrittivo</returns>
    ''' <remarks>2/05/2016 - Aggiunta per unificare la decodifica in diversi punti del programma</remarks>
    Public Shared Function DecodificaTipoAttivita(ByVal idTipoAttivita As Short) As String
        ' Shared form of the TipoAttivitaDecodificata mapping, for callers that hold only the
        ' stored number: 3 gives "Trattamento", and 7 gives the question-mark placeholder.
        Select Case idTipoAttivita
            Case 0
                DecodificaTipoAttivita = "Produttore"
            Case 1
                DecodificaTipoAttivita = "Trasporto"
            Case 2
                DecodificaTipoAttivita = "Stoccaggio"
            Case 3
                DecodificaTipoAttivita = "Trattamento"
            Case 4
                DecodificaTipoAttivita = "Smaltimento"
            Case 5
                DecodificaTipoAttivita = "Intermediario"
            Case Else
                DecodificaTipoAttivita = "????????"
        End Select
    End Function

    ''' <summary>
    ''' Verifica la presenza di un contratto valido a una certa data
    ''' </summary>
    ''' <param name="idULTitolareContratto"></param>
    ''' <param name="startDate"></param>
    ''' <param name="endDate"></param>
    ''' <remarks>07/03/2017 - Aggiunta</remarks>
    Public Function HasValidContract(ByVal idULTitolareContratto As Integer,
                                     ByVal startDate As Date,
                                     ByVal endDate As Date) As Boolean

        ' Any exception from the lookup becomes False, so False means either that no covering
        ' contract exists or that the query failed.
        Try
            HasValidContract = GetContractID(idULTitolareContratto, startDate, endDate) > 0
        Catch
            HasValidContract = False
        End Try

    End Function

    ''' <summary>
    ''' Ricava l'id del contratto valido a una certa data
    ''' </summary>
    ''' <param name="idULTitolareContratto">ID dell'unitàlocali cui appartiene il contratto</param>
    ''' <param name="startDate">data di riferimento</param>
    ''' <param name="endDate"></param>
    ''' <returns>Id del contratto indicato o 0 se non trovato</returns>
    Public Function GetContractID(ByVal idULTitolareContratto As Integer,
                                 ByVal startDate As Date,
                                 ByVal endDate As Date) As Integer
        ' 0 is the not-found result, so HasValidContract treats only positive ids as a valid
        ' contract.
        GetContractID = 0
        ' A contract matches when its titular unit is idULTitolareContratto, its counterparty is
        ' this unit, and both dates fall between Data_Contratto and an end date. The end date is
        ' DataChiusura when set, else Data_Scadenza when set, else the current moment. An open
        ' contract with neither date therefore covers any period from its start up to now, while a
        ' contract closed before endDate does not match.
        Dim sqlQuery As String = "SELECT ID_Contratto, Aliquota_IVA FROM Contratti_T " _
            & "WHERE ID_UnitaLocaleTitolare = {0}" _
            & " AND ID_Unita_Locale = {1} " _
            & " AND ( #{2}# >= Data_Contratto AND #{2}# <= iif(Data_Scadenza is null, iif(DataChiusura is null, now, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) ) ) " _
            & " AND ( #{3}# >= Data_Contratto AND #{3}# <= iif(Data_Scadenza is null, iif(DataChiusura is null, now, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) ) ) "

        ' Only the date part of startDate and endDate is used; it is written year, month, day
        ' inside the # delimiters of the Access date literals.
        sqlQuery = String.Format(sqlQuery, idULTitolareContratto, Me.Riferimento, startDate.ToString("yyyy/MM/dd"), endDate.ToString("yyyy/MM/dd"))

        Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlQuery)

        If Not datidb.EOF Then
            ' The query has no ORDER BY, so when several contracts match, the id returned is that
            ' of the first row the engine yields.
            GetContractID = datidb.Fields("ID_Contratto").Value
        End If
        datidb.Close()

    End Function

    ''' <summary>
    ''' Ricava la tipologia di attività di un'unità locale
    ''' </summary>
    ''' <param name="idUL"></param>
    Public Shared Function GetTipologiaAttivita(ByVal idUL As Integer) As UnitàLocale.TipologiaAttività

        ' The unit must exist, since the field is read from the first row without a prior test.
        Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery("Select TIPO_Attivita from UNITA_LOCALI where RIFERIMENTO = " & idUL)

        ' Enum.Parse receives the stored number as text and accepts numeric strings, so a stored 2
        ' becomes AttivitàStoccaggio.
        Dim tipo As UnitàLocale.TipologiaAttività = DirectCast([Enum].Parse(GetType(UnitàLocale.TipologiaAttività), rs.Fields("TIPO_Attivita").Value), UnitàLocale.TipologiaAttività)
        rs.Close()
        Return tipo

    End Function

    ''' <summary>
    ''' Ritorna una stinga esplicativa per descrivere l'Unità Locale di ogni azienda
    ''' </summary>
    ''' <param name="specificaTipoAttività">Se True, include nella stringa ritornata anche il tipo attività</param>
    ''' <returns>La stringa descrittiva</returns>
    Friend Function GetDescription(ByVal specificaTipoAttività As Boolean) As String
        Dim FormattazioneStringa As String = "{0} - {1} {2} - {3} {4} ({5})"
        Dim FormStringaTipoAttività As String = "{0} ({1}) - {2} {3} - {4} {5} ({6})"
        ' The Azienda is constructed before the m_Azienda = 0 test, so it is built even when the
        ' result will be empty. With the activity type the result looks like "Name (Trasporto) -
        ' Street 12 - 00100 Town (PR)"; without it, the parenthesised type after the name is left
        ' out.
        Dim Azienda As New Azienda(m_Azienda)
        If m_Azienda = 0 Then
            GetDescription = String.Empty
        ElseIf specificaTipoAttività Then
            GetDescription = String.Format(FormStringaTipoAttività, Azienda.RagioneSociale, TipoAttivitaDecodificata, m_Indirizzo, m_NumeroCivico, m_CAP, m_Comune, m_Provincia)
        Else
            GetDescription = String.Format(FormattazioneStringa, Azienda.RagioneSociale, m_Indirizzo, m_NumeroCivico, m_CAP, m_Comune, m_Provincia)
        End If
    End Function

    ''' <summary>
    ''' Ritorna una stinga esplicativa per descrivere l'Unità Locale o l'Ubicazione di ogni azienda
    ''' </summary>
    ''' <returns>La stringa descrittiva</returns>
    ''' <remarks>Per retrocompatibilità</remarks>
    Public ReadOnly Property NomeInsediamentoExt() As String
        Get
            ' Despite the name, this returns the company-based description from
            ' GetDescription(False), not m_NomeInsediamento.
            Return GetDescription(False)
        End Get
    End Property

    Friend Function GetFullAddress() As String
        Dim FormattazioneStringa As String = "{0} {1} - {2} {3} ({4})"
        ' Uses the same address layout as GetDescription but without the company name, and is also
        ' empty when m_Azienda is 0, even if the address fields are filled.
        If m_Azienda = 0 Then
            GetFullAddress = String.Empty
        Else
            GetFullAddress = String.Format(FormattazioneStringa, m_Indirizzo, m_NumeroCivico, m_CAP, m_Comune, m_Provincia)
        End If
    End Function

    Public Property PersoneDaContattare() As List(Of Persona)
        Get
            Return m_PersoneDaContattare
        End Get
        Set(ByVal value As List(Of Persona))
            m_PersoneDaContattare = value
        End Set
    End Property

    Private Sub LoadPersoneDaContattare()
        ' A new list replaces the old one, so any list a caller obtained earlier through
        ' PersoneDaContattare is no longer the unit's list.
        m_PersoneDaContattare = New List(Of Persona)()

        ' Contacts come back sorted by surname, then by first name.
        Dim sql = "SELECT * FROM tPersoneDaContattare WHERE idUL = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Riferimento) & " ORDER BY Cognome, Nome;"
        Dim datidb As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        If Not datidb.EOF Then
            Do
                Dim persona As Persona = New Persona()
                persona.ID = datidb.Fields("ID").Value
                ' idUL is taken from the unit's key rather than from the row.
                persona.idUL = m_Riferimento
                persona.Nome = datidb.Fields("Nome").Value
                persona.Cognome = datidb.Fields("Cognome").Value
                persona.Ruolo = datidb.Fields("Ruolo").Value

                m_PersoneDaContattare.Add(persona)
                persona = Nothing
                datidb.MoveNext()
            Loop While Not datidb.EOF
        End If
        datidb.Close()
    End Sub

    Private Sub SavePersoneDaContattare()
        ' The PersoneDaContattare setter accepts Nothing, hence this guard.
        If PersoneDaContattare Is Nothing Then Exit Sub

        For Each persona As Persona In PersoneDaContattare
            ' idUL is set before each Save so that contacts of a newly inserted unit carry the key
            ' just allocated in Inserisci; Save is called for every person in the list.
            persona.idUL = Riferimento
            persona.Save()
        Next
    End Sub
End Class
