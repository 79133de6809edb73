''' <summary>
''' Lists the contracts valid on a given date for up to four local units and opens the chosen one in
''' a Contratti dialog. The caller must set ElencoUL and DataValidita before the form loads, because
''' Load reads both to build the query. Load fills lvContratti and resolves unit names through
''' UnitàLocale. The OK button and a double-click both go through OpenSelectedItem, which records
''' the contract ID exposed by SelectedContractID.
''' </summary>
Public Class LookupContratti
    Private m_SelectedContractID As String
    ''' <summary>
    ''' Slots 0 to 3; entries that are zero or negative are ignored when the IN list is built.
    ''' </summary>
    Private m_ElencoUL() As Integer = New Integer(3) {}         'elenco delle UL per includere nella ricerca fino ad un MAX di 4
    Private m_DataValidita As DateTime

    'property read only che restituisce il codice del contratto selezionato nella form
    Public ReadOnly Property SelectedContractID() As String
        Get
            Return m_SelectedContractID
        End Get
    End Property
    'proprietà per settare l'elenco delle UL da includere
    Public Property ElencoUL() As Integer()
        Get
            Return m_ElencoUL
        End Get
        Set(ByVal value As Integer())
            m_ElencoUL = value
        End Set
    End Property

    Public Property DataValidita() As DateTime
        Get
            Return m_DataValidita
        End Get
        Set(ByVal Value As DateTime)
            m_DataValidita = Value
        End Set
    End Property

    Private Sub LookupContratti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rs As DAO.Recordset
        Dim SQL As String
        Dim NewItem As ListViewItem
        Dim strOfficeIN As String = ""          'stringa delle UL da usare negli espressioni IN nelle query
        Dim MyUnitaL As UnitàLocale

        ' When the first unit is zero, no query runs and the form stays open with an empty list.
        If m_ElencoUL(0) <> 0 Then
            ' {0} appears twice, so both the contract's unit and its owning unit must be in the
            ' list. A null expiry date is treated as 2100/12/31, so such a contract stays valid.
            SQL = "SELECT * FROM Contratti_T" & _
                "  WHERE ID_Unita_Locale IN ({0})" & _
                " AND ID_UnitaLocaleTitolare IN ({0}) " & _
                " AND Data_Contratto<=#{1}#" & _
                " AND #{1}#<=iif(Data_Scadenza is null, #2100/12/31#, Data_Scadenza)"

            'aggiungo, se ci sono, le UL diverse dalquella titolare
            Dim OfficeID As Integer
            For Each OfficeID In m_ElencoUL
                ' For example, {5,0,7,0} gives "5,7,", which becomes "5,7" after the trailing
                ' comma is trimmed.
                If OfficeID > 0 Then
                    strOfficeIN &= OfficeID & ","
                End If
            Next

            ' The date is formatted year-first so it fits inside the # date literals in the query.
            SQL = String.Format(SQL, strOfficeIN.TrimEnd(","c), DataValidita.ToString("yyyy/MM/dd"))

            rs = FunzioniDatabase.EseguiQuery(SQL, CType(0, DAO.RecordsetTypeEnum))

            ' When no contract matches, the user is warned and the lookup closes itself.
            If rs.EOF Then
                rs.Close()
                rs = Nothing
                MessageBox.Show("Nessun contratto valido individuato", "Ricerca contratti", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
            Else
                With lvContratti
                    .MultiSelect = False
                    .View = View.Details
                    .FullRowSelect = True
                End With

                ' The form's current size becomes its minimum, so it can only be enlarged.
                Me.MinimumSize = Me.Size

                lvContratti.Columns.Add("Codice Contratto", 100)
                lvContratti.Columns.Add("Titolare", 150)
                lvContratti.Columns.Add("Cliente", 150)
                lvContratti.Columns.Add("Oggetto", 300)

                Do Until rs.EOF
                    ' The item key holds ID_Contratto and the visible text holds Cod_Contratto;
                    ' OpenSelectedItem reads the key back.
                    NewItem = lvContratti.Items.Add(rs.Fields("ID_Contratto").Value.ToString, rs.Fields("Cod_Contratto").Value.ToString, 0)
                    ' Titolare comes from the owning unit; Cliente comes from ID_Unita_Locale.
                    MyUnitaL = New UnitàLocale(CInt(rs.Fields("ID_UnitaLocaleTitolare").Value))
                    NewItem.SubItems.Add(MyUnitaL.NomeInsediamento)
                    MyUnitaL = New UnitàLocale(CInt(rs.Fields("ID_Unita_Locale").Value))
                    NewItem.SubItems.Add(MyUnitaL.NomeInsediamento)
                    NewItem.SubItems.Add(rs.Fields("Oggetto").Value.ToString)
                    MyUnitaL = Nothing
                    rs.MoveNext()
                Loop
                rs.Close()

            End If
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        OpenSelectedItem()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub lvContratti_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvContratti.DoubleClick

        OpenSelectedItem()

    End Sub

    Private Sub OpenSelectedItem()

        Dim MyContratto As Contratti

        ' When nothing is selected, the first row is selected, so OK on a non-empty list always
        ' opens a contract.
        If (lvContratti.SelectedItems.Count = 0 And lvContratti.Items.Count > 0) Then
            lvContratti.Items(0).Selected = True
        End If
        If lvContratti.SelectedItems.Count = 0 Then Exit Sub
        ' The ID is stored before the dialog opens and stays set whatever the user does in that
        ' dialog.
        m_SelectedContractID = lvContratti.SelectedItems(0).Name
        MyContratto = New Contratti()
        MyContratto.Riferimento = CInt(lvContratti.SelectedItems(0).Name)
        MyContratto.ShowDialog(Me)
        ' With a single contract the lookup closes after its dialog; with more it stays open for
        ' another choice.
        If lvContratti.Items.Count = 1 Then Me.Close()

    End Sub

End Class
