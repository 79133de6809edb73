' A form that moves the stock ledger's year of competence one year forward or back. The year is
' read from the stored ANNO_COMP parameter, and the target is picked in a spinner limited to one
' year either side. Chiusura closes the shown year for good: it recalculates stock, creates
' opening balances for the next year, and bumps ANNO_COMP, all in one database transaction.
' Conferma runs CambioAnno instead, where recalculating stock is optional. Each path ends by
' showing the new year through Libreria.VisualizzaAnno and closing the form.
Imports LorreNor.Entities
Imports LorreNor.Enums

Friend Class AnnoCompetenza
    Inherits System.Windows.Forms.Form

    Private Sub Annulla_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Annulla.Click
        Me.Close()
    End Sub

    Private Sub Chiusura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Chiusura.Click
        Dim Risposta As MsgBoxResult
        ' DefaultButton2 makes No the default answer, so pressing Enter by accident does not close
        ' the year.
        Risposta = MsgBox("ATTENZIONE ! Questa operazione deve essere eseguita una sola volta," & ControlChars.CrLf & "DOPO aver stampato in definitiva tutti i registri dell'anno da chiudere e" & ControlChars.CrLf & "PRIMA di inserire i movimenti del nuovo anno." & ControlChars.CrLf & ControlChars.CrLf & "SI CONFERMA LA CHIUSURA DELL'ANNO " & lblAnno.Text & ControlChars.CrLf & " E LA CREAZIONE DELLE ESISTENZE INIZIALI PER L'ANNO " & Val(lblAnno.Text) + 1, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Chiusura Anno")
        If Risposta = MsgBoxResult.No Then Exit Sub

        Cursor.Current = Cursors.WaitCursor

        'Tentativo di backup
        Try
            ' A failed backup is only logged and the closing goes on anyway.
            BackupHelper.SaveCompressedBackup("ChiusuraAnno")
        Catch
            Logger.WriteLog("Errore nel salvataggio del backup.", "AnnoCompetenza.Chiusura_Click", True)
        End Try

        'Inizia le operazioni
        VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
        ' Everything from here until FineTransazione belongs to one transaction, so a failure on
        ' either of the next two checks undoes all of it through RollbackTransazione.
        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        'Ripristina tutti i lock se questo è il cambio anno
        EsistenzeInizialiHelper.UnlockAll()

        'Calcolo giacenze
        If Not VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenze(lblAnno.Text) Then
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
            Exit Sub
        End If

        'Se avviene un errore lo segnala e cancella quanto fatto finora
        If Not EOWHelper.CambioAnno(CInt(lblAnno.Text), CInt(lblAnno.Text) + 1, True) Then
            MsgBox("Impossibile completare procedura di chiusura anno." & ControlChars.CrLf & "Contattare l'assistenza.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "EOW - Errore cambio anno")
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
            Exit Sub
        End If

        ' The results of this call and of the parameter writes below are not checked; only the two
        ' calls above can abort the closing.
        Call VariabiliCostanti.FunzioniDatabase.CambioAnnoCompetenza(CInt(lblAnno.Text), CInt(lblAnno.Text) + 1)

        ' Resets CMOVRIF to 0 and then clears the register numbers, so the new year's numbering
        ' starts from zero.
        Call VariabiliCostanti.FunzioniParametri.ScriviParametro("CMOVRIF", 0, False)

        VariabiliCostanti.FunzioniDatabase.AzzeraNumeroRegistri()

        ' ANNO_COMP is written inside the transaction, so the stored year changes only when
        ' FineTransazione commits.
        Call VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", CInt(Val(lblAnno.Text) + 1), False)

        VariabiliCostanti.FunzioniDatabase.FineTransazione(False)
        Call Libreria.VisualizzaAnno(Trim(Str(Val(lblAnno.Text) + 1)))
        Me.Close()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Conferma_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Conferma.Click
        Dim iNewAnno As Integer
        ' ValidateInput accepts only a target exactly one year away from the current one, so
        ' CambioAnno always takes a single step.
        If Not ValidateInput() Then
            MessageBox.Show("Anno non impostato correttamente!", "Verificare le impostazioni", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Esegue le operazioni
        iNewAnno = CambioAnno(lblAnno.Text, Anno.Value)

        ' CambioAnno returns the year it reached, or the unchanged current year if a step failed,
        ' so the display matches the stored state.
        Call Libreria.VisualizzaAnno(iNewAnno.ToString)

        Cursor.Current = Cursors.Default

        Me.Close()
    End Sub

    ''' <summary>
    ''' Steps from currentYear toward targetYear one year at a time, with one transaction per step.
    ''' Forward from Y to Y+1: incremento is 1, so one pass writes ANNO_COMP = Y+1, optionally
    ''' rebuilds stock, calls CambioAnnoCompetenza(Y, Y+1) and commits. Any failed stock step rolls
    ''' back that pass and returns the year already committed.
    ''' </summary>
    Private Function CambioAnno(currentYear As Integer, targetYear As Integer) As Integer
        Dim incremento As Integer
        Dim newYear As Integer

        'Stabilisce se è avanti o indietro
        If currentYear < targetYear Then incremento = 1 Else incremento = -1

        newYear = currentYear + incremento

        'Itera algoritmo inizialmente per chiudere e aggiornare al primo anno
        'Successivamente ripete il tutto per tutti gli anni fino a raggiungere quello selezionato
        '--------------------------------------------------------------------------------------------------------
        While Not currentYear = targetYear
            Cursor.Current = Cursors.WaitCursor
            ' DoEvents keeps the UI responsive and the wait cursor visible during long database
            ' work.
            Application.DoEvents()
            VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
            VariabiliCostanti.FunzioniDatabase.InizioTransazione()

            'Aggiorna anno competenza
            VariabiliCostanti.FunzioniParametri.ScriviParametro("ANNO_COMP", newYear, False)

            'Aggiorna giacenze
            If ValoreSI.Checked Then

                If Not EOWHelper.CambioAnno(currentYear, newYear, False) Then
                    MsgBox("Impossibile completare procedura di cambio anno." & ControlChars.CrLf & "Contattare l'assistenza.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "EOW - Errore cambio anno")
                    VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
                    Return currentYear
                End If
                'Cancella le giacenze per quell'anno se esistono.
                If Not VariabiliCostanti.FunzioniDatabase.DeleteGiacenze(CShort(newYear)) Then
                    VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
                    Return currentYear
                End If
                'Ricalcola le giacenze relative all'ultimo anno in questione
                If Not VariabiliCostanti.FunzioniDatabase.RicalcolaGiacenze(currentYear) Then
                    VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
                    Return currentYear
                End If
            End If

            'Cambia anno di competenza
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            If Not currentYear = newYear Then
                Call VariabiliCostanti.FunzioniDatabase.CambioAnnoCompetenza(currentYear, newYear)
            End If

            'Finalizza le operazioni
            Cursor.Current = Cursors.WaitCursor
            Application.DoEvents()
            VariabiliCostanti.FunzioniDatabase.FineTransazione(False)

            'Prepara il ciclo per il prossimo anno
            currentYear = newYear
            newYear = currentYear + incremento
        End While

        Return currentYear
    End Function

    Private Sub AnnoCompetenza_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Anno gets a range of one year either side of the stored year, so the spinner itself
        ' keeps the target within the range ValidateInput accepts.
        lblAnno.Text = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")
        Anno.Value = Val(VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP"))
        Anno.Maximum = Short.Parse(lblAnno.Text) + 1
        Anno.Minimum = Short.Parse(lblAnno.Text) - 1
    End Sub

#Region " Controls Arrays "
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles Anno.ValueChanged
        If Trim(lblAnno.Text) = "" Then Exit Sub
        ' The second tab is available only when moving forward. If it is open when it becomes
        ' disabled, the view falls back to the first tab.
        SSTab1.TabPages(1).Enabled = (Val(Anno.Value) > Val(lblAnno.Text))
        If SSTab1.SelectedIndex = 1 And Not (SSTab1.TabPages(1).Enabled) Then
            SSTab1.SelectedIndex = 0
        End If
    End Sub
#End Region

    Private Sub Anno_ValueChanged(sender As Object, e As EventArgs) Handles Anno.ValueChanged
        ' Moving backward never rebuilds stock: No is forced on and both options are locked, so
        ' ValoreSI cannot be checked when CambioAnno runs.
        If Anno.Value < Val(lblAnno.Text) Then
            ValoreSI.Enabled = False
            ValoreNO.Enabled = False
            ValoreNO.Checked = True
        Else
            ValoreSI.Enabled = True
            ValoreNO.Enabled = True
        End If
    End Sub

    Private Function ValidateInput() As Boolean
        Dim corrente As Short = Int16.Parse(lblAnno.Text)
        Dim target As Short = Anno.Value

        ' Valid only when the target differs from the current year by exactly one. For example, Y
        ' to Y+1 passes, while Y to Y and Y to Y+2 both fail.
        Return (corrente <> target) And Math.Abs(CType(corrente - target, Int16)) <= 1
    End Function
End Class
