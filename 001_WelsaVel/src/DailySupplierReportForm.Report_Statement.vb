' Builds a supplier statement as a flat table and then previews, prints or exports it. The
' selected parties are read from ledgername, and each party's vouchers in the date range are read
' from mdis. Each voucher can also pull its item lines from dis. Every result goes into the shared
' repDt, with its kind in "tp": ledger, main, item, line or total. The method then sets totalPage,
' curRow and curPage and hands the document to the preview form, to Print (which raises
' report_StatementPrint once per page) or to ReportExport_Statement. All output depends on these
' shared fields being set in this order.
Imports System.Data.OleDb
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_Statement(ByVal pp As String)
        'Report statement
        Dim thePrintDoc As Drawing.Printing.PrintDocument = New Drawing.Printing.PrintDocument
        Dim myQry As String = String.Empty
        ' The handler is attached before Print or preview, so each page request runs
        ' report_StatementPrint against the repDt built below.
        AddHandler thePrintDoc.PrintPage, AddressOf report_StatementPrint

        ' This page size feeds the totalPage calculation after the table is built.
        rowPerPage = 45

        ' repDt is replaced on every call, so rows from an earlier run never carry into this
        ' report. The "tp" column tells the page handler which kind of row it is reading.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim myDs As DataSet
        Dim myitemDs As DataSet
        ' One connection serves every query in the loop. It is closed either after the loop or in
        ' the Catch block.
        Dim oleDbCon As New OleDbConnection
        Dim rowCount As Double

        oleDbCon.ConnectionString = connectionString
        oleDbCon.Open()

        Dim cAmount As Double
        cAmount = 0
        Select Case Setting.ReportAmountBeforeAfterTax
            Case "B"
                cAmount = 0
            Case Else
                cAmount = 1
        End Select

        Try
            'set ledger selection query Start here
            myQry = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
            Dim da3 As New OleDb.OleDbDataAdapter(myQry, oleDbCon)
            myDs = New DataSet
            da3.Fill(myDs, "ledger")
            ' A party list starting with two single quotes gets an extra placeholder ledger row
            ' with an empty id, named "SUSPANCEA/C". Its vouchers are then queried with an empty
            ' codep.
            If Strings.Left(myPartyId, 2) = "''" Then
                myDs.Tables("ledger").Rows.Add()
                myDs.Tables("ledger").Rows(myDs.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
                myDs.Tables("ledger").Rows(myDs.Tables("ledger").Rows.Count - 1).Item("city") = ""
                myDs.Tables("ledger").Rows(myDs.Tables("ledger").Rows.Count - 1).Item("ID") = ""
            End If

            'set ledger selection query End here

            rowCount = 0
            totRecord = 0
            TOTQTY = 0
            For Each r As DataRow In myDs.Tables("ledger").Rows
                ' The four ? marks here are filled by position, so the parameters added further
                ' down must keep the same order: from, to, challan from, challan to, then the
                ' series pair, then codep.
                myQry = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"

                If txtReportFor.Text = "PURCHASE" Then
                    ' IIf supplies the closing parenthesis of the type group. With txtOther "YES",
                    ' type 'D' is added to the group. A report type that is not listed adds no
                    ' type filter at all.
                    myQry = myQry & " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                    myQry = myQry & " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                    myQry = myQry & " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                    myQry = myQry & " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                    myQry = myQry & " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    myQry = myQry & " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
                End If


                If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                    myQry = myQry & " and m.mr in (" & myMrCodeList & ") "
                End If

                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                    ' Area and route lists both filter on m.codep, so when both are set a voucher
                    ' must match both lists.
                    myQry = myQry & " and m.codep in (" & myAreaCodeList & ") "
                End If

                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                    myQry = myQry & " and m.codep in (" & myRoutCodeList & ") "
                End If

                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    ' The server database uses substring and the local one uses mid. Both compare
                    ' the first Len(mySeries) characters of vcn or challan with the series. For
                    ' example, series "AB" checks the first 2 characters.
                    If DataFrom = "server" Then
                        myQry = myQry & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                    Else
                        myQry = myQry & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                    End If

                End If

                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    myQry = myQry & " and m.codep =? "
                End If
                ' Vouchers whose cash and final are both zero are left out.
                myQry = myQry & " and (m.cash<>0 or m.final<>0) "

                ' Vouchers sort by challan date, then challan number, then voucher date, then vcn.
                myQry = myQry & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

                Dim oleDbcmd1 As New OleDbCommand
                oleDbcmd1.Connection = oleDbCon
                oleDbcmd1.CommandText = myQry
                oleDbcmd1.Parameters.AddWithValue("@df", repDateFrom)
                oleDbcmd1.Parameters.AddWithValue("@dt", repDateTo)
                oleDbcmd1.Parameters.AddWithValue("@cdf", repDateFrom)
                oleDbcmd1.Parameters.AddWithValue("@cdt", repDateTo)
                If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                    oleDbcmd1.Parameters.AddWithValue("@svcn", mySeries)
                    oleDbcmd1.Parameters.AddWithValue("@schallan", mySeries)
                End If
                If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                    oleDbcmd1.Parameters.AddWithValue("@codep", r.Item("id").ToString())
                End If

                Dim da As New OleDb.OleDbDataAdapter(oleDbcmd1)
                Dim ds As New DataSet
                da.Fill(ds, "mdis")
                rowCount = ds.Tables("mdis").Rows.Count
                ' A party heading row is added only when the party has at least one voucher, so
                ' parties with none leave no trace.
                If rowCount > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
                End If

                Dim vcnNo As String = String.Empty
                Dim chdate As String = String.Empty
                Dim chno As String = String.Empty

                ' The party totals restart for each ledger row, while totCash and totCr keep
                ' adding across all parties.
                Dim totPartyCash As Double = 0
                Dim totPartyfinal As Double = 0

                For j As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
                    Dim theRow As DataRow = ds.Tables("mdis").Rows(j)
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = j + 1
                    ' A voucher without a date falls back to its challan date and challan number
                    ' for the printed date and number.
                    If IsDBNull(theRow.Item("date")) = False Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(theRow.Item("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = theRow("vcn")

                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(theRow.Item("Chdate"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = theRow("challan")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("lname") = theRow("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = theRow("city")

                    ' Cancelled vouchers show a marker in place of amounts and add nothing to any
                    ' total.
                    If theRow.Item("canc") = "Y" Then

                        repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                        repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                        repDt.Rows(repDt.Rows.Count - 1)("total") = ""

                    ElseIf theRow.Item("type") = "B" Or theRow.Item("type") = "Q" Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((theRow("cash") * -1), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(theRow.Item("final") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format((theRow("cash") + theRow("final")) * -1, "0." & New String("0", Setting.Deci))
                        totCash -= theRow("cash")
                        totCr -= theRow("final")
                        totPartyCash -= theRow("cash")
                        totPartyfinal -= theRow("final")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(theRow.Item("cash"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(theRow.Item("final"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(theRow("cash") + theRow("final"), "0." & New String("0", Setting.Deci))
                        totCash += theRow("cash")
                        totCr += theRow("final")
                        totPartyCash += theRow("cash")
                        totPartyfinal += theRow("final")
                    End If

                    repDt.Rows(repDt.Rows.Count - 1)("voucher") = theRow.Item("voucher")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    ' Item lines are fetched only when txtItem is "YES" and the voucher is not
                    ' cancelled.
                    If txtItem.Text = "YES" And theRow.Item("canc") = "N" Then

                        If IsDBNull(theRow.Item("vcn")) = False Then
                            myQry = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=" & theRow("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"


                        Else
                            myQry = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=" & theRow("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"

                        End If

                        Dim da1 As New OleDb.OleDbDataAdapter(myQry, oleDbCon)
                        ' The vcn parameter falls back to the challan number when vcn is null.
                        da1.SelectCommand.Parameters.AddWithValue("@vcn", If(IsDBNull(theRow.Item("vcn")), theRow("challan"), theRow("vcn")).ToString())
                        myitemDs = New DataSet
                        da1.Fill(myitemDs, "dis")
                        Dim fd As Integer = 1
                        For Each row1 As DataRow In myitemDs.Tables("dis").Rows


                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("billname") = row1.Item("billname")

                            ' For optical company types, the batch column joins batch, sph, cyl,
                            ' axis and addd with "/".
                            If InStr(comptype, "OPTICAL") > 0 Then
                                repDt.Rows(repDt.Rows.Count - 1)("batch") = row1("batch") & "/" & row1("sph") & "/" & row1("cyl") & "/" & row1("axis") & "/" & row1("addd")
                            Else
                                If IsDBNull(row1.Item("batch")) = False Then
                                    repDt.Rows(repDt.Rows.Count - 1)("batch") = row1.Item("batch")

                                Else
                                    repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                                End If
                            End If


                            ' Flag "9" makes fd -1, which turns qty, free and amount negative for
                            ' that line.
                            If row1.Item("flag") = "9" Then
                                fd = -1
                            Else
                                fd = 1
                            End If

                            ' The printed quantity includes free goods. For example, qty 10 and
                            ' free 2 with flag "9" and DeciStock 2 give -12.00.
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = Format((Val(row1.Item("qty") + row1.Item("free")) * fd), "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("free") = Format((Val(row1("free")) * fd), "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format((row1.Item("pack")), "0." & New String("0", Val(Setting.DeciStock)))
                            repDt.Rows(repDt.Rows.Count - 1)("rate") = Format((row1.Item("rate")), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("amount") = Format((Val(row1("rate_qty")) * fd), "0." & New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                            ' TOTQTY adds qty plus free without applying fd, so lines with flag
                            ' "9" still raise it.
                            TOTQTY = TOTQTY + row1.Item("qty") + row1.Item("free")

                        Next

                    End If
                Next
                ' Each party that has vouchers closes with a "line" row and a "total" row. The
                ' total row's qty column holds the voucher count rather than a quantity.
                If rowCount > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(totPartyCash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(totPartyfinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(totPartyCash + totPartyfinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(rowCount, "0")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                End If
                ' totRecord counts vouchers across all parties.
                totRecord = totRecord + rowCount
            Next

        Catch ex As Exception
            ' On any failure the connection is closed, the running totals are cleared and the form
            ' is re-enabled. The method then returns without printing.
            oleDbCon.Close()
            totCash = 0
            totCr = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End Try

        oleDbCon.Close()

        ' Here the page count is rounded up. For example, if 100 rows over 45 per page is stored
        ' as 2, then 2 * 45 = 90 is less than 100, so a third page is added.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        ' The totals gathered while building repDt are cleared. Paging is reset to row 1, page 1,
        ' because the page handler resumes from curRow and curPage.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' Preview disables this form and passes the page count and document to the preview
            ' form. It also passes this form and the control that should get focus back.
            If pp = "view" Then
                Me.Enabled = False


                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = thePrintDoc

            ElseIf pp = "print" Then
                ' Print raises PrintPage repeatedly until the handler sets HasMorePages to False.
                thePrintDoc.Print()
            Else
                'Export of statement
                ReportExport_Statement(pp)

                If pp = "email" Then
                End If
            End If

        Else
            ' With no rows, nothing is printed and the form is made usable again.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()

        End If

    End Sub

End Class
