' Builds and outputs an outstanding-balance report from the rows of myDt that match SqlFilter. The
' rows are sorted by the chosen index and grouped by party, where a party is ledger name plus
' city. Report_PrintEMI_number fills the form-level table dt with rows tagged in the "row" column:
' "index", "main", "add", "rec", "sub", "subi", "line" and "total". It then picks a page handler
' from txtPage, works out the page count from rowPerPage, and either previews, prints or exports
' the table, depending on pp.
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_PrintEMI_number(ByVal pp As String)
        ' dt is rebuilt from scratch on every call, so rows from an earlier run never mix in; each
        ' column holds different content depending on the row's "row" tag.
        dt = New DataTable()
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
        Dim printDoc As New System.Drawing.Printing.PrintDocument()
        Dim indexName As String = String.Empty
        rowPerPage = 48
        Dim checkName As String = String.Empty
        Dim nameTotal As Double = 0
        Dim nameTotal1 As Double = 0
        Dim curRow1 As Double = 0
        Dim printName As String = String.Empty
        Dim dtFin1 As New DataTable
        ' The loan table is read only when vehicle and guarantor details will actually replace the
        ' phone text on address rows.
        If InStr(CStr(comptype), "FINANCE COMPANY") > 0 AndAlso CStr(txtAddress.Text) = "YES" Then
            Dim con As New OleDb.OleDbConnection
            con.ConnectionString = connectionString
            Dim cmd As New OleDb.OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select * from mloan order by code"
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            con.Open()
            da.Fill(dtFin1)
            con.Close()
        End If
        ' Each sort order ends with lname, ddate, VCN, so a party's entries stay together in date
        ' order, which the group-change test below relies on.
        If CStr(txtIndexOnPrint.Text) = "LEDGER NAME" Then
            indexName = " lname,ddate,VCN"
        ElseIf CStr(txtIndexOnPrint.Text) = "AREA" Then
            indexName = " areaName,lname,ddate,VCN"
        ElseIf CStr(txtIndexOnPrint.Text) = "ROUT" Then
            indexName = " routNAme,lname,ddate,VCN"
        ElseIf CStr(txtIndexOnPrint.Text) = "CITY" Then
            indexName = " city,lname,ddate,VCN"
        Else
            indexName = " lname,ddate,VCN"
        End If
        Dim cnt As Integer = 1
        Dim cnt1 As Integer = 0
        Dim cnt2 As Integer = 1

        ' curRow1 is compared with selRows.Length to find the last row, so that the final group's
        ' total is written.
        Dim selRows As DataRow() = myDt.Select(SqlFilter, indexName)
        For Each ro As DataRow In selRows
            curRow1 += 1
            ' A new group starts when the trimmed name-plus-city changes; on the first row
            ' checkName is empty, so the header is written unless that value is empty too.
            If checkName <> Trim(CStr(ro("lname") & ro("city") & String.Empty)) Then
                cnt2 = 1
                ' The previous group's total is written only when it is nonzero, so a group whose
                ' printed balances sum to zero gets no line or total row.
                If nameTotal <> 0 Then
                    dt.Rows.Add()
                    dt.Rows(dt.Rows.Count - 1)("row") = "line"
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("balance") = nameTotal
                        .Item("row") = "total"
                    End With
                    nameTotal = 0
                    nameTotal1 = 0
                End If
                ' An index heading is written only when the area, route or city changes, and only
                ' for that sort choice; with LEDGER NAME printName stays empty and no heading is
                ' written.
                If (CStr(txtIndexOnPrint.Text) = "AREA" AndAlso printName <> ro("areaName") & String.Empty) OrElse (CStr(txtIndexOnPrint.Text) = "ROUT" AndAlso printName <> ro("routName") & String.Empty) OrElse (CStr(txtIndexOnPrint.Text) = "CITY" AndAlso printName <> ro("city") & String.Empty) Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        If CStr(txtIndexOnPrint.Text) = "AREA" Then
                            .Item("lname") = ro("areaNAme") & String.Empty
                        ElseIf CStr(txtIndexOnPrint.Text) = "ROUT" Then
                            .Item("lname") = ro("routNAme") & String.Empty
                        ElseIf CStr(txtIndexOnPrint.Text) = "CITY" Then
                            .Item("lname") = ro("city") & String.Empty
                        End If
                        .Item("row") = "index"
                    End With
                End If
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("sno") = cnt
                    .Item("lname") = ro("lname")
                    .Item("add") = ro("add") & String.Empty
                    .Item("city") = ro("city") & String.Empty
                    ' The phone numbers are joined with double spaces and trimmed, and then each
                    ' double space becomes ", ", giving a comma-separated list.
                    .Item("phone") = Replace(Trim(CStr(ro("mobile") & "  " & ro("office") & "  " & ro("phone1") & "  " & ro("phone"))), "  ", ", ", 1, , vbBinaryCompare)
                    .Item("row") = "main"
                End With
                cnt += 1
                cnt1 = 0

                If CStr(txtAddress.Text) = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("lname") = ro("add") & String.Empty
                        .Item("add") = ro("add1") & String.Empty
                        .Item("city") = ro("city") & String.Empty
                        .Item("phone") = Replace(Trim(CStr(ro("mobile") & "  " & ro("office") & "  " & ro("phone1") & "  " & ro("phone"))), "  ", ", ", 1, , vbBinaryCompare)
                        .Item("row") = "add"
                        If InStr(CStr(comptype), "FINANCE COMPANY") > 0 Then
                            ' The loan is matched on the entry's ord value; if several loan rows
                            ' match, the last one's vehicle and guarantor text is kept.
                            For Each ro1 As DataRow In dtFin1.Select("code='" & ro("ord") & "'")
                                .Item("phone") = ro1("txtMake") & " " & ro1("txtModel") & " " & ro1("txtVehicleNo") & "  (" & Trim(ro1("txtG1name") & " " & ro1("txtG1mobile") & " " & ro1("txtG1phone")) & ") "

                            Next
                        End If

                    End With

                End If
                If CStr(txtLastRec.Text) = "YES" Then
                    Dim dt1 As New DataTable
                    ' Only the first row returned is used; when nothing is returned, no "rec" row
                    ' is added.
                    dt1 = LastReceipt_Get(ro("id"), ro("ordno"))
                    If dt1.Rows.Count > 0 Then
                        Dim lastRow As DataRow = dt1.Rows(0)
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("ddate") = lastRow("e_date")
                            ' Voucher number and remark are joined and cut to 20 characters before
                            ' trimming.
                            .Item("vcn") = Trim(Mid(CStr(lastRow("vchno") & " " & lastRow("remark")), 1, 20))
                            ' Order numbers starting with "C6" show the last entry as a receipt
                            ' from the credit column; all others show it as a payment from the
                            ' debit column.
                            If Mid(CStr(ro("ordno")), 1, 2) = "C6" Then
                                .Item("city") = "Rcpt"
                                .Item("final") = lastRow("credit")
                                .Item("balance") = lastRow("credit")
                            Else
                                .Item("city") = "Pymt"
                                .Item("final") = lastRow("debit")
                                .Item("balance") = lastRow("debit")
                            End If
                            .Item("comulative") = 0
                            .Item("duedate") = Format(lastRow("e_date"), "dd-MM-yy")
                            .Item("duedays") = DateDiff(DateInterval.Day, CDate(lastRow("e_date")), Today.Date)
                            .Item("row") = "rec"
                        End With
                    End If
                End If
            End If
            ' TxtPrintEmi limits how many entries are listed per party, for example 3 lists only
            ' the first three by date. Later entries still move checkName but add nothing to the
            ' total, because the total grows only inside this block.
            If cnt2 <= Val(TxtPrintEmi.Text) Then
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = ro("ddate")
                    .Item("vcn") = ro("vcn")
                    .Item("final") = ro("final")
                    ' With PDC, the signed balance is used as stored. Otherwise post-dated amounts
                    ' are taken off the absolute balance, for example a balance of -500 with
                    ' pdless 100 gives 400.
                    If CStr(txtCheque.Text) = "WITH PDC" Then
                        .Item("balance") = ro("balance")
                        .Item("pdless") = ro("pdless")
                        nameTotal1 += ro("balance")
                        nameTotal += ro("balance")
                    Else
                        .Item("balance") = Math.Abs(ro("balance")) - ro("pdless")
                        .Item("pdless") = ro("pdless")
                        nameTotal1 = nameTotal1 + Math.Abs(ro("balance")) - ro("pdless")
                        nameTotal = nameTotal + Math.Abs(ro("balance")) - ro("pdless")
                    End If

                    ' comulative shows the party's running total up to this entry; nameTotal1 goes
                    ' back to zero only when a group total is written.
                    .Item("comulative") = nameTotal1
                    .Item("duedate") = Format(ro("duedate"), "dd-MM-yy")
                    .Item("duedays") = DateDiff(DateInterval.Day, CDate(ro("duedate")), Today.Date)
                    .Item("row") = "sub"
                End With
                cnt1 += 1
                ' Adjustment lines are added only for the ALL and PENDALL modes, and only when
                ' myDtPend has rows.
                If (txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL") AndAlso myDtPend.Rows.Count > 0 Then
                    For Each ro1 As DataRow In myDtPend.Select("adjvoucher=" & ro("voucher"), "")
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("ddate") = ro1("e_date")
                            ' The adjusted amount is shown in brackets only when it differs from
                            ' the voucher's absolute total, with setting.Deci decimals; for
                            ' example, Deci 2 gives the format "0.00".
                            .Item("vcn") = ro1("vchno") & IIf(Trim(ro1("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(ro1("final")) - ro1("vamount") = 0, "", "(" & Format(Math.Abs(ro1("vamount")), "0." & New String("0", setting.Deci)) & ")")
                            .Item("final") = Math.Abs(ro1("final"))
                            .Item("balance") = ""
                            .Item("comulative") = ""
                            ' For adjustment rows, the duedate column holds the day count from the
                            ' entry date to the adjustment date rather than a date.
                            .Item("duedate") = DateDiff(DateInterval.Day, CDate(ro("dDate")), CDate(ro1("e_date")))
                            .Item("duedays") = DateDiff(DateInterval.Day, CDate(ro1("E_date")), Today.Date)
                            .Item("row") = "subi"
                        End With
                    Next
                End If
                cnt2 += 1
            End If
            ' These are updated after each row, so the next row's group and heading tests compare
            ' against the row just handled.
            checkName = Trim(CStr(ro("lname") & ro("city") & String.Empty))
            If CStr(txtIndexOnPrint.Text) = "AREA" Then
                printName = ro("areaNAme") & String.Empty
            ElseIf CStr(txtIndexOnPrint.Text) = "ROUT" Then
                printName = ro("routNAme") & String.Empty
            ElseIf CStr(txtIndexOnPrint.Text) = "CITY" Then
                printName = ro("city") & String.Empty
            End If
            ' The last selected row has no following group change, so its group's total has to be
            ' written here.
            If curRow1 = selRows.Length AndAlso nameTotal <> 0 Then
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1)("row") = "line"
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("balance") = nameTotal
                    .Item("row") = "total"
                End With
                nameTotal = 0
            End If
        Next
        If pp = "VIEW" Or pp = "PRINT" Then
            If CStr(txtPage.Text) = "FULL PAGE" Then
                AddHandler printDoc.PrintPage, AddressOf Me.Print_FullPage
                totalRows = dt.Rows.Count
            ElseIf CStr(txtPage.Text) = "FULL PAGE PDC" Then
                AddHandler printDoc.PrintPage, AddressOf Me.Print_FullPagePDC
                totalRows = dt.Rows.Count
            ElseIf CStr(txtPage.Text) = "FULL PAGE COMULATIVE" Then
                AddHandler printDoc.PrintPage, AddressOf Me.Print_FullPageComulative
                totalRows = dt.Rows.Count
            ElseIf CStr(txtPage.Text) = "2 COLUMN" Then
                AddHandler printDoc.PrintPage, AddressOf Me.Print_2COLUMN
                ' Two-column layouts fit two table rows per printed line, so half the count is
                ' used, which may be fractional, for example 101 rows gives 50.5.
                totalRows = CDbl(dt.Rows.Count / 2)
            ElseIf CStr(txtPage.Text) = "2 COLUMN COMULATIVE" Then
                AddHandler printDoc.PrintPage, AddressOf Me.Print_2COLUMN_COMULATIVE
                totalRows = CDbl(dt.Rows.Count / 2)
            End If
        End If
        ' totalPage is the ceiling of totalRows / rowPerPage. One extra row is then counted for
        ' each page after the first, and the ceiling is taken again. For example, 100 rows at 48
        ' per page gives 3 pages, then 102 rows and still 3 pages; 95 rows gives 2 pages, then 96
        ' rows and still 2 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        ' The page counter, row cursor and carried debit, credit and balance are reset before
        ' anything is drawn, so a new view or print starts at page one with zero carried amounts.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0
        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The form stays disabled while the preview is open; the preview is given this
                ' form and DGV as the place to return to.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = printDoc
            ElseIf pp = "PRINT" Then
                printDoc.Print()
            ElseIf pp = "EXCEL" Then
                ' Export takes a separate path, and no page handler is attached to printDoc for
                ' it.
                ReportExport_FullPage(pp)
            End If
        Else
            ' An empty result shows a message instead of opening an empty preview or print.
            MsgBox("No record found")
        End If
    End Sub

End Class
