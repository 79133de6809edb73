''' <summary>
''' A form that picks a local unit and one waste item, or all of them, and prints descriptive waste
''' sheets through the shared report engine MenuPrincipale.Modulo. Load fills the waste combo, and
''' choosing an entry stores its key in idRifiuto. The unit button runs a filtered search dialog,
''' reads its result from Sistema.ScambioDati and keeps the unit and its company. OK first checks
''' that the waste table has rows, then PreparaReport validates the choices, copies the report
''' template into the temp folder, fills the header formulas from the stored company and unit, and
''' builds the report.
''' </summary>
Public Class StampaSchedaRifiuto

#Region "Variabili"

    ''' <summary>
    ''' Zero means no unit chosen yet; it is set together with selectedUL and selectedAzienda, so
    ''' the CodUL check in PreparaReport also keeps those two from being Nothing.
    ''' </summary>
    Private CodUL As Int32
    Private idRifiuto As Int32
    Private selectedUL As UnitàLocale
    Private selectedAzienda As Azienda
    Private listaRifiuti As List(Of Rifiuto)

#End Region

#Region "Procedure"

    Private Sub cmdSelectUL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectUL.Click
        Dim UL As UnitàLocale
        UL = New UnitàLocale
        'imposto le variabili per escludere le cessate dalla ricerca.
        FunzioniArchivi.FiltroCessate = True
        FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 0 "
        'apro la finestra di ricerca
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        'riimposto le variabili di filtro.
        FunzioniArchivi.FiltroCessate = False
        FunzioniArchivi.FiltroAttività = ""
        'effettuo il controllo
        If Sistema.ScambioDati <> "" Then 'se è stato premuto cerca o è stato selezionato qualcosa.
            UL.Riferimento = Sistema.ScambioDati
            ' If the record is not found, the previous selection is left untouched.
            If UL.Esiste Then
                Me.txtUL.Text = UL.NomeInsediamento
                Me.CodUL = UL.Riferimento
                selectedUL = UL
                selectedAzienda = New Azienda(UL.Azienda)
            End If
        End If

        UL = Nothing
    End Sub

    Private Sub PreparaReport(ByRef Stampante As Boolean)
        Dim report As String
        Dim Filtro As String
        Dim NomeFileSorgenteReport As String
        Dim RifiutoSelezionato As New Rifiuto
        Dim RifiutoStampaSchede As Rifiuto
        Dim TempReportPath As String
        'controlli
        If CodUL = 0 Then
            MsgBox("Selezionare l'unità locale.", MsgBoxStyle.Exclamation, Me.Text)
        ElseIf idRifiuto = 0 AndAlso Not chkPrintAllCER.Checked Then
            MsgBox("Selezionare il rifiuto di cui stampare la scheda.", MsgBoxStyle.Exclamation, Me.Text)
        Else
            report = "SchedaRifiuto.rpt"
            Cursor.Current = Cursors.WaitCursor
            If chkPrintAllCER.Checked = False Then
                ' Doubled braces are literal in String.Format, so idRifiuto 42 gives
                ' {RIFIUTI.RIFERIMENTO}=42. An empty formula in the "all" case selects every
                ' record.
                Filtro = "{{RIFIUTI.RIFERIMENTO}}={0}"
                Filtro = String.Format(Filtro, idRifiuto)
            Else
                Filtro = ""
            End If
            'reset report
            MenuPrincipale.Modulo.Reset()
            'imposto stampante
            Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
            'imposto stampante
            MenuPrincipale.Modulo.CopiesToPrinter = 1
            MenuPrincipale.Modulo.DataFiles(0) = FunzioniDatabase.NomeDatabase
            MenuPrincipale.Modulo.SelectionFormula = Filtro
            TempReportPath = System.IO.Path.GetTempPath()
            ' The temp file name depends on the mode: SchedeDescrittiveRifiuti.rpt for all items,
            ' otherwise SchedaDescrittiva plus the item's Codice, e.g. code 170101 gives
            ' SchedaDescrittiva170101.rpt.
            If chkPrintAllCER.Checked Then
                report = "SchedeDescrittiveRifiuti.rpt"
            Else
                RifiutoStampaSchede = New Rifiuto(idRifiuto)
                report = String.Format("SchedaDescrittiva{0}.rpt", RifiutoStampaSchede.Codice)
                RifiutoStampaSchede = Nothing
            End If
            report = System.IO.Path.Combine(TempReportPath, report)
            ' The template is copied under the chosen name, overwriting any existing copy, and the
            ' engine then opens this copy.
            System.IO.File.Copy(FunzioniReports.DirectoryReports & "\" & "SchedaRifiuto.rpt", report, True)

            ' Path.Combine returns its second argument when that argument is already rooted, so
            ' this is the same path built above.
            MenuPrincipale.Modulo.ReportFileName = IO.Path.Combine(TempReportPath, report)
            ' Formula slots 0 to 11 are filled with quoted strings, the company data for the
            ' registered office and the unit data for the operating site.
            MenuPrincipale.Modulo.Formulas(0) = String.Format("CodiceFiscale=""{0}""", selectedAzienda.CodiceFiscale)
            MenuPrincipale.Modulo.Formulas(1) = String.Format("PartitaIVA=""{0}""", selectedAzienda.PartitaIVA)
            MenuPrincipale.Modulo.Formulas(2) = String.Format("SedeLegaleIndirizzo=""{0} {1}""", selectedAzienda.Indirizzo, selectedAzienda.NumeroCivico)
            MenuPrincipale.Modulo.Formulas(3) = String.Format("SedeLegaleCAP=""{0}""", selectedAzienda.Cap)
            MenuPrincipale.Modulo.Formulas(4) = String.Format("SedeLegaleProv=""{0}""", selectedAzienda.Provincia)
            MenuPrincipale.Modulo.Formulas(5) = String.Format("SedeLegaleLocalita=""{0}""", selectedAzienda.Comune)
            MenuPrincipale.Modulo.Formulas(11) = String.Format("CodiceIstatAttivita=""{0}""", selectedAzienda.CodiceAttività)
            MenuPrincipale.Modulo.Formulas(6) = String.Format("SedeOperativaIndirizzo=""{0} {1}""", selectedUL.Indirizzo, selectedUL.NumeroCivico)
            MenuPrincipale.Modulo.Formulas(7) = String.Format("SedeOperativaCAP=""{0}""", selectedUL.Cap)
            MenuPrincipale.Modulo.Formulas(8) = String.Format("SedeOperativaProv=""{0}""", selectedUL.Provincia)
            MenuPrincipale.Modulo.Formulas(9) = String.Format("SedeOperativaLocalita=""{0}""", selectedUL.Comune)
            MenuPrincipale.Modulo.Formulas(10) = String.Format("RagioneSociale=""{0}""", selectedAzienda.RagioneSociale)
            FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)
            Cursor.Current = Cursors.Default
        End If
    End Sub

#End Region

#Region "Events"

    Private Sub StampaSchedaRifiuto_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub StampaSchedaRifiuto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim r As Rifiuto
        Dim item As KeyValuePair(Of Int32, String)
        r = New Rifiuto()
        cmbRifiuto.ValueMember = "Key"
        cmbRifiuto.DisplayMember = "Value"
        ' Each combo item is a KeyValuePair whose Key is Riferimento and whose text is
        ' "CodiceAsterisco - Descrizione". cmbRifiuto_SelectedIndexChanged relies on this shape
        ' when it casts the item back.
        listaRifiuti = FunzioniArchivi.ListaRifiuti().Values.ToList()
        For Each r In listaRifiuti
            item = New KeyValuePair(Of Int32, String)(r.Riferimento, r.CodiceAsterisco & " - " & r.Descrizione)
            cmbRifiuto.Items.Add(item)
        Next
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' DataExist only checks that RIFIUTI has at least one row; it ignores the unit and item
        ' chosen.
        If Me.DataExist Then
            PreparaReport(False)
        Else
            MsgBox("Nessun dato trovato utilizzando i criteri impostati.", MsgBoxStyle.Information, "Stampa Scheda Descrittiva Rifiuto")
        End If
    End Sub

#End Region


    Private Function DataExist() As Boolean
        Dim records As DAO.Recordset = Nothing
        Try
            ' TOP 1 limits the read to one row, so EOF right away means the table is empty. The
            ' Finally block closes the recordset on both paths, and records stays Nothing if the
            ' query throws.
            records = FunzioniDatabase.EseguiQuery("SELECT TOP 1 * FROM RIFIUTI", CType(0, DAO.RecordsetTypeEnum))

            Return Not records.EOF
        Catch ex As Exception
            MsgBox("Impossibile interrogare il database", MsgBoxStyle.Exclamation, "Stampa Scheda Descrittiva Rifiuto")
            Return False
        Finally
            If records IsNot Nothing Then
                records.Close()
            End If
        End Try
    End Function

    Private Sub HandleCOMExeption(ByVal ex As System.Exception)
        Dim com_ex As System.Runtime.InteropServices.COMException = ex
        If com_ex.ErrorCode <> -2146825023 Then
            MsgBox("Impossibile eliminare le query specificate.", MsgBoxStyle.Critical, "Errore generazione report")
        End If
    End Sub

    Private Sub chkPrintAllCER_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPrintAllCER.CheckedChanged
        ' When every item is printed the combo is disabled; idRifiuto keeps its last value but is
        ' unused because the filter is empty.
        cmbRifiuto.Enabled = Not (CType(sender, CheckBox).Checked)
    End Sub

    Private Sub cmbRifiuto_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbRifiuto.SelectedIndexChanged
        Dim CoppiaValue As KeyValuePair(Of Int32, String)
        ' If the selection is cleared, SelectedItem is Nothing and the conversion yields the
        ' default pair, so idRifiuto falls back to 0.
        CoppiaValue = CType(Me.cmbRifiuto.SelectedItem, KeyValuePair(Of Int32, String))
        idRifiuto = CoppiaValue.Key
    End Sub
End Class
