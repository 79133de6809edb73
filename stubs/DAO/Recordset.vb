' Stand-in for DAO's Recordset over the SQLite file. The rows are read when the recordset opens;
' table-type and dynaset recordsets on one table keep each row's id, so Edit/AddNew/Update/Delete
' write the table at once (AutoNumber and defaults are there right after AddNew). A table-type
' recordset with Index set is in that index's order and Seek finds keys in it ("=", ">", ">=", "<",
' "<=", partial keys as Jet reads them). FindFirst/FindNext/FindLast/FindPrevious evaluate the Jet
' criteria in SQLite over a temporary copy of the rows.
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Friend Class RsRow
        Public Values As Object()
        Public RowId As Long
        Public Seq As Long
    End Class

    Public Class Recordset
        Private Shared FindTableCounter As Integer

        Private ReadOnly Db As Database
        Private ReadOnly RsType As Integer
        Private ReadOnly Cols As List(Of JetColumn)
        Private m_Rows As List(Of RsRow)
        Private ReadOnly Loader As Func(Of String, JetResult)
        Private ReadOnly BaseTable As TableInfo
        Private ReadOnly m_Fields As New Fields()
        Private ReadOnly NameCache As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private Pos As Integer
        Private Deleted As Boolean
        Private m_NoMatch As Boolean
        Private Closed As Boolean
        Private EditMode As Integer
        Private Buffer As Object()
        Private Dirty As Boolean()
        Private m_Index As String
        Private IndexKey As List(Of KeyValuePair(Of Integer, Boolean))
        Private m_Sort As String
        Private NextSeq As Long
        Private FindTable As String
        Private FindStamp As Integer

        ''' <summary>
        ''' With a Loader (table-type recordsets), res only describes the columns and the rows are
        ''' read when first needed, in the order of the current index (Loader gets the ORDER BY).
        ''' </summary>
        Friend Sub New(ByVal Db As Database, ByVal RsType As Integer, ByVal res As JetResult, Optional ByVal Loader As Func(Of String, JetResult) = Nothing)
            Me.Db = Db
            Me.RsType = RsType
            Me.Loader = Loader
            Cols = res.Columns
            If res.BaseTable IsNot Nothing AndAlso (RsType = RecordsetTypeEnum.dbOpenTable OrElse RsType = RecordsetTypeEnum.dbOpenDynaset) Then BaseTable = Db.Jet.Table(res.BaseTable)
            ' All rows are copied once, here or at first use when a Loader is given. Later changes
            ' made to these records through other recordsets or SQL are not seen. A DAO dynaset or
            ' table-type recordset shows such a change to an existing record when that record is
            ' fetched again.
            If Loader Is Nothing Then TakeRows(res)
            m_Fields.Rs = Me
            For k As Integer = 0 To Cols.Count - 1
                m_Fields.List.Add(New Field(Me, k))
            Next
        End Sub

        Private Sub TakeRows(ByVal res As JetResult)
            m_Rows = New List(Of RsRow)(res.Rows.Count)
            For k As Integer = 0 To res.Rows.Count - 1
                NextSeq += 1
                m_Rows.Add(New RsRow() With {.Values = res.Rows(k), .RowId = If(k < res.RowIds.Count, res.RowIds(k), -1), .Seq = NextSeq})
            Next
        End Sub

        Private ReadOnly Property Rows() As List(Of RsRow)
            Get
                If m_Rows Is Nothing Then
                    Dim order As String = ""
                    If IndexKey IsNot Nothing Then
                        Dim parts As New List(Of String)
                        For Each kc As KeyValuePair(Of Integer, Boolean) In IndexKey
                            parts.Add(JetConnection.Quote(Cols(kc.Key).BaseColumn) & If(IsTextKind(Cols(kc.Key).Kind), " COLLATE NOCASE", "") & If(kc.Value, " DESC", ""))
                        Next
                        parts.Add("_rowid_")
                        order = " ORDER BY " & String.Join(", ", parts)
                    End If
                    TakeRows(Loader(order))
                    If IndexKey IsNot Nothing Then
                        For i As Integer = 1 To m_Rows.Count - 1
                            If CompareRows(m_Rows(i - 1), m_Rows(i)) > 0 Then
                                SortRows()
                                Exit For
                            End If
                        Next
                    End If
                End If
                Return m_Rows
            End Get
        End Property

        Friend ReadOnly Property Column(ByVal k As Integer) As JetColumn
            Get
                Return Cols(k)
            End Get
        End Property

        ''' <summary>
        ''' Position of a field named "X", "[X]", "T.X" or "[T].[X]", -1 when there is none.
        ''' </summary>
        Friend Function ColumnIndex(ByVal name As String) As Integer
            Dim k As Integer
            If NameCache.TryGetValue(name, k) Then Return k
            Dim key As String = name.Replace("[", "").Replace("]", "").Trim()
            k = Cols.FindIndex(Function(c) String.Equals(c.Name, key, StringComparison.OrdinalIgnoreCase))
            If k < 0 Then k = Cols.FindIndex(Function(c) String.Equals(c.ShortName, key, StringComparison.OrdinalIgnoreCase))
            If k < 0 AndAlso key.Contains(".") Then
                Dim q As String = key.Substring(0, key.LastIndexOf("."c))
                Dim s As String = key.Substring(key.LastIndexOf("."c) + 1)
                k = Cols.FindIndex(Function(c) String.Equals(c.ShortName, s, StringComparison.OrdinalIgnoreCase) AndAlso
                                       (String.Equals(c.Qualifier, q, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(c.BaseTable, q, StringComparison.OrdinalIgnoreCase)))
                If k < 0 Then k = Cols.FindIndex(Function(c) String.Equals(c.ShortName, s, StringComparison.OrdinalIgnoreCase) AndAlso c.Qualifier Is Nothing)
            End If
            If k >= 0 Then NameCache(name) = k
            Return k
        End Function

        Private Sub CheckClosed()
            If Closed Then Throw JetErrors.Make(3420)
        End Sub

        Private Function HasCurrent() As Boolean
            Return Not Deleted AndAlso Pos >= 0 AndAlso Pos < Rows.Count
        End Function

        Private Function CurrentRow() As RsRow
            CheckClosed()
            If Deleted Then Throw JetErrors.Make(3167)
            If Pos < 0 OrElse Pos >= Rows.Count Then Throw JetErrors.Make(3021)
            Return Rows(Pos)
        End Function

        Private Sub CheckUpdatable()
            CheckClosed()
            If BaseTable Is Nothing Then Throw JetErrors.Make(3027)
        End Sub

        ' ---------------------------------------------------------------- fields

        Public ReadOnly Property Fields() As Fields
            Get
                CheckClosed()
                Return m_Fields
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        Friend Function GetValue(ByVal k As Integer) As Object
            CheckClosed()
            If EditMode <> 0 Then Return Buffer(k)
            Return CurrentRow().Values(k)
        End Function

        Friend Sub SetValue(ByVal k As Integer, ByVal v As Object)
            CheckClosed()
            ' A field passed ByRef (Fields("X").Value) is written back unchanged after the call;
            ' that is no edit.
            If EditMode = 0 AndAlso Not Deleted AndAlso Pos >= 0 AndAlso Pos < Rows.Count AndAlso
                Convert.ToString(Rows(Pos).Values(k), Inv) = Convert.ToString(v, Inv) Then Return
            ' DAO raises 3020 for any assignment outside Edit or AddNew. The check above differs
            ' by letting an unchanged value through silently. It compares values as invariant
            ' text, so assigning "1" to a field that holds 1 raises nothing.
            If EditMode = 0 Then Throw JetErrors.Make(3020)
            Dim c As JetColumn = Cols(k)
            If c.BaseColumn Is Nothing Then Throw JetErrors.Make(3027)
            Buffer(k) = ToColumnValue(v, c.Kind, If(c.Kind = JetKind.Text, c.Size, 0))
            Dirty(k) = True
        End Sub

        ' ---------------------------------------------------------------- position

        Public ReadOnly Property EOF() As Boolean
            Get
                CheckClosed()
                If Deleted Then Return False
                Return Rows.Count = 0 OrElse Pos >= Rows.Count
            End Get
        End Property

        Public ReadOnly Property BOF() As Boolean
            Get
                CheckClosed()
                If Deleted Then Return False
                Return Rows.Count = 0 OrElse Pos < 0
            End Get
        End Property

        Public ReadOnly Property RecordCount() As Integer
            Get
                CheckClosed()
                ' This is always the full count of rows, since all of them are read. In DAO, a
                ' dynaset or snapshot counts only the records accessed so far until MoveLast, and
                ' only a table-type recordset gives the full count at once.
                Return Rows.Count
            End Get
        End Property

        Public Property AbsolutePosition() As Integer
            Get
                CheckClosed()
                Return If(HasCurrent(), Pos, -1)
            End Get
            Set(ByVal value As Integer)
                CheckClosed()
                If value < 0 OrElse value >= Rows.Count Then Throw JetErrors.Make(3001)
                EndEdit()
                Pos = value
                Deleted = False
            End Set
        End Property

        Public ReadOnly Property NoMatch() As Boolean
            Get
                CheckClosed()
                Return m_NoMatch
            End Get
        End Property

        ''' <summary>
        ''' Kept only: as in DAO, Sort affects recordsets opened from this one, not this one.
        ''' </summary>
        Public Property Sort() As String
            Get
                Return m_Sort
            End Get
            Set(ByVal value As String)
                m_Sort = value
            End Set
        End Property

        ''' <summary>
        ''' A move leaves an AddNew or Edit that was not saved, as in DAO.
        ''' </summary>
        Private Sub EndEdit()
            EditMode = 0
        End Sub

        Public Sub MoveFirst()
            CheckClosed()
            EndEdit()
            If Rows.Count = 0 Then Throw JetErrors.Make(3021)
            Pos = 0
            Deleted = False
        End Sub

        ''' <summary>
        ''' Options is ignored here. In DAO it takes only dbRunAsync, which applies to ODBCDirect
        ''' workspaces.
        ''' </summary>
        Public Sub MoveLast(Optional ByVal Options As Integer = 0)
            CheckClosed()
            EndEdit()
            If Rows.Count = 0 Then Throw JetErrors.Make(3021)
            Pos = Rows.Count - 1
            Deleted = False
        End Sub

        Public Sub MoveNext()
            CheckClosed()
            EndEdit()
            If Deleted Then
                Deleted = False
                Return
            End If
            If Rows.Count = 0 OrElse Pos >= Rows.Count Then Throw JetErrors.Make(3021)
            Pos += 1
        End Sub

        Public Sub MovePrevious()
            CheckClosed()
            EndEdit()
            If Deleted Then
                Deleted = False
                Pos -= 1
                Return
            End If
            If Rows.Count = 0 OrElse Pos < 0 Then Throw JetErrors.Make(3021)
            Pos -= 1
        End Sub

        ' ---------------------------------------------------------------- index and Seek

        Public Property Index() As String
            Get
                Return m_Index
            End Get
            Set(ByVal value As String)
                CheckClosed()
                If RsType <> RecordsetTypeEnum.dbOpenTable OrElse BaseTable Is Nothing Then Throw JetErrors.Make(3251)
                Dim key As New List(Of KeyValuePair(Of Integer, Boolean))
                For Each kc As KeyValuePair(Of String, Boolean) In Db.Jet.IndexColumns(BaseTable.Name, value)
                    Dim k As Integer = Cols.FindIndex(Function(c) String.Equals(c.BaseColumn, kc.Key, StringComparison.OrdinalIgnoreCase))
                    If k < 0 Then Throw JetErrors.Make(3800, value)
                    key.Add(New KeyValuePair(Of Integer, Boolean)(k, kc.Value))
                Next
                EndEdit()
                IndexKey = key
                m_Index = value
                If m_Rows IsNot Nothing Then SortRows()
                Pos = 0
                Deleted = False
            End Set
        End Property

        Private Function CompareRows(ByVal a As RsRow, ByVal b As RsRow) As Integer
            For Each kc As KeyValuePair(Of Integer, Boolean) In IndexKey
                Dim c As Integer = Compare(a.Values(kc.Key), b.Values(kc.Key))
                If c <> 0 Then Return If(kc.Value, -c, c)
            Next
            Return a.RowId.CompareTo(b.RowId)
        End Function

        Private Sub SortRows()
            If IndexKey Is Nothing Then Return
            Dim arr As RsRow() = m_Rows.ToArray()
            Array.Sort(arr, New Comparison(Of RsRow)(AddressOf CompareRows))
            m_Rows = New List(Of RsRow)(arr)
        End Sub

        ''' <summary>
        ''' Compares the first keys.Length columns of the index with the keys.
        ''' </summary>
        Private Function CompareKey(ByVal row As RsRow, ByVal keys As Object()) As Integer
            For i As Integer = 0 To Math.Min(keys.Length, IndexKey.Count) - 1
                Dim c As Integer = Compare(row.Values(IndexKey(i).Key), keys(i))
                If c <> 0 Then Return If(IndexKey(i).Value, -c, c)
            Next
            Return 0
        End Function

        ''' <summary>
        ''' First position where test holds, for a test that holds from some position to the end.
        ''' </summary>
        Private Function FirstWhere(ByVal test As Func(Of RsRow, Boolean)) As Integer
            Dim lo As Integer = 0, hi As Integer = Rows.Count
            While lo < hi
                Dim m As Integer = (lo + hi) \ 2
                If test(Rows(m)) Then hi = m Else lo = m + 1
            End While
            Return lo
        End Function

        Public Sub Seek(ByVal Comparison As String, ByVal ParamArray Keys As Object())
            CheckClosed()
            If IndexKey Is Nothing Then Throw JetErrors.Make(3251)
            EndEdit()
            Dim k As Object() = Keys.Select(Function(x) Field.Unwrap(x)).ToArray()
            Dim isPartial As Boolean = k.Length < IndexKey.Count
            Dim found As Integer = -1
            Select Case Comparison.Trim()
                Case "="
                    Dim i As Integer = FirstWhere(Function(r) CompareKey(r, k) >= 0)
                    If i < Rows.Count AndAlso CompareKey(Rows(i), k) = 0 Then found = i
                Case ">="
                    found = FirstWhere(Function(r) CompareKey(r, k) >= 0)
                Case ">"
                    found = FirstWhere(Function(r)
                                           Dim c As Integer = CompareKey(r, k)
                                           Return c > 0 OrElse (isPartial AndAlso c = 0)
                                       End Function)
                Case "<"
                    found = FirstWhere(Function(r) CompareKey(r, k) >= 0) - 1
                Case "<="
                    found = FirstWhere(Function(r) CompareKey(r, k) > 0) - 1
                Case Else
                    Throw JetErrors.Make(3001)
            End Select
            Deleted = False
            If found >= 0 AndAlso found < Rows.Count Then
                Pos = found
                m_NoMatch = False
            Else
                Pos = Rows.Count
                m_NoMatch = True
            End If
        End Sub

        ' ---------------------------------------------------------------- Find

        Private Sub FindSql(ByVal sql As String, ByVal ParamArray args As Object())
            If FindTable Is Nothing Then Return
            If FindStamp <> Db.Jet.RollbackStamp Then
                FindTable = Nothing
                Return
            End If
            Try
                Db.Jet.NonQuery(sql.Replace("{t}", "temp." & JetConnection.Quote(FindTable)), args)
            Catch ex As SqliteException
                FindTable = Nothing
            End Try
        End Sub

        Private Function FindColumns() As List(Of Integer)
            Dim res As New List(Of Integer)
            Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For k As Integer = 0 To Cols.Count - 1
                If seen.Add(Cols(k).Name) Then res.Add(k)
            Next
            Return res
        End Function

        Private Function FindRowArgs(ByVal row As RsRow, ByVal fc As List(Of Integer)) As Object()
            Dim a As New List(Of Object) From {row.Seq}
            For Each k As Integer In fc
                a.Add(row.Values(k))
            Next
            Return a.ToArray()
        End Function

        ''' <summary>
        ''' The temporary table the criteria run over: one row per record, keyed by its order.
        ''' </summary>
        Private Sub EnsureFindTable()
            If FindTable IsNot Nothing AndAlso FindStamp = Db.Jet.RollbackStamp Then
                If Db.Jet.Scalar("SELECT count(*) FROM sqlite_temp_master WHERE name = @p0", FindTable).ToString() <> "0" Then Return
            End If
            FindTableCounter += 1
            Dim name As String = "jet_find_" & FindTableCounter
            Dim fc As List(Of Integer) = FindColumns()
            Dim defs As New List(Of String) From {"[__seq] INTEGER PRIMARY KEY"}
            Dim ph As New List(Of String) From {"@p0"}
            For i As Integer = 0 To fc.Count - 1
                Dim c As JetColumn = Cols(fc(i))
                defs.Add(JetConnection.Quote(c.Name) & If(IsTextKind(c.Kind), " TEXT COLLATE NOCASE", ""))
                ph.Add("@p" & (i + 1))
            Next
            Db.Jet.Atomic(Function()
                              Db.Jet.NonQuery("CREATE TEMP TABLE " & JetConnection.Quote(name) & " (" & String.Join(", ", defs) & ")")
                              Dim ins As String = "INSERT INTO temp." & JetConnection.Quote(name) & " VALUES (" & String.Join(", ", ph) & ")"
                              Using cmd As SqliteCommand = Db.Jet.Command(ins, New Object(fc.Count) {})
                                  For Each row As RsRow In Rows
                                      Dim a As Object() = FindRowArgs(row, fc)
                                      For i As Integer = 0 To a.Length - 1
                                          cmd.Parameters(i).Value = ToStorage(a(i))
                                      Next
                                      cmd.ExecuteNonQuery()
                                  Next
                              End Using
                              Return 0
                          End Function)
            FindTable = name
            FindStamp = Db.Jet.RollbackStamp
        End Sub

        ''' <summary>
        ''' Every Find method works on any recordset type here, table-type included. DAO raises 3251
        ''' for the Find methods on a table-type recordset, which supports Seek instead.
        ''' </summary>
        Private Sub DoFind(ByVal Criteria As String, ByVal fromStart As Boolean, ByVal forward As Boolean)
            CheckClosed()
            EndEdit()
            EnsureFindTable()
            Dim toks As List(Of Tok) = JetSql.Tokenize(Criteria)
            JetSql.ExprPass(toks, Nothing)
            JetSql.DateStringPass(toks, Function(q, n)
                                            Dim k As Integer = ColumnIndex(If(q Is Nothing, n, q & "." & n))
                                            Return If(k < 0, JetKind.Unknown, Cols(k).Kind)
                                        End Function)
            Dim sql As String = "SELECT [__seq] FROM temp." & JetConnection.Quote(FindTable) & " WHERE (" & JetSql.Emit(toks) & ")"
            Dim args As New List(Of Object)
            If Not fromStart AndAlso Pos >= 0 AndAlso Pos < Rows.Count Then
                sql &= If(forward, " AND [__seq] > @p0", " AND [__seq] < @p0")
                args.Add(Rows(Pos).Seq + If(Deleted AndAlso forward, -1, 0))
            ElseIf Not fromStart AndAlso Not forward AndAlso Pos >= Rows.Count Then
            ElseIf Not fromStart AndAlso forward AndAlso Pos >= Rows.Count Then
                m_NoMatch = True
                Return
            End If
            sql &= " ORDER BY [__seq]" & If(forward, "", " DESC") & " LIMIT 1"
            Dim found As Object
            Try
                found = Db.Jet.Scalar(sql, args.ToArray())
            Catch ex As SqliteException
                Throw JetErrors.FromException(ex)
            End Try
            If found Is Nothing OrElse TypeOf found Is DBNull Then
                m_NoMatch = True
                Return
            End If
            Dim seq As Long = Convert.ToInt64(found)
            Dim i As Integer = If(IndexKey Is Nothing, FirstWhere(Function(r) r.Seq >= seq), Rows.FindIndex(Function(r) r.Seq = seq))
            If i < 0 OrElse i >= Rows.Count OrElse Rows(i).Seq <> seq Then
                m_NoMatch = True
                Return
            End If
            Pos = i
            Deleted = False
            m_NoMatch = False
        End Sub

        Public Sub FindFirst(ByVal Criteria As String)
            DoFind(Criteria, True, True)
        End Sub

        Public Sub FindLast(ByVal Criteria As String)
            DoFind(Criteria, True, False)
        End Sub

        Public Sub FindNext(ByVal Criteria As String)
            DoFind(Criteria, False, True)
        End Sub

        Public Sub FindPrevious(ByVal Criteria As String)
            DoFind(Criteria, False, False)
        End Sub

        ' ---------------------------------------------------------------- changes

        Public Sub AddNew()
            CheckUpdatable()
            Dim n As Integer = Cols.Count
            Buffer = New Object(n - 1) {}
            Dirty = New Boolean(n - 1) {}
            Try
                For k As Integer = 0 To n - 1
                    Buffer(k) = DBNull.Value
                    Dim c As JetColumn = Cols(k)
                    If c.BaseColumn Is Nothing Then Continue For
                    Dim ci As ColumnInfo = BaseTable.Col(c.BaseColumn)
                    If ci Is Nothing Then Continue For
                    If ci.IsCounter Then
                        Buffer(k) = FromStorage(Db.Jet.NextCounter(BaseTable, ci.Name), c.Kind)
                        Dirty(k) = True
                    ElseIf ci.DefaultSql IsNot Nothing Then
                        Buffer(k) = FromStorage(Db.Jet.Scalar("SELECT " & ci.DefaultSql), c.Kind)
                    End If
                Next
            Catch ex As SqliteException
                Throw JetErrors.FromException(ex)
            End Try
            EditMode = 2
        End Sub

        Public Sub Edit()
            CheckUpdatable()
            Dim row As RsRow = CurrentRow()
            Buffer = CType(row.Values.Clone(), Object())
            Dirty = New Boolean(Cols.Count - 1) {}
            EditMode = 1
        End Sub

        ''' <summary>
        ''' UpdateType is ignored here. In DAO it matters only for batch updates in ODBCDirect
        ''' workspaces.
        ''' </summary>
        Public Sub CancelUpdate(Optional ByVal UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular)
            CheckClosed()
            If EditMode = 0 Then Throw JetErrors.Make(3020)
            EditMode = 0
        End Sub

        ''' <summary>
        ''' The record as the table now holds it, for the fields taken from the table.
        ''' </summary>
        Private Function ReadBack(ByVal rowId As Long) As Object()
            Dim vals As Object() = CType(Buffer.Clone(), Object())
            Dim res As JetResult = Db.Jet.Query("SELECT * FROM " & JetConnection.Quote(BaseTable.Name) & " WHERE _rowid_ = " & rowId, Nothing, False)
            If res.Rows.Count = 0 Then Return vals
            For k As Integer = 0 To Cols.Count - 1
                Dim baseColumn As String = Cols(k).BaseColumn
                If baseColumn Is Nothing Then Continue For
                Dim j As Integer = res.Columns.FindIndex(Function(c) String.Equals(c.ShortName, baseColumn, StringComparison.OrdinalIgnoreCase))
                If j >= 0 Then vals(k) = FromStorage(res.Rows(0)(j), Cols(k).Kind)
            Next
            Return vals
        End Function

        ''' <summary>
        ''' UpdateType and Force are ignored here. In DAO they apply to batch updates in ODBCDirect
        ''' workspaces and to overwriting changes made by others since Edit or AddNew.
        ''' </summary>
        Public Sub Update(Optional ByVal UpdateType As Integer = UpdateTypeEnum.dbUpdateRegular, Optional ByVal Force As Boolean = False)
            CheckClosed()
            If EditMode = 0 Then Throw JetErrors.Make(3020)
            Dim names As New List(Of String)
            Dim values As New List(Of Object)
            For k As Integer = 0 To Cols.Count - 1
                If Dirty(k) AndAlso Cols(k).BaseColumn IsNot Nothing AndAlso Not names.Contains(JetConnection.Quote(Cols(k).BaseColumn)) Then
                    names.Add(JetConnection.Quote(Cols(k).BaseColumn))
                    values.Add(Buffer(k))
                End If
            Next
            Dim fc As List(Of Integer) = FindColumns()
            Try
                If EditMode = 2 Then
                    If names.Count = 0 Then
                        Db.Jet.NonQuery("INSERT INTO " & JetConnection.Quote(BaseTable.Name) & " DEFAULT VALUES")
                    Else
                        Dim ph As New List(Of String)
                        For i As Integer = 0 To names.Count - 1
                            ph.Add("@p" & i)
                        Next
                        Db.Jet.NonQuery("INSERT INTO " & JetConnection.Quote(BaseTable.Name) & " (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", ph) & ")", values.ToArray())
                    End If
                    Dim id As Long = Convert.ToInt64(Db.Jet.Scalar("SELECT last_insert_rowid()"))
                    If m_Rows Is Nothing Then
                        EditMode = 0
                        Return
                    End If
                    NextSeq += 1
                    Dim row As New RsRow() With {.Values = ReadBack(id), .RowId = id, .Seq = NextSeq}
                    Dim wasEof As Boolean = Pos >= Rows.Count
                    Dim at As Integer = Rows.Count
                    If IndexKey IsNot Nothing Then at = FirstWhere(Function(r) CompareRows(r, row) > 0)
                    Rows.Insert(at, row)
                    If wasEof OrElse at <= Pos Then Pos += 1
                    FindSql("INSERT INTO {t} VALUES (" & String.Join(", ", Enumerable.Range(0, fc.Count + 1).Select(Function(i) "@p" & i)) & ")", FindRowArgs(row, fc))
                Else
                    Dim row As RsRow = Rows(Pos)
                    If names.Count > 0 Then
                        Dim sets As New List(Of String)
                        For i As Integer = 0 To names.Count - 1
                            sets.Add(names(i) & " = @p" & i)
                        Next
                        values.Add(row.RowId)
                        Db.Jet.NonQuery("UPDATE " & JetConnection.Quote(BaseTable.Name) & " SET " & String.Join(", ", sets) & " WHERE _rowid_ = @p" & names.Count, values.ToArray())
                        row.Values = ReadBack(row.RowId)
                        If IndexKey IsNot Nothing Then
                            SortRows()
                            Pos = Rows.IndexOf(row)
                        End If
                        Dim a As Object() = FindRowArgs(row, fc)
                        Dim fsets As New List(Of String)
                        For i As Integer = 0 To fc.Count - 1
                            fsets.Add(JetConnection.Quote(Cols(fc(i)).Name) & " = @p" & (i + 1))
                        Next
                        FindSql("UPDATE {t} SET " & String.Join(", ", fsets) & " WHERE [__seq] = @p0", a)
                    End If
                End If
            Catch ex As SqliteException
                Throw JetErrors.FromException(ex)
            End Try
            EditMode = 0
        End Sub

        Public Sub Delete()
            CheckUpdatable()
            If EditMode <> 0 Then EndEdit()
            Dim row As RsRow = CurrentRow()
            Try
                Db.Jet.NonQuery("DELETE FROM " & JetConnection.Quote(BaseTable.Name) & " WHERE _rowid_ = @p0", row.RowId)
            Catch ex As SqliteException
                Throw JetErrors.FromException(ex)
            End Try
            Rows.RemoveAt(Pos)
            Deleted = True
            FindSql("DELETE FROM {t} WHERE [__seq] = @p0", row.Seq)
        End Sub

        Public Sub Close()
            CheckClosed()
            Closed = True
            EditMode = 0
            If FindTable IsNot Nothing AndAlso Db.Jet IsNot Nothing AndAlso Db.Jet.IsOpen Then
                Try
                    Db.Jet.NonQuery("DROP TABLE IF EXISTS temp." & JetConnection.Quote(FindTable))
                Catch ex As SqliteException
                End Try
            End If
            FindTable = Nothing
        End Sub
    End Class

End Namespace
