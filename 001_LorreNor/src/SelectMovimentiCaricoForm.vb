''' <summary>
''' Lets the user pick earlier movements of one waste (idRifiuto) for one local unit, dated up to
''' DataMovimento, to be referenced by another movement. The caller sets the public fields,
''' TipoOperazione and optionally DatiRiga and SelectedMovimenti, before the form loads. The Load
''' handler calls LoadData, which queries candidate movements and drops those already referenced
''' elsewhere, found through GetUsedRiferimentiCarico; it then fills the list view and pre-checks
''' items named in DatiRiga or SelectedMovimenti. On OK the checked movement numbers go into
''' SelectedMovimenti and their quantities are summed into Quantita. The form is then only hidden,
''' so the caller can still read those fields.
''' </summary>
Public Class SelectMovimentiCaricoForm

    Public RifUnitaLocale As Integer
    Public idRifiuto As Integer
    Public DataMovimento As Date
    ''' <summary>
    ''' Movement numbers to pre-check on load; OK replaces the list with the names of the checked
    ''' items, which are their movement numbers.
    ''' </summary>
    Public SelectedMovimenti As List(Of String)
    ''' <summary>
    ''' Chooses which query LoadData builds, which columns appear and which column OK sums.
    ''' </summary>
    Public TipoOperazione As TipoTrattamento
    ''' <summary>
    ''' OK adds each checked row's quantity to this field.
    ''' </summary>
    Public Quantita As Decimal

    ''' <summary>
    ''' Untyped, so its members are bound at run time. When set, it is the row being edited: its
    ''' NumeroMovimento is left out of the used-reference search, and its RiferimentiCaricoInternal
    ''' drives the initial checks.
    ''' </summary>
    Public DatiRiga
    Friend DatiRigaInternal As RigaMovimento

    Public Enum TipoTrattamento
        Nessuno
        Recupero
        Smaltimento
        Produzione
    End Enum

    ''' <summary>
    ''' SelectedMovimenti must already be set, by OK or by the caller. Example: items "12" and "15"
    ''' give "12, 15".
    ''' </summary>
    Public Function GetSelectedMovimentiAsString() As String
        Return String.Join(", ", SelectedMovimenti.ToArray)
    End Function

    Private Sub tsUnselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsUnselectAll.Click
        UncheckAll()
    End Sub

    ''' <summary>
    ''' Called by the toolbar button and when the giacenza checkbox is ticked.
    ''' </summary>
    Private Sub UncheckAll()
        For Each lvItem As ListViewItem In lvMainView.CheckedItems
            lvItem.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Builds an extra WHERE fragment for ListaMovimenti and returns the matching movements whose
    ''' number is not among the used references.
    ''' </summary>
    Private Function LoadData() As List(Of Movimento)
        Dim giacenze As New List(Of Movimento)
        Dim src As String
        Dim m As Movimento
        Dim tipoMovimento As Movimento.TipologiaMovimento
        Dim usedRiferimentiCarico As List(Of String) = New List(Of String)
        Dim rifPSMD As Rifiuto
        ' Produzione lists internal treatment movements held by this unit (DETENTORE). A movement
        ' qualifies only if its number appears among discharged tRegMovInt rows of the current
        ' competence year for the material whose code equals the waste's Codice. References
        ' already used by production movements are excluded.
        If TipoOperazione = TipoTrattamento.Produzione Then
            rifPSMD = New Rifiuto(idRifiuto)
            tipoMovimento = Movimento.TipologiaMovimento.TipologiaTrattamento
            usedRiferimentiCarico = GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaProduzione)

            ' The Replace call doubles embedded quotes so the code stays inside the quoted SQL
            ' literal; for example A"B becomes A""B.
            src = String.Format(" AND TESTATA_MOVIMENTI.DETENTORE={0} " & _
                                " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO<=#{1}#" & _
                                " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                " AND TESTATA_MOVIMENTI.IsMovimentoInterno=-1" & _
                                " AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO IN " & _
                                " (SELECT R.ID_Movimento FROM (tRegMovInt AS R " & _
                                " INNER JOIN MAGAZZINO_D AS MD " & _
                                " ON R.ID_Magazzino=MD.ID_Magazzino AND R.Anno=MD.Anno) " & _
                                " INNER JOIN Materiali AS M " & _
                                " ON MD.Id_Materiale=M.Id_Materiale " & _
                                " WHERE R.Anno={3} AND IsScaricato=-1 AND M.Cod_Materiale=""{4}"")", _
                                RifUnitaLocale, _
                                dbHelper.DateToDbDateString(DataMovimento), _
                                idRifiuto, _
                                Libreria.GetAnnoCompetenza, _
                                Replace(rifPSMD.Codice, """", """"""))
            rifPSMD = Nothing
        Else
            ' Other cases list movements received by this unit (DESTINATARIO) for this waste.
            ' References already used by treatment or unload movements are excluded.
            src = String.Format(" AND TESTATA_MOVIMENTI.DESTINATARIO={0} " & _
                                " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO<=#{1}#" & _
                                " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                " AND RIGHE_MOVIMENTI.RIFIUTO={2} ", RifUnitaLocale, _
            dbHelper.DateToDbDateString(DataMovimento), _
            idRifiuto)

            tipoMovimento = Movimento.TipologiaMovimento.TipologiaCarico
            usedRiferimentiCarico = GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaTrattamento)
            usedRiferimentiCarico.AddRange(GetUsedRiferimentiCarico(Movimento.TipologiaMovimento.TipologiaScarico))

            ' Recupero keeps only rows with recovery code R13 and Smaltimento only rows with
            ' disposal code D15; Nessuno adds no code filter.
            Select Case TipoOperazione
                Case TipoTrattamento.Recupero
                    src = String.Format("{0} " & _
                                         " AND RIGHE_MOVIMENTI.CODICE_RECUPERO = ""R13"" ", src)
                Case TipoTrattamento.Smaltimento
                    src = String.Format("{0} " & _
                                         " AND RIGHE_MOVIMENTI.CODICE_SMALTIMENTO = ""D15"" ", src)
            End Select
        End If

        For Each m In VariabiliCostanti.FunzioniArchivi.ListaMovimenti(tipoMovimento, src, "ALL")
            ' Movements whose number appears in any used reference are left out.
            If Not usedRiferimentiCarico.Contains(m.NumeroMovimento) Then
                giacenze.Add(m)
            End If
        Next

        Return giacenze


    End Function
    ''' <summary>
    ''' Collects movement numbers already referenced by movements of the given type for the same
    ''' waste. Internal references are kept as written. Register references are read only from
    ''' registered movements and are turned into movement numbers through
    ''' Registro.GetNumMovimentoForRegistro.
    ''' </summary>
    Private Function GetUsedRiferimentiCarico(tipoMovimento As Movimento.TipologiaMovimento) As List(Of String)

        Dim rifCaricoReg As New List(Of String)
        Dim rifCaricoReg_Array As New List(Of String)
        Dim giacData As New List(Of String)
        Dim giacData_Array As New List(Of String)
        Dim giacData_Array_Trimmed As New List(Of String)
        Dim misc As New List(Of String)
        Dim mov As Movimento
        Dim riga As RigaMovimento
        Dim giacData_Expl As String
        Dim giacData_Expl_Trimmed As String
        Dim rifCaricoReg_Expl As String
        Dim source As String = String.Format(" AND (RIGHE_MOVIMENTI.RIFERIMENTO_CARICO IS NOT NULL " & _
                                             " OR RIGHE_MOVIMENTI.RiferimentoCaricoInternal IS NOT NULL) " & _
                                             " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 " & _
                                             " AND RIGHE_MOVIMENTI.RIFIUTO={0} ", _
                                             idRifiuto)
        ' Excluding the edited movement keeps its own references selectable.
        If DatiRiga IsNot Nothing Then
            DatiRigaInternal = DatiRiga
            source = String.Format("{0} AND TESTATA_MOVIMENTI.NUMERO_MOVIMENTO<>{1}", source, DatiRiga.NumeroMovimento)
        End If

        For Each mov In VariabiliCostanti.FunzioniArchivi.ListaMovimenti(tipoMovimento, source, "ALL")

            For Each riga In mov.ListaRighe
                ' Both fields hold comma-separated lists, such as "12, 15", which are split below.
                rifCaricoReg.Add(riga.RiferimentiCaricoInternal)
                If mov.IsRegistrato Then
                    giacData.Add(riga.RiferimentiCarico)
                End If
            Next
        Next

        For Each giacData_Expl In giacData
            giacData_Array.AddRange(giacData_Expl.Split(","))
        Next

        'trimmo i valori del vettore, così da poter scartare quelli non numerici
        For Each giacData_Expl_Trimmed In giacData_Array
            giacData_Array_Trimmed.Add(giacData_Expl_Trimmed.Trim)
        Next
        ' Non-numeric entries are dropped only here; internal references below are kept as text
        ' after trimming. Example: " 7, x" yields "7", which is mapped through the register, while
        ' "x" is discarded.
        For Each giacData_Expl_Trimmed In giacData_Array_Trimmed
            If IsNumeric(giacData_Expl_Trimmed) Then
                misc.Add(Registro.GetNumMovimentoForRegistro(giacData_Expl_Trimmed))
            End If
        Next

        For Each rifCaricoReg_Expl In rifCaricoReg
            rifCaricoReg_Array.AddRange(rifCaricoReg_Expl.Split(","))
        Next
        For Each rifCaricoReg_Expl In rifCaricoReg_Array
            ' Empty entries stay as empty strings, and duplicates are not removed.
            misc.Add(rifCaricoReg_Expl.Trim)
        Next
        Return misc
    End Function

    ''' <summary>
    ''' Order matters here. rifCarichi is read before the list is built, and columns are added
    ''' before items so that the SubItems line up with the headers. The first, untitled column holds
    ''' the blank item text and the checkbox.
    ''' </summary>
    Private Sub SelectMovimentiCaricoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lst As List(Of Movimento)
        Dim m As Movimento
        Dim rifCarichi() As String
        Dim foundRecupero As Boolean = False

        Dim listaRecuperiProdotti As New List(Of MovimentoCernita)

        ' With no edited row, rifCarichi stays Nothing and the pre-check loop below is skipped.
        If DatiRiga IsNot Nothing Then
            rifCarichi = DatiRiga.RiferimentiCaricoInternal.Split(", ")
        End If

        lst = LoadData()

        lvMainView.Columns.Clear()

        lvMainView.Items.Clear()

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

        If Not TipoOperazione = TipoTrattamento.Produzione Then
            lvMainView.Columns.Add("Trasportatore")
            lvMainView.Columns.Add("Destinatario")
            lvMainView.Columns.Add("Intermediario")
        End If

        ' Produzione adds a quantity column fed from the cernita movements and hides the giacenza
        ' option.
        If TipoOperazione = TipoTrattamento.Produzione Then
            listaRecuperiProdotti = EOWHelper.GetMovimentiCernitaByIdRifiuto(idRifiuto)
            lvMainView.Columns.Add("RifiutoProdotto", "Rifiuto prodotto").Width = 500
            chkUseGiacenza.Visible = False
            Me.Text = "Selezione riferimento ai movimenti di Trattamento interni"
        End If


        For Each m In lst
            Dim lvItem As New ListViewItem With {.Name = m.NumeroMovimento}
            lvItem.SubItems.Add(m.NumeroMovimento)
            lvItem.SubItems.Add(m.DataMovimento)
            lvItem.SubItems.Add(m.Rifiuto)
            lvItem.SubItems.Add(m.Quantità)
            lvItem.SubItems.Add(m.PesoDestino)
            lvItem.SubItems.Add(m.Formulario)
            lvItem.SubItems.Add(m.DataFormulario)
            lvItem.SubItems.Add(m.DesRifiuto)
            lvItem.SubItems.Add(m.DesDetentore)

            If Not TipoOperazione = TipoTrattamento.Produzione Then
                lvItem.SubItems.Add(m.DesTrasportatore)
                lvItem.SubItems.Add(m.DesDestinatario)
                lvItem.SubItems.Add(m.DesIntermediario)
            End If

            If TipoOperazione = TipoTrattamento.Produzione Then
                foundRecupero = False
                ' Takes the quantity of the first cernita movement with the same ID. With no match
                ' the column shows 0, which OK then sums as zero.
                For Each recuperoProdotto As MovimentoCernita In listaRecuperiProdotti
                    If recuperoProdotto.IDMovimento = m.NumeroMovimento Then
                        lvItem.SubItems.Add(recuperoProdotto.Quantita)
                        foundRecupero = True
                        Exit For
                    End If
                Next
                If Not foundRecupero Then
                    lvItem.SubItems.Add("0")
                End If

            End If

            ' A numeric reference equal to this movement's number checks the item. An entry
            ' containing the fixed giacenza marker text ticks chkUseGiacenza instead, whose
            ' handler disables the list. Either case stops the scan at the first match.
            If rifCarichi IsNot Nothing Then
                For Each rifCarichiItem As String In rifCarichi
                    If Not String.IsNullOrEmpty(rifCarichiItem) AndAlso IsNumeric(rifCarichiItem.Trim) AndAlso m.NumeroMovimento = CDbl(rifCarichiItem.Trim) Then
                        lvItem.Checked = True
                        Exit For
                    ElseIf Not String.IsNullOrEmpty(rifCarichiItem) AndAlso rifCarichiItem.Contains("Giacenza al 30-04-2017") Then
                        chkUseGiacenza.Checked = True
                        Exit For
                    End If
                Next
            End If

            ' Caller-supplied selections are checked in addition to the edited row's references.
            If SelectedMovimenti IsNot Nothing Then
                For Each rifCarichiItem As String In SelectedMovimenti
                    If Not String.IsNullOrEmpty(rifCarichiItem) AndAlso IsNumeric(rifCarichiItem.Trim) AndAlso m.NumeroMovimento = CDbl(rifCarichiItem.Trim) Then
                        lvItem.Checked = True
                        Exit For
                    End If
                Next
            End If

            lvMainView.Items.Add(lvItem)
        Next

        lvMainView.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub
    ''' <summary>
    ''' Each checked item adds its Rifiuto prodotto column under Produzione, otherwise its Peso
    ''' dest. column. Decimal.Parse throws on text that is not a number in the current culture.
    ''' Example: checked rows showing 100 and 250.5 add 350.5.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        SelectedMovimenti = New List(Of String)
        For Each lvItem As ListViewItem In lvMainView.CheckedItems
            SelectedMovimenti.Add(lvItem.Name)
            If TipoOperazione = TipoTrattamento.Produzione Then
                Quantita += Decimal.Parse(lvItem.SubItems(lvMainView.Columns("RifiutoProdotto").Index).Text)
            Else
                Quantita += Decimal.Parse(lvItem.SubItems(lvMainView.Columns("PesoDest").Index).Text)
            End If
        Next

        ' A zero total is refused unless the giacenza option is ticked. The form then stays open,
        ' but SelectedMovimenti and Quantita already hold the values from this attempt.
        If Quantita = 0 And Not chkUseGiacenza.Checked Then
            MessageBox.Show("La quantità selezionata corrisponde a 0. Verificare i movimenti selezionati e l'anagrafica dei materiali associati ai CER", "Attenzione!", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Hiding rather than closing keeps the form and its fields available to the caller.
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Giacenza and explicit selections exclude each other: ticking the box clears all checks, and
    ''' the list stays disabled while it is ticked.
    ''' </summary>
    Private Sub chkUseGiacenza_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseGiacenza.CheckedChanged
        If chkUseGiacenza.Checked Then
            UncheckAll()
        End If
        lvMainView.Enabled = Not chkUseGiacenza.Checked
    End Sub
End Class
