' Collects search criteria for movements and turns them into a SQL fragment made of "AND (...)"
' clauses: a date range, local units by role, a waste entry, form number and date, quantity and
' hazard classes. cmdRicerca_Click builds the fragment with CreaFiltroMovimenti and runs it
' through FunzioniArchivi.ListaMovimenti. Only when rows come back does it save the inputs,
' publish the fragment in Filtro and hide the form with DialogResult OK. Inputs persist in the
' configuration section through SalvaValori and are restored by CaricaValoriSalvati during Load.
' The state of chkDettaglio travels separately as FiltroDet, and cmdAnnulla clears both
' properties.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmRicercaMov
    Inherits System.Windows.Forms.Form

    Private m_Filtro As Object
    Private m_Filtrodet As Object
    ''' <summary>
    ''' Holds the waste entries in the same order as the items of the Rifiuto combo, so a combo
    ''' index maps directly to an element here in CreaFiltroMovimenti.
    ''' </summary>
    Private ListaRifiuti As New List(Of Rifiuto)

    ''' <summary>
    ''' Receives the fragment built by CreaFiltroMovimenti; SalvaValori also writes it under the
    ''' FiltroRicerca key.
    ''' </summary>
    Public SqlFiltroMov As String
    Public SqlFiltroDet As String

    ''' <summary>
    ''' Key names in the configuration section. Each *D key stores a unit's display text and the
    ''' matching *C key stores its numeric reference from UnitàLocaleMovimento.
    ''' </summary>
    Private Const ParDataDa = "DataDa"
    Private Const ParDataA = "DataA"
    Private Const ParDetenD = "DetenD"
    Private Const ParDetenC = "DetenC"
    Private Const ParTraspD = "TraspD"
    Private Const ParTraspC = "TraspC"
    Private Const ParDestiD = "DestiD"
    Private Const ParDestiC = "DestiC"
    Private Const ParInterD = "InterD"
    Private Const ParInterC = "InterC"
    Private Const ParInter2D = "Inter2D"
    Private Const ParInter2C = "Inter2C"
    Private Const ParRifiut = "Rifiut"
    Private Const ParFormul = "Formul"
    Private Const ParDettag = "Dettag"
    Private Const ParDataFo = "DataFo"
    Private Const ParQuanti = "Quanti"
    Private Const ParFiltroRicerca = "FiltroRicerca"
    Private Const ParClassiPericolo = "FiltroClassiPericolo"
    Private Const ParClassiPericoloSearchMode = "FiltroClassiPericoloSearchMode"

    Private Sub AzzeraRifiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AzzeraRifiuto.Click
        ' Index -1 clears the selection, which drops the waste condition from the filter.
        Rifiuto.SelectedIndex = -1
    End Sub

    Private Sub AzzeraUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AzzeraUnitàLocale.Click

        ' One handler serves the whole control array; the index chooses which of the five unit
        ' slots is reset.
        Dim IndiceUnitàLocale As Short = AzzeraUnitàLocale.GetIndex(eventSender)

        UnitàLocale(IndiceUnitàLocale).Text = ""

        UnitàLocaleMovimento(IndiceUnitàLocale) = 0

    End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaUnitàLocale.Click

        Dim IndiceUnitàLocale As Short = CercaUnitàLocale.GetIndex(eventSender)
        Dim l_UnitàLocale As New UnitàLocale

        ' Narrows the unit lookup dialog by role through FunzioniArchivi.FiltroAttività. For the
        ' holder slot it also depends on the movement type: a load allows only TIPO_ATTIVITA 0,
        ' any other type allows everything except 1. Slots 3 and 4 both look up intermediaries.
        Select Case IndiceUnitàLocale

            Case 0 ' Detentore

                If TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaCarico Then

                    FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 0 "

                Else

                    FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA <> 1 "

                End If

            Case 1 ' Trasportatore

                FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 1 "

            Case 2 ' Destinatario

                FunzioniArchivi.FiltroAttività = " AND (TIPO_ATTIVITA = 2 OR TIPO_ATTIVITA = 3 OR TIPO_ATTIVITA = 4) "

            Case 3, 4 ' Intermediario

                FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 5 "

        End Select

        RicercaUnitàLocali.Nuova = False
        RicercaUnitàLocali.ShowDialog()
        ' Sistema.ScambioDati carries the chosen reference back from the dialog; when it is empty
        ' the slot keeps its previous text and reference.
        If Sistema.ScambioDati <> "" Then

            l_UnitàLocale.Riferimento = Sistema.ScambioDati
            If l_UnitàLocale.Esiste() Then
                ' This text is what gets saved and restored, and non-empty text is what switches
                ' the unit condition on in CreaFiltroMovimenti.
                UnitàLocale(IndiceUnitàLocale).Text = l_UnitàLocale.NomeInsediamento + " - " + l_UnitàLocale.Indirizzo + " - " + l_UnitàLocale.Comune + " - (" + l_UnitàLocale.TipoAttivitaDecodificata + ")"
                UnitàLocaleMovimento(IndiceUnitàLocale) = l_UnitàLocale.Riferimento
            End If

        End If

        l_UnitàLocale = Nothing

    End Sub

    Private Sub cmdAnnulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnnulla.Click

        ' Cancel empties both results before hiding the form.
        Filtro = ""
        FiltroDet = ""
        Me.Hide()

    End Sub

    Private Sub cmdAzzera_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAzzera.Click

        ' Resets the criteria fields only; hazard classes and their AND/OR mode are cleared
        ' separately by cmdClearClassiPericolo.
        DataMovimentoDA.Checked = False
        DataMovimentoA.Checked = False

        UnitàLocale(0).Text = ""
        UnitàLocale(1).Text = ""
        UnitàLocale(2).Text = ""
        UnitàLocale(3).Text = ""
        UnitàLocale(4).Text = ""
        UnitàLocaleMovimento(0) = 0
        UnitàLocaleMovimento(1) = 0
        UnitàLocaleMovimento(2) = 0
        UnitàLocaleMovimento(3) = 0
        UnitàLocaleMovimento(4) = 0
        Rifiuto.SelectedIndex = -1
        NumeroFormulario.Text = ""
        DataFormulario.Checked = False
        Quantità.Text = ""
        chkDettaglio.Checked = False

    End Sub

    Private Sub cmdRicerca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRicerca.Click

        Dim ListaMov As New List(Of Movimento)
        Dim l_Movimento As New Movimento

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Str puts a leading space before non-negative numbers and Trim removes it, so Unchecked,
        ' Checked and Indeterminate become "0", "1" and "2".
        FiltroDet = Trim(Str(chkDettaglio.CheckState))

        ' Returns False only when both dates are set and reversed; the message has already been
        ' shown inside.
        If Not (CreaFiltroMovimenti(SqlFiltroMov)) Then

            Exit Sub

        End If

        If SqlFiltroMov = "" Then

            SalvaValori()

            Cursor.Current = Cursors.Default

        End If

        ' The search runs even when the fragment is empty, which returns movements without extra
        ' conditions.
        ListaMov = FunzioniArchivi.ListaMovimenti(TipoMovSelezionato, SqlFiltroMov, FiltroDet)

        ' With no rows the form stays open and Filtro keeps its previous value, so the user can
        ' adjust the criteria.
        If ListaMov.Count = 0 Then

            MsgBox("Nessun movimento trovato con i parametri di ricerca impostati.", MsgBoxStyle.Information)

            ListaMov = Nothing

            Cursor.Current = Cursors.Default

        Else

            SalvaValori()
            ListaMov = Nothing
            Filtro = SqlFiltroMov
            Cursor.Current = Cursors.Default
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()

        End If
    End Sub
    Private Sub frmRicercaMov_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim l_Rifiuto As New Rifiuto
        Dim AnnoCompetenza As Integer

        Cursor.Current = Cursors.WaitCursor

        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        FunzioniDatabase.EnsureDatabase()

        ' The start date is confined to the competence year, while the end date only gets an upper
        ' limit. Both default to the whole year, for example 01/01 to 31/12.
        AnnoCompetenza = GetAnnoCompetenza()
        DataMovimentoDA.MinDate = New Date(AnnoCompetenza, 1, 1)
        DataMovimentoDA.MaxDate = New Date(AnnoCompetenza, 12, 31)
        DataMovimentoDA.Value = New Date(AnnoCompetenza, 1, 1)
        DataMovimentoDA.Text = DataMovimentoDA.Value.ToString("dd/MM/yyyy")
        DataMovimentoA.MaxDate = New Date(AnnoCompetenza, 12, 31)
        DataMovimentoA.Value = New Date(AnnoCompetenza, 12, 31)
        DataMovimentoA.Text = DataMovimentoA.Value.ToString("dd/MM/yyyy")

        ClassiPericoloHelper.InitializeCheckedListBoxControl(chkClassePericolo)
        ' Combo items are added in the same loop order as ListaRifiuti, which keeps the indices
        ' aligned.
        ListaRifiuti = New List(Of Rifiuto)(FunzioniArchivi.ListaRifiuti.Values)
        For Each RifiutoNoMis As Rifiuto In ListaRifiuti
            Rifiuto.Items.Add(RifiutoNoMis.CodiceAsterisco & " - " & RifiutoNoMis.Descrizione)
        Next
        l_Rifiuto = Nothing

        ' Must follow the combo fill and the date limits: the waste is restored by exact text
        ' match, and the dates are rebuilt inside the competence year.
        CaricaValoriSalvati()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Every condition begins with "AND ", so the result can be appended to an existing WHERE
    ''' clause; it is empty when no criterion is set. On False the ByRef argument is left unchanged.
    ''' </summary>
    Public Function CreaFiltroMovimenti(ByRef filtro As String) As Boolean

        Dim NuovoFiltro As String = ""
        Dim l_Rifiuto As New Rifiuto

        Dim ValoreDa As String
        Dim ValoreA As String
        Dim SelectedItemValue As String
        Dim sSearchKeyword As String

        If DataMovimentoDA.Checked And DataMovimentoA.Checked Then

            ' YYYYMMDD strings sort lexically in date order, so "20240301" > "20240215" detects a
            ' reversed range.
            If VB6.Format(DataMovimentoDA.Value, "YYYYMMDD") > VB6.Format(DataMovimentoA.Value, "YYYYMMDD") Then

                MsgBox("Data Movimento DA deve essere precedente a Data Movimento A.", MsgBoxStyle.Exclamation)

                CreaFiltroMovimenti = False
                Exit Function

            End If

            ' Both bounds are inclusive and use #-delimited date literals in YYYY/MM/DD form.
            NuovoFiltro = "AND " & _
                          "(" & _
                              "TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(DataMovimentoDA.Value, "YYYY/MM/DD") & "# AND " & _
                              "TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(DataMovimentoA.Value, "YYYY/MM/DD") & "#" & _
                           ") "

        Else

            If DataMovimentoDA.Checked Then

                NuovoFiltro = "AND (TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #" & VB6.Format(DataMovimentoDA.Value, "YYYY/MM/DD") & "#) "

            ElseIf DataMovimentoA.Checked Then

                NuovoFiltro = "AND (TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #" & VB6.Format(DataMovimentoA.Value, "YYYY/MM/DD") & "#) "

            End If

        End If

        ' Each unit condition is switched on by the slot's text, not by its stored reference.
        If Trim(UnitàLocale(0).Text) <> "" Then

            NuovoFiltro = NuovoFiltro & "AND (TESTATA_MOVIMENTI.DETENTORE = " & UnitàLocaleMovimento(0) & ") "

        End If

        If Trim(UnitàLocale(1).Text) <> "" Then

            NuovoFiltro = NuovoFiltro & "AND (TESTATA_MOVIMENTI.TRASPORTATORE = " & UnitàLocaleMovimento(1) & ") "

        End If

        If Trim(UnitàLocale(2).Text) <> "" Then

            NuovoFiltro = NuovoFiltro & "AND (TESTATA_MOVIMENTI.DESTINATARIO = " & UnitàLocaleMovimento(2) & ") "

        End If

        If Trim(UnitàLocale(3).Text) <> "" Then

            NuovoFiltro = NuovoFiltro & "AND (TESTATA_MOVIMENTI.INTERMEDIARIO = " & UnitàLocaleMovimento(3) & ") "

        End If

        If Trim(UnitàLocale(4).Text) <> "" Then

            NuovoFiltro = NuovoFiltro & "AND (TESTATA_MOVIMENTI.INTERMEDIARIO_2 = " & UnitàLocaleMovimento(4) & ") "

        End If

        If Rifiuto.SelectedIndex <> -1 Then

            ' Relies on ListaRifiuti and the combo items sharing the same order.
            l_Rifiuto = ListaRifiuti.Item(Rifiuto.SelectedIndex)
            NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.RIFIUTO = " & l_Rifiuto.Riferimento & ") "
            l_Rifiuto = Nothing

        End If

        If Trim(NumeroFormulario.Text) <> "" Then

            ' A trailing * becomes a LIKE pattern with a leading * as well, so "123*" yields LIKE
            ' '*123*'. Single quotes are doubled so they stay inside the literal.
            If Microsoft.VisualBasic.Right(NumeroFormulario.Text, 1) = "*" Then

                NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.NUMERO_FORMULARIO LIKE '*" & Replace(NumeroFormulario.Text, "'", "''") & "') "

            Else

                NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.NUMERO_FORMULARIO = '" & Replace(NumeroFormulario.Text, "'", "''") & "') "

            End If

        End If

        If DataFormulario.Checked Then

            NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.DATA_FORMULARIO = #" & VB6.Format(DataFormulario.Value, "YYYY/MM/DD") & "#) "

        End If

        ' The CheckState is used as a Boolean, so both Checked and Indeterminate add the
        ' NUMERO_RIGA <> -1 restriction.
        If chkDettaglio.CheckState Then

            NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.NUMERO_RIGA <> -1) "

        End If

        If Trim(Quantità.Text) <> "" Then

            ' Val reads the leading number; zero or non-numeric text adds no condition. Str
            ' followed by Trim yields the number without the leading space.
            If Val(Quantità.Text) > 0 Then

                NuovoFiltro = NuovoFiltro & "AND (RIGHE_MOVIMENTI.QUANTITA = " & Trim(Str(Val(Quantità.Text))) & ") "

            End If

        End If

        ' Each checked class becomes an Instr test on the column with a comma appended, and the
        ' tests are joined with OR or AND according to the radio buttons.
        If chkClassePericolo.CheckedIndices.Count > 0 Then
            sSearchKeyword = " AND ("
            If rbSearchTypeOR.Checked Then
                ValoreA = "OR"
            Else
                ValoreA = "AND"
            End If

            For Each SelectedItemValue In chkClassePericolo.CheckedItems
                sSearchKeyword &= String.Format(" Instr(RIGHE_MOVIMENTI.CLASSE_PERICOLO & ""{0}"", ""{1}"") > 0 {2}", ",", ClassiPericoloHelper.GetAsComparableString(SelectedItemValue), ValoreA)
            Next

            ' Removes the trailing operator. For example, two classes joined with OR end in "... >
            ' 0 OR"; dropping two characters leaves "... > 0 ", and ") " then closes the group.
            sSearchKeyword = sSearchKeyword.Substring(0, sSearchKeyword.Length - ValoreA.Length)
            sSearchKeyword += ") "

            NuovoFiltro = NuovoFiltro & sSearchKeyword
        End If
        filtro = NuovoFiltro
        CreaFiltroMovimenti = True

    End Function

    ''' <summary>
    ''' Set only after a successful search (or cleared on cancel), so the caller reads it once the
    ''' dialog closes.
    ''' </summary>
    Public Property Filtro() As String

        Get

            Filtro = m_Filtro

        End Get
        Set(ByVal Value As String)

            m_Filtro = Value

        End Set
    End Property

    Public Property FiltroDet() As String

        Get

            FiltroDet = m_Filtrodet

        End Get
        Set(ByVal Value As String)

            m_Filtrodet = Value

        End Set
    End Property

    Private Sub NumeroFormulario_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NumeroFormulario.TextChanged

        ' Typing a form number switches the detail flag to Indeterminate; clearing the number
        ' brings it back to Checked.
        chkDettaglio.CheckState = IIf(Trim(NumeroFormulario.Text) = "", CheckState.Checked, CheckState.Indeterminate)

    End Sub

    Private Sub Quantità_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Quantità.KeyPress

        ' Only backspace (8) and digits 48–57 pass through. Any other key becomes Chr(0) and is
        ' marked handled, so typing cannot add a decimal point or a minus sign.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Select Case KeyAscii

            Case 8

            Case 48 To 57

            Case Else

                KeyAscii = 0

        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub Rifiuto_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Rifiuto.KeyDown

        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Backspace or Delete clears the waste type, since a
        ' DropDownList cannot be emptied by typing.
        If KeyCode = System.Windows.Forms.Keys.Back Or KeyCode = System.Windows.Forms.Keys.Delete Then

            Rifiuto.SelectedIndex = -1

        End If

    End Sub

    ''' <summary>
    ''' Restores the criteria saved by SalvaValori. An empty or blank value for a date unchecks the
    ''' matching picker.
    ''' </summary>
    Public Sub CaricaValoriSalvati()


        Dim sValore As String
        Dim dDate As Date

        With FileConfigurazione

            sValore = Trim(.Leggi(.SezioneConfigurazione, ParDataDa, ""))

            If sValore <> "" Then

                Try
                    dDate = Date.Parse(sValore)
                    ' Keeps only the month and day and forces the competence year, so a saved
                    ' 15/03 becomes 15/03 of that year. A parse failure, or a day that does not
                    ' exist that year such as 29/02, falls back to the picker's limit.
                    DataMovimentoDA.Value = New Date(GetAnnoCompetenza, dDate.Month, dDate.Day)
                Catch ex As Exception
                    DataMovimentoDA.Value = DataMovimentoDA.MinDate
                End Try

            Else

                DataMovimentoDA.Checked = False

            End If

            sValore = Trim(.Leggi(.SezioneConfigurazione, ParDataA, ""))

            If sValore <> "" Then

                Try
                    dDate = Date.Parse(sValore)
                    DataMovimentoA.Value = New Date(GetAnnoCompetenza, dDate.Month, dDate.Day)
                Catch ex As Exception
                    DataMovimentoA.Value = DataMovimentoA.MaxDate
                End Try

            Else

                DataMovimentoA.Checked = False

            End If

            UnitàLocale(0).Text = .Leggi(.SezioneConfigurazione, ParDetenD, "")
            ' Val of a missing key yields 0.
            UnitàLocaleMovimento(0) = Val(.Leggi(.SezioneConfigurazione, ParDetenC, ""))
            UnitàLocale(1).Text = .Leggi(.SezioneConfigurazione, ParTraspD, "")
            UnitàLocaleMovimento(1) = Val(.Leggi(.SezioneConfigurazione, ParTraspC, ""))
            UnitàLocale(2).Text = .Leggi(.SezioneConfigurazione, ParDestiD, "")
            UnitàLocaleMovimento(2) = Val(.Leggi(.SezioneConfigurazione, ParDestiC, ""))
            UnitàLocale(3).Text = .Leggi(.SezioneConfigurazione, ParInterD, "")
            UnitàLocaleMovimento(3) = Val(.Leggi(.SezioneConfigurazione, ParInterC, ""))
            UnitàLocale(4).Text = .Leggi(.SezioneConfigurazione, ParInter2D, "")
            UnitàLocaleMovimento(4) = Val(.Leggi(.SezioneConfigurazione, ParInter2C, ""))

            sValore = .Leggi(.SezioneConfigurazione, ParRifiut, "")
            ' FindStringExact returns -1 when the saved text no longer matches any item, which
            ' clears the selection.
            Rifiuto.SelectedIndex = Rifiuto.FindStringExact(sValore)

            NumeroFormulario.Text = .Leggi(.SezioneConfigurazione, ParFormul, "")
            ' Setting the texts above fires change handlers that rewrite chkDettaglio, so the
            ' saved state is applied after the form number. Quantità, set later, fires its own
            ' handler, which switches the flag to Indeterminate whenever the text changes.
            chkDettaglio.CheckState = Val(.Leggi(.SezioneConfigurazione, ParDettag, ""))

            sValore = Trim(.Leggi(.SezioneConfigurazione, ParDataFo, ""))

            If sValore <> "" Then

                DataFormulario.Value = CType(sValore, Date)

            Else

                DataFormulario.Checked = False

            End If

            Quantità.Text = .Leggi(.SezioneConfigurazione, ParQuanti, "")

            ClassiPericoloHelper.PopulateCheckedListBox(chkClassePericolo, .Leggi(.SezioneConfigurazione, ParClassiPericolo, ""))

            ' Any value other than "AND", including a missing key, selects OR.
            If .Leggi(.SezioneConfigurazione, ParClassiPericoloSearchMode, "") = "AND" Then
                rbSearchTypeAND.Checked = True
            Else
                rbSearchTypeOR.Checked = True
            End If

        End With

    End Sub
    ''' <summary>
    ''' Writes every criterion to the configuration section. An unchecked date is written as a
    ''' single space, which CaricaValoriSalvati trims to empty and treats as unchecked.
    ''' </summary>
    Public Sub SalvaValori()


        Dim sValore As String
        With FileConfigurazione

            If DataMovimentoDA.Checked = 0 Then

                .Scrivi(.SezioneConfigurazione, ParDataDa, " ")

            Else

                .Scrivi(.SezioneConfigurazione, ParDataDa, DataMovimentoDA.Value)

            End If

            If DataMovimentoA.Checked = 0 Then

                .Scrivi(.SezioneConfigurazione, ParDataA, " ")

            Else

                .Scrivi(.SezioneConfigurazione, ParDataA, DataMovimentoA.Value)

            End If
            .Scrivi(.SezioneConfigurazione, ParDetenD, UnitàLocale(0).Text)
            .Scrivi(.SezioneConfigurazione, ParDetenC, Str(UnitàLocaleMovimento(0)))
            .Scrivi(.SezioneConfigurazione, ParTraspD, UnitàLocale(1).Text)
            .Scrivi(.SezioneConfigurazione, ParTraspC, Str(UnitàLocaleMovimento(1)))
            .Scrivi(.SezioneConfigurazione, ParDestiD, UnitàLocale(2).Text)
            .Scrivi(.SezioneConfigurazione, ParDestiC, Str(UnitàLocaleMovimento(2)))
            .Scrivi(.SezioneConfigurazione, ParInterD, UnitàLocale(3).Text)
            .Scrivi(.SezioneConfigurazione, ParInterC, Str(UnitàLocaleMovimento(3)))
            .Scrivi(.SezioneConfigurazione, ParInter2D, UnitàLocale(4).Text)
            .Scrivi(.SezioneConfigurazione, ParInter2C, Str(UnitàLocaleMovimento(4)))
            ' The waste is stored by its display text and matched back by FindStringExact on load.
            .Scrivi(.SezioneConfigurazione, ParRifiut, Rifiuto.Text)
            .Scrivi(.SezioneConfigurazione, ParFormul, NumeroFormulario.Text)
            .Scrivi(.SezioneConfigurazione, ParDettag, Str(chkDettaglio.CheckState))

            If DataFormulario.Checked = 0 Then

                .Scrivi(.SezioneConfigurazione, ParDataFo, " ")

            Else

                .Scrivi(.SezioneConfigurazione, ParDataFo, DataFormulario.Value)

            End If

            .Scrivi(.SezioneConfigurazione, ParQuanti, Quantità.Text)
            ' Also stores the built fragment; CaricaValoriSalvati does not read this key back.
            .Scrivi(.SezioneConfigurazione, ParFiltroRicerca, SqlFiltroMov)
            .Scrivi(.SezioneConfigurazione, ParClassiPericolo, ClassiPericoloHelper.SerializeClassiPericolo(chkClassePericolo.CheckedItems))
            If rbSearchTypeAND.Checked Then
                .Scrivi(.SezioneConfigurazione, ParClassiPericoloSearchMode, "AND")
            Else
                .Scrivi(.SezioneConfigurazione, ParClassiPericoloSearchMode, "OR")
            End If
        End With

    End Sub

    Private Sub Rifiuto_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Rifiuto.SelectedIndexChanged
        ' Changing the waste, the quantity or a checked form date marks the detail flag
        ' Indeterminate. That state still counts as true in CreaFiltroMovimenti and is passed as
        ' "2" in FiltroDet.
        chkDettaglio.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub Quantità_TextChanged(sender As System.Object, e As System.EventArgs) Handles Quantità.TextChanged
        chkDettaglio.CheckState = CheckState.Indeterminate
    End Sub

    Private Sub DataFormulario_ValueChanged(sender As Object, e As EventArgs) Handles DataFormulario.ValueChanged
        If DataFormulario.Checked Then
            chkDettaglio.CheckState = CheckState.Indeterminate
        End If
    End Sub

    Private Sub cmdClearClassiPericolo_Click(sender As Object, e As EventArgs) Handles cmdClearClassiPericolo.Click
        ' ToArray takes a snapshot first, because unchecking items changes CheckedIndices while it
        ' is being enumerated.
        For Each vselectedElement In chkClassePericolo.CheckedIndices.Cast(Of Integer)().ToArray()
            chkClassePericolo.SetItemChecked(vselectedElement, False)
        Next
    End Sub
End Class
