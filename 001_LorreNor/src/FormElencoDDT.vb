Option Strict Off
Option Explicit On

''' <summary>
''' List of the transport documents (DDT_T) of the competence year, newest number first. Nuovo
''' and Modifica open FormDDT (new, or by the document's RowID); Elimina removes a document with
''' its lines, giving back the EOW stock the lines had moved. The list is read again after each.
''' </summary>
Partial Friend Class FormElencoDDT

    ''' <summary>
    ''' The window title carries the competence year, which is the same value LoadData uses to
    ''' filter the list.
    ''' </summary>
    Private Sub FormElencoDDT_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        Me.Text = "Gestione DDT - Anno " & GetAnnoCompetenza()
        LoadData()
    End Sub

    ''' <summary>
    ''' Each call builds a new DataTable from a read-only snapshot and rebinds the grid, so the list
    ''' shows the database as it stands after a dialog or a deletion.
    ''' </summary>
    Private Sub LoadData()
        Dim Qd As DAO.QueryDef
        Dim rs As DAO.Recordset
        Dim dt As New DataTable

        Cursor.Current = Cursors.WaitCursor
        FunzioniDatabase.EnsureDatabase()

        ' The LEFT JOINs keep documents whose sites or causal are missing, and those names are
        ' read as empty strings. Access needs the nested parentheses to chain several joins.
        Qd = FunzioniDatabase.CurrentDB.CreateQueryDef("", _
                "SELECT T.RowID, T.Numero, T.Data, T.Tipo, C.Descrizione AS Causale, " & _
                "U1.NOME_INSEDIAMENTO AS Cedente, U2.NOME_INSEDIAMENTO AS Cessionario, U3.NOME_INSEDIAMENTO AS Trasportatore " & _
                "FROM (((DDT_T AS T LEFT JOIN UNITA_LOCALI AS U1 ON T.ID_Cedente = U1.RIFERIMENTO) " & _
                "LEFT JOIN UNITA_LOCALI AS U2 ON T.ID_Cessionario = U2.RIFERIMENTO) " & _
                "LEFT JOIN UNITA_LOCALI AS U3 ON T.ID_Trasportatore = U3.RIFERIMENTO) " & _
                "LEFT JOIN tCausali AS C ON T.ID_Causale = C.RowID " & _
                "WHERE T.Anno = [pAnno] ORDER BY T.Numero DESC")
        ' The year is passed as a query parameter rather than concatenated into the SQL text.
        Qd.Parameters("pAnno").Value = GetAnnoCompetenza()
        rs = Qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenSnapshot)

        ' RowID, Numero and Data get typed columns so the grid sorts them as numbers and dates,
        ' while the other columns default to String.
        dt.Columns.Add("RowID", GetType(Integer))
        dt.Columns.Add("Numero", GetType(Integer))
        dt.Columns.Add("Data", GetType(Date))
        dt.Columns.Add("Tipo")
        dt.Columns.Add("Causale")
        dt.Columns.Add("Cedente")
        dt.Columns.Add("Cessionario")
        dt.Columns.Add("Trasportatore")

        ' A null Data is added as DBNull, which the Date column accepts, and any Tipo other than
        ' "S" shows as "Carico".
        Do Until rs.EOF
            ' An empty type reads as "C", as the DDT class reads it.
            dt.Rows.Add( _
                CInt(rs.Fields("RowID").Value), _
                FunzioniArchivi.null2Integer(rs.Fields("Numero")), _
                rs.Fields("Data").Value, _
                IIf(FunzioniArchivi.null2String(rs.Fields("Tipo")) = "S", "Scarico", "Carico"), _
                FunzioniArchivi.null2String(rs.Fields("Causale")), _
                FunzioniArchivi.null2String(rs.Fields("Cedente")), _
                FunzioniArchivi.null2String(rs.Fields("Cessionario")), _
                FunzioniArchivi.null2String(rs.Fields("Trasportatore")))
            rs.MoveNext()
        Loop
        rs.Close()

        dgvElenco.DataSource = dt
        ' Hiding must follow the binding, since the grid creates its columns from the DataTable.
        ' RowID stays in each row for RigaSelezionata to read.
        dgvElenco.Columns("RowID").Visible = False
        ' The format adds the group separators of the current culture, so 1234 documents show as
        ' "1,234" under an English culture.
        lblTotale.Text = dt.Rows.Count.ToString("#,##0") & " DDT in archivio"

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' RowID of the selected document, 0 when none is selected.
    ''' </summary>
    Private Function RigaSelezionata() As Integer
        If dgvElenco.SelectedRows.Count = 0 Then Return 0
        ' With several rows selected, only SelectedRows(0) is used.
        Return CInt(dgvElenco.SelectedRows(0).Cells("RowID").Value)
    End Function

    Private Sub cmdNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuovo.Click
        Dim frm As New FormDDT()
        frm.ShowDialog(Me)
        ' The list is reloaded whether or not the dialog saved anything.
        LoadData()
    End Sub

    Private Sub cmdModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModifica.Click
        ModificaDDT()
    End Sub

    Private Sub dgvElenco_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvElenco.CellDoubleClick
        ' A double-click on the column headers (row -1) opens nothing.
        If e.RowIndex >= 0 Then ModificaDDT()
    End Sub

    ''' <summary>
    ''' Both the Modifica button and the grid double-click call this, and the list is reloaded after
    ''' the dialog closes.
    ''' </summary>
    Private Sub ModificaDDT()
        Dim RowID As Integer = RigaSelezionata()

        If RowID = 0 Then
            MsgBox("Occorre selezionare il DDT che si desidera modificare.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
            Exit Sub
        End If

        Dim frm As New FormDDT(RowID)
        frm.ShowDialog(Me)
        LoadData()
    End Sub

    ''' <summary>
    ''' Every line is flagged for deletion and the document saved, which removes the lines and
    ''' undoes their stock movement; then the header goes. All in one transaction.
    ''' </summary>
    Private Sub cmdElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
        Dim RowID As Integer = RigaSelezionata()
        Dim Documento As DDT
        Dim Qd As DAO.QueryDef
        Dim Testata As DAO.Recordset

        ' Without a selection the click does nothing and shows no message, unlike ModificaDDT.
        If RowID = 0 Then Exit Sub

        If MsgBox(String.Format("Eliminare il DDT n° {0} ?", dgvElenco.SelectedRows(0).Cells("Numero").Value), _
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Eliminazione DDT") <> MsgBoxResult.Yes Then
            Exit Sub
        End If

        FunzioniDatabase.EnsureDatabase()
        Try
            ' The transaction opens before the document is loaded, so a failure at any step below
            ' lands in the Catch and rolls back the lines and stock already changed.
            FunzioniDatabase.InizioTransazione()
            Documento = New DDT(RowID)
            For Each Riga As DDTDetail In Documento.details
                Riga.MustDelete = True
            Next
            Documento.SaveToDB()
            ' The header is reopened as a dynaset because a snapshot cannot be edited. If the
            ' header is already gone, nothing is deleted.
            Qd = FunzioniDatabase.CurrentDB.CreateQueryDef("", "SELECT * FROM DDT_T WHERE RowID = [pRowID]")
            Qd.Parameters("pRowID").Value = RowID
            Testata = Qd.OpenRecordset(DAO.RecordsetTypeEnum.dbOpenDynaset)
            If Not Testata.EOF Then Testata.Delete()
            Testata.Close()
            FunzioniDatabase.FineTransazione(False)
        Catch ex As Exception
            ' The log receives only the exception message, and the user sees a generic notice.
            FunzioniDatabase.RollbackTransazione()
            Logger.WriteLog(ex.Message, "FormElencoDDT.cmdElimina", True)
            MessageBox.Show("Si è verificato un errore durante l'eliminazione. Controllare il log per dettagli." & vbNewLine & _
                            "L'operazione è stata annullata.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The list is read again after both a successful delete and a rollback.
        LoadData()
    End Sub

    Private Sub cmdChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChiudi.Click
        Me.Close()
    End Sub

End Class
