' Builds the outstanding-bills report for ledgers whose count of outstanding entries passes a
' chosen limit, then previews it, prints it or exports it to Excel. Rows of myDt that pass
' SqlFilter are read in a chosen sort order and turned into typed rows of the form-level table dt,
' whose "row" column tells the page handlers how to draw each one. The types are group heading,
' ledger header, address, last receipt, bill, adjustment, rule line and ledger total. After dt is
' built, the page count and carried totals are reset before the PrintDocument is handed to the
' preview form, the printer or the export routine.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Sub Report_NoDues(ByVal pp As String)
        ' Every column is untyped, so dates, amounts and day counts are all stored as text.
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


        Dim pDoc = New System.Drawing.Printing.PrintDocument
        Dim srt As String = String.Empty
        ' Pagination below assumes 48 printed rows per page.
        rowPerPage = 48

        Dim lastName As String = String.Empty
        Dim prvBal As Double = 0
        Dim comBal As Double = 0
        Dim custCount As Double = 0
        Dim area As String = String.Empty
        Dim dtMloan As New DataTable
        Dim i As Integer
        Dim j As Integer
        ' Vehicle and guarantor data is loaded only under the same finance-company and address-YES
        ' conditions that later read it.
        If InStr(comptype, "FINANCE COMPANY") > 0 AndAlso txtAddress.Text = "YES" Then
            Dim dbCmd As OleDbCommand
            Dim DbAdapter As OleDbDataAdapter
            Dim dbcon As OleDbConnection

            dbcon = New OleDbConnection
            dbcon.ConnectionString = connectionString
            dbCmd = New OleDbCommand
            dbCmd.Connection = dbcon
            dbCmd.CommandText = "select * from mloan order by code"
            DbAdapter = New OleDbDataAdapter(dbCmd)
            dbcon.Open()
            DbAdapter.Fill(dtMloan)
            dbcon.Close()
        End If


        ' The group key comes first so that each area, route or city forms one unbroken run, which
        ' lets the heading check in the loop fire once per group.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            srt = " lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            srt = " areaName,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            srt = " routNAme,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            srt = " city,lname,ddate,VCN"
        Else
            srt = " lname,ddate,VCN"
        End If

        i = 1
        j = 0
        For Each r As DataRow In myDt.Select(SqlFilter, srt)
            ' Counts the rows that pass SqlFilter and share this row's id, which gives the number
            ' of outstanding entries for the ledger.
            Dim noDueCount As Integer = 0
            For Each r1 As DataRow In myDt.Select(SqlFilter & " AND id='" & r("id") & "'")
                noDueCount = noDueCount + 1
            Next
            ' The entry count is compared with the typed limit. If the sign box holds anything
            ' other than ">=" or "<=", no row qualifies.
            If (txtNoDuesSign.Text = ">=" AndAlso noDueCount >= Val(txtNoDues.Text)) Or (txtNoDuesSign.Text = "<=" AndAlso noDueCount <= Val(txtNoDues.Text)) Then
                ' This counts qualifying rows rather than distinct ledgers.
                custCount += 1
                ' A new ledger is detected when the trimmed name plus city changes. Before the new
                ' ledger's header is written, the previous ledger's rule line and total are
                ' emitted, but only if its balance is non-zero.
                If lastName <> Trim(r("lname") & r("city") & String.Empty) Then
                    If prvBal <> 0 Then
                        dt.Rows.Add()
                        dt.Rows(dt.Rows.Count - 1)("row") = "line"

                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("balance") = prvBal
                            .Item("row") = "total"
                        End With
                        prvBal = 0
                        comBal = 0
                    End If
                    ' A heading row is added only when the current grouping value differs from the
                    ' previous qualifying row's value.
                    If (txtIndexOnPrint.Text = "AREA" AndAlso area <> r("areaName") & String.Empty) Or (txtIndexOnPrint.Text = "ROUT" AndAlso area <> r("routName") & String.Empty) Or (txtIndexOnPrint.Text = "CITY" AndAlso area <> r("city") & String.Empty) Then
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
                        .Item("sno") = i
                        .Item("lname") = r("lname")
                        .Item("add") = r("add") & String.Empty
                        .Item("city") = r("city") & String.Empty
                        ' The four numbers are joined by double spaces, trimmed, and each double
                        ' space becomes a comma. For example, "1", "2", "3" and "4" give "1, 2, 3,
                        ' 4".
                        .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ")
                        .Item("row") = "main"
                    End With
                    i = i + 1
                    j = 0
                    If txtAddress.Text = "YES" Then
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("lname") = r("add") & String.Empty
                            .Item("add") = r("add1") & String.Empty
                            .Item("city") = r("city") & String.Empty
                            .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ")
                            .Item("row") = "add"
                            If InStr(comptype, "FINANCE COMPANY") > 0 Then
                                ' If several loan records match the code, the phone column keeps
                                ' the last one.
                                Dim rowsCode() As DataRow = dtMloan.Select("code='" & r("ord") & "'")
                                For Each rf As DataRow In rowsCode
                                    .Item("phone") = rf("txtMake") & " " & rf("txtModel") & " " & rf("txtVehicleNo") & "  (" & Trim(rf("txtG1name") & " " & rf("txtG1mobile") & " " & rf("txtG1phone")) & ") "
                                Next
                            End If
                        End With
                    End If
                    If txtLastRec.Text = "YES" AndAlso IsDBNull(r("id")) = False Then
                        Dim dtRec As New DataTable
                        ' Only the first row that LastReceipt_Get returns is used.
                        dtRec = LastReceipt_Get(r("id"), r("ordno"))
                        If dtRec.Rows.Count > 0 Then

                            Dim rowTR As DataRow = dtRec.Rows(0)
                            dt.Rows.Add()
                            Dim dr As DataRow = dt.Rows(dt.Rows.Count - 1)
                            dr("ddate") = rowTR("e_date")
                            dr("vcn") = Trim(Mid(rowTR("vchno") & " " & rowTR("remark"), 1, 20))

                            ' Account numbers starting with "C6" show the receipt's credit amount.
                            ' All other accounts show its debit amount as a payment.
                            If Mid(r("ordno"), 1, 2) = "C6" Then
                                dr("city") = "Rcpt"
                                dr("final") = rowTR("credit")
                                dr("balance") = rowTR("credit")
                            Else
                                dr("city") = "Pymt"
                                dr("final") = rowTR("debit")
                                dr("balance") = rowTR("debit")
                            End If
                            dr("comulative") = 0
                            dr("duedate") = Format(rowTR("e_date"), "dd-MM-yy")
                            ' Counts the days from the last receipt up to today.
                            dr("duedays") = DateDiff(DateInterval.Day, rowTR("e_date"), Today.Date)

                            dr("row") = "rec"

                        End If

                    End If

                End If
                ' A bill row is written for every qualifying row, not only for the first row of
                ' each ledger.
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = r("ddate")
                    .Item("vcn") = r("vcn")
                    .Item("final") = r("final")
                    ' With PDC, the signed balance goes into both totals. Otherwise the printed
                    ' balance and prvBal use the absolute balance less post-dated cheques, while
                    ' comBal uses the signed balance. For example, a balance of -500 with pdless 0
                    ' prints 500 and adds 500 to prvBal but -500 to comBal.
                    If txtCheque.Text = "WITH PDC" Then
                        .Item("balance") = r("balance")
                        .Item("pdless") = r("pdless")
                        comBal += r("balance")
                        prvBal += r("balance")
                    Else
                        .Item("balance") = Math.Abs(r("balance")) - r("pdless")
                        .Item("pdless") = r("pdless")
                        comBal = comBal + r("balance") - r("pdless")
                        prvBal = prvBal + Math.Abs(r("balance")) - r("pdless")
                    End If

                    .Item("comulative") = comBal
                    .Item("duedate") = Format(r("duedate"), "dd-MM-yy")
                    .Item("duedays") = DateDiff(DateInterval.Day, r("duedate"), Today.Date)
                    .Item("row") = "sub"
                End With
                j = j + 1
                If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Then
                    If myDtPend.Rows.Count > 0 Then
                        ' Adjustments pending against this bill's voucher follow the bill row
                        ' directly.
                        For Each r1 As DataRow In myDtPend.Select("adjvoucher=" & r("voucher"), "")
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = r1("e_date")
                                ' " (PDC)" is appended for post-dated cheques. The adjusted amount
                                ' is added in brackets only when it differs from the absolute
                                ' voucher total, formatted with Setting.Deci decimals, so 2 gives
                                ' "0.00".
                                .Item("vcn") = r1("vchno") & IIf(Trim((r1("pdc") & String.Empty)) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(r1("final")) - r1("vamount") = 0, "", "(" + Format(Math.Abs(r1("vamount")), "0." & New String("0"c, Setting.Deci)) + ")")

                                .Item("final") = Math.Abs(r1("final"))
                                .Item("balance") = ""
                                .Item("comulative") = ""
                                ' For adjustment rows, the duedate column holds the days from the
                                ' bill date to the adjustment date.
                                .Item("duedate") = DateDiff(DateInterval.Day, r("dDate"), r1("e_date"))
                                .Item("duedays") = DateDiff(DateInterval.Day, r1("E_date"), Today.Date)
                                .Item("row") = "subi"
                            End With
                        Next

                    End If
                End If
                lastName = Trim(r("lname") & r("city") & String.Empty)

                If txtIndexOnPrint.Text = "AREA" Then area = r("areaNAme") & String.Empty
                If txtIndexOnPrint.Text = "ROUT" Then area = r("routNAme") & String.Empty
                If txtIndexOnPrint.Text = "CITY" Then area = r("city") & String.Empty
                ' The last-row check compares the qualifying-row count with the total row count of
                ' myDt.
                If custCount = myDt.Rows.Count AndAlso prvBal <> 0 Then
                    dt.Rows.Add()
                    dt.Rows(dt.Rows.Count - 1)("row") = "line"

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("balance") = prvBal
                        .Item("row") = "total"
                        prvBal = 0
                    End With
                End If
            End If
        Next
        ' Emits the closing total for the last ledger when no earlier break wrote it.
        If prvBal <> 0 Then
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("row") = "line"

            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("balance") = prvBal
                .Item("row") = "total"
                prvBal = 0
            End With
        End If
        If pp = "VIEW" Or pp = "PRINT" Then
            If txtPage.Text = "FULL PAGE" Then

                AddHandler pDoc.PrintPage, AddressOf Print_FullPage
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "FULL PAGE PDC" Then

                AddHandler pDoc.PrintPage, AddressOf Print_FullPagePDC
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then

                AddHandler pDoc.PrintPage, AddressOf Print_FullPageComulative
                totalRows = dt.Rows.Count

            ElseIf txtPage.Text = "2 COLUMN" Then

                AddHandler pDoc.PrintPage, AddressOf Print_2COLUMN
                ' Two-column layouts place two dt rows on each printed line, so the row count is
                ' halved.
                totalRows = dt.Rows.Count / 2

            ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then

                AddHandler pDoc.PrintPage, AddressOf Print_2COLUMN_COMULATIVE
                totalRows = dt.Rows.Count / 2

            End If
        End If

        ' This takes the ceiling of totalRows over 48.
        totalPage = Int(totalRows / rowPerPage)

        If totalPage * rowPerPage < totalRows Then

            totalPage = totalPage + 1

        End If

        ' One extra row is added for each page after the first, and the page count is recomputed.
        ' For example, 96 rows first give 2 pages, become 97 rows and then 3 pages, while 95 rows
        ' become 96 and stay at 2 pages.
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)

        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        curPage = 1
        curRow = 0


        ' The carried-forward totals that the page handlers accumulate start at zero for each run.
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0



        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The form stays disabled while the preview is open. The preview form is given
                ' this form and the grid so that it can return control.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pDoc
                Exit Sub
            ElseIf pp = "PRINT" Then
                pDoc.Print()
                Exit Sub
            ElseIf pp = "EXCEL" Then
                ' The Excel export reads the dt that was built above.
                ReportExport_FullPage(pp)
                Exit Sub
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub
End Class
