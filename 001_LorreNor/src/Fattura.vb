''' <summary>
''' An invoice: the Fatture_T header with its lines (Fatture_D), keyed by line RowID, and its
''' payment due dates (Scadenzario), keyed by ID. FormFattura and FormFatturaManuale create the
''' rows; FormFatturaEdit changes them through this class.
''' </summary>
Friend Class Fattura

#Region "Variabili private"
    Private m_IdFattura As Integer
    Private m_IdContratto As Integer
    Private m_Numero As Integer
    Private m_Anno As Integer
    Private m_Data As Date
    Private m_StartDate As Date
    Private m_EndDate As Date
    Private m_AliquotaIVA As Decimal
    Private m_Sconto As Decimal
    Private m_Intestazione As New UnitàLocale
    Private m_Cliente As New UnitàLocale
    Private m_ULIntestazione As New List(Of UnitàLocale)
    Private m_Details As New Dictionary(Of Integer, FatturaDataRow)
    Private m_ScadenzePagamento As New Dictionary(Of Integer, Scadenza)
    ''' <summary>
    ''' Saved lines removed from Details, deleted from Fatture_D by SaveToDB.
    ''' </summary>
    Private m_DettagliRimossi As New List(Of Integer)
#End Region

#Region "Costruttori"

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Loads the invoice with this RowID. For an id with no row the object stays empty.
    ''' </summary>
    Public Sub New(ByVal idFattura As Integer)
        MyBase.New()
        LoadFromDB(idFattura)
    End Sub

#End Region

#Region "Proprietà"

    Public ReadOnly Property IdFattura() As Integer
        Get
            Return m_IdFattura
        End Get
    End Property

    Public ReadOnly Property IdContratto() As Integer
        Get
            Return m_IdContratto
        End Get
    End Property

    Public ReadOnly Property Numero() As Integer
        Get
            Return m_Numero
        End Get
    End Property

    Public ReadOnly Property Anno() As Integer
        Get
            Return m_Anno
        End Get
    End Property

    ''' <summary>
    ''' An unset date is Nothing (Date.MinValue), as the edit form expects.
    ''' </summary>
    Public Property Data() As Date
        Get
            Return m_Data
        End Get
        Set(ByVal Value As Date)
            m_Data = Value
        End Set
    End Property

    Public ReadOnly Property StartDate() As Date
        Get
            Return m_StartDate
        End Get
    End Property

    Public ReadOnly Property EndDate() As Date
        Get
            Return m_EndDate
        End Get
    End Property

    ''' <summary>
    ''' VAT rate in percent.
    ''' </summary>
    Public Property AliquotaIVA() As Decimal
        Get
            Return m_AliquotaIVA
        End Get
        Set(ByVal Value As Decimal)
            m_AliquotaIVA = Value
        End Set
    End Property

    ''' <summary>
    ''' Discount on the totals, in percent.
    ''' </summary>
    Public Property Sconto() As Decimal
        Get
            Return m_Sconto
        End Get
        Set(ByVal Value As Decimal)
            m_Sconto = Value
        End Set
    End Property

    ''' <summary>
    ''' The issuing unit (IDUnitaLocale).
    ''' </summary>
    Public ReadOnly Property Intestazione() As UnitàLocale
        Get
            Return m_Intestazione
        End Get
    End Property

    ''' <summary>
    ''' The customer unit (IDUnitaLocaleCliente).
    ''' </summary>
    Public ReadOnly Property Cliente() As UnitàLocale
        Get
            Return m_Cliente
        End Get
    End Property

    ''' <summary>
    ''' The units of the issuer that are billed on this invoice: the holders of the contracts
    ''' linked to it in ContrattiFattura.
    ''' </summary>
    Public ReadOnly Property ULIntestazione() As List(Of UnitàLocale)
        Get
            Return m_ULIntestazione
        End Get
    End Property

    Public ReadOnly Property Details() As Dictionary(Of Integer, FatturaDataRow)
        Get
            Return m_Details
        End Get
    End Property

    Public ReadOnly Property ScadenzePagamento() As Dictionary(Of Integer, Scadenza)
        Get
            Return m_ScadenzePagamento
        End Get
    End Property

    ''' <summary>
    ''' Revenue of the lines subject to VAT, after the line discounts and the invoice discount.
    ''' </summary>
    Public ReadOnly Property Imponibile() As Decimal
        Get
            Return SommaRighe(False)
        End Get
    End Property

    ''' <summary>
    ''' Revenue of the VAT-exempt lines, after the same discounts.
    ''' </summary>
    Public ReadOnly Property TotaleEsenteIVA() As Decimal
        Get
            Return SommaRighe(True)
        End Get
    End Property

    Public ReadOnly Property IVA() As Decimal
        Get
            Return Math.Round(Imponibile * m_AliquotaIVA / 100, 2)
        End Get
    End Property

    ''' <summary>
    ''' Taxable amount plus VAT plus the exempt amount. Without exempt lines or discounts this is
    ''' the total FormFattura writes: 1000 at 22% gives 1220.
    ''' </summary>
    Public ReadOnly Property Totale() As Decimal
        Get
            Return Imponibile + IVA + TotaleEsenteIVA
        End Get
    End Property

#End Region

#Region "Metodi"

    Private Function SommaRighe(ByVal esenti As Boolean) As Decimal
        Dim Somma As Decimal = 0
        For Each kvp As KeyValuePair(Of Integer, FatturaDataRow) In m_Details
            If kvp.Value.IsEsenteIVA = esenti Then Somma = Somma + kvp.Value.Importo
        Next
        Return Math.Round(Somma * (1 - m_Sconto / 100), 2)
    End Function

    ''' <summary>
    ''' Removes a line; a line already saved is deleted from the table on the next SaveToDB.
    ''' </summary>
    Public Sub RemoveDetail(ByVal rowId As Integer)
        If m_Details.Remove(rowId) AndAlso rowId > 0 Then
            m_DettagliRimossi.Add(rowId)
        End If
    End Sub

    ''' <summary>
    ''' Splits the total over the due dates in date order, in equal parts rounded to the cent; the
    ''' last one takes the rounding difference.
    ''' </summary>
    Public Sub RicalcolaScadenze()
        Dim Numero As Integer = m_ScadenzePagamento.Count
        If Numero = 0 Then Exit Sub

        Dim Rata As Decimal = Math.Round(Totale / Numero, 2)
        Dim Assegnato As Decimal = 0
        Dim Ordinate As List(Of Scadenza) = m_ScadenzePagamento.Values.OrderBy(Function(s) s.DataScadenza).ToList()

        For i As Integer = 0 To Ordinate.Count - 1
            If i = Ordinate.Count - 1 Then
                Ordinate(i).Importo = Totale - Assegnato
            Else
                Ordinate(i).Importo = Rata
                Assegnato = Assegnato + Rata
            End If
        Next
    End Sub

    ''' <summary>
    ''' The highest invoice number of the competence year (ANNO_COMP), 0 when there is none.
    ''' </summary>
    Public Shared Function GetLastProgressivoFattura() As Integer
        Dim Anno As Integer = CInt(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"))
        Dim Ultimo As Object = VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT MAX(Numero) FROM Fatture_T WHERE Anno = " & CLng(Anno))

        If Ultimo Is Nothing Then
            Return 0
        Else
            Return CInt(Ultimo)
        End If
    End Function

    Private Sub LoadFromDB(ByVal idFattura As Integer)

        Dim rs As DAO.Recordset
        Dim Riga As FatturaDataRow
        Dim Rata As Scadenza

        m_Details.Clear()
        m_ScadenzePagamento.Clear()
        m_ULIntestazione.Clear()
        m_DettagliRimossi.Clear()

        With VariabiliCostanti.FunzioniArchivi

            rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT * FROM Fatture_T WHERE RowID = " & CLng(idFattura))
            If rs.EOF Then
                rs.Close()
                Exit Sub
            End If
            m_IdFattura = idFattura
            m_Numero = .null2Integer(rs.Fields("Numero"))
            m_Anno = .null2Integer(rs.Fields("Anno"))
            m_Data = LeggiData(rs.Fields("Data"))
            m_StartDate = LeggiData(rs.Fields("StartDate"))
            m_EndDate = LeggiData(rs.Fields("EndDate"))
            m_IdContratto = .null2Integer(rs.Fields("IDContratto"))
            m_AliquotaIVA = .null2Decimal(rs.Fields("AliquotaIVA"))
            m_Sconto = .null2Decimal(rs.Fields("Sconto"))
            m_Intestazione = New UnitàLocale(.null2Integer(rs.Fields("IDUnitaLocale")))
            m_Cliente = New UnitàLocale(.null2Integer(rs.Fields("IDUnitaLocaleCliente")))
            rs.Close()

            rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT D.*, R.DESCRIZIONE AS DescrizioneRifiuto FROM Fatture_D AS D LEFT JOIN RIFIUTI AS R ON D.Rifiuto = R.RIFERIMENTO WHERE D.FatturaRowID = " & CLng(idFattura) & " ORDER BY D.RowID")
            Do Until rs.EOF
                Riga = New FatturaDataRow
                Riga.RowID = CInt(rs.Fields("RowID").Value)
                Riga.Rifiuto = .null2Integer(rs.Fields("Rifiuto"))
                Riga.Descrizione = .null2String(rs.Fields("Servizio"))
                If Riga.Descrizione = "" Then Riga.Descrizione = .null2String(rs.Fields("DescrizioneRifiuto"))
                Riga.UM = .null2String(rs.Fields("UM_Fatturazione"))
                Riga.NumeroFormulario = .null2String(rs.Fields("NumeroFormulario"))
                Riga.QuantitaDestino = .null2Decimal(rs.Fields("QuantitaDestino"))
                Riga.CostoUnitario = .null2Decimal(rs.Fields("CostoKg"))
                Riga.RicavoUnitario = .null2Decimal(rs.Fields("RicavoKg"))
                Riga.CostoForfait = .null2Decimal(rs.Fields("CostoForfait"))
                Riga.RicavoForfait = .null2Decimal(rs.Fields("RicavoForfait"))
                Riga.Sconto = .null2Decimal(rs.Fields("Sconto"))
                Riga.CodiceEsenzioneIVA = .null2Integer(rs.Fields("CodiceEsenzioneIVA"))
                m_Details.Add(Riga.RowID, Riga)
                rs.MoveNext()
            Loop
            rs.Close()

            rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT ID, ID_Fattura, DataScadenza, DataPagamento, Importo FROM Scadenzario WHERE ID_Fattura = " & CLng(idFattura) & " ORDER BY DataScadenza")
            Do Until rs.EOF
                Rata = New Scadenza(CInt(rs.Fields("ID").Value), idFattura, LeggiData(rs.Fields("DataScadenza")), LeggiData(rs.Fields("DataPagamento")), .null2Decimal(rs.Fields("Importo")))
                m_ScadenzePagamento.Add(Rata.RowID, Rata)
                rs.MoveNext()
            Loop
            rs.Close()

            rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT DISTINCT T.ID_UnitaLocaleTitolare FROM ContrattiFattura AS CF INNER JOIN CONTRATTI_T AS T ON CF.ContrattoRowID = T.ID_Contratto WHERE CF.FatturaRowID = " & CLng(idFattura))
            Do Until rs.EOF
                m_ULIntestazione.Add(New UnitàLocale(.null2Integer(rs.Fields("ID_UnitaLocaleTitolare"))))
                rs.MoveNext()
            Loop
            rs.Close()

        End With

    End Sub

    ''' <summary>
    ''' Writes the header with the recomputed totals, the lines (deleting the removed ones, updating
    ''' the saved ones and adding the new ones) and the due dates, in one transaction, then reads
    ''' the invoice back so new lines and due dates get their table ids.
    ''' </summary>
    Public Sub SaveToDB()

        Dim rs As DAO.Recordset
        Dim Id As Integer

        With VariabiliCostanti.FunzioniDatabase

            .InizioTransazione()
            Try
                rs = .EseguiQuery("SELECT * FROM Fatture_T WHERE RowID = " & CLng(m_IdFattura), DAO.RecordsetTypeEnum.dbOpenDynaset)
                If Not rs.EOF Then
                    rs.Edit()
                    rs.Fields("Data").Value = ScriviData(m_Data)
                    rs.Fields("AliquotaIVA").Value = m_AliquotaIVA
                    rs.Fields("Sconto").Value = m_Sconto
                    rs.Fields("Imponibile").Value = Imponibile
                    rs.Fields("TotaleEsenteIVA").Value = TotaleEsenteIVA
                    rs.Fields("Totale").Value = Totale
                    rs.Update()
                End If
                rs.Close()

                rs = .EseguiQuery("SELECT * FROM Fatture_D WHERE FatturaRowID = " & CLng(m_IdFattura), DAO.RecordsetTypeEnum.dbOpenDynaset)
                Do Until rs.EOF
                    Id = CInt(rs.Fields("RowID").Value)
                    If m_DettagliRimossi.Contains(Id) Then
                        rs.Delete()
                    ElseIf m_Details.ContainsKey(Id) Then
                        rs.Edit()
                        ScriviRiga(rs, m_Details(Id))
                        rs.Update()
                    End If
                    rs.MoveNext()
                Loop
                For Each kvp As KeyValuePair(Of Integer, FatturaDataRow) In m_Details
                    If kvp.Key <= 0 Then
                        rs.AddNew()
                        rs.Fields("FatturaRowID").Value = m_IdFattura
                        ScriviRiga(rs, kvp.Value)
                        rs.Update()
                    End If
                Next
                rs.Close()

                rs = .EseguiQuery("SELECT * FROM Scadenzario WHERE ID_Fattura = " & CLng(m_IdFattura), DAO.RecordsetTypeEnum.dbOpenDynaset)
                Do Until rs.EOF
                    Id = CInt(rs.Fields("ID").Value)
                    If m_ScadenzePagamento.ContainsKey(Id) Then
                        rs.Edit()
                        ScriviScadenza(rs, m_ScadenzePagamento(Id))
                        rs.Update()
                    Else
                        rs.Delete()
                    End If
                    rs.MoveNext()
                Loop
                For Each kvp As KeyValuePair(Of Integer, Scadenza) In m_ScadenzePagamento
                    If kvp.Key <= 0 Then
                        rs.AddNew()
                        rs.Fields("ID_Fattura").Value = m_IdFattura
                        ScriviScadenza(rs, kvp.Value)
                        rs.Update()
                    End If
                Next
                rs.Close()

                .FineTransazione()

            Catch ex As Exception
                .RollbackTransazione()
                Logger.WriteLog(ex)
                MsgBox("Errore durante il salvataggio della fattura." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Salva Fattura")
                Exit Sub
            End Try

        End With

        LoadFromDB(m_IdFattura)

    End Sub

    Private Shared Sub ScriviRiga(ByVal rs As DAO.Recordset, ByVal Riga As FatturaDataRow)
        rs.Fields("Rifiuto").Value = Riga.Rifiuto
        ' Servizio is a text(30) column.
        rs.Fields("Servizio").Value = Left(Riga.Descrizione & "", 30)
        rs.Fields("UM_Fatturazione").Value = Riga.UM & ""
        rs.Fields("QuantitaDestino").Value = Riga.QuantitaDestino
        rs.Fields("CostoKg").Value = Riga.CostoUnitario
        rs.Fields("RicavoKg").Value = Riga.RicavoUnitario
        rs.Fields("CostoForfait").Value = Riga.CostoForfait
        rs.Fields("RicavoForfait").Value = Riga.RicavoForfait
        rs.Fields("Sconto").Value = Riga.Sconto
        rs.Fields("CodiceEsenzioneIVA").Value = Riga.CodiceEsenzioneIVA
    End Sub

    Private Shared Sub ScriviScadenza(ByVal rs As DAO.Recordset, ByVal Rata As Scadenza)
        rs.Fields("DataScadenza").Value = ScriviData(Rata.DataScadenza)
        rs.Fields("DataPagamento").Value = ScriviData(Rata.DataPagamento)
        rs.Fields("Importo").Value = Rata.Importo
    End Sub

    ''' <summary>
    ''' A Null date reads as Nothing (Date.MinValue) and is written back as Null.
    ''' </summary>
    Private Shared Function LeggiData(ByVal Campo As DAO.Field) As Date
        If IsDate(Campo.Value) Then
            Return CDate(Campo.Value)
        Else
            Return Nothing
        End If
    End Function

    Private Shared Function ScriviData(ByVal Valore As Date) As Object
        If Valore = Nothing Then
            Return DBNull.Value
        Else
            Return Valore
        End If
    End Function

#End Region

End Class
