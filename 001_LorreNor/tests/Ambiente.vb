' Test support: a fresh copy of the program's data files, made from the templates the build ships.
' The first start runs the real program once (the start sequence); every test then works on
' a copy of the database that start made, opened through the program's own FrameDatabase.
Imports LorreNor

<SetUpFixture>
Public Class Ambiente

    Private Shared m_Avvio As String
    Private Shared m_DbAvviato As String
    Private Shared m_Aperti As Boolean

    ''' <summary>Folder of the first start, and its database after the start sequence.</summary>
    Friend Shared ReadOnly Property CartellaAvvio As String
        Get
            Return m_Avvio
        End Get
    End Property

    Friend Shared Function NuovaCartella(prefisso As String) As String
        Dim cartella As String = Path.Combine(Path.GetTempPath(), prefisso & "-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cartella)
        Return cartella
    End Function

    ''' <summary>Copies the build output (program, stand-ins and data templates) to a new folder.</summary>
    Friend Shared Function CopiaProgramma() As String
        Dim cartella As String = NuovaCartella("lorrenor")
        Dim origine As String = TestContext.CurrentContext.TestDirectory
        For Each f As String In Directory.GetFiles(origine)
            If Not Path.GetFileName(f).StartsWith("Ambiente2000.ini") Then File.Copy(f, Path.Combine(cartella, Path.GetFileName(f)))
        Next
        Directory.CreateDirectory(Path.Combine(cartella, "Plugins"))
        Directory.CreateDirectory(Path.Combine(cartella, "Reports"))
        For Each f As String In Directory.GetFiles(Path.Combine(origine, "Reports"))
            File.Copy(f, Path.Combine(cartella, "Reports", Path.GetFileName(f)))
        Next
        ' The INI template names the build output: point it at this folder.
        Dim modello As String = File.ReadAllText(Path.Combine(origine, "Ambiente2000.in_"))
        File.WriteAllText(Path.Combine(cartella, "Ambiente2000.in_"), modello.Replace(origine.TrimEnd("/"c), cartella))
        Return cartella
    End Function

    Friend Shared Function Sqlite(db As String, sql As String) As String
        Dim psi As New ProcessStartInfo("sqlite3", """" & db & """ """ & sql & """")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim testo As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return testo.Trim()
        End Using
    End Function

    ''' <summary>Starts LorreNor.exe in a folder and waits for the end of its start sequence.</summary>
    Friend Shared Function Avvia(cartella As String, finito As Func(Of Boolean)) As Boolean
        Dim psi As New ProcessStartInfo("mono", "LorreNor.exe")
        psi.WorkingDirectory = cartella
        psi.UseShellExecute = False
        Using p As Process = Process.Start(psi)
            Dim limite As Date = Now.AddSeconds(180)
            Dim esito As Boolean = False
            Do While Now < limite AndAlso Not p.HasExited
                Threading.Thread.Sleep(500)
                If finito() Then esito = True : Exit Do
            Loop
            ' Gives the program a moment to finish what it writes after its last step.
            Threading.Thread.Sleep(1000)
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
            Return esito
        End Using
    End Function

    <OneTimeSetUp>
    Public Sub PrimoAvvio()
        m_Avvio = CopiaProgramma()
        Dim db As String = Path.Combine(m_Avvio, "Ambiente2000.mdb")
        ' The database is read only once the start has copied it (its .13x copy is made right after),
        ' so sqlite3 never opens a file still being written.
        Avvia(m_Avvio, Function() File.Exists(Path.Combine(m_Avvio, "ambiente2000.13x")) AndAlso Sqlite(db, "SELECT VALORE FROM PARAMETRI__SISTEMA WHERE CHIAVE='LAST_AUTOCHECK'") <> "")
        ' Tests start from a copy kept aside: a later start in the same folder changes the database.
        m_DbAvviato = Path.Combine(NuovaCartella("avviato"), "Ambiente2000.mdb")
        If File.Exists(db) Then File.Copy(db, m_DbAvviato)
    End Sub

    ''' <summary>
    ''' A new folder with the data files of the first start, opened the way the start sequence opens
    ''' them: configuration file, main database, MUD database and work area.
    ''' </summary>
    Friend Shared Function Apri() As String
        Assume.That(File.Exists(m_DbAvviato), "the first start made no database")
        ' A fault in a form's event would otherwise end the message loop (Application.Exit) unseen.
        If Not m_Aperti Then AddHandler Windows.Forms.Application.ThreadException, Sub(s, e) Assert.Fail(e.Exception.ToString())
        Chiudi()
        Dim cartella As String = CopiaProgramma()
        File.Copy(m_DbAvviato, Path.Combine(cartella, "Ambiente2000.mdb"))
        File.Copy(Path.Combine(cartella, "Ambiente2000.in_"), Path.Combine(cartella, "Ambiente2000.ini"))
        With VariabiliCostanti.FileConfigurazione
            .FileINI = cartella & "\Ambiente2000.ini"
            Assert.IsTrue(VariabiliCostanti.FunzioniDatabase.ApriDatabase(.Leggi(.SezioneConfigurazione, "RiferimentoDatabase", ""), True))
            Assert.IsTrue(VariabiliCostanti.FunzioniDBMud.ApriDatabase(.Leggi(.SezioneConfigurazione, "DirectoryReports", "") & "\mud.mdb", False))
            Assert.IsTrue(VariabiliCostanti.FunzioniDBStampe.ApriDatabase(.Leggi(.SezioneConfigurazione, "RiferimentoAreaLavoro", ""), False))
            VariabiliCostanti.FunzioniReports.PosizioneReportValida()
        End With
        m_Aperti = True
        Return cartella
    End Function

    ''' <summary>
    ''' Runs passo while a timer answers the modal windows it opens: a message box gets risposta
    ''' (its text is added to messaggi), any other modal form is handed to altra, which picks and
    ''' clicks as a user would.
    ''' </summary>
    Friend Shared Function Rispondi(passo As Action, Optional risposta As Windows.Forms.DialogResult = Windows.Forms.DialogResult.Yes,
                                    Optional altra As Action(Of Windows.Forms.Form) = Nothing) As List(Of String)
        Dim messaggi As New List(Of String)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                   If Not f.Modal OrElse Not f.Visible Then Continue For
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       messaggi.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                       f.DialogResult = risposta
                                   ElseIf altra IsNot Nothing Then
                                       altra(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            passo()
        Finally
            t.Dispose()
        End Try
        Return messaggi
    End Function

    Friend Shared Sub Chiudi()
        ' ChiudiDatabase fails on a database that was never opened.
        If Not m_Aperti Then Return
        VariabiliCostanti.FunzioniDatabase.ChiudiDatabase()
        VariabiliCostanti.FunzioniDBMud.ChiudiDatabase()
        VariabiliCostanti.FunzioniDBStampe.ChiudiDatabase()
    End Sub
End Class
