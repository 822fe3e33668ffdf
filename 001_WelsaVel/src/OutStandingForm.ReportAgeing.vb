' Builds an ageing-analysis table with one summary row per party from a filtered copy of myDt, and
' spreads each party's balances across five day bands measured back from the date-to box. It can
' also add an address row and a last-receipt row under each party. It then works out page counts
' from rowPerPage and shows, prints or exports the result. The table, page counters and carried
' totals are kept in shared members, and Print_AgeingAnalysis is hooked to the print document's
' PrintPage event.
Imports System.Drawing.Printing
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "VIEW", "PRINT" or "EXCEL"; with any other value the table is still
    ''' built but not shown.
    ''' </summary>
    Sub Report_Ageing(ByVal pp As String)
        dt = New DataTable
        dt.Columns.Add("lname") : dt.Columns.Add("add") : dt.Columns.Add("city")
        dt.Columns.Add("phone") : dt.Columns.Add("ddate") : dt.Columns.Add("vcn")
        dt.Columns.Add("final") : dt.Columns.Add("balance") : dt.Columns.Add("duedate")
        dt.Columns.Add("duedays") : dt.Columns.Add("overdays") : dt.Columns.Add("comulative")
        dt.Columns.Add("remark")
        ' The "row" column marks each row's kind: "sub" for a party summary, "add" for an address
        ' line, "rec" for a last receipt.
        dt.Columns.Add("row") : dt.Columns.Add("sno")
        dt.Columns.Add("day1") : dt.Columns.Add("day2") : dt.Columns.Add("day3")
        dt.Columns.Add("day4") : dt.Columns.Add("day5")
        dt.Columns.Add("area") : dt.Columns.Add("route")
        Dim PD As New Printing.PrintDocument, ic As Integer

        Dim reportType As String = String.Empty
        rowPerPage = 48 : Dim ppd As String = String.Empty

        ' In station order parties are grouped by city before name.
        If ord = "station" Then
            reportType = " city,lname,ddate,VCN"
        Else
            reportType = " lname,ddate,VCN"
        End If

        ' Works on a copy so that setting xxxTemp to "YES" below leaves myDt unchanged.
        Dim dtx As New DataTable : dtx = myDt.Copy

        Dim row2() As DataRow = dtx.Select(SqlFilter, reportType)

        For Each row In row2
            ' xxxTemp "NO" marks a row whose party has not been summed yet.
            Dim newParty As Boolean = (row("xxxTemp") = "NO")
            If newParty Then
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("lname") = row("lname")
                    .Item("add") = row("add")
                    .Item("city") = row("city")
                    ' The four numbers are joined with double spaces, trimmed, and each double
                    ' space becomes ", ", so "a", "b", "c", "d" give "a, b, c, d".
                    .Item("phone") = Replace(Trim(row("mobile") & "  " & row("office") & "  " & row("phone1") & "  " & row("phone")), "  ", ", ")
                    .Item("row") = "sub"
                    .Item("area") = row("areaName") & String.Empty
                    .Item("route") = row("routName") & String.Empty
                End With
            End If

            ' Fetches every unprocessed row with the same ord, the current row included, and sums
            ' them into the last row of dt.
            Dim row3() As DataRow = dtx.Select("xxxTemp='NO' and ord='" & row("ord") & "'", reportType)
            For Each dr In row3
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("balance") = Val(.Item("balance") & String.Empty) + dr("balance")
                    ' Days overdue is counted from the due date to the date-to box. With day1=30
                    ' and day2=60, a bill 45 days old lands in day2, and one not yet due lands in
                    ' day1. An empty band box counts as 0.
                    If DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay1.Text) Then
                        .Item("day1") = Val(.Item("day1") & String.Empty) + dr("balance")
                    ElseIf DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay1.Text) And DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay2.Text) Then
                        .Item("day2") = Val(.Item("day2") & String.Empty) + dr("balance")
                    ElseIf DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay2.Text) And DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay3.Text) Then
                        .Item("day3") = Val(.Item("day3") & String.Empty) + dr("balance")
                    ElseIf DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay3.Text) And DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay4.Text) Then
                        .Item("day4") = Val(.Item("day4") & String.Empty) + dr("balance")
                    ElseIf DateDiff(DateInterval.Day, dr("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay4.Text) Then
                        .Item("day5") = Val(.Item("day5") & String.Empty) + dr("balance")
                    End If
                End With
                ' Flagging the row stops later loop passes over the same ord from adding a second
                ' party row.
                dr("xxxTemp") = "YES"
            Next
            If newParty Then
                If txtAddress.Text = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        ' The address line reuses the lname and add columns to hold the two
                        ' address fields.
                        .Item("lname") = row("add")
                        .Item("add") = row("add1")
                        .Item("city") = row("city")
                        .Item("phone") = Replace(Trim(row("mobile") & "  " & row("office") & "  " & row("phone1") & "  " & row("phone")), "  ", ", ")
                        .Item("row") = "add"
                    End With
                End If
                If txtLastRec.Text = "YES" Then
                    Dim dtx1 As New DataTable
                    dtx1 = LastReceipt_Get(row("id"), row("ordno"))
                    If dtx1.Rows.Count > 0 Then
                        ' Only the first row returned is used.
                        Dim row1 As DataRow = dtx1.Rows(0)
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("ddate") = row1("e_date")
                            .Item("vcn") = Mid(row1("vchno") & " " & row1("remark"), 1, 20)
                            ' For an ordno starting with "C6" the credit is shown as a receipt;
                            ' otherwise the debit is shown as a payment.
                            If Mid(row("ordno"), 1, 2) = "C6" Then
                                .Item("city") = "Rcpt"
                                .Item("final") = row1("credit")
                                .Item("balance") = row1("credit")
                            Else
                                .Item("city") = "Pymt"
                                .Item("final") = row1("debit")
                                .Item("balance") = row1("debit")
                            End If
                            .Item("comulative") = 0
                            .Item("duedate") = row1("e_date")
                            ' The age of the receipt is counted up to today, not up to the date-to
                            ' box.
                            .Item("duedays") = DateDiff(DateInterval.Day, row1("e_date"), Today.Date)
                            .Item("row") = "rec"
                        End With
                    End If
                End If
            End If
        Next

        If pp = "VIEW" Or pp = "PRINT" Then  'view or print report
            AddHandler PD.PrintPage, AddressOf Print_AgeingAnalysis
        End If

        totalRows = dt.Rows.Count
        ' One extra row is allowed for each page break, then the page count is worked out again.
        ' Example: 96 rows at 48 per page gives 2 pages, so 97 rows, which gives 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1

        ' The page counter, row pointer and carried totals are reset before printing starts.
        curPage = 1 : curRow = 0 : carrDebit = 0 : carrCredit = 0 : carrBalance = 0

        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' This form stays disabled while the preview is open.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "PRINT" Then
                PD.Print()
            ElseIf pp = "EXCEL" Then
                ReportExport_Ageing(pp)
            End If
        Else
            MsgBox("No record found")
            Exit Sub
        End If
    End Sub

End Class
