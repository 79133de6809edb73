<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFatturaEdit
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label19 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFatturaEdit))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGenerale = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lvListaUnitaLocali = New System.Windows.Forms.ListView()
        Me.txtIbanCliente = New System.Windows.Forms.TextBox()
        Me.dtpDataFattura = New System.Windows.Forms.DateTimePicker()
        Me.txtCliente = New System.Windows.Forms.TextBox()
        Me.txtIntestazione = New System.Windows.Forms.TextBox()
        Me.txtAnno = New System.Windows.Forms.TextBox()
        Me.txtNumero = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotaleEsenteIVA = New System.Windows.Forms.TextBox()
        Me.txtTotaleIVA = New System.Windows.Forms.TextBox()
        Me.txtSconto = New System.Windows.Forms.TextBox()
        Me.txtAliquotaIVA = New System.Windows.Forms.TextBox()
        Me.txtTotale = New System.Windows.Forms.TextBox()
        Me.txtImponibile = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.tabDettagli = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdAddRow = New System.Windows.Forms.Button()
        Me.cmdNewRow = New System.Windows.Forms.Button()
        Me.cmdDeleteRow = New System.Windows.Forms.Button()
        Me.cmdSaveRow = New System.Windows.Forms.Button()
        Me.lvDettaglioFattura = New System.Windows.Forms.ListView()
        Me.ucDatiRigaEditor = New LorreNor.RigaFatturaEditor()
        Me.tabScadenzario = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtModalitaPagamento = New System.Windows.Forms.TextBox()
        Me.lvScadenzario = New System.Windows.Forms.ListView()
        Me.cmdSaveScadenza = New System.Windows.Forms.Button()
        Me.dtpDataPagamento = New System.Windows.Forms.DateTimePicker()
        Me.dtpScadenza = New System.Windows.Forms.DateTimePicker()
        Me.cmdAddScadenza = New System.Windows.Forms.Button()
        Me.cmdRemoveScadenza = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Label19 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.tabGenerale.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabDettagli.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabScadenzario.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(521, 481)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Chiudi"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(440, 481)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Salva"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabGenerale)
        Me.TabControl1.Controls.Add(Me.tabDettagli)
        Me.TabControl1.Controls.Add(Me.tabScadenzario)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 475)
        Me.TabControl1.TabIndex = 0
        '
        'tabGenerale
        '
        Me.tabGenerale.Controls.Add(Me.GroupBox4)
        Me.tabGenerale.Controls.Add(Me.GroupBox2)
        Me.tabGenerale.Controls.Add(Me.GroupBox1)
        Me.tabGenerale.Location = New System.Drawing.Point(4, 22)
        Me.tabGenerale.Name = "tabGenerale"
        Me.tabGenerale.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGenerale.Size = New System.Drawing.Size(602, 449)
        Me.tabGenerale.TabIndex = 0
        Me.tabGenerale.Text = "Generale"
        Me.tabGenerale.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.lvListaUnitaLocali)
        Me.GroupBox4.Controls.Add(Me.txtIbanCliente)
        Me.GroupBox4.Controls.Add(Label19)
        Me.GroupBox4.Controls.Add(Me.dtpDataFattura)
        Me.GroupBox4.Controls.Add(Me.txtCliente)
        Me.GroupBox4.Controls.Add(Label5)
        Me.GroupBox4.Controls.Add(Me.txtIntestazione)
        Me.GroupBox4.Controls.Add(Label4)
        Me.GroupBox4.Controls.Add(Label3)
        Me.GroupBox4.Controls.Add(Me.txtAnno)
        Me.GroupBox4.Controls.Add(Label2)
        Me.GroupBox4.Controls.Add(Me.txtNumero)
        Me.GroupBox4.Controls.Add(Label1)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(585, 261)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Intestazione"
        '
        'lvListaUnitaLocali
        '
        Me.lvListaUnitaLocali.FullRowSelect = True
        Me.lvListaUnitaLocali.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvListaUnitaLocali.Location = New System.Drawing.Point(11, 97)
        Me.lvListaUnitaLocali.MultiSelect = False
        Me.lvListaUnitaLocali.Name = "lvListaUnitaLocali"
        Me.lvListaUnitaLocali.ShowGroups = False
        Me.lvListaUnitaLocali.Size = New System.Drawing.Size(568, 78)
        Me.lvListaUnitaLocali.TabIndex = 4
        Me.lvListaUnitaLocali.TabStop = False
        Me.lvListaUnitaLocali.UseCompatibleStateImageBehavior = False
        Me.lvListaUnitaLocali.View = System.Windows.Forms.View.Details
        '
        'txtIbanCliente
        '
        Me.txtIbanCliente.Location = New System.Drawing.Point(42, 233)
        Me.txtIbanCliente.Name = "txtIbanCliente"
        Me.txtIbanCliente.ReadOnly = True
        Me.txtIbanCliente.Size = New System.Drawing.Size(240, 20)
        Me.txtIbanCliente.TabIndex = 6
        Me.txtIbanCliente.TabStop = False
        Me.txtIbanCliente.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Location = New System.Drawing.Point(39, 217)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(66, 13)
        Label19.TabIndex = 48
        Label19.Text = "IBAN cliente"
        '
        'dtpDataFattura
        '
        Me.dtpDataFattura.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFattura.Location = New System.Drawing.Point(152, 32)
        Me.dtpDataFattura.Name = "dtpDataFattura"
        Me.dtpDataFattura.Size = New System.Drawing.Size(100, 20)
        Me.dtpDataFattura.TabIndex = 2
        '
        'txtCliente
        '
        Me.txtCliente.Location = New System.Drawing.Point(12, 194)
        Me.txtCliente.Name = "txtCliente"
        Me.txtCliente.Size = New System.Drawing.Size(567, 20)
        Me.txtCliente.TabIndex = 5
        Me.txtCliente.TabStop = False
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(9, 178)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(39, 13)
        Label5.TabIndex = 46
        Label5.Text = "Cliente"
        '
        'txtIntestazione
        '
        Me.txtIntestazione.Location = New System.Drawing.Point(11, 71)
        Me.txtIntestazione.Name = "txtIntestazione"
        Me.txtIntestazione.Size = New System.Drawing.Size(568, 20)
        Me.txtIntestazione.TabIndex = 3
        Me.txtIntestazione.TabStop = False
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(9, 55)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(59, 13)
        Label4.TabIndex = 45
        Label4.Text = "Emessa da"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(149, 16)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(63, 13)
        Label3.TabIndex = 44
        Label3.Text = "Data fattura"
        '
        'txtAnno
        '
        Me.txtAnno.Location = New System.Drawing.Point(82, 32)
        Me.txtAnno.Name = "txtAnno"
        Me.txtAnno.Size = New System.Drawing.Size(64, 20)
        Me.txtAnno.TabIndex = 1
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(79, 16)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(32, 13)
        Label2.TabIndex = 43
        Label2.Text = "Anno"
        '
        'txtNumero
        '
        Me.txtNumero.Location = New System.Drawing.Point(12, 32)
        Me.txtNumero.Name = "txtNumero"
        Me.txtNumero.Size = New System.Drawing.Size(64, 20)
        Me.txtNumero.TabIndex = 0
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(9, 16)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(44, 13)
        Label1.TabIndex = 42
        Label1.Text = "Numero"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtTotaleEsenteIVA)
        Me.GroupBox2.Controls.Add(Label17)
        Me.GroupBox2.Controls.Add(Me.txtTotaleIVA)
        Me.GroupBox2.Controls.Add(Label16)
        Me.GroupBox2.Controls.Add(Me.txtSconto)
        Me.GroupBox2.Controls.Add(Label6)
        Me.GroupBox2.Controls.Add(Me.txtAliquotaIVA)
        Me.GroupBox2.Controls.Add(Me.txtTotale)
        Me.GroupBox2.Controls.Add(Label9)
        Me.GroupBox2.Controls.Add(Label8)
        Me.GroupBox2.Controls.Add(Me.txtImponibile)
        Me.GroupBox2.Controls.Add(Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 350)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(585, 90)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Totali"
        '
        'txtTotaleEsenteIVA
        '
        Me.txtTotaleEsenteIVA.Location = New System.Drawing.Point(460, 28)
        Me.txtTotaleEsenteIVA.Name = "txtTotaleEsenteIVA"
        Me.txtTotaleEsenteIVA.Size = New System.Drawing.Size(100, 20)
        Me.txtTotaleEsenteIVA.TabIndex = 4
        Me.txtTotaleEsenteIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Location = New System.Drawing.Point(345, 31)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(109, 13)
        Label17.TabIndex = 19
        Label17.Text = "Imponibile esente IVA"
        '
        'txtTotaleIVA
        '
        Me.txtTotaleIVA.Location = New System.Drawing.Point(237, 54)
        Me.txtTotaleIVA.Name = "txtTotaleIVA"
        Me.txtTotaleIVA.Size = New System.Drawing.Size(100, 20)
        Me.txtTotaleIVA.TabIndex = 3
        Me.txtTotaleIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Label16.AutoSize = True
        Label16.Location = New System.Drawing.Point(194, 57)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(24, 13)
        Label16.TabIndex = 18
        Label16.Text = "IVA"
        '
        'txtSconto
        '
        Me.txtSconto.Location = New System.Drawing.Point(103, 28)
        Me.txtSconto.Name = "txtSconto"
        Me.txtSconto.Size = New System.Drawing.Size(58, 20)
        Me.txtSconto.TabIndex = 0
        Me.txtSconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(15, 57)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(82, 13)
        Label6.TabIndex = 10
        Label6.Text = "Aliquota IVA (%)"
        '
        'txtAliquotaIVA
        '
        Me.txtAliquotaIVA.Location = New System.Drawing.Point(103, 54)
        Me.txtAliquotaIVA.Name = "txtAliquotaIVA"
        Me.txtAliquotaIVA.Size = New System.Drawing.Size(58, 20)
        Me.txtAliquotaIVA.TabIndex = 1
        Me.txtAliquotaIVA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotale
        '
        Me.txtTotale.Location = New System.Drawing.Point(460, 54)
        Me.txtTotale.Name = "txtTotale"
        Me.txtTotale.Size = New System.Drawing.Size(100, 20)
        Me.txtTotale.TabIndex = 5
        Me.txtTotale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(39, 31)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(58, 13)
        Label9.TabIndex = 16
        Label9.Text = "Sconto (%)"
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(417, 57)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(37, 13)
        Label8.TabIndex = 14
        Label8.Text = "Totale"
        '
        'txtImponibile
        '
        Me.txtImponibile.Location = New System.Drawing.Point(237, 28)
        Me.txtImponibile.Name = "txtImponibile"
        Me.txtImponibile.Size = New System.Drawing.Size(100, 20)
        Me.txtImponibile.TabIndex = 2
        Me.txtImponibile.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(177, 31)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(54, 13)
        Label7.TabIndex = 12
        Label7.Text = "Imponibile"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Label12)
        Me.GroupBox1.Controls.Add(Me.dtpStartDate)
        Me.GroupBox1.Controls.Add(Me.dtpEndDate)
        Me.GroupBox1.Controls.Add(Label10)
        Me.GroupBox1.Controls.Add(Label11)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 273)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(585, 73)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periodo di fatturazione"
        '
        'Label12
        '
        Label12.AutoEllipsis = True
        Label12.Location = New System.Drawing.Point(10, 22)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(550, 21)
        Label12.TabIndex = 25
        Label12.Text = "Arco temporale considerato per la selezione dei movimenti fatturabili"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(139, 46)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpStartDate.TabIndex = 0
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(336, 46)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpEndDate.TabIndex = 1
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(69, 50)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(64, 13)
        Label10.TabIndex = 18
        Label10.Text = "Data iniziale"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(272, 50)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(58, 13)
        Label11.TabIndex = 20
        Label11.Text = "Data finale"
        '
        'tabDettagli
        '
        Me.tabDettagli.Controls.Add(Me.GroupBox3)
        Me.tabDettagli.Location = New System.Drawing.Point(4, 22)
        Me.tabDettagli.Name = "tabDettagli"
        Me.tabDettagli.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDettagli.Size = New System.Drawing.Size(602, 449)
        Me.tabDettagli.TabIndex = 2
        Me.tabDettagli.Text = "Dettagli"
        Me.tabDettagli.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdAddRow)
        Me.GroupBox3.Controls.Add(Label15)
        Me.GroupBox3.Controls.Add(Me.cmdNewRow)
        Me.GroupBox3.Controls.Add(Me.cmdDeleteRow)
        Me.GroupBox3.Controls.Add(Me.cmdSaveRow)
        Me.GroupBox3.Controls.Add(Me.lvDettaglioFattura)
        Me.GroupBox3.Controls.Add(Me.ucDatiRigaEditor)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(591, 426)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Righe"
        '
        'cmdAddRow
        '
        Me.cmdAddRow.Location = New System.Drawing.Point(344, 128)
        Me.cmdAddRow.Name = "cmdAddRow"
        Me.cmdAddRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddRow.TabIndex = 3
        Me.cmdAddRow.Text = "Aggiungi"
        Me.cmdAddRow.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label15.AutoSize = True
        Label15.Location = New System.Drawing.Point(3, 375)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(468, 39)
        Label15.TabIndex = 29
        Label15.Text = resources.GetString("Label15.Text")
        '
        'cmdNewRow
        '
        Me.cmdNewRow.Location = New System.Drawing.Point(263, 128)
        Me.cmdNewRow.Name = "cmdNewRow"
        Me.cmdNewRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdNewRow.TabIndex = 2
        Me.cmdNewRow.Text = "Nuova"
        Me.cmdNewRow.UseVisualStyleBackColor = True
        '
        'cmdDeleteRow
        '
        Me.cmdDeleteRow.Location = New System.Drawing.Point(506, 128)
        Me.cmdDeleteRow.Name = "cmdDeleteRow"
        Me.cmdDeleteRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteRow.TabIndex = 5
        Me.cmdDeleteRow.Text = "Elimina"
        Me.cmdDeleteRow.UseVisualStyleBackColor = True
        Me.cmdDeleteRow.Visible = False
        '
        'cmdSaveRow
        '
        Me.cmdSaveRow.Location = New System.Drawing.Point(425, 128)
        Me.cmdSaveRow.Name = "cmdSaveRow"
        Me.cmdSaveRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveRow.TabIndex = 4
        Me.cmdSaveRow.Text = "Salva"
        Me.cmdSaveRow.UseVisualStyleBackColor = True
        '
        'lvDettaglioFattura
        '
        Me.lvDettaglioFattura.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDettaglioFattura.CheckBoxes = True
        Me.lvDettaglioFattura.FullRowSelect = True
        Me.lvDettaglioFattura.Location = New System.Drawing.Point(6, 157)
        Me.lvDettaglioFattura.Name = "lvDettaglioFattura"
        Me.lvDettaglioFattura.Size = New System.Drawing.Size(582, 210)
        Me.lvDettaglioFattura.TabIndex = 4
        Me.lvDettaglioFattura.UseCompatibleStateImageBehavior = False
        Me.lvDettaglioFattura.View = System.Windows.Forms.View.Details
        '
        'ucDatiRigaEditor
        '
        Me.ucDatiRigaEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucDatiRigaEditor.DataRow = Nothing
        Me.ucDatiRigaEditor.Location = New System.Drawing.Point(5, 19)
        Me.ucDatiRigaEditor.MinimumSize = New System.Drawing.Size(315, 100)
        Me.ucDatiRigaEditor.Name = "ucDatiRigaEditor"
        Me.ucDatiRigaEditor.Size = New System.Drawing.Size(583, 132)
        Me.ucDatiRigaEditor.TabIndex = 1
        '
        'tabScadenzario
        '
        Me.tabScadenzario.Controls.Add(Me.GroupBox5)
        Me.tabScadenzario.Location = New System.Drawing.Point(4, 22)
        Me.tabScadenzario.Name = "tabScadenzario"
        Me.tabScadenzario.Padding = New System.Windows.Forms.Padding(3)
        Me.tabScadenzario.Size = New System.Drawing.Size(602, 449)
        Me.tabScadenzario.TabIndex = 1
        Me.tabScadenzario.Text = "Scadenzario"
        Me.tabScadenzario.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.txtModalitaPagamento)
        Me.GroupBox5.Controls.Add(Label18)
        Me.GroupBox5.Controls.Add(Me.lvScadenzario)
        Me.GroupBox5.Controls.Add(Me.cmdSaveScadenza)
        Me.GroupBox5.Controls.Add(Me.dtpDataPagamento)
        Me.GroupBox5.Controls.Add(Me.dtpScadenza)
        Me.GroupBox5.Controls.Add(Label13)
        Me.GroupBox5.Controls.Add(Label14)
        Me.GroupBox5.Controls.Add(Me.cmdAddScadenza)
        Me.GroupBox5.Controls.Add(Me.cmdRemoveScadenza)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(590, 319)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Scadenze"
        '
        'txtModalitaPagamento
        '
        Me.txtModalitaPagamento.Location = New System.Drawing.Point(9, 32)
        Me.txtModalitaPagamento.Name = "txtModalitaPagamento"
        Me.txtModalitaPagamento.ReadOnly = True
        Me.txtModalitaPagamento.Size = New System.Drawing.Size(571, 20)
        Me.txtModalitaPagamento.TabIndex = 0
        Me.txtModalitaPagamento.TabStop = False
        '
        'Label18
        '
        Label18.AutoSize = True
        Label18.Location = New System.Drawing.Point(6, 16)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(114, 13)
        Label18.TabIndex = 27
        Label18.Text = "Modalità di pagamento"
        '
        'lvScadenzario
        '
        Me.lvScadenzario.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvScadenzario.FullRowSelect = True
        Me.lvScadenzario.Location = New System.Drawing.Point(6, 97)
        Me.lvScadenzario.Name = "lvScadenzario"
        Me.lvScadenzario.Size = New System.Drawing.Size(574, 200)
        Me.lvScadenzario.TabIndex = 26
        Me.lvScadenzario.UseCompatibleStateImageBehavior = False
        Me.lvScadenzario.View = System.Windows.Forms.View.Details
        '
        'cmdSaveScadenza
        '
        Me.cmdSaveScadenza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveScadenza.Enabled = False
        Me.cmdSaveScadenza.Location = New System.Drawing.Point(424, 71)
        Me.cmdSaveScadenza.Name = "cmdSaveScadenza"
        Me.cmdSaveScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveScadenza.TabIndex = 4
        Me.cmdSaveScadenza.Text = "Salva"
        Me.cmdSaveScadenza.UseVisualStyleBackColor = True
        '
        'dtpDataPagamento
        '
        Me.dtpDataPagamento.Checked = False
        Me.dtpDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataPagamento.Location = New System.Drawing.Point(126, 71)
        Me.dtpDataPagamento.Name = "dtpDataPagamento"
        Me.dtpDataPagamento.ShowCheckBox = True
        Me.dtpDataPagamento.Size = New System.Drawing.Size(115, 20)
        Me.dtpDataPagamento.TabIndex = 2
        '
        'dtpScadenza
        '
        Me.dtpScadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpScadenza.Location = New System.Drawing.Point(6, 71)
        Me.dtpScadenza.Name = "dtpScadenza"
        Me.dtpScadenza.Size = New System.Drawing.Size(115, 20)
        Me.dtpScadenza.TabIndex = 1
        '
        'Label13
        '
        Label13.AutoSize = True
        Label13.Location = New System.Drawing.Point(123, 55)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(41, 13)
        Label13.TabIndex = 25
        Label13.Text = "Pagato"
        '
        'Label14
        '
        Label14.AutoSize = True
        Label14.Location = New System.Drawing.Point(6, 55)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(55, 13)
        Label14.TabIndex = 24
        Label14.Text = "Scadenza"
        '
        'cmdAddScadenza
        '
        Me.cmdAddScadenza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddScadenza.Location = New System.Drawing.Point(343, 71)
        Me.cmdAddScadenza.Name = "cmdAddScadenza"
        Me.cmdAddScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddScadenza.TabIndex = 3
        Me.cmdAddScadenza.Text = "Aggiungi"
        Me.cmdAddScadenza.UseVisualStyleBackColor = True
        '
        'cmdRemoveScadenza
        '
        Me.cmdRemoveScadenza.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemoveScadenza.Location = New System.Drawing.Point(505, 71)
        Me.cmdRemoveScadenza.Name = "cmdRemoveScadenza"
        Me.cmdRemoveScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemoveScadenza.TabIndex = 5
        Me.cmdRemoveScadenza.Text = "Elimina"
        Me.cmdRemoveScadenza.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(359, 481)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "Stampa"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'FormFatturaEdit
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(612, 516)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.MinimumSize = New System.Drawing.Size(620, 550)
        Me.Name = "FormFatturaEdit"
        Me.Text = "Modifica Fattura"
        Me.TabControl1.ResumeLayout(False)
        Me.tabGenerale.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabDettagli.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabScadenzario.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGenerale As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSconto As System.Windows.Forms.TextBox
    Friend WithEvents txtAliquotaIVA As System.Windows.Forms.TextBox
    Friend WithEvents txtTotale As System.Windows.Forms.TextBox
    Friend WithEvents txtImponibile As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents tabScadenzario As System.Windows.Forms.TabPage
    Friend WithEvents tabDettagli As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteRow As System.Windows.Forms.Button
    Friend WithEvents cmdSaveRow As System.Windows.Forms.Button
    Friend WithEvents lvDettaglioFattura As System.Windows.Forms.ListView
    Friend WithEvents ucDatiRigaEditor As LorreNor.RigaFatturaEditor
    Friend WithEvents cmdNewRow As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDataFattura As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtIntestazione As System.Windows.Forms.TextBox
    Friend WithEvents txtAnno As System.Windows.Forms.TextBox
    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lvScadenzario As System.Windows.Forms.ListView
    Friend WithEvents cmdSaveScadenza As System.Windows.Forms.Button
    Friend WithEvents dtpDataPagamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdAddScadenza As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveScadenza As System.Windows.Forms.Button
    Friend WithEvents txtTotaleIVA As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddRow As System.Windows.Forms.Button
    Friend WithEvents txtTotaleEsenteIVA As System.Windows.Forms.TextBox
    Friend WithEvents txtModalitaPagamento As System.Windows.Forms.TextBox
    Friend WithEvents txtIbanCliente As System.Windows.Forms.TextBox
    Friend WithEvents lvListaUnitaLocali As System.Windows.Forms.ListView
End Class
