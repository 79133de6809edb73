<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StampaSchedaRifiuto
    Inherits System.Windows.Forms.Form

#Region "Form Disegner"

    Friend WithEvents txtUL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectUL As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbRifiuto As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPrintAllCER As System.Windows.Forms.CheckBox
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StampaSchedaRifiuto))
        Me.txtUL = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSelectUL = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbRifiuto = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkPrintAllCER = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtUL
        '
        Me.txtUL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUL.Location = New System.Drawing.Point(12, 76)
        Me.txtUL.Name = "txtUL"
        Me.txtUL.ReadOnly = True
        Me.txtUL.Size = New System.Drawing.Size(434, 20)
        Me.txtUL.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Unità Locale"
        '
        'cmdSelectUL
        '
        Me.cmdSelectUL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectUL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectUL.Location = New System.Drawing.Point(452, 76)
        Me.cmdSelectUL.Name = "cmdSelectUL"
        Me.cmdSelectUL.Size = New System.Drawing.Size(30, 20)
        Me.cmdSelectUL.TabIndex = 2
        Me.cmdSelectUL.Text = "..."
        Me.cmdSelectUL.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(326, 173)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "Conferma"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(407, 173)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Chiudi"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(9, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(473, 44)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'cmbRifiuto
        '
        Me.cmbRifiuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbRifiuto.FormattingEnabled = True
        Me.cmbRifiuto.Location = New System.Drawing.Point(15, 126)
        Me.cmbRifiuto.Name = "cmbRifiuto"
        Me.cmbRifiuto.Size = New System.Drawing.Size(431, 21)
        Me.cmbRifiuto.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Rifiuto"
        '
        'chkPrintAllCER
        '
        Me.chkPrintAllCER.AutoSize = True
        Me.chkPrintAllCER.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPrintAllCER.Location = New System.Drawing.Point(369, 106)
        Me.chkPrintAllCER.Name = "chkPrintAllCER"
        Me.chkPrintAllCER.Size = New System.Drawing.Size(77, 17)
        Me.chkPrintAllCER.TabIndex = 10
        Me.chkPrintAllCER.Text = "Tutti i CER"
        Me.chkPrintAllCER.UseVisualStyleBackColor = True
        '
        'StampaSchedaRifiuto
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(494, 208)
        Me.Controls.Add(Me.chkPrintAllCER)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbRifiuto)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdSelectUL)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtUL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StampaSchedaRifiuto"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stampa Scheda Descrittiva Rifiuto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
