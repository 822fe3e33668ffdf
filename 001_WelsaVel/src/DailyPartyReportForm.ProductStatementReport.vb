' Builds the product statement for the chosen parties and date range and passes it to
' report_ProductStatementPrint. One query loads the parties and a second, filtered by the form's
' choices, loads the item lines. Both are merged into repDt as an ordered list of typed rows:
' party heading, item, bill rule, bill total and party total. The print handler reads that list
' page by page. The method also sets the paging fields the handler relies on (rowPerPage,
' totalPage, curRow, curPage) and the quantity totals tq, tq1 and tq2 that the handler prints on
' the last page.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview and "print" prints directly. Any other value
    ''' goes to the export routine, and "email" also sends the result.
    ''' </summary>
    Sub Report_ProductStatement(ByVal pp As String)
        Dim Report As New Printing.PrintDocument()
        Dim strSQL As String = String.Empty
        AddHandler Report.PrintPage, AddressOf report_ProductStatementPrint

        ' The print handler starts a new page after this many counted rows, and totalPage below is
        ' derived from it, so the two must change together.
        rowPerPage = 45
        ' Columns added without a type hold strings, so numbers are stored as text and the print
        ' handler converts them back with Val and Format when drawing.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("date")
        repDt.Columns.Add("code")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("qty1")
        repDt.Columns.Add("qty2")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")

        ' The amount is the line amount plus the three tax columns, unless the setting "B" asks
        ' for the amount before tax.
        Dim totB As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then totB = "m.ammmount"
        Dim connection As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Try
            connection.ConnectionString = CompanyModule.connectionString
            connection.Open()
            ' myPartyId is pasted into the SQL as a ready-made list, so it must already be a
            ' quoted comma-separated list. It also filters the item query below.
            strSQL = "select lname,id,city from ledgername where id in (" & myPartyId & ") ORDER by lname"
            Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSQL, connection)
            Dim ds1 As DataSet = New DataSet
            da.Fill(ds1, "ledger")
            ' A list starting with an empty quoted id adds a party row with an empty ID. Item
            ' lines whose codep is empty then still get a heading through the codep='' match
            ' below.
            If Strings.Left(myPartyId, 2) = "''" Then
                ds1.Tables("ledger").Rows.Add()
                ds1.Tables("ledger").Rows(ds1.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
                ds1.Tables("ledger").Rows(ds1.Tables("ledger").Rows.Count - 1)("city") = ""
                ds1.Tables("ledger").Rows(ds1.Tables("ledger").Rows.Count - 1)("ID") = ""
            End If
            'Load data
            If txtItem.Text = "BATCH WISE" Then
                ' The batch variant only adds m.batch. Both keep the two date placeholders first,
                ' which matters because OleDb binds ? by position.
                strSQL = "select (" & totB & ") as amount,M.qty,M.free,M.pack,m.codep,m.flag,m.code,m.batch,m.vcn,m.date,i.unit,i.billname,i.packing,i.name from dis m,items i where i.code=m.code and m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else
                strSQL = "select (" & totB & ") as amount,M.qty,M.free,m.pack,m.codep,m.flag,m.code,m.date,m.vcn,i.unit,i.billname,i.packing,i.name from dis m,items i where i.code=m.code and m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If
            ' Each report type maps to a set of flg codes, and "YES" in txtOther adds 'L'. The IIf
            ' also supplies the closing parenthesis, so either branch leaves the clause balanced,
            ' e.g. SALE with YES gives (m.flg='G' or m.flg='L').
            If txtReportFor.Text = "SALE" Then strSQL += " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If txtReportFor.Text = "SALE - S/R" Then strSQL += " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If txtReportFor.Text = "SALE - S/R - S/W" Then strSQL += " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If txtReportFor.Text = "SALE RETURN" Then strSQL += " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If txtReportFor.Text = "S/R SCRAPE WASTE" Then strSQL += " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If txtReportFor.Text = "REPLACEMENT" Then strSQL += " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' "server" data uses substring and the other source uses mid, each comparing the
                ' first Len(mySeries) characters of the bill number with the series parameter.
                If DataFrom = "server" Then
                    strSQL += " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    strSQL += " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then strSQL += " and m.mr in (" & myMrCodeList & ") "
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then strSQL += " and m.codep in (" & myAreaCodeList & ") "
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then strSQL += " and m.codep in (" & myRoutCodeList & ") "
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then strSQL += " and m.codep IN (" & myPartyId & ") "
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then strSQL += " and m.code in(" & myItemCodeList & ") "
            strSQL += " order by m.vcn,m.date "
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand()
            cmd.Connection = connection
            cmd.CommandText = strSQL
            ' Parameters are added in the same order as their ? placeholders: from date, to date,
            ' then the series only when its clause was appended.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
            Dim da1 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
            Dim ds As DataSet = New DataSet
            da1.Fill(ds, "mdis")
            connection.Close()
            Dim r1 As Integer = 0
            ' Each party with matching item lines yields a heading, its bills in bill-number order
            ' and closing totals. Parties with none add nothing, so r1 numbers only the parties
            ' that print and serials stay consecutive.
            For Each dr1 As DataRow In ds1.Tables("ledger").Rows
                totRecord = ds.Tables("mdis").Select("codep='" & dr1("id") & "'").Count
                If totRecord > 0 Then
                    r1 += 1
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = r1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr1("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = dr1("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
                End If

                'Print Data Record
                Dim oldBillNo As String = String.Empty
                Dim totQty, totQty1, totQty2 As Double
                Dim gtotQty, gtotQty1, gtotQty2, gtotPamt As Double
                Dim billRows, gtotAmt As Double
                ' Bill totals (totQty, totQty1, totQty2, gtotAmt) reset at each bill change, while
                ' the gtot party totals reset only here, once per party.
                totQty = 0 : totQty1 = 0 : totQty2 = 0 : gtotQty = 0 : gtotQty1 = 0 : gtotQty2 = 0 : gtotPamt = 0 : billRows = 0 : gtotAmt = 0

                Dim tFlg As Integer = 1
                For Each dr As DataRow In ds.Tables("mdis").Select("codep='" & dr1("id") & "'", "vcn")
                    'bill line data print total
                    If oldBillNo <> dr("vcn") Then
                        If billRows > 0 Then
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "billline"
                            repDt.Rows.Add()
                            If setupmodule.Setting.MultiUnitBill = "Y" Then
                                repDt.Rows(repDt.Rows.Count - 1)("qty1") = totQty1
                                repDt.Rows(repDt.Rows.Count - 1)("qty2") = totQty2
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(totQty, "0")
                            End If
                            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gtotAmt, "0." & New String("0"c, setupmodule.Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "billtotal"
                            gtotAmt = 0
                            totQty1 = 0 : totQty2 = 0 : totQty = 0 : billRows = 0
                        End If
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("vcn") = dr("vcn") & ""
                        repDt.Rows(repDt.Rows.Count - 1)("date") = Format(dr("date"), "dd-MM-yy")
                    Else
                        repDt.Rows.Add()
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("code") = dr("name") & ""
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("packing") = dr("packing") & ""
                    ' Lines with flag 5 count negatively: tFlg flips the sign of every quantity
                    ' and amount taken from this line.
                    If dr("flag") = 5 Then tFlg = -1 Else tFlg = 1
                    ' In multi-unit mode qty holds paid plus free as one number, which the handler
                    ' splits into packs. Otherwise the two are shown apart, e.g. 10 paid and 2
                    ' free give "10+2".
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        If dr("free") <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = (Val(dr("qty")) + Val(dr("free"))) * tFlg
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty") * tFlg
                        End If
                    Else
                        If dr("free") <> 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty") * tFlg & "+" & dr("free") * tFlg
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty") * tFlg
                        End If
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("pack") = dr("pack")
                    repDt.Rows(repDt.Rows.Count - 1)("unit") = Mid(dr("unit") & "", 1, 3)
                    If txtItem.Text = "BATCH WISE" Then
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("batch") & ""
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr("amount") * tFlg, "0." & New String("0"c, setupmodule.Setting.Deci))

                    ' totCash gathered here is cleared again before printing, and the handler
                    ' rebuilds it from item rows. tq, tq1 and tq2 are not cleared here; they feed
                    ' the handler's final totals line, which clears them after the last page.
                    totCash += dr("amount") * tFlg
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    gtotQty += (dr("qty") + dr("free")) * tFlg
                    totQty += (dr("qty") + dr("free")) * tFlg
                    tq += (dr("qty") + dr("free")) * tFlg

                    gtotPamt += dr("amount") * tFlg
                    gtotAmt += dr("amount") * tFlg

                    'totQty1, totQty2 for multiunit bill
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' Each line is split into whole packs and a remainder before adding, e.g.
                        ' qty 20, free 5 and pack 12 give 2 packs and 1 left. pack must be
                        ' non-zero.
                        gtotQty1 += Int(Val(dr("qty") + dr("free")) / dr("pack")) * tFlg
                        gtotQty2 += (Val(dr("qty") + dr("free")) - (Int(Val(dr("qty") + dr("free")) / dr("pack")) * dr("pack"))) * tFlg
                        totQty1 += Int(Val(dr("qty") + dr("free")) / dr("pack")) * tFlg
                        totQty2 += (Val(dr("qty") + dr("free")) - (Int(Val(dr("qty") + dr("free")) / dr("pack")) * dr("pack"))) * tFlg
                        tq1 += Int(Val(dr("qty") + dr("free")) / dr("pack")) * tFlg
                        tq2 += (Val(dr("qty") + dr("free")) - (Int(Val(dr("qty") + dr("free")) / dr("pack")) * dr("pack"))) * tFlg
                    End If

                    billRows += 1
                    oldBillNo = dr("vcn")
                Next
                ' The party's last bill has no later bill number to close it, so its rule and
                ' total rows are added here. Next come a "line" row, which the print handler
                ' neither draws nor counts, and the party total row.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "billline"
                    repDt.Rows.Add()
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty1") = totQty1
                        repDt.Rows(repDt.Rows.Count - 1)("qty2") = totQty2
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(totQty, "0")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gtotAmt, "0." & New String("0"c, setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "billtotal"
                    gtotAmt = 0
                    totQty1 = 0 : totQty2 = 0 : totQty = 0
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    'total line print
                    repDt.Rows.Add()
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        repDt.Rows(repDt.Rows.Count - 1)("qty1") = gtotQty1
                        repDt.Rows(repDt.Rows.Count - 1)("qty2") = gtotQty2
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(gtotQty, "0")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(gtotPamt, "0." & New String("0"c, setupmodule.Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                End If

            Next
        Catch ex As Exception
            ' On a database error the message is shown and the method carries on with whatever
            ' rows were already built, possibly none.
            MsgBox(ex.Message)
        Finally
            connection.Close()
        End Try
        ' When totalPage holds a whole number, the quotient is rounded on storing, and the check
        ' below adds a page if it rounded down. For example, 100 rows give 2.22, stored as 2, and
        ' 90 < 100 raises it to 3. 130 rows give 2.89, stored as 3, which already covers them.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage += 1
        ' The print handler resumes from curRow and curPage and adds into totCash, so all three
        ' are reset before any preview or print starts.
        totCash = 0 : totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The preview disables this form and gives the document to the preview control,
                ' which calls the PrintPage handler to render the pages.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = Report
            ElseIf pp = "print" Then
                Report.Print()
            Else
                ReportExport_ProductStatement(pp)
                If pp = "email" Then Email_send()
            End If
        Else
            ' With no rows nothing is output; the form is re-enabled and focus returns to the
            ' start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
