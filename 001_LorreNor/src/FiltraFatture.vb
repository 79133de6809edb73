''' <summary>
''' Filter dialog of the invoice list (FormFatture, Filtro). Filter is a whole WHERE clause on
''' Fatture_T for FormFatture.LoadData and FattureExporter; empty means no filter.
''' </summary>
Public Class FiltraFatture

    Private m_Filter As String

    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            m_Filter = value
        End Set
    End Property

    Private m_IDEmittente As Integer
    Private m_IDCliente As Integer

    ''' <summary>
    ''' Opens the site search, which hands the chosen reference back as text in Sistema.ScambioDati;
    ''' empty means nothing picked.
    ''' </summary>
    Private Function FindUnitaLocale(ByRef textControl As TextBox) As Integer

        Dim unitaLocale As New UnitàLocale

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()

        If Not Sistema.ScambioDati = "" Then
            unitaLocale.Riferimento = CShort(Sistema.ScambioDati)
            If unitaLocale.Esiste Then
                textControl.Text = unitaLocale.NomeInsediamento & " - " & _
                                            unitaLocale.Indirizzo & " - " & _
                                            unitaLocale.Comune & " - (" & unitaLocale.TipoAttivitaDecodificata & ")"
            End If
        End If

        Return unitaLocale.Riferimento

    End Function

    Private Sub cmdFindUnitaLocaleEmittente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleEmittente.Click
        m_IDEmittente = Me.FindUnitaLocale(Me.txtUnitaLocaleEmittente)
    End Sub

    Private Sub cmdFindUnitaLocaleCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleCliente.Click
        m_IDCliente = Me.FindUnitaLocale(Me.txtUnitaLocaleCliente)
    End Sub

    ''' <summary>
    ''' The designer gives this button DialogResult Cancel, so the dialog closes with every field
    ''' cleared and Filter empty.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        m_Filter = String.Empty

        m_IDEmittente = 0
        m_IDCliente = 0

        txtUnitaLocaleEmittente.Text = ""
        txtUnitaLocaleCliente.Text = ""

        dtpStartData.Checked = False
        dtpEndData.Checked = False

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim condizioni As New List(Of String)

        ' The boxes are read-only and filled only by FindUnitaLocale, so an empty box means no
        ' valid site to filter on.
        If String.IsNullOrEmpty(txtUnitaLocaleEmittente.Text) Then m_IDEmittente = 0
        If String.IsNullOrEmpty(txtUnitaLocaleCliente.Text) Then m_IDCliente = 0

        If m_IDEmittente > 0 Then
            condizioni.Add(String.Format("Fatture_T.IDUnitaLocale = {0}", m_IDEmittente))
        End If

        If m_IDCliente > 0 Then
            condizioni.Add(String.Format("Fatture_T.IDUnitaLocaleCliente = {0}", m_IDCliente))
        End If

        If dtpStartData.Checked Then
            condizioni.Add(String.Format("Fatture_T.Data >= #{0}#", dtpStartData.Value.Date.ToString("yyyy-MM-dd")))
        End If

        If dtpEndData.Checked Then
            condizioni.Add(String.Format("Fatture_T.Data <= #{0}#", dtpEndData.Value.Date.ToString("yyyy-MM-dd")))
        End If

        If condizioni.Count > 0 Then
            m_Filter = " WHERE " & String.Join(" AND ", condizioni.ToArray)
        Else
            m_Filter = String.Empty
        End If

        ' Hiding keeps the instance, so the selections remain for the next opening; the DialogResult
        ' ends ShowDialog with the window that opened it enabled again.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

End Class
