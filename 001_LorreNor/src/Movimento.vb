' Loads, validates and saves a waste movement: a header in TESTATA_MOVIMENTI, its lines in
' RIGHE_MOVIMENTI and carico/scarico entries in REGISTRI. LeggiDati fills the header for Esiste
' and the id constructor. LeggiDatiExtended fills a joined row with descriptions for reports, and
' ListaRighe loads the lines lazily. Aggiorna validates the parties, the lines and the stock
' (through VerifyGiacenza), then in one transaction writes the header, replaces the lines and
' rebuilds the register entries unless one is already printed. Saving a treatment movement may
' then open the Magazzino form for its sorting. Aggiorna reads the lines field directly, so the
' lines must be loaded or set before it runs.
Imports DAO
Imports Microsoft.VisualBasic.Compatibility
Imports LorreNor.Utility
Imports System.Xml.Serialization
Imports dv.Plugin.Connector
Imports dv.licmgr

''' <summary>
''' Holds one movement: the header values, the lines as RigaMovimento objects, and the unit-local
''' ids of its parties. Aggiorna passes those ids to UnitàLocale.Riferimento and writes them as
''' UNITA_LOCALE of register entries. Of the two loaders, only LeggiDatiExtended fills the
''' description fields.
''' </summary>
Friend Class Movimento

    Private m_NumeroMovimento As Integer
    Private m_RigaMovimento As Integer
    ''' <summary>
    ''' Holds the raw DATA_MOVIMENTO value as read from the recordset, or the String given to the
    ''' DataMovimento setter. Aggiorna writes it back unchanged into the header and into every
    ''' register entry.
    ''' </summary>
    Private m_DataMovimento As Object
    Private m_Detentore As Integer
    Private m_Trasportatore As Integer
    Private m_Destinatario As Integer
    Private m_Intermediario As Integer
    ''' <summary>
    ''' Kept as the enum's position, which is what TIPO_MOVIMENTO stores. LeggiDati assigns the
    ''' column straight into it and Aggiorna writes it back.
    ''' </summary>
    Private m_TipoMovimento As TipologiaMovimento
    Private m_Causale As TipologiaCausale
    Private m_DesDetentore As String
    Private m_DesTrasportatore As String
    Private m_DesDestinatario As String
    Private m_DesIntermediario As String
    Private m_Rifiuto As String
    Private m_Quantità As Decimal
    Private m_Formulario As String
    ''' <summary>
    ''' Set by LeggiDatiExtended through Libreria.TNullo on DATA_FORMULARIO and shown to reports
    ''' only. Aggiorna writes the per-line date of each RigaMovimento instead.
    ''' </summary>
    Private m_DataFormulario As Object
    Private m_DesRifiuto As String
    Private m_PesoDestino As Decimal
    Private m_CodRecuperoSmaltimento As String
    Private m_FlagRifPericoloso As Boolean
    Private m_ClassePericolo As String
    Private m_NumeroColli As Integer
    ''' <summary>
    ''' Becomes True after the ListaRighe getter has queried RIGHE_MOVIMENTI once, so a movement
    ''' with no lines is not queried again on each read. The constructor sets it to False.
    ''' </summary>
    Private RigheLette As Boolean
    ''' <summary>
    ''' Created empty in New. Aggiorna walks it in collection order and saves the lines as 1, 2, 3
    ''' by position, whatever numbers they carried before.
    ''' </summary>
    Private m_ListaRighe As Collection
    Private m_Intermediario2 As Short
    Private m_DesIntermediario2 As String
    ''' <summary>
    ''' Marks an internal movement. With Produzione, Aggiorna adjusts internal stock. With
    ''' Trattamento, it adds a tRegMovInt record, ties deletion to the sorting data and offers the
    ''' separate-management sorting form.
    ''' </summary>
    Private m_IsMovimentoInterno As Boolean

    ''' <summary>
    ''' -1 means no billing unit: LeggiDati sets -1 when ID_ULFatturazione is null, and Aggiorna
    ''' writes the column only when the value is 0 or more. A new object starts at 0, so 0 is
    ''' written.
    ''' </summary>
    Private m_FatturareA As Integer
    'Fields  GS

#Region "DESCRIZIONI INFO PER LO REPORT"

    ''' <summary>
    ''' Waste code taken from the CODICE column by LeggiDatiExtended. Like the other properties in
    ''' this region, it is filled only by that loader and is never written by Aggiorna.
    ''' </summary>
    Public Property Rifiuto() As String
        Get

            Rifiuto = m_Rifiuto

        End Get
        Set(ByVal Value As String)

            m_Rifiuto = Value

        End Set
    End Property

    Public Property DesRifiuto() As String
        Get

            DesRifiuto = m_DesRifiuto

        End Get
        Set(ByVal Value As String)

            m_DesRifiuto = Value

        End Set
    End Property

    Public Property Formulario() As String
        Get

            Formulario = m_Formulario

        End Get
        Set(ByVal Value As String)

            m_Formulario = Value

        End Set
    End Property

    Public Property DesDestinatario() As String
        Get

            DesDestinatario = m_DesDestinatario

        End Get
        Set(ByVal Value As String)

            m_DesDestinatario = Value

        End Set
    End Property

    Public Property DesDetentore() As String
        Get

            DesDetentore = m_DesDetentore

        End Get
        Set(ByVal Value As String)

            m_DesDetentore = Value

        End Set
    End Property

    Public Property DesIntermediario() As String
        Get

            DesIntermediario = m_DesIntermediario

        End Get
        Set(ByVal Value As String)

            m_DesIntermediario = Value

        End Set
    End Property

    Public Property DesTrasportatore() As String
        Get

            DesTrasportatore = m_DesTrasportatore

        End Get
        Set(ByVal Value As String)

            m_DesTrasportatore = Value

        End Set
    End Property

#End Region

#Region "VARIABILI"

    ''' <summary>
    ''' Each member's position (0 for TipologiaProduzione up to 10 for the last one) is the number
    ''' stored in TIPO_MOVIMENTO. Inserting or reordering members therefore changes the meaning of
    ''' rows already saved.
    ''' </summary>
    Public Enum TipologiaMovimento
        TipologiaProduzione
        TipologiaCarico
        TipologiaScarico
        TipologiaTrasporto
        TipologiaTrasferimento
        TipologiaTrattamento
        TipologiaIntermediazione
        ''' <summary>
        ''' The four 4Copia members never reach the table: Aggiorna refuses to insert them, and on
        ''' an edit it maps them to TipologiaScarico or TipologiaTrasporto before writing.
        ''' </summary>
        TipologiaScarico4Copia
        TipologiaTrasporto4Copia
        TipologiaScarico4CopiaInScadenza
        TipologiaTrasporto4CopiaInScadenza
    End Enum

    ''' <summary>
    ''' Stored by position in CAUSALE, so the same rule against reordering applies:
    ''' CausaleTrattamento is 0, CausaleStoccaggio 1 and CausaleSmaltimento 2.
    ''' </summary>
    Public Enum TipologiaCausale
        CausaleTrattamento
        CausaleStoccaggio
        CausaleSmaltimento
    End Enum

#End Region

#Region "PROPERTIES"

    Public Property NumeroMovimento() As Integer
        Get
            NumeroMovimento = m_NumeroMovimento
        End Get
        Set(ByVal Value As Integer)
            m_NumeroMovimento = Value
        End Set
    End Property

    ''' <summary>
    ''' The field is Integer but the property is Short. A line number above 32767 read from
    ''' NUMERO_RIGA by LeggiDatiExtended therefore raises an overflow when this getter converts it.
    ''' </summary>
    Public Property RigaMovimento() As Short
        Get
            RigaMovimento = m_RigaMovimento
        End Get
        Set(ByVal Value As Short)
            m_RigaMovimento = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter converts the stored value to String, so a Date read from the database comes out
    ''' in the current culture's format. A value given through the setter stays a String, and
    ''' Aggiorna writes that String into the date columns.
    ''' </summary>
    Public Property DataMovimento() As String
        Get
            DataMovimento = m_DataMovimento
        End Get
        Set(ByVal Value As String)
            m_DataMovimento = Value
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

    ''' <summary>
    ''' After LeggiDatiExtended this is in kilograms, converted by ConvertiInKg from the QUANTITA
    ''' column and the unit reference in RIFERIMENTO.
    ''' </summary>
    Public Property Quantità() As Decimal
        Get
            Quantità = m_Quantità
        End Get
        Set(ByVal Value As Decimal)
            m_Quantità = Value
        End Set
    End Property

    ''' <summary>
    ''' Detentore, Trasportatore, Destinatario and Intermediario all expose Integer fields as Short.
    ''' LeggiDati copies database values straight into the fields, so an id above 32767 is held but
    ''' overflows when read through these properties.
    ''' </summary>
    Public Property Detentore() As Short
        Get
            Detentore = m_Detentore
        End Get
        Set(ByVal Value As Short)
            m_Detentore = Value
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

    Public Property Destinatario() As Short
        Get
            Destinatario = m_Destinatario
        End Get
        Set(ByVal Value As Short)
            m_Destinatario = Value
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

    ''' <summary>
    ''' Written to INTERMEDIARIO_2. For intermediation it is also the unit of the second
    ''' intermediary register entry.
    ''' </summary>
    Public Property Intermediario2() As Short
        Get
            Intermediario2 = m_Intermediario2
        End Get
        Set(ByVal Value As Short)
            m_Intermediario2 = Value
        End Set
    End Property


    Public Property DesIntermediario2() As String
        Get
            DesIntermediario2 = m_DesIntermediario2
        End Get
        Set(ByVal Value As String)
            m_DesIntermediario2 = Value
        End Set
    End Property

    Public Property TipoMovimento() As TipologiaMovimento
        Get
            TipoMovimento = m_TipoMovimento
        End Get
        Set(ByVal Value As TipologiaMovimento)
            m_TipoMovimento = Value
        End Set
    End Property

    Public Property Causale() As TipologiaCausale
        Get
            Causale = m_Causale
        End Get
        Set(ByVal Value As TipologiaCausale)
            m_Causale = Value
        End Set
    End Property

    ''' <summary>
    ''' Verified weight at destination, read by LeggiDatiExtended from PESO_VERIFICA_DESTINO.
    ''' VerifyGiacenza uses each line's own value rather than this one.
    ''' </summary>
    Public Property PesoDestino() As Decimal
        Get
            Return m_PesoDestino
        End Get
        Set(ByVal value As Decimal)
            m_PesoDestino = value
        End Set
    End Property

    Public Property IsMovimentoInterno() As Boolean
        Get
            Return m_IsMovimentoInterno
        End Get
        Set(ByVal value As Boolean)
            m_IsMovimentoInterno = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the NUMERO_REGISTRO that the scalar query returns for this movement and the year from
    ''' GetAnnoCompetenza, and reports True when it is above 0. Entries not yet printed carry a null
    ''' NUMERO_REGISTRO, which is how Aggiorna writes them.
    ''' </summary>
    Friend Function IsRegistrato() As Boolean
        Dim SQL As String = String.Format("SELECT NUMERO_REGISTRO FROM REGISTRI  WHERE NUMERO_MOVIMENTO = {0} AND Anno={1}", m_NumeroMovimento, GetAnnoCompetenza())

        Return CDbl(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(SQL)) > 0
    End Function

    ' Property  GS
#Region "GESTIONE STCCAGGIO"

    ''' <summary>
    ''' Filled by LeggiDatiExtended by joining CODICE_RECUPERO and CODICE_SMALTIMENTO with no
    ''' separator, so a line carrying both codes shows them run together.
    ''' </summary>
    Public Property CodRecuperoSmaltimento() As String
        Get
            Return m_CodRecuperoSmaltimento
        End Get
        Set(ByVal Value As String)
            m_CodRecuperoSmaltimento = Value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by LeggiDatiExtended when CLASSE_PERICOLO is not empty. That method never sets
    ''' it back to False.
    ''' </summary>
    Public Property FlagRifPericoloso() As Boolean
        Get
            Return m_FlagRifPericoloso
        End Get
        Set(ByVal Value As Boolean)
            m_FlagRifPericoloso = Value
        End Set
    End Property

    Public Property ClassePericolo() As String
        Get
            Return m_ClassePericolo
        End Get
        Set(ByVal Value As String)
            m_ClassePericolo = Value
        End Set
    End Property

    Public Property NumeroColli() As Integer
        Get
            Return m_NumeroColli
        End Get
        Set(ByVal Value As Integer)
            m_NumeroColli = Value
        End Set
    End Property
#End Region

    Public Property FatturareA() As Integer
        Get
            Return m_FatturareA
        End Get
        Set(ByVal value As Integer)
            m_FatturareA = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the lines on first read. The query runs only while RigheLette is False and the
    ''' collection is empty, so lines a caller added or set before the first read are kept and the
    ''' database is not read.
    ''' </summary>
    Public Property ListaRighe() As Collection
        Get
            Dim SQL As String
            Dim DATIDB As Recordset
            Dim Riga As RigaMovimento

            If Not RigheLette And m_ListaRighe.Count = 0 Then
                ' Filters by movement number only, with no year. Ordering by NUMERO_RIGA makes the
                ' collection follow the saved line order, which Aggiorna then renumbers from.
                SQL = "SELECT *  FROM RIGHE_MOVIMENTI " & _
                        " WHERE NUMERO_MOVIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_NumeroMovimento) & _
                        " ORDER BY NUMERO_RIGA;"

                DATIDB = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)

                If Not DATIDB.EOF Then

                    Do
                        ' A fresh RigaMovimento is made for each record. Clearing the local
                        ' afterwards leaves the collection holding the only reference.
                        Riga = New RigaMovimento()

                        Riga.LeggiDati(DATIDB)

                        m_ListaRighe.Add(Riga)
                        Riga = Nothing

                        DATIDB.MoveNext()
                    Loop Until DATIDB.EOF

                End If
                DATIDB.Close()
                ' Set even when no record matched, so an empty movement is not queried again. The
                ' setter does not reset it.
                RigheLette = True
            End If

            ListaRighe = m_ListaRighe
        End Get
        Set(ByVal Value As Collection)
            ' Replaces the collection that Aggiorna reads. A replacement set before the first read
            ' is returned as it is, unless it is empty; in that case the first read fills it from
            ' the database.
            m_ListaRighe = Value
        End Set
    End Property

#End Region
    ''' <summary>
    ''' Copies the header columns of TESTATA_MOVIMENTI into the fields and leaves descriptions,
    ''' quantities and lines untouched. Esiste calls it, and the caller must pass a recordset
    ''' positioned on a row.
    ''' </summary>
    Public Sub LeggiDati(ByRef DATIDB As Recordset)

        m_NumeroMovimento = DATIDB.Fields("[NUMERO_MOVIMENTO]").Value
        m_DataMovimento = DATIDB.Fields("[DATA_MOVIMENTO]").Value
        m_Detentore = DATIDB.Fields("[DETENTORE]").Value
        m_Trasportatore = DATIDB.Fields("[TRASPORTATORE]").Value
        m_Destinatario = DATIDB.Fields("[DESTINATARIO]").Value
        m_Intermediario = DATIDB.Fields("[INTERMEDIARIO]").Value
        ' The integer in the column becomes the enum member at that position. CAUSALE below is
        ' handled the same way.
        m_TipoMovimento = DATIDB.Fields("[TIPO_MOVIMENTO]").Value
        m_Causale = DATIDB.Fields("[CAUSALE]").Value
        ' The column is turned into text and parsed, so it must read as True or False in text. Any
        ' other text raises a FormatException.
        m_IsMovimentoInterno = Boolean.Parse(DATIDB.Fields("[IsMovimentoInterno]").Value.ToString())

        m_Intermediario2 = VariabiliCostanti.FunzioniArchivi.null2Short(DATIDB.Fields("[INTERMEDIARIO_2]"))
        ' A null billing unit becomes -1, so Aggiorna later leaves ID_ULFatturazione unwritten.
        If Not IsDBNull(DATIDB.Fields("[ID_ULFatturazione]").Value) Then
            m_FatturareA = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[ID_ULFatturazione]"))
        Else
            m_FatturareA = -1
        End If
    End Sub

    ''' <summary>
    ''' Reads a joined row that also carries the line number, the party descriptions (D_ columns),
    ''' the waste code and description, the quantity unit and the form data. The recordset must
    ''' expose all of these columns, because a missing one raises an error. It fills the report
    ''' properties but not the line collection.
    ''' </summary>
    Public Sub LeggiDatiExtended(ByRef DATIDB As Recordset)

        m_NumeroMovimento = DATIDB.Fields("[NUMERO_MOVIMENTO]").Value
        m_RigaMovimento = DATIDB.Fields("[NUMERO_RIGA]").Value
        m_DataMovimento = DATIDB.Fields("[DATA_MOVIMENTO]").Value
        m_Detentore = DATIDB.Fields("[DETENTORE]").Value

        m_Trasportatore = DATIDB.Fields("[TRASPORTATORE]").Value
        m_Destinatario = DATIDB.Fields("[DESTINATARIO]").Value
        m_Intermediario = DATIDB.Fields("[INTERMEDIARIO]").Value
        m_TipoMovimento = DATIDB.Fields("[TIPO_MOVIMENTO]").Value
        m_Causale = DATIDB.Fields("[CAUSALE]").Value
        m_DesDetentore = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[D_DETENTORE]"))
        m_DesTrasportatore = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[D_TRASPORTATORE]"))
        m_DesDestinatario = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[D_DESTINATARIO]"))
        m_DesIntermediario = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[D_INTERMEDIARIO]"))
        m_DesIntermediario2 = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[D_INTERMEDIARIO_2]"))
        m_Rifiuto = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[CODICE]"))
        m_Quantità = VariabiliCostanti.FunzioniArchivi.ConvertiInKg(DATIDB.Fields("RIFERIMENTO").Value, DATIDB.Fields("QUANTITA").Value)
        m_Formulario = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[NUMERO_FORMULARIO]"))
        m_DataFormulario = Libreria.TNullo(DATIDB.Fields("[DATA_FORMULARIO]"))
        m_DesRifiuto = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[DESCRIZIONE]"))
        m_PesoDestino = VariabiliCostanti.FunzioniArchivi.null2Decimal(DATIDB.Fields("PESO_VERIFICA_DESTINO"))

        m_Intermediario2 = VariabiliCostanti.FunzioniArchivi.null2Short(DATIDB.Fields("[INTERMEDIARIO_2]"))


        m_CodRecuperoSmaltimento = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[CODICE_RECUPERO]")) & VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[CODICE_SMALTIMENTO]"))

        m_ClassePericolo = VariabiliCostanti.FunzioniArchivi.null2String(DATIDB.Fields("[CLASSE_PERICOLO]"))

        If m_ClassePericolo.Length > 0 Then m_FlagRifPericoloso = True

        m_NumeroColli = VariabiliCostanti.FunzioniArchivi.null2Integer(DATIDB.Fields("[NUMERO_COLLI]"))
    End Sub

    ''' <summary>
    ''' Maps a movement type to its Italian label for display. The four 4Copia types have no case
    ''' and get a single space; DescrizioneCausale gives an empty string for unknown values.
    ''' </summary>
    Public Function DescrizioneMovimento(ByRef CodiceMovimento As TipologiaMovimento) As String

        Select Case CodiceMovimento
            Case TipologiaMovimento.TipologiaProduzione
                DescrizioneMovimento = "Produzione"
            Case TipologiaMovimento.TipologiaCarico
                DescrizioneMovimento = "Carico"
            Case TipologiaMovimento.TipologiaScarico
                DescrizioneMovimento = "Scarico"
            Case TipologiaMovimento.TipologiaTrasporto
                DescrizioneMovimento = "Trasporto"
            Case TipologiaMovimento.TipologiaTrasferimento
                DescrizioneMovimento = "Trasferimento"
            Case TipologiaMovimento.TipologiaTrattamento
                DescrizioneMovimento = "Trattamento"
            Case TipologiaMovimento.TipologiaIntermediazione
                DescrizioneMovimento = "Intermediazione"

            Case Else
                DescrizioneMovimento = " "
        End Select

    End Function

    Public Function DescrizioneCausale(ByRef CodiceCausale As TipologiaCausale) As String

        Select Case CodiceCausale
            Case TipologiaCausale.CausaleTrattamento
                DescrizioneCausale = "Trattamento"
            Case TipologiaCausale.CausaleStoccaggio
                DescrizioneCausale = "Stoccaggio"
            Case TipologiaCausale.CausaleSmaltimento
                DescrizioneCausale = "Smaltimento"
            Case Else
                DescrizioneCausale = ""
        End Select
    End Function

    Private Sub Class_Initialize_Renamed()
        RigheLette = False
    End Sub

    ''' <summary>
    ''' Creates the empty line collection first, so the ListaRighe getter and Aggiorna can call
    ''' Count on it. Class_Initialize_Renamed then clears RigheLette.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_ListaRighe = New Collection()
        Class_Initialize_Renamed()
    End Sub

    ''' <summary>
    ''' Loads the header for idMovimento through Esiste and ignores the result. With an unknown id
    ''' the object keeps only the number and default values, so callers needing to know must call
    ''' Esiste themselves.
    ''' </summary>
    Public Sub New(ByVal idMovimento As Integer)

        Me.New()
        m_NumeroMovimento = idMovimento
        Esiste()

    End Sub

    Private Sub Class_Terminate_Renamed()

        m_ListaRighe = Nothing

    End Sub

    ''' <summary>
    ''' Looks up TESTATA_MOVIMENTI by movement number alone, with no year filter. On a hit it copies
    ''' the first row into the fields through LeggiDati; with no row it returns False and changes
    ''' nothing.
    ''' </summary>
    Public Overloads Function Esiste() As Boolean
        Dim SQL As String = "SELECT * FROM TESTATA_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_NumeroMovimento) & ";"
        Dim DATIDB As Recordset

        DATIDB = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)

        If DATIDB.EOF Then Return False
        LeggiDati(DATIDB)
        Return True
    End Function

    ''' <summary>
    ''' Saves, edits or deletes the movement according to TipoOperazione. Validation runs first and
    ''' returns False with a message at the first failed rule. Then, inside one transaction, the
    ''' header, lines and register entries are rewritten, after which a treatment may open the
    ''' sorting form. Returns True on success, and False on a failed check, a refusal, a 4Copia
    ''' insert or a runtime error.
    ''' </summary>
    Public Function Aggiorna(ByRef TipoOperazione As FrameDatabase.TipoAggiornamento, Optional ByRef chkAuto As Object = Nothing, Optional ByRef Riferimento_Carico As Object = Nothing) As Boolean

        Dim DATIDB As Recordset = Nothing
        Dim REGISTRO_CARSCA As Recordset = Nothing
        Dim Miovimento As New RigaMovimento
        Dim MiUnita As New UnitàLocale
        Dim CodiceCER As Short
        Dim NumeroRiga As Short
        Dim EsisteMovimentoInPrimaNota As Boolean = False
        Dim EliminazioneForzata As Boolean = False

        ' A deletion skips every check below.
        If (TipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Or TipoOperazione = FrameDatabase.TipoAggiornamento.Modifica) Then

            'Detentore
            If m_Detentore = 0 Then
                Beep()
                MsgBox("Il detentore del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Detentore")
                Return False
            End If

            'Trasportatore e Destinatario
            If Not m_TipoMovimento = TipologiaMovimento.TipologiaProduzione And _
                Not m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento Then

                ' Reached for every type except Produzione and Trattamento, the 4Copia types
                ' included, since those are mapped to Scarico or Trasporto only further down.
                If m_Trasportatore = 0 Then
                    Beep()
                    MsgBox("Il trasportatore del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo trasportatore")
                    Return False
                End If

                If m_Destinatario = 0 Then
                    Beep()
                    MsgBox("Il destinatario del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Destinatario")
                    Return False
                End If

            End If

            'Intermediario
            If m_TipoMovimento = TipologiaMovimento.TipologiaIntermediazione Then
                ' A zero id is refused before the unit is loaded. Otherwise the unit's activity
                ' type must be intermediary.
                If m_Intermediario = 0 Then
                    Beep()
                    MsgBox("L'intermediario dell'operazione relativa è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Intermediario")
                    Return False
                Else
                    'Controllo che l'intermediario sia un addetto commerciale intermediario
                    MiUnita.Riferimento = m_Intermediario
                    ' The result of Esiste is not used: TipoAttività is read right after, whether
                    ' or not a unit was found. The same pattern recurs in the cases below.
                    If MiUnita.Esiste() Then
                    End If
                    If MiUnita.TipoAttività <> UnitàLocale.TipologiaAttività.AttivitàIntermediario Then
                        Beep()
                        MsgBox("L'intermediario indicato non è classificato come addetto commerciale intermediario !", MsgBoxStyle.Critical, "Controllo Tipo Attività")
                        Return False
                    End If
                End If
            End If

            Select Case m_TipoMovimento
                'Controllo sul tipo di attività abilitata all'UNITA_LOCALE detentore
                Case TipologiaMovimento.TipologiaProduzione
                    MiUnita.Riferimento = m_Detentore
                    If MiUnita.Esiste() Then
                    End If
                    ' A detentore that is not a producer only raises a warning: if the user
                    ' answers Yes, the save continues.
                    If MiUnita.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore Then
                    Else
                        Beep()
                        Dim Response As MsgBoxResult = MsgBox("Il detentore indicato non è classificato come produttore !" & vbCrLf & _
                                                                "Salvare ugualmente?", MsgBoxStyle.YesNo, "Controllo Tipo Attività")
                        If Response = MsgBoxResult.No Then Return False
                    End If
                Case TipologiaMovimento.TipologiaTrattamento
                    MiUnita.Riferimento = m_Detentore
                    If MiUnita.Esiste() Then
                    End If
                    ' Treatment needs a detentore whose activity is treatment or disposal, and its
                    ' outgoing quantities must also fit the stock.
                    If MiUnita.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento Or MiUnita.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento Then
                    Else
                        Beep()
                        MsgBox("Il detentore indicato non è classificato come abilitato al trattamento dei rifiuti !", MsgBoxStyle.Critical, "Controllo Tipo Attività")
                        Return False
                    End If
                    If Not VerifyGiacenza(TipoOperazione) Then Return False
                Case TipologiaMovimento.TipologiaTrasferimento
                    MiUnita.Riferimento = m_Detentore
                    If MiUnita.Esiste() Then
                        ' CodiceCER holds the detentore's company here. If the detentore is not
                        ' found, it stays at 0, the value it was declared with.
                        CodiceCER = MiUnita.Azienda
                    End If
                    MiUnita.Riferimento = m_Destinatario
                    If MiUnita.Esiste() Then
                    End If
                    ' Example: a detentore of company 5 and a destinatario of company 7 are
                    ' refused, while two units of company 5 pass.
                    If MiUnita.Azienda <> CodiceCER Then
                        Beep()
                        MsgBox("Il detentore ed il destinatario indicati non sono unità locali della stessa azienda !", MsgBoxStyle.Critical, "Controllo Tipo Attività")
                        Return False
                    End If
                ' Only Scarico, Trasporto and Trattamento reach VerifyGiacenza. The 4Copia types
                ' match no case here, so they skip the stock check.
                Case TipologiaMovimento.TipologiaScarico, TipologiaMovimento.TipologiaTrasporto
                    If Not VerifyGiacenza(TipoOperazione) Then Return False
            End Select

            'Righe
            If m_ListaRighe.Count = 0 Then
                Beep()
                MsgBox("Occorre inserire almeno una riga indicante il rifiuto da gestire !", MsgBoxStyle.Critical, "Controllo Righe Movimento")
                Return False
            Else
                ' Counts rows from 1, only to name the failing row in the message.
                NumeroRiga = 0
                For Each Miovimento In m_ListaRighe

                    NumeroRiga = NumeroRiga + 1

                    If Not m_TipoMovimento = TipologiaMovimento.TipologiaProduzione And _
                        Not m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento Then
                        'FORMULARIO MOVIMENTO
                        If Miovimento.NumeroFormulario = "" Then
                            Beep()
                            MsgBox("Riga n° " & VB6.Format(NumeroRiga) & " - Il numero del formulario per il movimento in esame è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Numero Formulario")
                            Return False
                        End If
                    End If
                Next

            End If

        End If

        'GESTIONE FORM PER IL TIPO DI INSERIMENTO
        If TipoMovimento = TipologiaMovimento.TipologiaScarico4Copia Or _
            TipoMovimento = TipologiaMovimento.TipologiaScarico4CopiaInScadenza Or _
            TipoMovimento = TipologiaMovimento.TipologiaTrasporto4Copia Or _
            TipoMovimento = TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza Then
            'un nuovo inserimento (TipoAggiornamento.Inserimento) non viene memorizzato
            If TipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Then
                ' Leaves with the default False: an insert of a 4Copia type is neither stored nor
                ' reported.
                Exit Function
            End If


            ' Changes the object's own type, so after this call the object reports Scarico or
            ' Trasporto. Every later step, register entries included, uses the base type.
            Select Case TipoMovimento
                Case TipologiaMovimento.TipologiaScarico4Copia, _
                     TipologiaMovimento.TipologiaScarico4CopiaInScadenza
                    TipoMovimento = TipologiaMovimento.TipologiaScarico
                Case TipologiaMovimento.TipologiaTrasporto4Copia, _
                     TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza
                    TipoMovimento = TipologiaMovimento.TipologiaTrasporto
            End Select

        End If

        ' Edits and deletions first look for a printed register entry of this movement in the
        ' current year. Inserts skip this scan.
        If TipoOperazione <> FrameDatabase.TipoAggiornamento.Inserimento Then

            DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("REGISTRI")
            DATIDB.Index = "RiferimentoMovimento"
            ' Positions on the first index entry after the given year and movement number. The
            ' loop then stops at the first row whose movement number or year differs from this
            ' movement's.
            DATIDB.Seek(">", VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), m_NumeroMovimento)
            If Not DATIDB.NoMatch Then
                Do
                    If DATIDB.Fields("[NUMERO_MOVIMENTO]").Value <> m_NumeroMovimento Or DATIDB.Fields("[ANNO]").Value <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then

                        Exit Do
                    ElseIf Not IsDBNull(DATIDB.Fields("[NUMERO_REGISTRO]").Value) Then

                        MsgBox("ATTENZIONE! Il movimento selezionato risulta essere già stampato sui registri di carico / scarico!" & vbCrLf & vbCrLf & _
                               "E' fatto d'obbligo riportare manualmente le variazioni sul registro stampato." & vbCrLf, _
                               vbExclamation, "Controllo Stampa Registri")
                        ' With the flag set, the REGISTRI entries of this movement are neither
                        ' deleted nor regenerated below, so the printed register stays as it is.
                        EsisteMovimentoInPrimaNota = True
                        Exit Do
                    End If
                    DATIDB.MoveNext()
                Loop Until DATIDB.EOF
            End If
            ' The scan only reads, and its recordset is closed before the transaction starts.
            DATIDB.Close()

        End If

        ' Errors raised before this point, including those in the checks above, are not caught
        ' here and reach the caller.
        On Error GoTo error_handler

        ' Pending transactions are ended through CommitAllTransactions before InizioTransazione
        ' opens the one used by this save.
        VariabiliCostanti.FunzioniDatabase.CommitAllTransactions()

        ' inizio parte scritturazione nuovo movimento

        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        ' The PrimaryKey index is sought with the year first and the movement number second, both
        ' here and in RIGHE_MOVIMENTI below.
        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("TESTATA_MOVIMENTI")
        DATIDB.Index = "PrimaryKey"

        ' Outside treatment, the header is deleted at once. A treatment tied to a sorting activity
        ' is deleted only in the confirmed branches below; any other treatment after them.
        If TipoOperazione = FrameDatabase.TipoAggiornamento.Cancellazione Then
            If Me.m_TipoMovimento <> TipologiaMovimento.TipologiaTrattamento Then
                DATIDB.Seek("=", GetAnnoCompetenza(), m_NumeroMovimento)
                DATIDB.Delete()
            End If

            ' DeleteEOWData is first called without forcing. A False result means the sorting data
            ' was not removed, and the user is asked whether to force.
            Dim helper As New EOWHelper
            If Me.m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento AndAlso Me.IsMovimentoInterno Then
                If helper.DeleteEOWData(m_NumeroMovimento, False) = False Then
                    'abbiamo provato a cancellare una cernita ed è stata negata la cancellazione mentre veniva lavorata.

                    Dim res = MessageBox.Show("Questo movimento è associato ad un'attività di cernita. Si desidera forzare l'eliminazione?" & vbCrLf & _
                         "Tutti i dati correlati verranno eliminati.", _
                          "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If res = Windows.Forms.DialogResult.Yes Then
                        DATIDB.Seek("=", GetAnnoCompetenza(), m_NumeroMovimento)
                        DATIDB.Delete()

                        ' Called a second time, with forcing, after the header row has been
                        ' deleted.
                        helper.DeleteEOWData(m_NumeroMovimento, True)
                    End If

                    ' Refused, the transaction is closed and False returned with nothing deleted.
                    ' Confirmed, the lines and register entries are deleted below as for any
                    ' movement.
                    If res <> Windows.Forms.DialogResult.Yes Then
                        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
                        Return False
                    End If
                    EliminazioneForzata = True

                End If
            ElseIf Me.m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento AndAlso Not Me.IsMovimentoInterno AndAlso
                VariabiliCostanti.FunzioniArchivi.ExistsMagazzinoForMovimento(m_NumeroMovimento) Then
                'non tocco il codice precedente, che deve funzionare bene.
                'ho una cernita esterna collegata ad un magazzino e provo ad eliminare.
                Dim res = MessageBox.Show("Questo movimento è associato ad un'attività di cernita. Si desidera forzare l'eliminazione?" & vbCrLf & _
                     "Tutti i dati correlati verranno eliminati.", _
                          "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If res = Windows.Forms.DialogResult.Yes Then

                    DATIDB.Seek("=", GetAnnoCompetenza(), m_NumeroMovimento)
                    DATIDB.Delete()

                    ' When an external treatment is linked to a warehouse movement, that warehouse
                    ' movement is deleted too; it is looked up from this movement's number.
                    Dim idMovimentoMagazzino = VariabiliCostanti.FunzioniArchivi.GetIdMovimentoMagazzinoForMovimento(m_NumeroMovimento)
                    VariabiliCostanti.FunzioniArchivi.DeleteMovimentoMagazzino(idMovimentoMagazzino)

                End If

                ' Same as the internal case.
                If res <> Windows.Forms.DialogResult.Yes Then
                    VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
                    Return False
                End If
                EliminazioneForzata = True

            End If
            If Me.m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento AndAlso Not EliminazioneForzata Then
                DATIDB.Seek("=", GetAnnoCompetenza(), m_NumeroMovimento)
                DATIDB.Delete()
            End If

        Else
            If TipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Then
                ' New numbers come from the CMOVRIF parameter. With 120 stored, the new movement
                ' gets 121, and 121 is written back before the header row is added.
                m_NumeroMovimento = VariabiliCostanti.FunzioniParametri.LeggiParametro("CMOVRIF")
                m_NumeroMovimento = m_NumeroMovimento + 1
                VariabiliCostanti.FunzioniParametri.ScriviParametro("CMOVRIF", m_NumeroMovimento, False)

                DATIDB.AddNew()
                DATIDB.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
            Else
                ' An edit seeks the existing header by year and number, and Edit is called on the
                ' row the seek lands on.
                DATIDB.Seek("=", VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), m_NumeroMovimento)
                DATIDB.Edit()
            End If

            DATIDB.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
            DATIDB.Fields("[DETENTORE]").Value = m_Detentore
            DATIDB.Fields("[TRASPORTATORE]").Value = m_Trasportatore
            DATIDB.Fields("[DESTINATARIO]").Value = m_Destinatario
            DATIDB.Fields("[INTERMEDIARIO]").Value = m_Intermediario
            DATIDB.Fields("[INTERMEDIARIO_2]").Value = m_Intermediario2
            DATIDB.Fields("[TIPO_MOVIMENTO]").Value = m_TipoMovimento

            DATIDB.Fields("[CAUSALE]").Value = m_Causale
            ' The year comes from the ANNO_COMP parameter, and the same value is written to every
            ' line and register entry.
            DATIDB.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")
            DATIDB.Fields("[IsMovimentoInterno]").Value = dbHelper.BoolToDbBitString(Me.m_IsMovimentoInterno)

            If Me.m_FatturareA >= 0 Then DATIDB.Fields("[ID_ULFatturazione]").Value = Me.m_FatturareA

            DATIDB.Update(1, False)
        End If

        ' The header work for all three operations is finished before the line table is opened.
        DATIDB.Close()

        ' DATIDB is reused for the line table and stays open through the insert loop.
        DATIDB = VariabiliCostanti.FunzioniDatabase.ApriTabella("RIGHE_MOVIMENTI")
        DATIDB.Index = "PrimaryKey"

        If TipoOperazione <> FrameDatabase.TipoAggiornamento.Inserimento Then
            ' On edit and delete, the lines found for this movement and year are removed. The
            ' lines are then rewritten from m_ListaRighe rather than updated in place.
            DATIDB.Seek(">", VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), m_NumeroMovimento)
            If Not DATIDB.NoMatch Then

                Do
                    If DATIDB.Fields("[NUMERO_MOVIMENTO]").Value <> m_NumeroMovimento Or DATIDB.Fields("[ANNO]").Value <> GetAnnoCompetenza() Then

                        Exit Do
                    Else
                        ' For internal production, each removed line's kilograms are passed with a
                        ' positive sign; the insert loop passes each new line's kilograms negated.
                        ' An unchanged edit therefore nets to zero: a 300 kg line gives +300 here
                        ' and -300 below.
                        If Me.m_TipoMovimento = TipologiaMovimento.TipologiaProduzione AndAlso Me.m_IsMovimentoInterno Then
                            Dim rif = New Rifiuto(DATIDB.Fields("[RIFIUTO]").Value)
                            EOWHelper.UpdateGiacenzaCER_ByCodMateriale(rif.Codice, rif.Riferimento, rif.GetQuantitaAsKg(DATIDB.Fields("[QUANTITA]").Value))
                        End If

                        ' After Delete, MoveNext steps to the next index entry, so the loop keeps
                        ' deleting until the movement or year changes.
                        DATIDB.Delete()
                    End If

                    DATIDB.MoveNext()
                Loop Until DATIDB.EOF
            End If
        End If

        'inizio parte inserimento nel nuovo registri di carico / scarico
        If Not EsisteMovimentoInPrimaNota Then

            ' When no entry is printed, the register table is opened. On edit or delete, this
            ' movement's entries for the year are removed first, so they can be regenerated line
            ' by line.
            REGISTRO_CARSCA = VariabiliCostanti.FunzioniDatabase.ApriTabella("REGISTRI")
            REGISTRO_CARSCA.Index = "RiferimentoMovimento"

            'AGGIORNAMENTO DEI REGISTRI DI CARICO / SCARICO
            If TipoOperazione <> FrameDatabase.TipoAggiornamento.Inserimento Then
                REGISTRO_CARSCA.Seek(">", VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), m_NumeroMovimento)
                If Not REGISTRO_CARSCA.NoMatch Then
                    Do
                        If REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value <> m_NumeroMovimento Or REGISTRO_CARSCA.Fields("[ANNO]").Value <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then

                            Exit Do
                        Else
                            REGISTRO_CARSCA.Delete()
                        End If

                        REGISTRO_CARSCA.MoveNext()
                    Loop Until REGISTRO_CARSCA.EOF
                End If
            End If

        End If

        ' On delete no line or register entry is written: the removals above are the whole change
        ' to the data.
        If TipoOperazione <> FrameDatabase.TipoAggiornamento.Cancellazione Then

            'continua il salvataggio delle righe
            NumeroRiga = 0
            For Each Miovimento In m_ListaRighe

                NumeroRiga = NumeroRiga + 1

                DATIDB.AddNew()
                DATIDB.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                ' Lines are saved as 1..n by their position in the collection.
                DATIDB.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                DATIDB.Fields("[RIFIUTO]").Value = Miovimento.Rifiuto
                DATIDB.Fields("[QUANTITA]").Value = Miovimento.Quantità
                DATIDB.Fields("[QUANTITA_1]").Value = Miovimento.Quantità1
                DATIDB.Fields("[QUANTITA_2]").Value = Miovimento.Quantità2
                DATIDB.Fields("[PESO_VERIFICA_DESTINO]").Value = Miovimento.PesoVerificaDestino
                DATIDB.Fields("[NUMERO_COLLI]").Value = Miovimento.NumeroColli
                DATIDB.Fields("[STATO_FISICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.StatoFisico)
                DATIDB.Fields("[CLASSE_PERICOLO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.ClassePericolo)
                DATIDB.Fields("[NOTE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.Note)

                ' Form number and date are written only for movements that travel. Production and
                ' treatment lines do not set these columns.
                If Not m_TipoMovimento = TipologiaMovimento.TipologiaProduzione And Not m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento Then
                    'FORMULARIO MOVIMENTO
                    DATIDB.Fields("[NUMERO_FORMULARIO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.NumeroFormulario)
                    DATIDB.Fields("[DATA_FORMULARIO]").Value = Miovimento.DataFormulario
                End If

                DATIDB.Fields("[TARGA_AUTOMEZZO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.TargaAutomezzo)
                DATIDB.Fields("[TARGA_RIMORCHIO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.TargaRimorchio)
                DATIDB.Fields("[AUTISTA]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.Autista)
                DATIDB.Fields("[PERCORSO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.Percorso)
                DATIDB.Fields("[CARATTERISTICHE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.Caratteristiche)
                DATIDB.Fields("[NORMATIVA_ADR_RID]").Value = Miovimento.NormativaADR_RID
                DATIDB.Fields("[RECUPERO]").Value = Miovimento.Recupero
                DATIDB.Fields("[CODICE_RECUPERO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.CodiceRecupero)
                DATIDB.Fields("[SMALTIMENTO]").Value = Miovimento.Smaltimento
                DATIDB.Fields("[CODICE_SMALTIMENTO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.CodiceSmaltimento)
                DATIDB.Fields("[NOTE_FORMULARIO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.NoteFormulario)
                DATIDB.Fields("[4COPIA]").Value = Miovimento.Copia4
                DATIDB.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                'BAS & CEE
                DATIDB.Fields("[BAS_CODE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.CodiceBasilea)
                DATIDB.Fields("[CEE_CODE]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.CodiceCEE)

                ' Without a transport authorization, its number is stored as an empty string and
                ' its start date as null. The destination authorization below follows the same
                ' rule.
                If Miovimento.AutTrasporto IsNot Nothing Then
                    DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_T]").Value = Miovimento.AutTrasporto.NumeroAutorizzazione
                    DATIDB.Fields("[DATA_INIZIO_VALIDITA_T]").Value = Miovimento.AutTrasporto.InizioValidità
                Else
                    DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_T]").Value = ""
                    DATIDB.Fields("[DATA_INIZIO_VALIDITA_T]").Value = DBNull.Value
                End If
                If Miovimento.AutDestinatario IsNot Nothing Then
                    DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_D]").Value = Miovimento.AutDestinatario.NumeroAutorizzazione
                    DATIDB.Fields("[DATA_INIZIO_VALIDITA_D]").Value = Miovimento.AutDestinatario.InizioValidità
                Else
                    DATIDB.Fields("[NUMERO_AUTORIZZAZIONE_D]").Value = ""
                    DATIDB.Fields("[DATA_INIZIO_VALIDITA_D]").Value = DBNull.Value
                End If
                ' A given reference other than -1 is stored as text: 57 becomes "57", with Trim
                ' removing the leading space that Str adds to positive numbers.
                If Not IsNothing(Riferimento_Carico) AndAlso Riferimento_Carico <> -1 Then
                    DATIDB.Fields("[RIFERIMENTO_CARICO]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Trim(Str(Riferimento_Carico)))
                End If

                ' When -1 is passed, the line's own internal load reference is stored instead.
                ' This happens only for treatment, production and Scarico, and only when that
                ' reference is not empty.
                If Riferimento_Carico = -1 And _
                    (m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento Or _
                     m_TipoMovimento = TipologiaMovimento.TipologiaProduzione Or _
                     m_TipoMovimento = TipologiaMovimento.TipologiaScarico) And _
                     Not String.IsNullOrEmpty(Miovimento.RiferimentiCaricoInternal) Then

                    DATIDB.Fields("[RiferimentoCaricoInternal]").Value = Miovimento.RiferimentiCaricoInternal

                End If


                DATIDB.Fields("[FormularioAnnullato]").Value = dbHelper.BoolToDbBitString(Miovimento.FormularioAnnullato)
                DATIDB.Fields("[NumSerieSpedizione]").Value = VariabiliCostanti.FunzioniDatabase.ScriviStringa(Miovimento.NumeroSerieSpedizione)
                DATIDB.Fields("[GeneraBolla]").Value = dbHelper.BoolToDbBitString(Miovimento.GeneraBolla)

                ' Each line is written before its tRegMovInt, stock and register steps, which all
                ' run once per line.
                DATIDB.Update(1, False)

                If m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento And m_IsMovimentoInterno Then
                    'inserisco una registrazione nella nuova tabella tRegMovInt. Non devo stare a verificare se è necessario farlo o meno. 
                    'verifico che non ne esista già una, potrebbe accadere nella correzione di un movimento creato male.
                    'il controllo è interno su anno.
                    Dim SQLMovInt As String
                    Dim rsMovInt As Recordset

                    SQLMovInt = String.Format("SELECT ID_Movimento FROM tRegMovInt WHERE ID_Movimento={0} " & _
                                                  " AND Anno={1} ", m_NumeroMovimento, GetAnnoCompetenza())

                    rsMovInt = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQLMovInt)

                    ' The check makes the insert happen once per movement and year, even though it
                    ' sits inside the line loop.
                    If rsMovInt.RecordCount = 0 Then
                        SQLMovInt = String.Format("INSERT INTO tRegMovInt ([ID_Movimento], [Anno]) VALUES ({0}, {1})", m_NumeroMovimento, GetAnnoCompetenza())
                        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(SQLMovInt)
                    End If

                End If

                'aggiorno la giacenza della produzione interna, renderla effettivamente disponibile per gli scarichi.
                If m_TipoMovimento = TipologiaMovimento.TipologiaProduzione AndAlso m_IsMovimentoInterno Then
                    ' Negated here to pair with the positive amount passed when the old lines were
                    ' deleted.
                    Dim rif = New Rifiuto(Miovimento.Rifiuto)
                    EOWHelper.UpdateGiacenzaCER_ByCodMateriale(rif.Codice, rif.Riferimento, -rif.GetQuantitaAsKg(Miovimento.Quantità))
                End If

                ' Register entries are generated only when no entry was printed and the line's
                ' form is not marked cancelled. A cancelled line is saved but leaves no register
                ' entry.
                If Not EsisteMovimentoInPrimaNota And Miovimento.FormularioAnnullato <> "True" Then
                    Select Case m_TipoMovimento
                        ' Production loads the detentore's register: one carico entry per line.
                        Case TipologiaMovimento.TipologiaProduzione
                            REGISTRO_CARSCA.AddNew()

                            REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Detentore
                            REGISTRO_CARSCA.Fields("[CARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[SCARICO]").Value = False
                            REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                            REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                            ' A null NUMERO_REGISTRO marks the entry as not yet printed. The
                            ' printed check above, IsRegistrato and TestDataRegistro all look at
                            ' this column.
                            REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                            REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                            REGISTRO_CARSCA.Update(1, False)
                        ' Treatment unloads the detentore: one scarico entry per line.
                        Case TipologiaMovimento.TipologiaTrattamento
                            REGISTRO_CARSCA.AddNew()

                            REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Detentore
                            REGISTRO_CARSCA.Fields("[CARICO]").Value = False
                            REGISTRO_CARSCA.Fields("[SCARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                            REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                            REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                            REGISTRO_CARSCA.Update(1, False)
                        ' Every other type writes three entries per line: scarico for the
                        ' detentore, carico and scarico for the trasportatore, and carico for the
                        ' destinatario. Example: a Scarico with two lines yields six entries,
                        ' tagged with line numbers 1 and 2.
                        Case Else
                            REGISTRO_CARSCA.AddNew()

                            REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Detentore
                            REGISTRO_CARSCA.Fields("[CARICO]").Value = False
                            REGISTRO_CARSCA.Fields("[SCARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                            REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                            REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                            REGISTRO_CARSCA.Update(1, False)

                            REGISTRO_CARSCA.AddNew()

                            REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Trasportatore
                            REGISTRO_CARSCA.Fields("[CARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[SCARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                            REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                            REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                            REGISTRO_CARSCA.Update(1, False)

                            REGISTRO_CARSCA.AddNew()

                            REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Destinatario
                            REGISTRO_CARSCA.Fields("[CARICO]").Value = True
                            REGISTRO_CARSCA.Fields("[SCARICO]").Value = False
                            REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                            REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                            REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                            REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                            REGISTRO_CARSCA.Update(1, False)

                            ' Intermediation adds two more entries per line, one for each
                            ' intermediary, with neither carico nor scarico set. Two lines
                            ' therefore yield ten entries.
                            If m_TipoMovimento = TipologiaMovimento.TipologiaIntermediazione Then
                                REGISTRO_CARSCA.AddNew()

                                REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Intermediario
                                REGISTRO_CARSCA.Fields("[CARICO]").Value = False
                                REGISTRO_CARSCA.Fields("[SCARICO]").Value = False
                                REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                                REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                                REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                                REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                                REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                                REGISTRO_CARSCA.Update(1, False)

                                REGISTRO_CARSCA.AddNew()

                                REGISTRO_CARSCA.Fields("[UNITA_LOCALE]").Value = m_Intermediario2
                                REGISTRO_CARSCA.Fields("[CARICO]").Value = False
                                REGISTRO_CARSCA.Fields("[SCARICO]").Value = False
                                REGISTRO_CARSCA.Fields("[NUMERO_MOVIMENTO]").Value = m_NumeroMovimento
                                REGISTRO_CARSCA.Fields("[NUMERO_RIGA]").Value = NumeroRiga
                                REGISTRO_CARSCA.Fields("[DATA_MOVIMENTO]").Value = m_DataMovimento
                                REGISTRO_CARSCA.Fields("[NUMERO_REGISTRO]").Value = DBNull.Value
                                REGISTRO_CARSCA.Fields("[ANNO]").Value = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

                                REGISTRO_CARSCA.Update(1, False)
                            End If

                    End Select

                End If
            Next

        End If

        DATIDB.Close()

        ' The transaction is ended before any sorting form opens, so whatever the user does in
        ' those forms happens outside this save.
        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
        ' A forced deletion ends here: its sorting data is gone, so no sorting is offered.
        If EliminazioneForzata Then Return True

        'apertura della maschera di cernita.
        'il movimento interno viene creato, generiamo la cernita associata
        If m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento AndAlso m_IsMovimentoInterno AndAlso
            Not EOWHelper.ExistsMovimentoCernitaForMovimento(Me.m_NumeroMovimento) Then
            ' Offered when an internal treatment has no sorting movement yet. Answering No still
            ' leads to a True result.
            Dim res = MessageBox.Show("Proseguire con la creazione di un nuovo movimento di cernita?", "Lavorazione interna", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If res = Windows.Forms.DialogResult.Yes Then
                ' ScambioDati is cleared here. The edit branch below instead puts the existing
                ' warehouse movement id in it before opening the form.
                VariabiliCostanti.Sistema.ScambioDati = ""

                ' Before ShowDialog, the form receives the treatment movement number, the
                ' detentore unit, and the waste reference and quantity of a line.
                Dim frm = New Magazzino
                frm.PreloadMode = True
                frm.UseGestioneSeparata = True
                frm.IDMovimentoTrattamento = Me.m_NumeroMovimento
                frm.CodUnitàLocale = m_Detentore

                ' Waste code and quantity come from the item at index 1 of the shared
                ' VariabiliCostanti.ListaRigheMovimento, not from m_ListaRighe, so that list must
                ' hold this movement's lines. The quantity is converted to kilograms for the form.
                Dim rifiutoRiga As New Rifiuto(CType(VariabiliCostanti.ListaRigheMovimento(1), RigaMovimento).Rifiuto)
                frm.CodiceRifiuto = rifiutoRiga.Riferimento
                frm.Giacenza = rifiutoRiga.GetQuantitaAsKg(CType(VariabiliCostanti.ListaRigheMovimento(1), RigaMovimento).Quantità)

                frm.ShowDialog()
            End If
        ElseIf m_TipoMovimento = TipologiaMovimento.TipologiaTrattamento AndAlso Not m_IsMovimentoInterno Then
            'verifico se non esistano già delle cernite connesse al movimento. In caso di modifica ad un movimento
            'senza le cernite connesse non dò nessun messaggio.
            Dim creaMovimentoMagazzino As Boolean
            ' Read once and used by both branches below, each of which acts only when the setting
            ' is True.
            creaMovimentoMagazzino = VariabiliCostanti.FileConfigurazione.LeggiBool("Configurazione", "ENABLE_MovMag_Creation")

            ' For an external treatment, a new sorting is offered only when no warehouse movement
            ' exists yet and the movement has exactly one line marked for recovery.
            If Not VariabiliCostanti.FunzioniArchivi.ExistsMagazzinoForMovimento(m_NumeroMovimento) AndAlso
                    m_ListaRighe.Count = 1 AndAlso
                    CType(m_ListaRighe.Item(1), RigaMovimento).Recupero AndAlso
                    creaMovimentoMagazzino <> False Then
                'non devo chiedere dove inserire i dati, in quanto si tratta del solo scarico in esame.
                Dim res = MessageBox.Show("Proseguire con la creazione di un nuovo movimento di cernita?", "Creazione movimento di cernita", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If res = Windows.Forms.DialogResult.Yes Then
                    VariabiliCostanti.Sistema.ScambioDati = ""

                    Dim frm = New Magazzino
                    frm.PreloadMode = True
                    ' UseGestioneSeparata is False here and True in the internal case; the other
                    ' values given to the form are the same.
                    frm.UseGestioneSeparata = False

                    frm.IDMovimentoTrattamento = Me.m_NumeroMovimento
                    frm.CodUnitàLocale = m_Detentore

                    Dim rifiutoRiga As New Rifiuto(CType(VariabiliCostanti.ListaRigheMovimento(1), RigaMovimento).Rifiuto)
                    frm.CodiceRifiuto = rifiutoRiga.Riferimento
                    frm.Giacenza = rifiutoRiga.GetQuantitaAsKg(CType(VariabiliCostanti.ListaRigheMovimento(1), RigaMovimento).Quantità)

                    frm.ShowDialog()

                    frm = Nothing
                End If

            ElseIf VariabiliCostanti.FunzioniArchivi.ExistsMagazzinoForMovimento(m_NumeroMovimento) AndAlso
                    m_ListaRighe.Count = 1 AndAlso
                    CType(m_ListaRighe.Item(1), RigaMovimento).Recupero Then
                'Vado a cercare se il magazzino sia aperto o meno.
                'Questo è molto delicato ed ho messo una variabile che permetta di controllare in fase
                'di installazione se aprire o meno il magazzino in fase di modifica.
                'quando non disponibile, la variabile di lettura restituisce true in modo da attivare le operazioni
                'automatiche.
                If creaMovimentoMagazzino = True Then
                    ' The existing warehouse movement id is passed through ScambioDati, and the
                    ' form opens on it without any prompt.
                    VariabiliCostanti.Sistema.ScambioDati = VariabiliCostanti.FunzioniArchivi.GetIdMovimentoMagazzinoForMovimento(m_NumeroMovimento)

                    Dim frm = New Magazzino()

                    Dim e As DialogResult
                    e = frm.ShowDialog()

                    frm = Nothing

                End If
            End If

        End If

        ' Reached after a successful save, including when the sorting forms were declined or
        ' closed.
        Aggiorna = True
        On Error GoTo 0
        Miovimento = Nothing
        MiUnita = Nothing
        Exit Function

' Runtime errors after On Error land here. The message shows the error number and text, and the
' function returns False.
error_handler:
        ' Riabilitazione del trapping degli errori
        VariabiliCostanti.FunzioniDatabase.GestioneErrore(False)
        ' Gestione dell'errore 
        MsgBox("Errore durante il salvataggio dei dati: " & Err.Number & vbCrLf & Err.Description, MsgBoxStyle.Critical, "Aggiorna Movimento")
        Aggiorna = False

    End Function

    ''' <summary>
    ''' Tells whether the unit's register already holds a printed entry dated later than
    ''' DataMovimento. Uguale matters only by being passed: when omitted the test is strictly later,
    ''' and when given any value it also counts the same date. Example: if the latest printed entry
    ''' is on the same day as the movement, the result is False without Uguale and True with it.
    ''' </summary>
    Public Function TestDataRegistro(ByRef DataMovimento As Date, ByRef UnitaLocale As Integer, Optional ByRef Uguale As Object = Nothing) As Boolean

        'Controlla se già non esiste un movimento successivo alla data in esame, nell'unità locale in esame, già registrato !

        Dim DATIDB_REG As Recordset
        Dim SQL As String
        Dim ReturnValue As Boolean

        ' Printed entries are those with NUMERO_REGISTRO above 0. Grouping by unit with the HAVING
        ' filter leaves at most one row: the unit's latest printed date.
        SQL = "SELECT Max(REGISTRI.DATA_MOVIMENTO) AS MaxDiDATA_MOVIMENTO " & _
              "FROM REGISTRI " & _
              " WHERE REGISTRI.NUMERO_REGISTRO > 0 " & _
              "GROUP BY REGISTRI.UNITA_LOCALE " & _
              "HAVING REGISTRI.UNITA_LOCALE = " & UnitaLocale

        DATIDB_REG = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)

        ' A unit with no printed entry returns no row, so the result stays False.
        If DATIDB_REG.RecordCount > 0 Then
            If IsNothing(Uguale) Then
                'Ammesso inserimento successivo
                If DATIDB_REG.Fields("MaxDiDATA_MOVIMENTO").Value > DataMovimento Then ReturnValue = True
            Else
                'Ammesso inserimento a giornale
                If DATIDB_REG.Fields("MaxDiDATA_MOVIMENTO").Value >= DataMovimento Then ReturnValue = True
            End If
        End If

        DATIDB_REG.Close()
        TestDataRegistro = ReturnValue

    End Function

    ''' <summary>
    ''' The stock check applies only when the detentore's unit prints a register and the
    ''' DisabilitaControlloGiacenza setting is not S.
    ''' </summary>
    Private Function MustVerifyGiacenza(ByVal codiceDetentore As Integer) As Boolean

        Dim unit As New UnitàLocale()
        Dim ditta As New Azienda()

        Dim disableGiacenzaControl As Boolean
        Dim valore As String

        unit.Riferimento = codiceDetentore
        If unit.Esiste Then
            ditta.aa = unit.Azienda
        End If

        If ditta.Esiste Then
        End If

        valore = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, _
                                                              "DisabilitaControlloGiacenza", "")

        ' The comparison ignores case, so both s and S disable the check. An empty setting, the
        ' default passed to Leggi, keeps the check on.
        disableGiacenzaControl = valore.ToUpper(Globalization.CultureInfo.InvariantCulture) = "S"

        'Effettuo il controllo sulla giacenza solo in presenza di registro di carico e scarico !
        If unit.StampaRegistro And Not disableGiacenzaControl Then
            MustVerifyGiacenza = True
        Else
            MustVerifyGiacenza = False
        End If
    End Function

    ''' <summary>
    ''' True when any line of the movement has a cancelled form. The query filters by movement
    ''' number only, with no year, and stops at the first match.
    ''' </summary>
    Friend Function ContainsFormularioAnnullato() As Boolean

        Dim sql As String = "SELECT TOP 1 NUMERO_MOVIMENTO FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = {0} AND FormularioAnnullato=-1;"

        sql = String.Format(sql, VariabiliCostanti.FunzioniDatabase.NumeroSQL(m_NumeroMovimento))

        Dim result As Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)

        Dim esito As Boolean = Not result.EOF
        result.Close()

        Return esito

    End Function

    ''' <summary>
    ''' Checks each line's outgoing quantity against the detentore's stock at the movement date. For
    ''' the first line that does not fit, it shows the waste code, the stock and the quantity in
    ''' kilograms, then returns False. Returns True when every line fits or the stock check is off.
    ''' </summary>
    Private Function VerifyGiacenza(ByVal tipoOperazione As FrameDatabase.TipoAggiornamento) As Boolean

        Dim viaggio As RigaMovimento

        Dim rifiutoRiga As Rifiuto
        Dim giacenza As Double
        Dim quantity As Double
        Dim codRifiuto As String
        Dim myMovimento As Integer


        If tipoOperazione = FrameDatabase.TipoAggiornamento.Inserimento Then
            myMovimento = -1
        Else
            myMovimento = m_NumeroMovimento
        End If

        For Each viaggio In m_ListaRighe

            rifiutoRiga = New Rifiuto()
            codRifiuto = String.Empty

            ' The line's waste reference loads the Rifiuto. If it is not found, the code shown in
            ' the message stays empty.
            rifiutoRiga.Riferimento = viaggio.Rifiuto

            If rifiutoRiga.Esiste Then
                codRifiuto = rifiutoRiga.Codice
            End If

            ' A verified destination weight other than zero is used as it is; otherwise the line
            ' quantity is converted to kilograms.
            If viaggio.PesoVerificaDestino <> 0 Then
                quantity = viaggio.PesoVerificaDestino
            Else
                quantity = rifiutoRiga.GetQuantitaAsKg(viaggio.Quantità)
            End If

            If MustVerifyGiacenza(m_Detentore) Then
                giacenza = VariabiliCostanti.FunzioniArchivi.GetGiacenzaRifiutoAllaData(m_Detentore, viaggio.Rifiuto, m_DataMovimento, m_NumeroMovimento)

            Else
                ' With the check off, the stock is set one above the quantity, so the difference
                ' is 1 and the line always passes.
                giacenza = quantity + 1.0
            End If

            ' Example: 500 kg in stock and 520 kg to unload gives -20, and the movement is
            ' refused; exactly 500 kg gives 0 and passes.
            If giacenza - quantity < 0 Then
                MessageBox.Show("La quantità da scaricare è maggiore della giacenza." & Environment.NewLine & _
                                "" & Environment.NewLine & _
                                "Codice Rifiuto: " & vbTab & codRifiuto & Environment.NewLine & _
                                "Giacenza: " & vbTab & VB6.Format(giacenza, "#,##0.00") & " Kg" & Environment.NewLine & _
                                "Qta da scaricare: " & vbTab & VB6.Format(quantity, "#,##0.00") & " Kg" & Environment.NewLine & Environment.NewLine & _
                                "Impossibile memorizzare il movimento.", _
                                 "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                rifiutoRiga = Nothing
                Return False
            End If

        Next

        Return True

    End Function
#Region "Gestione formulari annullati"
    ''' <summary>
    ''' Collects the numbers of all movements with at least one cancelled form, in a dictionary
    ''' whose key and value are both the movement number, so it serves as a set.
    ''' </summary>
    Public Shared Function GetMovimentiConFormulariAnnullati() As Dictionary(Of Integer, Integer)

        Dim dict As Dictionary(Of Integer, Integer) = New Dictionary(Of Integer, Integer)

        Dim sql As String = "SELECT DISTINCT NUMERO_MOVIMENTO FROM RIGHE_MOVIMENTI WHERE " & _
            "FormularioAnnullato=-1;"

        Dim result As Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql)
        Dim idMovimento As Integer

        Do Until result.EOF
            idMovimento = result.Fields("NUMERO_MOVIMENTO").Value
            ' DISTINCT keeps each movement once, so Add never meets a duplicate key.
            dict.Add(idMovimento, idMovimento)
            result.MoveNext()
        Loop

        result.Close()

        Return dict
    End Function
#End Region
End Class
