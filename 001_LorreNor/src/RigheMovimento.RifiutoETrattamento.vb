Imports LorreNor.VariabiliCostanti
Imports System.Windows.Forms
Imports System.Drawing.Font
Imports System.Drawing
Imports LorreNor.ClassiPericoloHelper
Imports LorreNor.ClassiPericoloHelper.ClassePericolo


Partial Public Class RigheMovimento
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

#Region " Campi Privati "
#End Region

#Region "Gestione eventi controlli"

    ''' <summary>
    ''' Fills the detail fields from the waste picked in the combo. The combo index is used directly
    ''' as the position in ListaRifiuti, so both must hold the same items in the same order, as
    ''' CaricaComboRifiuti builds them. When the selection is cleared (-1), the handler exits and
    ''' leaves every field unchanged.
    ''' </summary>
    Private Sub Rifiuto_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Rifiuto.SelectedIndexChanged
        'cerco il riferimento in base al codice selezionato
        Dim x As Short

        Dim mRifiuto As New Rifiuto
        If Rifiuto.SelectedIndex = -1 Then Exit Sub

        mRifiuto = ListaRifiuti(Rifiuto.SelectedIndex)

        ' RifiutoMovimento keeps the reference of the waste; DataFormulario_ValueChanged reuses it
        ' to rebuild the authorizations when the date changes.
        RifiutoMovimento = mRifiuto.Riferimento

        UnitàMisura(0).Text = mRifiuto.SiglaUnitàMisura(mRifiuto.UnitàMisura)
        ' The quantity is reset to zero and then passed through the same validation used for typed
        ' input, so values derived from the quantity are recomputed for the new waste.
        Quantità(0).Text = "0"
        Quantità_Validating(Quantità(0), New System.ComponentModel.CancelEventArgs(False))
        NumeroColli.Text = "0"

        ' The selection is cleared first so that, if no item text equals the waste's physical
        ' state, the combo ends with no selection instead of keeping the previous waste's value.
        StatoFisico.SelectedIndex = -1
        For x = 0 To StatoFisico.Items.Count - 1 'carica il campo stato fisico
            ' Matching is an exact string comparison on the item text, so a difference in case or
            ' spacing leaves no item selected.
            If mRifiuto.StatoFisico = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(StatoFisico, x) Then
                StatoFisico.SelectedIndex = x
                Exit For
            End If
        Next x

        ClassePericolo.Text = mRifiuto.ClassePericolo

        PopulateCheckedListBox(chkClassePericolo, mRifiuto.ClassePericolo)
        ' The checked list gets a highlight colour when the waste has a hazard class string and a
        ' white background when that string is empty.
        chkClassePericolo.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(mRifiuto.ClassePericolo <> "", 8454143, ColorTranslator.ToOle(Color.White)))

        'Qui dovrei caricare le autorizzazione  per il traspotro  e la destinazione
        LoadDatiAutorizzazioni(mRifiuto)

        mRifiuto = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds the transport and destination authorization combos for one waste. An authorization
    ''' is kept when its hazardous flag equals the waste's, or when the waste is not hazardous and
    ''' the authorization is mixed. It must also be valid on the form date. While inserting, expired
    ''' ones are dropped; otherwise they stay listed and ItemCustomRender draws them grey. Example:
    ''' a non-hazardous waste with a hazardous mixed authorization is kept through the second
    ''' branch, while a hazardous waste with a non-hazardous authorization is dropped.
    ''' </summary>
    Private Sub LoadDatiAutorizzazioni(DatiRifiuto As Rifiuto)

        Dim uloc As New UnitàLocale
        Dim Autorizzazione As New Autorizzazione


        ' The same UnitàLocale object is read for the transport unit here and later reassigned to
        ' the destination unit, after the transport list is complete.
        uloc.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(1)

        'Carica Autorizzazioni del Trasporto -----------------------------------------------------------------
        cboAutTras.Items.Clear()
        ' ItemCustomRender reads the property named by DisplayMember through reflection, so this
        ' name must match a public property of Autorizzazione.
        cboAutTras.DisplayMember = "DisplayName"
        cboAutTras.ValueMember = "NumeroAutorizzazione"

        For Each Autorizzazione In uloc.AutorizzazioniTrasporto

            If ((DatiRifiuto.IsPericoloso = Autorizzazione.RifiutoPericoloso) Or
                ((Not DatiRifiuto.IsPericoloso) And (Autorizzazione.IsAutMista))) And
               (Autorizzazione.IsValidAllaData(DataFormulario.Value)) And
               ((Inserimento And Not Autorizzazione.IsScaduta) Or (Not Inserimento)) _
            Then
                cboAutTras.Items.Add(Autorizzazione)
            End If

        Next
        ' A blank Autorizzazione at index 0 lets the user choose no authorization;
        ' ItemCustomRender draws that index as empty text.
        cboAutTras.Items.Insert(0, New Autorizzazione) 'inserisce una autorizzazine vuota 

        cboAutTras.SelectedIndex = -1

        ' A count of 2 means the blank entry plus exactly one real authorization, which is then
        ' preselected. With a blank and two real ones, nothing is preselected.
        If cboAutTras.Items.Count = 2 Then
            cboAutTras.SelectedIndex = 1
            cboAutTras.Refresh()
        End If
        'Finisce li caricamento delle autorizzazioni di trasporto
        '----------------------------------------------------------------------------------------------------


        'Carica e Deposito preliminare ----------------------------------------------------------------------
        uloc.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(2)


        ' The destination combo merges disposal, storage and treatment authorizations of the
        ' second unit, each filtered by the same rule as the transport list.
        cboAutDest.Items.Clear()
        cboAutDest.DisplayMember = "DisplayName"
        cboAutDest.ValueMember = "NumeroAutorizzazione"

        For Each Autorizzazione In uloc.AutorizzazioniSmaltimento

            If ((DatiRifiuto.IsPericoloso = Autorizzazione.RifiutoPericoloso) Or
                ((Not DatiRifiuto.IsPericoloso) And (Autorizzazione.IsAutMista))) And
               (Autorizzazione.IsValidAllaData(DataFormulario.Value)) And
               ((Inserimento And Not Autorizzazione.IsScaduta) Or (Not Inserimento)) _
            Then
                cboAutDest.Items.Add(Autorizzazione)
            End If
        Next


        For Each Autorizzazione In uloc.AutorizzazioniStoccaggio

            If ((DatiRifiuto.IsPericoloso = Autorizzazione.RifiutoPericoloso) Or
                ((Not DatiRifiuto.IsPericoloso) And (Autorizzazione.IsAutMista))) And
               (Autorizzazione.IsValidAllaData(DataFormulario.Value)) And
               ((Inserimento And Not Autorizzazione.IsScaduta) Or (Not Inserimento)) _
            Then
                cboAutDest.Items.Add(Autorizzazione)

            End If
        Next

        For Each Autorizzazione In uloc.AutorizzazioniTrattamento

            If ((DatiRifiuto.IsPericoloso = Autorizzazione.RifiutoPericoloso) Or
                ((Not DatiRifiuto.IsPericoloso) And (Autorizzazione.IsAutMista))) And
               (Autorizzazione.IsValidAllaData(DataFormulario.Value)) And
               ((Inserimento And Not Autorizzazione.IsScaduta) Or (Not Inserimento)) _
            Then
                cboAutDest.Items.Add(Autorizzazione)

            End If
        Next

        ' The blank entry is inserted after all three loops, so it sits at index 0 however many
        ' items were added.
        cboAutDest.Items.Insert(0, New Autorizzazione) 'inserisce una autorizzazine vuota 
        cboAutDest.SelectedIndex = -1

        If cboAutDest.Items.Count = 2 Then
            cboAutDest.SelectedIndex = 1
            cboAutDest.Refresh()
        End If


    End Sub

#Region "Gestione tipo Trattamento"
    ''' <summary>
    ''' Acts only when the sender becomes checked. Clearing CodiceRecupero raises its
    ''' SelectedIndexChanged with no selected item, so ToggleMovimentoInterno receives an empty code
    ''' and disables the internal-movement box.
    ''' </summary>
    Private Sub Smaltimento_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Smaltimento.CheckedChanged
        If eventSender.Checked Then
            If Smaltimento.Checked Then
                CodiceSmaltimento.Enabled = True
                CodiceRecupero.SelectedIndex = -1
                CodiceRecupero.Enabled = False

            End If
        End If
    End Sub
    ''' <summary>
    ''' The Delete key unchecks disposal and clears its code. Setting SelectedIndex to -1 raises
    ''' CodiceSmaltimento_SelectedIndexChanged, which disables the internal-movement box.
    ''' </summary>
    Private Sub Smaltimento_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Smaltimento.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            Smaltimento.Checked = False

            Me.CodiceSmaltimento.Enabled = False
            Me.CodiceSmaltimento.SelectedIndex = -1
        End If
    End Sub



#End Region

    Private Sub cmdPrintDDM_Click(sender As Object, e As EventArgs) Handles StampaDDMTsmi.Click
        Dim Print As New StampaDDM(Me)
        Print.Print()
    End Sub


#Region "impostazione movimento interno"

    ''' <summary>
    ''' verifica e imposta se il movimento è interno
    ''' </summary>
    Private Sub ToggleMovimentoInterno(value As String)

        value = value.ToUpper
        ' Only the codes R13 and D15, compared after upper-casing, enable the box; any other code,
        ' including an empty one, disables it. Only Enabled is set, so the Checked state stays as
        ' it was.
        chkIsMovimentoInterno.Enabled = value = "R13" Or value = "D15"

    End Sub


    Private Sub CodiceRecupero_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodiceRecupero.SelectedIndexChanged
        Try
            Dim codice As String = String.Empty
            ' The code is the first three characters of the item text, trimmed: "R13 - ..." gives
            ' "R13" and "R1 - ..." gives "R1". Text shorter than three characters makes Substring
            ' throw, and the empty Catch then leaves both the box and the tooltip unchanged.
            If CodiceRecupero.SelectedItem IsNot Nothing Then codice = CodiceRecupero.SelectedItem.Substring(0, 3).Trim
            ToggleMovimentoInterno(codice)
            SetComboToolTip(CodiceRecupero)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CodiceSmaltimento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodiceSmaltimento.SelectedIndexChanged
        Try
            Dim codice As String = String.Empty
            If CodiceSmaltimento.SelectedItem IsNot Nothing Then codice = CodiceSmaltimento.SelectedItem.Substring(0, 3).Trim
            ToggleMovimentoInterno(codice)
            SetComboToolTip(CodiceSmaltimento)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkIsMovimentoInterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkIsMovimentoInterno.CheckedChanged
    End Sub

#End Region

    ''' <summary>
    ''' Opens the picker of loading movements for the selected waste and copies back the chosen
    ''' quantity. If no waste is selected, focus moves to the waste combo instead. The dialog is
    ''' kept in mSelectMovimenti and reused across clicks. It is recreated only when that field is
    ''' empty or holds the wrong form type for the movement: internal movements use
    ''' SelectMovimentiCaricoForm, all others the generic form.
    ''' </summary>
    Private Sub cmdSelectMovimentiCarico_Click(sender As Object, e As System.EventArgs) Handles cmdSelectMovimentiCarico.Click
        If Rifiuto.SelectedItem Is Nothing Then
            Rifiuto.Focus()
            Exit Sub
        End If

        If DatiMovimento.IsMovimentoInterno Then
            ' Or evaluates both operands, but TypeOf on Nothing simply returns False, so this test
            ' raises no error when the field is empty.
            If mSelectMovimenti Is Nothing Or Not TypeOf mSelectMovimenti Is SelectMovimentiCaricoForm Then
                mSelectMovimenti = New SelectMovimentiCaricoForm()
            End If
        Else
            If mSelectMovimenti Is Nothing Or Not TypeOf mSelectMovimenti Is SelectMovimentiCaricoGenericForm Then
                mSelectMovimenti = New SelectMovimentiCaricoGenericForm()

            End If
        End If


        ' The operation type is chosen in priority order: recovery, then disposal, then a
        ' production movement. If none applies, a message is shown and the dialog is not opened.
        If Recupero.Checked Then
            mSelectMovimenti.TipoOperazione = SelectMovimentiCaricoForm.TipoTrattamento.Recupero
        ElseIf Smaltimento.Checked Then
            mSelectMovimenti.TipoOperazione = SelectMovimentiCaricoForm.TipoTrattamento.Smaltimento
        ElseIf TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaProduzione Then
            mSelectMovimenti.TipoOperazione = SelectMovimentiCaricoForm.TipoTrattamento.Produzione
        Else
            MessageBox.Show("Specificare se Recupero o Smaltimento")
            Exit Sub
        End If

        mSelectMovimenti.RifUnitaLocale = UnitàLocaleMovimento(0)
        mSelectMovimenti.idRifiuto = Rifiuto.SelectedItem.Key
        mSelectMovimenti.DataMovimento = CDate(mDataForm)


        ' The current row is passed only when rows exist and SavPosizione is greater than zero, so
        ' position 0 is never handed to the dialog.
        If ListaRigheMovimento.Count > 0 And SavPosizione > 0 Then
            mSelectMovimenti.DatiRiga = ListaRigheMovimento(SavPosizione)
        End If

        If mSelectMovimenti.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' When the dialog asks to use the stock on hand, the quantity field is enabled for
            ' manual entry. Otherwise the returned quantity is copied in and validated like typed
            ' input.
            If mSelectMovimenti.chkUseGiacenza.Checked Then

                _Quantità_0.Enabled = True
                _Quantità_0.Focus()

            Else
                _Quantità_0.Text = mSelectMovimenti.Quantita
                Quantità_Validating(Quantità(0), New System.ComponentModel.CancelEventArgs(False))

            End If

        End If

    End Sub

    Private Sub StampaFacsimileFormularioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaFacsimileFormularioTsmi.Click
        Dim Print As New StampaFormulario
        Print.RigheMov = Me
        Print.StampaFacSimile()
    End Sub


    ''' <summary>
    ''' Clicking the main part of the split button opens the same drop-down as its arrow.
    ''' </summary>
    Private Sub tsPrintSplit_ButtonClick(sender As Object, e As EventArgs) Handles tsPrintSplit.ButtonClick
        tsPrintSplit.ShowDropDown()
    End Sub

    Private Sub Copia4_CheckedChanged(sender As Object, e As EventArgs)
        If Copia4.Checked Then
            PesoVerificaDestino.BackColor = Color.FromArgb(255, 255, 128)
        Else

            PesoVerificaDestino.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub



    ''' <summary>
    ''' One ToolTip is created on first use and shared by every combo passed to SetComboToolTip.
    ''' </summary>
    Private mTipCombo As ToolTip

    ''' <summary>
    ''' Sets the combo's tooltip to its current text, shown for 3000 ms, with no delay before it
    ''' reappears.
    ''' </summary>
    Private Sub SetComboToolTip(ByRef combo As ComboBox)

        If mTipCombo Is Nothing Then mTipCombo = New ToolTip
        Dim tip = mTipCombo
        tip.AutoPopDelay = 3000
        tip.ReshowDelay = 0
        tip.SetToolTip(combo, combo.Text)


    End Sub


    Private Sub CodiceBasilea_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CodiceBasilea.SelectedIndexChanged
        SetComboToolTip(CodiceBasilea)
    End Sub

    Private Sub CodiceCEE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CodiceCEE.SelectedIndexChanged
        SetComboToolTip(CodiceCEE)

    End Sub

    ''' <summary>
    ''' Authorization validity depends on DataFormulario, so both lists are rebuilt whenever a waste
    ''' reference is set (greater than zero). The Rifiuto is created from that reference rather than
    ''' read from the combo.
    ''' </summary>
    Private Sub DataFormulario_ValueChanged(sender As Object, e As EventArgs) Handles DataFormulario.ValueChanged
        If RifiutoMovimento > 0 Then
            Me.LoadDatiAutorizzazioni(New Rifiuto(CInt(RifiutoMovimento)))
        End If
    End Sub


    ''' <summary>
    ''' Both authorization combos share ItemCustomRender. DrawItem is raised only when the combo's
    ''' DrawMode is an owner-draw mode.
    ''' </summary>
    Private Sub cboAutDest_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboAutDest.DrawItem
        Me.ItemCustomRender(sender, e)
    End Sub

    Private Sub cboAutTras_DrawItem(sender As Object, e As DrawItemEventArgs) Handles cboAutTras.DrawItem
        ItemCustomRender(sender, e)

    End Sub

    ''' <summary>
    ''' Draws one authorization item. Expired items get a light grey background and others a
    ''' transparent one. A selected item uses the system highlight colours. Index 0 (the blank
    ''' entry) and -1 draw empty text. Each brush created here is collected in pennelli and disposed
    ''' at the end. SystemBrushes are never added to that list, since they are shared.
    ''' </summary>
    Private Sub ItemCustomRender(sender As Object, e As DrawItemEventArgs)
        Dim cbo As ComboBox

        cbo = CType(sender, ComboBox)

        Dim brushText = New SolidBrush(cbo.ForeColor)
        Dim brushBack = New SolidBrush(cbo.BackColor)
        Dim pennelli As New List(Of Brush) From {brushText, brushBack}

        ' The default background is painted only while the combo has a selection.
        If cbo.SelectedIndex <> -1 Then
            e.DrawBackground()

        End If

        ' This skips both the blank entry at index 0 and -1, where there is no item to cast.
        If e.Index > 0 Then

            Dim aut = CType(cbo.Items(e.Index), Autorizzazione)

            If aut.IsScaduta Then
                brushBack = New SolidBrush(Color.LightGray)
            Else
                brushBack = New SolidBrush(Color.Transparent)
            End If
            pennelli.Add(brushBack)

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                brushText = SystemBrushes.HighlightText
                brushBack = SystemBrushes.Highlight
            Else
                brushText = New SolidBrush(cbo.ForeColor)
                pennelli.Add(brushText)
            End If

            With e

                .Graphics.FillRectangle(brushBack, .Bounds)

                'get the text to be displayed for the item

                .Graphics.DrawString(aut.GetType.GetProperty(cbo.DisplayMember).GetValue(aut, Nothing),
                                     cbo.Font,
                                     brushText,
                                     New System.Drawing.Point(.Bounds.X, .Bounds.Y))
            End With
        Else

            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                brushText = SystemBrushes.HighlightText
                brushBack = SystemBrushes.Highlight
            Else
                brushText = New SolidBrush(cbo.ForeColor)
                pennelli.Add(brushText)
            End If
            e.Graphics.FillRectangle(brushBack, e.Bounds)

            With e
                .Graphics.DrawString(String.Empty, cbo.Font, brushText,
                                     New System.Drawing.Point(.Bounds.X, .Bounds.Y))
            End With

        End If
        ' Only the brushes created in this call are disposed.
        For Each pennello In pennelli
            pennello.Dispose()
        Next
    End Sub
#End Region

#Region "Filtro Rifiuto"
    Private Sub cmdSetFiltroRifiuto_Click(sender As Object, e As EventArgs) Handles cmdSetFiltroRifiuto.Click
        SetFiltroRifiuti()
    End Sub
    Private Sub cmdClearFiltroRifiuto_Click(sender As Object, e As EventArgs) Handles cmdClearFiltroRifiuto.Click
        ClearFiltroRifiuti()
    End Sub

#Region "Metodi per applicare filtro sui rifiuti"

    ''' <summary>
    ''' Filters the waste list by a substring of the description. An empty filter exits and keeps
    ''' the current list. The same happens when the text contains any of the words SELECT, DELETE,
    ''' JOIN, WHERE or FROM; this check is case-sensitive. Example: typing olio builds WHERE
    ''' RIFIUTI.DESCRIZIONE LIKE "*olio*".
    ''' </summary>
    Private Sub SetFiltroRifiuti()

        If String.IsNullOrEmpty(txtFiltroRifiuto.Text) Then Exit Sub

        If txtFiltroRifiuto.Text.Contains("SELECT") Or
           txtFiltroRifiuto.Text.Contains("DELETE") Or
           txtFiltroRifiuto.Text.Contains("JOIN") Or
           txtFiltroRifiuto.Text.Contains("WHERE") Or
           txtFiltroRifiuto.Text.Contains("FROM") Then Exit Sub

        ' Quotes are doubled so they stay inside the quoted pattern; for example a"b becomes a""b.
        Dim filtro = txtFiltroRifiuto.Text.Replace("""", """""")
        Dim condizione = $"WHERE RIFIUTI.DESCRIZIONE LIKE ""*{filtro}*"""
        CaricaComboRifiuti(FunzioniArchivi.ListaRifiuti(condizione).Values.ToList)
    End Sub

    ''' <summary>
    ''' Empties the filter text and reloads the unfiltered list.
    ''' </summary>
    Private Sub ClearFiltroRifiuti()

        txtFiltroRifiuto.Text = String.Empty
        CaricaComboRifiuti(FunzioniArchivi.ListaRifiuti().Values.ToList)
    End Sub

    ''' <summary>
    ''' Replaces ListaRifiuti and rebuilds the combo in the same order, which keeps the index lookup
    ''' in Rifiuto_SelectedIndexChanged aligned. Each item is a pair of the waste reference and
    ''' "code - description". cmdSelectMovimentiCarico_Click reads the Key as idRifiuto.
    ''' </summary>
    Private Sub CaricaComboRifiuti(ByVal lista As List(Of Rifiuto))
        Me.ListaRifiuti = lista
        Me.Rifiuto.ValueMember = "Key"
        Me.Rifiuto.DisplayMember = "Value"
        Rifiuto.Items.Clear()
        Dim riga As KeyValuePair(Of Integer, String)
        For Each Rifiuto As Rifiuto In lista
            riga = New KeyValuePair(Of Integer, String)(CInt(Rifiuto.Riferimento), Rifiuto.CodiceAsterisco & " - " & Rifiuto.Descrizione)


            Me.Rifiuto.Items.Add(riga)

        Next

    End Sub

#End Region

    Private Sub txtFiltroRifiuto_Leave(sender As Object, e As EventArgs) Handles txtFiltroRifiuto.Leave
        'effettua la ricerca
        Me.Rifiuto.Items.Clear()
        SetFiltroRifiuti()
        ' When the filter was skipped because the text was empty or held a blocked word,
        ' ListaRifiuti is unchanged and is reloaded here. When the filter found no match,
        ' ListaRifiuti is already an empty list, so the combo stays empty.
        If Me.Rifiuto.Items.Count = 0 AndAlso Me.ListaRifiuti IsNot Nothing Then CaricaComboRifiuti(Me.ListaRifiuti)
        Me.Rifiuto.Enabled = True

        Me.Rifiuto.Text = String.Empty
        ' Selecting the first item raises Rifiuto_SelectedIndexChanged, which fills the details
        ' and authorizations for that waste.
        If Me.Rifiuto.Items.Count > 0 Then
            Me.Rifiuto.SelectedIndex = 0
        Else
            Me.Rifiuto.SelectedIndex = -1
        End If
        Me.Rifiuto.Focus()


    End Sub

    ''' <summary>
    ''' The waste combo stays disabled while the filter box has focus and is re-enabled when focus
    ''' leaves it.
    ''' </summary>
    Private Sub txtFiltroRifiuto_Enter(sender As Object, e As EventArgs) Handles txtFiltroRifiuto.Enter
        Me.Rifiuto.Enabled = False
        Me.Rifiuto.SelectionLength = 0
    End Sub
#End Region


End Class
