' Stands in for the formatting behind Microsoft.VisualBasic.Compatibility.VB6.Support.Format: the VB6
' user-defined formats for dates, numbers and strings, in the current culture.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Friend Module FormatRules

        Private Enum StyleKind
            General
            Text
            DateTime
            Number
        End Enum

        ''' <summary>
        ''' A style with @, &amp;, &lt; or &gt; formats text; one with d, m, y, h, n, s, w or q formats a
        ''' date; any other formats a number. A string is read as a date or a number when the style
        ''' asks for one, and comes back unchanged when it is neither.
        ''' </summary>
        Friend Function FormatValue(ByVal Expression As Object, ByVal Style As String, ByVal DayOfWeek As FirstDayOfWeek, ByVal WeekOfYear As FirstWeekOfYear) As String
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return ""
            If Style Is Nothing Then Style = ""
            Dim Kind As StyleKind = KindOf(Style)
            Dim Value As Object = Expression

            If Kind = StyleKind.Text Then
                Return FormatAsText(CStr(Value), Style)
            End If
            If TypeOf Value Is String OrElse TypeOf Value Is Char Then
                Dim Text As String = CStr(Value)
                Dim AsDate As Date
                Dim AsNumber As Object = Nothing
                If Kind = StyleKind.General Then
                    Return Text
                ElseIf Kind = StyleKind.DateTime AndAlso TryDate(Text, AsDate) Then
                    Value = AsDate
                ElseIf TryNumber(Text, AsNumber) Then
                    Value = AsNumber
                ElseIf TryDate(Text, AsDate) Then
                    Value = AsDate
                Else
                    Return Text
                End If
            End If

            Select Case Kind
                Case StyleKind.General
                    Return CStr(Value)
                Case StyleKind.DateTime
                    If TypeOf Value Is Date Then
                        Return FormatAsDate(CDate(Value), Style, DayOfWeek, WeekOfYear)
                    End If
                    ' A number is a date serial, as in VB6.
                    Return FormatAsDate(Date.FromOADate(CDbl(Value)), Style, DayOfWeek, WeekOfYear)
                Case Else
                    If TypeOf Value Is Date Then
                        Value = CDate(Value).ToOADate()
                    End If
                    Return FormatAsNumber(Value, Style)
            End Select
        End Function

        ''' <summary>
        ''' Named formats such as Currency, Fixed, Percent, Yes/No or Short Date are not recognised
        ''' in this stub. They are read letter by letter instead: Currency holds n and y, so it is
        ''' taken as a date style. VB6's Format gives each named format its predefined layout.
        ''' </summary>
        Private Function KindOf(ByVal Style As String) As StyleKind
            If Style = "" Then Return StyleKind.General
            Dim DateLetter As Boolean = False
            Dim I As Integer = 0
            Do While I < Style.Length
                Select Case Char.ToLowerInvariant(Style(I))
                    Case "\"c
                        I += 1
                    Case """"c
                        I = Style.IndexOf(""""c, I + 1)
                        If I < 0 Then Exit Do
                    Case "@"c, "&"c, "<"c, ">"c
                        Return StyleKind.Text
                    ' In this stub c and t are not date letters. VB6 treats them as date letters:
                    ' c gives the date and time as ddddd ttttt, and ttttt gives the full time.
                    ' Here a style of c alone is treated as a number format. Within a date style,
                    ' both letters are copied to the output as they stand.
                    Case "d"c, "m"c, "y"c, "h"c, "n"c, "s"c, "w"c, "q"c
                        DateLetter = True
                End Select
                I += 1
            Loop
            If DateLetter Then Return StyleKind.DateTime
            Return StyleKind.Number
        End Function

        ''' <summary>
        ''' A time alone falls on 30/12/1899, the VB6 day zero.
        ''' </summary>
        Private Function TryDate(ByVal Text As String, ByRef Result As Date) As Boolean
            If Not Date.TryParse(Text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, Result) Then
                Return False
            End If
            If Result.Date = Date.MinValue Then
                Result = New Date(1899, 12, 30).Add(Result.TimeOfDay)
            End If
            Return True
        End Function

        Private Function TryNumber(ByVal Text As String, ByRef Result As Object) As Boolean
            Dim AsDecimal As Decimal
            Dim AsDouble As Double
            If Decimal.TryParse(Text, NumberStyles.Any, CultureInfo.CurrentCulture, AsDecimal) Then
                Result = AsDecimal
                Return True
            End If
            If Double.TryParse(Text, NumberStyles.Any, CultureInfo.CurrentCulture, AsDouble) Then
                Result = AsDouble
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' The VB6 number placeholders (0 # . , % E+ and sections split by ;) mean the same in .NET
        ''' custom formats. Decimal keeps the digits exact and rounds half away from zero, as VB6 does.
        ''' </summary>
        Private Function FormatAsNumber(ByVal Value As Object, ByVal Style As String) As String
            If TypeOf Value Is Boolean Then
                Value = CDbl(Value)
            End If
            Try
                Return Convert.ToDecimal(Value).ToString(Style, CultureInfo.CurrentCulture)
            Catch ex As OverflowException
                Return CDbl(Value).ToString(Style, CultureInfo.CurrentCulture)
            End Try
        End Function

        ''' <summary>
        ''' Letters count without case. m and mm give the minute when the last date token before
        ''' them was an hour, otherwise the month; hours go to 12 only with AM/PM, A/P or AMPM. The
        ''' culture supplies names, / and :. Text in quotes, a character after \ and anything else
        ''' is copied.
        ''' </summary>
        Private Function FormatAsDate(ByVal Value As Date, ByVal Style As String, ByVal DayOfWeek As FirstDayOfWeek, ByVal WeekOfYear As FirstWeekOfYear) As String
            Dim Info As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Dim Result As New System.Text.StringBuilder
            Dim TwelveHours As Boolean = False
            Dim AfterHour As Boolean = False
            Dim I As Integer

            For I = 0 To Style.Length - 1
                If AmPmToken(Style, I) <> "" Then TwelveHours = True
            Next

            I = 0
            Do While I < Style.Length
                Dim Letter As Char = Char.ToLowerInvariant(Style(I))
                Dim Run As Integer = 1
                Do While I + Run < Style.Length AndAlso Char.ToLowerInvariant(Style(I + Run)) = Letter
                    Run += 1
                Loop
                Dim AmPm As String = AmPmToken(Style, I)

                If AmPm <> "" Then
                    Dim Morning As Boolean = Value.Hour < 12
                    Select Case AmPm.Length
                        Case 4
                            Result.Append(If(Morning, Info.AMDesignator, Info.PMDesignator))
                        Case 5
                            Result.Append(If(Morning, AmPm.Substring(0, 2), AmPm.Substring(3, 2)))
                        Case Else
                            Result.Append(If(Morning, AmPm(0), AmPm(2)))
                    End Select
                    I += AmPm.Length
                    Continue Do
                End If

                Select Case Letter
                    Case "d"c
                        Run = Math.Min(Run, 6)
                        Select Case Run
                            Case 1
                                Result.Append(Value.Day)
                            Case 2
                                Result.Append(Value.Day.ToString("00"))
                            Case 3
                                Result.Append(Info.GetAbbreviatedDayName(Value.DayOfWeek))
                            Case 4
                                Result.Append(Info.GetDayName(Value.DayOfWeek))
                            Case 5
                                Result.Append(Value.ToString(Info.ShortDatePattern, Info))
                            Case 6
                                Result.Append(Value.ToString(Info.LongDatePattern, Info))
                        End Select
                        AfterHour = False
                    Case "m"c
                        If AfterHour AndAlso Run <= 2 Then
                            Result.Append(Value.Minute.ToString(New String("0"c, Run)))
                        Else
                            Run = Math.Min(Run, 4)
                            Select Case Run
                                Case 1
                                    Result.Append(Value.Month)
                                Case 2
                                    Result.Append(Value.Month.ToString("00"))
                                Case 3
                                    Result.Append(Info.GetAbbreviatedMonthName(Value.Month))
                                Case 4
                                    Result.Append(Info.GetMonthName(Value.Month))
                            End Select
                        End If
                        AfterHour = False
                    Case "y"c
                        If Run >= 4 Then
                            Run = 4
                            Result.Append(Value.Year.ToString("0000"))
                        ElseIf Run >= 2 Then
                            Run = 2
                            Result.Append((Value.Year Mod 100).ToString("00"))
                        Else
                            Result.Append(Value.DayOfYear)
                        End If
                        AfterHour = False
                    Case "h"c
                        Run = Math.Min(Run, 2)
                        Dim Hour As Integer = Value.Hour
                        If TwelveHours Then
                            Hour = Hour Mod 12
                            If Hour = 0 Then Hour = 12
                        End If
                        Result.Append(Hour.ToString(New String("0"c, Run)))
                        AfterHour = True
                    Case "n"c
                        Run = Math.Min(Run, 2)
                        Result.Append(Value.Minute.ToString(New String("0"c, Run)))
                        AfterHour = False
                    Case "s"c
                        Run = Math.Min(Run, 2)
                        Result.Append(Value.Second.ToString(New String("0"c, Run)))
                        AfterHour = False
                    Case "w"c
                        Run = Math.Min(Run, 2)
                        If Run = 2 Then
                            Result.Append(DateAndTime.DatePart(DateInterval.WeekOfYear, Value, DayOfWeek, WeekOfYear))
                        Else
                            Result.Append(DateAndTime.Weekday(Value, DayOfWeek))
                        End If
                        AfterHour = False
                    Case "q"c
                        Run = 1
                        Result.Append((Value.Month - 1) \ 3 + 1)
                        AfterHour = False
                    Case Else
                        Run = Literal(Style, I, Result, Info)
                End Select
                I += Run
            Loop
            Return Result.ToString()
        End Function

        ''' <summary>
        ''' The AM/PM token starting at Index as written (AM/PM, A/P, AMPM in any case), or "".
        ''' </summary>
        Private Function AmPmToken(ByVal Style As String, ByVal Index As Integer) As String
            Dim Token As String
            For Each Token In New String() {"AM/PM", "AMPM", "A/P"}
                If Index + Token.Length <= Style.Length AndAlso String.Compare(Style, Index, Token, 0, Token.Length, StringComparison.OrdinalIgnoreCase) = 0 Then
                    Return Style.Substring(Index, Token.Length)
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Copies the literal at Index (a quoted text, a character after \, or one character, with /
        ''' and : in the culture's form) and returns how many style characters it used.
        ''' </summary>
        Private Function Literal(ByVal Style As String, ByVal Index As Integer, ByVal Result As System.Text.StringBuilder, ByVal Info As DateTimeFormatInfo) As Integer
            Select Case Style(Index)
                Case """"c
                    Dim Closing As Integer = Style.IndexOf(""""c, Index + 1)
                    If Closing < 0 Then Closing = Style.Length
                    Result.Append(Style, Index + 1, Closing - Index - 1)
                    Return Math.Min(Closing - Index + 1, Style.Length - Index)
                Case "\"c
                    If Index + 1 < Style.Length Then
                        Result.Append(Style(Index + 1))
                        Return 2
                    End If
                Case "/"c
                    Result.Append(Info.DateSeparator)
                    Return 1
                Case ":"c
                    Result.Append(Info.TimeSeparator)
                    Return 1
                Case Else
                    Result.Append(Style(Index))
            End Select
            Return 1
        End Function

        ''' <summary>
        ''' @ takes a character or gives a space, &amp; a character or nothing; &lt; and &gt; turn the text
        ''' to lower or upper case. The placeholders are filled from the right, or from the left
        ''' after !. Characters left over go with the first placeholder filled (or after the
        ''' literals when there is none).
        ''' </summary>
        Private Function FormatAsText(ByVal Text As String, ByVal Style As String) As String
            Dim Culture As CultureInfo = CultureInfo.CurrentCulture
            Dim Parts As New List(Of String)
            Dim Placeholder As New List(Of Boolean)
            Dim LeftToRight As Boolean = False
            Dim I As Integer = 0

            Do While I < Style.Length
                Select Case Style(I)
                    Case "@"c, "&"c
                        Parts.Add(Style(I))
                        Placeholder.Add(True)
                    Case "!"c
                        LeftToRight = True
                    Case "<"c
                        Text = Text.ToLower(Culture)
                    Case ">"c
                        Text = Text.ToUpper(Culture)
                    Case """"c
                        Dim Closing As Integer = Style.IndexOf(""""c, I + 1)
                        If Closing < 0 Then Closing = Style.Length
                        Parts.Add(Style.Substring(I + 1, Closing - I - 1))
                        Placeholder.Add(False)
                        I = Closing
                    Case "\"c
                        If I + 1 < Style.Length Then
                            I += 1
                            Parts.Add(Style(I))
                            Placeholder.Add(False)
                        End If
                    Case Else
                        Parts.Add(Style(I))
                        Placeholder.Add(False)
                End Select
                I += 1
            Loop

            Dim Count As Integer = Placeholder.FindAll(Function(P) P).Count
            Dim Fill(Math.Max(Count, 1) - 1) As String
            Dim Extra As Integer = Text.Length - Count
            Dim K As Integer
            For K = 0 To Count - 1
                Dim Position As Integer = If(LeftToRight, K, K + Extra)
                If Position >= 0 AndAlso Position < Text.Length Then Fill(K) = Text(Position)
            Next
            If Count > 0 AndAlso Extra > 0 Then
                If LeftToRight Then
                    Fill(Count - 1) = Text.Substring(Count - 1)
                Else
                    Fill(0) = Text.Substring(0, Extra + 1)
                End If
            End If

            Dim Result As New System.Text.StringBuilder
            K = 0
            For I = 0 To Parts.Count - 1
                If Not Placeholder(I) Then
                    Result.Append(Parts(I))
                ElseIf Fill(K) IsNot Nothing Then
                    Result.Append(Fill(K))
                    K += 1
                Else
                    If Parts(I) = "@" Then Result.Append(" "c)
                    K += 1
                End If
            Next
            If Count = 0 Then Result.Append(Text)
            Return Result.ToString()
        End Function

    End Module

End Namespace
