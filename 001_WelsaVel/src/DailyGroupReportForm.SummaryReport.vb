' Builds a group-wise sales or purchase summary for a date range and shows it in the form's grid.
' Report_Summary composes one aggregate SQL query from the form's filter fields and runs it on the
' current company connection. When last-year comparison is chosen, it reruns the same query on the
' previous company database with both dates shifted back a year. Each aggregated item row is
' signed by a multiplier, mapped to its item group by a further lookup, then regrouped with LINQ
' by group name. The result goes into repDt as one main row per group, optional last-year sub-rows
' and totals rows, and is bound to DGV through a DataView.
Imports System.Data.OleDb
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads myReportFor, txtReportFor, txtOther, txtLastYear, mySeries, the three code lists,
    ''' myPartyId and repDateFrom/repDateTo, so these must be set before the call; it replaces
    ''' repDt, resets totRecord to zero and adds to totCash and totCr.
    ''' </summary>
    Public Sub Report_Summary(ByVal pp As String)


        ''START
        Dim flsq As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then flsq = "m.ammmount"
        Dim stk As String = String.Empty
        ' The base query joins detail rows (m) to their voucher header (d), skips header account
        ' 'C' and detail rows marked DELETE or CANCEL, and takes the date range as its first two
        ' positional parameters.
        stk = "select sum(" & flsq & ") as amount,sum(qty) as qt,sum(free) as fr,m.code,m.flag,d.status from dis m,mdis d where d.voucher=m.voucher and d.account<>'C' and m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "

        ' Any myReportFor other than "sale" is treated as purchase. Each txtReportFor choice adds
        ' an OR group of m.flg codes, and txtOther "YES" adds one more code ('L' for sale, 'D' for
        ' purchase) before the closing bracket. For example, "SALE - S/R" with YES gives
        ' (m.flg='G' OR m.flg='R' or m.flg='L'). A choice not listed adds no flg filter at all.
        If myReportFor = "sale" Then

            If txtReportFor.Text = "SALE" Then
                stk = stk & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                stk = stk & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                stk = stk & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                stk = stk & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                stk = stk & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                stk = stk & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
        Else
            If txtReportFor.Text = "PURCHASE" Then
                stk = stk & " and (m.flg='P'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                stk = stk & " and (m.flg='P' OR m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                stk = stk & " and (m.flg='P' OR m.flg='B' or m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                stk = stk & " and (m.flg='B'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                stk = stk & " and (m.flg='Q'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                stk = stk & " and (m.flg='C'" & IIf(txtOther.Text = "YES", " or m.flg='D') ", ") ")
            End If
        End If

        ' The series filter compares the leading characters of m.vcn with mySeries, so "AB" yields
        ' a length-2 prefix test; the server dialect uses substring and the other dialect mid. Its
        ' value becomes the third positional parameter.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                stk = stk & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
            Else
                stk = stk & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' The code lists are pasted as text into IN clauses, so they must already be
        ' comma-separated SQL literals; they add no parameters and do not shift the order of the ?
        ' placeholders.
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            stk = stk & " and m.mr in (" & myMrCodeList & ") "
        End If

        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            stk = stk & " and m.codep in (" & myAreaCodeList & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            stk = stk & " and m.codep in (" & myRoutCodeList & ") "
        End If

        ' The party filter adds the last ? placeholder, bound after the series value when both are
        ' present.
        If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
            stk = stk & " and m.codep=? "
        End If

        ' Grouping also by m.flg keeps different flg codes of one item in separate rows, even
        ' though flg is not selected.
        stk = stk & " group by m.code,m.flg,m.flag,d.status "
        ' The connection is opened before the Try so that the Finally can close it on every exit
        ' path, including failures during the report.
        Dim pcn As New OleDb.OleDbConnection
        pcn.ConnectionString = connectionString
        pcn.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = pcn
        cmd.CommandText = stk
        ' OleDb binds ? placeholders by position, not by name, so parameters must be added in
        ' placeholder order: date from, date to, series, party.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@sr", mySeries)
        If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then cmd.Parameters.AddWithValue("@pid", myPartyId)
        Dim dts As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        dts.Fill(ds, "mdis")
        Dim dt As New DataTable, dt2 As New DataTable
        ' For last-year comparison, the value derived from compid replaces compid in the
        ' connection string to reach the prior database. This step runs only when that value's
        ' third character is not "0".
        If txtLastYear.Text = "YES" Then
            Dim oldd As String = Get_PreviousAlfaNumericValue(compid)
            If Mid(oldd, 3, 1) <> "0" Then
                Dim old As New OleDb.OleDbConnection
                Try
                    old.ConnectionString = Replace(connectionString, compid, oldd)
                    old.Open()
                    ' Uses the same SQL text and parameter order as the current year, with both
                    ' dates moved back one year.
                    cmd = New OleDbCommand
                    cmd.Connection = old
                    cmd.CommandText = stk
                    cmd.Parameters.AddWithValue("@df", DateAdd(DateInterval.Year, -1, repDateFrom))
                    cmd.Parameters.AddWithValue("@dt", DateAdd(DateInterval.Year, -1, repDateTo))
                    If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@sr", mySeries)
                    If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then cmd.Parameters.AddWithValue("@pid", myPartyId)
                    Dim dtsold As New OleDb.OleDbDataAdapter(cmd)
                    dtsold.Fill(ds, "old")
                    ' dt holds one signed row per last-year aggregate. Rows with flag "9" use
                    ' slMulti and all others use prMulti. The amount goes to cash when the header
                    ' status is "CASH" and to final otherwise, leaving the other column 0.
                    dt.Columns.Add("cash", GetType(Double))
                    dt.Columns.Add("final", GetType(Double))
                    dt.Columns.Add("qty", GetType(Double))
                    dt.Columns.Add("free", GetType(Double))
                    dt.Columns.Add("gcode", GetType(String))
                    dt.Columns.Add("sname", GetType(String))
                    If ds.Tables("old").Rows.Count > 0 Then
                        For Each pg As DataRow In ds.Tables("old").Rows
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                If pg!flag <> "9" Then
                                    If pg!status = "CASH" Then
                                        .Item("cash") = pg!amount * prMulti
                                        .Item("final") = 0
                                    Else
                                        .Item("cash") = 0
                                        .Item("final") = pg!amount * prMulti
                                    End If
                                    .Item("qty") = pg!qt * prMulti
                                    .Item("free") = pg!fr * prMulti
                                Else
                                    If pg!status = "CASH" Then
                                        .Item("cash") = pg!amount * slMulti
                                        .Item("final") = 0
                                    Else
                                        .Item("cash") = 0
                                        .Item("final") = pg!amount * slMulti
                                    End If
                                    .Item("qty") = pg!qt * slMulti
                                    .Item("free") = pg!fr * slMulti
                                End If
                                ' Looks up the item's group name through items.gcode in the old
                                ' database; an item with no GROUP entry falls into a "SUSPANCE
                                ' A/C" bucket with gcode "0".
                                Dim df2 As New OleDb.OleDbDataAdapter("select s.sname,i.gcode from supportall as s,items as i where i.code=? and s.code=i.gcode and s.sgcode='GROUP'", old)
                                df2.SelectCommand.Parameters.AddWithValue("@code", pg!code)
                                Dim ds2 As New DataSet
                                df2.Fill(ds2, "group")
                                If ds2.Tables("group").Rows.Count > 0 Then
                                    .Item("sname") = ds2.Tables("group").Rows(0).Item("sname")
                                    .Item("gcode") = ds2.Tables("group").Rows(0).Item("gcode")
                                Else
                                    .Item("sname") = "SUSPANCE A/C"
                                    .Item("gcode") = "0"

                                End If
                            End With
                        Next
                    End If
                    old.Close()
                    ' dt2 is rebuilt as the last-year table with the same text columns as repDt;
                    ' it stays empty if anything above fails, and an empty dt2 suppresses every
                    ' last-year row later.
                    dt2 = New DataTable
                    dt2.Columns.Add("sno")
                    dt2.Columns.Add("sname")
                    dt2.Columns.Add("qty")
                    dt2.Columns.Add("qt")
                    dt2.Columns.Add("fr")
                    dt2.Columns.Add("cash")
                    dt2.Columns.Add("final")
                    dt2.Columns.Add("total")
                    dt2.Columns.Add("tp")
                    dt2.Columns.Add("last")

                    ' Last-year rows are regrouped by group name only, summing each numeric
                    ' column, and ordered by name.
                    Dim lts = From d In dt
                  Group By sname = d.Field(Of String)("sname") Into g = Group
                  Order By sname
                  Select New With {.sname = sname, .cash = g.Sum(Function(d) d.Field(Of Double)("cash")), .final = g.Sum(Function(d) d.Field(Of Double)("final")),
                .qty = g.Sum(Function(d) d.Field(Of Double)("qty")), .free = g.Sum(Function(d) d.Field(Of Double)("free"))}

                    For Each pg In lts
                        dt2.Rows.Add()
                        With dt2.Rows(dt2.Rows.Count - 1)
                            .Item("sname") = pg.sname
                            ' The quantity text appends free units only when there are any: qty 10
                            ' with free 2 shows "10+2", and with free 0 it shows "10".
                            If pg.free > 0 Then .Item("qty") = pg.qty & "+" & pg.free Else .Item("qty") = pg.qty
                            .Item("qt") = pg.qty
                            .Item("fr") = pg.free
                            ' Amounts are formatted with Deci decimal places; for example, Deci 2
                            ' gives the pattern "0.00", so 1234.5 becomes "1234.50".
                            .Item("cash") = Format(pg.cash, "0." & New String("0", setupmodule.Setting.Deci))
                            .Item("final") = Format(pg.final, "0." & New String("0", setupmodule.Setting.Deci))
                            .Item("total") = Format(pg.cash + pg.final, "0." & New String("0", setupmodule.Setting.Deci))
                        End With
                    Next
                Catch ex As Exception
                    ' A failure anywhere in the last-year step is caught here after its connection
                    ' is closed, so the current-year report still builds.
                    old.Close()
                End Try

            End If

        End If
        ' dtt mirrors dt for the current year, with the same multiplier choice and the same
        ' cash/final split.
        Dim dtt As New DataTable
        dtt.Columns.Add("cash", GetType(Double))
        dtt.Columns.Add("final", GetType(Double))
        dtt.Columns.Add("qty", GetType(Double))
        dtt.Columns.Add("free", GetType(Double))
        dtt.Columns.Add("gcode", GetType(String))
        dtt.Columns.Add("sname", GetType(String))
        If ds.Tables("mdis").Rows.Count > 0 Then
            For Each pg As DataRow In ds.Tables("mdis").Rows
                dtt.Rows.Add()
                With dtt.Rows(dtt.Rows.Count - 1)
                    If pg!flag <> "9" Then
                        If pg!status = "CASH" Then
                            .Item("cash") = pg!amount * prMulti
                            .Item("final") = 0
                        Else
                            .Item("cash") = 0
                            .Item("final") = pg!amount * prMulti
                        End If
                        .Item("qty") = pg!qt * prMulti
                        .Item("free") = pg!fr * prMulti
                    Else
                        If pg!status = "CASH" Then
                            .Item("cash") = pg!amount * slMulti
                            .Item("final") = 0
                        Else
                            .Item("cash") = 0
                            .Item("final") = pg!amount * slMulti
                        End If
                        .Item("qty") = pg!qt * slMulti
                        .Item("free") = pg!fr * slMulti
                    End If
                    ' One lookup query runs per aggregated row on the still-open pcn; codes with
                    ' no match go to "SUSPANCE A/C" with an empty gcode, unlike the "0" used for
                    ' last year.
                    Dim df As New OleDb.OleDbDataAdapter("select s.sname,i.gcode from supportall as s,items as i where i.code=? and s.code=i.gcode and s.sgcode='GROUP'", pcn)
                    df.SelectCommand.Parameters.AddWithValue("@code", pg!code)
                    Dim ds2 As New DataSet
                    df.Fill(ds2, "group")
                    If ds2.Tables("group").Rows.Count > 0 Then
                        .Item("sname") = ds2.Tables("group").Rows(0).Item("sname")
                        .Item("gcode") = ds2.Tables("group").Rows(0).Item("gcode")
                    Else
                        .Item("sname") = "SUSPANCE A/C"
                        .Item("gcode") = ""

                    End If
                End With
            Next
        End If
        ' pcn is not used after the group lookups; the Finally closes it again on every path.
        pcn.Close()

        ' repDt columns are untyped, so numbers are stored as formatted text. tp and last mark
        ' each row's kind: main/main for a group, main/last for its last-year row, tot/tot for
        ' totals and tot/totlast for last-year totals.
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
        Dim ff, fg As String
        ff = String.Empty : fg = String.Empty : Dim sf As String = String.Empty
        ' Accumulators ending in 1 sum the current-year groups and those ending in 2 sum the
        ' matched last-year rows; m counts groups to give serial numbers.
        totRecord = 0 : Dim m As Double = 0, q As Double = 0 : Dim qt1 As Double = 0, fr1 As Double = 0, ca1 As Double = 0, fin1 As Double = 0
        Dim qt2 As Double = 0, fr2 As Double = 0, ca2 As Double = 0, fin2 As Double = 0

        ' Current-year rows are grouped by group name and gcode together and sorted by name,
        ' giving one output row per pair.
        Dim qs = From d In dtt
          Group By sname = d.Field(Of String)("sname"), gcode = d.Field(Of String)("gcode") Into g = Group
          Order By sname
          Select New With {.sname = sname, .gcode = gcode, .cash = g.Sum(Function(d) d.Field(Of Double)("cash")), .final = g.Sum(Function(d) d.Field(Of Double)("final")),
        .qty = g.Sum(Function(d) d.Field(Of Double)("qty")), .free = g.Sum(Function(d) d.Field(Of Double)("free"))}

        For Each pg In qs

            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                ' sno is 1-based, so the first group gets 1; last-year and totals rows leave it
                ' blank.
                .Item("sno") = m + 1
                .Item("sname") = pg.sname
                .Item("gcode") = pg.gcode
                If pg.free > 0 Then .Item("qty") = pg.qty & "+" & pg.free Else .Item("qty") = pg.qty
                .Item("qt") = pg.qty
                .Item("fr") = pg.free
                .Item("cash") = Format(pg.cash, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("final") = Format(pg.final, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("total") = Format(pg.cash + pg.final, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("tp") = "main"
                .Item("last") = "main"
                qt1 = qt1 + pg.qty : fr1 = fr1 + pg.free : ca1 = ca1 + pg.cash : fin1 = fin1 + pg.final
            End With
            ' Last-year rows are matched to a group by name only, with quotes doubled for the
            ' DataTable.Select filter, so A'B becomes 'A''B'. A last-year group with no
            ' current-year counterpart gets no row and is left out of the last-year totals.
            If txtLastYear.Text = "YES" And dt2.Rows.Count > 0 Then
                Dim foundRows As DataRow() = dt2.Select("sname='" & Replace(pg.sname, "'", "''") & "'")
                For Each row As DataRow In foundRows
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = ""
                        .Item("sname") = "       ---->   Last Year"

                        If Val(row!fr) > 0 Then .Item("qty") = row!qt & "+" & row!fr Else .Item("qty") = row!qt
                        .Item("qt") = row!qt
                        .Item("fr") = row!fr
                        .Item("cash") = Format(Val(row!cash), "0." & New String("0", setupmodule.Setting.Deci))
                        .Item("final") = Format(Val(row!final), "0." & New String("0", setupmodule.Setting.Deci))
                        .Item("total") = Format(Val(row!cash) + Val(row!final), "0." & New String("0", setupmodule.Setting.Deci))
                        .Item("tp") = "main"
                        .Item("last") = "last"
                        ' dt2 holds text, so these sums add the stored strings; cash and final are
                        ' the already formatted values at Deci precision.
                        qt2 = qt2 + row!qt : fr2 = fr2 + row!fr : ca2 = ca2 + row!cash : fin2 = fin2 + row!final
                    End With
                Next
            End If

            ' The form-level totCash and totCr receive each group's cash and final sums and are
            ' not reset in this method.
            totCash = totCash + pg.cash : totCr = totCr + pg.final
            totRecord += 1
            m += 1
        Next
        ' The totals row is added even when no data matched, showing "0" quantity and zero
        ' amounts.
        repDt.Rows.Add()
        With repDt.Rows(repDt.Rows.Count - 1)
            .Item("sno") = ""
            .Item("sname") = "      Totals"
            If fr1 > 0 Then .Item("qty") = qt1 & "+" & fr1 Else .Item("qty") = qt1
            .Item("qt") = qt1
            .Item("fr") = fr1
            .Item("cash") = Format(ca1, "0." & New String("0", setupmodule.Setting.Deci))
            .Item("final") = Format(fin1, "0." & New String("0", setupmodule.Setting.Deci))
            .Item("total") = Format(ca1 + fin1, "0." & New String("0", setupmodule.Setting.Deci))
            .Item("tp") = "tot"
            .Item("last") = "tot"
        End With
        ' The last-year totals row appears only when comparison is on and dt2 has rows, and it
        ' covers only the last-year rows matched above.
        If txtLastYear.Text = "YES" And dt2.Rows.Count > 0 Then
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("sno") = ""
                .Item("sname") = "       ---->   Last Year"
                If fr2 > 0 Then .Item("qty") = qt2 & "+" & fr2 Else .Item("qty") = qt2
                .Item("qt") = qt2
                .Item("fr") = fr2
                .Item("cash") = Format(ca2, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("final") = Format(fin2, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("total") = Format(ca2 + fin2, "0." & New String("0", setupmodule.Setting.Deci))
                .Item("tp") = "tot"
                .Item("last") = "totlast"
            End With
        End If
        'END
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternate rows use white darkened by 10 on each channel, giving RGB 245,245,245.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB((Color.White).R - 10, (Color.White).G - 10, (Color.White).B - 10))
        DGV.ColumnHeadersVisible = True
        DGV.RowTemplate.Height = 30

        DGV.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        Dim dv1 As New DataView
        ' Every row built here has tp "main" or "tot", so this filter keeps all of them.
        dv1 = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
        DGV.DataSource = dv1
        Report_SummaryDGVAlign()

        panelControlReport.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
        Finally
            pcn.Close()
        End Try

    End Sub

End Class
