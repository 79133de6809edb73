Imports LorreNor.VariabiliCostanti

''' <summary>
''' A transport document (DDT_T) with its lines (DDTDetail, DDT_D). An incoming document ("C",
''' carico) adds its quantities to the EOW stock of the materials, an outgoing one ("S", scarico)
''' takes them away. Numbers run per competence year. FormDDT is the edit form.
''' </summary>
Friend Class DDT

#Region " General variables "

    Private m_RowID As Integer
    Private m_Anno As Integer
    Private m_Numero As Integer
    Private m_Data As Date
    Private m_ID_Causale As Integer
    Private m_TipoDocumento As Char
    Private m_Cedente As UnitàLocale
    Private m_Cessionario As UnitàLocale
    Private m_Trasportatore As UnitàLocale
    Private m_Details As New List(Of DDTDetail)

    ''' <summary>
    ''' The type the stored lines were counted with, to undo their effect when the type changes.
    ''' </summary>
    Private m_TipoSalvato As Char

#End Region

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Loads the document with this RowID and its lines.
    ''' </summary>
    Friend Sub New(ByVal rowId As Integer)
        LoadFromDB(rowId)
    End Sub

    ''' <summary>
    ''' 0 for a document not yet saved.
    ''' </summary>
    Friend ReadOnly Property RowID() As Integer
        Get
            Return m_RowID
        End Get
    End Property

    Friend Property Numero() As Integer
        Get
            Return m_Numero
        End Get
        Set(ByVal Value As Integer)
            m_Numero = Value
        End Set
    End Property

    Friend Property Data() As Date
        Get
            Return m_Data
        End Get
        Set(ByVal Value As Date)
            m_Data = Value
        End Set
    End Property

    Friend Property ID_Causale() As Integer
        Get
            Return m_ID_Causale
        End Get
        Set(ByVal Value As Integer)
            m_ID_Causale = Value
        End Set
    End Property

    ''' <summary>
    ''' "C" for an incoming document, "S" for an outgoing one.
    ''' </summary>
    Friend Property TipoDocumento() As Char
        Get
            Return m_TipoDocumento
        End Get
        Set(ByVal Value As Char)
            m_TipoDocumento = Value
        End Set
    End Property

    Friend Property Cedente() As UnitàLocale
        Get
            Return m_Cedente
        End Get
        Set(ByVal Value As UnitàLocale)
            m_Cedente = Value
        End Set
    End Property

    Friend Property Cessionario() As UnitàLocale
        Get
            Return m_Cessionario
        End Get
        Set(ByVal Value As UnitàLocale)
            m_Cessionario = Value
        End Set
    End Property

    Friend Property Trasportatore() As UnitàLocale
        Get
            Return m_Trasportatore
        End Get
        Set(ByVal Value As UnitàLocale)
            m_Trasportatore = Value
        End Set
    End Property

    ''' <summary>
    ''' Lines flagged MustDelete stay in the list until SaveToDB removes them from the table.
    ''' </summary>
    Friend ReadOnly Property details() As List(Of DDTDetail)
        Get
            Return m_Details
        End Get
    End Property

    ''' <summary>
    ''' The highest number of the competence year, 0 when there is none.
    ''' </summary>
    Friend Shared Function GetLastDDTNumber() As Integer
        Dim Ultimo As Object = FunzioniDatabase.ExecuteScalar("SELECT MAX(Numero) FROM DDT_T WHERE Anno = " & CLng(Libreria.GetAnnoCompetenza()))
        If Ultimo Is Nothing Then
            Return 0
        Else
            Return CInt(Ultimo)
        End If
    End Function

    ''' <summary>
    ''' True when no document of the competence year has this number.
    ''' </summary>
    Friend Shared Function IsNumberAvailable(ByVal numero As Integer) As Boolean
        Dim Quanti As Object = FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM DDT_T WHERE Anno = " & CLng(Libreria.GetAnnoCompetenza()) & " AND Numero = " & CLng(numero))
        Return Quanti Is Nothing OrElse CInt(Quanti) = 0
    End Function

    Private Sub LoadFromDB(ByVal rowId As Integer)

        Dim rsDDT As DAO.Recordset = FunzioniDatabase.EseguiQuery("SELECT * FROM DDT_T WHERE RowID = " & CLng(rowId))
        Dim Righe As New List(Of Integer)
        Dim Riga As DDTDetail

        ' If no row matches, the object stays a new document.
        If rsDDT.EOF Then
            rsDDT.Close()
            Exit Sub
        End If

        m_RowID = rowId
        m_Anno = FunzioniArchivi.null2Integer(rsDDT.Fields("Anno"))
        m_Numero = FunzioniArchivi.null2Integer(rsDDT.Fields("Numero"))
        m_Data = CDate(rsDDT.Fields("Data").Value)
        m_ID_Causale = FunzioniArchivi.null2Integer(rsDDT.Fields("ID_Causale"))
        ' An empty type reads as "C".
        m_TipoDocumento = CChar(FunzioniArchivi.null2String(rsDDT.Fields("Tipo")) & "C")
        m_TipoSalvato = m_TipoDocumento
        m_Cedente = New UnitàLocale(FunzioniArchivi.null2Integer(rsDDT.Fields("ID_Cedente")))
        m_Cessionario = New UnitàLocale(FunzioniArchivi.null2Integer(rsDDT.Fields("ID_Cessionario")))
        m_Trasportatore = New UnitàLocale(FunzioniArchivi.null2Integer(rsDDT.Fields("ID_Trasportatore")))
        rsDDT.Close()

        ' The ids are read first: each line then loads itself with its own query.
        rsDDT = FunzioniDatabase.EseguiQuery("SELECT RowID FROM DDT_D WHERE DdtRowID = " & CLng(rowId) & " ORDER BY RowID")
        Do Until rsDDT.EOF
            Righe.Add(CInt(rsDDT.Fields("RowID").Value))
            rsDDT.MoveNext()
        Loop
        rsDDT.Close()

        For Each Id As Integer In Righe
            Riga = New DDTDetail
            Riga.LoadFromDB(Id)
            m_Details.Add(Riga)
        Next

    End Sub

    ''' <summary>
    ''' Writes the header and every line, and moves the EOW stock accordingly. The caller runs it
    ''' inside a transaction.
    ''' </summary>
    Friend Sub SaveToDB()

        Dim rsDDT As DAO.Recordset
        ' Only lines already stored were counted with the previous type.
        Dim isChangingType As Boolean = (m_RowID <> 0 AndAlso m_TipoSalvato <> m_TipoDocumento)

        If m_RowID = 0 Then
            m_Anno = Libreria.GetAnnoCompetenza()
            rsDDT = FunzioniDatabase.ApriTabella("DDT_T")
            rsDDT.AddNew()
            ' The counter is assigned on AddNew.
            m_RowID = CInt(rsDDT.Fields("RowID").Value)
            rsDDT.Fields("Anno").Value = m_Anno
        Else
            rsDDT = FunzioniDatabase.EseguiQuery("SELECT * FROM DDT_T WHERE RowID = " & CLng(m_RowID), DAO.RecordsetTypeEnum.dbOpenDynaset)
            rsDDT.Edit()
        End If

        rsDDT.Fields("Numero").Value = m_Numero
        rsDDT.Fields("Data").Value = m_Data
        rsDDT.Fields("ID_Causale").Value = m_ID_Causale
        rsDDT.Fields("Tipo").Value = CStr(m_TipoDocumento)
        rsDDT.Fields("ID_Cedente").Value = m_Cedente.Riferimento
        rsDDT.Fields("ID_Cessionario").Value = m_Cessionario.Riferimento
        If m_Trasportatore Is Nothing Then
            rsDDT.Fields("ID_Trasportatore").Value = 0
        Else
            rsDDT.Fields("ID_Trasportatore").Value = m_Trasportatore.Riferimento
        End If
        rsDDT.Update()
        rsDDT.Close()

        For Each Riga As DDTDetail In m_Details
            ' A line added and removed before saving was never stored.
            If Riga.MustDelete And Riga.RowID = 0 Then Continue For
            Riga.DdtRowID = m_RowID
            If Riga.MustDelete Then
                ' A stored line is undone with the type it was counted with.
                If m_TipoSalvato = "C"c Then Riga.SaveCaricoToDB(False) Else Riga.SaveScaricoToDB(False)
            ElseIf m_TipoDocumento = "C"c Then
                Riga.SaveCaricoToDB(isChangingType)
            Else
                Riga.SaveScaricoToDB(isChangingType)
            End If
        Next

        m_TipoSalvato = m_TipoDocumento

    End Sub

End Class
