' Stand-in for the value types of the Microsoft Jet 4.0 engine: how values are stored in the SQLite
' file and read back with Jet's types (Date, Decimal, Boolean, Int32, Double, String), decided by the
' declared column type. Part of stubs/OleDb.
Imports System.Globalization

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetValues

        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private Shared ReadOnly DayFirst As String() = {"d-M-yyyy", "d/M/yyyy", "d.M.yyyy", "d-M-yy", "d/M/yy", "d-MMM-yyyy", "d-MMM-yy", "d MMM yyyy", "d/MMM/yyyy",
            "d-M-yyyy H:m:s", "d/M/yyyy H:m:s", "d-M-yyyy h:m:s tt", "d/M/yyyy h:m:s tt", "d-M-yyyy H:m", "d/M/yyyy H:m"}

        ''' <summary>Dates are stored as text in this one form, so that they compare and sort as Jet's do.</summary>
        Friend Shared Function DateText(d As DateTime) As String
            ' Jet keeps a Date/Time value as a double (days since 30 December 1899), while this
            ' stub stores it as text in this one pattern, so fractions of a second are dropped and
            ' the value only sorts correctly while it stays in this form.
            Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
        End Function

        Friend Shared Function IsDateText(s As String) As Boolean
            Return s.Length = 19 AndAlso s(4) = "-"c AndAlso s(7) = "-"c AndAlso s(10) = " "c AndAlso s(13) = ":"c AndAlso s(16) = ":"c AndAlso
                Char.IsDigit(s(0)) AndAlso Char.IsDigit(s(18))
        End Function

        ''' <summary>A date from a stored or given value, or Nothing.</summary>
        Friend Shared Function ToDate(v As Object) As DateTime?
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is DateTime Then Return CType(v, DateTime)
            If TypeOf v Is Double OrElse TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal OrElse TypeOf v Is Single Then
                Return DateTime.FromOADate(Convert.ToDouble(v, Inv))
            End If
            Dim s As String = Convert.ToString(v, Inv).Trim()
            If s.Length = 0 Then Return Nothing
            Dim d As DateTime
            If DateTime.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss"}, Inv, DateTimeStyles.None, d) Then Return d
            ' the program writes dates as text day first (Format(x, "dd-MM-yyyy")), as its Windows locale did
            If DateTime.TryParseExact(s, DayFirst, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
            If DateTime.TryParse(s, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
            If DateTime.TryParse(s, Inv, DateTimeStyles.None, d) Then Return d
            Dim n As Double
            If Double.TryParse(s, NumberStyles.Float, Inv, n) Then Return DateTime.FromOADate(n)
            Return Nothing
        End Function

        Friend Shared Function ToNumber(v As Object) As Double?
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is String Then
                Dim s = CStr(v).Trim()
                If s.Length = 0 Then Return Nothing
                Dim n As Double
                If Double.TryParse(s, NumberStyles.Float, Inv, n) Then Return n
                If IsDateText(s) Then Return ToDate(s).Value.ToOADate()
                Return Microsoft.VisualBasic.Conversion.Val(s)
            End If
            If TypeOf v Is Boolean Then Return If(CBool(v), -1.0, 0.0)
            If TypeOf v Is DateTime Then Return CDate(v).ToOADate()
            Return Convert.ToDouble(v, Inv)
        End Function

        ''' <summary>The value handed to SQLite for a parameter.</summary>
        Friend Shared Function ToStorage(v As Object, type As OleDbType, typeSet As Boolean) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If typeSet Then
                Select Case type
                    Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp
                        Dim d = ToDate(v)
                        Return If(d.HasValue, CObj(DateText(d.Value)), DBNull.Value)
                    Case OleDbType.Double, OleDbType.Single, OleDbType.Currency, OleDbType.Decimal, OleDbType.Numeric
                        Dim n = ToNumber(v)
                        Return If(n.HasValue, CObj(n.Value), DBNull.Value)
                    Case OleDbType.Integer, OleDbType.SmallInt, OleDbType.BigInt, OleDbType.TinyInt, OleDbType.UnsignedTinyInt
                        Dim n = ToNumber(v)
                        Return If(n.HasValue, CObj(CLng(n.Value)), DBNull.Value)
                    Case OleDbType.Char, OleDbType.VarChar, OleDbType.WChar, OleDbType.VarWChar, OleDbType.LongVarChar, OleDbType.LongVarWChar, OleDbType.BSTR
                        If TypeOf v Is DateTime Then Return DateText(CDate(v))
                        Return Convert.ToString(v, CultureInfo.CurrentCulture)
                    Case OleDbType.Boolean
                        Return If(Convert.ToBoolean(v), -1L, 0L)
                End Select
            End If
            If TypeOf v Is DateTime Then Return DateText(CDate(v))
            If TypeOf v Is Boolean Then Return If(CBool(v), -1L, 0L)
            If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v, Inv)
            If TypeOf v Is Char Then Return v.ToString()
            If TypeOf v Is TimeSpan Then Return DateText(DateTime.FromOADate(0).Add(CType(v, TimeSpan)))
            If TypeOf v Is [Enum] Then Return Convert.ToInt64(v, Inv)
            If TypeOf v Is Guid Then Return v.ToString()
            Return v
        End Function

        ''' <summary>
        ''' Jet's type for a declared column type. SQLite's reader names a column without a declared
        ''' type by its storage class in upper case (INTEGER, REAL, TEXT, BLOB); the stand-in writes every
        ''' declared type in lower case, so those four upper-case names mean "no declared type" (Nothing).
        ''' </summary>
        Friend Shared Function ClrType(decl As String) As Type
            If String.IsNullOrEmpty(decl) Then Return Nothing
            If decl = "INTEGER" OrElse decl = "REAL" OrElse decl = "TEXT" OrElse decl = "BLOB" Then Return Nothing
            Dim d As String = decl.ToLowerInvariant().Split("("c)(0).Trim()
            Dim w As String = d.Split(" "c)(0)
            Select Case w
                Case "text", "varchar", "char", "nvarchar", "nchar", "memo", "longtext", "string", "alphanumeric", "character", "note", "ntext", "longchar"
                    Return GetType(String)
                Case "date", "datetime", "time", "smalldatetime", "timestamp", "datetime2"
                    Return GetType(DateTime)
                Case "currency", "money", "smallmoney", "decimal", "numeric", "dec"
                    Return GetType(Decimal)
                Case "yesno", "bit", "logical", "boolean", "logical1", "yes/no"
                    Return GetType(Boolean)
                Case "long", "int", "integer", "counter", "autoincrement", "integer4", "int4"
                    Return GetType(Integer)
                Case "short", "smallint", "integer2"
                    Return GetType(Short)
                Case "byte", "tinyint", "integer1"
                    Return GetType(Byte)
                Case "bigint"
                    Return GetType(Long)
                Case "double", "float", "number", "float8", "ieeedouble"
                    Return GetType(Double)
                Case "single", "real", "float4", "ieeesingle"
                    Return GetType(Single)
                Case "binary", "varbinary", "longbinary", "image", "oleobject", "general", "blob"
                    Return GetType(Byte())
            End Select
            Return Nothing
        End Function

        ''' <summary>The type of a column without a declared type, from the values it holds.</summary>
        Friend Shared Function InferType(values As IEnumerable(Of Object)) As Type
            Dim sawLong = False, sawDouble = False, sawText = False, sawBlob = False, allDates = True, big = False
            For Each v In values
                If v Is Nothing OrElse TypeOf v Is DBNull Then Continue For
                If TypeOf v Is Long Then
                    sawLong = True
                    If CLng(v) > Integer.MaxValue OrElse CLng(v) < Integer.MinValue Then big = True
                ElseIf TypeOf v Is Double Then
                    sawDouble = True
                ElseIf TypeOf v Is String Then
                    sawText = True
                    If Not IsDateText(CStr(v)) Then allDates = False
                Else
                    sawBlob = True
                End If
            Next
            If sawBlob Then Return GetType(Byte())
            If sawText Then Return If(allDates AndAlso Not sawLong AndAlso Not sawDouble, GetType(DateTime), GetType(String))
            If sawDouble Then Return GetType(Double)
            If sawLong Then Return If(big, GetType(Long), GetType(Integer))
            Return GetType(String)
        End Function

        ''' <summary>A stored value as the column's Jet type.</summary>
        Friend Shared Function FromStorage(raw As Object, t As Type) As Object
            If raw Is Nothing OrElse TypeOf raw Is DBNull Then Return DBNull.Value
            If t Is GetType(String) Then
                If TypeOf raw Is Double Then Return CDbl(raw).ToString("R", Inv)
                If TypeOf raw Is Byte() Then Return Text.Encoding.UTF8.GetString(CType(raw, Byte()))
                Return Convert.ToString(raw, Inv)
            End If
            If t Is GetType(Byte()) Then
                If TypeOf raw Is Byte() Then Return raw
                Return Text.Encoding.UTF8.GetBytes(Convert.ToString(raw, Inv))
            End If
            If t Is GetType(DateTime) Then
                Dim d = ToDate(raw)
                Return If(d.HasValue, CObj(d.Value), DBNull.Value)
            End If
            If t Is GetType(Boolean) Then
                If TypeOf raw Is String Then
                    Dim s = CStr(raw).Trim()
                    If s.Length = 0 Then Return False
                    Dim b As Boolean
                    If Boolean.TryParse(s, b) Then Return b
                End If
                Dim nb = ToNumber(raw)
                Return nb.HasValue AndAlso nb.Value <> 0
            End If
            Dim n = ToNumber(raw)
            If Not n.HasValue Then Return DBNull.Value
            Try
                If t Is GetType(Decimal) Then Return CDec(n.Value)
                If t Is GetType(Integer) Then Return CInt(n.Value)
                If t Is GetType(Short) Then Return CShort(n.Value)
                If t Is GetType(Byte) Then Return CByte(n.Value)
                If t Is GetType(Long) Then Return CLng(n.Value)
                If t Is GetType(Single) Then Return CSng(n.Value)
            Catch ex As OverflowException
                ' A real Jet column of this type cannot hold a value outside its range, so the
                ' real provider always returns the column's type; here a stored number too large
                ' for the type is returned as a Double instead.
                Return n.Value
            End Try
            Return n.Value
        End Function

    End Class

End Namespace
