' Dialog that adds or edits one material's quantity in tEndOfWaste for the year returned by
' Libreria.GetAnnoCompetenza. The caller sets item before showing it: Nothing means add mode,
' otherwise edit mode, where item.Tag holds the material ID and SubItems(2) the current quantity.
' Load fills the material combo, and OK validates, runs an INSERT or UPDATE, and closes the form
' only when the statement succeeds.
Imports System.Data

Public Class EditEOWForm

    ''' <summary>
    ''' Set by the caller before the form loads; it decides the mode.
    ''' </summary>
    Friend item As ListViewItem


    Private Sub EditEOWForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadMateriali()

    End Sub

    Private Sub LoadMateriali()
        Dim strSQL As String
        Dim rst As DAO.Recordset


        Try

            ' Add mode lists only materials with no row for the year, so an insert cannot
            ' duplicate one. Edit mode lists all of them, so SelectedValue can match item.Tag.
            If item Is Nothing Then
                strSQL = String.Format("SELECT ID_Materiale, Cod_Materiale, Des_Materiale FROM Materiali WHERE ID_Materiale NOT IN (SELECT ID_Materiale FROM tEndOfWaste WHERE Anno={0}) ORDER BY Cod_Materiale", Libreria.GetAnnoCompetenza())
            Else
                strSQL = "SELECT ID_Materiale, Cod_Materiale, Des_Materiale FROM Materiali ORDER BY Cod_Materiale"
            End If
            rst = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQL, CType(0, DAO.RecordsetTypeEnum))

            Dim dt As DataTable
            dt = New DataTable("Materiali")
            dt.Columns.Add("ID")
            dt.Columns.Add("Descrizione")
            Do While Not rst.EOF
                ' For example, code "A1" and description "Ferro" are shown as "A1 - Ferro".
                dt.Rows.Add(New Object() {rst.Fields("ID_Materiale").Value, String.Format("{0} - {1}", rst.Fields("Cod_Materiale").Value, rst.Fields("Des_Materiale").Value)})
                rst.MoveNext()
            Loop

            cmbMateriali.DataSource = dt
            cmbMateriali.DisplayMember = "Descrizione"
            cmbMateriali.ValueMember = "ID"
            cmbMateriali.Refresh()


            If Not item Is Nothing Then
                cmbMateriali.SelectedValue = item.Tag
                ' Locked because the UPDATE is keyed on item.Tag, not on the combo.
                cmbMateriali.Enabled = False


                txtGiacenza.Text = CStr(Decimal.Parse(item.SubItems(2).Text))
                txtGiacenza.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            If Not rst Is Nothing Then rst.Close()
            rst = Nothing

        End Try

    End Sub

    Private Sub cmdChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChiudi.Click
        Me.Close()
    End Sub

    Private Function ValidateInput() As Boolean

        Dim boolReturn As Boolean = True
        Dim decValue As Decimal


        If Not Decimal.TryParse(txtGiacenza.Text, decValue) Then
            MessageBox.Show("Valore inatteso nel campo Giancenza Kg", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            boolReturn = False
        End If

        Return boolReturn

    End Function


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim strSQL As String = ""

        If Not ValidateInput() Then Exit Sub


        If item Is Nothing Then
            ' This is Nothing when the list is empty, which happens when every material already
            ' has a row for the year.
            If cmbMateriali.SelectedValue Is Nothing Then
                MessageBox.Show("Selezionare un materiale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            strSQL = "INSERT INTO tEndOfWaste (ID_Materiale, Quantita, Anno) VALUES({0},{1},{2})"
            ' The quantity is formatted with the invariant culture so the SQL always gets a dot
            ' separator; for example, 12,5 typed under Italian culture becomes 12.5.
            strSQL = String.Format(strSQL, cmbMateriali.SelectedValue, Decimal.Parse(txtGiacenza.Text).ToString(System.Globalization.CultureInfo.InvariantCulture), Libreria.GetAnnoCompetenza())
        Else
            strSQL = "UPDATE tEndOfWaste SET Quantita={0} WHERE ID_Materiale={1} AND Anno={2} "
            strSQL = String.Format(strSQL, Decimal.Parse(txtGiacenza.Text).ToString(System.Globalization.CultureInfo.InvariantCulture), item.Tag.ToString, Libreria.GetAnnoCompetenza())
        End If

        Try
            ' When it returns False the form stays open.
            If Not VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(strSQL) Then Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Me.Close()

    End Sub
End Class
