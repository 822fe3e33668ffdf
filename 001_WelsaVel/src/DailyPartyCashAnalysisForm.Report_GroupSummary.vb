' Builds a summary of sales movements for each party and product group into repDt, then previews,
' prints, exports or emails it. For each selected ledger party, it reads summed dis rows for the
' date range, the report type and the optional filters. It maps each item to its group through
' itemDt and dtSupportAll and totals by group. It then appends a party heading, one row per group,
' a separator and a party total, with tp marking each row's kind for report_GroupSummaryPrint. The
' page counters reset here and the quantity totals tq, tf and tqf built here feed that handler's
' final page.
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Auth.OAuth2

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_GroupSummary(ByVal pp As String)
        Dim report As New Drawing.Printing.PrintDocument
        AddHandler report.PrintPage, AddressOf report_GroupSummaryPrint
        Dim qry As String = String.Empty

        ' Only rows with tp "ledger", "main" or "total" count toward this limit when printed.
        rowPerPage = 45
        ' Columns are added without a type, so every cell holds text; the print handler converts
        ' amounts back with Val.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("totqty")
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = ConnectionString
        con.Open()
        Try
        qry = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
        Dim da5 As New OleDb.OleDbDataAdapter(qry, con)
        Dim ledgerDs As New DataSet
        da5.Fill(ledgerDs, "ledger")
        If Microsoft.VisualBasic.Left(myPartyId, 2) = "''" Then
            ledgerDs.Tables("ledger").Rows.Add()
            ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
            ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1)("city") = ""
            ledgerDs.Tables("ledger").Rows(ledgerDs.Tables("ledger").Rows.Count - 1)("ID") = ""
        End If

            For Each r As DataRow In ledgerDs.Tables("ledger").Rows

                qry = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,m.codep,m.flag,m.code from dis m where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
                ' txtReportFor picks the flg values, and txtOther "YES" adds 'L'. For example,
                ' "SALE - S/R" with "YES" gives (m.flg='G' OR m.flg='R' or m.flg='L'). Any other
                ' text adds no flg filter.
                If txtReportFor.Text = "SALE" Then
                    qry = qry & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    qry = qry & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    qry = qry & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    qry = qry & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    qry = qry & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    qry = qry & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                End If
                If Not mySeries Is Nothing Then
                    If Not mySeries.Length = 0 Then
                        ' The series matches the leading characters of vcn: series "AB" adds
                        ' substring(m.vcn,1,2)=? on the server and mid(m.vcn,1,2)=? otherwise.
                        If DataFrom = "server" Then
                            qry = qry & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                        Else
                            qry = qry & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                        End If
                    End If
                End If
                If Not myMrCodeList Is Nothing Then
                    If Not myMrCodeList.Length = 0 Then
                        qry = qry & " and m.mr in (" & myMrCodeList & ") "
                    End If
                End If
                If Not myAreaCodeList Is Nothing Then
                    If Not myAreaCodeList.Length = 0 Then
                        qry = qry & " and m.codep in (" & myAreaCodeList & ") "
                    End If
                End If
                If Not myRoutCodeList Is Nothing Then
                    If Not myRoutCodeList.Length = 0 Then
                        qry = qry & " and m.codep in (" & myRoutCodeList & ") "
                    End If
                End If

                ' The per-party condition applies only when a party list was given; without it
                ' every party would get the same unfiltered rows.
                If Not myPartyId Is Nothing Then
                    If Not myPartyId.Length = 0 Then
                        qry = qry & " and m.codep='" & r.Item("id") & "' "
                    End If
                End If

                If Not myItemCodeList Is Nothing Then
                    If Not myItemCodeList.Length = 0 Then
                        qry = qry & " and m.code in(" & myItemCodeList & ") "
                    End If
                End If
                ' Grouping by item, party and flag gives one summed row per item and flag, which
                ' the loop below converts to group rows.
                qry = qry & " group by m.code,m.codep,m.flag "
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = con
                cmd.CommandText = qry
                ' Added in the same order as the ? markers in qry.
                cmd.Parameters.AddWithValue("@df", repDateFrom)
                cmd.Parameters.AddWithValue("@dt", repDateTo)
                If Not mySeries Is Nothing Then
                    If Not mySeries.Length = 0 Then
                        cmd.Parameters.AddWithValue("@series", mySeries)
                    End If
                End If
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                Dim ds1 As New DataSet
                da.Fill(ds1, "mdis")
                Dim grpDT As New DataTable
                grpDT.Columns.Add("grpName", GetType(String))
                grpDT.Columns.Add("amount", GetType(Double))
                grpDT.Columns.Add("totQty", GetType(Double))
                grpDT.Columns.Add("qty", GetType(Double))
                grpDT.Columns.Add("free", GetType(Double))

                If ds1.Tables("mdis").Rows.Count > 0 Then
                    For Each r1 As DataRow In ds1.Tables("mdis").Rows
                        grpDT.Rows.Add()
                        With grpDT.Rows(grpDT.Rows.Count - 1)
                            ' Every flag except "9" reverses the sign. An amount of 500 with flag
                            ' "1" becomes -500, and qty 10 with free 2 gives totqty -12.
                            If r1.Item("flag") <> "9" Then
                                .Item("amount") = r1.Item("amount") * -1
                                .Item("totqty") = (r1.Item("qty") + r1.Item("free")) * -1
                                .Item("qty") = r1.Item("qty") * -1
                                .Item("free") = r1.Item("free") * -1

                            Else
                                .Item("amount") = r1.Item("amount")
                                .Item("totqty") = r1.Item("qty") + r1.Item("free")
                                .Item("qty") = r1.Item("qty")
                                .Item("free") = r1.Item("free")

                            End If


                            Dim dv1 As New DataView
                            ' The item's gcode leads to a dtSupportAll row with sgcode 'GROUP'. An
                            ' item missing from itemDt makes dv1.Item(0) throw, and the outer
                            ' Catch then ends the whole report.
                            dv1 = New DataView(itemDt, "code=" & r1.Item("code"), "", DataViewRowState.CurrentRows)
                            Dim dv2 As New DataView
                            dv2 = New DataView(dtSupportAll, "code='" & dv1.Item(0).Item("gcode") & "' and sgcode='GROUP'", "", DataViewRowState.CurrentRows)
                            Dim dt1 As New DataTable
                            dt1 = dv2.ToTable
                            If dt1.Rows.Count > 0 Then
                                .Item("grpName") = dt1.Rows(0).Item("sname")
                            Else
                                ' Items whose group code has no GROUP entry are collected under
                                ' this name.
                                .Item("grpname") = "SUSPANCE A/C"
                            End If

                        End With
                    Next
                End If
                ' This query is deferred and is evaluated again by each For Each below. It yields
                ' one row per group name, in name order, with summed amount, qty, free and totqty.
                Dim qr3 = From r2 As DataRow In grpDT.AsEnumerable()
                          Group By grpname = r2.Field(Of String)("GRPname") Into g = Group
                          Order By grpname
                          Select grpname, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free")), totqty = g.Sum(Function(p) p.Field(Of Double)("totqty"))

                totRecord = 0
                ' Counts the groups. A party with no matching rows gets no heading and no total
                ' rows.
                For Each s As Object In qr3
                    totRecord = totRecord + 1
                Next
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r.Item("lname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("city") = r.Item("city")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
                End If

                Dim mr1 As String = String.Empty
                Dim mr2 As String = String.Empty
                Dim mr3 As String = String.Empty
                Dim GtotCash As Double = 0
                Dim GtotQty As Double = 0
                Dim GtotFree As Double = 0
                Dim GtotTotQty As Double = 0
                For Each s As Object In qr3
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = s.grpname
                    ' Setting.Deci sets the decimals: with 2 the format is "0.00", so 12.5 becomes
                    ' "12.50".
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(s.amount, "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    totCash = totCash + s.amount
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = s.qty
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = s.free
                    repDt.Rows(repDt.Rows.Count - 1).Item("totqty") = s.totqty
                    GtotCash = GtotCash + s.amount
                    GtotQty = GtotQty + s.qty
                    GtotFree = GtotFree + s.free
                    GtotTotQty = GtotTotQty + s.totqty
                    ' tq, tf and tqf are not reset at the start of this method; the print handler
                    ' clears them after drawing the final totals.
                    tq = tq + s.qty
                    tf = tf + s.free
                    tqf = tqf + s.totqty
                Next

                ' After a party's groups come a separator row and a party total row carrying that
                ' party's sums.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"

                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(GtotCash, "0")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1).Item("qty") = GtotQty
                    repDt.Rows(repDt.Rows.Count - 1).Item("free") = GtotFree
                    repDt.Rows(repDt.Rows.Count - 1).Item("totqty") = GtotTotQty
                End If
            Next
        Catch ex As Exception
            ' On any error, the connection is closed, the quantity totals are cleared and the
            ' report is not shown. Rows already added stay in repDt.
            con.Close()
            tq = 0 : tf = 0 : tqf = 0
            MsgBox(ex.Message)
            Exit Sub
        End Try
        con.Close()
        ' All repDt rows, separators included, count here. If totalPage holds a whole number, 100
        ' rows give 2, and since 2 * 45 = 90 < 100 it becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The print handler reads rows one-based from curRow, and curPage against totalPage
        ' decides whether more pages follow, so both must start at 1.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" opens the preview, "print" prints directly, and any other value is passed to
            ' the export; "email" also sends after exporting.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            Else
                ReportExport_GroupSummary(pp)
                If pp = "email" Then Email_send()
            End If
        Else
            ' No party had matching rows, so the form is re-enabled and focus returns to the start
            ' date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
