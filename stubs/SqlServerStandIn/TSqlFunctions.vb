' SQL Server stand-in over SQLite: the T-SQL built-in functions that SQLite lacks, reached through
' one function registered with Mono.Data.Sqlite, TSQL('NAME', args...), which TSqlTranslator writes
' for each call. It passes a datepart or a CONVERT/CAST type as a string literal ('day', 'DATETIME').
Imports System.Globalization

Friend Module TSqlFunctions

    Private _registered As Boolean

    Friend Sub Register()
        If _registered Then Return
        _registered = True
        SqliteFunction.RegisterFunction(GetType(TSqlFunction))
    End Sub

    Private ReadOnly DateStyles As New Dictionary(Of Integer, String) From {
        {101, "MM/dd/yyyy"}, {103, "dd/MM/yyyy"}, {104, "dd.MM.yyyy"}, {105, "dd-MM-yyyy"}, {108, "HH:mm:ss"},
        {110, "MM-dd-yyyy"}, {111, "yyyy/MM/dd"}, {112, "yyyyMMdd"}, {120, "yyyy-MM-dd HH:mm:ss"},
        {121, "yyyy-MM-dd HH:mm:ss.fff"}, {23, "yyyy-MM-dd"}, {126, "yyyy-MM-ddTHH:mm:ss.fff"}}

    ''' <summary>A date from what SQLite hands over: the stored text, a DateTime, or days since 1900-01-01.</summary>
    Friend Function ToDate(v As Object, Optional style As Integer = 0) As Object
        If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return v
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New DateTime(1900, 1, 1).AddDays(CDbl(v))
        Dim s = CStr(v).Trim()
        Dim d As DateTime
        Dim fmt As String = Nothing
        If DateStyles.TryGetValue(style, fmt) AndAlso
           DateTime.TryParseExact(s, {fmt, fmt & " HH:mm:ss", fmt & " HH:mm"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        ' Day first, as the styles 103, 104 and 105 and a Portuguese Date.ToString() write it.
        If Not Text.RegularExpressions.Regex.IsMatch(s, "^\d{4}-") AndAlso
           DateTime.TryParseExact(Text.RegularExpressions.Regex.Replace(s, "^(\d+)[/.](\d+)[/.]", "$1-$2-"),
                                  {"yyyyMMdd", "d-M-yyyy", "d-M-yyyy H:mm:ss", "d-M-yyyy H:mm", "d-M-yyyy H:mm:ss.FFF"},
                                  CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return DateTime.Parse(s, CultureInfo.InvariantCulture)
    End Function

    Friend Function DatePartName(p As Object) As String
        Select Case CStr(p).ToLowerInvariant()
            Case "yy", "yyyy", "year" : Return "year"
            Case "qq", "q", "quarter" : Return "quarter"
            Case "mm", "m", "month" : Return "month"
            Case "dy", "y", "dayofyear" : Return "dayofyear"
            Case "dd", "d", "day" : Return "day"
            Case "wk", "ww", "week" : Return "week"
            Case "dw", "w", "weekday" : Return "weekday"
            Case "hh", "hour" : Return "hour"
            Case "mi", "n", "minute" : Return "minute"
            Case "ss", "s", "second" : Return "second"
            Case "ms", "millisecond" : Return "millisecond"
        End Select
        ' Dateparts that SQL Server knows but that are not listed above, such as iso_week,
        ' microsecond, nanosecond or tzoffset, throw here.
        Throw New NotSupportedException("SQL Server stand-in: datepart " & CStr(p))
    End Function

    ''' <summary>A number from text, a number, or a date (days since 1900-01-01, as SQL Server counts).</summary>
    Private Function Number(v As Object) As Double
        Dim s = TryCast(v, String)
        If s Is Nothing Then Return System.Convert.ToDouble(v, CultureInfo.InvariantCulture)
        If s.Trim() = "" Then Return 0
        If Text.RegularExpressions.Regex.IsMatch(s, "^\d{4}-\d\d-\d\d( |$)") Then Return (DirectCast(ToDate(s), DateTime) - New DateTime(1900, 1, 1)).TotalDays
        Return Double.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    Friend Function ConvertValue(type As Object, v As Object, style As Integer) As Object
        If v Is DBNull.Value OrElse v Is Nothing Then Return DBNull.Value
        Dim t = CStr(type).ToUpperInvariant().Replace(" ", "")
        Dim baseType = t.Split("("c)(0)
        Select Case baseType
            Case "DATETIME", "SMALLDATETIME", "DATETIME2"
                Return ToDate(v, style)
            Case "DATE"
                Return DirectCast(ToDate(v, style), DateTime).Date
            Case "INT", "BIGINT", "SMALLINT", "TINYINT"
                ' Text with a fraction such as '2.7' gives 2 here, where SQL Server fails the
                ' conversion, and no range is checked, so CONVERT(TINYINT, 300) gives 300 where
                ' SQL Server overflows.
                Return CLng(Math.Truncate(Number(v)))
            Case "BIT"
                ' The text 'true' or 'false', which SQL Server turns into 1 or 0, makes Number
                ' throw here.
                Return If(Number(v) <> 0, 1L, 0L)
            Case "FLOAT", "REAL", "DECIMAL", "NUMERIC", "MONEY"
                ' Precision and scale are ignored and the value stays a Double:
                ' CONVERT(DECIMAL(10,2), 1.005) gives 1.005 here and 1.01 under SQL Server.
                Return Number(v)
        End Select
        Dim s As String
        Dim fmt As String = Nothing
        If TypeOf v Is String AndAlso style <> 0 AndAlso DateStyles.TryGetValue(style, fmt) AndAlso
           Text.RegularExpressions.Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d( |$)") Then
            s = DirectCast(ToDate(v), DateTime).ToString(fmt, CultureInfo.InvariantCulture)
        ElseIf TypeOf v Is Double Then
            ' A float is written in full, so 1234567 becomes '1234567', where SQL Server's default
            ' style 0 writes at most six digits, '1.23457e+006'.
            s = CDbl(v).ToString(CultureInfo.InvariantCulture)
        Else
            s = CStr(v)
        End If
        Dim open = t.IndexOf("("c)
        ' Only a type given with a length truncates; CONVERT(VARCHAR, v) keeps all of v here,
        ' where SQL Server cuts it to 30 characters.
        If open > 0 AndAlso Not t.Contains("MAX") Then
            Dim length = CInt(t.Substring(open + 1).TrimEnd(")"c))
            If s.Length > length Then s = s.Substring(0, length)
        End If
        Return s
    End Function
End Module

''' <summary>
''' The one function registered with SQLite: TSQL('NAME', args...) runs the function below whose
''' attribute names NAME with that many arguments. Mono.Data.Sqlite binds each registered function
''' again on every open, which cost more than the statements themselves when each was registered.
''' </summary>
<SqliteFunction(Name:="TSQL", Arguments:=-1, FuncType:=FunctionType.Scalar)>
Friend Class TSqlFunction
    Inherits SqliteFunction

    Private Shared ReadOnly Functions As Dictionary(Of String, SqliteFunction) =
        {GetType(GetDateFunction), GetType(LenFunction), GetType(YearFunction), GetType(MonthFunction),
         GetType(DayFunction), GetType(DateAddFunction), GetType(DateDiffFunction), GetType(DatePartFunction),
         GetType(Convert2Function), GetType(Convert3Function), GetType(CharIndexFunction),
         GetType(CharIndex3Function), GetType(LeftFunction), GetType(RightFunction), GetType(IsNumericFunction)}.ToDictionary(
            Function(t)
                Dim a = DirectCast(t.GetCustomAttributes(GetType(SqliteFunctionAttribute), False)(0), SqliteFunctionAttribute)
                Return a.Name & "/" & a.Arguments
            End Function,
            Function(t) DirectCast(Activator.CreateInstance(t), SqliteFunction))

    Public Overrides Function Invoke(args() As Object) As Object
        Dim rest = args.Skip(1).ToArray()
        Return Functions(CStr(args(0)) & "/" & rest.Length).Invoke(rest)
    End Function
End Class

<SqliteFunction(Name:="GETDATE", Arguments:=0, FuncType:=FunctionType.Scalar)>
Friend Class GetDateFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return DateTime.Now
    End Function
End Class

<SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class LenFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value Then Return DBNull.Value
        Return CLng(System.Convert.ToString(args(0), CultureInfo.InvariantCulture).TrimEnd(" "c).Length)
    End Function
End Class

<SqliteFunction(Name:="YEAR", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class YearFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d = ToDate(args(0))
        Return If(d Is DBNull.Value, d, CLng(DirectCast(d, DateTime).Year))
    End Function
End Class

<SqliteFunction(Name:="MONTH", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class MonthFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d = ToDate(args(0))
        Return If(d Is DBNull.Value, d, CLng(DirectCast(d, DateTime).Month))
    End Function
End Class

<SqliteFunction(Name:="DAY", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class DayFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d = ToDate(args(0))
        Return If(d Is DBNull.Value, d, CLng(DirectCast(d, DateTime).Day))
    End Function
End Class

<SqliteFunction(Name:="DATEADD", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class DateAddFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim v = ToDate(args(2))
        If v Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
        Dim d = DirectCast(v, DateTime)
        ' Convert.ToInt32 rounds a fractional count (1.7 adds 2, 2.5 adds 2), where SQL Server's
        ' DATEADD truncates it (1.7 adds 1).
        Dim n = System.Convert.ToInt32(args(1))
        Select Case DatePartName(args(0))
            Case "year" : Return d.AddYears(n)
            Case "quarter" : Return d.AddMonths(3 * n)
            Case "month" : Return d.AddMonths(n)
            Case "week" : Return d.AddDays(7 * n)
            Case "hour" : Return d.AddHours(n)
            Case "minute" : Return d.AddMinutes(n)
            Case "second" : Return d.AddSeconds(n)
            Case "millisecond" : Return d.AddMilliseconds(n)
            Case Else : Return d.AddDays(n)
        End Select
    End Function
End Class

<SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class DateDiffFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim va = ToDate(args(1)), vb = ToDate(args(2))
        If va Is DBNull.Value OrElse vb Is DBNull.Value Then Return DBNull.Value
        Dim a = DirectCast(va, DateTime), b = DirectCast(vb, DateTime)
        ' Like SQL Server: the number of part boundaries crossed between a and b.
        Select Case DatePartName(args(0))
            Case "year" : Return CLng(b.Year - a.Year)
            Case "quarter" : Return CLng((b.Year - a.Year) * 4 + (b.Month - 1) \ 3 - (a.Month - 1) \ 3)
            Case "month" : Return CLng((b.Year - a.Year) * 12 + b.Month - a.Month)
            Case "week" : Return CLng((b.Date.AddDays(-b.DayOfWeek) - a.Date.AddDays(-a.DayOfWeek)).TotalDays / 7)
            Case "hour" : Return Crossed(a, b, TimeSpan.TicksPerHour)
            Case "minute" : Return Crossed(a, b, TimeSpan.TicksPerMinute)
            Case "second" : Return Crossed(a, b, TimeSpan.TicksPerSecond)
            Case "millisecond" : Return CLng((b - a).TotalMilliseconds)
            Case Else : Return CLng((b.Date - a.Date).TotalDays)
        End Select
    End Function

    Private Shared Function Crossed(a As DateTime, b As DateTime, unit As Long) As Long
        Return (b.Ticks - b.Ticks Mod unit - (a.Ticks - a.Ticks Mod unit)) \ unit
    End Function
End Class

<SqliteFunction(Name:="DATEPART", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class DatePartFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim v = ToDate(args(1))
        If v Is DBNull.Value Then Return v
        Dim d = DirectCast(v, DateTime)
        Select Case DatePartName(args(0))
            Case "year" : Return CLng(d.Year)
            Case "quarter" : Return CLng((d.Month - 1) \ 3 + 1)
            Case "month" : Return CLng(d.Month)
            Case "dayofyear" : Return CLng(d.DayOfYear)
            ' Weeks start on Sunday and Sunday is weekday 1 whatever SET DATEFIRST says, so a
            ' Saturday always gives weekday 7, whereas SQL Server follows DATEFIRST.
            Case "week" : Return CLng((d.DayOfYear + CInt(New DateTime(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1)
            Case "weekday" : Return CLng(d.DayOfWeek) + 1
            Case "hour" : Return CLng(d.Hour)
            Case "minute" : Return CLng(d.Minute)
            Case "second" : Return CLng(d.Second)
            Case "millisecond" : Return CLng(d.Millisecond)
            Case Else : Return CLng(d.Day)
        End Select
    End Function
End Class

<SqliteFunction(Name:="CONVERT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class Convert2Function
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return TSqlFunctions.ConvertValue(args(0), args(1), 0)
    End Function
End Class

<SqliteFunction(Name:="CONVERT", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class Convert3Function
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Return TSqlFunctions.ConvertValue(args(0), args(1), System.Convert.ToInt32(args(2)))
    End Function
End Class

<SqliteFunction(Name:="CHARINDEX", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class CharIndexFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
        ' Case is always ignored, by ordinal comparison, whereas SQL Server's match follows the
        ' collation of its arguments.
        Return CLng(CStr(args(1)).IndexOf(CStr(args(0)), StringComparison.OrdinalIgnoreCase) + 1)
    End Function
End Class

<SqliteFunction(Name:="CHARINDEX", Arguments:=3, FuncType:=FunctionType.Scalar)>
Friend Class CharIndex3Function
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
        Dim s = CStr(args(1)), start = Math.Max(System.Convert.ToInt32(args(2)), 1) - 1
        If start >= s.Length Then Return 0L
        Return CLng(s.IndexOf(CStr(args(0)), start, StringComparison.OrdinalIgnoreCase) + 1)
    End Function
End Class

<SqliteFunction(Name:="TSQL_LEFT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class LeftFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value Then Return DBNull.Value
        Dim s = System.Convert.ToString(args(0), CultureInfo.InvariantCulture)
        Return s.Substring(0, Math.Min(s.Length, System.Convert.ToInt32(args(1))))
    End Function
End Class

<SqliteFunction(Name:="TSQL_RIGHT", Arguments:=2, FuncType:=FunctionType.Scalar)>
Friend Class RightFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        If args(0) Is DBNull.Value Then Return DBNull.Value
        Dim s = System.Convert.ToString(args(0), CultureInfo.InvariantCulture)
        Dim n = Math.Min(s.Length, System.Convert.ToInt32(args(1)))
        Return s.Substring(s.Length - n)
    End Function
End Class

<SqliteFunction(Name:="ISNUMERIC", Arguments:=1, FuncType:=FunctionType.Scalar)>
Friend Class IsNumericFunction
    Inherits SqliteFunction
    Public Overrides Function Invoke(args() As Object) As Object
        Dim d As Double
        If args(0) Is DBNull.Value Then Return 0L
        ' Only text that Double.TryParse accepts counts, so '$', '.' and '1,000', which SQL
        ' Server's ISNUMERIC gives 1, give 0 here.
        Return If(Double.TryParse(System.Convert.ToString(args(0), CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, d), 1L, 0L)
    End Function
End Class
