' Part of the stand-in for the Jet engine: the Jet action queries the program sends through
' Database.Execute, as SQLite runs them. DELETE [t.]* FROM ... JOIN and UPDATE ... JOIN ... SET go
' through the row ids of the target table; INSERT INTO t SELECT matches columns by name as Jet does;
' SELECT ... INTO creates the table with the source's column types; TRANSFORM ... PIVOT is built
' with one aggregate per pivot value. Without dbFailOnError, rows that break a key are skipped
' without an error, as Jet does.
Namespace DAO

    Partial Public NotInheritable Class JetConnection

        ''' <summary>
        ''' Runs a Jet action query or DDL statement; returns the number of rows it changed.
        ''' </summary>
        Public Function Execute(ByVal jetText As String, Optional ByVal failOnError As Boolean = True) As Integer
            CheckOpen()
            Dim toks As List(Of Tok) = JetSql.Tokenize(jetText)
            If toks.Count = 0 Then Throw JetErrors.Make(3129)
            Dim first As Tok = toks(0)
            If first.IsWord("CREATE") OrElse first.IsWord("ALTER") OrElse first.IsWord("DROP") Then
                Return Atomic(Function() Ddl(toks))
            End If
            If Not (first.IsWord("SELECT") OrElse first.IsWord("INSERT") OrElse first.IsWord("UPDATE") OrElse first.IsWord("DELETE")) Then
                If first.IsWord("TRANSFORM") Then Throw JetErrors.Make(3065)
                Throw JetErrors.Make(3129)
            End If
            Try
                JetSql.ExprPass(toks, AddressOf AttachFile)
            Catch ex As Exception
                Throw JetErrors.FromException(ex)
            End Try
            JetSql.TopPass(toks)
            If first.IsWord("SELECT") Then
                Dim intoIdx As Integer = JetSql.FindWord(toks, "INTO", 1)
                Dim fromIdx As Integer = JetSql.FindWord(toks, "FROM", 1)
                If intoIdx < 0 OrElse (fromIdx >= 0 AndAlso intoIdx > fromIdx) Then Throw JetErrors.Make(3065)
                Return Atomic(Function() SelectInto(toks, intoIdx))
            End If
            Return Atomic(Function() NonQuery(ActionSql(toks, failOnError)))
        End Function

        Private Function QualifiedName(ByVal s As SourceRef) As String
            If s.Schema IsNot Nothing Then Return s.Schema & "." & Quote(s.Table)
            Return Quote(s.Table)
        End Function

        Private Function SourceKinds(ByVal srcs As List(Of SourceRef)) As Func(Of String, String, JetKind)
            Return Function(q, n) NameKind(srcs, q, n)
        End Function

        ''' <summary>
        ''' The SQLite text of a Jet INSERT, UPDATE or DELETE.
        ''' </summary>
        Private Function ActionSql(ByVal toks As List(Of Tok), ByVal failOnError As Boolean) As String
            Dim orIgnore As String = If(failOnError, "", "OR IGNORE ")
            If toks(0).IsWord("DELETE") Then Return DeleteSql(toks)
            If toks(0).IsWord("UPDATE") Then Return UpdateSql(toks, orIgnore)
            Return InsertSql(toks, orIgnore)
        End Function

        Private Function DeleteSql(ByVal toks As List(Of Tok)) As String
            Dim i As Integer = 1
            Dim target As String = Nothing
            If i < toks.Count AndAlso toks(i).IsOp("*") Then
                i += 1
            ElseIf i + 2 < toks.Count AndAlso toks(i).IsIdent AndAlso toks(i + 1).IsOp(".") AndAlso toks(i + 2).IsOp("*") Then
                target = toks(i).Text
                i += 3
            ElseIf i + 1 < toks.Count AndAlso toks(i).IsIdent AndAlso toks(i + 1).IsWord("FROM") Then
                target = toks(i).Text
                i += 1
            End If
            If i >= toks.Count OrElse Not toks(i).IsWord("FROM") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim fromStart As Integer = i + 1
            Dim whereIdx As Integer = JetSql.FindWord(toks, "WHERE", fromStart)
            Dim fromEnd As Integer = If(whereIdx < 0, toks.Count, whereIdx)
            Dim srcs As List(Of SourceRef) = Sources(toks, fromStart, fromEnd)
            If srcs.Count = 0 Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            JetSql.DateStringPass(toks, SourceKinds(srcs))
            Dim tgt As SourceRef = srcs(0)
            If target IsNot Nothing Then tgt = If(FindSource(srcs, target), srcs(0))
            If tgt.IsSubquery Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            If Table(tgt.Table, tgt.Schema) Is Nothing Then Throw JetErrors.Make(3078, tgt.Table)
            Dim rest As String = If(whereIdx < 0, "", " " & JetSql.Emit(toks, whereIdx))
            If srcs.Count = 1 AndAlso String.Equals(tgt.Alias, tgt.Table, StringComparison.OrdinalIgnoreCase) Then
                Return "DELETE FROM " & QualifiedName(tgt) & rest
            End If
            Return "DELETE FROM " & QualifiedName(tgt) & " WHERE _rowid_ IN (SELECT " & Quote(tgt.Alias) & "._rowid_ FROM " & JetSql.Emit(toks, fromStart, fromEnd) & rest & ")"
        End Function

        Private Function UpdateSql(ByVal toks As List(Of Tok), ByVal orIgnore As String) As String
            Dim setIdx As Integer = JetSql.FindWord(toks, "SET", 1)
            If setIdx < 0 Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim whereIdx As Integer = JetSql.FindWord(toks, "WHERE", setIdx + 1)
            Dim srcs As List(Of SourceRef) = Sources(toks, 1, setIdx)
            If srcs.Count = 0 Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            JetSql.DateStringPass(toks, SourceKinds(srcs))
            Dim assigns As New List(Of String())
            Dim tgt As SourceRef = Nothing
            For Each a As List(Of Tok) In JetSql.SplitCommas(toks, setIdx + 1, If(whereIdx < 0, toks.Count, whereIdx))
                Dim eq As Integer = -1
                For k As Integer = 0 To a.Count - 1
                    If a(k).IsOp("=") Then eq = k : Exit For
                Next
                If eq < 1 Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
                Dim col As String = a(eq - 1).Text
                If eq >= 3 AndAlso a(eq - 2).IsOp(".") AndAlso tgt Is Nothing Then tgt = FindSource(srcs, a(eq - 3).Text)
                If tgt Is Nothing AndAlso srcs.Count > 1 Then
                    For Each s As SourceRef In srcs
                        Dim ti As TableInfo = SourceColumns(s)
                        If ti IsNot Nothing AndAlso ti.Col(col) IsNot Nothing Then tgt = s : Exit For
                    Next
                End If
                assigns.Add(New String() {col, JetSql.Emit(a, eq + 1)})
            Next
            If tgt Is Nothing Then tgt = srcs(0)
            If Table(tgt.Table, tgt.Schema) Is Nothing Then Throw JetErrors.Make(3078, tgt.Table)
            Dim whereText As String = If(whereIdx < 0, "", JetSql.Emit(toks, whereIdx + 1))
            Dim sets As New List(Of String)
            If srcs.Count = 1 AndAlso String.Equals(tgt.Alias, tgt.Table, StringComparison.OrdinalIgnoreCase) Then
                For Each a As String() In assigns
                    sets.Add(Quote(a(0)) & " = " & a(1))
                Next
                Return "UPDATE " & orIgnore & QualifiedName(tgt) & " SET " & String.Join(", ", sets) & If(whereText = "", "", " WHERE " & whereText)
            End If
            Dim fromText As String = JetSql.Emit(toks, 1, setIdx)
            Dim cond As String = Quote(tgt.Alias) & "._rowid_ = jet_u._rowid_" & If(whereText = "", "", " AND (" & whereText & ")")
            For Each a As String() In assigns
                sets.Add(Quote(a(0)) & " = (SELECT " & a(1) & " FROM " & fromText & " WHERE " & cond & " LIMIT 1)")
            Next
            Return "UPDATE " & orIgnore & QualifiedName(tgt) & " AS jet_u SET " & String.Join(", ", sets) &
                " WHERE jet_u._rowid_ IN (SELECT " & Quote(tgt.Alias) & "._rowid_ FROM " & fromText & If(whereText = "", "", " WHERE " & whereText) & ")"
        End Function

        Private Function InsertSql(ByVal toks As List(Of Tok), ByVal orIgnore As String) As String
            If toks.Count < 4 OrElse Not toks(1).IsWord("INTO") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim schema As String = Nothing
            Dim table As String = toks(2).Text
            Dim i As Integer = 3
            If i + 1 < toks.Count AndAlso toks(i).IsOp(".") Then
                schema = table : table = toks(i + 1).Text : i += 2
            End If
            Dim ti As TableInfo = Me.Table(table, schema)
            If ti Is Nothing Then Throw JetErrors.Make(3078, table)
            If i < toks.Count AndAlso toks(i).IsWord("SELECT") Then
                Dim sel As New List(Of Tok)(toks.GetRange(i, toks.Count - i))
                Dim desc As JetResult = RunSelect(sel, Nothing, False, 0)
                Dim known As Integer = 0
                Dim unknown As String = Nothing
                Dim names As New List(Of String)
                For Each c As JetColumn In desc.Columns
                    Dim ci As ColumnInfo = ti.Col(c.ShortName)
                    If ci Is Nothing Then
                        If unknown Is Nothing Then unknown = c.ShortName
                    Else
                        known += 1
                        names.Add(Quote(ci.Name))
                    End If
                Next
                If known > 0 AndAlso unknown IsNot Nothing Then Throw JetErrors.Make(3127, unknown)
                If known > 0 Then toks.Insert(i, New Tok(TokKind.Raw, "(" & String.Join(", ", names) & ")"))
                Dim srcStart As Integer = JetSql.FindWord(toks, "FROM", i + 1)
                If srcStart >= 0 Then
                    Dim srcEnd As Integer = toks.Count
                    For Each w As String In New String() {"WHERE", "GROUP", "HAVING", "ORDER", "UNION", "LIMIT"}
                        Dim k As Integer = JetSql.FindWord(toks, w, srcStart + 1)
                        If k >= 0 AndAlso k < srcEnd Then srcEnd = k
                    Next
                    JetSql.DateStringPass(toks, SourceKinds(Sources(toks, srcStart + 1, srcEnd)))
                End If
            End If
            Return "INSERT " & orIgnore & JetSql.Emit(toks, 1)
        End Function

        ''' <summary>
        ''' The declared type of a new column holding values of a result column.
        ''' </summary>
        Private Shared Function CopyDecl(ByVal c As JetColumn) As String
            Dim decl As String = c.DeclType
            If String.IsNullOrEmpty(decl) Then
                Select Case c.Kind
                    Case JetKind.Boolean : decl = "BIT"
                    Case JetKind.Byte : decl = "BYTE"
                    Case JetKind.Short : decl = "SHORT"
                    Case JetKind.Long : decl = "LONG"
                    Case JetKind.BigInt : decl = "BIGINT"
                    Case JetKind.Currency : decl = "CURRENCY"
                    Case JetKind.Decimal : decl = "DECIMAL"
                    Case JetKind.Single : decl = "SINGLE"
                    Case JetKind.Double : decl = "DOUBLE"
                    Case JetKind.Date : decl = "DATETIME"
                    Case JetKind.Text : decl = "TEXT(255)"
                    Case JetKind.Memo : decl = "LONGTEXT"
                    Case JetKind.Binary : decl = "LONGBINARY"
                    Case Else : decl = ""
                End Select
            End If
            Dim up As String = decl.ToUpperInvariant()
            If up.StartsWith("COUNTER") OrElse up.StartsWith("AUTOINCREMENT") OrElse up = "INTEGER" Then decl = "LONG"
            If IsTextKind(KindOf(decl)) Then decl &= " COLLATE NOCASE"
            Return decl
        End Function

        Private Function SelectInto(ByVal toks As List(Of Tok), ByVal intoIdx As Integer) As Integer
            Dim target As String = toks(intoIdx + 1).Text
            Dim cut As Integer = 2
            If intoIdx + 3 < toks.Count AndAlso toks(intoIdx + 2).IsWord("IN") AndAlso toks(intoIdx + 3).Kind = TokKind.Str Then cut = 4
            ' The IN 'file' after the target name is removed along with INTO, so the new table is
            ' created in the open database. Jet would create it in the named external file.
            toks.RemoveRange(intoIdx, cut)
            If Table(target) IsNot Nothing Then Throw JetErrors.Make(3010, target)
            Dim desc As JetResult = RunSelect(toks, Nothing, False, 0)
            Dim defs As New List(Of String)
            For Each c As JetColumn In desc.Columns
                defs.Add((Quote(c.Name) & " " & CopyDecl(c)).Trim())
            Next
            NonQuery("CREATE TABLE " & Quote(target) & " (" & String.Join(", ", defs) & ")")
            SchemaChanged()
            Return NonQuery("INSERT INTO " & Quote(target) & " " & JetSql.Emit(toks))
        End Function

        Private Shared Function Literal(ByVal v As Object) As String
            If TypeOf v Is String Then Return "'" & CStr(v).Replace("'", "''") & "'"
            If TypeOf v Is Byte() Then Return "NULL"
            Return Convert.ToString(v, Inv)
        End Function

        ''' <summary>
        ''' TRANSFORM agg SELECT ... PIVOT p as a SELECT with one agg per value of p, each column
        ''' named by the value as Jet names it ("&lt;&gt;" for Null).
        ''' </summary>
        Friend Function Crosstab(ByVal toks As List(Of Tok), ByVal args As IList(Of Object)) As List(Of Tok)
            Dim selIdx As Integer = JetSql.FindWord(toks, "SELECT", 1)
            Dim pivIdx As Integer = JetSql.FindWord(toks, "PIVOT", Math.Max(selIdx, 1))
            If selIdx < 0 OrElse pivIdx < 0 Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim agg As List(Of Tok) = toks.GetRange(1, selIdx - 1)
            If agg.Count >= 2 AndAlso agg(agg.Count - 2).IsWord("AS") Then agg = agg.GetRange(0, agg.Count - 2)
            Dim pivot As List(Of Tok) = toks.GetRange(pivIdx + 1, toks.Count - pivIdx - 1)
            Dim inIdx As Integer = JetSql.FindWord(pivot, "IN", 0)
            ' The IN list after PIVOT is discarded, and columns come from the distinct values
            ' found in the data. Listed values with no rows get no column, values missing from the
            ' list still get one, and columns are sorted by value. Jet instead gives exactly the
            ' listed columns, in list order.
            If inIdx >= 0 Then pivot = pivot.GetRange(0, inIdx)
            Dim sel As List(Of Tok) = toks.GetRange(selIdx, pivIdx - selIdx)
            Dim fromIdx As Integer = JetSql.FindWord(sel, "FROM", 1)
            If fromIdx < 0 OrElse agg.Count < 4 OrElse Not agg(1).IsOp("(") Then Throw JetErrors.Make(3075, JetSql.Emit(toks))
            Dim fromEnd As Integer = sel.Count
            For Each w As String In New String() {"GROUP", "HAVING", "ORDER"}
                Dim k As Integer = JetSql.FindWord(sel, w, fromIdx + 1)
                If k >= 0 AndAlso k < fromEnd Then fromEnd = k
            Next
            Dim pivotText As String = JetSql.Emit(pivot)
            Dim distinctToks As List(Of Tok) = JetSql.Tokenize("SELECT DISTINCT")
            distinctToks.Add(New Tok(TokKind.Raw, pivotText))
            distinctToks.AddRange(sel.GetRange(fromIdx, fromEnd - fromIdx))
            distinctToks.Add(New Tok(TokKind.Raw, "ORDER BY 1"))
            JetSql.NameParameters(distinctToks)
            Dim values As New List(Of Object)
            Using cmd As SqliteCommand = Command(JetSql.Emit(distinctToks), args)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        values.Add(ReadRaw(r, 0))
                    End While
                End Using
            End Using
            Dim inner As String = JetSql.Emit(agg, 2, agg.Count - 1)
            If inner.Trim() = "*" Then inner = "1"
            Dim cols As New List(Of Tok)
            For Each v As Object In values
                Dim cond As String, name As String
                If TypeOf v Is DBNull Then
                    cond = "(" & pivotText & ") IS NULL"
                    name = "<>"
                Else
                    cond = "(" & pivotText & ") = " & Literal(v)
                    name = JetFunctions.Text(v)
                End If
                cols.Add(New Tok(TokKind.Op, ","))
                cols.Add(New Tok(TokKind.Raw, agg(0).Text & "(CASE WHEN " & cond & " THEN " & inner & " END) AS " & Quote(name)))
            Next
            Dim res As New List(Of Tok)(sel.GetRange(0, fromIdx))
            res.AddRange(cols)
            Dim orderIdx As Integer = JetSql.FindWord(sel, "ORDER", fromIdx + 1)
            If orderIdx < 0 Then
                res.AddRange(sel.GetRange(fromIdx, sel.Count - fromIdx))
            Else
                res.AddRange(sel.GetRange(fromIdx, orderIdx - fromIdx))
                Dim keep As New List(Of String)
                For Each item As List(Of Tok) In JetSql.SplitCommas(sel, orderIdx + 2, sel.Count)
                    Dim s As String = JetSql.Emit(item)
                    If Not String.Equals(s, pivotText, StringComparison.OrdinalIgnoreCase) Then keep.Add(s)
                Next
                If keep.Count > 0 Then res.Add(New Tok(TokKind.Raw, "ORDER BY " & String.Join(", ", keep)))
            End If
            Return res
        End Function
    End Class

End Namespace
