<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFattura
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdStampa = New System.Windows.Forms.Button
        Me.cmdAnnulla = New System.Windows.Forms.Button
        Me.cmdSalva = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabGenerale = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdLoadMovimenti = New System.Windows.Forms.Button
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lvListaUnitaLocali = New System.Windows.Forms.ListView
        Me.chkSelectAll = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbUnitaLocaleCliente = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpDataFattura = New System.Windows.Forms.DateTimePicker
        Me.txtNumeroFattura = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdCercaUnitaLocale = New System.Windows.Forms.Button
        Me.txtUnitaLocale = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabDetails = New System.Windows.Forms.TabPage
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.cmdDeleteRow = New System.Windows.Forms.Button
        Me.cmdAddRow = New System.Windows.Forms.Button
        Me.lvDettaglioFattura = New System.Windows.Forms.ListView
        Me.tabScadenzario = New System.Windows.Forms.TabPage
        Me.cmdSaveScadenza = New System.Windows.Forms.Button
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.dtpScadenza = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdAddScadenza = New System.Windows.Forms.Button
        Me.cmdRemoveScadenza = New System.Windows.Forms.Button
        Me.dgvScadenzario = New System.Windows.Forms.DataGridView
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tabGenerale.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        Me.tabScadenzario.SuspendLayout()
        CType(Me.dgvScadenzario, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdStampa
        '
        Me.cmdStampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStampa.Location = New System.Drawing.Point(285, 383)
        Me.cmdStampa.Name = "cmdStampa"
        Me.cmdStampa.Size = New System.Drawing.Size(75, 23)
        Me.cmdStampa.TabIndex = 3
        Me.cmdStampa.Text = "Stampa"
        Me.cmdStampa.UseVisualStyleBackColor = True
        Me.cmdStampa.Visible = False
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAnnulla.Location = New System.Drawing.Point(528, 383)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(75, 23)
        Me.cmdAnnulla.TabIndex = 4
        Me.cmdAnnulla.Text = "Chiudi"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'cmdSalva
        '
        Me.cmdSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalva.Location = New System.Drawing.Point(366, 383)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Size = New System.Drawing.Size(75, 23)
        Me.cmdSalva.TabIndex = 1
        Me.cmdSalva.Text = "Salva"
        Me.cmdSalva.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGenerale)
        Me.TabControl1.Controls.Add(Me.tabDetails)
        Me.TabControl1.Controls.Add(Me.tabScadenzario)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(613, 377)
        Me.TabControl1.TabIndex = 0
        '
        'tabGenerale
        '
        Me.tabGenerale.Controls.Add(Me.GroupBox1)
        Me.tabGenerale.Controls.Add(Me.GroupBox2)
        Me.tabGenerale.Location = New System.Drawing.Point(4, 22)
        Me.tabGenerale.Name = "tabGenerale"
        Me.tabGenerale.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGenerale.Size = New System.Drawing.Size(605, 351)
        Me.tabGenerale.TabIndex = 0
        Me.tabGenerale.Text = "Generale"
        Me.tabGenerale.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cmdLoadMovimenti)
        Me.GroupBox1.Controls.Add(Me.dtpEndDate)
        Me.GroupBox1.Controls.Add(Me.dtpStartDate)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 84)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Periodo fatturazione"
        '
        'Label7
        '
        Me.Label7.AutoEllipsis = True
        Me.Label7.Location = New System.Drawing.Point(6, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(531, 23)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Selezionare la finestra temporale all'interno della quale considerare i movimenti" & _
            " da includere nella fatturazione"
        '
        'cmdLoadMovimenti
        '
        Me.cmdLoadMovimenti.Location = New System.Drawing.Point(383, 45)
        Me.cmdLoadMovimenti.Name = "cmdLoadMovimenti"
        Me.cmdLoadMovimenti.Size = New System.Drawing.Size(75, 23)
        Me.cmdLoadMovimenti.TabIndex = 2
        Me.cmdLoadMovimenti.Text = "Conferma"
        Me.cmdLoadMovimenti.UseVisualStyleBackColor = True
        Me.cmdLoadMovimenti.Visible = False
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(277, 46)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(90, 20)
        Me.dtpEndDate.TabIndex = 1
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(81, 46)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(90, 20)
        Me.dtpStartDate.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(210, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Data Finale"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Data Iniziale"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvListaUnitaLocali)
        Me.GroupBox2.Controls.Add(Me.chkSelectAll)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cmbUnitaLocaleCliente)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.dtpDataFattura)
        Me.GroupBox2.Controls.Add(Me.txtNumeroFattura)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.cmdCercaUnitaLocale)
        Me.GroupBox2.Controls.Add(Me.txtUnitaLocale)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(592, 249)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Intestazione fattura"
        '
        'lvListaUnitaLocali
        '
        Me.lvListaUnitaLocali.CheckBoxes = True
        Me.lvListaUnitaLocali.FullRowSelect = True
        Me.lvListaUnitaLocali.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvListaUnitaLocali.Location = New System.Drawing.Point(78, 99)
        Me.lvListaUnitaLocali.Name = "lvListaUnitaLocali"
        Me.lvListaUnitaLocali.ShowGroups = False
        Me.lvListaUnitaLocali.Size = New System.Drawing.Size(499, 110)
        Me.lvListaUnitaLocali.TabIndex = 4
        Me.lvListaUnitaLocali.UseCompatibleStateImageBehavior = False
        Me.lvListaUnitaLocali.View = System.Windows.Forms.View.Details
        '
        'chkSelectAll
        '
        Me.chkSelectAll.AutoSize = True
        Me.chkSelectAll.Location = New System.Drawing.Point(81, 76)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(96, 17)
        Me.chkSelectAll.TabIndex = 3
        Me.chkSelectAll.Text = "Seleziona tutte"
        Me.chkSelectAll.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(13, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Unità locali"
        '
        'cmbUnitaLocaleCliente
        '
        Me.cmbUnitaLocaleCliente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmbUnitaLocaleCliente.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUnitaLocaleCliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbUnitaLocaleCliente.FormattingEnabled = True
        Me.cmbUnitaLocaleCliente.Location = New System.Drawing.Point(78, 215)
        Me.cmbUnitaLocaleCliente.Name = "cmbUnitaLocaleCliente"
        Me.cmbUnitaLocaleCliente.Size = New System.Drawing.Size(498, 21)
        Me.cmbUnitaLocaleCliente.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 218)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 13)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Fatturare a"
        '
        'dtpDataFattura
        '
        Me.dtpDataFattura.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFattura.Location = New System.Drawing.Point(80, 24)
        Me.dtpDataFattura.Name = "dtpDataFattura"
        Me.dtpDataFattura.Size = New System.Drawing.Size(95, 20)
        Me.dtpDataFattura.TabIndex = 0
        Me.dtpDataFattura.Value = New Date(2013, 7, 16, 0, 0, 0, 0)
        '
        'txtNumeroFattura
        '
        Me.txtNumeroFattura.Location = New System.Drawing.Point(277, 24)
        Me.txtNumeroFattura.Name = "txtNumeroFattura"
        Me.txtNumeroFattura.Size = New System.Drawing.Size(100, 20)
        Me.txtNumeroFattura.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(216, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "N° Fattura"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Data Fattura"
        '
        'cmdCercaUnitaLocale
        '
        Me.cmdCercaUnitaLocale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCercaUnitaLocale.Location = New System.Drawing.Point(554, 50)
        Me.cmdCercaUnitaLocale.Name = "cmdCercaUnitaLocale"
        Me.cmdCercaUnitaLocale.Size = New System.Drawing.Size(24, 20)
        Me.cmdCercaUnitaLocale.TabIndex = 2
        Me.cmdCercaUnitaLocale.Text = "..."
        Me.cmdCercaUnitaLocale.UseVisualStyleBackColor = True
        '
        'txtUnitaLocale
        '
        Me.txtUnitaLocale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtUnitaLocale.Location = New System.Drawing.Point(80, 50)
        Me.txtUnitaLocale.Name = "txtUnitaLocale"
        Me.txtUnitaLocale.Size = New System.Drawing.Size(468, 20)
        Me.txtUnitaLocale.TabIndex = 2
        Me.txtUnitaLocale.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Intestazione"
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.grpDetails)
        Me.tabDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDetails.Size = New System.Drawing.Size(605, 351)
        Me.tabDetails.TabIndex = 2
        Me.tabDetails.Text = "Dettagli"
        Me.tabDetails.UseVisualStyleBackColor = True
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.cmdDeleteRow)
        Me.grpDetails.Controls.Add(Me.cmdAddRow)
        Me.grpDetails.Controls.Add(Me.lvDettaglioFattura)
        Me.grpDetails.Location = New System.Drawing.Point(3, 6)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(592, 204)
        Me.grpDetails.TabIndex = 21
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "Dettaglio fattura"
        '
        'cmdDeleteRow
        '
        Me.cmdDeleteRow.Location = New System.Drawing.Point(510, 25)
        Me.cmdDeleteRow.Name = "cmdDeleteRow"
        Me.cmdDeleteRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteRow.TabIndex = 23
        Me.cmdDeleteRow.Text = "Elimina"
        Me.cmdDeleteRow.UseVisualStyleBackColor = True
        '
        'cmdAddRow
        '
        Me.cmdAddRow.Location = New System.Drawing.Point(429, 25)
        Me.cmdAddRow.Name = "cmdAddRow"
        Me.cmdAddRow.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddRow.TabIndex = 22
        Me.cmdAddRow.Text = "Aggiungi"
        Me.cmdAddRow.UseVisualStyleBackColor = True
        '
        'lvDettaglioFattura
        '
        Me.lvDettaglioFattura.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDettaglioFattura.CheckBoxes = True
        Me.lvDettaglioFattura.FullRowSelect = True
        Me.lvDettaglioFattura.Location = New System.Drawing.Point(5, 54)
        Me.lvDettaglioFattura.Name = "lvDettaglioFattura"
        Me.lvDettaglioFattura.Size = New System.Drawing.Size(580, 121)
        Me.lvDettaglioFattura.TabIndex = 21
        Me.lvDettaglioFattura.UseCompatibleStateImageBehavior = False
        Me.lvDettaglioFattura.View = System.Windows.Forms.View.Details
        '
        'tabScadenzario
        '
        Me.tabScadenzario.Controls.Add(Me.cmdSaveScadenza)
        Me.tabScadenzario.Controls.Add(Me.DateTimePicker1)
        Me.tabScadenzario.Controls.Add(Me.dtpScadenza)
        Me.tabScadenzario.Controls.Add(Me.Label12)
        Me.tabScadenzario.Controls.Add(Me.Label11)
        Me.tabScadenzario.Controls.Add(Me.cmdAddScadenza)
        Me.tabScadenzario.Controls.Add(Me.cmdRemoveScadenza)
        Me.tabScadenzario.Controls.Add(Me.dgvScadenzario)
        Me.tabScadenzario.Location = New System.Drawing.Point(4, 22)
        Me.tabScadenzario.Name = "tabScadenzario"
        Me.tabScadenzario.Padding = New System.Windows.Forms.Padding(3)
        Me.tabScadenzario.Size = New System.Drawing.Size(605, 351)
        Me.tabScadenzario.TabIndex = 1
        Me.tabScadenzario.Text = "Scadenzario"
        Me.tabScadenzario.UseVisualStyleBackColor = True
        '
        'cmdSaveScadenza
        '
        Me.cmdSaveScadenza.Location = New System.Drawing.Point(443, 42)
        Me.cmdSaveScadenza.Name = "cmdSaveScadenza"
        Me.cmdSaveScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveScadenza.TabIndex = 9
        Me.cmdSaveScadenza.Text = "Salva"
        Me.cmdSaveScadenza.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Checked = False
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(109, 43)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.ShowCheckBox = True
        Me.DateTimePicker1.Size = New System.Drawing.Size(95, 20)
        Me.DateTimePicker1.TabIndex = 8
        '
        'dtpScadenza
        '
        Me.dtpScadenza.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpScadenza.Location = New System.Drawing.Point(8, 43)
        Me.dtpScadenza.Name = "dtpScadenza"
        Me.dtpScadenza.Size = New System.Drawing.Size(95, 20)
        Me.dtpScadenza.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(106, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Pagato"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Scadenza"
        '
        'cmdAddScadenza
        '
        Me.cmdAddScadenza.Location = New System.Drawing.Point(362, 42)
        Me.cmdAddScadenza.Name = "cmdAddScadenza"
        Me.cmdAddScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddScadenza.TabIndex = 2
        Me.cmdAddScadenza.Text = "Aggiungi"
        Me.cmdAddScadenza.UseVisualStyleBackColor = True
        '
        'cmdRemoveScadenza
        '
        Me.cmdRemoveScadenza.Location = New System.Drawing.Point(524, 42)
        Me.cmdRemoveScadenza.Name = "cmdRemoveScadenza"
        Me.cmdRemoveScadenza.Size = New System.Drawing.Size(75, 23)
        Me.cmdRemoveScadenza.TabIndex = 1
        Me.cmdRemoveScadenza.Text = "Elimina"
        Me.cmdRemoveScadenza.UseVisualStyleBackColor = True
        '
        'dgvScadenzario
        '
        Me.dgvScadenzario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvScadenzario.Location = New System.Drawing.Point(8, 78)
        Me.dgvScadenzario.Name = "dgvScadenzario"
        Me.dgvScadenzario.Size = New System.Drawing.Size(591, 162)
        Me.dgvScadenzario.TabIndex = 0
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.Location = New System.Drawing.Point(447, 383)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 2
        Me.cmdEdit.Text = "Modifica..."
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'FormFattura
        '
        Me.AcceptButton = Me.cmdSalva
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdAnnulla
        Me.ClientSize = New System.Drawing.Size(615, 418)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Controls.Add(Me.cmdStampa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(621, 450)
        Me.MinimumSize = New System.Drawing.Size(621, 450)
        Me.Name = "FormFattura"
        Me.Text = "Nuova fattura automatica (da formulario)"
        Me.TabControl1.ResumeLayout(False)
        Me.tabGenerale.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tabDetails.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.tabScadenzario.ResumeLayout(False)
        Me.tabScadenzario.PerformLayout()
        CType(Me.dgvScadenzario, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdStampa As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents cmdSalva As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGenerale As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbUnitaLocaleCliente As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpDataFattura As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNumeroFattura As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdCercaUnitaLocale As System.Windows.Forms.Button
    Friend WithEvents txtUnitaLocale As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabScadenzario As System.Windows.Forms.TabPage
    Friend WithEvents tabDetails As System.Windows.Forms.TabPage
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDeleteRow As System.Windows.Forms.Button
    Friend WithEvents cmdAddRow As System.Windows.Forms.Button
    Friend WithEvents lvDettaglioFattura As System.Windows.Forms.ListView
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdLoadMovimenti As System.Windows.Forms.Button
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lvListaUnitaLocali As System.Windows.Forms.ListView
    Friend WithEvents cmdSaveScadenza As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpScadenza As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdAddScadenza As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveScadenza As System.Windows.Forms.Button
    Friend WithEvents dgvScadenzario As System.Windows.Forms.DataGridView
End Class
