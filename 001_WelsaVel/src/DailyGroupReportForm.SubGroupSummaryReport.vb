' Builds a sub-group sales or purchase summary for a date range and shows it in DGV. One
' aggregated OleDb query collects transaction lines, filtered by the form's report type, series,
' rep, area, route, party and group choices. Each result row gets a sign or scale from a
' flag-chosen multiplier, is split into cash or credit, and is tagged with its item group and that
' group's parent group. LINQ groupings then nest parent groups, groups and, in batch-wise mode,
' item names into repDt with running totals. When last-year comparison is on, the same query runs
' against the previous company database with both dates moved back one year, and its per-parent
' totals are placed under each matching parent row.
Imports System.Data.OleDb
Partial Public Class DailyGroupReportForm

    ''' <summary>
    ''' Takes its inputs from form fields and fields shared across the partial class. It returns
    ''' nothing; it rebuilds repDt and binds it to DGV.
    ''' </summary>
    Sub Report_SubGroupSummary(pp As String)

        ' MST is the SQL expression that is summed into the amount column. By default it adds the
        ' three tax columns to the base amount. With the "B" setting only the base column is
        ' summed, so a line of 100 with 9 + 9 tax reports 118 by default and 100 with "B".
        Dim MST As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then
            MST = "m.ammmount"
        End If

        Dim strQuery As String = String.Empty
        ' The two ? markers take the start and end dates. The query drops lines whose mfritem is
        ' DELETE or CANCEL, and vouchers whose account is 'C'. Grouping by voucher and status puts
        ' each summed row under a single status, which lets the cash/credit split below work per
        ' row.
        strQuery = "select sum(" & MST & ") as amount,sum(m.qty) as qt,sum(m.free) as fr,m.code,m.flag,m.voucher,d.status,i.billname,i.[name] " &
        "from dis m,mdis d,items as i where i.code=m.code and d.voucher=m.voucher and d.account<>'C' and m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
        ' myReportFor chooses the sale or purchase flag sets, and txtReportFor picks one set. When
        ' txtOther is YES, one more flag is added (L for sale, D for purchase). Each IIf closes
        ' the parenthesis in both branches, so the clause stays balanced. Any other text adds no
        ' flg filter at all. REPLACEMENT exists in both branches and maps to O or C.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then
                strQuery += " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                strQuery += " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                strQuery += " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                strQuery += " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                strQuery += " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strQuery += " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
        Else
            If txtReportFor.Text = "PURCHASE" Then
                strQuery += " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                strQuery += " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                strQuery += " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                strQuery += " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                strQuery += " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                strQuery += " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            End If
        End If
        ' Compares the first Len(mySeries) characters of vcn with the series parameter. For
        ' example, "AB" gives substring(m.vcn,1,2)=?. The "server" source uses substring, and any
        ' other source uses mid.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strQuery += " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
            Else
                strQuery += " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' The rep, area, route and group lists are pasted straight into IN (...), so they must
        ' already be comma-separated values in SQL form.
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            strQuery += " and m.mr in (" & myMrCodeList & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            strQuery += " and m.codep in (" & myAreaCodeList & ") "
        End If
        ' The route list also filters m.codep, the same column as the area list. When both are
        ' set, a row must appear in both lists.
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            strQuery += " and m.codep in (" & myRoutCodeList & ") "
        End If
        ' The party filter uses a ? marker, so its parameter must be added after the series
        ' parameter.
        If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
            strQuery += " and m.codep=? "
        End If
        If myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then
            strQuery += " and i.gcode in(" & myGroupCode & ") "
        End If
        ' Every non-aggregated column in the select list is repeated here, as GROUP BY requires.
        strQuery += " group by m.code,m.flag,m.voucher,d.status,i.billname,i.[name] "
        Dim cmd As New OleDbCommand
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        ' The Finally at the end closes con on every exit from the Try, including the Exit Sub
        ' after a failed fill.
        con.Open()
        Try
        cmd.Connection = con
        cmd.CommandText = strQuery
        ' OleDb binds parameters by position, not by name. They must be added in the same order as
        ' the ? markers in the text: from date, to date, series, party.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@series", mySeries)
        End If
        If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
            cmd.Parameters.AddWithValue("@party", myPartyId)
        End If
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        Try
            ' On a query error, the message is shown and the sub ends before repDt or the grid is
            ' touched.
            da.Fill(ds, "mdis")
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        Dim dtgroup As New DataTable
        Dim dtgroupprev As New DataTable
        If txtLastYear.Text = "YES" Then
            ' The previous-year company id comes from the current one. When its third character is
            ' "0", the whole last-year step is skipped.
            Dim compLast As String = Get_PreviousAlfaNumericValue(compid)
            If Mid(compLast, 3, 1) <> "0" Then
                Dim conprev As New OleDbConnection
                Try
                    ' The last-year connection string is the current one with every occurrence of
                    ' compid replaced by the previous id.
                    conprev.ConnectionString = Replace(connectionString, compid, compLast)
                    conprev.Open()

                    ' A fresh command reuses strQuery, so the filters are identical; only the two
                    ' dates move back one year. The parameter order must again match the ?
                    ' markers.
                    cmd = New OleDbCommand
                    cmd.Connection = conprev
                    cmd.CommandText = strQuery
                    cmd.Parameters.AddWithValue("@df", DateAdd(DateInterval.Year, -1, repDateFrom))
                    cmd.Parameters.AddWithValue("@dt", DateAdd(DateInterval.Year, -1, repDateTo))
                    If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                        cmd.Parameters.AddWithValue("@series", mySeries)
                    End If
                    If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                        cmd.Parameters.AddWithValue("@party", myPartyId)
                    End If
                    da = New OleDbDataAdapter(cmd)
                    da.Fill(ds, "old")
                    ' These columns are typed Double so the LINQ Field(Of Double) sums below can
                    ' read them. They are only created inside this branch.
                    dtgroup.Columns.Add("cash", GetType(Double))
                    dtgroup.Columns.Add("final", GetType(Double))
                    dtgroup.Columns.Add("qty", GetType(Double))
                    dtgroup.Columns.Add("free", GetType(Double))
                    dtgroup.Columns.Add("gcode", GetType(String))
                    dtgroup.Columns.Add("sname", GetType(String))

                    If ds.Tables("old").Rows.Count > 0 Then
                        For e As Integer = 0 To ds.Tables("old").Rows.Count - 1
                            dtgroup.Rows.Add()
                            With dtgroup.Rows(dtgroup.Rows.Count - 1)
                                ' Rows with flag "9" are scaled by slMulti and all others by
                                ' prMulti. The multiplier applies to amount, qty and free alike.
                                ' For example, amount 500 with status CASH and a multiplier of -1
                                ' gives cash -500 and final 0; any other status puts the amount in
                                ' final.
                                If ds.Tables("old").Rows(e)("flag") <> "9" Then
                                    If ds.Tables("old").Rows(e)("status") = "CASH" Then
                                        .Item("cash") = ds.Tables("old").Rows(e)("amount") * prMulti
                                        .Item("final") = 0
                                    Else
                                        .Item("cash") = 0
                                        .Item("final") = ds.Tables("old").Rows(e)("amount") * prMulti
                                    End If
                                    .Item("qty") = ds.Tables("old").Rows(e)("qt") * prMulti
                                    .Item("free") = ds.Tables("old").Rows(e)("fr") * prMulti
                                Else
                                    If ds.Tables("old").Rows(e)("status") = "CASH" Then
                                        .Item("cash") = ds.Tables("old").Rows(e)("amount") * slMulti
                                        .Item("final") = 0
                                    Else
                                        .Item("cash") = 0
                                        .Item("final") = ds.Tables("old").Rows(e)("amount") * slMulti
                                    End If
                                    .Item("qty") = ds.Tables("old").Rows(e)("qt") * slMulti
                                    .Item("free") = ds.Tables("old").Rows(e)("fr") * slMulti
                                End If
                                ' This lookup runs once per row on the last-year connection, so
                                ' the item's group comes from last year's tables. The item code is
                                ' concatenated without quotes, so it must be valid as a bare SQL
                                ' value.
                                da = New OleDbDataAdapter("select s.sname,i.gcode,s.scode from supportall as s,items as i where i.code=" & ds.Tables("old").Rows(e)("code") & " and s.code=i.gcode and s.sgcode='GROUP'", conprev)
                                Dim ds1 As New DataSet
                                da.Fill(ds1, "group")
                                If ds1.Tables("group").Rows.Count > 0 Then
                                    .Item("sname") = ""
                                    ' The name kept here is the parent group's name, taken from
                                    ' the current-year dtSupportAll by scode. If several rows
                                    ' match, the last one wins. A blank or zero scode leaves the
                                    ' name empty.
                                    If Val(ds1.Tables("group").Rows(0)("scode") & String.Empty) > 0 Then
                                        Dim dr() As DataRow = dtSupportAll.Select("code='" & ds1.Tables("group").Rows(0)("scode") & "' and sgcode='GROUP'")
                                        For q As Integer = 0 To dr.Length - 1
                                            .Item("sname") = dr(q)("sname")
                                        Next
                                    End If
                                    .Item("gcode") = ds1.Tables("group").Rows(0)("gcode")
                                Else
                                    ' An item with no group gets an empty name, as its main-group
                                    ' name is for the current year. Its code is "0" here
                                    ' but "" for the current year.
                                    .Item("sname") = ""
                                    .Item("gcode") = "0"
                                End If
                            End With
                        Next
                    End If

                    ' The last-year connection is closed before the rows are summarised in memory.
                    conprev.Close()
                    dtgroupprev = New DataTable
                    dtgroupprev.Columns.Add("sno")
                    dtgroupprev.Columns.Add("sname")
                    dtgroupprev.Columns.Add("qty")
                    dtgroupprev.Columns.Add("qt")
                    dtgroupprev.Columns.Add("fr")
                    dtgroupprev.Columns.Add("cash")
                    dtgroupprev.Columns.Add("final")
                    dtgroupprev.Columns.Add("total")
                    dtgroupprev.Columns.Add("tp")
                    dtgroupprev.Columns.Add("last")

                    ' Last-year rows are grouped only by parent name, so groups that share a
                    ' parent are merged into one total. The result is sorted by name.
                    Dim query =
                    From p In dtgroup
                    Group By Key = p.Field(Of String)("sname") Into g = Group
                    Order By Key
                    Select sname = Key, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))

                    For Each d In query
                        dtgroupprev.Rows.Add()
                        With dtgroupprev.Rows(dtgroupprev.Rows.Count - 1)
                            .Item("sname") = d.sname
                            ' qty becomes display text such as "10+2" when free is 2; with no free
                            ' goods it is just 10. qt and fr keep the two numbers separately. The
                            ' columns of dtgroupprev are untyped, so everything is stored as text.
                            If d.free > 0 Then
                                .Item("qty") = d.qty & "+" & d.free
                            Else
                                .Item("qty") = d.qty
                            End If
                            .Item("qt") = d.qty
                            .Item("fr") = d.free
                            .Item("cash") = Format(d.cash, "0." & New String("0", Setting.Deci))
                            .Item("final") = Format(d.final, "0." & New String("0", Setting.Deci))
                            .Item("total") = Format(d.cash + d.final, "0." & New String("0", Setting.Deci))
                        End With
                    Next

                Catch ex As Exception
                    ' Any failure in the last-year step closes that connection and the report goes
                    ' on. dtgroupprev then holds whatever rows were added before the failure,
                    ' possibly none.
                    conprev.Close()
                End Try
            End If
        End If
        'SG FOR MIS & SUPPORT ALL

        Dim dt As New DataTable
        ' dt holds one row per query row. It carries the item's group (gcode, sname), the parent
        ' group (gcode2, sname2) and the item names used by the batch-wise listing.
        dt.Columns.Add("cash", GetType(Double))
        dt.Columns.Add("final", GetType(Double))
        dt.Columns.Add("qty", GetType(Double))
        dt.Columns.Add("free", GetType(Double))
        dt.Columns.Add("gcode", GetType(String))
        dt.Columns.Add("sname", GetType(String))
        dt.Columns.Add("gcode2", GetType(String))
        dt.Columns.Add("sname2", GetType(String))

        dt.Columns.Add("billname", GetType(String))
        dt.Columns.Add("bname", GetType(String))

        If ds.Tables("mdis").Rows.Count > 0 Then
            For e As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
                dt.Rows.Add()
                With dt.Rows(dt.Rows.Count - 1)
                    If ds.Tables("mdis").Rows(e)("flag") <> "9" Then
                        If ds.Tables("mdis").Rows(e)("status") = "CASH" Then
                            .Item("cash") = ds.Tables("mdis").Rows(e)("amount") * prMulti
                            .Item("final") = 0
                        Else
                            .Item("cash") = 0
                            .Item("final") = ds.Tables("mdis").Rows(e)("amount") * prMulti
                        End If
                        .Item("qty") = ds.Tables("mdis").Rows(e)("qt") * prMulti
                        .Item("free") = ds.Tables("mdis").Rows(e)("fr") * prMulti
                    Else
                        If ds.Tables("mdis").Rows(e)("status") = "CASH" Then
                            .Item("cash") = ds.Tables("mdis").Rows(e)("amount") * slMulti
                            .Item("final") = 0
                        Else
                            .Item("cash") = 0
                            .Item("final") = ds.Tables("mdis").Rows(e)("amount") * slMulti
                        End If
                        .Item("qty") = ds.Tables("mdis").Rows(e)("qt") * slMulti
                        .Item("free") = ds.Tables("mdis").Rows(e)("fr") * slMulti
                    End If
                    ' Joins the item name and bill name with a space, and Trim removes the stray
                    ' space when either part is empty. Appending String.Empty turns a DBNull into
                    ' "".
                    .Item("billname") = Trim(ds.Tables("mdis").Rows(e)("name") & String.Empty & " " & ds.Tables("mdis").Rows(e)("billname"))
                    .Item("bname") = ds.Tables("mdis").Rows(e)("name") & String.Empty
                    ' Same group lookup as the last-year one, but on the current-year connection.
                    da = New OleDbDataAdapter("select s.sname,i.gcode,s.scode from supportall as s,items as i where i.code=" & ds.Tables("mdis").Rows(e)("code") & " and s.code=i.gcode and s.sgcode='GROUP'", con)
                    Dim ds1 As New DataSet
                    da.Fill(ds1, "group")
                    If ds1.Tables("group").Rows.Count > 0 Then
                        .Item("sname") = ds1.Tables("group").Rows(0)("sname")
                        .Item("gcode") = ds1.Tables("group").Rows(0)("gcode")
                        ' When scode is above zero, the parent group's name and code come from
                        ' dtSupportAll; if several rows match, the last one wins. Otherwise both
                        ' parent fields are "".
                        If Val(ds1.Tables("group").Rows(0)("scode") & String.Empty) > 0 Then
                            Dim dr() As DataRow = dtSupportAll.Select("code='" & ds1.Tables("group").Rows(0)("scode") & "' and sgcode='GROUP'")
                            For q As Integer = 0 To dr.Length - 1
                                .Item("sname2") = dr(q)("sname")
                                .Item("gcode2") = dr(q)("code")
                            Next
                        Else
                            .Item("sname2") = ""
                            .Item("gcode2") = ""
                        End If

                    Else
                        ' An item with no group is filed under SUSPANCE A/C with empty codes. It
                        ' then falls under the empty parent key in query1, and query2 picks it up
                        ' through gcode2 "".
                        .Item("sname") = "SUSPANCE A/C"
                        .Item("gcode") = ""

                        .Item("sname2") = ""
                        .Item("gcode2") = ""
                    End If
                End With
            Next
        End If

        ' All lookups on con are done at this point, so the connection closes before the in-memory
        ' grouping.
        con.Close()

        ' repDt is rebuilt on every run. tp tags a row's level: main for parents, smain for
        ' groups, imain for items, tot for totals. last separates current rows from last-year rows
        ' (last, totlast).
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("sname")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("qt")
        repDt.Columns.Add("fr")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("last")
        repDt.Columns.Add("gcode")

        ' totRecord counts the parent rows written below.
        totRecord = 0

        ' gr, gf, gc and gn total the current qty, free, cash and credit over the parent rows. tr,
        ' tf, tc and tn total the last-year rows that are shown.
        Dim irow As Integer = 0
        Dim gr As Double = 0
        Dim gf As Double = 0
        Dim gc As Double = 0
        Dim gn As Double = 0
        Dim tr As Double = 0
        Dim tf As Double = 0
        Dim tc As Double = 0
        Dim tn As Double = 0

        ' Each parent name and code pair becomes one top-level row, sorted by name. Items without
        ' a parent group share the empty-name key.
        Dim query1 =
            From p In dt
            Group By Key1 = p.Field(Of String)("sname2"), Key2 = p.Field(Of String)("gcode2") Into g = Group
            Order By Key1
            Select sname = Key1, gcode = Key2, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))

        For Each d In query1
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                ' Parent rows are numbered 1, 2, 3 and so on, through irow.
                .Item("sno") = irow + 1
                .Item("sname") = d.sname
                .Item("gcode") = d.gcode

                If d.free > 0 Then
                    .Item("qty") = d.qty & "+" & d.free
                Else
                    .Item("qty") = d.qty
                End If
                .Item("qt") = d.qty
                .Item("fr") = d.free
                .Item("cash") = Format(d.cash, "0." & New String("0", Setting.Deci))
                .Item("final") = Format(d.final, "0." & New String("0", Setting.Deci))
                .Item("total") = Format(d.cash + d.final, "0." & New String("0", Setting.Deci))
                .Item("tp") = "main"
                .Item("last") = "main"
                gr = gr + d.qty
                gf = gf + d.free
                gc = gc + d.cash
                gn = gn + d.final
            End With
            ' Single quotes in the parent name are doubled so the Select filter stays valid; for
            ' example, A'B becomes 'A''B'. Last-year totals whose parent name matches no current
            ' parent are never shown or counted.
            If txtLastYear.Text = "YES" And dtgroupprev.Rows.Count > 0 Then
                Dim dr() As DataRow = dtgroupprev.Select("sname='" & Replace(d.sname, "'", "''") & "'")
                For p As Integer = 0 To dr.Length - 1
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = ""
                        .Item("sname") = "       ---->   Last Year"
                        ' The last-year free quantity decides whether its quantity shows a plus
                        ' sign.
                        If Val(dr(p)("fr")) > 0 Then
                            .Item("qty") = dr(p)("qt") & "+" & dr(p)("fr")
                        Else
                            .Item("qty") = dr(p)("qt")
                        End If
                        .Item("qt") = dr(p)("qt")
                        .Item("fr") = dr(p)("fr")
                        .Item("cash") = Format(Val(dr(p)("cash")), "0." & New String("0", Setting.Deci))
                        .Item("final") = Format(Val(dr(p)("final")), "0." & New String("0", Setting.Deci))
                        .Item("total") = Format(Val(dr(p)("cash")) + Val(dr(p)("final")), "0." & New String("0", Setting.Deci))
                        .Item("tp") = "main"
                        .Item("last") = "last"
                        ' These values are stored as text in dtgroupprev and are converted back to
                        ' numbers when added. The cash and credit values are the formatted
                        ' strings.
                        tr = tr + dr(p)("qt")
                        tf = tf + dr(p)("fr")
                        tc = tc + dr(p)("cash")
                        tn = tn + dr(p)("final")
                    End With
                Next

            End If

            Dim sg1 As Integer = 0

            ' For each parent, all of dt is scanned again to collect the groups whose gcode2
            ' equals the parent's code. sg1 numbers them from 1 within each parent.
            Dim query2 =
                From a In dt
                Group By Key1 = a.Field(Of String)("sname"), Key2 = a.Field(Of String)("gcode"), Key3 = a.Field(Of String)("gcode2") Into g = Group
                Where Key3 = d.gcode
                Order By Key1
                Select sname = Key1, gcode = Key2, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))

            For Each di In query2
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("sno") = sg1 + 1
                    .Item("sname") = di.sname
                    .Item("gcode") = di.gcode

                    If di.free > 0 Then
                        .Item("qty") = di.qty & "+" & di.free
                    Else
                        .Item("qty") = di.qty
                    End If
                    .Item("qt") = di.qty
                    .Item("fr") = di.free
                    .Item("cash") = Format(di.cash, "0." & New String("0", Setting.Deci))
                    .Item("final") = Format(di.final, "0." & New String("0", Setting.Deci))
                    .Item("total") = Format(di.cash + di.final, "0." & New String("0", Setting.Deci))
                    .Item("tp") = "smain"
                    .Item("last") = "smain"


                End With
                sg1 += 1
                ' In batch-wise mode, each group row is followed by its items, summed by combined
                ' item name within the group's gcode. The numbering restarts at 1 for each group.
                If txtItem.Text = "BATCH WISE" Then
                    Dim i1 As Integer = 0

                    Dim query3 =
                            From a1 In dt
                            Group By Key1 = a1.Field(Of String)("billname"), Key2 = a1.Field(Of String)("gcode") Into g = Group
                            Where Key2 = di.gcode
                            Order By Key1
                            Select sname = Key1, gcode = Key2, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))

                    For Each dj In query3
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("sno") = i1 + 1
                            .Item("sname") = dj.sname
                            .Item("gcode") = dj.gcode

                            If dj.free > 0 Then
                                .Item("qty") = dj.qty & "+" & dj.free
                            Else
                                .Item("qty") = dj.qty
                            End If
                            .Item("qt") = dj.qty
                            .Item("fr") = dj.free
                            .Item("cash") = Format(dj.cash, "0." & New String("0", Setting.Deci))
                            .Item("final") = Format(dj.final, "0." & New String("0", Setting.Deci))
                            .Item("total") = Format(dj.cash + dj.final, "0." & New String("0", Setting.Deci))
                            .Item("tp") = "imain"
                            .Item("last") = "imain"

                        End With
                        i1 += 1

                    Next

                End If


            Next

            ' Cash and credit totals are added per parent row, along with the parent count. The
            ' group and item rows are not added here, since they repeat the parent's figures.
            totCash += d.cash
            totCr += d.final
            totRecord += 1
            irow += 1

        Next

        ' The grand total row is built from the parent sums, so each line is counted once.
        repDt.Rows.Add()
        With repDt.Rows(repDt.Rows.Count - 1)
            .Item("sno") = ""
            .Item("sname") = "      Totals"
            If gf > 0 Then
                .Item("qty") = gr & "+" & gf
            Else
                .Item("qty") = gr
            End If
            .Item("qt") = gr
            .Item("fr") = gf
            .Item("cash") = Format(gc, "0." & New String("0", Setting.Deci))
            .Item("final") = Format(gn, "0." & New String("0", Setting.Deci))
            .Item("total") = Format(gc + gn, "0." & New String("0", Setting.Deci))
            .Item("tp") = "tot"
            .Item("last") = "tot"
        End With

        ' The last-year total row appears only when the comparison produced rows. It is tagged
        ' totlast so it can be told apart from the current total.
        If txtLastYear.Text = "YES" And dtgroupprev.Rows.Count > 0 Then
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("sno") = ""
                .Item("sname") = "       ---->   Last Year"
                If tf > 0 Then
                    .Item("qty") = tr & "+" & tf
                Else
                    .Item("qty") = tr
                End If
                .Item("qt") = tr
                .Item("fr") = tf
                .Item("cash") = Format(tc, "0." & New String("0", Setting.Deci))
                .Item("final") = Format(tn, "0." & New String("0", Setting.Deci))
                .Item("total") = Format(tc + tn, "0." & New String("0", Setting.Deci))
                .Item("tp") = "tot"
                .Item("last") = "totlast"
            End With

        End If
        FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternating rows use white minus 10 on each channel, that is RGB(245, 245, 245).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((Color.White.R - 10), (Color.White.G - 10), (Color.White.B - 10)))

        DGV.ColumnHeadersVisible = True
        DGV.RowTemplate.Height = 30
        DGV.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical

        Dim dvv As New DataView()
        ' No row built here has tp 'line', so this view shows every row of repDt.
        dvv = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
        DGV.DataSource = dvv
        ' Column alignment runs after the grid is bound to the view.
        Report_SubGroupSummaryDGVAlign()

        ' Hides the report option panels and hands focus to the finished grid.
        panelControlReport.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
        Finally
            ' Closing an already-closed OleDbConnection is allowed, so this is harmless after the
            ' earlier Close.
            con.Close()
        End Try

    End Sub

End Class
