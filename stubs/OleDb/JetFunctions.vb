' Stand-in for the functions of the Microsoft Jet 4.0 expression service (Year, Mid, Val, StrComp,
' IIF, Format, ...) and the few SQL Server functions the program sends in server mode (substring,
' isnull, getdate, charindex, convert), registered on each SQLite connection as jet_name and computed
' with Visual Basic's own functions. Part of stubs/OleDb.
Imports System.Globalization
Imports Microsoft.Data.Sqlite
Imports VB = Microsoft.VisualBasic

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetFunctions

        Private Shared Function Has(a() As Object, i As Integer) As Boolean
            Return a.Length > i AndAlso a(i) IsNot Nothing AndAlso Not TypeOf a(i) Is DBNull
        End Function

        Private Shared Function Str(v As Object) As String
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", CultureInfo.InvariantCulture)
            Return Convert.ToString(v, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' A value that can't be read as a number counts as 0 here, so CLng("abc") gives 0 and
        ''' Mid(s, "x") starts at 1; Jet reports a data type mismatch instead.
        ''' </summary>
        Private Shared Function Num(v As Object) As Double
            Dim n = JetValues.ToNumber(v)
            Return If(n.HasValue, n.Value, 0.0)
        End Function

        Private Shared Function Dt(v As Object) As Object
            Dim d = JetValues.ToDate(v)
            If Not d.HasValue Then Return DBNull.Value
            Return d.Value
        End Function

        Private Shared Function Bool(b As Boolean) As Object
            Return If(b, -1L, 0L)
        End Function

        Private Shared Function DateOut(d As DateTime) As Object
            Return JetValues.DateText(d)
        End Function

        ''' <summary>A number as SQLite stores it: whole numbers as integers.</summary>
        Private Shared Function NumOut(d As Double) As Object
            If d = Math.Floor(d) AndAlso Math.Abs(d) < 9.0E+15 Then Return CLng(d)
            Return d
        End Function

        ''' <summary>Jet's interval names, and SQL Server's (year, qq, mm, ...) for server mode.</summary>
        Private Shared Function Interval(v As Object) As String
            Select Case Str(v).ToLowerInvariant()
                Case "year", "yy", "yyyy" : Return "yyyy"
                Case "quarter", "qq", "q" : Return "q"
                Case "month", "mm", "m" : Return "m"
                Case "dayofyear", "dy", "y" : Return "y"
                Case "day", "dd", "d" : Return "d"
                Case "week", "wk", "ww" : Return "ww"
                Case "weekday", "dw", "w" : Return "w"
                Case "hour", "hh", "h" : Return "h"
                Case "minute", "mi", "n" : Return "n"
                Case "second", "ss", "s" : Return "s"
            End Select
            Return Str(v)
        End Function

        ''' <summary>Jet's Format patterns use m for month and n for minutes (.NET: M and m).</summary>
        Private Shared Function DatePattern(f As String) As String
            Dim sb As New Text.StringBuilder
            Dim lastWasHour = False
            Dim i = 0
            While i < f.Length
                Dim c = f(i)
                If c = "m"c OrElse c = "M"c Then
                    Dim j = i
                    While j < f.Length AndAlso (f(j) = "m"c OrElse f(j) = "M"c) : j += 1 : End While
                    Dim nextS = f.Substring(j).TrimStart(":"c, " "c).StartsWith("s", StringComparison.OrdinalIgnoreCase)
                    sb.Append(If(lastWasHour OrElse nextS, "m"c, "M"c), j - i)
                    i = j : lastWasHour = False : Continue While
                End If
                If c = "n"c OrElse c = "N"c Then
                    sb.Append("m"c)
                ElseIf c = "h"c OrElse c = "H"c Then
                    sb.Append(c) : lastWasHour = True
                ElseIf Char.IsLetter(c) Then
                    sb.Append(If(c = "Y"c OrElse c = "D"c, Char.ToLowerInvariant(c), c)) : lastWasHour = False
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            Return sb.ToString()
        End Function

        Friend Shared Sub Register(con As SqliteConnection)
            Dim add = Sub(name As String, f As Func(Of Object(), Object))
                          con.CreateFunction(Of Object)("jet_" & name, f, True)
                      End Sub
            ' Text that isn't a date falls back to DateTime's default, so Year("abc") gives 1 and
            ' Month gives 1 here, where Jet reports a data type mismatch.
            add("year", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Year)), DBNull.Value))
            add("month", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Month)), DBNull.Value))
            add("day", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Day)), DBNull.Value))
            add("hour", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Hour)), DBNull.Value))
            add("minute", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Minute)), DBNull.Value))
            add("second", Function(a) If(Has(a, 0), CObj(CLng(JetValues.ToDate(a(0)).GetValueOrDefault().Second)), DBNull.Value))
            add("weekday", Function(a) If(Has(a, 0), CObj(CLng(VB.DateAndTime.Weekday(CDate(Dt(a(0)))))), DBNull.Value))
            add("datepart", Function(a) If(Has(a, 1), CObj(CLng(VB.DateAndTime.DatePart(Interval(a(0)), Dt(a(1))))), DBNull.Value))
            add("dateadd", Function(a) If(Has(a, 2), DateOut(VB.DateAndTime.DateAdd(Interval(a(0)), Num(a(1)), Dt(a(2)))), DBNull.Value))
            add("datediff", Function(a) If(Has(a, 1) AndAlso Has(a, 2), CObj(VB.DateAndTime.DateDiff(Interval(a(0)), Dt(a(1)), Dt(a(2)))), DBNull.Value))
            add("format", Function(a)
                              If Not Has(a, 0) Then Return DBNull.Value
                              Dim f As String = If(Has(a, 1), Str(a(1)), "")
                              If TypeOf a(0) Is String AndAlso JetValues.IsDateText(CStr(a(0))) Then
                                  Return VB.Strings.Format(CDate(Dt(a(0))), DatePattern(f))
                              End If
                              If TypeOf a(0) Is String Then Return VB.Strings.Format(a(0), f)
                              Return VB.Strings.Format(Num(a(0)), f)
                          End Function)
            add("cdate", Function(a)
                             If Not Has(a, 0) Then Return DBNull.Value
                             Dim d = JetValues.ToDate(a(0))
                             If Not d.HasValue Then Throw New InvalidCastException("Data type mismatch in criteria expression.")
                             Return DateOut(d.Value)
                         End Function)
            add("datevalue", Function(a) If(Has(a, 0), DateOut(CDate(Dt(a(0))).Date), DBNull.Value))
            add("date", Function(a) DateOut(DateTime.Today))
            add("now", Function(a) DateOut(DateTime.Now))
            add("getdate", Function(a) DateOut(DateTime.Now))
            add("mid", Function(a)
                           If Not Has(a, 0) Then Return DBNull.Value
                           Dim s = Str(a(0))
                           ' A start below 1 is moved up to 1 here, so Mid("abc", 0, 2) gives
                           ' "ab"; Jet rejects such a start as an invalid procedure call.
                           Dim start = CInt(Num(a(1)))
                           If start < 1 Then start = 1
                           If Has(a, 2) Then Return VB.Strings.Mid(s, start, Math.Max(0, CInt(Num(a(2)))))
                           Return VB.Strings.Mid(s, start)
                       End Function)
            add("substring", Function(a)
                                 If Not Has(a, 0) Then Return DBNull.Value
                                 Dim s = Str(a(0))
                                 Dim start = CInt(Num(a(1)))
                                 Dim len = CInt(Num(a(2)))
                                 If start < 1 Then len += start - 1 : start = 1
                                 Return VB.Strings.Mid(s, start, Math.Max(0, len))
                             End Function)
            add("left", Function(a) If(Has(a, 0), CObj(VB.Strings.Left(Str(a(0)), CInt(Num(a(1))))), DBNull.Value))
            add("right", Function(a) If(Has(a, 0), CObj(VB.Strings.Right(Str(a(0)), CInt(Num(a(1))))), DBNull.Value))
            add("len", Function(a) If(Has(a, 0), CObj(CLng(Str(a(0)).Length)), DBNull.Value))
            add("val", Function(a) NumOut(VB.Conversion.Val(If(Has(a, 0), Str(a(0)), ""))))
            add("strcomp", Function(a)
                               If Not Has(a, 0) OrElse Not Has(a, 1) Then Return DBNull.Value
                               Dim cmp = If(Has(a, 2) AndAlso Num(a(2)) = 1, VB.CompareMethod.Text, VB.CompareMethod.Binary)
                               Return CLng(VB.Strings.StrComp(Str(a(0)), Str(a(1)), cmp))
                           End Function)
            add("iif", Function(a) If(Has(a, 0) AndAlso Num(a(0)) <> 0, a(1), a(2)))
            add("isnull", Function(a)
                              ' Jet's IsNull(x) is a test; SQL Server's isnull(x, y) a replacement
                              If a.Length >= 2 Then Return If(Has(a, 0), a(0), a(1))
                              Return Bool(Not Has(a, 0))
                          End Function)
            add("nz", Function(a) If(Has(a, 0), a(0), If(a.Length > 1, a(1), CObj(""))))
            add("ucase", Function(a) If(Has(a, 0), CObj(VB.Strings.UCase(Str(a(0)))), DBNull.Value))
            add("lcase", Function(a) If(Has(a, 0), CObj(VB.Strings.LCase(Str(a(0)))), DBNull.Value))
            add("instr", Function(a)
                             ' InStr([start,] s1, s2[, compare])
                             Dim hasStart = a.Length >= 3 AndAlso (TypeOf a(0) Is Long OrElse TypeOf a(0) Is Double)
                             Dim o = If(hasStart, 1, 0)
                             If Not Has(a, o) OrElse Not Has(a, o + 1) Then Return DBNull.Value
                             Dim cmp = If(Has(a, o + 2) AndAlso Num(a(o + 2)) = 1, VB.CompareMethod.Text, VB.CompareMethod.Binary)
                             Return CLng(VB.Strings.InStr(If(hasStart, CInt(Num(a(0))), 1), Str(a(o)), Str(a(o + 1)), cmp))
                         End Function)
            add("charindex", Function(a) If(Has(a, 0) AndAlso Has(a, 1), CObj(CLng(VB.Strings.InStr(If(Has(a, 2), CInt(Num(a(2))), 1), Str(a(1)), Str(a(0)), VB.CompareMethod.Text))), DBNull.Value))
            add("clng", Function(a) If(Has(a, 0), CObj(CLng(Num(a(0)))), DBNull.Value))
            add("cint", Function(a) If(Has(a, 0), CObj(CLng(CInt(Num(a(0))))), DBNull.Value))
            add("cdbl", Function(a) If(Has(a, 0), CObj(Num(a(0))), DBNull.Value))
            ' The result is a Double rounded to four decimals, for example 2.71828 becomes 2.7183,
            ' and not a Currency value as in Jet.
            add("ccur", Function(a) If(Has(a, 0), CObj(Math.Round(Num(a(0)), 4)), DBNull.Value))
            add("cstr", Function(a) If(Has(a, 0), CObj(If(TypeOf a(0) Is String, CStr(a(0)), Str(a(0)))), DBNull.Value))
            add("int", Function(a) If(Has(a, 0), NumOut(VB.Conversion.Int(Num(a(0)))), DBNull.Value))
            add("fix", Function(a) If(Has(a, 0), NumOut(VB.Conversion.Fix(Num(a(0)))), DBNull.Value))
            add("convert", Function(a)
                               If Not Has(a, 1) Then Return DBNull.Value
                               Select Case Str(a(0))
                                   Case "date" : Return DateOut(CDate(Dt(a(1))).Date)
                                   Case "datetime", "smalldatetime" : Return DateOut(CDate(Dt(a(1))))
                                   Case "int", "bigint", "smallint" : Return CLng(Num(a(1)))
                                   Case "float", "real", "money", "decimal", "numeric" : Return Num(a(1))
                               End Select
                               Return If(TypeOf a(1) Is String, CStr(a(1)), Str(a(1)))
                           End Function)
            ' + and & (JetSql folds them into these): + adds numbers and joins text, & always joins
            add("add", Function(a)
                           If Not Has(a, 0) OrElse Not Has(a, 1) Then Return DBNull.Value
                           Dim x = a(0), y = a(1)
                           Dim xs = TypeOf x Is String, ys = TypeOf y Is String
                           If xs AndAlso JetValues.IsDateText(CStr(x)) AndAlso Not ys Then Return DateOut(CDate(Dt(x)).AddDays(Num(y)))
                           If ys AndAlso JetValues.IsDateText(CStr(y)) AndAlso Not xs Then Return DateOut(CDate(Dt(y)).AddDays(Num(x)))
                           If xs AndAlso ys Then Return CStr(x) & CStr(y)
                           ' Text next to a number is added only when the text parses as a number
                           ' ("1" + 2 gives 3); otherwise both are joined ("a" + 2 gives "a2"),
                           ' where Jet reports a data type mismatch.
                           If xs OrElse ys Then
                               Dim s As String = CStr(If(xs, x, y)).Trim()
                               Dim n As Double
                               If Not Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, n) Then Return Str(x) & Str(y)
                           End If
                           If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
                           Return Num(x) + Num(y)
                       End Function)
            add("isnumeric", Function(a) Bool(Has(a, 0) AndAlso VB.Information.IsNumeric(a(0))))
            add("sqlisnumeric", Function(a) If(Has(a, 0) AndAlso VB.Information.IsNumeric(a(0)), 1L, 0L))
            add("cat", Function(a) If(Has(a, 0), Str(a(0)), "") & If(Has(a, 1), Str(a(1)), ""))
        End Sub

    End Class

End Namespace
