Option Strict Off
Option Explicit On

Partial Friend Class MenuPrincipale
    Inherits System.Windows.Forms.Form

#Region " Ciclo di vita del database "

    ''' <summary>
    ''' Runs the upgrade steps of dbUpgradeHelper in ascending order, from the version in
    ''' VERSIONEDB. A step that fails has shown its own message and left VERSIONEDB at the last step
    ''' done, so the chain stops there and the next start resumes from it.
    ''' </summary>
    Private Sub CheckDBUpgrades()
        Dim primiPassi As New List(Of KeyValuePair(Of Version, Func(Of Boolean)))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 0, 0), AddressOf dbUpgradeHelper.UpgradeTo220))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 2, 0), AddressOf dbUpgradeHelper.UpgradeTo222))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 3, 0), AddressOf dbUpgradeHelper.UpgradeTo223))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 4, 1), AddressOf dbUpgradeHelper.UpgradeTo224))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 4, 2), AddressOf dbUpgradeHelper.UpgradeTo224_2))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 5, 0), AddressOf dbUpgradeHelper.UpgradeTo225))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 6, 0), AddressOf dbUpgradeHelper.UpgradeTo226))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 7, 0), AddressOf dbUpgradeHelper.UpgradeTo227))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 2, 8, 0), AddressOf dbUpgradeHelper.UpgradeTo228))
        primiPassi.Add(New KeyValuePair(Of Version, Func(Of Boolean))(New Version(2, 4, 0, 0), AddressOf dbUpgradeHelper.UpgradeTo240))
        ' These steps return False also when there is nothing to do, so each runs only when the
        ' database is older than its target.
        For Each passo As KeyValuePair(Of Version, Func(Of Boolean)) In primiPassi
            If dbUpgradeHelper.IsDbUpgradable(passo.Key) AndAlso Not passo.Value.Invoke() Then
                Exit Sub
            End If
        Next
        For Each versione As String In New String() {"2.4.0.1", "2.4.0.2", "2.4.0.3", "2.4.0.4", "2.4.0.5", "2.4.0.6", _
                "2.4.0.7", "2.4.0.8", "2.4.0.9", "2.4.0.10", "2.4.0.11", "2.4.0.12", "2.4.0.13", "2.4.0.14", _
                "2.4.0.15", "2.4.0.16", "2.4.0.17", "2.4.0.18", "2.4.0.19", "2.5.2.0", "2.6.2.0", "2.6.2.1", _
                "2.6.2.2", "2.7.0.0", "2.7.1.0", "2.7.1.1", "2.7.1.2", "2.7.1.3", "2.7.1.4", "2.7.1.6", _
                "2.9.0.0", "2.9.2.0", "3.0.0.0", "3.0.0.1", "3.0.0.2", "3.1.0.0", "3.1.3.0", "3.2.0.0", _
                "3.2.1.0", "3.3.0.0", "3.3.1.0", "3.3.2.0", "3.3.3.0"}
            If Not dbUpgradeHelper.UpgradeTo(versione) Then
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes sure mud.mdb is in the reports folder named by the configuration before it is opened:
    ''' when it is missing there, the copy shipped in the program's Reports folder is put in its place.
    ''' </summary>
    Private Sub EnsureDbMUD()
        Dim cartellaReports As String = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, "DirectoryReports", "")
        Dim dbMud As String = cartellaReports & "\mud.mdb"
        Dim modello As String = System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, "Reports"), "mud.mdb")
        If cartellaReports = "" OrElse EsisteFile(dbMud) OrElse Not EsisteFile(modello) Then
            Exit Sub
        End If
        System.IO.Directory.CreateDirectory(cartellaReports)
        FileCopy(modello, dbMud)
    End Sub

#End Region

End Class
