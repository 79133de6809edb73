Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

''' <summary>
''' Each UpgradeToX step reads VERSIONEDB, runs only while the stored version is below its target,
''' applies its changes on FunzioniDatabase.CurrentDB between InizioTransazione and FineTransazione,
''' and writes the target version last. Errors are shown in a MessageBox and reported as False
''' instead of being thrown.
''' </summary>
Public Class dbUpgradeHelper

    Friend Shared Function GetCurrentDBVersion() As Version
        Dim dbVersion As Version
        Try
            dbVersion = New Version(VariabiliCostanti.FunzioniParametri.LeggiParametro("VERSIONEDB").ToString())
        Catch ex As ArgumentException
            dbVersion = New Version("1.0.0.0")
        End Try

        GetCurrentDBVersion = dbVersion
    End Function

    ''' <summary>
    ''' Compares only against the target, never against the previous step. The steps must therefore
    ''' run in ascending order. If a later step runs first, it writes its own version, and every
    ''' earlier step then finds nothing to do and skips its changes.
    ''' </summary>
    Friend Shared Function IsDbUpgradable(ByVal dbTargetVersion As Version) As Boolean
        Dim dbVersion As Version
        dbVersion = GetCurrentDBVersion()

        IsDbUpgradable = dbVersion.CompareTo(dbTargetVersion) < 0
    End Function

#Region "UpgradeTo220"
    Friend Shared Function UpgradeTo220() As Boolean
        Try

            If IsDbUpgradable(New Version(2, 2, 0, 0)) Then
                ' tDef is overwritten with the existing table definition below, so the New object
                ' here is never appended. Only nField is actually added to a table.
                Dim tDef As New DAO.TableDef
                Dim nField As New DAO.Field
                Dim nIndex As New DAO.Index

                Dim db As DAO.Database
                Dim exFlag As Boolean

                ' The transaction opens before CurrentDB is read. The matching FineTransazione
                ' comes only after the version write, and the outer catch calls
                ' RollbackTransazione for any error that escapes the inner handler.
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                ' This handle is owned by FunzioniDatabase and is shared with every other step, so
                ' it is never closed here.
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' Appending to an existing TableDef creates the column at once. A column that
                    ' already exists raises the code checked below and counts as done.
                    tDef = db.TableDefs("UNITA_LOCALI")

                    nField.Name = "IsCessata"
                    ' dbBoolean gives a Yes/No column. Name and Type are both set before Append,
                    ' which creates the column under that name on the table.
                    nField.Type = DAO.DataTypeEnum.dbBoolean

                    tDef.Fields.Append(nField)
                Catch ex As Exception
                    ' Only the code tagged as an existing field is accepted; any other error, or a
                    ' non-COM exception through the cast, goes to the outer catch.
                    Dim daoex As COMException = CType(ex, COMException)
                    ' COMException.ErrorCode exposes the HRESULT as a signed 32-bit Integer, which
                    ' is why the literal is negative and compared as Integer.
                    If daoex.ErrorCode = CInt(-2146825097) Then 'field esistente
                        exFlag = True
                    Else
                        ' Rethrown to the outer catch, which shows the message, rolls back and
                        ' returns False. The version write below is then skipped.
                        Throw ex
                    End If
                End Try

                ' Reached only after the column was appended or found to exist; any other error
                ' has already jumped to the outer catch.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.0.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo220 = True

            End If
        Catch ex As Exception
            ' The MessageBox is modal, so RollbackTransazione below runs only after the user
            ' closes the dialog. The stack trace shown starts at the rethrow, not at the original
            ' failure.
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo220 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function
#End Region

#Region "UpgradeTo222"
    ''' <summary>
    ''' Works on two databases. It adds an email column to the MUD database, adds MesiAttivita to
    ''' UNITA_LOCALI and AZIENDE and sets every company to 12, widens CODICE_ATTIVITA, and reloads
    ''' COMUNI and PROVINCIE from ISTAT.mdb before realigning the units. Like UpgradeTo220, it
    ''' returns the default False when the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo222() As Boolean
        Try

            If IsDbUpgradable(New Version(2, 2, 2, 0)) Then
                Dim tDef As New DAO.TableDef
                Dim nField As New DAO.Field

                Dim db As DAO.Database
                Dim exFlag As Boolean


                ' This first InizioTransazione/FineTransazione pair brackets only the MUD change,
                ' which is made through a handle from FunzioniDBMud, not through
                ' FunzioniDatabase.CurrentDB.
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                ' The email field goes into MUDRiassuntivo in mud.mdb, found in the
                ' DirectoryReports folder of the configuration, not in CurrentDB.
                VariabiliCostanti.FunzioniDBMud.ApriDatabase(VariabiliCostanti.FileConfigurazione.Leggi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, "DirectoryReports", "") & "\mud.mdb", False)
                ' db now refers to the MUD database opened just above. With an empty
                ' DirectoryReports setting, the path built above is simply "\mud.mdb".
                db = VariabiliCostanti.FunzioniDBMud.CurrentDB
                Try
                    'AGGIORNO VERSIONE MUD
                    tDef = db.TableDefs("MUDRiassuntivo")

                    nField.Name = "email"
                    nField.Type = DAO.DataTypeEnum.dbText
                    ' A dbText field with Size 60 holds at most 60 characters.
                    nField.Size = 60

                    tDef.Fields.Append(nField)
                Catch ex As Exception
                    ' Same tolerance as in UpgradeTo220: only the existing-field code lets the
                    ' step go on. A non-COM exception makes the cast throw InvalidCastException,
                    ' which also lands in the outer catch.
                    Dim daoex As COMException = CType(ex, COMException)
                    If daoex.ErrorCode = CInt(-2146825097) Then 'field esistente
                        exFlag = True
                    Else
                        Throw ex
                    End If
                End Try
                ' Closing the first pair here, before the main-database work begins, means the
                ' outer RollbackTransazione acts on the pair opened next, not on this one.
                VariabiliCostanti.FunzioniDatabase.FineTransazione()

                ' Fresh TableDef and Field objects for the next table; the Field just appended to
                ' MUDRiassuntivo is not reused.
                tDef = New DAO.TableDef
                nField = New DAO.Field

                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                ' From here on, db points back to the main database, inside the second transaction
                ' pair, which stays open until the version write.
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    tDef = db.TableDefs("UNITA_LOCALI")

                    nField.Name = "MesiAttivita"
                    ' dbLong is a 32-bit integer column, the same type that Jet SQL calls integer
                    ' in the later ALTER statements.
                    nField.Type = DAO.DataTypeEnum.dbLong

                    tDef.Fields.Append(nField)
                Catch ex As Exception
                    Dim daoex As COMException = CType(ex, COMException)
                    If daoex.ErrorCode = CInt(-2146825097) Then 'field esistente
                        exFlag = True
                    Else
                        Throw ex
                    End If
                End Try

                'AGGIORNO AZIENDE
                tDef = New DAO.TableDef
                nField = New DAO.Field

                ' CurrentDB is read again, but no new transaction is opened, so the AZIENDE
                ' changes share the pair opened for UNITA_LOCALI.
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    tDef = db.TableDefs("AZIENDE")

                    nField.Name = "MesiAttivita"
                    nField.Type = DAO.DataTypeEnum.dbLong

                    tDef.Fields.Append(nField)
                    ' Refresh makes the new column visible in this TableDef before the UPDATE
                    ' below uses it.
                    tDef.Fields.Refresh()
                Catch ex As Exception
                    Dim daoex As COMException = CType(ex, COMException)
                    If daoex.ErrorCode = CInt(-2146825097) Then 'field esistente
                        exFlag = True
                    Else
                        Throw ex
                    End If
                End Try

                ' This handler only rethrows. Any UPDATE error, even a missing column, goes
                ' straight to the outer catch without a tolerance check.
                Try
                    ' No WHERE clause: every company gets 12, overwriting earlier values each time
                    ' this runs.
                    db.Execute("UPDATE AZIENDE SET MesiAttivita = 12")

                Catch ex As Exception
                    Throw ex
                End Try


                ' ALTER COLUMN changes the type of a column that already exists. The handler below
                ' tests the same existing-field code as the appends above.
                Try
                    'AGGIORNO DEFINIZIONE CAMPO
                    db.Execute("ALTER TABLE AZIENDE ALTER COLUMN CODICE_ATTIVITA Text(8)")

                Catch ex As Exception
                    Dim daoex As COMException = CType(ex, COMException)
                    If daoex.ErrorCode = CInt(-2146825097) Then 'field esistente
                        exFlag = True
                    Else
                        Throw ex
                    End If
                End Try

                'Aggiornamento Tabelle ISTAT
                Dim dbISTAT As DAO.Database = Nothing, dbMyMDB As DAO.Database
                ' The recordsets start as Nothing so the Finally can tell which ones were actually
                ' opened. dbMyMDB is the shared CurrentDB and is never closed here.
                Dim rsComuni As DAO.Recordset = Nothing, rsProvince As DAO.Recordset = Nothing
                ' The source file is opened only after the column changes above have run. If
                ' ISTAT.mdb is missing, the error reaches the outer catch, whose
                ' RollbackTransazione then acts on the open pair.
                Try
                    Dim sSQL As String

                    ' Same reload later reused as AggiornaCodiciISTAT, minus NAZIONI. Local COMUNI
                    ' and PROVINCIE are replaced only when the source table has rows.
                    dbISTAT = DAODBEngine_definst.OpenDatabase(My.Application.Info.DirectoryPath & "\ISTAT.mdb", False, False)
                    ' dbMyMDB and db both come from FunzioniDatabase.CurrentDB. The DELETEs and
                    ' the final UPDATE go through dbMyMDB, and the INSERTs through db.
                    dbMyMDB = VariabiliCostanti.FunzioniDatabase.CurrentDB

                    ' This recordset serves only the RecordCount test. The rows themselves are
                    ' copied by the INSERT's IN clause, which reads ISTAT.MDB directly rather than
                    ' through this recordset or dbISTAT.
                    rsComuni = dbISTAT.OpenRecordset("Select * from COMUNI", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    If rsComuni.RecordCount > 0 Then
                        ' DELETE and INSERT are separate statements. With dbFailOnError, a failing
                        ' INSERT undoes its own rows and raises, but the DELETE has already run.
                        ' Only the step's RollbackTransazione can then bring the old COMUNI rows
                        ' back.
                        dbMyMDB.Execute("DELETE * FROM COMUNI", DAO.RecordsetOptionEnum.dbFailOnError)
                        ' The target column list maps one to one onto the SELECT list, in the same
                        ' order. ORDER BY Descrizione fixes only the order in which rows are
                        ' inserted.
                        sSQL = "INSERT INTO COMUNI (CODICE, DESCRIZIONE, PROVINCIA, CAP, CodiceRegione, CodiceProvincia, CodiceComune) "
                        sSQL = sSQL & "SELECT CODICE, DESCRIZIONE, PROVINCIA, CAP, CodiceRegione, CodiceProvincia, CodiceComune "
                        sSQL = sSQL & "FROM Comuni IN '" & My.Application.Info.DirectoryPath & "\ISTAT.MDB'  ORDER BY Descrizione"
                        ' The IN clause names the same ISTAT.MDB file in the application folder,
                        ' so the source is read by path rather than through the dbISTAT handle.
                        db.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)
                    End If

                    ' The source table is named PROVINCE and the local one PROVINCIE. Both
                    ' spellings are used as they stand.
                    rsProvince = dbISTAT.OpenRecordset("Select * from PROVINCE", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    If rsProvince.RecordCount > 0 Then
                        ' The same delete-then-copy sequence as for COMUNI, run only when the
                        ' source has rows.
                        dbMyMDB.Execute("DELETE * FROM PROVINCIE", DAO.RecordsetOptionEnum.dbFailOnError)
                        sSQL = "INSERT INTO PROVINCIE (CODICE, PROVINCIA, DESCRIZIONE, REGIONE) "
                        sSQL = sSQL & "SELECT CODICE, PROVINCIA, DESCRIZIONE, REGIONE "
                        sSQL = sSQL & "FROM Province IN '" & My.Application.Info.DirectoryPath & "\ISTAT.MDB' ORDER BY Descrizione"
                        db.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)
                    End If

                    ' Matches units to comuni by name and fixes code, province and CAP; must
                    ' follow the COMUNI reload above.
                    sSQL = "UPDATE UNITA_LOCALI INNER JOIN COMUNI ON UNITA_LOCALI.COMUNE = COMUNI.DESCRIZIONE "
                    sSQL = sSQL & "AND UNITA_LOCALI.ISTAT_COMUNE<>[Comuni].[Codice] "
                    sSQL = sSQL & "SET UNITA_LOCALI.ISTAT_COMUNE = [Comuni].[Codice], UNITA_LOCALI.COMUNE = [Comuni].[Descrizione], UNITA_LOCALI.PROVINCIA = [Comuni].[Provincia], UNITA_LOCALI.CAP = [Comuni].[CAP] "
                    ' A unit whose ISTAT_COMUNE is NULL does not match the join, because NULL <>
                    ' code is never true, so it keeps its NULL code. When two COMUNI rows share
                    ' one description, the statement sets no rule for which row's values are kept.
                    ' With dbFailOnError, any row that cannot be written fails the whole UPDATE.
                    dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)

                Catch ex As Exception
                    ' Rethrown as it is. The Finally below runs first and closes whatever was
                    ' opened, and then the outer catch rolls back.
                    Throw ex
                Finally
                    ' Recordsets are closed before the database they came from, and each only if
                    ' it was actually opened.
                    If rsComuni IsNot Nothing Then rsComuni.Close()
                    If rsProvince IsNot Nothing Then rsProvince.Close()
                    If dbISTAT IsNot Nothing Then dbISTAT.Close()
                End Try

                ' Written after the ISTAT reload and the unit realignment, inside the second
                ' transaction pair.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.2.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo222 = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo222 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

#End Region

#Region "UpgradeTo223"
    ''' <summary>
    ''' Creates the ContabExportLog table and, when the CREATE succeeds, stores 2.2.3.0. The column
    ''' names are bracketed so that names such as Date are read as identifiers.
    ''' </summary>
    Friend Shared Function UpgradeTo223() As Boolean
        Try
            Dim db As DAO.Database
            Dim exFlag As Boolean

            ' db is read outside any transaction pair, and neither handler below calls
            ' RollbackTransazione.
            db = VariabiliCostanti.FunzioniDatabase.CurrentDB

            Try
                ' No version check and no transaction. Every call tries the CREATE, and the
                ' version is written only when the CREATE succeeds, because a failure jumps
                ' straight to the catch.
                db.Execute("CREATE TABLE ContabExportLog ([Date] DATETIME, [StartDate] DATETIME, [EndDate] DATETIME)")

                ' Reached only when the CREATE returned without error.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.3.0")

            Catch ex As Exception
                Dim daoex As COMException = CType(ex, COMException)
                ' This inline test accepts the existing-field code and a second code tagged here
                ' as an existing table. That second code is not one of the two accepted by
                ' CheckCOMException, so the two lists differ.
                If daoex.ErrorCode = CInt(-2146825097) Or daoex.ErrorCode = CInt(-2146825278) Then 'campo esistente o tabella esistente
                    exFlag = True
                Else
                    Throw ex
                End If
            End Try
            ' True whenever no untolerated error occurs, even when the table already existed and
            ' no version was written.
            UpgradeTo223 = True

        Catch ex As Exception
            ' With no transaction open, this handler only reports the error and returns False.
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo223 = False
        End Try
    End Function

#End Region

#Region "UpgradeTo224"
    ''' <summary>
    ''' Adds payment fields to CONTRATTI_T and a note column to CONTRATTI_D. It rebuilds
    ''' ModalitaPagamento with four seeded rows, redefines the Contratti query, and recreates
    ''' Fatture_T and Fatture_D with a new schema while keeping their rows. Everything runs inside
    ''' one transaction pair, and the step returns the default False when the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo224() As Boolean
        Try
            If IsDbUpgradable(New Version(2, 2, 4, 1)) Then
                Dim tDef As New DAO.TableDef
                Dim nField As New DAO.Field
                Dim nIndex As New DAO.Index

                Dim db As DAO.Database
                Dim exFlag As Boolean


                ' A single pair covers every statement in this step, the Fatture rebuild included.
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                'AGGIORNO TABELLA CONTRATTI_T
                Try
                    ' Each ALTER has its own Try, so a tolerated error on one column does not skip
                    ' the columns after it. In Jet SQL, integer is the 32-bit type that DAO calls
                    ' dbLong.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [ID_UnitaLocaleTitolare] integer")
                Catch ex As Exception
                    ' CheckCOMException returns True only for its two accepted codes. Its answer
                    ' alone decides whether the error is rethrown.
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' Longtext creates a memo column. NULL only allows rows with no value.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [Condizioni] Longtext NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [ModalitaPagamento] integer")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' 255 is the largest size a Jet text column can have.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [NotePagamento] text(255) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                'AGGIORNO CONTRATTI_D
                Try
                    ' CONTRATTI_D gets its own Note column. The name is bracketed, like the others
                    ' in this step.
                    db.Execute("ALTER TABLE CONTRATTI_D ADD COLUMN [Note] text(255) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                'aggiorna tabella ModalitaPagamento
                Try
                    ' Drop-then-create resets the counter, so the seeded rows always start at ID
                    ' 1. A missing table is the expected error. Any other error returns False at
                    ' once, before the version is written.
                    db.Execute("DROP TABLE ModalitaPagamento")
                Catch ex As Exception
                    ' This handler does not use CheckCOMException. It accepts only the
                    ' missing-table code and treats any other failure as fatal.
                    Dim daoex As COMException = CType(ex, COMException)
                    If daoex.ErrorCode = CInt(-2146824912) Then  'Tabella non trovata

                    Else
                        ' Rolls back and returns at once, bypassing the outer catch, so this
                        ' failure produces no MessageBox.
                        VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
                        Return False
                    End If
                End Try
                Try
                    ' Counter creates an auto-incrementing Long column; in a freshly created
                    ' table, the first row receives 1.
                    db.Execute("CREATE TABLE ModalitaPagamento ([ID] Counter, [Descrizione] text(60))")

                    'unico su [ID]
                    db.Execute("ALTER TABLE ModalitaPagamento ADD CONSTRAINT IX_ModalitaPagamento_ID UNIQUE ([ID]) ")

                    ' The table was just recreated, so the counter assigns IDs 1 to 4 in insertion
                    ' order: RiBa 1, Bonifico 2, Assegno 3, Rimessa diretta 4.
                    ' CONTRATTI_T.ModalitaPagamento and the Contratti query join on this ID, so
                    ' reordering these inserts changes the meaning of stored values.
                    Dim cmd As String = "INSERT INTO ModalitaPagamento (Descrizione) VALUES ('RiBa')"
                    ' With dbFailOnError, a failed insert raises, and the catch below then lets it
                    ' pass only for CheckCOMException's codes.
                    db.Execute(cmd, DAO.RecordsetOptionEnum.dbFailOnError)
                    cmd = "INSERT INTO ModalitaPagamento (Descrizione) VALUES ('Bonifico')"
                    db.Execute(cmd, DAO.RecordsetOptionEnum.dbFailOnError)
                    cmd = "INSERT INTO ModalitaPagamento (Descrizione) VALUES ('Assegno')"
                    db.Execute(cmd, DAO.RecordsetOptionEnum.dbFailOnError)
                    cmd = "INSERT INTO ModalitaPagamento (Descrizione) VALUES ('Rimessa diretta')"
                    db.Execute(cmd, DAO.RecordsetOptionEnum.dbFailOnError)

                Catch ex As Exception
                    ' All four inserts share this Try, so an accepted error on one of them skips
                    ' the ones that follow it.
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                'AGGIORNO QUERY CONTRATTI
                Try
                    ' The LEFT JOIN keeps contracts that have no payment method; DescPagamento is
                    ' NULL for them.
                    Dim qd As New DAO.QueryDef()
                    ' The INNER JOIN keeps only contracts that have at least one CONTRATTI_D row.
                    ' A contract with no detail rows is absent from Contratti.
                    qd.SQL = "SELECT CONTRATTI_T.*, CONTRATTI_D.*, ModalitaPagamento.Descrizione AS DescPagamento " & _
                             "FROM (CONTRATTI_T INNER JOIN CONTRATTI_D ON CONTRATTI_T.ID_Contratto = CONTRATTI_D.ID_Contratto) " & _
                             "LEFT JOIN ModalitaPagamento ON CONTRATTI_T.ModalitaPagamento = ModalitaPagamento.ID"
                    ' A QueryDef created with New is not saved until it is appended to a QueryDefs
                    ' collection. It needs both SQL and Name set first.
                    qd.Name = "Contratti"

                    Try
                        ' Deleting first lets the query be redefined on every run. The empty catch
                        ' covers a query that does not exist yet; Append would fail on a name
                        ' already in use.
                        db.QueryDefs.Delete("Contratti")
                    Catch ex As Exception
                        'expected
                    End Try
                    ' Append stores the query permanently in the database under the name set
                    ' above.
                    db.QueryDefs.Append(qd)

                    qd = Nothing
                Catch ex As Exception
                    ' An error from Append, or from setting SQL, other than the accepted codes is
                    ' rethrown, and the step rolls back.
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                'RICREO TABELLE FATTURE
                Dim fattureCopiate As Boolean = False
                Try
                    ' Rebuilds Fatture_T in four moves: copy it to a temp table, drop it, recreate
                    ' it with the new schema, copy the rows back. The empty catch means that if
                    ' Fatture_T is missing or the temp table already exists, nothing is dropped
                    ' and the step goes on.
                    db.Execute("SELECT * INTO Fatture_T_Temp FROM Fatture_T ORDER BY RowID")
                    ' Set after the copy and before the DROP, so the reinsert below can tell
                    ' whether Fatture_T_Temp should exist.
                    fattureCopiate = True
                    ' If this DROP fails after the copy succeeded, the error is swallowed and
                    ' Fatture_T stays in place. The CREATE TABLE below then meets the old table.
                    db.Execute("DROP TABLE Fatture_T")
                Catch ex As Exception
                End Try

                ' Same copy-and-drop sequence for the detail table, with its own flag.
                Dim dettagliCopiati As Boolean = False
                Try
                    db.Execute("SELECT * INTO Fatture_D_Temp FROM Fatture_D ORDER BY RowID")
                    dettagliCopiati = True
                    db.Execute("DROP TABLE Fatture_D")
                Catch ex As Exception
                End Try

                Try
                    ' Every column listed here is also named in the reinsert below. A column
                    ' missing from either side makes that reinsert fail.
                    db.Execute("CREATE TABLE Fatture_T ([RowID] Counter, [Numero] integer, [Anno] integer, [Data] datetime, [IDUnitaLocale] integer, [IDUnitaLocaleCliente] integer, [IDContratto] integer, [AliquotaIVA] integer, [Imponibile] currency, [Totale] currency, [StartDate] datetime, [EndDate] datetime) ")
                    ' The primary key on (Numero, Anno) lets a Numero come back in another year, as
                    ' the yearly numbering does; IX_Fatture_T_Numero is a plain index on Numero,
                    ' which UpgradeTo24018 later drops.
                    db.Execute("ALTER TABLE Fatture_T ADD CONSTRAINT PK_Fatture_T PRIMARY KEY ([Numero], [Anno]) ")
                    ' The primary key is on (Numero, Anno), so RowID stays unique through this
                    ' separate constraint. The detail rows refer to invoices by this RowID.
                    db.Execute("ALTER TABLE Fatture_T ADD CONSTRAINT IX_Fatture_T_RowID UNIQUE ([RowID])")
                    db.Execute("CREATE INDEX IX_Fatture_T_Numero ON Fatture_T ([Numero])")
                Catch ex As Exception
                    ' An accepted error lets the step continue with whatever Fatture_T now exists.
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' Fatture_D is keyed directly on its own RowID. The constraint named
                    ' IX_Fatture_D_RowID is the primary key, despite its IX prefix.
                    db.Execute("CREATE TABLE Fatture_D ([RowID] Counter, [FatturaRowID] integer, [Rifiuto] integer, [NumeroFormulario] text(20) NULL, [DataFormulario] datetime, [PesoVerificaDestino] double, [CostoKg] double, [RicavoKg] double, [CostoForfait] double, [RicavoForfait] double, [Servizio] text(30) NULL)")
                    db.Execute("ALTER TABLE Fatture_D ADD CONSTRAINT IX_Fatture_D_RowID PRIMARY KEY ([RowID])")
                    ' Non-unique index on FatturaRowID, the column that links a detail row to its
                    ' invoice.
                    db.Execute("CREATE INDEX IX_Fatture_D_FatturaRowID ON Fatture_D ([FatturaRowID])")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' RowID is copied as well, so the detail rows still point to the same
                    ' invoices. If the temp table was never created, the error is ignored and the
                    ' new table stays empty.
                    db.Execute("INSERT INTO Fatture_T ([RowID], [Numero], [Anno],  [Data], [IDUnitaLocale], [IDUnitaLocaleCliente], [IDContratto],  [AliquotaIVA], [Imponibile], [Totale], [StartDate], [EndDate]) " & _
                               " SELECT [RowID], [Numero], [Anno],  [Data], [IDUnitaLocale], [IDUnitaLocaleCliente], [IDContratto],  [AliquotaIVA], [Imponibile], [Totale], [StartDate], [EndDate] " & _
                               " FROM Fatture_T_Temp ORDER BY RowID", DAO.RecordsetOptionEnum.dbFailOnError)
                Catch ex As Exception
                    ' The error is swallowed only when no copy was ever made. Once a copy exists,
                    ' a failed reinsert is fatal: for example, old data with two invoices sharing
                    ' a (Numero, Anno) pair violates the new primary key, dbFailOnError raises,
                    ' and the whole step rolls back.
                    If fattureCopiate Then
                        Throw ex
                    End If
                End Try

                Try
                    ' Detail rows are reinserted without their RowID, so the counter of the new
                    ' table renumbers them from 1 in old RowID order. FatturaRowID is copied as it
                    ' is, so each row still matches its invoice. For example, old detail RowIDs 5,
                    ' 9 and 12 become 1, 2 and 3, and each keeps its FatturaRowID.
                    db.Execute("INSERT INTO Fatture_D ([FatturaRowID], [Rifiuto],  [NumeroFormulario], [DataFormulario], [PesoVerificaDestino],  [CostoKg], [RicavoKg], [CostoForfait], [RicavoForfait], [Servizio])" & _
                               " SELECT [FatturaRowID], [Rifiuto],  [NumeroFormulario], [DataFormulario], [PesoVerificaDestino],  [CostoKg], [RicavoKg], [CostoForfait], [RicavoForfait], [Servizio] " & _
                               " FROM Fatture_D_Temp ORDER BY RowID", DAO.RecordsetOptionEnum.dbFailOnError)
                Catch ex As Exception
                    If dettagliCopiati Then
                        Throw ex
                    End If
                End Try

                Try
                    ' Clean-up comes after both reinserts. Errors are ignored, so a temp table
                    ' that was never created causes no failure here.
                    db.Execute("DROP TABLE Fatture_T_Temp")
                Catch ex As Exception
                End Try

                Try
                    db.Execute("DROP TABLE Fatture_D_Temp")
                Catch ex As Exception
                End Try

                ' Written even when a swallowed copy failure skipped the Fatture rebuild, because
                ' those failures never reach the outer catch.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.4.1")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo224 = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo224 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function
#End Region

#Region "UpgradeTo224_2"
    ''' <summary>
    ''' Adds more columns to CONTRATTI_T, CONTRATTI_D and FATTURE_D, and restates three column
    ''' definitions from UpgradeTo224. Every statement has its own Try with CheckCOMException, so
    ''' each tolerated error skips only its own statement. The step returns the default False when
    ''' the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo224_2() As Boolean
        Try
            If IsDbUpgradable(New Version(2, 2, 4, 2)) Then
                Dim db As DAO.Database
                Dim exFlag As Boolean

                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                'AGGIORNO TABELLA CONTRATTI_T
                Try
                    ' text(255) NULL, the largest Jet text size, allowing rows without a value.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [Oggetto] text(255) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' A plain datetime column with no default, so existing contracts get no value.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [ScadenzaPagamento] datetime")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [DataPagamento] datetime")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                'AGGIORNO CONTRATTI_D
                Try
                    db.Execute("ALTER TABLE CONTRATTI_D ADD COLUMN [UM_Fatturazione] text(10) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' FATTURE_D and Fatture_D refer to the same table, because Jet table names are
                    ' not case-sensitive.
                    db.Execute("ALTER TABLE FATTURE_D ADD COLUMN [QuantitaDestino] double")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' UM_Fatturazione gets the same text(10) definition here as on CONTRATTI_D
                    ' just above.
                    db.Execute("ALTER TABLE FATTURE_D ADD COLUMN [UM_Fatturazione] text(10) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    ' Restates the Longtext NULL definition that UpgradeTo224 gave this column.
                    ' Where the column already has that type, it stays as it was.
                    db.Execute("ALTER TABLE CONTRATTI_T ALTER COLUMN [Condizioni] Longtext NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    db.Execute("ALTER TABLE CONTRATTI_T ALTER COLUMN [NotePagamento] text(255) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                Try
                    db.Execute("ALTER TABLE CONTRATTI_D ALTER COLUMN [Note] text(255) NULL")
                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.4.2")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo224_2 = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo224_2 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function
#End Region

#Region "UpgradeTo225"
    Friend Shared Function UpgradeTo225() As Boolean
        Try
            If IsDbUpgradable(New Version(2, 2, 5, 0)) Then
                Dim db As DAO.Database
                Dim exFlag As Boolean

                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' No primary key or index is declared, so the table accepts repeated
                    ' (UnitaLocale, Rifiuto) pairs.
                    db.Execute("CREATE TABLE GestioneRifiuti ([UnitaLocale] integer, [Rifiuto] integer, [SogliaMaxGiacenza] double)")

                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.5.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo225 = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo225 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

#End Region

#Region "UpgradeTo226"
    ''' <summary>
    ''' Creates and seeds two lookup tables, TipologiaImpianto with IDs 0 to 8 and
    ''' TipologiaMateriali with IDs 0 to 15. It also adds the columns that refer to them on
    ''' Unita_Locali and Materiali. The step returns the default False when the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo226() As Boolean
        Try
            If IsDbUpgradable(New Version(2, 2, 6, 0)) Then
                Dim db As DAO.Database
                Dim exFlag As Boolean

                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' ID is a plain integer column with no key. On a rerun this CREATE raises
                    ' first, and the shared Try then skips the inserts, so the seeded rows are not
                    ' added twice.
                    db.Execute("CREATE TABLE TipologiaImpianto ([ID] integer, [Descrizione] text(255))")
                    ' The doubled quotes of the VB literal become single double quotes in the SQL
                    ' text, which Jet accepts as string delimiters, so this line sends VALUES(0,
                    ' "ND").
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(0,  ""ND"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(1,  ""Discariche (D1, D5, D12)"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(2,  ""Compostaggio"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(3,  ""Inceneritori (D10)"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(4,  ""Trattamento chimico-fisico e biologico (D8, D9)"" )")
                    ' A single Try covers all the statements in this step. On a rerun, the first
                    ' tolerated duplicate (the existing TipologiaImpianto table) skips the new
                    ' columns and TipologiaMateriali as well.
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(5,  ""Coincenerimento (R1)"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(6,  ""Digestione anaerobica"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(7,  ""Recupero di materia (R2, R3, R4, R5, R6, R7, R8, R9, R13)"" )")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(8,  ""Stoccaggio. Messa in riserva (R13) o deposito  preliminare (D15)"" )")

                    ' Unita_Locali names the same table as UNITA_LOCALI elsewhere. The new column
                    ' holds a TipologiaImpianto ID by value; no foreign-key constraint is
                    ' declared.
                    db.Execute("ALTER TABLE Unita_Locali ADD COLUMN [ID_TipologiaImpianto] integer NULL")
                    db.Execute("ALTER TABLE Unita_Locali ADD COLUMN [CapacitaAutMax] double NULL")
                    db.Execute("ALTER TABLE Unita_Locali ADD COLUMN [CapacitaAutRifPericolosi] double NULL")
                    db.Execute("ALTER TABLE Unita_Locali ADD COLUMN [CapacitaAutRifNonPericolosi] double NULL")

                    ' IDs 0 to 15. UpgradeTo244 later renames 11 and 13 and adds 16 to 20, and
                    ' UpgradeTo30002 adds 21 to 23.
                    db.Execute("CREATE TABLE TipologiaMateriali ([ID] integer, [Descrizione] text(255))")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(0,  ""Ammendante compostato verde"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(1,  ""Ammendante compostato misto"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(2,  ""Altri ammendanti"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(3,  ""Digestato"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(4,  ""Aggregati riciclati"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(5,  ""Rottami di vetro"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(6,  ""Rottami di ferro e acciaio"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(7,  ""Rottami di alluminio"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(8,  ""Rottami di rame"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(9,  ""Carta e cartone"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(10, ""Plastica"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(11, ""Legno"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(12, ""CSS - combustibile"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(13, ""Tessile e cuoio"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(14, ""Gomma"" )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(15, ""Altro"" )")

                    ' Existing materials start with NULL in ID_TipologiaMateriale.
                    db.Execute("ALTER TABLE Materiali ADD COLUMN [ID_TipologiaMateriale] integer NULL")

                Catch ex As Exception
                    exFlag = CheckCOMException(ex)
                    If Not exFlag Then
                        Throw ex
                    End If
                End Try

                ' Also written when an accepted error stopped the block part-way.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.6.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo226 = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo226 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function
#End Region

#Region "UpgradeTo227"

    ''' <summary>
    ''' Adds a FormularioAnnullato bit column to RIGHE_MOVIMENTI and RIGHE_MOVIMENTI_STORICO. Each
    ''' statement goes through TryExecute, so each is tolerated or rethrown on its own. The step
    ''' returns the default False when the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo227() As Boolean
        Try

            If IsDbUpgradable(New Version(2, 2, 7, 0)) Then
                Dim db As DAO.Database

                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Dim resop As Boolean
                ' TryExecute returns True or throws, so the flow here never depends on the value
                ' left in resop.
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI ADD COLUMN [FormularioAnnullato] bit NULL")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ADD COLUMN [FormularioAnnullato] bit NULL")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.7.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo227 = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo227 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

#End Region

#Region "UpgradeTo228"
    ''' <summary>
    ''' Adds two quantity columns to WRK_QUANTITA and repeats the STORICO column from UpgradeTo227,
    ''' then writes 2.2.8.0. It returns the default False when the version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo228() As Boolean
        Try
            If IsDbUpgradable(New Version(2, 2, 8, 0)) Then
                Dim db As DAO.Database
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Dim resop As Boolean
                ' Adds both columns in a single statement, so TryExecute tolerates or rethrows
                ' them as one unit.
                resop = TryExecute(db, "ALTER TABLE WRK_QUANTITA ADD COLUMN [QTA_Produzione] double, [QTA_Trattamento] double ")

                ' Same statement as in UpgradeTo227, so on a database that already ran that step
                ' it meets an existing column and goes through TryExecute's tolerance check.
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ADD COLUMN [FormularioAnnullato] bit NULL")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", "2.2.8.0")
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo228 = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo228 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

#End Region

#Region "UpgradeTo240"

    ''' <summary>
    ''' Adds contact fields to AZIENDE, flags to CONTRATTI_D and discounts to invoices. It also
    ''' creates the offer tables OFFERTE_T and OFFERTE_D, the due-date table Scadenzario, and the
    ''' qScadenzario query. This step is the first one that returns the default False only when the
    ''' version check fails.
    ''' </summary>
    Friend Shared Function UpgradeTo240() As Boolean
        ' Kept in one variable so the version check and the stored version text cannot drift
        ' apart.
        Dim mTargetVersion As New Version(2, 4, 0, 0)
        Try

            If IsDbUpgradable(mTargetVersion) Then
                ' EnsureDatabase runs before the transaction opens. Every later step shown calls
                ' it in the same position.
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Dim resop As Boolean
                ' IBAN is text(30); EMAIL and PEC below are text(100).
                resop = TryExecute(db, "ALTER TABLE AZIENDE ADD COLUMN IBAN text(30)")
                resop = TryExecute(db, "ALTER TABLE AZIENDE ADD COLUMN EMAIL text(100)")
                resop = TryExecute(db, "ALTER TABLE AZIENDE ADD COLUMN PEC text(100)")

                ' StatoFisico is text(50). UsoInterno below is a Yes/No column.
                resop = TryExecute(db, "ALTER TABLE CONTRATTI_D ADD COLUMN StatoFisico text(50)")
                resop = TryExecute(db, "ALTER TABLE CONTRATTI_D ADD COLUMN UsoInterno bit NULL")

                ' Sconto is a nullable double on both the invoice header and the invoice lines.
                resop = TryExecute(db, "ALTER TABLE FATTURE_T ADD COLUMN Sconto double NULL")
                resop = TryExecute(db, "ALTER TABLE FATTURE_D ADD COLUMN Sconto double NULL")

                ' OFFERTE_T uses ID_Contratto as its counter and repeats column names that earlier
                ' steps gave CONTRATTI_T, such as ID_UnitaLocaleTitolare, Condizioni,
                ' ModalitaPagamento, NotePagamento and Oggetto.
                resop = TryExecute(db, "CREATE TABLE OFFERTE_T (ID_Contratto Counter, ID_Unita_Locale Integer, " & _
                                   "Cod_Contratto text(50), Des_Contratto text(250), [Note] text(250), Data_Contratto datetime, " & _
                                   "Data_Scadenza datetime, Aliquota_IVA double, ID_UnitaLocaleTitolare integer, Condizioni longtext, " & _
                                   "ModalitaPagamento integer, NotePagamento text(255), Oggetto text(255), ScadenzaPagamento datetime, " & _
                                   "DataPagamento datetime , DataCreazioneContratto datetime)")

                ' ID_Dettaglio is the counter. ID_Contratto links each detail row to an OFFERTE_T
                ' header by value, with no declared constraint.
                resop = TryExecute(db, "CREATE TABLE OFFERTE_D (ID_Dettaglio Counter, ID_Contratto integer, Riga integer, " & _
                                   "ID_Rifiuto integer, Rifiuto_Servizio text(250), Da_Kg double , A_Kg double, " & _
                                   "Costo_Kg double, Ricavo_Kg double, Costo_Forfait double, " & _
                                   "Ricavo_Forfait double, [Note] text(255), UM_Fatturazione text(10), UsoInterno bit )")

                ' Composite non-unique index whose leading column is ID_Contratto, so searches by
                ' contract can use it.
                resop = TryExecute(db, "CREATE INDEX idxOfferte ON OFFERTE_T(ID_Contratto, ID_Unita_Locale, ID_UnitaLocaleTitolare)")
                resop = TryExecute(db, "CREATE INDEX idxOfferteDetails ON OFFERTE_D(ID_Contratto, ID_Dettaglio, Riga, ID_Rifiuto)")

                ' One row per due date. ID_Fattura holds a Fatture_T RowID, as the qScadenzario
                ' join below shows.
                resop = TryExecute(db, "CREATE TABLE Scadenzario (ID Counter, ID_Fattura integer, DataScadenza datetime, " & _
                                   "DataPagamento datetime) ")

                ' Index on ID_Fattura, the column qScadenzario joins on.
                resop = TryExecute(db, "CREATE INDEX idxScadenze ON Scadenzario (ID_Fattura) ")

                Try
                    Dim qd As New DAO.QueryDef()
                    ' Both unit joins are INNER, so an invoice whose issuing or client unit is
                    ' missing from UNITA_LOCALI does not appear.
                    qd.SQL = "SELECT Fatture_T.Numero, Fatture_T.Anno, Fatture_T.Data, Fatture_T.Totale, " & _
                             "Scadenzario.DataScadenza, Scadenzario.DataPagamento, " & _
                             " UNITA_LOCALI.NOME_INSEDIAMENTO AS Intestazione, UNITA_LOCALI_1.NOME_INSEDIAMENTO AS Cliente " & _
                             " FROM ((Fatture_T INNER JOIN UNITA_LOCALI ON Fatture_T.IDUnitaLocale = UNITA_LOCALI.RIFERIMENTO) " & _
                             " INNER JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON Fatture_T.IDUnitaLocaleCliente = UNITA_LOCALI_1.RIFERIMENTO) " & _
                             " INNER JOIN Scadenzario ON Fatture_T.RowID = Scadenzario.ID_Fattura;"
                    qd.Name = "qScadenzario"

                    ' Paired with the FineTransazione just below. The pair opened at the top of
                    ' the function closes only after the version write.
                    VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                    db = VariabiliCostanti.FunzioniDatabase.CurrentDB

                    Try
                        ' Delete raises when no query of that name exists. That error is swallowed
                        ' so the Append can go ahead.
                        db.QueryDefs.Delete("qScadenzario")
                    Catch ex As Exception
                        'expected
                    End Try
                    db.QueryDefs.Append(qd)

                    VariabiliCostanti.FunzioniDatabase.FineTransazione()
                    qd = Nothing
                Catch err As Exception
                    ' An error in the query block passes only if CheckCOMException accepts it. The
                    ' step then goes on to the version write.
                    Dim exCode As Boolean = CheckCOMException(err)
                    If Not exCode Then
                        Throw err
                    End If
                End Try


                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
                UpgradeTo240 = True

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            ' The rollback follows the MessageBox, so it waits until the user closes the dialog.
            UpgradeTo240 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Widens RIGHE_MOVIMENTI_STORICO.NOTE to text(250) and records 2.4.0.1.
    ''' </summary>
    Friend Shared Function UpgradeTo241() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 1)
        Dim resop As Boolean

        Try

            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' A tolerated error leaves the column unchanged, and the version is still written
                ' below.
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN [NOTE] text(250)")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            ' Set outside the If, so a database already at or past the target also reports True.
            UpgradeTo241 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo241 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds VAT-exemption support. CodiceEsenzioneIVA goes on companies, units and invoice lines,
    ''' TotaleEsenteIVA on invoice headers, and the CodiciEsenzioneIVA lookup table gets seven rows.
    ''' Each statement runs through TryExecute on its own.
    ''' </summary>
    Friend Shared Function UpgradeTo242() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 2)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                resop = TryExecute(db, "ALTER TABLE Aziende ADD COLUMN [CodiceEsenzioneIVA] integer")
                resop = TryExecute(db, "ALTER TABLE Unita_Locali ADD COLUMN [CodiceEsenzioneIVA] integer")
                resop = TryExecute(db, "ALTER TABLE Fatture_T ADD COLUMN [TotaleEsenteIVA] double")
                ' Invoice lines carry their own code, separate from the company and unit defaults
                ' above.
                resop = TryExecute(db, "ALTER TABLE Fatture_D ADD COLUMN [CodiceEsenzioneIVA] integer")

                ' Existing rows default to 1, which is the ID the first insert below ('Nessuna')
                ' receives in the fresh CodiciEsenzioneIVA table. Only NULLs are touched, so a
                ' code already chosen stays.
                resop = TryExecute(db, "UPDATE Aziende SET [CodiceEsenzioneIVA]=1 where [CodiceEsenzioneIVA] is null")
                resop = TryExecute(db, "UPDATE Unita_Locali SET [CodiceEsenzioneIVA]=1 where [CodiceEsenzioneIVA] is null")
                resop = TryExecute(db, "UPDATE Fatture_D SET [CodiceEsenzioneIVA]=1 where [CodiceEsenzioneIVA] is null")

                ' No foreign key ties the CodiceEsenzioneIVA columns to this table, so writing 1
                ' into them before the table exists raises no error.
                resop = TryExecute(db, "CREATE TABLE CodiciEsenzioneIVA ([ID] Counter, [Descrizione] text(60))")
                ' UNIQUE on the counter ID, as for ModalitaPagamento in UpgradeTo224.
                resop = TryExecute(db, "ALTER TABLE CodiciEsenzioneIVA ADD CONSTRAINT IX_CodiciEsenzione_ID UNIQUE ([ID]) ")

                ' Must stay the first insert so that 'Nessuna' receives ID 1, the default written
                ' by the UPDATEs above. The rows that follow get 2 to 7 in order.
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('Nessuna')")
                ' Gets ID 2, and the next five rows get 3 to 7 in the order they appear.
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('ESENTE ART. 10')")
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('F.C. IVA()')")
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('N.I. ART(8)')")
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('N.I. ART. 12')")
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('N.I. ART. 15')")
                resop = TryExecute(db, "INSERT INTO CodiciEsenzioneIVA (Descrizione) VALUES ('N.I. ART. 74 DPR 633/72')")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo242 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo242 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds Importo to Scadenzario and redefines qScadenzario to include it, the payment method
    ''' description, and the IBAN of the client's company.
    ''' </summary>
    Friend Shared Function UpgradeTo243() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 3)
        Dim resop As Boolean

        Try

            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Added before the query is redefined, so Scadenzario.Importo exists when
                ' qScadenzario is run.
                resop = TryExecute(db, "ALTER TABLE Scadenzario ADD COLUMN Importo double NULL")

                Try
                    ' Same delete-then-append pattern as in UpgradeTo240, but without the nested
                    ' transaction pair.
                    Dim qd As New DAO.QueryDef()
                    ' Every join is INNER, so an invoice drops out of qScadenzario if it lacks any
                    ' of the following: a Scadenzario row, a contract, a contract
                    ' ModalitaPagamento that matches a row, or an AZIENDE row for the client unit.
                    ' IBAN comes from the client's company, joined through UNITA_LOCALI_1.
                    qd.SQL = "SELECT Fatture_T.Numero, Fatture_T.Anno, Fatture_T.Data, Fatture_T.Totale, " & _
                             "Scadenzario.DataScadenza, Scadenzario.DataPagamento, Scadenzario.Importo, " & _
                             " UNITA_LOCALI.NOME_INSEDIAMENTO AS Intestazione, UNITA_LOCALI_1.NOME_INSEDIAMENTO AS Cliente, ModalitaPagamento.Descrizione AS DescrizionePagamento, " & _
                             " AZIENDE.IBAN " & _
                             " FROM ((((Fatture_T INNER JOIN UNITA_LOCALI ON Fatture_T.IDUnitaLocale = UNITA_LOCALI.RIFERIMENTO) " & _
                             " INNER JOIN UNITA_LOCALI AS UNITA_LOCALI_1 ON Fatture_T.IDUnitaLocaleCliente = UNITA_LOCALI_1.RIFERIMENTO) " & _
                             " INNER JOIN Scadenzario ON Fatture_T.RowID = Scadenzario.ID_Fattura) " & _
                             " INNER JOIN (CONTRATTI_T INNER JOIN ModalitaPagamento ON CONTRATTI_T.ModalitaPagamento = ModalitaPagamento.ID) " & _
                             " ON Fatture_T.IDContratto = CONTRATTI_T.ID_Contratto) " & _
                             " INNER JOIN AZIENDE ON UNITA_LOCALI_1.AZIENDA = AZIENDE.AZIENDA; "
                    ' The same name as in UpgradeTo240, so this definition replaces that one.
                    qd.Name = "qScadenzario"

                    Try
                        db.QueryDefs.Delete("qScadenzario")
                    Catch ex As Exception
                        'expected
                    End Try
                    db.QueryDefs.Append(qd)

                    qd = Nothing
                Catch err As Exception
                    Dim exCode As Boolean = CheckCOMException(err)
                    If Not exCode Then
                        Throw err
                    End If
                End Try

                ' Written whether the query was appended or an accepted error skipped it.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo243 = True

        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo243 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Widens RIGHE_MOVIMENTI.RIFERIMENTO_CARICO, revises TipologiaMateriali, and reloads
    ''' TipologiaImpianto. Most statements go through TryExecute, but the reload uses plain
    ''' db.Execute, so an error in the reload fails the step.
    ''' </summary>
    Friend Shared Function UpgradeTo244() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 4)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Only RIGHE_MOVIMENTI here; the STORICO table gets the same widening in 2.4.0.5.
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI ALTER COLUMN RIFERIMENTO_CARICO text(255)")
                ' Updates by ID; if no row has ID 11 or 13, the statement changes nothing and
                ' raises no error.
                resop = TryExecute(db, "UPDATE TipologiaMateriali SET [Descrizione]=""Legno e sughero"" WHERE [ID]=11 ")
                resop = TryExecute(db, "UPDATE TipologiaMateriali SET [Descrizione]=""Tessile"" WHERE [ID]=13 ")

                ' TipologiaMateriali has no key, so a row with ID 16 that already existed would be
                ' added a second time. These inserts rely on the version check to run only once.
                resop = TryExecute(db, "INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(16, ""Cuoio"" )")
                resop = TryExecute(db, "INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(17, ""Rifiuti ceramici"" )")
                resop = TryExecute(db, "INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(18, ""Fanghi"" )")
                resop = TryExecute(db, "INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(19, ""Fertilizzanti"" )")
                resop = TryExecute(db, "INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(20, ""Legno (imballaggi)"" )")

                ' ID 13 was renamed 'Tessile' above and 'Cuoio' now has its own ID 16, so
                ' materials classified under 13 are set back to NULL.
                resop = TryExecute(db, "UPDATE MATERIALI SET ID_TipologiaMateriale=NULL WHERE ID_TipologiaMateriale=13 ")

                ' Empties TipologiaImpianto completely; the inserts that follow refill it. This
                ' statement runs without dbFailOnError.
                db.Execute("DELETE FROM TipologiaImpianto")
                ' Full reload with fixed IDs. ID 8 is not inserted again and new rows 10 and 11
                ' appear. These are plain db.Execute calls, so any error aborts the step before
                ' the version write.
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(0,  ""ND"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(1,  ""Discariche (D1, D5, D12)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(2,  ""Compostaggio"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(3,  ""Inceneritori (D10)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(4,  ""Trattamento chimico-fisico e biologico (D8, D9, D14)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(5,  ""Coincenerimento (R1)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(6,  ""Digestione anaerobica"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(7,  ""Recupero di materia (R2, R3, R4, R5, R6, R7, R8, R9, R13)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(9,  ""Operazioni di smaltimento (D2, D4, D13)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(10, ""Stoccaggio. Deposito  preliminare (D15)"" )")
                db.Execute("INSERT INTO TipologiaImpianto ([ID], [Descrizione]) VALUES(11, ""Stoccaggio. Messa in riserva (R13)"" )")

                ' Clears units that still point to ID 8, which no longer exists after the reload
                ' above.
                resop = TryExecute(db, "UPDATE Unita_Locali SET ID_TipologiaImpianto=NULL WHERE ID_TipologiaImpianto=8 ")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo244 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo244 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Widens RIGHE_MOVIMENTI_STORICO.RIFERIMENTO_CARICO to match UpgradeTo244 and sets
    ''' NUMERO_MOVIMENTO to integer in six tables, each in its own TryExecute.
    ''' </summary>
    Friend Shared Function UpgradeTo245() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 5)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' The counterpart of the RIGHE_MOVIMENTI change in UpgradeTo244.
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN RIFERIMENTO_CARICO text(255)")
                ' Brings NUMERO_MOVIMENTO to integer in every table that holds it, because the
                ' stored queries join TESTATA_MOVIMENTI and RIGHE_MOVIMENTI on this column.
                resop = TryExecute(db, "ALTER TABLE TESTATA_MOVIMENTI ALTER COLUMN NUMERO_MOVIMENTO integer")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI ALTER COLUMN NUMERO_MOVIMENTO integer")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_EXT ALTER COLUMN NUMERO_MOVIMENTO integer")
                resop = TryExecute(db, "ALTER TABLE TESTATA_MOVIMENTI_STORICO ALTER COLUMN NUMERO_MOVIMENTO integer")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN NUMERO_MOVIMENTO integer")
                ' REGISTRI also carries NUMERO_MOVIMENTO and gets the same integer type.
                resop = TryExecute(db, "ALTER TABLE REGISTRI ALTER COLUMN NUMERO_MOVIMENTO integer")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo245 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo245 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function


    ''' <summary>
    ''' Adds CicloProduttivo, MateriePrime and QuantitaAnnuaPrevista to RIFIUTI and records 2.4.0.6.
    ''' </summary>
    Friend Shared Function UpgradeTo246() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 6)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' One ALTER adds all three columns, so TryExecute accepts or rethrows them as a
                ' single statement.
                resop = TryExecute(db, "ALTER TABLE RIFIUTI ADD COLUMN CicloProduttivo Longtext NULL, MateriePrime Longtext NULL, QuantitaAnnuaPrevista double NULL")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo246 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo246 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Refreshes the CLASSIFICAZIONE_RIFIUTI catalogue from CERUpdate.mdb while keeping
    ''' descriptions that users edited in RIFIUTI, then shows a confirmation. The result is taken
    ''' from resop, which is assigned on every path, instead of being set directly.
    ''' </summary>
    Friend Shared Function UpgradeTo247() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 7)
        Dim resop As Boolean

        Try
            ' And evaluates both operands. Before the fixed calendar cut-off, nothing is changed
            ' and the result is True without writing the version, so the step is attempted again
            ' on a later run.
            If IsDbUpgradable(mTargetVersion) And DateTime.Today >= New Date(2015, 6, 1) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                ' Opened before the Try, so the Finally can close it without a Nothing check. If
                ' opening fails, the exception goes to the outer catch, and there is nothing to
                ' close.
                Dim dbup As DAO.Database = DAODBEngine_definst.OpenDatabase(My.Application.Info.DirectoryPath & "\CERUpdate.mdb", False, False)
                ' Starts as Nothing, so the Finally can tell whether OpenRecordset succeeded.
                Dim rsver As DAO.Recordset = Nothing
                Try
                rsver = dbup.OpenRecordset("Select TOP 1 CER from ElencoCER", DAO.RecordsetTypeEnum.dbOpenDynaset)
                ' TOP 1 makes RecordCount 0 or 1. An empty ElencoCER skips the refresh but still
                ' reaches the version write below, so the step is not attempted again.
                If rsver.RecordCount > 0 Then
                    Dim sSQLup As String

                    ' Keeps user-edited descriptions across a catalogue refresh in three passes.
                    ' First, RIFIUTI.DESCRIZIONE is blanked wherever it still equals the old
                    ' catalogue text. Then the catalogue is reloaded. Then only the blanked rows
                    ' are refilled. A description the user changed never equals the catalogue
                    ' text, so it is never blanked and survives unchanged.
                    sSQLup = "UPDATE CLASSIFICAZIONE_RIFIUTI INNER JOIN RIFIUTI " & _
                                " ON CLASSIFICAZIONE_RIFIUTI.CODICE = RIFIUTI.CODICE " & _
                                " SET RIFIUTI.DESCRIZIONE = NULL " & _
                                " WHERE CLASSIFICAZIONE_RIFIUTI.DESCRIZIONE=RIFIUTI.DESCRIZIONE "
                    ' TryExecute returns True or throws, so each If below is entered whenever the
                    ' previous statement did not raise.
                    resop = TryExecute(db, sSQLup)

                    ' The DELETE comes after the blanking pass, because that pass needs the old
                    ' catalogue text to compare against.
                    If resop Then
                        ' Runs outside TryExecute, so any error here goes to the outer catch and
                        ' the version is not written.
                        db.Execute("DELETE * FROM CLASSIFICAZIONE_RIFIUTI")
                        ' The application folder path is inlined between single quotes in the IN
                        ' clause, so it must not itself contain a single quote.
                        sSQLup = "INSERT INTO CLASSIFICAZIONE_RIFIUTI (CODICE, DESCRIZIONE, PERICOLOSO) " & _
                                 " SELECT CER, DESCRIZIONE, PERICOLOSO " & _
                                 " FROM ElencoCER IN '" & My.Application.Info.DirectoryPath & "\CERUpdate.mdb' ORDER BY CER "
                        resop = TryExecute(db, sSQLup)
                    End If

                    If resop Then
                        ' Refills only the rows blanked by the first pass, and only where their
                        ' CODICE still exists in the reloaded catalogue. A code missing from the
                        ' new catalogue leaves RIFIUTI.DESCRIZIONE as NULL.
                        sSQLup = "UPDATE CLASSIFICAZIONE_RIFIUTI INNER JOIN RIFIUTI " & _
                                 " ON CLASSIFICAZIONE_RIFIUTI.CODICE = RIFIUTI.CODICE " & _
                                 " SET RIFIUTI.DESCRIZIONE = [CLASSIFICAZIONE_RIFIUTI].[DESCRIZIONE] " & _
                                 " WHERE RIFIUTI.DESCRIZIONE IS NULL "
                        resop = TryExecute(db, sSQLup)
                    End If

                    If resop Then
                        ' Shown while the transaction is still open, so the commit below waits
                        ' until the user closes this dialog.
                        MessageBox.Show("Aggiornamento elenco CER completato." & vbCrLf & _
                             "Codici e descrizioni sono allineati alla direttiva europea vigente dal 01/06/2015." & vbCrLf & _
                             "IMPORTANTE: aggiornare le classi di pericolo nelle singole anagrafiche rifiuto.", "Aggiornamento elenco CER giugno 2015", _
                                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Logger.WriteLog("Errore nell'aggiornamento dei Codici CER", "dbUpgradeHelper.UpgradeTo247", True)
                    End If
                Else
                    ' An empty update catalogue counts as success.
                    resop = True
                End If
                Finally
                    ' Closed before dbup, the database it was opened from.
                    If rsver IsNot Nothing Then rsver.Close()
                    dbup.Close()
                End Try

                ' Written both after a completed refresh and when the catalogue was empty.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            Else
                ' Covers a database already at or past the target, and also one still short of the
                ' calendar condition; both report success.
                resop = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            resop = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
        ' The single place where the result is set; on an exception resop has been set to False.
        UpgradeTo247 = resop
    End Function

    ''' <summary>
    ''' Adds ModalitaStoccaggio text(3) and NoteModalitaStoccaggio text(255) to RIFIUTI in one
    ''' statement, then records 2.4.0.8.
    ''' </summary>
    Friend Shared Function UpgradeTo248() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 8)
        Dim resop As Boolean

        Try
            ' Unlike the other steps, this one runs only when the stored version is exactly
            ' 2.4.0.7. A database below or above that version is left as it is, and the function
            ' still returns True.
            If GetCurrentDBVersion.CompareTo(New Version(2, 4, 0, 7)) = 0 Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' A tolerated error on this combined ALTER leaves the step free to write the
                ' version.
                resop = TryExecute(db, "ALTER TABLE RIFIUTI ADD COLUMN ModalitaStoccaggio text(3), NoteModalitaStoccaggio text(255)")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo248 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo248 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Widens CLASSE_PERICOLO to text(60) in RIFIUTI and both movement row tables; UpgradeTo30000
    ''' widens it again to 100.
    ''' </summary>
    Friend Shared Function UpgradeTo249() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 9)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Each table has its own TryExecute, so a tolerated error on one still lets the
                ' other two run.
                resop = TryExecute(db, "ALTER TABLE RIFIUTI ALTER COLUMN CLASSE_PERICOLO text(60)")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI ALTER COLUMN CLASSE_PERICOLO text(60)")
                resop = TryExecute(db, "ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN CLASSE_PERICOLO text(60)")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo249 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo249 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Creates the ContrattiFattura link table and an index on it, then records 2.4.0.10.
    ''' </summary>
    Friend Shared Function UpgradeTo24010() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 10)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' RowID is a counter, but no primary key or unique constraint is declared, so the
                ' same (FatturaRowID, ContrattoRowID) pair can be stored twice.
                resop = TryExecute(db, "CREATE TABLE ContrattiFattura (RowID counter, FatturaRowID integer, ContrattoRowID integer)")
                ' FatturaRowID is the leading column, so this index serves lookups by invoice;
                ' lookups by contract alone cannot seek on it.
                resop = TryExecute(db, "CREATE INDEX IX_ContrattiFattura_ContrattoRowID ON ContrattiFattura ([FatturaRowID], [ContrattoRowID])")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24010 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24010 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds the IsManual bit column to Fatture_T and records 2.4.0.11.
    ''' </summary>
    Friend Shared Function UpgradeTo24011() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 11)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Existing invoices start with NULL in IsManual.
                resop = TryExecute(db, "ALTER TABLE Fatture_T ADD COLUMN IsManual bit NULL")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24011 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24011 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Creates ScadenzarioRitiri with an index on ID_Contratto, adds ID_ULFornitore to CONTRATTI_D,
    ''' and records 2.4.0.12.
    ''' </summary>
    Friend Shared Function UpgradeTo24012() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 12)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' DataRitiro allows NULL. qUltimiRitiri in UpgradeTo24016 groups this table by
                ' ID_Contratto.
                resop = TryExecute(db, "CREATE TABLE ScadenzarioRitiri (ID Counter, ID_Contratto integer, DataScadenzaRitiro datetime, " & _
                                   "DataRitiro datetime NULL) ")
                ' The index name idxScadenze is also used on Scadenzario in UpgradeTo240, here on
                ' a different table.
                resop = TryExecute(db, "CREATE INDEX idxScadenze ON ScadenzarioRitiri (ID_Contratto) ")

                ' Offerte_D gets the same column in UpgradeTo24015.
                resop = TryExecute(db, "ALTER TABLE CONTRATTI_D ADD COLUMN [ID_ULFornitore] integer ")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24012 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24012 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Gives each service text used on contracts and invoices its own negative key, using a
    ''' temporary Servizi table that is dropped at the end.
    ''' </summary>
    Friend Shared Function UpgradeTo24013() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 13)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Created fresh here, so its counter starts at 1, which the numbering below relies
                ' on. A NULL Rifiuto_Servizio goes in as a row of its own, but NULL never equals
                ' NULL in the joins below, so lines with no service text keep -1.
                resop = TryExecute(db, "CREATE TABLE Servizi (ID Counter, Descrizione text(250) NULL) ")
                ' Collects each distinct service text used on CONTRATTI_D lines with Id_Rifiuto =
                ' -1 into a fresh table. Its counter numbers the texts from 1 in ORDER BY order.
                ' For example, with the services "Noleggio" and "Trasporto", Noleggio gets ID 1
                ' and Trasporto gets ID 2.
                resop = TryExecute(db, "INSERT INTO Servizi (Descrizione)  " & _
                                    "SELECT DISTINCT CONTRATTI_D.Rifiuto_Servizio " & _
                                    "FROM CONTRATTI_D " & _
                                    "WHERE CONTRATTI_D.Id_Rifiuto=-1 " & _
                                    "ORDER BY CONTRATTI_D.Rifiuto_Servizio ")
                ' Replaces the shared -1 marker with a distinct negative key per service, so with
                ' the example above Trasporto lines become -2. The first service in sort order
                ' gets ID 1 and keeps the value -1.
                resop = TryExecute(db, "UPDATE CONTRATTI_D INNER JOIN Servizi ON CONTRATTI_D.Rifiuto_Servizio = Servizi.Descrizione " & _
                                    " SET CONTRATTI_D.Id_Rifiuto = -[Servizi].[ID] " & _
                                    "WHERE CONTRATTI_D.Id_Rifiuto=-1 ")
                ' FATTURE_D is matched on its own Servizio text. An invoice line whose text
                ' appears on no CONTRATTI_D service line finds no Servizi row and keeps -1.
                resop = TryExecute(db, "UPDATE FATTURE_D INNER JOIN Servizi ON FATTURE_D.Servizio = Servizi.Descrizione " & _
                                    " SET FATTURE_D.Rifiuto = -[Servizi].[ID] " & _
                                    "WHERE FATTURE_D.Rifiuto=-1 ")
                ' Once Servizi is dropped, the text-to-key mapping survives only in the negative
                ' IDs written above.
                resop = TryExecute(db, "DROP TABLE Servizi ")

                ' Also written when an accepted error skipped part of the renumbering, since each
                ' statement above is tolerated on its own.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24013 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24013 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Creates sysPrintingKeys with an index and records 2.4.0.14.
    ''' </summary>
    Friend Shared Function UpgradeTo24014() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 14)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' Separate index on KeyValue; SessionID is not indexed.
                resop = TryExecute(db, "CREATE TABLE sysPrintingKeys (SessionID integer, KeyValue integer) ")
                resop = TryExecute(db, "CREATE INDEX idxPrintingKeys ON sysPrintingKeys (KeyValue) ")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24014 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24014 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds producer types, a commercial-contact block on AZIENDE, and packaging fields on contract
    ''' and offer details. It also gives TIPO_ATTREZZATURE an ID counter and six standard container
    ''' rows. Each statement runs through TryExecute on its own.
    ''' </summary>
    Friend Shared Function UpgradeTo24015() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 15)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' In Jet DDL, int is the same 32-bit type as integer.
                resop = TryExecute(db, "CREATE TABLE TipologiaProduttore (ID int, Descrizione text(30)) ")
                ' No column list, so the values go to ID and then Descrizione, in table column
                ' order.
                resop = TryExecute(db, "INSERT INTO TipologiaProduttore VALUES(0, 'Nessuno') ")
                resop = TryExecute(db, "INSERT INTO TipologiaProduttore VALUES(1, 'Micro') ")
                resop = TryExecute(db, "INSERT INTO TipologiaProduttore VALUES(2, 'Industriale') ")
                resop = TryExecute(db, "INSERT INTO TipologiaProduttore VALUES(3, 'P.A.') ")

                ' Added after TipologiaProduttore is seeded; the column holds one of its IDs 0 to
                ' 3 by value.
                resop = TryExecute(db, "ALTER TABLE UNITA_LOCALI ADD COLUMN TipologiaProduttore int   ")
                ' No WHERE clause: every unit is set to 0 ('Nessuno'), and a rerun resets them
                ' again.
                resop = TryExecute(db, "UPDATE UNITA_LOCALI SET TipologiaProduttore=0 ")

                ' All ten Comm_ columns come in one ALTER, so TryExecute accepts or rethrows them
                ' as one statement.
                resop = TryExecute(db, "ALTER TABLE AZIENDE ADD COLUMN Comm_Cognome text(50), Comm_Nome text(50), " & _
                                     " Comm_Indirizzo text(50), Comm_Civico text(10), Comm_CAP text(5), Comm_Comune text(50), " & _
                                     " Comm_Provincia text(2), Comm_Nazionalita text(50), Comm_Telefono text(20), Comm_FAX text(20) ")

                'nuovo formato di peso del rifiuto
                resop = TryExecute(db, "ALTER TABLE Contratti_D ADD COLUMN idImballo int, qtaPrevista double, NumeroImballi int ")
                ' Offerte_D gets ID_ULFornitore, as CONTRATTI_D did in UpgradeTo24012.
                resop = TryExecute(db, "ALTER TABLE Offerte_D ADD COLUMN [ID_ULFornitore] integer ")
                resop = TryExecute(db, "ALTER TABLE Offerte_D ADD COLUMN idImballo int, qtaPrevista double, NumeroImballi int ")
                'aggiungo campo id a tipo_attrezzature (prevedendo gestione indici)
                resop = TryExecute(db, "ALTER TABLE TIPO_ATTREZZATURE ADD COLUMN [ID] counter ")
                ' Indexes the new counter column ID.
                resop = TryExecute(db, "CREATE INDEX idxTipoAttrezzature_ID ON TIPO_ATTREZZATURE (ID) ")

                'inserimento standard tipi fusti
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('FS1', 'FUSTI LT.100') ")
                ' Only Codice and Descrizione are given. ID is filled by the counter column added
                ' above.
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('FS2', 'FUSTI LT.200') ")
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('FS3', 'FUSTI LT.30') ")
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('FS6', 'FUSTI LT.60') ")
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('SAC', 'SACCHI') ")
                resop = TryExecute(db, "INSERT INTO TIPO_ATTREZZATURE (Codice, Descrizione) VALUES('SEC', 'SECCHIELLI') ")

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24015 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24015 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds DataChiusura to Contratti_T, defines StatisticaContratti over contracts and movements,
    ''' and defines qUltimiRitiri over ScadenzarioRitiri, then records 2.4.0.16.
    ''' </summary>
    Friend Shared Function UpgradeTo24016() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 16)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB


                ' DataChiusura is added before the StatisticaContratti query below, which reads
                ' it.
                resop = TryExecute(db, "ALTER TABLE Contratti_T ADD COLUMN DataChiusura DATETIME ")

                Try
                    ' Both queries are built in the same inner Try, so an accepted error on the
                    ' first one skips the second.
                    Dim qd As New DAO.QueryDef()
                    ' The end of the contract window is chosen as follows. With no Data_Scadenza
                    ' and no DataChiusura it is now. With only DataChiusura it is DataChiusura.
                    ' With only Data_Scadenza it is Data_Scadenza. With both, DataChiusura wins.
                    ' Movements are matched to contracts by DETENTORE equal to the contract's
                    ' unit.
                    qd.SQL = "SELECT CONTRATTI_T.ID_Contratto, CONTRATTI_T.Cod_Contratto, CONTRATTI_T.Des_Contratto, CONTRATTI_T.ID_Unita_Locale,  " & _
                             "CONTRATTI_T.Data_Contratto, CONTRATTI_T.Data_Scadenza, CONTRATTI_T.Aliquota_IVA, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, " & _
                             " RIGHE_MOVIMENTI.NUMERO_RIGA, RIGHE_MOVIMENTI.RIFIUTO, RIGHE_MOVIMENTI.QUANTITA, RIGHE_MOVIMENTI.PESO_VERIFICA_DESTINO " & _
                             " FROM (CONTRATTI_T INNER JOIN TESTATA_MOVIMENTI ON CONTRATTI_T.ID_Unita_Locale = TESTATA_MOVIMENTI.DETENTORE) " & _
                             "INNER JOIN RIGHE_MOVIMENTI  ON TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO " & _
                             " WHERE (((TESTATA_MOVIMENTI.DATA_MOVIMENTO)>=[CONTRATTI_T].[Data_Contratto]  " & _
                             " And (TESTATA_MOVIMENTI.DATA_MOVIMENTO)<=iif(Data_Scadenza is null, " & _
                             " iif(DataChiusura is null, now, DataChiusura), iif(DataChiusura is null, Data_Scadenza, DataChiusura) ) )) " & _
                             " ORDER BY CONTRATTI_T.ID_Unita_Locale, TESTATA_MOVIMENTI.DATA_MOVIMENTO, TESTATA_MOVIMENTI.NUMERO_MOVIMENTO, RIGHE_MOVIMENTI.NUMERO_RIGA; "
                    qd.Name = "StatisticaContratti"

                    Try
                        db.QueryDefs.Delete("StatisticaContratti")
                    Catch ex As Exception

                    End Try
                    db.QueryDefs.Append(qd)

                    ' A new QueryDef is needed for the second query, because the first object now
                    ' belongs to the QueryDefs collection.
                    qd = New DAO.QueryDef()
                    ' Max ignores NULL DataRitiro, and Count counts every scheduled row. A
                    ' contract with three scheduled pickups, two of them done, returns the later
                    ' of the two done dates and RitiriProgrammati = 3.
                    qd.SQL = "SELECT ScadenzarioRitiri.ID_Contratto, Max(ScadenzarioRitiri.DataRitiro) AS MaxDiDataRitiro  " & _
                             ", Count(ScadenzarioRitiri.ID_Contratto) AS RitiriProgrammati  " & _
                             "FROM ScadenzarioRitiri  GROUP BY ScadenzarioRitiri.ID_Contratto"

                    ' Like the first query, it is deleted and then appended, so each run redefines
                    ' it.
                    qd.Name = "qUltimiRitiri"
                    Try
                        db.QueryDefs.Delete("qUltimiRitiri")
                    Catch ex As Exception
                    End Try
                    db.QueryDefs.Append(qd)

                    qd = Nothing
                Catch err As Exception
                    Dim exCode As Boolean = CheckCOMException(err)
                    If Not exCode Then
                        Throw err
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24016 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24016 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adjusts NAZIONI, reloads the ISTAT tables, adds NoteOrdineServizio to CONTRATTI_T, and
    ''' records 2.4.0.17.
    ''' </summary>
    Friend Shared Function UpgradeTo24017() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 17)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' NazDesc is widened to text(60) and allows NULL.
                resop = TryExecute(db, "ALTER TABLE [NAZIONI] ALTER COLUMN NazDesc text(60) NULL")
                resop = TryExecute(db, "ALTER TABLE [NAZIONI] ADD COLUMN NazDescInt text(60) NULL")
                ' CodISTAT is a plain integer column, filled from [Cod Stato] by
                ' AggiornaCodiciISTAT.
                resop = TryExecute(db, "ALTER TABLE [NAZIONI] ADD COLUMN CodISTAT integer")

                ' Must follow the two NAZIONI ALTERs above, because the reload writes NazDescInt
                ' and CodISTAT.
                AggiornaCodiciISTAT()

                Try
                    ' Runs after the ISTAT reload, in its own Try with CheckCOMException.
                    db.Execute("ALTER TABLE CONTRATTI_T ADD COLUMN [NoteOrdineServizio] text(250) NULL")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                ' Reached only if AggiornaCodiciISTAT did not raise, because that call has no
                ' inner handler here.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24017 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24017 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Drops IX_Fatture_T_Numero, adds an index on AUTORIZZAZIONI, and records 2.4.0.18.
    ''' </summary>
    Friend Shared Function UpgradeTo24018() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 18)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' Drops the index on Numero created in UpgradeTo224 and leaves the (Numero,
                    ' Anno) primary key, under which the same Numero may appear again in a different
                    ' Anno.
                    db.Execute("ALTER TABLE Fatture_T DROP CONSTRAINT IX_Fatture_T_Numero")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                Try
                    ' A non-unique composite index led by NUMERO_AUTORIZZAZIONE, so searches by
                    ' authorization number can use it.
                    db.Execute("CREATE INDEX idxAutorizzazioni ON AUTORIZZAZIONI ([NUMERO_AUTORIZZAZIONE], [INIZIO_VALIDITA])")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24018 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24018 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Writes DisabilitaControlloGiacenza = N into the configuration file and records 2.4.0.19.
    ''' </summary>
    Friend Shared Function UpgradeTo24019() As Boolean
        Dim mTargetVersion As New Version(2, 4, 0, 19)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Try
                    ' The value is written to the configuration, not to the database; the
                    ' CheckCOMException handler expects a COMException.
                    VariabiliCostanti.FileConfigurazione.Scrivi(VariabiliCostanti.FileConfigurazione.SezioneConfigurazione, "DisabilitaControlloGiacenza", "N")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try


                ' No database statement runs in this step, so the transaction pair wraps only the
                ' version write.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo24019 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo24019 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds NumSerieSpedizione to both movement row tables, widens two AZIENDE columns, and records
    ''' 2.5.2.0.
    ''' </summary>
    Friend Shared Function UpgradeTo25200() As Boolean
        Dim mTargetVersion As New Version(2, 5, 2, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' One Try for all four statements. An existing NumSerieSpedizione on
                    ' RIGHE_MOVIMENTI skips the STORICO column and both AZIENDE widenings.
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI ADD COLUMN [NumSerieSpedizione] text(15) NULL")
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI_STORICO ADD COLUMN [NumSerieSpedizione] text(15) NULL")

                    ' CODICE_FISCALE and PARTITA_IVA are widened to text(30).
                    db.Execute("ALTER TABLE AZIENDE ALTER COLUMN [CODICE_FISCALE] TEXT(30)")
                    db.Execute("ALTER TABLE AZIENDE ALTER COLUMN [PARTITA_IVA] TEXT(30)")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo25200 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo25200 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds internal-movement support: flags on movement headers and warehouse documents, tables
    ''' tRegMovInt and tEndOfWaste, and two queries that read tRegMovInt. This is the first step
    ''' declared Private, and it is reached through UpgradeTo.
    ''' </summary>
    Private Shared Function UpgradeTo26200() As Boolean
        Dim mTargetVersion As New Version(2, 6, 2, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' One Try covers every statement down to the queries. The first duplicate that
                    ' CheckCOMException accepts skips all the later statements, and the version is
                    ' still written.
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI ADD COLUMN [IsMovimentoInterno] bit NULL")
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI_STORICO ADD COLUMN [IsMovimentoInterno] bit NULL")
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI ADD COLUMN [RiferimentoCaricoInternal] text(255)")

                    db.Execute("ALTER TABLE MAGAZZINO_T ADD COLUMN [IsMovimentoInterno] bit NULL")
                    db.Execute("ALTER TABLE MATERIALI ADD COLUMN [IdRifiuto] integer")

                    ' tRegMovInt links a movement (ID_Movimento) and a warehouse document
                    ' (ID_Magazzino) within a year. qCarichiMovInterni joins it by movement and
                    ' qScarichiMovInterni by warehouse document, and both filter on IsScaricato.
                    db.Execute("CREATE TABLE [tRegMovInt] ([ID_Movimento] integer, [ID_Magazzino] integer, [IsScaricato] bit, [Anno] integer)")
                    ' Quantity per material. UpgradeTo26201 adds an Anno column to it.
                    db.Execute("CREATE TABLE [tEndOfWaste] ([ID_Materiale] integer, [Quantita] double)")

                    ' One QueryDef variable is reused for both queries, with a New object each
                    ' time.
                    Dim qd As DAO.QueryDef
                    qd = New DAO.QueryDef()
                    ' DAO stores True as -1 and False as 0. This query sums quantity per holder
                    ' and waste, counting only internal movements registered in tRegMovInt for the
                    ' same year and not yet marked IsScaricato.
                    qd.SQL = "SELECT TESTATA_MOVIMENTI.DETENTORE AS ID_Unita_Locale, RIGHE_MOVIMENTI.RIFIUTO AS ID_Rifiuto, Sum(RIGHE_MOVIMENTI.QUANTITA) AS TotCarico " & _
                             " FROM (TESTATA_MOVIMENTI INNER JOIN RIGHE_MOVIMENTI ON " & _
                             " TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = RIGHE_MOVIMENTI.NUMERO_MOVIMENTO) INNER JOIN tRegMovInt " & _
                             " ON (TESTATA_MOVIMENTI.ANNO = tRegMovInt.Anno) AND (TESTATA_MOVIMENTI.NUMERO_MOVIMENTO = tRegMovInt.ID_Movimento) " & _
                             " WHERE TESTATA_MOVIMENTI.TIPO_MOVIMENTO=5 AND TESTATA_MOVIMENTI.IsMovimentoInterno=-1 AND (tRegMovInt.IsScaricato=0 ) " & _
                             " GROUP BY TESTATA_MOVIMENTI.DETENTORE, RIGHE_MOVIMENTI.RIFIUTO;"
                    qd.Name = "qCarichiMovInterni"

                    Try
                        ' Deleted by the name just set, so the name is written only once.
                        db.QueryDefs.Delete(qd.Name)
                    Catch ex As Exception

                    End Try

                    db.QueryDefs.Append(qd)

                    qd = New DAO.QueryDef()
                    ' The counterpart of qCarichiMovInterni: it lists warehouse lines of internal
                    ' movements whose tRegMovInt row is already marked IsScaricato = -1, joined on
                    ' both ID_Magazzino and Anno.
                    qd.SQL = "SELECT MAGAZZINO_T.Anno, MAGAZZINO_T.ID_Unita_Locale, tRegMovInt.ID_Movimento, MAGAZZINO_T.Id_Rifiuto, MAGAZZINO_D.Id_Materiale, MAGAZZINO_D.Qta AS TotScarico, MAGAZZINO_T.IsMovimentoInterno " & _
                         " FROM (MAGAZZINO_T INNER JOIN MAGAZZINO_D ON MAGAZZINO_T.Anno = MAGAZZINO_D.Anno AND MAGAZZINO_T.ID_Magazzino = MAGAZZINO_D.ID_Magazzino) INNER JOIN tRegMovInt ON MAGAZZINO_T.ID_Magazzino = tRegMovInt.ID_Magazzino AND MAGAZZINO_T.Anno = tRegMovInt.Anno " & _
                         " WHERE MAGAZZINO_T.IsMovimentoInterno=-1 AND tRegMovInt.IsScaricato=-1;"

                    qd.Name = "qScarichiMovInterni"
                    Try
                        db.QueryDefs.Delete(qd.Name)
                    Catch ex As Exception

                    End Try
                    ' qd is released after the second Append, and both queries are now saved in
                    ' the database.
                    db.QueryDefs.Append(qd)
                    qd = Nothing


                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                ' Written also when an accepted error skipped part of the block.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo26200 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo26200 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds RiferimentoCaricoInternal to RIGHE_MOVIMENTI_STORICO and Anno to tEndOfWaste, then
    ''' fills the missing years and records 2.6.2.1.
    ''' </summary>
    Private Shared Function UpgradeTo26201() As Boolean
        Dim mTargetVersion As New Version(2, 6, 2, 1)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' An existing RiferimentoCaricoInternal skips the Anno column and its fill
                    ' below.
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI_STORICO ADD COLUMN [RiferimentoCaricoInternal] text(255)")
                    db.Execute("ALTER TABLE [tEndOfWaste] ADD COLUMN [Anno] integer")
                    ' Fills a fixed year only into rows where Anno is NULL, so a rerun changes
                    ' nothing.
                    db.Execute("UPDATE [tEndOfWaste] SET [Anno]=2017 WHERE [Anno] is null")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                ' Written even when the existing-column error skipped the Anno changes.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo26201 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo26201 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Creates the DDT_T and DDT_D tables and the tCausali lookup with twelve descriptions, then
    ''' records 2.6.2.2.
    ''' </summary>
    Private Shared Function UpgradeTo26202() As Boolean
        Dim mTargetVersion As New Version(2, 6, 2, 2)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' Header table: RowID is a counter, Tipo is a single character, and no key or
                    ' index is declared.
                    db.Execute("CREATE TABLE [DDT_T] ([RowID] counter, [Anno] integer, [Numero] integer, [Data] date, [ID_Cedente] integer, [ID_Cessionario] integer, [ID_Trasportatore] integer, [ID_Causale] integer, [Tipo] text(1), [AliquotaIVA] double)")
                    ' Detail table: DdtRowID holds the RowID of the DDT_T header by value, with no
                    ' declared constraint.
                    db.Execute("CREATE TABLE [DDT_D] ([RowID] counter, [DdtRowID] integer, [ID_Materiale] integer, [QuantitaKg] double, [ImportoKg] double, [Totale] double)")

                    ' Created fresh, so its counter starts at 1 for the first insert below.
                    db.Execute("CREATE TABLE [tCausali] ([RowID] counter, [Descrizione] text(100))")
                    ' The table is new, so RowIDs 1 to 12 follow insertion order; moving an insert
                    ' changes the ID of every causale after it.
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Vendita')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Acquisto')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Conto visione')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Conto deposito')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Conto vendita')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Tentata vendita')")
                    ' The doubled apostrophe is the SQL escape inside a single-quoted literal and
                    ' is stored as a single one.
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Prestito d''uso')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Conto lavorazione')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Omaggio')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Riparazione / Riparazione in garanzia')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Reso per accredito')")
                    db.Execute("INSERT INTO [tCausali] ([Descrizione]) VALUES('Reso per sostituzione')")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo26202 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo26202 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Widens the PARAMETRI__SISTEMA key, adds INTERMEDIARIO_2 to both movement header tables, adds
    ''' three register-printing columns to UNITA_LOCALI and presets two of them, then reloads the
    ''' ISTAT tables and records 2.7.0.0.
    ''' </summary>
    Private Shared Function UpgradeTo270() As Boolean
        Dim mTargetVersion As New Version(2, 7, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' CHIAVE becomes text(20). qAnagraficheAttive in UpgradeTo32000 looks up
                    ' ANNO_COMP in this column.
                    db.Execute("ALTER TABLE PARAMETRI__SISTEMA ALTER COLUMN CHIAVE text(20)")

                    'fix INTERMEDIARIO_2
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI ADD COLUMN INTERMEDIARIO_2 integer")
                    ' The STORICO table gets the same column, so the two header tables keep the
                    ' same layout.
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI_STORICO ADD COLUMN INTERMEDIARIO_2 integer")
                    ' Existing movements get 0 instead of NULL in the new column; later filters
                    ' and joins on INTERMEDIARIO_2 rely on it being set.
                    db.Execute("UPDATE TESTATA_MOVIMENTI SET INTERMEDIARIO_2 = 0 WHERE INTERMEDIARIO_2 is null")
                    db.Execute("UPDATE TESTATA_MOVIMENTI_STORICO SET INTERMEDIARIO_2 = 0 WHERE INTERMEDIARIO_2 is null")

                    ' Three columns in one ALTER. DataInizioTenutaRegistro is a nullable date.
                    db.Execute("ALTER TABLE [UNITA_LOCALI] ADD COLUMN StampaRegistro bit, RemindStampaRegistro bit, DataInizioTenutaRegistro date NULL")

                    ' Units of companies with ST_REG true get both new flags set to -1 (True); all
                    ' other units keep NULL.
                    db.Execute("UPDATE AZIENDE AS A INNER JOIN UNITA_LOCALI AS U ON A.AZIENDA = U.AZIENDA SET U.StampaRegistro = -1, U.RemindStampaRegistro = -1 WHERE A.ST_REG=-1")

                    ' Sits inside the same Try as the ALTERs. A tolerated duplicate earlier in the
                    ' block skips this reload too.
                    AggiornaCodiciISTAT()

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo270 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo270 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds six columns to AUTORIZZAZIONI in one ALTER and records 2.7.1.0.
    ''' </summary>
    Private Shared Function UpgradeTo271() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' One statement for all six columns, so a single accepted error covers them
                    ' together.
                    db.Execute("ALTER TABLE AUTORIZZAZIONI ADD COLUMN OperazioniRecupero text(50), OperazioniSmaltimento text(50), IdEnteRilascio integer, IdTipoAutorizzazioneMUD integer, IsRinnovoAutocertificato bit, IsScaduta bit")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo271 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo271 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Runs the same catalogue refresh as UpgradeTo247 from CERUpdate.mdb and records 2.7.1.1.
    ''' Unlike UpgradeTo247, the refresh sits in a Try whose catch accepts CheckCOMException codes.
    ''' </summary>
    Private Shared Function UpgradeTo27101() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 1)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                ' Declared as Nothing and opened inside the Try, so a failure while opening
                ' CERUpdate.mdb is also tested by CheckCOMException, and the Finally needs the
                ' Nothing check.
                Dim dbup As DAO.Database = Nothing
                Dim rsver As DAO.Recordset = Nothing
                Try
                    ' Opened shared and not read-only, in the same way as in UpgradeTo247.
                    dbup = DAODBEngine_definst.OpenDatabase(My.Application.Info.DirectoryPath & "\CERUpdate.mdb", False, False)
                    rsver = dbup.OpenRecordset("Select TOP 1 CER from ElencoCER", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    ' TOP 1 makes this a plain emptiness test.
                    If rsver.RecordCount > 0 Then

                        Dim sSQLup As String
                        ' Same three-pass refresh as UpgradeTo247. Descriptions still equal to the
                        ' catalogue text are blanked, the catalogue is replaced from
                        ' CERUpdate.mdb, and only the blanked rows are refilled. User-edited
                        ' descriptions are never touched.
                        sSQLup = "UPDATE CLASSIFICAZIONE_RIFIUTI INNER JOIN RIFIUTI " & _
                                    " ON CLASSIFICAZIONE_RIFIUTI.CODICE = RIFIUTI.CODICE " & _
                                    " SET RIFIUTI.DESCRIZIONE = NULL " & _
                                    " WHERE CLASSIFICAZIONE_RIFIUTI.DESCRIZIONE=RIFIUTI.DESCRIZIONE "
                        ' TryExecute returns True or throws, so each If below is entered whenever
                        ' the statement before it did not raise.
                        resop = TryExecute(db, sSQLup)

                        If resop Then
                            ' A plain Execute: its error goes to the catch below, where
                            ' CheckCOMException decides whether the step can go on.
                            db.Execute("DELETE * FROM CLASSIFICAZIONE_RIFIUTI")
                            sSQLup = "INSERT INTO CLASSIFICAZIONE_RIFIUTI (CODICE, DESCRIZIONE, PERICOLOSO) " & _
                                     " SELECT CER, DESCRIZIONE, PERICOLOSO " & _
                                     " FROM ElencoCER IN '" & My.Application.Info.DirectoryPath & "\CERUpdate.mdb' ORDER BY CER "
                            resop = TryExecute(db, sSQLup)
                        End If

                        If resop Then
                            sSQLup = "UPDATE CLASSIFICAZIONE_RIFIUTI INNER JOIN RIFIUTI " & _
                                     " ON CLASSIFICAZIONE_RIFIUTI.CODICE = RIFIUTI.CODICE " & _
                                     " SET RIFIUTI.DESCRIZIONE = [CLASSIFICAZIONE_RIFIUTI].[DESCRIZIONE] " & _
                                     " WHERE RIFIUTI.DESCRIZIONE IS NULL "
                            resop = TryExecute(db, sSQLup)
                        End If

                        If resop Then
                            MessageBox.Show("Aggiornamento elenco CER completato." & vbCrLf & _
                                 "Codici e descrizioni sono allineati alla direttiva europea vigente." & vbCrLf & _
                                 "IMPORTANTE: aggiornare le classi di pericolo nelle singole anagrafiche rifiuto.", "Aggiornamento elenco CER aprile 2018", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Logger.WriteLog("Errore nell'aggiornamento dei Codici CER", "dbUpgradeHelper.UpgradeTo27101", True)
                        End If
                    Else
                        ' An empty update catalogue counts as success, and the catalogue is left
                        ' as it was.
                        resop = True
                    End If
                Catch ex As Exception
                    ' An accepted COM error anywhere in the CER refresh, including opening
                    ' CERUpdate.mdb, lets the step go on to the version write.
                    resop = CheckCOMException(ex)

                    If Not resop Then
                        Throw ex
                    End If

                Finally
                    ' Runs on every path, so both CERUpdate.mdb handles are released before the
                    ' version write.
                    If rsver IsNot Nothing Then rsver.Close()
                    If dbup IsNot Nothing Then dbup.Close()
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            ' Set after the If, so every path that reaches this line reports success, a skipped
            ' step included.
            resop = True

        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            resop = False
            ' Rolls back the transaction opened above, which also holds the version write.
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
        UpgradeTo27101 = resop
    End Function


    ''' <summary>
    ''' Inserts three mixed waste types with explicit Tipologia values into TIPOLOGIE_RIFIUTI and
    ''' records 2.7.1.2.
    ''' </summary>
    Private Shared Function UpgradeTo27102() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 2)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    ' The inner catch rethrows everything it does not accept, so the outer catch
                    ' receives the same exception, fails the same test and rethrows it again.
                    Try
                        ' Explicit Tipologia values 201 to 203; -1 is True for Pericoloso.
                        db.Execute("INSERT INTO [TIPOLOGIE_RIFIUTI] ([Tipologia],[Descrizione],[Pericoloso]) VALUES(201, 'Urbano misto', -1)")
                        db.Execute("INSERT INTO [TIPOLOGIE_RIFIUTI] ([Tipologia],[Descrizione],[Pericoloso]) VALUES(202, 'Speciale misto', -1)")
                        db.Execute("INSERT INTO [TIPOLOGIE_RIFIUTI] ([Tipologia],[Descrizione],[Pericoloso]) VALUES(203, 'Speciale misto recuperabile', -1)")

                    Catch ex As Exception
                        Dim exCode As Boolean = CheckCOMException(ex)
                        If Not exCode Then
                            Throw ex
                        End If
                    End Try

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                ' Written also when an accepted error stopped the inserts part-way.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo27102 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo27102 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Creates the tPersoneDaContattare contact table and records 2.7.1.3.
    ''' </summary>
    Private Shared Function UpgradeTo27103() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 3)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                Try
                    Try
                        ' idUL holds a unit reference by value. ID is a counter, and no key is
                        ' declared.
                        db.Execute("CREATE TABLE tPersoneDaContattare ([ID] counter, [idUL] integer, [Nome] text(50), [Cognome] text(50), [CodiceFiscale] text(16), [Telefono] text(20), [Fax] text(20), [email] text(100), [Ruolo] text(50))")
                    Catch ex As Exception
                        Dim exCode As Boolean = CheckCOMException(ex)
                        If Not exCode Then
                            Throw ex
                        End If
                    End Try

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo27103 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo27103 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Converts RIFERIMENTO_CARICO to MEMO in both movement row tables, lifting the 255-character
    ''' limit of the text(255) type set in UpgradeTo244 and UpgradeTo245.
    ''' </summary>
    Private Shared Function UpgradeTo27104() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 4)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    Try
                        ' MEMO is the Jet long-text type, the same as the Longtext used in earlier
                        ' steps.
                        db.Execute("ALTER TABLE RIGHE_MOVIMENTI ALTER COLUMN RIFERIMENTO_CARICO MEMO")
                        ' Shares the Try with the line above, so an accepted error there skips
                        ' this conversion.
                        db.Execute("ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN RIFERIMENTO_CARICO MEMO")
                    Catch ex As Exception
                        Dim exCode As Boolean = CheckCOMException(ex)
                        If Not exCode Then
                            Throw ex
                        End If
                    End Try
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo27104 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo27104 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function


    ''' <summary>
    ''' Adds CodiceImpianto to TipologiaImpianto, renames the existing rows and adds IDs 32 to 34.
    ''' It also corrects the CAP of one comune in COMUNI, UNITA_LOCALI and AZIENDE, then records
    ''' 2.7.1.6.
    ''' </summary>
    Private Shared Function UpgradeTo27106() As Boolean
        Dim mTargetVersion As New Version(2, 7, 1, 6)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB

                ' A single Try covers all the statements in this step. If the CodiceImpianto
                ' column already exists, the updates, inserts and CAP changes below are all
                ' skipped.
                Try
                    ' text(3), although every code written below has two characters.
                    db.Execute("ALTER TABLE TipologiaImpianto ADD COLUMN [CodiceImpianto] text(3)")

                    ' The VB doubling produces the SQL literal "ND ""non dichiarato""", which is
                    ' stored as: ND "non dichiarato".
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""00"", [Descrizione]=""ND """"non dichiarato"""""" WHERE ID=0")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""21"", [Descrizione]=""Discarica (D1, D5, D12)"" WHERE ID=1")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""22"", [Descrizione]=""Impianto di compostaggio (R3)"" WHERE ID=2")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""23"", [Descrizione]=""Inceneritore (D10)"" WHERE ID=3")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""24"", [Descrizione]=""Impianto di trattamento chimico-fisico, biologico e di miscelazione (D8, D9, D14)"" WHERE ID=4")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""25"", [Descrizione]=""Impianto di coincenerimento (R1)"" WHERE ID=5")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""26"", [Descrizione]=""Impianto di digestione anaerobica (R3)"" WHERE ID=6")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""27"", [Descrizione]=""Recupero di materia (R2, R3, R4, R5, R6, R7, R8, R9, R13)"" WHERE ID=7")
                    ' No row is updated for ID 8, which UpgradeTo244 left out of its reload.
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""29"", [Descrizione]=""Impianti che effettuano una o più operazioni di smaltimento (D2, D4, D13)"" WHERE ID=9")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""30"", [Descrizione]=""Impianto per il deposito preliminare (D15)"" WHERE ID=10")
                    db.Execute("UPDATE TipologiaImpianto SET [CodiceImpianto] = ""31"", [Descrizione]=""Impianto per la messa in riserva (R13)"" WHERE ID=11")
                    ' These new IDs equal their CodiceImpianto (32 to 34). The older IDs do not;
                    ' for example, ID 1 has code "21".
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [CodiceImpianto], [Descrizione]) VALUES(32, ""32"", ""Impianto di trattamento integrato anaerobico/aerobico (R3)"")")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [CodiceImpianto], [Descrizione]) VALUES(33, ""33"", ""Impianto di trattamento meccanico o meccanico biologico del rifiuto urbano"")")
                    db.Execute("INSERT INTO TipologiaImpianto ([ID], [CodiceImpianto], [Descrizione]) VALUES(34, ""34"", ""Impianto di trattamento preliminare al recupero da R1 a R11 (R12)"")")

                    'bug comune
                    db.Execute("UPDATE COMUNI SET [CAP]=""25060"" WHERE [CODICE]=""017030"" ")
                    ' Units are matched by their ISTAT_COMUNE code, given as the six-character
                    ' text "017030" with its leading zero. Units with a NULL code are not changed.
                    db.Execute("UPDATE UNITA_LOCALI SET [CAP]=""25060"" WHERE [ISTAT_COMUNE]=""017030"" ")

                    ' AZIENDE holds no ISTAT code, so companies are matched to COMUNI by PROVINCIA
                    ' and name. The CODICE filter limits the change to the one comune corrected
                    ' above.
                    db.Execute("UPDATE AZIENDE INNER JOIN COMUNI ON AZIENDE.PROVINCIA = COMUNI.PROVINCIA AND AZIENDE.COMUNE = COMUNI.DESCRIZIONE " & _
                               " SET [Aziende].[Cap] = [COMUNI].[CAP] WHERE([COMUNI].[CAP] Is Not Null) AND [COMUNI].[CODICE]=""017030"" ")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo27106 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo27106 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    'aggiornamento codici ISTAT in seguito all'avvento della nuova versione sprint
    Private Shared Function UpgradeTo29000() As Boolean
        ' Reruns AggiornaCodiciISTAT against the ISTAT.mdb in the application folder and records
        ' 2.9.0.0.
        Dim mTargetVersion As New Version(2, 9, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' Inside a Try. An accepted COM error stops the reload where it happened, and
                    ' the version is still written over whatever part of the reload had already
                    ' run.
                    AggiornaCodiciISTAT()
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo29000 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo29000 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds the GeneraBolla bit column to both movement row tables and records 2.9.2.0.
    ''' </summary>
    Private Shared Function UpgradeTo29200() As Boolean
        Dim mTargetVersion As New Version(2, 9, 2, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' An existing column on RIGHE_MOVIMENTI skips the STORICO column as well.
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI ADD COLUMN GeneraBolla bit NULL")
                    ' Both tables get the same nullable bit column.
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI_STORICO ADD COLUMN GeneraBolla bit NULL")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo29200 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo29200 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    'migrazione CE 3.0
    Private Shared Function UpgradeTo30000() As Boolean
        ' Adds IsGiacenzaLocked to UNITA_LOCALI, widens CLASSE_PERICOLO to text(100) NOT NULL in
        ' three tables, and rewrites every stored hazard-class list in those tables to
        ' comma-separated form. It then records 3.0.0.0.
        Dim mTargetVersion As New Version(3, 0, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                ' UInteger counter used only to decide when to yield to the UI.
                Dim ctr As UInteger
                ' One Try covers the column changes and all three rewrite loops. A tolerated
                ' duplicate on IsGiacenzaLocked skips all of them, and the version is still
                ' written.
                Try
                    ' This is the first statement of the shared Try, so on a rerun its error
                    ' decides whether anything else in the block runs.
                    db.Execute("ALTER TABLE UNITA_LOCALI ADD COLUMN IsGiacenzaLocked bit NULL")

                    'classificazione rifiuti: CTD 1.1.0.0; allargo classi pericolo a 100 car
                    db.Execute("ALTER TABLE RIFIUTI ALTER COLUMN CLASSE_PERICOLO text(100) NOT NULL")
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI ALTER COLUMN CLASSE_PERICOLO text(100) NOT NULL")
                    db.Execute("ALTER TABLE RIGHE_MOVIMENTI_STORICO ALTER COLUMN CLASSE_PERICOLO text(100) NOT NULL")

                    'classi pericolo per rb storico
                    Dim rs As DAO.Recordset
                    ' len() of NULL is NULL, which is never > 0, so the filter skips both NULL and
                    ' blank CLASSE_PERICOLO values.
                    rs = db.OpenRecordset("SELECT RIFERIMENTO, CLASSE_PERICOLO FROM RIFIUTI WHERE len(ltrim(rtrim([CLASSE_PERICOLO]))) >0", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    ' An empty result skips the loop, and Close below still runs.
                    Do While Not rs.EOF
                        ' Edit opens the current row for change, Update writes it, and MoveNext
                        ' advances. The key columns are selected, but only CLASSE_PERICOLO is
                        ' written.
                        rs.Edit()
                        ' Turns spaces and dashes into commas, then collapses each run of commas
                        ' into one. "HP4 HP5" becomes "HP4,HP5", and "HP4 - HP5" becomes "HP4,,,HP5"
                        ' and then "HP4,HP5". The result is never longer than the input.
                        rs.Fields("CLASSE_PERICOLO").Value = Regex.Replace((rs.Fields("CLASSE_PERICOLO").Value).ToString.Trim.Replace(" ", ",").Replace("-", ","), ",+", ",")
                        ' The value is written back even when the rewrite leaves it unchanged, as
                        ' with "HP4" alone.
                        rs.Update()
                        rs.MoveNext()
                        ctr += 1
                        ' DoEvents every 50 rows keeps the window responsive during long loops;
                        ' ctr is reset before each table.
                        If ctr Mod 50 = 0 Then Application.DoEvents()
                    Loop
                    rs.Close()

                    ' Reset so that the next table counts its rows from zero.
                    ctr = 0
                    ' The same rewrite for the movement rows, selected by NUMERO_MOVIMENTO and
                    ' NUMERO_RIGA.
                    rs = db.OpenRecordset("SELECT NUMERO_MOVIMENTO, NUMERO_RIGA, CLASSE_PERICOLO FROM RIGHE_MOVIMENTI WHERE len(ltrim(rtrim([CLASSE_PERICOLO]))) >0", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    Do While Not rs.EOF
                        rs.Edit()
                        rs.Fields("CLASSE_PERICOLO").Value = Regex.Replace((rs.Fields("CLASSE_PERICOLO").Value).ToString.Trim.Replace(" ", ",").Replace("-", ","), ",+", ",")
                        rs.Update()
                        rs.MoveNext()
                        ctr += 1
                        If ctr Mod 50 = 0 Then Application.DoEvents()
                    Loop
                    rs.Close()

                    ctr = 0
                    ' The same rewrite for the history rows, whose selection also reads ANNO.
                    rs = db.OpenRecordset("SELECT NUMERO_MOVIMENTO, NUMERO_RIGA, ANNO, CLASSE_PERICOLO FROM RIGHE_MOVIMENTI_STORICO WHERE len(ltrim(rtrim([CLASSE_PERICOLO]))) >0", DAO.RecordsetTypeEnum.dbOpenDynaset)
                    Do While Not rs.EOF
                        rs.Edit()
                        rs.Fields("CLASSE_PERICOLO").Value = Regex.Replace((rs.Fields("CLASSE_PERICOLO").Value).ToString.Trim.Replace(" ", ",").Replace("-", ","), ",+", ",")
                        rs.Update()
                        rs.MoveNext()
                        ctr += 1
                        ' This table yields to the UI every 10 rows rather than every 50.
                        If ctr Mod 10 = 0 Then Application.DoEvents()
                    Loop
                    rs.Close()

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                ' Written even when an accepted error stopped the rewrite part-way through a
                ' table.
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo30000 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo30000 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Reruns AggiornaCodiciISTAT and records 3.0.0.1.
    ''' </summary>
    Private Shared Function UpgradeTo30001() As Boolean
        Dim mTargetVersion As New Version(3, 0, 0, 1)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' An accepted COM error inside the reload leaves it part-done and still lets
                    ' the version be written.
                    AggiornaCodiciISTAT()

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo30001 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo30001 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds RAEE and EOW flags and category columns, remaps TipologiaMateriali to MUD codes through
    ''' MudMappingID, adds three materials, and creates the tCategorieRAEE lookup with seven rows.
    ''' It then records 3.0.0.2.
    ''' </summary>
    Private Shared Function UpgradeTo30002() As Boolean
        Dim mTargetVersion As New Version(3, 0, 0, 2)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' Two nullable bit columns on Autorizzazioni, one statement each, inside the
                    ' shared Try.
                    db.Execute("ALTER TABLE Autorizzazioni ADD COLUMN GestioneRAEE bit NULL")
                    db.Execute("ALTER TABLE Autorizzazioni ADD COLUMN GestioneEOW bit NULL")

                    ' IDCategoriaRAEE on Magazzino_T, and later on Rifiuti, holds a tCategorieRAEE
                    ' ID by value.
                    db.Execute("ALTER TABLE Magazzino_T ADD COLUMN IDCategoriaRAEE int NULL")
                    db.Execute("ALTER TABLE TipologiaMateriali ADD COLUMN MudMappingID int NULL")
                    db.Execute("ALTER TABLE Rifiuti ADD COLUMN IDCategoriaRAEE int NULL ")

                    ' Seeds MudMappingID with ID so every existing row has a value; the explicit
                    ' overrides below then change only the rows they list.
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=[ID]")

                    ' New rows carry their own mapping: IDs 21, 22 and 23 map to 20, 21 and 22.
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione], [MudMappingID]) VALUES(21, ""Granulato di Conglomerato bituminoso"", 20 )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione], [MudMappingID]) VALUES(22, ""Materiali secondari derivanti dal recupero di prodotti assorbenti per la persona"", 21 )")
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione], [MudMappingID]) VALUES(23, ""Gomma vulcanizzata da PFU"", 22 )")

                    'migliorabile con relazioni...
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=19 WHERE [ID]=14")
                    ' Worked through: after the seed, ID 14 maps to 14 and ID 15 to 15. These
                    ' overrides send 14 to 19 and 15 to 23, and IDs 16 to 20 each drop by two, so
                    ' 16 maps to 14 and 20 to 18.
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=23 WHERE [ID]=15")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=14 WHERE [ID]=16")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=15 WHERE [ID]=17")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=16 WHERE [ID]=18")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=17 WHERE [ID]=19")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=18 WHERE [ID]=20")
                    ' These three repeat the mapping that the inserts above already stored for IDs
                    ' 21 to 23.
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=20 WHERE [ID]=21")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=21 WHERE [ID]=22")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=22 WHERE [ID]=23")
                    ' Renames by ID, so materials already classified under IDs 4, 17, 18 and 19
                    ' keep their classification with the new text.
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione] = ""Aggregati riciclati secondo la norma UNI 11531-1:2014"" WHERE [ID] = 4")
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione] = ""Materiali ceramici"" WHERE [ID] = 17")
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione] = ""Correttivi da Fanghi"" WHERE [ID] = 18")
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione] = ""Altri Fertilizzanti"" WHERE [ID] = 19")

                    ' Created fresh, so the counter gives IDs 1 to 7 in insertion order, while
                    ' MudCode is given explicitly for each row.
                    db.Execute("CREATE TABLE tCategorieRAEE ([ID] counter, [Descrizione] text(200), [MudCode] int)")

                    ' Gets ID 1 and MudCode 14. The next row gets ID 2 and MudCode 21.
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(Cat PF) Pannelli Fotovoltaici"", 14)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 1.) Apparecchiature per lo scambio di temperatura"", 21)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 2.) Schermi, monitor ed apparecchiature dotate di schermi con una superficie superiore a 100 cm2"", 22)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 3.) Lampade"", 23)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 4.) Apparecchiature di grandi dimensioni (con almeno una dimensione esterna superiore a 50 cm). Escluse appartenenti alle categorie 1, 2 e 3."", 24)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 5.) Apparecchiature di piccole dimensioni (con nessuna dimensione esterna superiore a 50 cm). Escluse appartenenti alle categorie 1, 2, 3 e 6."", 25)")
                    db.Execute("INSERT INTO tCategorieRAEE ([Descrizione], [MudCode]) VALUES (""(cat 6.) Piccole apparecchiature informatiche e per telecomunicazioni (con nessuna dimensione esterna superiore a 50 cm)."", 26)")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo30002 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo30002 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    'Aggiornamento codici ISTAT in seguito all'avvento della nuova versione Sprint
    Private Shared Function UpgradeTo31000() As Boolean
        ' Reruns AggiornaCodiciISTAT and records 3.1.0.0.
        Dim mTargetVersion As New Version(3, 1, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' Same tolerance as in UpgradeTo29000: an accepted code lets a partly done
                    ' reload be committed.
                    AggiornaCodiciISTAT()
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo31000 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo31000 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds idULEmittente to ContabExportLog, creates ContabExportLogDetails, and records 3.1.3.0.
    ''' </summary>
    Private Shared Function UpgradeTo31030() As Boolean
        Dim mTargetVersion As New Version(3, 1, 3, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()
                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' An existing idULEmittente skips the creation of ContabExportLogDetails.
                    db.Execute("ALTER TABLE ContabExportLog ADD COLUMN [idULEmittente] integer")
                    ' Three integer columns with no key or index declared.
                    db.Execute("CREATE TABLE ContabExportLogDetails ([Anno] integer, [idULEmittente] integer, [idMovimento] integer)")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo31030 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo31030 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Indexes the five party columns of TESTATA_MOVIMENTI, defines qAnagraficheAttive, reloads the
    ''' ISTAT tables, and records 3.2.0.0.
    ''' </summary>
    Private Shared Function UpgradeTo32000() As Boolean
        Dim mTargetVersion As New Version(3, 2, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' These five indexes cover exactly the columns read by the five IN subqueries
                    ' of qAnagraficheAttive below.
                    db.Execute("CREATE INDEX IX_TESTATA_MOVIMENTI_DETENTORE ON TESTATA_MOVIMENTI ([DETENTORE])")
                    ' Non-unique index, like the other four in this group.
                    db.Execute("CREATE INDEX IX_TESTATA_MOVIMENTI_TRASPORTATORE ON TESTATA_MOVIMENTI ([TRASPORTATORE])")
                    db.Execute("CREATE INDEX IX_TESTATA_MOVIMENTI_DESTINATARIO ON TESTATA_MOVIMENTI ([DESTINATARIO])")
                    db.Execute("CREATE INDEX IX_TESTATA_MOVIMENTI_INTERMEDIARIO ON TESTATA_MOVIMENTI ([INTERMEDIARIO])")
                    db.Execute("CREATE INDEX IX_TESTATA_MOVIMENTI_INTERMEDIARIO_2 ON TESTATA_MOVIMENTI ([INTERMEDIARIO_2])")

                    Dim qd As DAO.QueryDef
                    ' If PARAMETRI__SISTEMA has no ANNO_COMP row, the subquery yields no value,
                    ' the comparison is never true, and the query returns no rows.
                    qd = New DAO.QueryDef()
                    ' A unit with no authorization row, or one with no SCADENZA, gets 9000 as its
                    ' expiry year and therefore always passes the ANNO_COMP filter. A unit
                    ' qualifies only if it appears in at least one of the five party columns of
                    ' TESTATA_MOVIMENTI. The ANNO_COMP subquery must return a single row.
                    qd.SQL = "SELECT DISTINCT AZIENDE.AZIENDA, AZIENDE.RAGIONE_SOCIALE, AZIENDE.INDIRIZZO, AZIENDE.NUMERO_CIVICO, AZIENDE.CAP, AZIENDE.COMUNE, AZIENDE.PROVINCIA, AZIENDE.NAZIONE, AZIENDE.TELEFONO, AZIENDE.FAX, AZIENDE.CODICE_FISCALE, AZIENDE.PARTITA_IVA, AZIENDE.EMAIL, AZIENDE.PEC, U.RIFERIMENTO, U.NOME_INSEDIAMENTO, U.INDIRIZZO, U.NUMERO_CIVICO, U.CAP, U.COMUNE, U.PROVINCIA, U.NAZIONE, U.TELEFONO, U.FAX, U.EMAIL, U.TIPO_ATTIVITA, " & _
                                    " AUT.NUMERO_AUTORIZZAZIONE, AUT.INIZIO_VALIDITA, AUT.SCADENZA, AUT.REGIONE, AUT.TIPO_AUTORIZZAZIONE, TR.DESCRIZIONE, TR.PERICOLOSO " & _
                                    " FROM (((UNITA_LOCALI AS U INNER JOIN AZIENDE ON U.AZIENDA = AZIENDE.AZIENDA) LEFT JOIN AUTORIZZAZIONI AS AUT ON U.RIFERIMENTO = AUT.RIFERIMENTO_UNITA) " & _
                                    " LEFT JOIN TIPOLOGIE_RIFIUTI AS TR ON AUT.TIPO_RIFIUTO = TR.TIPOLOGIA) WHERE ((" & _
                                    vbTab & "   (U.RIFERIMENTO) In (SELECT DETENTORE FROM TESTATA_MOVIMENTI) " & _
                                    vbTab & "Or (U.RIFERIMENTO) In (SELECT TRASPORTATORE  FROM TESTATA_MOVIMENTI) " & _
                                    vbTab & "Or (U.RIFERIMENTO) In (SELECT DESTINATARIO FROM TESTATA_MOVIMENTI) " & _
                                    vbTab & "Or (U.RIFERIMENTO) In (SELECT INTERMEDIARIO FROM TESTATA_MOVIMENTI) " & _
                                    vbTab & "Or (U.RIFERIMENTO) In (SELECT INTERMEDIARIO_2 FROM TESTATA_MOVIMENTI)" & vbTab & "))" & _
                                    "  AND IIF(ISNULL(AUT.SCADENZA), 9000, year(AUT.SCADENZA)) >= (select VALORE FROM PARAMETRI__SISTEMA WHERE CHIAVE = ""ANNO_COMP"")"
                    qd.Name = "qAnagraficheAttive"

                    Try
                        db.QueryDefs.Delete(qd.Name)
                    Catch ex As Exception

                    End Try

                    ' Saved under the name set above, replacing any earlier definition that the
                    ' Delete removed.
                    db.QueryDefs.Append(qd)

                    qd = Nothing
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try
                ' Outside the Try, so any reload error goes to the outer handler, which shows it,
                ' rolls back and returns False.
                AggiornaCodiciISTAT()

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo32000 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo32000 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds ID_ULFatturazione to both movement header tables and records 3.2.1.0.
    ''' </summary>
    Private Shared Function UpgradeTo32100() As Boolean
        Dim mTargetVersion As New Version(3, 2, 1, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' An existing column on TESTATA_MOVIMENTI skips the STORICO column as well.
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI ADD COLUMN [ID_ULFatturazione] integer ")
                    db.Execute("ALTER TABLE TESTATA_MOVIMENTI_STORICO ADD COLUMN [ID_ULFatturazione] integer ")
                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo32100 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo32100 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Adds ID_MovimentoPadre to MAGAZZINO_T and two quantity columns to WRK_QUANTITA, and sets
    ''' ENABLE_MovMag_Creation in the configuration. It then reloads the ISTAT tables and records
    ''' 3.3.0.0.
    ''' </summary>
    Private Shared Function UpgradeTo33000() As Boolean
        Dim mTargetVersion As New Version(3, 3, 0, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    ' A nullable integer that holds a movement reference by value.
                    db.Execute("ALTER TABLE MAGAZZINO_T ADD COLUMN [ID_MovimentoPadre] integer ")
                    ' Two columns in one ALTER, so an accepted error covers both.
                    db.Execute("ALTER TABLE WRK_QUANTITA ADD COLUMN [QTA_RECUP_DaMovimento] double, [QTA_NONCER_DaMovimento] double ")
                    ' Configuration write inside the same Try, so it is skipped when a column
                    ' above already exists.
                    VariabiliCostanti.FileConfigurazione.Scrivi("Configurazione", "ENABLE_MovMag_Creation", "True")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try


                ' Outside the Try, as in UpgradeTo32000, so a reload error reaches the outer
                ' catch.
                AggiornaCodiciISTAT()

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo33000 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo33000 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Reruns AggiornaCodiciISTAT and records 3.3.1.0.
    ''' </summary>
    Private Shared Function UpgradeTo33100() As Boolean
        Dim mTargetVersion As New Version(3, 3, 1, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                ' No inner Try here, so every error from the reload rolls back the step.
                AggiornaCodiciISTAT()

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo33100 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo33100 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Renames ID 4, adds ID 24 and reassigns MudMappingID for IDs 0 to 24, then records 3.3.2.0.
    ''' </summary>
    Private Shared Function UpgradeTo33200() As Boolean
        Dim mTargetVersion As New Version(3, 3, 2, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    'tipologie materiali
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione]=""Aggregati riciclati"" WHERE [ID]=4")
                    ' The new row starts with a NULL MudMappingID, which the update that gives ID
                    ' 24 the value 2 fills in.
                    db.Execute("INSERT INTO TipologiaMateriali ([ID], [Descrizione]) VALUES(24, ""Ammendante compostato con fanghi"")")
                    'update mapping sui nuovi id tipologie
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=0 WHERE [ID]=0  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=1 WHERE [ID]=1  ")
                    ' After this block, each of IDs 0 to 24 holds a distinct MudMappingID from 0
                    ' to 24, in the order the updates are listed. Giving ID 24 the value 2 moves
                    ' IDs 2 to 13 up by one, to 3 to 14.
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=2 WHERE [ID]=24 ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=3 WHERE [ID]=2  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=4 WHERE [ID]=3  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=5 WHERE [ID]=4 ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=6 WHERE [ID]=5  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=7 WHERE [ID]=6  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=8 WHERE [ID]=7  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=9 WHERE [ID]=8  ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=10 WHERE [ID]=9 ")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=11 WHERE [ID]=10")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=12 WHERE [ID]=11")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=13 WHERE [ID]=12")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=14 WHERE [ID]=13")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=15 WHERE [ID]=16")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=16 WHERE [ID]=17")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=17 WHERE [ID]=18")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=18 WHERE [ID]=19")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=19 WHERE [ID]=20")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=20 WHERE [ID]=14")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=21 WHERE [ID]=21")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=22 WHERE [ID]=22")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=23 WHERE [ID]=23")
                    db.Execute("UPDATE TipologiaMateriali SET [MudMappingID]=24 WHERE [ID]=15")

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo33200 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo33200 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function

    ''' <summary>
    ''' Renames ID 4 again, reloads the ISTAT tables, and records 3.3.3.0.
    ''' </summary>
    Private Shared Function UpgradeTo33300() As Boolean
        Dim mTargetVersion As New Version(3, 3, 3, 0)
        Dim resop As Boolean

        Try
            If IsDbUpgradable(mTargetVersion) Then
                VariabiliCostanti.FunzioniDatabase.EnsureDatabase()
                VariabiliCostanti.FunzioniDatabase.InizioTransazione()

                Dim db As DAO.Database = VariabiliCostanti.FunzioniDatabase.CurrentDB
                Try
                    'tipologie materiali
                    db.Execute("UPDATE TipologiaMateriali SET [Descrizione]=""Aggregati recuperati"" WHERE [ID]=4")

                    ' Inside the Try here, unlike UpgradeTo33000, so an accepted COM error from
                    ' the reload lets the step go on.
                    AggiornaCodiciISTAT()

                Catch ex As Exception
                    Dim exCode As Boolean = CheckCOMException(ex)
                    If Not exCode Then
                        Throw ex
                    End If
                End Try

                VariabiliCostanti.FunzioniParametri.ScriviParametro("VERSIONEDB", mTargetVersion.ToString(4))
                VariabiliCostanti.FunzioniDatabase.FineTransazione()
            End If
            UpgradeTo33300 = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo33300 = False
            VariabiliCostanti.FunzioniDatabase.RollbackTransazione()
        End Try
    End Function


#Region "UpgradeTo"
    Friend Shared Function UpgradeTo(ByVal version As String) As Boolean
        Try
            Select Case version
                Case "2.4.0.1"
                    UpgradeTo = UpgradeTo241()
                Case "2.4.0.2"
                    UpgradeTo = UpgradeTo242()
                Case "2.4.0.3"
                    UpgradeTo = UpgradeTo243()
                Case "2.4.0.4"
                    UpgradeTo = UpgradeTo244()
                Case "2.4.0.5"
                    UpgradeTo = UpgradeTo245()
                Case "2.4.0.6"
                    UpgradeTo = UpgradeTo246()
                Case "2.4.0.7"
                    UpgradeTo = UpgradeTo247()
                Case "2.4.0.8"
                    UpgradeTo = UpgradeTo248()
                Case "2.4.0.9"
                    UpgradeTo = UpgradeTo249()
                Case "2.4.0.10"
                    UpgradeTo = UpgradeTo24010()
                Case "2.4.0.11"
                    UpgradeTo = UpgradeTo24011()
                Case "2.4.0.12"
                    UpgradeTo = UpgradeTo24012()
                Case "2.4.0.13"
                    UpgradeTo = UpgradeTo24013()
                Case "2.4.0.14"
                    UpgradeTo = UpgradeTo24014()
                Case "2.4.0.15"
                    UpgradeTo = UpgradeTo24015()
                Case "2.4.0.16"
                    UpgradeTo = UpgradeTo24016()
                Case "2.4.0.17"
                    UpgradeTo = UpgradeTo24017()
                Case "2.4.0.18"
                    UpgradeTo = UpgradeTo24018()
                Case "2.4.0.19"
                    UpgradeTo = UpgradeTo24019()
                Case "2.5.2.0"
                    UpgradeTo = UpgradeTo25200()
                Case "2.6.2.0"
                    UpgradeTo = UpgradeTo26200()
                Case "2.6.2.1"
                    UpgradeTo = UpgradeTo26201()
                Case "2.6.2.2"
                    UpgradeTo = UpgradeTo26202()
                Case "2.7.0.0"
                    UpgradeTo = UpgradeTo270()
                Case "2.7.1.0"
                    UpgradeTo = UpgradeTo271()
                Case "2.7.1.1"
                    UpgradeTo = UpgradeTo27101()
                Case "2.7.1.2"
                    UpgradeTo = UpgradeTo27102()
                Case "2.7.1.3"
                    UpgradeTo = UpgradeTo27103()
                Case "2.7.1.4"
                    UpgradeTo = UpgradeTo27104()
                Case "2.7.1.6"
                    UpgradeTo = UpgradeTo27106()
                Case "2.9.0.0"
                    UpgradeTo = UpgradeTo29000()
                Case "2.9.2.0"
                    UpgradeTo = UpgradeTo29200()
                Case "3.0.0.0"
                    UpgradeTo = UpgradeTo30000()
                Case "3.0.0.1"
                    UpgradeTo = UpgradeTo30001()
                Case "3.0.0.2"
                    UpgradeTo = UpgradeTo30002()
                Case "3.1.0.0"
                    UpgradeTo = UpgradeTo31000()
                Case "3.1.3.0"
                    UpgradeTo = UpgradeTo31030()
                Case "3.2.0.0"
                    UpgradeTo = UpgradeTo32000()
                Case "3.2.1.0"
                    UpgradeTo = UpgradeTo32100()
                Case "3.3.0.0"
                    UpgradeTo = UpgradeTo33000()
                Case "3.3.1.0"
                    UpgradeTo = UpgradeTo33100()
                Case "3.3.2.0"
                    UpgradeTo = UpgradeTo33200()
                Case "3.3.3.0"
                    UpgradeTo = UpgradeTo33300()

            End Select
        Catch ex As Exception
            ' Each step already catches its own exceptions, so this handler sees only what escapes
            ' them.
            MessageBox.Show(ex.Message & " - " & ex.StackTrace)
            UpgradeTo = False
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Reloads COMUNI, PROVINCIE and NAZIONI from ISTAT.mdb in the application folder, then
    ''' realigns UNITA_LOCALI. A table is replaced only when its source has at least one row, so an
    ''' empty source leaves the local data untouched. Needs the NazDescInt and CodISTAT columns
    ''' added in UpgradeTo24017. Every caller shown calls it after InizioTransazione.
    ''' </summary>
    Friend Shared Sub AggiornaCodiciISTAT()
        ' dbISTAT starts as Nothing so the Finally can tell whether OpenDatabase succeeded.
        ' dbMyMDB is the shared CurrentDB and is not closed here.
        Dim dbISTAT As DAO.Database = Nothing, dbMyMDB As DAO.Database
        Dim rsComuni As DAO.Recordset = Nothing, rsProvince As DAO.Recordset = Nothing, rsNazioni As DAO.Recordset = Nothing
        Dim sSQL As String
        ' The Try has no Catch. Errors go back to the calling step after the Finally has closed
        ' the source file and its recordsets.
        Try

        ' Opened shared and not read-only on every call; nothing is kept open between calls.
        dbISTAT = DAODBEngine_definst.OpenDatabase(My.Application.Info.DirectoryPath & "\ISTAT.mdb", False, False)
        dbMyMDB = VariabiliCostanti.FunzioniDatabase.CurrentDB

        rsComuni = dbISTAT.OpenRecordset("Select * from COMUNI", DAO.RecordsetTypeEnum.dbOpenDynaset)
        ' A freshly opened dynaset reports RecordCount as zero or non-zero only, not a full count,
        ' which is enough for this emptiness test.
        If rsComuni.RecordCount > 0 Then
            ' DELETE and INSERT are separate statements. If the INSERT fails, dbFailOnError undoes
            ' only that INSERT, COMUNI stays empty, and only the caller's RollbackTransazione can
            ' restore it.
            dbMyMDB.Execute("DELETE * FROM COMUNI", DAO.RecordsetOptionEnum.dbFailOnError)
            sSQL = "INSERT INTO COMUNI (CODICE, DESCRIZIONE, PROVINCIA, CAP, CodiceRegione, CodiceProvincia, CodiceComune) "
            sSQL = sSQL & "SELECT CODICE, DESCRIZIONE, PROVINCIA, CAP, CodiceRegione, CodiceProvincia, CodiceComune "
            ' Rows are inserted in Descrizione order. The IN clause reads the same ISTAT.MDB file
            ' by its path.
            sSQL = sSQL & "FROM Comuni IN '" & My.Application.Info.DirectoryPath & "\ISTAT.MDB'  ORDER BY Descrizione"
            dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)
        End If

        ' The source table is PROVINCE and the local table is PROVINCIE; both names are used as
        ' they stand.
        rsProvince = dbISTAT.OpenRecordset("Select * from PROVINCE", DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsProvince.RecordCount > 0 Then
            dbMyMDB.Execute("DELETE * FROM PROVINCIE", DAO.RecordsetOptionEnum.dbFailOnError)
            sSQL = "INSERT INTO PROVINCIE (CODICE, PROVINCIA, DESCRIZIONE, REGIONE) "
            sSQL = sSQL & "SELECT CODICE, PROVINCIA, DESCRIZIONE, REGIONE "
            sSQL = sSQL & "FROM Province IN '" & My.Application.Info.DirectoryPath & "\ISTAT.MDB' ORDER BY Descrizione"
            dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)
        End If

        ' The same emptiness test for NAZIONI decides whether the country list is rebuilt.
        rsNazioni = dbISTAT.OpenRecordset("Select * from NAZIONI", DAO.RecordsetTypeEnum.dbOpenDynaset)
        If rsNazioni.RecordCount > 0 Then
            ' Keeps only the ITALIA row; every other country comes back from the source by the
            ' INSERT below.
            dbMyMDB.Execute("DELETE * FROM NAZIONI WHERE NazDesc <> 'ITALIA' ", DAO.RecordsetOptionEnum.dbFailOnError)
            ' Sets the international name on the ITALIA row kept by the DELETE above; the INSERT
            ' below does not rewrite that row.
            dbMyMDB.Execute("UPDATE NAZIONI SET NazDescInt='ITALY' WHERE NazDesc = 'ITALIA' ", DAO.RecordsetOptionEnum.dbFailOnError)

            ' The source columns [Unione Europea], [European Union] and [Cod Stato] fill NazDesc,
            ' NazDescInt and CodISTAT.
            sSQL = "INSERT INTO NAZIONI (NazDesc, NazDescInt, CodISTAT) "
            sSQL = sSQL & "SELECT [Unione Europea], [European Union], [Cod Stato] "
            sSQL = sSQL & "FROM NAZIONI IN '" & My.Application.Info.DirectoryPath & "\ISTAT.MDB' ORDER BY [Unione Europea]"
            ' With dbFailOnError, a failure undoes this INSERT's own rows and raises, after the
            ' DELETE and UPDATE above have already run.
            dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)

        End If

        'Aggiornamento comune (ID) ed elementi ripetuti in Unita_locale a seguito di importazioni da versioni di CE < 2.4
        sSQL = "UPDATE UNITA_LOCALI INNER JOIN COMUNI ON UNITA_LOCALI.COMUNE = COMUNI.DESCRIZIONE " & _
               "AND UNITA_LOCALI.ISTAT_COMUNE<>[Comuni].[Codice] " & _
               "SET UNITA_LOCALI.ISTAT_COMUNE = [Comuni].[Codice], UNITA_LOCALI.COMUNE = [Comuni].[Descrizione], UNITA_LOCALI.PROVINCIA = [Comuni].[Provincia], UNITA_LOCALI.CAP = [Comuni].[CAP] "
        ' Matching is by name only. A unit whose COMUNE text equals a COMUNI description but whose
        ' code differs takes the code, province and CAP from COMUNI. Must run after the COMUNI
        ' reload above.
        dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)

        'adeguamento nazioni valorizzate (espunte dalla lista 3.3.4 Manca ZAIRE)
        sSQL = "UPDATE UNITA_LOCALI LEFT JOIN NAZIONI ON UNITA_LOCALI.NAZIONE = NAZIONI.NazDesc " & _
                " SET UNITA_LOCALI.NAZIONE=null " & _
                " WHERE NAZIONI.NazDesc is null"
        ' Must run after the NAZIONI reload. Any unit whose NAZIONE text no longer equals some
        ' NazDesc, including a different spelling, is set to NULL.
        dbMyMDB.Execute(sSQL, DAO.RecordsetOptionEnum.dbFailOnError)

        Finally
            ' In the Finally, so the recordsets and ISTAT.mdb are released even when a statement
            ' above fails.
            If rsComuni IsNot Nothing Then rsComuni.Close()
            If rsProvince IsNot Nothing Then rsProvince.Close()
            If rsNazioni IsNot Nothing Then rsNazioni.Close()
            If dbISTAT IsNot Nothing Then dbISTAT.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Never returns False. Success gives True, an error that CheckCOMException accepts also gives
    ''' True, and any other error is rethrown. Each call wraps a single statement, so a tolerated
    ''' duplicate does not skip the calls that follow, unlike a Try block holding several db.Execute
    ''' calls.
    ''' </summary>
    Private Shared Function TryExecute(ByVal db As DAO.Database, ByVal cmdText As String) As Boolean
        Try
            ' Runs without dbFailOnError. Row-level failures inside an UPDATE or INSERT therefore
            ' raise nothing here. Only statement-level errors reach the catch.
            db.Execute(cmdText)
            ' Success is reported as True, exactly as an accepted error is.
            TryExecute = True

        Catch ex As Exception
            ' The caller cannot tell a statement that ran from one that was skipped with an
            ' accepted code, because both give True.
            TryExecute = CheckCOMException(ex)
            If Not TryExecute Then
                Throw ex
            End If
        End Try

    End Function


    ''' <summary>
    ''' Precondition: ex must be a COMException. Any other exception type makes the CType cast throw
    ''' InvalidCastException from inside the caller's catch block. Returns True only for the two
    ''' codes tested below. Every caller reads True as "already applied, carry on".
    ''' </summary>
    Private Shared Function CheckCOMException(ByVal ex As Exception) As Boolean
        Dim daoex As COMException = CType(ex, COMException)
        ' ErrorCode is the HRESULT that the COMException carries, read as a signed Integer, which
        ' is why both literals are negative. Or evaluates both comparisons; the result would be
        ' the same with OrElse.
        If daoex.ErrorCode = CInt(-2146825097) Or daoex.ErrorCode = CInt(-2146824908) Then 'campo duplicato  o esistente

            CheckCOMException = True
        Else

            CheckCOMException = False
        End If
    End Function


End Class
