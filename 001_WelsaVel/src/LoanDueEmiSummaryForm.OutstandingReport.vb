' Builds the outstanding EMI report as a flat DataTable of tagged rows, then previews, prints or
' exports it. Report walks the records in myDt in the chosen sort order. Each time the ledger name
' plus city changes, it closes the previous block with a line and total row and opens a new header
' block. Each kept record gives a detail row, optionally followed by its adjustments from
' myDtPend. The table dt, with totalRows, totalPage, curPage, curRow and the carry totals, is
' shared state set before pd is printed or previewed.
Imports System.Data.OleDb
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

#Region "printing"

    '******************************12 Dec 2008 Printing
    Public Sub Report(ByVal pp As String)
        ' dt is rebuilt on every call. The "row" column tags each row as index, main, add, rec,
        ' sub, subi, line or total, and sno numbers the ledger blocks.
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


        Dim pd As New Printing.PrintDocument

        Dim myFilter As String = String.Empty

        rowPerPage = 48

        Dim tempLedger As String = String.Empty
        Dim total As Double = 0

        Dim myOldInAreaCode As String = String.Empty
        Dim myLoanDt As New DataTable

        ' The loan master is loaded only when a finance company prints addresses. It supplies the
        ' vehicle and guarantor text for the address rows below and is left empty otherwise.
        If InStr(comptype, "FINANCE COMPANY") > 0 Then
            If txtAddress.Text = "YES" Then
                Dim cn As New OleDbConnection
                cn.ConnectionString = connectionString
                Dim cm As New OleDbCommand
                cm.Connection = cn

                cm.CommandText = "select * from mloan order by code"
                Dim da5 As New OleDbDataAdapter(cm)
                cn.Open()
                da5.Fill(myLoanDt)
                cn.Close()
            End If
        End If

        ' Each sort puts the grouping field first, if any, then ledger name and city. This keeps
        ' one ledger's records adjacent, so the change tests below open each block once.
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            myFilter = " lname,city,edate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            myFilter = " areaName,lname,city,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            myFilter = " routNAme,lname,city,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            myFilter = " city,lname,ddate,VCN"
        Else
            myFilter = " lname,city,ddate,VCN"
        End If


        ' sno counts ledger blocks from 1, and iSubSno counts detail rows within the current block
        ' and restarts at each new ledger.
        Dim sno = 1
        Dim iSubSno = 0

        For Each dr1 As DataRow In myDt.Select("", myFilter)
            Dim pdFlag As Boolean = False
            'is partial in pending then skip from print if full payement
            If myChoice = "nonstarter" Then
                ' For nonstarter, a record with any pending row on the same ord is skipped.
                Dim pd1 As DataRow() = myDtPend.Select("ord='" & dr1("ord") & "'")
                For Each dr2 As DataRow In pd1
                    pdFlag = True
                    Exit For
                Next
            End If

            If pdFlag = True Then
                GoTo nextRecord
            End If


            ' tempLedger starts empty, so the first kept record always opens a block unless its
            ' name and city are both blank.
            If tempLedger <> Trim(dr1("lname") & dr1("city") & String.Empty) Then

                ' A block whose running total is exactly zero gets no line or total row.
                If total <> 0 Then
                    dt.Rows.Add()
                    dt.Rows(dt.Rows.Count - 1).Item("row") = "line"

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("balance") = total
                        .Item("row") = "total"
                    End With

                    total = 0
                End If

                ' myOldInAreaCode starts empty, so the first record under AREA, ROUT or CITY gets
                ' an index row. Later ones get an index row only when the grouping value changes
                ' at a ledger change.
                If (txtIndexOnPrint.Text = "AREA" And myOldInAreaCode <> dr1("areaName") & String.Empty) _
                    Or (txtIndexOnPrint.Text = "ROUT" And myOldInAreaCode <> dr1("routName") & String.Empty) _
                             Or (txtIndexOnPrint.Text = "CITY" And myOldInAreaCode <> dr1("city") & String.Empty) Then
                    'index row
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        If txtIndexOnPrint.Text = "AREA" Then
                            .Item("lname") = dr1("areaNAme") & String.Empty

                        ElseIf txtIndexOnPrint.Text = "ROUT" Then
                            .Item("lname") = dr1("routNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "CITY" Then
                            .Item("lname") = dr1("city") & String.Empty
                        End If
                        .Item("row") = "index"
                    End With

                End If


                ' The main row carries the ledger's serial number and contact details; the records
                ' themselves follow as sub rows.
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    .Item("sno") = sno
                    .Item("lname") = dr1("lname")
                    .Item("add") = dr1("add") & String.Empty
                    .Item("city") = dr1("city") & String.Empty

                    ' The four numbers are joined with double spaces, the outer blanks trimmed,
                    ' and each double space turned into a comma. For example, 98, 11, 22 and 33
                    ' give "98, 11, 22, 33".
                    .Item("phone") = Replace(Trim(dr1("mobile") & "  " & dr1("office") & "  " & dr1("phone1") & "  " & dr1("phone")), "  ", ", ")
                    .Item("row") = "main"
                End With

                sno = sno + 1
                iSubSno = 0

                'print add in general info

                If txtAddress.Text = "YES" Then
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("lname") = dr1("add") & String.Empty
                        .Item("add") = dr1("add1") & String.Empty
                        .Item("city") = dr1("city") & String.Empty
                        .Item("phone") = Replace(Trim(dr1("mobile") & "  " & dr1("office") & "  " & dr1("phone1") & "  " & dr1("phone")), "  ", ", ")
                        .Item("row") = "add"


                        'loan hypothisation print in address
                        If InStr(comptype, "FINANCE COMPANY") > 0 Then
                            ' For finance companies, the address row's phone column is replaced by
                            ' the vehicle and first guarantor details of the loan whose code
                            ' equals ord. If several loans match, the last one wins.
                            For Each dr2 As DataRow In myLoanDt.Select("code='" & dr1("ord") & "'")
                                .Item("phone") = dr2("txtMake") & " " & dr2("txtModel") & " " & dr2("txtVehicleNo") & _
                                            "  (" & Trim(dr2("txtG1name") & " " & dr2("txtG1mobile") & " " & dr2("txtG1phone")) & ") "
                            Next
                        End If
                    End With

                End If

                If txtLastRec.Text = "YES" Then
                    If Trim(dr1("id") & String.Empty).Length > 0 Then
                        Dim dt2 As New DataTable
                        ' Only the first returned row is used. The row appears only when the
                        ' record has a non-blank id.
                        dt2 = LastReceipt_Get(dr1("id"), Trim(dr1("ordno") & String.Empty))
                        If dt2.Rows.Count > 0 Then
                            Dim dr99 = dt2.Rows(0)
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("ddate") = dr99("e_date")
                                .Item("vcn") = Trim(Mid(dr99("vchno") & " " & dr99("remark"), 1, 20))
                                ' An ordno beginning with C6 shows the receipt's credit as "Rcpt";
                                ' any other shows its debit as "Pymt". The voucher text is cut to
                                ' 20 characters.
                                If Mid(dr1("ordno"), 1, 2) = "C6" Then
                                    .Item("city") = "Rcpt"
                                    .Item("final") = dr99("credit")
                                    .Item("balance") = dr99("credit")
                                Else
                                    .Item("city") = "Pymt"
                                    .Item("final") = dr99("debit")
                                    .Item("balance") = dr99("debit")
                                End If
                                .Item("comulative") = 0
                                .Item("duedate") = Format(dr99("e_date"), "dd-MM-yy")
                                .Item("duedays") = DateDiff(DateInterval.Day, dr99("e_date"), Today.Date)
                                .Item("row") = "rec"
                            End With

                        End If
                    End If

                End If
            End If

            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("ddate") = dr1("ddate") & String.Empty
                .Item("vcn") = dr1("vcn")
                .Item("final") = dr1("final")

                ' With PDC, the signed balance is shown and added to the total. Otherwise
                ' post-dated amounts are taken off the absolute balance. For example, balance -500
                ' with pdless 200 shows and adds 300.
                If txtCheque.Text = "WITH PDC" Then
                    .Item("balance") = dr1("balance")
                    .Item("pdless") = dr1("pdless")
                    total = total + dr1("balance")

                Else
                    .Item("balance") = Math.Abs(dr1("balance")) - dr1("pdless")
                    .Item("pdless") = dr1("pdless")
                    total = total + Math.Abs(dr1("balance")) - dr1("pdless")
                End If

                .Item("comulative") = total
                .Item("duedate") = Format(dr1("duedate"), "dd-MM-yy")
                ' Days from the due date to today; a due date still in the future gives a negative
                ' count.
                .Item("duedays") = DateDiff(DateInterval.Day, dr1("duedate"), Today.Date)
                .Item("row") = "sub"
            End With

            iSubSno = iSubSno + 1

            'adjustment print
            If (txtAdjusment.Text = "ALL" Or _
                txtAdjusment.Text = "PENDALL") AndAlso myDtPend.Rows.Count > 0 Then
                ' Adjustment rows are pending entries whose adjvoucher equals this record's
                ' voucher. The voucher is put into the filter unquoted, so it is compared as a
                ' number.
                For Each dr4 As DataRow In myDtPend.Select("adjvoucher=" & dr1("voucher"), "")

                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("ddate") = dr4("e_date")
                        ' The amount in brackets, formatted with setting.Deci decimals (2 gives
                        ' "0.00"), appears only when the adjusted amount differs from the entry's
                        ' absolute final value.
                        .Item("vcn") = dr4("vchno") & IIf(Trim(dr4("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & _
                            IIf(Math.Abs(dr4("final")) - dr4("vamount") = 0, "", "(" & Format(Math.Abs(dr4("vamount")), "0." & New String("0", setting.Deci)) & ")")
                        .Item("final") = Math.Abs(dr4("final"))
                        .Item("balance") = ""
                        .Item("comulative") = ""
                        ' In subi rows, the duedate column holds the days from the record's date
                        ' to the adjustment date, not a date.
                        .Item("duedate") = DateDiff(DateInterval.Day, dr1("dDate"), dr4("e_date"))
                        .Item("duedays") = DateDiff(DateInterval.Day, dr4("E_date"), Today.Date)
                        .Item("row") = "subi"
                    End With
                Next

            End If

            ' Skipped nonstarter records jump past this to nextRecord, so they never change the
            ' remembered ledger or grouping value.
            tempLedger = Trim(dr1("lname") & dr1("city") & String.Empty)

            If txtIndexOnPrint.Text = "AREA" Then
                myOldInAreaCode = dr1("areaNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "ROUT" Then
                myOldInAreaCode = dr1("routNAme") & String.Empty
            ElseIf txtIndexOnPrint.Text = "CITY" Then
                myOldInAreaCode = dr1("city") & String.Empty
            End If

nextRecord:
        Next

        ' The last ledger's line and total rows, once every record has been read.
        If total <> 0 Then
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1).Item("row") = "line"

            dt.Rows.Add()
            With dt.Rows(dt.Rows.Count - 1)
                .Item("balance") = total
                .Item("row") = "total"
            End With

            total = 0
        End If

        '*****************print after visible properties

        If pp = "VIEW" Or pp = "PRINT" Then
            'handler for full page
            If txtPage.Text = "FULL PAGE" Then
                ' Each layout attaches its own PrintPage handler. The two-column layouts count
                ' half the rows, since two rows share one printed line.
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


        ''*****************code generate for page number

        totalPage = Int(totalRows / rowPerPage)

        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If


        ' One extra row is added per page break and the page count is worked out again. For
        ' example, 96 rows fill exactly 2 pages of 48, but 97 rows then need 3.
        totalRows = totalRows + totalPage - 1

        totalPage = Int(totalRows / rowPerPage)

        If totalPage * rowPerPage < totalRows Then
            totalPage = totalPage + 1
        End If

        ' Paging and carry totals are reset on every call, so a new preview or print starts from
        ' page 1 with zero carried amounts.
        curPage = 1
        curRow = 0
        ''**********************
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        If dt.Rows.Count > 0 Then

            If pp = "VIEW" Then
                ' This form stays disabled while the preview is open. The preview gets this form
                ' and the grid to return to, and the document is attached last, once dt and the
                ' paging values are ready.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pd

            ElseIf pp = "PRINT" Then
                pd.Print()

            ElseIf pp = "EXCEL" Then
                ' Excel export works from dt directly and does not use pd or a PrintPage handler.
                ReportExport_FullPage(pp)

            End If

        Else
            MsgBox("No record found")
        End If
    End Sub
#End Region


End Class
