<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFatture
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFatture))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.dgvHeader = New System.Windows.Forms.DataGridView
        Me.dgvDetails = New System.Windows.Forms.DataGridView
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.cmdNuova = New System.Windows.Forms.ToolStripSplitButton
        Me.FatturaAutomaticaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FatturaManualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdModifica = New System.Windows.Forms.ToolStripButton
        Me.cmdElimina = New System.Windows.Forms.ToolStripButton
        Me.cmdFilter = New System.Windows.Forms.ToolStripButton
        Me.cmdExport = New System.Windows.Forms.ToolStripButton
        Me.cmdStampa = New System.Windows.Forms.ToolStripButton
        Me.tsbReports = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmiScadenzario = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(922, 487)
        Me.Panel1.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 465)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(922, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvHeader)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvDetails)
        Me.SplitContainer1.Size = New System.Drawing.Size(922, 487)
        Me.SplitContainer1.SplitterDistance = 260
        Me.SplitContainer1.SplitterWidth = 6
        Me.SplitContainer1.TabIndex = 0
        '
        'dgvHeader
        '
        Me.dgvHeader.AllowUserToAddRows = False
        Me.dgvHeader.AllowUserToDeleteRows = False
        Me.dgvHeader.AllowUserToResizeRows = False
        Me.dgvHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvHeader.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvHeader.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHeader.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.dgvHeader.Location = New System.Drawing.Point(0, 28)
        Me.dgvHeader.MultiSelect = False
        Me.dgvHeader.Name = "dgvHeader"
        Me.dgvHeader.ReadOnly = True
        Me.dgvHeader.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvHeader.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvHeader.Size = New System.Drawing.Size(922, 232)
        Me.dgvHeader.TabIndex = 0
        '
        'dgvDetails
        '
        Me.dgvDetails.AllowUserToAddRows = False
        Me.dgvDetails.AllowUserToDeleteRows = False
        Me.dgvDetails.AllowUserToResizeRows = False
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.dgvDetails.Location = New System.Drawing.Point(0, 0)
        Me.dgvDetails.MultiSelect = False
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.ReadOnly = True
        Me.dgvDetails.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDetails.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDetails.Size = New System.Drawing.Size(922, 196)
        Me.dgvDetails.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdNuova, Me.cmdModifica, Me.cmdElimina, Me.cmdFilter, Me.cmdExport, Me.cmdStampa, Me.tsbReports})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(922, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'cmdNuova
        '
        Me.cmdNuova.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdNuova.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FatturaAutomaticaToolStripMenuItem, Me.FatturaManualeToolStripMenuItem})
        Me.cmdNuova.Image = CType(resources.GetObject("cmdNuova.Image"), System.Drawing.Image)
        Me.cmdNuova.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdNuova.Name = "cmdNuova"
        Me.cmdNuova.Size = New System.Drawing.Size(54, 22)
        Me.cmdNuova.Text = "Nuova"
        Me.cmdNuova.ToolTipText = "Crea nuova fattura (default: fattura automatica)"
        '
        'FatturaAutomaticaToolStripMenuItem
        '
        Me.FatturaAutomaticaToolStripMenuItem.Name = "FatturaAutomaticaToolStripMenuItem"
        Me.FatturaAutomaticaToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.FatturaAutomaticaToolStripMenuItem.Text = "Fattura automatica"
        '
        'FatturaManualeToolStripMenuItem
        '
        Me.FatturaManualeToolStripMenuItem.Name = "FatturaManualeToolStripMenuItem"
        Me.FatturaManualeToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.FatturaManualeToolStripMenuItem.Text = "Fattura manuale"
        '
        'cmdModifica
        '
        Me.cmdModifica.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdModifica.Image = CType(resources.GetObject("cmdModifica.Image"), System.Drawing.Image)
        Me.cmdModifica.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdModifica.Name = "cmdModifica"
        Me.cmdModifica.Size = New System.Drawing.Size(50, 22)
        Me.cmdModifica.Text = "Modifica"
        '
        'cmdElimina
        '
        Me.cmdElimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdElimina.Image = CType(resources.GetObject("cmdElimina.Image"), System.Drawing.Image)
        Me.cmdElimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdElimina.Name = "cmdElimina"
        Me.cmdElimina.Size = New System.Drawing.Size(43, 22)
        Me.cmdElimina.Text = "Elimina"
        Me.cmdElimina.ToolTipText = "Elimina fattura selezionata"
        '
        'cmdFilter
        '
        Me.cmdFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdFilter.Image = CType(resources.GetObject("cmdFilter.Image"), System.Drawing.Image)
        Me.cmdFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(35, 22)
        Me.cmdFilter.Text = "Filtro"
        '
        'cmdExport
        '
        Me.cmdExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdExport.Image = CType(resources.GetObject("cmdExport.Image"), System.Drawing.Image)
        Me.cmdExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(48, 22)
        Me.cmdExport.Text = "Esporta"
        Me.cmdExport.ToolTipText = "Esporta la selezione corrente"
        '
        'cmdStampa
        '
        Me.cmdStampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdStampa.Image = CType(resources.GetObject("cmdStampa.Image"), System.Drawing.Image)
        Me.cmdStampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdStampa.Name = "cmdStampa"
        Me.cmdStampa.Size = New System.Drawing.Size(47, 22)
        Me.cmdStampa.Text = "Stampa"
        Me.cmdStampa.ToolTipText = "Stampa fattura selezionata"
        '
        'tsbReports
        '
        Me.tsbReports.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiScadenzario})
        Me.tsbReports.Image = CType(resources.GetObject("tsbReports.Image"), System.Drawing.Image)
        Me.tsbReports.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReports.Name = "tsbReports"
        Me.tsbReports.Size = New System.Drawing.Size(58, 22)
        Me.tsbReports.Text = "Reports"
        '
        'tsmiScadenzario
        '
        Me.tsmiScadenzario.Name = "tsmiScadenzario"
        Me.tsmiScadenzario.Size = New System.Drawing.Size(143, 22)
        Me.tsmiScadenzario.Text = "Scadenzario"
        '
        'FormFatture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(922, 487)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FormFatture"
        Me.Text = "Gestione Fatture"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvHeader As System.Windows.Forms.DataGridView
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents cmdElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdStampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents cmdModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiScadenzario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdFilter As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdNuova As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents FatturaAutomaticaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FatturaManualeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdExport As System.Windows.Forms.ToolStripButton
End Class
