' Loads one invoice by id when the form is shown and binds its header, detail rows and payment
' deadlines into controls. The user edits detail rows through the embedded row editor and adds,
' changes or removes deadlines. Every handler edits the Details or ScadenzePagamento dictionaries
' of the Fattura held in m_Fattura, which is the shared state, and then redraws the affected list
' view. Rows created here get negative keys from -100 downward. Unchecked detail rows are dropped
' only when OK is pressed, which saves to the database and reloads everything, while Print
' reconfigures the shared report module to select this invoice by number and year.
Option Strict Off
Option Explicit On
Imports System.Linq


Public Class FormFatturaEdit
    ''' <summary>
    ''' Set only by the constructor that takes an id. With the parameterless constructor it stays 0,
    ''' and Load builds Fattura(0).
    ''' </summary>
    Private m_IdFattura As Integer
    ''' <summary>
    ''' Deadline picked by double-clicking the schedule, kept so cmdSaveScadenza can update it. Add
    ''' and Save clear it again.
    ''' </summary>
    Private m_CurrentScadenza As Scadenza
    Private m_Fattura As Fattura
    Friend ReadOnly Property Fattura() As Fattura
        Get
            Return m_Fattura
        End Get
    End Property
    Friend Sub New()
        InitializeComponent()
    End Sub
    Friend Sub New(ByVal idFattura As Integer)
        Me.New()
        m_IdFattura = idFattura
    End Sub

    Private Sub FormFatturaEdit_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The invoice is built at Load, not in the constructor, so the id must be set before the
        ' form is shown.
        m_Fattura = New Fattura(m_IdFattura)
        LoadData()
    End Sub

    ''' <summary>
    ''' Full rebind of header, details and schedule. It also runs after OK so totals recomputed on
    ''' save are shown.
    ''' </summary>
    Private Sub LoadData()
        DataBind(m_Fattura)
        LoadDetails()
        LoadScadenze()
    End Sub

    
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Dim NumFtr As Integer = m_Fattura.Numero
        Dim AnnoFtr As Integer = m_Fattura.Anno

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Establish the selection formula
        Dim sSelection As String = _
            String.Format("{{Fatture_T.Numero}} = {0} AND {{Fatture_T.Anno}} = {1}", NumFtr, AnnoFtr)
        ' apre il database + indirizza l'output 
        MenuPrincipale.Modulo.Reset()
        Libreria.ImpostaStampante(Libreria.g_StampanteP, MenuPrincipale.Modulo)
        MenuPrincipale.Modulo.CopiesToPrinter = 1
        MenuPrincipale.Modulo.set_DataFiles(0, CStr(FunzioniDatabase.NomeDatabase))
        MenuPrincipale.Modulo.SelectionFormula = sSelection

        MenuPrincipale.Modulo.ReportFileName = System.IO.Path.Combine(FunzioniReports.DirectoryReports, "BozzaFattura.rpt")
        ' While SubreportToChange names "Scadenze", set_DataFiles points that subreport at the
        ' same database file. Clearing it afterwards returns later settings to the main report.
        MenuPrincipale.Modulo.SubreportToChange = "Scadenze"
        MenuPrincipale.Modulo.set_DataFiles(0, CStr(FunzioniDatabase.NomeDatabase))
        MenuPrincipale.Modulo.SubreportToChange = ""
        FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, False)

        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub lvDettaglioFattura_DoubleClick(sender As Object, e As System.EventArgs) Handles lvDettaglioFattura.DoubleClick
        ' Re-checks the row so a row the user unchecked and then reopened is not removed on OK.
        ' The item Name holds the row's RowID, which is its key in Details.
        lvDettaglioFattura.FocusedItem.Checked = True
        Dim dr As FatturaDataRow = m_Fattura.Details(CInt(lvDettaglioFattura.FocusedItem.Name))
        Me.ucDatiRigaEditor.DataBind(dr)
    End Sub

    Private Sub cmdSaveRow_Click(sender As Object, e As System.EventArgs) Handles cmdSaveRow.Click
        If Not Me.ucDatiRigaEditor.Save() Then Exit Sub
        Dim dr As FatturaDataRow = Me.ucDatiRigaEditor.DataRow
        ' A row whose RowID is already a key in Details is replaced under its own key.
        ' Any other row is treated as new.
        If m_Fattura.Details.ContainsKey(dr.RowID) Then
            m_Fattura.Details(dr.RowID) = dr
        Else
            ' The new key is -100 minus the current row count, so with 3 rows it becomes -103.
            dr.RowID = -100 - m_Fattura.Details.Count
            m_Fattura.Details.Add(dr.RowID, dr)
        End If
        ' Rewrites the list item whose Name matches the RowID, or appends one if none exists.
        Me.AddDetailRow(dr)
        Me.ucDatiRigaEditor.ClearControls()
    End Sub

    Private Sub cmdNewRow_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewRow.Click
        Me.ucDatiRigaEditor.ClearControls()
    End Sub

    ''' <summary>
    ''' Unlike cmdSaveRow, this always gives the edited row a fresh negative key and adds it, even
    ''' if it was loaded from an existing row.
    ''' </summary>
    Private Sub cmdAddRow_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddRow.Click
        If Not Me.ucDatiRigaEditor.Save() Then Exit Sub
        Dim dr As FatturaDataRow = Me.ucDatiRigaEditor.DataRow
        dr.RowID = -100 - m_Fattura.Details.Count
        m_Fattura.Details.Add(dr.RowID, dr)
        AddDetailRow(dr)
        Me.ucDatiRigaEditor.ClearControls()
    End Sub

    Private Sub LoadDetails()
        Me.lvDettaglioFattura.Items.Clear()
        ' Columns are created only on the first load. The key/text overloads give column names
        ' that match the sub-item keys used in AddDetailRow.
        If Me.lvDettaglioFattura.Columns.Count = 0 Then
            Me.lvDettaglioFattura.Columns.Add("Rifiuto", 80)
            Me.lvDettaglioFattura.Columns.Add("DESCRIZIONE", 250)
            Me.lvDettaglioFattura.Columns.Add("Quantita", "Quantità").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("CostoUnitario", "Costo").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("RicavoUnitario", "Ricavo").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("UM")
            Me.lvDettaglioFattura.Columns.Add("CostoForfait", "Costo Forfait").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("RicavoForfait", "Ricavo Forfait").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("Sconto", "Sconto %").TextAlign = HorizontalAlignment.Right
            Me.lvDettaglioFattura.Columns.Add("EsenzioneIVA", "Esenzione IVA")
        End If

        ' Each row is drawn through AddDetailRow, which checks it, so after a load every row
        ' starts checked.
        If m_Fattura.Details.Count > 0 Then
            For Each kvp As KeyValuePair(Of Integer, FatturaDataRow) In m_Fattura.Details
                AddDetailRow(kvp.Value)
            Next
        End If
    End Sub

    Private Sub LoadScadenze()
        ' Same first-load-only column setup as LoadDetails, but here the items are cleared after
        ' the check.
        If Me.lvScadenzario.Columns.Count = 0 Then
            Me.lvScadenzario.Columns.Add("DataScadenza").Width = 150
            Me.lvScadenzario.Columns.Add("DataPagamento").Width = 150
            Me.lvScadenzario.Columns.Add("Importo").Width = 150
        End If

        Me.lvScadenzario.Items.Clear()
        If m_Fattura.ScadenzePagamento.Count > 0 Then
            For Each kvp As KeyValuePair(Of Integer, Scadenza) In m_Fattura.ScadenzePagamento
                AddScadenzaRow(kvp.Value)
            Next
        End If
    End Sub

    Friend Sub DataBind(ByVal fattura As Fattura)
        txtNumero.Text = CStr(fattura.Numero)
        txtAnno.Text = CStr(fattura.Anno)
        ' A default DateTime would fall below the picker's range, so a null date is shown as the
        ' picker's MinDate instead.
        Me.dtpDataFattura.Value = If(Me.IsNullDateValue(fattura.Data), Me.dtpDataFattura.MinDate, fattura.Data)
        txtIntestazione.Text = New Azienda(fattura.Intestazione.Azienda).RagioneSociale

        Me.lvListaUnitaLocali.Items.Clear()
        Me.lvListaUnitaLocali.Columns.Clear()
        Me.lvListaUnitaLocali.Columns.Add("Unità locale")
        Me.lvListaUnitaLocali.Columns.Add("Esenzione IVA")

        Dim item As ListViewItem
        For Each ul As UnitàLocale In fattura.ULIntestazione
            item = New ListViewItem()
            item.Text = ul.NomeInsediamento & " (" & ul.TipoAttivitaDecodificata & ") - " & ul.Indirizzo & " - " & ul.Comune
            ' The item Name holds the unit's Riferimento. The unit matching the invoice heading's
            ' Riferimento is shaded gray.
            item.Name = CStr(ul.Riferimento)
            item.SubItems.Add(ul.EsenzioneIVA)

            If ul.Riferimento = fattura.Intestazione.Riferimento Then item.BackColor = Color.LightGray
            Me.lvListaUnitaLocali.Items.Add(item)
        Next
        Me.lvListaUnitaLocali.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

        txtCliente.Text = fattura.Cliente.NomeInsediamento
        dtpStartDate.Value = If(Me.IsNullDateValue(fattura.StartDate), Me.dtpStartDate.MinDate, fattura.StartDate)
        dtpEndDate.Value = If(Me.IsNullDateValue(fattura.EndDate), Me.dtpEndDate.MinDate, fattura.EndDate)
        txtSconto.Text = fattura.Sconto.ToString("#,#0.00")
        txtAliquotaIVA.Text = fattura.AliquotaIVA.ToString("#,#0.00")
        txtImponibile.Text = fattura.Imponibile.ToString("#,#0.00")
        txtTotale.Text = fattura.Totale.ToString("#,#0.00")
        txtTotaleIVA.Text = fattura.IVA.ToString("#,#0.00")
        txtTotaleEsenteIVA.Text = fattura.TotaleEsenteIVA.ToString("#,#0.00")

        Dim az As New Azienda(fattura.Cliente.Azienda)
        txtIbanCliente.Text = az.IBAN
        az = Nothing

        Dim c As New Contratto(fattura.IdContratto)
        txtModalitaPagamento.Text = c.ModalitaPagamento
        c = Nothing

        ' Hands the row editor the last service id from ContabHelper.
        Me.ucDatiRigaEditor.LastIdServizio = ContabHelper.GetLastServizioID
    End Sub

    Private Sub AddScadenzaRow(ByVal scadenza As Scadenza)
        Dim item As New ListViewItem

        ' An existing item is found by its Name, which equals the deadline's RowID, and is reused
        ' with its sub-items cleared. Otherwise a new item is appended.
        If Me.lvScadenzario.Items.Find(scadenza.RowID.ToString, False).Count > 0 Then
            item = Me.lvScadenzario.Items.Find(scadenza.RowID.ToString, False)(0)
            item.SubItems.Clear()
        Else
            item = Me.lvScadenzario.Items.Add(item)
        End If

        item.SubItems(0) = Me.CreateNewSubItem("DataScadenza", scadenza.DataScadenza.ToShortDateString)
        ' DateTime Nothing has Year 1, so Year > 1 means a payment date was set. Otherwise the
        ' cell is left blank.
        If scadenza.DataPagamento.Year > 1 Then
            item.SubItems.Add(Me.CreateNewSubItem("DataPagamento", scadenza.DataPagamento.ToShortDateString))
        Else
            item.SubItems.Add(Me.CreateNewSubItem("DataPagamento", String.Empty))
        End If
        item.SubItems.Add(Me.CreateNewSubItem("Importo", scadenza.Importo.ToString("#,#0.00")))
        item.Name = CStr(scadenza.RowID)
        ' After each row the list is re-sorted by column 0 (due date) in ascending order.
        lvScadenzario.ListViewItemSorter = New clsListviewSorter(0, SortOrder.Ascending)
        lvScadenzario.Sort()
        lvScadenzario.Refresh()

    End Sub

    Private Sub AddDetailRow(ByVal dataRow As FatturaDataRow)
        Dim item As New ListViewItem

        ' Same find-or-append by RowID as AddScadenzaRow, so saving an existing row updates its
        ' list item in place.
        If Me.lvDettaglioFattura.Items.Find(CStr(dataRow.RowID), False).Count > 0 Then
            item = Me.lvDettaglioFattura.Items.Find(CStr(dataRow.RowID), False)(0)
            item.SubItems.Clear()
        Else
            item = Me.lvDettaglioFattura.Items.Add(New ListViewItem)
        End If

        item.SubItems(0) = Me.CreateNewSubItem("Rifiuto", CStr(dataRow.Rifiuto))
        item.SubItems.Add(Me.CreateNewSubItem("DESCRIZIONE", dataRow.Descrizione))
        item.SubItems.Add(Me.CreateNewSubItem("Quantita", dataRow.Quantita.ToString("#,#0")))
        item.SubItems.Add(Me.CreateNewSubItem("CostoUnitario", dataRow.CostoUnitario.ToString("#,#0.0000")))
        item.SubItems.Add(Me.CreateNewSubItem("RicavoUnitario", dataRow.RicavoUnitario.ToString("#,#0.0000")))
        item.SubItems.Add(Me.CreateNewSubItem("UM", dataRow.UM))
        item.SubItems.Add(Me.CreateNewSubItem("CostoForfait", dataRow.CostoForfait.ToString("#,#0.0000")))
        item.SubItems.Add(Me.CreateNewSubItem("RicavoForfait", dataRow.RicavoForfait.ToString("#,#0.0000")))
        item.SubItems.Add(Me.CreateNewSubItem("Sconto", dataRow.Sconto.ToString("#,#0.00")))
        item.SubItems.Add(Me.CreateNewSubItem("EsenzioneIVA", If(dataRow.IsEsenteIVA, ContabHelper.GetCodiceEsenzioneDescription(dataRow.CodiceEsenzioneIVA), "")))
        item.Name = CStr(dataRow.RowID)

        item.Checked = True ' sarà deselezionata in cmdOK in caso di riga rimossa.

    End Sub

    ''' <summary>
    ''' The sub-item Name carries the column key, matching the column names set in LoadDetails and
    ''' LoadScadenze.
    ''' </summary>
    Friend Shared Function CreateNewSubItem(ByVal key As String, ByVal value As String) As ListViewItem.ListViewSubItem
        Dim item As New ListViewItem.ListViewSubItem
        item.Name = key
        item.Text = value
        Return item
    End Function

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Dim sconto As Decimal
        Dim aliquotaIVA As Decimal
        ' Both values are parsed before anything is changed, so bad input leaves the invoice
        ' untouched.
        If Not Decimal.TryParse(Me.txtSconto.Text, sconto) OrElse Not Decimal.TryParse(Me.txtAliquotaIVA.Text, aliquotaIVA) Then
            MessageBox.Show("Valore non valido per sconto o aliquota IVA.")
            Exit Sub
        End If
        ' Rimuove come dettaglio tutto ciò che viene deselezionato.
        For Each item As ListViewItem In Me.lvDettaglioFattura.Items
            If item.Checked = False Then
                Dim rowid As Integer = CInt(item.Name)
                m_Fattura.RemoveDetail(rowid)
            End If
        Next
        m_Fattura.Data = dtpDataFattura.Value
        ' Aggiunta dello sconto sui totali.
        m_Fattura.Sconto = sconto
        m_Fattura.AliquotaIVA = aliquotaIVA
        ' After saving, LoadData redraws all three areas from m_Fattura.
        m_Fattura.SaveToDB()
        LoadData()
    End Sub

    Private Sub lvScadenzario_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lvScadenzario.DoubleClick
        ' The focused item's Name is the deadline's RowID key.
        m_CurrentScadenza = m_Fattura.ScadenzePagamento(CInt(Me.lvScadenzario.FocusedItem.Name))
        Me.dtpScadenza.Value = m_CurrentScadenza.DataScadenza
        If m_CurrentScadenza.DataPagamento.Year > 1 Then
            Me.dtpDataPagamento.Value = m_CurrentScadenza.DataPagamento
            Me.dtpDataPagamento.Checked = True
        Else
            ' With no payment date, the picker proposes due date plus 30 days but stays unchecked,
            ' so the proposal is stored only if the user checks it.
            Me.dtpDataPagamento.Value = m_CurrentScadenza.DataScadenza.AddDays(30)
            Me.dtpDataPagamento.Checked = False
        End If
        Me.cmdSaveScadenza.Enabled = True
    End Sub

    Private Sub cmdAddScadenza_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddScadenza.Click
        m_CurrentScadenza = New Scadenza

        If m_Fattura.ScadenzePagamento.Count > 0 Then
            ' RowID Mod 100 keeps the last two digits with sign, so keys -100 and -101 give 0 and
            ' 1. The max is 1, and the new key is -100 - 2 = -102. The loop steps further down
            ' while that key is taken.
            m_CurrentScadenza.RowID = -100 - (m_Fattura.ScadenzePagamento.Max(Function(s) Math.Abs(s.Value.RowID Mod 100)) + 1)
            Do While m_Fattura.ScadenzePagamento.ContainsKey(m_CurrentScadenza.RowID)
                m_CurrentScadenza.RowID -= 1
            Loop
        Else
            m_CurrentScadenza.RowID = -100
        End If
        m_CurrentScadenza.FatturaID = m_Fattura.IdFattura
        m_CurrentScadenza.DataScadenza = Me.dtpScadenza.Value.Date
        If Me.dtpDataPagamento.Checked Then
            m_CurrentScadenza.DataPagamento = Me.dtpDataPagamento.Value
        Else
            ' Nothing stores the default DateTime (Year 1), which the schedule and double-click
            ' treat as not paid.
            m_CurrentScadenza.DataPagamento = Nothing
        End If
        m_Fattura.ScadenzePagamento.Add(m_CurrentScadenza.RowID, m_CurrentScadenza)
        m_CurrentScadenza = Nothing
        Me.cmdSaveScadenza.Enabled = False
        ' Deadlines are recalculated after every change and before the list is redrawn.
        m_Fattura.RicalcolaScadenze()
        LoadScadenze()

    End Sub

    Private Sub cmdSaveScadenza_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveScadenza.Click
        If Not m_CurrentScadenza Is Nothing Then
            ' Updates only if the picked deadline's key is still in the dictionary. Otherwise
            ' nothing is changed.
            If m_Fattura.ScadenzePagamento.ContainsKey(m_CurrentScadenza.RowID) Then
                m_CurrentScadenza.DataScadenza = Me.dtpScadenza.Value
                If Me.dtpDataPagamento.Checked Then
                    m_CurrentScadenza.DataPagamento = Me.dtpDataPagamento.Value
                Else
                    m_CurrentScadenza.DataPagamento = Nothing
                End If

                m_Fattura.ScadenzePagamento(m_CurrentScadenza.RowID) = m_CurrentScadenza
                m_Fattura.RicalcolaScadenze()
                LoadScadenze()
            End If
        End If
        ' Cleared in every case, and the button is disabled, so a further edit needs a new
        ' double-click.
        m_CurrentScadenza = Nothing
        Me.cmdSaveScadenza.Enabled = False
    End Sub

    Private Sub cmdRemoveScadenza_Click(sender As System.Object, e As System.EventArgs) Handles cmdRemoveScadenza.Click
        If Me.lvScadenzario.FocusedItem Is Nothing Then Exit Sub
        ' The focused item's Name gives the key of the deadline to remove.
        m_CurrentScadenza = m_Fattura.ScadenzePagamento(CInt(Me.lvScadenzario.FocusedItem.Name))
        m_Fattura.ScadenzePagamento.Remove(m_CurrentScadenza.RowID)
        m_Fattura.RicalcolaScadenze()
        LoadScadenze()

        lvScadenzario.Refresh()

    End Sub

    ''' <summary>
    ''' Nothing for a DateTime is its default value, so this is true only for an unset date.
    ''' </summary>
    Private Function IsNullDateValue(value As DateTime) As Boolean
        Return (value = Nothing)
    End Function

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click

    End Sub
End Class
