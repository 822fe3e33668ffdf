' Builds a flat DataTable of report lines for a loan dues listing from the rows in myDt and
' myDtPend, then sends it to print preview, the printer or an export. Ledger rows are kept only
' when the number of rows sharing their id passes the chosen count test. Each kept party gets
' optional header, address and last-receipt lines, then one line per dues entry with a running
' balance and optional adjustment lines. The method also sets the form-level paging fields
' (rowPerPage, totalRows, totalPage, curPage, curRow and the carry totals) before any page is
' drawn.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "VIEW" opens the preview, "PRINT" prints directly and "EXCEL"
    ''' exports; any other value builds the table but outputs nothing.
    ''' </summary>
    Sub Report_NoDues(pp As String)
        ' The columns are added without a type, so they hold strings, and every output row is
        ' tagged in "row" as index, main, add, rec, sub, subi, line or total.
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
        Dim pg As New PrintDocument
        Dim order As String = String.Empty
        ' Lines per printed page, used in the page count after the table is built.
        rowPerPage = 48
        Dim last As String = String.Empty
        Dim balance As Double = 0
        Dim indexStr As String = String.Empty
        Dim dtLoan As New DataTable

        ' The loan master is read only for finance companies that also want address lines, because
        ' it is used only to fill the address row's phone column.
        If InStr(comptype, "FINANCE COMPANY") > 0 Then
            If txtAddress.Text = "YES" Then
                Dim con As New OleDbConnection
                con.ConnectionString = connectionString
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand()
                cmd.Connection = con
                cmd.CommandText = "select * from mloan order by code"
                Dim da1 As New OleDbDataAdapter(cmd)
                con.Open()
                da1.Fill(dtLoan)
                con.Close()
            End If
        End If
        ' The sort puts the grouping key first, so all parties of one area, route or city come
        ' together and a single index header can be emitted per group.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            order = " lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            order = " areaName,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            order = " routNAme,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            order = " city,lname,ddate,VCN"
        Else
            order = " lname,ddate,VCN"
        End If

        Dim ctr As Integer = 1
        Dim x As Integer = 0

        ' An empty filter returns every row of myDt, sorted by the chosen order.
        Dim drr As DataRow() = myDt.Select("", order)
        For Each r As DataRow In drr
            Dim cnt As Integer = 0
            ' Counts how many rows in myDt share this row's id; the count is recomputed for each
            ' row of the same id.
            For Each r1 As DataRow In myDt.Select("id='" & r("id") & "'")
                cnt = cnt + 1
            Next
            ' VB's And binds tighter than Or, so this reads (">=" and cnt >= N) or ("<=" and cnt
            ' <= N); with N = 3 and ">=", an id with 2 rows is skipped, and Val gives 0 for
            ' non-numeric text.
            If txtNoDuesSign.Text = ">=" And cnt >= Val(txtNoDues.Text) Or txtNoDuesSign.Text = "<=" And cnt <= Val(txtNoDues.Text) Then

                Dim drA, drB As DataRow


                ' Name plus city marks a new party; the rows after it are added only once per
                ' party.
                If last <> Trim(r("lname") & r("city") & String.Empty) Then

                    ' Closes the previous party with a line row and a total row; a party whose
                    ' running balance ends at exactly zero gets neither.
                    If balance <> 0 Then
                        dt.Rows.Add()
                        dt.Rows(dt.Rows.Count - 1)("row") = "line"
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("balance") = balance
                            .Item("row") = "total"
                        End With
                        balance = 0
                    End If

                    ' indexStr starts empty, so the first group gets a header unless its key is
                    ' empty as well.
                    If (txtIndexOnPrint.Text = "AREA" And indexStr <> r("areaName") & String.Empty) Or (txtIndexOnPrint.Text = "ROUT" And indexStr <> r("routName") & String.Empty) Or (txtIndexOnPrint.Text = "CITY" And indexStr <> r("city") & String.Empty) Then
                        dt.Rows.Add()
                        drA = dt.Rows(dt.Rows.Count - 1)
                        If txtIndexOnPrint.Text = "AREA" Then
                            drA.Item("lname") = r("areaNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "ROUT" Then
                            drA.Item("lname") = r("routNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "CITY" Then
                            drA.Item("lname") = r("city") & String.Empty

                        End If

                        drA.Item("row") = "index"
                        drA = Nothing
                    End If

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("sno") = ctr
                        .Item("lname") = r("lname")
                        .Item("add") = r("add") & String.Empty
                        .Item("city") = r("city") & String.Empty
                        ' The four numbers are joined with double spaces, which are then replaced
                        ' by ", ", so "A  B  C  D" becomes "A, B, C, D".
                        .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ")
                        .Item("row") = "main"
                    End With
                    ' ctr is the serial number shown on each party's main row.
                    ctr = ctr + 1
                    x = 0

                    If txtAddress.Text = "YES" Then
                        dt.Rows.Add()
                        drB = dt.Rows(dt.Rows.Count - 1)
                        drB.Item("lname") = r("add") & String.Empty
                        drB.Item("add") = r("add1") & String.Empty
                        drB.Item("city") = r("city") & String.Empty
                        drB.Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ")
                        drB.Item("row") = "add"
                        If InStr(comptype, "FINANCE COMPANY") > 0 Then
                            ' When several loans match the code, each one overwrites the phone
                            ' column, so the last match is shown.
                            For Each r1 As DataRow In dtLoan.Select("code='" & r("ord") & "'")
                                drB.Item("phone") = r1("txtMake") & " " & r1("txtModel") & " " & r1("txtVehicleNo") & "  (" & Trim(r1("txtG1name") & " " & r1("txtG1mobile") & " " & r1("txtG1phone")) & ") "
                            Next
                        End If
                        drB = Nothing
                    End If
                    If txtLastRec.Text = "YES" Then
                        If Not IsDBNull(r("id")) Then
                            Dim dtLast As New DataTable
                            ' Only the first row returned is used; the ordno prefix "C6" decides
                            ' whether it is shown as a receipt from credit or as a payment from
                            ' debit.
                            dtLast = LastReceipt_Get(r("id"), r("ordno"))
                            If dtLast.Rows.Count > 0 Then
                                Dim dr As DataRow
                                dr = dtLast.Rows(0)
                                dt.Rows.Add()
                                drB = dt.Rows(dt.Rows.Count - 1)
                                drB.Item("ddate") = dr("e_date")
                                drB.Item("vcn") = Trim(Mid(dr("vchno") & " " & dr("remark"), 1, 20))
                                If Mid(r("ordno"), 1, 2) = "C6" Then
                                    drB.Item("city") = "Rcpt"
                                    drB.Item("final") = dr("credit")
                                    drB.Item("balance") = dr("credit")
                                Else
                                    drB.Item("city") = "Pymt"
                                    drB.Item("final") = dr("debit")
                                    drB.Item("balance") = dr("debit")
                                End If
                                drB.Item("comulative") = 0
                                drB.Item("duedate") = Format(dr("e_date"), "dd-MM-yy")
                                ' Days elapsed from that entry up to today.
                                drB.Item("duedays") = DateDiff(DateInterval.Day, dr("e_date"), Today.Date)
                                drB.Item("row") = "rec"
                                drB = Nothing
                            End If
                        End If
                    End If

                End If


                ' One detail row is added for every kept ledger row, including the first row of
                ' each party.
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = r("ddate")
                    .Item("vcn") = r("vcn")
                    .Item("final") = r("final")
                    ' With PDC the stored balance is used and added to the total signed; otherwise
                    ' the absolute balance less pdless is used, e.g. balance -500 and pdless 200
                    ' give 300.
                    If txtCheque.Text = "WITH PDC" Then
                        .Item("balance") = r("balance")
                        .Item("pdless") = r("pdless")
                        balance = balance + r("balance")
                    Else
                        .Item("balance") = Math.Abs(r.Item("balance")) - r.Item("pdless")
                        .Item("pdless") = r("pdless")
                        balance = balance + Math.Abs(r.Item("balance")) - r.Item("pdless")
                    End If

                    ' The running total for the current party, reset to zero when its total row is
                    ' written.
                    .Item("comulative") = balance
                    .Item("duedate") = Format(r("duedate"), "dd-MM-yy")
                    ' This is positive once the due date has passed, e.g. a date due three days
                    ' ago gives 3.
                    .Item("duedays") = DateDiff(DateInterval.Day, r("duedate"), Today.Date)
                    .Item("row") = "sub"
                End With

                x = x + 1


                If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Then
                    If myDtPend.Rows.Count > 0 Then
                        ' Adjustments are linked by adjvoucher equal to this row's voucher,
                        ' compared unquoted as a number.
                        For Each dr As DataRow In myDtPend.Select("adjvoucher=" & r("voucher"), "")
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = dr("e_date")
                                ' "(PDC)" is appended for post-dated items, and the adjusted
                                ' amount is appended when it differs from the absolute final,
                                ' formatted with Setting.Deci decimals (2 gives "0.00").
                                .Item("vcn") = dr("vchno") & IIf(Trim(dr("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(dr("final")) - dr("vamount") = 0, "", "(" & Format(Math.Abs(dr("vamount")), "0." & New String("0"c, Setting.Deci)) & ")")
                                .Item("final") = Math.Abs(dr("final"))
                                .Item("balance") = ""
                                .Item("comulative") = ""
                                ' Here duedate holds the day gap between the entry date and the
                                ' adjustment date, not a date.
                                .Item("duedate") = DateDiff(DateInterval.Day, r("dDate"), dr("e_date"))
                                .Item("duedays") = DateDiff(DateInterval.Day, dr("E_date"), Today.Date)
                                .Item("row") = "subi"
                            End With
                        Next
                    End If
                End If
                ' Remembers this party and its group key so the next row can detect a change.
                last = Trim(r("lname") & r("city") & String.Empty)
                If txtIndexOnPrint.Text = "AREA" Then
                    indexStr = r("areaNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "ROUT" Then
                    indexStr = r("routNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "CITY" Then
                    indexStr = r("city") & String.Empty
                End If
            End If

        Next
        ' The loop only closes a party when the next one starts, so the last party is closed here.
        If balance <> 0 Then
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("row") = "line"
            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("balance") = balance
                .Item("row") = "total"
                balance = 0
            End With
        End If

        If pp = "VIEW" Or pp = "PRINT" Then
            If txtPage.Text = "FULL PAGE" Then
                AddHandler pg.PrintPage, AddressOf Print_FullPage
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE PDC" Then
                AddHandler pg.PrintPage, AddressOf Print_FullPagePDC
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then

                AddHandler pg.PrintPage, AddressOf Print_FullPageComulative
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "2 COLUMN" Then

                AddHandler pg.PrintPage, AddressOf Print_2COLUMN
                ' Two-column layouts place two entries on each printed line, so the row count is
                ' halved.
                totalRows = dt.Rows.Count / 2

            ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then

                AddHandler pg.PrintPage, AddressOf Print_2COLUMN_COMULATIVE
                totalRows = dt.Rows.Count / 2

            End If
        End If

        ' Pages are ceil(rows / 48), then one extra line is added per page break and the count is
        ' redone; 96 rows give 2 pages, 97 rows give 3.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1

        ' Paging position and carry-forward totals are reset before any page is produced.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The form is disabled while the preview is open, and the preview receives this
                ' form, DGV and the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pg
            ElseIf pp = "PRINT" Then
                pg.Print()
            ElseIf pp = "EXCEL" Then
                ' The export uses dt whatever page layout is selected.
                ReportExport_FullPage(pp)
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub



End Class
