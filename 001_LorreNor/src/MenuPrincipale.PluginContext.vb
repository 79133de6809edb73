' Hosts plugins inside the main menu form and exposes it to them through IPluginContext.
' InitPluginContext wires the form's load, menu and toolbar events to plugin-facing events and
' hands the form to PluginHelper. Plugins then call back through GetSetting, the InvokeMethod name
' dispatcher and the menu and toolbar add and remove methods. Report printing reuses the shared
' Modulo print object and resets it before and after each job. The file also holds several menu
' click handlers and MovimentoCernita, a plain holder for a movement id, material id, code, type
' and quantity.
Imports VB = Microsoft.VisualBasic
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports dv.Plugin.Connector
Imports WF=System.Windows.Forms
Imports shell = Microsoft.VisualBasic.Compatibility

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form
    Implements dv.Plugin.Connector.IPluginContext

    ''' <summary>
    ''' Raised only through RaiseAtferStampaRegistroEvent, which lets other code in the assembly
    ''' fire it, since RaiseEvent is allowed only inside the declaring class.
    ''' </summary>
    Public Event OnAfterStampaRegistro(sender As Object, e As Object)

    Private Sub tsRestoreLayout_Click(sender As Object, e As EventArgs) Handles tsRestoreLayout.Click
        lvLayoutHelper.RestoreLayout()
        ' After a restore, the button stays enabled only while the helper reports that a custom
        ' layout is loaded.
        tsRestoreLayout.Enabled = lvLayoutHelper.IsLoadedCustomLayout
    End Sub

    Private Sub licenceProxy_RegisterCompleted(sender As Object, e As Object)
        ' The event argument's text is wrapped in an Exception because that is what WriteLog is
        ' given here.
        dv.Log.Logger.WriteLog(New System.Exception("Evento RegisterCompleted: " & e.ToString))
    End Sub

    ''' <summary>
    ''' Reads the executing assembly's name and version and passes them, with an empty user name, to
    ''' the licence service proxy singleton; any exception is caught and discarded.
    ''' </summary>
    Private Shared Sub Register()
        Try

            Dim clientGuid As New System.Guid()
            Dim user As String = ""
            Dim applicationName As String
            Dim applicationVersion As String
            Dim currentAssembly As System.Reflection.Assembly
            currentAssembly = System.Reflection.Assembly.GetExecutingAssembly

            applicationName = currentAssembly.GetName().Name
            applicationVersion = currentAssembly.GetName.Version.ToString

            clientGuid = New Guid("00000000-0000-0000-0000-000000000000")

            If dv.LicenceManager.LicenceServiceProxy.GetInstance().Register(clientGuid, user, applicationName, applicationVersion) Then

            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmiVerificaAutorizzazioni_Click(sender As System.Object, e As System.EventArgs) Handles tsmiVerificaAutorizzazioni.Click
        ReminderManager.VerificaAutorizzazioni()
    End Sub

    Private Sub VerificaScadenzaStampaRegistriToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerificaScadenzaStampaRegistriToolStripMenuItem.Click
        ReminderManager.VerificaScadenzaStampaRegistri(False)
    End Sub

    Private Sub tsmiEsportaDatiBolle_Click(sender As Object, e As EventArgs) Handles tsmiEsportaDatiBolle.Click
        ' The dialog is modal, so LoadExtensions runs only after it closes and rebuilds the
        ' exporter from the configuration as it then stands.
        Dim _form As New ExportDatiBolle
        _form.ShowDialog()
        _form = Nothing
        LoadExtensions()
    End Sub

    Private Sub tsmiLockEsistenzeIniziali_Click(sender As Object, e As EventArgs) Handles tsmiLockEsistenzeIniziali.Click
        EsistenzeInizialiHelper.LockAll()
    End Sub

    Private Sub tsmiUnlockEsistenzeIniziali_Click(sender As Object, e As EventArgs) Handles tsmiUnlockEsistenzeIniziali.Click
        EsistenzeInizialiHelper.UnlockAll()
    End Sub

    Private Sub CreaLogPackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaLogPackToolStripMenuItem.Click
        ' SaveLogPackage reports success as a Boolean; the message tells the user the file name
        ' and that it is in the Documents folder.
        If BackupHelper.SaveLogPackage() Then
            MsgBox("Il file dati per il supporto tecnico è stato creato nella cartella Documenti" & " e denominato " & "LorreNor_Logpack.zip", MsgBoxStyle.Information, "Creazione Log Pack completata")
        Else
            MsgBox("Impossibile creare il file dati per il supporto tecnico. " & vbCrLf & "Procedere al recupero manuale dei file richiesti dal supporto tecnico.", MsgBoxStyle.Exclamation, "Impossibile creare Log Pack")
        End If
    End Sub

    Private Sub AnagraficheAttiveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnagraficheAttiveToolStripMenuItem.Click

        ' The shared print object is reset first so no formula, subreport selection or data file
        ' from a previous job carries over; this report uses printer g_StampanteF, while
        ' InvokePrint uses g_StampanteP.
        Modulo.Reset()

        Libreria.ImpostaStampante(Libreria.g_StampanteF, Modulo)

        Modulo.CopiesToPrinter = 1
        Modulo.DataFiles(0) = VariabiliCostanti.FunzioniDatabase.NomeDatabase
        Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\AnagraficheAttive.rpt"
        FunzioniReports.CostruisciReport(Modulo, False)

    End Sub

    Private Sub FormulariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormulariToolStripMenuItem.Click
        Dim form As New StampaFormulari
        form.ShowDialog()
    End Sub


    Private Sub AnnoC_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnnoC.DoubleClick
    End Sub

    Private Sub ShowChangeAnnoCompetenza()
        ' Carica il form
        Dim frmCerca As New AnnoCompetenza()
        frmCerca.ShowDialog(Me)
        ' Once the dialog closes, a click on the currently selected tree node is replayed with no
        ' mouse button and zero coordinates, so the node's click handling runs again.
        Struttura_NodeClick(Me.Struttura, New System.Windows.Forms.TreeNodeMouseClickEventArgs(Me.Struttura.SelectedNode, Windows.Forms.MouseButtons.None, 0, 0, 0))
    End Sub

    Friend Sub RaiseAtferStampaRegistroEvent(sender As Object, e As Object)
        RaiseEvent OnAfterStampaRegistro(sender, e)
    End Sub


#Region " IPluginContext Members "

    Private Sub LoadPlugins()
        ' Plugins are looked up in a "Plugins" folder under the application's startup directory.
        Dim pluginsPath As String = IO.Path.Combine(Application.StartupPath, "Plugins")
        PluginHelper.LoadPlugins(pluginsPath)
    End Sub

    Private Sub LoadExtensions()
        ' The previous exporter is disposed before it is replaced, so repeated calls keep only one
        ' live instance.
        If DatiBolleExporter IsNot Nothing Then
            DatiBolleExporter.Dispose()
        End If
        ' The export path defaults to an empty string when the setting is absent; the menu item's
        ' visibility is set on the shared instance from GetInstance, not necessarily on Me.
        DatiBolleExporter = New BolleExporter(FileConfigurazione.Leggi("BOLLE_EXPORT_SETTINGS", "EXPORT_PATH", ""))
        GetInstance.tsmiExportMovimentiContab.Visible = FileConfigurazione.LeggiBool("FATTURE_EXPORT_SETTINGS", "ENABLE_EXPORT")
    End Sub

    Private Sub InitPluginContext()

        ' The handlers are attached before PluginHelper.InitializePlugins receives the form, so
        ' plugin events are already wired when plugins are initialised.
        AddHandler Me.Load, AddressOf MenuPrincipale_ContextLoad
        AddHandler Me.FormClosing, AddressOf MenuPrincipale_ContextClosing
        AddHandler Me.MainMenu1.ItemClicked, AddressOf MainMenu1_ItemClicked
        AddHandler Me.BarraPulsanti.Click, AddressOf ToolBar_Clicked
        AddHandler Me.BarraPulsanti.ItemClicked, AddressOf ToolBar_ItemClicked

        PluginHelper.InitializePlugins(Me)

    End Sub

    ''' <summary>
    ''' One key is answered from the configuration file. For example, "Ambiente_DBPATH" returns the
    ''' database reference from the configuration section, or an empty string if it is missing. Any
    ''' other key is read as an application parameter through LeggiParametro.
    ''' </summary>
    Public Function GetSetting(key As String) As Object Implements dv.Plugin.Connector.IPluginContext.GetSetting
        If key = "Ambiente_DBPATH" Then
            Return FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")
        Else
            Return FunzioniParametri.LeggiParametro(key)
        End If

    End Function

    ''' <summary>
    ''' The two-argument form handles only "TestMethod" itself; every other name goes to the
    ''' three-argument overload with Nothing as the interacting object, so any value written back
    ''' there is lost.
    ''' </summary>
    Public Function InvokeMethod(methodName As String, parameters As Object) As Object Implements dv.Plugin.Connector.IPluginContext.InvokeMethod

        If methodName = "TestMethod" Then ' test method 
            System.Windows.Forms.MessageBox.Show("Invocato metodo: TestMethod", "InvokeMethod", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Return Nothing
        End If

        'ridirige le chiamate vecchie con l'attuale metodo per invocare i metodi
        Return Me.InvokeMethod(methodName, parameters, Nothing)
    End Function

    ''' <summary>
    ''' parameters is expected to be an Object array, and p refers to that same array. Names that
    ''' match no case return Nothing.
    ''' </summary>
    Public Function InvokeMethod(ByVal methodName As String, ByVal parameters As Object, ByRef interactingObject As Object) As Object Implements dv.Plugin.Connector.IPluginContext.InvokeMethod
        Dim p() As Object = parameters

        Select Case methodName
            Case "GetCurrentFilter"
                Return currentViewFilter
            Case "GetCurrentFilterForReport"
                Return currentViewFilterForReport
            Case "PrintReport"
                Try
                    Dim reportFileName As String = ""
                    Dim filter As String = ""

                    ' PrintReport expects the report file name at index 0 and a selection formula
                    ' at index 1; any failure, including a short array, returns False instead of
                    ' propagating.
                    reportFileName = parameters(0)
                    filter = parameters(1)
                    InvokePrint(reportFileName, filter)

                    Return True
                Catch ex As Exception
                    Return False
                End Try

            Case "CloneAllFilteredContracts"
                Try
                    Dim filter As String = p(0)
                    Dim dataRinnovo As Date
                    ' A missing renewal date is passed on as DateTime.MinValue, a missing closing
                    ' flag as False.
                    If p.Length > 1 Then dataRinnovo = p(1) Else dataRinnovo = DateTime.MinValue
                    ' AndAlso keeps p(2) from being read when it is absent. For example, {filter,
                    ' date} gives False, while {filter, date, True} forces closing.
                    Dim forceContractClosing As Boolean = p.Length > 2 AndAlso p(2)
                    CloneAllFilteredContracts(filter, dataRinnovo, forceContractClosing)
                    Return True
                Catch ex As Exception
                    Return False
                End Try

            Case "FindUL" 'metodo per cercare unita locali selezionate con la ricerca 
                ' The unit's reference comes back as the return value, and its readable
                ' description is written back through interactingObject.
                Return Me.FindUL(interactingObject)

            Case "GetRifiutiList"
                Return Me.GetRifiutiList()

            Case Else
        End Select

        Return Nothing

    End Function

    Private Function FindUL(ByRef interactingObject As Object) As Integer

        ' The filter flag is cleared and the dialog is set to search mode before it is shown; its
        ' selection comes back through the string Sistema.ScambioDati.
        FunzioniArchivi.FiltroCessate = False

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()

        ' An empty exchange value means nothing was chosen: the result is 0 and interactingObject
        ' is left unchanged.
        If Sistema.ScambioDati <> "" Then
            ' CShort requires the selected reference to fit in -32768..32767; larger values raise
            ' an overflow exception.
            Dim _UnitàLocale As New UnitàLocale(CShort(Sistema.ScambioDati))
            ' Builds text of the form "Name (Activity) - Address Number - Town" for the caller to
            ' display.
            interactingObject = _UnitàLocale.NomeInsediamento & " (" & _UnitàLocale.TipoAttivitaDecodificata & ") - " & _UnitàLocale.Indirizzo & " " & _UnitàLocale.NumeroCivico & " - " & _UnitàLocale.Comune
            Return _UnitàLocale.Riferimento
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Each waste item becomes a pair whose key is its reference and whose text is "CodiceAsterisco
    ''' - Descrizione". The order follows the archive dictionary's Values, and an empty archive
    ''' gives an empty list.
    ''' </summary>
    Private Function GetRifiutiList() As List(Of KeyValuePair(Of Integer, String))
        Dim _Rifiuto As New Rifiuto
        Dim _Lista As New List(Of KeyValuePair(Of Integer, String))
        Dim _Rifiuti = VariabiliCostanti.FunzioniArchivi.ListaRifiuti().Values.ToList
        For Each _Rifiuto In _Rifiuti
            _Lista.Add(New KeyValuePair(Of Integer, String)(_Rifiuto.Riferimento, _Rifiuto.CodiceAsterisco & " - " & _Rifiuto.Descrizione))
        Next
        Return _Lista
    End Function

    ''' <summary>
    ''' All contract ids are read and the recordset is closed before any cloning starts, so cloning
    ''' never runs while the recordset is open.
    ''' </summary>
    Private Sub CloneAllFilteredContracts(filter As String, dataRinnovo As Date, forceContractClosing As Boolean)
        Dim contractsList As New List(Of Integer)
        Dim rsContracts As DAO.Recordset
        rsContracts = VariabiliCostanti.FunzioniArchivi.ListaContratti(filter)
        Do While Not rsContracts.EOF
            contractsList.Add(CInt(rsContracts.Fields("Id_Contratto").Value))
            rsContracts.MoveNext()
        Loop
        rsContracts.Close()

        ' Distinct ensures a contract that appears in several rows is cloned once. For example,
        ' ids 5, 5, 7 clone contracts 5 and 7.
        For Each contractId As Integer In contractsList.Distinct
            ContabHelper.ClonaContratto(contractId, True, dataRinnovo, forceContractClosing)
        Next

    End Sub

    Friend Sub InvokePrint(reportFileName As String, filter As String)
        ' Prints against the application's current database.
        InvokePrint(reportFileName, filter, FunzioniDatabase.NomeDatabase)
    End Sub


    Friend Sub InvokePrint(reportFileName As String, filter As String, dbName As String)
        'setta il cursore in attesa 
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'reimposta il modulo di stampa di crystal
        Modulo.Reset()
        ' The print object is shared and is reset both before and after the job so that state from
        ' one print does not leak into the next.
        Libreria.ImpostaStampante(Libreria.g_StampanteP, Modulo) 'imposta la stampante di default
        Modulo.CopiesToPrinter = 1
        Modulo.DataFiles(0) = dbName
        Modulo.SelectionFormula = filter
        ' A relative name is resolved against the reports directory. For example, "Fatture.rpt"
        ' becomes DirectoryReports\Fatture.rpt, while a rooted path is used as given.
        If Not System.IO.Path.IsPathRooted(reportFileName) Then reportFileName = System.IO.Path.Combine(FunzioniReports.DirectoryReports, reportFileName)
        Modulo.ReportFileName = reportFileName
        ' Each subreport is selected in turn and pointed at the same database; with zero
        ' subreports the loop does not run.
        For i As Integer = 0 To Modulo.GetNSubreports - 1
            Modulo.SubreportToChange = Modulo.GetNthSubreportName(i)
            Modulo.DataFiles(0) = dbName
        Next
        ' Clearing the subreport selection makes later settings apply to the main report again.
        Modulo.SubreportToChange = ""

        FunzioniReports.CostruisciReport(Modulo) 'stampa il report

        'reimposta il modulo di stampa di crystal
        Modulo.Reset()
        'setta il cursore di default
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Friend Sub RaiseCustomEvent(sender As Object, e As Object)
        RaiseEvent OnPluginContextCustomEvent(sender, e)
    End Sub

    ''' <summary>
    ''' Duplicate keys are ignored. The item has no click handler of its own; its clicks reach
    ''' plugins through MainMenu1_ItemClicked.
    ''' </summary>
    Public Sub SetMenubarEntry(caption As String, key As String) Implements dv.Plugin.Connector.IPluginContext.SetMenubarEntry
        If MainMenu1.Items.ContainsKey(key) Then Return
        Dim newItem As New ToolStripMenuItem(caption, Nothing, Nothing, key)
        newItem.DisplayStyle = ToolStripItemDisplayStyle.Text
        MainMenu1.Items.Add(newItem)
    End Sub

    ''' <summary>
    ''' parentKey must name an existing top-level menu item, because the lookup result is cast and
    ''' used directly. Clicks on the new sub-item raise the menu action event with no event
    ''' arguments.
    ''' </summary>
    Public Sub SetMenubarSubEntry(caption As String, key As String, parentKey As String, enabled As Boolean) Implements dv.Plugin.Connector.IPluginContext.SetMenubarSubEntry
        If CType(MainMenu1.Items(parentKey), ToolStripMenuItem).DropDownItems.ContainsKey(key) Then Return
        Dim newItem = CType(MainMenu1.Items(parentKey), ToolStripMenuItem).DropDownItems.Add(caption)
        newItem.Name = key
        newItem.DisplayStyle = ToolStripItemDisplayStyle.Text
        AddHandler newItem.Click, AddressOf MenuItem_Click
        newItem.Enabled = enabled
    End Sub

    Private Sub RemoveMenubarEntry(key As String)
        MainMenu1.Items.RemoveByKey(key)
    End Sub

    ''' <summary>
    ''' Only the key is used; the caption is ignored.
    ''' </summary>
    Public Sub RemoveMenubarEntry(caption As String, key As String) Implements dv.Plugin.Connector.IPluginContext.RemoveMenubarEntry
        RemoveMenubarEntry(key)
    End Sub

    ''' <summary>
    ''' Names are collected first and removed afterwards, because removing items while enumerating
    ''' the collection would break the loop. Matching is by prefix: "Rep" removes both "RepPrint"
    ''' and "Report".
    ''' </summary>
    Public Sub RemoveMenubarEntries(pluginName As String) Implements dv.Plugin.Connector.IPluginContext.RemoveMenubarEntries
        Dim itemsToRemove As New List(Of String)
        For Each item As ToolStripMenuItem In Me.MainMenu1.Items
            If item.Name.StartsWith(pluginName) Then itemsToRemove.Add(item.Name)
        Next
        itemsToRemove.ForEach(AddressOf Me.RemoveMenubarEntry)
    End Sub

    Public Sub RemoveMenubarSubEntry(caption As String, key As String, parentKey As String) Implements dv.Plugin.Connector.IPluginContext.RemoveMenubarSubEntry
        CType(MainMenu1.Items(parentKey), ToolStripMenuItem).DropDownItems.RemoveByKey(key)
    End Sub

    Public Sub SetToolbarButton(caption As String, key As String) Implements dv.Plugin.Connector.IPluginContext.SetToolbarButton
        If BarraPulsanti.Items.ContainsKey(key) Then Return
        Dim newItem As New System.Windows.Forms.ToolStripButton(caption, Nothing, Nothing, key)
        newItem.DisplayStyle = ToolStripItemDisplayStyle.Text
        BarraPulsanti.Items.Add(newItem)
    End Sub

    Private Sub RemoveToolbarEntry(key As String)
        BarraPulsanti.Items.RemoveByKey(key)
    End Sub

    Public Sub RemoveToolbarButton(key As String) Implements dv.Plugin.Connector.IPluginContext.RemoveToolbarButton
        RemoveToolbarEntry(key)
    End Sub

    ''' <summary>
    ''' Works like RemoveMenubarEntries but accepts any toolbar item type.
    ''' </summary>
    Public Sub RemoveToolbarButtons(pluginName As String) Implements dv.Plugin.Connector.IPluginContext.RemoveToolbarButtons
        Dim itemsToRemove As New List(Of String)
        For Each item As ToolStripItem In Me.BarraPulsanti.Items
            If item.Name.StartsWith(pluginName) Then itemsToRemove.Add(item.Name)
        Next
        itemsToRemove.ForEach(AddressOf Me.RemoveToolbarEntry)
    End Sub

    Private Sub MenuPrincipale_ContextLoad(sender As Object, e As System.EventArgs)
        RaiseEvent OnPluginContextLoad(sender, e)
    End Sub

    Private Sub MenuPrincipale_ContextClosing(sender As Object, e As System.EventArgs)
    End Sub

    Private Sub MenuItem_Click(sender As Object, e As System.EventArgs)
        RaiseEvent OnPluginContextMenuAction(sender, Nothing)
    End Sub

    Private Sub MainMenu1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)
        RaiseEvent OnPluginContextMenuAction(sender, e)
    End Sub

    Private Sub ToolBar_Clicked(sender As Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The event arguments are cast to ToolStripItemClickedEventArgs before being passed on.
    ''' Handlers run synchronously, so exceptions from the cast or from plugin handlers are caught
    ''' and discarded here.
    ''' </summary>
    Private Sub ToolBar_ItemClicked(sender As Object, e As System.EventArgs)
        Try
            RaiseEvent OnPluginContextToolBarAction(sender, CType(e, ToolStripItemClickedEventArgs))
        Catch ex As Exception
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Returns the form's shared Instance, which other code, including LoadExtensions, uses to
    ''' reach the form.
    ''' </summary>
    Friend Shared Function GetInstance() As MenuPrincipale
        Return Instance
    End Function
End Class


''' <summary>
''' Holds one movement's material data; every property is set by the constructor and remains
''' writable afterwards.
''' </summary>
Public Class MovimentoCernita

    Property IDMovimento As Integer
    Property IDMateriale As Integer
    Property CodMateriale As String
    Property TipoMateriale As String
    Property Quantita As Decimal

    Sub New(ByVal idMovimento As Integer, ByVal idMateriale As Integer, ByVal codMateriale As String, ByVal tipoMateriale As String, ByVal quantita As Decimal)
        Me.IDMovimento = idMovimento
        Me.IDMateriale = idMateriale
        Me.CodMateriale = codMateriale
        Me.TipoMateriale = tipoMateriale
        Me.Quantita = quantita
    End Sub

End Class
