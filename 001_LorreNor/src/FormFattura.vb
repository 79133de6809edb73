' Builds an invoice from waste-movement records over a chosen period, writing a header to
' Fatture_T, detail rows to Fatture_D and contract links to ContrattiFattura. The steps must run
' in order. The unit search fills selectedUL and headerUL and lists the company's units that share
' the selected unit's VAT exemption code. LoadMovimenti then fills the client combo with units
' that appear on the checked units' movements and hold a valid contract. cmdSalva_Click then
' resolves contracts, copies movement rows and contract services, and writes the totals inside one
' transaction. After a successful save, m_Fattura holds the new invoice so cmdEdit can open it.
Imports DAO

Public Class FormFattura

  ''' <summary>
  ''' Replaced with the invoice just written at the end of a successful save; cmdEdit opens the
  ''' editor on its IdFattura, which is why the button stays disabled until then.
  ''' </summary>
  Dim m_Fattura As New Fattura

  ''' <summary>
  ''' Set by the unit search; its CodiceEsenzioneIVA filters the list of units, and its Azienda is
  ''' read again when saving.
  ''' </summary>
  Private selectedUL As UnitàLocale
  ''' <summary>
  ''' Loaded separately from the same Riferimento as selectedUL; it is the titolare in the contract
  ''' lookup and the IDUnitaLocale of the invoice header.
  ''' </summary>
  Private headerUL As UnitàLocale

  ''' <summary>
  ''' Joins each movement header to its rows on year and number, and to the unit and company found
  ''' in any of the four roles. Because that join uses OR, one movement can yield up to four joined
  ''' rows, one per matching unit, so callers select DISTINCT. The LEFT JOIN keeps rows that have no
  ''' extension record.
  ''' </summary>
  Private cmdMovimentiFromBlock As String = _
      " FROM (((TESTATA_MOVIMENTI" & _
           " INNER JOIN RIGHE_MOVIMENTI" & _
           " ON (TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO)" & _
           "  AND (TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO))" & _
           "  INNER JOIN (UNITA_LOCALI" & _
           "  INNER JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA)" & _
           " ON" & _
                "     TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO" & _
                "  OR TESTATA_MOVIMENTI.TRASPORTATORE = UNITA_LOCALI.RIFERIMENTO" & _
                "  OR TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI.RIFERIMENTO" & _
                "  OR TESTATA_MOVIMENTI.INTERMEDIARIO = UNITA_LOCALI.RIFERIMENTO" & _
       " ) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO)" & _
       "  LEFT JOIN RIGHE_MOVIMENTI_EXT ON (RIGHE_MOVIMENTI.NUMERO_RIGA = RIGHE_MOVIMENTI_EXT.NUMERO_RIGA)" & _
           " AND (RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI_EXT.NUMERO_MOVIMENTO)"

  ''' <summary>
  ''' Same joins as cmdMovimentiFromBlock, plus an INNER JOIN to contract detail and header. A
  ''' movement row survives only if its waste has a contract line whose contract unit appears in one
  ''' of the movement's four roles.
  ''' </summary>
  Private cmdFatturaDFromBlock As String = _
      " FROM ((((TESTATA_MOVIMENTI" & _
           " INNER JOIN RIGHE_MOVIMENTI" & _
               " ON (TESTATA_MOVIMENTI.ANNO = RIGHE_MOVIMENTI.ANNO) AND (TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO))" & _
           "  INNER JOIN (UNITA_LOCALI" & _
               " INNER JOIN AZIENDE ON UNITA_LOCALI.AZIENDA = AZIENDE.AZIENDA)" & _
               " ON" & _
                    "     TESTATA_MOVIMENTI.DETENTORE = UNITA_LOCALI.RIFERIMENTO" & _
                    "  OR TESTATA_MOVIMENTI.TRASPORTATORE = UNITA_LOCALI.RIFERIMENTO" & _
                    "  OR TESTATA_MOVIMENTI.DESTINATARIO = UNITA_LOCALI.RIFERIMENTO" & _
                    "  OR TESTATA_MOVIMENTI.INTERMEDIARIO = UNITA_LOCALI.RIFERIMENTO" & _
       " ) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO)" & _
       " LEFT JOIN RIGHE_MOVIMENTI_EXT ON (RIGHE_MOVIMENTI.NUMERO_RIGA = RIGHE_MOVIMENTI_EXT.NUMERO_RIGA)" & _
           "  AND (RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI_EXT.NUMERO_MOVIMENTO))" & _
       "   INNER JOIN (CONTRATTI_D" & _
           " INNER JOIN CONTRATTI_T" & _
           " ON CONTRATTI_D.ID_Contratto = CONTRATTI_T.ID_Contratto)" & _
       "   ON (RIFIUTI.RIFERIMENTO = CONTRATTI_D.Id_Rifiuto) AND" & _
               " (" & _
                    "     TESTATA_MOVIMENTI.DETENTORE = CONTRATTI_T.ID_Unita_Locale" & _
                    "  OR TESTATA_MOVIMENTI.TRASPORTATORE = CONTRATTI_T.ID_Unita_Locale" & _
                    "  OR TESTATA_MOVIMENTI.DESTINATARIO = CONTRATTI_T.ID_Unita_Locale" & _
                    "  OR TESTATA_MOVIMENTI.INTERMEDIARIO = CONTRATTI_T.ID_Unita_Locale" & _
               " )"

  ''' <summary>
  ''' {0} is the invoice number and {1} the year. Because of the INNER JOIN, an invoice with no
  ''' detail rows returns no record. Per-kg amounts are weighted by QuantitaDestino: rows with
  ''' RicavoKg 0.5 × 1000 and 0.2 × 500 give TotRicavo 600. Rows with a null QuantitaDestino add
  ''' nothing to the per-kg sums, since Access yields null for the product and Sum skips nulls.
  ''' </summary>
  Friend sqlTotaliFattura As String = "SELECT Fatture_T.Numero, Fatture_T.Anno, " & _
              " Sum(Fatture_D.[CostoKg]*[QuantitaDestino]) AS TotCosto, " & _
              " Sum(Fatture_D.[RicavoKg]*[QuantitaDestino]) AS TotRicavo, " & _
              " Sum(Fatture_D.CostoForfait) AS TotCostoForfait, " & _
              " Sum(Fatture_D.RicavoForfait) AS TotRicavoForfait " & _
              "FROM Fatture_T INNER JOIN Fatture_D ON Fatture_T.RowID = Fatture_D.FatturaRowID " & _
              "WHERE Fatture_T.Numero = {0} AND Fatture_T.Anno = {1} " & _
              "GROUP BY Fatture_T.Numero, Fatture_T.Anno "


  Private Sub cmdUnitaLocaleCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

  End Sub

  ''' <summary>
  ''' The search dialog returns its choice as text in ScambioDati; an empty value means nothing was
  ''' chosen, and then the form is left as it was.
  ''' </summary>
  Private Sub cmdCercaUnitaLocale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCercaUnitaLocale.Click

    selectedUL = New UnitàLocale
    Dim selectedAZ As New Azienda

    ' The shared flag is raised only while the dialog is open and cleared right after, so later
    ' readers of the setting see it off.
    VariabiliCostanti.FunzioniArchivi.FiltroCessate = True

    RicercaUnitàLocali.Nuova = False
    RicercaUnitàLocali.ShowDialog()

    VariabiliCostanti.FunzioniArchivi.FiltroCessate = False

    If VariabiliCostanti.Sistema.ScambioDati <> "" Then

      ' CShort limits the chosen reference to the Int16 range; a larger or non-numeric value
      ' throws here.
      selectedUL.Riferimento = CShort(VariabiliCostanti.Sistema.ScambioDati)

      If selectedUL.Esiste Then

        selectedAZ = New Azienda(selectedUL.Azienda)
        headerUL = New UnitàLocale(selectedUL.Riferimento)

        txtUnitaLocale.Text = selectedAZ.RagioneSociale

        lvListaUnitaLocali.Items.Clear()

        lvListaUnitaLocali.Columns.Clear()
        lvListaUnitaLocali.Columns.Add("Unità locale")
        lvListaUnitaLocali.Columns.Add("Esenzione IVA")

        Dim lvItem As ListViewItem
        ' Only the company's units whose VAT exemption code matches the selected unit are added.
        ' The selected unit itself is shaded grey and pre-checked, and each item's Name stores the
        ' unit's Riferimento, which later code reads back with CInt.
        For Each UL As UnitàLocale In selectedAZ.GetListaUnitaLocali(True)

          lvItem = New ListViewItem
          lvItem.Text = UL.NomeInsediamento & " (" & UL.TipoAttivitaDecodificata & _
                     ") - " & UL.Indirizzo & _
                     " - " & UL.Comune
          lvItem.Name = UL.Riferimento
          lvItem.SubItems.Add(UL.EsenzioneIVA)

          If UL.CodiceEsenzioneIVA = selectedUL.CodiceEsenzioneIVA Then

            If UL.Riferimento = selectedUL.Riferimento Then
              lvItem.BackColor = Color.LightGray
            End If
            ' Items.Add returns the new item, so Checked is set in the same statement; checking it
            ' raises ItemChecked, which keeps chkSelectAll in step.
            lvListaUnitaLocali.Items.Add(lvItem).Checked = (UL.Riferimento = selectedUL.Riferimento)

            End If
        Next

        lvListaUnitaLocali.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

      End If
    End If
  End Sub

  ''' <summary>
  ''' Builds the WHERE clause shared by the movement queries: an inclusive date range as Access
  ''' #yyyy/MM/dd# literals, plus a condition on the role column that matches the unit's activity
  ''' type. For a transport unit with reference 42, the text ends "AND
  ''' TESTATA_MOVIMENTI.TRASPORTATORE = 42 AND RIGHE_MOVIMENTI.FormularioAnnullato=0".
  ''' </summary>
  Private Function GetCommandWhereText(ByVal ulReference As Integer) As String

    Dim UL As New UnitàLocale(ulReference)
    ' Only the date part of each picker is written into the literal; the time of day is dropped.
    Dim c As String = String.Format(" WHERE TESTATA_MOVIMENTI.DATA_MOVIMENTO >= #{0}#" & _
                          " AND TESTATA_MOVIMENTI.DATA_MOVIMENTO <= #{1}# ", _
                          dtpStartDate.Value.ToString("yyyy/MM/dd"), _
                          dtpEndDate.Value.ToString("yyyy/MM/dd"))

    Select Case UL.TipoAttività
      Case UnitàLocale.TipologiaAttività.AttivitàTrasporto
        c = c & " AND TESTATA_MOVIMENTI.TRASPORTATORE = " & UL.Riferimento

      Case UnitàLocale.TipologiaAttività.AttivitàIntermediario
        c = c & " AND TESTATA_MOVIMENTI.INTERMEDIARIO = " & UL.Riferimento

      Case UnitàLocale.TipologiaAttività.AttivitàStoccaggio, _
        UnitàLocale.TipologiaAttività.AttivitàTrattamento, _
        UnitàLocale.TipologiaAttività.AttivitàSmaltimento
        c = c & " AND TESTATA_MOVIMENTI.DESTINATARIO = " & UL.Riferimento

      Case UnitàLocale.TipologiaAttività.AttivitàProduttore
        c = c & " AND TESTATA_MOVIMENTI.DETENTORE = " & UL.Riferimento

      ' Other activity types add no role condition, so every movement in the period passes the
      ' filter whatever role the unit plays.
      Case Else

    End Select

    ' Annulled forms are excluded in every case, including the Case Else branch.
    c = c & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "

    Return c

  End Function

  ''' <summary>
  ''' An empty order clause simply leaves the query without ORDER BY; the select list must begin
  ''' with SELECT.
  ''' </summary>
  Private Function GetCommandText(ByVal selectList As String, ByVal cmdOrderByClause As String, _
                                  ByVal ulReference As Integer) As String

    Dim c = GetCommandWhereText(ulReference)

    Return String.Format("{0} {1} {2} {3} ", selectList, cmdMovimentiFromBlock, c, cmdOrderByClause)

  End Function

  Private Sub cmdLoadMovimenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadMovimenti.Click

    LoadMovimenti()

  End Sub

  Private Sub dtpStartDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ' Keeps the end date from being set earlier than the start date.
    dtpEndDate.MinDate = dtpStartDate.Value

  End Sub


  ''' <summary>
  ''' Everything up to the duplicate check only validates input and exits without writing. From the
  ''' transaction onward, any exception inside Try deletes the new records and rolls back.
  ''' </summary>
  Private Sub cmdSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalva.Click
    Dim rifiuto As New Rifiuto

    '- conferma l'inserimento del progressivo
    '- recupera il progressivo
    '- inserisce la fattura su Fattura_T
    '- recupera l'ID
    '- inserisce le righe su Fatture_D
    '- aggiorna i dati su Fatture_T


    Dim FNZ As FrameParametri = VariabiliCostanti.FunzioniParametri

    ' The invoice year comes from the ANNO_COMP parameter rather than from the invoice date, and
    ' the Numero/Anno pair is what identifies an invoice in every later query.
    Dim anno_comp As Integer = FNZ.LeggiParametro("ANNO_COMP")
    Dim aliq As Decimal

    ' <----- acquisizione dati per testata fattura  

    If cmbUnitaLocaleCliente.Items.Count <= 0 Then

      MsgBox("Nessun cliente disponibile. Selezionare un periodo diverso.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Attenzione")

      Exit Sub

    End If

    If lvListaUnitaLocali.CheckedItems.Count = 0 Then

      MsgBox("Selezionare almeno un'unità locale per l'intestazione della fattura.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Attenzione")

      Exit Sub

    End If

    ' Finds the contract between the header unit and the chosen client that covers both the start
    ' and the end of the period. A contract stays valid until DataChiusura if that is set,
    ' otherwise until Data_Scadenza, and if both are null until now. If several contracts match,
    ' only the first record is read.
    Dim sql As String = "SELECT ID_Contratto, Aliquota_IVA " & _
                        "FROM Contratti_T " & _
                        "WHERE ID_UnitaLocaleTitolare = {0} AND ID_Unita_Locale = {1} " & _
                        " AND ( #{2}# >= Data_Contratto AND #{2}# <= iif(Data_Scadenza is null, " & _
                                 " iif(DataChiusura is null, now, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) ) ) " & _
                        " AND ( #{3}# >= Data_Contratto AND #{3}# <= iif(Data_Scadenza is null, " & _
                                 " iif(DataChiusura is null, now, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) ) ) "
    sql = String.Format(sql, headerUL.Riferimento, cmbUnitaLocaleCliente.SelectedValue, _
                              dtpStartDate.Value.ToString("yyyy/MM/dd"), dtpEndDate.Value.ToString("yyyy/MM/dd"))

    Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

    If rs.EOF() Then

      MsgBox("Nessun contratto valido per il periodo selezionato.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Attenzione")

      Exit Sub

    End If

    ' This contract goes into the header's IDContratto; the variable is later reused for each
    ' checked unit's own contract.
    Dim contractUL_ID As Integer = rs.Fields("ID_Contratto").Value

    Dim FatturaUL As New UnitàLocale(CInt(cmbUnitaLocaleCliente.SelectedValue))

    ' The contract's VAT rate applies only when the client's exemption code is 1; otherwise the
    ' rate is 0, so Totale ends up equal to Imponibile.
    If FatturaUL.CodiceEsenzioneIVA = 1 Then
      aliq = rs.Fields("Aliquota_IVA").Value
    Else
      aliq = 0
    End If

    rs.Close()
    rs = Nothing

    Dim numFattura As Integer = CInt(txtNumeroFattura.Text)

    ' Looks for an existing invoice with the same number and year before anything is inserted.
    sql = String.Format("SELECT RowID FROM Fatture_T WHERE Numero = {0} AND Anno = {1}", numFattura, anno_comp)

    rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

    Dim existingRowID As Integer
    ' The replacement and the new invoice are one transaction, so a failed save rolls back the
    ' removal of the old invoice too.
    VariabiliCostanti.FunzioniDatabase.InizioTransazione()
    ' If the number is already taken, replacing the invoice deletes its rows, header and contract
    ' links inside the open transaction; declining closes the transaction and leaves without
    ' writing.
    If Not rs.EOF() Then

      Dim msg As String = String.Format("La fattura n° {0}/{1} esiste già. Sostituire?", numFattura, anno_comp)

      ' existingRowID holds the replaced invoice's RowID until the new header is read back below,
      ' and the Catch block deletes by whatever value it holds at that moment.
      existingRowID = rs.Fields("RowID").Value

      rs.Close()
      rs = Nothing

      Dim res As DialogResult = MsgBox(msg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Attenzione")

      If res = Windows.Forms.DialogResult.Yes Then

        sql = String.Format("DELETE * FROM Fatture_D WHERE FatturaRowID = {0}", existingRowID)
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

        sql = String.Format("DELETE * FROM Fatture_T WHERE RowID = {0}", existingRowID)
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

        sql = String.Format("DELETE * FROM ContrattiFattura WHERE FatturaRowID = {0}", existingRowID)

        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

      Else

        VariabiliCostanti.FunzioniDatabase.FineTransazione()
        Exit Sub

      End If

    End If
    ' <---- inserisce dati di testata

    Try
      ' Sconto and TotaleEsenteIVA start at 0, and Imponibile and Totale are filled in by the
      ' UPDATE once all rows exist.
      sql = "INSERT INTO Fatture_T " & _
                "(Numero, Anno, Data, IDUnitaLocale, IDUnitaLocaleCliente, IDContratto, AliquotaIVA, StartDate, EndDate, Sconto, TotaleEsenteIVA) " & _
            " VALUES ({0}, {1}, #{2}#, {3}, {4}, {5}, {6}, #{7}#, #{8}#, 0, 0)"

      sql = String.Format(sql, numFattura, anno_comp, dbHelper.DateToDbDateString(dtpDataFattura.Value), _
                          headerUL.Riferimento, _
                          cmbUnitaLocaleCliente.SelectedValue, _
                          contractUL_ID, _
                          dbHelper.DecimalToDbNumberString(aliq), _
                          dbHelper.DateToDbDateString(dtpStartDate.Value), _
                          dbHelper.DateToDbDateString(dtpEndDate.Value))
      VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

      'recuperiamo l'ID appena generato
      rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(String.Format("SELECT RowID FROM Fatture_T WHERE Numero = {0} AND Anno = {1}", numFattura, anno_comp), 0)
      ' The new RowID is found by Numero and Anno, which works because any earlier invoice with
      ' that pair was deleted above.
      existingRowID = rs.Fields("RowID").Value
      rs.Close()
      rs = Nothing

      'per ogni formulario leggiamo il dettaglio del contratto e inseriamo una riga in Fatture_D
      Dim sqlCommand As String

      Dim TitolareUL As New Azienda(selectedUL.Azienda)
      Dim ClienteUL As New UnitàLocale(CInt(cmbUnitaLocaleCliente.SelectedValue))

      ' For each checked unit: find its contract with the client, link that contract to the
      ' invoice, copy its movement rows, then copy its contract services.
      For Each listviewRow As ListViewItem In lvListaUnitaLocali.CheckedItems

        rifiuto = New Rifiuto
        Dim UL As New UnitàLocale(CInt(listviewRow.Name))

        'inserimento contratto legato alla fattura
        sqlCommand = "INSERT INTO ContrattiFattura (FatturaRowID, ContrattoRowID) VALUES ({0}, {1})"
        ' GetContractID gives 0 when no contract covers the period; the throw then sends control
        ' to Catch, which discards the whole invoice, including rows already written for earlier
        ' units.
        contractUL_ID = ClienteUL.GetContractID(UL.Riferimento, dtpStartDate.Value, dtpEndDate.Value)

        If contractUL_ID = 0 Then

          MsgBox(String.Format("'{0}' ({1}) " & vbNewLine & vbNewLine & "NON è titolare di un contratto valido con il cliente " & vbNewLine & vbNewLine & "'{2}' ({3})", UL.NomeInsediamento, UL.TipoAttivitaDecodificata, ClienteUL.NomeInsediamento, ClienteUL.TipoAttivitaDecodificata), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Errore")

          Throw New Exception("Nessun contratto valido trovato.")

        End If

        sqlCommand = String.Format(sqlCommand, existingRowID, contractUL_ID)

        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlCommand)

        ' {0} puts the invoice RowID in as a constant column, and DISTINCT collapses the
        ' duplicates produced by the OR joins. The WHERE clause uses this unit's role and the
        ' period, and is then narrowed to the unit's contract.
        sql = "SELECT DISTINCT {0}, RIFIUTI.RIFERIMENTO, RIGHE_MOVIMENTI.NUMERO_FORMULARIO, " & _
                    "RIGHE_MOVIMENTI.DATA_FORMULARIO, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO, " & _
                    "CONTRATTI_D.Costo_Kg, CONTRATTI_D.Ricavo_Kg,  " & _
                    "CONTRATTI_D.Costo_Forfait, CONTRATTI_D.Ricavo_Forfait, " & _
                    "CONTRATTI_D.UM_Fatturazione, RIGHE_MOVIMENTI.NUMERO_COLLI {1} {2} AND CONTRATTI_T.ID_Contratto = {3}"

        sql = String.Format(sql, existingRowID, cmdFatturaDFromBlock, GetCommandWhereText(UL.Riferimento), contractUL_ID)

        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

        Dim qta As Decimal
        Dim unitaMisuraFatturazione As Rifiuto.UnitaMisuraEnum
        Dim unitaMisuraFatturazioneS As String

        While Not rs.EOF

          rifiuto.Riferimento = rs.Fields("Riferimento").Value

          ' The quantity starts as the destination weight in kg and is converted below.
          qta = rs.Fields("PESO_VERIFICA_DESTINO").Value

          'calcola qta a seconda dell'u.m.
          unitaMisuraFatturazioneS = rs.Fields("UM_Fatturazione").Value.ToString
          ' The billing unit is parsed case-insensitively into the enum, and an empty or null
          ' value means Kg. A value that is not an enum name makes Enum.Parse throw, which aborts
          ' the save through Catch.
          If Not String.IsNullOrEmpty(unitaMisuraFatturazioneS) Then
            unitaMisuraFatturazione = System.Enum.Parse(GetType(Rifiuto.UnitaMisuraEnum), unitaMisuraFatturazioneS, True)
          Else
            unitaMisuraFatturazione = Rifiuto.UnitaMisuraEnum.Kg
          End If
          If rifiuto.Esiste Then

            ' For packages or pieces, the quantity is the number of packages (a null count gives
            ' 0) and the weight is ignored. For example, 12 packages give QuantitaDestino 12. Any
            ' other unit converts the kg weight through the waste's ConvertKgToSpecifiedUM.
            Select Case unitaMisuraFatturazione
              Case Rifiuto.UnitaMisuraEnum.Collo, Rifiuto.UnitaMisuraEnum.n
                qta = VariabiliCostanti.FunzioniArchivi.null2Integer(rs.Fields("Numero_Colli"))

              Case Else
                qta = rifiuto.ConvertKgToSpecifiedUM(qta, unitaMisuraFatturazione)

            End Select

            sqlCommand = "INSERT INTO Fatture_D " & _
                            "(FatturaRowID, Rifiuto, NumeroFormulario, DataFormulario, PesoVerificaDestino, " & _
                              "CostoKg, RicavoKg, CostoForfait, RicavoForfait, QuantitaDestino, UM_Fatturazione) {0}"
            ' Text values have single quotes doubled for the SQL literal, and null amounts become
            ' 0 through null2Decimal. PesoVerificaDestino stays in kg, while QuantitaDestino is in
            ' the billing unit and is the value the totals multiply by.
            Dim sqlValues As String = "VALUES ( {0}, {1}, '{2}', {3}, {4}, {5}, {6}, {7}, {8}, {9}, '{10}' ) "
            sqlValues = String.Format(sqlValues, existingRowID, rs.Fields("Riferimento").Value, Replace(Convert.ToString(rs.Fields("Numero_Formulario").Value), "'", "''"), _
                                      VariabiliCostanti.FunzioniDatabase.DataSQL(rs.Fields("Data_Formulario").Value), _
                                      dbHelper.DecimalToDbNumberString((VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Peso_Verifica_Destino")))), _
                                      dbHelper.DecimalToDbNumberString((VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Costo_Kg")))), _
                                      dbHelper.DecimalToDbNumberString((VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Ricavo_Kg")))), _
                                      dbHelper.DecimalToDbNumberString((VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Costo_Forfait")))), _
                                      dbHelper.DecimalToDbNumberString((VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("Ricavo_Forfait")))), _
                                      dbHelper.DecimalToDbNumberString((qta)), _
                                      Replace(VariabiliCostanti.FunzioniArchivi.null2String(rs.Fields("UM_Fatturazione")), "'", "''"))
            sqlCommand = String.Format(sqlCommand, sqlValues)

            VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlCommand)

            rs.MoveNext()

          End If

        End While
        rifiuto = Nothing

        rs.Close()
        rs = Nothing

        ' Aggiunta dei servizi al dettaglio fattura
        sqlCommand = "INSERT INTO Fatture_D " & _
                        "(FatturaRowID, Rifiuto, Servizio, NumeroFormulario, DataFormulario, PesoVerificaDestino, " & _
                        "CostoKg, RicavoKg, CostoForfait, RicavoForfait) " & _
                        " SELECT {0}, Id_Rifiuto, Rifiuto_Servizio, NULL, NULL, NULL, Costo_Kg, Ricavo_Kg, Costo_Forfait, Ricavo_Forfait " & _
                        " FROM Contratti_D WHERE ID_Contratto = {1} AND Id_Rifiuto<=-1"

        ' Contract lines with Id_Rifiuto at or below -1 are services. They are copied with no
        ' form, date, weight or QuantitaDestino, so only their forfait amounts count towards the
        ' totals.
        sqlCommand = String.Format(sqlCommand, existingRowID, contractUL_ID)

        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sqlCommand)

      Next

      ' aggiornamento totali fattura
      sql = String.Format(sqlTotaliFattura, numFattura, anno_comp)
      rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, 0)

      Dim importoIVA As Decimal
      Dim totaleIVA As Decimal

      ' The taxable amount is the per-kg revenue plus the forfait revenue; the cost totals are
      ' computed by the query but not used here.
      totaleIVA = Decimal.Add(VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("TotRicavo")), _
                              VariabiliCostanti.FunzioniArchivi.null2Decimal(rs.Fields("TotRicavoForfait")))

      ' Totale = Imponibile × (1 + aliq / 100); for example, 1000 at 22 gives 1000 + 220 = 1220.
      importoIVA = Decimal.Add(totaleIVA, Decimal.Divide(Decimal.Multiply(totaleIVA, aliq), 100))

      rs.Close()
      rs = Nothing

      sql = "UPDATE Fatture_T SET Imponibile = {0}, Totale = {1}" & _
             " WHERE Fatture_T.Numero = {2} AND Fatture_T.Anno = {3}"
      sql = String.Format(sql, dbHelper.DecimalToDbNumberString(totaleIVA), _
                                      dbHelper.DecimalToDbNumberString(importoIVA), numFattura, anno_comp)
      VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql)

      ' Refreshes the proposed number so that a second save does not reuse the number just
      ' written.
      UpdateCounter()

      m_Fattura = New Fattura(existingRowID)
      cmdEdit.Enabled = True
      ' The transaction is closed only after the header, rows, links and totals have all been
      ' written.
      VariabiliCostanti.FunzioniDatabase.FineTransazione()

    Catch ex As Exception

      ' Deletes by existingRowID: the new RowID once it has been read back, otherwise the replaced
      ' invoice's RowID, or 0 if no invoice existed.
      Dim sql1 = "DELETE * FROM Fatture_T WHERE RowID = {0}"
      Dim sql2 = "DELETE * FROM Fatture_D WHERE FatturaRowID = {0}"
      Dim sql3 = "DELETE * FROM ContrattiFattura WHERE FatturaRowID = {0}"

      sql1 = String.Format(sql1, existingRowID)
      sql2 = String.Format(sql2, existingRowID)
      sql3 = String.Format(sql3, existingRowID)

      ' Details are deleted before the header, then the contract links. The rollback then
      ' brings back a replaced invoice.
      VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql2)
      VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql1)
      VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(sql3)
      VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
      MessageBox.Show("Impossibile salvare la fattura. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try

  End Sub

  ''' <summary>
  ''' Proposes the highest stored progressive plus one; if the last one is 57, the box shows 58. The
  ''' integer is converted implicitly when assigned to Text.
  ''' </summary>
  Private Sub UpdateCounter()

    Dim value As Integer = Fattura.GetLastProgressivoFattura()

    txtNumeroFattura.Text = value + 1

  End Sub

  Private Sub FormFattura_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


    UpdateCounter()

    ' The details and due-date tabs are removed at load, so only the header tab is shown.
    TabControl1.TabPages.RemoveByKey(tabDetails.Name)
    TabControl1.TabPages.RemoveByKey(tabScadenzario.Name)
    dtpDataFattura.Value = Date.Now

    ' Editing stays unavailable until a save has set m_Fattura.
    cmdEdit.Enabled = False

  End Sub

  Private Sub LoadScadenzario()

    Dim fattura As New Fattura(1)

  End Sub

  Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
    ' Opens the editor modally on the invoice saved last in this form.
    Dim frmEdit As New FormFatturaEdit(m_Fattura.IdFattura)
    frmEdit.ShowDialog()
  End Sub

  Private Sub cmdStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStampa.Click

  End Sub

  Private Sub cmdAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRow.Click

  End Sub

  Private Sub chkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged

    ' The ItemChecked handler is detached while every item is set; otherwise each change would
    ' write back to chkSelectAll and re-enter this handler partway through the loop.
    RemoveHandler lvListaUnitaLocali.ItemChecked, AddressOf lvListaUnitaLocali_ItemChecked

    For Each lvItem As ListViewItem In lvListaUnitaLocali.Items
      lvItem.Checked = chkSelectAll.Checked
    Next

    AddHandler lvListaUnitaLocali.ItemChecked, AddressOf lvListaUnitaLocali_ItemChecked

  End Sub

  Private Sub cmbUnitaLocaleCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitaLocaleCliente.Click
    ' Clicking the combo rebuilds its list from the current period and checked units.
    LoadMovimenti()
  End Sub

  Private Sub cmbUnitaLocaleCliente_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnitaLocaleCliente.SelectedIndexChanged

  End Sub
  ''' <summary>
  ''' For each checked unit, collects the distinct units that appear in any role on its movements in
  ''' the period, and keeps those with a valid contract with that unit. The results are merged into
  ''' one table keyed by unit reference, so a unit found through several checked units appears once.
  ''' </summary>
  Private Sub LoadMovimenti()

    Dim rs As DAO.Recordset
    Dim sql As String

    ' Requires a completed unit search and at least one checked unit.
    If selectedUL Is Nothing Or lvListaUnitaLocali.CheckedItems.Count = 0 Then
      MsgBox("Selezionare l'intestazione fattura.", MsgBoxStyle.Information, "Attenzione")
      Exit Sub
    End If

    Try

      Cursor = Cursors.WaitCursor

      ' The combo is unbound first because WinForms does not allow Items to be cleared while a
      ' DataSource is set.
      cmbUnitaLocaleCliente.DataSource = Nothing
      cmbUnitaLocaleCliente.Items.Clear()

      'inserimento del produttore e dell'unita locale nella combobox unita locali (clienti)

      Dim dtLocation As New DataTable

      'indice per individuare il campo descrizione
      dtLocation.PrimaryKey = New DataColumn() {dtLocation.Columns.Add("ID", GetType(Integer))}
      ' Making ID the primary key is what lets Rows.Contains find a reference that has already
      ' been added.
      dtLocation.Columns.Add("Descrizione", GetType(String))

      Dim TitolareUL As UnitàLocale
      Dim ClienteUL As UnitàLocale
      Dim descrClienteUL As String


      For Each listviewRow As ListViewItem In lvListaUnitaLocali.CheckedItems

        ClienteUL = New UnitàLocale(CInt(listviewRow.Name))

        sql = GetCommandText("SELECT DISTINCT UNITA_LOCALI.RIFERIMENTO, AZIENDE.RAGIONE_SOCIALE, UNITA_LOCALI.TIPO_ATTIVITA", "", ClienteUL.Riferimento)

        ' Only whether RecordCount is above zero matters here, to skip units with no movements.
        rs = VariabiliCostanti.FunzioniDatabase.EseguiQuery(sql, RecordsetTypeEnum.dbOpenSnapshot)

        If rs.RecordCount > 0 Then

          While Not rs.EOF
            TitolareUL = New UnitàLocale(rs.Fields("Riferimento").Value)
            descrClienteUL = String.Format("{0} ({1})", rs.Fields("Ragione_Sociale").Value, UnitàLocale.DecodificaTipoAttivita(rs.Fields("TIPO_ATTIVITA").Value))
            ' A unit is added only once, and only if it holds a contract with the checked unit
            ' covering the period.
            If Not dtLocation.Rows.Contains(rs.Fields("Riferimento").Value) And _
                  TitolareUL.HasValidContract(ClienteUL.Riferimento, dtpStartDate.Value.ToString("yyyy/MM/dd"), _
                                              dtpEndDate.Value.ToString("yyyy/MM/dd")) Then

              dtLocation.Rows.Add(rs.Fields("Riferimento").Value, descrClienteUL)
            End If

            rs.MoveNext()

          End While

        End If

        rs.Close()

      Next

      Cursor = Cursors.Default

      ' If nothing qualifies, the combo stays empty, and a later save then stops at its first
      ' check.
      If dtLocation.Rows.Count > 0 Then
        cmbUnitaLocaleCliente.DisplayMember = "Descrizione"
        cmbUnitaLocaleCliente.ValueMember = "ID"
        cmbUnitaLocaleCliente.DataSource = dtLocation
        cmbUnitaLocaleCliente.Refresh()
      Else
        MessageBox.Show("Nessun movimento o contratto valido per il periodo impostato.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

    Catch ex As Exception

      Cursor = Cursors.Default

      MessageBox.Show("Impossibile caricare i dati dei movimenti. " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)

    Finally

      ' Clears the recordset reference and restores the cursor whether or not loading failed.
      rs = Nothing

      Cursor = Cursors.Default

    End Try
  End Sub
  Private Sub cmdAddScadenza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddScadenza.Click

  End Sub


  Private Sub cmdAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
  End Sub

  Private Sub lvListaUnitaLocali_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvListaUnitaLocali.ItemCheck

  End Sub

  ''' <summary>
  ''' Sets chkSelectAll only when every item is checked. Its handler is detached meanwhile, so this
  ''' assignment does not run the select-all loop and undo the user's partial selection.
  ''' </summary>
  Private Sub lvListaUnitaLocali_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvListaUnitaLocali.ItemChecked
    RemoveHandler chkSelectAll.CheckedChanged, AddressOf chkSelectAll_CheckedChanged

    chkSelectAll.Checked = (lvListaUnitaLocali.CheckedItems.Count = lvListaUnitaLocali.Items.Count)

    AddHandler chkSelectAll.CheckedChanged, AddressOf chkSelectAll_CheckedChanged
  End Sub

End Class
