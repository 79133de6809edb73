''' <summary>
''' Header of a waste movement. Sistema.ScambioDati holds "" for a new movement, whose type is
''' VariabiliCostanti.TipoMovSelezionato, or the number of the movement to open (the list key
''' "DMV" followed by the number is accepted too). The lines are the movement's ListaRighe, shared
''' as VariabiliCostanti.ListaRigheMovimento with the line editor RigheMovimento, and are written
''' only by Conferma through Movimento.Aggiorna.
''' </summary>
Partial Friend Class Movimenti
    Inherits System.Windows.Forms.Form

    Private Const DicDatiMovimento As String = "DMV"

    Private m_Movimento As Movimento
    Private Inserimento As Boolean
    ''' <summary>
    ''' Units of the movement in the order of VariabiliCostanti.UnitàLocaleMovimento: 0 holder,
    ''' 1 carrier, 2 destination, 3 intermediary, 4 second intermediary; then 5 the unit billed
    ''' (Fatturare a, -1 when the movement has none). The Tag of each search and clear button is its
    ''' index here.
    ''' </summary>
    Private m_Unità(5) As Integer

    Friend ReadOnly Property DatiMovimento() As Movimento
        Get
            Return m_Movimento
        End Get
    End Property

    Private Sub Movimenti_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Chiave As String
        Dim Indice As Integer
        Dim CodiceCausale As Movimento.TipologiaCausale

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        VariabiliCostanti.Sistema.PosizionaFinestra(Me, 0, 0, clsSistema.PosizioneForm.Centro)

        ' The key is read before any other dialog overwrites ScambioDati.
        Chiave = Trim(VariabiliCostanti.Sistema.ScambioDati & "")
        If Chiave.StartsWith(DicDatiMovimento) Then Chiave = Chiave.Substring(DicDatiMovimento.Length)

        m_Movimento = New Movimento()
        If Chiave = "" Then
            m_Movimento.TipoMovimento = VariabiliCostanti.TipoMovSelezionato
            DataMovimento.Value = Today
            Inserimento = True
        Else
            m_Movimento.NumeroMovimento = CInt(Chiave)
            If Not m_Movimento.Esiste() Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                MsgBox("Il movimento n° " & Chiave & " non è presente in archivio.", MsgBoxStyle.Exclamation, "Gestione Movimento")
                Me.Close()
                Exit Sub
            End If
            ' Opened from a 4th-copy list the selected type is passed on: Aggiorna saves it as the
            ' plain unload or transport.
            If VariabiliCostanti.TipoMovSelezionato > Movimento.TipologiaMovimento.TipologiaIntermediazione Then
                m_Movimento.TipoMovimento = VariabiliCostanti.TipoMovSelezionato
            End If
            DataMovimento.Value = CDate(m_Movimento.DataMovimento)
            Inserimento = False
        End If

        ' The combo position is the stored CAUSALE value.
        Causale.Items.Clear()
        For Indice = Movimento.TipologiaCausale.CausaleTrattamento To Movimento.TipologiaCausale.CausaleSmaltimento
            CodiceCausale = CType(Indice, Movimento.TipologiaCausale)
            Causale.Items.Add(m_Movimento.DescrizioneCausale(CodiceCausale))
        Next
        If CInt(m_Movimento.Causale) < Causale.Items.Count Then Causale.SelectedIndex = CInt(m_Movimento.Causale)

        m_Unità(0) = m_Movimento.Detentore
        m_Unità(1) = m_Movimento.Trasportatore
        m_Unità(2) = m_Movimento.Destinatario
        m_Unità(3) = m_Movimento.Intermediario
        m_Unità(4) = m_Movimento.Intermediario2
        m_Unità(5) = m_Movimento.FatturareA
        For Indice = 0 To 5
            ImpostaUnitàLocale(Indice, m_Unità(Indice))
        Next

        ' Lines of an existing movement are read here; for a new one the collection stays empty.
        VariabiliCostanti.ListaRigheMovimento = m_Movimento.ListaRighe

        ImpostaTipoMovimento()
        CaricaRighe()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' The 4th-copy variants are shown and handled as their plain type.
    ''' </summary>
    Private Function TipoBase() As Movimento.TipologiaMovimento
        Select Case m_Movimento.TipoMovimento
            Case Movimento.TipologiaMovimento.TipologiaScarico4Copia, Movimento.TipologiaMovimento.TipologiaScarico4CopiaInScadenza
                Return Movimento.TipologiaMovimento.TipologiaScarico
            Case Movimento.TipologiaMovimento.TipologiaTrasporto4Copia, Movimento.TipologiaMovimento.TipologiaTrasporto4CopiaInScadenza
                Return Movimento.TipologiaMovimento.TipologiaTrasporto
            Case Else
                Return m_Movimento.TipoMovimento
        End Select
    End Function

    Private Sub ImpostaTipoMovimento()
        Dim Tipo As Movimento.TipologiaMovimento = TipoBase()
        Dim SoloDetentore As Boolean

        TipoMovimento.Text = m_Movimento.DescrizioneMovimento(Tipo)
        Me.Text = "Movimento di " & TipoMovimento.Text
        If Inserimento Then
            NumeroMovimento.Text = ""
        Else
            NumeroMovimento.Text = CStr(m_Movimento.NumeroMovimento)
        End If

        ' The cause is read by the statistics and the MUD for loads and unloads only.
        Causale.Enabled = (Tipo = Movimento.TipologiaMovimento.TipologiaCarico Or Tipo = Movimento.TipologiaMovimento.TipologiaScarico)

        ' Production and treatment involve the holder only (Movimento.Aggiorna).
        SoloDetentore = (Tipo = Movimento.TipologiaMovimento.TipologiaProduzione Or Tipo = Movimento.TipologiaMovimento.TipologiaTrattamento)
        cmdCercaTrasportatore.Enabled = Not SoloDetentore
        cmdAzzeraTrasportatore.Enabled = Not SoloDetentore
        cmdCercaDestinatario.Enabled = Not SoloDetentore
        cmdAzzeraDestinatario.Enabled = Not SoloDetentore

        chkMovimentoInterno.Checked = m_Movimento.IsMovimentoInterno
        chkMovimentoInterno.Visible = SoloDetentore AndAlso _
            (m_Movimento.IsMovimentoInterno OrElse dv.Plugin.Connector.PluginHelper.IsLoadedPlugin(VariabiliCostanti.EOW_PLUGIN_NAME))

        Elimina.Enabled = Not Inserimento
    End Sub

    ''' <summary>
    ''' Sets the unit of one role (index as in m_Unità) and shows its description; 0 (or -1) clears it.
    ''' </summary>
    Friend Sub ImpostaUnitàLocale(ByVal Indice As Integer, ByVal Codice As Integer)
        Dim UL As UnitàLocale
        Dim Descrizione As String = ""

        m_Unità(Indice) = Codice
        If Codice > 0 Then
            UL = New UnitàLocale()
            UL.Riferimento = Codice
            If UL.Esiste() Then
                Descrizione = UL.NomeInsediamento & " - " & UL.Indirizzo & " - " & UL.Comune & " - (" & UL.TipoAttivitaDecodificata & ")"
            Else
                Descrizione = CStr(Codice)
            End If
        End If

        Select Case Indice
            Case 0
                txtDetentore.Text = Descrizione
            Case 1
                txtTrasportatore.Text = Descrizione
            Case 2
                txtDestinatario.Text = Descrizione
            Case 3
                txtIntermediario.Text = Descrizione
            Case 4
                txtIntermediario2.Text = Descrizione
            Case 5
                txtFatturareA.Text = Descrizione
        End Select
    End Sub

    Private Sub CercaUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCercaDetentore.Click, _
                cmdCercaTrasportatore.Click, cmdCercaDestinatario.Click, cmdCercaIntermediario.Click, cmdCercaIntermediario2.Click, cmdCercaFatturareA.Click
        Dim Indice As Integer = CInt(CType(eventSender, System.Windows.Forms.Button).Tag)
        Dim Ricerca As RicercaUnitàLocali

        ' Same activity filters as the movement search (frmRicercaMov).
        Select Case Indice
            Case 0 ' Detentore
                If TipoBase() = Movimento.TipologiaMovimento.TipologiaCarico Then
                    VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 0 "
                Else
                    VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA <> 1 "
                End If
            Case 1 ' Trasportatore
                VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 1 "
            Case 2 ' Destinatario
                If TipoBase() = Movimento.TipologiaMovimento.TipologiaTrasferimento Then
                    ' A transfer goes to another unit of the same company, whatever its activity.
                    VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA <> 1 "
                Else
                    VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND (TIPO_ATTIVITA = 2 OR TIPO_ATTIVITA = 3 OR TIPO_ATTIVITA = 4) "
                End If
            Case 5 ' Fatturare a: any activity
                VariabiliCostanti.FunzioniArchivi.FiltroAttività = ""
            Case Else ' Intermediari
                VariabiliCostanti.FunzioniArchivi.FiltroAttività = " AND TIPO_ATTIVITA = 5 "
        End Select
        VariabiliCostanti.FunzioniArchivi.FiltroCessate = True

        Ricerca = New RicercaUnitàLocali()
        Ricerca.Nuova = False
        Ricerca.ShowDialog(Me)
        Ricerca.Dispose()

        VariabiliCostanti.FunzioniArchivi.FiltroCessate = False
        VariabiliCostanti.FunzioniArchivi.FiltroAttività = ""

        ' An empty ScambioDati means nothing was chosen.
        If VariabiliCostanti.Sistema.ScambioDati <> "" Then
            ImpostaUnitàLocale(Indice, CInt(VariabiliCostanti.Sistema.ScambioDati))
        End If
        VariabiliCostanti.Sistema.ScambioDati = ""
    End Sub

    Private Sub AzzeraUnitàLocale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAzzeraDetentore.Click, _
                cmdAzzeraTrasportatore.Click, cmdAzzeraDestinatario.Click, cmdAzzeraIntermediario.Click, cmdAzzeraIntermediario2.Click, cmdAzzeraFatturareA.Click
        ImpostaUnitàLocale(CInt(CType(eventSender, System.Windows.Forms.Button).Tag), 0)
    End Sub

    Private Sub chkMovimentoInterno_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMovimentoInterno.CheckedChanged
        ' The line editor reads the flag from DatiMovimento when it opens.
        If m_Movimento IsNot Nothing Then m_Movimento.IsMovimentoInterno = chkMovimentoInterno.Checked
    End Sub

    ''' <summary>
    ''' Copies the header controls into the movement.
    ''' </summary>
    Private Sub ImpostaTestata()
        m_Movimento.DataMovimento = CStr(DataMovimento.Value.Date)
        m_Movimento.Detentore = CShort(m_Unità(0))
        m_Movimento.Trasportatore = CShort(m_Unità(1))
        m_Movimento.Destinatario = CShort(m_Unità(2))
        m_Movimento.Intermediario = CShort(m_Unità(3))
        m_Movimento.Intermediario2 = CShort(m_Unità(4))
        m_Movimento.FatturareA = m_Unità(5)
        If Causale.Enabled AndAlso Causale.SelectedIndex >= 0 Then
            m_Movimento.Causale = CType(Causale.SelectedIndex, Movimento.TipologiaCausale)
        End If
        m_Movimento.IsMovimentoInterno = chkMovimentoInterno.Checked
    End Sub

    Private Sub CaricaRighe()
        Dim Riga As RigaMovimento
        Dim Rif As Rifiuto
        Dim Item As System.Windows.Forms.ListViewItem

        Elenco.Items.Clear()
        For Each Riga In VariabiliCostanti.ListaRigheMovimento
            Rif = New Rifiuto(Riga.Rifiuto)
            Item = Elenco.Items.Add(Rif.CodiceAsterisco)
            Item.SubItems.Add(Rif.Descrizione)
            Item.SubItems.Add(Format(Riga.Quantità, "#,##0.000"))
            Item.SubItems.Add(Rif.SiglaUnitàMisura(Rif.UnitàMisura))
            Item.SubItems.Add(Riga.NumeroFormulario)
            If IsDate(Riga.DataFormulario) Then
                Item.SubItems.Add(CDate(Riga.DataFormulario).ToShortDateString())
            Else
                Item.SubItems.Add("")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the line editor on the line at Posizione (1-based) of ListaRigheMovimento, or on a
    ''' new line when Posizione is 0.
    ''' </summary>
    Private Sub ApriRiga(ByVal Posizione As Integer)
        Dim Editor As RigheMovimento
        Dim Indice As Integer

        ImpostaTestata()
        For Indice = 0 To 4
            VariabiliCostanti.UnitàLocaleMovimento(Indice) = CShort(m_Unità(Indice))
        Next

        Editor = New RigheMovimento()
        Editor.DatiMovimento = m_Movimento
        Editor.DataForm = DataMovimento.Value.Date
        Editor.Detentore = m_Unità(0)
        Editor.Trasportatore = m_Unità(1)
        Editor.Destinatario = m_Unità(2)
        Editor.Intermediario = m_Unità(3)
        If Posizione = 0 Then
            VariabiliCostanti.Sistema.ScambioDati = ""
        Else
            VariabiliCostanti.Sistema.ScambioDati = CStr(Posizione)
        End If
        Editor.ShowDialog(Me)
        Editor.Dispose()
        VariabiliCostanti.Sistema.ScambioDati = ""

        CaricaRighe()
    End Sub

    Private Sub NuovaRiga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NuovaRiga.Click
        ApriRiga(0)
    End Sub

    Private Sub ModificaRiga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModificaRiga.Click
        If Elenco.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If
        ApriRiga(Elenco.SelectedItems(0).Index + 1)
    End Sub

    Private Sub Elenco_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elenco.DoubleClick
        ModificaRiga_Click(eventSender, eventArgs)
    End Sub

    Private Sub EliminaRiga_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EliminaRiga.Click
        If Elenco.SelectedItems.Count = 0 Then
            Beep()
            Exit Sub
        End If
        If MsgBox("Si conferma l'eliminazione della riga selezionata ?", vbYesNo + vbQuestion + vbDefaultButton2, "Eliminazione Riga Movimento") = MsgBoxResult.Yes Then
            VariabiliCostanti.ListaRigheMovimento.Remove(Elenco.SelectedItems(0).Index + 1)
            CaricaRighe()
        End If
    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim Operazione As FrameDatabase.TipoAggiornamento
        Dim Data As Date = DataMovimento.Value.Date
        Dim Carico As Movimento = Nothing
        Dim Automatico As Object = Nothing
        ' -1 keeps RIFERIMENTO_CARICO as it is and stores the load references chosen in the lines.
        Dim RiferimentoCarico As Object = -1

        ImpostaTestata()

        If Year(Data) <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")) Then
            If MsgBox("La data del movimento non rientra nell'anno di competenza selezionato." & vbCrLf & vbCrLf & _
                "Si vuole salvare lo stesso il movimento?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione!") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        If Inserimento Then
            Operazione = FrameDatabase.TipoAggiornamento.Inserimento
            If m_Unità(0) <> 0 AndAlso m_Movimento.TestDataRegistro(Data, m_Unità(0)) Then
                If MsgBox("Il registro del detentore è già stampato con movimenti di data successiva." & vbCrLf & vbCrLf & _
                    "Si vuole salvare lo stesso il movimento?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Controllo Stampa Registri") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        Else
            Operazione = FrameDatabase.TipoAggiornamento.Modifica
        End If

        ' Automatic loading ([Configurazione] CaricoAutomatico=S): a new unload is preceded by a
        ' load of the same lines for the holder, and its lines refer to that load.
        If Inserimento AndAlso VariabiliCostanti.CaricoAutomatico AndAlso _
            m_Movimento.TipoMovimento = Movimento.TipologiaMovimento.TipologiaScarico AndAlso _
            VariabiliCostanti.ListaRigheMovimento.Count > 0 Then

            Carico = New Movimento()
            Carico.TipoMovimento = Movimento.TipologiaMovimento.TipologiaProduzione
            Carico.DataMovimento = m_Movimento.DataMovimento
            Carico.Detentore = m_Movimento.Detentore
            Carico.ListaRighe = VariabiliCostanti.ListaRigheMovimento
            If Not Carico.Aggiorna(FrameDatabase.TipoAggiornamento.Inserimento) Then Exit Sub
            Automatico = True
            RiferimentoCarico = Carico.NumeroMovimento
        End If

        If m_Movimento.Aggiorna(Operazione, Automatico, RiferimentoCarico) Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        ElseIf Carico IsNot Nothing Then
            ' The unload was refused: the automatic load goes too.
            Carico.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione)
        End If
    End Sub

    Private Sub Elimina_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Elimina.Click
        Dim Messaggio As String

        If Inserimento Then Exit Sub

        Messaggio = "Si conferma la cancellazione del movimento n° " & m_Movimento.NumeroMovimento & " ?"
        If TipoBase() = Movimento.TipologiaMovimento.TipologiaScarico AndAlso VariabiliCostanti.CaricoAutomatico Then
            Messaggio = "ATTENZIONE! Cancellando un movimento di scarico occorre cancellare anche il relativo movimento di carico automatico." & vbNewLine & vbNewLine & Messaggio
        End If
        If MsgBox(Messaggio, vbYesNo + vbQuestion + vbDefaultButton2, "Cancellazione Movimentazione Rifiuti") = MsgBoxResult.Yes Then
            If m_Movimento.Aggiorna(FrameDatabase.TipoAggiornamento.Cancellazione) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

End Class
