' Builds a salesman statement for printing or preview. The method reads the selected salesmen,
' then for each one their vouchers in the date range and, when asked, each voucher's item lines.
' Every result goes into repDt as one text row, tagged in "tp" by kind. It then works out the page
' count, resets the shared paging and total fields, and hands the PrintDocument to the preview
' form or to the printer. The PrintPage handler report_StatementPrint reads repDt, rowPerPage,
' totalPage, curRow and curPage, so these must be set before printing starts.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form


    Public Sub Report_Statement(ByVal pp As String)
        Dim mprint As New System.Drawing.Printing.PrintDocument
        Dim mstr As String = String.Empty

        ' Each call makes a new PrintDocument and attaches the handler, so no earlier document's
        ' handler fires for this report.
        AddHandler mprint.PrintPage, AddressOf report_StatementPrint

        ' Used both for the page count below and by the PrintPage handler, so the two stay in
        ' step.
        Me.rowPerPage = 45


        ' A new table replaces the last report's data. Columns added by name alone hold strings,
        ' so amounts are stored as already-formatted text.
        Me.repDt = New DataTable
        Me.repDt.Columns.Add("challan")
        Me.repDt.Columns.Add("date")
        Me.repDt.Columns.Add("lname")
        Me.repDt.Columns.Add("city")
        Me.repDt.Columns.Add("cash")
        Me.repDt.Columns.Add("final")
        Me.repDt.Columns.Add("total")
        Me.repDt.Columns.Add("bills")
        Me.repDt.Columns.Add("voucher")
        Me.repDt.Columns.Add("billname")
        Me.repDt.Columns.Add("batch")
        Me.repDt.Columns.Add("qty")
        Me.repDt.Columns.Add("free")
        Me.repDt.Columns.Add("pack")
        Me.repDt.Columns.Add("rate")
        Me.repDt.Columns.Add("amount")
        Me.repDt.Columns.Add("sph")
        Me.repDt.Columns.Add("cyl")
        Me.repDt.Columns.Add("axis")
        Me.repDt.Columns.Add("addi")
        Me.repDt.Columns.Add("tp")

        Dim ds As DataSet

        Dim conn As New OleDbConnection()
        conn.ConnectionString = connectionString
        conn.Open()
        ' Finally closes the connection even if a query or fill throws partway through the
        ' salesman loop.
        Try

        mstr = "select lname,id,city from ledgername where id in (" & myMrId & ")  ORDER by lname"
        Dim mycomm As New OleDbDataAdapter(mstr, conn)
        Dim mds As New DataSet
        mycomm.Fill(mds, "mr")
        'special party
        If Microsoft.VisualBasic.Left(myMrId, 2) = "''" Then
            mds.Tables("mr").Rows.Add()
            mds.Tables("mr").Rows(mds.Tables("mr").Rows.Count - 1)("lname") = "SUSPANCE" & "A/C"
            mds.Tables("mr").Rows(mds.Tables("mr").Rows.Count - 1)("city") = ""
            mds.Tables("mr").Rows(mds.Tables("mr").Rows.Count - 1)("ID") = ""
        End If

        For Each mr As DataRow In mds.Tables("mr").Rows

            ' Each salesman section opens with a "mr" heading row. It is added even when the
            ' salesman has no vouchers.
            Me.repDt.Rows.Add()
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("lname") = mr("lname")
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("city") = mr("city")
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("tp") = "mr"

            mstr = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) " _
                   & "and l.id=m.codep and m.account<>'C'"

            ' OleDb binds "?" by position, not by name. queryParams must be appended in the same
            ' order the placeholders appear in mstr after the four date placeholders.
            Dim queryParams As New List(Of Object)

            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If Module1.DataFrom = "server" Then
                    mstr = mstr & " AND (substring(m.vcn,1," & Microsoft.VisualBasic.Len(mySeries) & ")=? or substring(m.challan,1," & Microsoft.VisualBasic.Len(mySeries) & ")=?) "
                Else
                    mstr = mstr & " AND (mid(m.vcn,1," & Microsoft.VisualBasic.Len(mySeries) & ")=? or mid(m.challan,1," & Microsoft.VisualBasic.Len(mySeries) & ")=?) "
                End If
                queryParams.Add(mySeries)
                queryParams.Add(mySeries)
            End If


            ' The report type picks which m.type codes are included, and txtOther = "YES" also
            ' adds type 'L'. Text matching none of these branches adds no type filter.
            If txtReportFor.Text = "SALE" Then
                mstr = mstr & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                mstr = mstr & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                mstr = mstr & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                mstr = mstr & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                mstr = mstr & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                mstr = mstr & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If


            mstr = mstr & " and m.mr=?  "
            queryParams.Add(mr("id").ToString())
            ' The area and route lists are separate IN filters joined by AND, so when both are set
            ' a party must appear in both.
            If Me.myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                mstr = mstr & " and m.codep in (" & Me.myAreaCodeList & ") "
            End If

            If Me.myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                mstr = mstr & " and m.codep in (" & Me.myRoutCodeList & ") "
            End If

            If txtOperator.Text <> "ALL" AndAlso myOperatorList.Length > 0 Then
                mstr = mstr + " and m.ceby IN(" & myOperatorList & ")  "
            End If

            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If Module1.DataFrom = "server" Then
                    mstr = mstr & " AND (substring(m.vcn,1," & Microsoft.VisualBasic.Len(mySeries) & ")=? or substring(m.challan,1," & Microsoft.VisualBasic.Len(mySeries) & ")=?) "
                Else
                    mstr = mstr & " AND (mid(m.vcn,1," & Microsoft.VisualBasic.Len(mySeries) & ")=? or mid(m.challan,1," & Microsoft.VisualBasic.Len(mySeries) & ")=?) "
                End If
                queryParams.Add(mySeries)
                queryParams.Add(mySeries)
            End If
            ' Vouchers whose cash and credit are both zero are left out entirely.
            mstr = mstr & " and (m.cash<>0 or m.final<>0) "

            mstr = mstr & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

            Dim comm As New OleDbCommand
            comm.Connection = conn
            comm.CommandText = mstr

            comm.Parameters.AddWithValue("@df", Me.repDateFrom)
            comm.Parameters.AddWithValue("@dt", Me.repDateTo)
            comm.Parameters.AddWithValue("@cdf", Me.repDateFrom)
            comm.Parameters.AddWithValue("@cdt", Me.repDateTo)
            ' The extra names are only labels. Position is what matches each value to its "?".
            For Each paramValue As Object In queryParams
                comm.Parameters.AddWithValue("@p" & comm.Parameters.Count, paramValue)
            Next

            Dim da As New OleDbDataAdapter(comm)
            ds = New DataSet
            da.Fill(ds, "mdis")

            ' Counts every fetched voucher, cancelled ones included, and later becomes the
            ' section's bill count.
            Me.totRecord = ds.Tables("mdis").Rows.Count

            Dim curDate As DateTime = Nothing
            Dim curBilname As String = String.Empty
            Dim curChallan As String = String.Empty
            Dim curVcn As String = String.Empty

            Dim lcash As Double = 0
            Dim lcr As Double = 0

            For i As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
                Dim myRow As DataRow = ds.Tables("mdis").Rows(i)

                Me.repDt.Rows.Add()

                ' A voucher with a date is shown by its date and vcn. Otherwise the challan date
                ' and challan number are used.
                If Not IsDBNull(myRow("date")) Then
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("date") = Format(myRow("date"), "dd-MM-yyyy")
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("challan") = myRow("vcn")
                Else
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("date") = Format(myRow("Chdate"), "dd-MM-yyyy")
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("challan") = myRow("challan")
                End If

                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("lname") = myRow("lname")
                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("city") = myRow("city")

                ' Cancelled vouchers show a marker in place of amounts and add nothing to any
                ' total.
                If myRow("canc") = "Y" Then
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("cash") = ""
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("final") = "** CANCEL **"
                    Me.repDt.Rows(Me.repDt.Rows.Count - 1)("total") = ""
                Else
                    ' Returns (R) and scrap waste (W) are shown negated and subtracted. For
                    ' example, with Deci = 2, cash 100 and final 50 show as -100.00, -50.00 and
                    ' -150.00.
                    If myRow("type") = "R" Or myRow("type") = "W" Then
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("cash") = Format(myRow("cash") * -1, "0." & New String("0", Setting.Deci))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("final") = Format(myRow("final") * -1, "0." & New String("0", Setting.Deci))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("total") = Format((myRow("cash") + myRow("final")) * -1, "0." & New String("0", Setting.Deci))
                        ' totCash and totCr build up across all salesmen, but they are set back to
                        ' zero after the loop, before printing.
                        Me.totCash -= myRow("cash")
                        Me.totCr -= myRow("final")

                        lcash -= myRow("cash")
                        lcr -= myRow("final")
                    Else

                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("cash") = Format(myRow("cash"), "0." & New String("0", Setting.Deci))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("final") = Format(myRow("final"), "0." & New String("0", Setting.Deci))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("total") = Format(myRow("cash") + myRow("final"), "0." & New String("0", Setting.Deci))
                        Me.totCash += myRow("cash")
                        Me.totCr += myRow("final")

                        lcash += myRow("cash")
                        lcr += myRow("final")
                    End If
                End If

                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("voucher") = myRow("voucher")
                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("tp") = "main"

                ' Item lines are fetched only for vouchers whose canc is exactly "N".
                If txtItem.Text = "YES" And myRow("canc") = "N" Then
                    Dim itemVcn As Object
                    ' Both branches use the same query. Only the value matched against d.vcn
                    ' changes: the voucher's vcn, or its challan when vcn is null.
                    If Not IsDBNull(myRow("vcn")) Then
                        mstr = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i" _
                                & " where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        itemVcn = myRow("vcn")
                    Else
                        mstr = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i" _
                                & " where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        itemVcn = myRow("challan")
                    End If

                    Dim cmd As New OleDbDataAdapter(mstr, conn)
                    cmd.SelectCommand.Parameters.AddWithValue("@voucher", myRow("voucher"))
                    cmd.SelectCommand.Parameters.AddWithValue("@vcn", itemVcn.ToString())
                    Dim ds2 As New DataSet
                    cmd.Fill(ds2, "dis")

                    For Each dr As DataRow In ds2.Tables("dis").Rows
                        Me.repDt.Rows.Add()
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("billname") = dr("billname")
                        ' For an optical company type, the batch column joins batch, sph, cyl,
                        ' axis and addd with "/".
                        If InStr(CType(comptype, String), "OPTICAL") > 0 Then
                            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("batch") = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addd")
                        Else
                            If Not IsDBNull(dr("batch")) Then
                                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("batch") = dr("batch")
                            Else
                                Me.repDt.Rows(Me.repDt.Rows.Count - 1)("batch") = ""
                            End If
                        End If
                        ' Quantities use the stock decimal setting. Val turns a blank or
                        ' non-numeric setting into 0 places, so the format becomes "0.".
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("qty") = Format(dr("qty"), "0." & New String("0", CInt(Val(Setting.DeciStock))))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("free") = Format(dr("free"), "0." & New String("0", CInt(Val(Setting.DeciStock))))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("pack") = Format(dr("pack"), "0." & New String("0", CInt(Val(Setting.DeciStock))))
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("rate") = Format(dr("rate"), "0." & New String("0", Setting.Deci))
                        ' The amount column is filled from rate_qty, not from d.amount.
                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("amount") = Format(dr("rate_qty"), "0." & New String("0", Setting.Deci))

                        Me.repDt.Rows(Me.repDt.Rows.Count - 1)("tp") = "item"
                    Next
                End If

            Next


            ' Every salesman section ends with a "line" row and then a "total" row holding that
            ' salesman's cash, credit, combined total and bill count.
            Me.repDt.Rows.Add()
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("tp") = "line"
            Me.repDt.Rows.Add()
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("tp") = "total"

            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("cash") = Format(lcash, "0." & New String("0", Setting.Deci))
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("final") = Format(lcr, "0." & New String("0", Setting.Deci))
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("total") = Format(lcash + lcr, "0." & New String("0", Setting.Deci))
            Me.repDt.Rows(Me.repDt.Rows.Count - 1)("bills") = Format(totRecord, "0")
        Next
        Finally
            conn.Close()
        End Try
        ' Gives the page count rounded up. For example, 100 rows / 45 = 2.22, CLng gives 2, and 2
        ' * 45 = 90 < 100 brings it to 3. For 113 rows, 2.51 rounds to 3 and 135 >= 113, so it
        ' stays 3.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Clears the totals and paging position so the PrintPage handler starts from row 1, page 1
        ' with zero totals.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        ' repDt is empty only when no salesman rows were found. Each salesman adds at least the
        ' heading, rule and total rows.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview is open. The preview form is given this
                ' form and the date box as FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = CInt(totalPage)
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = mprint
            ElseIf pp = "print" Then
                ' Printing goes straight to the default printer under this job name, with no
                ' dialog.
                mprint.DocumentName = "ORBIT-SalManStatement"
                mprint.Print()
            End If
        Else
            ' The form is re-enabled and focus returns to the start-date box, so the user can
            ' change the filter.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub


End Class
