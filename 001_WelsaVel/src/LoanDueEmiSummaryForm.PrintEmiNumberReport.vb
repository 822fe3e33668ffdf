' Builds a flat table of print lines from the due-EMI rows in myDt, then previews, prints or
' exports it. Report_PrintEMI_number walks myDt sorted by the chosen index and groups rows per
' borrower, keyed on name plus city. It writes rows into dt, each tagged in its "row" column as
' index, main, add, rec, sub, subi, line or total. The page handler chosen from txtPage later
' reads dt together with the form's shared totalRows, totalPage, curPage and curRow fields, so all
' of these are set before the preview or print starts.
Imports System.Drawing.Printing

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "VIEW" opens the preview form, "PRINT" sends the document to the
    ''' printer and "EXCEL" hands dt to ReportExport_FullPage.
    ''' </summary>
    Public Sub Report_PrintEMI_number(ByVal pp As String)

        ' dt is rebuilt on every call. Columns added by name alone are string columns, so numbers
        ' and dates are stored as text. The "row" tag is what the page handlers use to format each
        ' line.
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

        Dim PrintDoc As New PrintDocument
        Dim myOrd As String = String.Empty
        ' The page count below uses 48 lines per page.
        rowPerPage = 48


        Dim ledName As String = String.Empty
        Dim carrBalance As Double = 0
        ' trNo counts the rows visited so the last one can be detected and its borrower total
        ' written.
        Dim trNo As Double = 0
        Dim areaName As String = String.Empty
        Dim dtWadd As New DataTable

        ' mloan is loaded only when both conditions hold. The same conditions guard its only use,
        ' in the address row.
        If InStr(comptype, "FINANCE COMPANY") > 0 Then
            If txtAddress.Text = "YES" Then
                Dim cnn As New OleDb.OleDbConnection
                cnn.ConnectionString = connectionString
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = cnn
                cmd.CommandText = "select * from mloan order by code"
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                cnn.Open()
                da.Fill(dtWadd)
                cnn.Close()
            End If
        End If

        ' Any index value not listed sorts like "LEDGER NAME". Within a group, rows stay ordered
        ' by name, date and voucher.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            myOrd = " lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            myOrd = " areaName,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            myOrd = " routNAme,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            myOrd = " city,lname,ddate,VCN"
        Else
            myOrd = " lname,ddate,VCN"
        End If

        ' sl numbers the borrowers. sls counts the EMI lines written for the current borrower. ind
        ' is the position of the current row within that borrower's rows and is reset to 1 for
        ' each new borrower.
        Dim sl As Integer = 1
        Dim sls As Integer = 0
        Dim ind As Integer = 1

        For Each r As DataRow In myDt.Select("", myOrd)

            trNo = trNo + 1

            ' A change of name plus city starts a new borrower. The previous borrower's total is
            ' written first, so totals always follow their own EMI lines.
            If ledName <> Trim(r("lname") & r("city") & String.Empty) Then
                ind = 1
                ' A closing line and total row are written only for a nonzero balance.
                If carrBalance <> 0 Then
                    dt.Rows.Add()

                    dt.Rows(dt.Rows.Count - 1)("row") = "line"

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("balance") = carrBalance
                        .Item("row") = "total"
                    End With

                    carrBalance = 0
                End If

                ' A group header is checked only at a borrower change. areaName starts empty, so
                ' the first group gets a header unless its own value is empty.
                If (txtIndexOnPrint.Text = "AREA" And areaName <> r("areaName") & String.Empty) Or
                        (txtIndexOnPrint.Text = "ROUT" And areaName <> r("routName") & String.Empty) Or
                        (txtIndexOnPrint.Text = "CITY" And areaName <> r("city") & String.Empty) Then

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
                    .Item("sno") = sl
                    .Item("lname") = r("lname")
                    .Item("add") = r("add") & String.Empty
                    .Item("city") = r("city") & String.Empty
                    ' The four numbers are joined with double spaces, and each double space then
                    ' becomes ", ". For example, A, B, C and D give "A, B, C, D".
                    .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ", 1, -1)
                    .Item("row") = "main"
                End With

                sl = sl + 1
                sls = 0

                If txtAddress.Text = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("lname") = r("add") & String.Empty
                        .Item("add") = r("add1") & String.Empty
                        .Item("city") = r("city") & String.Empty
                        .Item("phone") = Replace(Trim(r("mobile") & "  " & r("office") & "  " & r("phone1") & "  " & r("phone")), "  ", ", ", 1, -1)
                        .Item("row") = "add"

                        If InStr(comptype, "FINANCE COMPANY") > 0 Then
                            ' The address row's phone column is replaced by vehicle and guarantor
                            ' details from the mloan row whose code matches "ord". If several rows
                            ' match, the last one wins.
                            For Each rrr As DataRow In dtWadd.Select("code='" & r("ord") & "'")

                                .Item("phone") = rrr("txtMake") & " " & rrr("txtModel") & " " & rrr("txtVehicleNo") & "  (" &
                                    Trim(rrr("txtG1name") & " " & rrr("txtG1mobile") & " " & rrr("txtG1phone")) & ") "

                            Next
                        End If

                    End With
                End If

                If txtLastRec.Text = "YES" Then
                    Dim rrt As New DataTable

                    ' Only the first row LastReceipt_Get returns is used. This "rec" row is not
                    ' added to the running balance.
                    rrt = LastReceipt_Get(r!id, r!ordno)
                    If rrt.Rows.Count > 0 Then
                        With rrt.Rows(0)
                            dt.Rows.Add()
                            Dim recRow As DataRow = dt.Rows(dt.Rows.Count - 1)
                            recRow("ddate") = !e_date
                            recRow("vcn") = Trim(Mid((!vchno & " " & !remark), 1, 20))
                            ' An ordno starting with "C6" is shown as a receipt using its credit.
                            ' Any other ordno is shown as a payment using its debit.
                            If Mid(r!ordno, 1, 2) = "C6" Then
                                recRow("city") = "Rcpt"
                                recRow("final") = !credit
                                recRow("balance") = !credit
                            Else
                                recRow("city") = "Pymt"
                                recRow("final") = !debit
                                recRow("balance") = !debit
                            End If
                            recRow("comulative") = 0
                            recRow("duedate") = Format(!e_date, "dd-MM-yy")
                            ' duedays is the number of whole days from the entry date to today.
                            recRow("duedays") = DateDiff(DateInterval.Day, CDate(!e_date), Today.Date)
                            recRow("row") = "rec"
                        End With
                    End If
                End If


            End If

            ' Only the first Val(TxtPrintEmi.Text) rows of each borrower are printed and summed.
            ' With "3" and five rows, rows 4 and 5 are skipped. Non-numeric text gives 0, so no
            ' EMI lines are written.
            If ind <= Val(TxtPrintEmi.Text) Then

                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = r("ddate")
                    .Item("vcn") = r("vcn")
                    .Item("final") = r("final")


                    ' With PDC, the signed balance is printed and added to the running balance as
                    ' it stands.
                    If txtCheque.Text = "WITH PDC" Then
                        .Item("balance") = (r("balance"))
                        .Item("pdless") = r("pdless")
                        carrBalance = carrBalance + (r("balance"))
                    Else
                        ' Without PDC the row and the running balance both take
                        ' |balance| - pdless. For balance -500 and pdless 200 each adds 300.
                        .Item("balance") = Math.Abs(r("balance")) - r("pdless")
                        .Item("pdless") = r("pdless")
                        carrBalance = carrBalance + Math.Abs(r("balance")) - r("pdless")
                    End If

                    ' The cumulative column is the borrower's running balance.
                    .Item("comulative") = carrBalance
                    .Item("duedate") = Format(r("duedate"), "dd-MM-yy")
                    .Item("duedays") = DateDiff(DateInterval.Day, CDate(r("duedate")), Today.Date)

                    .Item("row") = "sub"

                End With

                sls = sls + 1

                If txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL" Then
                    If myDtPend.Rows.Count > 0 Then
                        ' Adjustments linked to this EMI's voucher become "subi" lines. Their
                        ' blank balance and cumulative columns leave the running balance
                        ' unchanged.
                        For Each rr As DataRow In myDtPend.Select("adjvoucher=" & r("voucher"), "")
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = rr("e_date")
                                ' The amount is appended only when |final| differs from vamount.
                                ' It is formatted to Setting.Deci decimals, so with Deci = 2 a
                                ' vamount of 150 shows as "(150.00)".
                                .Item("vcn") = rr("vchno") & IIf(Trim(rr("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(rr("final")) - rr("vamount") = 0, "", "(" & Format(Math.Abs(rr("vamount")), "0." & New String("0", Setting.Deci)) & ")")

                                .Item("final") = Math.Abs(rr("final"))
                                .Item("balance") = ""
                                .Item("comulative") = ""
                                ' For these lines, duedate holds the days from the EMI date to the
                                ' adjustment date, not a date.
                                .Item("duedate") = DateDiff(DateInterval.Day, CDate(r("dDate")), CDate(rr("e_date")))
                                .Item("duedays") = DateDiff(DateInterval.Day, CDate(rr("E_date")), Today.Date)
                                .Item("row") = "subi"
                            End With
                        Next
                    End If
                End If

                ind = ind + 1
            End If

            ' The borrower key and group value are saved after every row so the next row can be
            ' compared with them.
            ledName = Trim(r("lname") & r("city") & String.Empty)

            If txtIndexOnPrint.Text = "AREA" Then
                areaName = r("areaNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "ROUT" Then
                areaName = r("routNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "CITY" Then
                areaName = r("city") & String.Empty
            End If

            ' After the last row there is no next borrower to trigger the flush, so the final
            ' total is written here.
            If trNo = myDt.Rows.Count Then
                If carrBalance <> 0 Then
                    dt.Rows.Add()

                    dt.Rows(dt.Rows.Count - 1)("row") = "line"

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("balance") = carrBalance
                        .Item("row") = "total"
                    End With

                    carrBalance = 0

                End If
            End If

        Next

        ' Each layout attaches its own PrintPage handler. The two-column layouts count half as
        ' many rows because two rows share a line.
        If pp = "VIEW" Or pp = "PRINT" Then
            If txtPage.Text = "FULL PAGE" Then
                AddHandler PrintDoc.PrintPage, AddressOf Print_FullPage
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE PDC" Then
                AddHandler PrintDoc.PrintPage, AddressOf Print_FullPagePDC
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then
                AddHandler PrintDoc.PrintPage, AddressOf Print_FullPageComulative
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "2 COLUMN" Then
                AddHandler PrintDoc.PrintPage, AddressOf Print_2COLUMN
                totalRows = dt.Rows.Count / 2
            ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then
                AddHandler PrintDoc.PrintPage, AddressOf Print_2COLUMN_COMULATIVE
                totalRows = dt.Rows.Count / 2
            End If
        End If

        ' The page count is computed twice, the second time with one extra row for each page after
        ' the first. For example, 96 rows fill 2 pages exactly; counting 1 extra row gives 97,
        ' which needs 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If

        ' The handlers advance curPage and curRow as pages print, so both must start fresh on each
        ' run.
        curPage = 1
        curRow = 0

        carrDebit = 0
        carrCredit = 0
        ' Me.carrBalance is the form's field, which the local carrBalance used in the loop
        ' shadows. It is reset here for the print handlers.
        Me.carrBalance = 0
        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The preview form is given this form and DGV so focus can return to them, and
                ' this form stays disabled meanwhile.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "PRINT" Then
                ' Print raises PrintPage on the attached handler until that handler reports no
                ' more pages.
                PrintDoc.Print()
            ElseIf pp = "EXCEL" Then
                ' The export is built from dt, and the page counts above play no part in it.
                ReportExport_FullPage(pp)
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

End Class
