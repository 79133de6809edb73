' Runs the one-time startup sequence of the main menu window. It makes sure the Istat database and
' the Ambiente2000.ini configuration exist, loads settings into shared globals, and prepares
' working copies of the database plus a once-a-day backup. It then decides between demo and
' activated mode and opens the main, MUD, optional Albo and print-area databases. After that it
' builds the navigation tree to suit VersioneProduttore and the loaded plugins, and brings the
' database schema forward step by step through the VERSIONEDB parameter. A failed required check
' ends the process with End, while any other runtime error jumps through errCaricamento to Fine,
' which still closes the splash form, starts plugins and plays reminders.
Option Explicit On
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports dv.Plugin.Connector

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Shown, so all of this runs after the window is first displayed. The splash form
    ''' FiguraIniziale stays open until Fine closes it.
    ''' </summary>
    Private Sub MenuPrincipale_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim cFattura As Collection
        Dim cToolCombo As ToolStripComboBox
        Dim sValore As String
        Dim objCifratura As Cifratura
        Dim Percorso As String
        Dim esito As Boolean

        cFattura = New Collection
        ' The filter combo is taken here so that near the end it can be set to the saved filter
        ' index.
        cToolCombo = BarraPulsanti.Items("TSCFiltro")
        objCifratura = New Cifratura
        sValore = ""
        ' The error handler covers only what follows. Any error not suppressed by a local Resume
        ' Next skips the rest of startup and resumes at Fine.
        On Error GoTo errCaricamento
        Percorso = Path.Combine(My.Application.Info.DirectoryPath, "Istat.mdb")
        Dim strSource As String = Path.Combine(My.Application.Info.DirectoryPath, "Istat.inst")
        ' When Istat.inst is present it overwrites Istat.mdb on every start, because the Copy call
        ' passes overwrite True.
        If System.IO.File.Exists(strSource) Then
            System.IO.File.Copy(strSource, Percorso, True)
        End If
        ' This runs after the copy, so a freshly restored file satisfies it. End stops the process
        ' at once, without the usual form closing.
        If Not (System.IO.File.Exists(Percorso)) Then
            MsgBox(String.Format("Impossibile trovare il file {0}. " & vbCrLf & "Una nuova installazione del software potrebbe risolvere il problema.", Percorso), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Errore")
            End
        End If

        ' The .in_ template is copied only when the .ini is missing, so an existing configuration
        ' is never replaced.
        If Not (EsisteFile(My.Application.Info.DirectoryPath + "\Ambiente2000.ini") = True) And EsisteFile(My.Application.Info.DirectoryPath + "\Ambiente2000.in_") Then
            FileCopy(My.Application.Info.DirectoryPath + "\Ambiente2000.in_", My.Application.Info.DirectoryPath + "\Ambiente2000.ini")
        End If
        If Not (EsisteFile(My.Application.Info.DirectoryPath + "\Ambiente2000.ini") = True) Then
            MsgBox("File di configurazione  Ambiente2000.ini  non trovato nel percorso" & vbCrLf & My.Application.Info.DirectoryPath & vbCrLf & vbCrLf & "Impossibile continuare.", MsgBoxStyle.Critical, Nothing)
            End
        End If

        If InStr(Command(), "Sviluppo") = 0 Then
            ' The path is assigned before any Leggi call, since every setting below is read from
            ' this file.
            FileConfigurazione.FileINI = My.Application.Info.DirectoryPath + "\Ambiente2000.ini"
        Else
            FileConfigurazione.FileINI = My.Application.Info.DirectoryPath + "\Ambiente2000.ini"
        End If

        ' Every setting reads with an empty default, so a missing key yields "" rather than an
        ' error.
        g_StampanteP = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "ST_Programma", "")
        g_StampanteF = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "ST_Formulari", "")
        g_Formulario = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "Formulario", "")
        g_FormularioS = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "FormularioS", "")
        ' This normalises the flag so later tests can compare against exactly "S" or "".
        If Not g_FormularioS = "S" Then g_FormularioS = ""
        ' Val turns a missing or non-numeric value into 0.
        g_FiltroULP = Val(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "FiltroULP", ""))
        g_FiltroULT = Val(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "FiltroULT", ""))
        g_FiltroULD = Val(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "FiltroULD", ""))
        g_Avviso = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "Avviso", "")
        ' A missing or unparsable date is replaced with a fixed fallback date string.
        If Not (IsDate(g_Avviso) = True) Then g_Avviso = "01/01/2000"
        g_Compatta = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "Compatta", "")
        g_DbARPA = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "DbARPA", "")
        g_XMLOrso = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "XMLOrso", "")
        g_XMLMud = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "XMLMud", "")
        g_SIS_PresenzaToKen = FileConfigurazione.Leggi("SISTRI", "PresenzaToKen", "")
        g_SIS_NomeFileCRT = FileConfigurazione.Leggi("SISTRI", "NomeFileCRT", "")
        g_SIS_UserIdCRT = FileConfigurazione.Leggi("SISTRI", "UserIdCRT", "")
        g_SIS_NomeCRT = FileConfigurazione.Leggi("SISTRI", "NomeCRT", "")

        Libreria.ImpostaStampante(g_StampanteP, Modulo)

        DataBck = FileConfigurazione.Leggi("Parametri", "DataBackup", "")
        ' PathDB keeps only the folder of the configured database, including the trailing
        ' backslash. For example, C:\Dati\Arch.mdb becomes C:\Dati\. A value without a backslash
        ' is kept as it is.
        PathDB = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")
        If Not (Trim(PathDB) = "") Then
            If InStr(PathDB, "\") > 0 Then
                PathDB = Strings.Left(PathDB, InStrRev(PathDB, "\"))
            End If
        End If
        ' An empty setting falls back to the program folder, also ending in a backslash, because
        ' "Backup.mdb" is later appended directly.
        If Trim(PathDB) = "" Then
            PathDB = My.Application.Info.DirectoryPath & "\"
        End If

        ' Apri returning False ends the program before any database is touched.
        If Not (FileConfigurazione.Apri()) Then
            End
        End If

        Dim dbTarget As String
        Dim inst As String
        dbTarget = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")
        ' The install template is expected in the same folder as the configured database.
        inst = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(dbTarget), "Ambiente2000.inst")
        ' The template is copied only when the working database is missing. Copy errors are
        ' ignored, and a still-missing database is caught when ApriDatabase runs further down.
        If Not File.Exists(dbTarget) Then
            On Error Resume Next
            FileCopy(inst, dbTarget)
            ' Restores the errCaricamento handler after the local Resume Next, so later errors
            ' are still routed to Fine.
            On Error GoTo errCaricamento
        End If

        'AGGIORNA FILE PROGRAMMI e CARICHI
        Dim fProgrammi As String
        Dim fCarichi As String
        Dim sFileNew As String
        ' The companion file name comes from the lower-cased database path with ".mdb" replaced.
        ' For example, C:\Dati\Arch.MDB gives c:\dati\arch.13x. A path without ".mdb" is left
        ' unchanged, so it names the database itself.
        fCarichi = Replace(LCase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")), ".mdb", ".13x")
        If Not (EsisteFile(fCarichi) = True) Then
            On Error Resume Next
            ' The .13x file is a one-time snapshot copy of the working database, created only when
            ' it does not exist yet.
            FileCopy(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, ""), fCarichi)
            On Error GoTo errCaricamento
        End If
        fProgrammi = Replace(LCase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")), ".mdb", ".14x")
        If Not (EsisteFile(fProgrammi) = True) Then
            On Error Resume Next
            sFileNew = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")
            ' This keeps only the file name after the last backslash and looks for it in the
            ' install folder under Program Files.
            sFileNew = Mid(sFileNew, InStrRev(sFileNew, "\") + 1)
            sFileNew = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\LorreRa\Ambiente2000\" & sFileNew
            If EsisteFile(sFileNew) = True And Not (EsisteFile(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, "")) = True) Then
                ' This puts the installed copy in place of the working database. It happens only
                ' when neither the .14x file nor the working database exists yet, and it runs before the .14x copy is taken
                ' from it.
                FileCopy(sFileNew, FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, ""))
            End If
            ' This runs under Resume Next, so a failed copy leaves the .14x file missing and is
            ' retried on the next start.
            FileCopy(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, ""), fProgrammi)
            On Error GoTo errCaricamento
        End If

        ' The block runs at most once per calendar day: DataBackup holds the day of the last pass
        ' in DD/MM/YYYY form. Compaction happens only when Compatta is "S". Because the block runs
        ' under Resume Next, the date is written even if the copy to Backup.mdb fails.
        If Not (DataBck = VB6.Format(Now, "DD/MM/YYYY")) Then
            Cursor.Current = Cursors.WaitCursor
            BarraStato_Panel1.Text = "Accesso agli archivi, attendere ..."

            On Error Resume Next
            If g_Compatta = "S" Then
                Archivi_Compatta()
            End If
            FileCopy(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, ""), PathDB & "Backup.mdb")
            DataBck = VB6.Format(Now, "DD/MM/YYYY")
            FileConfigurazione.Scrivi("Parametri", "DataBackup", DataBck)
            BarraStato_Panel1.Text = ""
            On Error GoTo errCaricamento
        End If

        'DETERMINAZIONE VERSIONE DEMO
        If Not (FunzioniDatabase.ApriDatabase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParRiferimentoDatabase, ""), True)) Then
            End
        End If
        ' The licence is restored before the activation code is read, so the read sees any
        ' restored value.
        RestoreLicence()
        READONLY_MODE = FileConfigurazione.LeggiBool("Configurazione", "ReadOnlyMode")
        objCifratura.CodiceAttivazione = Registro_Leggi("ACTIVATIONCODE")
        ' An empty activation code selects demo mode only outside read-only mode. In read-only
        ' mode an empty code goes to the verification branch instead.
        If objCifratura.CodiceAttivazione = "" AndAlso Not READONLY_MODE Then
            'situazione "normale" o demo
            VersioneDemo = True
            ' DAYOFINSTALLATION holds the trial end date, not the install day.
            sValore = Registro_Leggi("DAYOFINSTALLATION")
            ' On the very first run the trial end is set to today plus 20 days. For example, day D
            ' gives D+20, and sValore is later shown in the window title.
            If sValore = "" Then
                '1° AVVIO PROGRAMMA in ASSOLUTO
                sValore = VB6.Format(DateTime.FromOADate(Today.ToOADate + 20), "dd/mm/yyyy") 'I giorni in cui il programam è utilizzabile
                esito = Registro_Scrivi("DAYOFINSTALLATION", sValore)
            Else
                ' Once the stored end date is before today, the expiry notice and the activation
                ' dialog are shown, and the program ends whatever the user does there.
                If CDate(sValore) < Today Then
                    Sistema.ScambioDati = "FINEPROVA"
                    Dim avvFineProva As New AvvisoScadenza
                    avvFineProva.ShowDialog(Me)
                    Dim f_AggCodice As New AggiornaCodiceAttivazione
                    f_AggCodice.ShowDialog(Me)
                    End
                End If
            End If
        Else
            VersioneDemo = False
            ' A code that fails verification ends the program with an error message.
            If Not objCifratura.VerificaCodiceAttivazione(False) Then
                Beep()
                MsgBox("Il codice di attivazione dell'applicazione non è un codice valido !", MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, "Procedura di Inizializzazione")
                End
            End If
            ' DateDiff counts days from today to the contract end, so 10 days left gives 10 and
            ' shows the warning. An already expired contract gives a negative number and also
            ' shows it. Read-only mode never shows it.
            If DateDiff(DateInterval.Day, Today, CDate(objCifratura.ScadenzaContratto)) <= 15 AndAlso READONLY_MODE = False Then
                Dim avvisoUL As New AvvisoScadenzaNew
                avvisoUL.ShowDialog(Me)
                ' Sistema.ScambioDati carries the dialog's answer back: "END" stops the program,
                ' and "NEWCODE" opens the activation dialog, which may itself answer "END".
                If Sistema.ScambioDati = "END" Then
                    End
                End If
                If Sistema.ScambioDati = "NEWCODE" Then
                    Dim newAct As New AggiornaCodiceAttivazione
                    newAct.ShowDialog(Me)
                    If Sistema.ScambioDati = "END" Then
                        End
                    End If
                End If
            End If
        End If

        ' EnsureDbMUD is called before mud.mdb is opened from the DirectoryReports folder.
        EnsureDbMUD()

        If Not (FunzioniDBMud.ApriDatabase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "DirectoryReports", "") & "\mud.mdb", False)) Then
            End
        End If

        ' Versione115 stays True unless RiferimentoDbAlbo is set and Dir finds the file. Dir
        ' returns "" for a missing file.
        Versione115 = True
        If FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "RiferimentoDbAlbo", "") <> "" Then
            If Dir(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "RiferimentoDbAlbo", "")) <> "" Then
                Versione115 = False
            End If
        End If

        If Versione115 = False Then
            ' The Albo database is opened only when that file exists, and failing to open it ends
            ' the program.
            If Not FunzioniDBAlbo.ApriDatabase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "RiferimentoDbAlbo", ""), False) Then
                End
            End If
        End If

        If Not FunzioniDBStampe.ApriDatabase(FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "RiferimentoAreaLavoro", ""), False) Then
            End
        End If

        ' An invalid report location ends the program before the window is built.
        If Not FunzioniReports.PosizioneReportValida Then
            End
        End If

        Dim GuidaLinea As String
        GuidaLinea = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "GuidaLinea", "")

        If VersioneProduttore = True Then
            If VersioneDemo Then
                ' sValore holds the trial end date only in demo mode. It is either the freshly
                ' computed date or the one read from the registry.
                Me.Text = Me.Text & " (DEMO - Fine Utilizzo: " & sValore & ")"
            Else
                Me.Text = Me.Text & " "
            End If
        Else
            If VersioneDemo Then
                Me.Text = Me.Text & " (DEMO - Fine Utilizzo: " & sValore & ")" 'Versione DEMO
            Else
                Me.Text = Me.Text & " " 'Versione UTENTE
            End If
            ' The TSBFattura button is shown only when VersioneProduttore is False.
            BarraPulsanti.Items("TSBFattura").Visible = True
        End If

        GuidaLinea = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "CaricoAutomatico", "")
        ' Automatic loading is on only for the exact value "S".
        CaricoAutomatico = (GuidaLinea = "S")

        ' BeginUpdate and EndUpdate bracket all node additions so the tree is not redrawn for
        ' every node.
        Struttura.BeginUpdate()

        Dim nodo4 As System.Windows.Forms.TreeNode
        ' Each Add passes key, text, image key and selected-image key. Children are attached by
        ' looking up the parent with Find(key, True)(0), which searches every level. A parent
        ' therefore has to exist before its children are added, or indexing the empty result
        ' raises an error that jumps to Fine.
        nodo4 = Struttura.Nodes.Add(DicRadice, "LorreNor", "Database", "Database")
        nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicAnagrafiche, "Anagrafica Aziende e Rifiuti", "Schedario", "Schedario")
        nodo4 = Struttura.Nodes.Find(DicAnagrafiche, True)(0).Nodes.Add(DicListaAziente, "Aziende", "Struttura", "Struttura")
        nodo4 = Struttura.Nodes.Find(DicAnagrafiche, True)(0).Nodes.Add(DicListaRifiuti, "Rifiuti", "Tabella", "Tabella")

        nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicGestione, "Gestione Movimenti", "Fogli", "Fogli")
        nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicProduzione, "Produzione", "Fabbrica", "Fabbrica")
        If VersioneProduttore = False Then
            nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicCarico, "Carico", "FabbricaEntra", "FabbricaEntra")
        End If
        nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicScarico, "Scarico", "FabbricaEsci", "FabbricaEsci")
        nodo4 = Struttura.Nodes.Find(DicScarico, True)(0).Nodes.Add(Dic4CopiaExpiring, "Formulari 4 Copia In Scadenza", "Documento", "Documento")
        nodo4 = Struttura.Nodes.Find(DicScarico, True)(0).Nodes.Add(Dic4Copia, "Formulari 4 Copia Scaduti", "Documento", "Documento")

        If VersioneProduttore = False Then
            nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicTrasporto, "Trasporto", "Imballo", "Imballo")
            nodo4 = Struttura.Nodes.Find(DicTrasporto, True)(0).Nodes.Add(Dic4CopiaTExpiring, "Formulari 4 Copia In Scadenza", "Documento", "Documento")
            nodo4 = Struttura.Nodes.Find(DicTrasporto, True)(0).Nodes.Add(Dic4CopiaT, "Formulari 4 Copia Scaduti", "Documento", "Documento")
            nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicTrasferimento, "Trasferimento", "Trasporto", "Trasporto")
            nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicTrattamento, "Trattamento", "Attrezzi", "Attrezzi")
            nodo4 = Struttura.Nodes.Find(DicGestione, True)(0).Nodes.Add(DicIntermediazione, "Intermediazione", "Elenco", "Elenco")
        End If
        nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicRegistri, "Stampa Registri Carico/Scarico", "Documento", "Documento")
        nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegProduttore, "Produttore", "Fabbrica", "Fabbrica")
        If VersioneProduttore = False Then
            nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegTrasporto, "Trasporto", "Imballo", "Imballo")
            nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegStoccaggio, "Stoccaggio", "Etichetta", "Etichetta")
            nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegTrattamento, "Trattamento", "Attrezzi", "Attrezzi")
            nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegSmaltimento, "Smaltimento", "Ingranaggi", "Ingranaggi")
            nodo4 = Struttura.Nodes.Find(DicRegistri, True)(0).Nodes.Add(DicRegIntermediario, "Intermediario", "Elenco", "Elenco")
        End If

        If VersioneProduttore = False Then
            nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicTrasportatori, "Gestione", "Trasportatori", "Trasportatori")
            nodo4 = Struttura.Nodes.Find(DicTrasportatori, True)(0).Nodes.Add(DIC_LISTA_OFFERTE, "Gestione Offerte", "Ricerche", "Ricerche")
            nodo4 = Struttura.Nodes.Find(DicTrasportatori, True)(0).Nodes.Add(DicListaContratti, "Gestione Contratti", "Ricerche", "Ricerche")
            nodo4 = Struttura.Nodes.Find(DicTrasportatori, True)(0).Nodes.Add(DicGestioneFatture, "Gestione Fatture", "Ricerche", "Ricerche")
            nodo4 = Struttura.Nodes.Find(DicTrasportatori, True)(0).Nodes.Add(DicListaAttrezzature, "Gestione Attrezzature", "Attrezzature", "Attrezzature")
            nodo4 = Struttura.Nodes.Find(DicTrasportatori, True)(0).Nodes.Add(DicListaCalendario, "Calendario Trasporti", "Calendario", "Calendario")

            nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicMagazzino, "Magazzino Stoccaggio", "Magazzino", "Magazzino")
            nodo4 = Struttura.Nodes.Find(DicMagazzino, True)(0).Nodes.Add(DicListaAnagMateriali, "Anagrafica Materiali Recuperati", "AnagraficaMateriali", "AnagraficaMateriali")
            nodo4 = Struttura.Nodes.Find(DicMagazzino, True)(0).Nodes.Add(DicListaMovMagazzino, "Movimenti Cernita/Recupero", "MovimentiMagazzino", "MovimentiMagazzino")

            ' The treatment-register branch appears only when the named plugin is loaded, and only
            ' outside the producer edition.
            If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") Then
                nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DIC_REG_TRATT, "Registro Trattamento", "Magazzino", "Magazzino")
                ' This key is already used under the warehouse node, so a search by it matches two
                ' nodes.
                nodo4 = Struttura.Nodes.Find(DIC_REG_TRATT, True)(0).Nodes.Add(DicListaAnagMateriali, "Anagrafica", "AnagraficaMateriali", "AnagraficaMateriali")
                nodo4 = Struttura.Nodes.Find(DIC_REG_TRATT, True)(0).Nodes.Add(DIC_MOV_MAG, "Movimenti", "MovimentiMagazzino", "MovimentiMagazzino")
                nodo4 = Struttura.Nodes.Find(DIC_REG_TRATT, True)(0).Nodes.Add(DIC_MAG_EOW, "Magazzino EOW", "Ricerche", "MovimentiMagazzino")
                nodo4 = Struttura.Nodes.Find(DIC_REG_TRATT, True)(0).Nodes.Add(DIC_GESTIONE_DDT, "Gestione DDT", "Ricerche", "MovimentiMagazzino")
            End If
        End If

        nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(DicRiepiloghi, "Riepiloghi e Statistiche", "Stampa", "Stampa")

        If VersioneProduttore = False Then
            'DATI FISSI:
            nodo4 = Struttura.Nodes.Find(DicRadice, True)(0).Nodes.Add(CustomDocRootNodeKey, "Ambiente Globale", "Struttura", "Struttura")

            ' The order of these calls sets the display order, which is why node 9 comes first and
            ' 8 comes before 7.
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode9Key, CustomDocChildNode9Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode1Key, CustomDocChildNode1Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode2Key, CustomDocChildNode2Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode3Key, CustomDocChildNode3Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode4Key, CustomDocChildNode4Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode5Key, CustomDocChildNode5Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode6Key, CustomDocChildNode6Text, "Struttura", "Struttura")

            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode8Key, CustomDocChildNode8Text, "Struttura", "Struttura")
            nodo4 = Struttura.Nodes.Find(CustomDocRootNodeKey, True)(0).Nodes.Add(CustomDocChildNode7Key, CustomDocChildNode7Text, "Struttura", "Struttura")

        End If


        ' Nodes.Item looks only at direct children, so each expansion walks from the root down by
        ' key.
        Struttura.Nodes.Item(DicRadice).Expand()
        Struttura.Nodes.Item(DicRadice).Nodes.Item(DicAnagrafiche).Expand()
        Struttura.Nodes.Item(DicRadice).Nodes.Item(DicGestione).Expand()
        Struttura.Nodes.Item(DicRadice).Nodes.Item(DicRegistri).Expand()
        If VersioneProduttore = False Then
            Struttura.Nodes.Item(DicRadice).Nodes.Item(DicTrasportatori).Expand()
            Struttura.Nodes.Item(DicRadice).Nodes.Item(DicMagazzino).Expand()
            If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") Then
                ' This expansion is guarded by the same plugin test as the node itself. Otherwise
                ' Item would return Nothing and Expand would raise an error.
                Struttura.Nodes.Item(DicRadice).Nodes.Item(DIC_REG_TRATT).Expand()
            End If
        End If
        Struttura.Nodes.Item(DicRadice).Nodes.Item(DicRiepiloghi).Expand()

        Struttura.SelectedNode = Struttura.Nodes.Item(DicRadice)

        Struttura.EndUpdate()

        ' The competence year defaults to the current year on first use and is then passed to
        ' VisualizzaAnno.
        If FunzioniParametri.LeggiParametro("ANNO_COMP") = "" Then FunzioniParametri.ScriviParametro("ANNO_COMP", Year(Now), False)
        Call VisualizzaAnno(FunzioniParametri.LeggiParametro("ANNO_COMP"))
        ' The running assembly version is written on every start.
        FunzioniParametri.ScriviParametro("VERSIONE_ASSEMBLY", My.Application.Info.Version.ToString, False)

        'MENU che non occorrono per la versione in rete.
        DichiaraSpazio2.Visible = Not VersioneProduttore
        ' MenuOrso.Enabled is assigned again at the end from VersioneDemo, and that later value is
        ' the one that stays.
        MenuOrso.Visible = Not VersioneProduttore
        MenuOrso.Enabled = Not VersioneProduttore

        Dim nVersione As Integer
        ' Assigning the parameter to an Integer raises an error for a non-numeric value, and that
        ' error jumps to Fine.
        nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")

        ' These checks form a chain. Each step re-reads VERSIONEDB, so a database at version 0
        ' passes through every following step in the same start. Each update routine must advance
        ' the stored VERSIONEDB, or the next check does not match.
        If nVersione = 0 Then
            If Not (FunzioniDatabase.AggiornaVersione0) Then
                End
            End If
            nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")
        End If
        If nVersione = 1 Then
            If Not (FunzioniDatabase.AggiornaVersione1) Then
                End
            End If
            nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")
        End If
        ' Version 2 is brought forward by AggiornaVersione3. The Aggiornamento window shows
        ' progress, with short pauses so its messages can be read.
        If nVersione = 2 Then
            Aggiornamento.Show()
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = "Aggiornamento Archivi Nuova Versione"
            If Not (FunzioniDatabase.AggiornaVersione3) Then
                ' A failed update paints the message and ends the program, leaving the database at
                ' its current version for the next start.
                Aggiornamento.Label1.Text = "Aggiornamento ANNULLATO causa errori."
                Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD)
                Libreria.Ritardo(1)
                End
            End If
            Aggiornamento.Label1.Text = "Aggiornamento terminato con SUCCESSO."
            Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD00)
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = ""
            nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")
        End If
        If nVersione = 3 Then
            Aggiornamento.Show()
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = "Aggiornamento Archivi Nuova Versione"
            If Not (FunzioniDatabase.AggiornaVersione4) Then
                Aggiornamento.Label1.Text = "Aggiornamento ANNULLATO causa errori."
                Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD)
                Libreria.Ritardo(1)
                End
            End If
            ' The register flags are refreshed only after the schema update has succeeded.
            FunzioniDatabase.AggiornaFlagStRegistro()
            Aggiornamento.Label1.Text = "Aggiornamento terminato con SUCCESSO."
            Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD00)
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = ""
            Aggiornamento.Close()
            nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")
        End If

        If nVersione = 4 Then
            Aggiornamento.Show()
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = "Aggiornamento Archivi Nuova Versione"
            If Not (FunzioniDatabase.AggiornaVersione5) Then
                Aggiornamento.Label1.Text = "Aggiornamento ANNULLATO causa errori."
                Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD)
                Libreria.Ritardo(1)
                End
            End If
            ' The flag refresh is repeated after the version 5 update.
            FunzioniDatabase.AggiornaFlagStRegistro() 'LO FACCIO ANCHE ..."DOPPIO" PER EVITARE PROBLEMI.
            Aggiornamento.Label1.Text = "Aggiornamento terminato con SUCCESSO."
            Aggiornamento.Label1.ForeColor = ColorTranslator.FromOle(&HDD00)
            Libreria.Ritardo(1)
            BarraStato_Panel1.Text = ""
            Aggiornamento.Close()
            nVersione = FunzioniParametri.LeggiParametro("VERSIONEDB")
        End If

        ' AGGIORNAMENTO: AREE/COMPETENZE DDT + ELENCO TESSERE
        FunzioniDatabase.AggiornaDB()

        ' This runs after the numbered chain, so it sees the schema at its latest numbered
        ' version.
        CheckDBUpgrades()

        ' The list pane is filled for the root node, which was also made the selected node above.
        PreparaElenco(DicRadice)
        GuidaLinea = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroMovimenti, "")
        If Not (GuidaLinea = "") Then
            ' For filter "4" the saved SQL strings for movements and details are loaded, and
            ' SaltaEvento is set, before SelectedIndex changes. Both are therefore in place when
            ' the selection change takes effect.
            If GuidaLinea = "4" Then
                SaltaEvento = True
                Me.SqlFiltroMov = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroRicerca, "")
                Me.SqlFiltroDet = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParDettag, "")
            End If
            ' Val maps the saved text to the combo index. For example, "4" selects the fifth item.
            cToolCombo.SelectedIndex = Val(GuidaLinea)
            cToolCombo = Nothing
        End If
        objCifratura = Nothing

        ' The resize handler is called directly so the layout is computed once everything has been
        ' loaded.
        MenuPrincipale_Resize(Me, New System.EventArgs)

        Dim DataLogin As String

        If VersioneProduttore = False Then
            ' LAST_LOGIN holds "DD/MM/YYYY" followed by a space, a flag letter and a space, so
            ' character 12 is the flag.
            DataLogin = FunzioniParametri.LeggiParametro("LAST_LOGIN")
            If DataLogin = "" Then
                FunzioniParametri.ScriviParametro("LAST_LOGIN", VB6.Format(Today, "DD/MM/YYYY") & " S ", False)
            Else
                ' The calendar is checked when the stored day is not today, or when the last check
                ' found upcoming transports ("N"). In that case the warning repeats on every start
                ' until no transport falls within 15 days.
                If Not (VB6.Format(Strings.Left(DataLogin, 10), "DD/MM/YYYY") = VB6.Format(Today, "DD/MM/YYYY")) Or Mid(DataLogin, 12, 1) = "N" Then
                    If FunzioniArchivi.TestCalendario(15) Then
                        MsgBox("AVVISO!" & vbCrLf & "Nel calendario sono presenti trasporti programmati in scadenza a breve (entro 15 giorni)" & vbCrLf & "Controllare il calendario trasporti.", MsgBoxStyle.Information, "Calendario Trasporti")
                        FunzioniParametri.ScriviParametro("LAST_LOGIN", VB6.Format(Today, "DD/MM/YYYY") & " N ", False)
                    Else
                        FunzioniParametri.ScriviParametro("LAST_LOGIN", VB6.Format(Today, "DD/MM/YYYY") & " S ", False)
                    End If
                End If
            End If
        End If

        Me.Refresh()

        Dim AggiornaWrkQta As String

        If VersioneProduttore = False Then
            ' A missing value uses an old fallback date, so stock quantities are always
            ' recalculated on the first pass.
            AggiornaWrkQta = FunzioniParametri.LeggiParametro("UPD_WRKQTA")
            If AggiornaWrkQta = "" Then
                AggiornaWrkQta = "01/01/2008"
            End If
            If Not (VB6.Format(AggiornaWrkQta, "YYYY/MM/DD") = VB6.Format(Now, "YYYY/MM/DD")) Then
                ' The global flag stays True only while RicalcolaGiacenzeMovMag runs. It is reset
                ' to False afterwards in either case.
                VariabiliCostanti.AggiornaWrkQta = True
                ' DoEvents lets the progress window paint before the long recalculation blocks the
                ' UI thread.
                Application.DoEvents()
                Aggiornamento.Show(Me)
                Aggiornamento.Label1.Text = "Attendere, ricalcolo giacenze in corso..."
                FiguraIniziale.Hide()
                Application.DoEvents()
                FunzioniDatabase.RicalcolaGiacenzeMovMag(FunzioniParametri.LeggiParametro("ANNO_COMP"), Nothing, Nothing)
                Aggiornamento.Close()
            End If
            VariabiliCostanti.AggiornaWrkQta = False
        End If

        ' SE VERSIONE DEMO DISABILITO UNA SERIE DI OPERAZIONI CHE FAREBBERO "DEBORDARE" OL DB
        ' DATE LIMITATE; QUINDI SONO APPOSTAMENTE PER LA VERSIONE DEMO
        MudCrea.Enabled = Not VersioneDemo
        ' In demo mode the MUD creation and export commands and the Orso menu are disabled.
        MudEsporta.Enabled = Not VersioneDemo
        MenuMudCrea.Enabled = Not VersioneDemo
        MenuOrso.Enabled = Not VersioneDemo

' Fine is reached both after normal completion and through Resume Fine from the error handler. The
' splash form is therefore closed and plugins are loaded even after a failed startup step.
Fine:
        Cursor.Current = Cursors.Default
        FiguraIniziale.Close()

        ' STARTUP PROCEDURES
        InitPluginContext()
        ' The event is raised only after InitPluginContext, so its handlers find the plugin
        ' context ready, and extensions are loaded after it.
        RaiseEvent OnPluginContextLoad(sender, e)
        LoadExtensions()

        ' Reminders are played last, once the main window and plugins are in place.
        ReminderManager.PlayReminders()
        'QUESTA E LA FINE DEL FORM MAIN
        Exit Sub
errCaricamento:
        ' Resume Fine clears the pending error and continues at Fine, skipping the rest of startup
        ' after the failing line.
        Resume Fine
        Resume
    End Sub

End Class
