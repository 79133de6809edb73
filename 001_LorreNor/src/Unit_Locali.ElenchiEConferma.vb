' Event handlers for the dialog that edits one local site of a company: field input filters, a
' capacity check, a municipality lookup, the confirm and cancel buttons, and the lists of drivers,
' vehicles and four kinds of authorization. Values pass between this form and the dialogs it opens
' through the shared Sistema.ScambioDati: it is set just before a child dialog opens, and after
' the municipality search it is read back. Each time a list dialog closes, the matching Prepara
' routine rebuilds that list from its collection. Conferma_Click is the only handler here that
' writes to UnitàLocaliAzienda, and it does so only after ControllaDati passes.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class UnitàLocali
	Inherits System.Windows.Forms.Form
#Region "Codice generato da Progettazione Windows Form "
#End Region 

    ''' <summary>
    ''' Read by Conferma_Click to decide whether to warn about missing authorizations. It is also
    ''' handed to the storage, treatment and disposal authorization dialogs.
    ''' </summary>
    Public Property AziendaIsMudEnabled() As Boolean
        Get
            Return m_AziendaIsMudEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_AziendaIsMudEnabled = Value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned in this file. None of the handlers shown here read it.
    ''' </summary>
    Public Property NazioneAzienda() As String
        Get
            Return m_NazioneAzienda
        End Get
        Set(ByVal Value As String)
            m_NazioneAzienda = Value
        End Set
    End Property

    ''' <summary>
    ''' Closes with Cancel without touching UnitàLocaliAzienda. Any changes to the site's lists or
    ''' fields on this form are then not written back by this form.
    ''' </summary>
    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    ''' <summary>
    ''' Sistema.CarattereNumerico gets the box's current text as well as the key, so whether a key
    ''' is accepted can depend on what is already typed. When it returns 0, Handled is set and the
    ''' key is dropped.
    ''' </summary>
    Private Sub Cap_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Cap.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        With Cap
            KeyAscii = Sistema.CarattereNumerico(.Text, KeyAscii)
        End With
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' An empty box becomes "0". Any other text goes through CInt; text that it cannot convert
    ''' sets Cancel, so focus is held here until the box holds a number.
    ''' </summary>
    Private Sub CapacitàMassima_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles CapacitàMassima.Validating
        ' Starts from the incoming Cancel value and only ever sets it to True, so a cancel already
        ' requested is never cleared here.
        Dim Cancel As Boolean = eventArgs.Cancel
        If CapacitàMassima.Text = "" Then
            CapacitàMassima.Text = "0"
        Else
            Try
                ' Rewrites the text as the converted integer. For example, " 0012" becomes "12".
                ' Conferma_Click later calls CInt on this same text, so it depends on the box
                ' holding a number by then.
                CapacitàMassima.Text = VB6.Format(CInt(CapacitàMassima.Text), "")
            Catch ex As InvalidCastException
                Cancel = True
            Catch ex As OverflowException
                Cancel = True
            End Try
        End If
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Opens the municipality search as a modal dialog and reads its result from
    ''' Sistema.ScambioDati once it closes.
    ''' </summary>
    Private Sub CercaComune_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CercaComune.Click

        Dim Città As New Comune()

        Dim ric As New RicercaComuni()
        ric.ShowDialog()
        ric.Dispose()

        ' An empty exchange value leaves all four address fields as they were.
        If Not Sistema.ScambioDati = "" Then

            Città.Codice = Sistema.ScambioDati
            ' The fields are filled only when the code matches an existing municipality. For a
            ' code with no match, nothing on the form changes.
            If Città.Esiste Then
                Cap.Text = Città.CAP
                Comune.Text = Città.Descrizione
                Provincia.Text = Città.SiglaProvincia
                IstatComune.Text = Città.Codice
            End If

        End If

        ' Drops the lookup object. No field keeps a reference to it.
        Città = Nothing
    End Sub

    ''' <summary>
    ''' Uses the same filter pattern as Cap_KeyPress, but the alphanumeric check is given only the
    ''' key and not the current text.
    ''' </summary>
    Private Sub Comune_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Comune.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the site from the form fields on a new object. Only after ControllaDati passes is a
    ''' new object added to the collection, or, when editing, its fields copied onto the entry of
    ''' UnitàLocaliAzienda under the key SavPosizione.
    ''' </summary>
    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click

        ' A fresh object collects the form values in both modes. When editing, the stored entry is
        ' changed only later, field by field, and only after validation passes.
        Dim UnitàLocale As New UnitàLocale
        Dim Salvata As UnitàLocale

        If Inserimento Then
            ' A placeholder reference for a new site. The real reference is assigned only when the
            ' object is added to the collection.
            UnitàLocale.Riferimento = -1
        Else
            ' The values that the form may leave unset start as the stored entry's.
            Salvata = UnitàLocaliAzienda(SavPosizione.ToString)
            UnitàLocale.TipoAttività = Salvata.TipoAttività
            UnitàLocale.CodiceRecupero = Salvata.CodiceRecupero
            UnitàLocale.CodiceSmaltimento = Salvata.CodiceSmaltimento
        End If

        ' The six activity options are tested in order, so if several are checked, the last one
        ' wins. If none is checked, the activity keeps the new object's default, or the stored
        ' entry's value when editing.
        If TipoAttività(0).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore
        End If
        If TipoAttività(1).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrasporto
        End If
        If TipoAttività(2).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio
        End If
        If TipoAttività(3).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento
        End If
        If TipoAttività(4).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento
        End If
        If TipoAttività(5).Checked Then
            UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàIntermediario
        End If

        If Temporaneo.CheckState = System.Windows.Forms.CheckState.Checked Then
            UnitàLocale.Temporaneo = True
        Else
            UnitàLocale.Temporaneo = False
        End If

        If Preferiti.CheckState = System.Windows.Forms.CheckState.Checked Then
            UnitàLocale.Preferita = True
        Else
            UnitàLocale.Preferita = False
        End If

        UnitàLocale.NomeInsediamento = NomeInsediamento.Text
        UnitàLocale.Indirizzo = Indirizzo.Text
        UnitàLocale.NumeroCivico = NumeroCivico.Text
        UnitàLocale.Cap = Cap.Text
        UnitàLocale.Comune = Comune.Text
        UnitàLocale.Provincia = Provincia.Text
        UnitàLocale.IstatComune = IstatComune.Text
        UnitàLocale.Nazione = Nazione.Text
        UnitàLocale.Telefono = Telefono.Text
        UnitàLocale.Fax = Fax.Text
        UnitàLocale.AlboTrasporto = txtAlboTrasporto.Text
        UnitàLocale.Email = txtEmail.Text
        ' Boxes 0–11 map to flags 1–12 on the object. Each flag is set from its box; an unchecked
        ' box clears the stored flag.
        For Indice As Short = 0 To 11
            UnitàLocale.TipoTrattamento(Indice + 1) = (TipoTrattamento(Indice).CheckState = System.Windows.Forms.CheckState.Checked)
        Next
        ' Only the first three characters of the code box are kept, then trimmed. For example,
        ' "R13 xyz" is stored as "R13". An empty box leaves the value taken from the stored entry
        ' when editing.
        If Not CodiceRecupero.Text = "" Then
            UnitàLocale.CodiceRecupero = Trim(VB.Left(CodiceRecupero.Text, 3))
        End If
        If Not CodiceSmaltimento.Text = "" Then
            UnitàLocale.CodiceSmaltimento = Trim(VB.Left(CodiceSmaltimento.Text, 3))
        End If
        UnitàLocale.CategoriaDiscarica = CategoriaDiscarica.Text
        ' Relies on CapacitàMassima_Validating having turned the box into an integer string, or
        ' into "0" if it was empty.
        UnitàLocale.CapacitàMassima = CInt(CapacitàMassima.Text)
        UnitàLocale.Note = Note.Text

        ' The four authorization lists and the vehicle and driver lists are the form's own
        ' collections. The child dialogs and the Delete key handlers modify these collections.
        UnitàLocale.AutorizzazioniTrasporto = AutorizzazioniTrasporto
        UnitàLocale.AutorizzazioniStoccaggio = AutorizzazioniStoccaggio
        UnitàLocale.AutorizzazioniTrattamento = AutorizzazioniTrattamento
        UnitàLocale.AutorizzazioniSmaltimento = AutorizzazioniSmaltimento

        UnitàLocale.ListaAutomezzi = AutomezziUnitàLocale
        UnitàLocale.ListaAutisti = AutistiUnitàLocale

        UnitàLocale.IsCessata = chkIsCessata.Checked

        ' The combo values and the three capacity boxes are converted with no check in this
        ' handler, so they must already hold convertible values when Conferma is pressed.
        UnitàLocale.ID_TipologiaImpianto = CInt(cmbTipologiaImpianto.SelectedValue)
        UnitàLocale.CapacitaAutMax = CDec(txtCapacitaMax.Text)
        UnitàLocale.CapacitaAutRifPericolosi = CDec(txtCapacitaMaxRifPericolosi.Text)
        UnitàLocale.CapacitaAutRifNonPericolosi = CDec(txtCapacitaMaxRifNonPericolosi.Text)
        UnitàLocale.CodiceEsenzioneIVA = CInt(cmbCodiceEsenzioneIVA.SelectedValue)
        UnitàLocale.IdTipoProduttore = CInt(cmbTipoProduttore.SelectedValue)

        UnitàLocale.StampaRegistro = chkStampaRegistro.Checked
        UnitàLocale.RemindStampaRegistro = chkRemindStampaRegistro.Checked


        ' If ControllaDati fails, nothing is stored and the form stays open.
        If UnitàLocale.ControllaDati Then
            ' When the MUD flag is set, a site whose activity is storage, treatment or disposal
            ' but whose matching authorization list is empty triggers a Yes/No prompt. Answering
            ' No leaves the handler with the form still open and nothing saved. Transport activity
            ' is not checked here.
            If m_AziendaIsMudEnabled Then
                If (UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàStoccaggio And _
                    AutorizzazioniStoccaggio.Count = 0) Or _
                   (UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàTrattamento And _
                    AutorizzazioniTrattamento.Count = 0) Or _
                   (UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàSmaltimento And _
                    AutorizzazioniSmaltimento.Count = 0) Then
                    If MessageBox.Show("L'azienda è abilitata alla generazione del MUD, occorre inserire le autorizzazioni e completare le informazioni dell'impianto." & Chr(13) & Chr(10) & "Salvare ugualmente?", "Dati incompleti.", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
            End If
            ' A new site's reference is the collection count plus 30000, and its string form is
            ' the collection key. For example, with 4 entries already present, the reference is
            ' 30004 and the key is "30004".
            If Inserimento Then
                UnitàLocale.Riferimento = UnitàLocaliAzienda.Count + 30000
                UnitàLocaliAzienda.Add(UnitàLocale, CStr(UnitàLocale.Riferimento))
            Else
                ' When editing, the same stored instance stays in UnitàLocaliAzienda and receives
                ' every field from the working object. The entry's key and Riferimento are not
                ' changed.
                With Salvata
                    .TipoAttività = UnitàLocale.TipoAttività
                    .Temporaneo = UnitàLocale.Temporaneo
                    .Preferita = UnitàLocale.Preferita
                    .NomeInsediamento = UnitàLocale.NomeInsediamento
                    .Indirizzo = UnitàLocale.Indirizzo
                    .NumeroCivico = UnitàLocale.NumeroCivico
                    .Cap = UnitàLocale.Cap
                    .Comune = UnitàLocale.Comune
                    .Provincia = UnitàLocale.Provincia
                    .IstatComune = UnitàLocale.IstatComune
                    .Nazione = UnitàLocale.Nazione
                    .Telefono = UnitàLocale.Telefono
                    .Fax = UnitàLocale.Fax
                    .AlboTrasporto = UnitàLocale.AlboTrasporto
                    .Email = UnitàLocale.Email
                    ' The treatment flags are indexed 1 to 12 on both objects, matching the loop
                    ' that filled them from boxes 0 to 11.
                    For Indice As Short = 1 To 12
                        .TipoTrattamento(Indice) = UnitàLocale.TipoTrattamento(Indice)
                    Next
                    .CodiceRecupero = UnitàLocale.CodiceRecupero
                    .CodiceSmaltimento = UnitàLocale.CodiceSmaltimento
                    .CategoriaDiscarica = UnitàLocale.CategoriaDiscarica
                    .CapacitàMassima = UnitàLocale.CapacitàMassima
                    .Note = UnitàLocale.Note
                    .AutorizzazioniTrasporto = AutorizzazioniTrasporto
                    .AutorizzazioniStoccaggio = AutorizzazioniStoccaggio
                    .AutorizzazioniTrattamento = AutorizzazioniTrattamento
                    .AutorizzazioniSmaltimento = AutorizzazioniSmaltimento
                    .ListaAutomezzi = AutomezziUnitàLocale
                    .ListaAutisti = AutistiUnitàLocale
                    .IsCessata = UnitàLocale.IsCessata
                    .ID_TipologiaImpianto = UnitàLocale.ID_TipologiaImpianto
                    .CapacitaAutMax = UnitàLocale.CapacitaAutMax
                    .CapacitaAutRifPericolosi = UnitàLocale.CapacitaAutRifPericolosi
                    .CapacitaAutRifNonPericolosi = UnitàLocale.CapacitaAutRifNonPericolosi
                    .CodiceEsenzioneIVA = UnitàLocale.CodiceEsenzioneIVA
                    .IdTipoProduttore = UnitàLocale.IdTipoProduttore
                    .StampaRegistro = UnitàLocale.StampaRegistro
                    .RemindStampaRegistro = UnitàLocale.RemindStampaRegistro
                End With
                ' From here on, UnitàLocale refers to the object held in the collection, whether
                ' it was just added or it is the edited entry. The next lines therefore change the
                ' stored site.
                UnitàLocale = Salvata
            End If

            ' The contact persons are carried over from currentUL only when it is set. Otherwise
            ' the stored object's contacts are left as they are.
            If Not currentUL Is Nothing Then
                UnitàLocale.PersoneDaContattare = currentUL.PersoneDaContattare
            End If

            ' The stock-lock flag is written only after validation and only onto the stored
            ' object. It is not part of the field copy above.
            UnitàLocale.IsGiacenzaLocked = chkIsGiacenzaLocked.Checked

            ' Releases only the local reference. The collection still holds the object.
            UnitàLocale = Nothing

            ' OK is set only on this successful path, so the caller can tell a saved site from a
            ' cancel.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' A row whose name starts with DicNuovoElemento opens the driver dialog with an empty exchange
    ''' value. Any other row passes its list index as text; the third row, for example, passes "2".
    ''' </summary>
    Private Sub ElencoAutisti_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutisti.DoubleClick

        If VB.Left(ElencoAutisti.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = ""
        Else
            Sistema.ScambioDati = VB6.Format(ElencoAutisti.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Autisti()
        FineForm.ShowDialog()
        FineForm.Dispose()

        ' Rebuilds the driver list after the dialog closes, so the rows match the collection
        ' again.
        PreparaAutisti()
    End Sub

    Private Sub ElencoAutisti_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutisti.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        ' Row 0 is never deleted. For other rows, the list index is
        ' used as the position in the collection, so the rows and the collection must stay in the
        ' same order.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            If ElencoAutisti.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'autista selezionato ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Autisti")
                If Risposta = MsgBoxResult.Yes Then
                    ' Removes by the focused row's index and then rebuilds the list at once, so
                    ' the row indexes and the collection stay aligned for the next deletion.
                    AutistiUnitàLocale.Remove(ElencoAutisti.FocusedItem.Index)
                    PreparaAutisti()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the driver list: a new-element row passes an empty value, and
    ''' any other row passes its index as text.
    ''' </summary>
    Private Sub ElencoAutomezzi_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutomezzi.DoubleClick
        If VB.Left(ElencoAutomezzi.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = ""
        Else
            Sistema.ScambioDati = VB6.Format(ElencoAutomezzi.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Automezzi()
        FineForm.ShowDialog()
        FineForm.Dispose()

        ' Rebuilds the vehicle list from AutomezziUnitàLocale after the dialog closes.
        PreparaAutomezzi()
    End Sub

    Private Sub ElencoAutomezzi_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutomezzi.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            ' As with the drivers, row 0 only beeps. Any other row is removed by index after a
            ' confirmation whose default button is No.
            If ElencoAutomezzi.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'automezzo selezionato ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Automezzi")
                If Risposta = MsgBoxResult.Yes Then
                    AutomezziUnitàLocale.Remove(ElencoAutomezzi.FocusedItem.Index)
                    PreparaAutomezzi()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The exchange value starts with "4" for the disposal list. A new-element row sends just "4",
    ''' and any other row adds its index, so row 5 sends "45" and row 12 sends "412".
    ''' </summary>
    Private Sub ElencoAutorizzazioniSmaltimento_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutorizzazioniSmaltimento.DoubleClick
        If VB.Left(ElencoAutorizzazioniSmaltimento.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = "4"
        Else
            Sistema.ScambioDati = "4" & VB6.Format(ElencoAutorizzazioniSmaltimento.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Autorizzazioni()
        FineForm.AziendaIsMudEnabled = m_AziendaIsMudEnabled

        ' The disposal, storage and treatment lists open the dialog with IsImpianto True and pass
        ' the MUD flag. The transport list sets IsImpianto False and does not pass the MUD flag.
        FineForm.IsImpianto = True

        FineForm.ShowDialog()
        FineForm.Dispose()

        PreparaAutorizzazioniSmaltimento()
    End Sub

    Private Sub ElencoAutorizzazioniSmaltimento_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutorizzazioniSmaltimento.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Row 0 is never removed. Other rows are removed by index from
            ' AutorizzazioniSmaltimento, and the list is rebuilt straight away.
            If ElencoAutorizzazioniSmaltimento.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'autorizzazione selezionata ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Autorizzazioni")
                If Risposta = MsgBoxResult.Yes Then
                    AutorizzazioniSmaltimento.Remove(ElencoAutorizzazioniSmaltimento.FocusedItem.Index)
                    PreparaAutorizzazioniSmaltimento()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Storage authorizations use the prefix "2" in the exchange value. For example, row 3 sends
    ''' "23".
    ''' </summary>
    Private Sub ElencoAutorizzazioniStoccaggio_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutorizzazioniStoccaggio.DoubleClick
        If VB.Left(ElencoAutorizzazioniStoccaggio.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = "2"
        Else
            Sistema.ScambioDati = "2" & VB6.Format(ElencoAutorizzazioniStoccaggio.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Autorizzazioni()
        FineForm.AziendaIsMudEnabled = m_AziendaIsMudEnabled

        FineForm.IsImpianto = True

        FineForm.ShowDialog()
        FineForm.Dispose()

        ' Rebuilds the storage list so it matches AutorizzazioniStoccaggio after the dialog
        ' closes.
        PreparaAutorizzazioniStoccaggio()
    End Sub

    Private Sub ElencoAutorizzazioniStoccaggio_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutorizzazioniStoccaggio.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Uses the same delete rule as the other lists: row 0 beeps, and any other row is
            ' removed by index after confirmation.
            If ElencoAutorizzazioniStoccaggio.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'autorizzazione selezionata ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Autorizzazioni")
                If Risposta = MsgBoxResult.Yes Then
                    AutorizzazioniStoccaggio.Remove(ElencoAutorizzazioniStoccaggio.FocusedItem.Index)
                    PreparaAutorizzazioniStoccaggio()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Transport authorizations use the prefix "1". For example, row 2 sends "12".
    ''' </summary>
    Private Sub ElencoAutorizzazioniTrasporto_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutorizzazioniTrasporto.DoubleClick
        If VB.Left(ElencoAutorizzazioniTrasporto.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = "1"
        Else
            Sistema.ScambioDati = "1" & VB6.Format(ElencoAutorizzazioniTrasporto.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Autorizzazioni()
        ' Only the transport dialog is opened with IsImpianto False, and it is the only one not
        ' given AziendaIsMudEnabled.
        FineForm.IsImpianto = False

        FineForm.ShowDialog()
        FineForm.Dispose()

        PreparaAutorizzazioniTrasporto()
    End Sub

    Private Sub ElencoAutorizzazioniTrasporto_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutorizzazioniTrasporto.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Deletion from AutorizzazioniTrasporto follows the same rule: row 0 only beeps.
            If ElencoAutorizzazioniTrasporto.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'autorizzazione selezionata ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Autorizzazioni")
                If Risposta = MsgBoxResult.Yes Then
                    AutorizzazioniTrasporto.Remove(ElencoAutorizzazioniTrasporto.FocusedItem.Index)
                    PreparaAutorizzazioniTrasporto()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Treatment authorizations use the prefix "3". For example, row 1 sends "31".
    ''' </summary>
    Private Sub ElencoAutorizzazioniTrattamento_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ElencoAutorizzazioniTrattamento.DoubleClick
        If VB.Left(ElencoAutorizzazioniTrattamento.FocusedItem.Name, 3) = DicNuovoElemento Then
            Sistema.ScambioDati = "3"
        Else
            Sistema.ScambioDati = "3" & VB6.Format(ElencoAutorizzazioniTrattamento.FocusedItem.Index, "0")
        End If

        Dim FineForm As New Autorizzazioni()
        FineForm.AziendaIsMudEnabled = m_AziendaIsMudEnabled

        FineForm.IsImpianto = True
        FineForm.ShowDialog()
        FineForm.Dispose()

        ' Rebuilds the treatment list from AutorizzazioniTrattamento after the dialog closes.
        PreparaAutorizzazioniTrattamento()
    End Sub

    Private Sub ElencoAutorizzazioniTrattamento_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ElencoAutorizzazioniTrattamento.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Risposta As MsgBoxResult

        If KeyCode = System.Windows.Forms.Keys.Delete Then
            ' Deletion from AutorizzazioniTrattamento follows the same rule: row 0 only beeps, and
            ' any other row is removed after confirmation.
            If ElencoAutorizzazioniTrattamento.FocusedItem.Index = 0 Then
                Beep()
            Else
                Risposta = MsgBox("Si conferma la cancellazione dell'autorizzazione selezionata ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Cancellazione Autorizzazioni")
                If Risposta = MsgBoxResult.Yes Then
                    AutorizzazioniTrattamento.Remove(ElencoAutorizzazioniTrattamento.FocusedItem.Index)
                    PreparaAutorizzazioniTrattamento()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same alphanumeric filter as Comune_KeyPress. A key for which the filter returns 0
    ''' is dropped.
    ''' </summary>
    Private Sub Fax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Fax.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
