''' <summary>
''' A dialog that lists movements a waste line can take as load references and returns the ones the
''' user ticks. The caller sets the public fields before showing it. On Load, LoadData builds a
''' query filter from TipoOperazione, and GetUsedRiferimentiCarico supplies the movement numbers
''' that other movements already reference so they can be left out. Rows are pre-checked from the
''' line's internal references and from any earlier selection. On OK, SelectedMovimenti and Quantita
''' are filled from the checked rows, and the dialog ends with DialogResult OK unless the total is
''' zero.
''' </summary>
Public Class SelectMovimentiCaricoGenericForm
    Public Enum TipoTrattamento
        Nessuno 'nessun tipo di trattamento realizzato
        'Movimenti che dovrebbero far riferimento ad un movimento di origine
        Recupero
        Smaltimento
        Produzione  'movimento di origine
    End Enum


    ''' <summary>
    ''' Compared with DETENTORE, and also with DESTINATARIO outside Produzione, so only this unit's
    ''' movements are listed.
    ''' </summary>
    Public RifUnitaLocale As Integer
    Public idRifiuto As Integer
    ''' <summary>
    ''' Upper bound: only movements dated on or before this date are listed.
    ''' </summary>
    Public DataMovimento As Date
    ''' <summary>
    ''' Read on Load to pre-check rows, then replaced on OK with the movement numbers of the checked
    ''' rows.
    ''' </summary>
    Public SelectedMovimenti As List(Of String)


    ''' <summary>
    ''' Picks the query LoadData builds, whether the carrier columns or the produced-waste column is
    ''' shown, and which column OK sums.
    ''' </summary>
    Public TipoOperazione As TipoTrattamento
    ''' <summary>
    ''' OK adds to this value and never resets it, so the total builds on whatever the field held
    ''' before.
    ''' </summary>
    Public Quantita As Decimal
    ''' <summary>
    ''' Late bound: only NumeroMovimento and RiferimentiCaricoInternal are read from it, and leaving
    ''' it Nothing skips both uses.
    ''' </summary>
    Public DatiRiga As Object
    Friend DatiRigaInternal As RigaMovimento

    ''' <summary>
    ''' SelectedMovimenti must be set, either by the caller or by OK; for example {"12","15"} gives
    ''' "12, 15".
    ''' </summary>
    Public Function GetSelectedMovimentiAsString() As String
        Return String.Join(", ", SelectedMovimenti.ToArray)
    End Function

    Private Sub tsUnselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsUnselectAll.Click
        UncheckAll()
    End Sub

    ''' <summary>
    ''' Checkmarks only matter when OK copies them into SelectedMovimenti.
    ''' </summary>
    Private Sub UncheckAll()
        For Each cItem As ListViewItem In lvMainView.CheckedItems

            cItem.Checked = False

        Next
    End Sub

    ''' <summary>
    ''' Runs the same filter twice, once for the chosen movement type and once for production
    ''' movements. It appends every result whose number is not among the references already used
    ''' elsewhere.
    ''' </summary>
    Private Function LoadData() As List(Of Movimento)
        Dim newList As New List(Of Movimento)
        Dim tipoMovimento As Movimento.TipologiaMovimento
        Dim condizione As String
        Dim possibiliRifCarico As New List(Of String)

        ' Produzione lists internal treatment movements held by the unit whose number appears
        ' among this year's unloaded internal register entries for the material with the waste's
        ' code. Numbers already referenced by production movements are excluded.
        If TipoOperazione = TipoTrattamento.Produzione Then
            Dim rif As New Rifiuto(idRifiuto)
            tipoMovimento = Movimento.TipologiaMovimento.TipologiaTrattamento

            possibiliRifCarico = GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaProduzione)
            ' Quotes in the waste code are doubled so the code fits inside the double-quoted SQL
            ' literal, for example A"B becomes A""B.
            condizione = String.Format(" AND TESTATA_MOVIMENTI.DETENTORE={0} " & _
                                                " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO<=#{1}#" & _
                                                " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                                " AND TESTATA_MOVIMENTI.IsMovimentoInterno=-1" & _
                                                " AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO IN " & _
                                                " (SELECT R.ID_Movimento FROM (tRegMovInt AS R " & _
                                                " INNER JOIN MAGAZZINO_D AS MD " & _
                                                " ON R.ID_Magazzino=MD.ID_Magazzino AND R.Anno=MD.Anno) " & _
                                                " INNER JOIN Materiali AS M " & _
                                                " ON MD.Id_Materiale=M.Id_Materiale " & _
                                                " WHERE R.Anno={3} AND IsScaricato=-1 AND M.Cod_Materiale=""{4}"")", RifUnitaLocale, dbHelper.DateToDbDateString(DataMovimento), idRifiuto, Libreria.GetAnnoCompetenza(), Replace(rif.Codice, """", """"""))
            rif = Nothing
        Else
            'aggiungo i valori utilizzati come prodotti
            condizione = String.Format(" AND (TESTATA_MOVIMENTI.DESTINATARIO={0} OR TESTATA_MOVIMENTI.DETENTORE={0} ) " & _
                                                " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO<=#{1}#" & _
                                                " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                                " AND RIGHE_MOVIMENTI.RIFIUTO={2} ", RifUnitaLocale, dbHelper.DateToDbDateString(DataMovimento), idRifiuto)
            ' Candidates are load movements, and numbers already referenced by treatment or
            ' unloading movements are excluded.
            tipoMovimento = Movimento.TipologiaMovimento.TipologiaCarico
            possibiliRifCarico = GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaTrattamento)
            possibiliRifCarico.AddRange(GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaScarico))

            ' Recupero keeps lines with a blank disposal code and Smaltimento keeps lines with a
            ' blank recovery code. Nessuno adds neither condition.
            If TipoOperazione = TipoTrattamento.Recupero Then
                condizione = String.Format("{0}  AND len(trim(RIGHE_MOVIMENTI.CODICE_SMALTIMENTO))=0 ", condizione)
            ElseIf TipoOperazione = TipoTrattamento.Smaltimento Then
                condizione = String.Format("{0}  AND len(trim(RIGHE_MOVIMENTI.CODICE_RECUPERO))=0 ", condizione)
            End If


        End If


        ' Exclusion is a string comparison of NumeroMovimento against the collected references.
        For Each cMovimento As Movimento In VariabiliCostanti.FunzioniArchivi.ListaMovimenti(tipoMovimento, condizione, "ALL")
            If Not possibiliRifCarico.Contains(cMovimento.NumeroMovimento) Then
                newList.Add(cMovimento)
            End If
        Next

        ' Production movements are candidates as well and are appended after the first list,
        ' filtered by the same condition.
        For Each cMovimento As Movimento In VariabiliCostanti.FunzioniArchivi.ListaMovimenti(Movimento.TipologiaMovimento.TipologiaProduzione, condizione, "ALL")
            If Not possibiliRifCarico.Contains(cMovimento.NumeroMovimento) Then
                newList.Add(cMovimento)
            End If
        Next

        Return newList
    End Function

    ''' <summary>
    ''' Collects movement numbers already referenced by not-cancelled lines of this waste in
    ''' movements of the given type. Internal references are taken from every line. External
    ''' references are taken only from registered movements; they are register numbers and are
    ''' mapped to movement numbers.
    ''' </summary>
    Private Function GetUsedRiferimentiCarico(ByVal tipoMovimento As Movimento.TipologiaMovimento) As List(Of String)
        Dim aListaMovimenti As New List(Of String)
        Dim aRifCaricoInterno As New List(Of String)
        Dim possibiliRifCarico As New List(Of String)
        Dim condizione As String
        Dim OrigineRifCarico As New List(Of String)
        Dim aRiferimentiDiCarico As New List(Of String)
        Dim OrigineRifCaricoInterno As New List(Of String)

        condizione = String.Format(" AND (RIGHE_MOVIMENTI.RIFERIMENTO_CARICO IS NOT NULL " & _
                                                  " OR RIGHE_MOVIMENTI.RiferimentoCaricoInternal IS NOT NULL) " & _
                                                  " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                                  " AND RIGHE_MOVIMENTI.RIFIUTO={0} ", idRifiuto)
        ' Leaving out the line's own movement keeps its current references selectable instead of
        ' hidden as used.
        If Not DatiRiga Is Nothing Then
            condizione = String.Format("{0} AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO<>{1}", condizione, DatiRiga.NumeroMovimento)
        End If

        For Each cMovimento As Movimento In VariabiliCostanti.FunzioniArchivi.ListaMovimenti(tipoMovimento, condizione, "ALL")

            For Each cRiga As RigaMovimento In cMovimento.ListaRighe
                aRifCaricoInterno.Add(cRiga.RiferimentiCaricoInternal)

                If cMovimento.IsRegistrato Then
                    aListaMovimenti.Add(cRiga.RiferimentiCarico)
                End If

            Next

        Next

        ' Each field may hold several comma-separated references; for example "3, 7,x" becomes
        ' "3", "7" and "x" after trimming.
        For Each cRifCarico As String In aListaMovimenti
            OrigineRifCarico.AddRange(cRifCarico.Split(","c))
        Next

        For Each cRifEspanso As String In OrigineRifCarico
            aRiferimentiDiCarico.Add(cRifEspanso.Trim)
        Next

        For Each cRifCarico As String In aRiferimentiDiCarico
            ' Only numeric pieces are converted through Registro, so in that example 3 and 7 are
            ' mapped and x is dropped.
            If IsNumeric(cRifCarico) Then
                possibiliRifCarico.Add(Registro.GetNumMovimentoForRegistro(cRifCarico))
            End If
        Next


        ' Internal references are already movement numbers: they are split and trimmed with no
        ' numeric check.
        For Each cRifCarico As String In aRifCaricoInterno
            OrigineRifCaricoInterno.AddRange(cRifCarico.Split(","c))
        Next

        For Each cRifCarico As String In OrigineRifCaricoInterno
            possibiliRifCarico.Add(cRifCarico.Trim)
        Next

        Return possibiliRifCarico
    End Function

    Private Sub SelectMovimentiCaricoGenericForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cItem As ListViewItem
        Dim aRiferimenti() As String = Nothing
        Dim aQuantitaMovimento As New List(Of MovimentoCernita)
        Dim useGiacenza As Boolean
        Dim newList As List(Of Movimento)

        ' The line's internal references decide which rows start checked.
        If Not DatiRiga Is Nothing Then
            DatiRigaInternal = DatiRiga
            aRiferimenti = DatiRiga.RiferimentiCaricoInternal.Split(", ")
        End If

        newList = LoadData()

        lvMainView.Columns.Clear()
        lvMainView.Items.Clear()

        ' The first column is left blank. The keys Quantita, PesoDest and RifiutoProdotto are the
        ' names OK uses to find the values it sums.
        lvMainView.Columns.Add("")
        lvMainView.Columns.Add("N° movimento")
        lvMainView.Columns.Add("Data movimento")
        lvMainView.Columns.Add("Rifiuto")
        lvMainView.Columns.Add("Quantita", "Quantità")
        lvMainView.Columns.Add("PesoDest", "Peso dest.")
        lvMainView.Columns.Add("Formulario")
        lvMainView.Columns.Add("Data formulario")
        lvMainView.Columns.Add("Des. rifiuto")
        lvMainView.Columns.Add("Detentore")
        If TipoOperazione <> TipoTrattamento.Produzione Then
            lvMainView.Columns.Add("Trasportatore")
            lvMainView.Columns.Add("Destinatario")
            lvMainView.Columns.Add("Intermediario")
        Else
            lvMainView.Columns.Add("RifiutoProdotto", "Rifiuto prodotto")
            ' Sorting (cernita) quantities for this waste, matched to rows by movement number
            ' below.
            aQuantitaMovimento = EOWHelper.GetMovimentiCernitaByIdRifiuto(idRifiuto)
        End If

        For Each cMovimento As Movimento In newList


            cItem = New ListViewItem
            ' Name holds the movement number that OK returns.
            cItem.Name = cMovimento.NumeroMovimento
            cItem.SubItems.Add(cMovimento.NumeroMovimento)
            cItem.SubItems.Add(cMovimento.DataMovimento)
            cItem.SubItems.Add(cMovimento.Rifiuto)
            cItem.SubItems.Add(cMovimento.Quantità)
            cItem.SubItems.Add(cMovimento.PesoDestino)
            cItem.SubItems.Add(cMovimento.Formulario)
            cItem.SubItems.Add(cMovimento.DataFormulario)
            cItem.SubItems.Add(cMovimento.DesRifiuto)
            cItem.SubItems.Add(cMovimento.DesDetentore)
            ' The extra sub-items must follow the same branch as the headers above or the columns
            ' would shift.
            If TipoOperazione <> TipoTrattamento.Produzione Then
                cItem.SubItems.Add(cMovimento.DesTrasportatore)
                cItem.SubItems.Add(cMovimento.DesDestinatario)
                cItem.SubItems.Add(cMovimento.DesIntermediario)
            End If

            ' The first sorting row with this movement number gives the produced quantity;
            ' otherwise the cell gets "0", so OK always has a value to parse.
            If TipoOperazione = TipoTrattamento.Produzione Then
                useGiacenza = False
                For Each cRiga As MovimentoCernita In aQuantitaMovimento
                    If cRiga.IDMovimento = cMovimento.NumeroMovimento Then
                        cItem.SubItems.Add(cRiga.Quantita)
                        useGiacenza = True
                        Exit For
                    End If
                Next
                If Not useGiacenza Then
                    cItem.SubItems.Add("0")
                End If
            End If

            ' A row starts checked when its number equals any trimmed, numeric reference; blank
            ' and non-numeric pieces are skipped.
            If Not aRiferimenti Is Nothing Then
                For Each riferimento As String In aRiferimenti
                    If Not String.IsNullOrEmpty(riferimento) AndAlso IsNumeric(riferimento.Trim) Then
                        If cMovimento.NumeroMovimento = riferimento.Trim Then
                            cItem.Checked = True
                            Exit For
                        End If
                    End If
                Next
            End If

            ' Also re-checks an earlier selection, so reopening the dialog keeps what was chosen.
            If Not SelectedMovimenti Is Nothing Then
                For Each riferimento As String In SelectedMovimenti
                    If Not String.IsNullOrEmpty(riferimento) AndAlso IsNumeric(riferimento.Trim) Then
                        If cMovimento.NumeroMovimento = riferimento.Trim Then
                            cItem.Checked = True
                            Exit For
                        End If
                    End If
                Next
            End If

            lvMainView.Items.Add(cItem)
        Next

        lvMainView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Rebuilt on every OK, so unchecked rows drop out of the result.
        SelectedMovimenti = New List(Of String)
        Dim cItem As ListViewItem
        For Each cItem In lvMainView.CheckedItems
            SelectedMovimenti.Add(cItem.Name)
            ' Produzione sums the produced quantity. Otherwise a positive destination weight wins
            ' over quantity: PesoDest 118 adds 118, while PesoDest 0 with Quantita 120 adds 120.
            If TipoOperazione = TipoTrattamento.Produzione Then
                Quantita += Decimal.Parse(cItem.SubItems(lvMainView.Columns("RifiutoProdotto").Index).Text)
            Else
                If Decimal.Parse(cItem.SubItems(lvMainView.Columns("PesoDest").Index).Text) > 0 Then
                    Quantita += Decimal.Parse(cItem.SubItems(lvMainView.Columns("PesoDest").Index).Text)
                Else
                    Quantita += Decimal.Parse(cItem.SubItems(lvMainView.Columns("Quantita").Index).Text)
                End If
            End If
        Next
        ' A zero total shows the warning and leaves the dialog open without setting DialogResult.
        If Quantita = 0 Then
            MessageBox.Show("La quantità selezionata corrisponde a 0. Verificare i movimenti selezionati e l'anagrafica dei materiali associati ai CER", "Attenzione!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Setting DialogResult ends ShowDialog, and the caller then reads SelectedMovimenti and
        ' Quantita.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
