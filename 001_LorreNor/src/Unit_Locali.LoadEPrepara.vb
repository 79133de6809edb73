' Sets up the form for editing one local unit ("unità locale") of the company. The form works in
' insert mode when Sistema.ScambioDati is empty and in edit mode otherwise, where that value is
' the key of the unit in UnitàLocaliAzienda. The load handler copies the unit's authorization,
' vehicle and driver collections into form-level fields, and the Prepara routines then rebuild the
' list views from those fields, so the fields must be assigned before any Prepara call. The
' KeyPress handlers filter what can be typed into the address fields.
Imports Microsoft.VisualBasic.Compatibility.VB6

Imports Qualaren.Ambiente.CSVTools

Imports dv.Plugin.Connector
Imports Qualaren.DbPortability

Partial Friend Class UnitàLocali
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every control in a fixed order: lookup lists first, then the unit's values, then the
    ''' list views, the plant and producer combos, country autocompletion and colours. Unità is read
    ''' again after the If/Else, so in insert mode the freshly constructed object's defaults feed
    ''' the MUD, producer and register fields.
    ''' </summary>
    Private Sub UnitàLocali_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim ListaStringhe As New Collection
        ' Only serves as the loop variable for the two code lists; its initial instance is
        ' replaced by the first element.
        Dim CodRif As New CodRiferimento
        ' In insert mode this new object is never replaced, so its collections and property values
        ' are what the form shows.
        Dim Unità As New UnitàLocale

        IsInitializing = True

        Cursor.Current = Cursors.WaitCursor

        'posizione della finestra ...
        Sistema.PosizionaFinestra(Me)

        'caricamento codici recupero/smaltimento ...
        ListaStringhe = FunzioniArchivi.ListaCodiciRecupero
        ' Each code is shown as "Codice - Descrizione"; edit mode later finds the stored code by
        ' trimming the first three characters of the item, so a code "D1" shown as "D1 - ..."
        ' matches as "D1".
        For Each CodRif In ListaStringhe
            CodiceRecupero.Items.Add(CodRif.Codice & " - " & CodRif.Descrizione)
        Next

        ListaStringhe = FunzioniArchivi.ListaCodiciSmaltimento
        For Each CodRif In ListaStringhe
            CodiceSmaltimento.Items.Add(CodRif.Codice & " - " & CodRif.Descrizione)
        Next

        'lista categoria discarica D.Lgs. 36/2003 ...
        CategoriaDiscarica.Items.Add("Prima")
        ' Edit mode matches the stored category against the whole item text, so a saved
        ' CategoriaDiscarica must equal one of these strings exactly.
        CategoriaDiscarica.Items.Add("Seconda tipo 'A'")
        CategoriaDiscarica.Items.Add("Seconda tipo 'B'")
        CategoriaDiscarica.Items.Add("Seconda tipo 'C'")
        CategoriaDiscarica.Items.Add("Terza")

        ' Tabs 1 to 4 belong to transport, storage, treatment and disposal; they start disabled,
        ' and edit mode enables only the one matching the unit's activity. In insert mode all four
        ' stay disabled here, and tab 0 is never touched.
        Cartella.TabPages.Item(1).Enabled = False
        Cartella.TabPages.Item(2).Enabled = False
        Cartella.TabPages.Item(3).Enabled = False
        Cartella.TabPages.Item(4).Enabled = False

        'pagina di trasporto ...
        txtAlboTrasporto.Enabled = False

        'lista delle codici esenzioni IVA
        If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then

            ' The combo holds key/value pairs: the key is what edit mode selects via
            ' SelectedValue, the value is the visible text.
            cmbCodiceEsenzioneIVA.DataSource = ContabHelper.LoadCodiciEsenzioneIVA()
            cmbCodiceEsenzioneIVA.ValueMember = "Key"
            cmbCodiceEsenzioneIVA.DisplayMember = "Value"

        Else

            cmbCodiceEsenzioneIVA.Enabled = False

        End If

        ' An empty exchange value means a new unit; any other value is the collection key of the
        ' unit to edit.
        If Sistema.ScambioDati = "" Then

            'se si sta inserendo una nuova unità prendo come lista di autorizzazioni, automezzi e autisti le liste
            'della mia azienda ...
            AutorizzazioniTrasporto = Unità.AutorizzazioniTrasporto
            AutorizzazioniStoccaggio = Unità.AutorizzazioniStoccaggio
            AutorizzazioniTrattamento = Unità.AutorizzazioniTrattamento
            AutorizzazioniSmaltimento = Unità.AutorizzazioniSmaltimento
            AutomezziUnitàLocale = Unità.ListaAutomezzi
            AutistiUnitàLocale = Unità.ListaAutisti

            ' A new unit defaults to the company's country.
            Nazione.Text = m_NazioneAzienda

            CapacitàMassima.Text = "0"

            Inserimento = True

            'Campi Tipo impianto MUD Utilizzati per compilare la MUD
            cmbTipologiaImpianto.SelectedIndex = -1
            txtCapacitaMax.Text = ""
            txtCapacitaMaxRifPericolosi.Text = ""
            txtCapacitaMaxRifNonPericolosi.Text = ""

            ' Without the invoicing plugin the combo has no data source, so the default first
            ' entry is chosen only when it is loaded.
            If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then cmbCodiceEsenzioneIVA.SelectedIndex = 0

        Else

            ' SavPosizione keeps the key of the unit being edited.
            SavPosizione = Sistema.ScambioDati
            If UnitàLocaliAzienda.Count > 0 Then
                ' With an empty collection Unità stays the new object, so the form shows defaults
                ' even though Inserimento ends up False.
                Unità = UnitàLocaliAzienda.Item(SavPosizione.ToString)
            End If

            'carico le liste della mia unità di trasporto ...
            AutorizzazioniTrasporto = Unità.AutorizzazioniTrasporto
            AutorizzazioniStoccaggio = Unità.AutorizzazioniStoccaggio
            AutorizzazioniTrattamento = Unità.AutorizzazioniTrattamento
            AutorizzazioniSmaltimento = Unità.AutorizzazioniSmaltimento
            AutomezziUnitàLocale = Unità.ListaAutomezzi
            AutistiUnitàLocale = Unità.ListaAutisti

            ' The TipoAttività radio array runs 0 to 5 in the order producer, transport, storage,
            ' treatment, disposal, intermediary. Every type except producer enables the transport
            ' register field, and only transport to disposal also enable their tab page.
            Select Case Unità.TipoAttività
                Case UnitàLocale.TipologiaAttività.AttivitàProduttore
                    TipoAttività(0).Checked = True
                Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
                    TipoAttività(1).Checked = True
                    Cartella.TabPages.Item(1).Enabled = True
                    txtAlboTrasporto.Enabled = True
                Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio
                    TipoAttività(2).Checked = True
                    Cartella.TabPages.Item(2).Enabled = True
                    txtAlboTrasporto.Enabled = True
                Case UnitàLocale.TipologiaAttività.AttivitàTrattamento
                    TipoAttività(3).Checked = True
                    Cartella.TabPages.Item(3).Enabled = True
                    txtAlboTrasporto.Enabled = True
                Case UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                    TipoAttività(4).Checked = True
                    Cartella.TabPages.Item(4).Enabled = True
                    txtAlboTrasporto.Enabled = True
                Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
                    TipoAttività(5).Checked = True
                    txtAlboTrasporto.Enabled = True
            End Select

            'temporaneo/preferita ...
            If Unità.Temporaneo Then Temporaneo.CheckState = CheckState.Checked
            If Unità.Preferita Then Preferiti.CheckState = CheckState.Checked

            'cessata
            chkIsCessata.Checked = Unità.IsCessata

            'altre informazioni ...
            NomeInsediamento.Text = Unità.NomeInsediamento
            Indirizzo.Text = Unità.Indirizzo
            NumeroCivico.Text = Unità.NumeroCivico
            Cap.Text = Unità.Cap
            Me.Comune.Text = Unità.Comune
            Provincia.Text = Unità.Provincia
            IstatComune.Text = Unità.IstatComune
            Nazione.Text = Unità.Nazione

            Telefono.Text = Unità.Telefono
            Fax.Text = Unità.Fax
            txtAlboTrasporto.Text = Unità.AlboTrasporto
            txtEmail.Text = Unità.Email

            ' The unit's TipoTrattamento flags are 1-based while the checkbox array is 0-based,
            ' hence I + 1: flag 1 drives checkbox 0, flag 12 drives checkbox 11. Boxes are only
            ' checked here, never cleared.
            For I As Short = 0 To 11 'NUM_MAX_TIPOLOGIA_TRATTAMENTO - 1 ...
                If Unità.TipoTrattamento(I + 1) Then TipoTrattamento(I).CheckState = CheckState.Checked
            Next

            ' An empty code skips the search; if no item's trimmed three-character prefix equals
            ' the code, the selection is left as it is.
            If Not Unità.CodiceRecupero = "" Then
                For J As Short = 0 To CodiceRecupero.Items.Count - 1
                    If Trim(Strings.Left(GetItemString(CodiceRecupero, J), 3)) = Unità.CodiceRecupero Then
                        CodiceRecupero.SelectedIndex = J
                        Exit For
                    End If
                Next
            End If

            If Not Unità.CodiceSmaltimento = "" Then
                For J As Short = 0 To CodiceSmaltimento.Items.Count - 1
                    If Trim(Strings.Left(GetItemString(CodiceSmaltimento, J), 3)) = Unità.CodiceSmaltimento Then
                        CodiceSmaltimento.SelectedIndex = J
                        Exit For
                    End If
                Next
            End If

            If Not Unità.CategoriaDiscarica = "" Then
                For I As Short = 0 To CategoriaDiscarica.Items.Count - 1
                    If GetItemString(CategoriaDiscarica, I) = Unità.CategoriaDiscarica Then
                        CategoriaDiscarica.SelectedIndex = I
                        Exit For
                    End If
                Next
            End If

            ' Format with no pattern turns the number into its general text form.
            CapacitàMassima.Text = Format(Unità.CapacitàMassima)

            Note.Text = Unità.Note

            ' Only meaningful when the combo was bound to the plugin's codes above.
            If PluginHelper.IsLoadedPlugin("Qualaren.Ambiente.Fatturazione") Then cmbCodiceEsenzioneIVA.SelectedValue = Unità.CodiceEsenzioneIVA

            Inserimento = False

            chkIsGiacenzaLocked.Checked = Unità.IsGiacenzaLocked

        End If

        ' Always opens on the first tab, whatever tab pages were enabled.
        Cartella.SelectedIndex = 0

        ' Must follow the If/Else, because these routines read the collection fields assigned in
        ' both branches.
        PreparaAutorizzazioniTrasporto()
        PreparaAutorizzazioniStoccaggio()
        PreparaAutorizzazioniTrattamento()
        PreparaAutorizzazioniSmaltimento()
        PreparaAutomezzi()
        PreparaAutisti()

        Dim objForm As System.Drawing.Graphics
        Dim ingr As Decimal

        ' The scale factor is the screen's horizontal DPI over 96, so the layout below keeps its
        ' proportions; at 144 DPI ingr is 1.5, placing the group near (25.5, 562.5) before
        ' conversion to whole pixels and making it 81 pixels high.
        objForm = CreateGraphics()
        ingr = objForm.DpiX / 96.0!
        objForm.Dispose()

        ' The plant types must be loaded before SelectedValue is set below, or the stored ID would
        ' find nothing to select.
        LoadTipiImpianto()

        'riposizionamento della frame degli impianti
        grpImpianto.Location = New System.Drawing.Point(17 * ingr, 375 * ingr)
        ' The group takes the storage list view's width so both line up.
        grpImpianto.Size = New System.Drawing.Size(ElencoAutorizzazioniStoccaggio.Width, 54 * ingr)

        cmbTipologiaImpianto.SelectedValue = Unità.ID_TipologiaImpianto
        ' These assignments overwrite the blanks set in insert mode with the new unit object's
        ' values.
        txtCapacitaMax.Text = Unità.CapacitaAutMax
        txtCapacitaMaxRifPericolosi.Text = Unità.CapacitaAutRifPericolosi
        txtCapacitaMaxRifNonPericolosi.Text = Unità.CapacitaAutRifNonPericolosi

        ' Loaded before the stored producer type is selected, for the same reason as the plant
        ' types.
        LoadTipiProduttore()
        cmbTipoProduttore.SelectedValue = Unità.IdTipoProduttore
        ' The producer type is visible only for producer units, and its label follows it.
        cmbTipoProduttore.Visible = CBool(IIf(Unità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore, True, False))
        lblTipoProduttore.Visible = cmbTipoProduttore.Visible

        'gestione dell'autocompletamento ...
        Dim SourceCodici As New AutoCompleteStringCollection()
        ' Country names from the NAZIONI table become upper-case autocomplete suggestions for the
        ' Nazione field.
        Dim rs As DAO.Recordset = FunzioniDatabase.EseguiQuery("SELECT NazDesc FROM NAZIONI ORDER BY NazDesc")

        While Not rs.EOF
            SourceCodici.Add(rs.Fields("NazDesc").Value.ToString.ToUpperInvariant) 'aggiungo alla lista ...
            rs.MoveNext()
        End While
        ' The recordset is closed once all rows have been read.
        rs.Close() : rs = Nothing

        ' WinForms autocompletion only works on single-line text boxes, so Multiline is forced off
        ' before the custom source is attached.
        Nazione.Multiline = False
        Nazione.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Nazione.AutoCompleteSource = AutoCompleteSource.CustomSource
        Nazione.AutoCompleteCustomSource = SourceCodici
        'fine della gestione ...

        chkStampaRegistro.Checked = Unità.StampaRegistro
        chkRemindStampaRegistro.Checked = Unità.RemindStampaRegistro
        ' The reminder can only be changed when register printing is on for the unit.
        chkRemindStampaRegistro.Enabled = Unità.StampaRegistro

        ' Runs before the producer and MUD blocks below, so the colours and enabled states those
        ' blocks assign are the last ones left on their fields.
        SetMandatoryFields()

        'Per gli autoproduttori l'albo di trasporto è sempre a false
        If Unità.TipoAttività = UnitàLocale.TipologiaAttività.AttivitàProduttore Then
            txtAlboTrasporto.Enabled = False
            ' FromOle converts the OLE colour value into the light grey used to mark the field as
            ' unavailable.
            txtAlboTrasporto.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
        End If

        'Enabling mandatory fields for MUD
        If m_AziendaIsMudEnabled Then

            'Se stoccaggio dati MUD automatico obbligatorio?

            Select Case Unità.TipoAttività
                ' Only when the company uses MUD are plant type and capacities highlighted, and
                ' only for storage, treatment and disposal units.
                Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio, UnitàLocale.TipologiaAttività.AttivitàTrattamento, UnitàLocale.TipologiaAttività.AttivitàSmaltimento
                    cmbTipologiaImpianto.BackColor = Drawing.Color.FromArgb(255, 255, 128)         'Yellow
                    txtCapacitaMax.BackColor = Drawing.Color.FromArgb(255, 255, 128)               'Yellow
                    txtCapacitaMaxRifNonPericolosi.BackColor = Drawing.Color.FromArgb(255, 255, 128)       'Yellow
                    txtCapacitaMaxRifPericolosi.BackColor = Drawing.Color.FromArgb(255, 255, 128)          'Yellow

                Case Else
                    'No action for now...

            End Select

        End If

        ' The local references are dropped; the collections themselves stay referenced by the form
        ' fields.
        ListaStringhe = Nothing
        CodRif = Nothing
        Unità = Nothing

        ' Restores the default cursor once loading is done.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Rebuilds the transport authorization list from AutorizzazioniTrasporto. The first row is
    ''' always "(Nuova)" keyed DicNuovoElemento, and each authorization follows keyed
    ''' DicDatiAutorizzazione plus a counter starting at 2, so three authorizations get keys ending
    ''' 2, 3 and 4. Column 1 holds the expiry and column 2 the waste-type description.
    ''' </summary>
    Private Sub PreparaAutorizzazioniTrasporto()

        Dim Aut As New Autorizzazione
        Dim I As Short

        ElencoAutorizzazioniTrasporto.Items.Clear()
        ' Sorting is off so the "(Nuova)" row stays first and the rows keep the collection's
        ' order.
        ElencoAutorizzazioniTrasporto.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutorizzazioniTrasporto.Items.Add(DicNuovoElemento, "(Nuova)", "NuovoElemento")

        ' The counter starts at 1 for the "(Nuova)" row and is incremented before each use, so
        ' data rows are numbered from 2.
        I = 1

        If AutorizzazioniTrasporto.Count > 0 Then
            For Each Aut In AutorizzazioniTrasporto
                I = I + 1
                Item = ElencoAutorizzazioniTrasporto.Items.Add(DicDatiAutorizzazione & Format(I, "0"), Aut.NumeroAutorizzazione, "Autorizzazione")
                If Item.SubItems.Count > 1 Then
                    Item.SubItems.Item(1).Text = Format(Aut.Scadenza, "dd/mm/yyyy")
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Format(Aut.Scadenza, "dd/mm/yyyy")))
                End If
                If Item.SubItems.Count > 2 Then
                    Item.SubItems.Item(2).Text = Aut.DescrizioneTipoRifiuto
                Else
                    Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Aut.DescrizioneTipoRifiuto))
                End If
            Next
        End If

        Aut = Nothing

    End Sub

    ''' <summary>
    ''' Same layout and key numbering as the transport list, built from AutorizzazioniStoccaggio.
    ''' </summary>
    Private Sub PreparaAutorizzazioniStoccaggio()

        Dim Aut As New Autorizzazione
        Dim I As Short

        ElencoAutorizzazioniStoccaggio.Items.Clear()
        ElencoAutorizzazioniStoccaggio.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutorizzazioniStoccaggio.Items.Add(DicNuovoElemento, "(Nuova)", "NuovoElemento")

        I = 1

        If AutorizzazioniStoccaggio.Count > 0 Then
            For Each Aut In AutorizzazioniStoccaggio
                I = I + 1
                Item = ElencoAutorizzazioniStoccaggio.Items.Add(DicDatiAutorizzazione & Format(I, "0"), Aut.NumeroAutorizzazione, "Autorizzazione")
                If Item.SubItems.Count > 1 Then
                    Item.SubItems.Item(1).Text = Format(Aut.Scadenza, "dd/mm/yyyy")
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Format(Aut.Scadenza, "dd/mm/yyyy")))
                End If
                If Item.SubItems.Count > 2 Then
                    Item.SubItems.Item(2).Text = Aut.DescrizioneTipoRifiuto
                Else
                    Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Aut.DescrizioneTipoRifiuto))
                End If
            Next
        End If

        Aut = Nothing

    End Sub

    ''' <summary>
    ''' Same layout and key numbering as the transport list, built from AutorizzazioniTrattamento.
    ''' </summary>
    Private Sub PreparaAutorizzazioniTrattamento()

        Dim Aut As New Autorizzazione
        Dim I As Short

        ElencoAutorizzazioniTrattamento.Items.Clear()
        ElencoAutorizzazioniTrattamento.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutorizzazioniTrattamento.Items.Add(DicNuovoElemento, "(Nuova)", "NuovoElemento")

        I = 1

        If AutorizzazioniTrattamento.Count > 0 Then
            For Each Aut In AutorizzazioniTrattamento
                I = I + 1
                Item = ElencoAutorizzazioniTrattamento.Items.Add(DicDatiAutorizzazione & Format(I, "0"), Aut.NumeroAutorizzazione, "Autorizzazione")
                If Item.SubItems.Count > 1 Then
                    Item.SubItems.Item(1).Text = Format(Aut.Scadenza, "dd/mm/yyyy")
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Format(Aut.Scadenza, "dd/mm/yyyy")))
                End If
                If Item.SubItems.Count > 2 Then
                    Item.SubItems.Item(2).Text = Aut.DescrizioneTipoRifiuto
                Else
                    Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Aut.DescrizioneTipoRifiuto))
                End If
            Next
        End If

        Aut = Nothing

    End Sub

    ''' <summary>
    ''' Same layout and key numbering as the transport list, built from AutorizzazioniSmaltimento.
    ''' </summary>
    Private Sub PreparaAutorizzazioniSmaltimento()

        Dim Aut As New Autorizzazione
        Dim I As Short

        ElencoAutorizzazioniSmaltimento.Items.Clear()
        ElencoAutorizzazioniSmaltimento.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutorizzazioniSmaltimento.Items.Add(DicNuovoElemento, "(Nuova)", "NuovoElemento")

        I = 1

        If AutorizzazioniSmaltimento.Count > 0 Then
            For Each Aut In AutorizzazioniSmaltimento
                I = I + 1
                Item = ElencoAutorizzazioniSmaltimento.Items.Add(DicDatiAutorizzazione & Format(I, "0"), Aut.NumeroAutorizzazione, "Autorizzazione")
                If Item.SubItems.Count > 1 Then
                    Item.SubItems.Item(1).Text = Format(Aut.Scadenza, "dd/mm/yyyy")
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Format(Aut.Scadenza, "dd/mm/yyyy")))
                End If
                If Item.SubItems.Count > 2 Then
                    Item.SubItems.Item(2).Text = Aut.DescrizioneTipoRifiuto
                Else
                    Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, Aut.DescrizioneTipoRifiuto))
                End If
            Next
        End If

        Aut = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds the vehicle list: a "(Nuovo)" row first, then one row per vehicle keyed
    ''' DicDatiAutomezzo plus a counter from 2, showing the plate with the vehicle type in column 1.
    ''' </summary>
    Private Sub PreparaAutomezzi()

        Dim Auto As New Automezzo
        Dim I As Short

        ElencoAutomezzi.Items.Clear()
        ElencoAutomezzi.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutomezzi.Items.Add(DicNuovoElemento, "(Nuovo)", "NuovoElemento")

        I = 1

        If AutomezziUnitàLocale.Count > 0 Then
            For Each Auto In AutomezziUnitàLocale
                I = I + 1
                Item = ElencoAutomezzi.Items.Add(DicDatiAutomezzo & Format(I, "0"), Auto.Targa, "Automezzo")
                If Item.SubItems.Count > 1 Then
                    Item.SubItems.Item(1).Text = Auto.TipoAutomezzo
                Else
                    Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, Auto.TipoAutomezzo))
                End If
            Next
        End If

        Auto = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds the driver list: a "(Nuovo)" row first, then one row per driver keyed
    ''' DicDatiAutista plus a counter from 2, showing only the name.
    ''' </summary>
    Private Sub PreparaAutisti()

        Dim Aut As New Autista
        Dim I As Short

        ElencoAutisti.Items.Clear()
        ElencoAutisti.Sorting = System.Windows.Forms.SortOrder.None

        Dim Item As ListViewItem = ElencoAutisti.Items.Add(DicNuovoElemento, "(Nuovo)", "NuovoElemento")

        I = 1

        If AutistiUnitàLocale.Count > 0 Then
            For Each Aut In AutistiUnitàLocale
                I = I + 1
                Item = ElencoAutisti.Items.Add(DicDatiAutista & Format(I, "0"), Aut.Nominativo, "Autista")
            Next
        End If

        Aut = Nothing

    End Sub

    ''' <summary>
    ''' Sistema.CarattereAlfanumerico returns the character code to keep, possibly changed, or 0 to
    ''' reject it; a 0 marks the key as handled so nothing is typed. Indirizzo and NomeInsediamento
    ''' pass the flags (-1, 0), Nazione (-1, -1), NumeroCivico and Provincia (0, -1).
    ''' </summary>
    Private Sub Indirizzo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Indirizzo.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    ''' <summary>
    ''' Accepts only the digits 0 to 9 (codes 48 to 57) and backspace (code 8); any other key
    ''' becomes 0 and is then suppressed.
    ''' </summary>
    Private Sub IstatComune_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles IstatComune.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            Case 48 To 57 'numeri ...
            Case 8 'backspace ...
            Case Else 'non consentiti ...
                KeyAscii = 0
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        ' Setting Handled discards the key, so the zero character put in KeyChar is never
        ' inserted.
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub Nazione_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Nazione.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Same filter as the address field but with both flags set to -1.
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, -1)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub NomeInsediamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NomeInsediamento.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub NumeroCivico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles NumeroCivico.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' NumeroCivico and Provincia share the flag pair (0, -1).
        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub Provincia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Provincia.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        KeyAscii = Sistema.CarattereAlfanumerico(KeyAscii, 0, -1)

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

End Class
