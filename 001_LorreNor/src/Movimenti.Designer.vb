<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class Movimenti
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lblTipoMovimento As System.Windows.Forms.Label
    Public WithEvents TipoMovimento As System.Windows.Forms.TextBox
    Public WithEvents lblNumeroMovimento As System.Windows.Forms.Label
    Public WithEvents NumeroMovimento As System.Windows.Forms.TextBox
    Public WithEvents lblDataMovimento As System.Windows.Forms.Label
    Public WithEvents DataMovimento As System.Windows.Forms.DateTimePicker
    Public WithEvents lblCausale As System.Windows.Forms.Label
    Public WithEvents Causale As System.Windows.Forms.ComboBox
    Public WithEvents chkMovimentoInterno As System.Windows.Forms.CheckBox
    Public WithEvents lblDetentore As System.Windows.Forms.Label
    Public WithEvents txtDetentore As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaDetentore As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraDetentore As System.Windows.Forms.Button
    Public WithEvents lblTrasportatore As System.Windows.Forms.Label
    Public WithEvents txtTrasportatore As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaTrasportatore As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraTrasportatore As System.Windows.Forms.Button
    Public WithEvents lblDestinatario As System.Windows.Forms.Label
    Public WithEvents txtDestinatario As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaDestinatario As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraDestinatario As System.Windows.Forms.Button
    Public WithEvents lblIntermediario As System.Windows.Forms.Label
    Public WithEvents txtIntermediario As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaIntermediario As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraIntermediario As System.Windows.Forms.Button
    Public WithEvents lblIntermediario2 As System.Windows.Forms.Label
    Public WithEvents txtIntermediario2 As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaIntermediario2 As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraIntermediario2 As System.Windows.Forms.Button
    Public WithEvents lblFatturareA As System.Windows.Forms.Label
    Public WithEvents txtFatturareA As System.Windows.Forms.TextBox
    Public WithEvents cmdCercaFatturareA As System.Windows.Forms.Button
    Public WithEvents cmdAzzeraFatturareA As System.Windows.Forms.Button
    Public WithEvents lblRighe As System.Windows.Forms.Label
    Public WithEvents Elenco As System.Windows.Forms.ListView
    Public WithEvents colCodice As System.Windows.Forms.ColumnHeader
    Public WithEvents colDescrizione As System.Windows.Forms.ColumnHeader
    Public WithEvents colQuantita As System.Windows.Forms.ColumnHeader
    Public WithEvents colUnitaMisura As System.Windows.Forms.ColumnHeader
    Public WithEvents colFormulario As System.Windows.Forms.ColumnHeader
    Public WithEvents colDataFormulario As System.Windows.Forms.ColumnHeader
    Public WithEvents NuovaRiga As System.Windows.Forms.Button
    Public WithEvents ModificaRiga As System.Windows.Forms.Button
    Public WithEvents EliminaRiga As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents Elimina As System.Windows.Forms.Button
    Public WithEvents Conferma As System.Windows.Forms.Button
    Public WithEvents Annulla As System.Windows.Forms.Button
    '**NOTE: The following procedure is required by the Windows Form Designer
    '**It can be modified using the Windows Form Designer.
    '**Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTipoMovimento = New System.Windows.Forms.Label()
        Me.TipoMovimento = New System.Windows.Forms.TextBox()
        Me.lblNumeroMovimento = New System.Windows.Forms.Label()
        Me.NumeroMovimento = New System.Windows.Forms.TextBox()
        Me.lblDataMovimento = New System.Windows.Forms.Label()
        Me.DataMovimento = New System.Windows.Forms.DateTimePicker()
        Me.lblCausale = New System.Windows.Forms.Label()
        Me.Causale = New System.Windows.Forms.ComboBox()
        Me.chkMovimentoInterno = New System.Windows.Forms.CheckBox()
        Me.lblDetentore = New System.Windows.Forms.Label()
        Me.txtDetentore = New System.Windows.Forms.TextBox()
        Me.cmdCercaDetentore = New System.Windows.Forms.Button()
        Me.cmdAzzeraDetentore = New System.Windows.Forms.Button()
        Me.lblTrasportatore = New System.Windows.Forms.Label()
        Me.txtTrasportatore = New System.Windows.Forms.TextBox()
        Me.cmdCercaTrasportatore = New System.Windows.Forms.Button()
        Me.cmdAzzeraTrasportatore = New System.Windows.Forms.Button()
        Me.lblDestinatario = New System.Windows.Forms.Label()
        Me.txtDestinatario = New System.Windows.Forms.TextBox()
        Me.cmdCercaDestinatario = New System.Windows.Forms.Button()
        Me.cmdAzzeraDestinatario = New System.Windows.Forms.Button()
        Me.lblIntermediario = New System.Windows.Forms.Label()
        Me.txtIntermediario = New System.Windows.Forms.TextBox()
        Me.cmdCercaIntermediario = New System.Windows.Forms.Button()
        Me.cmdAzzeraIntermediario = New System.Windows.Forms.Button()
        Me.lblIntermediario2 = New System.Windows.Forms.Label()
        Me.txtIntermediario2 = New System.Windows.Forms.TextBox()
        Me.cmdCercaIntermediario2 = New System.Windows.Forms.Button()
        Me.cmdAzzeraIntermediario2 = New System.Windows.Forms.Button()
        Me.lblFatturareA = New System.Windows.Forms.Label()
        Me.txtFatturareA = New System.Windows.Forms.TextBox()
        Me.cmdCercaFatturareA = New System.Windows.Forms.Button()
        Me.cmdAzzeraFatturareA = New System.Windows.Forms.Button()
        Me.lblRighe = New System.Windows.Forms.Label()
        Me.Elenco = New System.Windows.Forms.ListView()
        Me.colCodice = New System.Windows.Forms.ColumnHeader()
        Me.colDescrizione = New System.Windows.Forms.ColumnHeader()
        Me.colQuantita = New System.Windows.Forms.ColumnHeader()
        Me.colUnitaMisura = New System.Windows.Forms.ColumnHeader()
        Me.colFormulario = New System.Windows.Forms.ColumnHeader()
        Me.colDataFormulario = New System.Windows.Forms.ColumnHeader()
        Me.NuovaRiga = New System.Windows.Forms.Button()
        Me.ModificaRiga = New System.Windows.Forms.Button()
        Me.EliminaRiga = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Elimina = New System.Windows.Forms.Button()
        Me.Conferma = New System.Windows.Forms.Button()
        Me.Annulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblTipoMovimento
        '
        Me.lblTipoMovimento.Location = New System.Drawing.Point(8, 13)
        Me.lblTipoMovimento.Name = "lblTipoMovimento"
        Me.lblTipoMovimento.Size = New System.Drawing.Size(100, 16)
        Me.lblTipoMovimento.TabIndex = 0
        Me.lblTipoMovimento.Text = "Tipo Movimento"
        '
        'TipoMovimento
        '
        Me.TipoMovimento.Location = New System.Drawing.Point(110, 10)
        Me.TipoMovimento.Name = "TipoMovimento"
        Me.TipoMovimento.ReadOnly = True
        Me.TipoMovimento.Size = New System.Drawing.Size(150, 20)
        Me.TipoMovimento.TabIndex = 1
        Me.TipoMovimento.TabStop = False
        '
        'lblNumeroMovimento
        '
        Me.lblNumeroMovimento.Location = New System.Drawing.Point(280, 13)
        Me.lblNumeroMovimento.Name = "lblNumeroMovimento"
        Me.lblNumeroMovimento.Size = New System.Drawing.Size(85, 16)
        Me.lblNumeroMovimento.TabIndex = 2
        Me.lblNumeroMovimento.Text = "N° Movimento"
        '
        'NumeroMovimento
        '
        Me.NumeroMovimento.Location = New System.Drawing.Point(370, 10)
        Me.NumeroMovimento.Name = "NumeroMovimento"
        Me.NumeroMovimento.ReadOnly = True
        Me.NumeroMovimento.Size = New System.Drawing.Size(70, 20)
        Me.NumeroMovimento.TabIndex = 3
        Me.NumeroMovimento.TabStop = False
        Me.NumeroMovimento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDataMovimento
        '
        Me.lblDataMovimento.Location = New System.Drawing.Point(460, 13)
        Me.lblDataMovimento.Name = "lblDataMovimento"
        Me.lblDataMovimento.Size = New System.Drawing.Size(50, 16)
        Me.lblDataMovimento.TabIndex = 4
        Me.lblDataMovimento.Text = "Data"
        '
        'DataMovimento
        '
        Me.DataMovimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DataMovimento.Location = New System.Drawing.Point(520, 10)
        Me.DataMovimento.Name = "DataMovimento"
        Me.DataMovimento.Size = New System.Drawing.Size(100, 20)
        Me.DataMovimento.TabIndex = 5
        '
        'lblCausale
        '
        Me.lblCausale.Location = New System.Drawing.Point(8, 41)
        Me.lblCausale.Name = "lblCausale"
        Me.lblCausale.Size = New System.Drawing.Size(100, 16)
        Me.lblCausale.TabIndex = 6
        Me.lblCausale.Text = "Causale"
        '
        'Causale
        '
        Me.Causale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Causale.Location = New System.Drawing.Point(110, 38)
        Me.Causale.Name = "Causale"
        Me.Causale.Size = New System.Drawing.Size(150, 21)
        Me.Causale.TabIndex = 7
        '
        'chkMovimentoInterno
        '
        Me.chkMovimentoInterno.Location = New System.Drawing.Point(280, 39)
        Me.chkMovimentoInterno.Name = "chkMovimentoInterno"
        Me.chkMovimentoInterno.Size = New System.Drawing.Size(160, 20)
        Me.chkMovimentoInterno.TabIndex = 8
        Me.chkMovimentoInterno.Text = "Movimento interno"
        Me.chkMovimentoInterno.UseVisualStyleBackColor = True
        Me.chkMovimentoInterno.Visible = False
        '
        'lblDetentore
        '
        Me.lblDetentore.Location = New System.Drawing.Point(8, 69)
        Me.lblDetentore.Name = "lblDetentore"
        Me.lblDetentore.Size = New System.Drawing.Size(100, 16)
        Me.lblDetentore.TabIndex = 20
        Me.lblDetentore.Text = "Detentore"
        '
        'txtDetentore
        '
        Me.txtDetentore.Location = New System.Drawing.Point(110, 66)
        Me.txtDetentore.Name = "txtDetentore"
        Me.txtDetentore.ReadOnly = True
        Me.txtDetentore.Size = New System.Drawing.Size(440, 20)
        Me.txtDetentore.TabIndex = 21
        Me.txtDetentore.TabStop = False
        '
        'cmdCercaDetentore
        '
        Me.cmdCercaDetentore.Location = New System.Drawing.Point(555, 65)
        Me.cmdCercaDetentore.Name = "cmdCercaDetentore"
        Me.cmdCercaDetentore.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaDetentore.TabIndex = 22
        Me.cmdCercaDetentore.Tag = "0"
        Me.cmdCercaDetentore.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaDetentore, "Ricerca Unità Locale")
        Me.cmdCercaDetentore.UseVisualStyleBackColor = True
        '
        'cmdAzzeraDetentore
        '
        Me.cmdAzzeraDetentore.Location = New System.Drawing.Point(590, 65)
        Me.cmdAzzeraDetentore.Name = "cmdAzzeraDetentore"
        Me.cmdAzzeraDetentore.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraDetentore.TabIndex = 23
        Me.cmdAzzeraDetentore.Tag = "0"
        Me.cmdAzzeraDetentore.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraDetentore, "Azzera")
        Me.cmdAzzeraDetentore.UseVisualStyleBackColor = True
        '
        'lblTrasportatore
        '
        Me.lblTrasportatore.Location = New System.Drawing.Point(8, 97)
        Me.lblTrasportatore.Name = "lblTrasportatore"
        Me.lblTrasportatore.Size = New System.Drawing.Size(100, 16)
        Me.lblTrasportatore.TabIndex = 24
        Me.lblTrasportatore.Text = "Trasportatore"
        '
        'txtTrasportatore
        '
        Me.txtTrasportatore.Location = New System.Drawing.Point(110, 94)
        Me.txtTrasportatore.Name = "txtTrasportatore"
        Me.txtTrasportatore.ReadOnly = True
        Me.txtTrasportatore.Size = New System.Drawing.Size(440, 20)
        Me.txtTrasportatore.TabIndex = 25
        Me.txtTrasportatore.TabStop = False
        '
        'cmdCercaTrasportatore
        '
        Me.cmdCercaTrasportatore.Location = New System.Drawing.Point(555, 93)
        Me.cmdCercaTrasportatore.Name = "cmdCercaTrasportatore"
        Me.cmdCercaTrasportatore.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaTrasportatore.TabIndex = 26
        Me.cmdCercaTrasportatore.Tag = "1"
        Me.cmdCercaTrasportatore.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaTrasportatore, "Ricerca Unità Locale")
        Me.cmdCercaTrasportatore.UseVisualStyleBackColor = True
        '
        'cmdAzzeraTrasportatore
        '
        Me.cmdAzzeraTrasportatore.Location = New System.Drawing.Point(590, 93)
        Me.cmdAzzeraTrasportatore.Name = "cmdAzzeraTrasportatore"
        Me.cmdAzzeraTrasportatore.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraTrasportatore.TabIndex = 27
        Me.cmdAzzeraTrasportatore.Tag = "1"
        Me.cmdAzzeraTrasportatore.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraTrasportatore, "Azzera")
        Me.cmdAzzeraTrasportatore.UseVisualStyleBackColor = True
        '
        'lblDestinatario
        '
        Me.lblDestinatario.Location = New System.Drawing.Point(8, 125)
        Me.lblDestinatario.Name = "lblDestinatario"
        Me.lblDestinatario.Size = New System.Drawing.Size(100, 16)
        Me.lblDestinatario.TabIndex = 28
        Me.lblDestinatario.Text = "Destinatario"
        '
        'txtDestinatario
        '
        Me.txtDestinatario.Location = New System.Drawing.Point(110, 122)
        Me.txtDestinatario.Name = "txtDestinatario"
        Me.txtDestinatario.ReadOnly = True
        Me.txtDestinatario.Size = New System.Drawing.Size(440, 20)
        Me.txtDestinatario.TabIndex = 29
        Me.txtDestinatario.TabStop = False
        '
        'cmdCercaDestinatario
        '
        Me.cmdCercaDestinatario.Location = New System.Drawing.Point(555, 121)
        Me.cmdCercaDestinatario.Name = "cmdCercaDestinatario"
        Me.cmdCercaDestinatario.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaDestinatario.TabIndex = 30
        Me.cmdCercaDestinatario.Tag = "2"
        Me.cmdCercaDestinatario.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaDestinatario, "Ricerca Unità Locale")
        Me.cmdCercaDestinatario.UseVisualStyleBackColor = True
        '
        'cmdAzzeraDestinatario
        '
        Me.cmdAzzeraDestinatario.Location = New System.Drawing.Point(590, 121)
        Me.cmdAzzeraDestinatario.Name = "cmdAzzeraDestinatario"
        Me.cmdAzzeraDestinatario.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraDestinatario.TabIndex = 31
        Me.cmdAzzeraDestinatario.Tag = "2"
        Me.cmdAzzeraDestinatario.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraDestinatario, "Azzera")
        Me.cmdAzzeraDestinatario.UseVisualStyleBackColor = True
        '
        'lblIntermediario
        '
        Me.lblIntermediario.Location = New System.Drawing.Point(8, 153)
        Me.lblIntermediario.Name = "lblIntermediario"
        Me.lblIntermediario.Size = New System.Drawing.Size(100, 16)
        Me.lblIntermediario.TabIndex = 32
        Me.lblIntermediario.Text = "Intermediario"
        '
        'txtIntermediario
        '
        Me.txtIntermediario.Location = New System.Drawing.Point(110, 150)
        Me.txtIntermediario.Name = "txtIntermediario"
        Me.txtIntermediario.ReadOnly = True
        Me.txtIntermediario.Size = New System.Drawing.Size(440, 20)
        Me.txtIntermediario.TabIndex = 33
        Me.txtIntermediario.TabStop = False
        '
        'cmdCercaIntermediario
        '
        Me.cmdCercaIntermediario.Location = New System.Drawing.Point(555, 149)
        Me.cmdCercaIntermediario.Name = "cmdCercaIntermediario"
        Me.cmdCercaIntermediario.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaIntermediario.TabIndex = 34
        Me.cmdCercaIntermediario.Tag = "3"
        Me.cmdCercaIntermediario.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaIntermediario, "Ricerca Unità Locale")
        Me.cmdCercaIntermediario.UseVisualStyleBackColor = True
        '
        'cmdAzzeraIntermediario
        '
        Me.cmdAzzeraIntermediario.Location = New System.Drawing.Point(590, 149)
        Me.cmdAzzeraIntermediario.Name = "cmdAzzeraIntermediario"
        Me.cmdAzzeraIntermediario.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraIntermediario.TabIndex = 35
        Me.cmdAzzeraIntermediario.Tag = "3"
        Me.cmdAzzeraIntermediario.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraIntermediario, "Azzera")
        Me.cmdAzzeraIntermediario.UseVisualStyleBackColor = True
        '
        'lblIntermediario2
        '
        Me.lblIntermediario2.Location = New System.Drawing.Point(8, 181)
        Me.lblIntermediario2.Name = "lblIntermediario2"
        Me.lblIntermediario2.Size = New System.Drawing.Size(100, 16)
        Me.lblIntermediario2.TabIndex = 36
        Me.lblIntermediario2.Text = "Intermediario 2"
        '
        'txtIntermediario2
        '
        Me.txtIntermediario2.Location = New System.Drawing.Point(110, 178)
        Me.txtIntermediario2.Name = "txtIntermediario2"
        Me.txtIntermediario2.ReadOnly = True
        Me.txtIntermediario2.Size = New System.Drawing.Size(440, 20)
        Me.txtIntermediario2.TabIndex = 37
        Me.txtIntermediario2.TabStop = False
        '
        'cmdCercaIntermediario2
        '
        Me.cmdCercaIntermediario2.Location = New System.Drawing.Point(555, 177)
        Me.cmdCercaIntermediario2.Name = "cmdCercaIntermediario2"
        Me.cmdCercaIntermediario2.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaIntermediario2.TabIndex = 38
        Me.cmdCercaIntermediario2.Tag = "4"
        Me.cmdCercaIntermediario2.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaIntermediario2, "Ricerca Unità Locale")
        Me.cmdCercaIntermediario2.UseVisualStyleBackColor = True
        '
        'cmdAzzeraIntermediario2
        '
        Me.cmdAzzeraIntermediario2.Location = New System.Drawing.Point(590, 177)
        Me.cmdAzzeraIntermediario2.Name = "cmdAzzeraIntermediario2"
        Me.cmdAzzeraIntermediario2.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraIntermediario2.TabIndex = 39
        Me.cmdAzzeraIntermediario2.Tag = "4"
        Me.cmdAzzeraIntermediario2.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraIntermediario2, "Azzera")
        Me.cmdAzzeraIntermediario2.UseVisualStyleBackColor = True
        '
        'lblFatturareA
        '
        Me.lblFatturareA.Location = New System.Drawing.Point(8, 209)
        Me.lblFatturareA.Name = "lblFatturareA"
        Me.lblFatturareA.Size = New System.Drawing.Size(100, 16)
        Me.lblFatturareA.TabIndex = 49
        Me.lblFatturareA.Text = "Fatturare a"
        '
        'txtFatturareA
        '
        Me.txtFatturareA.Location = New System.Drawing.Point(110, 206)
        Me.txtFatturareA.Name = "txtFatturareA"
        Me.txtFatturareA.ReadOnly = True
        Me.txtFatturareA.Size = New System.Drawing.Size(440, 20)
        Me.txtFatturareA.TabIndex = 50
        Me.txtFatturareA.TabStop = False
        '
        'cmdCercaFatturareA
        '
        Me.cmdCercaFatturareA.Location = New System.Drawing.Point(555, 205)
        Me.cmdCercaFatturareA.Name = "cmdCercaFatturareA"
        Me.cmdCercaFatturareA.Size = New System.Drawing.Size(30, 22)
        Me.cmdCercaFatturareA.TabIndex = 51
        Me.cmdCercaFatturareA.Tag = "5"
        Me.cmdCercaFatturareA.Text = "..."
        Me.ToolTip1.SetToolTip(Me.cmdCercaFatturareA, "Ricerca Unità Locale")
        Me.cmdCercaFatturareA.UseVisualStyleBackColor = True
        '
        'cmdAzzeraFatturareA
        '
        Me.cmdAzzeraFatturareA.Location = New System.Drawing.Point(590, 205)
        Me.cmdAzzeraFatturareA.Name = "cmdAzzeraFatturareA"
        Me.cmdAzzeraFatturareA.Size = New System.Drawing.Size(30, 22)
        Me.cmdAzzeraFatturareA.TabIndex = 52
        Me.cmdAzzeraFatturareA.Tag = "5"
        Me.cmdAzzeraFatturareA.Text = "X"
        Me.ToolTip1.SetToolTip(Me.cmdAzzeraFatturareA, "Azzera")
        Me.cmdAzzeraFatturareA.UseVisualStyleBackColor = True
        '
        'lblRighe
        '
        Me.lblRighe.Location = New System.Drawing.Point(8, 238)
        Me.lblRighe.Name = "lblRighe"
        Me.lblRighe.Size = New System.Drawing.Size(200, 16)
        Me.lblRighe.TabIndex = 40
        Me.lblRighe.Text = "Righe del movimento"
        '
        'Elenco
        '
        Me.Elenco.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCodice, Me.colDescrizione, Me.colQuantita, Me.colUnitaMisura, Me.colFormulario, Me.colDataFormulario})
        Me.Elenco.FullRowSelect = True
        Me.Elenco.GridLines = True
        Me.Elenco.HideSelection = False
        Me.Elenco.Location = New System.Drawing.Point(8, 256)
        Me.Elenco.MultiSelect = False
        Me.Elenco.Name = "Elenco"
        Me.Elenco.Size = New System.Drawing.Size(612, 172)
        Me.Elenco.TabIndex = 41
        Me.Elenco.UseCompatibleStateImageBehavior = False
        Me.Elenco.View = System.Windows.Forms.View.Details
        '
        'colCodice
        '
        Me.colCodice.Text = "Codice"
        Me.colCodice.Width = 70
        '
        'colDescrizione
        '
        Me.colDescrizione.Text = "Descrizione"
        Me.colDescrizione.Width = 230
        '
        'colQuantita
        '
        Me.colQuantita.Text = "Quantità"
        Me.colQuantita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colQuantita.Width = 80
        '
        'colUnitaMisura
        '
        Me.colUnitaMisura.Text = "U.M."
        Me.colUnitaMisura.Width = 40
        '
        'colFormulario
        '
        Me.colFormulario.Text = "N° Formulario"
        Me.colFormulario.Width = 100
        '
        'colDataFormulario
        '
        Me.colDataFormulario.Text = "Data Formulario"
        Me.colDataFormulario.Width = 88
        '
        'NuovaRiga
        '
        Me.NuovaRiga.Location = New System.Drawing.Point(8, 434)
        Me.NuovaRiga.Name = "NuovaRiga"
        Me.NuovaRiga.Size = New System.Drawing.Size(100, 24)
        Me.NuovaRiga.TabIndex = 42
        Me.NuovaRiga.Text = "Nuova riga"
        Me.NuovaRiga.UseVisualStyleBackColor = True
        '
        'ModificaRiga
        '
        Me.ModificaRiga.Location = New System.Drawing.Point(112, 434)
        Me.ModificaRiga.Name = "ModificaRiga"
        Me.ModificaRiga.Size = New System.Drawing.Size(100, 24)
        Me.ModificaRiga.TabIndex = 43
        Me.ModificaRiga.Text = "Modifica riga"
        Me.ModificaRiga.UseVisualStyleBackColor = True
        '
        'EliminaRiga
        '
        Me.EliminaRiga.Location = New System.Drawing.Point(216, 434)
        Me.EliminaRiga.Name = "EliminaRiga"
        Me.EliminaRiga.Size = New System.Drawing.Size(100, 24)
        Me.EliminaRiga.TabIndex = 44
        Me.EliminaRiga.Text = "Elimina riga"
        Me.EliminaRiga.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.Location = New System.Drawing.Point(8, 462)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(612, 6)
        Me.Frame1.TabIndex = 45
        Me.Frame1.TabStop = False
        '
        'Elimina
        '
        Me.Elimina.Location = New System.Drawing.Point(8, 474)
        Me.Elimina.Name = "Elimina"
        Me.Elimina.Size = New System.Drawing.Size(80, 24)
        Me.Elimina.TabIndex = 48
        Me.Elimina.Text = "Elimina"
        Me.Elimina.UseVisualStyleBackColor = True
        '
        'Conferma
        '
        Me.Conferma.Location = New System.Drawing.Point(455, 474)
        Me.Conferma.Name = "Conferma"
        Me.Conferma.Size = New System.Drawing.Size(80, 24)
        Me.Conferma.TabIndex = 46
        Me.Conferma.Text = "Conferma"
        Me.Conferma.UseVisualStyleBackColor = True
        '
        'Annulla
        '
        Me.Annulla.Location = New System.Drawing.Point(540, 474)
        Me.Annulla.Name = "Annulla"
        Me.Annulla.Size = New System.Drawing.Size(80, 24)
        Me.Annulla.TabIndex = 47
        Me.Annulla.Text = "Annulla"
        Me.Annulla.UseVisualStyleBackColor = True
        '
        'Movimenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.Annulla
        Me.ClientSize = New System.Drawing.Size(628, 506)
        Me.Controls.Add(Me.lblTipoMovimento)
        Me.Controls.Add(Me.TipoMovimento)
        Me.Controls.Add(Me.lblNumeroMovimento)
        Me.Controls.Add(Me.NumeroMovimento)
        Me.Controls.Add(Me.lblDataMovimento)
        Me.Controls.Add(Me.DataMovimento)
        Me.Controls.Add(Me.lblCausale)
        Me.Controls.Add(Me.Causale)
        Me.Controls.Add(Me.chkMovimentoInterno)
        Me.Controls.Add(Me.lblDetentore)
        Me.Controls.Add(Me.txtDetentore)
        Me.Controls.Add(Me.cmdCercaDetentore)
        Me.Controls.Add(Me.cmdAzzeraDetentore)
        Me.Controls.Add(Me.lblTrasportatore)
        Me.Controls.Add(Me.txtTrasportatore)
        Me.Controls.Add(Me.cmdCercaTrasportatore)
        Me.Controls.Add(Me.cmdAzzeraTrasportatore)
        Me.Controls.Add(Me.lblDestinatario)
        Me.Controls.Add(Me.txtDestinatario)
        Me.Controls.Add(Me.cmdCercaDestinatario)
        Me.Controls.Add(Me.cmdAzzeraDestinatario)
        Me.Controls.Add(Me.lblIntermediario)
        Me.Controls.Add(Me.txtIntermediario)
        Me.Controls.Add(Me.cmdCercaIntermediario)
        Me.Controls.Add(Me.cmdAzzeraIntermediario)
        Me.Controls.Add(Me.lblIntermediario2)
        Me.Controls.Add(Me.txtIntermediario2)
        Me.Controls.Add(Me.cmdCercaIntermediario2)
        Me.Controls.Add(Me.cmdAzzeraIntermediario2)
        Me.Controls.Add(Me.lblFatturareA)
        Me.Controls.Add(Me.txtFatturareA)
        Me.Controls.Add(Me.cmdCercaFatturareA)
        Me.Controls.Add(Me.cmdAzzeraFatturareA)
        Me.Controls.Add(Me.lblRighe)
        Me.Controls.Add(Me.Elenco)
        Me.Controls.Add(Me.NuovaRiga)
        Me.Controls.Add(Me.ModificaRiga)
        Me.Controls.Add(Me.EliminaRiga)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Elimina)
        Me.Controls.Add(Me.Conferma)
        Me.Controls.Add(Me.Annulla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Movimenti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Movimento"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
