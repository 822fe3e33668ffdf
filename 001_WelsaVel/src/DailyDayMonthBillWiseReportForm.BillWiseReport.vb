' Produces the bill-wise sales or purchase report. Report_BillWise builds a parameterised OleDb
' query over bill headers joined to ledger names, using the form's filter fields, and fills a
' DataSet. It then flattens each header into the form-level table repDt, tagging each row in "tp"
' as an "order" group header, a "job" bill, an "item" line, or a "total" or "qtytotal" footer. The
' print handlers, export routines and preview form read repDt along with TotalPage, curRow and
' curPage, which are reset here before output. GroupDateKey and IsChallanRow decide each row's
' kind and grouping date, so group footers break where headers do.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form, "print" prints straight away, and any
    ''' other value exports; "email" also sends the export afterwards.
    ''' </summary>
    Sub Report_BillWise(pp As String)
        Dim print As PrintDocument = New PrintDocument
        Dim str As String = String.Empty
        ' Only one page handler is attached; a repFormat other than Summary or Register leaves the
        ' document without a PrintPage handler.
        If repFormat = "Summary" Then
            AddHandler print.PrintPage, AddressOf print_BillWiseSummery
        ElseIf repFormat = "Register" Then
            AddHandler print.PrintPage, AddressOf print_BillWiseRegister
        End If

        ' Turning missing filter values into empty strings lets the later Length > 0 checks drop
        ' the clause instead of failing on Nothing.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If myOperatorList Is Nothing Then myOperatorList = String.Empty
        If mySeries = Nothing Then mySeries = ""
        ' Store "Z" is cleared so no store filter is applied, while the store name is kept; a
        ' missing store clears both.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' Forty-five repDt rows per page; TotalPage is derived from this after the table is built.
        RowPerPage = 45

        ' A header qualifies if either its bill date or its challan date falls in the range, which
        ' needs four placeholders bound in that order at the first four AddWithValue calls.
        str = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where " & _
              "((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C' "
        ' The chosen report text is mapped to type codes inside one parenthesised OR group, and
        ' the IIf closes the parenthesis either way. For example, "SALE - S/R" with txtOther "YES"
        ' appends "(m.type='S' OR m.type='R' or m.type='L')". Text that matches no branch adds no
        ' type filter at all.
        If myReportFor = "sale" Then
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
        Else
            If txtReportFor.Text = "PURCHASE" Then
                str = str & " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                str = str & " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                str = str & " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                str = str & " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                str = str & " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                str = str & " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            End If
        End If

        ' These lists are spliced into IN (...) as they stand, so they must already be
        ' comma-separated SQL values; each nonempty list adds its own clause joined by AND.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then str = str & " and m.mr in (" & myMrId & ") "
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then str = str & " and m.codep in (" & myAreaCodeList & ") "
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then str = str & " and m.codep in (" & myRoutCodeList & ") "
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then str = str & " and m.codep in (" & myPartyCodeList & ") "
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then str = str & " and m.codep in (" & myCityCodeList & ") "

        ' The series is matched as a prefix of vcn or challan, sized to its length: "AB" gives
        ' substring(m.vcn,1,2)=?. The "server" source uses substring, and the other source uses
        ' mid.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                str = str & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                str = str & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
        End If

        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then str = str & " and m.ceby in (" & myOperatorList & ") "

        ' This condition must stay identical to the one guarding the store parameter below,
        ' because OleDb binds ? placeholders by position, not by name.
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            str = str & " and m.godwon=? "
        End If

        ' Any other repStatus value applies no status filter.
        If repStatus = "Cash" Then
            str += " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            str += " AND M.status ='CREDIT' "
        End If

        ' Bills whose cash and final are both zero are dropped.
        str = str + " and (m.cash<>0 or m.final<>0) "
        ' Date order sorts challans by challan date and number and bills by bill date and vcn, so
        ' rows of one grouping date sit together. The header and total breaks in the loop rely on
        ' this ordering.
        If repOrder = "Date" Then
            str += "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            str += " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            str += " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            str += " ORDER BY m.status "
        End If

        Dim MeConn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim ds2 As DataSet
        Dim dr As DataRow
        Dim da2 As OleDbDataAdapter
        MeConn.ConnectionString = connectionString
        ' The connection is opened before Try; Finally closes it. Every per-bill item query below
        ' reuses it while it stays open.
        MeConn.Open()
        Try
        cmd = New OleDbCommand
        cmd.Connection = MeConn
        cmd.CommandText = str
        ' Parameter names are ignored by OleDb; only the order of these calls matches them to the
        ' placeholders.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@ser1", mySeries)
            cmd.Parameters.AddWithValue("@ser2", mySeries)
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            cmd.Parameters.AddWithValue("@store", myStore)
        End If
        ' repDa, repDs and repDt live on the form and are replaced on each call, which is how the
        ' print and export routines see the new data.
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        repDt = New DataTable
        ' Columns are added untyped, so they hold strings: formatted amounts, blanks and the
        ' cancel marker alike.
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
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
        ' These are running group totals that are reset after each footer; dtt, itt, dtz and qtm
        ' hold the last group key seen, to detect when a header is needed.
        Dim ct As Double
        Dim ctt As Double
        Dim ctf As Double
        Dim ctg As Double
        Dim ctd As Double
        Dim ctot As Double
        Dim ctr As Double
        Dim tqty As Double
        Dim tfqty As Double
        Dim dtt As Date
        Dim itt As String = String.Empty
        Dim dtz As String = String.Empty
        Dim qtm As String = String.Empty
        For i1 = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i1)
            ' meChallan is form-level and carries from row to row, and from earlier calls, because
            ' IsChallanRow keeps the previous kind when account is neither "N" nor "Y".
            meChallan = IsChallanRow(dr, meChallan)
            ' Headers are added only for Register. In Date order, the key is chdate for a challan
            ' and date for a bill. dtt starts at the default Date, so the first row normally gets
            ' a header.
            If repFormat = "Register" Then
                If repOrder = "Date" Then
                    If meChallan Then
                        If dtt <> CDate(repDs.Tables("mdis").Rows(i1)("chdate").ToString) Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("chdate"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            dtt = dr("chdate")
                        End If
                    ElseIf Not meChallan And dtt <> CDate(repDs.Tables("mdis").Rows(i1)("date").ToString) Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                        dtt = dr("date")
                    End If
                ElseIf repOrder = "Party" And itt <> repDs.Tables("mdis").Rows(i1)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    itt = dr("codep")
                ElseIf repOrder = "Station" And dtz <> repDs.Tables("mdis").Rows(i1)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    dtz = dr("city")
                ElseIf repOrder = "Status" And qtm <> repDs.Tables("mdis").Rows(i1)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = dr("status")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    qtm = dr("status")
                End If
            End If
            ' Each header yields one "job" row: a challan shows its challan date and number, and a
            ' bill shows its bill date and vcn.
            repDt.Rows.Add()
            If meChallan Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("vcn")
            End If
            ' With AskPatient "Y", a nonblank gene1 is appended to the party name in parentheses;
            ' a null or blank value leaves the plain name.
            If setupmodule.Setting.AskPatient = "Y" Then
                If Not IsDBNull(dr("gene1")) Then
                    If dr("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname") & " (" & dr("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
            ' Cancelled bills ("Y") show only the marker in final, with blank amounts, and add
            ' nothing to the running totals.
            If dr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = ""
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else
                ' Returns (R) and waste (W) are scaled by prMulti and all other types by slMulti.
                ' When rfndexia is present, it is taken off cash and total. For example, cash 500,
                ' rfndexia 50 and final 0 with a multiplier of 1 show 450.00 when Deci is 2.
                If dr("type") = "R" Or dr("type") = "W" Then
                    If Not IsDBNull(dr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")) * prMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash") * prMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final") * prMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((dr("cash") - IIf(IsDBNull(dr("rfndexia")), 0, dr("rfndexia")) + dr("final")) * prMulti, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    If Not IsDBNull(dr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")) * slMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash") * slMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final") * slMulti, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((dr("cash") - IIf(IsDBNull(dr("rfndexia")), 0, dr("rfndexia")) + dr("final")) * slMulti, "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' Gross adds the discount back onto the three amounts: amountt 100, amountp 0,
                ' amounte 0 and discount 10 show 110.00 when Deci is 2.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(dr("amountt") + dr("amountp") + dr("amounte") + dr("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(dr("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(dr("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(dr("othamt1") + dr("othamt2") + dr("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(dr("round"), "0." & New String("0", setupmodule.Setting.Deci))
                ' The running totals add the raw database values without prMulti or slMulti, but
                ' cash and final of returns (R) and waste (W) are taken off, as their rows show
                ' them. Cancelled bills never reach this point.
                Dim sgn As Integer = If(dr("type") = "R" Or dr("type") = "W", -1, 1)
                If Not IsDBNull(dr("rfndexia")) Then
                    ct = ct + sgn * (dr("cash") - dr("rfndexia"))
                Else
                    ct = ct + sgn * dr("cash")
                End If
                ctf = ctf + sgn * dr("final")
                ctg = ctg + dr("amountt") + dr("amountp") + dr("amounte") + dr("discount")
                ctd = ctd + dr("discount")
                ctt = ctt + dr("taxamo")
                ctot = ctot + dr("othamt1") + dr("othamt2") + dr("othamt3")
                ctr = ctr + dr("round")
            End If
            ' Voucher and account are filled for cancelled bills as well.
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = dr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = dr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are fetched only for bills whose canc is exactly "N"; any other value
            ' gets no item lines.
            If repItem = "Yes" And dr("canc") = "N" Then
                If meChallan Then
                    ' A challan with account "C" is matched on d.challan; other challans and all
                    ' bills are matched on d.vcn, with the parameter taken from challan or vcn to
                    ' suit.
                    If dr("account") = "C" Then
                        str = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        str = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    str = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                ' One item query runs per bill on the already open connection.
                da2 = New OleDbDataAdapter(str, MeConn)
                da2.SelectCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                If meChallan Then
                    da2.SelectCommand.Parameters.AddWithValue("@challan", dr("challan"))
                Else
                    da2.SelectCommand.Parameters.AddWithValue("@challan", dr("vcn"))
                End If
                ds2 = New DataSet
                da2.Fill(ds2, "dis")
                ' Lines with flag "5" are negated in qty, free, amount and the quantity totals:
                ' qty 3 shows -3.00 when DeciStock is 2. Rate and pack keep their sign.
                Dim multi As Integer = 1
                For Each drp As DataRow In ds2.Tables("dis").Rows
                    If drp("flag") = "5" Then
                        multi = -1
                    Else
                        multi = 1
                    End If
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = drp("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = drp("batch")
                    ' The quantity decimal count comes from DeciStock, read through Val and CInt,
                    ' while money values use Deci.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(drp("qty")) * multi, "0." & New String("0", CInt(Val(setupmodule.Setting.DeciStock))))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(Val(drp("free")) * multi, "0." & New String("0", CInt(Val(setupmodule.Setting.DeciStock))))
                    tqty = tqty + Val(drp("qty")) * multi
                    tfqty = tfqty + Val(drp("free")) * multi
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Val(drp("pack"))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(drp("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(drp("rate_qty")) * multi, "0." & New String("0", setupmodule.Setting.Deci))
                    ' The rout, area, mr and asm fields are stored into the sph, cyl, axis and
                    ' addi columns.
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = drp("rout")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = drp("area")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = drp("mr")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = drp("asm")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                Next
            End If
            ' Footers are written only when repTotal is "Yes", in both Summary and Register, after
            ' the last row or wherever the next row's group key differs.
            If repTotal = "Yes" Then
                ' The last-row test comes first, so the lookahead to row i1 + 1 never runs past
                ' the end.
                If i1 = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(ct, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(ctf, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(ct + ctf, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(ctg, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(ctd, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(ctt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(ctot, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(ctr, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    ct = 0
                    ctf = 0
                    ctg = 0
                    ctd = 0
                    ctt = 0
                    ctot = 0
                    ctr = 0
                    If repItem = "Yes" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total Qty : "
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(tqty, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(tfqty, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "qtytotal"
                        tqty = 0
                        tfqty = 0
                    End If
                ElseIf GroupDateKey(dr, meChallan) <> GroupDateKey(repDs.Tables("mdis").Rows(i1 + 1), IsChallanRow(repDs.Tables("mdis").Rows(i1 + 1), meChallan)) And repOrder = "Date" Or dr("codep") <> repDs.Tables("mdis").Rows(i1 + 1)("codep").ToString And repOrder = "Party" Or dr("city") & "" <> repDs.Tables("mdis").Rows(i1 + 1)("city").ToString & "" And repOrder = "Station" Or dr("status") <> repDs.Tables("mdis").Rows(i1 + 1)("status").ToString And repOrder = "Status" Then
                    ' This footer mirrors the final one: it prints the group totals and then
                    ' zeroes them for the next group.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(ct, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(ctf, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(ct + ctf, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(ctg, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(ctd, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(ctt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(ctot, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(ctr, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    ct = 0
                    ctf = 0
                    ctg = 0
                    ctd = 0
                    ctt = 0
                    ctot = 0
                    ctr = 0
                    If repItem = "Yes" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total Qty : "
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(tqty, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(tfqty, "0." & New String("0", setupmodule.Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "qtytotal"
                        tqty = 0
                        tfqty = 0
                    End If
                End If
            End If
        Next
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        ct = 0
        ctf = 0
        Finally
            MeConn.Close()
        End Try
        ' The print handlers page through repDt from these starting values, so each run begins at
        ' the first row and page.
        qty = 0
        fqty = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; the preview is given this
                ' form and the field to focus when it returns.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = print
            ElseIf pp = "print" Then
                print.DocumentName = "WAVES-BillWiseStatement"
                print.Print()
            Else
                ' Export follows the format; email is sent only after the export has run.
                If repFormat = "Summary" Then
                    export_BillWiseSummery()
                ElseIf repFormat = "Register" Then
                    ReportExport()
                End If
                If pp = "email" Then Email_send()
            End If
        Else
            ' With no rows, the form is re-enabled and focus returns to the start date for a new
            ' search.
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The date a row is grouped under in Date order: chdate for a challan, date for a bill, as
    ''' the group headers use.
    ''' </summary>
    Private Function GroupDateKey(row As DataRow, isChallan As Boolean) As String
        ' The date is compared as text, so two rows group together only when their dates convert
        ' to the same string; a null date gives an empty string.
        If isChallan Then Return row("chdate").ToString
        Return row("date").ToString
    End Function

    ''' <summary>
    ''' Whether a row is a challan: account "N" is a challan, "Y" a bill, and any other value keeps
    ''' the kind of the row before (prevChallan).
    ''' </summary>
    Private Function IsChallanRow(row As DataRow, prevChallan As Boolean) As Boolean
        ' For example, account "N" gives True, "Y" gives False, and "C" after a challan stays
        ' True.
        Return row("account") = "N" Or (row("account") <> "Y" And prevChallan)
    End Function

End Class
