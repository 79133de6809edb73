' Builds the MG-RAEE records of the analytic MUD table for one waste code received by one local
' unit in year g_Anno. A grouped query sums the checked destination weights of that year's type 1
' movements with a nonzero holder and no annulled form. The rows are then merged by holder and
' effective destination code. Each group is added to a matching MudAnaliticoRif record, or to a
' new one, together with an opening stock value.
Partial Module MUDAutomatico

#Region "Generazione sezione MG-RAEE"
#Region "Codice smaltimento/recupero"

    Private Sub AutoModuloMG_RAEE(ByVal CodiceSchedaRIF As Integer, ByVal codiceRifiutoUL As Integer, ByVal progr As Short, ByVal CodUL As Short)

        Cursor.Current = Cursors.WaitCursor

        Dim DbaseLocal As FrameDatabase
        DbaseLocal = FunzioniDBMud
        
        Dim gciniziale As Decimal
        
        Dim Rs1, rs As DAO.Recordset
        Dim mSQL As String

        Dim istat As Integer

        Dim Qta As Decimal
        Dim Dettaglio As String

        Dim cod_S_R As String

        
        ' A dynaset is opened so that FindFirst, AddNew and Edit can be used on it further down.
        Rs1 = DbaseLocal.EseguiQuery("MudAnaliticoRif", DAO.RecordsetTypeEnum.dbOpenDynaset)

        mSQL = "SELECT TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO, SUM(RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO) AS Qta "

        mSQL += "FROM     (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "

        mSQL += "WHERE    RIGHE_MOVIMENTI.RIFIUTO = " & codiceRifiutoUL & " "
        mSQL += "AND      YEAR([DATA_MOVIMENTO]) = " & g_Anno & " "
        mSQL += "AND      TESTATA_MOVIMENTI.Detentore <> 0 "
        mSQL += "AND      TESTATA_MOVIMENTI.TIPO_MOVIMENTO = 1  "
        mSQL += "AND      TESTATA_MOVIMENTI.Destinatario = " & CodUL & " "
        mSQL += "AND      (RIGHE_MOVIMENTI.FormularioAnnullato = 0 OR RIGHE_MOVIMENTI.FormularioAnnullato is null) "

        mSQL += "GROUP BY TESTATA_MOVIMENTI.Detentore, RIGHE_MOVIMENTI.CODICE_SMALTIMENTO, RIGHE_MOVIMENTI.CODICE_RECUPERO "

        dettaglio = ""

        rs = FunzioniDatabase.EseguiQuery(mSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)

        If Not rs.EOF Then
            dettaglio = IIf(Trim(TNullo(rs.Fields.Item("CODICE_SMALTIMENTO"))) = "", TNullo(rs.Fields.Item("CODICE_RECUPERO")), TNullo(rs.Fields.Item("CODICE_SMALTIMENTO")))
        End If

        Do Until rs.EOF
            istat = rs.Fields("Detentore").Value
            qta = 0
            ' The effective code is the disposal code when it is not blank after trimming,
            ' otherwise the recovery code. For example, disposal " " with recovery "R13" gives
            ' "R13".
            cod_s_r = IIf(Trim(TNullo(rs.Fields.Item("CODICE_SMALTIMENTO"))) = "", TNullo(rs.Fields.Item("CODICE_RECUPERO")), TNullo(rs.Fields.Item("CODICE_SMALTIMENTO")))
            ' Sums consecutive rows while the holder and the effective code (disposal code,
            ' else recovery code) stay the same.
            Do Until rs.EOF
                ' Adjacent rows with the same holder and the same effective code are summed
                ' together. For example, D1/R1 and D1/null both give D1.
                qta += FunzioniArchivi.null2Decimal(rs.Fields("qta"))
                cod_s_r = IIf(Trim(TNullo(rs.Fields.Item("CODICE_SMALTIMENTO"))) = "", TNullo(rs.Fields.Item("CODICE_RECUPERO")), TNullo(rs.Fields.Item("CODICE_SMALTIMENTO")))

                ' After the move, the inner loop exits with rs on the first row it has not
                ' processed. The outer loop then starts there without skipping any row.
                rs.MoveNext()
                If rs.EOF Then Exit Do
                If istat <> rs.Fields("Detentore").Value Then Exit Do
                If cod_s_r <> IIf(Trim(TNullo(rs.Fields.Item("CODICE_SMALTIMENTO"))) = "", TNullo(rs.Fields.Item("CODICE_RECUPERO")), TNullo(rs.Fields.Item("CODICE_SMALTIMENTO"))) Then Exit Do
            Loop

            ' The move to the first record is guarded because an empty recordset has no first
            ' record.
            If Not Rs1.EOF Then Rs1.MoveFirst()
            ' Single quotes in the code are doubled so that they do not end the quoted criteria
            ' string.
            Rs1.FindFirst("codiceschedarif = " & CodiceSchedaRIF & " and unitalocale = " & istat & " AND scheda = 'MG-RAEE' and destino = '" & Replace(cod_s_r, "'", "''") & "'")

            If Rs1.NoMatch Then
                Rs1.AddNew()

                ' The new key is the CANAMUD parameter plus one. It is written back at once so
                ' that the next insert gets the following number.
                Rs1.Fields("codicemudanal").Value = FunzioniParametri.LeggiParametro("CANAMUD") + 1
                FunzioniParametri.ScriviParametro("CANAMUD", Rs1.Fields("codicemudanal"), False)
                Rs1.Fields("CodiceSchedarif").Value = CodiceSchedaRIF
                Rs1.Fields("progr").Value = progr
                Rs1.Fields("Scheda").Value = "MG-RAEE"
                Rs1.Fields("Unitalocale").Value = istat
                Rs1.Fields("unitamisura").Value = 0

                Rs1.Fields("Destino").Value = cod_s_r

            Else
                Rs1.Edit()
            End If

            ' The quantity is added to what the record already holds, so repeated runs accumulate.
            Rs1.Fields("quantita").Value = Rs1.Fields("quantita").Value + qta
            ' The opening stock uses the same arguments on every pass, so each group receives the
            ' same value.
            gciniziale = CalcoloGiacenzaIniziale(codiceRifiutoUL, " AND DATA_MOVIMENTO <= #31/12/" & g_Anno & "#", CodUL, "")
            ' The stock is stored divided by 1000, so 2500 becomes 2.5.
            Rs1.Fields("Giacenza").Value = gciniziale / 1000
            Rs1.Update()
        Loop

        rs.Close()
        Rs1.Close()

    End Sub


#End Region
#End Region
End Module
