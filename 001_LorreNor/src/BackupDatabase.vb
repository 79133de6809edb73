' Form that backs up the currently open Access database by copying it to a user-chosen MDB path,
' then writing a gzip-compressed copy of that file into a backup folder under a timestamped name.
' The browse button fills the target path from a save dialog. The checkbox and the load handler
' keep the form in step with the global "Compatta" setting and the configuration file. On confirm,
' the database is reopened from its original path; if that fails, the application terminates.
Option Strict Off
Option Explicit On
Friend Class BackupDatabase
	Inherits System.Windows.Forms.Form
	
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub CercaDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaDatabase.Click
        Dim strPath As String

        With NomeDatabase
            strPath = Sistema.SalvaFile(MenuPrincipale.dlgFileSave, Text, "Archivi e Tabelle", "MDB", "Backup")
            .Text = strPath
        End With
    End Sub
	
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged

        ' Stores "S" when checked or an empty string when unchecked, then reloads g_Compatta from
        ' the file rather than assigning it directly, so the global holds whatever was actually
        ' read back.
        FileConfigurazione.Scrivi("Configurazione", "Compatta", IIf(Check1.CheckState = System.Windows.Forms.CheckState.Checked, "S", ""))
        g_Compatta = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "Compatta", "")
    End Sub

    'INPUT: PERCORSO DESTINAZIONE CONTENENTE IL DB RIPRISTINO
    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click

        Dim strNomeDBRipristino, strDatabaseViaggi As String
        Dim strBackupPath As String
        Dim strDbApertoNuovoFile As String

        If NomeDatabase.Text = "" Then
            MsgBox("Indicare il nome del database dove copiare l'archivio !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        'Il percorso di salvataggio non coincide con il database aperto nell'applicazione
        If UCase(NomeDatabase.Text) = UCase(VariabiliCostanti.FunzioniDatabase.NomeDatabase) Then
            MsgBox("Scegliere un nome o un percorso di salvataggio diversi !", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If

        ' The open database path is kept here because it is both the copy source and the path
        ' reopened at the end.
        strDbApertoNuovoFile = FunzioniDatabase.NomeDatabase
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        ' From here errors do not raise; Err.Number is checked after each risky step, and since
        ' Err is not cleared, a failure in FileCopy or EnsureBackupPath shows up at the check
        ' after compression.
        On Error Resume Next

        'SE ESISTE IL FILE DI DESTINAZIONE
        strNomeDBRipristino = Dir(NomeDatabase.Text)
        If Err.Number Then
            MsgBox("La posizione dove creare la copia dell'archivio non è accessibile !", MsgBoxStyle.Critical, Me.Text)
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Sub
        End If

        If strNomeDBRipristino <> "" Then

            Kill(NomeDatabase.Text)

            If Err.Number Then
                MsgBox("Errore durante la copia di backup dell'archivio !", MsgBoxStyle.Critical, Me.Text)
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                Exit Sub
            End If

        End If

        FileCopy(strDbApertoNuovoFile, NomeDatabase.Text)

        strBackupPath = LorreNor.BackupHelper.EnsureBackupPath()
        ' The stamp is fourteen digits, from year down to second, so backup names sort
        ' chronologically; two runs within the same second produce the same name.
        strDatabaseViaggi = IO.Path.Combine(strBackupPath, Format(Now, "yyyyMMddHHmmss") & "_Backup.gzip")

        ' Compresses the fresh copy at the user's path, not the open database file.
        LorreNor.BackupHelper.SaveCompressedFile(NomeDatabase.Text, strDatabaseViaggi, False)
        If Err.Number Then
            MsgBox("Errore durante la copia di backup dell'archivio !", MsgBoxStyle.Critical, Me.Text)
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            Exit Sub
        End If

        On Error GoTo 0
        MsgBox("La copia dell'archivio si è conclusa con successo !", MsgBoxStyle.Information, Me.Text)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        ' End stops the whole application when the original database cannot be reopened.
        If Not FunzioniDatabase.ApriDatabase(strDbApertoNuovoFile, True) Then End
       
        Me.Close()
    End Sub

    Private Sub BackupDatabase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' Setting CheckState to Checked raises CheckStateChanged, which writes "S" back to the
        ' configuration file.
        Check1.CheckState = IIf(g_Compatta = "S", System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub
End Class
