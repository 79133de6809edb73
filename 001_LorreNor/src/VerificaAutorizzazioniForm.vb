''' <summary>
''' Lists the authorizations returned by VerificaAutorizzazioni.CheckScadenza in a grid, with the
''' days left before each one expires. Each grid row keeps its RifUL value in its Tag.
''' Double-clicking a row builds the UnitàLocale for that value and puts its company in the shared
''' Sistema.ScambioDati. It then opens the Aziende form modally and rebuilds the grid when that form
''' closes.
''' </summary>
Public Class VerificaAutorizzazioniForm

    Friend AutorizzazioniTable As DataTable

    Private Sub VerificaAutorizzazioniForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub cmdChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChiudi.Click
        Me.Close()
    End Sub

    Private Sub LoadData()
        Dim Row As DataGridViewRow


        Dim controllo As New VerificaAutorizzazioni
        AutorizzazioniTable = controllo.CheckScadenza

        ' Both rows and columns are cleared so that LoadData can run again after an edit without
        ' adding the columns a second time.
        dgvAutorizzazioni.Rows.Clear()
        dgvAutorizzazioni.Columns.Clear()
        dgvAutorizzazioni.Columns.Add("Nome", "Nome")
        dgvAutorizzazioni.Columns.Add("N° aut.", "N° aut.")
        dgvAutorizzazioni.Columns.Add("Tipo aut.", "Tipo aut.")
        dgvAutorizzazioni.Columns.Add("Inizio valid.", "Inizio valid.")
        dgvAutorizzazioni.Columns.Add("Scadenza", "Scadenza")
        dgvAutorizzazioni.Columns.Add("Giorni alla scad.", "Giorni alla scad.")

        For Each rowItem As DataRow In AutorizzazioniTable.Rows
            Row = New DataGridViewRow
            ' Cell values are given in column order, and both dates are parsed and shown short. A
            ' positive GiorniAllaScadenza shows "SCADUTA" instead of the number, so 5 shows
            ' SCADUTA and -12 shows -12.
            Row.CreateCells(dgvAutorizzazioni, _
                             rowItem("NOME_INSEDIAMENTO").ToString, _
                             rowItem("NUMERO_AUTORIZZAZIONE"), _
                             rowItem("TipoAutorizzazione"), _
                             Date.Parse(rowItem("INIZIO_VALIDITA")).ToShortDateString, _
                             Date.Parse(rowItem("SCADENZA")).ToShortDateString, _
                             IIf(rowItem("GiorniAllaScadenza") > 0, "SCADUTA", rowItem("GiorniAllaScadenza")))

            ' The double-click handler reads this value back with CInt to build the UnitàLocale.
            Row.Tag = rowItem("RifUL")

            dgvAutorizzazioni.Rows.Add(Row)
        Next
    End Sub

    Private Sub dgvAutorizzazioni_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvAutorizzazioni.CellDoubleClick
        ' A click on the header row gives RowIndex -1, so it is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim Row As DataGridViewRow = dgvAutorizzazioni.Rows(e.RowIndex)
        Dim UL As New UnitàLocale(CInt(Row.Tag))
        Sistema.ScambioDati = UL.Azienda
        Dim form As New Aziende
        form.ShowDialog()
        form.Dispose()
        ' The grid is rebuilt after the modal form closes, so any changes made there are shown.
        Me.LoadData()
    End Sub
End Class
