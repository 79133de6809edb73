' Loads, edits and saves a company record together with its collection of local units on one form.
' Load reads Sistema.ScambioDati: an empty value starts insert mode with a single placeholder main
' unit, and any other value is used as the record key, after which the company and its units are
' read into UnitàLocaliAzienda. While inserting, the Validating handlers of name, address and
' street number copy those values into the first unit of that collection. Conferma_Click then
' finishes the main unit, marks units to be inserted and hands everything to Azienda.Aggiorna. The
' list double-click and Delete key open or remove units and redraw the list through
' PreparaUnitàLocali, and the KeyPress handlers filter typed characters through the Sistema
' helpers.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Partial Friend Class Aziende
    Inherits System.Windows.Forms.Form
    'Gestisce la conferma del contenuto della maschera
    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        ' Both objects are built fresh on each click. The UnitàLocale instance is only a holder:
        ' in insert mode it is replaced by the collection's first item and released before saving.
        Dim Azienda As New Azienda
        Dim UnitàLocale As New UnitàLocale
        'Compone il recordset
        If Not Inserimento Then Azienda.aa = SavCodice
        ' Text fields are copied exactly as typed, with no trimming or checks in this method.
        Azienda.RagioneSociale = RagioneSociale.Text
        Azienda.Indirizzo = Indirizzo.Text
        Azienda.NumeroCivico = NumeroCivico.Text
        Azienda.Cap = Cap.Text
        Azienda.Comune = Comune.Text
        Azienda.Provincia = Provincia.Text
        Azienda.Nazione = Nazione.Text
        Azienda.Telefono = Telefono.Text
        Azienda.Fax = Fax.Text
        Azienda.CodiceFiscale = CodiceFiscale.Text
        Azienda.PartitaIVA = PartitaIVA.Text
        Azienda.IscrizioneRegistroImprese = IscrizioneRegistroImprese.Text
        Azienda.IscrizioneRegistroSmaltitori = IscrizioneRegistroSmaltitori.Text
        ' A DBNull date value is stored as an empty string, and any other value is turned into
        ' text with CStr. Load reads it back with CDate, so both sides depend on the same date
        ' text format.
        If IsDBNull(DataAutorizzazione.Value) Then
            Azienda.DataAutorizzazione = ""
        Else
            Azienda.DataAutorizzazione = CStr(DataAutorizzazione.Value)
        End If

        ' CShort needs numeric text within -32768 to 32767; an empty or non-numeric field raises
        ' an exception before anything is saved. Load fills the three counters with "0" for new
        ' companies so they start convertible.
        Azienda.TotaleAddetti = CShort(TotaleAddetti.Text)
        Azienda.IstatAttivita = txtCodiceISTAT.Text
        If Mud.CheckState = System.Windows.Forms.CheckState.Checked Then
            Azienda.Mud = True
        Else
            Azienda.Mud = False
        End If
        ' TipoAzienda is an array of option buttons. Element 0 selects the private type, and any
        ' other state, including no button checked, falls to the second type.
        If TipoAzienda.Item(0).Checked Then
            Azienda.TipoAzienda = Azienda.TipologiaAzienda.TipoAziendaPrivata
        Else
            Azienda.TipoAzienda = Azienda.TipologiaAzienda.TipoComune
        End If

        ' Check boxes map to True only when Checked, so an Indeterminate state is stored as False.
        If chkAutoCalc.CheckState = System.Windows.Forms.CheckState.Checked Then
            Azienda.AutoCalc = True
        Else
            Azienda.AutoCalc = False
        End If

        If chkCessata.CheckState = System.Windows.Forms.CheckState.Checked Then
            Azienda.Cessata = True
        Else
            Azienda.Cessata = False
        End If

        ' Both counters follow the same CShort rule as TotaleAddetti.
        Azienda.AddettiUtenzeOrdinarie = CShort(AddettiUtenzeOrdinarie.Text)
        Azienda.AddettiUtenzeDiverse = CShort(AddettiUtenzeDiverse.Text)

        Azienda.TitolareCognome = TitolareCognome.Text
        Azienda.TitolareNome = TitolareNome.Text
        Azienda.TitolareIndirizzo = TitolareIndirizzo.Text
        Azienda.TitolareNumeroCivico = TitolareNumeroCivico.Text
        Azienda.TitolareCap = TitolareCap.Text
        Azienda.TitolareComuneResidenza = TitolareComuneResidenza.Text
        Azienda.TitolareProvincia = TitolareProvincia.Text
        Azienda.TitolareNazionalità = TitolareNazionalita.Text
        Azienda.TitolareTelefono = TitolareTelefono.Text
        Azienda.TitolareFax = TitolareFax.Text

        Azienda.RappresentanteCognome = RappresentanteCognome.Text
        Azienda.RappresentanteNome = RappresentanteNome.Text
        Azienda.RappresentanteIndirizzo = RappresentanteIndirizzo.Text
        Azienda.RappresentanteNumeroCivico = RappresentanteNumeroCivico.Text
        Azienda.RappresentanteCap = RappresentanteCap.Text
        Azienda.RappresentanteComuneResidenza = RappresentanteComuneResidenza.Text
        Azienda.RappresentanteProvincia = RappresentanteProvincia.Text
        Azienda.RappresentanteNazionalità = RappresentanteNazionalita.Text
        Azienda.RappresentanteTelefono = RappresentanteTelefono.Text
        Azienda.RappresentanteFax = RappresentanteFax.Text
        Azienda.CommCognome = txtCommCognome.Text
        Azienda.CommNome = txtCommNome.Text
        Azienda.CommIndirizzo = txtCommIndirizzo.Text
        Azienda.CommCivico = txtCommCivico.Text
        Azienda.CommCAP = txtCommCap.Text
        Azienda.CommComune = txtCommComune.Text
        Azienda.CommProvincia = txtCommProvincia.Text
        Azienda.CommNazionalita = txtCommNazionalita.Text
        Azienda.CommTelefono = txtCommTelefono.Text
        Azienda.CommFax = txtCommFax.Text
        ' The combo index itself is stored, and Load restores it as an index, so the item order of
        ' cmbMesiAttivita defines the stored values. With nothing selected the stored value is -1.
        Azienda.MesiAttivita = cmbMesiAttivita.SelectedIndex
        Azienda.IBAN = txtIBAN.Text
        Azienda.Email = txtEmail.Text
        Azienda.PEC = txtPEC.Text
        Azienda.Note = Note.Text
        'se in inserimento, devo aggiornare la sede principale
        If Inserimento Then
            'se l'operazione prevede l'inserimento, riempio almeno i dati
            'dell'unità locale principale coi dati appena inseriti
            UnitàLocale = UnitàLocaliAzienda.Item(1)
            'scrive il titolo dell'unità locale partendo dalla
            If m_Att_NuovaAzUL <> "" Then UnitàLocale.TipoAttività = Val(m_Att_NuovaAzUL)
            'devo scrivere il nome dell'unità principale per riempire
            'i campi dell'azienda
            If UnitàLocale.NomeInsediamento = DicUnitàPrincipale Then
                ' The placeholder check wins over m_Att_NuovaAzUL. For example, with
                ' m_Att_NuovaAzUL = "2" the type first becomes 2, but if the unit still has the
                ' placeholder name from Load it takes the company name and the producer type
                ' instead. If RagioneSociale_Validating has already copied the name, this branch
                ' is skipped and the value 2 stays.
                UnitàLocale.NomeInsediamento = Azienda.RagioneSociale
                UnitàLocale.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore
            End If
            UnitàLocale = Nothing
        End If
        ' The loop visits every unit, including the main one added in Load with Riferimento -1,
        ' which the test leaves unchanged. For example, a unit with Riferimento 30002 is reset to
        ' -1 before saving, while one with 29999 keeps its value.
        Dim Locali As UnitàLocale
        For Each Locali In UnitàLocaliAzienda
            If Locali.Riferimento >= 30000 Then Locali.Riferimento = -1
            'di nuovo, se proprio non l'ha nominata come unità principale,
            'devo forzare l'identificativo ad un numero maggiore di 30000 a -1
            'in modo da identificarlo come inserimento
        Next Locali
        ' The whole collection, as edited on this form, travels to Aggiorna together with the
        ' company fields.
        Azienda.ListaUnitàLocali = UnitàLocaliAzienda
        ' Insert or update mode comes from Inserimento, which Load sets. Aggiorna returns a
        ' Boolean. On False the form stays open with its data, so the user can correct it and
        ' confirm again.
        If Inserimento Then
            If Azienda.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            If Azienda.Aggiorna(FrameDatabase.TipoAggiornamento.Modifica) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The chosen row reaches the UnitàLocali dialog through the shared Sistema.ScambioDati. It is
    ''' empty for the row whose name starts with DicNuovaUnità, and otherwise it is the item name
    ''' without its first three characters.
    ''' </summary>
    Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
        If VB.Left(Elenco.FocusedItem.Name, 3) = DicNuovaUnità Then
            Sistema.ScambioDati = ""

        Else
            Sistema.ScambioDati = Microsoft.VisualBasic.Compatibility.VB6.Format(Elenco.FocusedItem.Name, "0").Substring(3)
        End If
        ' The dialog receives the nation and MUD state currently shown on this form, not the saved
        ' values.
        Dim UnitàLocali As New UnitàLocali
        UnitàLocali.NazioneAzienda = Nazione.Text
        UnitàLocali.AziendaIsMudEnabled = Mud.Checked
        ' ShowDialog blocks until the dialog closes. The list is then redrawn from the collection,
        ' however the dialog was closed.
        UnitàLocali.ShowDialog()
        PreparaUnitàLocali()

    End Sub

    Private Sub Elenco_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Elenco.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Integer division by &H10000 moves the modifier flags of KeyData into the low bits. For
        ' example, Shift+Delete gives 1 and Ctrl+Delete gives 2.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        'gestisce i tasti premuti. in questo caso, con cancella fa eliminare
        'la prima voce su cartella attività
        Dim UnitàLocale As UnitàLocale
        UnitàLocale = New UnitàLocale
        ' Only Delete acts here. The placeholder row just beeps, the main site row (marked in its
        ' second column) is refused, and any other row is looked up in the collection by the key
        ' taken from its item name.
        If KeyCode = System.Windows.Forms.Keys.Delete Then
            If Elenco.FocusedItem.Text = "Nuova Unità Locale" Then
                Beep()
            ElseIf Elenco.FocusedItem.SubItems(1).Text = "Sede Centrale" Then
                MsgBox("Non è possibile cancellare l'unità locale principale dell'azienda!", MsgBoxStyle.Critical, "Cancellazione Unità Locale")
            Else
                ' The key is the item name after its first three characters, the same part
                ' Elenco_DoubleClick passes to the dialog.
                UnitàLocale = UnitàLocaliAzienda.Item(Elenco.FocusedItem.Name.Substring(3))
                ' A unit that UnitaLocale_Utilizzata reports as used, checked by its Riferimento,
                ' cannot be deleted.
                If UnitaLocale_Utilizzata(UnitàLocale.Riferimento) Then
                    MsgBox("Impossibile cancellare l'unità locale selezionata perchè utilizzata.", MsgBoxStyle.Exclamation, "Cancellazione Unità Locale")
                    UnitàLocale = Nothing
                Else
                    ' DefaultButton2 makes No the default, so pressing Enter on the prompt does
                    ' not delete.
                    If (MsgBox("Si conferma la cancellazione dell'unità locale " & Elenco.FocusedItem.Text & " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Cancellazione Unità Locale") = MsgBoxResult.Yes) Then
                        ' The unit is removed from the collection held by the form, and the list
                        ' is redrawn from that collection straight after.
                        UnitàLocaliAzienda.Remove(Microsoft.VisualBasic.Compatibility.VB6.Format(Elenco.FocusedItem.Name, "0").Substring(3))
                        PreparaUnitàLocali()
                    End If
                    UnitàLocale = Nothing
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: it resets state and the unit collection, calls EnsureDatabase before
    ''' any read, and fills the controls for insert or edit mode. Only then does it draw the unit
    ''' list, load the nation suggestions and call SetMandatoryFields, so those steps see the final
    ''' values.
    ''' </summary>
    Private Sub Aziende_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Azienda As New Azienda
        Dim UnitàLocale As New UnitàLocale
        Dim NazioniList As New AutoCompleteStringCollection
        ' CodiceAlbo starts at 0 on every opening. With Versione115 set, cmdAlbo stays disabled
        ' whatever the mode later decides about its visibility.
        CodiceAlbo = 0
        If Versione115 Then
            cmdAlbo.Enabled = False
        End If
        ' The wait cursor covers the database work below and is restored at the end of this
        ' method.
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)
        ' Clearing first discards any units left in the collection from earlier use.
        UnitàLocaliAzienda.Clear()
        FunzioniDatabase.EnsureDatabase()
        'Verifica se aprire in modifica o in inserimento. Se ScambioDati è vuoto siamo
        'in inserimento
        If Sistema.ScambioDati = "" Then
            ' The new main unit gets Riferimento -1 and is stored under the key "-1".
            ' Conferma_Click and the Validating handlers reach it as Item(1) because it is the
            ' first item added.
            UnitàLocale.Riferimento = -1
            '26/09/02 Fitto nome della sede uguale a Sede Principale
            ': se in inserimento deve essere obbligatorio prendere per forza questo valore

            UnitàLocale.NomeInsediamento = DicUnitàPrincipale
            UnitàLocale.Nazione = "ITALIA"
            UnitàLocaliAzienda.Add(UnitàLocale, CStr(UnitàLocale.Riferimento))

            ' These defaults are ITALIA as the nation, zero counters so CShort in Conferma_Click
            ' succeeds, and today's date for the authorisation.
            Nazione.Text = "ITALIA"
            TotaleAddetti.Text = "0"
            AddettiUtenzeOrdinarie.Text = "0"
            AddettiUtenzeDiverse.Text = "0"
            DataAutorizzazione.Value = Today
            'Inizializza gli oggetti necessari
            '02/07/2004
            'abilito il bottone di associazione albo
            Inserimento = True
            ' cmdAlbo is shown only in insert mode and hidden in edit mode.
            cmdAlbo.Visible = True
        Else
            'Assegna a SavCodice il proprio valore, in quanto in ScambioDati c’è l’Identif. della tabella
            SavCodice = Sistema.ScambioDati

            ' SavCodice keeps the record key so Conferma_Click can reuse it for the update.
            Azienda.aa = SavCodice
            ' If no record matches the key, the controls keep their designer values and the unit
            ' collection stays empty, yet the form still opens in edit mode.
            If Azienda.Esiste Then
                'modificati con Mandatory
                RagioneSociale.Text = Azienda.RagioneSociale
                Indirizzo.Text = Azienda.Indirizzo
                NumeroCivico.Text = Azienda.NumeroCivico
                Cap.Text = Azienda.Cap
                Comune.Text = Azienda.Comune
                Provincia.Text = Azienda.Provincia
                Nazione.Text = Azienda.Nazione
                Telefono.Text = Azienda.Telefono
                Fax.Text = Azienda.Fax
                CodiceFiscale.Text = Azienda.CodiceFiscale
                PartitaIVA.Text = Azienda.PartitaIVA
                IscrizioneRegistroImprese.Text = Azienda.IscrizioneRegistroImprese
                IscrizioneRegistroSmaltitori.Text = Azienda.IscrizioneRegistroSmaltitori
                ' The stored text is converted back with CDate, mirroring the CStr used in
                ' Conferma_Click.
                DataAutorizzazione.Value = CDate(Azienda.DataAutorizzazione)
                TotaleAddetti.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Azienda.TotaleAddetti)
                txtCodiceISTAT.Text = Azienda.IstatAttivita
                ' The check boxes are only ever set to Checked here, never cleared, so unchecked
                ' records rely on the designer's initial state. Switching Mud to Checked raises
                ' Mud_CheckStateChanged, which recolours the MUD-related fields.
                If Azienda.Mud Then
                    Mud.CheckState = System.Windows.Forms.CheckState.Checked
                End If
                ' Any stored type other than the private one selects the second option button.
                If Azienda.TipoAzienda = Azienda.TipologiaAzienda.TipoAziendaPrivata Then
                    TipoAzienda.Item(0).Checked = True
                Else
                    TipoAzienda.Item(1).Checked = True
                End If
                If Azienda.AutoCalc Then
                    chkAutoCalc.CheckState = System.Windows.Forms.CheckState.Checked
                End If
                If Azienda.Cessata Then
                    chkCessata.CheckState = System.Windows.Forms.CheckState.Checked
                End If
                AddettiUtenzeOrdinarie.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Azienda.AddettiUtenzeOrdinarie)
                AddettiUtenzeDiverse.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Azienda.AddettiUtenzeDiverse)

                TitolareCognome.Text = Azienda.TitolareCognome
                TitolareNome.Text = Azienda.TitolareNome
                TitolareIndirizzo.Text = Azienda.TitolareIndirizzo
                TitolareNumeroCivico.Text = Azienda.TitolareNumeroCivico
                TitolareCap.Text = Azienda.TitolareCap
                TitolareComuneResidenza.Text = Azienda.TitolareComuneResidenza
                TitolareProvincia.Text = Azienda.TitolareProvincia
                TitolareNazionalita.Text = Azienda.TitolareNazionalità
                TitolareTelefono.Text = Azienda.TitolareTelefono
                TitolareFax.Text = Azienda.TitolareFax

                RappresentanteCognome.Text = Azienda.RappresentanteCognome
                RappresentanteNome.Text = Azienda.RappresentanteNome
                RappresentanteIndirizzo.Text = Azienda.RappresentanteIndirizzo
                RappresentanteNumeroCivico.Text = Azienda.RappresentanteNumeroCivico
                RappresentanteCap.Text = Azienda.RappresentanteCap
                RappresentanteComuneResidenza.Text = Azienda.RappresentanteComuneResidenza
                RappresentanteProvincia.Text = Azienda.RappresentanteProvincia
                RappresentanteNazionalita.Text = Azienda.RappresentanteNazionalità
                RappresentanteTelefono.Text = Azienda.RappresentanteTelefono
                RappresentanteFax.Text = Azienda.RappresentanteFax
                txtCommCognome.Text = Azienda.CommCognome
                txtCommNome.Text = Azienda.CommNome
                txtCommIndirizzo.Text = Azienda.CommIndirizzo
                txtCommCivico.Text = Azienda.CommCivico
                txtCommCap.Text = Azienda.CommCAP
                txtCommComune.Text = Azienda.CommComune
                txtCommProvincia.Text = Azienda.CommProvincia
                txtCommNazionalita.Text = Azienda.CommNazionalita
                txtCommTelefono.Text = Azienda.CommTelefono
                txtCommFax.Text = Azienda.CommFax
                ' The stored number is used directly as the combo index. A value outside -1 to the
                ' item count minus one makes SelectedIndex raise ArgumentOutOfRangeException.
                cmbMesiAttivita.SelectedIndex = Azienda.MesiAttivita
                txtIBAN.Text = Azienda.IBAN
                txtEmail.Text = Azienda.Email
                txtPEC.Text = Azienda.PEC
                Note.Text = Azienda.Note
                FiltroTemporaneo = ""
                ' GetListaUnitaLocali(True) replaces the collection cleared earlier. The new
                ' collection is the one the list, the Delete key and Conferma_Click then work on.
                UnitàLocaliAzienda = Azienda.GetListaUnitaLocali(True)
            End If
            ' Edit mode is set even when the record was not found.
            Inserimento = False
            cmdAlbo.Visible = False
        End If
        'posiziono la prima cartella
        Cartella.SelectedIndex = 0
        'nasconde la chiave dell'unità locale
        Elenco.Columns(1).Width = 0
        'Disegna la list delle unità locali
        PreparaUnitàLocali()
        'autocompletamento nazioni
        Dim s As DAO.Recordset = FunzioniDatabase.EseguiQuery("SELECT NazDesc FROM NAZIONI ORDER BY NazDesc", 0)
        ' DAO loop: read NazDesc, move to the next record, and stop at EOF. Names are upper-cased
        ' with the invariant culture, so the suggestions share the upper-case form of the default
        ' ITALIA.
        While Not s.EOF = True
            NazioniList.Add(s.Fields("NazDesc").Value.ToString.ToUpperInvariant)
            s.MoveNext()
        End While
        s.Close()
        s = Nothing
        ' WinForms AutoComplete works only on a single-line TextBox, so Multiline is switched off
        ' before the custom source is attached.
        Nazione.Multiline = False
        Nazione.AutoCompleteMode = AutoCompleteMode.Suggest
        Nazione.AutoCompleteSource = AutoCompleteSource.CustomSource
        Nazione.AutoCompleteCustomSource = NazioniList

        SetMandatoryFields()
        Azienda = Nothing
        UnitàLocale = Nothing
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Runs when the address field loses focus. In insert mode the address is mirrored into the
    ''' main unit created in Load, and in edit mode nothing changes. Cancel is read and written back
    ''' unchanged, so this validation never blocks the focus change.
    ''' </summary>
    Private Sub Indirizzo_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Indirizzo.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnitàLocale As New UnitàLocale
        If Inserimento Then
            'se sono in inserimento scrive che l'indirizzo è
            'lo stesso sulla prima unità locale(per default)
            UnitàLocale = UnitàLocaliAzienda.Item(1)
            UnitàLocale.Indirizzo = Indirizzo.Text
        End If
        UnitàLocale = Nothing
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Fields tied to MUD get a highlight colour when it is checked and white otherwise. IIf
    ''' evaluates both branches and returns an Object, which FromOle turns back into a Color under
    ''' Option Strict Off.
    ''' </summary>
    Private Sub Mud_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Mud.CheckStateChanged
        'Se la ditta NON segue un mud, le caselle vengono tutte «scolorate»
        Dim SfondoPredefinito As System.Drawing.Color = System.Drawing.ColorTranslator.FromOle(IIf(Mud.CheckState = Windows.Forms.CheckState.Checked, &H80FFFF, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)))
        IscrizioneRegistroImprese.BackColor = SfondoPredefinito
        TotaleAddetti.BackColor = SfondoPredefinito
        txtCodiceISTAT.BackColor = SfondoPredefinito
        TitolareCognome.BackColor = SfondoPredefinito
        TitolareNome.BackColor = SfondoPredefinito
        RappresentanteCognome.BackColor = SfondoPredefinito
        RappresentanteNome.BackColor = SfondoPredefinito
        cmbMesiAttivita.BackColor = SfondoPredefinito
    End Sub
    ''' <summary>
    ''' Every KeyPress handler follows one pattern: the character code goes to a Sistema helper, and
    ''' the returned code replaces the typed character. A return of 0 means the key is rejected, so
    ''' Handled stops it. NumeroCivico, Provincia, IscrizioneRegistroImprese,
    ''' RappresentanteNumeroCivico and RappresentanteProvincia all pass the flag pair 0, -1.
    ''' </summary>
    Private Sub NumeroCivico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroCivico.KeyPress
        'solo caratteri maiuscoli e numeri
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the street number into the main unit in insert mode, in the same way
    ''' Indirizzo_Validating does for the address.
    ''' </summary>
    Private Sub NumeroCivico_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles NumeroCivico.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnitàLocale As New UnitàLocale
        If Inserimento Then
            'se sono in inserimento scrive
            'che il numero civico è lo stesso per la
            'prima unità locale(per default)
            UnitàLocale = UnitàLocaliAzienda.Item(1)
            UnitàLocale.NumeroCivico = NumeroCivico.Text
        End If
        UnitàLocale = Nothing
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub Provincia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Provincia.KeyPress
        'solo caratteri maiuscoli e numeri
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The flag pair -1, 0 is shared by RagioneSociale, Indirizzo, the Rappresentante surname,
    ''' name, town, address, fax and telephone fields, and the Titolare surname and town fields.
    ''' </summary>
    Private Sub RagioneSociale_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RagioneSociale.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub Indirizzo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Indirizzo.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Nazione and RappresentanteNazionalita are the only fields in this class that pass the pair
    ''' -1, -1.
    ''' </summary>
    Private Sub Nazione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Nazione.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        'dall'UK e dalla Germania mi capitano nazioni con spazio o trattino (esempio KINGDOM OF THE NETHERLAND o REPUBLIC OF IRLAND)
        'quindi lasciamo accettare anche gli spazi e trattini
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' CarattereNumerico also receives the field's current text along with the key. PartitaIVA,
    ''' TitolareCap and RappresentanteCap all use it with 0 as the last argument.
    ''' </summary>
    Private Sub PartitaIVA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles PartitaIVA.KeyPress
        'solo numeri
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereNumerico(PartitaIVA.Text, KeyAscii, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub IscrizioneRegistroImprese_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles IscrizioneRegistroImprese.KeyPress
        'converte in maiuscoolo, solo numeri
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' In insert mode this copies the company name into the main unit's NomeInsediamento. After it
    ''' runs, the name no longer equals DicUnitàPrincipale unless the typed text happens to match
    ''' it. Conferma_Click then skips its renaming branch and does not force the producer activity
    ''' type.
    ''' </summary>
    Private Sub RagioneSociale_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles RagioneSociale.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnitàLocale As New UnitàLocale
        If Inserimento Then
            'se sono in inserimento
            'scrive che il nome del sito
            'è lo stesso per la prima
            'unità locale, almeno finchè non lo viene modificato
            UnitàLocale = UnitàLocaliAzienda.Item(1)
            UnitàLocale.NomeInsediamento = RagioneSociale.Text
        End If
        UnitàLocale = Nothing
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Uses the same numeric filter as PartitaIVA, fed with this field's own text.
    ''' </summary>
    Private Sub RappresentanteCap_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteCap.KeyPress
        'solo caratteri numerici
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereNumerico(RappresentanteCap.Text, KeyAscii, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub RappresentanteCognome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteCognome.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub RappresentanteComuneResidenza_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteComuneResidenza.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub RappresentanteFax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteFax.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub RappresentanteIndirizzo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteIndirizzo.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other Rappresentante fields, this one passes the -1, -1 pair that Nazione uses.
    ''' </summary>
    Private Sub RappresentanteNazionalita_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteNazionalita.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub RappresentanteNome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteNome.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub RappresentanteNumeroCivico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteNumeroCivico.KeyPress
        'converte in maiuscoolo,i solo numeri e lettere
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The province field uses 0, -1 as Provincia does, while the town field above uses -1, 0.
    ''' </summary>
    Private Sub RappresentanteProvincia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteProvincia.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub RappresentanteTelefono_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles RappresentanteTelefono.KeyPress
        'converte in maiuscoolo, niente spazio
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same numeric filter as RappresentanteCap, fed with TitolareCap's own text.
    ''' </summary>
    Private Sub TitolareCap_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareCap.KeyPress
        'solo caratteri numerici
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereNumerico(TitolareCap.Text, KeyAscii, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Filters with the pair -1, 0, like the matching Rappresentante surname field.
    ''' </summary>
    Private Sub TitolareCognome_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareCognome.KeyPress
        'solo caratteri alfanumerici maiuscoli
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Filters with the pair -1, 0, like RappresentanteComuneResidenza.
    ''' </summary>
    Private Sub TitolareComuneResidenza_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TitolareComuneResidenza.KeyPress
        'solo caratteri alfanumerici maiuscoli
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
