' Builds the report table `dt` for an installment summary, then previews it, prints it or exports
' it. It walks a sorted copy of `myDt`. Each unprocessed order group becomes a set of rows tagged
' in the "row" column: optional "index" group headers, a "main" customer line, optional "add" and
' "rec" lines, one "sub" summary line, and "subi" adjustment lines. The print handler chosen at
' the end reads `dt` together with the form-level fields `rowPerPage`, `totalRows`, `totalPage`,
' `curPage`, `curRow` and the carry totals, so the table has to be complete before those fields
' are set. When `comptype` contains "FINANCE COMPANY", the mloan table is loaded once and used to
' add vehicle, guarantor and EMI details.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class OutStandingForm
    Inherits Form

    ''' <summary>
    ''' `pp` selects the output: "VIEW" opens the preview form, "PRINT" sends the page to the
    ''' printer and "EXCEL" calls the export routine; any other value builds the table but produces
    ''' no output.
    ''' </summary>
    Public Sub Report_PrintEMISummary_number(pp As String)
        ' Columns are added without a type, so each one is a String column and the numbers and
        ' dates written below are stored as text.
        dt = New DataTable
        dt.Columns.Add("lname")
        dt.Columns.Add("add")
        dt.Columns.Add("city")
        dt.Columns.Add("phone")
        dt.Columns.Add("ddate")
        dt.Columns.Add("vcn")
        dt.Columns.Add("final")
        dt.Columns.Add("balance")
        dt.Columns.Add("emis")
        dt.Columns.Add("emistotal")
        dt.Columns.Add("emistart")
        dt.Columns.Add("pdless")
        dt.Columns.Add("duedate")
        dt.Columns.Add("duedays")
        dt.Columns.Add("overdays")
        dt.Columns.Add("comulative")
        dt.Columns.Add("remark")
        ' The tag in "row" tells the print handlers how to lay out each line: index, main, add,
        ' rec, sub or subi.
        dt.Columns.Add("row")
        dt.Columns.Add("sno")


        Dim A4 As New PrintDocument

        Dim tempIndex As String = String.Empty
        ' Fixed page height in lines; the page count calculation near the end depends on it.
        rowPerPage = 48

        Dim str As String = String.Empty
        Dim carrDB As Double = 0
        Dim carrCR As Double = 0

        Dim EmiCount As Double = 0

        Dim str1 As String = String.Empty
        Dim mloanDt As New DataTable
        ' mloan is read only for finance companies. Otherwise `mloanDt` stays empty, and every
        ' later lookup into it sits behind the same check.
        If InStr(comptype, "FINANCE COMPANY") > 0 Then
            Dim mloanCon As New OleDbConnection
            Dim mloanCmd As OleDbCommand
            mloanCon.ConnectionString = WelsaVel.CompanyModule.connectionString
            mloanCmd = New OleDbCommand
            mloanCmd.Connection = mloanCon
            mloanCmd.CommandText = "select * from mloan order by code"
            Dim mloanDa2 As New OleDbDataAdapter(mloanCmd)
            mloanCon.Open()
            mloanDa2.Fill(mloanDt)
            mloanCon.Close()
        End If

        ' Sort expression for the walk below; an unrecognised choice falls back to ledger-name
        ' order, the same as "LEDGER NAME".
        If txtIndexOnPrint.Text = "LEDGER NAME" Then
            tempIndex = " lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "AREA" Then
            tempIndex = " areaName,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "ROUT" Then
            tempIndex = " routNAme,lname,ddate,VCN"
        ElseIf txtIndexOnPrint.Text = "CITY" Then
            tempIndex = " city,lname,ddate,VCN"
        Else
            tempIndex = " lname,ddate,VCN"
        End If

        Dim sno As Integer = 1
        Dim subRowno As Integer = 0
        Dim custno As Integer = 1


        Dim ttDt As DataTable

        ttDt = New DataTable
        ' The loop writes "YES" into `xxxTemp` to mark rows as consumed, so it works on a copy and
        ' leaves `myDt` unchanged.
        ttDt = myDt.Copy

        ' `Select` returns a sorted array of the copy's own row objects. A flag set inside the
        ' loop is therefore seen when the outer loop reaches that row later.
        For Each dRowS As DataRow In ttDt.Select("", tempIndex)
            ' Rows already folded into an earlier order group are skipped, so each ordno/id pair
            ' produces exactly one "sub" line.
            If dRowS("xxxTemp") = "NO" Then
                EmiCount += 1

                ' `str` holds the previous customer key, name plus city trimmed. A change of key
                ' starts a new customer block and resets `custno`.
                If str <> Trim(dRowS("lname") & dRowS("city") & String.Empty) Then
                    custno = 1

                    ' A group header is added only when the group value differs from `str1`, which
                    ' is updated at the end of each processed row. On the first row `str1` is
                    ' empty, so a header appears unless the group value is also empty.
                    If (txtIndexOnPrint.Text = "AREA" And str1 <> dRowS("areaName") & String.Empty) Or (txtIndexOnPrint.Text = "ROUT" And str1 <> dRowS("routName") & String.Empty) Or (txtIndexOnPrint.Text = "CITY" And str1 <> dRowS("city") & String.Empty) Then
                        dt.Rows.Add()
                        Dim drow1 As DataRow = dt.Rows(dt.Rows.Count - 1)
                        If txtIndexOnPrint.Text = "AREA" Then
                            drow1("lname") = dRowS("areaNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "ROUT" Then
                            drow1("lname") = dRowS("routNAme") & String.Empty
                        ElseIf txtIndexOnPrint.Text = "CITY" Then
                            drow1("lname") = dRowS("city") & String.Empty
                        End If
                        drow1("row") = "index"
                        drow1 = Nothing
                    End If

                    dt.Rows.Add()
                    Dim drow As DataRow = dt.Rows(dt.Rows.Count - 1)

                    drow("sno") = sno

                    drow("lname") = dRowS("lname")
                    drow("add") = dRowS("add") & String.Empty
                    drow("city") = dRowS("city") & String.Empty

                    ' The phone fields are joined with double spaces, trimmed, and each double
                    ' space becomes ", ". For example, mobile "a", office "b", phone1 "c" and
                    ' phone "d" give "a, b, c, d".
                    drow("phone") = Replace(Trim(dRowS("mobile") & "  " & dRowS("office") & "  " & dRowS("phone1") & "  " & dRowS("phone")), "  ", ", ")


                    drow("row") = "main"

                    sno += 1
                    subRowno = 0

                    If txtAddress.Text = "YES" Then
                        dt.Rows.Add()
                        Dim drow1 As DataRow = dt.Rows(dt.Rows.Count - 1)

                        drow1("lname") = dRowS("add") & String.Empty
                        drow1("add") = dRowS("add1") & String.Empty
                        drow1("city") = dRowS("city") & String.Empty
                        drow1("phone") = Replace(Trim(dRowS("mobile") & "  " & dRowS("office") & "  " & dRowS("phone1") & "  " & dRowS("phone")), "  ", ", ")

                        drow1("row") = "add"

                        ' For finance companies the "add" line's phone column is replaced by
                        ' vehicle and guarantor details from the mloan row whose code equals
                        ' `ord`; if several rows match, the last one wins.
                        If InStr(comptype, "FINANCE COMPANY") > 0 Then
                            Dim msDt() As DataRow
                            msDt = mloanDt.Select("code='" & dRowS("ord") & "'")
                            For Each dRow10 As DataRow In msDt
                                drow1("phone") = dRow10("txtMake") & " " & dRow10("txtModel") & " " & dRow10("txtVehicleNo") & "  (" & Trim(dRow10("txtG1name") & " " & dRow10("txtG1mobile") & " " & dRow10("txtG1phone")) & ") "
                            Next
                        End If

                        drow1 = Nothing
                    End If

                    If txtLastRec.Text = "YES" Then
                        Dim rDt As New DataTable
                        ' Only the first row returned is used.
                        rDt = LastReceipt_Get(dRowS("id"), dRowS("ordno"))
                        If rDt.Rows.Count > 0 Then
                            Dim rRow As DataRow = rDt.Rows(0)

                            dt.Rows.Add()
                            Dim drow1 As DataRow = dt.Rows(dt.Rows.Count - 1)

                            drow1("ddate") = rRow("e_date")
                            ' The voucher number and remark are cut to at most 20 characters.
                            drow1("vcn") = Trim(Mid(rRow("vchno") & " " & rRow("remark"), 1, 20))
                            ' An order number starting with "C6" shows the receipt's credit amount
                            ' as "Rcpt"; any other shows the debit amount as "Pymt".
                            If Mid(dRowS("ordno"), 1, 2) = "C6" Then
                                drow1("city") = "Rcpt"
                                drow1("final") = rRow("credit")
                                drow1("balance") = rRow("credit")
                            Else
                                drow1("city") = "Pymt"
                                drow1("final") = rRow("debit")
                                drow1("balance") = rRow("debit")
                            End If

                            drow1("comulative") = 0
                            drow1("duedate") = Format(rRow("e_date"), "dd-MM-yy")
                            drow1("duedays") = DateDiff(DateInterval.Day, rRow("e_date"), Date.Today.Date)
                            drow1("row") = "rec"
                            drow1 = Nothing
                        End If
                    End If
                End If

                ' Because of the `Exit For` below, this loop runs at most once: it takes the first
                ' row of the copy with the same ordno and id.
                For Each dRow1 As DataRow In ttDt.Select("ordno='" & dRowS("ordno") & "' and id='" & dRowS("id") & "'", "")
                    dt.Rows.Add()
                    Dim drow As DataRow = dt.Rows(dt.Rows.Count - 1)

                    drow("ddate") = dRow1("ddate")
                    drow("vcn") = dRow1("vcn")
                    drow("final") = dRow1("final")

                    ' With PDC both carry totals add the raw balance. Without PDC, `pdless` is
                    ' subtracted, and only the debit total uses the absolute value. For example,
                    ' balance -500 and pdless 100 give `carrCR` -600, `carrDB` +400 and a row
                    ' balance of 400.
                    If txtCheque.Text = "WITH PDC" Then
                        drow("balance") = dRow1("balance")
                        drow("pdless") = dRow1("pdless")

                        carrCR += dRow1("balance")
                        carrDB += dRow1("balance")
                    Else
                        drow("balance") = Math.Abs(dRow1("balance")) - dRow1("pdless")
                        drow("pdless") = dRow1("pdless")

                        carrCR = carrCR + dRow1("balance") - dRow1("pdless")
                        carrDB = carrDB + Math.Abs(dRow1("balance")) - dRow1("pdless")
                    End If

                    ' The running total is taken before the group sum below replaces this row's
                    ' balance.
                    drow("comulative") = carrCR

                    drow("duedate") = Format(dRow1("duedate"), "dd-MM-yy")
                    drow("duedays") = DateDiff(DateInterval.Day, dRow1("duedate"), Date.Today.Date)
                    drow("row") = "sub"

                    Dim xEmiCount As Integer = 0
                    Dim xEmiBalance As Double = 0
                    ' Counts and sums every installment row of the order and marks each as
                    ' consumed. For example, balances 1000, 1000 and 500 give emis 3 and balance
                    ' 2500, which overwrites the balance set above.
                    For Each dRow2 As DataRow In ttDt.Select("ordno='" & dRowS("ordno") & "' and id='" & dRowS("id") & "'", "")
                        xEmiCount += 1
                        xEmiBalance += dRow2("balance")
                        dRow2("xxxTemp") = "YES"
                    Next
                    drow("emis") = xEmiCount
                    drow("balance") = xEmiBalance

                    dRow1("xxxTemp") = "YES"
                    If InStr(comptype, "FINANCE COMPANY") > 0 Then
                        ' EMI total and start date come from the mloan row matching the voucher
                        ' and `code` = id; the last match wins.
                        For Each dRowx As DataRow In mloanDt.Select("vcn='" & dRowS("vcn") & "' and code='" & dRowS("id") & "'")
                            drow("emistotal") = dRowx("actuleEmi")
                            drow("emistart") = dRowx("emifromdate")
                        Next
                    End If

                    Exit For
                Next

                subRowno += 1


                If txtAdjusment.Text = "ALL" Or (txtAdjusment.Text = "PENDALL") Then
                    If myDtPend.Rows.Count > 0 Then
                        ' The filter value is not quoted, so `voucher` is compared as a number
                        ' with `adjvoucher`.
                        For Each dRow1 As DataRow In myDtPend.Select("adjvoucher=" & dRowS("voucher"), "")
                            dt.Rows.Add()
                            Dim drow As DataRow = dt.Rows(dt.Rows.Count - 1)

                            drow("ddate") = dRow1("e_date")
                            ' " (PDC)" is added for post-dated cheques. The voucher amount is
                            ' shown in brackets only when it differs from the absolute final
                            ' amount, with `Setting.Deci` decimals; for example, Deci 2 gives the
                            ' format "0.00".
                            drow("vcn") = dRow1("vchno") & IIf(Trim(dRow1("pdc") & String.Empty) = "Y", " (PDC)", "") & " " & IIf(Math.Abs(dRow1("final")) - dRow1("vamount") = 0, "", "(" & Format(Math.Abs(dRow1("vamount")), "0." & New String("0", Setting.Deci)) & ")")

                            drow("final") = Math.Abs(dRow1("final"))
                            drow("balance") = ""
                            drow("comulative") = ""
                            ' Here the "duedate" column holds the days from the order date to the
                            ' adjustment date. For example, 1st to 11th of a month gives 10.
                            drow("duedate") = DateDiff(DateInterval.Day, dRowS("dDate"), dRow1("e_date"))

                            drow("duedays") = DateDiff(DateInterval.Day, dRow1("E_date"), Date.Today.Date)
                            drow("row") = "subi"
                            drow = Nothing
                        Next
                    End If

                End If

                custno += 1

                ' Keys are updated after the rows are written, so the next record is compared with
                ' this one.
                str = Trim(dRowS("lname") & dRowS("city") & String.Empty)
                If txtIndexOnPrint.Text = "AREA" Then
                    str1 = dRowS("areaNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "ROUT" Then
                    str1 = dRowS("routNAme") & String.Empty
                ElseIf txtIndexOnPrint.Text = "CITY" Then
                    str1 = dRowS("city") & String.Empty
                End If

                Dim xt As Double = EmiCount
                Dim yt As Double = myDt.Rows.Count

            End If
        Next
        ' The print handler is attached only for VIEW and PRINT. Two-column layouts halve
        ' `totalRows` because each printed line carries two records.
        If pp = "VIEW" Or pp = "PRINT" Then

            If myChoice = "dueemisummary" Then
                AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_FullPage_DueEmiSummary)
                totalRows = dt.Rows.Count
            Else
                If txtPage.Text = "FULL PAGE" Then
                    AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_FullPage)
                    totalRows = dt.Rows.Count

                ElseIf txtPage.Text = "FULL PAGE PDC" Then
                    AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_FullPagePDC)
                    totalRows = dt.Rows.Count


                ElseIf txtPage.Text = "FULL PAGE COMULATIVE" Then
                    AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_FullPageComulative)
                    totalRows = dt.Rows.Count


                ElseIf txtPage.Text = "2 COLUMN" Then
                    AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_2COLUMN)
                    totalRows = dt.Rows.Count / 2

                ElseIf txtPage.Text = "2 COLUMN COMULATIVE" Then
                    AddHandler A4.PrintPage, New System.Drawing.Printing.PrintPageEventHandler(AddressOf Print_2COLUMN_COMULATIVE)
                    totalRows = dt.Rows.Count / 2
                End If
            End If
        End If

        ' First pass: round up to whole pages. The page count less one is then added to
        ' `totalRows`, one extra line per page after the first, and the count is recomputed. For
        ' example, 100 rows give 3 pages, 102 lines and still 3 pages.
        totalPage = Int(totalRows / rowPerPage)
        If (totalPage * rowPerPage) < totalRows Then
            totalPage += 1
        End If

        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)

        If (totalPage * rowPerPage) < totalRows Then
            totalPage += 1
        End If

        ' Paging state and form-level carry totals are reset so the print handlers start from the
        ' first row; they are separate from the local `carrDB`/`carrCR` used above.
        curPage = 1
        curRow = 0

        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        If dt.Rows.Count > 0 Then
            If pp = "VIEW" Then
                ' The form stays disabled while the preview is open; the preview receives this
                ' form and the grid so it can return to them.
                Me.Enabled = False

                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = A4
            ElseIf pp = "PRINT" Then
                A4.Print()
            ElseIf pp = "EXCEL" Then
                ' Export reads `dt` directly, without a print handler.
                ReportExport_FullPage(pp)
            End If
        Else
            ' Shown when no rows were built, whichever output was requested.
            MsgBox("No record found")
        End If
    End Sub

End Class
