Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support

Friend Class SituazioneMagazzino
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Key names for the three filter values read from the configuration section when the form is
    ''' first activated: the local unit filter, the period filter and the stock-limit filter flag.
    ''' </summary>
    Const ParFiltroMag As String = "FiltroMag"
    Const ParFiltroMagD As String = "FiltroMagD"
    Const ParFiltroMagGiacenza As String = "FiltroMagGiacenza"

    ''' <summary>
    ''' Filter selection dialog: created once in Load, shown modally by Seleziona_Click and closed
    ''' in FormClosed, so Seleziona must not run before Load.
    ''' </summary>
    Private m_StampaStatistiche As StampaStatistiche
    ''' <summary>
    ''' Guards the Activated handler so the configured filters are read and the list is loaded only
    ''' on the first activation; FormClosed resets it to False.
    ''' </summary>
    Public FirstActivate As Boolean

    ''' <summary>
    ''' Passes False so CostruisciReport builds the report as a preview; Stampa_Click passes True.
    ''' </summary>
    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        Call PreparaReport(False)
    End Sub
    ''' <summary>
    ''' Copies the rows currently in Elenco into the "Dati Magazzino" table of the print database,
    ''' then sets up the report with that database and a period formula. The report shows exactly
    ''' what the list shows, so CaricaDati must have run first.
    ''' </summary>
    Private Sub PreparaReport(ByRef Stampante As Boolean)
        Dim I As Integer
        Dim Periodo, DataDal, DataAl As String
        Dim RsMag As DAO.Recordset

        ' The table definition must exist before ApriTabella opens it below.
        Call PreparaTabellaDB()

        Call VariabiliCostanti.FunzioniDatabase.EnsureDatabase()


        'INSERISCO I DATI NELLA TABELLA DI COMODO
        DAODBEngine_definst.BeginTrans()
        ' All inserts run inside one transaction, committed only after the table is closed.
        RsMag = VariabiliCostanti.FunzioniDBStampe.ApriTabella("Dati Magazzino")

        ' The grid strings are copied as text, " Kg" suffix and "-" for zero included, which is
        ' why every field of the table is dbText.
        For I = 0 To Elenco.Items.Count - 1


            RsMag.AddNew()
            ' The table's unit field takes sub-item 8, the full address built in CaricaDati, not
            ' the "name - code" text in sub-item 0, which is not copied.
            CType(RsMag.Fields("[Unità Locale]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(8).Text
            CType(RsMag.Fields("[Rifiuto]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(1).Text
            CType(RsMag.Fields("[Esistenza Iniziale]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(2).Text
            CType(RsMag.Fields("[Carico]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(3).Text
            CType(RsMag.Fields("[Scarico]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(4).Text
            CType(RsMag.Fields("[Recuperato]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(5).Text
            CType(RsMag.Fields("[Non Cernibile]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(6).Text
            CType(RsMag.Fields("[Esistenza Finale]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(7).Text
            ' Sub-item 10, the EOW column, is never copied; the table has only these nine fields.
            CType(RsMag.Fields("[Limite Giacenza]"), DAO.Field).Value = Elenco.Items.Item(I).SubItems(9).Text
            RsMag.Update(1, False)
        Next
        RsMag.Close()
        DAODBEngine_definst.CommitTrans(0)

        'CREO IL REPORT
        MenuPrincipale.Modulo.Reset()
        Call ImpostaStampante(Libreria.g_StampanteP, MenuPrincipale.Modulo)

        ' DataFiles(0) points the report at the same print database the rows were just written to.
        MenuPrincipale.Modulo.CopiesToPrinter = 1
        MenuPrincipale.Modulo.DataFiles(0) = VariabiliCostanti.FunzioniDBStampe.NomeDatabase

        ' VersioneProduttore selects RiepilogoMagazzino.rpt, otherwise the RiepilogoMagazzinoR.rpt
        ' layout is used; the same flag hides columns 5 and 6 of the list in Load.
        If VariabiliCostanti.VersioneProduttore Then
            MenuPrincipale.Modulo.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\RiepilogoMagazzino.rpt"
        Else
            MenuPrincipale.Modulo.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\RiepilogoMagazzinoR.rpt"
        End If

        'PERIODO DI STAMPA
        DataDal = String.Empty
        DataAl = String.Empty
        ' g_FiltroMagD holds a "start - end" pair split on the hyphen, e.g. "X - Y" gives DataDal
        ' "X" and DataAl "Y"; the unfiltered value " - " gives two empty strings.
        If Not String.IsNullOrEmpty(Libreria.g_FiltroMagD) Then
            DataDal = Libreria.g_FiltroMagD.Split("-"c)(0).Trim
            DataAl = Libreria.g_FiltroMagD.Split("-"c)(1).Trim
        End If

        ' "X - Y" yields "Dal X al Y", "X - " yields "Dal X", " - Y" yields "Al Y", and no dates
        ' leaves Periodo empty.
        Periodo = String.Empty
        If Not String.IsNullOrEmpty(DataDal) AndAlso Not String.IsNullOrEmpty(DataAl) Then
            Periodo = [String].Format("Dal {0} al {1}", DataDal, DataAl)
        ElseIf Not String.IsNullOrEmpty(DataDal) And String.IsNullOrEmpty(DataAl) Then
            Periodo = [String].Format("Dal {0}", DataDal)
        ElseIf String.IsNullOrEmpty(DataDal) And Not String.IsNullOrEmpty(DataAl) Then
            Periodo = [String].Format("Al {1}", DataDal, DataAl)
        End If
        ' Formula 0 of the report receives the period text as a quoted string literal.
        MenuPrincipale.Modulo.Formulas(0) = [String].Format("Periodo=""{0}""", Periodo)

        Call VariabiliCostanti.FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)

        ' Restores the cursor after report construction.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Defines the nine text fields of the "Dati Magazzino" table and has CreaTabella create it in
    ''' the print database. The names must match the bracketed field names written in PreparaReport.
    ''' Descriptive fields get 250 characters, quantity fields 20.
    ''' </summary>
    Public Sub PreparaTabellaDB()
        Dim TipoRsD As DAO.TableDef
        Dim CampoRsD As DAO.Field

        TipoRsD = New DAO.TableDef
        TipoRsD.Name = "Dati Magazzino"

        With TipoRsD
            CampoRsD = New DAO.Field
            CampoRsD.Name = "Unità Locale"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 250
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Rifiuto"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 250
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Esistenza Iniziale"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Carico"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Scarico"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Esistenza Finale"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Recuperato"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Non Cernibile"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)

            CampoRsD = New DAO.Field
            CampoRsD.Name = "Limite Giacenza"
            CampoRsD.Type = DAO.DataTypeEnum.dbText
            CampoRsD.Size = 20
            .Fields.Append(CampoRsD)
        End With

        ' PreparaReport calls this before every report, so CreaTabella receives the definition on
        ' each print or preview.
        Call VariabiliCostanti.FunzioniDBStampe.CreaTabella(TipoRsD)

    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the list once per opening from the filters saved in the configuration and publishes
    ''' them to the Libreria globals that PreparaReport and Seleziona_Click read.
    ''' </summary>
    Private Sub SituazioneMagazzino_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim FiltroMagD As String
        Dim FiltroMag As String
        Dim StrFiltroGiac As String

        If Not FirstActivate Then
            FirstActivate = True

            FiltroMag = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMag, "")
            FiltroMagD = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMagD, "")
            Libreria.g_FiltroMag = FiltroMag
            Libreria.g_FiltroMagD = FiltroMagD

            StrFiltroGiac = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMagGiacenza, "")
            ' An absent setting counts as False; Boolean.Parse would reject the empty string.
            If String.IsNullOrEmpty(StrFiltroGiac) Then StrFiltroGiac = "False"
            Libreria.g_FiltroMagGiacenza = Boolean.Parse(StrFiltroGiac)
            ' The hazard-class SQL filter is kept in a global and passed to ListaDatiMagazzino3;
            ' FormClosed clears it again.
            Libreria.g_FiltroMagClassiPericolo = ClassiPericoloHelper.ConfigGetSqlFilter()

            ' An empty period becomes " - " so that, once trimmed, it equals "-", the marker for
            ' no period tested below.
            If Trim(FiltroMagD) = "" Then FiltroMagD = " - "

            ' The unit code is the text before the first hyphen of FiltroMag, e.g. "12 - Name"
            ' gives Val("12 ") = 12. Four cases follow: unit and period, neither, period only,
            ' unit only.
            If Trim(FiltroMag) <> "" And Trim(FiltroMagD) <> "-" Then
                Me.CaricaDati(Val(Strings.Left(FiltroMag, InStr(FiltroMag, "-") - 1)), FiltroMagD)
            ElseIf Trim(FiltroMag) = "" And Trim(FiltroMagD) = "-" Then
                Me.CaricaDati()
            ElseIf Trim(FiltroMag) = "" Then
                Me.CaricaDati(, FiltroMagD)
            Else
                Me.CaricaDati(Val(Strings.Left(FiltroMag, InStr(FiltroMag, "-") - 1)))
            End If

        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub SituazioneMagazzino_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Positions the form centered on the primary screen, sized 2000 twips short of its height
        ' and 1000 twips short of its width.
        VariabiliCostanti.Sistema.PosizionaFinestra(Me, (VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - 2000), (VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - 1000), clsSistema.PosizioneForm.Centro)

        ' In the VersioneProduttore edition the recovered and non-sortable columns are hidden by
        ' zero width but still filled by CaricaDati.
        If VariabiliCostanti.VersioneProduttore Then
            Elenco.Columns.Item(5).Width = 0
            Elenco.Columns.Item(6).Width = 0
        End If

        ' Column 10 exists only while the EOW plugin is loaded, matching CaricaDati, which adds
        ' sub-item 10 only under the same check.
        If dv.Plugin.Connector.PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") = False Then
            Me.Elenco.Columns.RemoveAt(10)
        End If


        ' Columns 0 and 1 share equally the list width less 450 twips; SituazioneMagazzino_Shown
        ' repeats this once the form is on screen.
        Dim LarghezzaTwips As Double = VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(450)
        Me.Elenco.Columns.Item(0).Width = VB6.TwipsToPixelsX(LarghezzaTwips / 2)
        Me.Elenco.Columns.Item(1).Width = VB6.TwipsToPixelsX(LarghezzaTwips / 2)

        ' The demo edition can only preview, never print.
        Me.Stampa.Enabled = Not VariabiliCostanti.VersioneDemo

        m_StampaStatistiche = New StampaStatistiche
    End Sub

    ''' <summary>
    ''' Layout is computed in twips: the list fills the client width and its height less 550 twips,
    ''' and the buttons sit 75 twips below it. Seleziona is centered under the list and Chiudi is
    ''' right-aligned 75 twips from the edge.
    ''' </summary>
    Private Sub SituazioneMagazzino_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Elenco.Width = Me.ClientRectangle.Width
        Elenco.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - 550)
        Stampa.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Elenco.Top) + VB6.PixelsToTwipsY(Elenco.Height) + 75)
        Anteprima.Top = Stampa.Top
        Seleziona.Top = Stampa.Top
        Seleziona.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Seleziona.Width)) / 2)

        Chiudi.Top = Stampa.Top
        Chiudi.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Chiudi.Width) - 75)
        ' Panel1, the loading indicator shown by CaricaDati, is centered over the list.
        Panel1.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Elenco.Height) - VB6.PixelsToTwipsY(Panel1.Height)) / 2)
        Panel1.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Panel1.Width)) / 2)
    End Sub

    Private Sub SituazioneMagazzino_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposes of the filter dialog created in Load and resets the flags so the next
        ' activation reloads the saved filters.
        m_StampaStatistiche.Close()
        FirstActivate = False

        Libreria.g_FiltroMagClassiPericolo = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the list after the filter dialog is confirmed, using the g_FiltroMag and
    ''' g_FiltroMagD globals. Cancelling leaves the list unchanged.
    ''' </summary>
    Private Sub Seleziona_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Seleziona.Click
        If m_StampaStatistiche.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' The unit filter is read with Val: below zero nothing is reloaded, zero means all units,
        ' and a positive value is passed as a Short code. A period of "-" means no period filter.
        Select Case Val(Libreria.g_FiltroMag)
            Case Is < 0
            Case 0
                If Trim(Libreria.g_FiltroMagD) = "-" Then
                    Me.CaricaDati()
                Else
                    Me.CaricaDati(, Libreria.g_FiltroMagD)
                End If
            Case Is > 0
                If Trim(Libreria.g_FiltroMagD) = "-" Then
                    Me.CaricaDati(CShort(Libreria.g_FiltroMag))
                Else
                    Me.CaricaDati(CShort(Libreria.g_FiltroMag), Libreria.g_FiltroMagD)
                End If
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Passes True so CostruisciReport sends the report to the printer configured by
    ''' ImpostaStampante.
    ''' </summary>
    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        Call PreparaReport(True)
    End Sub

    ''' <summary>
    ''' Recalculates stock for the ANNO_COMP year and fills Elenco with one row per unit and waste
    ''' pair having movement. CodUL is a unit code and Periodo a "start - end" string; when Nothing,
    ''' the filter is not applied. Panel1 is shown for the duration and always hidden in Finally.
    ''' </summary>
    Public Overloads Sub CaricaDati(Optional ByRef CodUL As Object = Nothing, Optional ByRef Periodo As Object = Nothing)
        Dim Riga As System.Windows.Forms.ListViewItem
        Dim Giacenza As Decimal
        Dim EGiacenza As New EsistenzaMagazzino
        Dim UL As New UnitàLocale
        Dim Rifiuto As New Rifiuto

        Dim ElencoMagazzino As New System.Collections.Generic.List(Of EsistenzaMagazzino)

        Me.Elenco.Items.Clear()

        ' Refresh paints the loading panel before the long recalculation and query block the UI
        ' thread.
        Me.Panel1.Visible = True
        Me.Refresh()

        Dim filtraggiac As Boolean = False
        filtraggiac = Libreria.g_FiltroMagGiacenza

        Call VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
        ' Stock totals are recalculated for the period before they are listed, so the figures
        ' reflect the current movements.
        Call VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenzeMovMag(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), , Periodo)


        ' The stock-limit filter, filtraggiac, is applied only in the branches with a period;
        ' without one it is always passed as False.
        If IsNothing(CodUL) And IsNothing(Periodo) Then
            ElencoMagazzino = VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), , , , False, Libreria.g_FiltroMagClassiPericolo)
        ElseIf Not IsNothing(CodUL) And Not IsNothing(Periodo) Then
            ElencoMagazzino = VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), CodUL, Periodo, , filtraggiac, Libreria.g_FiltroMagClassiPericolo)
        ElseIf Not IsNothing(CodUL) Then
            ElencoMagazzino = VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), CodUL, , , False, Libreria.g_FiltroMagClassiPericolo)
        Else
            ElencoMagazzino = VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"), , Periodo, , filtraggiac, Libreria.g_FiltroMagClassiPericolo)
        End If

        ' An empty result gives a message, which is informational for the unfiltered list and a
        ' warning when a unit filter is set; the loop below then adds nothing.
        If ElencoMagazzino.Count = 0 Then
            If IsNothing(CodUL) Then
                MsgBox("Non esiste situazione di magazzino.", MsgBoxStyle.Information)
            Else
                MsgBox("Non esiste situazione di magazzino per il filtro indicato.", MsgBoxStyle.Exclamation)
            End If
        End If

        Try

            ' UL and Rifiuto are single instances reused for every row by resetting Riferimento,
            ' so each row's text is read right after the reset.
            For Each EGiacenza In ElencoMagazzino
                ' Rows are skipped when all five quantities are zero. Produzione and Trattamento,
                ' used in the final stock, are not part of this test.
                If EGiacenza.Esistenza <> 0 Or EGiacenza.Carico <> 0 Or EGiacenza.Scarico <> 0 _
                    Or EGiacenza.Recupero <> 0 Or EGiacenza.NonCern <> 0 Then

                    UL.Riferimento = EGiacenza.UnitàLocale
                    If UL.Esiste Then
                    End If
                    Rifiuto.Riferimento = EGiacenza.Rifiuto
                    If Rifiuto.Esiste Then
                    End If

                    '1) CODICE UNITA LOCALE
                    Riga = Me.Elenco.Items.Add(UL.NomeInsediamento & " - " & EGiacenza.UnitàLocale, "Tabella")
                    '2) DESCRIZIONE RIFIUTO
                    If Riga.SubItems.Count > 1 Then
                        Riga.SubItems(1).Text = Rifiuto.CodiceAsterisco & " - " & Rifiuto.Descrizione
                    Else
                        Riga.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Rifiuto.CodiceAsterisco & " - " & Rifiuto.Descrizione))
                    End If
                    '3) ESISTENZA INIZIALE
                    If EGiacenza.Esistenza = 0 Then
                        If Riga.SubItems.Count > 2 Then
                            Riga.SubItems(2).Text = "-"
                        Else
                            Riga.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If Riga.SubItems.Count > 2 Then
                            Riga.SubItems(2).Text = VB6.Format(EGiacenza.Esistenza) & " Kg"
                        Else
                            Riga.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(EGiacenza.Esistenza) & " Kg"))
                        End If
                    End If
                    '4) CARICO
                    If EGiacenza.Carico = 0 Then
                        If Riga.SubItems.Count > 3 Then
                            Riga.SubItems(3).Text = "-"
                        Else
                            Riga.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If Riga.SubItems.Count > 3 Then
                            Riga.SubItems(3).Text = VB6.Format(EGiacenza.Carico) & " Kg"
                        Else
                            Riga.SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(EGiacenza.Carico) & " Kg"))
                        End If
                    End If
                    '5) SCARICO
                    If EGiacenza.Scarico = 0 Then
                        If Riga.SubItems.Count > 4 Then
                            Riga.SubItems(4).Text = "-"
                        Else
                            Riga.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If Riga.SubItems.Count > 4 Then
                            Riga.SubItems(4).Text = VB6.Format(EGiacenza.Scarico) & " Kg"
                        Else
                            Riga.SubItems.Insert(4, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(EGiacenza.Scarico) & " Kg"))
                        End If
                    End If
                    '6) RECUPERI + RECUPERO DA MOVIMENTO OPERAZ. DIVERSE
                    If EGiacenza.Recupero + EGiacenza.Recupero_DaMovimento = 0 Then
                        If Riga.SubItems.Count > 5 Then
                            Riga.SubItems(5).Text = "-"
                        Else
                            Riga.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If Riga.SubItems.Count > 5 Then
                            Riga.SubItems(5).Text = VB6.Format(EGiacenza.Recupero + EGiacenza.Recupero_DaMovimento) & " Kg"
                        Else
                            Riga.SubItems.Insert(5, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(EGiacenza.Recupero + EGiacenza.Recupero_DaMovimento) & " Kg"))
                        End If
                    End If
                    '7) NON CERN + NON CERN DA MOVIMENTO OPERAZ. DIVERSE
                    If EGiacenza.NonCern + EGiacenza.NonCern_DaMovimento = 0 Then
                        If Riga.SubItems.Count > 6 Then
                            Riga.SubItems(6).Text = "-"
                        Else
                            Riga.SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If Riga.SubItems.Count > 6 Then
                            Riga.SubItems(6).Text = VB6.Format(EGiacenza.NonCern + EGiacenza.NonCern_DaMovimento) & " Kg"
                        Else
                            Riga.SubItems.Insert(6, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(EGiacenza.NonCern + EGiacenza.NonCern_DaMovimento) & " Kg"))
                        End If
                    End If
                    '8) ESISTENZA FINALE
                    Giacenza = Math.Round(CDec(IIf(IsNumeric(EGiacenza.Esistenza), EGiacenza.Esistenza, "0")) _
                    + CDec(IIf(IsNumeric(EGiacenza.Carico), EGiacenza.Carico, "0")) _
                    + CDec(IIf(IsNumeric(EGiacenza.Produzione), EGiacenza.Produzione, "0")) _
                    - CDec("0" + CStr(EGiacenza.Scarico)) _
                    - CDec("0" + CStr(EGiacenza.Recupero)) _
                    - CDec("0" + CStr(EGiacenza.NonCern)) _
                    - CDec("0" + CStr(EGiacenza.Trattamento)), 3)

                    ' Unlike columns 2 to 6, a zero final stock is shown as "0 Kg", not "-".
                    If Riga.SubItems.Count > 7 Then
                        Riga.SubItems(7).Text = VB6.Format(Giacenza) & " Kg"
                    Else
                        Riga.SubItems.Insert(7, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, VB6.Format(Giacenza) & " Kg"))
                    End If

                    '9) INDIRIZZO
                    If Riga.SubItems.Count > 8 Then
                        Riga.SubItems(8).Text = UL.NomeInsediamento & " - " & UL.Comune _
                        & " (" & UL.Provincia & ") - " & UL.Indirizzo & ", " & UL.NumeroCivico
                    Else
                        Riga.SubItems.Insert(8, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, UL.NomeInsediamento & " - " & UL.Comune _
                                & " (" & UL.Provincia & ") - " & UL.Indirizzo & ", " & UL.NumeroCivico))
                    End If

                    ' Column 9 shows the stock threshold for this waste at the current unit.
                    If Riga.SubItems.Count > 9 Then
                        Riga.SubItems(9).Text = Rifiuto.GetSogliaGiacenza(UL.Riferimento) & " Kg"
                    Else
                        Riga.SubItems.Insert(9, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Rifiuto.GetSogliaGiacenza(UL.Riferimento) & " Kg"))
                    End If

                    ' The extra EOW material column is added only when the plugin is loaded, the
                    ' same condition under which Load keeps column 10.
                    If dv.Plugin.Connector.PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") Then

                        Riga.SubItems.Add(EOWHelper.GetGiacenzaMaterialeByIdRifiuto(Rifiuto.Riferimento) & " Kg")

                    End If


                End If
            Next
        Catch ex As System.ArgumentException
            ' An ArgumentException stops filling the list at the current row; rows already added
            ' remain visible.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Dati non corretti")

        Finally
            ElencoMagazzino = Nothing
            EGiacenza = Nothing
            UL = Nothing
            Rifiuto = Nothing

            ' Runs on success and on failure, so the loading panel never stays over the list.
            Me.Panel1.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the column sizing from Load once the form is displayed, using the list width that
    ''' Resize has set from the client area.
    ''' </summary>
    Private Sub SituazioneMagazzino_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim LarghezzaTwips As Double = VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(450)
        Me.Elenco.Columns.Item(0).Width = VB6.TwipsToPixelsX(LarghezzaTwips / 2)
        Me.Elenco.Columns.Item(1).Width = VB6.TwipsToPixelsX(LarghezzaTwips / 2)
    End Sub

    Private Sub SituazioneMagazzino_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
    End Sub
End Class
