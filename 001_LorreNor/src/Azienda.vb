' Holds one company (azienda) record from the AZIENDE table together with a lazily loaded
' collection of its local sites from UNITA_LOCALI. Loading goes New(id) or aa, then Esiste, which
' runs a joined query and hands the row to LeggiDati to fill every field. Saving goes through
' Aggiorna, which validates the fields, writes the AZIENDE row, deletes the stored sites with
' their authorizations, vehicles and drivers, and re-inserts the sites held in memory, all inside
' one transaction. The key m_Azienda and the site cache (m_ListaUnitàLocali with its
' UnitàLocaliLette flag) are the state every method shares. The site collection must therefore be
' filled before Aggiorna runs an insert or a modify.
Imports LorreNor.Logger

Friend Class Azienda

    ''' <summary>
    ''' Key of the AZIENDE row. Every query here filters on it, Aggiorna seeks it on the PrimaryKey
    ''' index, and on Inserimento it is overwritten with the next counter value. Because it is a
    ''' Short, any value above 32767 cannot be held, and assigning one raises an overflow error.
    ''' </summary>
    Private m_Azienda As Short
    Private m_RagioneSociale As String
    Private m_Indirizzo As String
    Private m_NumeroCivico As String
    Private m_CAP As String
    Private m_Comune As String
    Private m_Provincia As String
    Private m_Nazione As String
    Private m_Telefono As String
    Private m_Fax As String
    Private m_CodiceFiscale As String
    Private m_PartitaIVA As String
    Private m_IscrizioneRegistroImprese As String
    ''' <summary>
    ''' LeggiDati fills both this and m_IstatAttivita from the same CODICE_ATTIVITA column. Aggiorna
    ''' writes that column from each of them in turn, so the value actually stored is
    ''' m_IstatAttivita.
    ''' </summary>
    Private m_CodiceAttività As String
    Private m_IscrizioneRegistroSmaltitori As String
    ''' <summary>
    ''' Kept as text. Aggiorna converts a non-empty value with CDate, so it must be a date string
    ''' the current culture accepts. An empty or Nothing value is written as database Null.
    ''' </summary>
    Private m_DataAutorizzazione As String
    Private m_TotaleAddetti As Short
    ''' <summary>
    ''' When Mud is True, Aggiorna requires this to be non-blank and numeric. In every other case a
    ''' blank value is replaced by "0" before saving.
    ''' </summary>
    Private m_IstatAttivita As String
    ''' <summary>
    ''' Turns on the extra mandatory checks in Aggiorna: the staff total, a numeric ISTAT code, the
    ''' REA number, the owner's and legal representative's names, and non-negative months.
    ''' </summary>
    Private m_MUD As Boolean
    ''' <summary>
    ''' Starts at 0, which matches neither TipologiaAzienda member, until it is set or read from
    ''' TIPO_AZIENDA.
    ''' </summary>
    Private m_TipoAzienda As TipologiaAzienda
    Private m_AddettiUtenzeOrdinarie As Short
    Private m_AddettiUtenzeDiverse As Short
    Private m_TitolareCognome As String
    Private m_TitolareNome As String
    Private m_TitolareIndirizzo As String
    Private m_TitolareNumeroCivico As String
    Private m_TitolareCap As String
    Private m_TitolareComuneResidenza As String
    Private m_TitolareProvincia As String
    Private m_TitolareNazionalità As String
    Private m_TitolareTelefono As String
    Private m_TitolareFax As String
    Private m_RappresentanteCognome As String
    Private m_RappresentanteNome As String
    Private m_RappresentanteIndirizzo As String
    Private m_RappresentanteNumeroCivico As String
    Private m_RappresentanteCap As String
    Private m_RappresentanteComuneResidenza As String
    Private m_RappresentanteProvincia As String
    Private m_RappresentanteNazionalità As String
    Private m_RappresentanteTelefono As String
    Private m_RappresentanteFax As String
    Private m_Note As String
    Private m_AutoCalc As Boolean
    ''' <summary>
    ''' Only LeggiDati fills this, from the ST_REG alias of the joined UNITA_LOCALI.StampaRegistro.
    ''' It has no setter, but Aggiorna writes it back to the ST_REG field of the AZIENDE row.
    ''' </summary>
    Private m_StampaReg As Boolean
    Private m_Cessata As Boolean
    ''' <summary>
    ''' Aggiorna rejects only negative values, and only when Mud is True, so 0 passes.
    ''' </summary>
    Private m_MesiAttivita As Integer
    Private m_IBAN As String
    Private m_Email As String
    Private m_PEC As String

    ''' <summary>
    ''' Set to True after a database load of the sites, so that a company with no sites is not
    ''' queried again on every access. Nothing resets it, so a later assignment through the setter
    ''' never causes a reload.
    ''' </summary>
    Private UnitàLocaliLette As Boolean
    ''' <summary>
    ''' Cache of UnitàLocale objects used by ListaUnitàLocali, GetListaUnitaLocali, GetUnitaLocali
    ''' and Aggiorna. Aggiorna treats its first element, Item(1), as the principal site and
    ''' re-inserts every element on save.
    ''' </summary>
    Private m_ListaUnitàLocali As New Collection

    Private m_CommCognome As String
    Private m_CommNome As String
    Private m_CommIndirizzo As String
    Private m_CommCivico As String
    Private m_CommCAP As String
    Private m_CommComune As String
    Private m_CommProvincia As String
    Private m_CommNazionalita As String
    Private m_CommTelefono As String
    Private m_CommFax As String


    Public Property MesiAttivita() As Integer
        Get
            MesiAttivita = m_MesiAttivita
        End Get
        Set(value As Integer)
            m_MesiAttivita = value
        End Set
    End Property
    Public Property RagioneSociale() As String
        Get
            RagioneSociale = m_RagioneSociale
        End Get
        Set(ByVal Value As String)
            m_RagioneSociale = Value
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
    Public Property Fax() As String
        Get
            Fax = m_Fax
        End Get
        Set(ByVal Value As String)
            m_Fax = Value
        End Set
    End Property
    Public Property CodiceFiscale() As String
        Get
            CodiceFiscale = m_CodiceFiscale
        End Get
        Set(ByVal Value As String)
            m_CodiceFiscale = Value
        End Set
    End Property
    Public Property PartitaIVA() As String
        Get
            PartitaIVA = m_PartitaIVA
        End Get
        Set(ByVal Value As String)
            m_PartitaIVA = Value
        End Set
    End Property
    Public Property IscrizioneRegistroImprese() As String
        Get
            IscrizioneRegistroImprese = m_IscrizioneRegistroImprese
        End Get
        Set(ByVal Value As String)
            m_IscrizioneRegistroImprese = Value
        End Set
    End Property
    Public Property CodiceAttività() As String
        Get
            CodiceAttività = m_CodiceAttività
        End Get
        Set(ByVal Value As String)
            m_CodiceAttività = Value
        End Set
    End Property
    Public Property IscrizioneRegistroSmaltitori() As String
        Get
            IscrizioneRegistroSmaltitori = m_IscrizioneRegistroSmaltitori
        End Get
        Set(ByVal Value As String)
            m_IscrizioneRegistroSmaltitori = Value
        End Set
    End Property
    Public Property DataAutorizzazione() As String
        Get
            DataAutorizzazione = m_DataAutorizzazione
        End Get
        Set(ByVal Value As String)
            m_DataAutorizzazione = Value
        End Set
    End Property
    ''' <summary>
    ''' A value of zero makes Aggiorna refuse the save when Mud is True.
    ''' </summary>
    Public Property TotaleAddetti() As Short
        Get
            TotaleAddetti = m_TotaleAddetti
        End Get
        Set(ByVal Value As Short)
            m_TotaleAddetti = Value
        End Set
    End Property
    Public Property IstatAttivita() As String
        Get
            IstatAttivita = m_IstatAttivita
        End Get
        Set(ByVal Value As String)
            m_IstatAttivita = Value
        End Set
    End Property
    Public Property Mud() As Boolean
        Get
            Mud = m_MUD
        End Get
        Set(ByVal Value As Boolean)
            m_MUD = Value
        End Set
    End Property
    Public Property AutoCalc() As Boolean
        Get
            AutoCalc = m_AutoCalc
        End Get
        Set(ByVal Value As Boolean)
            m_AutoCalc = Value
        End Set
    End Property
    ''' <summary>
    ''' Reflects the site row that Esiste's TOP 1 join happened to return. It is False when the
    ''' company has no sites or the stored value does not parse as a Boolean.
    ''' </summary>
    ReadOnly Property StampaReg() As Boolean
        Get
            StampaReg = m_StampaReg
        End Get
    End Property

    Public Property Cessata() As Boolean
        Get
            Cessata = m_Cessata
        End Get
        Set(ByVal Value As Boolean)
            m_Cessata = Value
        End Set
    End Property


    ''' <summary>
    ''' LeggiDati assigns TIPO_AZIENDA straight into this enum without checking the value, so
    ''' numbers other than 1 and 2 can still appear.
    ''' </summary>
    Public Enum TipologiaAzienda
        TipoAziendaPrivata = 1
        TipoComune = 2
    End Enum

    Public Property TipoAzienda() As TipologiaAzienda
        Get
            TipoAzienda = m_TipoAzienda
        End Get
        Set(ByVal Value As TipologiaAzienda)
            m_TipoAzienda = Value
        End Set
    End Property

    Public Property AddettiUtenzeOrdinarie() As Short
        Get
            AddettiUtenzeOrdinarie = m_AddettiUtenzeOrdinarie
        End Get
        Set(ByVal Value As Short)
            m_AddettiUtenzeOrdinarie = Value
        End Set
    End Property
    Public Property AddettiUtenzeDiverse() As Short
        Get
            AddettiUtenzeDiverse = m_AddettiUtenzeDiverse
        End Get
        Set(ByVal Value As Short)
            m_AddettiUtenzeDiverse = Value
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
    Public Property TitolareCognome() As String
        Get
            TitolareCognome = m_TitolareCognome
        End Get
        Set(ByVal Value As String)
            m_TitolareCognome = Value
        End Set
    End Property
    Public Property TitolareNome() As String
        Get
            TitolareNome = m_TitolareNome
        End Get
        Set(ByVal Value As String)
            m_TitolareNome = Value
        End Set
    End Property
    Public Property TitolareIndirizzo() As String
        Get
            TitolareIndirizzo = m_TitolareIndirizzo
        End Get
        Set(ByVal Value As String)
            m_TitolareIndirizzo = Value
        End Set
    End Property
    Public Property TitolareNumeroCivico() As String
        Get
            TitolareNumeroCivico = m_TitolareNumeroCivico
        End Get
        Set(ByVal Value As String)
            m_TitolareNumeroCivico = Value
        End Set
    End Property
    Public Property TitolareCap() As String
        Get
            TitolareCap = m_TitolareCap
        End Get
        Set(ByVal Value As String)
            m_TitolareCap = Value
        End Set
    End Property
    Public Property TitolareComuneResidenza() As String
        Get
            TitolareComuneResidenza = m_TitolareComuneResidenza
        End Get
        Set(ByVal Value As String)
            m_TitolareComuneResidenza = Value
        End Set
    End Property
    Public Property TitolareProvincia() As String
        Get
            TitolareProvincia = m_TitolareProvincia
        End Get
        Set(ByVal Value As String)
            m_TitolareProvincia = Value
        End Set
    End Property
    Public Property TitolareNazionalità() As String
        Get
            TitolareNazionalità = m_TitolareNazionalità
        End Get
        Set(ByVal Value As String)
            m_TitolareNazionalità = Value
        End Set
    End Property
    Public Property TitolareTelefono() As String
        Get
            TitolareTelefono = m_TitolareTelefono
        End Get
        Set(ByVal Value As String)
            m_TitolareTelefono = Value
        End Set
    End Property
    Public Property TitolareFax() As String
        Get
            TitolareFax = m_TitolareFax
        End Get
        Set(ByVal Value As String)
            m_TitolareFax = Value
        End Set
    End Property
    Public Property RappresentanteCognome() As String
        Get
            RappresentanteCognome = m_RappresentanteCognome
        End Get
        Set(ByVal Value As String)
            m_RappresentanteCognome = Value
        End Set
    End Property
    Public Property RappresentanteNome() As String
        Get
            RappresentanteNome = m_RappresentanteNome
        End Get
        Set(ByVal Value As String)
            m_RappresentanteNome = Value
        End Set
    End Property
    Public Property RappresentanteIndirizzo() As String
        Get
            RappresentanteIndirizzo = m_RappresentanteIndirizzo
        End Get
        Set(ByVal Value As String)
            m_RappresentanteIndirizzo = Value
        End Set
    End Property
    Public Property RappresentanteNumeroCivico() As String
        Get
            RappresentanteNumeroCivico = m_RappresentanteNumeroCivico
        End Get
        Set(ByVal Value As String)
            m_RappresentanteNumeroCivico = Value
        End Set
    End Property
    Public Property RappresentanteCap() As String
        Get
            RappresentanteCap = m_RappresentanteCap
        End Get
        Set(ByVal Value As String)
            m_RappresentanteCap = Value
        End Set
    End Property
    Public Property RappresentanteComuneResidenza() As String
        Get
            RappresentanteComuneResidenza = m_RappresentanteComuneResidenza
        End Get
        Set(ByVal Value As String)
            m_RappresentanteComuneResidenza = Value
        End Set
    End Property
    Public Property RappresentanteProvincia() As String
        Get
            RappresentanteProvincia = m_RappresentanteProvincia
        End Get
        Set(ByVal Value As String)
            m_RappresentanteProvincia = Value
        End Set
    End Property
    Public Property RappresentanteNazionalità() As String
        Get
            RappresentanteNazionalità = m_RappresentanteNazionalità
        End Get
        Set(ByVal Value As String)
            m_RappresentanteNazionalità = Value
        End Set
    End Property
    Public Property RappresentanteTelefono() As String
        Get
            RappresentanteTelefono = m_RappresentanteTelefono
        End Get
        Set(ByVal Value As String)
            m_RappresentanteTelefono = Value
        End Set
    End Property
    Public Property RappresentanteFax() As String
        Get
            RappresentanteFax = m_RappresentanteFax
        End Get
        Set(ByVal Value As String)
            m_RappresentanteFax = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes m_Azienda, the key behind Esiste, the site queries and Aggiorna. Set it
    ''' before calling Esiste or reading ListaUnitàLocali, because both build their WHERE clause
    ''' from it.
    ''' </summary>
    Public Property aa() As Short
        Get
            aa = m_Azienda
        End Get
        Set(ByVal Value As Short)
            m_Azienda = Value
        End Set
    End Property
    ''' <summary>
    ''' When this is blank, Aggiorna stores a single space instead of going through ScriviStringa.
    ''' Email and PEC follow the same rule.
    ''' </summary>
    Public Property IBAN() As String
        Get
            IBAN = m_IBAN
        End Get
        Set(ByVal Value As String)
            m_IBAN = Value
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

    Public Property PEC() As String
        Get
            PEC = m_PEC
        End Get
        Set(ByVal Value As String)
            m_PEC = Value
        End Set
    End Property

    Public Property CommCognome() As String
        Get
            CommCognome = m_CommCognome
        End Get
        Set(ByVal Value As String)
            m_CommCognome = Value
        End Set
    End Property
    Public Property CommNome() As String
        Get
            CommNome = m_CommNome
        End Get
        Set(ByVal Value As String)
            m_CommNome = Value
        End Set
    End Property
    Public Property CommIndirizzo() As String
        Get
            CommIndirizzo = m_CommIndirizzo
        End Get
        Set(ByVal Value As String)
            m_CommIndirizzo = Value
        End Set
    End Property

    Public Property CommCivico() As String
        Get
            CommCivico = m_CommCivico
        End Get
        Set(ByVal Value As String)
            m_CommCivico = Value
        End Set
    End Property
    Public Property CommCAP() As String
        Get
            CommCAP = m_CommCAP
        End Get
        Set(ByVal Value As String)
            m_CommCAP = Value
        End Set
    End Property
    Public Property CommComune() As String
        Get
            CommComune = m_CommComune
        End Get
        Set(ByVal Value As String)
            m_CommComune = Value
        End Set
    End Property
    Public Property CommProvincia() As String
        Get
            CommProvincia = m_CommProvincia
        End Get
        Set(ByVal Value As String)
            m_CommProvincia = Value
        End Set
    End Property
    Public Property CommNazionalita() As String
        Get
            CommNazionalita = m_CommNazionalita
        End Get
        Set(ByVal Value As String)
            m_CommNazionalita = Value
        End Set
    End Property
    Public Property CommTelefono() As String
        Get
            CommTelefono = m_CommTelefono
        End Get
        Set(ByVal Value As String)
            m_CommTelefono = Value
        End Set
    End Property
    Public Property CommFax() As String
        Get
            CommFax = m_CommFax
        End Get
        Set(ByVal Value As String)
            m_CommFax = Value
        End Set
    End Property


    ''' <summary>
    ''' Loads the company's sites from UNITA_LOCALI on first access, applying the global
    ''' temporary-site filter and activity filter. Each row becomes a UnitàLocale added to the
    ''' shared cache, and later calls return the cache without touching the database.
    ''' </summary>
    Public Property ListaUnitàLocali() As Collection
        Get
            ' A load happens only when nothing has been read yet and the cache is empty. A
            ' collection supplied through the setter or by GetUnitaLocali, or an earlier
            ' GetListaUnitaLocali result, is returned unchanged.
            If UnitàLocaliLette = False And m_ListaUnitàLocali.Count = 0 Then
                Dim Query As String
                Dim Rec As DAO.Recordset
                Dim Unità As UnitàLocale
                ' NumeroSQL formats the key for the SQL text. The trailing space lets the optional
                ' clauses and ORDER BY be appended directly.
                Query = "SELECT * " & _
                         "FROM UNITA_LOCALI " & _
                         "WHERE AZIENDA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Azienda) & " "
                'Filtro Temporanei
                If VariabiliCostanti.FiltroTemporaneo = "SI" Then
                    ' Temporary sites are excluded only when the global FiltroTemporaneo holds
                    ' exactly "SI".
                    Query &= "AND TEMPORANEO <> TRUE "
                End If
                'FiltroAttività
                If (VariabiliCostanti.FunzioniArchivi.FiltroAttività <> "") Then
                    ' The activity filter is pasted in as it is, between the WHERE clause and
                    ' ORDER BY. It must therefore begin with a connector such as AND and end with
                    ' a space, or the statement will not parse.
                    Query &= VariabiliCostanti.FunzioniArchivi.FiltroAttività
                End If
                'Concludi Query
                Query &= "ORDER BY AZIENDA, RIFERIMENTO;"
                ' An empty result leaves the cache empty but still sets the flag below, so the
                ' query is not repeated.
                Rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Query)
                If Rec.EOF = False Then
                    Do Until Rec.EOF
                        Unità = New UnitàLocale
                        ' UnitàLocale.LeggiDati reads the recordset's current row, and MoveNext
                        ' then advances to the next site.
                        Unità.LeggiDati(Rec)
                        ' Items are added without a key, unlike GetListaUnitaLocali, so they can
                        ' be reached only by position or by enumeration.
                        m_ListaUnitàLocali.Add(Unità)
                        Unità = Nothing
                        Rec.MoveNext()
                    Loop
                End If
                Rec.Close()
                UnitàLocaliLette = True
            End If
            ListaUnitàLocali = m_ListaUnitàLocali

        End Get
        Set(ByVal Value As Collection)
            ' Replaces the cached reference and leaves UnitàLocaliLette as it is. Aggiorna saves
            ' whatever collection this holds.
            m_ListaUnitàLocali = Value
        End Set
    End Property

    ''' <summary>
    ''' Same loading as ListaUnitàLocali, but it can also drop closed sites. Both share the cache
    ''' and the flag, so whichever runs first fixes the contents, and showCessate takes effect only
    ''' on that first load. For example, if ListaUnitàLocali was read first,
    ''' GetListaUnitaLocali(False) still returns the closed sites.
    ''' </summary>
    Public Function GetListaUnitaLocali(ByVal showCessate As Boolean) As Collection
        If UnitàLocaliLette = False And m_ListaUnitàLocali.Count = 0 Then
            Dim Query As String
            Dim Rec As DAO.Recordset
            Dim Unità As UnitàLocale
            Query = "SELECT * " & _
                     "FROM UNITA_LOCALI " & _
                     "WHERE AZIENDA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Azienda) & " "
            If Not (showCessate) Then
                ' Keeps only rows whose IsCessata column equals 0, meaning sites that are not
                ' closed.
                Query &= "AND IsCessata = 0 "
            End If
            'Filtro Temporanei
            If VariabiliCostanti.FiltroTemporaneo = "SI" Then
                Query &= "AND TEMPORANEO <> TRUE "
            End If
            'FiltroAttività
            If (VariabiliCostanti.FunzioniArchivi.FiltroAttività <> "") Then
                Query &= VariabiliCostanti.FunzioniArchivi.FiltroAttività
            End If
            'Concludi Query
            Query &= "ORDER BY AZIENDA, RIFERIMENTO;"
            Rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Query)
            If Rec.EOF = False Then
                Do Until Rec.EOF
                    Unità = New UnitàLocale
                    Unità.LeggiDati(Rec)
                    ' Each item is keyed by its Riferimento as text, so two rows with the same
                    ' Riferimento make Collection.Add raise a duplicate-key error. A caller can
                    ' look a site up with Item("15") as well as by position.
                    m_ListaUnitàLocali.Add(Unità, CStr(Unità.Riferimento))
                    Unità = Nothing
                    Rec.MoveNext()
                Loop
            End If

            Rec.Close()
            UnitàLocaliLette = True
        End If
        GetListaUnitaLocali = m_ListaUnitàLocali
    End Function


    ''' <summary>
    ''' Returns True and fills every field through LeggiDati when an AZIENDE row with key m_Azienda
    ''' exists. Otherwise it returns False and leaves the fields as they were.
    ''' </summary>
    Public Function Esiste() As Boolean
        Dim Query As String
        Dim Rec As DAO.Recordset
        ' The LEFT JOIN yields one row per site, or a single row with Null site columns when there
        ' are none. TOP 1 keeps one row, and with no ORDER BY, ST_REG comes from whichever joined
        ' row is returned first. The column list must cover every field LeggiDati reads, including
        ' the ST_REG alias.
        Query = "SELECT TOP 1 A.AZIENDA, A.RAGIONE_SOCIALE, A.INDIRIZZO, A.NUMERO_CIVICO, A.CAP, A.COMUNE, A.PROVINCIA, A.NAZIONE, A.TELEFONO, A.FAX, A.CODICE_FISCALE, A.PARTITA_IVA, " & _
               " A.ISCRIZIONE_REGISTRO_IMPRESE, A.CODICE_ATTIVITA, A.ISCRIZIONE_REGISTRO_SMALTITORI, A.DATA_AUTORIZZAZIONE, A.TOTALE_ADDETTI, A.MUD, A.TIPO_AZIENDA, " & _
               " A.ADDETTI_UTENZE_ORDINARIE, A.ADDETTI_UTENZE_DIVERSE, A.TITOLARE_COGNOME, A.TITOLARE_NOME, A.TITOLARE_INDIRIZZO, A.TITOLARE_NUMERO_CIVICO, A.TITOLARE_CAP, " & _
               " A.TITOLARE_COMUNE_RESIDENZA, A.TITOLARE_PROVINCIA, A.TITOLARE_NAZIONALITA, A.TITOLARE_TELEFONO, A.TITOLARE_FAX, A.RAPPRESENTANTE_COGNOME, A.RAPPRESENTANTE_NOME, " & _
               " A.RAPPRESENTANTE_INDIRIZZO, A.RAPPRESENTANTE_NUMERO_CIVICO, A.RAPPRESENTANTE_CAP, A.RAPPRESENTANTE_COMUNE_RESIDENZA, A.RAPPRESENTANTE_PROVINCIA, " & _
               " A.RAPPRESENTANTE_NAZIONALITA, A.RAPPRESENTANTE_TELEFONO, A.RAPPRESENTANTE_FAX, A.NOTE, A.IDAlbo, A.AUTO_CALC, A.CESSATA, A.MesiAttivita, A.IBAN, A.EMAIL, A.PEC, " & _
               " A.CodiceEsenzioneIVA, A.Comm_Cognome, A.Comm_Nome, A.Comm_Indirizzo, A.Comm_Civico, A.Comm_CAP, A.Comm_Comune, A.Comm_Provincia, A.Comm_Nazionalita, " & _
               " A.Comm_Telefono, A.Comm_FAX, " & _
               " U.StampaRegistro as ST_REG" & _
               " FROM AZIENDE AS A LEFT JOIN UNITA_LOCALI AS U  " & _
               " ON A.AZIENDA = U.AZIENDA" & _
               " WHERE A.AZIENDA = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_Azienda) & ";"
        Rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Query)
        If Rec.EOF = True Then
            Esiste = False
        Else
            LeggiDati(Rec)
            Esiste = True
        End If
        Rec.Close()
        Rec = Nothing
    End Function

    ''' <summary>
    ''' Copies the recordset's current row into the fields without moving the cursor. Text goes
    ''' through LeggiStringa, while numeric and Boolean columns are assigned straight from .Value,
    ''' so a Null in one of them raises a conversion error. Any recordset passed in must expose
    ''' every bracketed column read here, ST_REG included.
    ''' </summary>
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        m_Azienda = DATIDB.Fields("[AZIENDA]").Value
        m_RagioneSociale = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAGIONE_SOCIALE]"))
        m_Indirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[INDIRIZZO]"))
        m_NumeroCivico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_CIVICO]"))
        m_CAP = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CAP]"))
        m_Comune = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[COMUNE]"))
        m_Provincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[PROVINCIA]"))
        m_Nazione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NAZIONE]"))
        m_Telefono = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TELEFONO]"))
        m_Fax = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[FAX]"))
        m_CodiceFiscale = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_FISCALE]"))
        m_PartitaIVA = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[PARTITA_IVA]"))
        m_IscrizioneRegistroImprese = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[ISCRIZIONE_REGISTRO_IMPRESE]"))
        m_CodiceAttività = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_ATTIVITA]"))
        m_IscrizioneRegistroSmaltitori = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[ISCRIZIONE_REGISTRO_SMALTITORI]"))
        m_DataAutorizzazione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DATA_AUTORIZZAZIONE]"))
        m_TotaleAddetti = DATIDB.Fields("[TOTALE_ADDETTI]").Value
        ' Read from the same column as m_CodiceAttività, so right after loading the two always
        ' hold the same text.
        m_IstatAttivita = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_ATTIVITA]"))
        m_MUD = DATIDB.Fields("[MUD]").Value
        ' The raw number is converted to TipologiaAzienda, with no check against the defined
        ' members.
        m_TipoAzienda = DATIDB.Fields("[TIPO_AZIENDA]").Value
        m_AddettiUtenzeOrdinarie = DATIDB.Fields("[ADDETTI_UTENZE_ORDINARIE]").Value
        m_AddettiUtenzeDiverse = DATIDB.Fields("[ADDETTI_UTENZE_DIVERSE]").Value
        m_TitolareCognome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_COGNOME]"))
        m_TitolareNome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_NOME]"))
        m_TitolareIndirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_INDIRIZZO]"))
        m_TitolareNumeroCivico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_NUMERO_CIVICO]"))
        m_TitolareCap = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_CAP]"))
        m_TitolareComuneResidenza = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_COMUNE_RESIDENZA]"))
        m_TitolareProvincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_PROVINCIA]"))
        m_TitolareNazionalità = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_NAZIONALITA]"))
        m_TitolareTelefono = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_TELEFONO]"))
        m_TitolareFax = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TITOLARE_FAX]"))
        m_RappresentanteCognome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_COGNOME]"))
        m_RappresentanteNome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_NOME]"))
        m_RappresentanteIndirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_INDIRIZZO]"))
        m_RappresentanteNumeroCivico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_NUMERO_CIVICO]"))
        m_RappresentanteCap = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_CAP]"))
        m_RappresentanteComuneResidenza = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_COMUNE_RESIDENZA]"))
        m_RappresentanteProvincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_PROVINCIA]"))
        m_RappresentanteNazionalità = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_NAZIONALITA]"))
        m_RappresentanteTelefono = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_TELEFONO]"))
        m_RappresentanteFax = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RAPPRESENTANTE_FAX]"))
        m_CommCognome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_COGNOME]"))
        m_CommNome = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_NOME]"))
        m_CommIndirizzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_INDIRIZZO]"))
        m_CommCivico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_CIVICO]"))
        m_CommCAP = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_CAP]"))
        m_CommComune = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_COMUNE]"))
        m_CommProvincia = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_PROVINCIA]"))
        m_CommNazionalita = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_NAZIONALITA]"))
        m_CommTelefono = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_TELEFONO]"))
        m_CommFax = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[Comm_FAX]"))
        m_Note = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOTE]"))
        m_AutoCalc = DATIDB.Fields("[AUTO_CALC]").Value
        m_Cessata = DATIDB.Fields("[CESSATA]").Value
        m_MesiAttivita = DATIDB.Fields("[MesiAttivita]").Value
        m_IBAN = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[IBAN]"))
        m_Email = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[EMAIL]"))
        m_PEC = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[PEC]"))
        Dim _m_StampaReg As Boolean = False
        ' The value is turned into text and parsed. A Boolean True gives "True", which parses to
        ' True. A Null gives "", which fails, so the result stays False. A numeric -1 gives "-1",
        ' which also fails and yields False.
        Boolean.TryParse(Convert.ToString(DATIDB.Fields("[ST_REG]").Value), _m_StampaReg)
        m_StampaReg = _m_StampaReg
    End Sub

    ''' <summary>
    ''' Saves according to TipoOperazione. For Inserimento and Modifica it first checks the
    ''' mandatory data, shows a message and returns False at the first gap. It then opens one
    ''' transaction, writes or deletes the AZIENDE row, clears the stored sites and their children
    ''' unless inserting, re-inserts m_ListaUnitàLocali unless deleting, and ends the transaction. A
    ''' runtime error goes to ErroreAggiorna, which returns False after GestioneErrore(False).
    ''' </summary>
    Public Function Aggiorna(ByRef TipoOperazione As FrameDatabase.TipoAggiornamento) As Boolean

        ' These objects serve only as loop variables and as the holder for the stored-site list.
        ' LAzi is built with the parameterless constructor, so creating it does not touch the
        ' database.
        Dim Lista As New Collection
        Dim LAzi As New Azienda
        Dim Unità As New UnitàLocale
        Dim Aut As New Autorizzazione
        Dim Native As New Automezzo
        Dim Autsta As New Autista

        Dim Rec As DAO.Recordset

        'INIZIO Controllo dati obbligatori
        If TipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Or _
           TipoOperazione = FrameDatabase.TipoAggiornamento.Modifica Then

            ' The checks run in a fixed order and stop at the first failure, so the user sees one
            ' message per attempt. Trim of Nothing yields "", so a field never assigned fails just
            ' as a blank one does.
            If Trim(m_RagioneSociale) = "" Then
                Beep()
                MsgBox("La ragione sociale dell'azienda è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_Indirizzo) = "" Then
                Beep()
                MsgBox("L'indirizzo dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_NumeroCivico) = "" Then
                Beep()
                MsgBox("Il numero civico dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_Comune) = "" Then
                Beep()
                MsgBox("Il Comune dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            ' CAP and Provincia are required only when Nazione is "ITALIA" in any letter case.
            ' UCase does not trim, so " Italia " with spaces skips these two checks.
            If UCase(m_Nazione) = "ITALIA" Then
                If Trim(m_CAP) = "" Then
                    Beep()
                    MsgBox("Il Cap dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                    Aggiorna = False
                    Exit Function
                End If
                If Trim(m_Provincia) = "" Then
                    Beep()
                    MsgBox("La Provincia dell'azienda è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                    Aggiorna = False
                    Exit Function
                End If
            End If

            ' This runs after the Italy block, which is fine because a blank Nazione never equals
            ' "ITALIA" and so reaches this check.
            If Trim(m_Nazione) = "" Then
                Beep()
                MsgBox("La Nazione dell'azienda è un dato obbligatorio e deve essere indicata !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_Telefono) = "" Then
                Beep()
                MsgBox("Il numero di telefono dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_Fax) = "" Then
                Beep()
                MsgBox("Il numero di fax dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            If Trim(m_CodiceFiscale) = "" Then
                Beep()
                MsgBox("Il Codice Fiscale dell'azienda è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori")
                Aggiorna = False
                Exit Function
            End If
            ' The checks from here to the months check apply only when Mud is True. Without Mud, a
            ' zero staff total or missing names pass.
            If m_MUD = True And m_TotaleAddetti = 0 Then
                Beep()
                MsgBox("Il numero totale di addetti è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If
            ' Rejects a blank ISTAT code or one that IsNumeric refuses, so "ABC" fails and "3811"
            ' passes.
            If m_MUD = True And (Trim(m_IstatAttivita) = "" Or (Trim(m_IstatAttivita) <> "" And Not IsNumeric(m_IstatAttivita))) Then
                Beep()
                MsgBox("Il Codice ISTAT dell'attività è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If
            If m_MUD = True And Trim(m_IscrizioneRegistroImprese) = "" Then
                Beep()
                MsgBox("Il N° Iscrizione REA è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If

            If m_MUD = True And Trim(m_TitolareCognome) = "" Then
                Beep()
                MsgBox("Il Cognome del Titolare è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If
            If m_MUD = True And Trim(m_TitolareNome) = "" Then
                Beep()
                MsgBox("Il Nome del Titolare è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If

            If m_MUD = True And Trim(m_RappresentanteCognome) = "" Then
                Beep()
                MsgBox("Il Cognome del Legale Rappresentante è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If

            If m_MUD = True And Trim(m_RappresentanteNome) = "" Then
                Beep()
                MsgBox("Il Nome del Legale Rappresentante è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If

            ' This check does not beep, unlike the others, and only values below zero fail.
            If m_MUD = True And m_MesiAttivita < 0 Then
                MsgBox("Indicare i mesi di attività.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Dati Obbligatori per MUD")
                Aggiorna = False
                Exit Function
            End If

            If Trim(m_IstatAttivita) = "" Then
                m_IstatAttivita = "0"
            End If


            If UCase(m_Nazione) = "ITALIA" Then

                ' An 11-character value is checked with the VAT-number rule and any other length,
                ' such as 16, with the fiscal-code rule. A False result ends the save here without
                ' a message from this method.
                If Len(m_CodiceFiscale) = 11 Then
                    If VariabiliCostanti.Sistema.FormatoPartitaIVA(m_CodiceFiscale) = False Then
                        Aggiorna = False
                        Exit Function
                    End If
                Else
                    If VariabiliCostanti.Sistema.FormatoCodiceFiscale(m_CodiceFiscale) = False Then
                        Aggiorna = False
                        Exit Function
                    End If
                End If

                ' The VAT number is optional and is checked only when it has content.
                If Trim(m_PartitaIVA) <> "" Then
                    If VariabiliCostanti.Sistema.FormatoPartitaIVA(m_PartitaIVA) = False Then
                        Aggiorna = False
                        Exit Function
                    End If
                End If
            End If


            ' The first element of the collection counts as the principal site. If the collection
            ' is empty, Item(1) raises an error, and because the error handler is not yet active,
            ' that error reaches the caller.
            Unità = m_ListaUnitàLocali.Item(1)
            If Unità.ControllaDati(True) = False Then
                Beep()
                MsgBox("I dati dell'unità locale principale non sono completi, verificare che tutti i dati obbligatori siano inseriti correttamente.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Controllo Unità Principale")
                Aggiorna = False
                Exit Function
            End If
        End If
        'FINE Controllo dati obbligatori

        On Error GoTo ErroreAggiorna

        ' Runs before the transaction begins. Any error from this line onward, including one
        ' raised here, goes to ErroreAggiorna.
        VariabiliCostanti.FunzioniDatabase.EnsureDatabase()

        ' This single transaction covers the AZIENDE row, the deletion of the stored sites and the
        ' re-insertion of the new ones, so one failure in any phase sends all of them to
        ' GestioneErrore.
        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        Rec = VariabiliCostanti.FunzioniDatabase.ApriTabella("AZIENDE")
        ' The primary-key index must be selected before Seek, because Seek works only through the
        ' recordset's current index.
        Rec.Index = "PrimaryKey"
        If TipoOperazione = FrameDatabase.TipoAggiornamento.Cancellazione Then
            ' Cancellazione removes the company row here, and its sites and their children are
            ' deleted further down.
            Rec.Seek("=", m_Azienda)
            Rec.Delete()
        Else
            If TipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Then
                ' The new key is the stored CAZIENDE counter plus one, written back before the row
                ' is added. For example, a counter of 41 gives the new company key 42 and leaves
                ' the counter at 42.
                m_Azienda = VariabiliCostanti.FunzioniParametri.LeggiParametro("CAZIENDE")
                m_Azienda += 1
                VariabiliCostanti.FunzioniParametri.ScriviParametro("CAZIENDE", m_Azienda, False)
                Rec.AddNew()
                Rec.Fields("[AZIENDA]").Value = m_Azienda
            Else
                ' For Modifica, Seek places the recordset on the existing row and Edit opens it
                ' for the assignments below.
                Rec.Seek("=", m_Azienda)
                Rec.Edit()
            End If
            Rec.Fields("[RAGIONE_SOCIALE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RagioneSociale)
            Rec.Fields("[INDIRIZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Indirizzo)
            Rec.Fields("[NUMERO_CIVICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_NumeroCivico)
            Rec.Fields("[CAP]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CAP)
            Rec.Fields("[COMUNE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Comune)
            Rec.Fields("[PROVINCIA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Provincia)
            Rec.Fields("[NAZIONE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Nazione)
            Rec.Fields("[TELEFONO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Telefono)
            Rec.Fields("[FAX]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Fax)
            Rec.Fields("[CODICE_FISCALE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CodiceFiscale)
            Rec.Fields("[PARTITA_IVA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_PartitaIVA)
            Rec.Fields("[ISCRIZIONE_REGISTRO_IMPRESE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_IscrizioneRegistroImprese)
            Rec.Fields("[CODICE_ATTIVITA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CodiceAttività)
            Rec.Fields("[ISCRIZIONE_REGISTRO_SMALTITORI]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_IscrizioneRegistroSmaltitori)
            ' A non-empty string goes through CDate, so text that is not a date raises an error
            ' here and the save ends in the error handler.
            If m_DataAutorizzazione IsNot Nothing And m_DataAutorizzazione <> "" Then
                Rec.Fields("[DATA_AUTORIZZAZIONE]").Value = CDate(m_DataAutorizzazione)
            Else
                Rec.Fields("[DATA_AUTORIZZAZIONE]").Value = System.DBNull.Value
            End If
            Rec.Fields("[TOTALE_ADDETTI]").Value = m_TotaleAddetti
            Rec.Fields("[CODICE_ATTIVITA]").Value = m_IstatAttivita
            Rec.Fields("[MUD]").Value = m_MUD
            Rec.Fields("[TIPO_AZIENDA]").Value = m_TipoAzienda
            Rec.Fields("[ADDETTI_UTENZE_ORDINARIE]").Value = m_AddettiUtenzeOrdinarie
            Rec.Fields("[ADDETTI_UTENZE_DIVERSE]").Value = m_AddettiUtenzeDiverse
            Rec.Fields("[TITOLARE_COGNOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareCognome)
            Rec.Fields("[TITOLARE_NOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareNome)
            Rec.Fields("[TITOLARE_INDIRIZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareIndirizzo)
            Rec.Fields("[TITOLARE_NUMERO_CIVICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareNumeroCivico)
            Rec.Fields("[TITOLARE_CAP]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareCap)
            Rec.Fields("[TITOLARE_COMUNE_RESIDENZA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareComuneResidenza)
            Rec.Fields("[TITOLARE_PROVINCIA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareProvincia)
            Rec.Fields("[TITOLARE_NAZIONALITA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareNazionalità)
            Rec.Fields("[TITOLARE_TELEFONO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareTelefono)
            Rec.Fields("[TITOLARE_FAX]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_TitolareFax)
            Rec.Fields("[RAPPRESENTANTE_COGNOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteCognome)
            Rec.Fields("[RAPPRESENTANTE_NOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteNome)
            Rec.Fields("[RAPPRESENTANTE_INDIRIZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteIndirizzo)
            Rec.Fields("[RAPPRESENTANTE_NUMERO_CIVICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteNumeroCivico)
            Rec.Fields("[RAPPRESENTANTE_CAP]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteCap)
            Rec.Fields("[RAPPRESENTANTE_COMUNE_RESIDENZA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteComuneResidenza)
            Rec.Fields("[RAPPRESENTANTE_PROVINCIA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteProvincia)
            Rec.Fields("[RAPPRESENTANTE_NAZIONALITA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteNazionalità)
            Rec.Fields("[RAPPRESENTANTE_TELEFONO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteTelefono)
            Rec.Fields("[RAPPRESENTANTE_FAX]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_RappresentanteFax)
            Rec.Fields("[Comm_COGNOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommCognome)
            Rec.Fields("[Comm_NOME]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommNome)
            Rec.Fields("[Comm_INDIRIZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommIndirizzo)
            Rec.Fields("[Comm_Civico]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommCivico)
            Rec.Fields("[Comm_CAP]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommCAP)
            Rec.Fields("[Comm_COMUNE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommComune)
            Rec.Fields("[Comm_PROVINCIA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommProvincia)
            Rec.Fields("[Comm_NAZIONALITA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommNazionalita)
            Rec.Fields("[Comm_TELEFONO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommTelefono)
            Rec.Fields("[Comm_FAX]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_CommFax)
            Rec.Fields("[NOTE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(m_Note)
            Rec.Fields("[AUTO_CALC]").Value = m_AutoCalc
            Rec.Fields("[ST_REG]").Value = m_StampaReg
            Rec.Fields("[CESSATA]").Value = m_Cessata
            Rec.Fields("[MesiAttivita]").Value = m_MesiAttivita
            ' A blank or Nothing value is stored as a single space. IIf evaluates both branches,
            ' which is harmless here because both are plain values.
            Rec.Fields("[IBAN]").Value = IIf(Len(Trim(m_IBAN)) = 0, " ", m_IBAN)
            Rec.Fields("[email]").Value = IIf(Len(Trim(m_Email)) = 0, " ", m_Email)
            Rec.Fields("[PEC]").Value = IIf(Len(Trim(m_PEC)) = 0, " ", m_PEC)
            ' Update writes the new or edited row into the table, still inside the open
            ' transaction.
            Rec.Update()
        End If
        Rec.Close()
        Rec = Nothing
        WriteLog("Workspaces count: " & UpgradeSupport.DAODBEngine_definst.Workspaces.Count.ToString(), "Azienda.Aggiorna", False)
        WriteLog("Aggiornamento tabella Aziende completato.", "Azienda.Aggiorna", True)

        'Cancella gli archivi collegati
        If TipoOperazione <> FrameDatabase.TipoAggiornamento.Inserimento Then
            ' The existing sites are read through a fresh Azienda with the same id. What gets
            ' cleared is therefore what the database holds now, not the edited m_ListaUnitàLocali
            ' that is inserted afterwards. That getter applies the temporary and activity filters,
            ' so on Modifica only sites passing them are cleared, the same ones the form loaded and
            ' inserts again. On Cancellazione the sites are loaded through GetUnitaLocali, without
            ' the filters, so every stored site is cleared.
            LAzi.aa = m_Azienda
            ' GetUnitaLocali replaces LAzi's cache with one UnitàLocale per stored site, built
            ' from its id, so the read on the next line returns that list without running the
            ' filtered query. When no sites are stored, the cache stays empty and the filtered
            ' query runs instead, which also returns none.
            If TipoOperazione = FrameDatabase.TipoAggiornamento.Cancellazione Then LAzi.GetUnitaLocali(m_Azienda)
            Lista = LAzi.ListaUnitàLocali
            ' Each site's four kinds of authorization are deleted first, then its vehicles and
            ' drivers, and only then the site itself.
            For Each Unità In Lista
                For Each Aut In Unità.AutorizzazioniTrasporto
                    Aut.Cancella()
                Next
                For Each Aut In Unità.AutorizzazioniStoccaggio
                    Aut.Cancella()
                Next
                For Each Aut In Unità.AutorizzazioniTrattamento
                    Aut.Cancella()
                Next
                For Each Aut In Unità.AutorizzazioniSmaltimento
                    Aut.Cancella()
                Next
                For Each Native In Unità.ListaAutomezzi
                    Native.Cancella()
                Next
                For Each Autsta In Unità.ListaAutisti
                    Autsta.Cancella()
                Next
                Unità.Cancella()
            Next
        End If
        WriteLog("Workspaces count: " & UpgradeSupport.DAODBEngine_definst.Workspaces.Count.ToString(), "Azienda.Aggiorna", False)
        WriteLog("Pulizia Unità Locali completato.", "Azienda.Aggiorna", True)

        ' Runs for Inserimento and Modifica and re-creates every site held in memory together with
        ' all of its children.
        If TipoOperazione <> FrameDatabase.TipoAggiornamento.Cancellazione Then
            'Reinserisce gli archivi collegati
            For Each Unità In m_ListaUnitàLocali
                ' On Inserimento this is the key just taken from the counter, so the sites point
                ' to the new company row.
                Unità.Azienda = m_Azienda
                ' The site is inserted before its children, and the children then copy
                ' Unità.Riferimento, so they point to whatever reference Inserisci leaves there.
                Unità.Inserisci()
                WriteLog("Inserita unità locale: " & Unità.Riferimento.ToString(), "Azienda.Aggiorna > Ciclo for unità locali", False)
                For Each Aut In Unità.AutorizzazioniTrasporto
                    Aut.UnitàLocale = Unità.Riferimento
                    ' The type is set by the collection the authorization sits in, not by any
                    ' value it already held, so the same object saves under the kind of its
                    ' collection.
                    Aut.TipoAutorizzazione = Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrasporto
                    Aut.Inserisci()
                    WriteLog("Inserita TipoAutorizzazioneTrasporto: " & Aut.Riferimento.ToString(), "Azienda.Aggiorna > TipoAutorizzazioneTrasporto", False)
                Next

                For Each Aut In Unità.AutorizzazioniStoccaggio
                    Aut.UnitàLocale = Unità.Riferimento
                    Aut.TipoAutorizzazione = Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneStoccaggio
                    Aut.Inserisci()
                    WriteLog("Inserita TipoAutorizzazioneStoccaggio: " & Aut.Riferimento.ToString(), "Azienda.Aggiorna > TipoAutorizzazioneStoccaggio", False)
                Next

                For Each Aut In Unità.AutorizzazioniTrattamento
                    Aut.UnitàLocale = Unità.Riferimento
                    Aut.TipoAutorizzazione = Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneTrattamento
                    Aut.Inserisci()
                    WriteLog("Inserita TipoAutorizzazioneTrattamento: " & Aut.Riferimento.ToString(), "Azienda.Aggiorna > TipoAutorizzazioneTrattamento", False)
                Next

                For Each Aut In Unità.AutorizzazioniSmaltimento
                    Aut.UnitàLocale = Unità.Riferimento
                    Aut.TipoAutorizzazione = Autorizzazione.TipologiaAutorizzazione.TipoAutorizzazioneSmaltimento
                    Aut.Inserisci()
                    WriteLog("Inserita TipoAutorizzazioneSmaltimento: " & Aut.Riferimento.ToString(), "Azienda.Aggiorna > TipoAutorizzazioneSmaltimento", False)
                Next

                For Each Native In Unità.ListaAutomezzi
                    ' Vehicles and drivers get only the site reference; unlike authorizations, no
                    ' type is set on them.
                    Native.UnitàLocale = Unità.Riferimento
                    Native.Inserisci()
                    WriteLog("Inserita DatiAutomezzo: " & Native.Riferimento.ToString(), "Azienda.Aggiorna > DatiAutomezzo", False)
                Next
                For Each Autsta In Unità.ListaAutisti
                    Autsta.UnitàLocale = Unità.Riferimento
                    Autsta.Inserisci()
                    WriteLog("Inserita DatiAutista: " & Autsta.Riferimento.ToString(), "Azienda.Aggiorna > DatiAutista", False)
                Next
            Next
            WriteLog("Aggiornamento Unità Locali completato.", "Azienda.Aggiorna", True)

        End If


        'Tutto OK, confermo le transazioni
        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
        ' True is returned only after FineTransazione(False) completes, and an error inside that
        ' call still goes to the handler.
        Aggiorna = True

        ' Turns the error handler off before the references are released and the function returns
        ' normally.
        On Error GoTo 0

        Lista = Nothing
        LAzi = Nothing
        Unità = Nothing
        Aut = Nothing
        Native = Nothing
        Autsta = Nothing

        Exit Function


' Logs the error number and description, calls GestioneErrore(False), returns False and reports
' the error. Rec is Nothing once the AZIENDE phase has finished, so the Close only runs for errors
' raised while the table was open.
ErroreAggiorna:
        WriteLog(Err.Number.ToString() & " - " & Err.Description, "Azienda.Aggiorna->ErroreAggiorna", True)
        'Esco senza aggiornare
        VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
        Aggiorna = False
        MsgBox("Errore durante la memorizzazione dati su database" & vbCrLf & "Error: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
        If Not Rec Is Nothing Then Rec.Close()
        Exit Function

    End Function

    ''' <summary>
    ''' Counts this company's sites whose StampaRegistro equals -1, the value a true Yes/No field
    ''' holds in Access, and returns True when there is at least one. It queries directly, ignoring
    ''' the site cache and the global filters. Integer.Parse needs the scalar result as the text of
    ''' a whole number.
    ''' </summary>
    Friend Function HasStampaRegistro() As Boolean
        Dim sql As String = "SELECT count(*) as C " & _
                            " FROM UNITA_LOCALI " & _
                            " WHERE StampaRegistro=-1 AND AZIENDA = " & CStr(Me.m_Azienda)
        Dim num As Integer
        num = Integer.Parse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(sql))

        Return (num > 0)
    End Function

    ''' <summary>
    ''' Builds a list of UnitàLocale objects, one per stored site of idAzienda, with no temporary or
    ''' activity filter. It is used by Aggiorna to find every site to delete on Cancellazione.
    ''' </summary>
    Private Sub GetUnitaLocali(ByVal idAzienda As Integer)
        Dim Query As String
        Dim Rec As DAO.Recordset

        Dim Lista As New Collection
        Dim Unità As UnitàLocale

        Query = "SELECT Riferimento " & _
                " FROM UNITA_LOCALI " & _
                " WHERE AZIENDA = " & idAzienda & _
                " ORDER BY RIFERIMENTO"

        Rec = VariabiliCostanti.FunzioniDatabase.EseguiQuery(Query)
        If Rec.EOF = False Then
            Do Until Rec.EOF
                ' Only Riferimento is selected, and each site object is built from that id by the
                ' UnitàLocale constructor.
                Unità = New UnitàLocale(CInt(Rec.Fields("riferimento").Value))
                Lista.Add(Unità)
                Rec.MoveNext()
            Loop
        End If
        Rec.Close()

        ' Assigns through the property setter, so the cache is replaced and UnitàLocaliLette is
        ' left unchanged.
        ListaUnitàLocali = Lista
        Lista = Nothing

    End Sub

    Private Sub Class_Initialize_Renamed()
        UnitàLocaliLette = False
    End Sub

    ''' <summary>
    ''' Touches no database. The caller sets aa and calls Esiste to load a record, or fills the
    ''' properties for a new company.
    ''' </summary>
    Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()
        m_ListaUnitàLocali = Nothing
    End Sub

    ''' <summary>
    ''' Loads the company at once through Esiste, whose result is discarded. When no row exists,
    ''' only m_Azienda is set and the other fields keep their defaults. An id outside the Short
    ''' range raises an overflow error when assigned to aa.
    ''' </summary>
    Sub New(ByVal idAzienda As Integer)
        MyBase.New()
        Class_Initialize_Renamed()
        aa = idAzienda
        Esiste()
    End Sub
End Class
