''' <summary>
''' Builds a yearly production report from the database, either for one chosen local unit or for all
''' of them. The user picks a unit through the RicercaUnitàLocali dialog, which fills CodUL, and
''' enters a year, prefilled from the ANNO_COMP parameter. On OK, three linked saved queries are
''' created in the database and checked for at least one row. If a row exists, Produzione.rpt is
''' built on them through MenuPrincipale.Modulo. The queries are deleted afterwards in either case.
''' </summary>
Public Class StampaCERPerAnagrafica

    ' Query names and DDL
    Private Const qAnagraficaName As String = "qAnagrafica"

    Private Const qMovimentiName As String = "qMovimenti"

    Private Const qReportProduzioneName As String = "qReportProduzione"

    ''' <summary>
    ''' Reference of the chosen local unit, where 0 means none chosen. Toggling print-all leaves it
    ''' unchanged.
    ''' </summary>
    Private CodUL As Integer

    Private Sub cmdSelectUL_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdSelectUL.Click

        Dim Utenti As UnitàLocale

        Utenti = New UnitàLocale

        ' Imposta la ricerca degli insediamenti.
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True

        ' Mostra la maschera selezione
        RicercaUnitàLocali.Nuova = False
        ' The two global search filters are set only around the modal dialog and are reset as soon
        ' as it returns.
        RicercaUnitàLocali.ShowDialog()

        ' Resetta il filtro
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False
        VariabiliCostanti.FunzioniArchivi.FiltroAttività = ""

        ' The dialog returns the chosen reference through the global ScambioDati. An empty value,
        ' or a reference that Esiste rejects, leaves txtUL and CodUL unchanged.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then

            Utenti.Riferimento = VariabiliCostanti.Sistema.ScambioDati
            If Utenti.Esiste = True Then

                Me.txtUL.Text = Utenti.NomeInsediamento
                CodUL = Utenti.Riferimento

            End If

        End If

        Utenti = Nothing

    End Sub


    ''' <summary>
    ''' Validates the inputs, then sets MenuPrincipale.Modulo's printer, copy count, database,
    ''' report file and year formula before handing it to CostruisciReport together with the
    ''' Stampante flag.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)

        Dim Rif As New Rifiuto
        Dim condizione As String

        ' Test for selected company.
        If CodUL = 0 And Me.chkPrintAll.Checked = False Then
            MsgBox("Selezionare l'unità locale per la quale creare il report.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' A unit is required unless print-all is checked. An empty or non-numeric year stops the
        ' report.
        If String.IsNullOrEmpty(txtAnno.Text) OrElse Not IsNumeric(txtAnno.Text) Then
            MsgBox("Specificare l'anno di riferimento.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' Copy in view the report.
        Cursor.Current = Cursors.WaitCursor
        MenuPrincipale.Modulo.Reset()
        Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
        MenuPrincipale.Modulo.CopiesToPrinter = 1
        MenuPrincipale.Modulo.DataFiles(0) = VariabiliCostanti.FunzioniDatabase.NomeDatabase
        MenuPrincipale.Modulo.SelectionFormula = condizione
        MenuPrincipale.Modulo.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\Produzione.rpt"
        ' The year reaches the report as a quoted text literal, not as a number.
        MenuPrincipale.Modulo.Formulas(0) = String.Format("Anno=""{0}""", Me.txtAnno.Text)
        VariabiliCostanti.FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub StampaCERPerAnagrafica_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub


    Private Sub StampaCERPerAnagrafica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Prefills the year from the ANNO_COMP parameter, and the user can overwrite it.
        Me.txtAnno.Text = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        ' The queries must exist before DataExist reads qReportProduzione. They are dropped on
        ' both branches, so the database is left without them after each run.
        Me.CreateQueryForReport()
        If Me.DataExist Then
            Me.PreparaReport(False)
        Else
            MsgBox("Nessun dato trovato utilizzando i criteri impostati.", MsgBoxStyle.Information, "Report Produzione")
        End If
        Me.DropQueryForReport()

    End Sub

    Private Function DataExist() As Boolean
        Dim rs As DAO.Recordset = Nothing
        Try
            ' TOP 1 is enough to test for any row, because EOF right after opening means the query
            ' is empty.
            rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(String.Format("SELECT TOP 1 * FROM {0}", qReportProduzioneName), CType(0, DAO.RecordsetTypeEnum))
            Return Not rs.EOF
        Catch ex As Exception
            ' A failed query counts as no data, so cmdOk_Click shows its own no-data message after
            ' this one.
            MsgBox("Impossibile interrogare il database", MsgBoxStyle.Exclamation, "Report CER Movimentati")
            Return False
        Finally
            ' Runs on every path, including after either Return.
            If rs IsNot Nothing Then rs.Close()
        End Try
    End Function

    Private Sub CreateQueryForReport()
        Dim db As DAO.Database
        ' qAnagrafica depends on qMovimenti through the IN subquery, and qReportProduzione joins
        ' both on RIFERIMENTO = DETENTORE. For that reason they are created in this dependency
        ' order and deleted in reverse.
        Dim anagraficaSQL As String = "SELECT UNITA_LOCALI.RIFERIMENTO, UNITA_LOCALI.NOME_INSEDIAMENTO, UNITA_LOCALI.INDIRIZZO, UNITA_LOCALI.NUMERO_CIVICO, UNITA_LOCALI.CAP, UNITA_LOCALI.COMUNE, UNITA_LOCALI.PROVINCIA, AZIENDE.CODICE_FISCALE, AZIENDE.PARTITA_IVA, AZIENDE.TELEFONO, AZIENDE.FAX " & _
        "FROM AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.AZIENDA = UNITA_LOCALI.AZIENDA " & _
        "WHERE (UNITA_LOCALI.RIFERIMENTO In (SELECT DETENTORE FROM qMovimenti)) "

        ' DISTINCT keeps one row per DETENTORE, CODICE and DESCRIZIONE for the year and skips
        ' lines with a nonzero FormularioAnnullato.
        Dim movimentiSQL As String = "SELECT DISTINCT TESTATA_MOVIMENTI.DETENTORE, RIFIUTI.CODICE, RIFIUTI.DESCRIZIONE " & _
        "FROM RIFIUTI INNER JOIN (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) ON RIFIUTI.RIFERIMENTO = RIGHE_MOVIMENTI.RIFIUTO " & _
        "WHERE TESTATA_MOVIMENTI.ANNO = {0} " & _
        " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
        "ORDER BY RIFIUTI.CODICE"

        Dim produzioneSQL As String = "SELECT {0}.*, {1}.* " & _
        "FROM {0} INNER JOIN {1} ON {0}.[RIFERIMENTO]={1}.[DETENTORE];"

        ' filtro su un'unità locale non su tutte
        If CodUL > 0 And Me.chkPrintAll.Checked = False Then
            ' The placeholder exists only on this branch, so Format runs only here. For example,
            ' CodUL 12 appends AND UNITA_LOCALI.Riferimento = 12.
            anagraficaSQL = anagraficaSQL & "AND UNITA_LOCALI.Riferimento = {0} "
            anagraficaSQL = String.Format(anagraficaSQL, CodUL)
        End If
        ' l'anno entra nella query solo come numero
        Dim anno As Integer
        ' If the text is not an integer, TryParse leaves anno at 0 and the query then selects ANNO
        ' = 0.
        Integer.TryParse(Me.txtAnno.Text, anno)
        movimentiSQL = String.Format(movimentiSQL, anno)
        produzioneSQL = String.Format(produzioneSQL, qAnagraficaName, qMovimentiName)

        Try
            ' Leftover queries with these names are removed first, because CreateQueryDef saves a
            ' named query and fails on a name that already exists.
            db = VariabiliCostanti.FunzioniDatabase.CurrentDB
            ' delete query
            Me.DropQueryForReport()
            ' create new queries
            db.CreateQueryDef(qMovimentiName, movimentiSQL)
            db.CreateQueryDef(qAnagraficaName, anagraficaSQL)
            db.CreateQueryDef(qReportProduzioneName, produzioneSQL)
        Catch ex As Exception
            ' After a failure here, cmdOk_Click still goes on to DataExist, which then reports its
            ' own error.
            MsgBox("Impossibile creare le query di origine dati per la stampa del report.", MsgBoxStyle.Critical, "Errore generazione report")
        End Try
    End Sub

    ''' <summary>
    ''' Delete query really used in the report generation
    ''' </summary>
    Private Sub DropQueryForReport()
        ' Each delete has its own Try, so one missing query does not stop the others from being
        ' deleted.
        Dim db = VariabiliCostanti.FunzioniDatabase.CurrentDB
        Try
            db.QueryDefs.Delete(qReportProduzioneName)
        Catch ex As Exception
            HandleCOMExeption(ex)
        End Try
        Try
            db.QueryDefs.Delete(qAnagraficaName)
        Catch ex As Exception
            HandleCOMExeption(ex)
        End Try
        Try
            db.QueryDefs.Delete(qMovimentiName)
        Catch ex As Exception
            HandleCOMExeption(ex)
        End Try
    End Sub

    Private Sub HandleCOMExeption(ByVal ex As Exception)
        Dim comEx = CType(ex, System.Runtime.InteropServices.COMException)
        ' Error code &H800A0CC1 is ignored silently, and any other code shows the message.
        If comEx.ErrorCode <> &H800A0CC1 Then
            MsgBox("Impossibile eliminare le query specificate.", MsgBoxStyle.Critical, "Errore generazione report")
            Return
        End If
    End Sub

    Private Sub chkPrintAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintAll.CheckedChanged
        ' Checking print-all disables unit selection. CodUL keeps its value, but both the guard
        ' and the query filter ignore it while the box is checked.
        txtUL.Enabled = Not CType(sender, CheckBox).Checked
        cmdSelectUL.Enabled = Not CType(sender, CheckBox).Checked
    End Sub
End Class
