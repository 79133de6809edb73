''' <summary>
''' Drives a Crystal Reports control for output to screen, printer or file, and checks the report
''' folder read from the configuration file. PosizioneReportValida has to run first, because it is
''' the only place that sets the folder returned by DirectoryReports. CostruisciReport shows its own
''' messages and returns. CostruisciReportSuFile always produces the BozzaFattura report to a file.
''' </summary>
Class FrameReports

#Region "Attributi privati di supporto"

    Private m_DirectoryReports As String

#End Region

#Region "Variabili locali per l'interfacciamento multipiattaforma"

    ''' <summary>
    ''' Errors do not interrupt the setup; Err is checked only after Action is set to 1, which runs
    ''' the report to the destination chosen here.
    ''' </summary>
    Public Sub CostruisciReport(ByRef ModuloStampa As AxCrystal.AxCrystalReport, Optional ByRef Stampante As Boolean = False)

        On Error Resume Next

        ' A Status of 2 is treated as a print already running, and the call returns without
        ' changing the control.
        If ModuloStampa.Status = 2 Then
            MessageBox.Show("Una stampa è già in corso, verifica le finestre sullo sfondo.", _
                "Stampa in corso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Collapses doubled backslashes, e.g. C:\Rep\\A.rpt becomes C:\Rep\A.rpt; a leading network prefix is kept.
        ModuloStampa.ReportFileName = If(Left(ModuloStampa.ReportFileName, 2) = "\\", "\", "") & Replace(ModuloStampa.ReportFileName, "\\", "\")

        If Stampante Then
            ModuloStampa.Destination = Crystal.DestinationConstants.crptToPrinter
        Else
            ModuloStampa.Destination = Crystal.DestinationConstants.crptToWindow
            ModuloStampa.WindowState = Crystal.WindowStateConstants.crptMaximized
        End If

        ' The demo build hides printing, print setup and export in the preview window; otherwise
        ' only the print setup button is turned on, and the other buttons keep their current
        ' state.
        If VersioneDemo Then
            ModuloStampa.WindowShowPrintBtn = False
            ModuloStampa.WindowShowPrintSetupBtn = False
            ModuloStampa.WindowShowExportBtn = False
        Else
            ModuloStampa.WindowShowPrintSetupBtn = True
        End If

        ModuloStampa.Action = 1

        ' Error 20545 is cleared and ends the call without a message. Any other error is reported
        ' with the report path and then cleared, so nothing reaches the caller.
        If Err.Number = 20545 Then
            Err.Clear()
            Exit Sub
        ElseIf Err.Number Then
            MsgBox("Report: " & ModuloStampa.ReportFileName & vbCrLf & vbCrLf & "Errore: " & _
                Err.Number & " - " & ErrorToString() & vbCrLf & vbCrLf & _
                "Non è possibile produrre la stampa desiderata, l'operazione verrà interrotta !", _
                MsgBoxStyle.Exclamation, "Errore di Stampa")
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Reset clears settings left by an earlier report, so only the values set here apply. Errors
    ''' are shown in a message box and are not passed back.
    ''' </summary>
    Public Sub CostruisciReportSuFile(ByRef ModuloStampa As AxCrystal.AxCrystalReport, ByRef NomeFile As String, ByRef TipoFile As Object, ByRef SF As String)

        On Error GoTo Errore

        'Inizializzazione del modulo di stampa
        ModuloStampa.Reset()

        ' Numero di copie della stampa
        ModuloStampa.CopiesToPrinter = 1

        ' Assegna al modulo di stampa la total path e il filename
        ModuloStampa.DataFiles(0) = FunzioniDatabase.NomeDatabase
        ModuloStampa.ReportFileName = FunzioniReports.DirectoryReports & "\" & "BozzaFattura.rpt"

        ' Assegna la selezione
        ModuloStampa.SelectionFormula = SF

        ' Esegue la stampa in output su disco
        ModuloStampa.Destination = Crystal.DestinationConstants.crptToFile
        ModuloStampa.PrintFileName = NomeFile
        ' TipoFile arrives as an Object and is converted with CInt, so it must hold a value that
        ' converts to an integer.
        ModuloStampa.PrintFileType = CInt(TipoFile)

        ' Esegue la stampa
        ModuloStampa.Action = 1

        Exit Sub

Errore:

        MsgBox("Errore nella creazione del file 'Bozza Fattura'" & vbCrLf & Err.Number & " " & Err.Description, MsgBoxStyle.Critical)

    End Sub

#End Region

#Region "Proprieta della classe"

    ''' <summary>
    ''' Stays empty until PosizioneReportValida has read the configuration.
    ''' </summary>
    ReadOnly Property DirectoryReports() As String
        Get
            DirectoryReports = m_DirectoryReports
        End Get
    End Property

#End Region

#Region "Metodi della classe"

    ''' <summary>
    ''' Returns False, after a message, when the folder entry is missing from the configuration
    ''' file, when Dir raises an error, or when the folder does not exist.
    ''' </summary>
    Public Function PosizioneReportValida() As Boolean

        Dim FileRicerca As String

        With FileConfigurazione

            'Legge la locazione delle strutture reports
            m_DirectoryReports = .Leggi(.SezioneConfigurazione, "DirectoryReports", "")
            If m_DirectoryReports = "" Then
                Beep()
                MsgBox("Non è stato trovata la locazione delle strutture reports utilizzata per le stampe, il file di inizializzazione " & _
                    "locale per l'avvio dell'applicazione potrebbe essere incompleto oppure danneggiato !", MsgBoxStyle.Critical, "Procedura di Inizializzazione")
                Return False
            End If

        End With

        'Verifica la presenza della cartella dei reports
        On Error Resume Next
        ' Dir probes the folder under Resume Next, so an inaccessible path sets Err instead of
        ' throwing.
        FileRicerca = Dir(m_DirectoryReports & "\*.*")
        If Err.Number <> 0 OrElse Not System.IO.Directory.Exists(m_DirectoryReports) Then
            Beep()
            MsgBox("La locazione delle strutture reports utilizzata per le stampe non esiste oppure non è accessibile, controllare il file di inizializzazione " & _
                    "locale per l'avvio dell'applicazione !", MsgBoxStyle.Critical, "Procedura di Inizializzazione")
            Return False
        End If

        On Error GoTo 0

        Return True

    End Function

#End Region

End Class
