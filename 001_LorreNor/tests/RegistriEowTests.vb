' The register number of a unit, the End-of-Waste stock of a material and the
' internal (End-of-Waste) treatment movements, each through the form the program opens.
' The End-of-Waste stock and movements are of the operator edition and begin behind its gate.
Imports LorreNor

<TestFixture>
Public Class RegistriEowTests

    Private m_Db As String

    <SetUp>
    Public Sub Prepara()
        m_Db = ContrattiTests.DatiBase()
        VariabiliCostanti.Sistema.ScambioDati = ""
    End Sub

    Private Shared Function Materiale(codice As String) As Integer
        Archivio.Aggiungi("MATERIALI", "Cod_Materiale", codice, "Des_Materiale", codice, "Tipo_Materiale", "R", "ID_TipologiaMateriale", 9)
        Return CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT ID_Materiale FROM MATERIALI WHERE Cod_Materiale = '" & codice & "'"))
    End Function

    <Test>
    Public Sub RegistriUnitaLocale_ConfermaScriveIlNumeroDiRegistro()
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE UNITA_LOCALI SET StampaRegistro = -1 WHERE RIFERIMENTO = 1")
        Dim f As New RegistriUnitàLocale
        f.Show()
        ' Without a unit, Conferma writes nothing and the form stays open.
        f.Conferma.PerformClick()
        Assert.IsFalse(f.IsDisposed)
        Ambiente.Rispondi(Sub() f.CercaUnitàLocale.PerformClick(), altra:=ContrattiTests.ScegliUnita(1))
        Assert.AreEqual("Sede", f.UnitàLocale.Text)
        Assert.AreEqual("0", f.NumeroRegistro.Text)
        f.NumeroRegistro.Text = "27"
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "confirmed and closed")
        Assert.AreEqual(27, New UnitàLocale(1).NumeroRegistro)
        Assert.AreEqual(0, New UnitàLocale(2).NumeroRegistro)
    End Sub

    <Test>
    Public Sub EditEOW_GiacenzaInseritaEPoiCorretta()
        VariabiliCostanti.VersioneProduttore = False
        Dim id As Integer = Materiale("CARTA")
        Dim f As New EditEOWForm
        f.Show()
        Assert.AreEqual(1, f.cmbMateriali.Items.Count)
        f.cmbMateriali.SelectedIndex = 0
        f.txtGiacenza.Text = "12,5"
        f.cmdOK.PerformClick()
        Assert.IsTrue(f.IsDisposed, "saved and closed")
        Assert.AreEqual(12.5D, EOWHelper.GetGiacenzaMateriale(CStr(id)))

        ' A new entry no longer offers the material; its row in the list edits the quantity.
        f = New EditEOWForm
        f.Show()
        Assert.AreEqual(0, f.cmbMateriali.Items.Count)
        f.Close()
        Dim riga As New Windows.Forms.ListViewItem({"CARTA", "CARTA", "12,5"}) With {.Tag = CStr(id)}
        f = New EditEOWForm With {.item = riga}
        f.Show()
        Assert.AreEqual("12,5", f.txtGiacenza.Text)
        Assert.IsFalse(f.cmbMateriali.Enabled)
        f.txtGiacenza.Text = "40"
        f.cmdOK.PerformClick()
        Assert.AreEqual(40D, EOWHelper.GetGiacenzaMateriale(CStr(id)))
        Assert.AreEqual(1, CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM tEndOfWaste")))
    End Sub

    <Test>
    Public Sub MagazzinoSeparato_CaricaLaGiacenzaEOWUnaVolta()
        VariabiliCostanti.VersioneProduttore = False
        Dim id As Integer = Materiale("CARTA")
        Dim f As New Magazzino With {.UseGestioneSeparata = True}
        f.Show()
        Ambiente.Rispondi(Sub() f.CercaUnitàLocale.PerformClick(), altra:=ContrattiTests.ScegliUnita(1))
        f.Rifiuto.SelectedIndex = 0
        f.Materiale.SelectedIndex = 0
        f.Quantita.Text = "10"
        f.cmdAggiungi.PerformClick()
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "saved and closed")
        Assert.AreEqual(10D, EOWHelper.GetGiacenzaMateriale(CStr(id)))
        Dim t = VariabiliCostanti.FunzioniArchivi.ListaMagazzino(True)
        Assert.IsFalse(t.EOF)
        t.Close()

        ' Opened again from the list of separate movements and saved, the stock is not counted twice.
        VariabiliCostanti.Sistema.ScambioDati = "1"
        f = New Magazzino With {.UseGestioneSeparata = True}
        f.Show()
        f.Conferma.PerformClick()
        Assert.IsTrue(f.IsDisposed, "saved again and closed")
        Assert.AreEqual(10D, EOWHelper.GetGiacenzaMateriale(CStr(id)))
    End Sub
End Class
