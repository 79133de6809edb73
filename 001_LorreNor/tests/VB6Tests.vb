' The VB6 compatibility layer the program's code relies on: VB6.Format's rules where the
' program builds Jet literals and codes with them, and a control array's events reaching the form's
' handler with the index of the control that raised them.
Imports LorreNor

<TestFixture>
Public Class VB6Tests

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        DatiTests.ApriGuardia()
    End Sub

    <TearDown>
    Public Sub Termina()
        Assert.IsEmpty(DatiTests.ChiudiGuardia(), "messages shown")
    End Sub

    ' "mm/dd/yyyy" gives the month first whatever the Italian desktop says, for a date and for a
    ' date typed day first; "0000" pads a number held as text.
    <Test>
    Public Sub Format_RegoleVB6()
        Dim db As FrameDatabase = VariabiliCostanti.FunzioniDatabase
        Assert.AreEqual("#03/05/2024#", db.DataSQL(New Date(2024, 3, 5)))
        Assert.AreEqual("#03/05/2024#", db.DataSQL("05/03/2024"))
        Assert.AreEqual("#12/31/2024#", db.DataSQL("31/12/2024 18:30:00"))
        Assert.AreEqual("1234", db.NumeroSQL(1234))
        Assert.AreEqual(Year(Now) & "-0001", VariabiliCostanti.FunzioniArchivi.ProgressivoContratto())
    End Sub

    ' The statistics query (ListaDatiStatistici) takes its period through DataSQL: a movement of
    ' 5 March falls in 4-6 March and not in 6 March-31 December; with day and month swapped
    ' neither answer would hold.
    <Test>
    Public Sub DataSQL_PeriodoDelleStatistiche()
        Dim p As Integer = DatiTests.NuovaUnità("Officina Rossi", UnitàLocale.TipologiaAttività.AttivitàProduttore)
        Dim t As Integer = DatiTests.NuovaUnità("Trasporti Bianchi", UnitàLocale.TipologiaAttività.AttivitàTrasporto)
        Dim d As Integer = DatiTests.NuovaUnità("Fonderia Verdi", UnitàLocale.TipologiaAttività.AttivitàSmaltimento)
        DatiTests.NuovoScarico(p, t, d, DatiTests.NuovoRifiuto())
        Dim anno As Integer = Year(Today)

        Dim trovate As List(Of RigaMovimento) = VariabiliCostanti.FunzioniArchivi.ListaDatiStatistici(p, 0, 0, 0, 0, DateSerial(anno, 3, 4), DateSerial(anno, 3, 6))
        Assert.AreEqual(1, trovate.Count)
        Assert.AreEqual(DateSerial(anno, 3, 5), CDate(trovate(0).DataMovimento))
        Assert.AreEqual(1.5, trovate(0).Quantità)
        Assert.AreEqual(0, VariabiliCostanti.FunzioniArchivi.ListaDatiStatistici(p, 0, 0, 0, 0, DateSerial(anno, 3, 6), DateSerial(anno, 12, 31)).Count)
    End Sub

    ' The activation-code form: one TextChanged and one KeyPress handler serve the four boxes of
    ' the CodiceAttivazione array and tell them apart by GetIndex. Keys are upper-cased or
    ' refused, a full box takes no more, and Conferma is enabled once all four boxes hold text.
    <Test>
    Public Sub CodiceAttivazione_EventiDellArray()
        VariabiliCostanti.Sistema.ScambioDati = "NEWCODE"
        Dim frm As New AggiornaCodiceAttivazione
        frm.Show()
        Windows.Forms.Application.DoEvents()
        Dim premi = Function(casella As Integer, tasto As Char) As Windows.Forms.KeyPressEventArgs
                        Dim e As New Windows.Forms.KeyPressEventArgs(tasto)
                        GetType(Windows.Forms.Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.CodiceAttivazione(casella), {e})
                        Return e
                    End Function

        Dim lettera As Windows.Forms.KeyPressEventArgs = premi(2, "k"c)
        Assert.AreEqual("K"c, lettera.KeyChar)
        Assert.IsFalse(lettera.Handled)
        Assert.IsTrue(premi(2, "-"c).Handled)

        frm.CodiceAttivazione(0).Text = "AB12"
        frm.CodiceAttivazione(1).Text = "CD34"
        frm.CodiceAttivazione(2).Text = "EF56"
        Assert.IsFalse(frm.Conferma.Enabled)
        Assert.IsTrue(premi(2, "G"c).Handled)
        Assert.IsFalse(premi(3, "G"c).Handled)
        frm.CodiceAttivazione(3).Text = "G"
        Assert.IsTrue(frm.Conferma.Enabled)
        frm.Close()
        VariabiliCostanti.Sistema.ScambioDati = ""
    End Sub
End Class
