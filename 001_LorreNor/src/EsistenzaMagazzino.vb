''' <summary>
''' Holds one stock record for a local unit and a waste code: quantities such as initial stock,
''' load, unload, production, treatment, recovery and NonCern, plus the register number, movement
''' number and row of a movement. It also holds lists of references to the load movements that this
''' record draws on. These references travel as comma-separated text. The Read methods fill the
''' lists from that text, BuildRiferimentiCaricoDictionary resolves each reference to a register
''' reference using other instances, and the Serialize methods turn lists or resolved values back
''' into text. Aggiorna saves only the initial stock quantity, per year, into ESISTENZE_INIZIALI.
''' </summary>
Friend Class EsistenzaMagazzino

    ''' <summary>
    ''' Zero in m_UnitàLocale or m_Rifiuto means not set, and Aggiorna refuses to save while either
    ''' is zero.
    ''' </summary>
    Private m_UnitàLocale As Short
    Private m_Rifiuto As Short
    ''' <summary>
    ''' The only quantity Aggiorna writes; a value of zero means no row is kept for the year, unit
    ''' and waste.
    ''' </summary>
    Private m_Esistenza As Decimal
    Private m_Carico As Decimal
    Private m_Scarico As Decimal
    Private m_Produzione As Decimal
    Private m_Trattamento As Decimal
    Private m_Recupero As Decimal
    Private m_NonCern As Decimal
    Private m_NumeroRegistro As Integer
    Private m_NumeroMovimento As Integer
    Private m_NumeroRiga As Short
    Private m_Recupero_DaMovimento As Decimal
    Public Property Recupero_DaMovimento() As Decimal
        Get
            Return m_Recupero_DaMovimento
        End Get
        Set(ByVal value As Decimal)
            m_Recupero_DaMovimento = value
        End Set
    End Property

    Private m_NonCern_DaMovimento As Decimal
    Public Property NonCern_DaMovimento() As Decimal
        Get
            Return m_NonCern_DaMovimento
        End Get
        Set(ByVal value As Decimal)
            m_NonCern_DaMovimento = value
        End Set
    End Property

    Private m_DataMovimento As Date
    Public Property DataMovimento() As Date
        Get
            Return m_DataMovimento
        End Get
        Set(ByVal value As Date)
            m_DataMovimento = value
        End Set
    End Property

    Private m_IsMovimentoInterno As Boolean
    Public Property IsMovimentoInterno() As Boolean
        Get
            Return m_IsMovimentoInterno
        End Get
        Set(ByVal value As Boolean)
            m_IsMovimentoInterno = value
        End Set
    End Property

    Friend Property RiferimentiCarico() As List(Of String)
        Get
            Return m_RiferimentiCarico
        End Get
        Set(ByVal value As List(Of String))
            m_RiferimentiCarico = value
        End Set
    End Property

    Public Property RiferimentiRegistroCarico() As List(Of String)
        Get
            Return m_RiferimentiRegistroCarico
        End Get
        Set(ByVal value As List(Of String))
            m_RiferimentiRegistroCarico = value
        End Set
    End Property

    Private m_RiferimentiCarico As List(Of String)
    Private m_RiferimentiRegistroCarico As List(Of String)
    ''' <summary>
    ''' Keys are references as given (movement number as text, or a non-numeric register reference);
    ''' values are the register reference each one resolves to.
    ''' </summary>
    Private m_RiferimentiRegistroCaricoDictionary As Dictionary(Of String, String)

    Public Property RiferimentiRegistroCaricoDictionary() As Dictionary(Of String, String)
        Get
            Return m_RiferimentiRegistroCaricoDictionary
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            m_RiferimentiRegistroCaricoDictionary = value
        End Set
    End Property

    Friend Sub ReadSerializedRiferimentiCarico(ByVal serializedRiferimentiCarico As String)

        ' Null or empty input leaves the current list as it is, without clearing it; an empty item
        ' between two commas stays in the list as an empty string.
        If Not String.IsNullOrEmpty(serializedRiferimentiCarico) Then
            ' Splits on a comma and trims each item, so text written by the serializers below,
            ' joined with ", ", reads back to the same items.
            Me.RiferimentiCarico = serializedRiferimentiCarico.Split(",").Select(Function(s) s.Trim()).ToList()
        End If

    End Sub

    ''' <summary>
    ''' Same parsing as ReadSerializedRiferimentiCarico, and empty input again leaves the list
    ''' unchanged.
    ''' </summary>
    Friend Sub ReadSerializedRiferimentiRegistroCarico(ByVal serializedRiferimentiRegistroCarico As String)

        If Not String.IsNullOrEmpty(serializedRiferimentiRegistroCarico) Then
            Me.RiferimentiRegistroCarico = serializedRiferimentiRegistroCarico.Split(",").Select(Function(s) s.Trim()).ToList()
        End If

    End Sub


    ''' <summary>
    ''' Nothing and an empty list both give an empty string; the result reads back through
    ''' ReadSerializedRiferimentiCarico only if no item itself contains a comma.
    ''' </summary>
    Friend Function SerializeRiferimentiCarico() As String

        If Me.RiferimentiCarico IsNot Nothing Then
            Return String.Join(", ", Me.RiferimentiCarico.ToArray)
        Else
            Return String.Empty
        End If

    End Function

    Private Sub GetRiferimentiRegistroCarico()

        If Me.RiferimentiCarico.Count > 0 Then

            For Each riferimentoCarico In Me.RiferimentiCarico
                If Not String.IsNullOrEmpty(riferimentoCarico) AndAlso Not IsNumeric(riferimentoCarico) Then
                    'ho un riferimento al registro, quindi lo aggiungo esattamente in quella forma
                    SafeAddRiferimentoRegistroCarico(riferimentoCarico, riferimentoCarico)
                ElseIf Not String.IsNullOrEmpty(riferimentoCarico) Then
                    SafeAddRiferimentoRegistroCarico(riferimentoCarico, Registro.GetNumRegistroForMovimento(riferimentoCarico))
                End If
            Next

        Else
            Me.RiferimentiRegistroCaricoDictionary = New Dictionary(Of String, String)
        End If

    End Sub

    ''' <summary>
    ''' Writes only the dictionary values, not the keys, in the dictionary's enumeration order: for
    ''' {"12"→"40", "R/5"→"R/5"} the result is "40, R/5".
    ''' </summary>
    Friend Function SerializeRiferimentiRegistroCarico() As String

        If Me.RiferimentiRegistroCaricoDictionary IsNot Nothing Then
            Return String.Join(", ", Me.RiferimentiRegistroCaricoDictionary.Values.ToArray)
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' A Nothing key or value is ignored, and for a key already present the first value stays, so
    ''' repeated references never raise an error.
    ''' </summary>
    Private Sub SafeAddRiferimentoRegistroCarico(ByVal key As String, ByVal value As String)
        If key IsNot Nothing AndAlso value IsNot Nothing Then
            If Not Me.RiferimentiRegistroCaricoDictionary.ContainsKey(key) Then
                Me.RiferimentiRegistroCaricoDictionary.Add(key, value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves both reference lists against listaCarichi, whose items are used as
    ''' EsistenzaMagazzino. Entries already in the dictionary are kept. For example, with
    ''' RiferimentiCarico {"12", "R/5"} and a load whose NumeroMovimento is 12 and NumeroRegistro is
    ''' 40, the result is {"12"→"40", "R/5"→"R/5"}. A numeric reference with no matching load adds
    ''' nothing.
    ''' </summary>
    Public Sub BuildRiferimentiCaricoDictionary(ByVal listaCarichi As Collection)
        For Each riferimentoCarico As String In Me.RiferimentiCarico
            If Not IsNumeric(riferimentoCarico) Then
                SafeAddRiferimentoRegistroCarico(riferimentoCarico, riferimentoCarico)
            Else
                For Each carico As EsistenzaMagazzino In listaCarichi
                    ' Compares an Integer with the reference string through conversion; the loop
                    ' goes on after a match, but SafeAdd keeps the first register number found.
                    If carico.NumeroMovimento = riferimentoCarico Then
                        SafeAddRiferimentoRegistroCarico(riferimentoCarico, carico.NumeroRegistro)
                    End If
                Next
            End If
        Next
        ' The reverse lookup maps a numeric register reference back to the movement that carries
        ' it.
        For Each riferimentoRegistroCarico As String In Me.RiferimentiRegistroCarico
            If Not IsNumeric(riferimentoRegistroCarico) Then
                SafeAddRiferimentoRegistroCarico(riferimentoRegistroCarico, riferimentoRegistroCarico)
            Else
                For Each carico As EsistenzaMagazzino In listaCarichi

                    If carico.NumeroRegistro = riferimentoRegistroCarico Then
                        ' The key is the movement number as text, so when a load was already
                        ' resolved in the first loop from its movement number, this call finds
                        ' that key and adds nothing.
                        SafeAddRiferimentoRegistroCarico(carico.NumeroMovimento, riferimentoRegistroCarico)
                        Exit For
                    End If

                Next
            End If
        Next

    End Sub

    Public Property NumeroMovimento() As Integer
        Get
            Return m_NumeroMovimento
        End Get
        Set(ByVal Value As Integer)
            m_NumeroMovimento = Value
        End Set
    End Property

    Public Property NumeroRegistro() As Integer
        Get
            Return m_NumeroRegistro
        End Get
        Set(ByVal Value As Integer)
            m_NumeroRegistro = Value
        End Set
    End Property

    Public Property NumeroRiga() As Short
        Get
            Return m_NumeroRiga
        End Get
        Set(ByVal Value As Short)
            m_NumeroRiga = Value
        End Set
    End Property

    Public Property Esistenza() As Decimal
        Get
            Return m_Esistenza
        End Get
        Set(ByVal Value As Decimal)
            m_Esistenza = Value
        End Set
    End Property

    Public Property Carico() As Decimal
        Get
            Return m_Carico
        End Get
        Set(ByVal Value As Decimal)
            m_Carico = Value
        End Set
    End Property

    Public Property Scarico() As Decimal
        Get
            Return m_Scarico
        End Get
        Set(ByVal Value As Decimal)
            m_Scarico = Value
        End Set
    End Property

    Public Property Rifiuto() As Short
        Get
            Return m_Rifiuto
        End Get
        Set(ByVal Value As Short)
            m_Rifiuto = Value
        End Set
    End Property

    Public Property Produzione() As Decimal
        Get
            Return m_Produzione
        End Get
        Set(ByVal Value As Decimal)
            m_Produzione = Value
        End Set
    End Property

    Public Property Trattamento() As Decimal
        Get
            Return m_Trattamento
        End Get
        Set(ByVal Value As Decimal)
            m_Trattamento = Value
        End Set
    End Property

    Public Property UnitàLocale() As Short
        Get
            Return m_UnitàLocale
        End Get
        Set(ByVal Value As Short)
            m_UnitàLocale = Value
        End Set
    End Property

    Public Property Recupero() As Decimal
        Get
            Return m_Recupero
        End Get
        Set(ByVal Value As Decimal)
            m_Recupero = Value
        End Set
    End Property
    Public Property NonCern() As Decimal
        Get
            Return m_NonCern
        End Get
        Set(ByVal Value As Decimal)
            m_NonCern = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True once the row change and its transaction close without error, and False on
    ''' validation failure or on any runtime error.
    ''' </summary>
    Public Function Aggiorna(Optional ByRef Anno As Object = Nothing) As Boolean

        ' These checks run before On Error is set, so a missing value shows a message and returns
        ' before any transaction or table is opened.
        If m_UnitàLocale = 0 Then
            Beep()
            MsgBox("Il codice dell'unità locale è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Unità Locale")
            Return False
        End If
        If m_Rifiuto = 0 Then
            Beep()
            MsgBox("Il codice del rifiuto è un dato obbligatorio e deve essere indicato !", MsgBoxStyle.Critical, "Controllo Rifiuto")
            Return False
        End If

        On Error GoTo err_Aggiorna
        Dim rs_EsistenzeIniziali As DAO.Recordset
        ' Anno is ByRef, so a caller variable passed holding Nothing comes back filled with the
        ' ANNO_COMP parameter value.
        If IsNothing(Anno) Then
            Anno = FunzioniParametri.LeggiParametro("ANNO_COMP")
        End If

        FunzioniDatabase.InizioTransazione()

        rs_EsistenzeIniziali = FunzioniDatabase.ApriTabella("ESISTENZE_INIZIALI")
        ' DAO Seek needs a table-type recordset with an index set, and its values match the index
        ' fields in order: year, unit, waste.
        rs_EsistenzeIniziali.Index = "PrimaryKey"
        rs_EsistenzeIniziali.Seek("=", Anno, m_UnitàLocale, m_Rifiuto)

        ' With no row found, one is inserted only for a nonzero quantity; with a row found, zero
        ' deletes it and any other value overwrites QUANTITA.
        If rs_EsistenzeIniziali.NoMatch Then

            If m_Esistenza <> 0 Then
                rs_EsistenzeIniziali.AddNew()
                rs_EsistenzeIniziali.Fields("[ANNO]").Value = Anno
                rs_EsistenzeIniziali.Fields("[UNITA_LOCALE]").Value = m_UnitàLocale
                rs_EsistenzeIniziali.Fields("[RIFIUTO]").Value = m_Rifiuto
                rs_EsistenzeIniziali.Fields("[QUANTITA]").Value = m_Esistenza
                rs_EsistenzeIniziali.Update()
            End If

        Else

            If m_Esistenza = 0 Then
                rs_EsistenzeIniziali.Delete()
            Else
                rs_EsistenzeIniziali.Edit()
                rs_EsistenzeIniziali.Fields("[QUANTITA]").Value = m_Esistenza
                rs_EsistenzeIniziali.Update()
            End If

        End If

        rs_EsistenzeIniziali.Close()

        FunzioniDatabase.FineTransazione()

        Aggiorna = True

        On Error GoTo 0
        Exit Function

' Reached from any runtime error after On Error is set; what happens to the open transaction is
' left to GestioneErrore.
err_Aggiorna:

        FunzioniDatabase.GestioneErrore()
        Aggiorna = False

    End Function

    ''' <summary>
    ''' A new instance starts with empty lists and an empty dictionary, which the loops and
    ''' ContainsKey calls above depend on; a later setter can still assign Nothing.
    ''' </summary>
    Public Sub New()
        If m_RiferimentiCarico Is Nothing Then
            m_RiferimentiCarico = New List(Of String)
        End If

        If m_RiferimentiRegistroCarico Is Nothing Then
            m_RiferimentiRegistroCarico = New List(Of String)
        End If

        If m_RiferimentiRegistroCaricoDictionary Is Nothing Then
            m_RiferimentiRegistroCaricoDictionary = New Dictionary(Of String, String)
        End If
    End Sub


End Class
