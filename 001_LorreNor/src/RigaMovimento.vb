' Holds one movement line. LeggiDati copies the current row of a DAO recordset into private
' fields, and the properties expose those values, most of them also writable by callers. A few
' values come from other objects rather than from the row: the description and unit of measure
' come from a Rifiuto lookup, and the two Autorizzazione objects are built from number and date
' columns. Some fields are never filled by LeggiDati and are set only through their properties,
' such as the parties, movement type, cause, movement date and internal flag. Option Strict Off
' lets LeggiDati assign Object field values and converted results straight to typed fields, for
' example a parsed Boolean into a String.
Option Strict Off
Option Explicit On

Imports DAO

Friend Class RigaMovimento

    ' --Variabili Private--------------------------
    Private m_NumeroMovimento As Integer
    Private m_Rifiuto As Short
    ''' <summary>
    ''' Filled from the Rifiuto lookup in LeggiDati, not from a recordset column, and only when that
    ''' lookup's Esiste is True.
    ''' </summary>
    Private m_Descrizione As String
    ''' <summary>
    ''' Like the description, set by LeggiDati only when the lookup succeeds; otherwise it keeps its
    ''' previous value, 0 on a fresh instance.
    ''' </summary>
    Private m_UnitàMisura As Byte
    ''' <summary>
    ''' An upper bound of 2 gives three slots, indices 0 to 2, exposed as Quantità, Quantità1 and
    ''' Quantità2 and loaded from QUANTITA, QUANTITA_1 and QUANTITA_2.
    ''' </summary>
    Private m_Quantità(2) As Double
    Private m_PesoVerificaDestino As Double
    Private m_NumeroColli As Short
    Private m_StatoFisico As String
    Private m_ClassePericolo As String
    Private m_Note As String
    Private m_NumeroFormulario As String
    Private m_DataFormulario As String
    Private m_TargaAutomezzo As String
    Private m_TargaRimorchio As String
    Private m_Autista As String
    ''' <summary>
    ''' Display text for the transport authorization, built by LeggiDati as "number - date";
    ''' m_AutTrasporto holds the structured object for the same columns.
    ''' </summary>
    Private m_Aut_Trasporto As String
    ''' <summary>
    ''' Display text for the destination authorization, built the same way from the _D columns.
    ''' </summary>
    Private m_Aut_Destinatario As String
    Private m_Percorso As String
    Private m_Caratteristiche As String
    Private m_NormativaADR_RID As Boolean
    Private m_Recupero As Boolean
    Private m_CodiceRecupero As String
    Private m_Smaltimento As Boolean
    Private m_CodiceSmaltimento As String
    Private m_NoteFormulario As String
    Private m_Copia4 As Short
    ''' <summary>
    ''' Declared as Object but exposed as String: the setter stores the string as given and the
    ''' getter converts it back with CStr.
    ''' </summary>
    Private m_DataMovimento As Object
    Private m_Detentore As Short
    Private m_Trasportatore As Short
    Private m_Destinatario As Short
    Private m_Intermediario As Short
    Private m_Intermediario2 As Short
    Private m_TipoMovimento As LorreNor.Movimento.TipologiaMovimento
    Private m_Causale As LorreNor.Movimento.TipologiaCausale
    Private m_CodiceBasilea As String
    Private m_CodiceCEE As String
    ''' <summary>
    ''' Rebuilt by Autorizzazione.GetFromNumberAndDate from the _T columns on every LeggiDati call,
    ''' even when those columns are empty.
    ''' </summary>
    Private m_AutTrasporto As Autorizzazione
    Private m_AutDestinatario As Autorizzazione
    ''' <summary>
    ''' After loading, this holds the text form of a Boolean ("True" or "False"), because LeggiDati
    ''' assigns a parsed Boolean to this String.
    ''' </summary>
    Private m_FormularioAnnullato As String
    Private m_NumeroSerieSpedizione As String
    Private m_RiferimentiCaricoInternal As String    ' 19 - 11 - 2018 - Nuova implementazione Rif Carico nella riga Mov.
    Private m_RiferimentiCarico As String        ' 20 - 02 - 2020 - Nuova implementazione Rif Carico in testata Mov. 
    Private m_IsMovimentoInterno As Boolean       ' 20 - 11 - 2023 - Flag con cui gestiamo i movimenti di produzione interna.
    Private m_GeneraBolla As Boolean        ' 02 - 2024 - Nuova implementazione per generazione automatica della bolla.
    ' --Proprietà Pubbliche-----------------------
    Public Property AutTrasporto() As Autorizzazione
        Get
            AutTrasporto = m_AutTrasporto
        End Get
        Set(ByVal Value As Autorizzazione)
            m_AutTrasporto = Value

        End Set
    End Property
    ''' <summary>
    ''' Object counterpart of Aut_Destinatario, replaced on each LeggiDati call.
    ''' </summary>
    Public Property AutDestinatario() As Autorizzazione
        Get
            AutDestinatario = m_AutDestinatario
        End Get
        Set(ByVal Value As Autorizzazione)
            m_AutDestinatario = Value

        End Set
    End Property
    Public Property FormularioAnnullato() As String
        Get
            FormularioAnnullato = m_FormularioAnnullato
        End Get
        Set(ByVal Value As String)
            m_FormularioAnnullato = Value

        End Set
    End Property
    ''' <summary>
    ''' Read-only, and only LeggiDati sets the underlying Integer, so an instance that was never
    ''' loaded returns "0".
    ''' </summary>
    Public ReadOnly Property NumeroMovimento() As String
        Get
            NumeroMovimento = CStr(m_NumeroMovimento)
        End Get
    End Property
    Public Property Causale() As LorreNor.Movimento.TipologiaCausale
        Get
            Causale = m_Causale
        End Get
        Set(ByVal Value As LorreNor.Movimento.TipologiaCausale)
            m_Causale = Value

        End Set
    End Property
    Public Property Copia4() As Short
        Get
            Copia4 = m_Copia4
        End Get
        Set(ByVal Value As Short)
            m_Copia4 = Value

        End Set
    End Property
    Public Property DataMovimento() As String
        Get
            DataMovimento = CStr(m_DataMovimento)
        End Get
        Set(ByVal Value As String)
            m_DataMovimento = Value

        End Set
    End Property
    Public Property Destinatario() As Short
        Get
            Destinatario = m_Destinatario
        End Get
        Set(ByVal Value As Short)
            m_Destinatario = Value

        End Set
    End Property
    Public Property Detentore() As Short
        Get
            Detentore = m_Detentore
        End Get
        Set(ByVal Value As Short)
            m_Detentore = Value

        End Set
    End Property
    Public Property Intermediario() As Short
        Get
            Intermediario = m_Intermediario
        End Get
        Set(ByVal Value As Short)
            m_Intermediario = Value

        End Set
    End Property

    Public Property TipoMovimento() As LorreNor.Movimento.TipologiaMovimento
        Get
            TipoMovimento = m_TipoMovimento
        End Get
        Set(ByVal Value As LorreNor.Movimento.TipologiaMovimento)
            m_TipoMovimento = Value

        End Set
    End Property
    Public Property Trasportatore() As Short
        Get
            Trasportatore = m_Trasportatore
        End Get
        Set(ByVal Value As Short)
            m_Trasportatore = Value

        End Set
    End Property

    Public Property ClassePericolo() As String
        Get
            ClassePericolo = m_ClassePericolo
        End Get
        Set(ByVal Value As String)
            m_ClassePericolo = Value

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

    Public Property NumeroColli() As Short
        Get
            NumeroColli = m_NumeroColli
        End Get
        Set(ByVal Value As Short)
            m_NumeroColli = Value

        End Set
    End Property

    Public Property StatoFisico() As String
        Get
            StatoFisico = m_StatoFisico
        End Get
        Set(ByVal Value As String)
            m_StatoFisico = Value

        End Set
    End Property

    Public Property NumeroFormulario() As String
        Get
            NumeroFormulario = m_NumeroFormulario
        End Get
        Set(ByVal Value As String)
            m_NumeroFormulario = Value

        End Set
    End Property

    Public Property DataFormulario() As String
        Get
            DataFormulario = m_DataFormulario
        End Get
        Set(ByVal Value As String)
            m_DataFormulario = Value

        End Set
    End Property

    Public Property TargaAutomezzo() As String
        Get
            TargaAutomezzo = m_TargaAutomezzo
        End Get
        Set(ByVal Value As String)
            m_TargaAutomezzo = Value

        End Set
    End Property

    Public Property TargaRimorchio() As String
        Get
            TargaRimorchio = m_TargaRimorchio
        End Get
        Set(ByVal Value As String)
            m_TargaRimorchio = Value

        End Set
    End Property

    Public Property Autista() As String
        Get
            Autista = m_Autista
        End Get
        Set(ByVal Value As String)
            m_Autista = Value

        End Set
    End Property

    Public Property Aut_Trasporto() As String
        Get
            Aut_Trasporto = m_Aut_Trasporto
        End Get
        Set(ByVal Value As String)
            m_Aut_Trasporto = Value

        End Set
    End Property

    Public Property Aut_Destinatario() As String
        Get
            Aut_Destinatario = m_Aut_Destinatario
        End Get
        Set(ByVal Value As String)
            m_Aut_Destinatario = Value

        End Set
    End Property

    Public Property Percorso() As String
        Get
            Percorso = m_Percorso
        End Get
        Set(ByVal Value As String)
            m_Percorso = Value

        End Set
    End Property

    Public Property Caratteristiche() As String
        Get
            Caratteristiche = m_Caratteristiche
        End Get
        Set(ByVal Value As String)
            m_Caratteristiche = Value

        End Set
    End Property

    Public Property NormativaADR_RID() As Boolean
        Get
            NormativaADR_RID = m_NormativaADR_RID
        End Get
        Set(ByVal Value As Boolean)
            m_NormativaADR_RID = Value

        End Set
    End Property

    Public Property Recupero() As Boolean
        Get
            Recupero = m_Recupero
        End Get
        Set(ByVal Value As Boolean)
            m_Recupero = Value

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

    Public Property Smaltimento() As Boolean
        Get
            Smaltimento = m_Smaltimento
        End Get
        Set(ByVal Value As Boolean)
            m_Smaltimento = Value

        End Set
    End Property

    Public Property NoteFormulario() As String
        Get
            NoteFormulario = m_NoteFormulario
        End Get
        Set(ByVal Value As String)
            m_NoteFormulario = Value

        End Set
    End Property

    ''' <summary>
    ''' Settable here, but LeggiDati overwrites it from the lookup whenever the code is found.
    ''' </summary>
    Public Property UnitàMisura() As Byte
        Get
            UnitàMisura = m_UnitàMisura
        End Get
        Set(ByVal Value As Byte)
            m_UnitàMisura = Value

        End Set
    End Property

    ''' <summary>
    ''' Setting this code does not refresh Descrizione or UnitàMisura; only LeggiDati pairs the code
    ''' with its lookup values.
    ''' </summary>
    Public Property Rifiuto() As Short
        Get
            Rifiuto = m_Rifiuto
        End Get
        Set(ByVal Value As Short)
            m_Rifiuto = Value

        End Set
    End Property

    ''' <summary>
    ''' The property without a suffix maps to slot 0 of the array, which is the QUANTITA column.
    ''' </summary>
    Public Property Quantità() As Double
        Get
            Quantità = m_Quantità(0)
        End Get
        Set(ByVal Value As Double)
            m_Quantità(0) = Value

        End Set
    End Property
    Public Property Quantità1() As Double
        Get
            Quantità1 = m_Quantità(1)
        End Get
        Set(ByVal Value As Double)
            m_Quantità(1) = Value

        End Set
    End Property
    Public Property Quantità2() As Double
        Get
            Quantità2 = m_Quantità(2)
        End Get
        Set(ByVal Value As Double)
            m_Quantità(2) = Value

        End Set
    End Property

    Public Property PesoVerificaDestino() As Double
        Get
            PesoVerificaDestino = m_PesoVerificaDestino
        End Get
        Set(ByVal Value As Double)
            m_PesoVerificaDestino = Value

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
    Public Property CodiceBasilea() As String
        Get
            CodiceBasilea = m_CodiceBasilea
        End Get
        Set(ByVal Value As String)
            m_CodiceBasilea = Value

        End Set
    End Property
    Public Property CodiceCEE() As String
        Get
            CodiceCEE = m_CodiceCEE
        End Get
        Set(ByVal Value As String)
            m_CodiceCEE = Value

        End Set
    End Property
    Public Property NumeroSerieSpedizione() As String
        Get
            NumeroSerieSpedizione = m_NumeroSerieSpedizione
        End Get
        Set(ByVal Value As String)
            ' Only this setter applies SafeSubString(0, 15). LeggiDati assigns
            ' m_NumeroSerieSpedizione directly from its column, so loaded values skip that step.
            m_NumeroSerieSpedizione = Value.SafeSubString(0, 15)
        End Set
    End Property

    ' 19 - 11 - 2018 - Nuova implementazione Rif Carico nella riga Mov.
    Public Property RiferimentiCaricoInternal() As String
        Get
            RiferimentiCaricoInternal = m_RiferimentiCaricoInternal
        End Get
        Set(ByVal Value As String)
            m_RiferimentiCaricoInternal = Value

        End Set
    End Property

    ' 20 - 02 - 2020 - Nuova implementazione Rif Carico in testata Mov. 
    Public Property RiferimentiCarico() As String
        Get
            RiferimentiCarico = m_RiferimentiCarico
        End Get
        Set(ByVal Value As String)
            m_RiferimentiCarico = Value
        End Set
    End Property

    ' 20 - 11 - 2023 - Flag con cui gestiamo i movimenti di produzione interna.
    Public Property IsMovimentoInterno() As Boolean
        Get
            IsMovimentoInterno = m_IsMovimentoInterno
        End Get
        Set(ByVal Value As Boolean)
            m_IsMovimentoInterno = Value
        End Set
    End Property

    Public Property GeneraBolla() As Boolean
        Get
            GeneraBolla = m_GeneraBolla
        End Get
        Set(ByVal Value As Boolean)
            m_GeneraBolla = Value
        End Set
    End Property

    ' --Metodi Pubblici--------------------------
    Public Sub LeggiDati(ByRef DATIDB As DAO.Recordset)
        Dim VALORE1 As String
        Dim VALORE2 As String

        ' A local Rifiuto used only to look up the code read from the RIFIUTO column.
        Dim rif As Rifiuto = New Rifiuto

        m_NumeroMovimento = CInt(DATIDB.Fields("[NUMERO_MOVIMENTO]").Value)

        m_Rifiuto = CShort(DATIDB.Fields("[RIFIUTO]").Value)
        ' The same code is handed to the lookup, and Esiste is then checked; only when it is True
        ' are the description and unit copied.
        rif.Riferimento = CShort(DATIDB.Fields("[RIFIUTO]").Value)
        If rif.Esiste Then
            m_Descrizione = rif.Descrizione
            m_UnitàMisura = rif.UnitàMisura
        End If

        ' QUANTITA is converted without a DBNull check, unlike the two columns that follow, which
        ' fall back to 0 when null.
        m_Quantità(0) = CDbl(DATIDB.Fields("[QUANTITA]").Value)
        If IsDBNull(DATIDB.Fields("[QUANTITA_1]").Value) Then m_Quantità(1) = 0 Else m_Quantità(1) = CDbl(DATIDB.Fields("[QUANTITA_1]").Value)
        If IsDBNull(DATIDB.Fields("[QUANTITA_2]").Value) Then m_Quantità(2) = 0 Else m_Quantità(2) = CDbl(DATIDB.Fields("[QUANTITA_2]").Value)

        ' Same null-to-0 rule for the destination check weight, so a missing weight reads as 0
        ' rather than raising an error.
        If IsDBNull(DATIDB.Fields("[PESO_VERIFICA_DESTINO]").Value) Then m_PesoVerificaDestino = 0 Else m_PesoVerificaDestino = CDbl(DATIDB.Fields("[PESO_VERIFICA_DESTINO]").Value)

        m_NumeroColli = CShort(DATIDB.Fields("[NUMERO_COLLI]").Value)
        ' Text columns go through LeggiStringa, which receives the whole Field object rather than
        ' its Value.
        m_StatoFisico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[STATO_FISICO]"))
        m_ClassePericolo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CLASSE_PERICOLO]"))
        m_Note = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOTE]"))
        m_NumeroFormulario = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_FORMULARIO]"))
        m_DataFormulario = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DATA_FORMULARIO]"))
        m_TargaAutomezzo = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TARGA_AUTOMEZZO]"))
        m_TargaRimorchio = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[TARGA_RIMORCHIO]"))
        m_Autista = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[AUTISTA]"))

        'La gestione dell'autorizzazione al trasporto
        VALORE1 = Trim(VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_T]")))
        VALORE2 = Trim(VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DATA_INIZIO_VALIDITA_T]")))

        ' Both parts must be non-empty after Trim to build the display text. For example, number
        ' "45" with date "D" gives "45 - D", while a blank date leaves m_Aut_Trasporto as it was,
        ' which is Nothing on a fresh instance.
        If VALORE1 <> "" And VALORE2 <> "" Then
            m_Aut_Trasporto = VALORE1 & " - " & VALORE2
        End If
        ' Runs whether or not the strings are empty, so m_AutTrasporto is replaced on every call
        ' with whatever the method returns for that pair.
        m_AutTrasporto = Autorizzazione.GetFromNumberAndDate(VALORE1, VALORE2)

        'La gestione dell'autorizzazione al destinatario
        VALORE1 = Trim(VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_D]")))
        ' VALORE1 and VALORE2 are reused and overwritten with the _D columns, so the transport
        ' pair must be fully used above before these reads.
        VALORE2 = Trim(VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[DATA_INIZIO_VALIDITA_D]")))

        ' Same both-non-empty rule as for the transport text; if either part is blank,
        ' m_Aut_Destinatario keeps its earlier value.
        If VALORE1 <> "" And VALORE2 <> "" Then
            m_Aut_Destinatario = VALORE1 & " - " & VALORE2
        End If
        m_AutDestinatario = Autorizzazione.GetFromNumberAndDate(VALORE1, VALORE2)

        m_Percorso = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[PERCORSO]"))
        m_Caratteristiche = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CARATTERISTICHE]"))
        ' With Option Strict Off, the Object value is converted to Boolean implicitly, and a
        ' DBNull here raises an exception.
        m_NormativaADR_RID = DATIDB.Fields("[NORMATIVA_ADR_RID]").Value
        m_Recupero = DATIDB.Fields("[RECUPERO]").Value
        m_CodiceRecupero = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_RECUPERO]"))
        m_Smaltimento = DATIDB.Fields("[SMALTIMENTO]").Value
        m_CodiceSmaltimento = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CODICE_SMALTIMENTO]"))
        m_NoteFormulario = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NOTE_FORMULARIO]"))
        ' Concatenating with "" turns a DBNull into an empty string, and Val of that is 0, so a
        ' null column yields 0. Val also reads a leading number, so "12x" gives 12, and the Double
        ' result is then narrowed to Short.
        m_Copia4 = Val(DATIDB.Fields("[4COPIA]").Value & "")
        m_CodiceBasilea = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[BAS_CODE]"))
        m_CodiceCEE = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[CEE_CODE]"))
        ' Boolean.Parse needs Value.ToString to read "True" or "False", ignoring case; a DBNull
        ' gives an empty string, and Parse throws. The Boolean result is then stored in a String
        ' field.
        m_FormularioAnnullato = Boolean.Parse(DATIDB.Fields("[FormularioAnnullato]").Value.ToString)
        m_NumeroSerieSpedizione = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[NumSerieSpedizione]"))

        m_RiferimentiCaricoInternal = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RiferimentoCaricoInternal]"))     ' 19 - 11 - 2018 - Nuova implementazione Rif Carico in riga Mov. 
        m_RiferimentiCarico = VariabiliCostanti.FunzioniDatabase.LeggiStringa(DATIDB.Fields("[RIFERIMENTO_CARICO]"))                    ' 20 - 02 - 2020 - QUI ORA LO CARICHIAMo DAL DATABASE, come tutti gli altri campi della testata 
        ' Same Parse rule and DBNull failure as FormularioAnnullato, but here the result is kept
        ' as a real Boolean.
        m_GeneraBolla = Boolean.Parse(DATIDB.Fields("[GeneraBolla]").Value.ToString)

        ' Drops the lookup object once its description and unit have been copied.
        rif = Nothing
    End Sub

    ' --Eventi-----------------------------------
    Private Sub Class_Initialize_Renamed()
        m_DataFormulario = ""
    End Sub

    ''' <summary>
    ''' The initializer runs after the base constructor, so every new instance starts with an empty
    ''' DataFormulario.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
