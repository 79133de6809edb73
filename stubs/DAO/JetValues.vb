' Part of the stand-in for the Jet engine: Jet's column types and how values are kept in the SQLite
' file. Yes/No is stored as -1/0 and read back as Boolean, dates as text 'yyyy-MM-dd HH:mm:ss'
' (a time alone on Jet's day zero, 1899-12-30) and read back as Date, Currency as a number read back
' as Decimal, Long as Integer, Integer as Short. The declared type name of each column (Jet's own
' names: BIT, DATETIME, CURRENCY, SHORT, LONG, COUNTER, TEXT(n), LONGTEXT ...) decides.
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Friend Enum JetKind
        Unknown
        [Boolean]
        [Byte]
        [Short]
        [Long]
        BigInt
        Currency
        [Decimal]
        [Single]
        [Double]
        [Date]
        Text
        Memo
        Binary
        Guid
    End Enum

    Friend Module JetValues
        Friend ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend ReadOnly DayZero As New DateTime(1899, 12, 30)
        Private ReadOnly StoredDate As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$", RegexOptions.Compiled)

        ''' <summary>
        ''' The Jet kind of a declared column type such as "TEXT(50)", "BIT" or "COUNTER".
        ''' </summary>
        Friend Function KindOf(ByVal DeclType As String) As JetKind
            If String.IsNullOrEmpty(DeclType) Then Return JetKind.Unknown
            Dim t As String = DeclType.Trim().ToUpperInvariant()
            Dim p As Integer = t.IndexOfAny(New Char() {"("c, " "c})
            If p > 0 Then t = t.Substring(0, p)
            Select Case t
                Case "BIT", "YESNO", "BOOLEAN", "BOOL", "LOGICAL", "LOGICAL1" : Return JetKind.Boolean
                Case "BYTE", "TINYINT", "INTEGER1" : Return JetKind.Byte
                Case "SHORT", "SMALLINT", "INTEGER2" : Return JetKind.Short
                Case "LONG", "INT", "INTEGER", "INTEGER4", "COUNTER", "AUTOINCREMENT", "IDENTITY" : Return JetKind.Long
                Case "BIGINT" : Return JetKind.BigInt
                Case "CURRENCY", "MONEY" : Return JetKind.Currency
                Case "DECIMAL", "NUMERIC", "DEC" : Return JetKind.Decimal
                Case "SINGLE", "REAL", "FLOAT4", "IEEESINGLE" : Return JetKind.Single
                Case "DOUBLE", "FLOAT", "FLOAT8", "NUMBER", "IEEEDOUBLE" : Return JetKind.Double
                Case "DATETIME", "DATE", "TIME", "TIMESTAMP", "SMALLDATETIME" : Return JetKind.Date
                Case "TEXT", "VARCHAR", "CHAR", "CHARACTER", "STRING", "ALPHANUMERIC", "NVARCHAR", "NCHAR", "VARYING" : Return JetKind.Text
                Case "MEMO", "LONGTEXT", "LONGCHAR", "NOTE", "NTEXT", "CLOB" : Return JetKind.Memo
                Case "BINARY", "VARBINARY", "LONGBINARY", "OLEOBJECT", "GENERAL", "IMAGE", "BLOB" : Return JetKind.Binary
                Case "GUID", "UNIQUEIDENTIFIER" : Return JetKind.Guid
            End Select
            If t.Contains("INT") Then Return JetKind.Long
            If t.Contains("CHAR") OrElse t.Contains("TEXT") OrElse t.Contains("CLOB") Then Return JetKind.Text
            If t.Contains("REAL") OrElse t.Contains("FLOA") OrElse t.Contains("DOUB") Then Return JetKind.Double
            Return JetKind.Unknown
        End Function

        Friend Function IsTextKind(ByVal k As JetKind) As Boolean
            Return k = JetKind.Text OrElse k = JetKind.Memo
        End Function

        ''' <summary>
        ''' Size as DAO reports it: the n of TEXT(n) (255 when none), the byte size of the others.
        ''' </summary>
        Friend Function SizeOf(ByVal DeclType As String) As Integer
            Dim k As JetKind = KindOf(DeclType)
            Select Case k
                Case JetKind.Text
                    Dim m As Match = Regex.Match(If(DeclType, ""), "\(\s*(\d+)")
                    If m.Success Then Return CInt(m.Groups(1).Value)
                    Return 255
                Case JetKind.Boolean, JetKind.Byte : Return 1
                Case JetKind.Short : Return 2
                Case JetKind.Long, JetKind.Single : Return 4
                Case JetKind.Currency, JetKind.Double, JetKind.Date, JetKind.BigInt : Return 8
                Case JetKind.Guid : Return 16
                Case JetKind.Decimal : Return 16
                Case Else : Return 0
            End Select
        End Function

        ''' <summary>
        ''' DAO's DataTypeEnum value for a kind.
        ''' </summary>
        Friend Function DaoType(ByVal k As JetKind) As Short
            Select Case k
                Case JetKind.Boolean : Return 1
                Case JetKind.Byte : Return 2
                Case JetKind.Short : Return 3
                Case JetKind.Long : Return 4
                Case JetKind.Currency : Return 5
                Case JetKind.Single : Return 6
                Case JetKind.Double : Return 7
                Case JetKind.Date : Return 8
                ' Every binary kind reports 11 (dbLongBinary) here. DAO reports 9 (dbBinary) for a
                ' fixed-length BINARY column and 11 only for a long binary (OLE Object) column.
                Case JetKind.Binary : Return 11
                Case JetKind.Text : Return 10
                Case JetKind.Memo : Return 12
                Case JetKind.Guid : Return 15
                Case JetKind.BigInt : Return 16
                Case JetKind.Decimal : Return 20
                Case Else : Return 10
            End Select
        End Function

        ''' <summary>
        ''' The kind of a value whose column declares no type (an expression in a query).
        ''' </summary>
        Friend Function KindOfValue(ByVal v As Object) As JetKind
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return JetKind.Unknown
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : Return JetKind.Boolean
                Case TypeCode.Byte : Return JetKind.Byte
                Case TypeCode.Int16 : Return JetKind.Short
                Case TypeCode.Int32 : Return JetKind.Long
                Case TypeCode.Int64 : Return JetKind.BigInt
                Case TypeCode.Decimal : Return JetKind.Currency
                Case TypeCode.Single : Return JetKind.Single
                Case TypeCode.Double : Return JetKind.Double
                Case TypeCode.DateTime : Return JetKind.Date
                Case TypeCode.String : Return JetKind.Text
            End Select
            If TypeOf v Is Byte() Then Return JetKind.Binary
            Return JetKind.Unknown
        End Function

        ''' <summary>
        ''' The .NET type DAO gives values of a kind.
        ''' </summary>
        Friend Function ClrType(ByVal k As JetKind) As Type
            Select Case k
                Case JetKind.Boolean : Return GetType(Boolean)
                Case JetKind.Byte : Return GetType(Byte)
                Case JetKind.Short : Return GetType(Short)
                Case JetKind.Long : Return GetType(Integer)
                Case JetKind.BigInt : Return GetType(Long)
                Case JetKind.Currency, JetKind.Decimal : Return GetType(Decimal)
                Case JetKind.Single : Return GetType(Single)
                Case JetKind.Double : Return GetType(Double)
                Case JetKind.Date : Return GetType(DateTime)
                Case JetKind.Text, JetKind.Memo : Return GetType(String)
                Case JetKind.Binary : Return GetType(Byte())
                Case JetKind.Guid : Return GetType(String)
                Case Else : Return GetType(Object)
            End Select
        End Function

        Friend Function FormatDate(ByVal d As DateTime) As String
            If d.Ticks < TimeSpan.TicksPerDay Then d = DayZero.Add(d.TimeOfDay)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        End Function

        Friend Function IsStoredDate(ByVal s As String) As Boolean
            Return s IsNot Nothing AndAlso s.Length = 19 AndAlso StoredDate.IsMatch(s)
        End Function

        ''' <summary>
        ''' Reads a date as the file keeps it; also accepts a date alone and ISO variants.
        ''' </summary>
        Friend Function TryParseStored(ByVal s As String, ByRef d As DateTime) As Boolean
            If s Is Nothing Then Return False
            Return DateTime.TryParseExact(s.Trim(), New String() {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-dd HH:mm:ss.FFFFFFF"}, Inv, DateTimeStyles.None, d)
        End Function

        ''' <summary>
        ''' A value as Jet turns it into a date: a Date, a stored date text, a text in the
        ''' current culture or a number of days after 1899-12-30.
        ''' </summary>
        Friend Function ToDateValue(ByVal v As Object, ByRef d As DateTime) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is DateTime Then d = CType(v, DateTime) : Return True
            If TypeOf v Is String Then
                Dim s As String = CStr(v)
                If TryParseStored(s, d) Then Return True
                If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return True
                Return JetDates.TryParseLiteral(s, d)
            End If
            If TypeOf v Is Double OrElse TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                Try
                    d = DateTime.FromOADate(CDbl(v))
                    Return True
                Catch ex As ArgumentException
                    Return False
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' A value read from SQLite (as Mono.Data.Sqlite gives it) turned into what DAO returns
        ''' for a column of kind k.
        ''' </summary>
        Friend Function FromStorage(ByVal v As Object, ByVal k As JetKind) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                Select Case k
                    Case JetKind.Boolean
                        If TypeOf v Is Boolean Then Return v
                        If TypeOf v Is String Then
                            Dim s As String = CStr(v).Trim()
                            Dim n As Double
                            If Double.TryParse(s, NumberStyles.Float, Inv, n) Then Return n <> 0
                            Return Conversions.ToBoolean(s)
                        End If
                        Return Convert.ToDouble(v, Inv) <> 0
                    Case JetKind.Byte : Return Convert.ToByte(v, Inv)
                    Case JetKind.Short : Return Convert.ToInt16(v, Inv)
                    Case JetKind.Long
                        Dim l As Long = Convert.ToInt64(v, Inv)
                        If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                        Return l
                    Case JetKind.BigInt : Return Convert.ToInt64(v, Inv)
                    Case JetKind.Currency, JetKind.Decimal : Return Convert.ToDecimal(v, Inv)
                    Case JetKind.Single : Return Convert.ToSingle(v, Inv)
                    Case JetKind.Double : Return Convert.ToDouble(v, Inv)
                    Case JetKind.Date
                        Dim d As DateTime
                        If ToDateValue(v, d) Then Return d
                        Return v
                    Case JetKind.Text, JetKind.Memo, JetKind.Guid
                        If TypeOf v Is String Then Return v
                        If TypeOf v Is Byte() Then Return System.Text.Encoding.UTF8.GetString(CType(v, Byte()))
                        Return Conversions.ToString(v)
                    Case JetKind.Binary
                        Return v
                    Case Else
                        If TypeOf v Is Long Then
                            Dim l As Long = CLng(v)
                            If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
                            Return l
                        End If
                        If TypeOf v Is String AndAlso IsStoredDate(CStr(v)) Then
                            Dim d As DateTime
                            If TryParseStored(CStr(v), d) Then Return d
                        End If
                        Return v
                End Select
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return v
            End Try
        End Function

        ''' <summary>
        ''' A value assigned by the program turned into what a column of kind k holds, as Jet
        ''' converts on assignment. Raises 3421 when it cannot be converted, 3349 on overflow and
        ''' 3163 when text is longer than Size.
        ''' </summary>
        Friend Function ToColumnValue(ByVal v As Object, ByVal k As JetKind, ByVal Size As Integer) As Object
            If TypeOf v Is Field Then v = CType(v, Field).Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Try
                Select Case k
                    Case JetKind.Boolean
                        If TypeOf v Is String Then
                            Dim s As String = CStr(v).Trim()
                            If s = "" Then Throw New InvalidCastException()
                            Select Case s.ToUpperInvariant()
                                Case "YES", "ON", "SI", "VERO" : Return True
                                Case "NO", "OFF", "FALSO" : Return False
                            End Select
                        End If
                        Return Conversions.ToBoolean(v)
                    Case JetKind.Byte : Return Conversions.ToByte(v)
                    Case JetKind.Short : Return Conversions.ToShort(v)
                    Case JetKind.Long : Return Conversions.ToInteger(v)
                    Case JetKind.BigInt : Return Conversions.ToLong(v)
                    Case JetKind.Currency, JetKind.Decimal : Return Conversions.ToDecimal(v)
                    Case JetKind.Single : Return Conversions.ToSingle(v)
                    Case JetKind.Double : Return Conversions.ToDouble(v)
                    Case JetKind.Date
                        If TypeOf v Is DateTime Then Return v
                        If TypeOf v Is String Then
                            Dim d As DateTime
                            If CStr(v).Trim() = "" Then Throw New InvalidCastException()
                            If ToDateValue(v, d) Then Return d
                            Throw New InvalidCastException()
                        End If
                        If TypeOf v Is Boolean Then Throw New InvalidCastException()
                        Return DateTime.FromOADate(Conversions.ToDouble(v))
                    Case JetKind.Text, JetKind.Memo, JetKind.Guid
                        Dim s As String
                        If TypeOf v Is DateTime Then
                            s = JetDates.ToJetText(CType(v, DateTime))
                        Else
                            s = Conversions.ToString(v)
                        End If
                        If k = JetKind.Text AndAlso Size > 0 AndAlso s.Length > Size Then Throw JetErrors.Make(3163)
                        Return s
                    Case Else
                        Return v
                End Select
            Catch ex As OverflowException
                Throw JetErrors.Make(3349)
            Catch ex As InvalidCastException
                Throw JetErrors.Make(3421)
            Catch ex As FormatException
                Throw JetErrors.Make(3421)
            Catch ex As ArgumentException
                Throw JetErrors.Make(3421)
            End Try
        End Function

        ''' <summary>
        ''' A .NET value as SQLite keeps it (the value bound to a parameter).
        ''' </summary>
        Friend Function ToStorage(ByVal v As Object) As Object
            If TypeOf v Is Field Then v = CType(v, Field).Value
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : Return If(CBool(v), -1L, 0L)
                Case TypeCode.DateTime : Return FormatDate(CType(v, DateTime))
                Case TypeCode.Decimal, TypeCode.Single : Return Convert.ToDouble(v, Inv)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64
                    Return Convert.ToInt64(v, Inv)
                Case TypeCode.Char : Return CStr(v)
            End Select
            Return v
        End Function

        ''' <summary>
        ''' Reads column i of the current row; when Mono.Data.Sqlite cannot convert the stored value
        ''' to the declared type, the raw value is taken instead.
        ''' </summary>
        Friend Function ReadRaw(ByVal r As SqliteDataReader, ByVal i As Integer) As Object
            Try
                Return r.GetValue(i)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is ArgumentException
            End Try
            If r.IsDBNull(i) Then Return DBNull.Value
            Try
                Return r.GetString(i)
            Catch ex As Exception
            End Try
            Try
                Return r.GetInt64(i)
            Catch ex As Exception
            End Try
            Try
                Return r.GetDouble(i)
            Catch ex As Exception
            End Try
            Return DBNull.Value
        End Function

        ''' <summary>
        ''' Jet's comparison of two values, for index order and Seek: Null first, numbers as
        ''' numbers, dates as dates, text without case; a text compared with a number or a date is
        ''' converted to it first.
        ''' </summary>
        Friend Function Compare(ByVal a As Object, ByVal b As Object) As Integer
            If TypeOf a Is Field Then a = CType(a, Field).Value
            If TypeOf b Is Field Then b = CType(b, Field).Value
            Dim an As Boolean = a Is Nothing OrElse TypeOf a Is DBNull
            Dim bn As Boolean = b Is Nothing OrElse TypeOf b Is DBNull
            If an OrElse bn Then Return If(an, 0, 1) - If(bn, 0, 1)
            If TypeOf a Is DateTime OrElse TypeOf b Is DateTime Then
                Dim da, db As DateTime
                If ToDateValue(a, da) AndAlso ToDateValue(b, db) Then Return da.CompareTo(db)
            End If
            If TypeOf a Is String AndAlso TypeOf b Is String Then
                ' Text is compared by ordinal code points without case. Accented letters and
                ' punctuation can therefore sort differently than under Jet's locale-based sort
                ' order, which places accented letters next to their base letters.
                Return String.Compare(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
            End If
            Dim na As Double, nb As Double
            Dim aNum As Boolean = IsNumber(a, na), bNum As Boolean = IsNumber(b, nb)
            If aNum AndAlso bNum Then Return na.CompareTo(nb)
            Return String.Compare(Conversions.ToString(a), Conversions.ToString(b), StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function IsNumber(ByVal v As Object, ByRef n As Double) As Boolean
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Boolean : n = If(CBool(v), -1, 0) : Return True
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    n = Convert.ToDouble(v, Inv) : Return True
                Case TypeCode.String
                    Return Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, n) OrElse Double.TryParse(CStr(v), NumberStyles.Float, Inv, n)
            End Select
            Return False
        End Function
    End Module

End Namespace
