' Builds a party-wise sales report from the mdis and ledgername tables, with optional item lines
' from dis, then previews it, prints it or hands it to an export routine. Report_PartySummery
' picks a PrintPage handler from repFormat and comptype and builds a filtered, ordered header
' query. It then walks the header rows and writes them into repDt as one "job" row per party, with
' optional "item" and "itemTotal" rows and "total" subtotal rows, telling them apart by the tp
' column. The results go into form fields (repDs, repDa, repDt, RowPerPage, TotalPage, curRow,
' curPage), not a return value, and all of them are set before the document is printed or
' previewed. One connection serves the header query and every detail query, and the Finally block
' closes it.
Imports System.Drawing.Printing

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value falls through to the export routines, chosen when repFormat is "Summary" or
    ''' "Register".
    ''' </summary>
    Public Sub Report_PartySummery(ByVal pp As String)
        Dim pr As New PrintDocument
        Dim mq As String = String.Empty
        ' Only "Party Summary" and "Party Register" attach a PrintPage handler, and register
        ' layouts get a separate handler when comptype contains "PETROL PUMP". Any other repFormat
        ' leaves pr with no handler.
        If repFormat = "Party Summary" Then
            AddHandler pr.PrintPage, AddressOf report_PartySummeryPrint
        ElseIf repFormat = "Party Register" Then
            If InStr(comptype, "PETROL PUMP") > 0 Then
                AddHandler pr.PrintPage, AddressOf report_PartyRegisterPrint_PetrolPump
            Else
                AddHandler pr.PrintPage, AddressOf report_PartyRegisterPrint
            End If
        End If
        ' Empty code lists are turned into "" so the .Length tests in the filter section below
        ' always have a string to read.
        If myPartyCodeListReport = Nothing Then myPartyCodeListReport = ""
        If myCityCodeListReport = Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport = Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport = Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport = Nothing Then myMrCodeListReport = ""

        ' A remark filter needs more page width, so those reports get 28 rows per page and
        ' landscape orientation further down. Otherwise a page holds 45 rows.
        If txtRemarkCond.Text <> "Not Req." Then
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        Dim ds As DataSet
        Dim vch As String = String.Empty
        ' Gathers the voucher values of checked grid rows into a comma list. Checked vouchers 12
        ' and 15 give "12,15," and the trailing comma is cut to leave "12,15". If nothing is
        ' checked, vch stays empty and no voucher filter is added.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each rw As DataGridViewRow In DGV.Rows
                If rw.Cells("check").Value = True Then
                    vch = vch & rw.Cells("voucher").Value & ","
                End If
            Next
            If vch.Length > 0 Then
                vch = Mid(vch, 1, Len(vch) - 1)
            End If
        End If
        ' The connection opens before the Try, and the Finally block closes it even if a query or
        ' fill throws.
        Dim mPCon As New OleDb.OleDbConnection
        mPCon.ConnectionString = connectionString
        mPCon.Open()
        Try
        Dim mPcom As New OleDb.OleDbCommand
        mPcom.Connection = mPCon
        ' meChallan switches the report between voucher numbers and dates (account 'Y') and
        ' challan numbers and chdate (account 'N'). Aliasing challan as vcn and chdate as date
        ' lets all later code read the same column names. The constant prn='NO' column marks rows
        ' the grouping loop has not yet used.
        If meChallan = False Then
            mPcom.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.vcn as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,m.status,m.date,l.lname,l.id,l.city from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' "
        Else
            mPcom.CommandText = "select 'NO' as prn,m.codep,m.voucher,m.challan as vcn,m.account,m.canc,m.cash,m.final,m.rfndexia,m.gene1,m.status,m.chdate as [date],l.lname,l.id,l.city from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N'"
        End If
        If vch.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and voucher in (" & vch & ") "
        End If
        ' The series filter compares a prefix exactly as long as mySeries, so "AB" matches numbers
        ' that begin with "AB".
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If meChallan = True Then
                mPcom.CommandText = mPcom.CommandText & " and left(m.challan," & Len(mySeries) & ")=? "
            Else
                mPcom.CommandText = mPcom.CommandText & " and left(m.vcn," & Len(mySeries) & ")=? "
            End If
            mPcom.Parameters.AddWithValue("@series", mySeries)
        End If
        ' repNoFromTO is inserted as an IN list of challan or vcn numbers.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan = True Then
                mPcom.CommandText = mPcom.CommandText & " AND M.challan in (" & repNoFromTO & ")"
            Else
                mPcom.CommandText = mPcom.CommandText & " AND M.vcn in (" & repNoFromTO & ")"
            End If
        End If
        ' The party, city, area and route lists all filter M.codep, and each active one is ANDed
        ' in, so a party must appear in every selected list. The MR list filters M.mr instead.
        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If

        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If

        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            mPcom.CommandText = mPcom.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If
        ' Any repStatus other than "Cash" or "Credit" adds no status filter.
        If repStatus = "Cash" Then
            mPcom.CommandText = mPcom.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            mPcom.CommandText = mPcom.CommandText & " AND M.status ='CREDIT' "
        End If
        ' Three remark modes: exact match, prefix match and contains. Prefix match compares the
        ' first Len(txtRemark) characters, using substring when DataFrom is "server" and mid
        ' otherwise. Contains wraps the text in % for LIKE.
        If txtRemarkCond.Text <> "Not Req." Then
            If txtRemarkCond.Text = "Exact" Then
                mPcom.CommandText = mPcom.CommandText & " AND M.remark1=? "
                mPcom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    mPcom.CommandText = mPcom.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    mPcom.CommandText = mPcom.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                mPcom.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                mPcom.CommandText = mPcom.CommandText & " AND M.remark1 like ? "
                mPcom.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' When ShowTransaction is "O", only rows whose ceby equals the encrypted current user name
        ' are returned, so the stored value is compared in its encrypted form.
        If UserPower.ShowTransaction = "O" Then
            mPcom.CommandText = mPcom.CommandText & " and M.ceby=? "
            mPcom.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))
        End If
        ' Any repOrder other than Party, Station or Status, including "Date", sorts by party name.
        If repOrder = "Party" Then
            mPcom.CommandText = mPcom.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            mPcom.CommandText = mPcom.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            mPcom.CommandText = mPcom.CommandText & " ORDER BY m.status "
        Else
            mPcom.CommandText = mPcom.CommandText & " ORDER BY l.lname "
        End If
        ' OleDb binds ? placeholders by position. The two dates come first in the WHERE clause but
        ' are added last, so they are inserted at indexes 0 and 1, ahead of the series, remark and
        ' ceby parameters, which were appended in text order.
        mPcom.Parameters.Insert(0, New OleDb.OleDbParameter("@df", repDateFrom))
        mPcom.Parameters.Insert(1, New OleDb.OleDbParameter("@dt", repDateTo))
        repDa = New OleDb.OleDbDataAdapter(mPcom)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' All repDt columns hold strings, and numbers are stored already formatted. The tp column
        ' marks each row's kind: "job", "item", "itemTotal" or "total".
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("remark")
        repDt.Columns.Add("name")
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
        repDt.Columns.Add("othCash")
        repDt.Columns.Add("tp")
        Dim tcash, tfi, tqty As String
        tcash = String.Empty
        tfi = String.Empty
        tqty = String.Empty
        Dim r As DataRow
        Dim rs() As DataRow
        Dim vls As DataRow
        Dim cashtot, fintot As Double
        Dim myf As Integer
        Dim qtyTot, freeTot As Double
        Dim ik, st As Integer
        Dim mySelect As String
        ' At a party's first header row, Select finds all of that party's rows still marked 'NO'
        ' and marks them 'YES'. Later rows of the same party then find none, so st stays 0, no
        ' second job row is added and no detail query runs. Each party therefore gets exactly one
        ' job row, which holds the sums of all its vouchers.
        For ik = 0 To repDs.Tables("mdis").Rows.Count - 1
            r = repDs.Tables("mdis").Rows(ik)
            tcash = String.Empty
            tfi = String.Empty
            st = 0
            rs = repDs.Tables("mdis").Select("prn='NO' and id='" & r("id") & "'")
            For Each vls In rs
                vls("prn") = "YES"
                ' Only the first matching voucher adds the job row. Later vouchers add to that
                ' same last row.
                If st = 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
                    repDt.Rows(repDt.Rows.Count - 1)("remark") = String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
                End If
                ' When rfndexia is present it is taken off cash and total. For example, cash 500,
                ' final 200 and rfndexia 50 give cash 450 and total 650. Val of an empty cell is
                ' 0, so the first voucher starts from zero. With Setting.Deci = 2 the format is
                ' "0.00".
                If IsDBNull(vls("rfndexia")) = False Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + vls("cash") - vls("rfndexia"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + vls("cash") + vls("final") - vls("rfndexia"), "0." & New String("0", Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("cash") & String.Empty) + vls("cash"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("total") & String.Empty) + vls("cash") + vls("final"), "0." & New String("0", Setting.Deci))
                End If
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(Val(repDt.Rows(repDt.Rows.Count - 1)("final") & String.Empty) + vls("final"), "0." & New String("0", Setting.Deci))
                ' cashtot and fintot run across parties until a subtotal row uses them and resets
                ' them.
                If IsDBNull(vls("rfndexia")) = False Then
                    cashtot = cashtot + vls("cash") - vls("rfndexia")
                Else
                    cashtot = cashtot + vls("cash")
                End If
                fintot = fintot + vls("final")
                ' tcash collects unquoted voucher numbers and tfi collects quoted vcn values, both
                ' for the IN clauses of the detail query.
                tcash = tcash & vls("voucher") & ","
                tfi = tfi & "'" & vls("vcn") & "',"
                st = 1
            Next
            If ((repItem = "Yes" Or repItem = "Batch" Or repFormat = "Party Register") And tcash.Length > 0 And tfi.Length > 0) Then
                If tcash.Length > 0 Then tcash = Mid(tcash, 1, Len(tcash) - 1)
                If tfi.Length > 0 Then tfi = Mid(tfi, 1, Len(tfi) - 1)

                ' The Register query lists every dis line with its master gene1 and othamt1,
                ' ordered by vcn. The other queries group by item, plus batch or the optical sph,
                ' cyl, axis and addd fields when repItem is "Batch", and sum the quantities and
                ' amounts.
                If repFormat = "Party Register" Then
                    mySelect = "select d.*,i.name as name,i.billname,M.gene1,m.othamt1 from dis d,items i,mdis as m where d.voucher in(" & tcash & ") and d.vcn in(" & tfi & ") and d.codep='" & r("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and m.voucher=d.voucher and mfritem<>'DELETE' and mfritem<>'CANCEL' order by d.vcn,d.misc1"
                Else
                    If InStr(comptype, "OPTICAL") > 0 Then
                        mySelect = "select d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & _
                            "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname from dis d,items i where d.voucher in(" & tcash & ") and d.vcn in(" & tfi & ") and d.codep='" & r("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code," & IIf(repItem = "Batch", "d.sph,d.cyl,d.axis,d.addd,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    Else
                        mySelect = "select d.code," & IIf(repItem = "Batch", "d.batch,", "") & _
                            "SUM(d.qty)as qty,sum(d.free)as free,d.pack,d.rate,sum(d.amount)as amount,sum(d.rate_qty) as rate_qty,d.flag,i.name,i.billname from dis d,items i where d.voucher in(" & tcash & ") and d.vcn in(" & tfi & ") and d.codep='" & r("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code," & IIf(repItem = "Batch", "d.batch,", "") & "d.pack,d.rate,d.flag,i.name,i.billname order by i.billname"
                    End If
                End If
                ' The detail query reuses the open connection. Its only ? placeholders are the two
                ' dates, which are added in order.
                Dim dCommand As New OleDb.OleDbCommand
                dCommand.Connection = mPCon
                dCommand.CommandText = mySelect
                dCommand.Parameters.AddWithValue("@df", repDateFrom)
                dCommand.Parameters.AddWithValue("@dt", repDateTo)
                Dim dda As New OleDb.OleDbDataAdapter(dCommand)
                ds = New DataSet
                dda.Fill(ds, "dis")
                myf = 1
                qtyTot = 0
                freeTot = 0
                Dim prevVcn As String = String.Empty
                For Each vls In ds.Tables("dis").Rows
                    ' A row whose flag equals myFlag counts as positive and any other flag as
                    ' negative. For example, qty 3 with another flag shows as -3 and lowers qtyTot
                    ' by 3.
                    If Val(vls("flag")) = myFlag Then
                        myf = 1
                    Else
                        myf = -1
                    End If
                    repDt.Rows.Add()
                    ' In the Register format, challan, date, othCash and gene1 are filled only on
                    ' the first line of each vcn, so following lines of the same bill leave them
                    ' blank. The date cell shows the line's challan text if it is not blank, and
                    ' otherwise the date as dd-MM-yy.
                    If repFormat = "Party Register" AndAlso prevVcn <> vls("vcn") Then
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = vls("vcn")
                        If Trim(vls("challan") & "").Length > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("date") = vls("challan")
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(vls("date"), "dd-MM-yy")
                        End If
                        repDt.Rows(repDt.Rows.Count - 1)("othCash") = vls("othamt1")
                        repDt.Rows(repDt.Rows.Count - 1)("gene1") = vls("gene1")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("name") = vls("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = vls("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(vls("qty")) * myf, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(vls("free")) * myf, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(vls("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(vls("rate"), "0." & New String("0", Setting.Deci))
                    ' The amount column comes from rate_qty with the sign applied, not from the
                    ' summed amount column.
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(vls("rate_qty")) * myf, "0." & New String("0", Setting.Deci))

                    If repItem = "Batch" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("sph") = vls("sph")
                            repDt.Rows(repDt.Rows.Count - 1)("cyl") = vls("cyl")
                            repDt.Rows(repDt.Rows.Count - 1)("axis") = vls("axis")
                            repDt.Rows(repDt.Rows.Count - 1)("addi") = vls("addd")
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = vls("batch")
                        End If
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                    qtyTot = qtyTot + vls("qty") * myf
                    freeTot = freeTot + vls("free") * myf
                    If repFormat = "Party Register" Then prevVcn = vls("vcn")
                Next
                ' An item total row is added only when the net quantity or net free is not zero.
                If qtyTot <> 0 Or freeTot <> 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(qtyTot, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(freeTot, "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "itemTotal"
                End If
            End If
            ' A subtotal row is always written after the last header row. Before that, one is
            ' written when the next row differs in the field that matches repOrder. VB's And binds
            ' tighter than Or, so each comparison pairs with its own repOrder test. For example,
            ' with Station order and cities X then Y, a total row with cashtot and fintot is added
            ' and both are reset.
            If repTotal = "Yes" Then
                If ik = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(cashtot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(fintot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cashtot + fintot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    cashtot = 0 : fintot = 0
                ElseIf r("date") <> repDs.Tables("mdis").Rows(ik + 1).Item("date").ToString And repOrder = "Date" Or _
                                                    r("codep") <> repDs.Tables("mdis").Rows(ik + 1).Item("codep").ToString And repOrder = "Party" Or _
                                                    r("city") & "" <> repDs.Tables("mdis").Rows(ik + 1).Item("city").ToString And repOrder = "Station" Or _
                                                    r("status") <> repDs.Tables("mdis").Rows(ik + 1).Item("status").ToString And repOrder = "Status" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(cashtot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(fintot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(cashtot + fintot, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    cashtot = 0 : fintot = 0
                End If
            End If
        Next
        mPCon.Close()

        ' CInt rounds to the nearest integer, so the count is raised by one when it falls short.
        ' For 60 rows at 28 per page, 60/28 is about 2.14 and CInt gives 2. Since 56 < 60,
        ' TotalPage becomes 3.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If (TotalPage * RowPerPage) < repDt.Rows.Count Then TotalPage += 1
        ' Totals and the page position are reset before output, so printing starts at row 1 of
        ' page 1.
        cashtot = 0 : fintot = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' The form is disabled while the preview is open. The preview form is given the page
            ' count, this form and the grid to refocus, and then the document.
            If pp = "view" Then
                Me.Enabled = False
                If txtRemarkCond.Text <> "Not Req." Then pr.DefaultPageSettings.Landscape = True
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pr
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." Then pr.DefaultPageSettings.Landscape = True
                pr.Print()
            ElseIf repFormat = "Summary" Then
                ReportExport_SUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            End If
        Else

            ' Shown when no header row produced any report row.
            MsgBox("No record found")
        End If
        Finally
            ' Closing here covers both the normal path and any exception.
            mPCon.Close()
        End Try
    End Sub

End Class
