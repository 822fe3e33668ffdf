' Builds a bill-wise sales statement: it filters bill headers by date and by the form's current
' selections, flattens them and, optionally, their item lines into one string table, then
' previews, prints or exports it. Report_BillWise reads form-level state (the code lists,
' mySeries, myStore, repFormat, repStatus, repOrder, repItem) and fills the shared repDs and
' repDt, which the selected PrintPage handler is attached to use. Each bill gets one header row
' tagged "job". Its item rows follow, tagged "item", or the header is retagged "temp" when item
' lines were requested but none match. Page counters are reset only after the table is built and
' before the document is handed on.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class SecondarySalesReportForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview form, "print" sends the document straight to
    ''' the printer, and any other value calls ReportExport.
    ''' </summary>
    Sub Report_BillWise(ByVal pp As String)
        Dim p As New PrintDocument
        Dim sql As String
        sql = ""
        ' If repFormat is neither "Summary" nor "Register", no PrintPage handler is attached to p.
        If repFormat = "Summary" Then
            AddHandler p.PrintPage, AddressOf report_BillWiseSummery
        ElseIf repFormat = "Register" Then
            AddHandler p.PrintPage, AddressOf report_BillWiseRegister
        End If
        ' Comparing a String to Nothing with = is also true for "", so each of these lines turns
        ' both Nothing and empty into "". The later Length > 0 checks then treat both the same.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If myOperatorList Is Nothing Then myOperatorList = String.Empty
        If mySeries = Nothing Then mySeries = ""
        ' Store "Z" is cleared so that no godwon filter is added; myStoreName is cleared only when
        ' the store was Nothing.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        RowPerPage = 45
        ' A bill is taken if either its voucher date or its challan date falls in the range. The
        ' four ? placeholders are bound positionally by the first four parameters.
        sql = "select M.*,l.lname,l.id,l.city,l.scode from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"
        ' This placeholder and the two added further down are bound, in that order, by @s1, @s2
        ' and @s3. OleDb matches parameters by position, not name, so any new ? must be inserted
        ' in matching order.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            sql = sql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
        End If
        ' Each branch opens a parenthesis that the IIf closes. With txtOther "YES" it adds " or
        ' m.type='L'" first, so "SALE" becomes (m.type='S' or m.type='L'). Any other txtReportFor
        ' text adds no type filter.
        If txtReportFor.Text = "SALE" Then
            sql = sql & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            sql = sql & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            sql = sql & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            sql = sql & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            sql = sql & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            sql = sql & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If
        ' The code lists are pasted as raw text inside IN (...), so each must already be valid
        ' list text for the database.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            sql = sql & " and m.mr in (" & myMrId & ") "
        End If
        ' Area, route, party and city lists all filter m.codep and are joined with AND, so a
        ' bill's party must appear in every list that is set.
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myAreaCodeList & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myRoutCodeList & ") "
        End If

        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myPartyCodeList & ") "
        End If
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & myCityCodeList & ") "
        End If
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' Server data uses substring and other data uses mid. Both compare the first
            ' Len(mySeries) characters of vcn or challan with the series; for series "AB" that is
            ' the first 2 characters.
            If DataFrom = "server" Then
                sql = sql & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                sql = sql & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            sql = sql & " and m.ceby in (" & myOperatorList & ") "
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            sql = sql & " and m.godwon=? "
        End If
        If repStatus = "Cash" Then
            sql = sql & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            sql = sql & " AND M.status ='CREDIT' "
        End If
        ' Bills where both cash and final are zero are left out.
        sql = sql & " and (m.cash<>0 or m.final<>0) "
        ' "Date" order sorts by challan date, then challan, then voucher date, then vcn. Any other
        ' repOrder value leaves the rows unsorted.
        If repOrder = "Date" Then
            sql = sql & "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            sql = sql & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            sql = sql & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            sql = sql & " ORDER BY m.status "
        End If
        Dim cmd As OleDbCommand
        Dim CN1 As OleDbConnection
        Dim itmDs As DataSet
        CN1 = New OleDbConnection
        CN1.ConnectionString = connectionString
        ' The connection stays open through the loop because each bill's item query reuses CN1;
        ' Finally closes it even if a query throws.
        CN1.Open()
        Try
        cmd = New OleDbCommand
        cmd.Connection = CN1
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@s1", mySeries)
            cmd.Parameters.AddWithValue("@s2", mySeries)
            cmd.Parameters.AddWithValue("@s3", mySeries)
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            cmd.Parameters.AddWithValue("@store", myStore)
        End If
        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        ' Every column is untyped, so amounts are stored as already-formatted text and the print
        ' side receives strings.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("lcode")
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
        ' These running sums add raw values without flipping the sign for returns, and cancelled
        ' bills are skipped.
        Dim ucash As Double, ufinal As Double, utotal As Double, ugross As Double, udisc As Double
        Dim utax As Double, uother As Double, uround As Double
        Dim tqty As Double, tfqty As Double
        Dim vcn As String = String.Empty
        Dim vcr As DataRow
        Dim a As Integer
        Dim iRow As DataRow
        Dim chVcn As String = String.Empty
        For a = 0 To repDs.Tables("mdis").Rows.Count - 1
            vcr = repDs.Tables("mdis").Rows(a)
            ' Account "Y" shows the voucher date and vcn, and "N" shows the challan date and
            ' challan. Any other value keeps meChallan from the previous bill.
            If vcr("account") = "Y" Then
                meChallan = False
            ElseIf vcr("account") = "N" Then
                meChallan = True
            End If
            ' Each write below targets the last row, i.e. this bill's new header row.
            repDt.Rows.Add()

            If meChallan = True Then
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(vcr("Chdate"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = vcr("challan")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(vcr("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = vcr("vcn")
            End If

            ' With AskPatient "Y" and a non-empty gene1, the party name gets gene1 in parentheses
            ' and lcode is left empty; otherwise lcode gets scode.
            If setupmodule.Setting.AskPatient = "Y" Then
                If Not IsDBNull(vcr("gene1")) Then
                    If vcr("gene1") <> "" Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = vcr("lname") & " (" & vcr("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = vcr("lname")
                        repDt.Rows(repDt.Rows.Count - 1)("lcode") = vcr("scode") & String.Empty
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = vcr("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("lcode") = vcr("scode") & String.Empty
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = vcr("lname")
                repDt.Rows(repDt.Rows.Count - 1)("lcode") = vcr("scode") & String.Empty
            End If
            repDt.Rows(repDt.Rows.Count - 1)("city") = vcr("city")
            If vcr("canc") = "Y" Then
                repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                repDt.Rows(repDt.Rows.Count - 1)("total") = ""
                repDt.Rows(repDt.Rows.Count - 1)("gross") = ""
                repDt.Rows(repDt.Rows.Count - 1)("disc") = ""
                repDt.Rows(repDt.Rows.Count - 1)("tax") = ""
                repDt.Rows(repDt.Rows.Count - 1)("other") = ""
                repDt.Rows(repDt.Rows.Count - 1)("roff") = ""
            Else
                ' Returns and waste are shown negated. For example, cash 500 with rfndexia 50
                ' gives -450.00 in the cash column when Deci is 2. The total column negates cash +
                ' final and does not subtract rfndexia.
                If vcr("type") = "R" Or vcr("type") = "W" Then
                    If Not IsDBNull(vcr("rfndexia")) Then
                        ' "0." plus Deci zeros builds the format string, so Deci 2 gives "0.00"
                        ' and 12.5 prints as 12.50.
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format((vcr("cash") - vcr("rfndexia")) * -1, "0." & New String("0", Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(vcr("cash") * -1, "0." & New String("0", Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(vcr("final") * -1, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((vcr("cash") + vcr("final")) * -1, "0." & New String("0", Setting.Deci))
                Else
                    If Not IsDBNull(vcr("rfndexia")) Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(vcr("cash") - vcr("rfndexia"), "0." & New String("0", Setting.Deci))
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(vcr("cash"), "0." & New String("0", Setting.Deci))
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(vcr("final"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(vcr("cash") + vcr("final"), "0." & New String("0", Setting.Deci))
                End If
                ' Gross adds the discount back onto the three amount fields. For example, 800 +
                ' 150 + 0 + 50 discount gives 1000.
                repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(vcr("amountt") + vcr("amountp") + vcr("amounte") + vcr("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(vcr("discount"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(vcr("taxamo"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("other") = Format(vcr("othamt1") + vcr("othamt2") + vcr("othamt3"), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(vcr("round"), "0." & New String("0", Setting.Deci))

                If Not IsDBNull(vcr("rfndexia")) Then
                    ucash = ucash + (vcr("cash") - vcr("rfndexia"))
                Else
                    ucash = ucash + vcr("cash")
                End If
                ufinal = ufinal + vcr("final")
                ugross = ugross + vcr("amountt") + vcr("amountp") + vcr("amounte") + vcr("discount")
                udisc = udisc + vcr("discount")
                utax = utax + vcr("taxamo")
                uother = uother + vcr("othamt1") + vcr("othamt2") + vcr("othamt3")
                uround = uround + vcr("round")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = vcr("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = vcr("account")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"
            ' Item lines are fetched only when repItem is "Yes", with one query per bill on the
            ' still-open connection.
            If repItem = "Yes" And vcr("canc") = "N" Then
                If meChallan = True Then
                    If vcr("account") = "C" Then
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname,i.name from dis d,items i where d.voucher=? and d.challan=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                    Else
                        sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname,i.name from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    End If
                Else
                    sql = "select d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,i.billname,i.name from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                End If
                ' With company "Selected", only items whose gcode is in myCompanyCodeList are
                ' kept.
                If txtCompany.Text = "Selected" Then
                    If myCompanyCodeList IsNot Nothing AndAlso myCompanyCodeList.Length > 0 Then
                        sql = sql & " and i.gcode in(" & myCompanyCodeList & ") "
                    End If
                End If

                Dim da As OleDbDataAdapter
                da = New OleDbDataAdapter(sql, CN1)
                da.SelectCommand.Parameters.AddWithValue("@voucher", vcr("voucher"))
                da.SelectCommand.Parameters.AddWithValue("@vcn", If(meChallan, vcr("challan"), vcr("vcn")))
                itmDs = New DataSet
                da.Fill(itmDs, "dis")
                If itmDs.Tables("dis").Rows.Count > 0 Then
                    For Each iRow In itmDs.Tables("dis").Rows
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("name") = iRow("name")
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = iRow("billname")
                        repDt.Rows(repDt.Rows.Count - 1)("batch") = iRow("batch")
                        ' Quantities use DeciStock decimal places, while rates and amounts use
                        ' Deci.
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(iRow("qty"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format(iRow("free"), "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
                        tqty = tqty + Val(iRow("qty"))
                        tfqty = tfqty + Val(iRow("free"))
                        ' Pack goes through Val, so a null or non-numeric pack becomes 0.
                        repDt.Rows(repDt.Rows.Count - 1)("pack") = Val(iRow("pack"))
                        repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(iRow("rate"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(iRow("rate_qty"), "0." & New String("0", Setting.Deci))
                        ' Item columns are filled from rout, area, mr and asm in that order into
                        ' sph, cyl, axis and addi.
                        repDt.Rows(repDt.Rows.Count - 1)("sph") = iRow("rout")
                        repDt.Rows(repDt.Rows.Count - 1)("cyl") = iRow("area")
                        repDt.Rows(repDt.Rows.Count - 1)("axis") = iRow("mr")
                        repDt.Rows(repDt.Rows.Count - 1)("addi") = iRow("asm")
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                    Next
                Else

                    ' With item lines requested but none found, the header row's "job" tag becomes
                    ' "temp".
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "temp"

                End If

            End If

        Next
        ' The quotient may be fractional. When it is stored as a whole number, for example 100
        ' rows giving 2, then 2 × 45 = 90 < 100 and a third page is added.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage = TotalPage + 1
        ucash = 0.0
        ufinal = 0.0
        Finally
            CN1.Close()
        End Try
        ' These counters are reset before each run so output starts at row 1 of page 1.
        qty = 0
        fqty = 0
        currow = 1
        curpage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form is given
                ' this form and txtDateFrom as the return target, and is shown before the document
                ' is assigned.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = p
            ElseIf pp = "print" Then
                p.DocumentName = "WAVES-BillWiseStatement"
                p.Print()
            Else
                Call ReportExport()
            End If

        Else
            ' An empty result re-enables the form and returns focus to the date field.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
