Imports System.Data
Imports System.Windows.Forms
Imports System.IO
Imports DAO

Public Class FormFatture

    ''' <summary>
    ''' Created on the first click of cmdFilter and kept for the life of the form. When its Filter
    ''' is non-empty, the reloads after a delete or an edit reuse it instead of the default year
    ''' filter, and the export needs it.
    ''' </summary>
    Private m_filterBuilder As FiltraFatture

    ''' <summary>
    ''' Default list is restricted to the competence year from GetAnnoCompetenza. For example, a
    ''' year of 2023 becomes "WHERE Fatture_T.Anno = 2023" and is passed to the overload.
    ''' </summary>
    Private Sub LoadData()
        FunzioniDatabase.EnsureDatabase()

        LoadData(String.Format("WHERE Fatture_T.Anno = {0}", GetAnnoCompetenza()))
    End Sub

    ''' <summary>
    ''' Fills the header grid. Each invoice is joined to the company of its own local unit and,
    ''' through second aliases of UNITA_LOCALI and AZIENDE, to the company of the client's local
    ''' unit. The caller's clause is appended, rows are ordered by Numero descending, and each
    ''' record is copied into a new DataTable bound to dgvHeader.
    ''' </summary>
    Private Sub LoadData(ByVal filter As String)
        FunzioniDatabase.EnsureDatabase()

        Dim numFatture As Integer = FunzioniParametri.LeggiParametro("ANNO_COMP")
        ' A Nothing filter becomes empty, so the query has no WHERE clause and lists every
        ' invoice.
        If filter Is Nothing Then filter = String.Empty

        Dim stSql As String

        ' The filter text sits between the last join condition and ORDER BY, so it must be empty
        ' or begin with WHERE and be valid Access SQL.
        stSql = "SELECT Fatture_T.RowID, Fatture_T.Numero, Fatture_T.Anno, Fatture_T.Data, " & _
                "AZIENDE.RAGIONE_SOCIALE AS Azienda,  " & _
                "AZIENDE_1.RAGIONE_SOCIALE AS Cliente, " & _
                "Fatture_T.Imponibile, Fatture_T.AliquotaIVA, Fatture_T.Totale,  " & _
                "UNITA_LOCALI_1.CodiceEsenzioneIVA " & _
                "FROM (Fatture_T INNER JOIN (UNITA_LOCALI INNER JOIN AZIENDE ON " & _
                "UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA)  ON " & _
                "Fatture_T.IDUnitaLocale = UNITA_LOCALI.RIFERIMENTO) INNER JOIN " & _
                "(UNITA_LOCALI AS UNITA_LOCALI_1  INNER JOIN AZIENDE AS AZIENDE_1 ON " & _
                "UNITA_LOCALI_1.AZIENDA = AZIENDE_1.AZIENDA)  ON " & _
                "Fatture_T.IDUnitaLocaleCliente = UNITA_LOCALI_1.RIFERIMENTO  " & _
                filter & _
                "  ORDER BY Numero DESC"

        Dim rs As DAO.Recordset = FunzioniDatabase.EseguiQuery(stSql, 0)

        ' Columns added without a type are String columns. Only Data is typed, so it alone sorts
        ' as a date, while the amounts are stored as already formatted text.
        Dim dt As New DataTable
        dt.Columns.Add("RowID")
        dt.Columns.Add("Numero")
        dt.Columns.Add("Anno")
        dt.Columns.Add("Data", GetType(Date))
        dt.Columns.Add("Azienda")
        dt.Columns.Add("Cliente")
        dt.Columns.Add("Imponibile")
        dt.Columns.Add("AliquotaIVA")
        dt.Columns.Add("Totale")
        dt.Columns.Add("Esenzione IVA")

        ' Null amounts become zero through null2Decimal and are formatted with "#,#0.00". For
        ' example, 1234.5 shows as 1,234.50, with the separators of the current culture. The
        ' numeric exemption code is replaced by its description.
        Do Until rs.EOF
            dt.Rows.Add( _
                rs.Fields("RowID").Value, _
                rs.Fields("Numero").Value, _
                rs.Fields("Anno").Value, _
                rs.Fields("Data").Value, _
                rs.Fields("Azienda").Value, _
                rs.Fields("Cliente").Value, _
                FunzioniArchivi.null2Decimal(rs.Fields("Imponibile")).ToString("#,#0.00"), _
                rs.Fields("AliquotaIVA").Value, _
                FunzioniArchivi.null2Decimal(rs.Fields("Totale")).ToString("#,#0.00"), _
                ContabHelper.GetCodiceEsenzioneDescription(FunzioniArchivi.null2Integer(rs.Fields("CodiceEsenzioneIVA"))))
            rs.MoveNext()
        Loop

        rs.Close()

        dgvHeader.DataSource = dt
        dgvHeader.Refresh()

        ' With no header rows, ClearDataGrids also empties the details grid, so lines of a
        ' previously shown invoice do not remain visible.
        If dgvHeader.RowCount = 0 Then
            ClearDataGrids()
        End If
    End Sub

    ''' <summary>
    ''' Fills dgvDetails with the Fatture_D lines of the first selected header row, matched on its
    ''' RowID. The LEFT JOIN keeps lines without a waste code, and iif shows the waste description
    ''' when one exists, otherwise Fatture_D.Servizio.
    ''' </summary>
    Private Sub LoadDetails()
        ' With no selected row nothing is reloaded, and the details grid keeps what it showed
        ' before.
        If dgvHeader.SelectedRows.Count > 0 Then
            Dim intRowID As Integer = CInt(dgvHeader.SelectedRows(0).Cells("RowID").Value)

            Dim stSql As String = String.Format("SELECT RowID, Rifiuti.Codice as Rifiuto, " & _
                "iif(isnull(RIFIUTI.DESCRIZIONE), Fatture_D.Servizio, RIFIUTI.DESCRIZIONE) AS Descrizione, " & _
                "PesoVerificaDestino, CostoKg as Costo, RicavoKg as Ricavo, UM_Fatturazione as UM, " & _
                "CostoForfait, RicavoForfait,  Fatture_D.CodiceEsenzioneIVA " & _
                " FROM Fatture_D LEFT JOIN RIFIUTI ON Fatture_D.Rifiuto = RIFIUTI.RIFERIMENTO " & _
                " WHERE FatturaRowID = {0}", intRowID)

            Dim rs As DAO.Recordset = FunzioniDatabase.EseguiQuery(stSql, 0)

            ' An invoice with no lines unbinds dgvDetails rather than binding an empty table.
            If Not rs.EOF Then

                ' crea dt
                Dim dt As New DataTable
                dt.Columns.Add("RowID")
                dt.Columns.Add("Rifiuto")
                dt.Columns.Add("Descrizione")
                dt.Columns.Add("Quantità")
                dt.Columns.Add("Costo")
                dt.Columns.Add("Ricavo")
                dt.Columns.Add("UM")
                dt.Columns.Add("Costo Forfait")
                dt.Columns.Add("Ricavo Forfait")
                dt.Columns.Add("Esenzione IVA")

                ' Unit costs, revenues and forfait amounts use four decimals, so 0.125 shows as
                ' 0.1250. Quantità takes PesoVerificaDestino as it comes.
                Do Until rs.EOF
                    dt.Rows.Add( _
                        rs.Fields("RowID").Value, _
                        rs.Fields("Rifiuto").Value, _
                        rs.Fields("DESCRIZIONE").Value, _
                        rs.Fields("PesoVerificaDestino").Value, _
                        FunzioniArchivi.null2Decimal(rs.Fields("Costo")).ToString("#,#0.0000"), _
                        FunzioniArchivi.null2Decimal(rs.Fields("Ricavo")).ToString("#,#0.0000"), _
                        FunzioniArchivi.null2String(rs.Fields("UM")), _
                        FunzioniArchivi.null2Decimal(rs.Fields("CostoForfait")).ToString("#,#0.0000"), _
                        FunzioniArchivi.null2Decimal(rs.Fields("RicavoForfait")).ToString("#,#0.0000"), _
                        ContabHelper.GetCodiceEsenzioneDescription(FunzioniArchivi.null2Integer(rs.Fields("CodiceEsenzioneIVA"))))
                    rs.MoveNext()
                Loop

                ' riabbina al grid
                dgvDetails.DataSource = dt
                dgvDetails.Refresh()
            Else
                dgvDetails.DataSource = Nothing
                dgvDetails.Refresh()
            End If
            rs.Close()

        End If
    End Sub

    ''' <summary>
    ''' Empties both grids, touching each only when it shows rows. The details are unbound before
    ''' their rows are cleared.
    ''' </summary>
    Private Sub ClearDataGrids()
        If dgvHeader.RowCount > 0 Then
            dgvDetails.DataSource = Nothing
            dgvHeader.Rows.Clear()
        End If

        If dgvDetails.RowCount > 0 Then
            dgvDetails.DataSource = Nothing
            dgvDetails.Rows.Clear()
        End If

        dgvHeader.Refresh()
        dgvDetails.Refresh()
    End Sub

    ''' <summary>
    ''' The export button starts hidden; cmdFilter later changes only its Enabled state. The grids
    ''' are emptied, then filled with the current competence year.
    ''' </summary>
    Private Sub FormFatture_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdExport.Visible = False
        ClearDataGrids()
        LoadData()
    End Sub

    ''' <summary>
    ''' Every selection change in the header reloads the lines of the newly selected invoice.
    ''' </summary>
    Private Sub dgvHeader_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHeader.SelectionChanged
        LoadDetails()
    End Sub

    ''' <summary>
    ''' After the automatic-invoice dialog closes, the list is reloaded with the default year
    ''' filter, dropping any active filter.
    ''' </summary>
    Private Sub cmdNuova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FatturaAutomaticaToolStripMenuItem.Click
        Dim frm As New FormFattura()
        frm.ShowDialog(Me)
        LoadData()
    End Sub

    ''' <summary>
    ''' Prints the selected invoice through the report module shared on MenuPrincipale. The
    ''' selection formula's field braces are doubled for String.Format, so Numero 12 and Anno 2023
    ''' give "{Fatture_T.Numero} = 12 AND {Fatture_T.Anno} = 2023".
    ''' </summary>
    Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click
        If dgvHeader.SelectedRows.Count = 0 Then
            MsgBox("Occorre selezionare la fattura che si desidera stampare.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
            Exit Sub
        End If

        Dim intNum As Integer = CInt(dgvHeader.SelectedRows(0).Cells("Numero").Value)
        Dim intAnno As Integer = CInt(dgvHeader.SelectedRows(0).Cells("Anno").Value)

        Cursor.Current = Cursors.WaitCursor

        Dim strSel As String = String.Format("{{Fatture_T.Numero}} = {0} AND {{Fatture_T.Anno}} = {1}", intNum, intAnno)
        ' imposta opzioni stampante
        MenuPrincipale.Modulo.Reset()
        ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)

        MenuPrincipale.Modulo.CopiesToPrinter = 1
        MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
        MenuPrincipale.Modulo.SelectionFormula = strSel

        MenuPrincipale.Modulo.ReportFileName = Path.Combine(FunzioniReports.DirectoryReports, "BozzaFattura.rpt")
        ' While SubreportToChange names "Scadenze", the data file set next applies to that
        ' subreport. Setting it back to "" returns later settings to the main report.
        MenuPrincipale.Modulo.SubreportToChange = "Scadenze"
        MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase

        MenuPrincipale.Modulo.SubreportToChange = ""

        FunzioniReports.CostruisciReport((MenuPrincipale.Modulo), False)

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the selected invoice's lines, then its header, then its
    ''' ContrattiFattura rows, all keyed by the header RowID. It then reloads the list.
    ''' </summary>
    Private Sub cmdElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdElimina.Click
        Dim SQLstr As String = "DELETE * FROM Fatture_T WHERE RowID = {0}"
        Dim SQLstrD As String = "DELETE * FROM Fatture_D WHERE FatturaRowID = {0}"
        Dim SQLstrC As String = "DELETE * FROM ContrattiFattura WHERE FatturaRowID = {0}"

        Dim intRowID As Integer
        If dgvHeader.SelectedRows.Count > 0 Then
            intRowID = CInt(dgvHeader.SelectedRows(0).Cells("RowID").Value)
        Else
            Exit Sub
        End If

        Dim strMsg As String = String.Format("Eliminare la fattura n° {0}/{1} ?", _
                                             CInt(dgvHeader.SelectedRows(0).Cells("Numero").Value), _
                                             CInt(dgvHeader.SelectedRows(0).Cells("Anno").Value))
        Dim dlgRes As DialogResult = MsgBox(strMsg, _
                                            MsgBoxStyle.Question + MsgBoxStyle.YesNo, _
                                            "Eliminazione fattura")
        ' MsgBox returns a MsgBoxResult whose values match DialogResult, so Yes compares equal
        ' here; any other answer leaves the data untouched.
        If dlgRes = Windows.Forms.DialogResult.Yes Then
            SQLstr = String.Format(SQLstr, intRowID)
            SQLstrD = String.Format(SQLstrD, intRowID)
            SQLstrC = String.Format(SQLstrC, intRowID)

            FunzioniDatabase.EseguiQueryNoRs(SQLstrD)
            FunzioniDatabase.EseguiQueryNoRs(SQLstr)
            FunzioniDatabase.EseguiQueryNoRs(SQLstrC)

            ' The reload keeps the active filter when one is set, otherwise it falls back to the
            ' competence year.
            If m_filterBuilder IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_filterBuilder.Filter) Then
                LoadData(m_filterBuilder.Filter)
            Else
                LoadData()
            End If
        End If
    End Sub

    Private Sub cmdModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModifica.Click
        EditFattura()
    End Sub

    ''' <summary>
    ''' Opens the editor modally for the selected invoice's RowID, then reloads while keeping the
    ''' active filter. It is shared by the Modifica button and a double-click on the header grid.
    ''' With no selection it does nothing.
    ''' </summary>
    Private Sub EditFattura()
        Dim intRowID As Integer
        If dgvHeader.SelectedRows.Count > 0 Then
            intRowID = CInt(dgvHeader.SelectedRows(0).Cells("RowID").Value)
        Else
            Exit Sub
        End If
        Dim frm As New FormFatturaEdit(intRowID)
        frm.ShowDialog()

        If m_filterBuilder IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_filterBuilder.Filter) Then
            LoadData(m_filterBuilder.Filter)
        Else
            LoadData()
        End If
    End Sub

    Private Sub dgvHeader_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeader.CellEndEdit

    End Sub

    Private Sub dgvHeader_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvHeader.CellBeginEdit

    End Sub

    Private Sub dgvHeader_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeader.CellEnter

    End Sub

    Private Sub dgvHeader_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvHeader.UserDeletedRow

    End Sub

    Private Sub dgvHeader_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvHeader.UserDeletingRow

    End Sub

    Private Sub dgvHeader_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeader.RowLeave

    End Sub

    Private Sub dgvHeader_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvHeader.RowEnter

    End Sub

    Private Sub dgvHeader_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvHeader.DoubleClick
        EditFattura()
    End Sub

    Private Sub tsmiScadenzario_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiScadenzario.Click
        Dim reportScad As New StampaScadenzario
        reportScad.ShowDialog()
    End Sub

    ''' <summary>
    ''' The dialog instance is reused, so it opens with the previous filter. A non-empty Filter
    ''' checks the button, enables export and reloads with it. An empty one unchecks it, disables
    ''' export and returns to the competence-year list.
    ''' </summary>
    Private Sub cmdFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilter.Click
        If m_filterBuilder Is Nothing Then
            m_filterBuilder = New FiltraFatture
        End If

        m_filterBuilder.ShowDialog()
        If Not String.IsNullOrEmpty(m_filterBuilder.Filter) Then
            cmdFilter.Checked = True
            cmdExport.Enabled = True
            LoadData(m_filterBuilder.Filter)
        Else
            cmdFilter.Checked = False
            cmdExport.Enabled = False
            LoadData()
        End If
    End Sub


    ''' <summary>
    ''' Same flow as the automatic-invoice menu item: create, then reload with the default year
    ''' filter.
    ''' </summary>
    Private Sub cmdNuova_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuova.ButtonClick
        Dim frm As New FormFattura()
        frm.ShowDialog(Me)
        LoadData()
    End Sub

    ''' <summary>
    ''' A manual invoice is created in its own dialog, and the list is then reloaded with the
    ''' default year filter.
    ''' </summary>
    Private Sub FatturaManualeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FatturaManualeToolStripMenuItem.Click
        Dim frm As New FormFatturaManuale()
        frm.ShowDialog(Me)
        LoadData()
    End Sub

    ''' <summary>
    ''' Export needs an active filter. It collects the first cell of every header row into an
    ''' integer "ExportList" table and passes that table, with the filter text, to FattureExporter.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        If m_filterBuilder IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_filterBuilder.Filter) Then
            Dim args() As Object = {}
            Dim previewTable As DataTable = New DataTable("ExportList")
            previewTable.Columns.Add("RowID", GetType(Integer))
            Dim form As MenuPrincipale = MenuPrincipale.GetInstance()
            ' Cells(0) is read as the RowID, which LoadData adds as the first column of the bound
            ' table.
            For Each child As DataGridViewRow In dgvHeader.Rows
                previewTable.Rows.Add(child.Cells(0).Value)
            Next
            Dim exporter As New FattureExporter()
            exporter.Export(previewTable, m_filterBuilder.Filter)
        Else
            MessageBox.Show("Per esportare le fatture è necessario impostare un filtro.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
