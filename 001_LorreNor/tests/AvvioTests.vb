' The start sequence on a fresh output folder: the first start
' makes the configuration and the database from their templates, upgrades the database and takes the
' daily backup; a second start opens the same data.
<TestFixture>
Public Class AvvioTests

    Private Shared Function Parametro(chiave As String) As String
        Return Ambiente.Sqlite(Path.Combine(Ambiente.CartellaAvvio, "Ambiente2000.mdb"), "SELECT VALORE FROM PARAMETRI__SISTEMA WHERE CHIAVE='" & chiave & "'")
    End Function

    <Test>
    Public Sub PrimoAvvio_CreaEAggiornaIlDatabase()
        Dim cartella As String = Ambiente.CartellaAvvio
        Assert.IsTrue(File.Exists(Path.Combine(cartella, "Ambiente2000.ini")))
        Assert.IsTrue(File.Exists(Path.Combine(cartella, "Backup.mdb")))
        Assert.AreEqual("3.3.3.0", Parametro("VERSIONEDB"))
        Assert.AreEqual(CStr(Today.Year), Parametro("ANNO_COMP"))
        Assert.AreEqual(Today.ToString("dd/MM/yyyy"), Ambiente.Sqlite(Path.Combine(cartella, "Ambiente2000.mdb"), "SELECT VALORE FROM PARAMETRI__SISTEMA WHERE CHIAVE='LAST_AUTOCHECK'"))
    End Sub

    <Test>
    Public Sub SecondoAvvio_ApreGliStessiDati()
        Dim db As String = Path.Combine(Ambiente.CartellaAvvio, "Ambiente2000.mdb")
        Ambiente.Sqlite(db, "UPDATE PARAMETRI__SISTEMA SET VALORE='1999' WHERE CHIAVE='ANNO_COMP'; DELETE FROM PARAMETRI__SISTEMA WHERE CHIAVE='LAST_AUTOCHECK'")
        Assert.IsTrue(Ambiente.Avvia(Ambiente.CartellaAvvio, Function() Parametro("LAST_AUTOCHECK") <> ""))
        Assert.AreEqual("1999", Parametro("ANNO_COMP"))
        Assert.AreEqual("3.3.3.0", Parametro("VERSIONEDB"))
    End Sub
End Class
