Option Strict Off
Option Explicit On

''' <summary>
''' Lists the local units whose register has movements not yet printed past their deadline
''' (ScadenziarioRegistro.CheckScadenze). In silent mode, the daily check at start-up, the window
''' shows only when at least one unit is due. A double-click opens the register print of the unit.
''' </summary>
Partial Friend Class ScadenziarioStampaRegistroForm

    Private m_SilentMode As Boolean

    Friend RegistriTable As DataTable

    Public Sub New(ByVal silentMode As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        m_SilentMode = silentMode
    End Sub

    ''' <summary>
    ''' Reads the units due first: in silent mode with none due the window is not shown at all.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        LoadData()
        If m_SilentMode AndAlso RegistriTable.Rows.Count = 0 Then Return System.Windows.Forms.DialogResult.Cancel
        Return MyBase.ShowDialog()
    End Function

    Private Sub ScadenziarioStampaRegistroForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Already read when opened through ShowDialog() above.
        If RegistriTable Is Nothing Then LoadData()
        If RegistriTable.Rows.Count = 0 Then
            lblMessaggio.Text = "Nessuna unità locale ha registri in scadenza di stampa."
        End If
    End Sub

    Private Sub cmdChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChiudi.Click
        Me.Close()
    End Sub

    Private Sub LoadData()
        Dim Row As DataGridViewRow

        Dim controllo As New ScadenziarioRegistro
        RegistriTable = controllo.CheckScadenze

        ' LoadData runs again after a double-click, so rows and columns are cleared first.
        dgvRegistri.Rows.Clear()
        dgvRegistri.Columns.Clear()
        dgvRegistri.Columns.Add("Rif.", "Rif.")
        dgvRegistri.Columns.Add("Unità Locale", "Unità Locale")
        dgvRegistri.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        For Each rowItem As DataRow In RegistriTable.Rows
            Row = New DataGridViewRow
            Row.CreateCells(dgvRegistri, rowItem("RifUL"), rowItem("NOME_INSEDIAMENTO").ToString)
            ' RifUL is read back on double-click to open the unit's register print.
            Row.Tag = rowItem("RifUL")
            dgvRegistri.Rows.Add(Row)
        Next
    End Sub

    Private Sub dgvRegistri_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRegistri.CellDoubleClick
        If dgvRegistri.SelectedRows.Count = 0 Then Exit Sub
        ' StampaRegistroV3 reads the unit from Sistema.ScambioDati, as from the main list.
        Sistema.ScambioDati = CStr(dgvRegistri.SelectedRows(0).Tag)
        Dim form As New StampaRegistroV3
        form.ShowDialog()
        ' The list is rebuilt after the print closes.
        Me.LoadData()
    End Sub

End Class
