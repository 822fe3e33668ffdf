' Builds a party-wise statement of credit bills into the form's repDt table, then previews it,
' prints it or exports it. Parties are listed from myPartyId. For each party one query fetches its
' bills in the date range, filtered by report type and the optional lists. Each party with bills
' gets a "ledger" heading row, a "main" row per bill, optional "item" rows, then a "line" and a
' "total" row. Page drawing and export read these rows by their "tp" tag. The form fields totCash,
' totCr, totQty and totRecord are shared with those routines.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_Statement2(ByVal pp As String)
        Dim RepDocument1 As PrintDocument = New PrintDocument
        Dim str As String = String.Empty
        ' Each call wires a new PrintDocument, so report_StatementPrint2 draws the pages of this
        ' run's repDt.
        AddHandler RepDocument1.PrintPage, AddressOf report_StatementPrint2
        ' rowPerPage is used below to work out totalPage.
        rowPerPage = 45

        ' Each run starts with a new table. Columns added by name hold strings, so amounts are
        ' stored as already formatted text.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("vehi")
        repDt.Columns.Add("slipno")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("rem2")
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

        Dim dfds, dfds1 As DataSet
        Dim conn As OleDbConnection
        conn = New OleDbConnection
        conn.ConnectionString = connectionString
        ' The connection is opened before the Try, and the Finally closes it even when a query
        ' fails. Everything after the Finally works only from repDt.
        conn.Open()
        Try

        ' myPartyId is spliced in as a ready-made comma list. The ledgers are processed in name
        ' order.
        str = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(str, conn)
        Dim ds2 As DataSet = New DataSet
        da2.Fill(ds2, "ledger")

        ' When the list starts with an empty quoted id, a placeholder party with a blank id is
        ' added. It gets its own pass of the loop, with an empty codep parameter.
        If Strings.Left(myPartyId, 2) = "''" Then
            ds2.Tables("ledger").Rows.Add()
            ds2.Tables("ledger").Rows(ds2.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
            ds2.Tables("ledger").Rows(ds2.Tables("ledger").Rows.Count - 1).Item("city") = ""
            ds2.Tables("ledger").Rows(ds2.Tables("ledger").Rows.Count - 1).Item("ID") = ""
        End If

        ' Only the record and quantity counters are reset here. totCash and totCr are cleared
        ' after the table is built.
        totRecord = 0
        totQty = 0

        For Each dr2 As DataRow In ds2.Tables("ledger").Rows
            ' A bill qualifies if either its bill date or its challan date falls in the range. It
            ' must also be a CREDIT bill on a non-'C' account with a matching ledger.
            str = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' and m.status='CREDIT' "
            ' Each branch opens a parenthesis that the IIf closes. With txtOther "YES", type 'L'
            ' is added. For example, "SALE" gives " and (m.type='S' or m.type='L') ". Any other
            ' report text adds no type filter.
            If txtReportFor.Text = "SALE" Then
                str = str & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                str = str & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                str = str & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                str = str & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                str = str & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                str = str & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If

            If Not (myMrCodeList Is Nothing) Then
                If myMrCodeList.Length > 0 Then
                    str = str & " and m.mr in (" & myMrCodeList & ") "
                End If
            End If
            If Not (myAreaCodeList Is Nothing) Then
                If myAreaCodeList.Length > 0 Then
                    str = str & " and m.codep in (" & myAreaCodeList & ") "
                End If
            End If
            ' The area list and the route list both filter m.codep, so when both are given a bill
            ' must be in both.
            If Not (myRoutCodeList Is Nothing) Then
                If myRoutCodeList.Length > 0 Then
                    str = str & " and m.codep in (" & myRoutCodeList & ") "
                End If
            End If
            If Not (mySeries Is Nothing) Then
                If mySeries.Length > 0 Then
                    ' Both forms compare the first Len(mySeries) characters of vcn or challan with
                    ' the series. For example, "AB" gives substring(m.vcn,1,2)=?.
                    If DataFrom = "server" Then
                        str = str & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                    Else
                        str = str & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                    End If
                End If
            End If

            If Not (myPartyId Is Nothing) Then
                If myPartyId.Length > 0 Then
                    ' The party filter uses the current ledger row's id, bound as the last
                    ' parameter.
                    str = str & " and m.codep =? "
                End If
            End If

            ' Bills whose cash and final are both zero are left out.
            str = str & " and (m.cash<>0 or m.final<>0) "

            ' Bills are ordered by challan date, then challan number, then bill date, then vcn.
            str = str & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
            Dim myComm As New OleDbCommand
            myComm.Connection = conn
            myComm.CommandText = str
            ' OleDb binds these positionally, so the calls must follow the order of the ? marks:
            ' the date pair twice, then the series twice, then the party id.
            myComm.Parameters.AddWithValue("@df", repDateFrom)
            myComm.Parameters.AddWithValue("@dt", repDateTo)
            myComm.Parameters.AddWithValue("@cdf", repDateFrom)
            myComm.Parameters.AddWithValue("@cdt", repDateTo)
            If Not (mySeries Is Nothing) Then
                If mySeries.Length > 0 Then
                    myComm.Parameters.AddWithValue("@vs", mySeries)
                    myComm.Parameters.AddWithValue("@cs", mySeries)
                End If
            End If
            If Not (myPartyId Is Nothing) Then
                If myPartyId.Length > 0 Then
                    ' For the placeholder party this binds an empty string.
                    myComm.Parameters.AddWithValue("@codep", CStr(dr2.Item("id").ToString()))
                End If
            End If

            Dim da As OleDbDataAdapter = New OleDbDataAdapter(myComm)
            dfds = New DataSet
            da.Fill(dfds, "mdis")

            Dim totRec As Double
            totRec = dfds.Tables("mdis").Rows.Count

            ' Only parties with at least one bill get a heading row. Parties with none add nothing
            ' to the table.
            If totRec > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = dr2.Item("lname")
                repDt.Rows(repDt.Rows.Count - 1).Item("city") = dr2.Item("city")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
            End If

            Dim challan As String = String.Empty
            Dim lSeries As String = String.Empty
            Dim voucher As String = String.Empty
            ' tCash and tCr are this party's sums and feed its "total" row.
            Dim tCash, tCr As Double
            tCash = 0
            tCr = 0

            For i As Integer = 0 To dfds.Tables("mdis").Rows.Count - 1
                Dim dr As DataRow = dfds.Tables("mdis").Rows(i)

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1

                ' A bill without a bill date is shown with its challan date and challan number.
                ' Otherwise it shows the bill date and vcn. The item lookup below makes the same
                ' vcn/challan choice.
                If Not IsDBNull(dr.Item("date")) Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(dr.Item("date"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = dr.Item("vcn")
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(dr.Item("Chdate"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = dr.Item("challan")
                End If
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = dr.Item("lname")
                repDt.Rows(repDt.Rows.Count - 1).Item("city") = dr.Item("city")
                repDt.Rows(repDt.Rows.Count - 1).Item("vehi") = dr.Item("gene1")
                repDt.Rows(repDt.Rows.Count - 1).Item("slipno") = dr.Item("gene3")
                repDt.Rows(repDt.Rows.Count - 1).Item("rem2") = dr.Item("remark2")

                ' A cancelled bill puts marker text in final and total, which the export checks
                ' for. It adds nothing to any running sum.
                If dr.Item("canc") = "Y" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = "** CANCEL **"
                ElseIf dr.Item("type") = "R" Or dr.Item("type") = "W" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(dr.Item("cash") * -1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(dr.Item("final") * -1, "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((dr.Item("cash") + dr.Item("final")) * -1, "0." + New String("0", Setting.Deci))
                    totCash = totCash - dr.Item("cash")
                    totCr = totCr - dr.Item("final")
                    tCash = tCash - dr.Item("cash")
                    tCr = tCr - dr.Item("final")
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(dr.Item("cash"), "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(dr.Item("final"), "0." + New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((dr.Item("cash") + dr.Item("final")), "0." + New String("0", Setting.Deci))
                    totCash = totCash + dr.Item("cash")
                    totCr = totCr + dr.Item("final")
                    tCash = tCash + dr.Item("cash")
                    tCr = tCr + dr.Item("final")
                End If

                repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = dr.Item("voucher")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"

                ' Items are fetched only when requested and the bill's canc is exactly "N".
                If txtItem.Text = "YES" And dr.Item("canc") = "N" Then
                    str = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Dim itemComm As New OleDbCommand
                    itemComm.Connection = conn
                    itemComm.CommandText = str
                    itemComm.Parameters.AddWithValue("@voucher", dr.Item("voucher"))
                    If Not IsDBNull(dr.Item("vcn")) Then
                        itemComm.Parameters.AddWithValue("@vcn", dr.Item("vcn").ToString())
                    Else
                        itemComm.Parameters.AddWithValue("@vcn", dr.Item("challan").ToString())
                    End If
                    Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(itemComm)
                    dfds1 = New DataSet
                    da1.Fill(dfds1, "dis")
                    Dim multiplicationFactor As Integer = 1

                    For Each dr1 As DataRow In dfds1.Tables("dis").Rows
                        repDt.Rows.Add()

                        repDt.Rows(repDt.Rows.Count - 1).Item("billname") = dr1.Item("billname")
                        ' For optical companies the batch cell joins batch, sph, cyl, axis and
                        ' addd with slashes.
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("batch") = dr1.Item("batch") & "/" & dr1.Item("sph") & "/" & dr1.Item("cyl") & "/" & dr1.Item("axis") & "/" & dr1.Item("addd")
                        Else
                            If Not IsDBNull(dr1.Item("batch")) Then
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = dr1.Item("batch")
                            Else
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                            End If
                        End If

                        ' Lines with flag "5" have qty, free and amount negated, but pack and rate
                        ' are not. With DeciStock 2, qty 10 and free 2 give "-12.00".
                        If dr1.Item("flag") = "5" Then
                            multiplicationFactor = -1
                        Else
                            multiplicationFactor = 1
                        End If

                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(Val(dr1.Item("qty") + dr1.Item("free")) * multiplicationFactor, "0." + New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format(Val(dr1.Item("free")) * multiplicationFactor, "0." + New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(dr1.Item("pack"), "0." + New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(dr1.Item("rate"), "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format(Val(dr1.Item("rate_qty")) * multiplicationFactor, "0." + New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"

                        ' totQty adds the raw qty plus free without the sign factor, and it keeps
                        ' adding across all parties.
                        totQty = totQty + dr1.Item("qty") + dr1.Item("free")
                    Next
                End If
            Next

            ' Each party ends with a "line" row and a "total" row. The total row's qty holds the
            ' party's bill count.
            If totRec > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(tCash, "0." + New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(tCr, "0." + New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(tCash + tCr, "0." + New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format((totRec), "0")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
            End If
            ' totRecord counts every fetched bill, cancelled ones included.
            totRecord = totRecord + totRec
        Next

        Finally
            conn.Close()
        End Try

        ' The check adds a page when the quotient was stored rounded down. If 100 rows store as 2,
        ' then 2 × 45 = 90 is below 100, so the count becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < (repDt.Rows.Count) Then
            totalPage = totalPage + 1
        End If
        ' The grand totals built above are cleared. The export recomputes them from the table
        ' rows.
        totCash = 0 : totCr = 0
        ' The page handler starts from row 1 on page 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" opens the preview with this document, and "print" prints at once. Any other
            ' value exports the table, and "email" also sends it.
            If pp = "view" Then
                ' The form stays disabled while the preview is open. In this method only the
                ' no-record branch re-enables it.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = RepDocument1
            ElseIf pp = "print" Then
                RepDocument1.Print()
            Else
                ReportExport_Statement2(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' An empty table only shows a message and returns focus to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
