' Edits a single invoice line in a form. It supports two pricing modes, per unit (quantity, unit
' cost and unit revenue) or lump sum (forfait cost and revenue). Load fills the article list with
' services that have negative ids and then clears the form. DataBind copies a FatturaDataRow into
' the controls and locks fields for lines tied to a registered item. Save checks the inputs and
' writes the controls back into that same row object, so DataBind or ClearControls must run first
' to give m_DataRow a value.
Imports LorreNor.ContabHelper

Friend Class RigaFatturaEditor


#Region " FIELDS (1) "

    ''' <summary>
    ''' Negative counter for articles typed by hand. Each manual save lowers it by one before using
    ''' it, so starting from 0 it gives -1, then -2.
    ''' </summary>
    Private m_LastIdServizio As Integer

#End Region


#Region " PROPERTIES (2) "

    Private m_DataRow As FatturaDataRow

    Public Property LastIdServizio() As Integer
        Get
            Return m_LastIdServizio
        End Get
        Set(ByVal Value As Integer)
            m_LastIdServizio = Value
        End Set
    End Property

    Public Property DataRow() As FatturaDataRow
        Get
            Return m_DataRow
        End Get
        Set(ByVal Value As FatturaDataRow)
            m_DataRow = Value
        End Set
    End Property

#End Region


#Region " METHODS (4) "

    ''' <summary>
    ''' Returns False and leaves the row unchanged when validation fails. Otherwise it overwrites
    ''' the bound row in place and returns True.
    ''' </summary>
    Friend Function Save() As Boolean

        If String.IsNullOrEmpty(txtCostoUnitario.Text) And String.IsNullOrEmpty(txtCostoForfait.Text) Then
            MsgBox("Valorizzare i campi prima di salvare", MsgBoxStyle.Exclamation, "Attenzione")
            Return False
        End If

        ' Rejects mixed pricing. For example, forfait cost "100" with unit cost "5" makes both
        ' length sums greater than 0, so the line is refused.
        If txtCostoForfait.Text.Length + txtRicavoForfait.Text.Length > 0 And txtCostoUnitario.Text.Length + txtRicavoUnitario.Text.Length > 0 Then
            MsgBox("Sono valorizzati sia i campi a forfait che quelli a dettaglio", MsgBoxStyle.Exclamation, "Attenzione")
            Return False
        End If

        If cmbArticolo.SelectedItem Is Nothing Then
            'Solo se si tratta del riferimento manuale, genero un autonumerico per i servizi
            m_LastIdServizio -= 1
            m_DataRow.RifiutoID = m_LastIdServizio

            ' Adds the new article in the same "id - text" form that Load uses, so a later
            ' FindStringExact in DataBind can match it.
            cmbArticolo.Items.Add(New KeyValuePair(Of Integer, String)(m_LastIdServizio, CStr(m_LastIdServizio) & " - " & cmbArticolo.Text.Trim()))
        Else
            Dim kvp As KeyValuePair(Of Integer, String) = cmbArticolo.SelectedItem
            m_DataRow.RifiutoID = kvp.Key
        End If

        ' Description, unit of measure and quantity are only written back in this case. Otherwise
        ' the values already in the row are kept.
        If m_DataRow.Rifiuto <= 0 OrElse m_DataRow.NumeroFormulario.Length = 0 Then
            m_DataRow.UM = cmbUM.Text
            m_DataRow.Descrizione = cmbArticolo.Text

            ' TryParse leaves 0 when the text is blank or not numeric, so an empty field saves as
            ' zero rather than failing.
            Decimal.TryParse(txtQuantita.Text, m_DataRow.Quantita)
            Decimal.TryParse(txtQuantita.Text, m_DataRow.QuantitaDestino)
        End If
        Decimal.TryParse(txtCostoUnitario.Text, m_DataRow.CostoUnitario)
        Decimal.TryParse(txtRicavoUnitario.Text, m_DataRow.RicavoUnitario)

        Decimal.TryParse(txtCostoForfait.Text, m_DataRow.CostoForfait)
        Decimal.TryParse(txtRicavoForfait.Text, m_DataRow.RicavoForfait)
        Decimal.TryParse(txtSconto.Text, m_DataRow.Sconto)
        ' With no exemption code selected, SelectedValue is Nothing and CInt gives 0.
        m_DataRow.CodiceEsenzioneIVA = CInt(cmbCodiceEsenzioneIVA.SelectedValue)

        Return True
    End Function

    ''' <summary>
    ''' Clears the form first, then binds, so no value from the previous row stays in a control the
    ''' branches below skip.
    ''' </summary>
    Friend Sub DataBind(ByVal dataRow As FatturaDataRow)
        ClearControls()
        m_DataRow = dataRow

        cmbUM.SelectedIndex = cmbUM.FindStringExact(dataRow.UM)

        txtSconto.Text = CStr(dataRow.Sconto)
        cmbCodiceEsenzioneIVA.SelectedValue = dataRow.CodiceEsenzioneIVA

        ' Chooses the display mode. A row whose unit cost and unit revenue are both 0 is shown as
        ' forfait, and the unit fields are left blank.
        If dataRow.CostoUnitario + dataRow.RicavoUnitario > 0 Then
            txtQuantita.Text = CStr(dataRow.Quantita)
            txtCostoUnitario.Text = CStr(dataRow.CostoUnitario)
            txtRicavoUnitario.Text = CStr(dataRow.RicavoUnitario)
            txtCostoForfait.Text = String.Empty
            txtRicavoForfait.Text = String.Empty
        Else
            txtQuantita.Text = String.Empty
            txtCostoUnitario.Text = String.Empty
            txtRicavoUnitario.Text = String.Empty

            txtCostoForfait.Text = CStr(dataRow.CostoForfait)
            txtRicavoForfait.Text = CStr(dataRow.RicavoForfait)
        End If

        Dim rifiutoServizio As String = String.Format("{0} - {1}", dataRow.Rifiuto, dataRow.Descrizione)
        ' FindStringExact returns -1 when nothing matches, which leaves no article selected.
        cmbArticolo.SelectedIndex = cmbArticolo.FindStringExact(rifiutoServizio)

        ' A row with no positive article id or no form number stays editable. The article box
        ' opens only for ids of 0 or below.
        If dataRow.RifiutoID <= 0 Or dataRow.NumeroFormulario.Length = 0 Then
            cmbArticolo.Enabled = True
            cmbUM.Enabled = True
            cmbArticolo.Text = dataRow.Descrizione
            cmbArticolo.Enabled = dataRow.RifiutoID <= 0
        Else
            cmbArticolo.Enabled = False
            cmbUM.Enabled = False
            cmbArticolo.Text = rifiutoServizio
        End If


    End Sub

    Friend Sub ClearControls()
        m_DataRow = New FatturaDataRow()
        cmbArticolo.Enabled = True
        cmbUM.Enabled = True

        cmbArticolo.SelectedIndex = -1
        cmbUM.SelectedIndex = -1
        cmbArticolo.Text = String.Empty
        txtQuantita.Text = String.Empty
        txtCostoUnitario.Text = String.Empty
        txtRicavoUnitario.Text = String.Empty
        txtCostoForfait.Text = String.Empty
        txtRicavoForfait.Text = String.Empty
        txtSconto.Text = String.Empty
        cmbCodiceEsenzioneIVA.SelectedIndex = -1
    End Sub

    Private Sub RigaFatturaEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips the database query in the designer, where no connection is available.
        If Not Me.DesignMode Then
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Collects the distinct negative-id services from invoice lines and contract lines,
            ' sorted by name.
            Dim sql As String = _
                "SELECT DISTINCT Rifiuto, Servizio " + _
                "FROM (  " + _
                "SELECT Rifiuto, Servizio FROM Fatture_D  WHERE Rifiuto<=-1  UNION " + _
                " SELECT Id_Rifiuto, Rifiuto_Servizio FROM Contratti_D WHERE Id_Rifiuto<=-1 " + _
                " ) " + _
                " ORDER BY Servizio "

            Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

            Do Until rs.EOF
                cmbArticolo.Items.Add(New KeyValuePair(Of Integer, String)(CInt(rs.Fields("Rifiuto").Value), CStr(rs.Fields("Rifiuto").Value & " - " & rs.Fields("Servizio").Value)))
                rs.MoveNext()
            Loop
            rs.Close()

            cmbArticolo.ValueMember = "Key"
            cmbArticolo.DisplayMember = "Value"

            cmbCodiceEsenzioneIVA.DataSource = LoadCodiciEsenzioneIVA()
            cmbCodiceEsenzioneIVA.ValueMember = "Key"
            cmbCodiceEsenzioneIVA.DisplayMember = "Value"

            ' Starts the form empty, with a fresh row and nothing selected.
            ClearControls()
        End If
    End Sub

#End Region

End Class
