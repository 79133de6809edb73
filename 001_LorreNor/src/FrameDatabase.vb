Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class FrameDatabase

    ''' <summary>
    ''' The DAO connection that almost every query, recordset and schema change here goes through.
    ''' It stays Nothing until ApriDatabase succeeds, and EnsureDatabase closes it and replaces it
    ''' with a new object.
    ''' </summary>
    Private Db As DAO.Database
    ''' <summary>
    ''' Path of the database file, set by ApriDatabase or the NomeDatabase property. EnsureDatabase
    ''' reopens from it and the OLE DB helpers build their own connection string from it, so it has
    ''' to name the same file Db was opened on.
    ''' </summary>
    Private m_NomeDatabase As String

    ''' <summary>
    ''' TransactionCounter goes up by one in InizioTransazione. It goes down by one only when
    ''' FineTransazione commits or RollbackTransazione or GestioneErrore rolls back. After a
    ''' commit, IsInTransaction stays True while the counter is
    ''' above zero, but RollbackTransazione always sets it to False.
    ''' </summary>
    Public TransactionCounter As Integer
    Public IsInTransaction As Boolean

    ''' <summary>
    ''' Fills the recovered (material type R) and not-certified (type N) warehouse sums into the
    ''' existing WRK_QUANTITA rows for year Anno, optionally limited to a date period, then
    ''' recomputes QTA_FINALE for every work row. All edits run in one transaction, which is
    ''' committed at the end or rolled back silently from LocalError.
    ''' </summary>
    Public Sub RicalcolaGiacenzeMovMag(ByRef Anno As String, Optional ByRef SaltaLista As Object = Nothing, Optional ByRef Periodo As Object = Nothing)
        Dim Movimenti As New List(Of EsistenzaMagazzino)
        On Error GoTo LocalError
        ' Passing any SaltaLista skips the rebuild entirely. Otherwise ListaDatiMagazzino3 runs
        ' only while AggiornaWrkQta is True, and the flag is cleared straight after, so later
        ' calls go directly to the warehouse sums until something sets the flag again.
        If IsNothing(SaltaLista) Then

            If (VariabiliCostanti.AggiornaWrkQta = True) Then
                Movimenti = VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(Anno, Nothing, Nothing, "NoLista", False, Nothing)
                VariabiliCostanti.AggiornaWrkQta = False
            End If

        End If

        ' The transaction opens before WRK_QUANTITA is touched so the per-row edits of both passes
        ' and the final UPDATE are committed together; any error jumps to LocalError, which closes
        ' both recordsets and rolls back.
        VariabiliCostanti.FunzioniDatabase.InizioTransazione()

        Dim RsLavoro As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.ApriTabella("WRK_QUANTITA")
        ' Seek only works on a table-type recordset with an index selected. PrimaryKey on
        ' WRK_QUANTITA is (UNITA_LOCALE, RIFIUTO), which matches the two values passed to each
        ' Seek below.
        RsLavoro.Index = "PrimaryKey"

        Dim strWhere As String = String.Empty
        Dim dataIni As String = String.Empty
        Dim dataFin As String = String.Empty

        ' Periodo is read as "start - end", split at the first hyphen with both sides trimmed, and
        ' either side may be blank. Example: "A - " gives dataIni A and an empty dataFin, so only
        ' the lower bound is applied. A non-empty Periodo without a hyphen makes InStr return 0
        ' and Left receive a negative length, which raises and sends control to LocalError.
        If Not String.IsNullOrEmpty(Periodo) Then
            dataIni = Trim(Left(Periodo, InStr(Periodo, "-") - 1))
            dataFin = Trim(Mid(Periodo, InStr(Periodo, "-") + 1))
            If (dataIni <> "" And dataFin <> "") Then
                ' Each date is rewritten as year/month/day between # signs, a form Jet reads the
                ' same way whatever the regional settings are.
                strWhere = " WHERE (MAGAZZINO_T.DATA_MOVIMENTO >= #" & VB6.Format(dataIni, "YYYY/MM/DD") & "# AND MAGAZZINO_T.DATA_MOVIMENTO <= #" & VB6.Format(dataFin, "YYYY/MM/DD") & "#) "

            ElseIf dataIni <> "" Then
                strWhere = " WHERE (MAGAZZINO_T.DATA_MOVIMENTO >= #" & VB6.Format(dataIni, "YYYY/MM/DD") & "#) "

            Else
                strWhere = " WHERE (MAGAZZINO_T.DATA_MOVIMENTO <= #" & VB6.Format(dataFin, "YYYY/MM/DD") & "#) "

            End If
            ' Internal warehouse movements are excluded in both branches, so the filter on
            ' IsMovimentoInterno is the same whether or not a period is given.
            strWhere = strWhere & " AND MAGAZZINO_T.IsMovimentoInterno=0 "
        Else
            strWhere = " WHERE MAGAZZINO_T.IsMovimentoInterno=0 "
        End If

        Dim StrSQL As String = ""

        StrSQL = ""
        ' Sums MAGAZZINO_D.Qta per site, RIFIUTO and material type, split by IsDaMovimento: 1 when
        ' the header has an ID_MovimentoPadre and 0 when it is null. One site/RIFIUTO pair can
        ' therefore yield two rows, one for own movements and one for derived ones.
        StrSQL = StrSQL & "SELECT MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale, iif(IsNull(MAGAZZINO_T.ID_MovimentoPadre), 0, 1) AS IsDaMovimento, Sum(MAGAZZINO_D.Qta) AS SommaDiQta "
        StrSQL = StrSQL & "FROM ((MAGAZZINO_T INNER JOIN MAGAZZINO_D ON (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) AND (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno)) INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) "

        StrSQL &= strWhere

        StrSQL = StrSQL & "GROUP BY MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale, MAGAZZINO_T.Anno, iif(IsNull(MAGAZZINO_T.ID_MovimentoPadre), 0, 1) "
        ' HAVING keeps only material type R and the requested year. Val turns Anno into a number,
        ' so trailing non-digits are dropped and a non-numeric Anno selects year 0.
        StrSQL = StrSQL & "Having (((Materiali.Tipo_Materiale) = 'R') And ((MAGAZZINO_T.Anno) = " & Val(Anno) & ")) "
        StrSQL = StrSQL & "ORDER BY MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale "

        Dim RsQt As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        While Not RsQt.EOF
            ' Only pairs that already have a WRK_QUANTITA row are updated; a sum whose pair has no
            ' work row is dropped because NoMatch skips it.
            RsLavoro.Seek("=", RsQt.Fields("ID_Unita_Locale"), RsQt.Fields("Id_Rifiuto"))
            If Not (RsLavoro.NoMatch) Then
                RsLavoro.Edit()
                ' Own movements go to QTA_RECUP and derived ones to QTA_RECUP_DaMovimento. Each
                ' assignment replaces the column instead of adding to it, so a pair with no R rows
                ' in this run keeps whatever value it already held.
                If RsQt.Fields("IsDaMovimento").Value = 0 Then
                    RsLavoro.Fields("QTA_RECUP").Value = RsQt.Fields("SommaDiQta").Value
                Else
                    RsLavoro.Fields("QTA_RECUP_DaMovimento").Value = RsQt.Fields("SommaDiQta").Value
                End If
                RsLavoro.Update()
            End If
            RsQt.MoveNext()
        End While
        RsQt.Close()

        StrSQL = ""
        StrSQL = StrSQL & "SELECT MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale, iif(IsNull(MAGAZZINO_T.ID_MovimentoPadre), 0, 1) AS IsDaMovimento, Sum(MAGAZZINO_D.Qta) AS SommaDiQta "
        StrSQL = StrSQL & "FROM ((MAGAZZINO_T INNER JOIN MAGAZZINO_D ON (MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) AND (MAGAZZINO_T.Anno = MAGAZZINO_D.Anno)) INNER JOIN MATERIALI ON MAGAZZINO_D.Id_Materiale = MATERIALI.Id_Materiale) "

        StrSQL &= strWhere

        StrSQL = StrSQL & "GROUP BY MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale, MAGAZZINO_T.Anno, iif(IsNull(MAGAZZINO_T.ID_MovimentoPadre), 0, 1) "
        ' Second pass, identical except that it selects material type N and fills the QTA_NONCER
        ' columns; RsLavoro stays open across both passes and is closed only after this one.
        StrSQL = StrSQL & "Having (((Materiali.Tipo_Materiale) = 'N') And ((MAGAZZINO_T.Anno) = " & Val(Anno) & ")) "
        StrSQL = StrSQL & "ORDER BY MAGAZZINO_T.ID_Unita_Locale, MAGAZZINO_T.Id_Rifiuto, MATERIALI.Tipo_Materiale "

        ' The same recordset type as the first query.
        RsQt = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSQL, DAO.RecordsetTypeEnum.dbOpenSnapshot)
        While Not RsQt.EOF
            RsLavoro.Seek("=", RsQt.Fields("ID_Unita_Locale"), RsQt.Fields("Id_Rifiuto"))
            If Not (RsLavoro.NoMatch) Then
                RsLavoro.Edit()
                If RsQt.Fields("IsDaMovimento").Value = 0 Then
                    RsLavoro.Fields("QTA_NONCER").Value = RsQt.Fields("SommaDiQta").Value
                Else
                    RsLavoro.Fields("QTA_NONCER_DaMovimento").Value = RsQt.Fields("SommaDiQta").Value
                End If
                RsLavoro.Update()
            End If
            RsQt.MoveNext()
        End While
        RsQt.Close()

        RsLavoro.Close()

        ' Recomputes every work row as (initial + load + production) − (unload + recovered +
        ' not-certified + treatment), with null production and treatment counted as 0; the
        ' _DaMovimento columns are left out of this sum. Example: 100 + 50 + null − (30 + 10 + 5 +
        ' null) = 150 − 45 = 105.
        StrSQL = "UPDATE WRK_QUANTITA SET QTA_FINALE = (QTA_INIZIALE + QTA_CARICO + iif(QTA_Produzione is null, 0, QTA_Produzione)) - (QTA_SCARICO + QTA_RECUP + QTA_NONCER + (iif(QTA_Trattamento is null, 0, QTA_Trattamento))) "
        VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(StrSQL)
        VariabiliCostanti.FunzioniDatabase.FineTransazione()

        Exit Sub
' RsQt and RsLavoro may be Nothing or already closed here, and ChiudiRecordset tolerates both. If
' the failure came before InizioTransazione, the rollback finds no transaction, and Silent = True
' keeps that case from showing a message.
LocalError:
        ChiudiRecordset(RsQt)
        ChiudiRecordset(RsLavoro)
        VariabiliCostanti.FunzioniDatabase.GestioneErrore(True)
    End Sub

    ''' <summary>
    ''' Closes a recordset, returning at once for Nothing and swallowing any exception from Close,
    ''' so error handlers can call it without knowing what state the recordset is in.
    ''' </summary>
    Friend Sub ChiudiRecordset(ByVal Rs As DAO.Recordset)
        If Rs Is Nothing Then Exit Sub
        Try
            Rs.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the initial stock of year Anno only for sites whose stock is not locked.
    ''' EseguiQueryNoRs reports SQL errors itself and returns False instead of raising; a False
    ''' result is returned to the caller.
    ''' </summary>
    Public Function DeleteGiacenze(ByVal Anno As Short) As Boolean
        Try
            'Elimina record da esitenze iniziali non bloccate
            Dim s As String = String.Format("DELETE E.* FROM ESISTENZE_INIZIALI AS E INNER JOIN UNITA_LOCALI AS U  ON E.UNITA_LOCALE = U.RIFERIMENTO  WHERE E.ANNO = {0} AND U.IsGiacenzaLocked = 0", Anno)
            ' Anno is a Short, so String.Format writes a plain integer and needs no quoting. The
            ' inner join also means rows whose UNITA_LOCALE has no match in UNITA_LOCALI are never
            ' deleted.
            If Not VariabiliCostanti.FunzioniDatabase.EseguiQueryNoRs(s) Then Return False


            Return True
        Catch ex As Exception
            ' Any exception raised in the block, not only a False from the SQL helper, becomes a
            ' False result instead of reaching the caller.
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds the work data through ListaDatiMagazzino3, then passes each eligible WRK_QUANTITA
    ''' row's QTA_FINALE, with its site and RIFIUTO, to EsistenzaMagazzino.Aggiorna for the
    ''' following year. Returns True once every row has been handed over, or False after showing an
    ''' error box.
    ''' </summary>
    Function RicalcolaGiacenze(ByRef Anno As String) As Boolean
        Dim Movimenti As New List(Of EsistenzaMagazzino)

        Try

            Movimenti = CType(VariabiliCostanti.FunzioniArchivi.ListaDatiMagazzino3(Anno, Nothing, Nothing, "NoLista", False, Nothing), List(Of EsistenzaMagazzino))
            Dim strSQl As String = ""
            strSQl = ""
            strSQl = strSQl & "SELECT WRK_QUANTITA.UNITA_LOCALE, WRK_QUANTITA.RIFIUTO, WRK_QUANTITA.QTA_FINALE "
            strSQl = strSQl & "FROM (AZIENDE INNER JOIN (UNITA_LOCALI INNER JOIN WRK_QUANTITA ON UNITA_LOCALI.RIFERIMENTO = WRK_QUANTITA.UNITA_LOCALE) "
            strSQl = strSQl & "ON AZIENDE.AZIENDA = UNITA_LOCALI.AZIENDA) "
            ' AUTO_CALC = -1 is how Jet stores True. Sites that are locked or ceased are left out,
            ' so this method never hands over their final quantities.
            strSQl = strSQl & "WHERE AZIENDE.AUTO_CALC = -1 "
            strSQl = strSQl & "AND UNITA_LOCALI.IsGiacenzaLocked = 0 "
            strSQl = strSQl & "AND UNITA_LOCALI.IsCessata = 0 "

            ' A TipoRecordset of 0 makes EseguiQuery open a forward-only recordset, which is
            ' enough for the single pass below.
            Dim RsQt As DAO.Recordset = VariabiliCostanti.FunzioniDatabase.EseguiQuery(strSQl, 0)
            While Not RsQt.EOF
                ' Cerco Magazziniper UL
                Dim itm As New EsistenzaMagazzino
                itm.UnitàLocale = RsQt.Fields("UNITA_LOCALE").Value
                itm.Rifiuto = RsQt.Fields("RIFIUTO").Value
                itm.Esistenza = RsQt.Fields("QTA_FINALE").Value
                ' Val(Anno) + 1 passes the next year as a number: Anno "7" gives 8, and a
                ' non-numeric Anno gives 1.
                itm.Aggiorna(Val(Anno) + 1)
                itm = Nothing
                RsQt.MoveNext()
            End While
            RsQt.Close()
            Return True
        Catch exc As Exception
            ' A non-COM exception is wrapped in a new COMException so ErrorCode can be read the
            ' same way. The wrapper carries that constructor's default code, which is neither of
            ' the two codes tested below, so wrapped exceptions always reach the generic message.
            Dim ex As Runtime.InteropServices.COMException = If(TryCast(exc, Runtime.InteropServices.COMException), New Runtime.InteropServices.COMException(exc.Message, exc))
            ' Two specific COM codes get their own messages asking the user to repeat the
            ' operation; any other code shows the code and the start of the stack trace.
            If ex.ErrorCode = -2146824868 Then
                MessageBox.Show("Possibile perdita di connessione al database. Ripetere l'operazione." & _
                                vbNewLine & "Dettagli errore: " & ex.ErrorCode & " - " & ex.Message, "Errore Ricalcolo Giacenze", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ex.ErrorCode = -2146825245 Then
                MessageBox.Show("Si è verificato un errore di rete o disco. Verificare e ripetere l'operazione." & _
                                vbNewLine & "Dettagli errore: " & ex.ErrorCode & " - " & ex.Message, "Errore Ricalcolo Giacenze", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Errore imprevisto. Segnalare all'assistenza: " & ex.ErrorCode & vbNewLine & exc.StackTrace.SafeSubString(0, 700), "Errore Ricalcolo Giacenze", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' No transaction is opened in this method, so Aggiorna calls made before the failure
            ' stay in effect when False is returned.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Switches the current movement tables to annoNuovo. The current tables are appended to
    ''' history and emptied, annoNuovo's rows are moved back from history, and CMOVRIF is set to the
    ''' highest remaining movement number. The statements run on Db with no transaction opened here,
    ''' so a failure stops at whatever step it reached, and the handler only reports it and asks for
    ''' a restore from backup.
    ''' </summary>
    Public Sub CambioAnnoCompetenza(ByVal annoCorrente As Integer, ByVal annoNuovo As Integer)
        Dim maxMov As Integer = 0
        On Error GoTo LocalError

        Dim strSQL As String

        ' Both copies into history must come before the DELETEs, because once the current tables
        ' are emptied history is the only place the old rows survive.
        strSQL = "INSERT INTO TESTATA_MOVIMENTI_STORICO SELECT * FROM TESTATA_MOVIMENTI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "INSERT INTO RIGHE_MOVIMENTI_STORICO SELECT * FROM RIGHE_MOVIMENTI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "DELETE * FROM TESTATA_MOVIMENTI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "DELETE * FROM RIGHE_MOVIMENTI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        ' Inserting annoNuovo's rows into the current tables before deleting them from history
        ' keeps exactly one copy of them. If history holds nothing for annoNuovo, the current
        ' tables stay empty.
        strSQL = "INSERT INTO TESTATA_MOVIMENTI SELECT * FROM TESTATA_MOVIMENTI_STORICO WHERE ANNO = " & annoNuovo
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "INSERT INTO RIGHE_MOVIMENTI SELECT * FROM RIGHE_MOVIMENTI_STORICO WHERE ANNO = " & annoNuovo
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "DELETE * FROM TESTATA_MOVIMENTI_STORICO WHERE ANNO = " & annoNuovo
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "DELETE * FROM RIGHE_MOVIMENTI_STORICO WHERE ANNO = " & annoNuovo
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "SELECT MAX(NUMERO_MOVIMENTO) AS MAX_MOV FROM TESTATA_MOVIMENTI"

        ' On an empty table MAX gives Null, ExecuteScalar returns Nothing, TryParse fails and
        ' leaves maxMov 0, so CMOVRIF is written as 0. With a highest number of 57 it is written
        ' as 57. The >= 0 check only skips a negative maximum.
        Int32.TryParse(VariabiliCostanti.FunzioniDatabase.ExecuteScalar(strSQL), maxMov)

        If maxMov >= 0 Then
            VariabiliCostanti.FunzioniParametri.ScriviParametro("CMOVRIF", maxMov, False)
        End If

        Exit Sub

LocalError:
        MsgBox("Errore durante il cambio dell'anno. Ripristinare da backup." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cambio Anno Competenza")

    End Sub

    Public Function CambioNomeTabella() As Boolean
        Dim Risultato As Boolean = True

        Return Risultato

    End Function

    ''' <summary>
    ''' Brings the schema to version 1 inside one transaction: extra columns on RIGHE_MOVIMENTI, a
    ''' new ESISTENZE_INIZIALI table keyed on (UNITA_LOCALE, RIFIUTO), and CLASSE_PERICOLO rebuilt
    ''' as 30-character text in RIFIUTI and RIGHE_MOVIMENTI. Under On Error Resume Next a step that
    ''' fails, such as appending a column that already exists, is passed over and the rest still
    ''' runs. The method returns True in every case.
    ''' </summary>
    Public Function AggiornaVersione0() As Boolean


        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()

        On Error Resume Next

        InizioTransazione()

        '**** Modifiche alla Tabella RIGHE_MOVIMENTI
        Dati = Db.TableDefs("RIGHE_MOVIMENTI")
        Campi = New DAO.FieldClass()
        Campi.Name = "Articolo_13" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)

        Dati = Db.TableDefs("RIGHE_MOVIMENTI")
        Campi = New DAO.FieldClass()
        Campi.Name = "QUANTITA_1" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QUANTITA_2" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "PESO_VERIFICA_DESTINO" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)

        Dati = New DAO.TableDefClass()
        Dati.Name = "ESISTENZE_INIZIALI"
        Campi = New DAO.FieldClass()
        Campi.Name = "UNITA_LOCALE" : Campi.Type = DAO.DataTypeEnum.dbInteger : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "RIFIUTO" : Campi.Type = DAO.DataTypeEnum.dbInteger : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QUANTITA" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)

        Indici = New DAO.IndexClass()
        Indici.Name = "PrimaryKey"
        Indici.Fields = "+UNITA_LOCALE;+RIFIUTO"
        Indici.Primary = True
        Indici.Unique = True
        Dati.Indexes.Append(Indici)

        Db.TableDefs.Append(Dati)

        ' Deleting and re-appending CLASSE_PERICOLO changes it to 30-character text but discards
        ' every value the column held in that table.
        Dati = Db.TableDefs("RIFIUTI")
        Dati.Fields.Delete("CLASSE_PERICOLO")
        Campi = New DAO.FieldClass()
        Campi.Name = "CLASSE_PERICOLO" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 30 : Dati.Fields.Append(Campi)

        Dati = Db.TableDefs("RIGHE_MOVIMENTI")
        Dati.Fields.Delete("CLASSE_PERICOLO")
        Campi = New DAO.FieldClass()
        Campi.Name = "CLASSE_PERICOLO" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 30 : Dati.Fields.Append(Campi)

        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", 1, False)

        FineTransazione()

        Return True
    End Function

    ''' <summary>
    ''' Brings the schema to version 2: new columns on RIGHE_MOVIMENTI and AZIENDE, a
    ''' RiferimentoDbAlbo entry in the configuration file, and a TIPOLOGIE_RIFIUTI row keyed 106.
    ''' Like AggiornaVersione0 it runs under On Error Resume Next and returns True in every case.
    ''' </summary>
    Public Function AggiornaVersione1() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()
        Dim RsLavoro As DAO.Recordset
        On Error Resume Next

        InizioTransazione()


        'Modifiche e aggiunte su righe movimenti
        Dati = Db.TableDefs("RIGHE_MOVIMENTI")
        Campi = New DAO.FieldClass()
        Campi.Name = "Articolo_13" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "4Copia" : Campi.Type = DAO.DataTypeEnum.dbInteger : Dati.Fields.Append(Campi)

        Dati = Db.TableDefs("AZIENDE")
        Campi = New DAO.FieldClass()
        Campi.Name = "IDAlbo" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)

        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", 2, False)

        VariabiliCostanti.FileConfigurazione.Scrivi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, "RiferimentoDbAlbo", "C:\Programmi\Ambiente2000\Albo\DBALBO.CFG")

        RsLavoro = VariabiliCostanti.FunzioniDatabase.ApriTabella("TIPOLOGIE_RIFIUTI")
        RsLavoro.Index = "PrimaryKey"
        ' Seeking first and calling AddNew only on NoMatch makes this step repeatable: a second
        ' run finds the row and adds nothing.
        RsLavoro.Seek("=", 106)
        If RsLavoro.NoMatch = True Then
            RsLavoro.AddNew()

            RsLavoro.Fields("Tipologia").Value = 106
            RsLavoro.Fields("Descrizione").Value = "Gestione Impianti Fissi di Terzi"
            RsLavoro.Fields("Pericoloso").Value = 0

            RsLavoro.Update()
        End If
        RsLavoro.Close()

        FineTransazione()

        AggiornaVersione1 = True

        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Brings the schema to version 3 by adding ANNO to the movement, initial-stock and register
    ''' tables and making it part of their keys, then importing reference tables and creating the
    ''' history and work tables. A helper that returns False has already shown its own message, so
    ''' GoTo GestioneErrore skips the generic box and goes straight to the rollback. A raised error
    ''' goes to LocalError, shows the generic box, and then falls into the same rollback.
    ''' </summary>
    Public Function AggiornaVersione3() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()
        On Error GoTo LocalError

        InizioTransazione()


        'Modifiche e aggiunte su testata movimenti documenti
        Dati = Db.TableDefs("TESTATA_MOVIMENTI")

        Campi = New DAO.FieldClass()
        Campi.Name = "ANNO" : Campi.Type = DAO.DataTypeEnum.dbLong : Dati.Fields.Append(Campi)

        ' The helper drops the old keys and fills ANNO in existing rows before the new primary key
        ' is appended, because Jet cannot build a primary key over a column that is still Null.
        If Not (AggiornaTabellaTestataMovimenti()) Then GoTo GestioneErrore

        Indici = New DAO.IndexClass()
        Indici.Name = "PrimaryKey"
        ' The key becomes (ANNO, NUMERO_MOVIMENTO), so one movement number may repeat across years
        ' but not within a year.
        Indici.Fields = "+ANNO;+NUMERO_MOVIMENTO"
        Indici.Primary = True
        Indici.Unique = True
        Dati.Indexes.Append(Indici)

        Indici = New DAO.IndexClass()
        Indici.Name = "RiferimentoTipologia"
        Indici.Fields = "+ANNO;+TIPO_MOVIMENTO;+NUMERO_MOVIMENTO"
        Indici.Primary = False
        Indici.Unique = True
        Dati.Indexes.Append(Indici)

        'Modifiche e aggiunte su righe movimenti
        Dati = Db.TableDefs("RIGHE_MOVIMENTI")

        Campi = New DAO.FieldClass()
        Campi.Name = "ANNO" : Campi.Type = DAO.DataTypeEnum.dbLong : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "BAS_CODE" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 5 : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "CEE_CODE" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 10 : Dati.Fields.Append(Campi)


        ' Has to run after the header update above: RIGHE_MOVIMENTI.ANNO is copied from
        ' TESTATA_MOVIMENTI.ANNO through a join, so the headers need their year first.
        If Not (AggiornaTabellaRigheMovimenti()) Then GoTo GestioneErrore

        Indici = New DAO.IndexClass()
        Indici.Name = "PrimaryKey"
        Indici.Fields = "+ANNO;+NUMERO_MOVIMENTO;+NUMERO_RIGA"
        Indici.Primary = True
        Indici.Unique = True
        Dati.Indexes.Append(Indici)

        'Modifiche e aggiunte su Esistenze iniziali
        Dati = Db.TableDefs("ESISTENZE_INIZIALI")

        Campi = New DAO.FieldClass()
        Campi.Name = "ANNO" : Campi.Type = DAO.DataTypeEnum.dbLong : Dati.Fields.Append(Campi)

        If Not (AggiornaTabellaEsistenzeIniziali()) Then GoTo GestioneErrore

        Indici = New DAO.IndexClass()
        Indici.Name = "PrimaryKey"
        Indici.Fields = "+ANNO;+UNITA_LOCALE;+RIFIUTO"
        Indici.Primary = True
        Indici.Unique = True
        Dati.Indexes.Append(Indici)

        'Modifiche e aggiunte su Registri
        Dati = Db.TableDefs("REGISTRI")

        Campi = New DAO.FieldClass()
        Campi.Name = "ANNO" : Campi.Type = DAO.DataTypeEnum.dbLong : Dati.Fields.Append(Campi)

        If Not (AggiornaTabellaRegistri()) Then GoTo GestioneErrore

        Indici = New DAO.IndexClass()
        Indici.Name = "RiferimentoMovimento"
        Indici.Fields = "+ANNO;+NUMERO_MOVIMENTO;+NUMERO_RIGA"
        Indici.Primary = False
        Indici.Unique = False
        Dati.Indexes.Append(Indici)

        If Not (AggiornaTabellaClassificazione_Rifiuti()) Then GoTo GestioneErrore

        ' History tables are created only after ANNO has been filled in both movement tables,
        ' because CreaTabelleStorici splits rows by that column.
        If Not (CreaTabelleStorici()) Then GoTo GestioneErrore

        'Nuovo campo in aziende
        Dati = Db.TableDefs("AZIENDE")

        Campi = New DAO.FieldClass()
        Campi.Name = "AUTO_CALC" : Campi.Type = DAO.DataTypeEnum.dbBoolean : Dati.Fields.Append(Campi)

        'Nuovo indice su Codici Recupero
        Dati = Db.TableDefs("CODICI_RECUPERO")
        Indici = New DAO.IndexClass()
        Indici.Name = "Codice"
        Indici.Fields = "+CODICE"
        Indici.Primary = False
        Indici.Unique = False
        Dati.Indexes.Append(Indici)

        'Nuovo indice su Codici Smaltimenti
        Dati = Db.TableDefs("CODICI_SMALTIMENTO")
        Indici = New DAO.IndexClass()
        Indici.Name = "Codice"
        Indici.Fields = "+CODICE"
        Indici.Primary = False
        Indici.Unique = False
        Dati.Indexes.Append(Indici)

        ' CreaTabelleNuove copies tables with SELECT INTO, which fails when a table of that name
        ' already exists. On such a database the helper returns False and this upgrade takes its
        ' rollback path.
        If Not (CreaTabelleNuove()) Then GoTo GestioneErrore

        If Not (CreaTabelleDiLavoro()) Then GoTo GestioneErrore

        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", 3, False)

        FineTransazione()

        AggiornaVersione3 = True

        Exit Function

LocalError:
        MsgBox("Errore durante l'aggiornamento degli archivi alla nuova versione." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiornamento Archivi")

' Reached both by falling through from LocalError and directly from failed helpers.
' GestioneErrore() rolls back one level, and the function then returns False.
GestioneErrore:
        GestioneErrore()
        AggiornaVersione3 = False
        Exit Function
        Resume
    End Function

    ''' <summary>
    ''' Brings the schema to version 4: ST_REG and CESSATA on AZIENDE, ALBO_TRASPORTO and EMAIL on
    ''' UNITA_LOCALI, the NUMERO_AUTORIZZAZIONE_* and DATA_INIZIO_VALIDITA_* columns on
    ''' RIGHE_MOVIMENTI and its history table, and code columns on COMUNI. It then reloads COMUNI
    ''' and PROVINCIE from the bundled database, with the same LocalError/GestioneErrore split as
    ''' AggiornaVersione3.
    ''' </summary>
    Public Function AggiornaVersione4() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()
        On Error GoTo LocalError

        InizioTransazione()


        Dati = Db.TableDefs("AZIENDE")

        Campi = New DAO.FieldClass()
        Campi.Name = "ST_REG" : Campi.Type = DAO.DataTypeEnum.dbBoolean : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "CESSATA" : Campi.Type = DAO.DataTypeEnum.dbBoolean : Dati.Fields.Append(Campi)

        'Modifiche e aggiunte su Unita Locali
        Dati = Db.TableDefs("UNITA_LOCALI")

        Campi = New DAO.FieldClass()
        ' AllowZeroLength lets these text columns hold an empty string as well as Null.
        Campi.Name = "ALBO_TRASPORTO" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 50 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "EMAIL" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 100 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)

        'Modifiche e aggiunte su righe movimenti
        Dati = Db.TableDefs("RIGHE_MOVIMENTI")

        Campi = New DAO.FieldClass()
        Campi.Name = "NUMERO_AUTORIZZAZIONE_T" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 20 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "DATA_INIZIO_VALIDITA_T" : Campi.Type = DAO.DataTypeEnum.dbDate : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "NUMERO_AUTORIZZAZIONE_D" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 20 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "DATA_INIZIO_VALIDITA_D" : Campi.Type = DAO.DataTypeEnum.dbDate : Dati.Fields.Append(Campi)

        'Modifiche e aggiunte su righe movimenti _STORICO
        Dati = Db.TableDefs("RIGHE_MOVIMENTI_STORICO")

        ' Gives RIGHE_MOVIMENTI_STORICO the same new columns as RIGHE_MOVIMENTI, keeping the two
        ' tables in line for the SELECT * copies that CambioAnnoCompetenza runs between them.
        Campi = New DAO.FieldClass()
        Campi.Name = "NUMERO_AUTORIZZAZIONE_T" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 20 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "DATA_INIZIO_VALIDITA_T" : Campi.Type = DAO.DataTypeEnum.dbDate : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "NUMERO_AUTORIZZAZIONE_D" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 20 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "DATA_INIZIO_VALIDITA_D" : Campi.Type = DAO.DataTypeEnum.dbDate : Dati.Fields.Append(Campi)

        'Modifiche e aggiunte su comuni
        Dati = Db.TableDefs("COMUNI")

        Campi = New DAO.FieldClass()
        Campi.Name = "CodiceRegione" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 2 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "CodiceProvincia" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 3 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "CodiceComune" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 3 : Campi.AllowZeroLength = True : Dati.Fields.Append(Campi)

        ' The new COMUNI columns must exist before this reload, which deletes every COMUNI row and
        ' refills the table with SELECT * from the bundled file.
        If Not (AggiornaTabellaComuni()) Then GoTo GestioneErrore

        If Not (AggiornaTabellaProvincie()) Then GoTo GestioneErrore

        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", 4, False)

        FineTransazione()

        AggiornaVersione4 = True

        Exit Function

LocalError:
        MsgBox("Errore durante l'aggiornamento degli archivi alla nuova versione." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiornamento Archivi")

GestioneErrore:
        GestioneErrore()
        AggiornaVersione4 = False
        Exit Function
        Resume
    End Function

    ''' <summary>
    ''' Adds the PREFERITA flag to UNITA_LOCALI and records version 5, all in one transaction. Any
    ''' error shows the generic message, rolls back, and returns False.
    ''' </summary>
    Public Function AggiornaVersione5() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field
        Dim Indici As DAO.Index = New DAO.IndexClass()
        On Error GoTo LocalError

        InizioTransazione()

        Dati = Db.TableDefs("UNITA_LOCALI")

        Campi = New DAO.Field()
        Campi.Name = "PREFERITA" : Campi.Type = DAO.DataTypeEnum.dbBoolean : Dati.Fields.Append(Campi)

        VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", 5, False)

        FineTransazione()

        AggiornaVersione5 = True

        Exit Function

LocalError:
        MsgBox("Errore durante l'aggiornamento degli archivi alla nuova versione." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiornamento Archivi")


        GestioneErrore()
        AggiornaVersione5 = False
        Exit Function
        Resume
    End Function

    ''' <summary>
    ''' Widens RIGHE_MOVIMENTI.NOTE to 250 characters when it has any other size. The old column is
    ''' renamed NOTE_OLD, a new 250-character NOTE is appended, the text is copied across with one
    ''' UPDATE, and NOTE_OLD is dropped. When NOTE is already 250 the method only opens and commits
    ''' an empty transaction, so a repeat call changes nothing.
    ''' </summary>
    Function AggiornaDB() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()

        InizioTransazione()

        Dati = Db.TableDefs("RIGHE_MOVIMENTI")

        If CType(Dati.Fields("NOTE"), DAO.Field).Size = 250 Then
            GoTo SkipUpdate
        Else
            Campi = CType(Dati.Fields("NOTE"), DAO.Field)
            ' Fields.Refresh after each rename, append and delete makes the collection reflect the
            ' change, so the following lookups by name find the renamed and new fields.
            Campi.Name = "NOTE_OLD" : Dati.Fields.Refresh()
            Campi = New DAO.FieldClass()
            Campi.Name = "NOTE" : Campi.Type = DAO.DataTypeEnum.dbText : Campi.Size = 250 : Dati.Fields.Append(Campi) : Dati.Fields.Refresh()
            Dim strSQL As String = "UPDATE RIGHE_MOVIMENTI SET RIGHE_MOVIMENTI.NOTE = RIGHE_MOVIMENTI.NOTE_OLD"
            Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges) : Dati.Fields.Delete("NOTE_OLD") : Dati.Fields.Refresh()
        End If

SkipUpdate:

        FineTransazione()
        Dati = Nothing
    End Function

    ''' <summary>
    ''' Replaces a table definition. Any table with the same name is deleted first, with its error
    ''' ignored so a missing table is not a failure, and the old table's data goes with it. The new
    ''' definition is then appended, and errors from that step reach the caller.
    ''' </summary>
    Sub CreaTabella(ByRef DefinizioneTabella As DAO.TableDef)
        On Error Resume Next
        Db.TableDefs.Delete(DefinizioneTabella.Name)
        On Error GoTo 0
        Db.TableDefs.Append(DefinizioneTabella)
    End Sub

    ''' <summary>
    ''' Opens one more nesting level on the engine's default workspace, counts it, and stamps the
    ''' SEMAFORO LOCK row with today's date inside the new transaction. If BeginTrans fails, the
    ''' error is shown, logged and re-raised, with IsInTransaction cleared and the counter
    ''' unchanged.
    ''' </summary>
    Public Sub InizioTransazione()
        ' The wait cursor set here stays until FineTransazione, GestioneErrore or
        ' RollbackTransazione restores the default in their Finally blocks.
        Cursor.Current = Cursors.WaitCursor

        Dim logSource As String = "FrameDatabase.InizioTransazione"

        Logger.WriteLog("Chiamata BeginTrans. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)

        Dim ErrText As String = "Si è verificato un errore inatteso durante l'apertura della transazione." & vbNewLine & _
                    "Contattare il supporto tecnico."

        Try
            DAODBEngine_definst.BeginTrans()
            IsInTransaction = True
            TransactionCounter += 1
        Catch ex As Runtime.InteropServices.COMException
            MsgBox(ErrText & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Errore COM")
            dv.Log.Logger.WriteLog(ex)
            IsInTransaction = False
            Throw ex
        Catch ex As Exception
            MsgBox(ErrText & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Errore .NET")
            dv.Log.Logger.WriteLog(ex)
            IsInTransaction = False
            Throw ex
        End Try

        Logger.WriteLog("Chiamata completata. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)
        Logger.WriteLog("DAO Engine Error Count: " & DAODBEngine_definst.Errors.Count.ToString, logSource, True)
        If DAODBEngine_definst.Errors.Count > 0 Then
            For i As Integer = 0 To DAODBEngine_definst.Errors.Count - 1
                Logger.WriteLog(DAODBEngine_definst.Errors.Item(i).Source & " - Err: " & DAODBEngine_definst.Errors.Item(i).Number.ToString & " - " & DAODBEngine_definst.Errors.Item(i).Description, logSource, False)
            Next
        End If

        Logger.WriteLog("Aggiorna tabella SEMAFORO", logSource, True)
        ' The LOCK row has to exist. NoMatch is not checked, so a missing row makes Edit raise
        ' after the transaction has already been begun and counted, and the caller's error handler
        ' then has to roll it back.
        Dim rs As DAO.Recordset = Db.OpenRecordset("SEMAFORO", DAO.RecordsetTypeEnum.dbOpenTable)
        rs.Index = "PrimaryKey"
        rs.Seek("=", "LOCK")
        rs.Edit()
        rs.Fields("[DATA_TRANSAZIONE]").Value = Today
        rs.Update()
        rs.Close()
        Logger.WriteLog("Fine aggiornamento tabella SEMAFORO", logSource, True)
    End Sub

    ''' <summary>
    ''' Formats a value as a Jet date literal in month/day/year order between # signs, the order Jet
    ''' applies to # literals regardless of regional settings.
    ''' </summary>
    Public Function DataSQL(ByRef Valore) As String
        DataSQL = "#" & VB6.Format(Valore, "mm/dd/yyyy") & "#"
    End Function

    ''' <summary>
    ''' Rolls back one transaction level; a successful rollback decrements TransactionCounter.
    ''' Unlike RollbackTransazione, it does not raise.
    ''' </summary>
    Public Sub GestioneErrore(Optional ByVal Silent As Boolean = False)
        Dim logSource As String = "FrameDatabase.GestioneErrore"
        Logger.WriteLog("Before Rollback transazione. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)

        Dim errorText As String = "Si è verificato un errore inatteso durante il rollback della transazione." & vbNewLine & _
                   "Contattare il supporto tecnico."
        Try
            DAODBEngine_definst.Rollback()
            TransactionCounter -= 1
            IsInTransaction = TransactionCounter > 0
        Catch ex As Runtime.InteropServices.COMException
            ' The COM code tested here gets the "no active transaction" message, which Silent
            ' suppresses; the exception is logged either way. Every other COM failure is logged
            ' and shown regardless of Silent. In all failure cases TransactionCounter and
            ' IsInTransaction keep their previous values, because Rollback raises before they are
            ' touched.
            If ex.ErrorCode = -2146825254 Then
                dv.Log.Logger.WriteLog(ex)
                If Not Silent Then
                    MsgBox("Non è stato possibile eseguire il rollback perchè non esiste una transazione attiva. " & vbNewLine & "Possibile perdita di dati, verificare la consistenza del database.", MsgBoxStyle.Critical, "Errore rollback")
                End If
            Else
                dv.Log.Logger.WriteLog(ex)
                MsgBox(errorText, MsgBoxStyle.Critical, "Errore COM")
            End If
        Catch ex As Exception
            MsgBox(errorText, MsgBoxStyle.Critical, "Errore .NET")
            dv.Log.Logger.WriteLog(ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Logger.WriteLog("Rollback transazione. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)
        ' The engine's Errors collection is logged after every attempt, failed or not, so
        ' engine-level detail is kept alongside the .NET exception.
        If DAODBEngine_definst.Errors.Count > 0 Then
            For i As Integer = 0 To DAODBEngine_definst.Errors.Count - 1
                Logger.WriteLog(DAODBEngine_definst.Errors.Item(i).Source & " - Err: " & DAODBEngine_definst.Errors.Item(i).Number.ToString & " - " & DAODBEngine_definst.Errors.Item(i).Description, logSource, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens a table-type recordset, the only kind that supports the Index and Seek calls
    ''' RicalcolaGiacenzeMovMag and AggiornaVersione1 make on it.
    ''' </summary>
    Public Function ApriTabella(ByRef NomeTabella As String) As DAO.Recordset
        Return Db.OpenRecordset(NomeTabella, DAO.RecordsetTypeEnum.dbOpenTable)
    End Function

    ''' <summary>
    ''' Commits the innermost level; only a successful commit lowers TransactionCounter. With
    ''' ThrowException False every failure is logged and swallowed, and the caller continues as if
    ''' the commit had happened. With True the failure is re-raised as a new exception wrapping the
    ''' original, which is how CommitAllTransactions counts failed attempts.
    ''' </summary>
    Public Sub FineTransazione(Optional ByVal ThrowException As Boolean = False)
        Dim logSource As String = "FrameDatabase.FineTransazione"

        Logger.WriteLog("Before CommitTrans. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)

        Dim errorText As String = "Si è verificato un errore inatteso durante il commit della transazione." & vbNewLine & "Contattare il supporto tecnico."

        Try
            DAODBEngine_definst.CommitTrans()
            TransactionCounter -= 1
            IsInTransaction = TransactionCounter > 0
        Catch ex As Runtime.InteropServices.COMException
            dv.Log.Logger.WriteLog(ex)
            If ThrowException Then
                Throw New Exception(errorText, ex)
            End If
        Catch ex As Exception
            dv.Log.Logger.WriteLog(ex)
            If ThrowException Then
                Throw New Exception(errorText, ex)
            End If
        Finally
            Cursor.Current = Cursors.Default
        End Try

        Logger.WriteLog("Fine transazione. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)
        For i As Integer = 0 To DAODBEngine_definst.Errors.Count - 1
            Logger.WriteLog(DAODBEngine_definst.Errors.Item(i).Source & " - Err: " & DAODBEngine_definst.Errors.Item(i).Number.ToString & " - " & DAODBEngine_definst.Errors.Item(i).Description, logSource, False)
        Next
    End Sub

    ''' <summary>
    ''' Commits until TransactionCounter reaches 0. Count holds consecutive failures and is reset by
    ''' each success; on the fourth failure in a row, the counter and flag are forced to 0 and the
    ''' loop stops. Example: with 2 levels, one success leaves the counter at 1, then four failed
    ''' commits end the loop with the counter set to 0.
    ''' </summary>
    Public Sub CommitAllTransactions()
        Dim Count As Integer = 0
        Logger.WriteLog("Commit di tutte le transazioni aperte: " & TransactionCounter, "FrameDatabase.CommitAllTransactions", True)
        Do While (TransactionCounter > 0)
            Try
                FineTransazione(True)
                Count = 0
            Catch ex As Exception
                Count += 1
                If Count > 3 Then
                    TransactionCounter = 0
                    IsInTransaction = False
                    Exit Do
                End If
            End Try
        Loop
        Logger.WriteLog("Completato commit di tutte le transazioni aperte", "FrameDatabase.CommitAllTransactions", True)
    End Sub

    ''' <summary>
    ''' Rolls back one level and, unlike GestioneErrore, re-raises any failure as a new exception
    ''' after logging it. TransactionCounter is lowered only when the rollback succeeds.
    ''' </summary>
    Public Sub RollbackTransazione()
        Dim logSource As String = "FrameDatabase.RollbackTransazione"
        Logger.WriteLog("Before Rollback Trans. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)
        Dim errorText As String = "Si è verificato un errore inatteso durante il rollback della transazione." & vbNewLine & "Contattare il supporto tecnico."
        Try
            DAODBEngine_definst.Rollback()
            TransactionCounter -= 1
            IsInTransaction = False
        Catch ex As Runtime.InteropServices.COMException
            dv.Log.Logger.WriteLog(ex)
            Throw New Exception(errorText, ex)
        Catch ex As Exception
            dv.Log.Logger.WriteLog(ex)
            Throw New Exception(errorText, ex)
        Finally
            Cursor.Current = Cursors.Default
        End Try
        Logger.WriteLog("Rollback transazione. Workspaces count: " & DAODBEngine_definst.Workspaces.Count.ToString, logSource, True)
        For i As Integer = 0 To DAODBEngine_definst.Errors.Count - 1
            Logger.WriteLog(DAODBEngine_definst.Errors.Item(i).Source & " - Err: " & DAODBEngine_definst.Errors.Item(i).Number.ToString & " - " & DAODBEngine_definst.Errors.Item(i).Description, logSource, False)
        Next
    End Sub

    ''' <summary>
    ''' Runs an action query and returns True on success. On error it shows the error detail and the
    ''' SQL and asks whether to retry: Yes runs the statement again, No returns False, so the call
    ''' keeps looping for as long as the user answers Yes.
    ''' </summary>
    Public Function EseguiQueryNoRs(ByRef ComandoSQL As String) As Boolean

' The retry jump lands above On Error Resume Next, and running that statement again clears Err, so
' the next Select Case sees only the error from the new attempt.
GestisciErrore:
        On Error Resume Next


        Db.Execute(ComandoSQL)


        Select Case Err().Number
            Case 0
                EseguiQueryNoRs = True
            Case Else
                If MsgBox(PreparaDescrizioneErrore(ComandoSQL) & "Si desidera ripetere l'operazione interrotta ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Errore Aggiornamento Dati") = MsgBoxResult.Yes Then
                    GoTo GestisciErrore
                Else
                    EseguiQueryNoRs = False
                End If
        End Select

    End Function

    ''' <summary>
    ''' Runs a statement and returns its recordset. Text starting with DELETE, in any case, is
    ''' executed and Nothing is returned. Anything else is opened forward-only when TipoRecordset is
    ''' 0 and with the given type otherwise. Exceptions from DAO are re-thrown to the caller.
    ''' </summary>
    Public Function EseguiQuery(ByRef ComandoSQL As String, Optional ByRef TipoRecordset As DAO.RecordsetTypeEnum = 0) As DAO.Recordset
        Dim Rs As DAO.Recordset = Nothing
        Try
GestisciErrore:

            ' Only the first six characters are compared, so a DELETE with leading blanks is not
            ' recognised and goes down the OpenRecordset path.
            If UCase(Left(ComandoSQL, 6)) <> "DELETE" Then
                If (TipoRecordset = 0) Then
                    Rs = Db.OpenRecordset(ComandoSQL, DAO.RecordsetTypeEnum.dbOpenForwardOnly)
                Else
                    Rs = Db.OpenRecordset(ComandoSQL, TipoRecordset)

                End If
            Else
                Db.Execute(ComandoSQL)

            End If

            If Err().Number = 0 Then
                Return Rs
            Else
                If MsgBox(PreparaDescrizioneErrore(ComandoSQL) & "Si desidera ripetere l'operazione di selezione ora interrotta ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Errore di Lettura Dati") = MsgBoxResult.Yes Then

                    Err().Clear()
                    GoTo GestisciErrore
                Else

                    Return Nothing

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the first column of the first row as a String, or Nothing when there is no row or
    ''' the value is Null. Both return paths close the recordset first.
    ''' </summary>
    Public Function ExecuteScalar(ByVal cmdText As String) As String
        Dim Rs As DAO.Recordset = Nothing

        Rs = EseguiQuery(cmdText)
        Dim Val As Object

        If Not Rs.EOF Then
            If Not IsDBNull(Rs.Fields(0).Value) Then
                Val = Rs.Fields(0).Value
                Rs.Close() : Rs = Nothing
                Return Val
            End If
        End If

        Rs.Close()
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs a query through its own OLE DB connection to the same file, not through Db, so it does
    ''' not take part in the DAO transactions opened by InizioTransazione. Any failure is only
    ''' logged, and the caller receives an empty table or whatever rows were loaded instead of an
    ''' exception.
    ''' </summary>
    Public Function ExecuteDataTable(ByVal cmdText As String) As DataTable

        Dim connectionString As String = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};" & _
                  "Jet OLEDB:Database Password=<DB_PASSWORD>;", m_NomeDatabase)

        Dim tempTable As New DataTable("Temp")

        Try
            Dim cmd As OleDbCommand
            Using connection As New OleDbConnection(connectionString)
                cmd = New OleDbCommand(cmdText, connection)
                connection.Open()
                Using dataAdapter As New OleDbDataAdapter(cmd)
                    dataAdapter.Fill(tempTable)
                End Using
                cmd.Dispose()
            End Using

        Catch ex As Exception
            dv.Log.Logger.WriteLog(ex)
        End Try

        Return tempTable

    End Function

    ''' <summary>
    ''' Uses the same separate OLE DB connection as ExecuteDataTable but returns the rows as a list
    ''' of DataRow objects. On failure it logs and returns the list as far as it was filled,
    ''' possibly empty.
    ''' </summary>
    Public Function ExecuteGenericList(ByVal cmdText As String) As List(Of Object)

        Dim connectionString As String = String.Format("Provider=Microsoft.Jet.OLEDB.4.0;Data Source={0};" & _
                  "Jet OLEDB:Database Password=<DB_PASSWORD>;", m_NomeDatabase)

        Dim tempTable As New DataTable("Temp")
        Dim dList As New List(Of Object)

        Try
            Using connection As New OleDbConnection(connectionString)

                Dim cmd As New OleDbCommand(cmdText, connection)
                connection.Open()

                Dim dataAdapter As New OleDbDataAdapter(cmd)
                dataAdapter.Fill(tempTable)

                For Each r As DataRow In tempTable.Rows
                    dList.Add(r)
                Next
                tempTable.Dispose()

                dataAdapter.Dispose()

                connection.Close()
                connection.Dispose()

                Return dList
            End Using

        Catch ex As Exception
            dv.Log.Logger.WriteLog(ex)
        End Try

        Return dList

    End Function

    ''' <summary>
    ''' Wildcard for LIKE patterns in queries run through DAO and Jet, where * matches any run of
    ''' characters.
    ''' </summary>
    Public ReadOnly Property CarattereLIKE() As String
        Get
            CarattereLIKE = "*"

        End Get
    End Property


    ''' <summary>
    ''' Typed Object but stored in a String field, so any assigned value is converted to text.
    ''' Setting it does not reopen Db; only ApriDatabase or EnsureDatabase does that.
    ''' </summary>
    Public Property NomeDatabase() As Object
        Get

            NomeDatabase = m_NomeDatabase

        End Get
        Set(ByVal Value As Object)

            m_NomeDatabase = Value

        End Set
    End Property

    ''' <summary>
    ''' Builds a Jet string literal: an empty value becomes the keyword NULL, and anything else is
    ''' wrapped in double quotes with inner quotes doubled. Example: ab"c becomes "ab""c".
    ''' </summary>
    Public Function StringaSQL(ByRef Valore As String) As String
        If Valore = "" Then
            StringaSQL = "NULL"
        Else
            StringaSQL = """" & Replace(Valore, """", """""") & """"
        End If
    End Function

    ''' <summary>
    ''' Returns a single space for an empty value and the value unchanged otherwise, so an empty
    ''' input is never stored as a zero-length string.
    ''' </summary>
    Public Function ScriviStringa(ByRef Valore As String) As String
        If Valore = "" Then
            ScriviStringa = " "
        Else
            ScriviStringa = Valore
        End If
    End Function

    ''' <summary>
    ''' Reads a field as trimmed text, with Null read as an empty string. This reverses
    ''' ScriviStringa: a stored single space comes back as "".
    ''' </summary>
    Public Function LeggiStringa(ByRef Valore As DAO.Field) As String
        Dim trmp As Object = Valore.Value

        If IsDBNull(trmp) Then
            LeggiStringa = ""
        Else
            LeggiStringa = CStr(trmp).Trim()
        End If
    End Function

    Public Function NumeroSQL(ByRef Valore) As String
        NumeroSQL = VB6.Format(Valore)
    End Function

    ''' <summary>
    ''' Builds the retry prompt from the current Err, every entry of the engine's Errors collection
    ''' whose description differs from the VB error text, and the SQL. It must be called while Err
    ''' still holds the failure, before any On Error statement resets it.
    ''' </summary>
    Private Function PreparaDescrizioneErrore(ByRef ComandoSQL As String) As String
        Dim Elem As DAO.Error
        Dim MsgErr As String

        MsgErr = "Errore: " & Err().Number & " - " & ErrorToString(Err().Number) & vbLf
        For Each Elem In DAODBEngine_definst.Errors
            If Elem.Description <> ErrorToString(Err().Number) Then
                MsgErr = MsgErr & vbLf & Elem.Description
            End If
        Next

        If ComandoSQL <> "" Then
            MsgErr = MsgErr & vbLf & vbLf & "Comando SQL: " & vbLf & vbLf & ComandoSQL & vbLf & vbLf
        End If

        PreparaDescrizioneErrore = MsgErr

    End Function

    ''' <summary>
    ''' Op 1 empties WRK_QUANTITA. Op 2 adds the given initial, load and unload quantities to the
    ''' row for (UL, RIF), creating it with zeros first, and recomputes QTA_FINALE. Any other Op
    ''' does nothing. Errors show a message that includes Op and are not raised.
    ''' </summary>
    Public Sub MemorizzaInWrkQuantita(ByRef Op As Short, ByRef UL As Integer, ByRef RIF As Integer, ByRef QTA_I As Decimal, ByRef QTA_C As Decimal, ByRef QTA_S As Decimal)
        Dim RsLavoro As DAO.Recordset
        Dim ComandoSQL As String

        On Error GoTo LocalError
        Select Case Op

            Case Is = 1
                ComandoSQL = "DELETE * FROM WRK_QUANTITA"
                Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)
            Case Is = 2
                ComandoSQL = "SELECT * FROM WRK_QUANTITA WHERE UNITA_LOCALE = " & UL & " AND RIFIUTO = " & RIF
                ' The type needed for AddNew and Edit on a query result.
                RsLavoro = VariabiliCostanti.FunzioniDatabase.EseguiQuery(ComandoSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

                ' No row means a new pair. AddNew starts every quantity at 0, so the additions
                ' below behave the same for new and existing rows.
                If RsLavoro.EOF = True Then
                    RsLavoro.AddNew()
                    RsLavoro.Fields("UNITA_LOCALE").Value = UL
                    RsLavoro.Fields("Rifiuto").Value = RIF
                    RsLavoro.Fields("QTA_INIZIALE").Value = 0
                    RsLavoro.Fields("QTA_CARICO").Value = 0
                    RsLavoro.Fields("QTA_SCARICO").Value = 0
                    RsLavoro.Fields("QTA_RECUP").Value = 0
                    RsLavoro.Fields("QTA_NONCER").Value = 0
                    RsLavoro.Fields("QTA_RECUP_DaMovimento").Value = 0
                    RsLavoro.Fields("QTA_NONCER_DaMovimento").Value = 0
                    RsLavoro.Fields("QTA_FINALE").Value = 0
                    RsLavoro.Fields("QTA_Produzione").Value = 0
                    RsLavoro.Fields("QTA_Trattamento").Value = 0
                Else
                    RsLavoro.Edit()

                End If

                ' Quantities accumulate: two calls with QTA_I 10 leave QTA_INIZIALE at 20.
                RsLavoro.Fields("QTA_INIZIALE").Value = RsLavoro.Fields("QTA_INIZIALE").Value + QTA_I
                RsLavoro.Fields("QTA_CARICO").Value = RsLavoro.Fields("QTA_CARICO").Value + QTA_C
                RsLavoro.Fields("QTA_SCARICO").Value = RsLavoro.Fields("QTA_SCARICO").Value + QTA_S
                ' QTA_FINALE = (initial + load + QTA_Produzione) − (unload + QTA_RECUP +
                ' QTA_NONCER + (QTA_Trattamento − both _DaMovimento columns)). Production and
                ' treatment are not changed here, but their stored values still count. Example for
                ' a new row with I 100, C 20, S 30: (100 + 20 + 0) − (30 + 0 + 0 + (0 − 0)) = 90.
                ' RicalcolaGiacenzeMovMag later recomputes this column without the _DaMovimento
                ' term.
                RsLavoro.Fields("QTA_FINALE").Value = (RsLavoro.Fields("QTA_INIZIALE").Value + RsLavoro.Fields("QTA_CARICO").Value + RsLavoro.Fields("QTA_Produzione").Value) - (RsLavoro.Fields("QTA_SCARICO").Value + RsLavoro.Fields("QTA_RECUP").Value + RsLavoro.Fields("QTA_NONCER").Value + (RsLavoro.Fields("QTA_Trattamento").Value - (RsLavoro.Fields("QTA_RECUP_DaMovimento").Value + RsLavoro.Fields("QTA_NONCER_DaMovimento").Value)))

                RsLavoro.Update()

                RsLavoro.Close()

        End Select

        Exit Sub

LocalError:
        MsgBox("Errore durante l'aggiornamento dati in tabelle di lavoro (" & Op & ")" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabelle Lavoro")

    End Sub

    ''' <summary>
    ''' Same as MemorizzaInWrkQuantita, but also adds QTA_P to QTA_Produzione and QTA_T to
    ''' QTA_Trattamento before QTA_FINALE is recomputed.
    ''' </summary>
    Public Sub MemorizzaInWrkQuantitaConDettaglio(ByRef Op As Short, ByRef UL As Integer, ByRef RIF As Integer, ByRef QTA_I As Decimal, ByRef QTA_C As Decimal, ByRef QTA_S As Decimal, ByRef QTA_P As Decimal, ByRef QTA_T As Decimal)
        Dim RsLavoro As DAO.Recordset
        Dim ComandoSQL As String

        On Error GoTo LocalError
        Select Case Op

            Case Is = 1
                ComandoSQL = "DELETE * FROM WRK_QUANTITA"
                Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

            Case Is = 2
                ComandoSQL = "SELECT * FROM WRK_QUANTITA  WHERE UNITA_LOCALE = " & UL & " AND RIFIUTO = " & RIF
                RsLavoro = VariabiliCostanti.FunzioniDatabase.EseguiQuery(ComandoSQL, DAO.RecordsetTypeEnum.dbOpenDynaset)

                If RsLavoro.EOF = True Then
                    RsLavoro.AddNew()
                    RsLavoro.Fields("UNITA_LOCALE").Value = UL
                    RsLavoro.Fields("Rifiuto").Value = RIF
                    RsLavoro.Fields("QTA_INIZIALE").Value = 0
                    RsLavoro.Fields("QTA_CARICO").Value = 0
                    RsLavoro.Fields("QTA_SCARICO").Value = 0
                    RsLavoro.Fields("QTA_RECUP").Value = 0
                    RsLavoro.Fields("QTA_NONCER").Value = 0
                    RsLavoro.Fields("QTA_FINALE").Value = 0
                    RsLavoro.Fields("QTA_RECUP_DaMovimento").Value = 0
                    RsLavoro.Fields("QTA_NONCER_DaMovimento").Value = 0
                    RsLavoro.Fields("QTA_Produzione").Value = 0
                    RsLavoro.Fields("QTA_Trattamento").Value = 0
                Else
                    RsLavoro.Edit()

                End If


                RsLavoro.Fields("QTA_INIZIALE").Value = RsLavoro.Fields("QTA_INIZIALE").Value + QTA_I
                RsLavoro.Fields("QTA_CARICO").Value = RsLavoro.Fields("QTA_CARICO").Value + QTA_C
                RsLavoro.Fields("QTA_SCARICO").Value = RsLavoro.Fields("QTA_SCARICO").Value + QTA_S
                RsLavoro.Fields("QTA_Produzione").Value = RsLavoro.Fields("QTA_Produzione").Value + QTA_P
                RsLavoro.Fields("QTA_Trattamento").Value = RsLavoro.Fields("QTA_Trattamento").Value + QTA_T
                ' Example: a row holding QTA_RECUP_DaMovimento 5 and otherwise zeros, given I 100,
                ' C 20, P 10, S 30, T 15, ends with (100 + 20 + 10) − (30 + 0 + 0 + (15 − 5)) =
                ' 130 − 40 = 90.
                RsLavoro.Fields("QTA_FINALE").Value = (RsLavoro.Fields("QTA_INIZIALE").Value + RsLavoro.Fields("QTA_CARICO").Value + RsLavoro.Fields("QTA_Produzione").Value) - (RsLavoro.Fields("QTA_SCARICO").Value + RsLavoro.Fields("QTA_RECUP").Value + RsLavoro.Fields("QTA_NONCER").Value + (RsLavoro.Fields("QTA_Trattamento").Value - (RsLavoro.Fields("QTA_RECUP_DaMovimento").Value + RsLavoro.Fields("QTA_NONCER_DaMovimento").Value)))
                RsLavoro.Update()

                RsLavoro.Close()

        End Select


        Exit Sub

LocalError:
        MsgBox("Errore durante l'aggiornamento dati in tabelle di lavoro (" & Op & ")" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabelle Lavoro")

    End Sub

    ''' <summary>
    ''' Opens the file into Db with the password connect string and returns True. If the open fails
    ''' and BloccoDatabaseCorrotto is True, it only reports the file as damaged and returns False.
    ''' If BloccoDatabaseCorrotto is False, the file is deleted, an empty Jet 3.0 database is
    ''' created in its place and opened without a password, and the caller gets True with an empty
    ''' database.
    ''' </summary>
    Public Function ApriDatabase(ByRef NomeDatabase As String, ByRef BloccoDatabaseCorrotto As Boolean) As Boolean
        Dim TempPassword As String

        m_NomeDatabase = NomeDatabase

        ' An empty name is rejected before any open is tried, although m_NomeDatabase has already
        ' been set to that empty value.
        If m_NomeDatabase = "" Then
            MsgBox("Non è stato indicato il nome del database che si desidera aprire !", MsgBoxStyle.Exclamation, "Apertura Database")
            Return False
        End If

        On Error GoTo LocalError

        m_NomeDatabase = Replace(m_NomeDatabase, "\\", "\")

        TempPassword = "<DB_PASSWORD>"

        ' Resume Next replaces LocalError here, so a failed open can be checked through Err
        ' instead of jumping away.
        On Error Resume Next
        Db = DAODBEngine_definst.OpenDatabase(m_NomeDatabase, False, False, ";PWD=" & TempPassword)


        If Err().Number <> 0 Then
            If BloccoDatabaseCorrotto = True Then
                MsgBox("Il database " & m_NomeDatabase & " risulta essere rovinato e non più utilizzabile !", MsgBoxStyle.Exclamation, "Apertura Database")
                Return False

            Else
                MsgBox("L'area di lavoro " & m_NomeDatabase & " risulta essere rovinata e non più utilizzabile, verrà ricreata una nuova area di lavoro !", MsgBoxStyle.Exclamation, "Apertura Database")

                ' Kill runs under Resume Next, so a failed delete falls through to CreateDatabase,
                ' which cannot create over an existing file; its error then ends the method with
                ' False.
                Kill(m_NomeDatabase)

                On Error GoTo 0

                On Error Resume Next
                Db = DAODBEngine_definst.CreateDatabase(m_NomeDatabase, ";LANGID=0x0409;CP=1252;COUNTRY=0", DAO.DatabaseTypeEnum.dbVersion30)

                If Err().Number <> 0 Then
                    Beep()
                    MsgBox("Errore durante la creazione del nuovo database !", MsgBoxStyle.Critical, "Creazione Nuovo Database")
                    Return False
                End If
                Db.Close()
                Db = DAODBEngine_definst.OpenDatabase(m_NomeDatabase)
            End If
        End If

        On Error GoTo 0
        ApriDatabase = True

UscitaApriDatabase:
        Exit Function

LocalError:
        MsgBox("Errore nr " & Err().Number & vbNewLine & Err().Description)
        ' LocalError reports the error and resumes at the exit label, leaving the result False.
        Resume UscitaApriDatabase


    End Function

    ''' <summary>
    ''' Flushes the engine cache, closes Db, and reopens the same file with BloccoDatabaseCorrotto
    ''' True, so a failed reopen only reports the damage and never deletes or recreates the file. A
    ''' close that fails with the tested COM code, or with a non-COM exception, just drops the old
    ''' Db. Any other COM error is logged and re-raised before the reopen.
    ''' </summary>
    Public Function EnsureDatabase() As Boolean
        Try
            DAODBEngine_definst.Idle(DAO.IdleEnum.dbRefreshCache)
            Db.Close()
        Catch ex As Runtime.InteropServices.COMException
            If ex.ErrorCode = -2146824868 Then
                'errore normale
                Db = Nothing
            Else
                dv.Log.Logger.WriteLog(ex)
                Throw ex
            End If
        Catch ex As Exception
            dv.Log.Logger.WriteLog(ex)
            Db = Nothing
        End Try
        ApriDatabase(m_NomeDatabase, True)

    End Function

    Public Function ChiudiDatabase() As Boolean
        Db.Close()

    End Function

    ''' <summary>
    ''' Closes Db with every error ignored, including the case where Db was never opened.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        On Error Resume Next
        Db.Close()

    End Sub

    ''' <summary>
    ''' Fills PESO_VERIFICA_DESTINO on the rows of movements in year Anno where idUL is the
    ''' Detentore, Trasportatore, Destinatario or Intermediario, skipping TIPO_MOVIMENTO 0 and 5 and
    ''' rows with FormularioAnnullato set. Only rows with no weight, or a weight of 0 or less, are
    ''' changed, so weights already entered survive a rerun.
    ''' </summary>
    Public Sub AggiornaPesoDestino(ByRef idUL As Short, ByRef Anno As String)
        Dim ComandoSQL As String

        On Error GoTo LocalError

        ComandoSQL = "UPDATE (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) "
        ComandoSQL = ComandoSQL & "INNER JOIN RIFIUTI ON RIGHE_MOVIMENTI.RIFIUTO = RIFIUTI.RIFERIMENTO "
        ' Unit 1 copies QUANTITA, unit 2 multiplies it by 1000, and any other unit takes
        ' QUANTITA_1. Example: UNITA_MISURA 2 with QUANTITA 1.5 gives 1500.
        ComandoSQL = ComandoSQL & "SET RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO = IIF(RIFIUTI.UNITA_MISURA = 1, RIGHE_MOVIMENTI.QUANTITA , "
        ComandoSQL = ComandoSQL & "    IIF(RIFIUTI.UNITA_MISURA = 2, RIGHE_MOVIMENTI.QUANTITA * 1000 , RIGHE_MOVIMENTI.QUANTITA_1)) "
        ComandoSQL = ComandoSQL & "WHERE (PESO_VERIFICA_DESTINO IS NULL "
        ComandoSQL = ComandoSQL & "OR    PESO_VERIFICA_DESTINO <= 0) "
        ComandoSQL = ComandoSQL & "AND   TIPO_MOVIMENTO NOT IN (0,5) "
        ' The year test uses YEAR(DATA_MOVIMENTO), not the ANNO column, and Val(Anno) turns the
        ' text into a number.
        ComandoSQL = ComandoSQL & "AND   YEAR([DATA_MOVIMENTO]) = " & Val(Anno) & " "
        ComandoSQL = ComandoSQL & "AND   ((TESTATA_MOVIMENTI.Detentore = " & idUL & ") "
        ComandoSQL = ComandoSQL & "OR    (TESTATA_MOVIMENTI.Trasportatore = " & idUL & ") "
        ComandoSQL = ComandoSQL & "OR    (TESTATA_MOVIMENTI.Destinatario = " & idUL & ") "
        ComandoSQL = ComandoSQL & "OR    (TESTATA_MOVIMENTI.Intermediario = " & idUL & "))"
        ComandoSQL = ComandoSQL & " AND RIGHE_MOVIMENTI.FormularioAnnullato=0 "
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Exit Sub

LocalError:
        MsgBox("Errore durante l'aggiornamento automatico del 'Peso verificato a destino'" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Peso Destino")

    End Sub

    ''' <summary>
    ''' Sets ST_REG to True (-1) on every company that has at least one site with NUMERO_REGISTRO
    ''' above 0. It never clears the flag, so companies without such a site keep their current
    ''' value.
    ''' </summary>
    Public Sub AggiornaFlagStRegistro()


        Dim ComandoSQL As String

        On Error GoTo LocalError

        ComandoSQL = "UPDATE (AZIENDE INNER JOIN UNITA_LOCALI ON AZIENDE.AZIENDA = UNITA_LOCALI.AZIENDA) "
        ComandoSQL = ComandoSQL & "SET AZIENDE.ST_REG = -1 "
        ComandoSQL = ComandoSQL & "WHERE UNITA_LOCALI.NUMERO_REGISTRO > 0"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Exit Sub

LocalError:
        MsgBox("Errore durante l'aggiornamento automatico del 'Flag Stampa Registro'" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Flag Stampa Registro")

    End Sub

    ''' <summary>
    ''' Stamps every ESISTENZE_INIZIALI row with the year of the earliest movement, or the current
    ''' year when there is none. It first drops the old primary key so AggiornaVersione3 can rebuild
    ''' it with ANNO. Any failing step, including a missing PrimaryKey index, shows its own message
    ''' and returns False.
    ''' </summary>
    Public Function AggiornaTabellaEsistenzeIniziali() As Boolean

        'Aggiornamento della tabella esistenze iniziali

        'Imposta l'anno della data di movimento minore, se non si trova nessun movimento imposta l'anno corrente
        Dim minDatamov As String = Year(Now)
        Dim Rst As DAO.Recordset
        Dim StrSQL As String

        On Error GoTo LocalError


        StrSQL = "SELECT MIN(DATA_MOVIMENTO) AS MIN_DATA FROM TESTATA_MOVIMENTI"
        Rst = VariabiliCostanti.FunzioniDatabase.EseguiQuery(StrSQL, 0)
        If Not (Rst.EOF) Then
            ' null2String turns a Null minimum into an empty string, which keeps the current-year
            ' default; otherwise Year takes the year out of the date text.
            If VariabiliCostanti.FunzioniArchivi.null2String(Rst.Fields("MIN_DATA")) <> "" Then
                minDatamov = VariabiliCostanti.FunzioniArchivi.null2String(Rst.Fields("MIN_DATA"))
                minDatamov = Year(minDatamov)
            End If
        End If
        Rst.Close()

        StrSQL = "DROP INDEX PrimaryKey ON ESISTENZE_INIZIALI "
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        StrSQL = "UPDATE ESISTENZE_INIZIALI "
        StrSQL = StrSQL & "SET ANNO = " & minDatamov
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella esistenze iniziali" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Esistenze Iniziali")
        Return False

    End Function

    ''' <summary>
    ''' Empties PROVINCIE and refills it with SELECT * from the table of the same name in the
    ''' bundled database in the application folder. If the insert fails after the delete, the table
    ''' is left empty at this point, and the False result sends AggiornaVersione4 to its rollback
    ''' path.
    ''' </summary>
    Public Function AggiornaTabellaProvincie() As Boolean

        'Aggiornamento della tabella provincie

        Dim strSQL As String


        On Error GoTo LocalError

        strSQL = "DELETE FROM PROVINCIE"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "INSERT INTO PROVINCIE SELECT * FROM PROVINCIE IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella provincie" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Provincie")
        Return False

    End Function


    ''' <summary>
    ''' Drops the RiferimentoMovimento index and sets ANNO to the last four characters of
    ''' DATA_MOVIMENTO's text form. The result is a year only when that text ends in a four-digit
    ''' year. AggiornaVersione3 then recreates the index with ANNO first.
    ''' </summary>
    Public Function AggiornaTabellaRegistri() As Boolean

        'Aggiornamento della tabella registri

        'Imposta il campo anno uguale all'anno della data del movimento
        Dim StrSQL As String


        On Error GoTo LocalError

        StrSQL = "DROP INDEX RiferimentoMovimento ON REGISTRI "
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)


        StrSQL = "UPDATE REGISTRI "
        StrSQL = StrSQL & "SET ANNO = RIGHT(DATA_MOVIMENTO, 4)"
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella registri" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Registri")
        Return False

    End Function


    ''' <summary>
    ''' Drops both keys that AggiornaVersione3 recreates with ANNO, then fills ANNO from the last
    ''' four characters of DATA_MOVIMENTO's text form, which gives a year only when that text ends
    ''' in four year digits.
    ''' </summary>
    Public Function AggiornaTabellaTestataMovimenti() As Boolean

        'Aggiornamento della tabella testata movimenti

        'Imposta il campo anno uguale all'anno della data del movimento
        Dim StrSQL As String


        On Error GoTo LocalError

        StrSQL = "DROP INDEX PrimaryKey ON TESTATA_MOVIMENTI "
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        StrSQL = "DROP INDEX RiferimentoTipologia ON TESTATA_MOVIMENTI "
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        StrSQL = "UPDATE TESTATA_MOVIMENTI "
        StrSQL = StrSQL & "SET ANNO = RIGHT(DATA_MOVIMENTO, 4)"
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella testata dei movimenti" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Testata Movimenti")
        Return False

    End Function

    ''' <summary>
    ''' Drops RIGHE_MOVIMENTI's primary key and copies each header's ANNO onto its rows by joining
    ''' on NUMERO_MOVIMENTO. Rows whose movement number has no header keep a Null ANNO.
    ''' </summary>
    Public Function AggiornaTabellaRigheMovimenti() As Boolean

        'Aggiornamento della tabella righe movimenti

        'Imposta il campo anno uguale all'anno della testata del movimento
        Dim StrSQL As String


        On Error GoTo LocalError

        StrSQL = "DROP INDEX PrimaryKey ON RIGHE_MOVIMENTI "
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        StrSQL = "UPDATE (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) "
        StrSQL = StrSQL & "SET RIGHE_MOVIMENTI.ANNO = TESTATA_MOVIMENTI.ANNO"
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella righe movimenti" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Righe Movimenti")
        Return False

    End Function

    ''' <summary>
    ''' Replaces every CLASSIFICAZIONE_RIFIUTI row with the NUOVI_CODICI_CER table from the bundled
    ''' database, using the same delete-then-insert pattern and failure behaviour as
    ''' AggiornaTabellaProvincie.
    ''' </summary>
    Public Function AggiornaTabellaClassificazione_Rifiuti() As Boolean

        'Aggiornamento della tabella classificazione rifiuti
        Dim strSQL As String

        On Error GoTo LocalError

        strSQL = "DELETE FROM CLASSIFICAZIONE_RIFIUTI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "INSERT INTO CLASSIFICAZIONE_RIFIUTI SELECT * FROM NUOVI_CODICI_CER IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella classificazione rifiuti" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Classificazione Rifiuti")
        Return False

    End Function

    ''' <summary>
    ''' Replaces every COMUNI row with the COMUNI table from the bundled database. It is the same
    ''' delete-then-insert pattern, so a failed insert leaves the table empty until the caller rolls
    ''' back.
    ''' </summary>
    Public Function AggiornaTabellaComuni() As Boolean

        'Aggiornamento della tabella comuni
        Dim strSQL As String

        On Error GoTo LocalError

        strSQL = "DELETE FROM COMUNI"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        strSQL = "INSERT INTO COMUNI SELECT * FROM COMUNI IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(strSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True


LocalError:
        MsgBox("Errore durante l'aggiornamento della tabella comuni" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Aggiorna Tabella Comuni")
        Return False

    End Function

    ''' <summary>
    ''' Creates the two history tables as full copies of the current movement tables, then removes
    ''' the competence year from the copies and every other year from the current tables. Rows of
    ''' the competence year end up only in the current tables, and rows of other years, apart from
    ''' NUMERO_MOVIMENTO -1, only in history. The year comes from ANNO_COMP, or the current year
    ''' when that parameter is empty.
    ''' </summary>
    Function CreaTabelleStorici() As Boolean
        Dim StrSQL As String
        Dim AnnoComp As String


        On Error GoTo LocalError

        'a. Spostamento dei movimenti degli anni precedenti a quello corrente in tabelle storico

        'Verifico se esiste il parametro dell'anno corrente...
        AnnoComp = VariabiliCostanti.FunzioniParametri.LeggiParametro("ANNO_COMP")


        If AnnoComp = "" Then
            AnnoComp = Year(Now)
        End If

        '...creo le tabelle storico...
        StrSQL = "SELECT * INTO TESTATA_MOVIMENTI_STORICO FROM TESTATA_MOVIMENTI WHERE NUMERO_MOVIMENTO <> -1"
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)
        StrSQL = "SELECT * INTO RIGHE_MOVIMENTI_STORICO FROM RIGHE_MOVIMENTI WHERE NUMERO_MOVIMENTO <> -1"
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '...svuoto il contenuto...
        StrSQL = "DELETE * FROM TESTATA_MOVIMENTI_STORICO WHERE ANNO = " & AnnoComp
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)
        StrSQL = "DELETE * FROM RIGHE_MOVIMENTI_STORICO WHERE ANNO = " & AnnoComp
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '...e mantengo l'anno corrente nelle una tabelle "correnti" (TESTATA_MOVIMENTI e RIGHE_MOVIMENTI).
        StrSQL = "DELETE * FROM TESTATA_MOVIMENTI WHERE ANNO <> " & AnnoComp
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)
        StrSQL = "DELETE * FROM RIGHE_MOVIMENTI WHERE ANNO <> " & AnnoComp
        Db.Execute(StrSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Return True

        'Logica: 
        'a. Sposterò su tabelle storico i movimenti degli anni precedenti a quello corrente (anche come garanzia di backup e coerenza dei dati).
        '
        'b. Quando si deve avviare un nuovo anno, si copia (e si CANCELLA dalla tabella corrente) 
        'con Append Query la tabella storico dell'anno corrente in quella corrente.
        'Si aggiornano tutti gli anni a quello nuovo, si compattano e si ricopia il tutto su tabelle storico.
        'Nella tabella corrente rimangono solo gli ultimi movimenti.

LocalError:
        MsgBox("Errore durante la creazione delle tabelle storico movimenti" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Crea Tabelle Storico Movimenti")
        Return False
    End Function

    ''' <summary>
    ''' Creates WRK_QUANTITA with UNITA_LOCALE, RIFIUTO and QTA_ columns and a primary key on
    ''' (UNITA_LOCALE, RIFIUTO); that index name is the one RicalcolaGiacenzeMovMag selects before
    ''' Seek. Append fails if the table already exists, and the method then returns False after its
    ''' message.
    ''' </summary>
    Public Function CreaTabelleDiLavoro() As Boolean
        Dim Dati As DAO.TableDef = New DAO.TableDefClass()
        Dim Campi As DAO.Field = New DAO.FieldClass()
        Dim Indici As DAO.Index = New DAO.IndexClass()

        On Error GoTo LocalError
        '***** Creazione Tabella WRK_QUANTITA ***
        Dati = New DAO.TableDefClass()
        Dati.Name = "WRK_QUANTITA"
        'Descrizione del Record
        Campi = New DAO.FieldClass()
        Campi.Name = "UNITA_LOCALE" : Campi.Type = DAO.DataTypeEnum.dbInteger : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "RIFIUTO" : Campi.Type = DAO.DataTypeEnum.dbInteger : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_INIZIALE" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_CARICO" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_SCARICO" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_FINALE" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_RECUP" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Campi = New DAO.FieldClass()
        Campi.Name = "QTA_NONCER" : Campi.Type = DAO.DataTypeEnum.dbDouble : Dati.Fields.Append(Campi)
        Indici = New DAO.IndexClass()
        Indici.Name = "PrimaryKey"
        Indici.Fields = "+UNITA_LOCALE;+RIFIUTO"
        Indici.Primary = True
        Indici.Unique = True
        Dati.Indexes.Append(Indici)
        'Creazione della tabella in chiusura
        Db.TableDefs.Append(Dati)

        Return True

LocalError:
        MsgBox("Errore durante la creazione delle tabelle di lavoro" & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Crea Tabelle Lavoro")
        Return False
    End Function

    ''' <summary>
    ''' Sets NUMERO_REGISTRO to 0 on every site. Errors are shown and not raised, so callers cannot
    ''' tell whether the reset happened.
    ''' </summary>
    Public Sub AzzeraNumeroRegistri()
        Dim ComandoSQL As String

        On Error GoTo LocalError

        ComandoSQL = "UPDATE UNITA_LOCALI "
        ComandoSQL = ComandoSQL & "SET NUMERO_REGISTRO = 0"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        Exit Sub


LocalError:
        MsgBox("Errore durante l'azzeramento del numero progressivo registro carico/scarico." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Azzera Progressivi Registro")

    End Sub


    ''' <summary>
    ''' Deletes one AGENDA entry in its own transaction. On error it rolls back, shows the message,
    ''' and returns False, the value set before the transaction began.
    ''' </summary>
    Public Function EliminaCalendario(ByRef Id_Agenda As Short) As Boolean
        Dim ComandoSQL As String

        On Error GoTo LocalError

        EliminaCalendario = False

        InizioTransazione()

        'Cancella attività in agenda
        ComandoSQL = "DELETE * FROM AGENDA WHERE ID_AGENDA = " & Id_Agenda
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione dell'attività." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Attività")

        Return EliminaCalendario
    End Function

    ''' <summary>
    ''' Deletes one MATERIALI row in its own transaction. A failure rolls back, is reported, and
    ''' returns False.
    ''' </summary>
    Public Function EliminaAnagMateriale(ByRef Id_Materiale As Short) As Boolean
        Dim ComandoSQL As String

        On Error GoTo LocalError

        EliminaAnagMateriale = False

        InizioTransazione()

        'Cancella anagrafica materiale
        ComandoSQL = "DELETE * FROM MATERIALI WHERE Id_Materiale = " & Id_Materiale
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione dell'anagrafica materiali." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Materiale")

        Return EliminaAnagMateriale
    End Function

    ''' <summary>
    ''' Deletes a contract's CONTRATTI_D rows, its CONTRATTI_T header and its ScadenzarioRitiri rows
    ''' in one transaction, so a failure in any statement rolls back the ones before it.
    ''' </summary>
    Public Function EliminaContratto(ByRef Id_Contratto As Short) As Boolean
        Dim ComandoSQL As String

        On Error GoTo LocalError

        EliminaContratto = False

        InizioTransazione()

        'Cancello i contratti
        ComandoSQL = "DELETE * FROM CONTRATTI_D WHERE ID_Contratto = " & Id_Contratto
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        ComandoSQL = "DELETE * FROM CONTRATTI_T WHERE ID_Contratto = " & Id_Contratto
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        ComandoSQL = "DELETE * FROM ScadenzarioRitiri WHERE ID_Contratto = " & Id_Contratto
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione del contratto." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Contratto")

        Return EliminaContratto
    End Function

    ''' <summary>
    ''' Reopens the database through EnsureDatabase before beginning the transaction, then deletes
    ''' the offer's detail and header rows. Any failure, including one raised by the reopen, goes to
    ''' the rollback path and returns False.
    ''' </summary>
    Public Function EliminaOfferta(ByRef Id_Contratto As Short) As Boolean
        Dim ComandoSQL As String

        On Error GoTo LocalError

        EnsureDatabase()

        InizioTransazione()

        'Cancello le offerte
        ComandoSQL = "DELETE * FROM OFFERTE_D WHERE ID_Contratto = " & Id_Contratto
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        ComandoSQL = "DELETE * FROM OFFERTE_T WHERE ID_Contratto = " & Id_Contratto
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione del contratto." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Contratto")


        Return False

    End Function

    ''' <summary>
    ''' Deletes a warehouse movement of the competence year. If its header has a parent movement the
    ''' user must confirm first, and declining returns False without opening a transaction. The
    ''' transaction then covers EOWHelper.DeleteMovimentoCernita and the detail and header deletes.
    ''' </summary>
    Public Function EliminaMovMagazzino(ByRef ID_Magazzino As Short) As Boolean

        On Error GoTo LocalError
        EliminaMovMagazzino = False

        Dim Sql As String = "SELECT count(*) AS C FROM MAGAZZINO_T WHERE ID_Magazzino = " & ID_Magazzino & " AND ANNO = " & GetAnnoCompetenza() & " AND ID_MovimentoPadre IS NOT NULL "
        ' COUNT always returns a row with a number, so ExecuteScalar yields a numeric string here
        ' and Int32.Parse never receives Nothing.
        Dim Res As Integer = Int32.Parse(ExecuteScalar(Sql))
        If Res > 0 Then
            If MsgBox("Record associato a un movimento, confermi l'eliminazione?", MsgBoxStyle.YesNo, "Record associato a un movimento") = vbNo Then
                Return False
            End If
        End If

        InizioTransazione()
        Dim Helper As New EOWHelper
        Helper.DeleteMovimentoCernita(ID_Magazzino)
        Sql = "DELETE * FROM MAGAZZINO_D WHERE ID_Magazzino = " & ID_Magazzino & " AND ANNO = " & GetAnnoCompetenza() & " "
        Db.Execute(Sql, DAO.RecordsetOptionEnum.dbSeeChanges)

        'Cancella movimento magazzino
        Sql = "DELETE * FROM MAGAZZINO_T WHERE ID_Magazzino = " & ID_Magazzino & " AND ANNO = " & GetAnnoCompetenza() & " "
        Db.Execute(Sql, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione del movimento di magazzino." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Movimenti Magazzino")

        Return EliminaMovMagazzino
    End Function

    ''' <summary>
    ''' Deletes one ATTREZZATURE row in its own transaction. A failure rolls back, is reported, and
    ''' returns False.
    ''' </summary>
    Public Function EliminaAttrezzatura(ByRef Id_Attrezzatura As Short) As Boolean
        Dim ComandoSQL As String

        On Error GoTo LocalError

        EliminaAttrezzatura = False

        InizioTransazione()

        ComandoSQL = "DELETE * FROM ATTREZZATURE WHERE ID_Attrezzatura = " & Id_Attrezzatura
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        FineTransazione()

        Return True

LocalError:
        GestioneErrore()

        MsgBox("Errore durante la cancellazione dell'attrezzatura." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Cancella Attrezzatura")

        Return EliminaAttrezzatura
    End Function

    ''' <summary>
    ''' Copies a set of tables, structure and rows, from the bundled database with SELECT INTO, adds
    ''' their indexes, and saves the StatisticaContratti query. Any failure, including a table that
    ''' already exists, shows one message and returns False.
    ''' </summary>
    Public Function CreaTabelleNuove() As Boolean
        Dim MyTableDef As DAO.TableDef = New DAO.TableDefClass()
        Dim CmpIndex As DAO.Index = New DAO.IndexClass()
        Dim MyQueryDef As DAO.QueryDef = New DAO.QueryDefClass()


        On Error GoTo LocalError

        '***** Creazione Tabella CODICI BASILEA TEMPORANEO******

        'Creazione dell'archivio Codici Basilea
        Dim ComandoSQL As String
        ComandoSQL = "SELECT * INTO BASILEA FROM BASILEA IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella BASILEA *****
        Db.TableDefs.Refresh()
        ' The Refresh just before this is needed after each SELECT INTO: the table was created
        ' through SQL, and the cached TableDefs collection would not list it otherwise.
        MyTableDef = Db.TableDefs("BASILEA")
        'Indice Primario Chiave Stringa Codice Basilea
        CmpIndex = New DAO.IndexClass()
        ' Indexes are appended after the copy because SELECT INTO copies columns and rows but no
        ' keys.
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+BasCod" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        '***** Crezione Tabella CEE TEMPORANEO******

        'Creazione dell'Archivio CEE
        ComandoSQL = "SELECT * INTO CEE FROM CEE IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)


        '***** Creazione Indici del la tabella CEE *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("CEE")
        'Indice Primario Chiave Stringa Codice CEE
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+CeeCod" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        '***** Crezione Tabella Nazioni TEMPORANEO******

        'Creazione dell'Archivio Nazioni
        ComandoSQL = "SELECT * INTO NAZIONI FROM NAZIONI IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)


        '***** Creazione Indici del la tabella NAZIONI *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("NAZIONI")
        'Indice Primario Chiave Stringa Codice NAZIONI
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+NazID" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Testata Contratti

        ComandoSQL = "SELECT * INTO CONTRATTI_T FROM CONTRATTI_T IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella CONTRATTI_T *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("CONTRATTI_T")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_Contratto" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Unita_Locale" : CmpIndex.Fields = "+ID_Unita_Locale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Dettagli Contraatti

        ComandoSQL = "SELECT * INTO CONTRATTI_D FROM CONTRATTI_D IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella CONTRATTI_D *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("CONTRATTI_D")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_Dettaglio" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        ' Contratto is unique on (ID_Contratto, Riga), so a contract cannot have two detail rows
        ' with the same Riga.
        CmpIndex.Name = "Contratto" : CmpIndex.Fields = "+ID_Contratto;+Riga" : CmpIndex.Primary = False
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "Id_Rifiuto" : CmpIndex.Fields = "+Id_Rifiuto" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Dettagli Extra

        ComandoSQL = "SELECT * INTO RIGHE_MOVIMENTI_EXT FROM RIGHE_MOVIMENTI_EXT IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella RIGHE_MOVIMENTI_EXT *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("RIGHE_MOVIMENTI_EXT")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_RIGA_EXT" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "MOVIMENTO" : CmpIndex.Fields = "+NUMERO_MOVIMENTO;+NUMERO_RIGA" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Agenda

        ComandoSQL = "SELECT * INTO AGENDA FROM AGENDA IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella AGENDA *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("AGENDA")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_AGENDA" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)

        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_PADRE" : CmpIndex.Fields = "+ID_PADRE" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Unita_Locale" : CmpIndex.Fields = "+ID_Unita_Locale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Attrezzature
        ComandoSQL = "SELECT * INTO ATTREZZATURE FROM ATTREZZATURE IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella ATTREZZATURE *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("ATTREZZATURE")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_Attrezzatura" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "Attrezzatura" : CmpIndex.Fields = "+Cod_Attrezzatura" : CmpIndex.Primary = False
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Unita_Locale" : CmpIndex.Fields = "+ID_Unita_Locale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Tipi Attrezzature

        ComandoSQL = "SELECT * INTO TIPO_ATTREZZATURE FROM TIPO_ATTREZZATURE IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella TIPO_ATTREZZATURE *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("TIPO_ATTREZZATURE")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+Codice" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Movimenti attrezzatura

        ComandoSQL = "SELECT * INTO ATTREZZATURE_MOV FROM ATTREZZATURE_MOV IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella ATTREZZATURE_MOV *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("ATTREZZATURE_MOV")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+Id_Mov_Attrezzatura" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Attrezzatura" : CmpIndex.Fields = "+ID_Attrezzatura" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Unita_Locale" : CmpIndex.Fields = "+ID_Unita_Locale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Materiali

        ComandoSQL = "SELECT * INTO MATERIALI FROM MATERIALI IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella MATERIALI *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("MATERIALI")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+Id_Materiale" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Magazino Testata

        ComandoSQL = "SELECT * INTO MAGAZZINO_T FROM MAGAZZINO_T IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella MAGAZZINO_T *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("MAGAZZINO_T")
        CmpIndex = New DAO.IndexClass()
        ' MAGAZZINO_T is keyed on (ID_Magazzino, Anno), which is why the deletes in
        ' EliminaMovMagazzino filter on both columns.
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_Magazzino;+Anno" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "Id_Rifiuto" : CmpIndex.Fields = "+Id_Rifiuto" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "ID_Unita_Locale" : CmpIndex.Fields = "+ID_Unita_Locale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Magazzino Dettaglio

        ComandoSQL = "SELECT * INTO MAGAZZINO_D FROM MAGAZZINO_D IN '" & My.Application.Info.DirectoryPath & "\DB2009.MDB'"
        Db.Execute(ComandoSQL, DAO.RecordsetOptionEnum.dbSeeChanges)

        '***** Creazione Indici del la tabella MAGAZZINO_D *****
        Db.TableDefs.Refresh()
        MyTableDef = Db.TableDefs("MAGAZZINO_D")
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "PrimaryKey" : CmpIndex.Fields = "+ID_Magazzino;+Anno;+Riga" : CmpIndex.Primary = True
        CmpIndex.Unique = True : MyTableDef.Indexes.Append(CmpIndex)
        CmpIndex = New DAO.IndexClass()
        CmpIndex.Name = "Id_Materiale" : CmpIndex.Fields = "+Id_Materiale" : CmpIndex.Primary = False
        CmpIndex.Unique = False : MyTableDef.Indexes.Append(CmpIndex)
        MyTableDef = Nothing

        'Creazione delle Quary

        MyQueryDef = New DAO.QueryDefClass()
        MyQueryDef.Name = "StatisticaContratti"
        ' Links each contract to the movements whose DETENTORE is the contract's site and whose
        ' date falls between Data_Contratto and Data_Scadenza inclusive, with one row per movement
        ' line, ordered by site, date, movement and line number.
        MyQueryDef.SQL = "SELECT CONTRATTI_T.ID_Contratto, CONTRATTI_T.Cod_Contratto, CONTRATTI_T.Des_Contratto, CONTRATTI_T.ID_Unita_Locale, CONTRATTI_T.Data_Contratto, CONTRATTI_T.Data_Scadenza, CONTRATTI_T.Aliquota_IVA, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO FROM (CONTRATTI_T INNER JOIN TESTATA_MOVIMENTI ON CONTRATTI_T.ID_Unita_Locale = TESTATA_MOVIMENTI.DETENTORE) INNER JOIN RIGHE_MOVIMENTI ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO WHERE (((TESTATA_MOVIMENTI.DATA_MOVIMENTO) >= [CONTRATTI_T].[Data_Contratto] And (TESTATA_MOVIMENTI.DATA_MOVIMENTO) <= [CONTRATTI_T].[Data_Scadenza])) ORDER BY CONTRATTI_T.ID_Unita_Locale, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA;"

        ' Appending a QueryDef under a name that already exists raises, which also sends control
        ' to LocalError.
        Db.QueryDefs.Append(MyQueryDef)

        Return True


LocalError:
        MsgBox("Errore durante la creazione delle nuove tabelle." & vbNewLine & Err().Number & " " & Err().Description, MsgBoxStyle.OkOnly, "Creazione Nuove Tabelle")

        CreaTabelleNuove = False

    End Function

    ''' <summary>
    ''' Exposes the live Db. ApriDatabase and EnsureDatabase replace that object, so a reference
    ''' taken before either call points at the old, closed connection afterwards.
    ''' </summary>
    Public ReadOnly Property CurrentDB() As DAO.Database
        Get
            CurrentDB = Db
        End Get
    End Property

    Public Enum TipoAggiornamento As Integer
        Inserimento = 0
        Modifica = 1
        Cancellazione = 2
    End Enum
End Class
