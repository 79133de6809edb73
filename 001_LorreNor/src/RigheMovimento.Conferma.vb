' Lets the user enter or edit a single movement row for a waste item and, on confirm, writes it
' into the shared VariabiliCostanti.ListaRigheMovimento. Partner codes and form data are set
' through properties before the form is shown. Key handlers filter what may be typed into certain
' boxes. Conferma_Click runs its checks in a fixed order and exits on the first failure. Only
' after every check passes does it copy the controls onto a row, warn about stock limits for
' loading movements, append the row when Inserimento is set, and close the form.
Imports System.ServiceModel
Imports Ambiente.Base
Imports dv.Plugin.Connector
Imports dv.Plugin.Connector.Timberman
Imports DAO


Partial Public Class RigheMovimento
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The four party codes are held as Integer but narrowed with CShort when Conferma_Click copies
    ''' them onto the row.
    ''' </summary>
    Public Property Detentore() As Integer
        Get
            Return m_Detentore
        End Get
        Set(ByVal value As Integer)
            m_Detentore = value
        End Set
    End Property

    Public Property Trasportatore() As Integer
        Get
            Return m_Trasportatore
        End Get
        Set(ByVal value As Integer)
            m_Trasportatore = value
        End Set
    End Property

    Public Property Destinatario() As Integer
        Get
            Return m_Destinatario
        End Get
        Set(ByVal value As Integer)
            m_Destinatario = value
        End Set
    End Property

    Public Property Intermediario() As Integer
        Get
            Return m_Intermediario
        End Get
        Set(ByVal value As Integer)
            m_Intermediario = value
        End Set
    End Property

    Public Property DataForm() As Object
        Get
            Return mDataForm
        End Get
        Set(ByVal value As Object)
            mDataForm = value
        End Set
    End Property

    Friend Property DatiMovimento() As Movimento
        Get
            Return m_DatiMovimento
        End Get
        Set(ByVal value As Movimento)
            m_DatiMovimento = value
        End Set
    End Property

    ''' <summary>
    ''' Closes without touching ListaRigheMovimento, so no row is added or changed.
    ''' </summary>
    Private Sub Annulla_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Annulla.Click

        Me.Close()

    End Sub

    Private Sub Caratteristiche_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Caratteristiche.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        ' CarattereAlfanumerico returns the key code to accept, possibly altered, or 0 to reject;
        ' the result is written back so any change reaches the box.
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, -1, 0)
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A zero code marks the key as handled so nothing is inserted.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
    Private Sub ClassePericolo_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles ClassePericolo.Enter

        ' Selecting the whole text on entry lets typing replace the old class instead of appending
        ' to it.
        ClassePericolo.SelectionStart = 0
        ClassePericolo.SelectionLength = Len(ClassePericolo.Text)

    End Sub
    Private Sub ClassePericolo_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles ClassePericolo.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        KeyAscii = VariabiliCostanti.Sistema.CarattereAlfanumerico(KeyAscii, -1, -1)
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Validates the form in sequence, where any failure shows a message and returns before the row
    ''' or list is touched, then fills the row and closes.
    ''' </summary>
    Private Sub Conferma_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles Conferma.Click

        Dim MovimentoVuoto As RigaMovimento
        Dim RifiutoBase As Rifiuto
        Dim SQLQuery As String
        Dim rs As Recordset
        Dim strTemp As String
        Dim Temp As Decimal
        Dim SogliaLimite As Decimal

        MovimentoVuoto = New RigaMovimento
        RifiutoBase = New Rifiuto
        strTemp = ""

        If (Copia4.Checked AndAlso (String.IsNullOrEmpty(PesoVerificaDestino.Text) Or Not IsNumeric(PesoVerificaDestino.Text))) Then
            MsgBox("Valorizzare il campo 'Peso Verificato a Destino'.", MsgBoxStyle.Exclamation, "Impossibile salvare")
            Exit Sub
        End If
        If Me.Rifiuto.SelectedIndex = -1 Then
            MsgBox("Selezionare il rifiuto.", MsgBoxStyle.Exclamation, "Impossibile salvare")
            Exit Sub
        End If

        ' Data formulario: controllo anno competenza.
        If DataFormulario.Enabled Then
            ' Val turns the ANNO_COMP parameter into a number, so a 2023 date against an ANNO_COMP
            ' of 2024 triggers the question. The default button is No, and Yes lets the save go
            ' on.
            If (Year(DataFormulario.Value) <> Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"))) Then
                If (MsgBox("La data del formulario non rientra nell'anno di competenza selezionato." & vbCrLf & vbCrLf & _
                    "Si vuole salvare lo stesso il movimento?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione!") = MsgBoxResult.No) Then
                    Exit Sub
                End If
            End If
        End If

        ' Prefixing "0" makes an empty box read as 0, while "12" becomes "012" = 12. A cancelled
        ' form may be saved with zero quantity.
        If (CDbl("0" & Quantità.Item(0).Text) = 0) And (Not chkFormularioAnnullato.Checked) Then
            MsgBox("Valorizzare la quantità.", MsgBoxStyle.Exclamation, "Impossibile salvare")

            Exit Sub

        End If

        RifiutoBase = ListaRifiuti.Item(Rifiuto.SelectedIndex)
        ' A hazard class is required only when the selected waste defines one.
        If (Trim(RifiutoBase.ClassePericolo) <> "") AndAlso (chkClassePericolo.CheckedItems.Count = 0) Then
            MsgBox("Valorizzare la classe di pericolo.", MsgBoxStyle.Exclamation, "Impossibile salvare")

            Exit Sub

        End If

        ' Form number and recovery or disposal codes are demanded for every movement type except
        ' production and treatment.
        If ((VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaProduzione) _
            And (VariabiliCostanti.TipoMovSelezionato <> Movimento.TipologiaMovimento.TipologiaTrattamento)) Then
            If (Trim(NumeroFormulario.Text) = "") Then
                MsgBox("Inserire il numero di formulario.", MsgBoxStyle.Exclamation, "Impossibile salvare")
                Exit Sub
            Else
                ' Uniqueness is checked only for new rows, so editing a row keeps its own number
                ' without clashing with itself.
                If Inserimento Then
                    ' Verifica che il numero di formulario non sia gia' stato utilizzato
                    SQLQuery = String.Format("SELECT NUMERO_MOVIMENTO FROM RIGHE_MOVIMENTI WHERE NUMERO_FORMULARIO = '{0}'", NumeroFormulario.Text.Replace("'", "''"))
                    rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQLQuery, 0)
                    If rs.RecordCount > 0 Then
                        rs.Close()
                        MsgBox("Numero Formulario già presente.", MsgBoxStyle.Exclamation, "Impossibile salvare")
                        Exit Sub
                    Else
                        rs.Close()
                    End If
                End If
            End If

            ' At least one of Recupero or Smaltimento must be ticked. Each code list is required
            ' only while its combo is enabled.
            If (Not Recupero.Checked And Not Smaltimento.Checked) Then
                MsgBox("Selezionare Recupero o Smaltimento", MsgBoxStyle.Exclamation, "Impossibile salvare")
                Exit Sub

            Else
                If (CodiceRecupero.Enabled And CodiceRecupero.SelectedIndex = -1) Then
                    MsgBox("Indicare il Codice Recupero.", MsgBoxStyle.Exclamation, "Impossibile salvare")
                    Exit Sub

                Else

                    If (CodiceSmaltimento.Enabled And CodiceSmaltimento.SelectedIndex = -1) Then
                        MsgBox("Indicare il Codice Smaltimento.", MsgBoxStyle.Exclamation, "Impossibile salvare")
                        Exit Sub

                    End If
                End If
            End If
        End If

        ' In edit mode the fields are written onto the row at SavPosizione in ListaRigheMovimento,
        ' and that row is not added again later.
        If (Not Inserimento) Then
            MovimentoVuoto = VariabiliCostanti.ListaRigheMovimento.Item(SavPosizione)

        End If

        RifiutoBase = ListaRifiuti.Item(Rifiuto.SelectedIndex)
        MovimentoVuoto.Rifiuto = RifiutoBase.Riferimento
        MovimentoVuoto.Descrizione = RifiutoBase.Descrizione
        MovimentoVuoto.UnitàMisura = RifiutoBase.UnitàMisura

        MovimentoVuoto.NumeroColli = CShort(NumeroColli.Text)
        MovimentoVuoto.Quantità = CDbl("0" & Quantità.Item(0).Text)
        MovimentoVuoto.Quantità1 = CDbl(Quantità.Item(1).Text)
        MovimentoVuoto.Quantità2 = CDbl(Quantità.Item(2).Text)
        If (Trim(PesoVerificaDestino.Text) = "") Then
            MovimentoVuoto.PesoVerificaDestino = 0
        Else
            MovimentoVuoto.PesoVerificaDestino = CDbl(PesoVerificaDestino.Text)
        End If
        MovimentoVuoto.StatoFisico = StatoFisico.Text
        ' The ticked hazard classes are stored as one value built by ClassiPericoloHelper.
        MovimentoVuoto.ClassePericolo = ClassiPericoloHelper.SerializeClassiPericolo(chkClassePericolo.CheckedItems)
        MovimentoVuoto.Note = Note.Text
        MovimentoVuoto.NumeroFormulario = NumeroFormulario.Text
        MovimentoVuoto.DataFormulario = CStr(DataFormulario.Value)
        If NormativaADRRID.CheckState = System.Windows.Forms.CheckState.Checked Then
            MovimentoVuoto.NormativaADR_RID = True
        Else
            MovimentoVuoto.NormativaADR_RID = False
        End If
        ' CheckState is stored as its number, so 0 means unchecked and 1 means checked.
        MovimentoVuoto.Copia4 = CShort(Copia4.CheckState)
        MovimentoVuoto.TargaAutomezzo = TargaAutomezzo.Text
        MovimentoVuoto.TargaRimorchio = TargaRimorchio.Text
        MovimentoVuoto.Autista = Autista.Text
        MovimentoVuoto.AutTrasporto = CType(cboAutTras.SelectedItem(), Autorizzazione)
        MovimentoVuoto.AutDestinatario = CType(cboAutDest.SelectedItem(), Autorizzazione)
        MovimentoVuoto.Aut_Trasporto = cboAutTras.Text
        MovimentoVuoto.Aut_Destinatario = cboAutDest.Text
        MovimentoVuoto.Percorso = Percorso.Text

        If Recupero.Checked Then
            MovimentoVuoto.Recupero = True
            ' Only the first three characters are kept, trimmed, so a combo text "AB1 something"
            ' stores "AB1". The CEE code below keeps five.
            MovimentoVuoto.CodiceRecupero = Trim(Microsoft.VisualBasic.Left(CodiceRecupero.Text, 3))
        Else
            MovimentoVuoto.Recupero = False
            MovimentoVuoto.CodiceRecupero = ""
        End If
        If Smaltimento.Checked Then
            MovimentoVuoto.Smaltimento = True
            MovimentoVuoto.CodiceSmaltimento = Trim(Microsoft.VisualBasic.Left(CodiceSmaltimento.Text, 3))
        Else
            MovimentoVuoto.Smaltimento = False
            MovimentoVuoto.CodiceSmaltimento = ""
        End If
        MovimentoVuoto.CodiceBasilea = Trim(Microsoft.VisualBasic.Left(CodiceBasilea.Text, 3))
        MovimentoVuoto.CodiceCEE = Trim(Microsoft.VisualBasic.Left(CodiceCEE.Text, 5))
        MovimentoVuoto.Caratteristiche = Caratteristiche.Text
        MovimentoVuoto.NoteFormulario = NoteFormulario.Text
        MovimentoVuoto.FormularioAnnullato = chkFormularioAnnullato.Checked
        MovimentoVuoto.Detentore = CShort(m_Detentore)
        MovimentoVuoto.Trasportatore = CShort(m_Trasportatore)
        MovimentoVuoto.Destinatario = CShort(m_Destinatario)
        MovimentoVuoto.Intermediario = CShort(m_Intermediario)
        ' Runs only for loading movements and only warns, because the row is saved whatever the
        ' result.
        If VariabiliCostanti.TipoMovSelezionato = Movimento.TipologiaMovimento.TipologiaCarico Then
            SogliaLimite = RifiutoBase.GetSogliaGiacenza(MovimentoVuoto.Detentore)

            ' Current stock comes from CalcolaGiacenza for the holder, waste and movement number.
            ' The new quantity is added after conversion to kg so it matches the threshold's
            ' scale.
            Temp = VariabiliCostanti.FunzioniArchivi.CalcolaGiacenza(MovimentoVuoto.Detentore, MovimentoVuoto.Rifiuto, CInt(MovimentoVuoto.NumeroMovimento))
            Temp = Temp + RifiutoBase.GetQuantitaAsKg(CDec(_Quantità_0.Text))

            ' Using SogliaLimite = 1000 as an example, a total of 850 is at least 800 and no more
            ' than 1000, so it gets the near-limit notice. A total of 1200 gets the exceeded
            ' warning. A threshold of 0 disables both.
            If SogliaLimite > 0 And Temp >= (SogliaLimite * 0.8D) And Temp <= SogliaLimite Then
                MsgBox("E' stato quasi raggiunto il limite di giacenza per questo rifiuto.", MsgBoxStyle.Information, "Controllo giacenza")
            ElseIf SogliaLimite > 0 And Temp > SogliaLimite Then
                MsgBox("E' stato superato il limite di giacenza per questo rifiuto.", MsgBoxStyle.Exclamation, "Controllo giacenza")
            End If
        End If
        ' The shipment serial number is passed through SafeSubString(0, 15) before storing.
        MovimentoVuoto.NumeroSerieSpedizione = txtNumSerieSpedizione.Text.SafeSubString(0, 15)

        ' References are rebuilt only when the movement selection dialog exists and was closed
        ' with OK. Otherwise the row keeps its previous RiferimentiCaricoInternal.
        If Not mSelectMovimenti Is Nothing AndAlso mSelectMovimenti.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Aggiunge un testo specifico se il movimento "fake" si riferisce all'esistenza iniziale.
            If MovimentoVuoto.RiferimentiCaricoInternal IsNot Nothing AndAlso MovimentoVuoto.RiferimentiCaricoInternal.StartsWith("Es. iniziale") Then
                strTemp = "Es. iniziale" & ", "
            End If
            If mSelectMovimenti.chkUseGiacenza.Checked Then strTemp = strTemp & "Giacenza al 30-04-2017" & ", "
            MovimentoVuoto.RiferimentiCaricoInternal = strTemp & mSelectMovimenti.GetSelectedMovimentiAsString()

        End If
        MovimentoVuoto.GeneraBolla = chkGeneraBolla.Checked


        ' Appending only in insert mode leaves edited rows in their original position in the list.
        If Inserimento Then VariabiliCostanti.ListaRigheMovimento.Add(MovimentoVuoto)
        MovimentoVuoto = Nothing
        RifiutoBase = Nothing

        Me.Close()

    End Sub

End Class
