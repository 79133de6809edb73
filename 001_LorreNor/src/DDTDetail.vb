' Represents one line of a delivery document stored in table DDT_D: a material, a quantity in kg
' and a price per kg, plus a cached "code - description" text for grid display. LoadFromDB fills
' the fields from DDT_D joined with MATERIALI. The caller saves through SaveCaricoToDB or
' SaveScaricoToDB, picking the one that matches whether the document loads or unloads stock. Each
' builds one DELETE, INSERT or UPDATE statement, adjusts the material's stock through
' EOWHelper.UpdateGiacenzaMateriale, and then runs the statement. MustDelete and a RowID of zero
' decide which statement is built.
Imports LorreNor.VariabiliCostanti

Friend Class DDTDetail

#Region " General variables "

    ''' <summary>
    ''' Zero means the row is not stored yet, which makes both save methods insert rather than
    ''' update.
    ''' </summary>
    Private m_RowID As Integer
    ''' <summary>
    ''' Key of the parent document row. It is written as-is into the INSERT and the UPDATE, so it
    ''' must be set before a new line is saved.
    ''' </summary>
    Private m_DdtRowID As Integer
    Private m_IdMateriale As Integer
    Private m_QuantitaKg As Decimal
    Private m_ImportoKg As Decimal

    ''' <summary>
    ''' Replica del campo in tabella Materiali per velocizzare la lettura del grid
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DescrizioneMateriale As String

    ''' <summary>
    ''' Flag usato per cancellare la riga in modo logico dal datagrid e fisico dal database con savedataeow
    ''' </summary>
    ''' <remarks></remarks>
    Private m_MustDelete As Boolean

#End Region


    Friend Property RowID() As Integer
        Get
            Return m_RowID
        End Get
        Set(ByVal Value As Integer)
            m_RowID = Value
        End Set
    End Property

    Friend Property DdtRowID() As Integer
        Get
            Return m_DdtRowID
        End Get
        Set(ByVal Value As Integer)
            m_DdtRowID = Value
        End Set
    End Property

    Friend Property IdMateriale() As Integer
        Get
            Return m_IdMateriale
        End Get
        Set(ByVal Value As Integer)
            m_IdMateriale = Value
        End Set
    End Property

    Friend Property QuantitaKg() As Decimal
        Get
            Return m_QuantitaKg
        End Get
        Set(ByVal Value As Decimal)
            m_QuantitaKg = Value
        End Set
    End Property

    Friend Property ImportoKg() As Decimal
        Get
            Return m_ImportoKg
        End Get
        Set(ByVal Value As Decimal)
            m_ImportoKg = Value
        End Set
    End Property

    Friend Property DescrizioneMateriale() As String
        Get
            Return m_DescrizioneMateriale
        End Get
        Set(ByVal Value As String)
            m_DescrizioneMateriale = Value
        End Set
    End Property

    ''' <summary>
    ''' Computed on each read and never stored: 12.5 kg at 2.00 per kg gives 25.00.
    ''' </summary>
    Friend ReadOnly Property Totale() As Decimal
        Get
            Return QuantitaKg * ImportoKg
        End Get
    End Property

    Public Property MustDelete() As Boolean
        Get
            Return m_MustDelete
        End Get
        Set(ByVal Value As Boolean)
            m_MustDelete = Value
        End Set
    End Property

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Leaves RowID and DdtRowID at zero, so a line built here is inserted on save once DdtRowID
    ''' has been assigned.
    ''' </summary>
    Friend Sub New(ByVal idMateriale As Integer, ByVal descrizioneMateriale As String, _
           ByVal quantita As Decimal, ByVal importoKg As Decimal)
        m_IdMateriale = idMateriale
        m_DescrizioneMateriale = descrizioneMateriale
        m_QuantitaKg = quantita
        m_ImportoKg = importoKg
    End Sub

    ''' <summary>
    ''' Stock moves in the same direction as the quantity: inserting adds it, deleting takes it
    ''' away, and an update applies the difference. isChangingType must be True when the parent
    ''' document has just switched from unloading to loading, so that the old quantity, which had
    ''' been subtracted, is added back instead.
    ''' </summary>
    Friend Sub SaveCaricoToDB(ByVal isChangingType As Boolean)

        Dim strSQL As String

        If m_MustDelete Then
            ''Vado a giacenza del materiale 
            strSQL = String.Format("DELETE * FROM DDT_D WHERE RowID={0}", m_RowID)
            ' Deletion takes away the quantity currently held in the object, not the value read
            ' from the database.
            Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(m_QuantitaKg))
        Else
            If m_RowID = 0 Then
                'insert
                strSQL = "INSERT INTO DDT_D (DdtRowID, ID_Materiale, QuantitaKg, ImportoKg) "
                Dim strInsertValues As String = " VALUES ({0}, {1}, {2}, {3}) "
                strInsertValues = String.Format(strInsertValues, m_DdtRowID, m_IdMateriale, dbHelper.DecimalToDbNumberString(m_QuantitaKg), dbHelper.DecimalToDbNumberString(m_ImportoKg))
                strSQL = strSQL & strInsertValues

                'se inserisco un materiale lo aggiungo alla giacenza
                Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, m_QuantitaKg)

            Else
                'update
                ''prima di modificare, aggiorno la giacenza
                strSQL = String.Format("SELECT QuantitaKg FROM DDT_D WHERE RowID={0}", m_RowID)
                ' The stored quantity must be read before the UPDATE below overwrites it, because
                ' it is the only source for undoing the earlier stock movement.
                Dim quantitaPrec As Decimal = CDec(FunzioniDatabase.ExecuteScalar(strSQL))

                If isChangingType = False Then
                    'Caso di modifica record DDT esistente
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(quantitaPrec))
                    ' Same type: stored 10, new 15 gives -10 then +15, a net +5.
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, m_QuantitaKg)
                Else
                    'Caso di cambio DDT da carico a scarico e viceversa
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, quantitaPrec)
                    ' Type change: the old 10 kg had been subtracted as an unload, so +10 restores
                    ' them and +15 adds the new load, a net +25.
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, m_QuantitaKg)
                End If

                strSQL = "UPDATE DDT_D SET DdtRowID={0}, ID_Materiale={1}, QuantitaKg={2}, ImportoKg={3} " & _
                                                " WHERE RowID={4}"
                strSQL = String.Format(strSQL, m_DdtRowID, m_IdMateriale, dbHelper.DecimalToDbNumberString(m_QuantitaKg), dbHelper.DecimalToDbNumberString(m_ImportoKg), m_RowID)

            End If
        End If

        'Eseguo 
        FunzioniDatabase.EseguiQueryNoRs(strSQL)
    End Sub

    ''' <summary>
    ''' Mirrors SaveCaricoToDB with every stock sign reversed: inserting subtracts the quantity and
    ''' deleting gives it back. Here isChangingType means the row was previously counted as a load.
    ''' </summary>
    Friend Sub SaveScaricoToDB(ByVal isChangingType As Boolean)

        Dim strSQL As String

        If m_MustDelete Then
            ''Vado a giacenza del materiale 
            strSQL = String.Format("DELETE * FROM DDT_D WHERE RowID={0}", m_RowID)
            ' Giving the unloaded quantity back restores the stock that the line had taken out.
            Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, m_QuantitaKg)
        Else
            If m_RowID = 0 Then
                'insert
                strSQL = "INSERT INTO DDT_D (DdtRowID, ID_Materiale, QuantitaKg, ImportoKg) "
                Dim strInsertValues As String = " VALUES ({0}, {1}, {2}, {3}) "
                strInsertValues = String.Format(strInsertValues, m_DdtRowID, m_IdMateriale, dbHelper.DecimalToDbNumberString(m_QuantitaKg), dbHelper.DecimalToDbNumberString(m_ImportoKg))
                strSQL = strSQL & strInsertValues

                'se scarico un materiale lo tolgo dalla giacenza
                Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(m_QuantitaKg))
            Else
                'update
                ''prima di modificare, aggiorno la giacenza
                strSQL = String.Format("SELECT QuantitaKg FROM DDT_D WHERE RowID={0}", m_RowID)
                Dim quantitaPrec As Decimal = CDec(FunzioniDatabase.ExecuteScalar(strSQL))

                If isChangingType = False Then
                    'Caso di modifica record DDT esistente
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, quantitaPrec)
                    ' Same type: stored 10, new 15 gives +10 then -15, a net -5.
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(m_QuantitaKg))
                Else
                    'Caso di cambio DDT da carico a scarico e viceversa
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(quantitaPrec))
                    ' Type change: the old 10 kg had been added as a load, so -10 removes them and
                    ' -15 applies the new unload, a net -25.
                    Call EOWHelper.UpdateGiacenzaMateriale(m_IdMateriale, -(m_QuantitaKg))
                End If

                strSQL = "UPDATE DDT_D SET DdtRowID={0}, ID_Materiale={1}, QuantitaKg={2}, ImportoKg={3} " & _
                                                " WHERE RowID={4}"
                strSQL = String.Format(strSQL, m_DdtRowID, m_IdMateriale, dbHelper.DecimalToDbNumberString(m_QuantitaKg), dbHelper.DecimalToDbNumberString(m_ImportoKg), m_RowID)

            End If
        End If

        'Eseguo 
        FunzioniDatabase.EseguiQueryNoRs(strSQL)
    End Sub

    ''' <summary>
    ''' If no row has the given key, every field keeps its previous value, including RowID.
    ''' </summary>
    Friend Sub LoadFromDB(ByVal rowID As Integer)

        Dim strSQL As String = String.Format("SELECT D.*, M.Cod_Materiale, M.Des_Materiale, M.Tipo_Materiale " & _
                                "FROM DDT_D AS D LEFT JOIN MATERIALI AS M ON D.Id_Materiale=M.Id_Materiale WHERE RowID={0}", rowID)
        Dim rsDDT As DAO.Recordset = FunzioniDatabase.EseguiQuery(strSQL)

        If Not rsDDT.EOF Then
            m_RowID = rowID
            m_DdtRowID = CInt(rsDDT.Fields("DdtRowID").Value)
            m_IdMateriale = CInt(rsDDT.Fields("ID_Materiale").Value)
            m_QuantitaKg = CDec(rsDDT.Fields("QuantitaKg").Value)
            m_ImportoKg = CDec(rsDDT.Fields("ImportoKg").Value)
            ' Joins the code and description from the LEFT JOIN into one text, for example "A12 -
            ' Steel", so the grid need not look up MATERIALI.
            m_DescrizioneMateriale = String.Format("{0} - {1}", rsDDT.Fields("Cod_Materiale").Value, rsDDT.Fields("Des_Materiale").Value)
        End If

        ' Runs whether or not a row was found, so the recordset is closed on both paths.
        rsDDT.Close()
    End Sub

End Class
