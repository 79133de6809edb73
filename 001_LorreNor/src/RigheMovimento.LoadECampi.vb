' Fills and drives the waste-movement row form. On load it fills the combos from the archives and
' enables or disables fields by the selected movement type. When the shared exchange field is
' empty, the form opens for a new row; otherwise it takes the row at that position in the shared
' row list and copies every value back into the controls. The key and validation handlers keep the
' quantity, package and weight fields numeric and block typing until a waste is chosen. Changing
' the main quantity recomputes the two alternative units. The waste-creation dialog and this form
' pass a selection back and forth through the same shared exchange field.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel
Imports dv.Plugin.Connector
Partial Public Class RigheMovimento
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here: every combo must be filled before the edit branch searches them for the
    ''' stored row's values, and the waste must be selected before the quantity is validated.
    ''' </summary>
    Private Sub RigheMovimento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim Posizione As Integer
        Dim ListaCodRif As Collection
        Dim Riferimento As UnitàLocale
        Dim RefCodRif As CodRiferimento
        Dim RefRifiuto As Rifiuto
        Dim RefRiga As RigaMovimento
        Dim RefAuto As Automezzo
        Dim RefAutista As Autista
        Dim RefAutorizzazione As Autorizzazione
        Dim Inizio As Short
        Dim Appoggio As String
        Dim Classe As KeyValuePair(Of Integer, String)
        Dim RefRif As Object
        Dim PosizioneCodRifRecupero As Short

        ListaCodRif = New Collection
        'Inserito inizializzazione CodRif 08/10/2004
        RefCodRif = New CodRiferimento
        RefRiga = New RigaMovimento
        RefRifiuto = New Rifiuto
        Riferimento = New UnitàLocale
        RefAuto = New Automezzo
        RefAutista = New Autista
        RefAutorizzazione = New Autorizzazione
        'fine

        'Setto il cursore del mouse a clessidra
        Cursor.Current = Cursors.WaitCursor

        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' The button for picking load movements is only usable when the named plugin is loaded and
        ' the current movement is internal.
        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.EOW") AndAlso DatiMovimento.IsMovimentoInterno Then
            cmdSelectMovimentiCarico.Enabled = True
        Else
            cmdSelectMovimentiCarico.Enabled = False
        End If
        ' Delivery-note generation stays available only for load, brokerage and transport
        ' movements; for every other type it is forced off.
        If VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaCarico And VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaIntermediazione And VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaTrasporto Then
            chkGeneraBolla.Checked = False
            chkGeneraBolla.Enabled = False
        End If

        ' The checkbox list starts empty here; in edit mode it is later ticked from the stored
        ' hazard-class string.
        ClassiPericoloHelper.InitializeCheckedListBoxControl(chkClassePericolo)

        'Carico l'elenco dei rifiuti dal DB
        CaricaComboRifiuti(VariabiliCostanti.FunzioniArchivi.ListaRifiuti().Values.ToList())

        'Carico lo stato fisico
        ListaCodRif = VariabiliCostanti.FunzioniArchivi.ListaStatiFisici
        For Each RefCodRif In ListaCodRif
            StatoFisico.Items.Add(RefCodRif.Descrizione)
        Next RefCodRif

        'Carico codice di recupero
        ListaCodRif = VariabiliCostanti.FunzioniArchivi.ListaCodiciRecupero()
        For Each RefCodRif In ListaCodRif
            Posizione = CodiceRecupero.Items.Add(RefCodRif.Codice & " - " & RefCodRif.Descrizione)
            If RefCodRif.Codice = "R13" Then
                PosizioneCodRifRecupero = Posizione
            End If
        Next RefCodRif

        'Carico codice di smaltimento
        ListaCodRif = VariabiliCostanti.FunzioniArchivi.ListaCodiciSmaltimento()
        For Each RefCodRif In ListaCodRif
            CodiceSmaltimento.Items.Add(RefCodRif.Codice & " - " & RefCodRif.Descrizione)
        Next RefCodRif

        'Carico codice Basilea
        ListaCodRif = VariabiliCostanti.FunzioniArchivi.ListaCodiciBasilea
        For Each RefCodRif In ListaCodRif
            ' The "!@@@" format left-aligns the code in a three-character field and pads it with
            ' spaces, so "A1" becomes "A1 ". The edit branch reads this back by taking the first
            ' three characters and trimming them.
            CodiceBasilea.Items.Add(VB6.Format(RefCodRif.Codice, "!@@@") & " - " & RefCodRif.Descrizione)
        Next RefCodRif

        'Carico codice CEE
        ListaCodRif = VariabiliCostanti.FunzioniArchivi.ListaCodiciCEE()
        For Each RefCodRif In ListaCodRif
            ' Same scheme as the Basel codes, but five characters wide. It matches the
            ' five-character slice used when the stored CEE code is looked up.
            CodiceCEE.Items.Add(VB6.Format(RefCodRif.Codice, "!@@@@@") & " - " & RefCodRif.Descrizione)
        Next RefCodRif

        ' Both treatment types start unchecked with their code combos disabled; the Recupero
        ' handler enables the matching combo when the box is checked.
        Recupero.Checked = False
        Smaltimento.Checked = False
        CodiceRecupero.Enabled = False
        CodiceSmaltimento.Enabled = False

        ' Production and treatment rows have no form data, so the second tab and the form fields
        ' are disabled and the form print entries are hidden. The nested test lets only production
        ' also lock recovery and disposal; treatment keeps them.
        If VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaProduzione Or VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaTrattamento Then
            Cartella.TabPages(1).Enabled = False
            'TAB FORMULARIO
            NumeroColli.Enabled = False
            NumeroColli.BackColor = BackColor
            PesoVerificaDestino.Enabled = False
            PesoVerificaDestino.BackColor = BackColor
            NumeroFormulario.Enabled = False
            NumeroFormulario.BackColor = BackColor
            DataFormulario.Enabled = False

            If VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaTrattamento Then
                Recupero.Enabled = False
                Smaltimento.Enabled = False
                CodiceRecupero.BackColor = System.Drawing.Color.White
                CodiceSmaltimento.BackColor = System.Drawing.Color.White
            End If

            StampaFormularioTsmi.Visible = False
            StampaFacsimileFormularioTsmi.Visible = False
            StampaDDMTsmi.Visible = False
            tsPrintSplit.Visible = False

        Else
            ' Transfer rows keep the form fields but cannot be marked as recovery or disposal.
            If VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaTrasferimento Then
                Recupero.Enabled = False
                Smaltimento.Enabled = False
            End If

            'CARICO LE LISTE DEGLI AUTOMEZZI DAL DATABASE
            Riferimento.Riferimento = VariabiliCostanti.UnitàLocaleMovimento(1)
            ' Vehicles come from the first local unit of the movement, and IsRimorchio splits
            ' them. Trailers go to the trailer combo and the other vehicles to the vehicle combo.
            For Each RefAuto In Riferimento.ListaAutomezzi
                Select Case RefAuto.IsRimorchio()
                    Case False
                        TargaAutomezzo.Items.Add(RefAuto.Targa)
                    Case True
                        TargaRimorchio.Items.Add(RefAuto.Targa)
                End Select
            Next

            'CARICO LE LISTA DEGLI AUTISTI DAL DATABASE
            For Each RefAutista In Riferimento.ListaAutisti
                Autista.Items.Add(RefAutista.Nominativo)
            Next

        End If

        ' Always opens on the first tab, whatever tab the designer left selected.
        Cartella.SelectedIndex = 0

        'Imposto il rifiuto della movimentazione corrente a 0
        VariabiliCostanti.RifiutoMovimento = 0

        ' An empty exchange field means a new row: the form date defaults to DataForm and
        ' Inserimento marks insert mode. Otherwise the field holds the position of the row being
        ' edited.
        If VariabiliCostanti.Sistema.ScambioDati = "" Then
            StampaFormularioTsmi.Enabled = False
            DataFormulario.Value = CDate(DataForm)
            Inserimento = True
        Else
            ' The position is kept in SavPosizione for later use, because the exchange field is
            ' shared and may be overwritten.
            SavPosizione = VariabiliCostanti.Sistema.ScambioDati
            RefRiga = VariabiliCostanti.ListaRigheMovimento.Item(SavPosizione)

            'Eseguo la scrematura dei rifiuti
            For Each RefRif In Rifiuto.Items
                ' Each waste combo item is a key/description pair, and its key is compared with
                ' the row's waste id. If nothing matches, the combo stays at -1, and the
                ' validation call below then leaves the quantities unformatted.
                Classe = RefRif
                If Classe.Key = RefRiga.Rifiuto Then
                    Rifiuto.SelectedIndex = Rifiuto.Items.IndexOf(Classe)
                    Exit For
                End If
            Next

            'Provengo da una modifica
            NumeroColli.Text = VB6.Format(RefRiga.NumeroColli)
            Quantità(0).Text = VB6.Format(RefRiga.Quantità)
            ' The validation handler is called directly so that the main quantity is formatted and
            ' the alternative units and quantities are computed from the waste just selected.
            Quantità_Validating(Quantità.Item(0), New System.ComponentModel.CancelEventArgs(False))

            ' Stored alternative quantities are non-zero only when they were saved. In that case
            ' they overwrite the values just computed by the validation call; otherwise the
            ' computed values stay.
            If RefRiga.Quantità1 <> 0 Then
                Quantità(1).Text = VB6.Format(RefRiga.Quantità1)
            End If
            If RefRiga.Quantità2 <> 0 Then
                Quantità(2).Text = VB6.Format(RefRiga.Quantità2)
            End If
            If RefRiga.PesoVerificaDestino <> 0 Then
                PesoVerificaDestino.Text = VB6.Format(RefRiga.PesoVerificaDestino)
            End If

            'Ricerco lo stato fisico da inserire
            For Inizio = 0 To StatoFisico.Items.Count - 1
                ' The physical state is stored as its description text, so an exact string match
                ' against the combo items finds it.
                If VB6.GetItemString(StatoFisico, Inizio) = RefRiga.StatoFisico Then
                    StatoFisico.SelectedIndex = Inizio
                    Exit For
                End If
            Next Inizio

            ClassePericolo.Text = RefRiga.ClassePericolo
            ClassiPericoloHelper.PopulateCheckedListBox(chkClassePericolo, RefRiga.ClassePericolo)
            ' A non-empty hazard class gives the checkbox list a highlight colour; an empty one
            ' leaves it white.
            chkClassePericolo.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(RefRiga.ClassePericolo <> "", &H80FFFF, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)))

            Note.Text = RefRiga.Note

            NumeroFormulario.Text = RefRiga.NumeroFormulario

            ' A blank stored date falls back to DataForm, the same default that new rows use.
            If Trim(RefRiga.DataFormulario) = "" Then
                DataFormulario.Value = CDate(DataForm)
            Else
                DataFormulario.Value = CDate(RefRiga.DataFormulario)
            End If
            If RefRiga.NormativaADR_RID Then
                NormativaADRRID.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                NormativaADRRID.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            Copia4.CheckState = RefRiga.Copia4

            'Cerco il numero di targa da inserire
            If Not RefRiga.TargaAutomezzo = "" Then
                ' Plates and driver names are matched exactly against combo items. A stored value
                ' that is no longer in the local unit's lists leaves the combo unselected.
                For Inizio = 0 To TargaAutomezzo.Items.Count - 1
                    If VB6.GetItemString(TargaAutomezzo, Inizio) = RefRiga.TargaAutomezzo Then
                        TargaAutomezzo.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If

            'Cerco il numero di targa del rimorchio da inserire
            If Not RefRiga.TargaRimorchio = "" Then
                For Inizio = 0 To TargaRimorchio.Items.Count - 1
                    If VB6.GetItemString(TargaRimorchio, Inizio) = RefRiga.TargaRimorchio Then
                        TargaRimorchio.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If

            'Cerco il nominativo dell'autista da inserire
            If Not RefRiga.Autista = "" Then
                For Inizio = 0 To Autista.Items.Count - 1
                    If VB6.GetItemString(Autista, Inizio) = RefRiga.Autista Then
                        Autista.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If

            If RefRiga.Aut_Trasporto <> "" Then
                Appoggio = RefRiga.Aut_Trasporto
                Inizio = SendMessage(cboAutTras.Handle.ToInt32, 332, -1, Appoggio)
                ' FindString matches on a prefix of the stored authorisation. When no item matches
                ' it returns -1, and that clears the selection.
                Inizio = cboAutTras.FindString(Appoggio)
                cboAutTras.SelectedIndex = Inizio
            ElseIf cboAutTras.Items.Count > 0 Then
                cboAutTras.SelectedIndex = 0
            End If

            If RefRiga.Aut_Destinatario <> "" Then
                Appoggio = RefRiga.Aut_Destinatario
                Inizio = SendMessage(cboAutDest.Handle.ToInt32, 332, -1, Appoggio)
                Inizio = cboAutDest.FindString(Appoggio)
                cboAutDest.SelectedIndex = Inizio
            ElseIf cboAutDest.Items.Count > 0 Then
                cboAutDest.SelectedIndex = 0
            End If
            Percorso.Text = RefRiga.Percorso
            If RefRiga.Recupero Then
                Recupero.Checked = True
                For Inizio = 0 To CodiceRecupero.Items.Count - 1
                    ' Recovery items read "code - description". The first three characters are
                    ' trimmed and compared with the stored code, so "R1 - ..." yields "R1" and
                    ' "R13 - ..." yields "R13".
                    If Trim(VB.Left(VB6.GetItemString(CodiceRecupero, Inizio), 3)) = RefRiga.CodiceRecupero Then
                        CodiceRecupero.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If
            If RefRiga.Smaltimento Then
                ' Checking this box does not touch the recovery combo from here; the disposal code
                ' is looked up the same way as the recovery code.
                Smaltimento.Checked = True
                For Inizio = 0 To CodiceSmaltimento.Items.Count - 1
                    If Trim(VB.Left(VB6.GetItemString(CodiceSmaltimento, Inizio), 3)) = RefRiga.CodiceSmaltimento Then
                        CodiceSmaltimento.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If
            If RefRiga.CodiceBasilea <> "" Then
                For Inizio = 0 To CodiceBasilea.Items.Count - 1
                    If Trim(VB.Left(VB6.GetItemString(CodiceBasilea, Inizio), 3)) = RefRiga.CodiceBasilea Then
                        CodiceBasilea.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If

            If RefRiga.CodiceCEE <> "" Then
                For Inizio = 0 To CodiceCEE.Items.Count - 1
                    ' Five characters are used here to match the five-wide padding applied when
                    ' the CEE combo was filled.
                    If Trim(VB.Left(VB6.GetItemString(CodiceCEE, Inizio), 5)) = RefRiga.CodiceCEE Then
                        CodiceCEE.SelectedIndex = Inizio
                        Exit For
                    End If
                Next Inizio
            End If

            Caratteristiche.Text = RefRiga.Caratteristiche
            NoteFormulario.Text = RefRiga.NoteFormulario


            chkFormularioAnnullato.Checked = RefRiga.FormularioAnnullato

            txtNumSerieSpedizione.Text = RefRiga.NumeroSerieSpedizione

            ' DDM printing is enabled only for an existing row.
            StampaDDMTsmi.Enabled = True
            chkGeneraBolla.Checked = RefRiga.GeneraBolla
            ' Inserimento False marks the form as editing an existing row.
            Inserimento = False
        End If

        ListaCodRif = Nothing
        RefCodRif = Nothing
        RefRiga = Nothing
        RefRifiuto = Nothing
        Riferimento = Nothing
        RefAuto = Nothing
        RefAutista = Nothing

        ' Runs after both branches, so it sets the final state of the form print item. In insert
        ' mode it overrides the earlier disable unless this is a demo version.
        StampaFormularioTsmi.Enabled = Not VariabiliCostanti.VersioneDemo


        ' The checkbox shows only while the delivery-note exporter is enabled, whatever state the
        ' earlier code gave it.
        chkGeneraBolla.Visible = MenuPrincipale.GetInstance().DatiBolleExporter.IsEnabled


        'Setto il cursore del mouse a default
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub RigheMovimento_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Opens the form print dialog and gives it this form through RigheMov, so it can read the
    ''' fields. It is disposed after the modal dialog closes.
    ''' </summary>
    Private Sub Formulario_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StampaFormularioTsmi.Click

        Dim fm As StampaFormulario

        fm = New StampaFormulario
        fm.RigheMov = Me
        fm.ShowDialog()
        fm.Dispose()

    End Sub
    Private Sub NumeroColli_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NumeroColli.Enter
        ' Selects all the text on entry, so typing replaces the old value instead of adding to it.
        With NumeroColli
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
    End Sub
    Private Sub NumeroColli_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroColli.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Until a waste is chosen, every key beeps and is swallowed, so no quantity can be typed
        ' without a waste to refer to.
        If Rifiuto.SelectedIndex = -1 Then
            Beep()
            KeyAscii = 0
        Else

            'ACCETTA SOLO NUMERI
            KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(NumeroColli.Text, KeyAscii, 0)

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        ' A zero character from the filter means the key was rejected, so Handled stops the
        ' control from inserting it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub NumeroColli_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles NumeroColli.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        ' With no waste selected, validation does nothing and the field is left as it is.
        If Rifiuto.SelectedIndex = -1 Then
            'Esco
        Else
            If NumeroColli.Text = "" Then
                NumeroColli.Text = "0"
            Else
                Try
                    ' CShort both checks the range and normalises the text, so "007" becomes "7".
                    ' A value above 32767, such as "40000", raises OverflowException, and Cancel
                    ' then keeps focus in the field.
                    NumeroColli.Text = VB6.Format(CShort(NumeroColli.Text))
                Catch ex As OverflowException
                    Cancel = True
                End Try
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub NumeroFormulario_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NumeroFormulario.Enter
        With NumeroFormulario
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
    End Sub
    Private Sub NumeroFormulario_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroFormulario.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)


        'ACCETTA SOLO NUMERI E LETTERE MAIUSCOLE
        With VariabiliCostanti.Sistema
            ' The shared filter returns 0 for a rejected character, and that zero is then turned
            ' into Handled.
            KeyAscii = .CarattereAlfanumerico(KeyAscii, 0, -1)
        End With

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub NuovoRifiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NuovoRifiuto.Click
        ' Su is only used as the loop variable over the reloaded waste list.
        Dim Su As Rifiuto
        Dim Appoggio As String

        Su = New Rifiuto

        'Libero il campo di scambio dati
        VariabiliCostanti.Sistema.ScambioDati = ""

        ' Keeps the current selection text so it can be restored if the dialog returns nothing.
        Appoggio = Rifiuto.Text

        With New Rifiuti
            .ShowDialog()
            .Dispose()
        End With


        ' The module-level list is replaced, and the combo is rebuilt from it in the same order.
        ' Quantità_Validating relies on this order when it takes the waste at the combo's selected
        ' index.
        ListaRifiuti = VariabiliCostanti.FunzioniArchivi.ListaRifiuti().Values.ToList()

        'Elimino il contenuto della tendina ed inserisco i nuovi rifiuti
        Rifiuto.Items.Clear()

        For Each Su In ListaRifiuti
            Rifiuto.Items.Add(Su.CodiceAsterisco & " - " & Su.Descrizione)
        Next

        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            Appoggio = VariabiliCostanti.Sistema.ScambioDati
        End If
        ' Cleared again so that no later reader, such as the load of another row form, mistakes
        ' this value for a row position.
        VariabiliCostanti.Sistema.ScambioDati = ""
        ' FindString matches on a prefix of the text the dialog left, or of the previous
        ' selection when the dialog left none. If nothing matches, the
        ' index is -1 and no waste is selected.
        If Appoggio <> "" Then
            Rifiuto.SelectedIndex = Rifiuto.FindString(Appoggio)
        End If

    End Sub


    Private Sub Percorso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Percorso.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        'ACCETTA SOLO NUMERI E LETTERE
        With VariabiliCostanti.Sistema
            ' Same filter as the form number, with different flags. A rejected key comes back as
            ' 0.
            KeyAscii = .CarattereAlfanumerico(KeyAscii, -1, 0)
        End With

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub PesoVerificaDestino_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PesoVerificaDestino.Enter
        With PesoVerificaDestino
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
    End Sub
    Private Sub PesoVerificaDestino_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles PesoVerificaDestino.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same rule as the package count: the weight cannot be typed before a waste is selected.
        If Rifiuto.SelectedIndex = -1 Then
            Beep()
            KeyAscii = 0
        Else

            'ACCETTA SOLO NUMERI
            KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(PesoVerificaDestino.Text, KeyAscii, -1)

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub PesoVerificaDestino_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles PesoVerificaDestino.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        If Rifiuto.SelectedIndex = -1 Then
            'Esco
        Else
            ' An empty field becomes "0"; any other text is parsed as a Double and reformatted.
            If PesoVerificaDestino.Text = "" Then
                PesoVerificaDestino.Text = "0"
            Else
                PesoVerificaDestino.Text = VB6.Format(CDbl(PesoVerificaDestino.Text))
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub
    Private Sub Quantità_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Quantità.Enter
        ' Quantità is a control array; GetIndex tells which of the three boxes raised the event.
        Dim Indice As Short = Quantità.GetIndex(eventSender)
        With Quantità(Indice)
            .SelectionStart = 0
            .SelectionLength = VB.Len(.Text)
        End With
    End Sub
    Private Sub Quantità_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Quantità.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Indice As Short

        Indice = Quantità.GetIndex(eventSender)

        If Rifiuto.SelectedIndex = -1 Then
            Beep()
            KeyAscii = 0
        Else

            'ACCETTA SOLO NUMERI
            KeyAscii = VariabiliCostanti.Sistema.CarattereNumerico(Quantità(Indice).Text, KeyAscii, -1)

        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub Quantità_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Quantità.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Indice As Short
        Dim Rif As Rifiuto

        ' Index 0 is the main quantity; indexes 1 and 2 hold the alternative units.
        Indice = Quantità.GetIndex(eventSender)
        Rif = New Rifiuto

        If Rifiuto.SelectedIndex = -1 Then
            ' Esco
        Else
            'Formatto la quantità
            If Quantità(Indice).Text = "" Then
                Quantità(Indice).Text = "0"
            Else
                Quantità(Indice).Text = VB6.Format(CDbl(Quantità(Indice).Text))
            End If

            'Se cambia la quantità calcolo anche le
            'unità di misura alternative
            If Indice = 0 Then
                ' The waste is taken from ListaRifiuti at the combo's selected index, so the list
                ' and the combo must be in the same order.
                Rif = ListaRifiuti.Item(Rifiuto.SelectedIndex)

                UnitàMisura(1).Text = Rif.SiglaUnitàMisura(Rif.UnitàMisuraAlternativa1())
                ' The main quantity is converted to Decimal and passed to the waste, which returns
                ' the alternative quantity as text; its unit symbol fills the label above.
                Quantità(1).Text = Rif.QuantitàAlternativa1AsString(CDec(Quantità(0).Text))
                UnitàMisura(2).Text = Rif.SiglaUnitàMisura(Rif.UnitàMisuraAlternativa2())
                Quantità(2).Text = Rif.QuantitàAlternativa2AsString(CDec(Quantità(0).Text))
            End If

            Rif = Nothing
        End If

        eventArgs.Cancel = Cancel
    End Sub
    Private Sub Recupero_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Recupero.CheckedChanged

        ' Runs only when the box becomes checked. Unchecking it here leaves both code combos as
        ' they are; the Delete key clears them.
        If eventSender.Checked Then
            If Recupero.Checked Then
                CodiceRecupero.Enabled = True
                ' Recovery and disposal cannot both be set: checking recovery clears and disables
                ' the disposal code.
                CodiceSmaltimento.SelectedIndex = -1
                CodiceSmaltimento.Enabled = False
            End If
        End If
    End Sub

    Private Sub Recupero_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Recupero.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Delete unchecks recovery and clears its code.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            Recupero.Checked = False
            CodiceRecupero.Enabled = False
            CodiceRecupero.SelectedIndex = -1
        End If
    End Sub


    Private Sub Rifiuto_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rifiuto.DropDown

    End Sub

End Class
