' Flattens the form's loan EMI data into the shared table dt, then previews, prints or exports it.
' Report_PrintEMISummary_number copies myDt, walks the rows with a non-zero balance in the chosen
' sort order, and appends typed rows to dt: an optional group heading, a party line, address, last
' receipt, EMI lines and pending adjustments. The "row" column records which kind each row is. It
' then attaches a PrintPage handler, computes the form-level paging counters and resets them
' before any output starts. ReportExport starts a BackgroundWorker whose handlers perform the
' Excel export.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MaterialSkin.Controls

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "VIEW", "PRINT" or "EXCEL". Any other value still rebuilds dt and
    ''' recomputes paging, but shows nothing unless dt is empty.
    ''' </summary>
    Public Sub Report_PrintEMISummary_number(pp As String)
        ' dt is form-level and replaced on each call. Columns added by name alone are String
        ' columns, so numbers and dates are stored as text.
        dt = New DataTable
        dt.Columns.Add("lname")
        dt.Columns.Add("add")
        dt.Columns.Add("city")
        dt.Columns.Add("phone")
        dt.Columns.Add("ddate")
        dt.Columns.Add("vcn")
        dt.Columns.Add("emiAmount")
        dt.Columns.Add("totalEmi")
        dt.Columns.Add("dueEmi")
        dt.Columns.Add("balance")
        dt.Columns.Add("overDueEmi")
        dt.Columns.Add("OverDueEmiAmount")
        dt.Columns.Add("recEmi")
        dt.Columns.Add("emistart")
        dt.Columns.Add("pdless")
        dt.Columns.Add("duedate")
        dt.Columns.Add("duedays")
        dt.Columns.Add("overdays")
        dt.Columns.Add("comulative")
        dt.Columns.Add("remark")
        dt.Columns.Add("row")
        dt.Columns.Add("sno")

        dt.Columns.Add("phmob")
        dt.Columns.Add("phoff")
        dt.Columns.Add("phpho1")
        dt.Columns.Add("phpho2")
        dt.Columns.Add("make")
        dt.Columns.Add("model")
        dt.Columns.Add("vehicleno")
        dt.Columns.Add("gaurnter")
        dt.Columns.Add("gphmob")
        dt.Columns.Add("gphoff")
        dt.Columns.Add("area")
        dt.Columns.Add("final")
        Dim pd As New Printing.PrintDocument
        Dim myIndex As String = String.Empty
        ' Fixed 48 lines per page, used by the page-count arithmetic after the loop.
        rowPerPage = 48
        Dim lastIndex As String = String.Empty
        Dim RecDisp As Double = 0
        Dim RecCount As Double = 0
        Dim areaIndex As String = String.Empty
        Dim dtEMI As New DataTable
        ' The grouping column is placed ahead of lname, so rows sharing an area, rout or city stay
        ' contiguous and the heading test below fires once per group. Any unrecognised choice
        ' sorts as for LEDGER NAME.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            myIndex = " lname,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            myIndex = " areaName,lname,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            myIndex = " routNAme,lname,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            myIndex = " city,lname,VCN"
        Else
            myIndex = " lname,VCN"
        End If
        Dim srno As Integer = 1
        Dim i As Integer = 0
        Dim k As Integer = 1
        Dim dt1 As New DataTable
        dt1 = myDt.Copy
        Dim row1 As DataRow
        ' Rows with a zero balance are skipped entirely. The lastIndex comparison only detects a
        ' new party correctly because the sort keeps each party's rows together.
        For Each row1 In dt1.Select("balance<>0", myIndex)
            RecCount = RecCount + 1
            ' The party key is lname and city joined, for example "RAM" and "PUNE" give "RAMPUNE".
            ' Further loans of the same party add no new party line.
            If lastIndex <> Trim(row1("lname") & row1("city") & String.Empty) Then
                k = 1


                ' A heading row is added only when a party change coincides with a new grouping
                ' value. areaIndex starts empty, so the first group gets a heading unless its own
                ' value is empty.
                If (txtIndexOnPrint.Text = "AREA" And areaIndex <> row1("areaName") & String.Empty) Or (txtIndexOnPrint.Text = "ROUT" And areaIndex <> row1("routName") & String.Empty) Or (txtIndexOnPrint.Text = "CITY" And areaIndex <> row1("city") & String.Empty) Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        If txtIndexOnPrint.Text = "AREA" Then
                            .Item("lname") = row1("areaNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "ROUT" Then
                            .Item("lname") = row1("routNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "CITY" Then
                            .Item("lname") = row1("city") & String.Empty
                        End If
                        .Item("row") = "index"
                    End With
                End If

                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    ' srno counts parties, not loans.
                    .Item("sno") = srno
                    .Item("lname") = row1("lname")
                    .Item("add") = row1("add") & String.Empty
                    .Item("city") = row1("city") & String.Empty
                    ' The four numbers are joined with two spaces and the double spaces are turned
                    ' into ", ". For example, "98", "11", "22" and "33" become "98, 11, 22, 33".
                    .Item("phone") = Replace(Trim(row1("mobile") & "  " & row1("office") & "  " & row1("phone1") & "  " & row1("phone")), "  ", ", ")
                    .Item("phmob") = row1("mobile") & String.Empty
                    .Item("phoff") = row1("office") & String.Empty
                    .Item("phpho1") = row1("phone1") & String.Empty
                    .Item("phpho2") = row1("phone") & String.Empty


                    .Item("area") = row1("areaName") & String.Empty
                    .Item("row") = "main"
                End With
                srno = srno + 1
                i = 0

                If txtAddress.Text = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("lname") = row1("add") & String.Empty
                        .Item("add") = row1("add1") & String.Empty
                        .Item("city") = row1("city") & String.Empty
                        .Item("phone") = Replace(Trim(row1("mobile") & "  " & row1("office") & "  " & row1("phone1") & "  " & row1("phone")), "  ", ", ")
                        .Item("row") = "add"
                        ' This second assignment to phone replaces the one above. It holds make,
                        ' model and vehicle number, followed by the trimmed guarantor name and
                        ' numbers in parentheses.
                        .Item("phone") = row1("txtMake") & " " & row1("txtModel") & " " & row1("txtVehicleNo") & "  (" & Trim(row1("txtG1name") & " " & row1("txtG1mobile") & " " & row1("txtG1phone")) & ") "
                        .Item("make") = row1("txtMake") & String.Empty
                        .Item("model") = row1("txtModel") & String.Empty
                        .Item("vehicleno") = row1("txtVehicleNo") & String.Empty
                        .Item("gaurnter") = row1("txtG1name") & String.Empty
                        .Item("gphmob") = row1("txtG1Mobile") & String.Empty
                        .Item("gphoff") = row1("txtG1phone") & String.Empty
                    End With
                End If
                If txtLastRec.Text = "YES" Then
                    Dim dtl As New DataTable
                    ' Only the first row returned for this party's id and ORDNO is used.
                    dtl = LastReceipt_Get(row1("id"), row1("ORDNO"))
                    If dtl.Rows.Count > 0 Then
                        With dtl.Rows(0)
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = dtl.Rows(0)("e_date")
                                ' The voucher number and remark are joined and cut to their first
                                ' 20 characters.
                                .Item("vcn") = Trim(Mid(dtl.Rows(0)("vchno") & " " & dtl.Rows(0)("remark"), 1, 20))
                                ' An ordno starting with "C6" shows the credit as "Rcpt". Every
                                ' other prefix shows the debit as "Pymt".
                                If Mid(row1("ordno"), 1, 2) = "C6" Then
                                    .Item("city") = "Rcpt"
                                    .Item("emiAmount") = dtl.Rows(0)("credit")
                                    .Item("balance") = dtl.Rows(0)("credit")
                                Else
                                    .Item("city") = "Pymt"
                                    .Item("emiAmount") = dtl.Rows(0)("debit")
                                    .Item("balance") = dtl.Rows(0)("debit")
                                End If

                                .Item("comulative") = 0
                                .Item("duedate") = Format(dtl.Rows(0)("e_date"), "dd-MM-yy")
                                ' Whole days from the receipt date to today, positive for past
                                ' dates.
                                .Item("duedays") = DateDiff(DateInterval.Day, dtl.Rows(0)("e_date"), Today.Date)
                                .Item("row") = "rec"

                            End With

                        End With

                    End If
                End If

            End If


            Dim lastRecCount As Double
            ' Selects every dt1 row with the same ordno and id as the current row, whatever its
            ' balance, and adds each as a "sub" line.
            For Each row2 In dt1.Select("ordno='" & row1("ordno") & "' and id='" & row1("id") & "'", "")
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("ddate") = row2("emifromdate")
                    .Item("vcn") = row2("vcn")
                    .Item("emiAmount") = row2("emiamount")
                    .Item("totalemi") = row2("actuleEmi")
                    .Item("dueEmi") = row2("dueemi")
                    .Item("balance") = row2("balance")
                    .Item("overDueEmi") = row2("overDueemi")
                    .Item("overDueEmiAmount") = row2("overBalance")
                    ' The received count is actuleEmi minus dueEmi, for example 24 minus 10 gives
                    ' 14.
                    .Item("recEmi") = row2("actuleEmi") - row2("dueEmi")
                    .Item("comulative") = RecDisp
                    .Item("duedate") = Format(row2("emifromdate"), "dd-MM-yy")
                    .Item("duedays") = DateDiff(DateInterval.Day, row2("emifromdate"), Today.Date)
                    .Item("row") = "sub"
                    .Item("emistart") = row2("emifromdate")
                End With
            Next row2
            i = i + 1
            ' Pending adjustments are added only when txtAdjusment is ALL or PENDALL and myDtPend
            ' has rows. They are matched by comparing adjvoucher with this row's voucher as an
            ' unquoted value.
            If (txtAdjusment.Text = "ALL" Or txtAdjusment.Text = "PENDALL") AndAlso myDtPend.Rows.Count > 0 Then
                For Each row2 In myDtPend.Select("adjvoucher=" & row1("voucher"), "")
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("ddate") = row2("e_date")
                        ' When the absolute final differs from vamount, the absolute vamount is
                        ' appended in parentheses with Setting.Deci decimals. For example, final
                        ' -500, vamount 300 and Deci 2 give "(300.00)".
                        .Item("vcn") = row2("vchno") & IIf(Trim(row2("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(row2("final")) - row2("vamount") = 0, "", "(" & Format(Math.Abs(row2("vamount")), "0." & New String("0", Setting.Deci)) & ")")
                        .Item("final") = Math.Abs(row2("final"))
                        .Item("balance") = ""
                        .Item("comulative") = ""
                        ' For these rows duedate holds a day count, from the main row's dDate to
                        ' the adjustment date, not a date.
                        .Item("duedate") = DateDiff(DateInterval.Day, row1("dDate"), row2("E_date"))
                        .Item("duedays") = DateDiff(DateInterval.Day, row2("E_date"), Today.Date)
                        .Item("row") = "subi"

                    End With
                Next row2
            End If
            k = k + 1
            ' The keys are updated only after all child rows are added, so the next iteration
            ' compares against this row.
            lastIndex = Trim(row1("lname") & row1("city") & String.Empty)
            If txtIndexOnPrint.Text = "AREA" Then
                areaIndex = row1("areaNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "ROUT" Then
                areaIndex = row1("routNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "CITY" Then
                areaIndex = row1("city") & String.Empty
            End If
            lastRecCount = RecCount
            lastRecCount = myDt.Rows.Count
        Next

        ' myChoice "dueemisummary" overrides the page layout. The 2 COLUMN layouts halve totalRows
        ' because two entries share one printed line. With no match, no handler is attached and
        ' totalRows keeps its earlier value; EXCEL also keeps it.
        If pp = "VIEW" Or pp = "PRINT" Then
            If myChoice = "dueemisummary" Then
                AddHandler pd.PrintPage, AddressOf Print_FullPage_DueEmiSummary
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE" Then
                AddHandler pd.PrintPage, AddressOf Print_FullPage
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE PDC" Then
                AddHandler pd.PrintPage, AddressOf Print_FullPagePDC
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then
                AddHandler pd.PrintPage, AddressOf Print_FullPageComulative
                totalRows = dt.Rows.Count
            ElseIf txtPage.Text = "2 COLUMN" Then
                AddHandler pd.PrintPage, AddressOf Print_2COLUMN
                totalRows = dt.Rows.Count / 2
            ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then
                AddHandler pd.PrintPage, AddressOf Print_2COLUMN_COMULATIVE
                totalRows = dt.Rows.Count / 2
            End If

        End If

        ' The ceiling is taken twice: once for the data rows, then again after adding one row for
        ' each page break. For example, 96 rows give 2 pages, totalRows becomes 97, and the second
        ' pass gives 3.
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ' These shared counters must be reset before preview or printing begins, or a new run
        ' would continue from the previous page, row and carried totals.
        curPage = 1
        curRow = 0
        carrDebit = 0 : carrCredit = 0 : carrBalance = 0
        ' An empty dt only shows a message; no preview, print or export runs.
        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' This form stays disabled while the preview is open. The preview receives the
                ' page count and the document to render.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "PRINT" Then
                ' The document prints at once to the printer in its PrinterSettings (the default
                ' printer unless changed), with no preview.
                pd.Print()
            ElseIf pp = "EXCEL" Then
                ReportExport()
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

    ''' <summary>
    ''' Shows progress on pleasewaitform, scaled 0 to 100, then returns immediately. The export
    ''' itself runs in the DoWork handler on a background thread, while the progress and completion
    ''' handlers run back on the UI thread.
    ''' </summary>
    Public Sub ReportExport()
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = 100
        pleasewaitform.lblMsg1.Text = "Report Generated"
        pleasewaitform.lblMsg2.Text = "Generating Excel"
        pleasewaitform.Refresh()

        ' The file goes in the Exports folder beside the executable, with a time-based unique
        ' suffix. It is stored in form-level ExcelFilename rather than passed to the worker.
        ExcelFilename = My.Application.Info.DirectoryPath + "\Exports\" & "DueEmiSummary_" & FileNamesModule.GetUniqeNumber_FromDateTime & ".xls"
        myBg = New System.ComponentModel.BackgroundWorker
        AddHandler myBg.DoWork, AddressOf Report_ExportEMISummary_Number_DoWork
        AddHandler myBg.ProgressChanged, AddressOf Report_ExportEMISummary_Number_ProgressChanged
        AddHandler myBg.RunWorkerCompleted, AddressOf Report_ExportEMISummary_Number_RunWorkerCompleted
        ' This must be set before RunWorkerAsync, since ReportProgress throws when progress
        ' reporting is off.
        myBg.WorkerReportsProgress = True
        myBg.RunWorkerAsync()

    End Sub

End Class
