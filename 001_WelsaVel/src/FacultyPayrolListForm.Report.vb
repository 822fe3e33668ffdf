' Builds a sales-style listing of mdis records for a date range, either as a summary or as a
' register, and then previews it, prints it or exports it. Report runs one filtered and ordered
' query and flattens the result into repDt, a table of strings. Each repDt row is tagged in "tp"
' as a group header, a document, an item line or a subtotal. The running sums and the paging
' fields are set here before control passes to the print handler, the preview form or an export
' routine. AddInListParameters turns a comma-separated list into positional parameters for the
' same command.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports WavesControlsLib.GridView

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value exports by repFormat. The same open connection serves the header query and every
    ''' per-document item query, so all reads finish before the Finally block closes it.
    ''' </summary>
    Sub Report(pp As String)
        ' report Related '
        Dim report As New PrintDocument
        Dim CurrentRowQ As String = String.Empty
        ' The PrintPage handler is chosen by repFormat. If repFormat is neither "Summary" nor
        ' "Register", the document gets no page handler.
        If repFormat = "Summary" Then
            AddHandler report.PrintPage, AddressOf report_Summery
        ElseIf repFormat = "Register" Then
            AddHandler report.PrintPage, AddressOf report_Register
        End If
        ' In VB a Nothing string compares equal to "", so these lines turn Nothing into "". The
        ' .Length checks in the party, city, area, route and MR filters below depend on that.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrCodeList = Nothing Then myMrCodeList = ""
        ' A remark filter gives fewer rows per page, 28 instead of 45, because that report is also
        ' switched to landscape before preview or print.
        If Not txtRemarkCond.Text = "Not Req." Then RowPerPage = 28 Else RowPerPage = 45
        Dim cn As New OleDbConnection
        ' The connection is opened outside the Try. The Finally below closes it only once the
        ' query and the item lookups are done.
        cn.ConnectionString = CompanyModule.connectionString : cn.Open()
        Try
        Dim cm As New OleDbCommand
        Dim ds As DataSet
        cm.Connection = cn
        ' Challan mode filters on chdate and account 'N'. Otherwise the query filters on date and
        ' account 'Y'. Later steps likewise switch between challan and vcn for the document
        ' number.
        If Not meChallan Then
            cm.CommandText = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where m.date>=Cdate(?) AND m.Date<=Cdate(?) and l.id=m.codep and m.type=? and m.account='Y' "
        Else
            cm.CommandText = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where m.chdate>=Cdate(?) AND m.chDate<=Cdate(?) and l.id=m.codep and m.type=? and m.account='N'"
        End If
        ' OleDb binds "?" markers by position and ignores the names. Each AddWithValue below must
        ' therefore be made in the same order its "?" is added to CommandText.
        cm.Parameters.AddWithValue("@dateFrom", repDateFrom)
        cm.Parameters.AddWithValue("@dateTo", repDateTo)
        cm.Parameters.AddWithValue("@type", Trim(modMDIStype(mTFind)))
        If Not mySeries Is Nothing Then
            If mySeries.Length > 0 Then
                If meChallan Then
                    ' The prefix length comes from the series text. For example, series "AB" adds
                    ' mid(m.challan,1,2)=? with "AB" bound.
                    cm.CommandText = cm.CommandText & " and mid(m.challan,1," & Len(mySeries) & ")=? "
                Else
                    cm.CommandText = cm.CommandText & " and mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
                cm.Parameters.AddWithValue("@series", mySeries)
            End If
        End If
        ' The number list becomes one "?" per element, so the IN clause is bound positionally
        ' after the series parameter.
        If repNoFromTO.ToString.Length > 0 Then
            If meChallan Then
                cm.CommandText = cm.CommandText & " AND M.challan in (" & AddInListParameters(cm, repNoFromTO.ToString, "@no") & ")"
            Else
                cm.CommandText = cm.CommandText & " AND M.vcn in (" & AddInListParameters(cm, repNoFromTO.ToString, "@no") & ")"
            End If
        End If
        ' The party, city, area and route lists all filter on M.codep, and the MR list filters on
        ' M.mr. These lists go into the SQL text as written, so each must already be a valid
        ' comma-separated SQL value list.
        If txtPartyReport.Text = "Selected" And myPartyCodeList.Length > 0 Then cm.CommandText = cm.CommandText & " and M.codep in (" & myPartyCodeList & ") "
        If txtCityReport.Text = "Selected" And myCityCodeList.Length > 0 Then cm.CommandText = cm.CommandText & " and M.codep in (" & myCityCodeList & ") "
        If txtAreaRerpot.Text = "Selected" And myAreaCodeList.Length > 0 Then cm.CommandText = cm.CommandText & " and M.codep in (" & myAreaCodeList & ") "
        If txtRoutReport.Text = "Selected" And myRoutCodeList.Length > 0 Then cm.CommandText = cm.CommandText & " and M.codep in (" & myRoutCodeList & ") "
        If txtMrReport.Text = "Selected" And myMrCodeList.Length > 0 Then cm.CommandText = cm.CommandText & " and M.mr in (" & myMrCodeList & ") "
        ' Any repStatus other than "Cash" or "Credit" leaves status unfiltered.
        If repStatus = "Cash" Then
            cm.CommandText = cm.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            cm.CommandText = cm.CommandText & " AND M.status ='CREDIT' "
        End If
        If Not txtRemarkCond.Text = "Not Req." Then
            If txtRemarkCond.Text = "Exact" Then
                cm.CommandText = cm.CommandText & " AND M.remark1=? "
                cm.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                ' "In Start" compares a prefix as long as the typed remark. It uses substring when
                ' DataFrom is "server" and mid otherwise.
                If DataFrom = "server" Then
                    cm.CommandText = cm.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    cm.CommandText = cm.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                cm.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                cm.CommandText = cm.CommandText & " AND M.remark1 like ? "
                ' "Any Where" wraps the text in % so LIKE matches it at any position.
                cm.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If
        ' Ordering by the formatted year, month and day gives calendar order by day. Records on
        ' the same day then fall to the document-number key added below.
        If repOrder = "Date" Then
            If meChallan Then
                cm.CommandText = cm.CommandText & " ORDER BY Format(m.chdate, 'yyyy') , Format(m.chdate, 'MM') , Format(m.chdate, 'dd')"
            Else
                cm.CommandText = cm.CommandText & " ORDER BY Format(m.date, 'yyyy') , Format(m.date, 'MM') , Format(m.date, 'dd')"
            End If
        ElseIf repOrder = "Party" Then
            cm.CommandText = cm.CommandText & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            cm.CommandText = cm.CommandText & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            cm.CommandText = cm.CommandText & " ORDER BY m.status "
        End If
        ' The document number is added as a trailing sort key after a leading comma. This relies
        ' on one of the four ORDER BY branches above having run.
        If meChallan Then
            cm.CommandText = cm.CommandText & " , m.challan "
        Else
            cm.CommandText = cm.CommandText & " , m.vcn"
        End If
        repDa = New OleDbDataAdapter(cm)
        'NEW SELECT QRY START '
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' Every column is untyped, so the amounts are stored already formatted as text. "tp" marks
        ' the row kind: order (group header), job (document), item (line) or total (subtotal).
        repDt = New DataTable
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
        repDt.Columns.Add("tp")
        Dim dr As DataRow
        ' These are the group's running sums. They grow only for non-cancelled documents and are
        ' cleared after each subtotal row.
        Dim FinalTCash As Double
        Dim FinalRcvAmt As Double
        Dim FinalTotal As Double
        Dim disc As Double
        Dim tax As Double
        Dim other As Double
        Dim roff As Double
        ' The "last seen" values start at the type defaults. The first record therefore always
        ' opens a group header, unless its key happens to equal that default.
        Dim LastRowDate As Date
        Dim LastRowCodep As String = String.Empty
        Dim LastRowCity As String = String.Empty
        Dim LastRowStatus As String = String.Empty
        For r = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(r)
            ' Group header rows are emitted only in Register format, and only when the sort key
            ' changes from the previous record. This works because the query is sorted on that
            ' same key.
            If repFormat = "Register" Then
                If repOrder = "Date" Then
                    If meChallan Then
                        If LastRowDate <> repDs.Tables("mdis").Rows(r)("chdate").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("chdate"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            LastRowDate = dr("chdate")
                        End If
                    Else
                        If LastRowDate <> repDs.Tables("mdis").Rows(r)("date").ToString Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                            LastRowDate = dr("date")
                        End If
                    End If
                ElseIf repOrder = "Party" And LastRowCodep <> repDs.Tables("mdis").Rows(r)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    LastRowCodep = dr("codep")
                ElseIf repOrder = "Station" And LastRowCity <> repDs.Tables("mdis").Rows(r)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    LastRowCity = dr("city")
                ElseIf repOrder = "Status" And LastRowStatus <> repDs.Tables("mdis").Rows(r)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = dr("status")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    LastRowStatus = dr("status")
                End If
            End If
            ' Each mdis record adds one "job" row that holds its date, number, party and amounts.
            repDt.Rows.Add()
            If meChallan Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("vcn")
            End If
            ' With AskPatient set to "Y" and a non-empty gene1, the name becomes lname followed by
            ' gene1 in parentheses. Null or empty gene1 leaves the name as it is.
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
            repDt.Rows(repDt.Rows.Count - 1)("remark") = dr("remark1") & String.Empty
            ' A cancelled document keeps its row but blanks every amount and shows "** CANCEL **".
            ' It adds nothing to the running sums.
            If dr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else
                ' Cash is shown net of rfndexia when that is not null. For example, with cash 500,
                ' rfndexia 50, final 200 and Deci 2, the row shows cash "450.00" and total
                ' "650.00".
                If Not IsDBNull(dr("rfndexia")) Then
                    ' The format mask is "0." followed by Deci zeros, so Deci 2 gives "0.00".
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash") - dr("rfndexia"), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("cash") - IIf(IsDBNull(dr("rfndexia")), 0, dr("rfndexia")) + dr("final"), "0." & New String("0", setupmodule.Setting.Deci))
                ' Gross is amountt + amountp + amounte. Other is the sum of the three othamt
                ' fields.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(dr("amountt") + dr("amountp") + dr("amounte"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(dr("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(dr("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(dr("othamt1") + dr("othamt2") + dr("othamt3"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(dr("round"), "0." & New String("0", setupmodule.Setting.Deci))
                If Not IsDBNull(dr("rfndexia")) Then
                    FinalTCash = FinalTCash + (dr("cash") - dr("rfndexia"))
                Else
                    FinalTCash = FinalTCash + dr("cash")
                End If
                FinalRcvAmt = FinalRcvAmt + dr("final")
                FinalTotal = FinalTotal + dr("amountt") + dr("amountp") + dr("amounte")
                disc = disc + dr("discount")
                tax = tax + dr("taxamo")
                other = other + dr("othamt1") + dr("othamt2") + dr("othamt3")
                roff = roff + dr("round")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = dr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = dr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are fetched only when items are requested and canc is exactly "N".
            If repItem = "Yes" And dr("canc") = "N" Then
                If meChallan Then
                    ' In challan mode, account "C" matches lines by d.challan and any other
                    ' account matches them by d.vcn. The second parameter is always the header's
                    ' challan in challan mode and its vcn otherwise.
                    If dr("account") = "C" Then
                        CurrentRowQ = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.name,i.billname from dis d,items i where d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    Else
                        CurrentRowQ = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.name,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    CurrentRowQ = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.name,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                ' This query runs once per qualifying document on the still-open connection cn.
                Dim CmdDis As New OleDbDataAdapter(CurrentRowQ, cn)
                CmdDis.SelectCommand.Parameters.AddWithValue("@voucher", dr("voucher"))
                If meChallan Then
                    CmdDis.SelectCommand.Parameters.AddWithValue("@no", dr("challan") & String.Empty)
                Else
                    CmdDis.SelectCommand.Parameters.AddWithValue("@no", dr("vcn") & String.Empty)
                End If
                Dim dsDis As New DataSet
                CmdDis.Fill(dsDis, "dis")
                For Each drOrd As DataRow In dsDis.Tables("dis").Rows
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("name") = drOrd("name")
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = drOrd("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = drOrd("batch")
                    ' Quantities, free and pack use the stock decimals (DeciStock through Val).
                    ' Rate and amount use the money decimals in Deci.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(drOrd("qty"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(drOrd("free"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(drOrd("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(drOrd("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    ' The "amount" column shows rate_qty, not the line's amount field.
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(drOrd("rate_qty"), "0." & New String("0", setupmodule.Setting.Deci))
                    ' The sph, cyl, axis and addi columns take the values of rout, area, mr and
                    ' asm.
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = drOrd("rout")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = drOrd("area")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = drOrd("mr")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = drOrd("asm")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                Next
            End If
            If repTotal = "Yes" Then
                ' The last record is tested first because the other branch reads Rows(r + 1),
                ' which does not exist on the last record. That final subtotal is emitted for any
                ' repOrder.
                If r = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(FinalTCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(FinalRcvAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    ' The subtotal's total is cash plus final. For example, subtotals of 450 and
                    ' 200 give 650.
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(FinalTCash + FinalRcvAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(FinalTotal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(disc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(other, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(roff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    FinalTCash = 0 : FinalRcvAmt = 0 : FinalTotal = 0 : disc = 0 : tax = 0
                    other = 0 : roff = 0
                ElseIf (dr(If(meChallan, "chdate", "date")) <> repDs.Tables("mdis").Rows(r + 1)(If(meChallan, "chdate", "date")).ToString And repOrder = "Date") Or (dr("codep") <> repDs.Tables("mdis").Rows(r + 1)("codep").ToString And repOrder = "Party") Or (dr("city") & String.Empty <> repDs.Tables("mdis").Rows(r + 1)("city").ToString And repOrder = "Station") Or (dr("status") <> repDs.Tables("mdis").Rows(r + 1)("status").ToString And repOrder = "Status") Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(FinalTCash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(FinalRcvAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(FinalTCash + FinalRcvAmt, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(FinalTotal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(disc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(tax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(other, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(roff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    FinalTCash = 0 : FinalRcvAmt = 0 : FinalTotal = 0 : disc = 0 : tax = 0
                    other = 0 : roff = 0
                End If
            End If
        Next
        ' CInt rounds to the nearest integer, so the next line corrects a quotient that was
        ' rounded down. For example, 60 rows at 45 per page gives 1.33, which rounds to 1 and is
        ' then bumped to 2. 68 rows gives 1.51, which rounds to 2 and stays 2.
        TotalPage = CInt(repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
        FinalTCash = 0 : FinalRcvAmt = 0
        Finally
            cn.Close()
        End Try
        ' The paging counters start at row 1 and page 1 before any output, so each run begins from
        ' the top of repDt.
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview is shown. The preview form receives the
                ' page count, this form and its grid, and then the document, which includes the
                ' landscape setting made above.
                Me.Enabled = False
                If Not txtRemarkCond.Text = "Not Req." Then report.DefaultPageSettings.Landscape = True
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                If Not txtRemarkCond.Text = "Not Req." Then report.DefaultPageSettings.Landscape = True
                report.Print()
            ElseIf repFormat = "Summary" Then
                ReportExport_SUMMERY()
            ElseIf repFormat = "Register" Then
                ReportExport_Register()
            End If
        Else
            ' An empty result produces only this message. Nothing is printed or exported.
            MsgBox("No record found")
        End If
    End Sub

    ''' <summary>
    ''' Splits the list on commas and trims each element. A value wrapped in single quotes loses the
    ''' quotes, and its doubled quotes become single ones. Each element adds one "?" and one
    ''' parameter under the same name, which is harmless because binding is positional. For example,
    ''' "'A1', 'B''2', 7" returns "?,?,?" and binds A1, B'2 and 7. The parameters are appended in
    ''' list order, so the marker text must go into CommandText at the point these parameters
    ''' occupy.
    ''' </summary>
    Private Shared Function AddInListParameters(cm As OleDbCommand, list As String, name As String) As String
        Dim marks As New List(Of String)
        For Each part As String In list.Split(","c)
            Dim v As String = part.Trim()
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then v = v.Substring(1, v.Length - 2).Replace("''", "'")
            marks.Add("?")
            cm.Parameters.AddWithValue(name, v)
        Next
        Return String.Join(",", marks)
    End Function

End Class
