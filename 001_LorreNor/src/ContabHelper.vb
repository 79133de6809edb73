''' <summary>
''' Accounting helpers shared by the invoice, unit and contract screens: VAT exemption codes,
''' manual service ids and the renewal of a contract.
''' </summary>
Friend Class ContabHelper

    ''' <summary>
    ''' The rows of CodiciEsenzioneIVA as Key = ID, Value = description, for combo boxes bound with
    ''' ValueMember "Key" and DisplayMember "Value". ID 1 is "Nessuna".
    ''' </summary>
    Friend Shared Function LoadCodiciEsenzioneIVA() As List(Of KeyValuePair(Of Integer, String))

        Dim Lista As New List(Of KeyValuePair(Of Integer, String))
        Dim rs As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery("SELECT ID, Descrizione FROM CodiciEsenzioneIVA ORDER BY ID")

        Do Until rs.EOF
            Lista.Add(New KeyValuePair(Of Integer, String)(CInt(rs.Fields("ID").Value), VariabiliCostanti.FunzioniArchivi.null2String(rs.Fields("Descrizione"))))
            rs.MoveNext()
        Loop
        rs.Close()

        Return Lista

    End Function

    ''' <summary>
    ''' Description of an exemption code; "" for a code with no row (0 included).
    ''' </summary>
    Friend Shared Function GetCodiceEsenzioneDescription(ByVal codice As Integer) As String

        Dim Descrizione As Object = VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT Descrizione FROM CodiciEsenzioneIVA WHERE ID = " & CLng(codice))

        If Descrizione Is Nothing Then
            Return ""
        Else
            Return CStr(Descrizione).Trim()
        End If

    End Function

    ''' <summary>
    ''' The lowest manual service id (ids of -1 and below) used on invoice or contract lines, or 0
    ''' when there is none. The line editor takes one less than this for a new service.
    ''' </summary>
    Friend Shared Function GetLastServizioID() As Integer

        Dim Ultimo As Integer = 0
        Dim MinFatture As Object = VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT MIN(Rifiuto) FROM Fatture_D WHERE Rifiuto <= -1")
        Dim MinContratti As Object = VariabiliCostanti.FunzioniDatabase.ExecuteScalar("SELECT MIN(Id_Rifiuto) FROM Contratti_D WHERE Id_Rifiuto <= -1")

        If Not MinFatture Is Nothing AndAlso CInt(MinFatture) < Ultimo Then Ultimo = CInt(MinFatture)
        If Not MinContratti Is Nothing AndAlso CInt(MinContratti) < Ultimo Then Ultimo = CInt(MinContratti)

        Return Ultimo

    End Function

    ''' <summary>
    ''' Renews a contract: a copy of the header and of all its lines under a new code, starting at
    ''' dataRinnovo (or, when that is MinValue, the day after the old expiry, or today for a
    ''' contract without expiry) and lasting as long as the original. With forceContractClosing the
    ''' original is closed the day before the new start. A copy that would overlap another contract
    ''' of the same holder and customer is not made. Silenzioso suppresses the messages (used for
    ''' renewals in bulk); errors are logged and roll the copy back.
    ''' </summary>
    Friend Shared Sub ClonaContratto(ByVal idContratto As Integer, ByVal silenzioso As Boolean, ByVal dataRinnovo As Date, ByVal forceContractClosing As Boolean)

        Dim Sorgente As DAO.Recordset
        Dim Nuovo As DAO.Recordset
        Dim Dettagli As DAO.Recordset
        Dim NuoviDettagli As DAO.Recordset
        Dim Valori As New List(Of KeyValuePair(Of String, Object))
        Dim InizioOriginale As Date
        Dim ScadenzaOriginale As Object
        Dim FineOriginale As Object
        Dim Inizio As Date
        Dim Scadenza As Object = DBNull.Value
        Dim Mesi As Integer
        Dim Codice As String
        Dim NuovoID As Integer
        Dim Verifica As Contratto
        Dim i As Integer

        With VariabiliCostanti.FunzioniDatabase

            .InizioTransazione()
            Try
                Sorgente = .EseguiQuery("SELECT * FROM CONTRATTI_T WHERE ID_Contratto = " & CLng(idContratto), DAO.RecordsetTypeEnum.dbOpenDynaset)
                If Sorgente.EOF Then
                    Sorgente.Close()
                    .FineTransazione()
                    Exit Sub
                End If

                ' Tutti i valori della testata, letti prima di qualsiasi modifica.
                For i = 0 To Sorgente.Fields.Count - 1
                    Valori.Add(New KeyValuePair(Of String, Object)(Sorgente.Fields(i).Name, Sorgente.Fields(i).Value))
                Next

                InizioOriginale = CDate(Sorgente.Fields("Data_Contratto").Value)
                ScadenzaOriginale = Sorgente.Fields("Data_Scadenza").Value
                ' The contract ends at DataChiusura when set, otherwise at Data_Scadenza; Nothing is
                ' a contract without end.
                If IsDate(Sorgente.Fields("DataChiusura").Value) Then
                    FineOriginale = Sorgente.Fields("DataChiusura").Value
                ElseIf IsDate(ScadenzaOriginale) Then
                    FineOriginale = ScadenzaOriginale
                Else
                    FineOriginale = Nothing
                End If

                If dataRinnovo <> Date.MinValue Then
                    Inizio = dataRinnovo.Date
                ElseIf IsDate(ScadenzaOriginale) Then
                    Inizio = CDate(ScadenzaOriginale).Date.AddDays(1)
                Else
                    Inizio = Today
                End If

                ' Same length as the original, counted in whole months plus days, so that a year
                ' from 1 January to 31 December is renewed to the next 31 December.
                If IsDate(ScadenzaOriginale) Then
                    Mesi = CInt(DateDiff(DateInterval.Month, InizioOriginale, CDate(ScadenzaOriginale)))
                    If InizioOriginale.AddMonths(Mesi) > CDate(ScadenzaOriginale) Then Mesi = Mesi - 1
                    Scadenza = Inizio.AddMonths(Mesi).AddDays(CDate(ScadenzaOriginale).Date.Subtract(InizioOriginale.Date.AddMonths(Mesi)).Days)
                End If

                If forceContractClosing AndAlso Inizio > InizioOriginale _
                    AndAlso (FineOriginale Is Nothing OrElse CDate(FineOriginale) >= Inizio) Then
                    Sorgente.Edit()
                    Sorgente.Fields("DataChiusura").Value = Inizio.AddDays(-1)
                    Sorgente.Update()
                End If
                Sorgente.Close()

                Verifica = New Contratto
                Verifica.IDContratto = 0
                For Each Valore As KeyValuePair(Of String, Object) In Valori
                    Select Case UCase(Valore.Key)
                        Case "ID_UNITALOCALETITOLARE"
                            If Not IsDBNull(Valore.Value) Then Verifica.IdULTitolare = CInt(Valore.Value)
                        Case "ID_UNITA_LOCALE"
                            If Not IsDBNull(Valore.Value) Then Verifica.IdULCliente = CInt(Valore.Value)
                    End Select
                Next
                Verifica.DataContratto = Inizio
                If IsDate(Scadenza) Then Verifica.DataScadenza = CDate(Scadenza)
                If Verifica.ContractConflicts() Then
                    .RollbackTransazione()
                    If Not silenzioso Then
                        MsgBox("Il nuovo contratto si sovrapporrebbe a un contratto esistente dello stesso titolare e cliente: il contratto non è stato clonato.", MsgBoxStyle.Exclamation, "Clona Contratto")
                    End If
                    Exit Sub
                End If

                Codice = VariabiliCostanti.FunzioniArchivi.ProgressivoContratto()

                Nuovo = .ApriTabella("CONTRATTI_T")
                Nuovo.AddNew()
                For Each Valore As KeyValuePair(Of String, Object) In Valori
                    Select Case UCase(Valore.Key)
                        ' Key, code, period and payment dates belong to the new contract.
                        Case "ID_CONTRATTO", "COD_CONTRATTO", "DATA_CONTRATTO", "DATA_SCADENZA", "DATACHIUSURA", "SCADENZAPAGAMENTO", "DATAPAGAMENTO"
                        Case Else
                            Nuovo.Fields(Valore.Key).Value = Valore.Value
                    End Select
                Next
                Nuovo.Fields("Cod_Contratto").Value = Codice
                Nuovo.Fields("Data_Contratto").Value = Inizio
                Nuovo.Fields("Data_Scadenza").Value = Scadenza
                ' The counter is assigned on AddNew.
                NuovoID = CInt(Nuovo.Fields("ID_Contratto").Value)
                Nuovo.Update()
                Nuovo.Close()

                Dettagli = .EseguiQuery("SELECT * FROM CONTRATTI_D WHERE ID_Contratto = " & CLng(idContratto) & " ORDER BY Riga")
                NuoviDettagli = .ApriTabella("CONTRATTI_D")
                Do Until Dettagli.EOF
                    NuoviDettagli.AddNew()
                    For i = 0 To Dettagli.Fields.Count - 1
                        Select Case UCase(Dettagli.Fields(i).Name)
                            Case "ID_DETTAGLIO"
                            Case "ID_CONTRATTO"
                                NuoviDettagli.Fields(Dettagli.Fields(i).Name).Value = NuovoID
                            Case Else
                                NuoviDettagli.Fields(Dettagli.Fields(i).Name).Value = Dettagli.Fields(i).Value
                        End Select
                    Next
                    NuoviDettagli.Update()
                    Dettagli.MoveNext()
                Loop
                Dettagli.Close()
                NuoviDettagli.Close()

                .FineTransazione()

            Catch ex As Exception
                .RollbackTransazione()
                Logger.WriteLog(ex)
                If Not silenzioso Then
                    MsgBox("Errore durante la clonazione del contratto." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Clona Contratto")
                End If
                Exit Sub
            End Try

        End With

        If Not silenzioso Then
            MsgBox("Creato il contratto " & Codice & ".", MsgBoxStyle.Information, "Clona Contratto")
        End If

    End Sub

End Class
