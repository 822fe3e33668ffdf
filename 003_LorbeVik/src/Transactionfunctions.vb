' Produces the next document number for a transaction type from the last VCN or CHALLAN value
' stored in mdis, optionally restricted to a series prefix. It can also record the numeric part of
' that number in the slipno row with srno=1. getnewbillno_Old takes the number apart and rebuilds
' it inline, and retries until it has a non-empty result. getnewbillno does the lookup, the
' next-number step and a voucher/svoucher counter increment inside one transaction, and returns
' the counters by reference. Both read the module-level connectionString and stp_InvoiceNoBases.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Module Transactionfunctions

    ''' <summary>
    ''' Public module-level state shared by every caller of the module; neither function in this
    ''' file reads or writes these fields.
    ''' </summary>
    Public stsearch As Boolean
    Public shortcode As String
    Public salescode As String
    Public salesname As String
    Public shortname, taxname As String

    ''' <summary>
    ''' Finds the highest stored number, keeps its non-digit prefix, adds one to the trailing digit
    ''' run and keeps that run's zero-padded width. With no stored number it falls back to a fixed
    ''' default for the type. The typ, challan and sv arguments are only read.
    ''' </summary>
    Public Function getnewbillno_Old(ByRef typ As String, ByRef challan As Boolean, ByRef sv As String, Optional ByVal series As String = "") As String
        Dim vcno As String
        Dim tt As String
        Dim nme, desig As String
        Dim ll As Short
        Dim nxt, ptt() As Short
        Dim inv, ve As Object
        Dim minpos As Short
        Dim slip_no As String

        ReDim ptt(0 To 10)

        slip_no = String.Empty

        ' The whole attempt repeats while slip_no is still empty, including after an exception
        ' that was reported by MsgBox.
        Do
            Try
                Dim [myClass] As New OleDbConnection
                [myClass].ConnectionString = connectionString
                [myClass].Open()
                Dim MyTrans As OleDb.OleDbTransaction
                MyTrans = [myClass].BeginTransaction(IsolationLevel.ReadCommitted)

                Dim myCommand As New OleDbCommand

                myCommand.Transaction = MyTrans
                myCommand.Connection = [myClass]
                If challan = True Then
                    ' Sorting by length descending, then by text descending, gives the largest
                    ' number among same-prefix values: "CH-100000" sorts above "CH-99999" by
                    ' length, and "CH-00010" sorts above "CH-00009" by text.
                    myCommand.CommandText = "SELECT TOP 1 CHALLAN from mdis where ltrim(rtrim([type]))=? " & "and ltrim(rtrim(challan))<>'' "
                    myCommand.Parameters.AddWithValue("@typ", Trim(typ))
                    If series <> "" Then
                        ' The series length is written into the SQL as a literal, and the series
                        ' text is bound to the "?" that follows it.
                        myCommand.CommandText = myCommand.CommandText & "and left(challan," & Len(series) & ")=? order by len(challan) desc,challan desc"
                        myCommand.Parameters.AddWithValue("@series", series)
                    Else
                        myCommand.CommandText = myCommand.CommandText & " order by len(challan) desc,challan desc"
                    End If
                Else
                    myCommand.CommandText = "SELECT TOP 1 VCN from mdis where [type]=? " & "and vcn<>'' "
                    myCommand.Parameters.AddWithValue("@typ", Trim(typ))
                    ' When invoice numbering is date-based, only sales entries of today's date are
                    ' considered, so numbering restarts when a day has no sales yet.
                    If stp_InvoiceNoBases = "D" And typ = "S" Then
                        myCommand.CommandText = myCommand.CommandText & " and date=? "
                        myCommand.Parameters.AddWithValue("@dt", Today.Date)
                    End If
                    If series <> "" Then
                        myCommand.CommandText = myCommand.CommandText & "and left(vcn," & Len(series) & ")=? order by len(vcn) desc,vcn desc"
                        myCommand.Parameters.AddWithValue("@series", series)
                    Else
                        myCommand.CommandText = myCommand.CommandText & " order by len(vcn) desc,vcn desc"
                    End If
                End If

                Dim da As New OleDbDataAdapter(myCommand)
                Dim dt As New DataSet
                da.Fill(dt, "mdis_Table")

                If dt.Tables("mdis_Table").Rows.Count > 0 Then
                    If challan = True Then
                        vcno = dt.Tables("mdis_table").Rows(0).Item("challan").ToString.Trim
                        ' Strips the series prefix, which the query guaranteed, so that only the
                        ' rest is scanned for digits.
                        vcno = Mid(vcno, Len(series) + 1, Len(vcno) - Len(series))
                        ll = Len(vcno)
                    Else
                        vcno = dt.Tables("mdis_table").Rows(0).Item("vcn").ToString.Trim
                        vcno = Mid(vcno, Len(series) + 1, Len(vcno) - Len(series))
                        ll = Len(vcno)
                    End If
                    ptt(0) = 1

                    ' Scans from the right for the first non-digit; ptt(0) becomes the position
                    ' just after it, or stays 1 when the whole value is digits.
                    For kk = ll To 1 Step -1
                        If Mid(vcno, kk, 1) <> "0" And Mid(vcno, kk, 1) <> "1" And Mid(vcno, kk, 1) <> "2" And Mid(vcno, kk, 1) <> "3" And Mid(vcno, kk, 1) <> "4" And Mid(vcno, kk, 1) <> "5" And Mid(vcno, kk, 1) <> "6" And Mid(vcno, kk, 1) <> "7" And Mid(vcno, kk, 1) <> "8" And Mid(vcno, kk, 1) <> "9" Then
                            ptt(0) = kk + 1
                            Exit For
                        End If
                    Next

                    Try
                        ' For vcno "CN-00042", the '-' at position 3 gives ptt(0)=4, so the digit
                        ' run is "00042", inv=42 and ll=5.
                        inv = Val(Mid(Trim(vcno), ptt(0), ll - ptt(0) + 1))
                        ll = Len(Mid(Trim(vcno), ptt(0), ll - ptt(0) + 1))
                    Catch ex As Exception
                        inv = 0
                        ll = 1
                        ptt(0) = Len(vcno)
                    End Try

                    inv = Val(inv) + 1


                    If ptt(0) > 1 Then

                        ' The prefix is kept and the incremented number is padded to the old
                        ' width: "CN-" & Format(43,"00000") gives "CN-00043". At 99999 the width
                        ' grows to "100000".
                        slip_no = Mid(Trim(vcno), 1, ptt(0) - 1) & Format(Val(inv), New String("0", ll))
                    Else
                        slip_no = Format(Val(inv), New String("0", ll))
                    End If
                    If series <> "" Then
                        slip_no = series & slip_no
                    End If
                Else
                    inv = 1
                    Dim typee As String = Trim(typ)
                    If challan = True Then
                        ' Default first numbers when the type has no stored challan, e.g. type "R"
                        ' gives "CH-CN-0001". The comparisons are case-sensitive, so "v" and "V"
                        ' get different prefixes.
                        slip_no = IIf(typee = "S", "CH-" & Format(Val(inv), New String("0", 5)), IIf(typee = "P", "CH-" & Format(Val(inv), New String("0", 5)), IIf(typee = "R", "CH-CN-" & Format(Val(inv), New String("0", 4)), IIf(typee = "B", "CH-DN-" & Format(Val(inv), New String("0", 4)), IIf(typee = "W", "CH-CW-" & Format(Val(inv), New String("0", 4)), IIf(typee = "Q", "CH-DW-" & Format(Val(inv), New String("0", 4)), IIf(typee = "O", "CH-RI-" & Format(Val(inv), New String("0", 4)), IIf(typee = "C", "CH-" & Format(Val(inv), New String("0", 5)), IIf(typee = "L", "L-" & Format(Val(inv), New String("0", 5)), IIf(typee = "D", "AD-" & Format(Val(inv), New String("0", 5)), IIf(typee = "v", "QT-" & Format(Val(inv), New String("0", 5)), IIf(typee = "V", "SO-" & Format(Val(inv), New String("0", 5)), IIf(typee = "X", "PO-" & Format(Val(inv), New String("0", 5)), "")))))))))))))
                    Else
                        Dim typee2 As String = Trim(typ)
                        ' Default first invoice numbers; any type not listed falls back to six
                        ' digits, "000001".
                        slip_no = IIf(typee2 = "S", Format(Val(inv), New String("0", 6)), IIf(typee2 = "P", "", IIf(typee2 = "R", "CN-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "B", "DN-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "W", "CW-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "Q", "DW-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "O", "RI-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "C", "RR-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "L", "L-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "D", "AD-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "v", "QT-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "V", "SO-" & Format(Val(inv), New String("0", 5)), IIf(typee2 = "X", "PO-" & Format(Val(inv), New String("0", 5)), Format(Val(inv), New String("0", 6)))))))))))))))
                    End If
                    If series <> "" Then
                        slip_no = series & slip_no
                    End If
                End If

                If sv = "yes" Then
                    If challan = False Then
                        ' Only the bare number is stored, without prefix or padding, e.g. "43" for
                        ' "CN-00043".
                        tt = "UPDATE slipno SET invoice = " & "'" & Trim(inv) & "'" & " where srno=1"
                        myCommand = New OleDbCommand(tt, [myClass], MyTrans)
                        myCommand.ExecuteNonQuery()
                    ElseIf challan = True Then
                        tt = "UPDATE slipno  SET term1 = " & "'" & Trim(inv) & "'" & " where srno=1"
                        myCommand = New OleDbCommand(tt, [myClass], MyTrans)
                        myCommand.ExecuteNonQuery()
                    End If

                End If
                ' The counter update and the read are committed together; the connection is then
                ' closed.
                MyTrans.Commit()
                [myClass].Close()

            Catch ex As Exception
                ' After the message, the Loop Until condition decides whether to try again.
                MsgBox(ex.ToString)
            End Try
        Loop Until slip_no.Length <> 0

        Return (slip_no) 'slip_no
    End Function
    ''' <summary>
    ''' Single-transaction form. retVoucher and retSVoucher receive the slipno counters as they were
    ''' before this call incremented them. The function returns "" after rolling back if any step
    ''' fails.
    ''' </summary>
    Public Function getnewbillno(typ As String, challan As Boolean, sv As String, series As String, ByRef retVoucher As Integer, ByRef retSVoucher As Integer) As String
        Dim slip_no As String = String.Empty

        Using con As New OleDbConnection(connectionString)
            con.Open()
            Using trn As OleDbTransaction = con.BeginTransaction(IsolationLevel.ReadCommitted)
                Try
                    Dim cmd As New OleDbCommand()
                    cmd.Connection = con
                    cmd.Transaction = trn

                    ' 1. Get bill number from mdis (no update here)
                    Dim col As String = IIf(challan, "CHALLAN", "VCN")
                    ' Trailing blanks in type and column are trimmed for both challan and invoice
                    ' lookups; the ORDER BY added below picks the largest value as in the old
                    ' version.
                    Dim sql As String = "SELECT TOP 1 " & col & " FROM mdis WHERE ltrim(rtrim([type]))=? AND ltrim(rtrim(" & col & "))<>'' "
                    If Not challan AndAlso stp_InvoiceNoBases = "D" AndAlso typ = "S" Then
                        sql &= " AND date=? "
                    End If
                    If series <> "" Then
                        sql &= " AND left(" & col & ", " & Len(series) & ")=? "
                    End If
                    sql &= " ORDER BY len(" & col & ") DESC, " & col & " DESC"
                    cmd.CommandText = sql
                    ' OleDb binds "?" placeholders by position, not name, so parameters are added
                    ' in the order the placeholders appear: type, then date, then series.
                    cmd.Parameters.AddWithValue("@p1", Trim(typ))
                    If Not challan AndAlso stp_InvoiceNoBases = "D" AndAlso typ = "S" Then
                        cmd.Parameters.AddWithValue("@dt", Today.Date)
                    End If
                    If series <> "" Then
                        cmd.Parameters.AddWithValue("@series", series)
                    End If
                    ' ExecuteScalar returns the first column of the first row, or Nothing when no
                    ' row matched.
                    Dim lastBill As Object = cmd.ExecuteScalar()
                    Dim lastBillStr As String = If(lastBill Is Nothing, "", lastBill.ToString())

                    ' 2. Generate next bill number
                    If lastBillStr <> "" Then
                        ' The full stored value, series prefix included, is handed on to produce
                        ' its successor.
                        slip_no = Get_NextAlfaNumericValue(lastBillStr)
                    Else
                        slip_no = GenerateDefaultBillNo(typ, challan, series, 1)
                    End If

                    ' 3. Get and increment voucher/svoucher in slipno
                    cmd.Parameters.Clear()
                    ' Parameters are cleared because the reused command now has no placeholders.
                    cmd.CommandText = "SELECT voucher, svoucher FROM slipno WHERE srno=1"
                    Using rdr As OleDbDataReader = cmd.ExecuteReader()
                        If rdr.Read() Then
                            ' A NULL counter gives "" from ToString, so CInt throws and the whole
                            ' transaction is rolled back.
                            retVoucher = CInt(rdr("voucher").ToString()) ' Store for return
                            retSVoucher = CInt(rdr("svoucher").ToString())
                        Else
                            retVoucher = 1
                            retSVoucher = 1
                        End If
                    End Using

                    Dim updSql As String = "UPDATE slipno SET "
                    ' If voucher was 57, the caller gets 57 and the row stores 58. When no srno=1
                    ' row exists, this UPDATE matches nothing and the counters stay unset.
                    updSql &= "voucher = " & (Val(retVoucher) + 1) & ", "
                    updSql &= "svoucher = " & (Val(retSVoucher) + 1)

                    If sv = "yes" Then
                        ' Takes the trailing digit run with its zeros kept, e.g. "00043" from
                        ' "CN-00043"; a number without trailing digits stores "1".
                        Dim invNumber As String = Regex.Match(slip_no, "\d+$").Value
                        If String.IsNullOrEmpty(invNumber) Then invNumber = "1"
                        Dim slipCol As String = IIf(challan, "term1", "invoice")
                        updSql &= ", " & slipCol & " = '" & invNumber & "'"
                    End If

                    updSql &= " WHERE srno=1"
                    cmd.CommandText = updSql
                    cmd.ExecuteNonQuery()

                    ' The bill number read and both counter increments become visible together.
                    trn.Commit()
                    Return slip_no

                Catch ex As Exception
                    ' A failure during rollback is ignored so that the original error is still
                    ' reported.
                    Try
                        trn.Rollback()
                    Catch ex2 As Exception
                    End Try
                    MsgBox("Error generating bill/voucher: " & ex.Message)
                    Return ""
                End Try
            End Using
        End Using
    End Function

End Module
