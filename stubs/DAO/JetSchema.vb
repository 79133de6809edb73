' Part of the stand-in for the Jet engine: Jet DDL and the schema changes DAO makes (TableDefs,
' Fields, Indexes, QueryDefs). CREATE TABLE keeps Jet's type names; ALTER TABLE ADD COLUMN takes
' several columns; ALTER COLUMN, DROP COLUMN rebuild the table; constraints and indexes become
' SQLite indexes named table_index, since Jet's index names are per table; a COUNTER column is
' numbered by a trigger; saved queries are views.
Imports System.Text.RegularExpressions

Namespace DAO

    Friend Class ColumnDef
        Public Name As String
        Public TypeName As String
        Public NotNull As Boolean
        Public DefaultSql As String
        Public ConstraintName As String
        Public Primary As Boolean
        Public Unique As Boolean
    End Class

    Partial Public NotInheritable Class JetConnection

        Private Function Ddl(ByVal toks As List(Of Tok)) As Integer
            Try
                If toks.Count >= 3 AndAlso toks(0).IsWord("CREATE") AndAlso toks(1).IsWord("TABLE") Then
                    CreateTable(toks)
                ElseIf toks.Count >= 3 AndAlso toks(0).IsWord("CREATE") AndAlso (toks(1).IsWord("INDEX") OrElse toks(1).IsWord("UNIQUE")) Then
                    CreateIndexStatement(toks)
                ElseIf toks.Count >= 4 AndAlso toks(0).IsWord("ALTER") AndAlso toks(1).IsWord("TABLE") Then
                    AlterTable(toks)
                ElseIf toks.Count >= 3 AndAlso toks(0).IsWord("DROP") AndAlso toks(1).IsWord("TABLE") Then
                    DropTable(toks(2).Text, 3376)
                ElseIf toks.Count >= 5 AndAlso toks(0).IsWord("DROP") AndAlso toks(1).IsWord("INDEX") AndAlso toks(3).IsWord("ON") Then
                    Dim ti As TableInfo = Table(toks(4).Text)
                    If ti Is Nothing Then Throw JetErrors.Make(3376, toks(4).Text)
                    DropIndex(ti.Name, toks(2).Text)
                ElseIf toks.Count >= 3 AndAlso toks(0).IsWord("DROP") AndAlso (toks(1).IsWord("VIEW") OrElse toks(1).IsWord("PROCEDURE")) Then
                    DropView(toks(2).Text)
                Else
                    Throw JetErrors.Make(3075, JetSql.Emit(toks))
                End If
            Finally
                SchemaChanged()
            End Try
            Return 0
        End Function

        ''' <summary>
        ''' Jet's type names as this file keeps them, e.g. "text" with size 50 gives TEXT(50).
        ''' </summary>
        Friend Shared Function NormalizeType(ByVal word As String, ByVal size As String) As String
            Dim up As String = word.ToUpperInvariant()
            Select Case up
                Case "TEXT", "VARCHAR", "CHAR", "CHARACTER", "STRING", "ALPHANUMERIC", "NVARCHAR", "NCHAR"
                    Return "TEXT(" & If(String.IsNullOrEmpty(size), "255", size) & ")"
                Case "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT" : Return "LONGTEXT"
                Case "INT", "INTEGER", "LONG", "INTEGER4" : Return "LONG"
                Case "SHORT", "SMALLINT", "INTEGER2" : Return "SHORT"
                Case "BYTE", "TINYINT", "INTEGER1" : Return "BYTE"
                Case "BIT", "YESNO", "LOGICAL", "LOGICAL1", "BOOLEAN" : Return "BIT"
                Case "COUNTER", "AUTOINCREMENT", "IDENTITY" : Return "COUNTER"
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE" : Return "DOUBLE"
                Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE" : Return "SINGLE"
                Case "CURRENCY", "MONEY" : Return "CURRENCY"
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP" : Return "DATETIME"
                Case "DECIMAL", "NUMERIC" : Return "DECIMAL" & If(String.IsNullOrEmpty(size), "", "(" & size & ")")
                Case "LONGBINARY", "OLEOBJECT", "GENERAL", "IMAGE" : Return "LONGBINARY"
                Case "BINARY", "VARBINARY" : Return "BINARY" & If(String.IsNullOrEmpty(size), "", "(" & size & ")")
                Case "GUID", "UNIQUEIDENTIFIER" : Return "GUID"
            End Select
            Return up & If(String.IsNullOrEmpty(size), "", "(" & size & ")")
        End Function

        ''' <summary>
        ''' The type a DAO Field of DataTypeEnum type and Size is created with.
        ''' </summary>
        Friend Shared Function DaoTypeName(ByVal type As Integer, ByVal size As Integer) As String
            Select Case type
                Case DataTypeEnum.dbBoolean : Return "BIT"
                Case DataTypeEnum.dbByte : Return "BYTE"
                Case DataTypeEnum.dbInteger : Return "SHORT"
                Case DataTypeEnum.dbLong : Return "LONG"
                Case DataTypeEnum.dbCurrency : Return "CURRENCY"
                Case DataTypeEnum.dbSingle : Return "SINGLE"
                Case DataTypeEnum.dbDouble : Return "DOUBLE"
                Case DataTypeEnum.dbDate : Return "DATETIME"
                Case DataTypeEnum.dbBinary : Return "BINARY"
                Case DataTypeEnum.dbLongBinary : Return "LONGBINARY"
                Case DataTypeEnum.dbMemo : Return "LONGTEXT"
                Case DataTypeEnum.dbGUID : Return "GUID"
                Case DataTypeEnum.dbBigInt : Return "BIGINT"
                Case DataTypeEnum.dbDecimal : Return "DECIMAL"
                Case Else : Return "TEXT(" & If(size > 0, size, 255) & ")"
            End Select
        End Function

        Private Function ParseColumnDef(ByVal t As List(Of Tok)) As ColumnDef
            If t.Count < 2 OrElse Not (t(0).IsIdent OrElse t(0).Kind = TokKind.Word) Then Throw JetErrors.Make(3075, JetSql.Emit(t))
            Dim cd As New ColumnDef()
            cd.Name = t(0).Text
            Dim i As Integer = 2
            Dim size As String = Nothing
            If i < t.Count AndAlso t(i).IsOp("(") Then
                Dim j As Integer = JetSql.MatchParen(t, i)
                size = JetSql.Emit(t, i + 1, j).Replace(" ", "")
                i = j + 1
            End If
            cd.TypeName = NormalizeType(t(1).Text, size)
            While i < t.Count
                If t(i).IsWord("NOT") AndAlso i + 1 < t.Count AndAlso t(i + 1).IsWord("NULL") Then
                    cd.NotNull = True : i += 2
                ElseIf t(i).IsWord("NULL") Then
                    cd.NotNull = False : i += 1
                ElseIf t(i).IsWord("DEFAULT") AndAlso i + 1 < t.Count Then
                    Dim j As Integer = i + 1
                    If t(j).IsOp("(") Then
                        j = JetSql.MatchParen(t, j) + 1
                    Else
                        If t(j).IsOp("-") AndAlso j + 1 < t.Count Then j += 1
                        j += 1
                    End If
                    Dim dt As List(Of Tok) = t.GetRange(i + 1, j - i - 1)
                    JetSql.ExprPass(dt, Nothing)
                    cd.DefaultSql = "(" & JetSql.Emit(dt) & ")"
                    i = j
                ElseIf t(i).IsWord("CONSTRAINT") AndAlso i + 1 < t.Count Then
                    cd.ConstraintName = t(i + 1).Text : i += 2
                ElseIf t(i).IsWord("PRIMARY") Then
                    cd.Primary = True : i += 2
                ElseIf t(i).IsWord("UNIQUE") Then
                    cd.Unique = True : i += 1
                Else
                    Exit While
                End If
            End While
            Return cd
        End Function

        Private Shared Function ColumnSql(ByVal cd As ColumnDef, ByVal allowNotNull As Boolean) As String
            Dim s As String = Quote(cd.Name) & " " & cd.TypeName
            If IsTextKind(KindOf(cd.TypeName)) Then s &= " COLLATE NOCASE"
            If cd.NotNull AndAlso allowNotNull Then s &= " NOT NULL"
            If cd.DefaultSql IsNot Nothing Then s &= " DEFAULT " & cd.DefaultSql
            ' A Jet Yes/No column is never Null: the rows already there and new rows hold No.
            If cd.DefaultSql Is Nothing AndAlso cd.TypeName = "BIT" Then s &= " DEFAULT 0"
            Return s
        End Function

        Private Sub CounterTrigger(ByVal table As String, ByVal col As String)
            ' The new row's number is the column's current largest value plus one, so deleting the
            ' rows with the highest numbers lets those numbers be given out again; Jet's
            ' AutoNumber keeps counting upward and does not reuse them this way.
            NonQuery("CREATE TRIGGER " & Quote("jetctr_" & table & "_" & col) & " AFTER INSERT ON " & Quote(table) &
                     " FOR EACH ROW WHEN NEW." & Quote(col) & " IS NULL BEGIN UPDATE " & Quote(table) & " SET " & Quote(col) &
                     " = (SELECT IFNULL(MAX(" & Quote(col) & "), 0) + 1 FROM " & Quote(table) & ") WHERE _rowid_ = NEW._rowid_; END")
        End Sub

        ''' <summary>
        ''' Column list of a constraint or index, "(A, B DESC)", as tokens inside the parentheses.
        ''' </summary>
        Private Shared Function ParenText(ByVal t As List(Of Tok), ByVal openIdx As Integer) As String
            If openIdx >= t.Count OrElse Not t(openIdx).IsOp("(") Then Throw JetErrors.Make(3075, JetSql.Emit(t))
            Return JetSql.Emit(t, openIdx + 1, JetSql.MatchParen(t, openIdx))
        End Function

        ''' <summary>
        ''' A table constraint (CONSTRAINT n PRIMARY KEY (..) / UNIQUE (..)) as an index on table.
        ''' </summary>
        Private Sub TableConstraint(ByVal table As String, ByVal t As List(Of Tok), ByVal unnamed As Integer)
            Dim i As Integer = 0
            Dim name As String = Nothing
            If t(i).IsWord("CONSTRAINT") Then
                name = t(i + 1).Text : i += 2
            End If
            ' Only PRIMARY KEY and UNIQUE produce an index here. A FOREIGN KEY constraint, which
            ' CreateTable passes in as well, creates nothing, so no relationship is made or
            ' enforced. Jet builds the relationship and checks the referenced rows.
            If t(i).IsWord("PRIMARY") Then
                ' The primary key becomes only a unique index, so its columns still accept Null. A
                ' Jet primary key rejects Null values.
                CreateIndex(table, If(name, "PrimaryKey"), True, ParenText(t, i + 2))
            ElseIf t(i).IsWord("UNIQUE") Then
                CreateIndex(table, If(name, "Index_" & unnamed), True, ParenText(t, i + 1))
            End If
        End Sub

        Private Sub CreateTable(ByVal toks As List(Of Tok))
            Dim name As String = toks(2).Text
            If Table(name) IsNot Nothing Then Throw JetErrors.Make(3010, name)
            If toks.Count < 5 OrElse Not toks(3).IsOp("(") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim close As Integer = JetSql.MatchParen(toks, 3)
            Dim defs As New List(Of String)
            Dim cds As New List(Of ColumnDef)
            Dim constraints As New List(Of List(Of Tok))
            For Each item As List(Of Tok) In JetSql.SplitCommas(toks, 4, close)
                If item.Count = 0 Then Continue For
                If item(0).IsWord("CONSTRAINT") OrElse item(0).IsWord("PRIMARY") OrElse item(0).IsWord("UNIQUE") OrElse item(0).IsWord("FOREIGN") Then
                    constraints.Add(item)
                Else
                    Dim cd As ColumnDef = ParseColumnDef(item)
                    cds.Add(cd)
                    defs.Add(ColumnSql(cd, True))
                End If
            Next
            NonQuery("CREATE TABLE " & Quote(name) & " (" & String.Join(", ", defs) & ")")
            SchemaChanged()
            FinishColumns(name, cds)
            Dim n As Integer = 1
            For Each c As List(Of Tok) In constraints
                TableConstraint(name, c, n)
                n += 1
            Next
        End Sub

        ''' <summary>
        ''' Counter triggers and the indexes of PRIMARY KEY / UNIQUE written on the columns.
        ''' </summary>
        Private Sub FinishColumns(ByVal table As String, ByVal cds As List(Of ColumnDef))
            Dim n As Integer = 1
            For Each cd As ColumnDef In cds
                If cd.TypeName = "COUNTER" Then CounterTrigger(table, cd.Name)
                ' As with table constraints, a column-level PRIMARY KEY is just a unique index
                ' here and does not stop Null values, unlike a Jet primary key.
                If cd.Primary Then CreateIndex(table, If(cd.ConstraintName, "PrimaryKey"), True, Quote(cd.Name))
                If cd.Unique Then
                    CreateIndex(table, If(cd.ConstraintName, "Index_" & cd.Name), True, Quote(cd.Name))
                    n += 1
                End If
            Next
        End Sub

        Private Sub CreateIndexStatement(ByVal toks As List(Of Tok))
            Dim i As Integer = 1
            Dim unique As Boolean = False
            If toks(i).IsWord("UNIQUE") Then unique = True : i += 1
            If Not toks(i).IsWord("INDEX") OrElse i + 4 >= toks.Count OrElse Not toks(i + 2).IsWord("ON") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim name As String = toks(i + 1).Text
            Dim ti As TableInfo = Table(toks(i + 3).Text)
            If ti Is Nothing Then Throw JetErrors.Make(3376, toks(i + 3).Text)
            Dim cols As String = ParenText(toks, i + 4)
            Dim w As Integer = JetSql.FindWord(toks, "WITH", i + 5)
            If w >= 0 AndAlso w + 1 < toks.Count AndAlso toks(w + 1).IsWord("PRIMARY") Then unique = True
            CreateIndex(ti.Name, name, unique, cols)
        End Sub

        Private Function IndexSqlName(ByVal table As String, ByVal jetName As String) As String
            Return table & "_" & jetName
        End Function

        ''' <summary>
        ''' Creates Jet index jetName of table as the SQLite index table_jetName; 3375 when the
        ''' table has one of that name.
        ''' </summary>
        Friend Sub CreateIndex(ByVal table As String, ByVal jetName As String, ByVal unique As Boolean, ByVal cols As String)
            Dim sqlName As String = IndexSqlName(table, jetName)
            If FindIndex(table, jetName) IsNot Nothing Then Throw JetErrors.Make(3375, table, jetName)
            NonQuery("CREATE " & If(unique, "UNIQUE ", "") & "INDEX " & Quote(sqlName) & " ON " & Quote(table) & " (" & cols & ")")
        End Sub

        ''' <summary>
        ''' The SQLite name of Jet index jetName of table, Nothing when it has none.
        ''' </summary>
        Friend Function FindIndex(ByVal table As String, ByVal jetName As String) As String
            For Each candidate As String In New String() {IndexSqlName(table, jetName), jetName}
                Dim rows As List(Of Object()) = RawRows("SELECT name FROM sqlite_master WHERE type = 'index' AND name = @p0 COLLATE NOCASE AND tbl_name = @p1 COLLATE NOCASE", candidate, table)
                If rows.Count > 0 Then Return CStr(rows(0)(0))
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Columns (name, descending) of Jet index jetName of table; "PrimaryKey" also finds the
        ''' table's own primary key. 3800 when there is no such index.
        ''' </summary>
        Friend Function IndexColumns(ByVal table As String, ByVal jetName As String) As List(Of KeyValuePair(Of String, Boolean))
            Dim res As New List(Of KeyValuePair(Of String, Boolean))
            Dim sqlName As String = FindIndex(table, jetName)
            If sqlName Is Nothing AndAlso String.Equals(jetName, "PrimaryKey", StringComparison.OrdinalIgnoreCase) Then
                For Each r As Object() In RawRows("PRAGMA index_list(" & Quote(table) & ")")
                    If r.Length > 3 AndAlso CStr(r(3)) = "pk" Then sqlName = CStr(r(1))
                Next
                If sqlName Is Nothing Then
                    Dim ti As TableInfo = Me.Table(table)
                    For Each c As ColumnInfo In ti.Columns.Where(Function(x) x.Pk > 0).OrderBy(Function(x) x.Pk)
                        res.Add(New KeyValuePair(Of String, Boolean)(c.Name, False))
                    Next
                    If res.Count > 0 Then Return res
                End If
            End If
            If sqlName Is Nothing Then Throw JetErrors.Make(3800, jetName)
            For Each r As Object() In RawRows("PRAGMA index_xinfo(" & Quote(sqlName) & ")")
                If Convert.ToInt64(r(5)) = 0 OrElse TypeOf r(2) Is DBNull Then Continue For
                res.Add(New KeyValuePair(Of String, Boolean)(CStr(r(2)), Convert.ToInt64(r(3)) <> 0))
            Next
            Return res
        End Function

        Friend Sub DropIndex(ByVal table As String, ByVal jetName As String)
            Dim sqlName As String = FindIndex(table, jetName)
            If sqlName Is Nothing Then Throw JetErrors.Make(3265)
            NonQuery("DROP INDEX " & Quote(sqlName))
            SchemaChanged()
        End Sub

        Friend Sub DropTable(ByVal name As String, ByVal missingError As Integer)
            Dim ti As TableInfo = Table(name)
            If ti Is Nothing OrElse ti.IsView Then Throw JetErrors.Make(missingError, name)
            NonQuery("DROP TABLE " & Quote(ti.Name))
            SchemaChanged()
        End Sub

        Private Sub AlterTable(ByVal toks As List(Of Tok))
            Dim ti As TableInfo = Table(toks(2).Text)
            If ti Is Nothing Then Throw JetErrors.Make(3376, toks(2).Text)
            Dim op As Tok = toks(3)
            Dim i As Integer = 4
            If op.IsWord("ADD") Then
                If toks(i).IsWord("CONSTRAINT") OrElse toks(i).IsWord("PRIMARY") OrElse toks(i).IsWord("UNIQUE") Then
                    TableConstraint(ti.Name, toks.GetRange(i, toks.Count - i), 1)
                    Return
                End If
                If toks(i).IsWord("COLUMN") Then i += 1
                For Each item As List(Of Tok) In JetSql.SplitCommas(toks, i, toks.Count)
                    AddColumn(ti.Name, ParseColumnDef(item), 3380)
                Next
            ElseIf op.IsWord("ALTER") Then
                If toks(i).IsWord("COLUMN") Then i += 1
                AlterColumn(ti.Name, ParseColumnDef(toks.GetRange(i, toks.Count - i)))
            ElseIf op.IsWord("DROP") Then
                If toks(i).IsWord("CONSTRAINT") Then
                    DropIndex(ti.Name, toks(i + 1).Text)
                Else
                    If toks(i).IsWord("COLUMN") Then i += 1
                    DropColumn(ti.Name, toks(i).Text)
                End If
            Else
                Throw JetErrors.Make(3075, JetSql.Emit(toks))
            End If
        End Sub

        ''' <summary>
        ''' Adds a column; a COUNTER column is numbered for the rows already there, as Jet does.
        ''' existsError is 3380 for DDL and 3191 for Fields.Append.
        ''' </summary>
        Friend Sub AddColumn(ByVal table As String, ByVal cd As ColumnDef, ByVal existsError As Integer)
            Dim ti As TableInfo = Me.Table(table)
            If ti.Col(cd.Name) IsNot Nothing Then Throw JetErrors.Make(existsError, cd.Name, table)
            NonQuery("ALTER TABLE " & Quote(ti.Name) & " ADD COLUMN " & ColumnSql(cd, cd.DefaultSql IsNot Nothing))
            SchemaChanged()
            If cd.TypeName = "COUNTER" Then
                NonQuery("UPDATE " & Quote(ti.Name) & " SET " & Quote(cd.Name) & " = (SELECT COUNT(*) FROM " & Quote(ti.Name) & " AS jet_c WHERE jet_c._rowid_ <= " & Quote(ti.Name) & "._rowid_)")
            End If
            FinishColumns(ti.Name, New List(Of ColumnDef) From {cd})
        End Sub

        Friend Sub AlterColumn(ByVal table As String, ByVal cd As ColumnDef)
            If Me.Table(table).Col(cd.Name) Is Nothing Then Throw JetErrors.Make(3265)
            Rebuild(table, Sub(cols)
                               For Each c As ColumnInfo In cols
                                   If String.Equals(c.Name, cd.Name, StringComparison.OrdinalIgnoreCase) Then
                                       c.DeclType = cd.TypeName
                                       c.Kind = KindOf(cd.TypeName)
                                       c.NotNull = cd.NotNull
                                       If cd.DefaultSql IsNot Nothing Then c.DefaultSql = cd.DefaultSql
                                   End If
                               Next
                           End Sub)
        End Sub

        Friend Sub DropColumn(ByVal table As String, ByVal col As String)
            If Me.Table(table).Col(col) Is Nothing Then Throw JetErrors.Make(3265)
            ' The rebuild drops the indexes and triggers that mention the column along with it,
            ' whereas Jet refuses to delete a field that is part of an index.
            Rebuild(table, Sub(cols) cols.RemoveAll(Function(c) String.Equals(c.Name, col, StringComparison.OrdinalIgnoreCase)))
        End Sub

        Friend Sub RenameColumn(ByVal table As String, ByVal oldName As String, ByVal newName As String)
            Dim sql As String = "ALTER TABLE " & Quote(table) & " RENAME COLUMN " & Quote(oldName) & " TO " & Quote(newName)
            Try
                NonQuery(sql)
            Catch ex As SqliteException
                NonQuery("PRAGMA legacy_alter_table = ON")
                Try
                    NonQuery(sql)
                Finally
                    NonQuery("PRAGMA legacy_alter_table = OFF")
                End Try
            End Try
            SchemaChanged()
        End Sub

        ''' <summary>
        ''' Rebuilds table with the columns change gives, keeping its rows, indexes and triggers
        ''' (those on dropped columns go).
        ''' </summary>
        Private Sub Rebuild(ByVal table As String, ByVal change As Action(Of List(Of ColumnInfo)))
            Dim ti As TableInfo = Me.Table(table)
            Dim cols As New List(Of ColumnInfo)
            For Each c As ColumnInfo In ti.Columns
                cols.Add(New ColumnInfo() With {.Name = c.Name, .DeclType = c.DeclType, .Kind = c.Kind, .NotNull = c.NotNull, .DefaultSql = c.DefaultSql, .Pk = c.Pk, .IsCounter = c.IsCounter})
            Next
            change(cols)
            Dim dropped As New List(Of String)
            For Each c As ColumnInfo In ti.Columns
                If Not cols.Any(Function(x) String.Equals(x.Name, c.Name, StringComparison.OrdinalIgnoreCase)) Then dropped.Add(c.Name)
            Next
            Dim saved As List(Of Object()) = RawRows("SELECT type, name, sql FROM sqlite_master WHERE tbl_name = @p0 COLLATE NOCASE AND type IN ('index','trigger') AND sql IS NOT NULL", ti.Name)
            Dim uniques As New List(Of String)
            For Each r As Object() In RawRows("PRAGMA index_list(" & Quote(ti.Name) & ")")
                If r.Length > 3 AndAlso CStr(r(3)) = "u" Then
                    Dim ic As New List(Of String)
                    For Each x As Object() In RawRows("PRAGMA index_info(" & Quote(CStr(r(1))) & ")")
                        ic.Add(Quote(CStr(x(2))))
                    Next
                    uniques.Add(String.Join(", ", ic))
                End If
            Next
            Dim defs As New List(Of String)
            Dim pk As New List(Of String)
            Dim auto As Boolean = If(ti.Sql, "").ToUpperInvariant().Contains("AUTOINCREMENT")
            For Each c As ColumnInfo In cols
                If ti.RowidAlias IsNot Nothing AndAlso String.Equals(c.Name, ti.RowidAlias, StringComparison.OrdinalIgnoreCase) Then
                    defs.Add(Quote(c.Name) & " INTEGER PRIMARY KEY" & If(auto, " AUTOINCREMENT", ""))
                    Continue For
                End If
                Dim s As String = Quote(c.Name) & " " & c.DeclType
                If IsTextKind(c.Kind) Then s &= " COLLATE NOCASE"
                If c.NotNull Then s &= " NOT NULL"
                If c.DefaultSql IsNot Nothing Then s &= " DEFAULT " & If(c.DefaultSql.StartsWith("("), c.DefaultSql, "(" & c.DefaultSql & ")")
                defs.Add(s.Trim())
            Next
            If ti.RowidAlias Is Nothing Then
                For Each c As ColumnInfo In cols.Where(Function(x) x.Pk > 0).OrderBy(Function(x) x.Pk)
                    pk.Add(Quote(c.Name))
                Next
                If pk.Count > 0 Then defs.Add("PRIMARY KEY (" & String.Join(", ", pk) & ")")
            End If
            Dim common As String = String.Join(", ", cols.Select(Function(c) Quote(c.Name)))
            NonQuery("PRAGMA legacy_alter_table = ON")
            Try
                NonQuery("CREATE TABLE [jet_rebuild] (" & String.Join(", ", defs) & ")")
                NonQuery("INSERT INTO [jet_rebuild] (" & common & ") SELECT " & common & " FROM " & Quote(ti.Name))
                NonQuery("DROP TABLE " & Quote(ti.Name))
                NonQuery("ALTER TABLE [jet_rebuild] RENAME TO " & Quote(ti.Name))
                Dim n As Integer = 1
                For Each u As String In uniques
                    If dropped.Any(Function(d) u.IndexOf("[" & d & "]", StringComparison.OrdinalIgnoreCase) >= 0) Then Continue For
                    NonQuery("CREATE UNIQUE INDEX " & Quote(ti.Name & "_Unique" & n) & " ON " & Quote(ti.Name) & " (" & u & ")")
                    n += 1
                Next
                For Each r As Object() In saved
                    Dim sql As String = CStr(r(2))
                    If dropped.Any(Function(d) Regex.IsMatch(sql, "(\[|\b|"")" & Regex.Escape(d) & "(\]|\b|"")", RegexOptions.IgnoreCase)) Then Continue For
                    NonQuery(sql)
                Next
            Finally
                NonQuery("PRAGMA legacy_alter_table = OFF")
                SchemaChanged()
            End Try
        End Sub

        ''' <summary>
        ''' Creates a table from a DAO TableDef with its Fields and Indexes.
        ''' </summary>
        Friend Sub CreateTableFromDef(ByVal td As TableDef)
            If String.IsNullOrEmpty(td.Name) Then Throw JetErrors.Make(3219)
            If Table(td.Name) IsNot Nothing Then Throw JetErrors.Make(3010, td.Name)
            Dim defs As New List(Of String)
            Dim cds As New List(Of ColumnDef)
            For Each f As Field In td.Fields.List
                Dim cd As ColumnDef = f.ToColumnDef()
                cds.Add(cd)
                defs.Add(ColumnSql(cd, True))
            Next
            If defs.Count = 0 Then Throw JetErrors.Make(3264)
            NonQuery("CREATE TABLE " & Quote(td.Name) & " (" & String.Join(", ", defs) & ")")
            SchemaChanged()
            FinishColumns(td.Name, cds)
            For Each ix As Index In td.Indexes.List
                CreateIndex(td.Name, ix.Name, ix.Unique OrElse ix.Primary, ix.ColumnsSql())
            Next
        End Sub

        ''' <summary>
        ''' A saved query: the view name over the translated SQL, its columns named as Jet names them.
        ''' </summary>
        Friend Sub CreateView(ByVal name As String, ByVal jetText As String)
            If Table(name) IsNot Nothing Then Throw JetErrors.Make(3012, name)
            Dim toks As List(Of Tok) = JetSql.Tokenize(jetText)
            JetSql.ExprPass(toks, Nothing)
            JetSql.TopPass(toks)
            Dim colList As String = ""
            Try
                Dim desc As JetResult = RunSelect(New List(Of Tok)(toks), Nothing, False, 0)
                Dim names As New List(Of String)
                For Each c As JetColumn In desc.Columns
                    names.Add(Quote(c.Name))
                Next
                If names.Distinct(StringComparer.OrdinalIgnoreCase).Count() = names.Count Then colList = " (" & String.Join(", ", names) & ")"
            Catch ex As Exception When TypeOf ex Is SqliteException OrElse TypeOf ex Is Runtime.InteropServices.COMException
            End Try
            NonQuery("CREATE VIEW " & Quote(name) & colList & " AS " & JetSql.Emit(toks))
            SchemaChanged()
        End Sub

        Friend Sub DropView(ByVal name As String)
            Dim ti As TableInfo = Table(name)
            If ti Is Nothing OrElse Not ti.IsView Then Throw JetErrors.Make(3265)
            NonQuery("DROP VIEW " & Quote(ti.Name))
            SchemaChanged()
        End Sub

        ''' <summary>
        ''' The AutoNumber the next new row of table gets in column col.
        ''' </summary>
        Friend Function NextCounter(ByVal ti As TableInfo, ByVal col As String) As Integer
            ' This uses the same largest-plus-one rule as the trigger. Only a column that is the
            ' table's rowid alias also consults sqlite_sequence, so other counter columns can hand
            ' back the numbers of deleted top rows, which Jet's AutoNumber does not.
            Dim v As Object = Scalar("SELECT IFNULL(MAX(" & Quote(col) & "), 0) + 1 FROM " & Quote(ti.Name))
            Dim n As Long = Convert.ToInt64(v)
            If ti.RowidAlias IsNot Nothing AndAlso String.Equals(col, ti.RowidAlias, StringComparison.OrdinalIgnoreCase) Then
                Try
                    Dim s As Object = Scalar("SELECT seq FROM sqlite_sequence WHERE name = @p0", ti.Name)
                    If s IsNot Nothing AndAlso Not TypeOf s Is DBNull Then n = Math.Max(n, Convert.ToInt64(s) + 1)
                Catch ex As SqliteException
                End Try
            End If
            Return CInt(n)
        End Function
    End Class

End Namespace
