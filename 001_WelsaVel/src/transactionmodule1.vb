' Works out the next free document number by reading the highest existing value from the mdis or
' vouchers table and stepping it on. Each function opens its own OleDb connection from
' connectionString and runs one TOP 1 query. Where a series prefix filters the query, it uses
' substring when DataFrom is "server" and mid otherwise. getnewEntryNo and getNew_VoucherEntryNo
' share a digit-scanning routine: it keeps any text before the first digit and increments the
' numeric tail at its existing width, while the two accounts functions pass the last value to
' Get_NextAlfaNumericValue. When no row matches, each falls back to a fixed first number, and
' errors are shown in a message box instead of being thrown.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data

Partial Module transactionmodule

    ''' <summary>
    ''' Returns the next entry number for the given mdis type, optionally only among entries
    ''' starting with series. Example: a top entry "A-0099" yields "A-0100", and "999" yields "1000"
    ''' because Format pads to the old width but never truncates.
    ''' </summary>
    Public Function getnewEntryNo(ByRef typ As String, ByRef challan As Boolean, ByRef sv As String, Optional ByVal series As String = "") As String
        Dim strSql As String
        Dim intLimit As Short
        Dim arNos(10) As Short
        Dim intMax As Short
        Dim vNo As Object
        Dim strTem As String
        Dim strType As String
        Dim strNo As String
        getnewEntryNo = String.Empty
        Dim cn As New OleDbConnection
        Try
            Dim ds As New DataSet

            cn.ConnectionString = connectionString
            cn.Open()
            ' Sorting by length first, then "desc" as text, keeps a wider number above a shorter
            ' one.
            strSql = "SELECT TOP 1 entryno from mdis where [type]=? and entryno<>'' "
            ' The series length is written into the SQL text, while the series itself goes in as a
            ' parameter.
            If series <> "" Then
                If DataFrom = "server" Then
                    strSql = strSql & "and substring(entryno,1," & Len(series) & ")=? order by len(entryno) desc,entryno desc"
                Else
                    strSql = strSql & "and mid(entryno,1," & Len(series) & ")=? order by len(entryno) desc,entryno desc"
                End If
            Else
                strSql = strSql & " order by len(entryno) desc,entryno desc"
            End If

            Dim da = New OleDbDataAdapter(strSql, cn)
            ' OleDb binds ? markers by position, not by name, so type must be added before series.
            da.SelectCommand.Parameters.AddWithValue("@type", Trim(typ))
            If series <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@series", series)
            End If
            da.Fill(ds, "mdis_Table")
            cn.Close()
            If ds.Tables("mdis_Table").Rows.Count > 0 Then
                strType = ds.Tables("mdis_table").Rows(0).Item("entryno").ToString.Trim
                ' Strips the series prefix so only the remainder is scanned; with an empty series
                ' Mid returns the whole string.
                strType = Mid(strType, Len(series) + 1, Len(strType) - Len(series))
                intLimit = Len(strType)
                ' Each slot gets the 1-based position of the first occurrence of that digit, or 0
                ' if the digit is absent; slot 10 is never set or sorted.
                arNos(0) = InStr(1, strType, "0")
                arNos(1) = InStr(1, strType, "1")
                arNos(2) = InStr(1, strType, "2")
                arNos(3) = InStr(1, strType, "3")
                arNos(4) = InStr(1, strType, "4")
                arNos(5) = InStr(1, strType, "5")
                arNos(6) = InStr(1, strType, "6")
                arNos(7) = InStr(1, strType, "7")
                arNos(8) = InStr(1, strType, "8")
                arNos(9) = InStr(1, strType, "9")

                ' Sorts the ten positions ascending, so the zeros for absent digits come first and
                ' the first nonzero slot holds the earliest digit position.
                For i As Integer = 0 To 9
                    For n As Integer = i To 9
                        If arNos(i) > arNos(n) Then
                            intMax = arNos(i)
                            arNos(i) = arNos(n)
                            arNos(n) = intMax
                        End If
                    Next n
                Next i

                ' Moves that earliest position into arNos(0); if the string has no digit, arNos(0)
                ' stays 0.
                For i As Integer = 0 To 9
                    If arNos(i) > 0 Then
                        arNos(0) = arNos(i)
                        Exit For
                    End If
                Next
                ' Everything from the first digit to the end is read as the number, and intLimit
                ' becomes its width so leading zeros survive. Val stops at the first non-digit, so
                ' "12A" reads as 12.
                Try
                    vNo = Val(Mid$(Trim(strType), arNos(0), intLimit - arNos(0) + 1))
                    intLimit = Len(Mid$(Trim(strType), arNos(0), intLimit - arNos(0) + 1))
                Catch ex As Exception
                    vNo = 0
                    intLimit = 1
                    arNos(0) = Len(strType) + 1
                End Try
                vNo = Val(vNo) + 1
                ' Re-attaches the text before the first digit, such as "A-" in "A-0100".
                If arNos(0) > 1 Then
                    getnewEntryNo = (Mid$(Trim(strType), 1, arNos(0) - 1)) & Format(Val(vNo), New String("0", intLimit))
                Else
                    getnewEntryNo = Format(Val(vNo), New String("0", intLimit))
                End If
                ' Puts back the series stripped before the scan.
                If series <> "" Then
                    getnewEntryNo = series & getnewEntryNo
                End If
            Else
                ' No matching entry exists yet, so the first number depends on the code in
                ' mdistype(TFindex), not on typ. Most codes give a letter prefix with five digits,
                ' such as "CN-00001" for "R". "P" and any unlisted code give six digits, "000001",
                ' and lower-case "v" and upper-case "V" are separate entries.
                vNo = 1
                strTem = Trim(mdistype(TFindex))
                'set the first series here
                getnewEntryNo = IIf(strTem = "P", Format(Val(vNo), New String("0", 6)), _
                IIf(strTem = "P", "", IIf(strTem = "R", "CN-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "B", "DN-" & Format(Val(vNo), New String("0", 5)), IIf(strTem = "W", "CW-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "Q", "DW-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "O", "RI-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "C", "RR-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "L", "L-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "D", "AD-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "v", "QT-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "V", "SO-" & Format(Val(vNo), New String("0", 5)), _
                IIf(strTem = "X", "PO-" & Format(Val(vNo), New String("0", 5)), Format(Val(vNo), New String("0", 6)))))))))))))))
                If series <> "" Then
                    getnewEntryNo = series & getnewEntryNo
                End If
            End If
        Catch ex As Exception
            ' The caller gets String.Empty or whatever was assigned before the failure.
            MsgBox(ex.ToString)
        Finally
            ' Runs on every path, including when Open itself fails.
            cn.Dispose()
        End Try
        Return (getnewEntryNo)
    End Function

    ''' <summary>
    ''' Returns the next accounts entry number from the vouchers table; the query filters only by
    ''' the series prefix, never by type.
    ''' </summary>
    Public Function getnewEntryNo_Accounts(ByRef typ As String, Optional ByVal series As String = "") As String
        Dim strSql As String
        Dim intLimit As Short
        Dim arNos(10) As Short
        Dim intMax As Short
        Dim vNo As Object
        Dim strTem As String
        Dim strType As String
        Dim strNo As String
        getnewEntryNo_Accounts = String.Empty
        Try

            Dim cn As New OleDbConnection
            Dim ds As New DataSet

            cn.ConnectionString = connectionString
            cn.Open()
            strSql = "SELECT TOP 1 entryno from vouchers where entryno<>'' "
            If series <> "" Then
                If DataFrom = "server" Then
                    strSql = strSql & "and substring(entryno,1," & Len(series) & ")=? order by entryno desc"
                Else
                    strSql = strSql & "and mid(entryno,1," & Len(series) & ")=? order by entryno desc"
                End If
            Else
                ' Ordering here is purely textual, without the length key used by getnewEntryNo,
                ' so entries compare character by character.
                strSql = strSql & " order by entryno desc"
            End If

            Dim da = New OleDbDataAdapter(strSql, cn)
            If series <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@series", series)
            End If
            da.Fill(ds, "vch")
            cn.Close()
            If ds.Tables("vch").Rows.Count > 0 Then
                ' The full stored entryno, series included, is handed on, so no series is added in
                ' this branch.
                getnewEntryNo_Accounts = Get_NextAlfaNumericValue(ds.Tables("vch").Rows(0).Item("entryno").ToString.Trim)
            Else
                vNo = 1
                ' With no prior entry the first number is "00001", or series followed by "00001".
                getnewEntryNo_Accounts = "00001"
                If series <> "" Then
                    getnewEntryNo_Accounts = series & getnewEntryNo_Accounts
                End If
            End If

        Catch ex As Exception
            ' The function value keeps String.Empty if the failure came before a result was
            ' assigned.
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the next slip number, taken from the highest slip across all vouchers.
    ''' </summary>
    Public Function getnewSlipNo_Accounts(ByRef typ As String, Optional ByVal series As String = "") As String
        Dim strSql As String
        Dim intLimit As Short
        Dim arNos(10) As Short
        Dim intMax As Short
        Dim vNo As Object
        Dim strTem As String
        Dim strType As String
        Dim strNo As String
        getnewSlipNo_Accounts = String.Empty
        Dim cn As New OleDbConnection
        Try

            Dim ds As New DataSet

            cn.ConnectionString = connectionString
            cn.Open()
            ' The slip query does not filter by series. The series is only used to prefix the
            ' default first slip. Sorting by length first, then "desc" as text, keeps a wider
            ' number above a shorter one.
            strSql = "SELECT TOP 1 slip from vouchers where slip<>'' "
            strSql = strSql & " order by len(slip) desc,slip desc"

            Dim da = New OleDbDataAdapter(strSql, cn)
            da.Fill(ds, "vch")
            cn.Close()
            If ds.Tables("vch").Rows.Count > 0 Then
                ' Get_NextAlfaNumericValue receives the full slip text as stored.
                getnewSlipNo_Accounts = Get_NextAlfaNumericValue(ds.Tables("vch").Rows(0).Item("slip").ToString.Trim)
            Else
                vNo = 1
                getnewSlipNo_Accounts = "00001"
                If series <> "" Then
                    getnewSlipNo_Accounts = series & getnewSlipNo_Accounts
                End If
            End If
        Catch ex As Exception
            ' The caller gets String.Empty when the query or the step-on fails.
            MsgBox(ex.ToString)
        Finally
            cn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the next voucher number for a book and type. setting.VoucherNoOnEntryNo sets the
    ''' mode: with "Y" the series filters and orders by entryno, while the vchno of that row is
    ''' stepped on as it stands. Otherwise the series filters vchno; in "N" mode it is also stripped
    ''' before the increment and restored afterwards.
    ''' </summary>
    Public Function getNew_VoucherEntryNo(ByRef bok As String, ByRef typ As String, Optional ByVal series As String = "") As String
        Dim strSql As String
        Dim intLimit As Short
        Dim arNos(10) As Short
        Dim intMax As Short
        Dim vNo As Object
        Dim strTem As String
        Dim strType As String
        Dim strNo As String
        getNew_VoucherEntryNo = String.Empty
        Dim cn As New OleDbConnection
        Try
            Dim ds As New DataSet

            cn.ConnectionString = connectionString
            cn.Open()
            ' Same server-versus-local function choice as the other queries, chosen once and
            ' spliced into both filter forms.
            Dim sub_mid As String = String.Empty
            If DataFrom = "server" Then
                sub_mid = "substring"
            Else
                sub_mid = "mid"
            End If
            strSql = "SELECT TOP 1 vchno from vouchers where [book]=? and [type]=? and ltrim(rtrim(vchno))<>'' "
            If series <> "" Then
                ' In "Y" mode the row with the highest entryno in the series is taken, which need
                ' not carry the highest vchno.
                If setting.VoucherNoOnEntryNo = "Y" Then
                    strSql = strSql & "and " & sub_mid & "(entryno,1," & Len(series) & ")=? order by len(entryno) desc,entryno desc"
                Else
                    strSql = strSql & "and " & sub_mid & "(vchno,1," & Len(series) & ")=? order by len(vchno) desc,vchno desc"
                End If
            Else
                strSql = strSql & " order by len(vchno) desc,vchno desc"
            End If

            Dim da = New OleDbDataAdapter(strSql, cn)
            ' The one-argument If turns Nothing into an empty string so each positional parameter
            ' has a value; order must match the markers: book, type, then series.
            da.SelectCommand.Parameters.AddWithValue("@book", If(bok, ""))
            da.SelectCommand.Parameters.AddWithValue("@type", If(typ, ""))
            If series <> "" Then
                da.SelectCommand.Parameters.AddWithValue("@series", series)
            End If
            da.Fill(ds, "mdis_Table")
            cn.Close()
            If ds.Tables("mdis_Table").Rows.Count > 0 Then
                strType = ds.Tables("mdis_table").Rows(0).Item("vchno").ToString.Trim
                ' Only "N" mode removes the series; any other setting value scans the whole vchno,
                ' so a series prefix stays in the text before the first digit.
                If setting.VoucherNoOnEntryNo = "N" Then
                    strType = Mid(strType, Len(series) + 1, Len(strType) - Len(series))
                End If

                ' Same first-digit search as in getnewEntryNo.
                intLimit = Len(strType)
                arNos(0) = InStr(1, strType, "0")
                arNos(1) = InStr(1, strType, "1")
                arNos(2) = InStr(1, strType, "2")
                arNos(3) = InStr(1, strType, "3")
                arNos(4) = InStr(1, strType, "4")
                arNos(5) = InStr(1, strType, "5")
                arNos(6) = InStr(1, strType, "6")
                arNos(7) = InStr(1, strType, "7")
                arNos(8) = InStr(1, strType, "8")
                arNos(9) = InStr(1, strType, "9")

                For i As Integer = 0 To 9
                    For n As Integer = i To 9
                        If arNos(i) > arNos(n) Then
                            intMax = arNos(i)
                            arNos(i) = arNos(n)
                            arNos(n) = intMax
                        End If
                    Next n
                Next i

                For i As Integer = 0 To 9
                    If arNos(i) > 0 Then
                        arNos(0) = arNos(i)
                        Exit For
                    End If
                Next
                ' An entry with no digit is not routed through an exception here: arNos(0) stays
                ' 0, vNo keeps the text, and no increment takes place.
                If arNos(0) >= 1 Then
                    vNo = Val(Mid$(Trim(strType), arNos(0), intLimit - arNos(0) + 1))
                    intLimit = Len(Mid$(Trim(strType), arNos(0), intLimit - arNos(0) + 1))
                    vNo = Val(vNo) + 1
                Else
                    vNo = strType
                End If

                If arNos(0) > 1 Then
                    getNew_VoucherEntryNo = (Mid$(Trim(strType), 1, arNos(0) - 1)) & Format(Val(vNo), New String("0", intLimit))
                Else
                    getNew_VoucherEntryNo = Format(Val(vNo), New String("0", intLimit))
                End If
                ' The series is restored only in "N" mode, matching where it was stripped.
                If series <> "" And setting.VoucherNoOnEntryNo = "N" Then
                    getNew_VoucherEntryNo = series & getNew_VoucherEntryNo
                End If
            Else
                ' First voucher: "0001" in "Y" mode with no series prefix. Otherwise it is series
                ' followed by "0001" when a series is given, or a book-specific "R-00001",
                ' "P-00001" or "J-00001", and an empty string for any other book.
                If setting.VoucherNoOnEntryNo = "Y" Then
                    vNo = 1
                    getNew_VoucherEntryNo = Format(Val(vNo), "0000")
                Else
                    vNo = 1
                    If series <> "" Then
                        getNew_VoucherEntryNo = Format(Val(vNo), "0000")
                        getNew_VoucherEntryNo = series & getNew_VoucherEntryNo
                    Else
                        getNew_VoucherEntryNo = IIf(bok = "R", "R-" & Format(Val(vNo), New String("0", 5)), IIf(bok = "P", "P-" & Format(Val(vNo), New String("0", 5)), _
                        IIf(bok = "J", "J-" & Format(Val(vNo), New String("0", 5)), "")))
                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Disposes the connection on success and failure alike.
            cn.Dispose()
        End Try
        Return (getNew_VoucherEntryNo)
    End Function

End Module
