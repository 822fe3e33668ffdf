' Builds a class-wise outstanding fees report for students and sends it to print preview, the
' printer, or an export routine, depending on pp. LoadOutStanding reads the classes first. For
' each class it reads the matching students and their pending ledger entries, then works out each
' student's expected fees, amount received and balance due. It appends class header, student,
' optional detail, separator and total rows to the shared table dt. Form-level fields (open, fees,
' rec, totFees, due) hold the per-class totals, and totalRows, totalPage, curPage and curRow are
' set before output for the page handler Print_Ledger_FullPageLedger. All queries share one OleDb
' connection, which the Finally block closes.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WavesControlsLib

Partial Public Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value goes to ReportExport_FullPage, with "email" also sending the file. Any exception is
    ''' shown in a message box and the form is enabled again.
    ''' </summary>
    Sub LoadOutStanding(pp As String)
        Dim con As New OleDbConnection
        Try
            ' These totals are form fields, so they are zeroed here to drop values left over from
            ' an earlier run.
            open = 0
            fees = 0
            rec = 0
            sfees = 0
            due = 0
            totFees = 0
            Dim PD As New PrintDocument()
            Dim xOrd As String = String.Empty
            Dim ree As String = String.Empty
            ' A new table is built on every call. Each row gets a "row" tag naming its kind
            ' (class, main, sub, line or total), and only the columns used by that kind are
            ' filled.
            dt = New DataTable
            dt.Columns.Add("lname")
            dt.Columns.Add("fname")
            dt.Columns.Add("add")
            dt.Columns.Add("city")
            dt.Columns.Add("mobile")
            dt.Columns.Add("fmobile")
            dt.Columns.Add("phone")
            dt.Columns.Add("remark")
            dt.Columns.Add("opening")
            dt.Columns.Add("fees")
            dt.Columns.Add("rec")
            dt.Columns.Add("sfees")
            dt.Columns.Add("due")
            dt.Columns.Add("ddate")
            dt.Columns.Add("vcn")
            dt.Columns.Add("final")
            dt.Columns.Add("balance")
            dt.Columns.Add("duedate")
            dt.Columns.Add("duedays")
            dt.Columns.Add("overdays")
            dt.Columns.Add("comulative")
            dt.Columns.Add("row")
            dt.Columns.Add("sno")
            ' "-  -" is the text of the empty date mask. When the from-date is blank, myFromDate
            ' keeps its earlier value and the voucher lookup uses only the upper date bound. The
            ' to-date is always parsed, so invalid text throws and lands in the Catch.
            If Trim(txtDateFrom.Text) <> "-  -" Then myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            myToDate = Convert.ToDateTime(txtDateTo.Text)

            Dim cmd As OleDbCommand
            Dim cn As OleDbDataAdapter
            con.ConnectionString = connectionString
            con.Open()

            cmd = New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = con
            ' Class id 0 is left out. myClassesCodeList is placed directly into the IN clause, so
            ' it must already be a comma-separated list of ids. Sorting by class name sets the
            ' order of classes in the report.
            cmd.CommandText = "select id,classname from classes where id<>0  "
            If myClassesCodeList IsNot Nothing Then
                If myClassesCodeList.Length > 0 Then cmd.CommandText += " and id in(" & myClassesCodeList & ") "
            End If
            cmd.CommandText += " order by classname "
            cn = New OleDbDataAdapter(cmd)
            Dim rs1 = New DataTable
            cn.Fill(rs1)
            For Each row1 As DataRow In rs1.Rows
                ' The class header row fills only lname, with the class name, and the row tag.
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("lname") = row1("classname")
                    .Item("row") = "class"
                End With
                cmd = New OleDbCommand
                cmd.Connection = con
                ' Each student is joined to its ledger account through l.id = s.sid. xope is the
                ' opening amount and xopt is its Dr/Cr side, both used later for fees and totals.
                ' Students with a blank sid are skipped.
                cmd.CommandText = "select s.*,l.opening AS xope,l.optype as xopt from students as s,ledgername as l where l.id=s.sid and s.sid<>'' "
                ' With "SELECTED" and a non-empty course list, students are chosen by course
                ' membership and the class id condition is not added. In every other case they are
                ' limited to the current class.
                If myCourseCodeList IsNot Nothing And txtCourse.Text = "SELECTED" Then
                    If myCourseCodeList.Length > 0 Then
                        cmd.CommandText += " AND s.sid in (select sid from courses where cid IN(" & myCourseCodeList & ") ) "
                    Else
                        cmd.CommandText += " AND s.classid=" & row1("id") & " "
                    End If
                Else
                    cmd.CommandText += " AND s.classid=" & row1("id") & " "
                End If
                ' The remark filter opens a parenthesis with its first condition and closes it at
                ' the end of this block. The optional second condition sits inside the same
                ' parentheses, so an OR stays grouped, e.g. " AND (S.remark=? OR S.remark=? )".
                If txtRemarkReq.Text <> "NOT REQ." And txtHaveRemark.Text <> "SHOW" Then
                    If txtRemarkReq.Text = "EXACT" Then
                        If txtHaveRemark.Text = "DONT SHOW" Then
                            cmd.CommandText += " AND ( S.remark<>? "
                        Else
                            cmd.CommandText += " AND (S.remark=? "
                        End If
                        ' OleDb binds ? placeholders by position, not by name. The repeated
                        ' "@remark" names therefore do no harm, but the AddWithValue calls must
                        ' follow the order of the ? marks in the text.
                        cmd.Parameters.AddWithValue("@remark", txtRemark.Text)
                    ElseIf txtRemarkReq.Text = "IN START" Then
                        ' The "server" source uses substring and the other source uses mid. Both
                        ' compare the first Len(remark) characters: for "FEE" the text becomes
                        ' substring(s.remark,1,3)=?, with the length written into the SQL and the
                        ' value passed as a parameter.
                        If DataFrom = "server" Then
                            If txtHaveRemark.Text = "DONT SHOW" Then
                                cmd.CommandText += " AND (substring(s.remark,1," & Len(txtRemark.Text) & ")<>? "
                            Else
                                cmd.CommandText += " AND (substring(s.remark,1," & Len(txtRemark.Text) & ")=? "
                            End If
                        Else
                            If txtHaveRemark.Text = "DONT SHOW" Then
                                cmd.CommandText += " AND (mid(s.remark,1," & Len(txtRemark.Text) & ")<>? "
                            Else
                                cmd.CommandText += " AND (mid(s.remark,1," & Len(txtRemark.Text) & ")=? "
                            End If
                        End If
                        cmd.Parameters.AddWithValue("@remark", txtRemark.Text)
                    ElseIf txtRemarkReq.Text = "ANY WHERE" Then
                        If txtHaveRemark.Text = "DONT SHOW" Then
                            cmd.CommandText += " AND (s.remark NOT like ? "
                        Else
                            cmd.CommandText += " AND (s.remark like ? "
                        End If
                        ' The % wildcards go around the value so LIKE matches the text anywhere in
                        ' the remark.
                        cmd.Parameters.AddWithValue("@remark", "%" & txtRemark.Text & "%")
                    End If
                    If txtRemark2.Text.Trim.Length > 0 Then
                        ' Only "OR" (trimmed, case-insensitive) joins with OR; any other text,
                        ' blank included, joins with AND.
                        Dim remarkCond As String = If(String.Equals(txtRemarkCond.Text.Trim(), "OR", StringComparison.OrdinalIgnoreCase), "OR", "AND")
                        If txtRemarkReq.Text = "EXACT" Then
                            If txtHaveRemark.Text = "DONT SHOW" Then
                                cmd.CommandText += " " & remarkCond & " S.remark<>? "
                            Else
                                cmd.CommandText += " " & remarkCond & " S.remark=? "
                            End If
                            cmd.Parameters.AddWithValue("@remark", txtRemark2.Text)
                        ElseIf txtRemarkReq.Text = "IN START" Then
                            If DataFrom = "server" Then
                                If txtHaveRemark.Text = "DONT SHOW" Then
                                    cmd.CommandText += " " & remarkCond & " substring(s.remark,1," & Len(txtRemark2.Text) & ")<>? "
                                Else
                                    cmd.CommandText += " " & remarkCond & " substring(s.remark,1," & Len(txtRemark2.Text) & ")=? "
                                End If
                            Else
                                If txtHaveRemark.Text = "DONT SHOW" Then
                                    cmd.CommandText += " " & remarkCond & " mid(s.remark,1," & Len(txtRemark2.Text) & ")<>? "
                                Else
                                    cmd.CommandText += " " & remarkCond & " mid(s.remark,1," & Len(txtRemark2.Text) & ")=? "
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@remark", txtRemark2.Text)
                        ElseIf txtRemarkReq.Text = "ANY WHERE" Then
                            If txtHaveRemark.Text = "DONT SHOW" Then
                                cmd.CommandText += " " & remarkCond & " s.remark NOT like ? "
                            Else
                                cmd.CommandText += " " & remarkCond & " s.remark like ? "
                            End If
                            cmd.Parameters.AddWithValue("@remark", "%" & txtRemark2.Text & "%")
                        End If
                    End If
                    ' This closes the parenthesis opened by the first remark condition.
                    cmd.CommandText += " )"
                End If
                cmd.CommandText += " order by s.sname"

                Dim rs2 = New DataTable
                cn = New OleDbDataAdapter(cmd)
                cn.Fill(rs2)
                ' Pending entries are read when the class has students, or when the course choice
                ' is "ALL" even with none. In that case the class still gets a separator and a
                ' zero total row.
                If rs2.Rows.Count > 0 Or txtCourse.Text = "ALL" Then
                    Dim ss As String = String.Empty
                    For Each row2 As DataRow In rs2.Rows
                        ' This builds a quoted id list such as 'S1','S2', and the next line
                        ' removes the trailing comma.
                        ss += "'" & row2("sid") & "',"
                    Next
                    If ss.Length > 0 Then ss = Mid(ss, 1, Len(ss) - 1)
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    ' Entries of type 'O' are kept only when final is positive; every other type
                    ' is kept. When ss is empty no ord filter is added, but with no students the
                    ' rows are never looked up.
                    cmd.CommandText = "select P.* from pendings as P WHERE ((p.invType='O' AND p.final>0) or p.invType<>'O') "

                    If ss.Length > 0 Then cmd.CommandText += "  and P.ord IN (" & ss & ") "
                    ' Sorting by year, month and day and then by voucher number puts the detail
                    ' rows in date order.
                    cmd.CommandText += " ORDER BY year(P.ddate),month(P.ddate),day(P.ddate),VCN"
                    Dim rs3 = New DataTable
                    cn = New OleDbDataAdapter(cmd)
                    cn.Fill(rs3)

                    Dim po As String = String.Empty
                    ' cnt is declared inside each class's block, so serial numbers restart at 1
                    ' for every class.
                    Dim cnt As Double = 0

                    For Each r2 As DataRow In rs2.Rows
                        Dim yFeesCount As Boolean = False
                        ' The receipt-amount test runs only when txtAmountRec is positive;
                        ' otherwise yFeesCount stays False.
                        If Val(txtAmountRec.Text) > 0 Then
                            cmd = New OleDbCommand
                            cmd.Connection = con
                            ' This fetches the latest receipt voucher (book 'R') for the student
                            ' within the date range. The credit of the returned rows is summed and
                            ' compared with the entered amount using >= or <=. Any other sign text
                            ' leaves yFeesCount False.
                            cmd.CommandText = "select top 1 * from VOUCHERS WHERE pcode=? and book='R' "
                            cmd.Parameters.AddWithValue("@code", r2("sid"))
                            If Trim(txtDateFrom.Text) = "-  -" Then
                                cmd.CommandText += " and e_Date<=? "
                                cmd.Parameters.AddWithValue("@td", myToDate)
                            Else
                                cmd.CommandText += " and e_Date>=? AND e_Date<=? "
                                cmd.Parameters.AddWithValue("@fd", myFromDate)
                                cmd.Parameters.AddWithValue("@td", myToDate)
                            End If
                            cmd.CommandText += " order by e_date desc"
                            Dim rs11 = New DataTable
                            cn = New OleDbDataAdapter(cmd)
                            cn.Fill(rs11)
                            If rs11.Rows.Count > 0 Then
                                Dim LastRecPaid As Double = 0
                                For Each r11 As DataRow In rs11.Rows
                                    LastRecPaid += r11("credit")
                                Next
                                If txtSignRec.Text = ">=" Then
                                    If LastRecPaid >= Val(txtAmountRec.Text) Then
                                        yFeesCount = True
                                    End If
                                ElseIf txtSignRec.Text = "<=" Then
                                    If LastRecPaid <= Val(txtAmountRec.Text) Then
                                        yFeesCount = True
                                    End If
                                End If
                            End If
                        End If
                        ' VB And binds tighter than Or, so a student is listed when (no match and
                        ' DONT SHOW) or (match and ONLY) or SHOW. With the receipt test off, DONT
                        ' SHOW lists everyone and ONLY lists no one.
                        If yFeesCount = False And txtHaveRec.Text = "DONT SHOW" Or yFeesCount = True And txtHaveRec.Text = "ONLY" Or txtHaveRec.Text = "SHOW" Then
                            Dim xRec As Double = 0
                            ' xRec adds up the settled part of each pending entry. A negative
                            ' balance counts the whole |final|; otherwise |final| minus balance is
                            ' counted. For example, final 1000 with balance 400 gives 600, and
                            ' final 500 with balance -20 gives 500, for a total of 1100.
                            For Each r As DataRow In rs3.Select("ord='" & r2("sid") & "'")
                                If r("balance") < 0 Then
                                    xRec += Val(Math.Abs(r("final")))
                                Else
                                    xRec += Val(Math.Abs(r("final")) - r("balance"))
                                End If
                            Next
                            Dim xFees As Double = 0
                            ' With "YES", expected fees are fees divided by txtFeesDev (when above
                            ' 1) plus the extra amount; otherwise only the extra amount is used.
                            ' Fees 12000, divider 4 and extra 500 give 3500.
                            If txtFeesCalculation.Text = "YES" Then
                                If Val(txtFeesDev.Text) > 1 Then
                                    xFees = r2("fees") / Val(txtFeesDev.Text) + Val(txtAmountExtra.Text)
                                Else
                                    xFees = r2("fees") + Val(txtAmountExtra.Text)
                                End If
                            Else
                                xFees = Val(txtAmountExtra.Text)
                            End If
                            Dim yOk As Boolean = False
                            ' A Dr opening is added and any other side is subtracted, so an
                            ' opening of 200 Dr turns 3500 into 3700.
                            If r2("xopt") = "Dr" Then
                                xFees += Val(r2("xope"))
                            Else
                                xFees -= Val(r2("xope"))
                            End If
                            ' The due amount xFees - |xRec| is tested against txtAmountDue with
                            ' the chosen sign. "ALL" always passes, and unknown sign text hides
                            ' the student. For example, 3700 - 1100 = 2600 passes ">=" 2000.
                            If txtSignDue.Text = "ALL" Then
                                yOk = True
                            ElseIf txtSignDue.Text = ">=" Then
                                If xFees - Math.Abs(xRec) >= Val(txtAmountDue.Text) Then yOk = True
                            ElseIf txtSignDue.Text = "<=" Then
                                If xFees - Math.Abs(xRec) <= Val(txtAmountDue.Text) Then yOk = True
                            ElseIf txtSignDue.Text = "=" Then
                                If xFees - Math.Abs(xRec) = Val(txtAmountDue.Text) Then yOk = True
                            ElseIf txtSignDue.Text = "<" Then
                                If xFees - Math.Abs(xRec) < Val(txtAmountDue.Text) Then yOk = True
                            ElseIf txtSignDue.Text = ">" Then
                                If xFees - Math.Abs(xRec) > Val(txtAmountDue.Text) Then yOk = True
                            ElseIf txtSignDue.Text = "<>" Then
                                If xFees - Math.Abs(xRec) <> Val(txtAmountDue.Text) Then yOk = True
                            End If
                            If yOk Then
                                dt.Rows.Add()
                                With dt.Rows(dt.Rows.Count - 1)
                                    cnt += 1
                                    .Item("sno") = cnt
                                    .Item("lname") = r2("sname")
                                    .Item("fname") = r2("fname")
                                    .Item("add") = r2("padd")
                                    .Item("city") = r2("city")
                                    .Item("mobile") = r2("mobile") & String.Empty
                                    .Item("fmobile") = r2("fmobile") & String.Empty
                                    .Item("phone") = r2("phone") & String.Empty
                                    .Item("remark") = r2("remark")
                                    ' The opening is stored signed, positive for Dr and negative
                                    ' otherwise, matching how it was applied to xFees.
                                    If r2("xopt") = "Dr" Then
                                        .Item("opening") = r2("xope")
                                    Else
                                        .Item("opening") = r2("xope") * -1
                                    End If
                                    .Item("fees") = r2("fees")
                                    .Item("rec") = Math.Abs(xRec)
                                    .Item("sfees") = xFees
                                    ' The row keeps the unrounded due, but the class total adds
                                    ' the due rounded to a whole number. Dues of 2600.4 and 100.4
                                    ' therefore show a total of 2700, not 2700.8.
                                    .Item("due") = xFees - Math.Abs(xRec)
                                    .Item("row") = "main"
                                    If r2("xopt") = "Dr" Then
                                        open += Val(r2("xope"))
                                    Else
                                        open -= Val(r2("xope"))
                                    End If
                                    fees += Val(r2("fees"))
                                    rec += Math.Abs(xRec)
                                    totFees += xFees
                                    due += Val(Math.Round(xFees - Math.Abs(xRec), 0))
                                End With
                                ' In "DETAILED" mode each pending entry used for xRec gets its own
                                ' "sub" row under the student, in the date order set by the
                                ' pendings query.
                                If txtReportType.Text = "DETAILED" Then
                                    For Each r4 As DataRow In rs3.Select("ord='" & r2("sid") & "'")
                                        dt.Rows.Add()
                                        With dt.Rows(dt.Rows.Count - 1)
                                            .Item("ddate") = r4("ddate")
                                            .Item("vcn") = r4("vcn")
                                            .Item("final") = r4("final")
                                            .Item("balance") = r4("balance")
                                            .Item("duedate") = r4("duedate")
                                            .Item("duedays") = r4("duedays")
                                            .Item("row") = "sub"
                                        End With
                                    Next
                                End If
                            End If
                        End If
                    Next
                    ' After the students come a "line" separator row and a "total" row with this
                    ' class's totals. The totals are then zeroed so the next class starts fresh.
                    dt.Rows.Add()
                    dt.Rows(dt.Rows.Count - 1).Item("row") = "line"
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("opening") = open
                        .Item("fees") = fees
                        .Item("rec") = rec
                        .Item("sfees") = totFees
                        .Item("due") = due
                        .Item("row") = "total"
                    End With
                    open = 0
                    fees = 0
                    rec = 0
                    due = 0
                    totFees = 0

                End If
            Next
            con.Close()

            ' The page count is first the ceiling of rows / 28. One extra row is then added for
            ' each page after the first and the ceiling is taken again: 56 rows give 2 pages, then
            ' 57 rows, then 3 pages.
            rowPerPage = 28
            If pp = "view" Or pp = "print" Then
                ' The print handler is attached only for "view" and "print", the only modes that
                ' output through PD.
                AddHandler PD.PrintPage, AddressOf Print_Ledger_FullPageLedger
            End If
            totalRows = dt.Rows.Count '<====== total records here
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage += 1
            totalRows += totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then
                totalPage += 1
            End If
            ' The paging cursor starts at the first page and row, and the totals are zeroed again
            ' now that the rows are built.
            curPage = 1
            curRow = 0
            open = 0
            fees = 0
            rec = 0
            sfees = 0
            due = 0
            totFees = 0

            If dt.Rows.Count > 0 Then
                PD.DefaultPageSettings.Landscape = True
                ' Preview disables this form and passes the page count, the document, the calling
                ' form and the control to focus to PrintPriviewForm.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = PD
                ElseIf pp = "print" Then
                    PD.Print()
                Else
                    ' Every other pp value goes to ReportExport_FullPage. For "email", mail is
                    ' sent only when ExcelFilename is set; otherwise the form is enabled again.
                    ReportExport_FullPage(pp)
                    If pp = "email" Then
                        If ExcelFilename <> "" Then
                            Email_send()
                        Else
                            Me.Enabled = True
                        End If
                    End If
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
            End If
        Catch ex As Exception
            ' The full exception text is shown, including the stack trace.
            MsgBox(ex.ToString)
            Me.Enabled = True
        Finally
            ' The connection is closed here even after an error. Closing an OleDbConnection that
            ' is already closed does not throw.
            con.Close()
        End Try
    End Sub
End Class
