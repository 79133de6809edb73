Option Strict Off
Option Explicit On

''' <summary>
''' Edits the settings of the configuration file that the program reads through
''' FileConfigurazione: archive and report paths, printers, the form model, the behaviour flags
''' and the switches of the two exports that LoadExtensions reads when this dialog closes. One
''' grid row per key; Conferma writes back only the values that were changed. The settings read
''' once at start-up into globals (printers, form model, Compatta, CaricoAutomatico) are read
''' again at once; the paths take effect at the next start.
''' </summary>
Partial Friend Class Configurazione

    ' How a value is shown and written back.
    Private Const TipoTesto As String = "T"        'free text
    Private Const TipoNumero As String = "N"       'whole number
    Private Const TipoFlagSN As String = "S"       'check box, written "S" or "N"
    Private Const TipoFlagBool As String = "B"     'check box, written "True" or "False"
    Private Const TipoStampante As String = "P"    'installed printer, empty for the default one
    Private Const TipoModello As String = "F"      'form model, as StampaFormulario lists them
    Private Const TipoPercorso As String = "D"     'path of a file or folder the start-up opens

    ''' <summary>
    ''' One key of the configuration file with the value read when the dialog opened.
    ''' </summary>
    Private Class Impostazione
        Public Sezione As String
        Public Chiave As String
        Public Tipo As String
        Public Predefinito As String
        Public Descrizione As String
        Public ValoreLetto As String

        Public Sub New(ByVal Sezione As String, ByVal Chiave As String, ByVal Tipo As String, ByVal Predefinito As String, ByVal Descrizione As String)
            Me.Sezione = Sezione
            Me.Chiave = Chiave
            Me.Tipo = Tipo
            Me.Predefinito = Predefinito
            Me.Descrizione = Descrizione
        End Sub
    End Class

    Private Impostazioni As New List(Of Impostazione)

    ''' <summary>
    ''' The keys, with the default each reader uses when the key is missing.
    ''' </summary>
    Private Sub DefinisciImpostazioni()
        Dim Sez As String = FileConfigurazione.SezioneConfigurazione

        With Impostazioni
            .Add(New Impostazione(Sez, "RiferimentoDatabase", TipoPercorso, "", "Archivio dei dati (file .mdb)"))
            .Add(New Impostazione(Sez, "RiferimentoAreaLavoro", TipoPercorso, "", "Archivio di lavoro delle stampe (file .mdb)"))
            .Add(New Impostazione(Sez, "DirectoryReports", TipoPercorso, "", "Cartella dei modelli di stampa (.rpt) e di mud.mdb"))
            .Add(New Impostazione(Sez, "RiferimentoDbAlbo", TipoTesto, "", "File di configurazione dell'archivio Albo (facoltativo)"))
            .Add(New Impostazione(Sez, "ST_Programma", TipoStampante, "", "Stampante dei report (vuoto = stampante predefinita)"))
            .Add(New Impostazione(Sez, "ST_Formulari", TipoStampante, "", "Stampante dei formulari (vuoto = stampante predefinita)"))
            .Add(New Impostazione(Sez, "Formulario", TipoModello, "", "Modello di formulario proposto in stampa"))
            .Add(New Impostazione(Sez, "FormularioS", TipoFlagSN, "", "Stampa i formulari con i modelli di tipo ""S"""))
            .Add(New Impostazione(Sez, "Compatta", TipoFlagSN, "", "Compatta l'archivio prima della copia di sicurezza"))
            .Add(New Impostazione(Sez, "CaricoAutomatico", TipoFlagSN, "", "Un nuovo scarico è preceduto dal carico delle stesse righe per il detentore"))
            .Add(New Impostazione(Sez, FileConfig.DISABILITA_CONTROLLO_GIACENZA, TipoFlagSN, "", "Non controllare la giacenza dei rifiuti nei movimenti"))
            .Add(New Impostazione(Sez, FileConfig.REGISTRO_STAMPA_AVANZATA, TipoFlagBool, "", "Opzioni avanzate nella stampa del registro"))
            .Add(New Impostazione(Sez, FileConfig.REGISTRO_STAMPA_CONTROLLO_OVERRIDE_COMMENTS, TipoFlagBool, "", "Stampa di controllo del registro senza intestazione nelle annotazioni"))
            .Add(New Impostazione(Sez, FileConfig.REGISTRO_DISATTIVA_STAMPA_DATI_INTERMEDIARIO, TipoFlagBool, "", "Non stampare i dati dell'intermediario"))
            .Add(New Impostazione(Sez, FileConfig.REGISTRO_ABILITA_MANUTENZIONE, TipoFlagSN, "", "Registro delle unità di trasporto: la sede del produttore come luogo di produzione"))
            .Add(New Impostazione(Sez, "ENABLE_MovMag_Creation", TipoFlagBool, "", "Proponi la cernita per i movimenti di trattamento esterno"))
            .Add(New Impostazione(Sez, VerificaAutorizzazioni.KEY_GIORNI_PROMEMORIA_SCADENZA, TipoNumero, "90", "Giorni di preavviso per la scadenza delle autorizzazioni"))
            .Add(New Impostazione(Sez, BackupHelper.KEY_BKP_ANNI_SCADENZA, TipoNumero, "1", "Anni di conservazione delle copie di sicurezza"))
            .Add(New Impostazione(BolleExporter.SECTION_KEY, BolleExporter.ENABLE_EXPORT_KEY, TipoFlagBool, "", "Abilita l'esportazione dei dati bolle (menu Strumenti)"))
            .Add(New Impostazione(ExportDatiFatture.SECTION_KEY, "ENABLE_EXPORT", TipoFlagBool, "", "Abilita l'esportazione dei movimenti per la contabilità (menu Strumenti)"))
        End With
    End Sub

    Private Sub Configurazione_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Riga As DataGridViewRow
        Dim Combo As DataGridViewComboBoxCell

        Cursor.Current = Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        DefinisciImpostazioni()
        ' Mono makes the form's BindingContext when a combo cell begins editing, and the grid bound again
        ' then ends that edit with an empty value; made here, before the user acts, a click keeps the value.
        Dim Contesto As BindingContext = Me.BindingContext

        For Each Imp As Impostazione In Impostazioni
            Imp.ValoreLetto = FileConfigurazione.Leggi(Imp.Sezione, Imp.Chiave, Imp.Predefinito)

            Riga = New DataGridViewRow
            Riga.CreateCells(dgvImpostazioni, Imp.Sezione, Imp.Chiave, Imp.ValoreLetto, Imp.Descrizione)
            Riga.Tag = Imp
            ' Flags, printers and form models get their own kind of cell in the value column,
            ' put in place of the text cell before the row is added to the grid.
            Select Case Imp.Tipo
                Case TipoFlagSN, TipoFlagBool
                    Riga.Cells.RemoveAt(2)
                    Riga.Cells.Insert(2, New DataGridViewCheckBoxCell)
                    Riga.Cells(2).Value = StatoFlag(Imp.Tipo, Imp.ValoreLetto)
                Case TipoStampante, TipoModello
                    Combo = New DataGridViewComboBoxCell
                    Combo.Items.Add("")
                    If Imp.Tipo = TipoStampante Then
                        For Each Stampante As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                            Combo.Items.Add(Stampante)
                        Next
                    Else
                        ' The same names, in the same order, as the model list of StampaFormulario.
                        Combo.Items.AddRange(New Object() {"Grafiche Maspero Fontana", "ModulSnap", "Data Ufficio - Panfra", "Buffetti", _
                                                           "3M Italia", "Data Ufficio - Panfra versione 2000", "viviFir"})
                    End If
                    ' A value not in the list (a printer no longer installed) stays selectable.
                    If Not Combo.Items.Contains(Imp.ValoreLetto) Then Combo.Items.Add(Imp.ValoreLetto)
                    Riga.Cells.RemoveAt(2)
                    Riga.Cells.Insert(2, Combo)
                    Riga.Cells(2).Value = Imp.ValoreLetto
            End Select
            dgvImpostazioni.Rows.Add(Riga)
        Next

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' "S" flags are on for "S" (any case); True/False flags as FileConfig.LeggiBool reads them.
    ''' </summary>
    Private Function StatoFlag(ByVal Tipo As String, ByVal Valore As String) As Boolean
        Dim Stato As Boolean
        If Tipo = TipoFlagSN Then
            Return UCase(Trim(Valore)) = "S"
        End If
        If Boolean.TryParse(Valore, Stato) Then Return Stato
        Return False
    End Function

    ''' <summary>
    ''' The text to write for the value shown in a row.
    ''' </summary>
    Private Function ValoreRiga(ByVal Riga As DataGridViewRow) As String
        Dim Imp As Impostazione = CType(Riga.Tag, Impostazione)
        Dim Valore As Object = Riga.Cells(2).Value

        ' A check box cell holds a Boolean once ticked or read; anything else is unticked.
        Dim Spuntato As Boolean = TypeOf Valore Is Boolean AndAlso CBool(Valore)

        Select Case Imp.Tipo
            Case TipoFlagSN
                Return IIf(Spuntato, "S", "N")
            Case TipoFlagBool
                Return Spuntato.ToString()
            Case Else
                If Valore Is Nothing OrElse IsDBNull(Valore) Then Return ""
                Return Trim(CStr(Valore))
        End Select
    End Function

    ''' <summary>
    ''' A flag counts as changed only when its state changed, so an absent key left unticked is not
    ''' written.
    ''' </summary>
    Private Function Modificato(ByVal Riga As DataGridViewRow) As Boolean
        Dim Imp As Impostazione = CType(Riga.Tag, Impostazione)

        Select Case Imp.Tipo
            Case TipoFlagSN, TipoFlagBool
                Return StatoFlag(Imp.Tipo, ValoreRiga(Riga)) <> StatoFlag(Imp.Tipo, Imp.ValoreLetto)
            Case Else
                Return ValoreRiga(Riga) <> Trim(Imp.ValoreLetto)
        End Select
    End Function

    ''' <summary>
    ''' Checks the changed values: numbers must be whole numbers, and a changed path must exist,
    ''' since the start-up stops on a missing archive or report folder.
    ''' </summary>
    Private Function DatiCorretti() As Boolean
        Dim Imp As Impostazione
        Dim Valore As String
        Dim Numero As Integer

        For Each Riga As DataGridViewRow In dgvImpostazioni.Rows
            If Modificato(Riga) Then
                Imp = CType(Riga.Tag, Impostazione)
                Valore = ValoreRiga(Riga)
                Select Case Imp.Tipo
                    Case TipoNumero
                        If Not Integer.TryParse(Valore, Numero) OrElse Numero < 0 Then
                            MsgBox("Il valore di " & Imp.Chiave & " deve essere un numero intero.", MsgBoxStyle.Exclamation, Me.Text)
                            Return False
                        End If
                    Case TipoPercorso
                        If Imp.Chiave = "DirectoryReports" Then
                            If Not System.IO.Directory.Exists(Valore) Then
                                MsgBox("La cartella indicata per " & Imp.Chiave & " non esiste:" & vbCrLf & Valore, MsgBoxStyle.Exclamation, Me.Text)
                                Return False
                            End If
                        ElseIf Not EsisteFile(Valore) Then
                            MsgBox("Il file indicato per " & Imp.Chiave & " non esiste:" & vbCrLf & Valore, MsgBoxStyle.Exclamation, Me.Text)
                            Return False
                        End If
                End Select
            End If
        Next
        Return True
    End Function

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Imp As Impostazione
        Dim PercorsiModificati As Boolean

        ' Commits the cell being edited, a ticked check box included.
        dgvImpostazioni.EndEdit()

        If Not DatiCorretti() Then Exit Sub

        For Each Riga As DataGridViewRow In dgvImpostazioni.Rows
            If Modificato(Riga) Then
                Imp = CType(Riga.Tag, Impostazione)
                FileConfigurazione.Scrivi(Imp.Sezione, Imp.Chiave, ValoreRiga(Riga))
                If Imp.Tipo = TipoPercorso Then PercorsiModificati = True
            End If
        Next

        ' The globals MenuPrincipale reads at start-up, read again as it reads them.
        With FileConfigurazione
            g_StampanteP = .Leggi(.SezioneConfigurazione, "ST_Programma", "")
            g_StampanteF = .Leggi(.SezioneConfigurazione, "ST_Formulari", "")
            g_Formulario = .Leggi(.SezioneConfigurazione, "Formulario", "")
            g_FormularioS = .Leggi(.SezioneConfigurazione, "FormularioS", "")
            If Not g_FormularioS = "S" Then g_FormularioS = ""
            g_Compatta = .Leggi(.SezioneConfigurazione, "Compatta", "")
            CaricoAutomatico = (.Leggi(.SezioneConfigurazione, "CaricoAutomatico", "") = "S")
        End With

        If PercorsiModificati Then
            MsgBox("Le modifiche ai percorsi degli archivi e dei report avranno effetto al prossimo avvio del programma.", MsgBoxStyle.Information, Me.Text)
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

End Class
