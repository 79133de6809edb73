' Handles the UnitàLocali form's events for activity type, tab pages and input fields. The
' Temporaneo check box and the TipoAttività radio buttons decide which pages of the Cartella tab
' control are enabled. Cartella_Selecting refuses disabled pages and Cartella_DrawItem greys their
' headers. IsInitializing suppresses the handlers until Shown clears it and runs Temporaneo's
' handler once. Key filters pass typed characters through CarattereAlfanumerico, the two Load
' routines bind lookup tables to combos, and light yellow marks fields treated as mandatory.
Imports System.Data.OleDb
Imports System.Data.SqlTypes


Partial Friend Class UnitàLocali

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A result of 0 marks the key as handled, so nothing is entered; any other result replaces the
    ''' typed character.
    ''' </summary>
    Private Sub Telefono_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Telefono.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Temporaneo_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Temporaneo.CheckStateChanged
        ' Changes made while IsInitializing is True are ignored; UnitàLocali_Shown applies the
        ' state afterwards.
        If IsInitializing Then
            Exit Sub
        End If

        ' For a temporary unit, pages 1 to 4 are disabled, activity types are cleared and locked,
        ' and page 0 is shown. Unchecking only re-enables the buttons; the pages stay disabled
        ' until a type is chosen.
        If Temporaneo.CheckState = CheckState.Checked Then
            Cartella.TabPages(1).Enabled = False
            Cartella.TabPages(1).ForeColor = Color.Gray
            Cartella.TabPages(2).Enabled = False
            Cartella.TabPages(2).ForeColor = Color.Gray
            Cartella.TabPages(3).Enabled = False
            Cartella.TabPages(3).ForeColor = Color.Gray
            Cartella.TabPages(4).Enabled = False
            Cartella.TabPages(4).ForeColor = Color.Gainsboro
            Cartella.Controls.Item("_Cartella_TabPage1").Enabled = False
            ' Only buttons 1 to 5 are changed; button 0 keeps its state.
            TipoAttività(1).Checked = False
            TipoAttività(2).Checked = False
            TipoAttività(3).Checked = False
            TipoAttività(4).Checked = False
            TipoAttività(5).Checked = False
            TipoAttività(1).Enabled = False
            TipoAttività(2).Enabled = False
            TipoAttività(3).Enabled = False
            TipoAttività(4).Enabled = False
            TipoAttività(5).Enabled = False
            Cartella.SelectedIndex = 0
        Else
            TipoAttività(1).Enabled = True
            TipoAttività(2).Enabled = True
            TipoAttività(3).Enabled = True
            TipoAttività(4).Enabled = True
            TipoAttività(5).Enabled = True
        End If

    End Sub
    Private Sub _TipoAttività_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _TipoAttività_3.CheckedChanged

    End Sub
    Private Sub TipoAttività_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TipoAttività.CheckedChanged
        If IsInitializing Then
            Exit Sub
        End If
        ' The button losing its check also raises this event, so only the newly checked one acts.
        ' eventSender is used late-bound.
        If eventSender.Checked Then
            Dim Index As Short = TipoAttività.GetIndex(CType(eventSender, RadioButton))

            If TipoAttività(Index).Checked Then
                ' All four pages are disabled first, so a page enabled for an earlier type is
                ' switched off before the new one is enabled.
                Cartella.TabPages(1).Enabled = False
                Cartella.SelectedIndex = 1
                Cartella.TabPages(2).Enabled = False
                Cartella.SelectedIndex = 2
                Cartella.TabPages(3).Enabled = False
                Cartella.SelectedIndex = 3
                Cartella.TabPages(4).Enabled = False
                Cartella.SelectedIndex = 4

                ' Campi relativi a registro di carico/scarico
                cmbTipoProduttore.Visible = IIf(Index <> 0, False, True)
                lblTipoProduttore.Visible = cmbTipoProduttore.Visible
                ' End -- Campi relativi a registro di carico/scarico

                ' Campi relativi a gestione albo
                txtAlboTrasporto.Enabled = (Index >= 1 And Index <= 5)
                txtAlboTrasporto.BackColor = ColorTranslator.FromOle(IIf(Index >= 1 And Index <= 5, &HFFFFFF, &HC0C0C0))
                ' End -- Campi relativi a gestione albo

                If Index = 0 Or Index = 5 Then
                    Cartella.SelectedIndex = 0
                Else
                    Cartella.TabPages(Index).Enabled = True
                    Cartella.SelectedIndex = Index
                End If
            End If
        End If
    End Sub
    Private Sub txtAlboTrasporto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlboTrasporto.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same filter arguments as Telefono.
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtEmail_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' The second argument is 0 here, unlike in the Telefono and txtAlboTrasporto filters.
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, 0, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub UnitàLocali_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Cleared only once the form is shown, so events raised while values load do not run the
        ' handlers.
        IsInitializing = False
        ' Applies the loaded Temporaneo state once, now that handlers are active.
        Call Temporaneo_CheckStateChanged(sender, e)
    End Sub

    Private Sub Cartella_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Cartella.DrawItem
        Dim tp As TabPage = Cartella.TabPages(e.Index)
        ' Disabled pages are drawn in GrayText whatever their ForeColor is.
        If Not tp.Enabled Then
            Using brushColor As SolidBrush = New SolidBrush(SystemColors.GrayText)
                e.Graphics.DrawString(tp.Text, tp.Font, brushColor, e.Bounds)
            End Using
        Else
            Using brushColor As SolidBrush = New SolidBrush(tp.ForeColor)
                e.Graphics.DrawString(tp.Text, tp.Font, brushColor, e.Bounds)
            End Using

            ' set the visibility of the "grpImpianto" control depending on the actual tab index
            Select Case e.Index
                Case 0, 1
                    grpImpianto.Visible = False

                Case 2, 3, 4
                    grpImpianto.Visible = True
                    grpImpianto.BringToFront()

                    ' This is the same light yellow that SetMandatoryFields uses for mandatory
                    ' fields.
                    If m_AziendaIsMudEnabled Then
                        Me.cmbTipologiaImpianto.BackColor = Color.FromArgb(255, 255, 128)
                        Me.txtCapacitaMax.BackColor = Color.FromArgb(255, 255, 128)
                        Me.txtCapacitaMaxRifNonPericolosi.BackColor = Color.FromArgb(255, 255, 128)
                        Me.txtCapacitaMaxRifPericolosi.BackColor = Color.FromArgb(255, 255, 128)
                    End If

                Case Else
            End Select

        End If
    End Sub

    Private Sub Cartella_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles Cartella.Selecting
        ' Cancels any switch to a disabled page.
        If Not Cartella.TabPages(e.TabPageIndex).Enabled Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Columns added by name only are String columns, so SelectedValue is a String, and
    ''' cmbTipologiaImpianto_SelectedValueChanged relies on that. An exception is shown in a message
    ''' and leaves the combo without a data source.
    ''' </summary>
    Private Sub LoadTipiImpianto()
        ' Stays Nothing if EseguiQuery throws; the Finally block checks for that.
        Dim rst As DAO.Recordset
        Try
            Dim sqlCmd As String = "SELECT ID, Descrizione FROM TipologiaImpianto"
            rst = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlCmd, 0)
            Dim ImpiantiDataTable As New DataTable("TipologiaImpianto")
            ImpiantiDataTable.Columns.Add("ID")
            ImpiantiDataTable.Columns.Add("Descrizione")
            ' Copies every row until EOF. An empty table leaves the combo without items.
            Do Until rst.EOF
                ImpiantiDataTable.Rows.Add(New Object() {rst("ID").Value, rst("Descrizione").Value})
                rst.MoveNext()
            Loop
            Me.cmbTipologiaImpianto.DataSource = ImpiantiDataTable
            Me.cmbTipologiaImpianto.DisplayMember = "Descrizione"
            Me.cmbTipologiaImpianto.ValueMember = "ID"

            ' Need to refresh the control
            Me.cmbTipologiaImpianto.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If rst IsNot Nothing Then rst.Close()
            rst = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as LoadTipiImpianto: string-typed ID values and errors shown in a message.
    ''' </summary>
    Private Sub LoadTipiProduttore()
        Dim rst As DAO.Recordset
        Try
            Dim sqlCmd As String = "SELECT ID, Descrizione FROM TipologiaProduttore"
            rst = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sqlCmd, 0)
            Dim ProduttoreDataTable As New DataTable("TipologiaProduttore")
            ProduttoreDataTable.Columns.Add("ID")
            ProduttoreDataTable.Columns.Add("Descrizione")
            Do Until rst.EOF
                ProduttoreDataTable.Rows.Add(New Object() {rst("ID").Value, rst("Descrizione").Value})
                rst.MoveNext()
            Loop
            Me.cmbTipoProduttore.DataSource = ProduttoreDataTable
            Me.cmbTipoProduttore.DisplayMember = "Descrizione"
            Me.cmbTipoProduttore.ValueMember = "ID"

            ' Need to refresh the control
            Me.cmbTipoProduttore.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If rst IsNot Nothing Then rst.Close()
            rst = Nothing
        End Try
    End Sub

    Private Sub Nazione_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nazione.LostFocus
        SetMandatoryFields()
    End Sub
    Private Sub SetMandatoryFields()
        ' Campi relativi alle Unità Locali ...
        If Nazione.Text.ToUpper <> "ITALIA" Then
            ' Foreign countries overwrite any ISTAT code with "999999".
            IstatComune.Text = "999999" 'PER LO STATO ESTERO
            Cap.BackColor = SystemColors.Window
            Provincia.BackColor = SystemColors.Window
            Exit Sub
        Else
            Cap.BackColor = Color.FromArgb(255, 255, 128)
            Provincia.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub

    ' Campi relativi a Catasto Rifiuti
    Private Sub chkStampaRegistro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStampaRegistro.CheckedChanged
        ' Only the enabled state follows the check box; the reminder's own checked value is kept.
        chkRemindStampaRegistro.Enabled = chkStampaRegistro.Checked
    End Sub

    Private Sub cmbTipologiaImpianto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologiaImpianto.SelectedIndexChanged

    End Sub

    Private Sub cmbTipologiaImpianto_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologiaImpianto.SelectedValueChanged
        ' A value that is not a String, as happens during binding before ValueMember is set,
        ' changes nothing.
        If TypeOf Me.cmbTipologiaImpianto.SelectedValue Is String Then
            ' Late-bound comparison: "1" is converted and equals 1, so "1" gets the mc/a labels
            ' and any other ID such as "2" gets the t/a labels.
            If Me.cmbTipologiaImpianto.SelectedValue = 1 Then
                Me.lblCapacitaMax.Text = "Capacità max (mc/a)"
                Me.lblCapacitaRifPericolosi.Text = "Rif Peric (mc/a)"
                Me.lblCapacitaRifNonPericolosi.Text = "Rif Non Peric (mc/a)"
            Else
                Me.lblCapacitaMax.Text = "Capacità max (t/a)"
                Me.lblCapacitaRifPericolosi.Text = "Rif Peric (t/a)"
                Me.lblCapacitaRifNonPericolosi.Text = "Rif Non Peric (t/a)"
            End If
        End If

    End Sub

    Private Sub cmdContatti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContatti.Click
        Dim frmCont As New FormPersoneDaContattare
        ' Created on first use from SavPosizione and handed to the dialog as the same object, so
        ' edits made there stay on Me.currentUL.
        If Me.currentUL Is Nothing Then
            Me.currentUL = New UnitàLocale(Me.SavPosizione)
        End If
        frmCont.currentUL = Me.currentUL
        frmCont.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmCont.Dispose()

    End Sub

End Class
