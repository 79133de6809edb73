' Part of the stand-in for the Jet engine: one database file, which is an SQLite file at the path the
' program gives (the .mdb/.inst names stay), opened through Mono.Data.Sqlite. Runs the program's Jet
' SQL through the translation and reads results with Jet's field names and value types. Used by the
' DAO objects and, through its public members, by the System.Data.OleDb stand-in.
'
' How a Jet database lies in the file (what a prepared file must follow too): column types keep
' Jet's names (TEXT(n), LONGTEXT, BIT, SHORT, LONG/INTEGER, COUNTER, DOUBLE, CURRENCY, DATETIME ...);
' text columns are COLLATE NOCASE; Yes/No holds -1/0; dates are text 'yyyy-MM-dd HH:mm:ss'; an
' AutoNumber is a COUNTER column (numbered by a trigger) or an INTEGER PRIMARY KEY; Jet's index X of
' table T is the SQLite index T_X (a primary key is the index T_PrimaryKey); saved queries are views.
Imports System.IO

Namespace DAO

    Friend Class ColumnInfo
        Public Name As String
        Public DeclType As String
        Public Kind As JetKind
        Public NotNull As Boolean
        Public DefaultSql As String
        Public Pk As Integer
        Public IsCounter As Boolean
        Public Size As Integer
    End Class

    Friend Class TableInfo
        Public Name As String
        Public IsView As Boolean
        Public Sql As String
        Public RowidAlias As String
        Public ReadOnly Columns As New List(Of ColumnInfo)

        Public Function Col(ByVal name As String) As ColumnInfo
            For Each c As ColumnInfo In Columns
                If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function
    End Class

    Friend Class JetColumn
        Public Name As String
        Public ShortName As String
        Public Qualifier As String
        Public BaseTable As String
        Public BaseColumn As String
        Public DeclType As String
        Public Kind As JetKind
        Public Size As Integer
    End Class

    Friend Class JetResult
        Public ReadOnly Columns As New List(Of JetColumn)
        Public ReadOnly Rows As New List(Of Object())
        Public ReadOnly RowIds As New List(Of Long)
        Public BaseTable As String
    End Class

    ''' <summary>
    ''' A table, view or subquery named in a FROM clause, with the alias the query uses for it.
    ''' </summary>
    Friend Class SourceRef
        Public Schema As String
        Public Table As String
        Public [Alias] As String
        Public IsSubquery As Boolean
    End Class

    Partial Public NotInheritable Class JetConnection
        Implements IDisposable

        Friend ReadOnly Path As String
        Friend Conn As SqliteConnection
        Friend RollbackStamp As Integer
        Private ReadOnly Attached As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private StatementCounter As Integer
        Private Shared ReadOnly Schemas As New Dictionary(Of String, Dictionary(Of String, TableInfo))(StringComparer.OrdinalIgnoreCase)

        Private Sub New(ByVal path As String)
            Me.Path = path
        End Sub

        ''' <summary>
        ''' A Windows path from the program (backslashes, other letter case) to the file here.
        ''' </summary>
        Friend Shared Function ResolvePath(ByVal p As String) As String
            If String.IsNullOrEmpty(p) Then Return p
            p = p.Trim().Trim(""""c)
            If File.Exists(p) Then Return System.IO.Path.GetFullPath(p)
            Dim q As String = p.Replace("\"c, "/"c)
            Do While q.Contains("//")
                q = q.Replace("//", "/")
            Loop
            If File.Exists(q) Then Return System.IO.Path.GetFullPath(q)
            Dim dir As String = System.IO.Path.GetDirectoryName(q)
            If dir = "" Then dir = "."
            If Directory.Exists(dir) Then
                Dim name As String = System.IO.Path.GetFileName(q)
                For Each f As String In Directory.GetFiles(dir)
                    If String.Equals(System.IO.Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase) Then Return System.IO.Path.GetFullPath(f)
                Next
                Return System.IO.Path.Combine(System.IO.Path.GetFullPath(dir), name)
            End If
            Return q
        End Function

        ''' <summary>
        ''' Opens an existing database file; 3024 when it is missing, 3343 when it is not a database.
        ''' </summary>
        Public Shared Function Open(ByVal FileName As String) As JetConnection
            Dim p As String = ResolvePath(FileName)
            If Not File.Exists(p) Then Throw JetErrors.Make(3024, FileName)
            Dim jc As New JetConnection(p)
            jc.Connect()
            Return jc
        End Function

        Friend Shared Function Create(ByVal FileName As String) As JetConnection
            Dim p As String = ResolvePath(FileName)
            If File.Exists(p) Then Throw JetErrors.Make(3204)
            Try
                ' An empty file is already a valid, empty SQLite database, so Create produces a
                ' file with no tables at all, whereas DAO's CreateDatabase writes a full Jet file
                ' that already holds Jet's MSys system tables.
                Using fs As FileStream = File.Create(p)
                End Using
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                Throw JetErrors.Make(3043)
            End Try
            Dim jc As New JetConnection(p)
            jc.Connect()
            Return jc
        End Function

        Private Sub Connect()
            JetFunctions.Register()
            Try
                Conn = New SqliteConnection("Data Source=" & Path & ";Version=3")
                Conn.Open()
                NonQuery("PRAGMA busy_timeout = 5000")
                Scalar("SELECT count(*) FROM sqlite_master")
            Catch ex As SqliteException
                Try
                    If Conn IsNot Nothing Then Conn.Dispose()
                Catch
                End Try
                Conn = Nothing
                Dim low As String = ex.Message.ToLowerInvariant()
                ' A genuine Jet .mdb file is not an SQLite file, so opening one here fails in
                ' SQLite and comes out as error 3343, as Jet gives for a file it does not
                ' recognise. Any other SQLite failure at open time goes through
                ' JetErrors.FromException instead.
                If low.Contains("not a database") OrElse low.Contains("encrypted") OrElse low.Contains("malformed") Then Throw JetErrors.Make(3343, Path)
                Throw JetErrors.FromException(ex)
            End Try
        End Sub

        Public Sub Close()
            If Conn Is Nothing Then Return
            Try
                Conn.Close()
                Conn.Dispose()
            Finally
                Conn = Nothing
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Friend ReadOnly Property IsOpen() As Boolean
            Get
                Return Conn IsNot Nothing
            End Get
        End Property

        Friend Sub CheckOpen()
            If Conn Is Nothing Then Throw JetErrors.Make(3420)
        End Sub

        Friend Function Command(ByVal sql As String, ByVal args As IList(Of Object)) As SqliteCommand
            CheckOpen()
            Dim cmd As SqliteCommand = Conn.CreateCommand()
            cmd.CommandText = sql
            If args IsNot Nothing Then
                For k As Integer = 0 To args.Count - 1
                    cmd.Parameters.AddWithValue("@p" & k, ToStorage(args(k)))
                Next
            End If
            Return cmd
        End Function

        Friend Function NonQuery(ByVal sql As String, ByVal ParamArray args As Object()) As Integer
            Using cmd As SqliteCommand = Command(sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Friend Function Scalar(ByVal sql As String, ByVal ParamArray args As Object()) As Object
            Using cmd As SqliteCommand = Command(sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>
        ''' Rows of raw values for the stand-in's own statements.
        ''' </summary>
        Friend Function RawRows(ByVal sql As String, ByVal ParamArray args As Object()) As List(Of Object())
            Dim res As New List(Of Object())
            Using cmd As SqliteCommand = Command(sql, args)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        For k As Integer = 0 To r.FieldCount - 1
                            row(k) = ReadRaw(r, k)
                        Next
                        res.Add(row)
                    End While
                End Using
            End Using
            Return res
        End Function

        Friend Sub Savepoint(ByVal name As String)
            NonQuery("SAVEPOINT " & name)
        End Sub

        Friend Sub Release(ByVal name As String)
            NonQuery("RELEASE " & name)
        End Sub

        Friend Sub RollbackTo(ByVal name As String)
            RollbackStamp += 1
            NonQuery("ROLLBACK TO " & name)
            NonQuery("RELEASE " & name)
            SchemaChanged()
        End Sub

        ''' <summary>
        ''' Runs body inside a savepoint, so a statement made of several SQLite steps is all or
        ''' nothing; SQLite failures come out as Jet errors.
        ''' </summary>
        Friend Function Atomic(Of T)(ByVal body As Func(Of T)) As T
            CheckOpen()
            StatementCounter += 1
            Dim sp As String = "jet_stmt" & StatementCounter
            Savepoint(sp)
            Try
                Dim res As T = body()
                Release(sp)
                Return res
            Catch ex As Exception
                Try
                    RollbackTo(sp)
                Catch
                End Try
                Throw JetErrors.FromException(ex)
            End Try
        End Function

        ' ---------------------------------------------------------------- schema

        Private ReadOnly Property Cache() As Dictionary(Of String, TableInfo)
            Get
                SyncLock Schemas
                    Dim c As Dictionary(Of String, TableInfo) = Nothing
                    If Not Schemas.TryGetValue(Path, c) Then
                        c = New Dictionary(Of String, TableInfo)(StringComparer.OrdinalIgnoreCase)
                        Schemas(Path) = c
                    End If
                    Return c
                End SyncLock
            End Get
        End Property

        Friend Sub SchemaChanged()
            SyncLock Schemas
                Schemas.Remove(Path)
            End SyncLock
        End Sub

        ''' <summary>
        ''' The table or view of that name (any letter case), Nothing when there is none.
        ''' </summary>
        Friend Function Table(ByVal name As String, Optional ByVal schema As String = Nothing) As TableInfo
            If String.IsNullOrEmpty(name) Then Return Nothing
            Dim key As String = name
            Dim c As Dictionary(Of String, TableInfo) = If(schema Is Nothing, Cache, New Dictionary(Of String, TableInfo)())
            SyncLock c
                Dim ti As TableInfo = Nothing
                If c.TryGetValue(key, ti) Then Return ti
            End SyncLock
            Dim master As String = If(schema Is Nothing, "sqlite_master", schema & ".sqlite_master")
            Dim rows As List(Of Object()) = RawRows("SELECT type, name, sql FROM " & master & " WHERE type IN ('table','view') AND name = @p0 COLLATE NOCASE", name)
            If rows.Count = 0 Then Return Nothing
            Dim t As New TableInfo()
            t.IsView = CStr(rows(0)(0)) = "view"
            t.Name = CStr(rows(0)(1))
            t.Sql = If(TypeOf rows(0)(2) Is String, CStr(rows(0)(2)), "")
            Dim pragma As String = If(schema Is Nothing, "PRAGMA table_info(", "PRAGMA " & schema & ".table_info(")
            Dim pkCount As Integer = 0
            For Each r As Object() In RawRows(pragma & Quote(t.Name) & ")")
                Dim ci As New ColumnInfo()
                ci.Name = CStr(r(1))
                ci.DeclType = If(TypeOf r(2) Is String, CStr(r(2)), "")
                ci.Kind = KindOf(ci.DeclType)
                ci.NotNull = Convert.ToInt64(r(3)) <> 0
                ci.DefaultSql = If(TypeOf r(4) Is String, CStr(r(4)), Nothing)
                ci.Pk = CInt(Convert.ToInt64(r(5)))
                ci.Size = SizeOf(ci.DeclType)
                Dim up As String = ci.DeclType.ToUpperInvariant()
                ci.IsCounter = up.StartsWith("COUNTER") OrElse up.StartsWith("AUTOINCREMENT")
                If ci.Pk > 0 Then pkCount += 1
                t.Columns.Add(ci)
            Next
            If pkCount = 1 AndAlso Not t.IsView Then
                For Each ci As ColumnInfo In t.Columns
                    If ci.Pk > 0 AndAlso ci.DeclType.Equals("INTEGER", StringComparison.OrdinalIgnoreCase) Then
                        t.RowidAlias = ci.Name
                        ci.IsCounter = True
                    End If
                Next
            End If
            SyncLock c
                c(key) = t
            End SyncLock
            Return t
        End Function

        ''' <summary>
        ''' Names of the user tables (or views), without SQLite's and the stand-in's own.
        ''' </summary>
        Friend Function ObjectNames(ByVal views As Boolean) As List(Of String)
            Dim res As New List(Of String)
            For Each r As Object() In RawRows("SELECT name FROM sqlite_master WHERE type = @p0 AND name NOT LIKE 'sqlite_%' ORDER BY name", If(views, "view", "table"))
                res.Add(CStr(r(0)))
            Next
            Return res
        End Function

        Friend Shared Function Quote(ByVal name As String) As String
            Return "[" & name & "]"
        End Function

        ''' <summary>
        ''' Attaches a database named by IN 'file' and returns its schema name; the file stays
        ''' attached while this connection is open (SQLite cannot detach inside a transaction).
        ''' </summary>
        Friend Function AttachFile(ByVal fileName As String) As String
            Dim p As String = ResolvePath(fileName)
            Dim schema As String = Nothing
            If Attached.TryGetValue(p, schema) Then Return schema
            If Not File.Exists(p) Then Throw JetErrors.Make(3024, fileName)
            schema = "jetext" & (Attached.Count + 1)
            NonQuery("ATTACH DATABASE @p0 AS " & schema, p)
            Attached(p) = schema
            Return schema
        End Function

        ' ---------------------------------------------------------------- queries

        ''' <summary>
        ''' True when the text names a table or query instead of being a statement.
        ''' </summary>
        Friend Shared Function IsBareName(ByVal s As String) As Boolean
            s = s.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") AndAlso s.IndexOf("]"c) = s.Length - 1 Then Return True
            If s.Length = 0 OrElse s.IndexOfAny(New Char() {" "c, vbTab(0), vbCr(0), vbLf(0), "("c, ","c, "*"c, "="c, "'"c, """"c}) >= 0 Then Return False
            Return True
        End Function

        ''' <summary>
        ''' The table or view a text names when it is a name and not a statement (names may hold spaces).
        ''' </summary>
        Friend Function NamedObject(ByVal s As String) As TableInfo
            Dim t As String = s.Trim()
            If t = "" OrElse t.StartsWith("(") Then Return Nothing
            If Not IsBareName(t) Then
                Dim first As String = t.Split(New Char() {" "c, vbTab(0), vbCr(0), vbLf(0)}, 2)(0).ToUpperInvariant()
                If first = "SELECT" OrElse first = "TRANSFORM" OrElse first = "PARAMETERS" OrElse t.IndexOfAny(New Char() {"'"c, """"c, "="c, ","c, "*"c}) >= 0 Then Return Nothing
            End If
            Return Table(BareName(t))
        End Function

        Friend Shared Function BareName(ByVal s As String) As String
            s = s.Trim()
            If s.StartsWith("[") AndAlso s.EndsWith("]") Then s = s.Substring(1, s.Length - 2)
            Return s
        End Function

        ''' <summary>
        ''' The tables, views and subqueries of a FROM (or UPDATE) clause toks[start, stop).
        ''' </summary>
        Friend Shared Function Sources(ByVal toks As List(Of Tok), ByVal start As Integer, ByVal [stop] As Integer) As List(Of SourceRef)
            Dim res As New List(Of SourceRef)
            Dim i As Integer = start
            Dim expectTable As Boolean = True
            While i < [stop]
                Dim t As Tok = toks(i)
                If t.IsOp("(") AndAlso i + 1 < [stop] AndAlso toks(i + 1).IsWord("SELECT") Then
                    Dim j As Integer = JetSql.MatchParen(toks, i)
                    Dim s As New SourceRef() With {.IsSubquery = True}
                    i = j + 1
                    If i < [stop] AndAlso toks(i).IsWord("AS") Then i += 1
                    If i < [stop] AndAlso toks(i).IsIdent Then
                        s.Alias = toks(i).Text : i += 1
                    End If
                    res.Add(s)
                    expectTable = False
                    Continue While
                End If
                If t.IsOp("(") OrElse t.IsOp(",") OrElse t.IsWord("JOIN") Then
                    expectTable = True : i += 1 : Continue While
                End If
                If expectTable AndAlso (t.IsIdent OrElse t.Kind = TokKind.Raw) Then
                    Dim s As New SourceRef()
                    If i + 2 < [stop] AndAlso toks(i + 1).IsOp(".") AndAlso toks(i + 2).IsIdent Then
                        s.Schema = t.Text : s.Table = toks(i + 2).Text : i += 3
                    Else
                        s.Table = t.Text : i += 1
                    End If
                    If i < [stop] AndAlso toks(i).IsWord("AS") Then i += 1
                    If i < [stop] AndAlso toks(i).IsIdent Then
                        s.Alias = toks(i).Text : i += 1
                    Else
                        s.Alias = s.Table
                    End If
                    res.Add(s)
                    expectTable = False
                    Continue While
                End If
                If t.IsWord("ON") Then expectTable = False
                i += 1
            End While
            Return res
        End Function

        Private Function SourceColumns(ByVal s As SourceRef) As TableInfo
            If s.IsSubquery Then Return Nothing
            Return Table(s.Table, s.Schema)
        End Function

        ''' <summary>
        ''' The kind of a column named in a query over these sources.
        ''' </summary>
        Friend Function NameKind(ByVal srcs As List(Of SourceRef), ByVal q As String, ByVal name As String) As JetKind
            For Each s As SourceRef In srcs
                If q IsNot Nothing AndAlso Not String.Equals(q, s.Alias, StringComparison.OrdinalIgnoreCase) AndAlso Not String.Equals(q, s.Table, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim ti As TableInfo = SourceColumns(s)
                If ti Is Nothing Then Continue For
                Dim c As ColumnInfo = ti.Col(name)
                If c IsNot Nothing Then Return c.Kind
            Next
            Return JetKind.Unknown
        End Function

        ''' <summary>
        ''' Reads the text of a query into tokens with every expression-level rewrite done.
        ''' </summary>
        Friend Function Prepare(ByVal jetText As String) As List(Of Tok)
            Dim toks As List(Of Tok) = JetSql.Tokenize(jetText)
            JetSql.ExprPass(toks, AddressOf AttachFile)
            JetSql.TopPass(toks)
            Return toks
        End Function

        ''' <summary>
        ''' Runs a Jet SELECT, TRANSFORM, table or query name and reads every row. With
        ''' wantRowid, a query on one table also returns the row ids so the rows can be changed.
        ''' </summary>
        Friend Function Query(ByVal jetText As String, ByVal args As IList(Of Object), ByVal wantRowid As Boolean, Optional ByVal maxRows As Integer = -1, Optional ByVal named As Dictionary(Of String, Object) = Nothing) As JetResult
            CheckOpen()
            Dim text As String = jetText
            Dim tableOrQuery As TableInfo = NamedObject(text)
            If tableOrQuery IsNot Nothing Then
                text = "SELECT * FROM " & Quote(tableOrQuery.Name)
            ElseIf IsBareName(text) Then
                Throw JetErrors.Make(3078, BareName(text))
            End If
            Try
                Dim toks As List(Of Tok) = Prepare(text)
                If named IsNot Nothing AndAlso named.Count > 0 Then
                    Dim values As New List(Of Object)
                    For i As Integer = 0 To toks.Count - 1
                        Dim t As Tok = toks(i)
                        If Not (t.Kind = TokKind.Name OrElse t.Kind = TokKind.Word) OrElse Not named.ContainsKey(t.Text) Then Continue For
                        If (i > 0 AndAlso toks(i - 1).IsOp(".")) OrElse (i + 1 < toks.Count AndAlso toks(i + 1).IsOp(".")) Then Continue For
                        toks(i) = New Tok(TokKind.Param, "?")
                        values.Add(named(t.Text))
                    Next
                    args = values
                End If
                If toks.Count > 0 AndAlso toks(0).IsWord("TRANSFORM") Then toks = Crosstab(toks, args)
                Return RunSelect(toks, args, wantRowid, maxRows)
            Catch ex As Exception
                Throw JetErrors.FromException(ex)
            End Try
        End Function

        Friend Function RunSelect(ByVal toks As List(Of Tok), ByVal args As IList(Of Object), ByVal wantRowid As Boolean, ByVal maxRows As Integer) As JetResult
            Dim sel As Integer = 0
            While sel < toks.Count AndAlso toks(sel).IsOp("(")
                sel += 1
            End While
            If sel >= toks.Count OrElse Not toks(sel).IsWord("SELECT") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim listStart As Integer = sel + 1
            Dim distinct As Boolean = False
            If listStart < toks.Count AndAlso (toks(listStart).IsWord("DISTINCT") OrElse toks(listStart).IsWord("ALL")) Then
                distinct = toks(listStart).IsWord("DISTINCT")
                listStart += 1
            End If
            Dim fromIdx As Integer = JetSql.FindWord(toks, "FROM", listStart)
            Dim srcs As New List(Of SourceRef)
            Dim fromEnd As Integer = toks.Count
            If fromIdx >= 0 Then
                For Each w As String In New String() {"WHERE", "GROUP", "HAVING", "ORDER", "UNION", "LIMIT"}
                    Dim k As Integer = JetSql.FindWord(toks, w, fromIdx + 1)
                    If k >= 0 AndAlso k < fromEnd Then fromEnd = k
                Next
                srcs = Sources(toks, fromIdx + 1, fromEnd)
                If srcs.Exists(Function(s) s.IsSubquery) Then OuterNames(toks, fromEnd, srcs)
            End If
            JetSql.DateStringPass(toks, Function(q, n) NameKind(srcs, q, n))
            Dim updatable As Boolean = wantRowid AndAlso sel = 0 AndAlso fromIdx >= 0 AndAlso srcs.Count = 1 AndAlso Not srcs(0).IsSubquery AndAlso srcs(0).Schema Is Nothing AndAlso Not distinct _
                AndAlso JetSql.FindWord(toks, "GROUP", fromIdx) < 0 AndAlso JetSql.FindWord(toks, "UNION", fromIdx) < 0 AndAlso JetSql.FindWord(toks, "JOIN", fromIdx) < 0
            Dim baseInfo As TableInfo = Nothing
            If updatable Then
                baseInfo = Table(srcs(0).Table)
                updatable = baseInfo IsNot Nothing AndAlso Not baseInfo.IsView
            End If
            Dim items As List(Of List(Of Tok)) = If(fromIdx >= 0, JetSql.SplitCommas(toks, listStart, fromIdx), JetSql.SplitCommas(toks, listStart, toks.Count))
            If updatable Then
                toks.InsertRange(fromIdx, New Tok() {New Tok(TokKind.Op, ","), New Tok(TokKind.Raw, Quote(srcs(0).Alias) & "._rowid_ AS __jet_rowid")})
            End If
            Dim paramCount As Integer = JetSql.NameParameters(toks)
            Dim res As New JetResult()
            If updatable Then res.BaseTable = baseInfo.Name
            Using cmd As SqliteCommand = Command(JetSql.Emit(toks), args)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    Dim n As Integer = r.FieldCount - If(updatable, 1, 0)
                    Dim expanded As List(Of String()) = Expand(items, srcs)
                    If expanded IsNot Nothing AndAlso expanded.Count <> n Then expanded = Nothing
                    Dim shortNames As New List(Of String)
                    For k As Integer = 0 To n - 1
                        ' SQLite tells apart the columns of a bracketed join as "AZIENDA:1"; Jet keeps the name.
                        shortNames.Add(System.Text.RegularExpressions.Regex.Replace(r.GetName(k), ":\d+$", ""))
                    Next
                    For k As Integer = 0 To n - 1
                        Dim c As New JetColumn()
                        c.ShortName = shortNames(k)
                        c.Name = c.ShortName
                        c.DeclType = r.GetDataTypeName(k)
                        If expanded IsNot Nothing Then
                            c.Qualifier = expanded(k)(0)
                            Dim baseCol As String = expanded(k)(1)
                            Dim src As SourceRef = FindSource(srcs, c.Qualifier)
                            If src IsNot Nothing AndAlso baseCol IsNot Nothing Then
                                Dim ti As TableInfo = SourceColumns(src)
                                If ti IsNot Nothing Then
                                    Dim ci As ColumnInfo = ti.Col(baseCol)
                                    If ci IsNot Nothing Then
                                        If String.IsNullOrEmpty(c.DeclType) Then c.DeclType = ci.DeclType
                                        If Not ti.IsView AndAlso src.Schema Is Nothing Then
                                            c.BaseTable = ti.Name
                                            c.BaseColumn = ci.Name
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf updatable Then
                            Dim ci As ColumnInfo = baseInfo.Col(c.ShortName)
                            If ci IsNot Nothing Then
                                c.BaseTable = baseInfo.Name
                                c.BaseColumn = ci.Name
                            End If
                        End If
                        c.Kind = KindOf(c.DeclType)
                        c.Size = SizeOf(c.DeclType)
                        ' A name given by columns of two tables is qualified, as Jet does; the same
                        ' column named twice keeps its name.
                        Dim dup As Boolean = False
                        For j As Integer = 0 To n - 1
                            If j <> k AndAlso String.Equals(shortNames(j), c.ShortName, StringComparison.OrdinalIgnoreCase) AndAlso
                               (expanded Is Nothing OrElse Not String.Equals(expanded(j)(0), expanded(k)(0), StringComparison.OrdinalIgnoreCase)) Then dup = True
                        Next
                        If dup AndAlso Not String.IsNullOrEmpty(c.Qualifier) Then c.Name = c.Qualifier & "." & c.ShortName
                        res.Columns.Add(c)
                    Next
                    While (maxRows < 0 OrElse res.Rows.Count < maxRows) AndAlso r.Read()
                        Dim row(n - 1) As Object
                        For k As Integer = 0 To n - 1
                            row(k) = FromStorage(ReadRaw(r, k), res.Columns(k).Kind)
                        Next
                        res.Rows.Add(row)
                        ' An aggregate over no rows (SELECT MAX(..) FROM t) gives one row with no rowid.
                        If updatable Then res.RowIds.Add(If(r.IsDBNull(n), -1L, Convert.ToInt64(r.GetValue(n))))
                    End While
                End Using
            End Using
            For k As Integer = 0 To res.Columns.Count - 1
                If res.Columns(k).Kind <> JetKind.Unknown Then Continue For
                Dim found As JetKind = JetKind.Unknown
                For Each row As Object() In res.Rows
                    Dim vk As JetKind = KindOfValue(row(k))
                    If vk = JetKind.Unknown OrElse vk = found Then Continue For
                    If found = JetKind.Unknown Then
                        found = vk
                    ElseIf (found = JetKind.Long OrElse found = JetKind.BigInt OrElse found = JetKind.Double) AndAlso (vk = JetKind.Long OrElse vk = JetKind.BigInt OrElse vk = JetKind.Double) Then
                        found = If(found = JetKind.Double OrElse vk = JetKind.Double, JetKind.Double, JetKind.BigInt)
                    Else
                        found = JetKind.Unknown
                        Exit For
                    End If
                Next
                res.Columns(k).Kind = found
            Next
            Return res
        End Function

        ''' <summary>
        ''' Jet lets the clauses after FROM name a column of a FROM subquery by the table it has
        ''' inside the subquery: SELECT * FROM (SELECT A.X FROM A) AS T ORDER BY A.X. That
        ''' qualifier, unknown outside the subquery, is dropped from toks(start) on.
        ''' </summary>
        Private Shared Sub OuterNames(ByVal toks As List(Of Tok), ByVal start As Integer, ByVal srcs As List(Of SourceRef))
            Dim i As Integer = start
            While i + 2 < toks.Count
                If toks(i).IsOp("(") AndAlso toks(i + 1).IsWord("SELECT") Then
                    i = JetSql.MatchParen(toks, i) + 1
                    Continue While
                End If
                If toks(i).IsIdent AndAlso toks(i + 1).IsOp(".") AndAlso toks(i + 2).IsIdent AndAlso Not toks(i - 1).IsOp(".") _
                    AndAlso FindSource(srcs, toks(i).Text) Is Nothing Then
                    toks.RemoveRange(i, 2)
                End If
                i += 1
            End While
        End Sub

        Private Shared Function FindSource(ByVal srcs As List(Of SourceRef), ByVal q As String) As SourceRef
            If q Is Nothing Then Return Nothing
            For Each s As SourceRef In srcs
                If String.Equals(s.Alias, q, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            For Each s As SourceRef In srcs
                If String.Equals(s.Table, q, StringComparison.OrdinalIgnoreCase) Then Return s
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' For each result column, its qualifier (alias) and base column, as far as the select
        ''' list shows them; Nothing when a part cannot be followed.
        ''' </summary>
        Private Function Expand(ByVal items As List(Of List(Of Tok)), ByVal srcs As List(Of SourceRef)) As List(Of String())
            Dim res As New List(Of String())
            For Each it As List(Of Tok) In items
                If it.Count = 0 Then Return Nothing
                Dim asName As String = Nothing
                Dim body As List(Of Tok) = it
                If it.Count >= 3 AndAlso it(it.Count - 2).IsWord("AS") Then
                    asName = it(it.Count - 1).Text
                    body = it.GetRange(0, it.Count - 2)
                End If
                If body.Count = 1 AndAlso body(0).IsOp("*") Then
                    For Each s As SourceRef In srcs
                        Dim ti As TableInfo = SourceColumns(s)
                        If ti Is Nothing Then Return Nothing
                        For Each c As ColumnInfo In ti.Columns
                            res.Add(New String() {s.Alias, c.Name})
                        Next
                    Next
                ElseIf body.Count = 3 AndAlso body(0).IsIdent AndAlso body(1).IsOp(".") AndAlso body(2).IsOp("*") Then
                    Dim s As SourceRef = FindSource(srcs, body(0).Text)
                    If s Is Nothing Then Return Nothing
                    Dim ti As TableInfo = SourceColumns(s)
                    If ti Is Nothing Then Return Nothing
                    For Each c As ColumnInfo In ti.Columns
                        res.Add(New String() {s.Alias, c.Name})
                    Next
                ElseIf body.Count = 3 AndAlso body(0).IsIdent AndAlso body(1).IsOp(".") AndAlso body(2).IsIdent Then
                    Dim s As SourceRef = FindSource(srcs, body(0).Text)
                    res.Add(New String() {If(s IsNot Nothing, s.Alias, body(0).Text), body(2).Text})
                ElseIf body.Count = 1 AndAlso body(0).IsIdent Then
                    Dim q As String = Nothing
                    For Each s As SourceRef In srcs
                        Dim ti As TableInfo = SourceColumns(s)
                        If ti IsNot Nothing AndAlso ti.Col(body(0).Text) IsNot Nothing Then
                            q = s.Alias
                            Exit For
                        End If
                    Next
                    res.Add(New String() {q, body(0).Text})
                Else
                    res.Add(New String() {Nothing, Nothing})
                End If
            Next
            Return res
        End Function

        ' ---------------------------------------------------------------- public use by the OleDb stand-in

        ''' <summary>
        ''' Fills table with the rows of a Jet query (positional ? parameters from args), with
        ''' Jet's column names and value types; returns the number of rows added.
        ''' </summary>
        Public Function FillDataTable(ByVal jetText As String, ByVal args As IList(Of Object), ByVal table As DataTable) As Integer
            Dim res As JetResult = Query(jetText, args, False)
            Dim cols As New List(Of DataColumn)
            For Each c As JetColumn In res.Columns
                Dim name As String = c.Name
                Dim dc As DataColumn = Nothing
                If table.Columns.Contains(name) Then
                    dc = table.Columns(name)
                Else
                    Dim k As Integer = 1
                    While table.Columns.Contains(name)
                        k += 1 : name = c.Name & k
                    End While
                    dc = table.Columns.Add(name, ClrType(c.Kind))
                End If
                cols.Add(dc)
            Next
            table.BeginLoadData()
            For Each row As Object() In res.Rows
                Dim dr As DataRow = table.NewRow()
                For k As Integer = 0 To cols.Count - 1
                    Dim v As Object = row(k)
                    If Not TypeOf v Is DBNull AndAlso cols(k).DataType IsNot GetType(Object) AndAlso v.GetType() IsNot cols(k).DataType Then
                        Try
                            v = Convert.ChangeType(v, cols(k).DataType, CultureInfo.CurrentCulture)
                        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException
                        End Try
                    End If
                    dr(cols(k)) = v
                Next
                table.Rows.Add(dr)
            Next
            table.EndLoadData()
            Return res.Rows.Count
        End Function

        ''' <summary>
        ''' The first column of the first row of a Jet query, Nothing when there is no row.
        ''' </summary>
        Public Function ExecuteScalar(ByVal jetText As String, ByVal args As IList(Of Object)) As Object
            Dim res As JetResult = Query(jetText, args, False, 1)
            If res.Rows.Count = 0 OrElse res.Columns.Count = 0 Then Return Nothing
            Return res.Rows(0)(0)
        End Function
    End Class

End Namespace
