''' <summary>
''' Shows a dialog that lets the user choose which party of a movement row (holder, carrier,
''' recipient or intermediary) organises the shipment, and which of that party's contacts to use.
''' The caller must set RigaMovimento before the form loads, because Load builds a UnitàLocale for
''' each party from it. Load also binds each party's PersoneDaContattare list to a combo box keyed
''' by "ID" and records the contact each combo first selects. On OK, the checked radio button
''' decides which unit and which combo's contact are copied into ULOrganizzatore and IDContattoO,
''' and the form is then hidden. Cancel closes the form with a Cancel result, leaving those two
''' values at their defaults.
''' </summary>
Public Class StampaDDMForm
    'only the members of the DdT movement DS can call this form
    Friend RigaMovimento As RigheMovimento
    'All We need to keep here is the buisness units. Everything else will be kept into the Movimento object itself...
    Friend ReadOnly Property DetUL() As UnitàLocale
        Get
            Return m_DetUL
        End Get
    End Property
    ''' <summary>
    ''' Filled only in Load, so it stays Nothing until the form has loaded.
    ''' </summary>
    Private m_DetUL As UnitàLocale
    Friend ReadOnly Property TraspUL() As UnitàLocale
        Get
            Return m_TraspUL
        End Get
    End Property
    Private m_TraspUL As UnitàLocale
    Friend ReadOnly Property DestUL() As UnitàLocale
        Get
            Return m_DestUL
        End Get
    End Property
    Private m_DestUL As UnitàLocale
    Friend ReadOnly Property IntUL() As UnitàLocale
        Get
            Return m_IntUL
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing when the movement row has no intermediary.
    ''' </summary>
    Private m_IntUL As UnitàLocale
    Friend ReadOnly Property IDContattoO() As Integer
        Get
            Return m_IDContattoO
        End Get
    End Property
    ''' <summary>
    ''' Written only by the OK handler, so it remains 0 after Cancel.
    ''' </summary>
    Private m_IDContattoO As Integer
    Friend ReadOnly Property ULOrganizzatore() As UnitàLocale
        Get
            Return m_ULOrganizzatore
        End Get
    End Property
    Private m_ULOrganizzatore As UnitàLocale


    Friend ReadOnly Property IDContattoP() As Integer
        Get
            Return m_IDContattoP
        End Get
    End Property
    ''' <summary>
    ''' Holds the contact selected when the combo was first bound in Load, so a later change in the
    ''' combo does not update it.
    ''' </summary>
    Private m_IDContattoP As Integer
    Friend ReadOnly Property IDContattoT() As Integer
        Get
            Return m_IDContattoT
        End Get
    End Property
    Private m_IDContattoT As Integer
    Friend ReadOnly Property IDContattoD() As Integer
        Get
            Return m_IDContattoD
        End Get
    End Property
    Private m_IDContattoD As Integer
    Friend ReadOnly Property IDContattoI() As Integer
        Get
            Return m_IDContattoI
        End Get
    End Property
    Private m_IDContattoI As Integer
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'set which is the owner of the shipment (the only sender next to us in the chain of command...)
        If Me.rdoDetentore.Checked Then
            m_ULOrganizzatore = Me.DetUL
            ' The holder option reads cmbContattoP, the combo bound to the holder's contacts in
            ' Load.
            m_IDContattoO = Me.cmbContattoP.SelectedValue
        ElseIf Me.rdoTrasportatore.Checked Then
            m_ULOrganizzatore = Me.TraspUL
            m_IDContattoO = Me.cmbContattoT.SelectedValue
        ElseIf Me.rdoDestinatario.Checked Then
            m_ULOrganizzatore = Me.DestUL
            m_IDContattoO = Me.cmbContattoD.SelectedValue
        Else
            ' Reached whenever none of the first three options is checked.
            m_ULOrganizzatore = Me.IntUL
            m_IDContattoO = Me.cmbContattoI.SelectedValue
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Hiding rather than closing keeps the instance so the caller can read the organiser unit
        ' and contact afterwards.
        Me.Hide()
    End Sub

    Private Sub StampaDDMForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'first set the detentore stuff: we have only _one_ at the moment...
        m_DetUL = New UnitàLocale(Me.RigaMovimento.Detentore)
        Me.cmbContattoP.ValueMember = "ID"
        Me.cmbContattoP.DisplayMember = "DisplayName"
        ' ValueMember and DisplayMember are set before DataSource, so SelectedValue yields the
        ' contact's ID once the list is bound.
        Me.cmbContattoP.DataSource = Me.DetUL.PersoneDaContattare
        'Trasportatore next
        m_TraspUL = New UnitàLocale(Me.RigaMovimento.Trasportatore)
        Me.cmbContattoT.ValueMember = "ID"
        Me.cmbContattoT.DisplayMember = "DisplayName"
        Me.cmbContattoT.DataSource = Me.TraspUL.PersoneDaContattare
        'Destinatario
        m_DestUL = New UnitàLocale(Me.RigaMovimento.Destinatario)
        Me.cmbContattoD.ValueMember = "ID"
        Me.cmbContattoD.DisplayMember = "DisplayName"
        Me.cmbContattoD.DataSource = Me.DestUL.PersoneDaContattare
        'Store the selected people: you never know :-/ - old style trick :-)

        m_IDContattoP = Me.cmbContattoP.SelectedValue
        m_IDContattoT = Me.cmbContattoT.SelectedValue
        m_IDContattoD = Me.cmbContattoD.SelectedValue

        'Set label
        Me.lblDetentore.Text = "Detentore: " & Me.DetUL.NomeInsediamentoExt
        Me.lblTrasportatore.Text = "Trasportatore: " & Me.TraspUL.NomeInsediamentoExt
        Me.lblDestinatario.Text = "Destinatario: " & Me.DestUL.NomeInsediamentoExt

        'Now handle the intermediario: it may be already existing...
        If Me.RigaMovimento.Intermediario > 0 Then
            m_IntUL = New UnitàLocale(Me.RigaMovimento.Intermediario)
            Me.cmbContattoI.ValueMember = "ID"
            Me.cmbContattoI.DisplayMember = "DisplayName"
            Me.cmbContattoI.DataSource = Me.IntUL.PersoneDaContattare
            m_IDContattoI = Me.cmbContattoI.SelectedValue
            'Set label
            Me.lblIntermediario.Text = "Intermediario: " & Me.IntUL.NomeInsediamentoExt
        Else
            Me.lblIntermediario.Text = "Intermediario non specificato"
            Me.cmbContattoI.Enabled = False
            Me.rdoIntermediario.Enabled = False
        End If
    End Sub

#Region " Eventi controlli "
    Private Sub cmbSoggettoOrganizzatore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
#End Region

    ''' <summary>
    ''' InitializeComponent creates the combos, labels and radio buttons that Load and the click
    ''' handlers use.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
    End Sub

    Private Sub cmbPersonaDaContattare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rdoDetentore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDetentore.CheckedChanged
    End Sub


End Class
