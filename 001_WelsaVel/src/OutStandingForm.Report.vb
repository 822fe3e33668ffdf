' Builds a flat DataTable of report rows from the outstanding entries in myDt, then sends it to a
' print preview, the printer or an export. Report walks the filtered and sorted rows of myDt and
' adds a "main" header row each time the party key (lname plus city) changes. It may also add
' address, loan and last-receipt rows, then adds one "sub" row per entry and "subi" rows for
' matching adjustments in myDtPend; "line" and "total" rows close each party. The "row" column
' tags each row's kind so the PrintPage handler chosen from txtPage can lay it out. The form
' fields set here (dt, rowPerPage, totalRows, totalPage, curPage, curRow and the carry totals)
' must be in place before that handler runs.
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Sub Report(ByVal pp As String)

        ' Replacing the form-level dt drops the previous report's rows. Columns added by name only
        ' are String columns, so amounts and serial numbers are stored as text.
        dt = New DataTable
        dt.Columns.Add("lname")
        dt.Columns.Add("add")
        dt.Columns.Add("city")
        dt.Columns.Add("phone")
        dt.Columns.Add("ddate")
        dt.Columns.Add("vcn")
        dt.Columns.Add("final")
        dt.Columns.Add("balance")
        dt.Columns.Add("pdless")
        dt.Columns.Add("duedate")
        dt.Columns.Add("duedays")
        dt.Columns.Add("overdays")
        dt.Columns.Add("comulative")
        dt.Columns.Add("remark")
        dt.Columns.Add("row")
        dt.Columns.Add("sno")

        ' A new PrintDocument is made on each call, and a PrintPage handler is attached to it
        ' further down.
        Dim PD As New Printing.PrintDocument

        Dim Filters As String = String.Empty

        ' Rows per printed page, used by the page count after the loop.
        rowPerPage = 48
        Dim mypc As String = String.Empty
        Dim ctotal As Double = 0
        Dim carrtotal As Double = 0
        Dim indexName As String = String.Empty
        Dim group As Integer, myname As String
        Dim sno As Integer

        ' dtLoan stays empty unless this is a finance company and addresses are requested, which
        ' is the only case where the loan lookup in the address block runs.
        Dim dtLoan As New DataTable
        If InStr(comptype, "FINANCE COMPANY") > 0 Then
            If txtAddress.Text = "YES" Then
                Dim olecnLoan As New OleDb.OleDbConnection
                olecnLoan.ConnectionString = connectionstring
                Dim olecmdLoan As New OleDb.OleDbCommand
                olecmdLoan.Connection = olecnLoan
                olecmdLoan.CommandText = "select * from mloan order by code"
                Dim da As New OleDb.OleDbDataAdapter(olecmdLoan)
                olecnLoan.Open()
                da.Fill(dtLoan)
                olecnLoan.Close()
            End If
        End If

        ' Filters is the sort expression passed to Select. The index field comes first so index
        ' headings group together, and lname, city keep a party's entries adjacent for the break
        ' test.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            Filters = " lname,city,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            Filters = " areaName,lname,city,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            Filters = " routNAme,lname,city,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            Filters = " city,lname,ddate,VCN"
        Else
            Filters = " lname,city,ddate,VCN"
        End If

        sno = 1
        group = 0
        myname = String.Empty
        ' SqlFilter picks the entries and Filters orders them. Both myDt and SqlFilter are
        ' prepared outside this method.
        For Each r As DataRow In myDt.Select(SqlFilter, Filters)
            Dim exist As Boolean = False
            ' For "nonstarter", any entry whose ord appears in myDtPend is skipped.
            If myChoice = "nonstarter" Then
                ' One match is enough to skip the entry, so the loop exits after setting the flag.
                For Each rr As DataRow In myDtPend.Select("ord='" & r("ord") & "'")
                    exist = True
                    Exit For
                Next
            End If
            If exist = False Then
                ' A new party starts when the trimmed lname+city key differs from the previous
                ' row's key. mypc starts empty, so the first kept row always opens a party.
                If mypc <> Trim(r("lname") & r("city") & String.Empty) Then
                    ' A party's closing rows are written only when its total is nonzero. carrtotal
                    ' tracks the same sum as ctotal, so it is zero in the other case too.
                    If ctotal <> 0 Then
                        dt.Rows.Add()
                        dt.Rows(dt.Rows.Count - 1)("row") = "line"

                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("lname") = myname
                            .Item("balance") = ctotal
                            .Item("row") = "total"
                        End With

                        myname = String.Empty
                        ctotal = 0
                        carrtotal = 0
                    End If
                    ' The heading row is added only when the chosen index field's value changes.
                    ' indexName starts empty, so the first party gets a heading unless its value
                    ' is blank.
                    If (txtIndexOnPrint.Text = "AREA" AndAlso indexName <> (r("areaName") & String.Empty)) _
                    Or (txtIndexOnPrint.Text = "ROUT" AndAlso indexName <> (r("routName") & String.Empty)) _
                    Or (txtIndexOnPrint.Text = "CITY" AndAlso indexName <> (r("city") & String.Empty)) Then
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            If txtIndexOnPrint.Text = "AREA" Then
                                .Item("lname") = r("areaNAme") & String.Empty
                            ElseIf txtIndexOnPrint.Text = "ROUT" Then
                                .Item("lname") = r("routNAme") & String.Empty
                            ElseIf txtIndexOnPrint.Text = "CITY" Then
                                .Item("lname") = r("city") & String.Empty
                            End If

                            .Item("row") = "index"
                        End With

                    End If

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("sno") = sno
                        .Item("lname") = r("lname")
                        .Item("add") = r("add") & String.Empty
                        .Item("city") = r("city") & String.Empty
                        ' The four numbers are joined with double spaces, trimmed, and each double
                        ' space becomes a comma. For example, "98" and "22" in the outer fields
                        ' with the middle ones filled become "98, 22".
                        .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ", 1, -1, CompareMethod.Binary)
                        .Item("row") = "main"
                    End With
                    sno = sno + 1
                    group = 0
                    If txtAddress.Text = "YES" Then
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            ' The "add" row reuses the columns: lname carries the first address
                            ' line and add carries add1.
                            .Item("lname") = r("add") & String.Empty

                            .Item("add") = r("add1") & String.Empty

                            .Item("city") = r("city") & String.Empty
                            .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ", 1, -1, CompareMethod.Binary)
                            .Item("row") = "add"

                            If (InStr(comptype, "FINANCE COMPANY")) > 0 Then
                                ' The phone column is overwritten with vehicle and guarantor text
                                ' from mloan rows whose code equals the entry's ord. If several
                                ' rows match, the last one wins.
                                For Each rw As DataRow In dtLoan.Select("code='" & r("ord") & "'")
                                    .Item("phone") = rw("txtMake") & " " & rw("txtModel") & " " & _
                                        rw("txtVehicleNo") & "  (" & Trim(rw("txtG1name") & " " & rw("txtG1mobile") & " " & rw("txtG1phone")) & ") "
                                Next
                            End If
                        End With

                    End If
                    If txtLastRec.Text = "YES" Then
                        ' The last receipt is looked up only when the entry has a nonblank id.
                        If Trim(r("id") & String.Empty).Length > 0 Then
                            Dim rctdt As New DataTable
                            rctdt = LastReceipt_Get(r("id"), Trim(r("ordno") & String.Empty))
                            If rctdt.Rows.Count > 0 Then
                                Dim rimr As DataRow = rctdt.Rows(0)
                                dt.Rows.Add()
                                With dt.Rows(dt.Rows.Count - 1)
                                    .Item("ddate") = rimr("e_date")
                                    .Item("vcn") = Trim(Mid(rimr("vchno") & " " & rimr("remark"), 1, 20))
                                    ' An ordno starting with "C6" shows the receipt as "Rcpt" with
                                    ' its credit amount. Any other ordno shows "Pymt" with the
                                    ' debit amount.
                                    If Mid(r("ordno"), 1, 2) = "C6" Then
                                        .Item("city") = "Rcpt"
                                        .Item("final") = rimr("credit")
                                        .Item("balance") = rimr("credit")

                                    Else
                                        .Item("city") = "Pymt"

                                        .Item("final") = rimr("debit")
                                        .Item("balance") = rimr("debit")
                                    End If

                                    ' This row's cumulative is 0 and its amount is not added to
                                    ' ctotal or carrtotal, so party totals are unaffected.
                                    .Item("comulative") = 0
                                    .Item("duedate") = Format$(rimr("e_date"), "dd-MM-yy")
                                    ' Days elapsed from the receipt date to today.
                                    .Item("duedays") = DateDiff(DateInterval.Day, CDate(rimr("e_date")), Today.Date)
                                    .Item("row") = "rec"
                                End With

                            End If

                        End If

                    End If
                End If

                ' Every entry that was not skipped gets a "sub" row, whether or not it opened a
                ' new party.
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = r("ddate")
                    .Item("vcn") = r("vcn")
                    .Item("final") = r("final")
                    ' With WITH PDC, the full balance is shown and totalled, with pdless listed
                    ' beside it. Otherwise pdless is subtracted first: for example, balance 1000
                    ' and pdless 300 shows and adds 700.
                    If txtCheque.Text = "WITH PDC" Then
                        .Item("balance") = r("balance")

                        .Item("pdless") = r("pdless")

                        carrtotal = carrtotal + r("balance")

                        ctotal = ctotal + r("balance")
                    Else
                        .Item("balance") = r("balance") - r("pdless")

                        .Item("pdless") = r("pdless")

                        carrtotal = carrtotal + r("balance") - r("pdless")

                        ctotal = ctotal + r("balance") - r("pdless")
                    End If
                    ' Running total within the current party, which resets when the party's total
                    ' row is written.
                    .Item("comulative") = carrtotal


                    .Item("duedate") = Format$(r("duedate"), "dd-MM-yy")
                    ' Days from the due date to today. This is negative when the due date is still
                    ' ahead.
                    .Item("duedays") = DateDiff(DateInterval.Day, CDate((r("duedate"))), Today.Date)
                    .Item("row") = "sub"
                End With
                ' The total row is labelled with exinfo1 from the party's last entry.
                myname = r("exinfo1") & String.Empty
                group = group + 1
                If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Then
                    If myDtPend.Rows.Count > 0 Then
                        ' adjvoucher is compared without quotes, so the filter treats voucher as a
                        ' numeric value.
                        Dim dr() As DataRow = myDtPend.Select("adjvoucher=" & r("voucher"), "")
                        For Each row As DataRow In dr
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = row("e_date")
                                ' The adjusted amount is appended in parentheses only when it
                                ' differs from the absolute final value. It is formatted with
                                ' Setting.Deci decimals, so Deci 2 and vamount 250 give
                                ' "(250.00)".
                                .Item("vcn") = row("vchno") & IIf(Trim(row("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(row("final")) - row("vamount") = 0, "", "(" & Format$(Math.Abs(row("vamount")), "0." + New String("0", Setting.Deci)) & ")")
                                .Item("final") = Math.Abs(row("final"))
                                .Item("balance") = ""
                                .Item("comulative") = ""

                                ' For adjustment rows, duedate holds the day count from the entry
                                ' date to the adjustment date instead of a date.
                                .Item("duedate") = DateDiff(DateInterval.Day, CDate(r("dDate")), CDate(row("e_date")))

                                .Item("duedays") = DateDiff(DateInterval.Day, CDate((row("E_date"))), Today.Date)
                                .Item("row") = "subi"

                            End With
                        Next

                    End If
                End If

                ' Remember this row's party key and index value for the comparisons on the next
                ' row.
                mypc = Trim(r("lname") & r("city") & String.Empty)
                If txtIndexOnPrint.Text = "AREA" Then
                    indexName = r("areaNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "ROUT" Then
                    indexName = r("routNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "CITY" Then
                    indexName = r("city") & String.Empty
                End If
            End If
        Next
        ' Closes the last party, which the loop itself never reaches a break for.
        If ctotal <> 0 Then
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("row") = "line"

            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("lname") = myname
                .Item("balance") = ctotal
                .Item("row") = "total"
            End With
            ctotal = 0
            myname = String.Empty
        End If
        ' The handler and the row count depend on the page layout. The two-column layouts halve
        ' totalRows because two rows share one printed line. A txtPage value that matches none of
        ' these leaves totalRows unchanged.
        If pp = "VIEW" Or pp = "PRINT" Then
            If txtPage.Text = "FULL PAGE" Then
                AddHandler PD.PrintPage, AddressOf Print_FullPage
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "FULL PAGE PDC" Then
                AddHandler PD.PrintPage, AddressOf Print_FullPagePDC
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then
                AddHandler PD.PrintPage, AddressOf Print_FullPageComulative
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "2 COLUMN" Then
                AddHandler PD.PrintPage, AddressOf Print_2COLUMN
                totalRows = dt.Rows.Count / 2

            ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then
                AddHandler PD.PrintPage, AddressOf Print_2COLUMN_COMULATIVE
                totalRows = dt.Rows.Count / 2

            End If
        End If
        ' Rounds the page count up, then adds one row for each page after the first and rounds up
        ' again. For example, 96 rows give 2 pages, which become 97 rows and therefore 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        ' Paging and carry state must be reset here because the PrintPage handler reads it from
        ' the first page on.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0
        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' This form stays disabled while the preview is open. The preview is given the
                ' page count, this form and the grid to refocus, and then the document to render.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "PRINT" Then
                ' Print raises the PrintPage events for the handler attached above.
                PD.Print()
            ElseIf pp = "EXCEL" Then
                ReportExport_FullPage(pp)
            End If
        Else
            ' Nothing is printed, previewed or exported when no rows were produced.
            MsgBox("No record found")
        End If

    End Sub


End Class
