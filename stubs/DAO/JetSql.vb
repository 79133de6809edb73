' Part of the stand-in for the Jet engine: Jet SQL read into tokens and rewritten as SQLite reads it.
' Expression level here ("strings", #dates#, &, True/False, IsNull(), Jet functions, LIKE with * and
' ?, DISTINCTROW, TOP n, bare Now, names that start with a digit, IN 'file.mdb'); statement level
' (DELETE t.* ... JOIN, UPDATE ... JOIN ... SET, SELECT ... INTO, INSERT ... SELECT * by name,
' TRANSFORM ... PIVOT, DDL) in JetConnection, which needs the schema.
Imports System.Text

Namespace DAO

    Friend Enum TokKind
        Word
        Name
        Str
        DateLit
        Num
        Op
        Param
        Raw
    End Enum

    Friend Class Tok
        Public Kind As TokKind
        Public Text As String

        Public Sub New(ByVal Kind As TokKind, ByVal Text As String)
            Me.Kind = Kind
            Me.Text = Text
        End Sub

        Public Function IsWord(ByVal w As String) As Boolean
            Return Kind = TokKind.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
        End Function

        Public Function IsOp(ByVal o As String) As Boolean
            Return Kind = TokKind.Op AndAlso Text = o
        End Function

        Public ReadOnly Property IsIdent() As Boolean
            Get
                Return Kind = TokKind.Name OrElse (Kind = TokKind.Word AndAlso Not JetSql.IsKeyword(Text))
            End Get
        End Property

        Public Function Sql() As String
            Select Case Kind
                Case TokKind.Name : Return "[" & Text & "]"
                Case TokKind.Str : Return "'" & Text.Replace("'", "''") & "'"
                Case TokKind.Word
                    If Text.Length > 0 AndAlso Char.IsDigit(Text(0)) Then Return "[" & Text & "]"
                    Return Text
                Case Else : Return Text
            End Select
        End Function

        Public Overrides Function ToString() As String
            Return Sql()
        End Function
    End Class

    ''' <summary>
    ''' Jet SQL to SQLite. Translate gives the SQLite text of a statement that needs no schema
    ''' (queries, criteria); JetConnection runs the rest.
    ''' </summary>
    Public NotInheritable Class JetSql
        Private Sub New()
        End Sub

        Private Shared ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
            "SELECT", "FROM", "WHERE", "GROUP", "ORDER", "BY", "HAVING", "INNER", "LEFT", "RIGHT", "OUTER", "FULL",
            "CROSS", "JOIN", "ON", "AS", "IN", "UNION", "ALL", "LIMIT", "PIVOT", "SET", "VALUES", "INTO", "AND",
            "OR", "NOT", "DISTINCT", "TRANSFORM", "INSERT", "UPDATE", "DELETE", "LIKE", "IS", "NULL", "BETWEEN",
            "EXISTS", "CASE", "WHEN", "THEN", "ELSE", "END", "ASC", "DESC", "WITH", "CREATE", "ALTER", "DROP", "TABLE", "INDEX"}

        Private Shared ReadOnly FunctionMap As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"LEFT", "JETLEFT"}, {"RIGHT", "JETRIGHT"}, {"MID", "JETMID"}, {"LEN", "JETLEN"}, {"VAL", "JETVAL"},
            {"FORMAT", "JETFORMAT"}, {"UCASE", "JETUCASE"}, {"LCASE", "JETLCASE"}, {"YEAR", "JETYEAR"},
            {"MONTH", "JETMONTH"}, {"DAY", "JETDAY"}, {"HOUR", "JETHOUR"}, {"MINUTE", "JETMINUTE"},
            {"SECOND", "JETSECOND"}, {"WEEKDAY", "JETWEEKDAY"}, {"NOW", "JETNOW"}, {"DATE", "JETDATE"},
            {"TIME", "JETTIME"}, {"DATEADD", "JETDATEADD"}, {"DATEDIFF", "JETDATEDIFF"},
            {"DATESERIAL", "JETDATESERIAL"}, {"DATEVALUE", "JETDATEVALUE"}, {"CSTR", "JETCSTR"},
            {"CINT", "JETCINT"}, {"CLNG", "JETCLNG"}, {"CDBL", "JETCDBL"}, {"CSNG", "JETCDBL"},
            {"CCUR", "JETCCUR"}, {"CDATE", "JETCDATE"}, {"CVDATE", "JETCDATE"}, {"CBOOL", "JETCBOOL"},
            {"INT", "JETINT"}, {"FIX", "JETFIX"}, {"INSTR", "JETINSTR"}, {"NZ", "JETNZ"}, {"SPACE", "JETSPACE"},
            {"SGN", "JETSGN"}, {"ISNUMERIC", "JETISNUMERIC"}, {"CHR", "JETCHR"}, {"ASC", "JETASC"}}

        Friend Shared Function IsKeyword(ByVal w As String) As Boolean
            Return Keywords.Contains(w)
        End Function

        ''' <summary>
        ''' The SQLite text of a Jet SELECT (or criteria) that needs no schema.
        ''' </summary>
        Public Shared Function Translate(ByVal JetText As String) As String
            Dim toks As List(Of Tok) = Tokenize(JetText)
            ExprPass(toks, Nothing)
            TopPass(toks)
            Return Emit(toks)
        End Function

        Friend Shared Function Tokenize(ByVal sql As String) As List(Of Tok)
            Dim toks As New List(Of Tok)
            Dim i As Integer = 0
            Dim n As Integer = sql.Length
            While i < n
                Dim c As Char = sql(i)
                If Char.IsWhiteSpace(c) Then
                    i += 1
                ElseIf c = "["c Then
                    Dim j As Integer = sql.IndexOf("]"c, i + 1)
                    If j < 0 Then j = n
                    toks.Add(New Tok(TokKind.Name, sql.Substring(i + 1, j - i - 1)))
                    i = j + 1
                ElseIf c = "'"c OrElse c = """"c Then
                    Dim sb As New StringBuilder()
                    Dim j As Integer = i + 1
                    While j < n
                        If sql(j) = c Then
                            If j + 1 < n AndAlso sql(j + 1) = c Then
                                sb.Append(c) : j += 2 : Continue While
                            End If
                            Exit While
                        End If
                        sb.Append(sql(j)) : j += 1
                    End While
                    toks.Add(New Tok(TokKind.Str, sb.ToString()))
                    i = j + 1
                ElseIf c = "#"c Then
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    If j < 0 Then Throw JetErrors.Make(3075, sql)
                    toks.Add(New Tok(TokKind.DateLit, sql.Substring(i + 1, j - i - 1)))
                    i = j + 1
                ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1)) AndAlso (toks.Count = 0 OrElse Not (toks(toks.Count - 1).IsIdent OrElse toks(toks.Count - 1).IsOp(")")))) Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsDigit(sql(j)) OrElse sql(j) = "."c)
                        j += 1
                    End While
                    If j < n AndAlso (sql(j) = "e"c OrElse sql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(sql(j + 1)) OrElse ((sql(j + 1) = "+"c OrElse sql(j + 1) = "-"c) AndAlso j + 2 < n AndAlso Char.IsDigit(sql(j + 2)))) Then
                        j += 2
                        While j < n AndAlso Char.IsDigit(sql(j))
                            j += 1
                        End While
                    End If
                    If j < n AndAlso (Char.IsLetter(sql(j)) OrElse sql(j) = "_"c) Then
                        While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c)
                            j += 1
                        End While
                        toks.Add(New Tok(TokKind.Word, sql.Substring(i, j - i)))
                    Else
                        toks.Add(New Tok(TokKind.Num, sql.Substring(i, j - i)))
                    End If
                    i = j
                ElseIf Char.IsLetter(c) OrElse c = "_"c Then
                    Dim j As Integer = i
                    While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c)
                        j += 1
                    End While
                    toks.Add(New Tok(TokKind.Word, sql.Substring(i, j - i)))
                    i = j
                ElseIf c = "?"c Then
                    toks.Add(New Tok(TokKind.Param, "?"))
                    i += 1
                Else
                    Dim two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                    If two = "<>" OrElse two = "<=" OrElse two = ">=" OrElse two = "!=" OrElse two = "||" Then
                        toks.Add(New Tok(TokKind.Op, two))
                        i += 2
                    Else
                        toks.Add(New Tok(TokKind.Op, c.ToString()))
                        i += 1
                    End If
                End If
            End While
            While toks.Count > 0 AndAlso toks(toks.Count - 1).IsOp(";")
                toks.RemoveAt(toks.Count - 1)
            End While
            Return toks
        End Function

        Friend Shared Function Emit(ByVal toks As List(Of Tok), Optional ByVal start As Integer = 0, Optional ByVal [end] As Integer = -1) As String
            If [end] < 0 Then [end] = toks.Count
            Dim sb As New StringBuilder()
            For i As Integer = start To [end] - 1
                Dim t As Tok = toks(i)
                If sb.Length > 0 AndAlso Not t.IsOp(".") AndAlso Not t.IsOp(",") AndAlso Not t.IsOp(")") AndAlso Not toks(i - 1).IsOp(".") AndAlso Not toks(i - 1).IsOp("(") Then sb.Append(" "c)
                sb.Append(t.Sql())
            Next
            Return sb.ToString()
        End Function

        ''' <summary>
        ''' Index of the parenthesis closing the one at i.
        ''' </summary>
        Friend Shared Function MatchParen(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
            Dim depth As Integer = 0
            For j As Integer = i To toks.Count - 1
                If toks(j).IsOp("(") Then depth += 1
                If toks(j).IsOp(")") Then
                    depth -= 1
                    If depth = 0 Then Return j
                End If
            Next
            Throw JetErrors.Make(3075, Emit(toks))
        End Function

        ''' <summary>
        ''' First index from start (before stop) of a word outside any parentheses opened after start.
        ''' </summary>
        Friend Shared Function FindWord(ByVal toks As List(Of Tok), ByVal word As String, ByVal start As Integer, Optional ByVal [stop] As Integer = -1) As Integer
            If [stop] < 0 Then [stop] = toks.Count
            Dim depth As Integer = 0
            For j As Integer = start To [stop] - 1
                If toks(j).IsOp("(") Then
                    depth += 1
                ElseIf toks(j).IsOp(")") Then
                    depth -= 1
                    If depth < 0 Then Return -1
                ElseIf depth = 0 AndAlso toks(j).IsWord(word) Then
                    Return j
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Splits toks[start, stop) at commas outside parentheses.
        ''' </summary>
        Friend Shared Function SplitCommas(ByVal toks As List(Of Tok), ByVal start As Integer, ByVal [stop] As Integer) As List(Of List(Of Tok))
            Dim res As New List(Of List(Of Tok))
            Dim cur As New List(Of Tok)
            Dim depth As Integer = 0
            For j As Integer = start To [stop] - 1
                Dim t As Tok = toks(j)
                If t.IsOp("(") Then depth += 1
                If t.IsOp(")") Then depth -= 1
                If depth = 0 AndAlso t.IsOp(",") Then
                    res.Add(cur) : cur = New List(Of Tok)
                Else
                    cur.Add(t)
                End If
            Next
            If cur.Count > 0 OrElse res.Count > 0 Then res.Add(cur)
            Return res
        End Function

        Private Shared Function IsComparison(ByVal t As Tok) As Boolean
            Return t.Kind = TokKind.Op AndAlso (t.Text = "=" OrElse t.Text = "<>" OrElse t.Text = "<" OrElse t.Text = ">" OrElse t.Text = "<=" OrElse t.Text = ">=")
        End Function

        ''' <summary>
        ''' The expression-level rewrites. Attach, when given, attaches a file named by
        ''' IN 'file' and returns the schema name to use for it.
        ''' </summary>
        Friend Shared Sub ExprPass(ByVal toks As List(Of Tok), ByVal Attach As Func(Of String, String))
            Dim i As Integer = 0
            While i < toks.Count
                Dim t As Tok = toks(i)
                Dim nextTok As Tok = If(i + 1 < toks.Count, toks(i + 1), Nothing)
                Dim prevTok As Tok = If(i > 0, toks(i - 1), Nothing)
                Dim afterDot As Boolean = prevTok IsNot Nothing AndAlso prevTok.IsOp(".")
                Dim isCall As Boolean = nextTok IsNot Nothing AndAlso nextTok.IsOp("(")
                Select Case t.Kind
                    Case TokKind.DateLit
                        Dim d As DateTime
                        If Not JetDates.TryParseLiteral(t.Text, d) Then Throw JetErrors.Make(3075, "#" & t.Text & "#")
                        toks(i) = New Tok(TokKind.Str, FormatDate(d))
                    Case TokKind.Op
                        ' The & operator becomes SQLite's ||, which gives Null when either side is
                        ' Null. Jet's & treats a Null operand as an empty string, so 'a' & Null
                        ' gives 'a' in Jet but Null here.
                        If t.Text = "&" Then toks(i) = New Tok(TokKind.Op, "||")
                    Case TokKind.Word
                        If afterDot Then
                            ' a column name after "T."
                        ElseIf (t.IsWord("TRUE") OrElse t.IsWord("FALSE")) AndAlso Not isCall Then
                            toks(i) = New Tok(TokKind.Num, If(t.IsWord("TRUE"), "-1", "0"))
                        ElseIf t.IsWord("DISTINCTROW") Then
                            ' DISTINCTROW is dropped with nothing in its place. Jet uses it to
                            ' omit rows that repeat whole records of the joined tables, so such
                            ' duplicate rows come back here where Jet would leave them out.
                            toks.RemoveAt(i)
                            Continue While
                        ElseIf t.IsWord("MOD") AndAlso prevTok IsNot Nothing AndAlso Not prevTok.IsOp(",") AndAlso Not prevTok.IsOp("(") Then
                            toks(i) = New Tok(TokKind.Op, "%")
                        ElseIf t.IsWord("ISNULL") AndAlso isCall Then
                            Dim j As Integer = MatchParen(toks, i + 1)
                            ' IsNull(x) becomes ((x) IS NULL)
                            toks(j) = New Tok(TokKind.Raw, ") IS NULL)")
                            toks(i) = New Tok(TokKind.Op, "(")
                        ElseIf isCall AndAlso FunctionMap.ContainsKey(t.Text) Then
                            toks(i) = New Tok(TokKind.Raw, FunctionMap(t.Text))
                        ElseIf t.IsWord("NOW") AndAlso Not isCall AndAlso Not (nextTok IsNot Nothing AndAlso nextTok.IsOp(".")) Then
                            toks(i) = New Tok(TokKind.Raw, "JETNOW()")
                        ElseIf t.IsWord("LIKE") Then
                            LikeOperand(toks, i + 1)
                        ElseIf t.IsWord("IN") AndAlso nextTok IsNot Nothing AndAlso nextTok.Kind = TokKind.Str AndAlso prevTok IsNot Nothing AndAlso prevTok.IsIdent Then
                            If Attach Is Nothing Then Throw JetErrors.Make(3024, nextTok.Text)
                            Dim schema As String = Attach(nextTok.Text)
                            Dim table As String = prevTok.Text
                            toks.RemoveRange(i - 1, 3)
                            toks.InsertRange(i - 1, New Tok() {New Tok(TokKind.Raw, schema), New Tok(TokKind.Op, "."), New Tok(TokKind.Name, table)})
                            i += 2
                            Continue While
                        End If
                End Select
                i += 1
            End While
        End Sub

        ''' <summary>
        ''' Jet's * and ? in the pattern strings after LIKE become % and _.
        ''' </summary>
        Private Shared Sub LikeOperand(ByVal toks As List(Of Tok), ByVal start As Integer)
            Dim depth As Integer = 0
            For j As Integer = start To toks.Count - 1
                Dim t As Tok = toks(j)
                If t.IsOp("(") Then depth += 1
                If t.IsOp(")") Then
                    depth -= 1
                    If depth < 0 Then Exit For
                End If
                If depth = 0 AndAlso (t.IsOp(",") OrElse t.IsWord("AND") OrElse t.IsWord("OR") OrElse t.IsWord("ORDER") OrElse t.IsWord("GROUP") OrElse t.IsWord("HAVING") OrElse t.IsWord("UNION") OrElse t.IsWord("THEN") OrElse t.IsWord("ELSE") OrElse t.IsWord("WHEN") OrElse t.IsWord("END")) Then Exit For
                ' Only * and ? are rewritten. Jet's # (any digit) and [list] classes pass through
                ' unchanged. A % or _ already in the pattern, which Jet matches literally, acts as
                ' a wildcard in SQLite. A pattern supplied through a ? parameter is not rewritten
                ' at all.
                If t.Kind = TokKind.Str Then toks(j) = New Tok(TokKind.Str, t.Text.Replace("*", "%").Replace("?", "_"))
            Next
        End Sub

        ''' <summary>
        ''' SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n at the end of that SELECT.
        ''' </summary>
        Friend Shared Sub TopPass(ByVal toks As List(Of Tok))
            For i As Integer = 0 To toks.Count - 1
                If Not toks(i).IsWord("SELECT") Then Continue For
                Dim j As Integer = i + 1
                If j < toks.Count AndAlso (toks(j).IsWord("DISTINCT") OrElse toks(j).IsWord("ALL")) Then j += 1
                If j + 1 < toks.Count AndAlso toks(j).IsWord("TOP") AndAlso toks(j + 1).Kind = TokKind.Num Then
                    Dim n As String = toks(j + 1).Text
                    Dim percent As Boolean = j + 2 < toks.Count AndAlso toks(j + 2).IsWord("PERCENT")
                    toks.RemoveRange(j, If(percent, 3, 2))
                    ' TOP n PERCENT is removed with no limit put in its place, so the query
                    ' returns every row rather than Jet's n percent of them.
                    If percent Then Continue For
                    Dim depth As Integer = 0
                    Dim k As Integer = j
                    While k < toks.Count
                        If toks(k).IsOp("(") Then depth += 1
                        If toks(k).IsOp(")") Then
                            depth -= 1
                            If depth < 0 Then Exit While
                        End If
                        k += 1
                    End While
                    ' LIMIT n returns exactly n rows. Jet's TOP n also returns rows tied with the
                    ' last one on the ORDER BY columns, so Jet can return more than n rows where
                    ' this returns n.
                    toks.InsertRange(k, New Tok() {New Tok(TokKind.Word, "LIMIT"), New Tok(TokKind.Num, n)})
                End If
            Next
        End Sub

        ''' <summary>
        ''' A text literal compared with a date column becomes a stored date, as Jet converts it.
        ''' KindOfName gives the kind of a (qualifier, column) name.
        ''' </summary>
        Friend Shared Sub DateStringPass(ByVal toks As List(Of Tok), ByVal KindOfName As Func(Of String, String, JetKind))
            If KindOfName Is Nothing Then Return
            For i As Integer = 0 To toks.Count - 1
                If toks(i).Kind <> TokKind.Str Then Continue For
                Dim q As String = Nothing, name As String = Nothing
                If i >= 2 AndAlso IsComparison(toks(i - 1)) AndAlso toks(i - 2).IsIdent Then
                    name = toks(i - 2).Text
                    If i >= 4 AndAlso toks(i - 3).IsOp(".") AndAlso toks(i - 4).IsIdent Then q = toks(i - 4).Text
                ElseIf i + 2 < toks.Count AndAlso IsComparison(toks(i + 1)) AndAlso toks(i + 2).IsIdent Then
                    name = toks(i + 2).Text
                    If i + 4 < toks.Count AndAlso toks(i + 3).IsOp(".") AndAlso toks(i + 4).IsIdent Then
                        q = name : name = toks(i + 4).Text
                    End If
                End If
                If name Is Nothing Then Continue For
                If KindOfName(q, name) <> JetKind.Date Then Continue For
                Dim d As DateTime
                If ToDateValue(toks(i).Text, d) Then toks(i) = New Tok(TokKind.Str, FormatDate(d))
            Next
        End Sub

        ''' <summary>
        ''' Positional ? parameters become @p0, @p1 ... so they bind by name.
        ''' </summary>
        Friend Shared Function NameParameters(ByVal toks As List(Of Tok)) As Integer
            Dim n As Integer = 0
            For i As Integer = 0 To toks.Count - 1
                If toks(i).Kind = TokKind.Param Then
                    toks(i) = New Tok(TokKind.Raw, "@p" & n)
                    n += 1
                End If
            Next
            Return n
        End Function
    End Class

End Namespace
