''' <summary>
''' Filter dialog of the contract list (toolbar Trova). Filter is a whole WHERE clause for
''' FrameArchivi.ListaContratti, whose filtered query joins ScadenzarioRitiri; CRFilter is the
''' same selection as a Crystal formula for the plug-in reports.
''' </summary>
Public Class FiltraContratti

    Private m_Filter As String
    Private m_CRFilter As String

    Public Property Filter() As String
        Get
            Return m_Filter
        End Get
        Set(ByVal value As String)
            m_Filter = value
        End Set
    End Property

    Public Property CRFilter() As String
        Get
            Return m_CRFilter
        End Get
        Set(ByVal value As String)
            m_CRFilter = value
        End Set
    End Property

    Private m_IDTitolare As Integer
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

    Private Sub cmdFindUnitaLocaleTitolare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleTitolare.Click
        m_IDTitolare = Me.FindUnitaLocale(Me.txtUnitaLocaleTitolare)
    End Sub

    Private Sub cmdFindUnitaLocaleCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindUnitaLocaleCliente.Click
        m_IDCliente = Me.FindUnitaLocale(Me.txtUnitaLocaleCliente)
    End Sub

    ''' <summary>
    ''' The designer gives this button DialogResult Cancel, so the dialog closes with every field
    ''' cleared and both filters empty.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        m_Filter = String.Empty
        m_CRFilter = String.Empty

        m_IDTitolare = 0
        m_IDCliente = 0

        txtUnitaLocaleCliente.Text = ""
        txtUnitaLocaleTitolare.Text = ""

        For Each dtp As DateTimePicker In New DateTimePicker() {dtpStartDataContratto, dtpEndDataContratto, dtpStartDataScadenza, _
                                                                 dtpEndDataScadenza, dtpStartScadenzaRitiro, dtpEndScadenzaRitiro}
            dtp.Checked = False
        Next

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim condizioni As New List(Of String)
        Dim formule As New List(Of String)

        ' The boxes are read-only and filled only by FindUnitaLocale, so an empty box means no
        ' valid site to filter on.
        If String.IsNullOrEmpty(txtUnitaLocaleTitolare.Text) Then m_IDTitolare = 0
        If String.IsNullOrEmpty(txtUnitaLocaleCliente.Text) Then m_IDCliente = 0

        If m_IDTitolare > 0 Then
            condizioni.Add(String.Format("CONTRATTI_T.ID_UnitaLocaleTitolare = {0}", m_IDTitolare))
            formule.Add(String.Format("{{CONTRATTI_T.ID_UnitaLocaleTitolare}} = {0}", m_IDTitolare))
        End If

        If m_IDCliente > 0 Then
            condizioni.Add(String.Format("CONTRATTI_T.ID_Unita_Locale = {0}", m_IDCliente))
            formule.Add(String.Format("{{CONTRATTI_T.ID_Unita_Locale}} = {0}", m_IDCliente))
        End If

        AggiungiPeriodo("CONTRATTI_T.Data_Contratto", dtpStartDataContratto, dtpEndDataContratto, condizioni, formule)
        AggiungiPeriodo("CONTRATTI_T.Data_Scadenza", dtpStartDataScadenza, dtpEndDataScadenza, condizioni, formule)
        AggiungiPeriodo("ScadenzarioRitiri.DataScadenzaRitiro", dtpStartScadenzaRitiro, dtpEndScadenzaRitiro, condizioni, formule)

        If condizioni.Count > 0 Then
            m_Filter = " WHERE " & String.Join(" AND ", condizioni.ToArray)
            m_CRFilter = String.Join(" AND ", formule.ToArray)
        Else
            m_Filter = String.Empty
            m_CRFilter = String.Empty
        End If

        ' Hiding keeps the instance, so the selections remain for the next opening; the DialogResult
        ' ends ShowDialog with the window that opened it enabled again.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Adds the ticked ends of a date range on campo, both ends included.
    ''' </summary>
    Private Shared Sub AggiungiPeriodo(ByVal campo As String, ByVal dal As DateTimePicker, ByVal al As DateTimePicker, _
                                       ByVal condizioni As List(Of String), ByVal formule As List(Of String))
        If dal.Checked Then
            condizioni.Add(String.Format("{0} >= #{1}#", campo, dal.Value.Date.ToString("yyyy-MM-dd")))
            formule.Add(String.Format("{{{0}}} >= DateTime({1}, 0, 0, 0)", campo, dal.Value.Date.ToString("yyyy, M, d")))
        End If
        If al.Checked Then
            condizioni.Add(String.Format("{0} <= #{1}#", campo, al.Value.Date.ToString("yyyy-MM-dd")))
            formule.Add(String.Format("{{{0}}} <= DateTime({1}, 23, 59, 59)", campo, al.Value.Date.ToString("yyyy, M, d")))
        End If
    End Sub

End Class
