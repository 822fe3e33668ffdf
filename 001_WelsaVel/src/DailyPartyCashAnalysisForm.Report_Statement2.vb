' Builds the party statement in memory and then sends it to preview, the printer or export. Each
' selected ledger gets one query for credit challans in the date range, filtered by report type
' and the optional code lists. For each party with results it appends a "ledger" heading row, one
' "main" row per challan and, optionally, "item" rows from the detail table, then a "line" row and
' a "total" row. The tp column tags each row so report_StatementPrint2, the PrintPage handler,
' knows how to draw it. That handler reads curRow, curPage, rowPerPage, totalPage and totCr, which
' are set here.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value goes to ReportExport_Statement2, with "email" also calling Email_send after the
    ''' export.
    ''' </summary>
    Public Sub Report_Statement2(ByVal pp As String)
        Dim PD As New Printing.PrintDocument
        Dim mCmd As String = String.Empty
        AddHandler PD.PrintPage, AddressOf report_StatementPrint2

        ' The print handler counts drawn rows against this per-page limit, and totalPage below is
        ' derived from the same value, so the two must stay in step.
        rowPerPage = 45

        ' Every column holds text or raw field values, and amounts are stored already formatted,
        ' so the print handler turns them back into numbers with Val.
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

        Dim dsItem1 As DataSet
        Dim dsItem As DataSet
        Dim cmdItem As OleDbCommand

        Dim myConn As New OleDbConnection
        myConn.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before the Try, so Finally closes it even when a query throws,
        ' but the output code after End Try runs only if every query succeeds.
        myConn.Open()
        Try

        ' Ledgers are sorted by name, and that order sets the order of parties in the report.
        mCmd = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim mDaLed As New OleDbDataAdapter(mCmd, myConn)
        Dim dsLed As New DataSet
        mDaLed.Fill(dsLed, "ledger")

        ' When myPartyId starts with two single quotes, a placeholder ledger with an empty id is
        ' appended after the sorted rows, and its empty id is later passed as the codep parameter.
        If Strings.Left(myPartyId, 2) = "''" Then
            dsLed.Tables("ledger").Rows.Add()
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1).Item("city") = ""
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1).Item("ID") = ""
        End If


        Dim dr, drItem As DataRow
        Dim rowCount As Double = 0.0
        totRecord = 0
        Dim partyNo As Integer = 0

        For Each dr In dsLed.Tables("ledger").Rows
            ' A challan matches if either its bill date or its challan date falls in the range.
            ' OleDb parameters are positional, so values must be added in the order of the ?
            ' marks: four dates, then the two series values, then codep.
            mCmd = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' and m.status='CREDIT' "
            ' Each branch closes its own parenthesis, and txtOther = "YES" adds type 'L' inside
            ' it; any other report text adds no type filter at all.
            If txtReportFor.Text = "SALE" Then
                mCmd = mCmd & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                mCmd = mCmd & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                mCmd = mCmd & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                mCmd = mCmd & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                mCmd = mCmd & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                mCmd = mCmd & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                mCmd += " and m.mr in (" & myMrCodeList & ") "
            End If
            ' Area and route lists both filter m.codep, so when both are set a challan must appear
            ' in both lists.
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                mCmd += " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                mCmd += " and m.codep in (" & myRoutCodeList & ") "
            End If
            ' Matches the series as a prefix of vcn or challan. For mySeries "AB" the first 2
            ' characters are compared. The server path uses substring and the other path uses mid.
            If (mySeries IsNot Nothing AndAlso mySeries.Length > 0) Then
                If (DataFrom = "server") Then
                    mCmd += " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                Else
                    mCmd += " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                End If
            End If

            If (myPartyId IsNot Nothing) AndAlso (myPartyId.Length > 0) Then
                mCmd += " and m.codep =? "
            End If
            ' Challans whose cash and final are both zero are dropped.
            mCmd += " and (m.cash<>0 or m.final<>0) "
            mCmd = mCmd & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
            cmdItem = New OleDbCommand
            cmdItem.Connection = myConn
            cmdItem.CommandText = mCmd
            cmdItem.Parameters.AddWithValue("@df", repDateFrom)
            cmdItem.Parameters.AddWithValue("@dt", repDateTo)
            cmdItem.Parameters.AddWithValue("@cdf", repDateFrom)
            cmdItem.Parameters.AddWithValue("@cdt", repDateTo)
            If (mySeries IsNot Nothing AndAlso mySeries.Length > 0) Then
                cmdItem.Parameters.AddWithValue("@vs", mySeries)
                cmdItem.Parameters.AddWithValue("@cs", mySeries)
            End If
            If (myPartyId IsNot Nothing) AndAlso (myPartyId.Length > 0) Then
                cmdItem.Parameters.AddWithValue("@codep", dr("id").ToString())
            End If
            Dim daItem As New OleDbDataAdapter(cmdItem)
            dsItem = New DataSet
            daItem.Fill(dsItem, "mdis")
            ' rowCount is this party's challan count. It decides whether heading and total rows
            ' are written, becomes the total row's qty and is added to totRecord.
            rowCount = dsItem.Tables("mdis").Rows.Count()

            If rowCount > 0 Then
                repDt.Rows.Add()
                partyNo += 1
                ' sno on a ledger row is the running party number, counting only parties that have
                ' challans.
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = partyNo
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = dr("lname")
                repDt.Rows(repDt.Rows.Count - 1).Item("city") = dr("city")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
            End If

            Dim myAddv As String = String.Empty
            Dim myVcn As String = String.Empty
            Dim myChallan As String = String.Empty

            totQty = 0


            ' cash and final are this party's sums for its total row, while totCash and totCr run
            ' across all parties and are cleared after the loop.
            Dim cash As Double = 0
            Dim final As Double = 0
            For j As Integer = 0 To dsItem.Tables("mdis").Rows.Count - 1
                drItem = dsItem.Tables("mdis").Rows(j)
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = j + 1
                ' A row with a bill date shows that date with vcn; otherwise it shows the challan
                ' date and challan number.
                If Not IsDBNull(drItem("date")) Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(drItem("date"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = drItem("vcn")
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("date") = Format(drItem("Chdate"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1).Item("challan") = drItem("challan")
                End If
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = drItem("lname")
                repDt.Rows(repDt.Rows.Count - 1).Item("city") = drItem("city")
                repDt.Rows(repDt.Rows.Count - 1).Item("vehi") = drItem("gene1")
                repDt.Rows(repDt.Rows.Count - 1).Item("slipno") = drItem("gene3")
                repDt.Rows(repDt.Rows.Count - 1).Item("rem2") = drItem("remark2")
                ' A cancelled challan carries the marker text in final and total, which the print
                ' handler checks, and adds nothing to any sum.
                If drItem("canc") = "Y" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = ""
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = "** CANCEL **"
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = "** CANCEL **"
                ElseIf drItem("type") = "R" Or drItem("type") = "W" Then
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(drItem("cash") * -1, "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(drItem("final") * -1, "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(((drItem("cash") + drItem("final")) * -1), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    totCash = totCash - drItem("cash")
                    totCr = totCr - drItem("final")
                    cash = cash - drItem("cash")
                    final = final - drItem("final")
                Else
                    repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(drItem("cash"), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(drItem("final"), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((drItem("cash") + drItem("final")), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                    totCash = totCash + drItem("cash")
                    totCr = totCr + drItem("final")
                    cash = cash + drItem("cash")
                    final = final + drItem("final")
                End If
                repDt.Rows(repDt.Rows.Count - 1).Item("voucher") = drItem("voucher")
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                ' Detail rows are fetched only when items are on and canc is exactly "N". Both
                ' branches build the same query; only the value matched against d.vcn differs, vcn
                ' when present, otherwise challan.
                If txtItem.Text = "YES" And drItem("canc") = "N" Then
                    Dim vcnValue As Object
                    If Not IsDBNull(drItem("vcn")) Then
                        mCmd = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname " _
                     & "from dis d,items i where d.voucher=?" _
                     & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        vcnValue = drItem("vcn")
                    Else
                        mCmd = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname " _
                                                & "from dis d,items i where d.voucher=?" _
                                                & " and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        vcnValue = drItem("challan")
                    End If
                    Dim daItem1 As New OleDbDataAdapter(mCmd, myConn)
                    daItem1.SelectCommand.Parameters.AddWithValue("@voucher", drItem("voucher"))
                    daItem1.SelectCommand.Parameters.AddWithValue("@vcn", vcnValue)
                    dsItem1 = New DataSet
                    daItem1.Fill(dsItem1, "dis")
                    Dim k As Integer
                    k = 1
                    ' Item rows have no sno and sit directly under their challan row, which is the
                    ' order the print handler relies on.
                    For Each drItem1 As DataRow In dsItem1.Tables("dis").Rows
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("billname") = drItem1("billname")
                        ' For optical company types the batch column joins batch, sph, cyl, axis
                        ' and addd with slashes.
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1).Item("batch") = drItem1("batch") & "/" & drItem1("sph") & "/" & _
                            drItem1("cyl") & "/" & drItem1("axis") & "/" & drItem1("addd")
                        Else
                            If Not IsDBNull(drItem1("batch")) Then
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = drItem1("batch")
                            Else
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = ""
                            End If
                        End If
                        ' Flag "5" makes k = -1, which negates qty, free and amount, while rate
                        ' and pack stay unsigned.
                        If drItem1("flag") = "5" Then
                            k = -1
                        Else
                            k = 1
                        End If
                        ' The qty column shows qty plus free. With qty 10, free 2, flag 5 and
                        ' DeciStock 2 it reads -12.00.
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format((Val(drItem1("qty") + drItem1("free")) * k), "0." + StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
                        repDt.Rows(repDt.Rows.Count - 1).Item("free") = Format((Val(drItem1("free")) * k), "0." + StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
                        repDt.Rows(repDt.Rows.Count - 1).Item("pack") = Format(drItem1("pack"), "0." + StrDup(CInt(Val(setupmodule.Setting.DeciStock)), "0"))
                        repDt.Rows(repDt.Rows.Count - 1).Item("rate") = Format(drItem1("rate"), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                        repDt.Rows(repDt.Rows.Count - 1).Item("amount") = Format((Val(drItem1("rate_qty")) * k), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "item"
                        ' totQty adds qty and free without the flag sign.
                        totQty = totQty + drItem1("qty") + drItem1("free")
                    Next
                End If

            Next
            ' The "line" row is not drawn by the print handler, but it still counts in
            ' repDt.Rows.Count and so in the page count. The total row stores the challan count in
            ' qty.
            If rowCount > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(cash, "0." + StrDup(setupmodule.Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(final, "0." + StrDup(setupmodule.Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format((cash + final), "0." + StrDup(setupmodule.Setting.Deci, "0"))
                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(rowCount, "0")

                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
            End If
            totRecord = totRecord + rowCount
        Next

        Finally
            myConn.Close()
        End Try

        ' The page count comes from all table rows, and the next line adds a page when the stored
        ' quotient times rowPerPage falls short of the row count.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage = totalPage + 1

        ' Cleared because the print handler sums totCr again from the main rows as it draws.
        totCash = 0
        totCr = 0

        ' curRow is 1-based, and the handler reads row curRow - 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' In preview the form is disabled and the preview control drives PD, which calls the
            ' page handler once per page.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PD

            ElseIf pp = "print" Then
                PD.Print()
            Else
                ReportExport_Statement2(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows, nothing is printed or exported, and the form is re-enabled with focus
            ' on the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub


End Class
