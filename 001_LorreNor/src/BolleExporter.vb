''' <summary>
''' Exports register rows that are flagged to generate delivery notes to a semicolon-separated file,
''' then lists the rows left out in a dialog. The constructor reads the BOLLE_EXPORT_SETTINGS
''' section. When export is enabled, it stores the target file, shows the menu item and, if
''' auto-export is on, subscribes to the main menu's OnAfterStampaRegistro event. The handler reacts
''' only to a definitive register print for the configured unit, and it turns that print's register
''' range into a WHERE clause for Export. LoadData and GetExcludedData build the same joins and
''' activity filter from the unit's activity type, and they differ only in the GeneraBolla flag and
''' in the columns they select. Dispose detaches the event handler.
''' </summary>
Public Class BolleExporter
    Implements IDisposable
#Region "Variabili e costanti"
    ''' <summary>
    ''' Configuration section from which every key below is read.
    ''' </summary>
    Public Const SECTION_KEY As String = "BOLLE_EXPORT_SETTINGS"

    Public Const ENABLE_EXPORT_KEY As String = "ENABLE_EXPORT"
    Public Const ENABLE_AUTO_EXPORT_KEY As String = "ENABLE_AUTO_EXPORT"

    Public Const EXPORT_PATH_KEY As String = "EXPORT_PATH"
    Public Const SELECTED_UL_KEY As String = "UNITA_LOCALE"

    ''' <summary>
    ''' Output path, assigned only when export is enabled, so Export refuses to run while it is
    ''' empty.
    ''' </summary>
    Private _FileName As String
    Private _CurrentUL As Integer
    Private _IsEnabled As Boolean
#End Region

#Region "Proprieta"

    Public ReadOnly Property IsEnabled As Boolean
        Get
            Return _IsEnabled
        End Get
    End Property

#End Region

#Region "Ctor"
    Public Sub New(ByVal fileName As String)
        ' leggo le informazioni dell'export dal file di configurazione
        If VariabiliCostanti.FileConfigurazione.LeggiBool(SECTION_KEY, ENABLE_EXPORT_KEY) Then
            If VariabiliCostanti.FileConfigurazione.LeggiBool(SECTION_KEY, ENABLE_AUTO_EXPORT_KEY) Then
                AddEventListener()
            Else
                ' Removing a delegate that was never attached has no effect, so unsubscribing
                ' unconditionally is allowed here.
                RemoveEventListener()
            End If
            _IsEnabled = True

            _FileName = fileName
            MenuPrincipale.GetInstance.tsmiEsportaDatiBolle.Visible = True
        Else
            _IsEnabled = False
            MenuPrincipale.GetInstance.tsmiEsportaDatiBolle.Visible = False
            RemoveEventListener()
        End If
    End Sub
#End Region

#Region "Metodi"
    Public Sub AddEventListener()
        ' Each call adds one more subscription, so calling this twice on the same instance makes
        ' one event trigger two exports.
        AddHandler MenuPrincipale.GetInstance.OnAfterStampaRegistro, AddressOf AfterStampaRegistroEventHandler
    End Sub

    Public Sub RemoveEventListener()
        RemoveHandler MenuPrincipale.GetInstance.OnAfterStampaRegistro, AddressOf AfterStampaRegistroEventHandler
    End Sub

    ''' <summary>
    ''' The event argument arrives as Object, so anything other than a CustomEventDescriptor named
    ''' StampaRegistroDefinitiva is ignored.
    ''' </summary>
    Private Sub AfterStampaRegistroEventHandler(ByVal sender As Object, ByVal e As Object)
        If TypeOf e Is CustomEventDescriptor Then
            Dim evt As CustomEventDescriptor = e
            If evt.EventName = "StampaRegistroDefinitiva" Then
                Dim registroEventArgs As StampaRegistroEventData = evt.Data
                Dim selectedUl As Integer
                ' A missing or non-numeric setting leaves selectedUl at 0, so only an event whose
                ' IDul is 0 would match.
                Integer.TryParse(VariabiliCostanti.FileConfigurazione.Leggi(SECTION_KEY, SELECTED_UL_KEY, ""), selectedUl)
                If registroEventArgs.IDul = selectedUl Then
                    ' For example, StartRegNumber 10, FinalRegNumber 25 and unit 3 give "WHERE
                    ' [REG].NUMERO_REGISTRO >= 10 AND [REG].NUMERO_REGISTRO <= 25 AND
                    ' [REG].UNITA_LOCALE = 3 ", which LoadData extends with AND conditions.
                    Dim filter As String = String.Format("WHERE [REG].NUMERO_REGISTRO >= {0} AND [REG].NUMERO_REGISTRO <= {1} AND [REG].UNITA_LOCALE = {2} ", _
                                                         registroEventArgs.StartRegNumber, registroEventArgs.FinalRegNumber, selectedUl)
                    ' Non-interactive, so a failure is only logged and no message box interrupts
                    ' the print flow.
                    Export(filter, selectedUl, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    '''   Esporta le informazioni delle bolle in un file di testo.
    ''' </summary>
    Public Function Export(ByVal filter As String, ByVal idUL As Integer, ByVal interactive As Boolean) As Boolean
        Dim exporter As New FileExporter
        ' Empty when export is disabled or when the constructor received an empty name.
        If Not String.IsNullOrEmpty(_FileName) Then
            Dim dt As DataTable = LoadData(filter, idUL)
            exporter.ToCSV(dt, _FileName, ";", False)

            ' Same filter, but it selects rows with GeneraBolla = 0, which are the ones excluded
            ' from the file.
            dt = GetExcludedData(filter, idUL)
            If dt.Rows.Count > 0 Then
                Dim elencoReport As New ExportDatiBolleReport
                For Each row As DataRow In dt.Rows
                    ' Column 0 is NUMERO_REGISTRO and column 1 is NUMERO_MOVIMENTO, so register 15
                    ' of movement 42 adds the line "15 (mov. 42)".
                    elencoReport.txtElencoBolle.Text = String.Format("{0}{1} (mov. {2}){3}", _
                                                              elencoReport.txtElencoBolle.Text, row(0), row(1), vbCrLf)
                Next
                ' Modal, so the caller, including the event handler, waits until the user closes
                ' the list.
                elencoReport.ShowDialog()
                elencoReport.Dispose()
            End If
            ' True means the file was written, even if the query returned no rows.
            Return True
        Else
            Dim msg As String = "Esportazione annullata, verificare la configurazione."
            Logger.WriteLog(msg, ToString, True)
            If interactive Then
                MessageBox.Show(msg, "Export dati bolle", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return False
        End If
       
    End Function

    ''' <summary>
    ''' Builds and runs the export query for the unit whose id is idUL and returns the rows written
    ''' to the file.
    ''' </summary>
    Private Function LoadData(ByVal filter As String, ByVal idUL As Integer) As DataTable
        Dim ul As New UnitàLocale(idUL)

        Dim condizioneAttività As String
        Dim joinSelection As String
        ' The activity type picks the CARICO/SCARICO combination and the movement-header column
        ' that links the movement to unit U.
        Select Case ul.TipoAttività
            Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                condizioneAttività = " AND [REG].CARICO = 0 AND [REG].SCARICO = 0 "
                joinSelection = " ON ([T].[INTERMEDIARIO] = [U].[RIFERIMENTO] OR [T].[INTERMEDIARIO_2] = [U].[RIFERIMENTO])"
            Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                condizioneAttività = " AND [REG].CARICO = -1 AND [REG].SCARICO = -1 "
                joinSelection = " ON [T].[TRASPORTATORE] = [U].[RIFERIMENTO] "
            Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio, UnitàLocale.TipologiaAttività.AttivitàTrattamento, _
                 UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                condizioneAttività = " AND [REG].CARICO = -1 AND [REG].SCARICO = 0 "
                joinSelection = " ON [T].[DESTINATARIO] = [U].[RIFERIMENTO] "
            Case Else
                ' Unknown activity types get a condition that is never true, so the query stays
                ' valid but returns no rows.
                condizioneAttività = " AND 1=0 "
                joinSelection = " ON [T].[DESTINATARIO] = [U].[RIFERIMENTO] "
        End Select

        ' An empty filter starts a fresh WHERE; a non-empty one is extended with AND, so a
        ' caller's filter must already begin with WHERE.
        If String.IsNullOrEmpty(filter) Then
            ' Restricts the rows to the year from Libreria.GetAnnoCompetenza and to rows that
            ' already carry a register number.
            filter = String.Format(" WHERE [Righe].GeneraBolla = -1 AND [REG].ANNO = {0} AND [REG].NUMERO_REGISTRO IS NOT NULL ", Libreria.GetAnnoCompetenza) + condizioneAttività
        Else
            filter &= String.Format(" AND [Righe].GeneraBolla = -1 AND [REG].ANNO = {0} AND [REG].NUMERO_REGISTRO IS NOT NULL ", Libreria.GetAnnoCompetenza) + condizioneAttività
        End If

        ' Column order fixes the file layout: register number, date as yyyy-MM-dd, holder
        ' company's fiscal code, waste code, a description combining code, description and form
        ' number, and quantity.
        Dim sql As String = "SELECT [REG].[NUMERO_REGISTRO], Format([REG].[DATA_MOVIMENTO], ""yyyy-MM-dd"") AS [Data], " & _
                            "[ADet].[CODICE_FISCALE], [RIF].[CODICE],  [RIF].[CODICE] & "" - "" & [RIF].[DESCRIZIONE] & "" # Formulario n.: "" & [Righe].[NUMERO_FORMULARIO] AS Descrizione, [Righe].[QUANTITA] " & _
                            " FROM (((REGISTRI AS REG INNER JOIN TESTATA_MOVIMENTI AS T ON REG.NUMERO_MOVIMENTO = T.NUMERO_MOVIMENTO) " & _
                            " INNER JOIN (RIGHE_MOVIMENTI AS [Righe] INNER JOIN RIFIUTI AS RIF ON Righe.RIFIUTO = RIF.RIFERIMENTO) " & _
                            " ON T.NUMERO_MOVIMENTO = Righe.NUMERO_MOVIMENTO AND REG.NUMERO_RIGA = Righe.NUMERO_RIGA) " & _
                            " INNER JOIN (UNITA_LOCALI AS UDet INNER JOIN AZIENDE AS ADet ON UDet.AZIENDA = ADet.AZIENDA) ON T.DETENTORE = UDet.RIFERIMENTO) " & _
                            " INNER JOIN (UNITA_LOCALI AS U INNER JOIN AZIENDE AS A ON U.AZIENDA = A.AZIENDA) " & joinSelection & _
                            " {0} ORDER BY [REG].[NUMERO_REGISTRO]"
        ' Only the format string is parsed for placeholders, so the filter is inserted verbatim at
        ' {0}.
        sql = String.Format(sql, filter)
        Return VariabiliCostanti.FunzioniDatabase.ExecuteDataTable(sql)
    End Function

    ''' <summary>
    ''' Mirrors LoadData's Select Case and joins, so a change to one needs the same change in the
    ''' other or the two lists drift apart.
    ''' </summary>
    Private Function GetExcludedData(ByVal filter As String, ByVal idUL As Integer) As DataTable
        Dim ul As New UnitàLocale(idUL)

        Dim condizioneAttività As String
        Dim joinSelection As String

        Select Case ul.TipoAttività
            Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                condizioneAttività = " AND [REG].CARICO = 0 AND [REG].SCARICO = 0 "
                joinSelection = " ON ([T].[INTERMEDIARIO] = [U].[RIFERIMENTO] OR [T].[INTERMEDIARIO_2] = [U].[RIFERIMENTO])"
            Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                condizioneAttività = " AND [REG].CARICO = -1 AND [REG].SCARICO = -1 "
                joinSelection = " ON [T].[TRASPORTATORE] = [U].[RIFERIMENTO] "
            Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio, UnitàLocale.TipologiaAttività.AttivitàTrattamento, _
                 UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                condizioneAttività = " AND [REG].CARICO = -1 AND [REG].SCARICO = 0 "
                joinSelection = " ON [T].[DESTINATARIO] = [U].[RIFERIMENTO] "
            Case Else
                condizioneAttività = " AND 1=0 "
                joinSelection = " ON [T].[DESTINATARIO] = [U].[RIFERIMENTO] "
        End Select

        If String.IsNullOrEmpty(filter) Then
            filter = String.Format(" WHERE [Righe].GeneraBolla = 0 AND [REG].ANNO = {0} AND [REG].NUMERO_REGISTRO IS NOT NULL ", Libreria.GetAnnoCompetenza) + condizioneAttività
        Else
            filter &= String.Format(" AND [Righe].GeneraBolla = 0 AND [REG].ANNO = {0} AND [REG].NUMERO_REGISTRO IS NOT NULL ", Libreria.GetAnnoCompetenza) + condizioneAttività
        End If

        ' Only two columns are selected, and Export reads them by position.
        Dim sql As String = "SELECT [REG].[NUMERO_REGISTRO], [REG].[NUMERO_MOVIMENTO] " & _
                            " FROM (((REGISTRI AS REG INNER JOIN TESTATA_MOVIMENTI AS T ON REG.NUMERO_MOVIMENTO = T.NUMERO_MOVIMENTO) " & _
                            " INNER JOIN (RIGHE_MOVIMENTI AS [Righe] INNER JOIN RIFIUTI AS RIF ON Righe.RIFIUTO = RIF.RIFERIMENTO) " & _
                            " ON T.NUMERO_MOVIMENTO = Righe.NUMERO_MOVIMENTO AND REG.NUMERO_RIGA = Righe.NUMERO_RIGA) " & _
                            " INNER JOIN (UNITA_LOCALI AS UDet INNER JOIN AZIENDE AS ADet ON UDet.AZIENDA = ADet.AZIENDA) ON T.DETENTORE = UDet.RIFERIMENTO) " & _
                            " INNER JOIN (UNITA_LOCALI AS U INNER JOIN AZIENDE AS A ON U.AZIENDA = A.AZIENDA) " & joinSelection & _
                            " {0} ORDER BY [REG].[NUMERO_REGISTRO]"
        sql = String.Format(sql, filter)
        Return VariabiliCostanti.FunzioniDatabase.ExecuteDataTable(sql)
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Set after the first Dispose so repeated calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean ' Per rilevare chiamate ridondanti

    ''' <summary>
    ''' The handler is detached only on an explicit Dispose, because the disposing flag is True only
    ''' on that path.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                RemoveEventListener()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Non modificare questo codice. Inserire il codice di pulitura in Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' No finalization work is needed once the handler has been removed.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
