' Part of the stand-in for the Jet engine: the Jet SQL functions the program's queries call, as
' SQLite functions (the translator renames Left to JETLEFT and so on, since SQLite reserves some of
' the names), and Jet's reading of #date# literals.
Imports Microsoft.VisualBasic.CompilerServices

Namespace DAO

    Friend Module JetDates
        ''' <summary>
        ''' Reads a date as Jet reads a #...# literal: year first (yyyy/mm/dd, yyyy-mm-dd), else
        ''' month first (mm/dd/yyyy), day first only when the month-first reading is impossible;
        ''' a time alone falls on 1899-12-30.
        ''' </summary>
        Friend Function TryParseLiteral(ByVal s As String, ByRef d As DateTime) As Boolean
            If s Is Nothing Then Return False
            Dim parts As String() = s.Trim().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim datePart As String = Nothing, timePart As String = ""
            For Each p As String In parts
                If p.Contains(":") OrElse p.Equals("AM", StringComparison.OrdinalIgnoreCase) OrElse p.Equals("PM", StringComparison.OrdinalIgnoreCase) Then
                    timePart &= " " & p
                ElseIf datePart Is Nothing Then
                    datePart = p
                Else
                    Return False
                End If
            Next
            Dim day As DateTime = DayZero
            If datePart IsNot Nothing Then
                Dim f As String() = datePart.Split(New Char() {"/"c, "-"c, "."c})
                Dim n(2) As Integer
                If f.Length <> 3 Then Return False
                For i As Integer = 0 To 2
                    If Not Integer.TryParse(f(i), NumberStyles.None, Inv, n(i)) Then
                        Return DateTime.TryParse(s, Inv, DateTimeStyles.None, d)
                    End If
                Next
                Dim y, m, dd As Integer
                If f(0).Length >= 3 Then
                    y = n(0) : m = n(1) : dd = n(2)
                Else
                    y = n(2)
                    If f(2).Length <= 2 Then y += If(y < 30, 2000, 1900)
                    If n(0) >= 1 AndAlso n(0) <= 12 AndAlso n(1) >= 1 AndAlso n(1) <= DateTime.DaysInMonth(Math.Max(1, Math.Min(9999, y)), n(0)) Then
                        m = n(0) : dd = n(1)
                    Else
                        dd = n(0) : m = n(1)
                    End If
                End If
                If y < 1 OrElse y > 9999 OrElse m < 1 OrElse m > 12 OrElse dd < 1 OrElse dd > DateTime.DaysInMonth(y, m) Then Return False
                day = New DateTime(y, m, dd)
            End If
            If timePart <> "" Then
                Dim t As DateTime
                If Not DateTime.TryParse("2000-01-01 " & timePart.Trim(), Inv, DateTimeStyles.None, t) Then Return False
                day = day.Add(t.TimeOfDay)
            End If
            d = day
            Return True
        End Function

        ''' <summary>
        ''' A date as Jet writes it as text: the short date, the time alone on day zero, both
        ''' when there is a time.
        ''' </summary>
        Friend Function ToJetText(ByVal d As DateTime) As String
            If d.Ticks < TimeSpan.TicksPerDay OrElse d.Date = DayZero Then Return d.ToString("T", CultureInfo.CurrentCulture)
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("d", CultureInfo.CurrentCulture)
            Return d.ToString("G", CultureInfo.CurrentCulture)
        End Function
    End Module

    ''' <summary>
    ''' The bodies of the SQL functions; values arrive as SQLite gives them (Long, Double, String,
    ''' DBNull) and go back the same way, dates as stored text and Yes/No as -1/0.
    ''' </summary>
    Friend Module JetFunctions
        Private ReadOnly FunctionTypes As Type() = {
            GetType(FnLeft), GetType(FnRight), GetType(FnMid), GetType(FnLen), GetType(FnVal), GetType(FnFormat),
            GetType(FnUCase), GetType(FnLCase), GetType(FnYear), GetType(FnMonth), GetType(FnDay), GetType(FnHour),
            GetType(FnMinute), GetType(FnSecond), GetType(FnWeekday), GetType(FnNow), GetType(FnDate), GetType(FnTime),
            GetType(FnDateAdd), GetType(FnDateDiff), GetType(FnDateSerial), GetType(FnDateValue), GetType(FnCStr),
            GetType(FnCInt), GetType(FnCLng), GetType(FnCDbl), GetType(FnCCur), GetType(FnCDate), GetType(FnCBool),
            GetType(FnInt), GetType(FnFix), GetType(FnInStr), GetType(FnNz), GetType(FnSpace), GetType(FnSgn),
            GetType(FnIsNumeric), GetType(FnChr), GetType(FnAsc)}
        Private Registered As Boolean

        ''' <summary>
        ''' Registers the functions once, before the first connection opens.
        ''' </summary>
        Friend Sub Register()
            If Registered Then Return
            SyncLock FunctionTypes
                If Registered Then Return
                For Each t As Type In FunctionTypes
                    SqliteFunction.RegisterFunction(t)
                Next
                Registered = True
            End SyncLock
        End Sub

        Friend Function IsNull(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull
        End Function

        ''' <summary>
        ''' An argument as Jet text: stored dates in the culture's form, numbers in the culture.
        ''' </summary>
        Friend Function Text(ByVal v As Object) As String
            If TypeOf v Is String Then
                Dim s As String = CStr(v)
                If IsStoredDate(s) Then
                    Dim d As DateTime
                    If TryParseStored(s, d) Then Return ToJetText(d)
                End If
                Return s
            End If
            If TypeOf v Is Byte() Then Return System.Text.Encoding.UTF8.GetString(CType(v, Byte()))
            Return Conversions.ToString(v)
        End Function

        Friend Function Num(ByVal v As Object) As Double
            If TypeOf v Is String Then Return Conversions.ToDouble(CStr(v).Trim())
            Return Convert.ToDouble(v, Inv)
        End Function

        Friend Function DateArg(ByVal v As Object) As DateTime
            Dim d As DateTime
            If ToDateValue(v, d) Then Return d
            Throw New InvalidCastException("Data type mismatch in criteria expression.")
        End Function

        Friend Function Out(ByVal v As Object) As Object
            If v Is Nothing Then Return DBNull.Value
            Return ToStorage(v)
        End Function

        Friend Function Arg(ByVal a As Object(), ByVal i As Integer) As Object
            If a Is Nothing OrElse i >= a.Length Then Return DBNull.Value
            Return a(i)
        End Function

        Friend Function Left(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim s As String = Text(a(0))
            Dim n As Integer = CInt(Num(a(1)))
            Return s.Substring(0, Math.Min(Math.Max(n, 0), s.Length))
        End Function

        Friend Function Right(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim s As String = Text(a(0))
            Dim n As Integer = Math.Min(Math.Max(CInt(Num(a(1))), 0), s.Length)
            Return s.Substring(s.Length - n)
        End Function

        Friend Function Mid(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim s As String = Text(a(0))
            Dim start As Integer = CInt(Num(a(1)))
            If a.Length > 2 AndAlso Not IsNull(a(2)) Then Return Strings.Mid(s, start, CInt(Num(a(2))))
            Return Strings.Mid(s, start)
        End Function

        ''' <summary>
        ''' VBA's date format letters (mm month, nn minutes, mm after h minutes) in .NET's.
        ''' </summary>
        Friend Function NetDateFormat(ByVal f As String) As String
            Select Case f.ToLowerInvariant()
                Case "short date" : Return "d"
                Case "long date" : Return "D"
                Case "general date" : Return "G"
                Case "short time" : Return "HH:mm"
                Case "long time" : Return "T"
            End Select
            Dim sb As New System.Text.StringBuilder()
            Dim afterHour As Boolean = False
            Dim i As Integer = 0
            While i < f.Length
                Dim c As Char = f(i)
                Dim run As Integer = 1
                While i + run < f.Length AndAlso Char.ToLowerInvariant(f(i + run)) = Char.ToLowerInvariant(c) AndAlso Char.IsLetter(c)
                    run += 1
                End While
                Select Case Char.ToLowerInvariant(c)
                    Case "y"c : sb.Append(New String("y"c, If(run >= 3, 4, 2))) : afterHour = False
                    Case "d"c : sb.Append(New String("d"c, Math.Min(run, 4))) : afterHour = False
                    Case "m"c
                        sb.Append(New String(If(afterHour, "m"c, "M"c), Math.Min(run, 4)))
                        afterHour = False
                    Case "n"c : sb.Append(New String("m"c, Math.Min(run, 2)))
                    Case "h"c : sb.Append(New String("H"c, Math.Min(run, 2))) : afterHour = True
                    Case "s"c : sb.Append(New String("s"c, Math.Min(run, 2)))
                    Case Else
                        If Char.IsLetter(c) Then
                            sb.Append("\"c).Append(c)
                        Else
                            sb.Append(New String(c, run))
                        End If
                End Select
                i += run
            End While
            Return sb.ToString()
        End Function

        Friend Function Format(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim f As String = If(a.Length > 1 AndAlso Not IsNull(a(1)), CStr(a(1)), "")
            Dim v As Object = a(0)
            If TypeOf v Is String AndAlso IsStoredDate(CStr(v)) Then
                Dim d As DateTime = DateArg(v)
                If f = "" Then Return ToJetText(d)
                Return d.ToString(NetDateFormat(f), CultureInfo.CurrentCulture)
            End If
            If f = "" Then Return Text(v)
            If TypeOf v Is String Then Return CStr(v)
            Return Strings.Format(v, f)
        End Function

        Friend Function DateAdd(ByVal a As Object()) As Object
            If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Return Out(DateAndTime.DateAdd(CStr(a(0)), Num(a(1)), DateArg(a(2))))
        End Function

        Friend Function DateDiff(ByVal a As Object()) As Object
            If IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Dim d1 As Date = DateArg(a(1)), d2 As Date = DateArg(a(2))
            ' Jet counts the midnights in between ("d", "y"); Visual Basic's DateDiff counts whole days.
            If LCase(CStr(a(0))) = "d" OrElse LCase(CStr(a(0))) = "y" Then d1 = d1.Date : d2 = d2.Date
            Return DateAndTime.DateDiff(CStr(a(0)), d1, d2)
        End Function

        Friend Function InStr(ByVal a As Object()) As Object
            Dim start As Integer = 1, s1 As Object = a(0), s2 As Object = Arg(a, 1)
            If a.Length >= 3 Then
                start = CInt(Num(a(0))) : s1 = a(1) : s2 = a(2)
            End If
            If IsNull(s1) OrElse IsNull(s2) Then Return DBNull.Value
            Return CLng(Strings.InStr(start, Text(s1), Text(s2), CompareMethod.Text))
        End Function

        Friend Function Nz(ByVal a As Object()) As Object
            If Not IsNull(a(0)) Then Return a(0)
            If a.Length > 1 Then Return a(1)
            Return ""
        End Function

        Friend Function IsNumericValue(ByVal v As Object) As Object
            If IsNull(v) Then Return 0L
            If TypeOf v Is Long OrElse TypeOf v Is Double Then Return -1L
            Dim d As Double
            Return If(Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, d), -1L, 0L)
        End Function
    End Module

    <SqliteFunction(Name:="JETLEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnLeft : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.Left(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETRIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class FnRight : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.Right(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETMID", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMid : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.Mid(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETLEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnLen : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(Text(a(0)).Length)
        End Function
    End Class

    <SqliteFunction(Name:="JETVAL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnVal : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            If TypeOf a(0) Is Long OrElse TypeOf a(0) Is Double Then Return a(0)
            Dim d As Double = Conversion.Val(Text(a(0)))
            If d = Math.Floor(d) AndAlso Math.Abs(d) < 1.0E+15 Then Return CLng(d)
            Return d
        End Function
    End Class

    <SqliteFunction(Name:="JETFORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnFormat : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.Format(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETUCASE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnUCase : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Text(a(0)).ToUpper(CultureInfo.CurrentCulture)
        End Function
    End Class

    <SqliteFunction(Name:="JETLCASE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnLCase : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Text(a(0)).ToLower(CultureInfo.CurrentCulture)
        End Function
    End Class

    <SqliteFunction(Name:="JETYEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnYear : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Year)
        End Function
    End Class

    <SqliteFunction(Name:="JETMONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMonth : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Month)
        End Function
    End Class

    <SqliteFunction(Name:="JETDAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDay : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Day)
        End Function
    End Class

    <SqliteFunction(Name:="JETHOUR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnHour : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Hour)
        End Function
    End Class

    <SqliteFunction(Name:="JETMINUTE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnMinute : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Minute)
        End Function
    End Class

    <SqliteFunction(Name:="JETSECOND", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnSecond : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(DateArg(a(0)).Second)
        End Function
    End Class

    <SqliteFunction(Name:="JETWEEKDAY", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnWeekday : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Dim first As Integer = If(a.Length > 1 AndAlso Not IsNull(a(1)), CInt(Num(a(1))), 1)
            Return CLng(DateAndTime.Weekday(DateArg(a(0)), CType(first, FirstDayOfWeek)))
        End Function
    End Class

    <SqliteFunction(Name:="JETNOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnNow : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return FormatDate(DateTime.Now)
        End Function
    End Class

    <SqliteFunction(Name:="JETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnDate : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return FormatDate(DateTime.Today)
        End Function
    End Class

    <SqliteFunction(Name:="JETTIME", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnTime : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return FormatDate(DayZero.Add(DateTime.Now.TimeOfDay))
        End Function
    End Class

    <SqliteFunction(Name:="JETDATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateAdd : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.DateAdd(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETDATEDIFF", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateDiff : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.DateDiff(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETDATESERIAL", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateSerial : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) OrElse IsNull(a(1)) OrElse IsNull(a(2)) Then Return DBNull.Value
            Return Out(DateAndTime.DateSerial(CInt(Num(a(0))), CInt(Num(a(1))), CInt(Num(a(2)))))
        End Function
    End Class

    <SqliteFunction(Name:="JETDATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateValue : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Out(DateArg(a(0)).Date)
        End Function
    End Class

    <SqliteFunction(Name:="JETCSTR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCStr : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Text(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="JETCINT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCInt : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(CShort(Num(a(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JETCLNG", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCLng : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(CInt(Num(a(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JETCDBL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCDbl : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Num(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="JETCCUR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCCur : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Math.Round(Num(a(0)), 4)
        End Function
    End Class

    <SqliteFunction(Name:="JETCDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCDate : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return Out(DateArg(a(0)))
        End Function
    End Class

    <SqliteFunction(Name:="JETCBOOL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCBool : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return If(Num(a(0)) <> 0, -1L, 0L)
        End Function
    End Class

    <SqliteFunction(Name:="JETINT", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnInt : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(Math.Floor(Num(a(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JETFIX", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnFix : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(Math.Truncate(Num(a(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JETINSTR", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnInStr : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.InStr(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETNZ", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnNz : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.Nz(a)
        End Function
    End Class

    <SqliteFunction(Name:="JETSPACE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnSpace : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return New String(" "c, Math.Max(0, CInt(Num(a(0)))))
        End Function
    End Class

    <SqliteFunction(Name:="JETSGN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnSgn : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(Math.Sign(Num(a(0))))
        End Function
    End Class

    <SqliteFunction(Name:="JETISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnIsNumeric : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            Return JetFunctions.IsNumericValue(a(0))
        End Function
    End Class

    <SqliteFunction(Name:="JETCHR", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnChr : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CStr(Strings.ChrW(CInt(Num(a(0)))))
        End Function
    End Class

    <SqliteFunction(Name:="JETASC", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnAsc : Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal a As Object()) As Object
            If IsNull(a(0)) Then Return DBNull.Value
            Return CLng(Strings.AscW(Text(a(0))))
        End Function
    End Class

End Namespace
