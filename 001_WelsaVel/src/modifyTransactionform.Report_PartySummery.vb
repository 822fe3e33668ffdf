' Builds a party-wise report for a date range and filters, and sends it to print preview, the
' printer or an export. The voucher header rows are queried first. They are then reshaped into the
' shared table repDt as typed rows: one "job" row per party, its "item" lines, an "itemTotal" row
' and an optional group "total" row. The row order in repDt is the order in which rows print. The
' PrintPage handler is attached before any data loads, and it reads repDt, RowPerPage, TotalPage,
' curRow, curPage, totCash and totCr, which this method sets first.
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens a preview, "print" sends the document straight to the
    ''' printer, and any other value exports. Export happens only for Party Summary and Party
    ''' Register.
    ''' </summary>
    Public Sub Report_PartySummery(ByVal pp As String)
        ' x and y are decimal accumulators for net cash and credit across parties, and they are
        ' cleared whenever a group total row is written. This y is not a drawing coordinate. ds
        ' receives each party's item query.
        Dim doc As New Printing.PrintDocument, sb As New Text.StringBuilder, x As Decimal, y As Decimal, ds As DataSet
        ' Only these two formats attach a PrintPage handler. Party Register uses the petrol-pump
        ' layout when comptype contains "PETROL PUMP".
        If repFormat = "Party Summary" Then
            AddHandler doc.PrintPage, AddressOf report_PartySummeryPrint
        ElseIf repFormat = "Party Register" Then
            If InStr(comptype, "PETROL PUMP") > 0 Then
                AddHandler doc.PrintPage, AddressOf report_PartyRegisterPrint_PetrolPump
            Else
                AddHandler doc.PrintPage, AddressOf report_PartyRegisterPrint
            End If
        End If

        'For Sub Summary
        If myPartyCodeListReport Is Nothing Then myPartyCodeListReport = ""
        ' Unset code lists become empty strings so that the Length checks in the filter section
        ' below can be evaluated.
        If myCityCodeListReport Is Nothing Then myCityCodeListReport = ""
        If myAreaCodeListReport Is Nothing Then myAreaCodeListReport = ""
        If myRoutCodeListReport Is Nothing Then myRoutCodeListReport = ""
        If myMrCodeListReport Is Nothing Then myMrCodeListReport = ""

        'For PageWise
        If txtRemarkCond.Text <> "Not Req." Then
            ' The remark layout prints landscape with fewer rows per page. TotalPage is later
            ' derived from this value.
            RowPerPage = 28
        Else
            RowPerPage = 45
        End If

        'Get Selected Vouchers 
        Dim selVoucherRep As String = String.Empty
        ' Only ticked grid rows are collected, and their voucher values are joined for an IN list.
        ' For example, vouchers 12 and 15 become "12,15". If nothing is ticked, no voucher filter
        ' is added and every voucher in range is reported.
        If txtSelected.Text = "SELECTED RECORD" Then
            Dim RecordList As New List(Of String)
            For Each row As DataGridViewRow In DGV.Rows
                ' Convert.ToBoolean returns False for an empty cell, so an unset checkbox counts
                ' as unticked.
                Dim cellValue As Boolean = Convert.ToBoolean(row.Cells("check").Value)
                If cellValue = True Then
                    RecordList.Add(row.Cells("voucher").Value.ToString())
                End If
            Next
            If RecordList.Count > 0 Then
                selVoucherRep = String.Join(",", RecordList)
            End If
        End If

        Try
            ' The connection stays open through the whole reshaping loop, because each party's
            ' item query reuses cn.
            Using cn As New OleDb.OleDbConnection(connectionString)
                cn.Open()
                Using cm As New OleDb.OleDbCommand
                    With cm
                        .Connection = cn
                        sb.Clear()
                        ' meChallan picks the source. False reads vcn and date with account 'Y'.
                        ' True aliases challan as vcn and chdate as date with account 'N', so
                        ' later code can read vcn and date either way. The constant prn column
                        ' marks which rows have been consumed.
                        If Not meChallan Then
                            sb.Append("select 'NO' as prn, m.codep, m.voucher, m.vcn as vcn, m.account, m.canc, m.cash, m.final, m.rfndexia, m.gene1, m.status, m.date, l.lname, l.id, l.city ")
                            sb.Append("from mdis m, ledgername l ")
                            ' OleDb binds "?" markers by position, not by name. The parameters
                            ' added below must therefore follow the SQL order: both dates, then
                            ' ceby, then remark.
                            sb.Append("where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' ")
                        Else
                            sb.Append("select 'NO' as prn, m.codep, m.voucher, m.challan as vcn, m.account, m.canc, m.cash, m.final, m.rfndexia, m.gene1, m.status, m.chdate as [date], l.lname, l.id, l.city ")
                            sb.Append("from mdis m, ledgername l ")
                            sb.Append("where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N' ")

                        End If

                        If selVoucherRep.Length > 0 Then
                            sb.Append(" and voucher in (" & selVoucherRep & ") ")
                        End If

                        ' Each comma-separated series becomes a prefix test, and the tests are
                        ' joined with OR. For example, Series "A,'BC'" yields
                        ' mid(m.<vcnname>,1,1)='A' OR mid(m.<vcnname>,1,2)='BC'. The length is
                        ' taken after the quotes are stripped, so quoted and bare entries compare
                        ' the same number of characters.
                        If MySeries.Series IsNot Nothing AndAlso MySeries.Series.Length > 0 Then
                            'Series prefix match: substring on server, mid otherwise
                            Dim myfunc As String
                            myfunc = If(DataFrom = "server", "substring", "mid")
                            Dim myseries1() As String = Split(MySeries.Series, ",")
                            sb.Append(" and (")
                            Dim mys = New List(Of String)
                            For Each ms As String In myseries1
                                Dim firstValue As String = ms.Replace("'", "")
                                Dim length As Integer = firstValue.Length
                                If ms.Contains("'") Then
                                    mys.Add(" " + myfunc + "(m." & vcnname & ",1," & length & ")=" & ms)
                                Else
                                    mys.Add(" " + myfunc + "(m." & vcnname & ",1," & length & ")='" & firstValue & "'")
                                End If
                            Next
                            sb.Append(String.Join(" OR ", mys))
                            sb.Append(")")
                        End If
                        ' repNoFromTO is inserted as written, as an IN list against challan or vcn
                        ' depending on meChallan.
                        If repNoFromTO.Length > 0 Then
                            sb.Append(" AND M." & If(meChallan, "challan", "vcn") & " in (" & repNoFromTO & ")")
                        End If
                        ' The party, city, area and route lists all filter on M.codep, while the
                        ' MR list filters M.mr. Every active filter is combined with AND.
                        If txtPartyReport.Text = "Selected" AndAlso myPartyCodeListReport.Length > 0 Then
                            sb.Append(" and M.codep in (" & myPartyCodeListReport & ") ")
                        End If
                        If txtCityReport.Text = "Selected" AndAlso myCityCodeListReport.Length > 0 Then
                            sb.Append(" and M.codep in (" & myCityCodeListReport & ") ")
                        End If
                        If txtAreaRerpot.Text = "Selected" AndAlso myAreaCodeListReport.Length > 0 Then
                            sb.Append(" and M.codep in (" & myAreaCodeListReport & ") ")
                        End If
                        If txtRoutReport.Text = "Selected" AndAlso myRoutCodeListReport.Length > 0 Then
                            sb.Append(" and M.codep in (" & myRoutCodeListReport & ") ")
                        End If
                        If txtMrReport.Text = "Selected" AndAlso myMrCodeListReport.Length > 0 Then
                            sb.Append(" and M.mr in (" & myMrCodeListReport & ") ")
                        End If
                        If repStatus = "Cash" Then
                            sb.Append(" AND M.status ='CASH' ")
                        ElseIf repStatus = "Credit" Then
                            sb.Append(" AND M.status ='CREDIT' ")
                        End If

                        ' When ShowTransaction is "O", results are limited to the current user's
                        ' entries. The user name is passed through EncryptData before the
                        ' comparison with ceby.
                        If UserPower.ShowTransaction = "O" Then
                            sb.Append(" and M.ceby=? ")
                        End If
                        ' "Exact" compares the whole remark. "In Start" compares a prefix as long
                        ' as the typed text, so "ABC" gives mid(M.remark1,1,3)=?. "Any Where" uses
                        ' LIKE with the text wrapped in %.
                        If txtRemarkCond.Text <> "Not Req." Then
                            If txtRemarkCond.Text = "Exact" Then
                                sb.Append(" AND M.remark1=? ")
                            ElseIf txtRemarkCond.Text = "In Start" Then
                                Dim myfunc As String
                                myfunc = If(DataFrom = "server", "substring", "mid")
                                sb.Append(" AND " + myfunc + "(M.remark1,1," & Len(txtRemark.Text) & ")=? ")
                            ElseIf txtRemarkCond.Text = "Any Where" Then
                                sb.Append(" AND M.remark1 like ? ")
                            End If
                        End If
                        ' "Party", and any value other than "Station" or "Status", sorts by party
                        ' name.
                        Select Case repOrder
                            Case "Party"
                                sb.Append(" ORDER BY l.lname ")
                            Case "Station"
                                sb.Append(" ORDER BY l.city ")
                            Case "Status"
                                sb.Append(" ORDER BY m.status ")
                            Case Else
                                sb.Append(" ORDER BY l.lname ")
                        End Select
                        .CommandText = sb.ToString
                        .Parameters.AddWithValue("@df", repDateFrom)
                        .Parameters.AddWithValue("@dt", repDateTo)
                        If UserPower.ShowTransaction = "O" Then
                            .Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
                        End If
                        ' For "Exact" and "In Start" the remark text is bound unchanged, while
                        ' "Any Where" adds % on both sides to match anywhere.
                        If txtRemarkCond.Text <> "Not Req." AndAlso txtRemarkCond.Text <> "Any Where" Then
                            .Parameters.AddWithValue("@remark1", txtRemark.Text)
                        ElseIf txtRemarkCond.Text = "Any Where" Then
                            .Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
                        End If
                        repDa = New OleDb.OleDbDataAdapter(cm)
                        repDs = New DataSet
                        repDa.Fill(repDs, "mdis")

                    End With
                End Using
                ' repDt is the table that the print handler and the exports read. Columns added by
                ' name alone hold strings, so amounts are stored already formatted, and the
                ' handler applies Val to them again.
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
                ' Header rows are walked in sort order, but each party's rows are all gathered on
                ' its first appearance. Select returns the rows still marked "NO" with the same id
                ' and flips them to "YES". For parties 7, 9, 7, both rows for 7 are consumed at z
                ' = 0, so at z = 2 Select finds nothing and no rows are added. The group total
                ' check still runs for that z.
                For z As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
                    Dim dr As DataRow = repDs.Tables("mdis").Rows(z)
                    Dim VchList As New List(Of String)
                    Dim vcnList As New List(Of String)
                    Dim RowNo As Boolean = True
                    For Each dr1 As DataRow In repDs.Tables("mdis").Select("prn='NO' and id='" & dr("id") & "'")
                        dr1("prn") = "YES"
                        ' RowNo makes sure exactly one job row exists per party, and that it is
                        ' created before the first voucher is added into it.
                        If RowNo Then
                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("lname") = dr("lname")
                                .Item("city") = dr("city")
                                .Item("remark") = String.Empty
                                .Item("tp") = "job"
                            End With
                            RowNo = False
                        End If
                        ' The last row here is always this party's job row, because the inner loop
                        ' adds no other rows.
                        With repDt.Rows(repDt.Rows.Count - 1)
                            Dim cash As Decimal = Val(dr1("cash"))
                            Dim final As Decimal = Val(dr1("final"))
                            Dim othcash As Decimal = If(IsDBNull(dr1("rfndexia")), 0, Val(dr1("rfndexia")))
                            ' Running sums are re-parsed with Val and re-formatted on each
                            ' voucher, and Val of an empty cell gives 0. Net cash is cash minus
                            ' rfndexia, with null treated as 0. With Deci 2, a voucher of 100 cash
                            ' and 10 rfndexia followed by one of 50 cash gives "90.00" and then
                            ' "140.00".
                            .Item("cash") = Format((Val(.Item("cash") & "") + Convert.ToDouble(cash) - Convert.ToDouble(othcash)), "0." & New String("0", Setting.Deci))
                            .Item("final") = Format((Val(.Item("final") & "") + Convert.ToDouble(final)), "0." & New String("0", Setting.Deci))
                            .Item("total") = Format((Val(.Item("total") & "") + Convert.ToDouble(cash) + Convert.ToDouble(final) - Convert.ToDouble(othcash)), "0." & New String("0", Setting.Deci))
                            x += cash - othcash
                            y += final
                            VchList.Add(dr1("voucher").ToString)
                            ' Voucher numbers enter the IN list unquoted, but vcn values are
                            ' quoted, giving for example voucher in(12,15) and vcn in('A1','A2').
                            vcnList.Add("'" + dr1("vcn").ToString + "'")
                        End With
                    Next


                    ' Item detail is fetched only when it was requested or the format is Party
                    ' Register. VchList is empty for a party that was already consumed, so that
                    ' party gets no second item query.
                    If (repItem = "Yes" Or repItem = "Batch" Or repFormat = "Party Register") AndAlso VchList.Count > 0 Then
                        Dim VchNo As String
                        VchNo = String.Join(",", VchList)
                        Dim vcnNo As String
                        vcnNo = String.Join(",", vcnList)
                        sb.Clear()
                        ' Party Register takes each line ungrouped, with the header's gene1,
                        ' ordered by vcn and then misc1. Other formats group by item, pack, rate
                        ' and flag, and sum the quantities.
                        If repFormat = "Party Register" Then
                            sb.Append("select d.*, i.name as name, i.billname, M.gene1, m.othamt1 ")
                            sb.Append("from dis d, items i, mdis m ")
                            sb.Append("where d.voucher in(" & VchNo & ") and d.vcn in(" & vcnNo & ") ")
                            sb.Append("and d.codep='" & dr("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 ")
                            sb.Append("and i.code=d.code and m.voucher=d.voucher and mfritem<>'DELETE' and mfritem<>'CANCEL' ")
                            If Not meChallan Then
                                sb.Append("and m.account='Y' ")
                            Else
                                sb.Append("and m.account='N' ")
                            End If
                            sb.Append("order by d.vcn, d.misc1")
                        Else
                            ' The same column list goes into both SELECT and GROUP BY, so the
                            ' grouping matches the selected columns. Optical companies always get
                            ' the lens columns, even when repItem is "Yes".
                            Dim batch As String = IIf(InStr(comptype, "OPTICAL") > 0, "d.sph,d.cyl,d.axis,d.addd,", IIf(repItem = "Batch", "d.batch,", ""))
                            sb.Append("select d.code, " & batch)
                            sb.Append("SUM(d.qty) as qty, sum(d.free) as free, d.pack, d.rate, sum(d.amount) as amount, sum(d.rate_qty) as rate_qty, d.flag, i.name, i.billname ")
                            sb.Append("from dis d, items i ")
                            sb.Append("where d.voucher in(" & VchNo & ") and d.vcn in(" & vcnNo & ") ")
                            sb.Append("and d.codep='" & dr("codep") & "' and d.date>=? and d.date<=? and d.qty<>0 ")
                            sb.Append("and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' ")
                            sb.Append("group by d.code, " & batch & " d.pack, d.rate, d.flag, i.name, i.billname ")
                            sb.Append("order by i.billname")
                        End If

                        ' Only the two date markers appear in this query, so only the date
                        ' parameters are added.
                        Using cm1 As New OleDb.OleDbCommand(sb.ToString, cn)
                            cm1.Parameters.AddWithValue("@df", repDateFrom)
                            cm1.Parameters.AddWithValue("@dt", repDateTo)
                            Dim da1 As New OleDb.OleDbDataAdapter(cm1)
                            ds = New DataSet
                            da1.Fill(ds, "dis")
                        End Using
                        Dim tqty, tfree As Decimal
                        tqty = 0
                        tfree = 0
                        For Each dr1 As DataRow In ds.Tables("dis").Rows
                            ' f signs each line: a flag equal to myFlag counts as positive, and
                            ' any other flag counts as negative. With DeciStock 3, a quantity of 5
                            ' on another flag is stored as "-5.000".
                            Dim f As Integer = If(Val(dr1("flag")) = myFlag, 1, -1)
                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                If repFormat = "Party Register" Then
                                    .Item("challan") = dr1("vcn")
                                    ' The date cell shows the line's challan text when it is not
                                    ' blank, and otherwise the date as dd-MM-yy.
                                    .Item("date") = If(Trim(dr1("challan") & "").Length > 0, dr1("challan"), Format(dr1("date"), "dd-MM-yy"))
                                End If
                                .Item("name") = dr1("name")
                                .Item("billname") = dr1("billname")
                                .Item("qty") = Format(Val(dr1("qty")) * f, "0." & New String("0", Val(Setting.DeciStock)))
                                .Item("free") = Format(Val(dr1("free")) * f, "0." & New String("0", Val(Setting.DeciStock)))
                                .Item("pack") = Format(dr1("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                                .Item("rate") = Format(dr1("rate"), "0." & New String("0", Setting.Deci))
                                ' The amount comes from rate_qty times the sign, not from the
                                ' amount column.
                                .Item("amount") = Format(Val(dr1("rate_qty")) * f, "0." & New String("0", Setting.Deci))
                                .Item("tp") = "item"
                                If repItem = "Batch" Then
                                    If InStr(comptype, "OPTICAL") > 0 Then
                                        .Item("sph") = dr1("sph")
                                        .Item("cyl") = dr1("cyl")
                                        .Item("axis") = dr1("axis")
                                        .Item("addi") = dr1("addd")
                                    Else
                                        .Item("batch") = dr1("batch")
                                    End If
                                End If
                                tqty += Val(dr1("qty")) * f
                                tfree += Val(dr1("free")) * f
                            End With
                        Next
                        ' The item total row is added only when the signed sums are non-zero, so
                        ' lines that cancel out produce no total row.
                        If tqty <> 0 Or tfree <> 0 Then
                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("billname") = repOrder + " Total : "
                                .Item("qty") = Format(tqty, "0." & New String("0", Val(Setting.DeciStock)))
                                .Item("free") = Format(tfree, "0." & New String("0", Val(Setting.DeciStock)))
                                .Item("tp") = "itemTotal"
                            End With
                        End If
                    End If
                    ' A group total row is written when the next header row has a different key
                    ' for repOrder, or when this is the last row. With parties 3, 3, 5 ordered by
                    ' Party, z = 0 finds an equal key, and z = 1 writes party 3's totals before x
                    ' and y are reset. For an unlisted repOrder, only the last row triggers a
                    ' total.
                    If repTotal = "Yes" Then
                        Dim myTF As Boolean = False
                        If z = repDs.Tables("mdis").Rows.Count - 1 Then
                            myTF = True
                        Else
                            Dim dr1 As DataRow = repDs.Tables("mdis").Rows(z + 1)
                            If repOrder = "Date" AndAlso dr("date") <> dr1("date") Then
                                myTF = True
                            ElseIf repOrder = "Party" AndAlso dr("codep") <> dr1("codep") Then
                                myTF = True
                            ElseIf repOrder = "Station" AndAlso dr("city") & "" <> dr1("city") & "" Then
                                myTF = True
                            ElseIf repOrder = "Status" AndAlso dr("status") <> dr1("status") Then
                                myTF = True
                            End If
                        End If
                        If myTF Then
                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                .Item("billname") = repOrder + " Total : "
                                .Item("cash") = Format(x, "0." & New String("0", Setting.Deci))
                                .Item("final") = Format(y, "0." & New String("0", Setting.Deci))
                                .Item("total") = Format(x + y, "0." & New String("0", Setting.Deci))
                                .Item("tp") = "total"
                            End With
                            x = 0 : y = 0
                        End If
                    End If
                Next
            End Using

            ' Pages are counted over every repDt row. For example, 100 rows at 45 per page give
            ' Ceiling(2.22) = 3 pages.
            TotalPage = 1
            If RowPerPage > 0 And repDt.Rows.Count > 0 Then TotalPage = Math.Ceiling(repDt.Rows.Count / RowPerPage)

            ' Paging and totals are reset before the document is handed over, because the handler
            ' starts from curRow and curPage on its first call.
            totCash = 0 : totCr = 0
            curRow = 1
            curPage = 1
            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' The form stays disabled while the preview is open. The preview form receives
                    ' this form and the grid to return to.
                    Me.Enabled = False
                    If txtRemarkCond.Text <> "Not Req." Then
                        ' Landscape gives room for the wider remark layout that the handler draws.
                        doc.DefaultPageSettings.Landscape = True
                    End If
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = DGV
                    PrintPriviewForm.PrintPreviewControl1.Document = doc
                    PrintPriviewForm.Show()
                ElseIf pp = "print" Then
                    If txtRemarkCond.Text <> "Not Req." Then
                        doc.DefaultPageSettings.Landscape = True
                    End If
                    doc.Print()
                Else
                    ' For the "Register" format this branch does nothing.
                    If repFormat = "Party Summary" Then
                        ReportExport_PartySUMMERY()
                    ElseIf repFormat = "Register" Then
                    ElseIf repFormat = "Party Register" Then
                        Export_PartyRegister_Excel()
                    End If
                End If
            Else
                MsgBox("No record found")
            End If
        Catch ex As Exception
            MsgBox("Error in Report Generation: " & ex.Message)
        Finally
            ' The cursor is restored after success, after an empty result and after an error
            ' alike.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
