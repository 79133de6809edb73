' Rebuilds the load references (RIFERIMENTO_CARICO) of the current year's unloading rows for one
' local unit, by matching unloads against loads. Opening stock and register rows up to a given
' date are read into a load collection and an unload collection, both in chronological order.
' Internal-movement unloads first zero the loads they reference. Other unloads then consume
' same-waste loads in that order, and the register numbers they consume are written back to
' RIGHE_MOVIMENTI through the primary-key index. Finally the reference field of every load row is
' cleared, and only the in-memory copies of the quantities are changed.
Partial Friend Class FrameArchivi
    ''' <summary>
    ''' NumUnità selects the local unit and DataFine is the inclusive upper date bound.
    ''' InizioRegistro seeds the numbering of rows that have no register number yet, and the year
    ''' always comes from GetAnnoCompetenza.
    ''' </summary>
    Private Sub PreparaCaricoScarico(ByRef NumUnità As Short, ByRef InizioRegistro As Integer, ByRef DataInizio As Object, ByRef DataFine As Object)
		Dim SQL As String
        Dim ColCarichi As New Collection
        Dim ColScarichi As New Collection
		Dim NumeroRegistro As Integer
		Dim Registro1 As DAO.Recordset
        Dim Carico, Scarico, ScaricoVuoto As EsistenzaMagazzino
		Dim RiferimentoCarico As String
		Dim Separatore As String
        Dim CaricoDiScarico As EsistenzaMagazzino
        Dim QuantitaScaricoOriginale As Decimal
        Dim MovimentoDiCarico As EsistenzaMagazzino

        'creo collection dei carichi e creo collection degli scarichi
        'poi se è interno scarico dal movimento di carico, altrimenti dal registro di carico
		SQL = "SELECT ESISTENZE_INIZIALI.RIFIUTO, ESISTENZE_INIZIALI.QUANTITA " & " FROM   ESISTENZE_INIZIALI " & " WHERE  ESISTENZE_INIZIALI.UNITA_LOCALE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(NumUnità) & " AND    ESISTENZE_INIZIALI.ANNO = " & GetAnnoCompetenza() & " ORDER  BY ESISTENZE_INIZIALI.RIFIUTO;"
        Registro1 = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)
		While Not Registro1.EOF
            Carico = New EsistenzaMagazzino()
            With Carico
                .NumeroMovimento = 0
                .NumeroRiga = 0
                .Rifiuto = null2Short(Registro1.Fields("[RIFIUTO]"))
                .Carico = null2Decimal(Registro1.Fields("[QUANTITA]"))
                .DataMovimento = New Date(GetAnnoCompetenza(), 1, 1)
            End With
            ColCarichi.Add(Carico)
            Carico = Nothing
            Registro1.MoveNext()
        End While
        Registro1.Close()

        ' The counter gives consecutive numbers only to rows whose NUMERO_REGISTRO is null, e.g.
        ' InizioRegistro 100 gives 101, 102… in query order.
        NumeroRegistro = InizioRegistro

		' Register rows from 1 January up to DataFine, with cancelled forms excluded. The ordering
		' by date, movement and row is what makes the consumption below oldest-first.
		SQL = "SELECT REGISTRI.NUMERO_MOVIMENTO, REGISTRI.NUMERO_RIGA, CARICO, RIFIUTO, QUANTITA, PESO_VERIFICA_DESTINO, NUMERO_REGISTRO , RIGHE_MOVIMENTI.[RIFERIMENTO_CARICO], RIGHE_MOVIMENTI.[RiferimentoCaricoInternal], REGISTRI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.IsMovimentoInterno "
        SQL = SQL & "FROM (REGISTRI INNER JOIN RIGHE_MOVIMENTI ON REGISTRI.ANNO = RIGHE_MOVIMENTI.ANNO AND REGISTRI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO AND REGISTRI.NUMERO_RIGA = RIGHE_MOVIMENTI.NUMERO_RIGA) " & " INNER JOIN TESTATA_MOVIMENTI ON RIGHE_MOVIMENTI.ANNO = TESTATA_MOVIMENTI.ANNO AND RIGHE_MOVIMENTI.NUMERO_MOVIMENTO = TESTATA_MOVIMENTI.NUMERO_MOVIMENTO "
        SQL = SQL & "WHERE UNITA_LOCALE = " & VariabiliCostanti.FunzioniDatabase.NumeroSQL(NumUnità) & " "
        ' The year is written as an Access date literal in #MM/DD/YYYY# form.
        SQL = SQL & "AND REGISTRI.DATA_MOVIMENTO >= " & String.Format("#01/01/{0}# ", GetAnnoCompetenza)
        SQL = SQL & "AND REGISTRI.DATA_MOVIMENTO <= " & VariabiliCostanti.FunzioniDatabase.DataSQL(DataFine) & " "
        SQL = SQL & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        SQL = SQL & "ORDER BY REGISTRI.DATA_MOVIMENTO, REGISTRI.NUMERO_MOVIMENTO, REGISTRI.NUMERO_RIGA;"
        Registro1 = VariabiliCostanti.FunzioniDatabase.EseguiQuery(SQL)
		If Not Registro1.EOF Then
			Do
				' In DAO a true Yes/No field reads as -1, so any other value is treated as an
				' unload.
				If Registro1.Fields("[CARICO]").Value = -1 Then
                    Carico = New EsistenzaMagazzino()
                    If IsDBNull(Registro1.Fields("[NUMERO_REGISTRO]").Value) Then
						NumeroRegistro = NumeroRegistro + 1
						Carico.NumeroRegistro = NumeroRegistro
					Else
						Carico.NumeroRegistro = Registro1.Fields("[NUMERO_REGISTRO]").Value
					End If
                    Carico.NumeroMovimento = null2Integer(Registro1.Fields("[NUMERO_MOVIMENTO]"))
                    Carico.NumeroRiga = null2Short(Registro1.Fields("[NUMERO_RIGA]"))
                    Carico.Rifiuto = null2Short(Registro1.Fields("[RIFIUTO]"))
                    Carico.NumeroRiga = null2Short(Registro1.Fields("[NUMERO_RIGA]"))
					' A non-zero weight checked at destination replaces the declared quantity; the
					' same rule applies to unloads.
					If null2Decimal(Registro1.Fields("PESO_VERIFICA_DESTINO")) = 0 Then
						Carico.Carico = null2Decimal(Registro1.Fields("[QUANTITA]"))
					Else
						Carico.Carico = null2Decimal(Registro1.Fields("[PESO_VERIFICA_DESTINO]"))
					End If
                    Carico.DataMovimento = Registro1.Fields("[DATA_MOVIMENTO]").Value
                    ' The register number is the collection key, so a duplicate number among loads
                    ' raises an error. Loads and unloads are separate collections and may share a
                    ' number.
                    ColCarichi.Add(Carico, Carico.NumeroRegistro)
                    Carico = Nothing
                Else
                    Scarico = New EsistenzaMagazzino()
                    If IsDBNull(Registro1.Fields("[NUMERO_REGISTRO]").Value) Then
                        NumeroRegistro = NumeroRegistro + 1
                        Scarico.NumeroRegistro = NumeroRegistro
                    Else
                        Scarico.NumeroRegistro = Registro1.Fields("[NUMERO_REGISTRO]").Value
                    End If
                    Scarico.NumeroMovimento = null2Integer(Registro1.Fields("[NUMERO_MOVIMENTO]"))
                    Scarico.NumeroRiga = null2Short(Registro1.Fields("[NUMERO_RIGA]"))
                    Scarico.Rifiuto = null2Short(Registro1.Fields("[RIFIUTO]"))
                    If null2Decimal(Registro1.Fields("PESO_VERIFICA_DESTINO")) = 0 Then
                        Scarico.Scarico = null2Decimal(Registro1.Fields("[QUANTITA]"))
                    Else
                        Scarico.Scarico = null2Decimal(Registro1.Fields("[PESO_VERIFICA_DESTINO]"))
                    End If
                    ' The serialized reference strings stored on the row are parsed into the
                    ' unload, and the loop below uses them.
                    Scarico.ReadSerializedRiferimentiCarico(null2String(Registro1.Fields("[RiferimentoCaricoInternal]")))
                    Scarico.ReadSerializedRiferimentiRegistroCarico(null2String(Registro1.Fields("[RIFERIMENTO_CARICO]")))
                    Scarico.IsMovimentoInterno = null2Boolean(Registro1.Fields("[IsMovimentoInterno]"))
                    Scarico.DataMovimento = Registro1.Fields("[DATA_MOVIMENTO]").Value
                    ColScarichi.Add(Scarico, Scarico.NumeroRegistro)
                    Scarico = Nothing
                End If

                Registro1.MoveNext()
            Loop Until Registro1.EOF
		End If
		Registro1.Close()
        ' This must run only after every load is in ColCarichi, since each dictionary is built
        ' from that collection.
        For Each Scarico In ColScarichi
            Scarico.BuildRiferimentiCaricoDictionary(ColCarichi)
        Next
        ' An internal unload removes every positive load of the same waste whose movement number
        ' appears among its register references. Those loads are then unavailable to later
        ' non-internal unloads.
        For Each Scarico In ColScarichi
            For Each Carico In ColCarichi
                If Scarico.RiferimentiCarico IsNot Nothing AndAlso _
                    Scarico.RiferimentiRegistroCaricoDictionary.ContainsKey(Carico.NumeroMovimento.ToString) AndAlso Scarico.Rifiuto = Carico.Rifiuto AndAlso Scarico.IsMovimentoInterno AndAlso Carico.Carico > 0 Then
                    Carico.Carico = 0
                End If
            Next
        Next
        ' The PrimaryKey index lets Seek locate a row by year, movement number and row number.
        Dim RecRigheMovimenti As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.ApriTabella("RIGHE_MOVIMENTI")
		RecRigheMovimenti.Index = "PrimaryKey"
		ScaricoVuoto = New EsistenzaMagazzino
        For Each Scarico In ColScarichi
            ' ScaricoVuoto refers to the same object as the collection item, so reducing its
            ' quantity below changes the unload itself.
            ScaricoVuoto = Scarico
            LoggerMovimenti.LogDatiScarico(ScaricoVuoto)
            ' A non-internal unload takes from the first positive loads of the same waste until it
            ' is covered, and records each load it touches.
            If ScaricoVuoto.Scarico > 0 And Not ScaricoVuoto.IsMovimentoInterno Then
                'scarichi da tutti i carichi selezionati (in base al rifiuto) diminuendo la quantità
                RiferimentoCarico = ""
                Separatore = ""
                CaricoDiScarico = New EsistenzaMagazzino()
                For Each Carico In ColCarichi
                    CaricoDiScarico = Carico
                    If CaricoDiScarico.Rifiuto = ScaricoVuoto.Rifiuto AndAlso CaricoDiScarico.Carico > 0 Then
                        LoggerMovimenti.LogDatiCarico(CaricoDiScarico)
                        ' In the first two cases the load alone covers the rest of the unload, so
                        ' the loop stops. In the third case the load is used up and the search
                        ' continues. Example: for an unload of 10 and loads of 4 (opening stock)
                        ' and 8 (register 12), the first leaves 6 and zeroes the load, and the
                        ' second drops to 2. The reference is the opening-stock marker followed by
                        ' ", 12".
                        If CaricoDiScarico.Carico > ScaricoVuoto.Scarico Then
                            If CaricoDiScarico.NumeroRegistro = 0 Then
                                ' Opening stock can come from several waste rows, but the marker
                                ' is added only once.
                                If InStr(RiferimentoCarico, ESISTENZA_INIZIALE_RIF_CARICO) = 0 Then
                                    RiferimentoCarico = RiferimentoCarico & Separatore & ESISTENZA_INIZIALE_RIF_CARICO
                                End If
                            Else
                                RiferimentoCarico = RiferimentoCarico & Separatore & CStr(CaricoDiScarico.NumeroRegistro)
                            End If
                            ' The separator turns on after the first entry, so the list never
                            ' starts with ", ".
                            If RiferimentoCarico <> "" Then
                                Separatore = ", "
                            End If
                            CaricoDiScarico.Carico = CaricoDiScarico.Carico - ScaricoVuoto.Scarico
                            LoggerMovimenti.LogOperazioneScarico(CaricoDiScarico.Carico, 0)
                            Exit For
                        ElseIf CaricoDiScarico.Carico = ScaricoVuoto.Scarico Then
                            If CaricoDiScarico.NumeroRegistro = 0 Then
                                If InStr(RiferimentoCarico, ESISTENZA_INIZIALE_RIF_CARICO) = 0 Then
                                    RiferimentoCarico = RiferimentoCarico & Separatore & ESISTENZA_INIZIALE_RIF_CARICO
                                End If
                            Else
                                RiferimentoCarico = RiferimentoCarico & Separatore & CStr(CaricoDiScarico.NumeroRegistro)
                            End If
                            If RiferimentoCarico <> "" Then
                                Separatore = ", "
                            End If
                            CaricoDiScarico.Carico = 0
                            LoggerMovimenti.LogOperazioneScarico(CaricoDiScarico.Carico, 0)
                            Exit For
                        Else
                            If CaricoDiScarico.NumeroRegistro = 0 Then
                                If InStr(RiferimentoCarico, ESISTENZA_INIZIALE_RIF_CARICO) = 0 Then
                                    RiferimentoCarico = RiferimentoCarico & Separatore & ESISTENZA_INIZIALE_RIF_CARICO
                                End If
                            Else
                                RiferimentoCarico = RiferimentoCarico & Separatore & CStr(CaricoDiScarico.NumeroRegistro)
                            End If
                            If RiferimentoCarico <> "" Then
                                Separatore = ", "
                            End If
                            ' If the loads run out first, the unload keeps this leftover and the
                            ' loop simply ends.
                            ScaricoVuoto.Scarico = ScaricoVuoto.Scarico - CaricoDiScarico.Carico
                            CaricoDiScarico.Carico = 0
                            LoggerMovimenti.LogOperazioneScarico(CaricoDiScarico, ScaricoVuoto)
                        End If
                    End If
                Next Carico
                CaricoDiScarico = Nothing

                If ScaricoVuoto.IsMovimentoInterno Then RiferimentoCarico = ScaricoVuoto.SerializeRiferimentiRegistroCarico()
                ' When no load matched, the reference is empty, so the row's existing
                ' RIFERIMENTO_CARICO is left as it was; a row that is not found is skipped.
                If RiferimentoCarico <> "" Then
                    RecRigheMovimenti.Seek("=", GetAnnoCompetenza(), ScaricoVuoto.NumeroMovimento, ScaricoVuoto.NumeroRiga)
                    If Not RecRigheMovimenti.NoMatch Then
                        RecRigheMovimenti.Edit()
                        RecRigheMovimenti.Fields("[RIFERIMENTO_CARICO]").Value = RiferimentoCarico.Trim
                        RecRigheMovimenti.Update()
                    End If
                End If
            ElseIf ScaricoVuoto.Scarico > 0 And ScaricoVuoto.IsMovimentoInterno Then
                RiferimentoCarico = ""
                ' Only internal unloads whose references contain the fixed opening-stock marker
                ' text are reconciled here, against earlier loads.
                If ScaricoVuoto.RiferimentiCarico IsNot Nothing AndAlso _
                    ScaricoVuoto.RiferimentiCarico.Contains("Giacenza al 30-04-2017") Then
                    ' The quantity is held as a negative deficit. Example: for an unload of 10 and
                    ' earlier loads of 4 and 15, the steps are 4-10=-6 (load zeroed) and then
                    ' 15-6=9, so the second load keeps 9 and the loop stops.
                    QuantitaScaricoOriginale = -ScaricoVuoto.Scarico
                    For Each MovimentoDiCarico In ColCarichi
                        ' A load counts as earlier if its date is earlier, or if the date is the
                        ' same and its movement number is lower.
                        If MovimentoDiCarico.DataMovimento < ScaricoVuoto.DataMovimento _
                            Or (MovimentoDiCarico.DataMovimento = ScaricoVuoto.DataMovimento _
                                And MovimentoDiCarico.NumeroMovimento < ScaricoVuoto.NumeroMovimento) Then
                            If ScaricoVuoto.Rifiuto = MovimentoDiCarico.Rifiuto _
                                AndAlso ScaricoVuoto.IsMovimentoInterno AndAlso MovimentoDiCarico.Carico > 0 Then
                                QuantitaScaricoOriginale = MovimentoDiCarico.Carico - Math.Abs(QuantitaScaricoOriginale)
                                If QuantitaScaricoOriginale > 0 Then
                                    'Presumo che si tratti di un movimento precedente
                                    'al movimento interno al quale sono aggangiati gli scarichi
                                    'ed in grado di soddisfare lo scarico in maniera corretta
                                    MovimentoDiCarico.Carico = QuantitaScaricoOriginale
                                    Exit For
                                Else
                                    MovimentoDiCarico.Carico = 0
                                End If
                            End If
                        End If
                    Next
                End If
                ' For internal unloads the stored register references are written back in their
                ' serialized form and not rebuilt.
                If ScaricoVuoto.IsMovimentoInterno Then RiferimentoCarico = ScaricoVuoto.SerializeRiferimentiRegistroCarico()
                If RiferimentoCarico <> "" Then
                    RecRigheMovimenti.Seek("=", GetAnnoCompetenza(), ScaricoVuoto.NumeroMovimento, ScaricoVuoto.NumeroRiga)
                    If Not RecRigheMovimenti.NoMatch Then
                        RecRigheMovimenti.Edit()
                        RecRigheMovimenti.Fields("[RIFERIMENTO_CARICO]").Value = RiferimentoCarico.Trim
                        RecRigheMovimenti.Update()
                    End If
                End If
            End If
        Next Scarico
        ' Load rows must not carry a load reference, so the field is cleared to null on each one
        ' that Seek finds.
        Dim Carico1 As New EsistenzaMagazzino
        For Each Carico In ColCarichi
            Carico1 = Carico
            RecRigheMovimenti.Seek("=", GetAnnoCompetenza(), Carico1.NumeroMovimento, Carico1.NumeroRiga)
            If Not RecRigheMovimenti.NoMatch Then
                RecRigheMovimenti.Edit()
                RecRigheMovimenti.Fields("[RIFERIMENTO_CARICO]").Value = DBNull.Value
                RecRigheMovimenti.Update()
            End If
        Next
        Carico1 = Nothing
        RecRigheMovimenti.Close()
        ColCarichi = Nothing
        ColScarichi = Nothing
    End Sub

End Class
