' A dialog that gathers the filters for a statistics print: a local unit, a date range inside the
' active competence year, an opening-stock flag and a set of hazard classes joined by AND or OR.
' On its first Load it restores the saved values from the configuration section and copies them
' into the shared g_FiltroMag* globals. Conferma checks the dates and closes with OK, and Chiudi
' closes with Cancel. Every close then runs ApplicaFiltro through FormClosed, which rebuilds the
' globals and either saves the filter or blanks it, depending on chkFiltro.
Imports Microsoft.VisualBasic.Compatibility

Friend Class StampaStatistiche
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selected unit code, where 0 means no unit. It reaches g_FiltroMag as text through
    ''' Trim(Str()): Str(12) gives " 12" and Trim turns that into "12".
    ''' </summary>
    Public CodUnitàLocale As Short

    Const ParFiltroMag As String = "FiltroMag"
    Const ParFiltroMagD As String = "FiltroMagD"
    Const ParFiltroMagGiacenza As String = "FiltroMagGiacenza"
    ''' <summary>
    ''' Makes Load initialise only once per instance, so a later Load keeps whatever the controls
    ''' already hold.
    ''' </summary>
    Dim m_IsDirty As Boolean = False

    Private Sub Azzera_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles Azzera.Click
        Dim Anno As Integer

        Anno = GetAnnoCompetenza()

        UnitàLocale.Text = ""
        ' Only a checked picker is reset to its year bound and then unchecked; an unchecked picker
        ' keeps its value.
        If PeriodoDA.Checked Then
            PeriodoDA.Value = CDate("01/01/" & Anno)
            PeriodoDA.Checked = False
        End If
        If PeriodoA.Checked Then
            PeriodoA.Value = CDate("31/12/" & Anno)
            PeriodoA.Checked = False
        End If

        CodUnitàLocale = 0
        g_FiltroMag = Trim(Str(CodUnitàLocale))
        g_FiltroMagD = ""
        g_FiltroMagGiacenza = False

        Me.chkIncludiGiacenzaIniziale.Checked = False
        ' Stays disabled until PeriodoDA_ValueChanged sees a start date on 1 January.
        Me.chkIncludiGiacenzaIniziale.Enabled = False

        g_FiltroMagClassiPericolo = String.Empty
        ClearClassiPericolo()

        ' Setting the result back to None keeps the dialog open after this click.
        Me.DialogResult = Windows.Forms.DialogResult.None

    End Sub

    Private Sub CercaUnitàLocale_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles CercaUnitàLocale.Click

        ' This local hides the UnitàLocale text box, which is why the text box is reached below as
        ' Me.UnitàLocale.
        Dim UnitàLocale As New UnitàLocale

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        ' The search dialog passes the chosen reference back through Sistema.ScambioDati. An empty
        ' string means nothing was picked, and the current unit is kept.
        If Sistema.ScambioDati <> "" Then
            UnitàLocale.Riferimento = CShort(Sistema.ScambioDati)
            ' The name and the code change together, and only when the record exists.
            If UnitàLocale.Esiste Then
                Me.UnitàLocale.Text = UnitàLocale.NomeInsediamento
                CodUnitàLocale = UnitàLocale.Riferimento
                g_FiltroMag = Trim(Str(CodUnitàLocale))
            End If
        End If
        UnitàLocale = Nothing
    End Sub

    Private Sub Chiudi_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles Chiudi.Click

        ' FormClosed runs ApplicaFiltro after Close, so g_FiltroMagD and g_FiltroMagGiacenza end
        ' up as ApplicaFiltro sets them. If any class is checked, g_FiltroMagClassiPericolo does
        ' too.
        g_FiltroMag = Trim(Str(CodUnitàLocale))
        g_FiltroMagD = ""
        g_FiltroMagGiacenza = False
        g_FiltroMagClassiPericolo = Nothing

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub Conferma_Click( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles Conferma.Click

        If PeriodoDA.Checked Then
            ' Both dates must fall in the active year stored in ANNO_COMP, which matches the year
            ' bounds set on the pickers in Load.
            If Year(PeriodoDA.Value) <> FunzioniParametri.LeggiParametro("ANNO_COMP") Then
                MsgBox("L'anno di periodo DA deve essere uguale all'anno attivo.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        If PeriodoA.Checked Then
            If Year(PeriodoA.Value) <> FunzioniParametri.LeggiParametro("ANNO_COMP") Then
                MsgBox("L'anno di periodo A deve essere uguale all'anno attivo.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If
        If PeriodoDA.Checked And PeriodoA.Checked Then
            ' yyyyMMdd strings sort like dates. For example, DA 15/03/2024 gives "20240315" and A
            ' 01/03/2024 gives "20240301", so this range is rejected.
            If VB6.Format(PeriodoDA.Value, "YYYYMMDD") > VB6.Format(PeriodoA.Value, "YYYYMMDD") Then
                MsgBox("Data Periodo DA deve essere precedente a Data Periodo A.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub StampaStatistiche_Load( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.EventArgs _
        ) Handles MyBase.Load

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim Anno, CodUnità As Integer
        Dim ParametroMag, ParametroMagD, ParametroMagGiacenza As String
        Dim Data As DateTime

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.FaiNulla)

        If Not m_IsDirty Then

            Anno = GetAnnoCompetenza()
            m_IsDirty = True

            ' PeriodoDA is kept within the competence year. PeriodoA only gets an upper bound
            ' here.
            PeriodoDA.MinDate = New DateTime(Anno, 1, 1)
            PeriodoDA.MaxDate = New DateTime(Anno, 12, 31)
            PeriodoDA.Value = New DateTime(Anno, 1, 1)
            PeriodoDA.Text = PeriodoDA.Value.ToString("dd/MM/yyyy")
            PeriodoA.MaxDate = New DateTime(Anno, 12, 31)
            PeriodoA.Value = New DateTime(Anno, 12, 31)
            PeriodoA.Text = PeriodoA.Value.ToString("dd/MM/yyyy")

            ParametroMag = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroMag, "")
            ' The saved value has the form "code-name". ApplicaFiltro writes " " when no unit is
            ' chosen, and Trim turns that into "", so this branch is skipped.
            If Trim(ParametroMag) <> "" Then
                ' For " 12-Deposito", Val(" 12") gives 12 and the text after the first "-" becomes
                ' the unit name.
                CodUnità = Val(Mid(ParametroMag, 1, InStr(ParametroMag, "-") - 1))
                CodUnitàLocale = CodUnità
                g_FiltroMag = Trim(Str(CodUnitàLocale))
                UnitàLocale.Text = Mid(ParametroMag, InStr(ParametroMag, "-") + 1)
                Me.chkFiltro.CheckState = CheckState.Checked
            End If
            ParametroMagD = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagD, "")
            ' An empty value becomes " - ", which trims to "-", so the next test treats it as "no
            ' dates saved".
            If Trim(ParametroMagD) = "" Then
                ParametroMagD = " - "
            End If
            If Trim(ParametroMagD) <> "-" Then
				Try
                    ' Each side of the dash is parsed on its own. A blank side fails to parse, so
                    ' its picker is left unchecked at its year bound. The saved year is replaced
                    ' by the active one, so 15/06/2023 becomes 15/06 of the competence year.
                    Data = DateTime.Parse(ParametroMagD.Split("-"c)(0).Trim)
                    PeriodoDA.Checked = True
                    PeriodoDA.Value = New DateTime(GetAnnoCompetenza(), Data.Month, Data.Day)
				Catch ex As Exception
                    PeriodoDA.Value = PeriodoDA.MinDate
				End Try
				Try
                    Data = DateTime.Parse(ParametroMagD.Split("-"c)(1).Trim)
                    PeriodoA.Checked = True
                    PeriodoA.Value = New DateTime(GetAnnoCompetenza(), Data.Month, Data.Day)
				Catch ex As Exception
                    PeriodoA.Value = PeriodoA.MaxDate
				End Try
				' Built from the picker values even when a picker is unchecked, in dd/MM/yyyy on
				' both sides.
				g_FiltroMagD = String.Format("{0}-{1}", PeriodoDA.Value.ToString("dd/MM/yyyy"), PeriodoA.Value.ToString("dd/MM/yyyy"))
				Me.chkFiltro.CheckState = CheckState.Checked
			End If
            ParametroMagGiacenza = FileConfigurazione.Leggi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagGiacenza, "")
            If String.IsNullOrEmpty(ParametroMagGiacenza) Then
                ParametroMagGiacenza = "False"
            End If
            ' Boolean.Parse reads the "True" or "False" text that ApplicaFiltro saves.
            Me.chkIncludiGiacenzaIniziale.Checked = Boolean.Parse(ParametroMagGiacenza)
            ' Opening stock can only be included when the range starts on the first day of the
            ' year.
            Me.chkIncludiGiacenzaIniziale.Enabled = PeriodoDA.Value.DayOfYear = 1
            g_FiltroMagGiacenza = Me.chkIncludiGiacenzaIniziale.Checked

            g_FiltroMagClassiPericolo = Nothing
            CaricaFiltroClassiPericolo()

        End If

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    Private Sub StampaStatistiche_FormClosed( _
        ByVal eventSender As System.Object, _
        ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs _
        ) Handles MyBase.FormClosed

        ' Runs on every close, whether through Conferma, Chiudi or the window's close box.
        ApplicaFiltro()

    End Sub

    Private Sub ApplicaFiltro()

        Dim ClassiPericolo As String
        Dim ParametroMagD As String
        ' Builds "from-to" and uses a single space for an unchecked side, for example "
        ' -30/06/2024". Load reads this back by splitting on "-".
        ParametroMagD = IIf(Me.PeriodoDA.Checked, FormatDateTime(Me.PeriodoDA.Value, DateFormat.ShortDate), " ") & "-"
        ParametroMagD = ParametroMagD & IIf(Me.PeriodoA.Checked, FormatDateTime(Me.PeriodoA.Value, DateFormat.ShortDate), " ")
        g_FiltroMagD = ParametroMagD
        ' When chkFiltro is off, all three saved keys are blanked so the next Load starts from the
        ' defaults. g_FiltroMagD is still set above in either case.
        If Me.chkFiltro.CheckState = CheckState.Checked Then
            If CodUnitàLocale > 0 Then
                FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMag, Str(CodUnitàLocale) + "-" + UnitàLocale.Text)
            Else
                FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMag, " ")
            End If
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagD, ParametroMagD)
        Else
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMag, "")
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagD, "")
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, "FiltroMagClassiPericolo", "")
        End If

        ' The flag is saved and published only while the checkbox is enabled; otherwise it is
        ' stored as False.
        If Me.chkIncludiGiacenzaIniziale.Enabled Then
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagGiacenza, Me.chkIncludiGiacenzaIniziale.Checked.ToString())
            g_FiltroMagGiacenza = Me.chkIncludiGiacenzaIniziale.Checked
        Else
            FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, ParFiltroMagGiacenza, "False")
            g_FiltroMagGiacenza = False
        End If

        ClassiPericolo = String.Empty
        Dim logicOp As String = String.Empty

        ' The global class filter is replaced only when at least one class is checked. Otherwise
        ' it keeps the value it had, which is Nothing after Load and empty after Azzera.
        If chkClassePericolo.CheckedIndices.Count > 0 Then

            ClassiPericolo = ""

            If Me.rbSearchTypeOR.Checked Then
                logicOp = "OR"
            Else
                logicOp = "AND"
            End If
            ClassiPericolo = ClassiPericoloHelper.GetSqlFilter(logicOp, Me.chkClassePericolo.CheckedItems())
            g_FiltroMagClassiPericolo = ClassiPericolo

        End If
        If Me.chkFiltro.Checked Then
            ' With no class checked, logicOp stays empty, and that empty operator is what gets
            ' saved here.
            SalvaFiltroClassiPericolo(logicOp, ClassiPericoloHelper.SerializeClassiPericolo(Me.chkClassePericolo.CheckedItems))
        End If

    End Sub

    Private Sub PeriodoDA_ValueChanged(sender As System.Object, e As System.EventArgs) Handles PeriodoDA.ValueChanged
        ' Enabling or disabling does not change the check state. ApplicaFiltro ignores the check
        ' state while the box is disabled.
        Me.chkIncludiGiacenzaIniziale.Enabled = PeriodoDA.Value.DayOfYear = 1
    End Sub

    Private Sub cmdClearClassiPericolo_Click(sender As System.Object, e As System.EventArgs) Handles cmdClearClassiPericolo.Click
        ClearClassiPericolo()
    End Sub

    Private Sub ClearClassiPericolo()
        ' The indices are copied to an array first, because unchecking an item changes
        ' CheckedIndices while the loop would still be enumerating it.
        For Each indexChecked As Object In Me.chkClassePericolo.CheckedIndices.Cast(Of Integer)().ToArray()
            Me.chkClassePericolo.SetItemChecked(CInt(indexChecked), False)
        Next
    End Sub

    Private Sub SalvaFiltroClassiPericolo(ByVal logicalOperator As String, ByVal serializedClassiPericolo As String)
        ' For example, "Operatore:AND|ClassiPericolo:" followed by the serialized classes, stored
        ' under the FiltroMagClassiPericolo key.
        Dim filterCriteria As String = String.Format("Operatore:{0}|ClassiPericolo:{1}", logicalOperator, serializedClassiPericolo)
        FileConfigurazione.Scrivi(FileConfigurazione.SezioneConfigurazione, "FiltroMagClassiPericolo", filterCriteria)
    End Sub

    Private Sub CaricaFiltroClassiPericolo()
        ' Any operator other than logical AND selects the OR option.
        If ClassiPericoloHelper.ConfigGetLogicalOperator = ClassiPericoloHelper.FilterLogicalOperator.LogicalAND Then
            Me.rbSearchTypeAND.Checked = True
        Else
            Me.rbSearchTypeOR.Checked = True
        End If
        ClassiPericoloHelper.PopulateCheckedListBox(Me.chkClassePericolo, ClassiPericoloHelper.ConfigGetSerializedClassiPericolo)
    End Sub

End Class
