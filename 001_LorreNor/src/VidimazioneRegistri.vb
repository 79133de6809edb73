Option Strict Off
Option Explicit On

''' <summary>
''' Prints, for one local unit that keeps a register, the front page of the register
''' (FrontespizioRegistro.rpt) and/or the numbered blank sheets to have stamped before use
''' (FogliVidimazione.rpt, one page per row of the print table FogliVidimazione). Both reports
''' read the unit and company through formulas; the sheets' numbers come from the table.
''' </summary>
Partial Friend Class VidimazioneRegistri

    ''' <summary>
    ''' Riferimento of the unit picked through the search, 0 until one is chosen.
    ''' </summary>
    Private CodUnitàLocale As Integer

    ' The register models: model A for holders, carriers and plants, model B for traders and
    ' intermediaries without holding. The type is proposed from the unit's activity and can be
    ' edited.
    Private Const RegistroDetentori As String = "DETENTORI (Mod. A)"
    Private Const RegistroTrasportatori As String = "TRASPORTATORI (Mod. A)"
    Private Const RegistroImpianti As String = "IMPIANTI DI RECUPERO E SMALTIMENTO (Mod. A)"
    Private Const RegistroIntermediari As String = "COMMERCIANTI E INTERMEDIARI (Mod. B)"

    Private Sub VidimazioneRegistri_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        TipoRegistro.Items.AddRange(New Object() {RegistroDetentori, RegistroTrasportatori, RegistroImpianti, RegistroIntermediari})
        TipoRegistro.SelectedIndex = 0

        ' Printing is disabled in the demo edition, as in the other print forms.
        Stampa.Enabled = Not VersioneDemo
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click
        Dim RT As New UnitàLocale

        ' Only units that keep a register and are not closed, as in RegistriUnitàLocale. The shared
        ' flags are reset as soon as the search closes.
        FunzioniArchivi.FiltroCessate = True
        FunzioniArchivi.FiltroStampaReg = True
        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        FunzioniArchivi.FiltroStampaReg = False
        FunzioniArchivi.FiltroCessate = False

        ' An empty exchange value means the search was cancelled.
        If Sistema.ScambioDati <> "" Then
            RT.Riferimento = CInt(Sistema.ScambioDati)
            If RT.Esiste = True Then
                CodUnitàLocale = RT.Riferimento
                DesUnitàLocale.Text = RT.NomeInsediamento
                Select Case RT.TipoAttività
                    Case UnitàLocale.TipologiaAttività.AttivitàProduttore
                        TipoRegistro.Text = RegistroDetentori
                    Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                        TipoRegistro.Text = RegistroTrasportatori
                    Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                        TipoRegistro.Text = RegistroIntermediari
                    Case Else
                        TipoRegistro.Text = RegistroImpianti
                End Select
            End If
        End If
        RT = Nothing
    End Sub

    Private Sub chkFogli_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFogli.CheckedChanged
        PrimoFoglio.Enabled = chkFogli.Checked
        NumeroFogli.Enabled = chkFogli.Checked
    End Sub

    Private Sub Anteprima_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Anteprima.Click
        Call PreparaReport(False)
    End Sub

    Private Sub Stampa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Stampa.Click
        Call PreparaReport(True)
    End Sub

    Private Sub Chiudi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stampante is True from Stampa and False from Anteprima. The front page and the sheets are
    ''' two print jobs, in this order.
    ''' </summary>
    Private Sub PreparaReport(ByVal Stampante As Boolean)
        Dim Unità As UnitàLocale
        Dim Ditta As Azienda

        If CodUnitàLocale = 0 Then
            MsgBox("Selezionare l'unità locale di cui stampare il registro.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        If Not chkFrontespizio.Checked And Not chkFogli.Checked Then
            MsgBox("Selezionare la stampa del frontespizio e/o dei fogli da vidimare.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        Unità = New UnitàLocale(CodUnitàLocale)
        Ditta = New Azienda(Unità.Azienda)

        If chkFrontespizio.Checked Then
            ImpostaModulo(Unità, Ditta)
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\FrontespizioRegistro.rpt"
            FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)
        End If

        If chkFogli.Checked Then
            PreparaTabellaFogli(CInt(PrimoFoglio.Value), CInt(NumeroFogli.Value))
            ImpostaModulo(Unità, Ditta)
            MenuPrincipale.Modulo.ReportFileName = FunzioniReports.DirectoryReports & "\FogliVidimazione.rpt"
            FunzioniReports.CostruisciReport(MenuPrincipale.Modulo, Stampante)
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Clears the shared report control and gives it the print database and the formulas of the
    ''' register's owner, as the front page test print of MenuPrincipale does.
    ''' </summary>
    Private Sub ImpostaModulo(ByVal Unità As UnitàLocale, ByVal Ditta As Azienda)
        With MenuPrincipale.Modulo
            .Reset()
            Libreria.ImpostaStampante(g_StampanteP, MenuPrincipale.Modulo)
            .CopiesToPrinter = 1
            ' Table location 0 points the report at the print database.
            .set_DataFiles(0, CStr(FunzioniDBStampe.NomeDatabase))
            .set_Formulas(0, FormulaTesto("TipoRegistro", TipoRegistro.Text))
            .set_Formulas(1, FormulaTesto("RagioneSociale", Ditta.RagioneSociale))
            .set_Formulas(2, FormulaTesto("CodiceFiscale", Ditta.CodiceFiscale))
            .set_Formulas(3, FormulaTesto("UnitaLocale", Unità.NomeInsediamento))
            .set_Formulas(4, FormulaTesto("Indirizzo", Trim(Unità.Indirizzo & " " & Unità.NumeroCivico) & " - " & _
                                                       Unità.Cap & " " & Unità.Comune & " (" & Unità.Provincia & ")"))
        End With
    End Sub

    ''' <summary>
    ''' A Crystal string formula: the text in double quotes, a quote inside it doubled.
    ''' </summary>
    Private Function FormulaTesto(ByVal Nome As String, ByVal Testo As String) As String
        Return Nome & " = """ & Replace(Testo, """", """""") & """"
    End Function

    ''' <summary>
    ''' Makes the print table FogliVidimazione again with one row per sheet, numbered from Primo.
    ''' </summary>
    Private Sub PreparaTabellaFogli(ByVal Primo As Integer, ByVal Quanti As Integer)
        Dim DefTable As New DAO.TableDef
        Dim Campo As DAO.Field
        Dim Fogli As DAO.Recordset
        Dim Numero As Integer

        DefTable.Name = "FogliVidimazione"
        Campo = New DAO.Field
        Campo.Name = "NumeroFoglio"
        Campo.Type = DAO.DataTypeEnum.dbLong
        DefTable.Fields.Append(Campo)

        FunzioniDBStampe.EnsureDatabase()
        FunzioniDBStampe.CreaTabella(DefTable)

        Fogli = FunzioniDBStampe.ApriTabella("FogliVidimazione")
        For Numero = Primo To Primo + Quanti - 1
            Fogli.AddNew()
            Fogli.Fields("NumeroFoglio").Value = Numero
            Fogli.Update()
        Next
        Fogli.Close()
    End Sub

End Class
