''' <summary>
''' Holds one contract read from Contratti_T through DAO, together with its pickup deadlines, kept
''' as ScadenzaRitiro objects keyed by RowID. The constructor that takes an ID creates the deadline
''' dictionary and then calls LoadFromDB. LoadFromDB fills the fields from a join with
''' ModalitaPagamento and then calls LoadScadenzeRitiri, which passes each ScadenzarioRitiri row
''' through AddScadenza. Deadlines created in memory get negative IDs from GetNewScadenzaID.
''' ContractConflicts asks the database whether another contract with the same holder and client
''' units overlaps this one in time.
''' </summary>
Public Class Contratto

    Private m_IDContratto As Integer
    Private m_ModalitaPagamento As String
    ''' <summary>
    ''' Keyed by ScadenzaRitiro.RowID; AddScadenza keeps at most one entry per key.
    ''' </summary>
    Private m_ScadenzeRitiro As Dictionary(Of Integer, ScadenzaRitiro)

    ''' <summary>
    ''' L'ID del contratto.
    ''' </summary>
    Public Property IDContratto() As Integer
        Get
            Return m_IDContratto
        End Get
        Set(ByVal value As Integer)
            m_IDContratto = value
        End Set
    End Property

    ''' <summary>
    ''' La modalita di pagamento per il contratto
    ''' </summary>
    Public Property ModalitaPagamento() As String
        Get
            Return m_ModalitaPagamento
        End Get
        Set(ByVal value As String)
            m_ModalitaPagamento = value
        End Set
    End Property

    ''' <summary>
    ''' I ritiri collegati al contratto.
    ''' </summary>
    Public Property ScadenzeRitiro() As Dictionary(Of Integer, ScadenzaRitiro)
        Get
            Return m_ScadenzeRitiro
        End Get
        Set(ByVal value As Dictionary(Of Integer, ScadenzaRitiro))
            m_ScadenzeRitiro = value
        End Set
    End Property

    Private m_CodiceContratto As String
    ''' <summary>
    ''' Ritorna il codice del contratto. E unico e uguale a quello stampato alla firma
    ''' dei contrati.
    ''' </summary>
    Public Property CodiceContratto() As String
        Get
            Return m_CodiceContratto
        End Get
        Set(ByVal value As String)
            m_CodiceContratto = value
        End Set
    End Property

    Private m_idULCliente As Integer
    ''' <summary>
    ''' Ritorna l'ID dell'unita locale cliente. E' l'unita locale a cui saranno collegati
    ''' i documenti e i pagamenti fatti dove questo contratto risulta il principale.
    ''' </summary>
    Public Property IdULCliente() As Integer
        Get
            Return m_idULCliente
        End Get
        Set(ByVal value As Integer)
            m_idULCliente = value
        End Set
    End Property

    Private m_idULTitolare As Integer
    ''' <summary>
    ''' Ritorna l'ID dell'unita locale titolare del contratto. Deve essere un ID di unita locale
    ''' dove di seguito ci sia o il cliente oppure il DL. Indica a che titolare siamo convenzionati.
    ''' </summary>
    Public Property IdULTitolare() As Integer
        Get
            Return m_idULTitolare
        End Get
        Set(ByVal value As Integer)
            m_idULTitolare = value
        End Set
    End Property

    Private m_DataContratto As Date
    ''' <summary>
    ''' Ritorna la data di firma del contratto.
    ''' </summary>
    Public Property DataContratto() As Date
        Get
            Return m_DataContratto
        End Get
        Set(ByVal value As Date)
            m_DataContratto = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Date.MinValue, the value of Nothing for Date, when Data_Scadenza is null;
    ''' ContractConflicts reads that as a contract with no end.
    ''' </summary>
    Private m_DataScadenza As Date
    ''' <summary>
    ''' Ritorna la data di scadenza dei contratto. Se il contratto non scade e rinnovabile
    ''' tacitamente ritornera nulla.
    ''' </summary>
    Public Property DataScadenza() As Date
        Get
            Return m_DataScadenza
        End Get
        Set(ByVal value As Date)
            m_DataScadenza = value
        End Set
    End Property

#Region "Construction / Destruction"

    ''' <summary>
    ''' Leaves m_ScadenzeRitiro Nothing, so ScadenzeRitiro must be assigned before AddScadenza,
    ''' RemoveScadenzaByID or GetNewScadenzaID are called.
    ''' </summary>
    Friend Sub New()

    End Sub

    Friend Sub New(ByVal idContratto As Integer)
        m_IDContratto = idContratto

        ' The dictionary must exist before LoadFromDB, because LoadScadenzeRitiri adds into it.
        m_ScadenzeRitiro = New Dictionary(Of Integer, ScadenzaRitiro)

        LoadFromDB()
    End Sub

#End Region


#Region "Loading from DB"

    ''' <summary>
    ''' If no row matches, the fields keep their current values, but the deadlines are still loaded.
    ''' </summary>
    Friend Sub LoadFromDB()


        ' Because of the INNER JOIN, a contract whose ModalitaPagamento has no matching row
        ' returns no row at all.
        Dim sSql As String = "SELECT Contratti_T.*, ModalitaPagamento.Descrizione AS DescrizionePagamento " & _
                             " FROM Contratti_T" & _
                             " INNER JOIN ModalitaPagamento" & _
                             " ON CONTRATTI_T.ModalitaPagamento = ModalitaPagamento.ID" & _
                             " WHERE ID_Contratto = {0}"
        sSql = String.Format(sSql, m_IDContratto)

        Dim m_dbContratto As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSql)

        If Not m_dbContratto.EOF Then

            m_ModalitaPagamento = VariabiliCostanti.FunzioniArchivi.null2String(m_dbContratto.Fields("DescrizionePagamento"))
            m_CodiceContratto = VariabiliCostanti.FunzioniArchivi.null2String(m_dbContratto.Fields("Cod_Contratto"))
            m_idULCliente = VariabiliCostanti.FunzioniArchivi.null2Integer(m_dbContratto.Fields("ID_Unita_Locale"))
            ' Parsed from the text of the value, so a null Data_Contratto gives an empty string
            ' and Date.Parse throws, unlike Data_Scadenza below.
            m_DataContratto = Date.Parse(m_dbContratto.Fields("Data_Contratto").Value.ToString)
            m_idULTitolare = VariabiliCostanti.FunzioniArchivi.null2Integer(m_dbContratto.Fields("ID_UnitaLocaleTitolare"))

            Dim tmpObj As Object = m_dbContratto.Fields("Data_Scadenza").Value
            ' Only a non-null value is parsed; otherwise m_DataScadenza keeps its earlier value.
            If Not IsDBNull(tmpObj) Then
                m_DataScadenza = Date.Parse(tmpObj.ToString)
            End If


        End If

        ' Closed before LoadScadenzeRitiri opens its own recordset.
        m_dbContratto.Close()

        LoadScadenzeRitiri()

    End Sub

    Private Sub LoadScadenzeRitiri()
        Dim sSql As String = String.Format("SELECT ID, ID_Contratto, DataScadenzaRitiro, DataRitiro " & _
                                          " FROM ScadenzarioRitiri " & _
                                          " WHERE ID_Contratto = {0}", m_IDContratto)

        Dim m_dbScadenzeRitiri As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSql)

        Do While Not m_dbScadenzeRitiri.EOF

            Dim tmpScadenza As ScadenzaRitiro
            Dim tmpDataRitiro As Date
            Dim tmpDataScadenza As Date

            ' A null or unparsable value leaves the date as Nothing, which is Date.MinValue, so
            ' the ScadenzaRitiro still gets built.
            If Not Date.TryParse(VariabiliCostanti.FunzioniArchivi.null2String(m_dbScadenzeRitiri.Fields("DataScadenzaRitiro")), tmpDataScadenza) Then
                tmpDataScadenza = Nothing
            End If

            If Not Date.TryParse(VariabiliCostanti.FunzioniArchivi.null2String(m_dbScadenzeRitiri.Fields("DataRitiro")), tmpDataRitiro) Then
                tmpDataRitiro = Nothing
            End If

            tmpScadenza = New ScadenzaRitiro(CInt(m_dbScadenzeRitiri.Fields("ID").Value), _
                                             m_IDContratto, _
                                             tmpDataScadenza, _
                                             tmpDataRitiro)
            ' AddScadenza replaces an entry with the same ID, so loading twice does not create
            ' duplicates.
            AddScadenza(tmpScadenza)

            m_dbScadenzeRitiri.MoveNext()
        Loop

        m_dbScadenzeRitiri.Close()
    End Sub

#End Region

#Region "Scadenze Ritiri"

    ''' <summary>
    ''' Inserts the deadline, or replaces it when its RowID is already a key.
    ''' </summary>
    Friend Sub AddScadenza(ByVal scadenza As ScadenzaRitiro)

        If m_ScadenzeRitiro.ContainsKey(scadenza.RowID) Then
            m_ScadenzeRitiro.Item(scadenza.RowID) = scadenza
        Else
            m_ScadenzeRitiro.Add(scadenza.RowID, scadenza)
        End If

    End Sub

    ''' <summary>
    ''' Removing an ID that is not present is simply ignored by Dictionary.Remove.
    ''' </summary>
    Friend Sub RemoveScadenzaByID(ByVal rowID As Integer)
        m_ScadenzeRitiro.Remove(rowID)
    End Sub

    Friend Function GetNewScadenzaID() As Integer
        If m_ScadenzeRitiro.Count > 0 Then
            ' Takes the largest absolute value of RowID Mod 100, adds one, and subtracts that from
            ' -100. For example, with IDs 5, 37 and -100 the values are 5, 37 and 0, so the result
            ' is -138; with only -100 it is -101. The loop then moves down until the ID is free.
            Dim newID As Integer = -100 - ((From s In m_ScadenzeRitiro Select Math.Abs(s.Value.RowID Mod 100)).Max + 1)
            Do While m_ScadenzeRitiro.ContainsKey(newID)
                newID -= 1
            Loop
            Return newID
        Else
            ' The first new deadline in an empty dictionary gets -100.
            Return -100
        End If
    End Function

    Friend Function GetNewScadenza(ByVal dataScadenza As Date, ByVal dataRitiro As Date) As ScadenzaRitiro
        ' The new deadline is also registered in the dictionary, under its generated ID.
        Dim tmp As New ScadenzaRitiro(GetNewScadenzaID(), Me.m_IDContratto, dataScadenza, dataRitiro)
        AddScadenza(tmp)

        Return tmp

    End Function

#End Region


#Region "Ritorna true se questo contratto va in conflitto"

    ''' <summary>
    ''' Ritorna True se ci sono conflitti con gli attuali dati impostati.
    ''' </summary>
    Friend Function ContractConflicts() As Boolean
        ' Selects other contracts for the same holder and client unit whose period overlaps this
        ' one. The other contract's end is DataChiusura if set, otherwise Data_Scadenza, otherwise
        ' 2100/12/31. Two periods overlap when this start is not after the other end and this end
        ' is not before the other start.
        Dim sSql1 As String = "SELECT ID_Contratto FROM {0} " & _
                             " WHERE ID_UnitaLocaleTitolare = {1} " & _
                             " AND ID_Unita_Locale = {2} " & _
                             " AND #{3}# <= iif(Data_Scadenza is null, iif(DataChiusura is null, #2100/12/31#, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) )  " & _
                             " AND #{4}# >= Data_Contratto " & _
                             " AND ID_Contratto <> {5} "

        ' A MinValue end date means no end, so MaxValue makes this contract overlap every contract
        ' that starts after it.
        Dim dataFine As Date = If(Me.m_DataScadenza = Date.MinValue, Date.MaxValue, Me.m_DataScadenza)
        ' Dates are formatted year/month/day inside the # date literals, and this contract's own
        ' ID keeps it from matching itself.
        sSql1 = String.Format(sSql1, "CONTRATTI_T", Me.m_idULTitolare, Me.m_idULCliente, Me.m_DataContratto.ToString("yyyy/MM/dd"), dataFine.ToString("yyyy/MM/dd"), Me.m_IDContratto)

        Dim rsContratto As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sSql1)

        ' Any returned row means a conflict; the recordset is closed on both paths.
        If rsContratto.EOF Then
            rsContratto.Close()
            Return False
        Else
            rsContratto.Close()
            Return True
        End If
    End Function

#End Region

End Class
