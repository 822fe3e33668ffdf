' Builds a bill-wise sales statement. It assembles a parameterised OleDb query over mdis joined to
' ledgername from the form's filter fields and on-screen choices, runs it, and flattens the result
' into repDt, a table of strings whose tp column marks each row as a group header, a bill, an item
' line or a subtotal. Item lines for each bill come from a second query against dis on the same
' open connection. Headers and subtotals compare each row with its neighbours, so they rely on the
' ORDER BY picked from repOrder. The finished document is then previewed, printed or exported
' according to pp.
Imports System.Data.OleDb

Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens a print preview, "print" sends the document straight to
    ''' the printer, and any other value calls ReportExport. The other report options (repFormat,
    ''' repOrder, repStatus, repItem, repTotal and the date range) must already be set on the form
    ''' before this is called.
    ''' </summary>
    Public Sub Report_BillWise(ByVal pp As String)
        Dim rep As New Printing.PrintDocument
        Dim mySql As String = String.Empty
        Dim sqlParams As New List(Of String)
        Dim cn As New OleDbConnection
        ' Only one PrintPage handler is attached, chosen by repFormat. If repFormat is neither
        ' "Summary" nor "Register", the document has no page handler at all.
        If repFormat = "Summary" Then
            AddHandler rep.PrintPage, AddressOf report_BillWiseSummery
        ElseIf repFormat = "Register" Then
            AddHandler rep.PrintPage, AddressOf report_BillWiseRegister
        End If
        ' In Visual Basic, comparing a String with Nothing using = is also true for an empty
        ' string. These blocks therefore turn either case into "", so the later Length checks can
        ' decide whether each filter applies.
        If myPartyCodeList = Nothing Then
            myPartyCodeList = ""
        End If

        If myCityCodeList = Nothing Then
            myCityCodeList = ""
        End If
        If myAreaCodeList = Nothing Then
            myAreaCodeList = ""
        End If
        If myRoutCodeList = Nothing Then
            myRoutCodeList = ""
        End If
        If myMrId = Nothing Then
            myMrId = ""
        End If
        If mySeries = Nothing Then
            mySeries = ""
        End If
        ' A store code of "Z" is cleared to "" here, which leaves the query without any store
        ' filter. Only a missing store also clears myStoreName.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        RowPerPage = 45
        ' The base query keeps a record when either its date or its chdate falls in the range, and
        ' drops account 'C'. Its four ? markers are bound first, at the AddWithValue calls after
        ' the connection opens. OleDb binds ? markers by position, so every later ? must be pushed
        ' into sqlParams in the same order it is appended to the text.
        mySql = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' This is a prefix match on the voucher number. For example, a series of "AB" adds
            ' mid(m.vcn,1,2)=? with "AB" bound as the value.
            mySql &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            sqlParams.Add(mySeries)
        End If
        ' Each branch opens a parenthesis, and the IIf either adds type 'L' or just closes it. For
        ' example, "SALE" with txtTinNo "YES" gives " and (m.type='S' or m.type='L') ". Any other
        ' txtType text adds no type filter at all.
        If txtType.Text = "SALE" Then
            mySql &= " and (m.type='S'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE - S/R" Then
            mySql &= " and (m.type='S' OR m.type='R'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE - S/R - S/W" Then
            mySql &= " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "SALE RETURN" Then
            mySql &= " and (m.type='R'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "S/R SCRAPE WASTE" Then
            mySql &= " and (m.type='W'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtType.Text = "REPLACEMENT" Then
            mySql &= " and (m.type='O'" & IIf(txtTinNo.Text = "YES", " or m.type='L') ", ") ")
        End If
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            mySql &= " and m.mr=? "
            sqlParams.Add(myMrId)
        End If
        ' These code lists are pasted straight into the SQL as IN lists rather than bound. Every
        ' non-empty list filters the same column, codep, and the clauses are joined with AND, so a
        ' party must appear in every list that is given.
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then mySql &= " and m.codep in (" & myAreaCodeList & ") "
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then mySql &= " and m.codep in (" & myRoutCodeList & ") "
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then mySql &= " and m.codep in (" & myPartyCodeList & ") "
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then mySql &= " and m.codep in (" & myCityCodeList & ") "

        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            mySql &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            sqlParams.Add(mySeries)
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 Then
            If myStore <> "Z" Then
                mySql &= " and m.godwon=? "
                sqlParams.Add(myStore)
            End If
        End If
        ' repStatus values other than "Cash" or "Credit" leave both kinds of bill in the result.
        If repStatus = "Cash" Then
            mySql &= " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            mySql &= " AND M.status ='CREDIT' "
        End If
        ' Records whose cash and final amounts are both zero are left out.
        mySql &= " and (m.cash<>0 or m.final<>0) "
        ' Date order sorts on chdate and challan first, then on date and vcn. The header and
        ' subtotal logic below only finds group breaks by comparing neighbouring rows, so each
        ' grouping needs this matching sort.
        If repOrder = "Date" Then
            mySql &= "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            mySql &= " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            mySql &= " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            mySql &= " ORDER BY m.status "
        End If
        ' The connection stays open for the whole loop because each item-line query reuses it. The
        ' Finally block closes it even if a query or a conversion throws.
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = mySql
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        For Each sqlParam As String In sqlParams
            ' The parameter names are only labels; OleDb binds by position. sqlParams was filled
            ' in the same order its ? markers were appended, after the four date markers.
            cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, sqlParam)
        Next

        ' repDa, repDs and repDt are not locals, so the filled tables outlive this call while the
        ' document is previewed or printed later.
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' Columns.Add with only a name creates String columns, so every amount is stored as
        ' preformatted text. The tp column holds "order", "job", "item" or "total" and marks what
        ' kind of line each row is.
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
        ' These running totals build up the current group and are reset to zero after each
        ' subtotal row.
        Dim tcash As Double
        Dim tfinal As Double
        Dim tgross As Double
        Dim tdisc As Double
        Dim ttax As Double
        Dim toth As Double
        Dim troff As Double
        Dim dateOld As Date
        Dim areaOld As String = String.Empty
        Dim partyOld As String = String.Empty
        Dim stationOld As String = String.Empty
        Dim statusOld As String = String.Empty
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i)
            ' A "Y" account means a bill and "N" means a challan. Any other value leaves meChallan
            ' as it was for the previous row.
            If dr("account") = "Y" Then
                meChallan = False
            ElseIf dr("account") = "N" Then
                meChallan = True
            End If
            ' Group headers appear only in the Register format, whenever the grouping key differs
            ' from the previous row's. For example, with party order and codep values 10, 10, 12,
            ' a header goes before the first and the third rows.
            If repFormat = "Register" Then
                If repOrder = "Date" And dateOld <> repDs.Tables("mdis").Rows(i)("date").ToString Then
                    repDt.Rows.Add()
                    If meChallan = True Then
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("chdate"), "dd-MM-yyyy")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yyyy")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    dateOld = dr("date")
                ElseIf repOrder = "Party" And partyOld <> repDs.Tables("mdis").Rows(i)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    partyOld = dr("codep")
                ElseIf repOrder = "Station" And stationOld <> repDs.Tables("mdis").Rows(i)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    stationOld = dr("city")
                ElseIf repOrder = "Status" And statusOld <> repDs.Tables("mdis").Rows(i)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = dr("status")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    statusOld = dr("status")
                End If
            End If
            'Jobwise Entries start here
            repDt.Rows.Add()
            ' Challans show chdate and their challan number, while bills show date and vcn, in the
            ' same two columns.
            If meChallan = True Then
                repDt.Rows(repDt.Rows.Count - 1)("Date") = Format(dr("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("Date") = Format(dr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = dr("vcn")
            End If
            ' When the AskPatient setting is "Y" and gene1 holds text, it is shown after the party
            ' name in parentheses, as "lname (gene1)".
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
            ' Cancelled records print "** CANCEL **" with blank amounts and are not added to any
            ' running total.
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
                ' Types R and W are shown negated, and rfndexia is taken off cash. With Deci 2,
                ' cash 500, rfndexia 50 and final 200 give cash -450.00, final -200.00 and total
                ' -650.00. Val on the value joined to "" turns a null rfndexia into 0.
                If dr("type") = "R" Or dr("type") = "W" Then
                    If Not IsDBNull(dr("rfndexia")) Then
                        ' The mask "0." plus Deci zeros gives, for example, "0.00" when Deci is 2.
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")) * -1, "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(dr("cash") * -1, "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(dr("final") * -1, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((dr("cash") - Val(dr("rfndexia") & String.Empty) + dr("final")) * -1, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    If Not IsDBNull(dr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash") - dr("rfndexia")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((dr("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format((dr("final")), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("cash") - Val(dr("rfndexia") & String.Empty) + dr("final"), "0." & New String("0", setupmodule.Setting.Deci))
                End If
                ' Gross is the sum of amountt, amountp and amounte. Gross, discount, tax, other
                ' and round-off are never sign-flipped here or in the totals.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format((dr("amountt") + dr("amountp") + dr("amounte")), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(dr("discount"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(dr("taxamo"), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format((dr("othamt1") + dr("othamt2") + dr("othamt3")), "0." & New String("0", setupmodule.Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(dr("round"), "0." & New String("0", setupmodule.Setting.Deci))

                ' Only the cash and final totals take the sign, so returns (R or W) reduce them
                ' while gross, discount, tax, other and round-off still add up.
                Dim sgn As Double = 1
                If dr("type") = "R" Or dr("type") = "W" Then sgn = -1
                If Not IsDBNull(dr("rfndexia")) Then
                    tcash += sgn * (dr("cash") - dr("rfndexia"))
                Else
                    tcash += sgn * (dr("cash"))
                End If
                tfinal += sgn * (dr("final"))
                tgross += (dr("amountt") + dr("amountp") + dr("amounte"))
                tdisc += (dr("discount"))
                ttax += (dr("taxamo"))
                toth += (dr("othamt1") + dr("othamt2") + dr("othamt3"))
                troff += (dr("round"))
            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = dr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = dr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            'Jobwise Entries end here
            'Item wise entries start here
            If repItem = "Yes" And dr("canc") = "N" Then
                Dim itemNo As String
                ' itemNo is the challan number for challans and vcn for bills. It is matched,
                ' together with the voucher, against the item table. Lines with zero quantity, or
                ' whose mfritem is DELETE or CANCEL, are skipped.
                If meChallan = True Then
                    If dr("account") = "C" Then
                        mySql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        itemNo = dr("challan").ToString
                    Else
                        mySql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                        itemNo = dr("challan").ToString
                    End If
                Else
                    mySql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    itemNo = dr("vcn").ToString
                End If
                ' This runs on the same open connection as the main query, with its own two
                ' positional parameters.
                Dim itemCmd As New OleDbCommand(mySql, cn)
                itemCmd.Parameters.AddWithValue("@voucher", dr("voucher"))
                itemCmd.Parameters.AddWithValue("@vcn", itemNo)
                Dim da As New OleDbDataAdapter(itemCmd)
                Dim ds As New DataSet
                da.Fill(ds, "dis")
                For Each r As DataRow In ds.Tables("dis").Rows
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = r("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = r("batch")
                    ' Quantities use the DeciStock setting for decimals, while rate and amount use
                    ' Deci. The amount shown comes from rate_qty, not from the amount column.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(r("qty"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("free") = Format(r("free"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(r("pack"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(r("rate"), "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(r("rate_qty"), "0." & New String("0", setupmodule.Setting.Deci))
                    ' The item's rout, area, mr and asm values are placed into the sph, cyl, axis
                    ' and addi columns of the report.
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = r("rout")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = r("area")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = r("mr")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = r("asm")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                Next
            End If
            'item wise entries end here
            If repTotal = "Yes" Then
                ' The last record always closes the final group, so the next-row comparison below
                ' only runs when a row i + 1 exists.
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billName") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(tcash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(tfinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(tcash + tfinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(tgross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(tdisc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(ttax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(toth, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(troff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    tcash = 0
                    tfinal = 0
                    tgross = 0
                    tdisc = 0
                    ttax = 0
                    toth = 0
                    troff = 0
                ElseIf (repDs.Tables("mdis").Rows(i)("date") <> repDs.Tables("mdis").Rows(i + 1)("date").ToString) And repOrder = "Date" Or
                    (dr!codep <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString) And repOrder = "Party" Or (dr!city & "" <> repDs.Tables("mdis").Rows(i + 1)("city").ToString & "") And repOrder = "Station" Or
                    (dr!status <> repDs.Tables("mdis").Rows(i + 1)("status").ToString) And repOrder = "Status" Then
                    ' This is reached when the next record's grouping key differs. And binds
                    ' tighter than Or, so each key is checked only under its own repOrder. With
                    ' any other order, only the final total above is written.
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billName") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(tcash, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(tfinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(tcash + tfinal, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(tgross, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(tdisc, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(ttax, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(toth, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(troff, "0." & New String("0", setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    tcash = 0
                    tfinal = 0
                    tgross = 0
                    tdisc = 0
                    ttax = 0
                    toth = 0
                    troff = 0
                End If
            End If
        Next
        cn.Close()
        ' Pages hold RowPerPage (45) rows. If TotalPage holds a whole number, 100 rows give
        ' 100/45, rounded to 2, and since 2*45 = 90 is less than 100 a third page is added.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If
        ' The print handlers start from row 1 on page 1.
        tcash = 0
        tfinal = 0
        curRow = 1
        curPage = 1
        ' If nothing matched, a message is shown and the form is re-enabled.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form is disabled while the preview window, which is handed this form and its
                ' date box, is open.
                Me.Enabled = False
                With PrintPriviewForm
                    .totalPage = TotalPage
                    .Show()
                    .FromForm = Me
                    .FromFormFocus = txtDateFrom
                    .PrintPreviewControl1.Document = rep
                End With
            ElseIf pp = "print" Then
                rep.DocumentName = "WAVES-BillWiseStatement"
                rep.Print()
            Else
                ReportExport()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
        Finally
            ' Close may be called on a connection that is already closed, so the earlier Close and
            ' this one do not clash.
            cn.Close()
        End Try
    End Sub
End Class
