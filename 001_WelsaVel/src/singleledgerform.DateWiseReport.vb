' Builds one ledger report for the party shown in the grid DGV, sending it to print, to preview or
' to Excel export depending on the pp argument. It first counts the rows to print and works out
' page counts for the page layout named in txtPage. For "Bill of Ledger" it also queries item
' lines per visible voucher into billDt, inserts group totals, a per-item summary and optional
' receipt rows, and gets or creates a reportNo id. The class-level fields set here (rowCount,
' rowPerPage, totalRows, totalPage, billDt, curPage, curRow and the carried debit, credit and
' balance) are all assigned before a PrintPage handler is attached or the export is awaited.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports MimeKit
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Class singleledgerform
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' pp is compared with "view", "print" and "excel"; any other value still runs the counting,
    ''' paging and database steps but produces no output. The only Await is the Excel export, and as
    ''' an Async Sub the caller cannot wait for it to finish.
    ''' </summary>
    Public Async Sub Report_DateWise(ByVal pp As String)
        pleasewaitform.lblMsg1.Text = "Getting Data"

        Dim pdox As New PrintDocument
        Dim strcmd As String = String.Empty

        ' With txtStar "No" only visible grid rows are counted; otherwise every row but the last
        ' is counted, whether hidden or not.
        rowCount = 0
        If txtStar.Text = "No" Then
            For i = 0 To DGV.Rows.Count - 1
                If DGV.Rows(i).Visible = True Then rowCount = rowCount + 1
            Next
        Else
            rowCount = DGV.Rows.Count - 1
        End If

        ' Pages are worked out in two passes: one extra row is reserved per page break, then the
        ' count is redone. For example, 79 rows at 40 per page gives 2 pages, and 79+1 = 80 still
        ' fits in 2. But 80 rows gives 2 pages, then 81 rows, which needs 3.
        If txtPage.Text = "Full Page Ledger" Then
            rowPerPage = 40

            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                ' Unless the style is narration only, the extra lines counted by Count_RemarkRows
                ' are added to the grid rows.
                totalRows = rowCount + Count_RemarkRows()
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ElseIf txtPage.Text = "Bill of Ledger" Then
            ' One connection is opened and stays open for all the item queries and the reportNo
            ' lookup below, and it is closed after that loop.
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            ' billDt is rebuilt on every run, so rows from an earlier report are not kept.
            billDt = New DataTable

            For i = 0 To DGV.Rows.Count - 1
                Dim r As DataGridViewRow = DGV.Rows(i)
                If DGV.Rows(i).Visible = True Then
                    ' Fetches the item lines for one voucher and bill number. Lines with zero
                    ' quantity, account 'C', or a DELETE or CANCEL mark are left out, and the rest
                    ' are ordered by misc1.
                    strcmd = "select 'item' as typ,d.date,d.vcn,d.qty,d.rate,d.rate_qty,d.rate_qty_dis,d.ssta,d.igstt,d.sgstt,d.cgstt,d.flg,d.flag,i.name,i.billname,m.gene1,m.gene2,m.gene3,(m.othamt1+m.othamt2+m.othamt3)as otheramount,m.voucher,m.unid from dis d,mdis m,items i where m.account<>'C' and m.voucher=d.voucher and d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' ORDER by d.misc1"

                    Dim adp As New OleDbDataAdapter(strcmd, cn)
                    Dim adpx As New OleDbDataAdapter(strcmd, cn)
                    ' OleDb binds ? placeholders by position, so the voucher value must be added
                    ' before the bill number, whatever names are used.
                    adpx.SelectCommand.Parameters.AddWithValue("@voucher", r.Cells("colVoucher").Value)
                    adpx.SelectCommand.Parameters.AddWithValue("@vcn", r.Cells("colBillNo").Value & "")
                    ' Each Fill appends to billDt, and the first one also creates its columns from
                    ' the query. The "typ", "billname", "qty" and other columns set on the rows
                    ' added later come from this schema.
                    adpx.Fill(billDt)
                End If
            Next

            Dim tmpDt As New DataTable
            ' tmpDt keeps the plain item rows. billDt is then cleared and refilled with subtotal
            ' rows between groups, and the summary further down reads tmpDt so those subtotal rows
            ' are not counted twice.
            tmpDt = billDt.Copy()
            ' Rows are walked in fetched order (grid order, then misc1). When the formatted date
            ' changes, a "linetot" separator and an "orderTotal" row holding the running totals
            ' are added before the new date's first row. qty and amount restart after each total,
            ' but otheramount keeps summing from the first row.
            If TxtOrderBy.Text = "Date with Total" Then
                billDt.Rows.Clear()
                Dim prevDate As String = String.Empty
                Dim prevVoucher As String = String.Empty
                Dim totQty As Double = 0
                Dim totAmt As Double = 0
                Dim totOtherAmt As Double = 0
                Dim rowCnt As Integer = 0
                For Each dr As DataRow In tmpDt.Rows
                    If rowCnt > 0 Then
                        If prevDate <> Format(dr("date"), "dd-MMM-yyyy") Then
                            If TxtOrderBy.Text = "Date with Total" Then
                                billDt.Rows.Add()
                                billDt.Rows(billDt.Rows.Count - 1)("typ") = "linetot"
                                billDt.Rows.Add()
                                With billDt.Rows(billDt.Rows.Count - 1)
                                    .Item("typ") = "orderTotal"
                                    .Item("billname") = "Total"
                                    .Item("qty") = totQty
                                    .Item("rate_qty") = totAmt
                                    .Item("otheramount") = totOtherAmt
                                End With
                                totQty = 0
                                totAmt = 0
                            End If
                        End If
                    End If
                    billDt.ImportRow(dr)

                    ' Rows flagged R or B are subtracted and all others are added. For example, a
                    ' line of 10 followed by an R line of 3 leaves totQty at 7.
                    If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                        totQty = totQty - dr("qty")
                        totAmt = totAmt - dr("rate_qty_dis")
                    Else
                        totQty = totQty + dr("qty")
                        totAmt = totAmt + dr("rate_qty_dis")
                    End If
                    ' otheramount comes from the joined mdis row, so every item of one voucher
                    ' carries it. It is added only when the voucher plus unid key differs from the
                    ' previous row's. For example, three consecutive items of one voucher with 50
                    ' add 50 once.
                    If prevVoucher <> dr("voucher") & dr("unid") Then
                        totOtherAmt = totOtherAmt + dr("otheramount")
                    End If
                    prevDate = Format(dr("date"), "dd-MMM-yyyy")
                    prevVoucher = dr("voucher") & dr("unid")
                    rowCnt = rowCnt + 1
                Next
                If TxtOrderBy.Text = "Date with Total" Then
                    ' The closing group total is written whenever at least one row was read.
                    If rowCnt > 0 Then
                        billDt.Rows.Add()
                        billDt.Rows(billDt.Rows.Count - 1)("typ") = "linetot"
                        billDt.Rows.Add()
                        With billDt.Rows(billDt.Rows.Count - 1)
                            .Item("typ") = "orderTotal"
                            .Item("billname") = "Total"
                            .Item("qty") = totQty
                            .Item("rate_qty") = totAmt
                            .Item("otheramount") = totOtherAmt
                        End With
                        totQty = 0
                        totAmt = 0
                    End If
                End If

            ElseIf Mid(TxtOrderBy.Text, 1, 7) = "Vehicle" Then
                ' Mid(...,1,7) matches both "Vehicle" and "Vehicle with Total". Both reorder rows
                ' by gene1, but only the latter inserts the group totals.
                billDt.Rows.Clear()
                Dim prevGene As String = String.Empty
                Dim prevVoucher As String = String.Empty
                Dim totQty As Double = 0
                Dim totAmt As Double = 0
                Dim totOtherAmt As Double = 0
                Dim rowCnt As Integer = 0
                ' Select with an empty filter returns every row sorted by gene1 ascending, so rows
                ' with the same gene1 are adjacent and each group change is seen once.
                Dim sortedRows() As DataRow = tmpDt.Select("", "gene1")
                For Each dr As DataRow In sortedRows
                    If rowCnt > 0 Then
                        If prevGene <> dr("gene1") Then
                            If TxtOrderBy.Text = "Vehicle with Total" Then
                                billDt.Rows.Add()
                                billDt.Rows(billDt.Rows.Count - 1)("typ") = "linetot"
                                billDt.Rows.Add()
                                With billDt.Rows(billDt.Rows.Count - 1)
                                    .Item("typ") = "orderTotal"
                                    .Item("billname") = "Total"
                                    .Item("qty") = totQty
                                    .Item("rate_qty") = totAmt
                                    .Item("otheramount") = totOtherAmt
                                End With
                                totQty = 0
                                totAmt = 0
                            End If
                        End If
                    End If
                    billDt.ImportRow(dr)

                    If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                        totQty = totQty - dr("qty")
                        totAmt = totAmt - dr("rate_qty_dis")
                    Else
                        totQty = totQty + dr("qty")
                        totAmt = totAmt + dr("rate_qty_dis")
                    End If
                    If prevVoucher <> dr("voucher") & dr("unid") Then
                        totOtherAmt = totOtherAmt + dr("otheramount")
                    End If
                    prevGene = dr("gene1")
                    prevVoucher = dr("voucher") & dr("unid")
                    rowCnt = rowCnt + 1
                Next
                If TxtOrderBy.Text = "Vehicle with Total" Then
                    If rowCnt > 0 Then
                        billDt.Rows.Add()
                        billDt.Rows(billDt.Rows.Count - 1)("typ") = "linetot"
                        billDt.Rows.Add()
                        With billDt.Rows(billDt.Rows.Count - 1)
                            .Item("typ") = "orderTotal"
                            .Item("billname") = "Total"
                            .Item("qty") = totQty
                            .Item("rate_qty") = totAmt
                            .Item("otheramount") = totOtherAmt
                        End With
                        totQty = 0
                        totAmt = 0
                    End If
                End If

            End If

            ' A "line" row is always added between the detail rows and the summary, whatever
            ' ordering was chosen.
            billDt.Rows.Add()
            billDt.Rows(billDt.Rows.Count - 1)("typ") = "line"

            ' Sums the original item rows by billname and flg. Sales and returns of the same item
            ' therefore come out as separate summary rows.
            Dim groupedCustomers = From p In tmpDt.AsEnumerable()
                                   Group p By billname = p.Field(Of String)("billname"), flg = p.Field(Of String)("flg")
                                   Into g = Group
                                   Select billname, flg, qty = g.Sum(Function(p) p.Field(Of Double)("qty")),
                                   amount = g.Sum(Function(p) p.Field(Of Double)("rate_qty_dis")),
                                   ssta = g.Sum(Function(p) p.Field(Of Double)("ssta"))

            For Each r In groupedCustomers
                billDt.Rows.Add()
                With billDt.Rows(billDt.Rows.Count - 1)
                    .Item("typ") = "total"
                    .Item("billname") = r.billname
                    ' Return rows (R or B) are shown negative, and their amount includes ssta. For
                    ' example, sales with qty 10, amount 500 and ssta 25 give qty 10 and rate_qty
                    ' 525; returns with qty 2, amount 100 and ssta 5 give qty -2 and rate_qty
                    ' -105.
                    If r.flg = "R" Or r.flg = "B" Then
                        .Item("qty") = r.qty * (-1)
                        .Item("rate_qty") = (r.amount + r.ssta) * (-1)
                    Else
                        .Item("qty") = r.qty
                        .Item("rate_qty") = r.amount + r.ssta
                    End If
                End With
            Next

            ' Receipts are taken from every grid row whose trimmed type is "Rcpt", visible or not.
            ' qty and rate_qty are set to 0, and the credit is kept in otheramount.
            If txtReceipt.Text = "Yes" Then
                billDt.Rows.Add()
                billDt.Rows(billDt.Rows.Count - 1)("typ") = "linetot"
                For Each r As DataGridViewRow In DGV.Rows
                    If Trim(r.Cells("colType").Value) = "Rcpt" Then
                        billDt.Rows.Add()
                        With billDt.Rows(billDt.Rows.Count - 1)
                            .Item("typ") = "receipt"
                            .Item("date") = r.Cells("colDate").Value
                            .Item("vcn") = r.Cells("colVchNo").Value
                            .Item("gene1") = ""
                            .Item("billname") = r.Cells("colName").Value
                            .Item("qty") = 0
                            .Item("rate_qty") = 0
                            .Item("otheramount") = r.Cells("colCredit").Value
                        End With
                    End If
                Next
            End If

            ' Gets or creates a report number. It looks for the newest reportNo id for this ledger
            ' and date range, and if there is none it inserts one (with the user name encrypted)
            ' and loops to read it back. The loop only ends once the select returns a row.
            Do

                Dim cmd9 As OleDbCommand = New OleDbCommand
                cmd9.Connection = cn
                cmd9.CommandText = "select top 1 id from reportNo where reportType='Ledger' and fromdate=? and todate=? and ledgerid=? order by id desc"
                cmd9.Parameters.AddWithValue("@a", myFromDate)
                cmd9.Parameters.AddWithValue("@b", myToDate)
                cmd9.Parameters.AddWithValue("@c", MyPartyCode)
                Dim adp9 As OleDbDataAdapter = New OleDbDataAdapter(cmd9)
                Dim dt9 As New DataTable
                adp9.Fill(dt9)
                If dt9.Rows.Count > 0 Then
                    myReportNo = dt9.Rows(0).Item("id")
                    Exit Do
                Else
                    cmd9 = New OleDbCommand
                    cmd9.Connection = cn
                    cmd9.CommandText = "insert into reportNo(reportType,fromdate,todate,username,ledgerid) values(?,?,?,?,?)"
                    cmd9.Parameters.AddWithValue("@a", "Ledger")
                    cmd9.Parameters.AddWithValue("@b", myFromDate)
                    cmd9.Parameters.AddWithValue("@c", myToDate)
                    cmd9.Parameters.AddWithValue("@d", EncryptDecrypt.EncryptData(currentuserNAME))
                    cmd9.Parameters.AddWithValue("@e", MyPartyCode)
                    cmd9.ExecuteNonQuery()
                End If
            Loop
            cn.Close()

            ' From here the page count is based on billDt, which holds the details, totals,
            ' summary and receipts, not on the grid. Every row except the last is counted.
            rowCount = billDt.Rows.Count - 1
            rowPerPage = 40
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                ' Outside narration-only style, each entry is counted as two lines before paging.
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        ElseIf txtPage.Text = "Detailed Letter" Then
            ' Uses the same two-pass paging as above at 32 rows per page, with rowCount taken from
            ' the grid.
            rowPerPage = 32
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ElseIf txtPage.Text = "Detailed Statement" Then
            rowPerPage = 35
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        ElseIf txtPage.Text = "Balance Letter" Then
            ' Balance layouts always print as one page, whatever the row count. totalRows is not
            ' recalculated for them.
            rowPerPage = 32
            totalPage = 1
        ElseIf txtPage.Text = "Balance Statement" Then
            rowPerPage = 35
            totalPage = 1
        ElseIf txtPage.Text = "Small Ledger" Then
            rowPerPage = 30
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ElseIf txtPage.Text = "Less Bill" Then
            rowPerPage = 40
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        ElseIf txtPage.Text = "Less Bill Small" Then
            rowPerPage = 30
            If txtStyle.Text = "Only Narration" Then
                totalRows = rowCount
            Else
                totalRows = rowCount * 2
            End If
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
            totalRows = totalRows + totalPage - 1
            totalPage = Int(totalRows / rowPerPage)
            If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1
        End If

        ' Paging and the carried-forward totals are reset here, before any PrintPage handler is
        ' attached, so page 1 starts from zero.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0

        ' This check comes after the paging and database steps. For Bill of Ledger, rowCount
        ' reflects billDt rather than the grid.
        If Not (rowCount > 0) Then
            MsgBox("No record found")
            Exit Sub
        End If

        If pp = "view" Or pp = "print" Then
            If txtPage.Text = "Full Page Ledger" Then
                ' A Full Page Ledger uses the monthly or daily handler when meAtLedger_Month is
                ' "Month" or "Daily", and the plain handler otherwise.
                If meAtLedger_Month = "Month" Or meAtLedger_Month = "Daily" Then
                    AddHandler pdox.PrintPage, AddressOf Print_Ledger_FullPageLedgerMonthlyDaily
                Else
                    AddHandler pdox.PrintPage, AddressOf Print_Ledger_FullPageLedger
                End If
            ElseIf txtPage.Text = "Bill of Ledger" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_BillofLedger
            ElseIf txtPage.Text = "Detailed Letter" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_DetailedLetter
            ElseIf txtPage.Text = "Detailed Statement" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_DetailedStatement
            ElseIf txtPage.Text = "Balance Letter" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_BalanceLetter
            ElseIf txtPage.Text = "Balance Statement" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_BalanceStatement
            ElseIf txtPage.Text = "Small Ledger" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_SmallLedger
            ElseIf txtPage.Text = "Less Bill" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_LessBillLedger
            ElseIf txtPage.Text = "Less Bill Small" Then
                AddHandler pdox.PrintPage, AddressOf Print_Ledger_LessBillSmallLedger
            End If
            If pp = "print" Then
                ' The chosen copy count is used for this print only. PrintCopies then goes back to
                ' 1, so the next print is a single copy unless it is set again.
                pdox.PrinterSettings.Copies = PrintCopies
                pdox.Print()
                PrintCopies = 1
            Else
                ' The ledger form stays disabled while the preview is open. The preview receives
                ' the page count, the form and control to return focus to, a mobile number (Phone2
                ' if it is not empty, otherwise Phone1) and the email address.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                If MyPartyPhone2 IsNot Nothing AndAlso MyPartyPhone2.Length > 0 Then
                    PrintPriviewForm.myMobileNo = MyPartyPhone2
                Else
                    PrintPriviewForm.myMobileNo = MyPartyPhone1
                End If
                PrintPriviewForm.myEmailTo = single_ledgerEmail
                ' The document is given to the preview control last, so the page handler renders
                ' with all the fields set above.
                PrintPriviewForm.PrintPreviewControl1.Document = pdox
            End If

        ElseIf pp = "excel" Then
            ExcelReturnStatus = False
            pleasewaitform.lblMsg2.Text = "Generating Excel"
            pleasewaitform.pgBar.Visible = True
            pleasewaitform.pgBar.Value = 0
            ' The progress bar range is totalRows converted to an integer. ExcelReturnStatus is
            ' cleared first and then holds whatever the awaited export returns.
            pleasewaitform.pgBar.Maximum = CInt(totalRows)
            ExcelReturnStatus = Await Reports_ExportsAll("")
        End If
    End Sub
End Class
