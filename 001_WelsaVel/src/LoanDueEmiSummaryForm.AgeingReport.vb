' Builds a party-wise ageing report of outstanding balances, then previews, prints or exports it
' depending on the argument. Report_Ageing sorts a copy of the form's table myDt and gives each
' party one summary row in dt, with its balance split into five day buckets measured back from
' txtDateTo. Each summary row can be followed by an address row and a last-receipt row. A page
' count is worked out from rowPerPage, and dt then goes either to Print_AgeingAnalysis through a
' PrintDocument or to ReportExport_Ageing.
Imports System.Data.SqlClient

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "VIEW" opens the preview form, "PRINT" prints directly and "EXCEL"
    ''' calls ReportExport_Ageing; any other value only builds dt.
    ''' </summary>
    Sub Report_Ageing(ByVal pp As String)
        ' Columns are added without a type, so every cell is stored as a string, which is why sums
        ' below go through Val.
        dt = New DataTable
        dt.Columns.Add("lname")
        dt.Columns.Add("add")
        dt.Columns.Add("city")
        dt.Columns.Add("phone")
        dt.Columns.Add("ddate")

        dt.Columns.Add("vcn")
        dt.Columns.Add("final")
        dt.Columns.Add("balance")
        dt.Columns.Add("duedate")
        dt.Columns.Add("duedays")
        dt.Columns.Add("overdays")

        dt.Columns.Add("comulative")
        dt.Columns.Add("remark")
        dt.Columns.Add("row")
        dt.Columns.Add("sno")
        dt.Columns.Add("day1")
        dt.Columns.Add("day2")
        dt.Columns.Add("day3")
        dt.Columns.Add("day4")
        dt.Columns.Add("day5")
        dt.Columns.Add("area")
        dt.Columns.Add("route")

        Dim printdoc1 As New System.Drawing.Printing.PrintDocument
        Dim Test As String = String.Empty
        rowPerPage = 48

        Dim BTNo As String = String.Empty
        ' Sorting by city first keeps a station's parties together; otherwise parties are sorted
        ' by name, then date and voucher.
        If ord = "station" Then
            Test = " city,lname,ddate,VCN"
        Else
            Test = " lname,ddate,VCN"
        End If

        Dim myDt1 As New DataTable
        ' Working on a copy means the xxxTemp flags flipped below never touch myDt, so running the
        ' report again starts from the same state.
        myDt1 = myDt.Copy
        Dim selRow() As DataRow = myDt1.Select("", Test)
        For Each row As DataRow In selRow
            ' Captured before the inner loop, because that loop sets this very row's xxxTemp to
            ' "YES".
            Dim firstOfParty As Boolean = row("xxxTemp") = "NO"
            If row("xxxTemp") = "NO" Then
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("lname") = row("lname")
                    .Item("add") = row("add")
                    .Item("city") = row("city")
                    ' Four numbers joined by double spaces become comma-separated, e.g. "a  b  c
                    ' d" turns into "a, b, c, d".
                    .Item("phone") = Replace(Trim(row("mobile") & "  " & row("office") & "  " & row("phone1") & "  " & row("phone")), "  ", ", ")
                    .Item("row") = "sub"
                    .Item("area") = row("areaName") & String.Empty
                    .Item("route") = row("routName") & String.Empty
                End With
            End If
            ' Gathers every still-unused row with this row's ord value; later rows of the same
            ' group are already "YES" when the outer loop reaches them, so they add nothing.
            Dim selRow2() As DataRow = myDt1.Select("xxxTemp='NO' and ord='" & row("ord") & "'", Test)
            For Each row1 As DataRow In selRow2
                With dt.Rows(dt.Rows.Count - 1)
                    ' Val of an empty cell is 0, so the first row of a group starts the running
                    ' total from zero.
                    .Item("balance") = Val(.Item("balance") & String.Empty) + row1.Item("balance")

                    ' Age is the number of days from the due date to txtDateTo; with limits
                    ' 30/60/90/120, a bill due 45 days earlier goes to day2, and not-yet-due bills
                    ' (negative age) fall in day1.
                    If DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay1.Text) Then
                        .Item("day1") = Val(.Item("day1") & String.Empty) + row1.Item("balance")
                    ElseIf DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay1.Text) And DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay2.Text) Then
                        .Item("day2") = Val(.Item("day2") & String.Empty) + row1.Item("balance")
                    ElseIf DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay2.Text) And DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay3.Text) Then
                        .Item("day3") = Val(.Item("day3") & String.Empty) + row1.Item("balance")
                    ElseIf DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay3.Text) And DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) <= Val(txtDay4.Text) Then
                        .Item("day4") = Val(.Item("day4") & String.Empty) + row1.Item("balance")
                    ElseIf DateDiff(DateInterval.Day, row1.Item("duedate"), Convert.ToDateTime(txtDateTo.Text)) > Val(txtDay4.Text) Then
                        .Item("day5") = Val(.Item("day5") & String.Empty) + row1.Item("balance")
                    End If
                End With
                ' Marking the row used stops it from being counted again under a later row of the
                ' same group.
                row1.Item("xxxTemp") = "YES"
            Next


            If firstOfParty Then
                If txtAddress.Text = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("lname") = row("add")
                        .Item("add") = row("add1")
                        .Item("city") = row("city")
                        .Item("phone") = Replace(Trim(row("mobile") & "  " & row("office") & "  " & row("phone1") & "  " & row("phone")), "  ", ", ")
                        .Item("row") = "add"
                    End With

                End If
                If txtLastRec.Text = "YES" Then
                    Dim myDt2 As New DataTable
                    myDt2 = LastReceipt_Get(row("id"), row("ordno"))
                    If myDt2.Rows.Count > 0 Then
                        Dim lastRow As DataRow = myDt2.Rows(0)
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("ddate") = lastRow.Item("e_date")
                            .Item("vcn") = Mid(lastRow.Item("vchno") & " " & lastRow.Item("remark"), 1, 20)
                            ' Orders whose number starts with "C6" show the last entry's credit as
                            ' a receipt; all others show its debit as a payment.
                            If ((Mid(row("ordno"), 1, 2)) = "C6") Then
                                .Item("city") = "Rcpt"
                                .Item("final") = lastRow.Item("credit")
                                .Item("balance") = lastRow.Item("credit")
                            Else
                                .Item("city") = "Pymt"
                                .Item("final") = lastRow.Item("debit")
                                .Item("balance") = lastRow.Item("debit")
                            End If
                            .Item("comulative") = 0
                            .Item("duedate") = lastRow.Item("e_date")
                            ' Days since the last entry are counted to today's date, not to
                            ' txtDateTo.
                            .Item("duedays") = DateDiff(DateInterval.Day, lastRow.Item("e_date"), Today.Date)
                            .Item("row") = "rec"
                        End With
                    End If
                End If
            End If
        Next

        If pp = "VIEW" Or pp = "PRINT" Then
            AddHandler printdoc1.PrintPage, AddressOf Print_AgeingAnalysis
        End If
        totalRows = dt.Rows.Count
        ' Ceiling division: 100 rows at 48 per page gives Int(2.08)=2, raised to 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If (totalPage * rowPerPage) < totalRows Then
            totalPage = totalPage + 1
        End If
        ' One extra line is allowed at each page break, so 100 rows become 102 and the page count
        ' is worked out again; 96 rows become 97, which pushes the count from 2 to 3.
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If (totalPage * rowPerPage) < totalRows Then
            totalPage = totalPage + 1
        End If
        ' Page and carry-forward counters are reset so each run starts at page one with zero
        ' totals.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' This form stays disabled while the preview form is open; the preview is given
                ' this form and DGV to return to.
                Me.Enabled = False

                PrintPriviewForm.totalPage = totalPage
                Call PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = printdoc1

            ElseIf pp = "PRINT" Then
                printdoc1.Print()
            ElseIf pp = "EXCEL" Then
                Call ReportExport_Ageing(pp)

            End If
        Else
            ' Shown for every pp value, including "EXCEL", whenever no rows were built.
            MsgBox("No record found")
        End If

    End Sub

End Class
