' Handles the main form's toolbar buttons and several menu commands, and compacts the database
' file. BarraPulsanti_Click branches on the name of the clicked toolbar item. New opens a modal
' editor chosen by the selected tree node, then rebuilds the list through PreparaElenco or
' DatiMovimenti. Find shows a filter dialog, keeps the resulting filter strings in form-level
' fields, and reloads the view by calling Struttura_NodeClick directly. Contract, offer and
' invoice commands run only when IsLoadedPlugin reports the named plugin as loaded; otherwise they
' call NotifyFunctionNotEnabled.
Imports System.Data.Odbc
Imports System.Reflection
Imports LorreNor.Enumerations
Imports AmbienteLicence
Imports LorreNor.PluginInterfaces
Imports dv.Plugin.Connector

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form
    Implements dv.Plugin.Connector.IPluginContext

    'Identificativi di vario tipo
    Const DIC_GESTIONE_DDT As String = "DDT"

    ''' <summary>
    ''' One handler serves seven buttons and tells them apart by the control's Name string, so a
    ''' renamed button would match no branch and do nothing.
    ''' </summary>
    Private Sub BarraPulsanti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBNuovo.Click, _
                TSBModifica.Click, TSBElimina.Click, TSBEsci.Click, TSBFattura.Click, TSBCopia.Click, TSBTrova.Click
        Dim TSBTaskUtilizzato As System.Windows.Forms.ToolStripItem
        Dim Apri As Aziende
        Dim Apri2 As Rifiuti
        Dim ApriM As Movimenti
        Dim ApriC As Contratti
        Dim ApriAtt As Attrezzature
        Dim ApriMater As Materiali
        Dim ApriMag As Magazzino
        Dim ApriCal As Calendario
        Dim Filtro As System.Windows.Forms.ToolStripComboBox
        Dim FiltroMov As frmRicercaMov
        Dim FiltroRif As LorreNor.RicercaRifiuti
        Dim frmEditEOW As EditEOWForm

        ' The cast requires every wired sender to be a ToolStripItem.
        TSBTaskUtilizzato = CType(sender, System.Windows.Forms.ToolStripItem)
        Select Case TSBTaskUtilizzato.Name
            Case "TSBNuovo"
                'Nuovo
                Select Case Struttura.SelectedNode.Name
                    Case Is = MenuPrincipale.DicListaAziente
                        'Nuova Azienda
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        Apri = New Aziende
                        Apri.ShowDialog(Me)
                        ' After the modal dialog closes, the list for the same node key is rebuilt
                        ' so that a record saved in the editor appears.
                        PreparaElenco(MenuPrincipale.DicListaAziente)
                    Case Is = MenuPrincipale.DicListaRifiuti
                        'Nuovo rifiuto
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        Apri2 = New Rifiuti
                        Apri2.ShowDialog(Me)
                        PreparaElenco(MenuPrincipale.DicListaRifiuti)
                    ' Every movement type uses the same Movimenti editor, and the refresh goes
                    ' through DatiMovimenti with the currently selected movement type rather than
                    ' through PreparaElenco.
                    Case Is = MenuPrincipale.DicProduzione, MenuPrincipale.DicCarico, MenuPrincipale.DicScarico, MenuPrincipale.DicTrasporto, MenuPrincipale.DicTrasferimento, MenuPrincipale.DicTrattamento, MenuPrincipale.DicIntermediazione
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        ApriM = New Movimenti
                        ApriM.ShowDialog(Me)
                        DatiMovimenti(VariabiliCostanti.TipoMovSelezionato)
                    Case Is = MenuPrincipale.DicListaContratti
                        ' The contracts editor opens only while the named plugin is loaded.
                        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                            'Nuovo contratto
                            VariabiliCostanti.Sistema.ScambioDati = ""
                            ApriC = New Contratti
                            ApriC.ShowDialog(Me)
                            PreparaElenco(MenuPrincipale.DicListaContratti)
                        Else
                            NotifyFunctionNotEnabled()
                        End If
                    Case Is = MenuPrincipale.DIC_LISTA_OFFERTE
                        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                            VariabiliCostanti.Sistema.ScambioDati = ""
                            ApriC = New Contratti
                            ' Offers reuse the Contratti form; GestisciOfferte must be set before
                            ' ShowDialog.
                            ApriC.GestisciOfferte = True
                            ApriC.ShowDialog(Me)
                            PreparaElenco(MenuPrincipale.DIC_LISTA_OFFERTE)
                        Else
                            NotifyFunctionNotEnabled()
                        End If
                    Case Is = MenuPrincipale.DicListaAttrezzature
                        'Nuovo attrezzature
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        ApriAtt = New Attrezzature
                        ApriAtt.ShowDialog(Me)
                        PreparaElenco(MenuPrincipale.DicListaAttrezzature)
                    Case Is = MenuPrincipale.DicListaAnagMateriali
                        'Nuovo materiali
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        ApriMater = New Materiali
                        ApriMater.ShowDialog(Me)
                        PreparaElenco(MenuPrincipale.DicListaAnagMateriali)
                    Case Is = MenuPrincipale.DicListaMovMagazzino
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        ApriMag = New Magazzino
                        ApriMag.ShowDialog(Me)
                        PreparaElenco(MenuPrincipale.DicListaMovMagazzino)
                    Case Is = MenuPrincipale.DIC_MAG_EOW
                        ' Unlike the other editors, this form opens without an owner and without
                        ' clearing ScambioDati first.
                        frmEditEOW = New EditEOWForm
                        frmEditEOW.StartPosition = FormStartPosition.CenterParent
                        frmEditEOW.ShowDialog()
                        PreparaElenco(DIC_MAG_EOW)
                    ' These keys are matched on purpose, so New does nothing here and does not
                    ' fall through to the beep.
                    Case Is = MenuPrincipale.DIC_MOV_MAG, MenuPrincipale.DIC_GESTIONE_DDT
                    Case Is = MenuPrincipale.DicListaCalendario
                        VariabiliCostanti.Sistema.ScambioDati = ""
                        ApriCal = New Calendario
                        ApriCal.ShowDialog(Me)
                        PreparaElenco(MenuPrincipale.DicListaCalendario)
                    Case Else
                        ' Any node without an editor only produces an audible beep.
                        Beep()
                End Select
            Case "TSBModifica"
                ' Edit needs at least one selected item, but it acts on the focused item, which is
                ' not always the selected one.
                If Me.Elenco.Items.Count > 0 AndAlso Me.Elenco.SelectedItems.Count > 0 Then
                    PreparaElenco(Me.Elenco.FocusedItem.Name)
                End If
            Case "TSBElimina"
                ' Delete also checks that an item has focus before passing its Name to
                ' CancellaDati.
                If Me.Elenco.Items.Count > 0 AndAlso Me.Elenco.SelectedItems.Count > 0 _
                    AndAlso Me.Elenco.FocusedItem IsNot Nothing Then
                    CancellaDati(Me.Elenco.FocusedItem.Name)
                End If
            Case "TSBCopia"
                'Valido solo in alcuni settori come elenco rifiuti e lista contratti
                VariabiliCostanti.Sistema.EsportaElenco(Me.Elenco)
            Case "TSBTrova"
                ' Find branches on currentAlias, not on the selected tree node.
                Select Case currentAlias
                    Case MenuPrincipale.DicProduzione, MenuPrincipale.DicCarico, MenuPrincipale.DicScarico, _
                        MenuPrincipale.DicTrasporto, MenuPrincipale.DicIntermediazione, _
                        MenuPrincipale.Dic4Copia, MenuPrincipale.Dic4CopiaExpiring, MenuPrincipale.Dic4CopiaT, _
                        MenuPrincipale.Dic4CopiaTExpiring, MenuPrincipale.DicTrasferimento, MenuPrincipale.DicTrattamento
                        Filtro = CType(Me.BarraPulsanti.Items("TSCFiltro"), System.Windows.Forms.ToolStripComboBox)
                        FiltroMov = New frmRicercaMov
                        ' Both filter properties are emptied so the dialog starts without
                        ' criteria.
                        FiltroMov.Filtro = ""
                        FiltroMov.FiltroDet = ""
                        If FiltroMov.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            ' The filters are kept in form fields, and the synthetic click (no
                            ' button, zero clicks, position 0,0) reloads the current node so the
                            ' filters take effect.
                            SqlFiltroMov = FiltroMov.Filtro
                            SqlFiltroDet = FiltroMov.FiltroDet
                            Struttura_NodeClick(Struttura, New System.Windows.Forms.TreeNodeMouseClickEventArgs(Struttura.SelectedNode, Nothing, 0, 0, 0))
                            ' The combo index is changed only when it differs, and SaltaEvento is
                            ' raised just before the change.
                            If Filtro.SelectedIndex <> 4 Then
                                SaltaEvento = True
                                Filtro.SelectedIndex = 4
                            End If
                        End If
                        ' The search dialog is closed and disposed whether the user confirmed or
                        ' cancelled.
                        Filtro = Nothing
                        FiltroMov.Close()
                        FiltroMov.Dispose()
                    Case MenuPrincipale.DicListaRifiuti
                        FiltroRif = New RicercaRifiuti
                        FiltroRif.Filtro = ""
                        If FiltroRif.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            SqlFiltroRif = FiltroRif.Filtro
                            Struttura_NodeClick(Struttura, New System.Windows.Forms.TreeNodeMouseClickEventArgs(Struttura.SelectedNode, Nothing, 0, 0, 0))
                        End If
                        FiltroRif.Close()
                        FiltroRif.Dispose()
                    Case MenuPrincipale.DicListaContratti
                        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                            ' The contract filter form is created once and kept in
                            ' m_filterContractBuilder, so its settings remain for the next search.
                            If m_filterContractBuilder Is Nothing Then
                                m_filterContractBuilder = New FiltraContratti
                            End If
                            m_filterContractBuilder.ShowDialog()
                            ' An empty filter unchecks Find; a non-empty one makes the button
                            ' checkable and checks it, so it shows that a filter is active.
                            If String.IsNullOrEmpty(m_filterContractBuilder.Filter) Then
                                TSBTrova.Checked = False
                            Else
                                TSBTrova.CheckOnClick = True
                                TSBTrova.Checked = True
                            End If
                            ' The list reloads with the filter, and both the query filter and the
                            ' report filter are kept in currentViewFilter and
                            ' currentViewFilterForReport; the offers branch below does not update
                            ' these two fields.
                            DatiContratti(Nothing, False, m_filterContractBuilder.Filter)
                            currentViewFilter = m_filterContractBuilder.Filter
                            currentViewFilterForReport = m_filterContractBuilder.CRFilter
                        Else
                            NotifyFunctionNotEnabled()
                        End If
                    Case MenuPrincipale.DIC_LISTA_OFFERTE
                        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then
                            If m_filterOfferBuilder Is Nothing Then
                                m_filterOfferBuilder = New FiltraOfferte
                            End If
                            m_filterOfferBuilder.ShowDialog()
                            If String.IsNullOrEmpty(m_filterOfferBuilder.Filter) Then
                                TSBTrova.Checked = False
                            Else
                                TSBTrova.CheckOnClick = True
                                TSBTrova.Checked = True
                            End If
                            DatiContratti(Nothing, True, m_filterOfferBuilder.Filter)
                        Else
                            NotifyFunctionNotEnabled()
                        End If
                End Select
            Case "TSBFattura"
                ' Uses And, not AndAlso, so both conditions are evaluated; invoices open only when
                ' the plugin is loaded and VersioneProduttore is False.
                If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") And _
                    Not VariabiliCostanti.VersioneProduttore Then
                    ApriGestioneFatture()
                Else
                    NotifyFunctionNotEnabled()
                End If
            Case "TSBEsci"
                ' DefaultButton2 makes No the default, so pressing Enter does not close the
                ' program.
                Select Case MsgBox("Confermi uscita dal programma.", _
                                   MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Uscita")
                    Case MsgBoxResult.Yes
                        ' Confirming hands off to the exit menu handler, so exit logic lives in
                        ' one place.
                        Call OpzioneEsci_Click(OpzioneEsci, New System.EventArgs)
                    Case MsgBoxResult.No
                End Select
        End Select
    End Sub

    Private Sub ApriMovimentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reuses the list's double-click handler, passing Nothing as sender.
        Elenco_DoubleClick(Nothing, New EventArgs)
    End Sub


    ''' <summary>
    ''' Asks for confirmation once for each selected item; answering No stops the loop and leaves
    ''' the remaining items unchanged.
    ''' </summary>
    Private Sub Segnala4CopiaArrivataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo ErrorHandler

        Dim StrSQL As String
        Dim lvw As ListViewItem
        ' Marks the focused item as selected so it is included in the loop; with no focused item
        ' the access fails and control goes to ErrorHandler.
        Elenco.FocusedItem.Selected = True
        For Each lvw In Me.Elenco.Items
            If lvw.Selected Then
                Select Case MsgBox("Confermi impostazione ricevuta 4^ copia?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Ricevuta 4^ copia")
                    Case MsgBoxResult.Yes
                        'Eseguo modifica
                        FunzioniDatabase.InizioTransazione()
                        ' The item's Tag holds the movement number, which is appended directly to
                        ' the SQL text.
                        StrSQL = "UPDATE RIGHE_MOVIMENTI SET 4Copia = 1 WHERE NUMERO_MOVIMENTO = " & lvw.Tag
                        If FunzioniDatabase.EseguiQueryNoRs(StrSQL) Then
                            ' The list is reloaded with "riposiziona" only when the update
                            ' succeeded.
                            DatiMovimenti(VariabiliCostanti.TipoMovSelezionato, "riposiziona")
                        End If
                        FunzioniDatabase.FineTransazione(False)
                    Case MsgBoxResult.No
                        Exit Sub
                End Select
            End If
        Next
ExitPoint:
        Exit Sub
ErrorHandler:
        ' Any runtime error shows its number and description, calls GestioneErrore(False), and
        ' then exits through ExitPoint.
        MsgBox("Errore nr " & Err.Number & vbCrLf & Err.Description)
        FunzioniDatabase.GestioneErrore(False)
        Resume ExitPoint
    End Sub


    Private Sub TSLAnno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSLAnno.Click
        ShowChangeAnnoCompetenza()
    End Sub

    Private Sub ProvaCrystalReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) _
        Handles ProvaCrystalReportToolStripMenuItem.Click

        Dim TipoStampa As String = ""

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Reset clears settings from any earlier report before the data file, formula and report
        ' file are set.
        Modulo.Reset()

        Modulo.CopiesToPrinter = 1

        Modulo.set_DataFiles(0, CStr(FunzioniDBStampe.NomeDatabase))

        TipoStampa = "DETENTORI (Mod. A)"

        ' The inner doubled quotes make the report get a string literal, for example TipoRegistro
        ' = "DETENTORI (Mod. A)".
        Modulo.set_Formulas(0, "TipoRegistro = """ & TipoStampa & """")
        'building report  with the formula
        Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\FrontespizioRegistro.rpt"
        FunzioniReports.CostruisciReport(Modulo)

        ' The wait cursor set at the start is restored after CostruisciReport returns.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub TrasferimentoDatiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) _
        Handles TrasferimentoDatiToolStripMenuItem.Click
        Dim frm As frmTransfert
        frm = New frmTransfert
        frm.ShowDialog(Me)
        ' The transfer form is disposed once its modal session ends.
        frm.Dispose()
    End Sub

    Private Sub StoricoTrasferimentiToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) _
        Handles StoricoTrasferimentiToolStripMenuItem.Click
        Dim frm As frmHistory
        frm = New frmHistory
        frm.ShowDialog(Me)
    End Sub

    Private Sub OpzioniToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) _
        Handles OpzioniToolStripMenuItem.Click
        Dim frm As frmOptions
        frm = New frmOptions
        frm.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Returns True when compaction succeeds and False on any error; the live database is moved to
    ''' the temporary file db12.$$$ in PathDB, and a compacted copy is written back to the
    ''' configured path.
    ''' </summary>
    Private Function Archivi_Compatta() As Boolean

        On Error GoTo ErrorHandler


        Dim currentPassword As String
        Dim dbPath2 As Boolean
        Dim success As Boolean

        Ritardo(2)
        success = False
        dbPath2 = False

        ' A temporary file left by an earlier run is deleted first so the Rename below does not
        ' fail on an existing target.
        If Dir(PathDB & "db12.$$$") <> "" Then
            Kill(PathDB & "db12.$$$")
        End If
        Rename(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase), PathDB & "db12.$$$")
        ' dbPath2 records that the original file has been moved, so the error path knows to move
        ' it back to the configured path.
        dbPath2 = True
        currentPassword = "<DB_PASSWORD>"

        ' The same password is given for source and destination, and Missing.Value leaves the
        ' locale argument at its default.
        UpgradeSupport.DAODBEngine_definst.CompactDatabase( _
            PathDB & "db12.$$$", FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase), _
            (";pwd=" & currentPassword), _
            Missing.Value, (";pwd=" & currentPassword))

        ' The flag is cleared before the temporary file is deleted, because the compacted file now
        ' exists at the configured path and must not be overwritten by a rename back.
        dbPath2 = False
        If Dir(PathDB & "db12.$$$") <> "" Then
            Kill(PathDB & "db12.$$$")
        End If

        success = True
        Archivi_Compatta = success
        Exit Function
ErrorHandler:
        ' The error path restores the cursor and beeps; if the original had been moved, it is
        ' renamed back before returning False.
        Cursor.Current = Cursors.Default
        Beep()
        If dbPath2 Then
            Rename(PathDB & "db12.$$$", FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase))
        End If
        Archivi_Compatta = False

    End Function
End Class
