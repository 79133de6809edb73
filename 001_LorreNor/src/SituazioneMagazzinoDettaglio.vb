' Builds a per-site, per-waste warehouse balance in the Elenco list and turns it into a printed or
' previewed report. On the first Activated event the saved filters are read from configuration and
' passed to CaricaDati, which recalculates stock, fetches a list of EsistenzaMagazzino rows and
' fills Elenco. Seleziona reopens the StampaStatistiche dialog and reloads using the globals
' g_FiltroMag and g_FiltroMagD. PreparaReport recreates the "Dati Magazzino" table, copies the
' list's sub-items into it by index inside a DAO transaction, then configures
' MenuPrincipale.Modulo and passes it to CostruisciReport, so it depends on CaricaDati having
' filled sub-items 1 to 11 on every row.
Imports dv.Plugin.Connector
Imports Microsoft.VisualBasic.Compatibility

Friend Class SituazioneMagazzinoDettaglio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Configuration keys read in the Activated handler: the site filter, whose text before the
    ''' first "-" is taken as the site code; the period, as "from-to"; and a Boolean string that
    ''' drives the repart flag of CaricaDati.
    ''' </summary>
    Private Const ParFiltroMag As String = "FiltroMag"
    Private Const ParFiltroMagD As String = "FiltroMagD"
    Private Const ParFiltroMagGiacenza As String = "FiltroMagGiacenza"

    ''' <summary>
    ''' One dialog instance is shared across Seleziona clicks, so its selections persist between
    ''' reloads; Load replaces it and FormClosed closes it.
    ''' </summary>
    Dim m_StampaStatistiche As New StampaStatistiche

    ''' <summary>
    ''' Guards the Activated handler so the saved filters load only once; FormClosed sets it back to
    ''' False.
    ''' </summary>
    Public FirstActivate As Boolean

    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        ' Anteprima passes False and Stampa passes True; the flag is only forwarded to
        ' CostruisciReport.
        PreparaReport(False)
    End Sub

    Private Sub PreparaReport(ByRef Stampante As Boolean)

        ' The table schema is built before the transaction starts so that ApriTabella finds the
        ' eleven columns written below.
        PreparaTabellaDB()
        VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
        DAODBEngine_definst.BeginTrans()

        Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDBStampe.ApriTabella("Dati Magazzino")

        Dim k As Integer = 0

        Try
        ' Each list row becomes one record. Values are copied as the displayed text, including the
        ' " Kg" suffix and "-" for zero, which is why every field is text.
        For k = 0 To Elenco.Items.Count - 1
            rs.AddNew()
            ' Sub-item 10, the full site address, is exported as the site rather than the column 0
            ' text. Sub-item 11 is the stock threshold. The optional plugin column at index 12 is
            ' not exported.
            rs.Fields("[Unità Locale]").Value = Elenco.Items.Item(k).SubItems(10).Text
            rs.Fields("[Rifiuto]").Value = Elenco.Items.Item(k).SubItems(1).Text
            rs.Fields("[Esistenza Iniziale]").Value = Elenco.Items.Item(k).SubItems(2).Text
            rs.Fields("[Carico]").Value = Elenco.Items.Item(k).SubItems(3).Text
            rs.Fields("[Scarico]").Value = Elenco.Items.Item(k).SubItems(4).Text
            rs.Fields("[Produzione]").Value = Elenco.Items.Item(k).SubItems(5).Text
            rs.Fields("[Trattamento]").Value = Elenco.Items.Item(k).SubItems(6).Text
            rs.Fields("[Recuperato]").Value = Elenco.Items.Item(k).SubItems(7).Text
            rs.Fields("[Non Cernibile]").Value = Elenco.Items.Item(k).SubItems(8).Text
            rs.Fields("[Esistenza Finale]").Value = Elenco.Items.Item(k).SubItems(9).Text
            rs.Fields("[Limite Giacenza]").Value = Elenco.Items.Item(k).SubItems(11).Text
            rs.Update()
        Next
        Catch
            ' On any failure the recordset is closed and the transaction rolled back before
            ' rethrowing, so a partial set of rows is never committed.
            rs.Close()
            DAODBEngine_definst.Rollback()
            Throw
        End Try

        rs.Close()

        DAODBEngine_definst.CommitTrans()


        MenuPrincipale.Modulo.Reset()
        ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)

        MenuPrincipale.Modulo.CopiesToPrinter = 1

        ' The report reads from the same database file the rows were just committed to.
        MenuPrincipale.Modulo.DataFiles(0) = VariabiliCostanti.FunzioniDBStampe.NomeDatabase

        ' The same VersioneProduttore flag also hides columns 7 and 8 in Load.
        If VariabiliCostanti.VersioneProduttore = True Then
            MenuPrincipale.Modulo.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\" & _
                "RiepilogoMagazzinoDettagliato.rpt"
        Else
            MenuPrincipale.Modulo.ReportFileName = VariabiliCostanti.FunzioniReports.DirectoryReports & "\" & _
            "RiepilogoMagazzinoRDettagliato.rpt"
        End If

        Dim arr() As String
        Dim Da As String = String.Empty
        Dim A As String = String.Empty
        Dim Periodo As String = String.Empty

        ' The period text is split on "-". For the blank default " - " this gives " " and " ",
        ' which both trim to empty.
        If Not String.IsNullOrEmpty(g_FiltroMagD) Then
            arr = g_FiltroMagD.Split("-")
            Da = arr(0)
            A = arr(1)

        End If

        ' There are four cases: both ends give "Dal X al Y", neither gives an empty string, only
        ' the start gives "Dal X", and only the end gives "Al Y" (format index 1 is A).
        If Not String.IsNullOrEmpty(Trim(Da)) AndAlso Not String.IsNullOrEmpty(Trim(A)) Then
            Periodo = String.Format("Dal {0} al {1}", Da, A)
        ElseIf String.IsNullOrEmpty(Trim(Da)) AndAlso String.IsNullOrEmpty(Trim(A)) Then
            Periodo = String.Empty
        ElseIf String.IsNullOrEmpty(Trim(A)) Then
            Periodo = String.Format("Dal {0}", Da)
        Else
            Periodo = String.Format("Al {1}", Da, A)
        End If

        MenuPrincipale.Modulo.Formulas(0) = String.Format("Periodo=""{0}""", Periodo)

        VariabiliCostanti.FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Defines an in-memory TableDef with eleven text fields whose names match the columns
    ''' PreparaReport writes; creating it in the database is left to CreaTabella.
    ''' </summary>
    Sub PreparaTabellaDB()
        Dim fld As DAO.Field
        Dim fldScarico As DAO.Field
        Dim fldEsistenzaFinale As DAO.Field
        Dim fldNonCern As DAO.Field
        Dim fldRecuperato As DAO.Field
        Dim fldUL As DAO.Field
        Dim fldRifiuto As DAO.Field
        Dim fldProduzione As DAO.Field
        Dim fldTrattamento As DAO.Field
        Dim fldLimiteGiacenza As DAO.Field

        Dim tdf As New DAO.TableDef
        tdf.Name = "Dati Magazzino"

        ' The two descriptive fields get 250 characters (site address text, waste code plus
        ' description). The quantity fields get 20, enough for formatted numbers with " Kg".
        fldUL = New DAO.Field
        fldUL.Name = "Unità Locale"
        fldUL.Type = DAO.DataTypeEnum.dbText
        fldUL.Size = 250
        tdf.Fields.Append(fldUL)

        fldRifiuto = New DAO.Field
        fldRifiuto.Name = "Rifiuto"
        fldRifiuto.Type = DAO.DataTypeEnum.dbText
        fldRifiuto.Size = 250
        tdf.Fields.Append(fldRifiuto)

        fld = New DAO.Field
        fld.Name = "Esistenza Iniziale"
        fld.Type = DAO.DataTypeEnum.dbText
        fld.Size = 20
        tdf.Fields.Append(fld)

        fld = New DAO.Field
        fld.Name = "Carico"
        fld.Type = DAO.DataTypeEnum.dbText
        fld.Size = 20
        tdf.Fields.Append(fld)

        fldScarico = New DAO.Field
        fldScarico.Name = "Scarico"
        fldScarico.Type = DAO.DataTypeEnum.dbText
        fldScarico.Size = 20
        tdf.Fields.Append(fldScarico)

        fldProduzione = New DAO.Field
        fldProduzione.Name = "Produzione"
        fldProduzione.Type = DAO.DataTypeEnum.dbText
        fldProduzione.Size = 20
        tdf.Fields.Append(fldProduzione)

        fldTrattamento = New DAO.Field
        fldTrattamento.Name = "Trattamento"
        fldTrattamento.Type = DAO.DataTypeEnum.dbText
        fldTrattamento.Size = 20
        tdf.Fields.Append(fldTrattamento)

        fldEsistenzaFinale = New DAO.Field
        fldEsistenzaFinale.Name = "Esistenza Finale"
        fldEsistenzaFinale.Type = DAO.DataTypeEnum.dbText
        fldEsistenzaFinale.Size = 20
        tdf.Fields.Append(fldEsistenzaFinale)

        fldRecuperato = New DAO.Field
        fldRecuperato.Name = "Recuperato"
        fldRecuperato.Type = DAO.DataTypeEnum.dbText
        fldRecuperato.Size = 20
        tdf.Fields.Append(fldRecuperato)

        fldNonCern = New DAO.Field
        fldNonCern.Name = "Non Cernibile"
        fldNonCern.Type = DAO.DataTypeEnum.dbText
        fldNonCern.Size = 20
        tdf.Fields.Append(fldNonCern)

        fldLimiteGiacenza = New DAO.Field
        fldLimiteGiacenza.Name = "Limite Giacenza"
        fldLimiteGiacenza.Type = DAO.DataTypeEnum.dbText
        fldLimiteGiacenza.Size = 20
        tdf.Fields.Append(fldLimiteGiacenza)

        VariabiliCostanti.FunzioniDBStampe.CreaTabella(tdf)
    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    Private Sub SituazioneMagazzino_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim FiltroUnitàLocali As String
        Dim FiltroMagD As String

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Activated fires whenever the form regains focus. Without this flag, every focus change
        ' would reload the list and discard a filter chosen through Seleziona.
        If FirstActivate = False Then
            FirstActivate = True
            FiltroUnitàLocali = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMag, "")
            FiltroMagD = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMagD, "")

            Dim FiltroMagGiacenza As String = VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, ParFiltroMagGiacenza, "")
            ' A missing key defaults to "False". Boolean.Parse accepts only "True" or "False"
            ' (case-insensitive), so any other stored text throws here.
            If String.IsNullOrEmpty(FiltroMagGiacenza) Then
                FiltroMagGiacenza = "False"
            End If

            Libreria.g_FiltroMagGiacenza = Boolean.Parse(FiltroMagGiacenza)

            'carico il filtro salvato in precedenza
            g_FiltroMagClassiPericolo = ClassiPericoloHelper.ConfigGetSqlFilter()


            ' A blank period is normalised to " - " so that every test below can compare the
            ' trimmed value with "-" to mean "no period". A period such as "X-Y" trims to itself
            ' and is treated as set.
            If Trim(FiltroMagD) = "" Then FiltroMagD = " - "
            ' This chooses among four CaricaDati calls depending on which filters are set. The
            ' site code is the Val of the text before the first "-": for example "12 - Sede" gives
            ' Left(…, 3) = "12 " and Val gives 12.
            If Not Trim(FiltroUnitàLocali) = "" And Not Trim(FiltroMagD) = "-" Then
                Me.CaricaDati(Val(Strings.Left(FiltroUnitàLocali, InStr(FiltroUnitàLocali, "-") - 1)), FiltroMagD)
            ElseIf Trim(FiltroUnitàLocali) = "" And Trim(FiltroMagD) = "-" Then
                Me.CaricaDati(, )
            ElseIf Trim(FiltroUnitàLocali) = "" Then
                Me.CaricaDati(, FiltroMagD)
            Else
                Me.CaricaDati(Val(Strings.Left(FiltroUnitàLocali, InStr(FiltroUnitàLocali, "-") - 1)))
            End If
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub SituazioneMagazzino_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Sizes the form to the primary screen minus 2000 twips in height and 1000 in width,
        ' centred.
        VariabiliCostanti.Sistema.PosizionaFinestra(Me, CInt(VB6.PixelsToTwipsY(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height) - 2000), CInt(VB6.PixelsToTwipsX(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width) - 1000), clsSistema.PosizioneForm.Centro)

        If VariabiliCostanti.VersioneProduttore = True Then
            ' A zero width hides columns 7 and 8 for VersioneProduttore. CaricaDati still fills
            ' them and PreparaReport still exports them.
            Elenco.Columns.Item(7).Width = 0
            Elenco.Columns.Item(8).Width = 0
        End If

        ' Column 12 exists only when this plugin is loaded. CaricaDati adds the matching
        ' thirteenth sub-item under the same test, which keeps columns and sub-items aligned.
        If Not PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") Then
            Me.Elenco.Columns.RemoveAt(12)
        End If

        ' Only printing is disabled in the demo version; preview stays available.
        Stampa.Enabled = Not VersioneDemo
        m_StampaStatistiche = New StampaStatistiche()
    End Sub

    Private Sub SituazioneMagazzino_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim X As Integer

        ' Layout rule: the list fills the width and leaves 550 twips below it. The buttons sit 75
        ' twips under the list, Seleziona is centred, Chiudi is right-aligned with a 75-twip
        ' margin, and Panel1 is centred over the list.
        Elenco.Width = Me.ClientRectangle.Width
        Elenco.Height = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Me.ClientRectangle.Height) - 550)

        Stampa.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(Elenco.Top) + VB6.PixelsToTwipsY(Elenco.Height) + 75)
        Anteprima.Top = Stampa.Top
        Seleziona.Top = Stampa.Top
        X = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Seleziona.Width)) / 2)

        Seleziona.Left = X
        Chiudi.Top = Stampa.Top
        Chiudi.Left = VB6.TwipsToPixelsX(VB6.PixelsToTwipsX(Me.ClientRectangle.Width) - VB6.PixelsToTwipsX(Chiudi.Width) - 75)

        Panel1.Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Elenco.Height) - VB6.PixelsToTwipsY(Panel1.Height)) / 2)
        Panel1.Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(Panel1.Width)) / 2)
    End Sub

    Private Sub SituazioneMagazzino_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the hazard-class filter here means the next first activation reloads it from
        ' configuration.
        m_StampaStatistiche.Close()
        FirstActivate = False
        g_FiltroMagClassiPericolo = Nothing
    End Sub

    Private Sub Seleziona_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Seleziona.Click
        ' Cancelling the dialog leaves the current list untouched.
        If m_StampaStatistiche.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' A negative Val loads nothing and keeps the list. Zero means no site filter. A positive
        ' value is passed as the site code through CShort. A period that trims to "-" is passed as
        ' omitted.
        Select Case Val(g_FiltroMag)
            Case Is < 0
            Case 0
                If Trim(g_FiltroMagD) = "-" Then
                    Me.CaricaDati(, )
                Else
                    Me.CaricaDati(, g_FiltroMagD)
                End If
            Case Is > 0
                If Trim(g_FiltroMagD) = "-" Then
                    Me.CaricaDati(CShort(g_FiltroMag), )
                Else
                    Me.CaricaDati(CShort(g_FiltroMag), g_FiltroMagD)
                End If
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        PreparaReport(True)
    End Sub

    ''' <summary>
    ''' Both parameters are Object, and Nothing means "no filter" for that criterion. The method
    ''' clears the list, shows Panel1 while working, recalculates stock, fetches rows and then fills
    ''' sub-items 1 to 11 on each row, plus sub-item 12 when the plugin is loaded.
    ''' </summary>
    Public Sub CaricaDati(Optional ByRef CodUL As Object = Nothing, Optional ByRef Periodo As Object = Nothing)
        Dim EsistenzaMag As EsistenzaMagazzino
        Dim ULoc As UnitàLocale
        Dim Ril As Rifiuto
        Dim lItem As System.Windows.Forms.ListViewItem = Nothing
        Dim Giacenza As Decimal
        Dim ListaEsistenzaMagazzinoCorrente As New List(Of EsistenzaMagazzino)

        EsistenzaMag = New EsistenzaMagazzino
        ULoc = New UnitàLocale
        Ril = New Rifiuto

        Elenco.Items.Clear()
        Panel1.Visible = True
        ' Refresh forces Panel1 to paint before the long recalculation and query below.
        Refresh()

        Dim repart As Boolean = False
        ' The repart flag from configuration is passed only in the branches that include a period;
        ' the other branches pass False.
        repart = g_FiltroMagGiacenza

        FunzioniDatabase.EnsureDatabase()

        ' Stock is recalculated for the competence year and the period before listing, so the rows
        ' reflect that recalculation.
        FunzioniDatabase.RicalcolaGiacenzeMovMag(FunzioniParametri.LeggiParametro("ANNO_COMP"), Nothing, Periodo)

        If IsNothing(CodUL) And IsNothing(Periodo) Then
            ListaEsistenzaMagazzinoCorrente = FunzioniArchivi.ListaDatiMagazzino3ConDettaglio(FunzioniParametri.LeggiParametro("ANNO_COMP"), Nothing, Nothing, Nothing, False, Libreria.g_FiltroMagClassiPericolo)
        ElseIf Not IsNothing(CodUL) And Not IsNothing(Periodo) Then
            ListaEsistenzaMagazzinoCorrente = FunzioniArchivi.ListaDatiMagazzino3ConDettaglio(FunzioniParametri.LeggiParametro("ANNO_COMP"), CodUL, Periodo, Nothing, repart,
                                                                 Libreria.g_FiltroMagClassiPericolo)
        ElseIf Not IsNothing(CodUL) Then
            ListaEsistenzaMagazzinoCorrente = FunzioniArchivi.ListaDatiMagazzino3ConDettaglio(FunzioniParametri.LeggiParametro("ANNO_COMP"), CodUL,
                                                                                              Nothing, Nothing, False, Libreria.g_FiltroMagClassiPericolo)
        Else
            ' In the period-only case an empty string is passed in place of
            ' g_FiltroMagClassiPericolo.
            ListaEsistenzaMagazzinoCorrente = FunzioniArchivi.ListaDatiMagazzino3ConDettaglio(FunzioniParametri.LeggiParametro("ANNO_COMP"), Nothing, Periodo,
                Nothing, repart, "")
        End If

        ' An empty result only shows a message; the loop below then adds nothing and the list
        ' stays empty. The wording and icon depend on whether a site filter was given.
        If ListaEsistenzaMagazzinoCorrente.Count = 0 Then
            If IsNothing(CodUL) Then
                MsgBox("Non esiste situazione di magazzino.", MsgBoxStyle.Information)
            Else
                MsgBox("Non esiste situazione di magazzino per il filtro indicato.", MsgBoxStyle.Exclamation)
            End If
        End If

        Try
            For Each EsistenzaMag In ListaEsistenzaMagazzinoCorrente

                ' Rows whose seven base quantities are all zero are skipped. Recupero_DaMovimento
                ' and NonCern_DaMovimento are not part of this test, so a row where only they are
                ' non-zero is not shown.
                If Not (EsistenzaMag.Esistenza = 0) Or _
                   Not (EsistenzaMag.Carico = 0) Or _
                   Not (EsistenzaMag.Scarico = 0) Or _
                   Not (EsistenzaMag.Recupero = 0) Or _
                   Not (EsistenzaMag.NonCern = 0) Or _
                   Not (EsistenzaMag.Produzione = 0) Or _
                   Not (EsistenzaMag.Trattamento = 0) Then

                    ' ULoc and Ril are single instances reused for every row: Riferimento is set
                    ' and Esiste is called before their properties are read further down.
                    ULoc.Riferimento = EsistenzaMag.UnitàLocale
                    If ULoc.Esiste() Then
                    End If

                    Ril.Riferimento = EsistenzaMag.Rifiuto
                    If Ril.Esiste() Then
                    End If

                    ' Column 0 shows the site name and its numeric code, for example site 7 named
                    ' "Sede" gives "Sede - 7". "Tabella" is the image key.
                    lItem = Elenco.Items.Add(ULoc.NomeInsediamento & " - " & CStr(CInt(EsistenzaMag.UnitàLocale)), "Tabella")

                    ' A new item has only sub-item 0, so each Count > n test falls through to
                    ' Insert at index n, appending columns in order. The Text branch applies only
                    ' to an item that already has that many sub-items.
                    If lItem.SubItems.Count > 1 Then
                        lItem.SubItems(1).Text = Ril.CodiceAsterisco + " - " + Ril.Descrizione
                    Else
                        lItem.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Ril.CodiceAsterisco + " - " + Ril.Descrizione))
                    End If

                    ' Each quantity shows "-" when zero and otherwise the formatted value with "
                    ' Kg". PreparaReport later copies these strings as they are.
                    If EsistenzaMag.Esistenza = 0 Then
                        If lItem.SubItems.Count > 2 Then
                            lItem.SubItems(2).Text = "-"
                        Else
                            lItem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 2 Then
                            lItem.SubItems(2).Text = VB6.Format(EsistenzaMag.Esistenza) & " Kg"
                        Else
                            lItem.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(EsistenzaMag.Esistenza) & " Kg"))
                        End If

                    End If

                    If EsistenzaMag.Carico = 0 Then
                        If lItem.SubItems.Count > 3 Then
                            lItem.SubItems(3).Text = "-"
                        Else
                            lItem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 3 Then
                            lItem.SubItems(3).Text = VB6.Format(EsistenzaMag.Carico) & " Kg"
                        Else
                            lItem.SubItems.Insert(3, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(EsistenzaMag.Carico) & " Kg"))
                        End If
                    End If

                    If EsistenzaMag.Scarico = 0 Then
                        If lItem.SubItems.Count > 4 Then
                            lItem.SubItems(4).Text = "-"
                        Else
                            lItem.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 4 Then
                            lItem.SubItems(4).Text = VB6.Format(EsistenzaMag.Scarico) & " Kg"
                        Else
                            lItem.SubItems.Insert(4, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(EsistenzaMag.Scarico) & " Kg"))
                        End If
                    End If

                    If EsistenzaMag.Produzione = 0 Then
                        If lItem.SubItems.Count > 5 Then
                            lItem.SubItems(5).Text = "-"
                        Else
                            lItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 5 Then
                            lItem.SubItems(5).Text = VB6.Format(EsistenzaMag.Produzione) & " Kg"
                        Else
                            lItem.SubItems.Insert(5, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(EsistenzaMag.Produzione) & " Kg"))
                        End If
                    End If

                    If EsistenzaMag.Trattamento = 0 Then
                        If lItem.SubItems.Count > 6 Then
                            lItem.SubItems(6).Text = "-"
                        Else
                            lItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 6 Then
                            lItem.SubItems(6).Text = VB6.Format(EsistenzaMag.Trattamento) & " Kg"
                        Else
                            lItem.SubItems.Insert(6, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(EsistenzaMag.Trattamento) & " Kg"))
                        End If
                    End If

                    ' The Recuperato and Non Cernibile columns show the base amount plus the
                    ' _DaMovimento amount.
                    If (EsistenzaMag.Recupero + EsistenzaMag.Recupero_DaMovimento) = 0 Then
                        If lItem.SubItems.Count > 7 Then
                            lItem.SubItems(7).Text = "-"
                        Else
                            lItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 7 Then
                            lItem.SubItems(7).Text = VB6.Format((EsistenzaMag.Recupero + EsistenzaMag.Recupero_DaMovimento)) & " Kg"
                        Else
                            lItem.SubItems.Insert(7, New ListViewItem.ListViewSubItem(Nothing, VB6.Format((EsistenzaMag.Recupero + EsistenzaMag.Recupero_DaMovimento)) & " Kg"))
                        End If
                    End If

                    If (EsistenzaMag.NonCern + EsistenzaMag.NonCern_DaMovimento) = 0 Then
                        If lItem.SubItems.Count > 8 Then
                            lItem.SubItems(8).Text = "-"
                        Else
                            lItem.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, "-"))
                        End If
                    Else
                        If lItem.SubItems.Count > 8 Then
                            lItem.SubItems(8).Text = VB6.Format((EsistenzaMag.NonCern + EsistenzaMag.NonCern_DaMovimento)) & " Kg"
                        Else
                            lItem.SubItems.Insert(8, New ListViewItem.ListViewSubItem(Nothing, VB6.Format((EsistenzaMag.NonCern + EsistenzaMag.NonCern_DaMovimento)) & " Kg"))
                        End If
                    End If

                    ' Giacenza = Esistenza + Carico + Produzione − Scarico − Recupero − NonCern −
                    ' Trattamento, rounded to 3 decimals. For example, 100 + 50 + 0 − 30 − 10 − 5
                    ' − 0 = 105. The _DaMovimento amounts shown in columns 7 and 8 are not
                    ' subtracted.
                    Giacenza = Decimal.Round(CDec(IIf(IsNumeric(EsistenzaMag.Esistenza), EsistenzaMag.Esistenza, "0")) + _
                                                CDec(IIf(IsNumeric(EsistenzaMag.Carico), EsistenzaMag.Carico, "0")) + _
                                                CDec(IIf(IsNumeric(EsistenzaMag.Produzione), EsistenzaMag.Produzione, "0")) - _
                                                CDec("0" & EsistenzaMag.Scarico) - _
                                                CDec("0" & EsistenzaMag.Recupero) - _
                                                CDec("0" & EsistenzaMag.NonCern) - _
                                                CDec("0" & EsistenzaMag.Trattamento), 3)

                    If lItem.SubItems.Count > 9 Then
                        lItem.SubItems(9).Text = VB6.Format(Giacenza) & " Kg"
                    Else
                        lItem.SubItems.Insert(9, New ListViewItem.ListViewSubItem(Nothing, VB6.Format(Giacenza) & " Kg"))
                    End If

                    If lItem.SubItems.Count > 10 Then
                        ' Sub-item 10 holds the full site address, which PreparaReport exports as
                        ' the site field.
                        lItem.SubItems(10).Text = ULoc.NomeInsediamento & " - " & ULoc.Comune & " (" & ULoc.Provincia & ") - " & ULoc.Indirizzo & ", " & ULoc.NumeroCivico
                    Else
                        lItem.SubItems.Insert(10, New ListViewItem.ListViewSubItem(Nothing, ULoc.NomeInsediamento & " - " & ULoc.Comune & " (" & ULoc.Provincia & ") - " & ULoc.Indirizzo & ", " & ULoc.NumeroCivico))
                    End If

                    If lItem.SubItems.Count > 11 Then
                        ' The stock threshold comes from the waste record for this row's site.
                        lItem.SubItems(11).Text = Ril.GetSogliaGiacenza(ULoc.Riferimento) & " Kg"
                    Else
                        lItem.SubItems.Insert(11, New ListViewItem.ListViewSubItem(Nothing, Ril.GetSogliaGiacenza(ULoc.Riferimento) & " Kg"))
                    End If

                    If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") Then
                        ' This sub-item is appended last, so it lands at index 12 and matches the
                        ' column that Load keeps only for this plugin.
                        lItem.SubItems.Add(EOWHelper.GetGiacenzaMaterialeByIdRifiuto(Ril.Riferimento) & " Kg")
                    End If

                End If
            Next EsistenzaMag

        Catch eArg As System.ArgumentException
            ' Only ArgumentException is caught here; rows added before the error stay in the list.
            ' Any other exception propagates to the caller.
            MsgBox(eArg.Message, MsgBoxStyle.OkOnly, "Dati non corretti")
        Finally
            ListaEsistenzaMagazzinoCorrente = Nothing
            EsistenzaMag = Nothing
            ULoc = Nothing
            Ril = Nothing
            ' Runs in Finally so the busy panel is hidden even after an error.
            Panel1.Visible = False
        End Try

    End Sub

    Private Sub SituazioneMagazzino_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim DimensioneOttimaleCelle As Double

        ' The first two columns split the list width, minus 550 twips, equally between them.
        DimensioneOttimaleCelle = VB6.PixelsToTwipsX(Elenco.Width) - VB6.PixelsToTwipsX(550)

        Elenco.Columns(0).Width = VB6.TwipsToPixelsX(DimensioneOttimaleCelle / 2)
        Elenco.Columns(1).Width = VB6.TwipsToPixelsX(DimensioneOttimaleCelle / 2)
    End Sub
End Class
