' The operator edition's management lists: equipment, the transport calendar,
' the 4th copy of forms and the toolbar's Copia of the visible list.
Imports LorreNor

''' <summary>
''' Each test runs on an archive that Archivio prepares, with the main window built in setup and
''' disposed in teardown, so the 4th-copy tests can fill its list. The equipment and calendar tests
''' drive their forms through their controls, while Dialoghi records the message boxes and gives
''' them the answer a test asks for. ScambioDati is the global that tells a form what to open: empty
''' for a new record, an id for a stored one. The 4th-copy tests save unload movements through the
''' movement form, back-date their form date, then call the main window's private list builder and
''' menu handler by reflection.
''' </summary>
<TestFixture>
Public Class GestioneTests

    Private m_Menu As MenuPrincipale

    <SetUp>
    Public Sub Prepara()
        Ambiente.Apri()
        Archivio.Prepara()
        ' Set before FinestraPrincipale builds the window, so the window is built for the operator
        ' edition.
        VariabiliCostanti.VersioneProduttore = False
        m_Menu = Archivio.FinestraPrincipale()
    End Sub

    <TearDown>
    Public Sub Chiudi()
        m_Menu.Dispose()
    End Sub

    <Test>
    Public Sub Attrezzatura_SalvataERiletta()
        Archivio.Aggiungi("TIPO_ATTREZZATURE", "Codice", "CAS", "Descrizione", "Cassone")
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim frm As New Attrezzature
        frm.Show()
        frm.Text0.Text = "C01"
        frm.Text1.Text = "Cassone scarrabile"
        frm.TipoAttrezzatura.SelectedIndex = 0
        ' The first placement option is stored as Collocazione "I", as the check below reads it
        ' back.
        frm.optColl0.Checked = True
        Using dialoghi As New Dialoghi
            frm.cmdConferma.PerformClick()
            ' The joined texts are the failure message, so an unexpected extra dialog shows what
            ' it said.
            Assert.AreEqual(1, dialoghi.Messaggi.Count, String.Join(", ", dialoghi.Testi))
            StringAssert.StartsWith("Salvataggio effettuato", dialoghi.Testi(0))
        End Using
        frm.Close()

        Dim rs As Object = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT * FROM ATTREZZATURE WHERE Cod_Attrezzatura = 'C01'", 0)
        Assert.IsFalse(rs.EOF)
        Assert.AreEqual("CAS", rs.Fields("Tipo_Attrezzatura").Value)
        Assert.AreEqual("I", rs.Fields("Collocazione").Value)
        ' The id is read before rs.Close, because a DAO recordset's fields can't be read once it
        ' is closed; the form reopens that record from it.
        VariabiliCostanti.Sistema.ScambioDati = CStr(rs.Fields("ID_Attrezzatura").Value)
        rs.Close()

        ' Reopened from its id, the form shows it again.
        frm = New Attrezzature
        frm.Show()
        Assert.AreEqual("C01", frm.Text0.Text)
        Assert.AreEqual("Cassone scarrabile", frm.Text1.Text)
        ' The type combo shows code and description, built from the TIPO_ATTREZZATURE row added at
        ' the start.
        Assert.AreEqual("CAS - Cassone", frm.TipoAttrezzatura.Text)
        Assert.IsTrue(frm.optColl0.Checked)
        frm.Close()
    End Sub

    <Test>
    Public Sub Calendario_AttivitàPeriodicaSalvataGenerataEdEliminata()
        VariabiliCostanti.Sistema.ScambioDati = ""
        Dim frm As New Calendario
        frm.Show()
        ' A new activity takes the day and hour of the current agenda slot.
        Dim cella As System.Windows.Forms.DataGridViewCell = frm.gridAgenda2.CurrentCell
        ' The day and hour are read from the form before saving, so that the stored row can be
        ' checked against the slot that was current.
        Dim giorno As Date = CDate(frm.Text1(0).Text)
        Assert.AreEqual(frm.gridAgenda2.Rows(cella.RowIndex).HeaderCell.Value, frm.Text1(1).Text)
        Using dialoghi As New Dialoghi
            ' When the unit search opens, the handler puts the producer's id in ScambioDati and
            ' closes it; the calendar takes that id as the chosen unit.
            dialoghi.Quando(Of RicercaUnitàLocali)(Sub(r)
                                                       VariabiliCostanti.Sistema.ScambioDati = CStr(Archivio.Produttore)
                                                       r.Close()
                                                   End Sub)
            frm.cmdCercaUnitàLocale.PerformClick()
            frm.Text1(3).Text = "Ritiro cassone"
            frm.Periodo.SelectedIndex = 1
            frm.optAtt(0).Checked = True
            ' Weekly, only the next occurrence.
            frm.optPro(0).Checked = True
            frm.cmdConferma.PerformClick()
            Assert.AreEqual({"Salvataggio completato."}, dialoghi.Testi.ToArray())
        End Using
        ' The lowest id is the activity saved by hand: the weekly occurrence is inserted after it
        ' and points back to it through ID_PADRE.
        Dim id As Integer = CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT MIN(ID_AGENDA) FROM AGENDA"))
        Dim rs As Object = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT * FROM AGENDA ORDER BY ID_AGENDA", 0)
        ' AGENDA keeps its dates as yyyy/MM/dd text, so they are compared as strings.
        Assert.AreEqual(giorno.ToString("yyyy/MM/dd"), rs.Fields("Data").Value)
        Assert.AreEqual("C", rs.Fields("Stato").Value)
        rs.MoveNext()
        Assert.IsFalse(rs.EOF, "the weekly occurrence is generated")
        ' One week on: a slot on Monday 10 March gives the occurrence on Monday 17 March.
        Dim prossimo As Date = giorno.AddDays(7)
        Assert.AreEqual(prossimo.ToString("yyyy/MM/dd"), rs.Fields("Data").Value)
        Assert.AreEqual(id, CInt(rs.Fields("ID_PADRE").Value))
        Assert.AreEqual(Archivio.Produttore, CInt(rs.Fields("ID_Unita_Locale").Value))
        rs.MoveNext()
        Assert.IsTrue(rs.EOF)
        rs.Close()

        ' The activity, picked in the agenda, is deleted after confirmation.
        frm.gridAgenda2_Click(cella.RowIndex, cella.ColumnIndex)
        Assert.AreEqual(CStr(id), frm.lblIdAgenda.Text)
        ' Yes answers the delete confirmation.
        Using dialoghi As New Dialoghi(System.Windows.Forms.DialogResult.Yes)
            frm.cmdElimina.PerformClick()
        End Using
        Assert.AreEqual(0, CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM AGENDA WHERE ID_AGENDA = " & id)))
        ' Only the picked activity goes; the generated occurrence stays, so one row is left.
        Assert.AreEqual(1, CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT COUNT(*) FROM AGENDA")))

        ' In the week of 31 December a slot on Friday 2 January takes the next month and year.
        frm.MonthView1.Value = New Date(2025, 12, 31)
        frm.CaricaGrid(CStr(frm.DataAgenda()), "NoClick")
        frm.gridAgenda2_Click(1, 4)
        ' From 31/12/2025 the slot's date rolls over day, month and year together.
        Assert.AreEqual("02/01/2026", frm.Text1(0).Text)
        frm.Close()
    End Sub

    <Test>
    Public Sub QuartaCopia_Segnalata_EsceDallElenco()
        Dim frm As Movimenti
        Using dialoghi As New Dialoghi
            With VariabiliCostanti.FileConfigurazione
                ' Written before the movement is built. The form being disposed after Conferma is
                ' taken as the save having gone through; otherwise the dialog texts explain why.
                .Scrivi(.SezioneConfigurazione, "DisabilitaControlloGiacenza", "S")
            End With
            frm = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio)
            Archivio.AggiungiRighe(frm, dialoghi, 100)
            frm.Conferma.PerformClick()
            Assert.IsTrue(frm.IsDisposed, String.Join(", ", dialoghi.Testi))
        End Using
        ' The movement data is still read from the form after it has been disposed.
        Dim numero As Integer = frm.DatiMovimento.NumeroMovimento
        ' Its form dates back 100 days: the 4th copy is overdue.
        Dim rs As Object = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT * FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero, DAO.RecordsetTypeEnum.dbOpenDynaset)
        rs.Edit()
        rs.Fields("DATA_FORMULARIO").Value = Today.AddDays(-100)
        rs.Update()
        rs.Close()

        Dim prepara As Reflection.MethodInfo = GetType(MenuPrincipale).GetMethod("PreparaElenco", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' "4CP" makes PreparaElenco fill the list with the overdue 4th copies; each item's Tag
        ' holds the movement number.
        prepara.Invoke(m_Menu, {"4CP"})
        Assert.AreEqual(1, m_Menu.Elenco.Items.Count)
        Assert.AreEqual(CStr(numero), CStr(m_Menu.Elenco.Items(0).Tag))
        ' With nothing selected, the focused item is the row the handler flags.
        m_Menu.Elenco.Items(0).Focused = True
        Using dialoghi As New Dialoghi(System.Windows.Forms.DialogResult.Yes)
            GetType(MenuPrincipale).GetMethod("Segnala4CopiaArrivataToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_Menu, {Nothing, EventArgs.Empty})
            Assert.AreEqual({"Ricevuta 4^ copia"}, dialoghi.Messaggi.ToArray(), String.Join(", ", dialoghi.Testi))
        End Using
        Assert.AreEqual(1, CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT [4Copia] FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero)))
        ' Once its 4th copy has been flagged, the movement is gone from the list.
        Assert.AreEqual(0, m_Menu.Elenco.Items.Count)
    End Sub

    <Test>
    Public Sub QuartaCopia_PiuRigheSelezionate_SegnalaSoloQuelle()
        Dim numeri As New List(Of Integer)
        With VariabiliCostanti.FileConfigurazione
            .Scrivi(.SezioneConfigurazione, "DisabilitaControlloGiacenza", "S")
        End With
        For i As Integer = 1 To 3
            Dim frm As Movimenti = Archivio.NuovoMovimento(Movimento.TipologiaMovimento.TipologiaScarico, Archivio.Produttore, Archivio.Trasportatore, Archivio.Stoccaggio)
            Using dialoghi As New Dialoghi
                Archivio.AggiungiRighe(frm, dialoghi, 100)
                frm.Conferma.PerformClick()
            End Using
            numeri.Add(frm.DatiMovimento.NumeroMovimento)
        Next
        ' One update back-dates the rows of all three movements.
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs("UPDATE RIGHE_MOVIMENTI SET DATA_FORMULARIO = " & VariabiliCostanti.FunzioniDatabase.DataSQL(Today.AddDays(-100)))

        GetType(MenuPrincipale).GetMethod("PreparaElenco", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_Menu, {"4CP"})
        Assert.AreEqual(3, m_Menu.Elenco.Items.Count)
        ' The first and the last row are selected, the focus is on the last.
        Dim scelti As New List(Of Integer) From {CInt(m_Menu.Elenco.Items(0).Tag), CInt(m_Menu.Elenco.Items(2).Tag)}
        m_Menu.Elenco.Items(0).Selected = True
        m_Menu.Elenco.Items(2).Selected = True
        m_Menu.Elenco.Items(2).Focused = True
        Using dialoghi As New Dialoghi(System.Windows.Forms.DialogResult.Yes)
            GetType(MenuPrincipale).GetMethod("Segnala4CopiaArrivataToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m_Menu, {Nothing, EventArgs.Empty})
        End Using
        For Each numero As Integer In numeri
            ' Only the two selected movements are flagged; the middle one stays at 0, even though
            ' the focus is on the last item alone.
            Assert.AreEqual(If(scelti.Contains(numero), 1, 0), CInt(VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT [4Copia] FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO = " & numero)), "movimento " & numero)
        Next
    End Sub

    <Test>
    Public Sub Copia_MetteLElencoVisibileNegliAppunti()
        Dim elenco As New System.Windows.Forms.ListView
        elenco.View = System.Windows.Forms.View.Details
        elenco.Columns.Add("Codice", 80)
        ' A column of width 0 is left out of the export, header and cells alike.
        elenco.Columns.Add("Nascosta", 0)
        elenco.Columns.Add("Quantità", 80)
        ' The "-" cell comes out as "0" in the exported text.
        elenco.Items.Add(New System.Windows.Forms.ListViewItem({"150101", "x", "-"}))
        elenco.Items.Add(New System.Windows.Forms.ListViewItem({"150102", "y", "12"}))
        ' A clipboard probe: where setting and reading back text fails, the test is ignored
        ' instead of failed.
        Try
            System.Windows.Forms.Clipboard.SetText("prova")
            If System.Windows.Forms.Clipboard.GetText() <> "prova" Then Assert.Ignore("No working clipboard here")
        Catch ex As Exception
            Assert.Ignore("No working clipboard here: " & ex.Message)
        End Try
        VariabiliCostanti.Sistema.EsportaElenco(elenco)
        ' Header row first; each cell is followed by a tab and each row ends with CR LF.
        Assert.AreEqual("Codice" & vbTab & "Quantità" & vbTab & vbCrLf & "150101" & vbTab & "0" & vbTab & vbCrLf & "150102" & vbTab & "12" & vbTab & vbCrLf, System.Windows.Forms.Clipboard.GetText())
    End Sub
End Class
