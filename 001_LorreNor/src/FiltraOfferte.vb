' Builds an optional WHERE clause for queries on Offerte_T and exposes it through Filter. The two
' search buttons open the local-unit search dialog, read the chosen key from Sistema.ScambioDati,
' and keep it in m_IDTitolare or m_IDCliente. OK turns the kept IDs and the checked contract dates
' into the clause, while Cancel clears the filter and the selections.
Imports System.Text
Public Class FiltraOfferte

    Private m_Filter As String

    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            m_Filter = value
        End Set
    End Property

    Private m_IDTitolare As Integer
    Private m_IDCliente As Integer
    ''' <summary>
    ''' Clears the box before searching, so a search that yields no existing unit leaves it empty,
    ''' which cmdOK_Click then reads as "no filter" for that unit.
    ''' </summary>
    Private Function FindUnitaLocale(ByRef textControl As TextBox) As Integer

        Dim unitaLocale As New UnitàLocale

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()

        textControl.Text = ""

        If Not Sistema.ScambioDati = "" Then

            ' CShort throws if the exchanged text is not a number within Short range.
            unitaLocale.Riferimento = CShort(Sistema.ScambioDati)

            If unitaLocale.Esiste Then

                textControl.Text = unitaLocale.NomeInsediamento & " - " & _
                                            unitaLocale.Indirizzo & " - " & _
                                            unitaLocale.Comune & " - (" & unitaLocale.TipoAttivitaDecodificata & ")"

            End If

        End If

        Return unitaLocale.Riferimento

    End Function
    Private Sub cmdFindUnitaLocaleTitolare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleTitolare.Click

        m_IDTitolare = Me.FindUnitaLocale(Me.txtUnitaLocaleTitolare)

    End Sub

    Private Sub cmdFindUnitaLocaleCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleCliente.Click

        m_IDCliente = Me.FindUnitaLocale(Me.txtUnitaLocaleCliente)

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        m_Filter = String.Empty

        ' Assigning Nothing to an Integer sets it to 0, which cmdOK_Click treats as unset.
        m_IDTitolare = Nothing
        m_IDCliente = Nothing

        txtUnitaLocaleCliente.Text = ""
        txtUnitaLocaleTitolare.Text = ""

        dtpStartDataContratto.Checked = False
        dtpEndDataContratto.Checked = False

        dtpStartDataScadenza.Checked = False
        dtpEndDataScadenza.Checked = False

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim stringaSql As New StringBuilder

        Filter = String.Empty

        ' The text box decides: an ID stays from an earlier search only while its description is
        ' still shown.
        If String.IsNullOrEmpty(txtUnitaLocaleTitolare.Text) Then m_IDTitolare = 0
        If String.IsNullOrEmpty(txtUnitaLocaleCliente.Text) Then m_IDCliente = 0

        If m_IDTitolare > 0 Then
            stringaSql.AppendFormat(" Offerte_T.ID_UnitaLocaleTitolare = {0} ", m_IDTitolare)
        End If

        If m_IDCliente > 0 Then
            stringaSql.AppendFormat("AND Offerte_T.ID_Unita_Locale = {0} ", m_IDCliente)
        End If

        If dtpStartDataContratto.Checked Then
            stringaSql.AppendFormat("AND Offerte_T.Data_Contratto >= #{0}# ", dtpStartDataContratto.Value.Date.ToString("yyyy-MM-dd"))
        End If

        If dtpEndDataContratto.Checked Then
            stringaSql.AppendFormat("AND Offerte_T.Data_Contratto <= #{0}# ", dtpEndDataContratto.Value.Date.ToString("yyyy-MM-dd"))
        End If

        If stringaSql.Length > 0 Then
            ' TrimStart drops any leading A, N or D characters; for example "AND
            ' Offerte_T.ID_Unita_Locale = 5 " becomes " Offerte_T.ID_Unita_Locale = 5 ", while a
            ' clause starting with the titolare condition begins with a space and is kept whole.
            m_Filter = stringaSql.ToString.TrimStart("A"c, "N"c, "D"c)
            ' Filter reads m_Filter, so this prefixes the trimmed conditions.
            m_Filter = " WHERE " & Filter
        End If

        ' Hiding keeps the instance, so the selections remain for the next opening; the DialogResult
        ' ends ShowDialog with the window that opened it enabled again.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

End Class
