' Builds a party-by-group sales summary and then previews, prints, exports or emails it. For each
' party in myPartyId, it sums dis rows by item and flag and sets the sign from the flag. It maps
' each item to its bill name through itemDt and to its group name through dtSupportAll, then
' totals the results per group with a LINQ query. The output is flattened into repDt, where the tp
' column marks each row as ledger, main, item, line or total for the page handler. One connection
' serves every query and is closed on both the success path and the error path.
Imports System.Data.OleDb
Imports WavesControlsLib
Imports System.Drawing.Printing
Imports WelsaVel.CompanyModule
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_GroupSummary(ByVal pp As String)

        Dim report As New PrintDocument()
        Dim strSql As String = String.Empty
        ' report_GroupSummaryPrint draws pages from repDt, so repDt, curRow and curPage must be
        ' ready before Print or the preview asks for a page.
        AddHandler report.PrintPage, AddressOf report_GroupSummaryPrint
        ' With 45 rows per page, the page count is worked out near the end of the method.
        rowPerPage = 45

        ' All columns are untyped, so numbers arrive here either already formatted as text (the
        ' totals) or as raw values (the quantities).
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

        Dim strCash As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        ' Setting "B" reports the amount before tax; any other value adds the three tax columns to
        ' the amount.
        If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then
            strCash = "m.ammmount"
        End If

        Dim cnLed As New OleDbConnection
        cnLed.ConnectionString = connectionString
        cnLed.Open()
        strSql = "select lname,id,city from ledgername where id in (" + myPartyId + ") ORDER by lname"
        Dim adpLed As New OleDbDataAdapter(strSql, cnLed)
        Dim dsLed As New DataSet
        ' The ledger fill sits outside the later Try, so a failure here closes the connection and
        ' passes the error to the caller.
        Try
            adpLed.Fill(dsLed, "ledger")
        Catch
            cnLed.Close()
            Throw
        End Try
        ' When the id list begins with an empty quoted id, the code adds a placeholder ledger row
        ' with an empty ID. That row gets its own pass through the loop, filtered on that empty
        ' codep.
        If Microsoft.VisualBasic.Left(myPartyId, 2) = "''" Then
            dsLed.Tables("ledger").Rows.Add()
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1)("lname") = "SUSPANCEA/C"
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1)("city") = ""
            dsLed.Tables("ledger").Rows(dsLed.Tables("ledger").Rows.Count - 1)("ID") = ""
        End If
        Dim cmd As OleDbCommand
        Dim dsraw As DataSet
        Dim dtgroup As DataTable
        Try
            For Each row As DataRow In dsLed.Tables("ledger").Rows
                strSql = "select sum(" + strCash + ") as amount,sum(qty) as qty,sum(free) as free,m.codep,m.flag,m.code from dis m " +
                   "where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
                ' Each report type keeps a set of flg codes, and "YES" in txtOther also admits
                ' 'L'. A txtReportFor value not listed here, such as "ALL", adds no flg filter.
                If txtReportFor.Text = "SALE" Then
                    strSql = strSql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R" Then
                    strSql = strSql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                    strSql = strSql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "SALE RETURN" Then
                    strSql = strSql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                    strSql = strSql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                ElseIf txtReportFor.Text = "REPLACEMENT" Then
                    strSql = strSql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
                End If
                If Not mySeries Is Nothing Then
                    If mySeries.Length > 0 Then
                        ' The server data source takes substring while the other source takes mid.
                        ' Both compare the leading characters of vcn with the series.
                        If DataFrom = "server" Then
                            strSql = strSql & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                        Else
                            strSql = strSql & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                        End If
                    End If
                End If
                If Not myMrCodeList Is Nothing Then
                    If myMrCodeList.Length > 0 Then
                        strSql = strSql & " and m.mr in (" & myMrCodeList & ") "
                    End If
                End If
                If Not myAreaCodeList Is Nothing Then
                    If myAreaCodeList.Length > 0 Then
                        strSql = strSql & " and m.codep in (" & myAreaCodeList & ") "
                    End If
                End If
                ' The route list filters m.codep just as the area list does, so when both are set
                ' a party must appear in both.
                If Not myRoutCodeList Is Nothing Then
                    If myRoutCodeList.Length > 0 Then
                        strSql = strSql & " and m.codep in (" & myRoutCodeList & ") "
                    End If
                End If
                If Not myPartyId Is Nothing Then
                    If myPartyId.Length > 0 Then
                        ' This filter is added only when myPartyId is set, and it narrows each
                        ' query to the party of the current loop row.
                        strSql = strSql & " and m.codep='" & row("id") & "' "
                    End If
                End If
                If Not myItemCodeList Is Nothing Then
                    If myItemCodeList.Length > 0 Then
                        strSql = strSql & " and m.code in(" & myItemCodeList & ") "
                    End If
                End If
                ' flag is in the grouping because the sign applied below depends on it.
                strSql = strSql & " group by m.code,m.codep,m.flag "
                cmd = New OleDbCommand
                cmd.Connection = cnLed
                cmd.CommandText = strSql
                ' OleDb placeholders are positional. The dates and the series must be added in the
                ' same order as their ? marks appear in strSql.
                cmd.Parameters.AddWithValue("@df", repDateFrom)
                cmd.Parameters.AddWithValue("@dt", repDateTo)
                If Not mySeries Is Nothing Then
                    If mySeries.Length > 0 Then
                        cmd.Parameters.AddWithValue("@series", mySeries)
                    End If
                End If
                Dim add As New OleDbDataAdapter(cmd)
                dsraw = New DataSet
                add.Fill(dsraw, "mdis")
                dtgroup = New DataTable
                dtgroup.Columns.Add("codep", GetType(String))
                dtgroup.Columns.Add("itemName", GetType(String))
                dtgroup.Columns.Add("grpName", GetType(String))
                dtgroup.Columns.Add("amount", GetType(Double))
                dtgroup.Columns.Add("totQty", GetType(Double))
                dtgroup.Columns.Add("qty", GetType(Double))
                dtgroup.Columns.Add("free", GetType(Double))
                If dsraw.Tables("mdis").Rows.Count > 0 Then
                    For Each dsrow As DataRow In dsraw.Tables("mdis").Rows
                        Dim newrow As DataRow
                        dtgroup.Rows.Add()
                        newrow = dtgroup.Rows(dtgroup.Rows.Count - 1)
                        ' Only flag "9" keeps its sign, and every other flag is negated. For
                        ' example, amount 500 with qty 10 and free 2 under flag "5" becomes -500
                        ' and -10, -2, with a total quantity of -12.
                        If dsrow("flag") <> "9" Then
                            newrow("amount") = dsrow("amount") * -1
                            newrow("totqty") = (dsrow("qty") + dsrow("free")) * -1
                            newrow("qty") = dsrow("qty") * -1
                            newrow("free") = dsrow("free") * -1
                        Else
                            newrow("amount") = dsrow("amount")
                            newrow("totqty") = dsrow("qty") + dsrow("free")
                            newrow("qty") = dsrow("qty")
                            newrow("free") = dsrow("free")
                        End If
                        newrow("codep") = row("id")
                        Dim itemView As New DataView
                        ' An item code with no row in itemDt makes itemView(0) throw, and the
                        ' outer Catch then reports it and ends the report.
                        itemView = New DataView(itemDt, "code=" & dsrow("code"), "", DataViewRowState.CurrentRows)
                        newrow("itemName") = itemView(0)("billname")
                        Dim GroupView As New DataView
                        ' The group is the support row whose code matches the item's gcode and
                        ' whose sgcode is GROUP. If there is none, the row falls into "SUSPANCE
                        ' A/C".
                        GroupView = New DataView(dtSupportAll, "code='" & itemView(0)("gcode") & "' and sgcode='GROUP'", "", DataViewRowState.CurrentRows)
                        Dim tempdt As DataTable
                        tempdt = New DataTable
                        tempdt = GroupView.ToTable
                        If tempdt.Rows.Count > 0 Then
                            newrow("grpName") = tempdt.Rows(0)("sname")
                        Else
                            newrow("grpname") = "SUSPANCE A/C"
                        End If
                        newrow = Nothing
                        GroupView = Nothing
                        itemView = Nothing
                    Next
                End If
                ' The query runs each time it is enumerated: once to count groups and once to
                ' build rows. Two "TABS" rows of -100 and 300 yield one TABS row with amount 200.
                Dim newQet As Object = From p In dtgroup
                             Group p By grpname = p.Field(Of String)("GRPname") Into g = Group
                             Order By grpname
                             Select grpname, amount = g.Sum(Function(p) p.Field(Of Double)("amount")), qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free")), totqty = g.Sum(Function(p) p.Field(Of Double)("totqty"))
                ' totRecord is the number of groups for this party. A party with no matching dis
                ' rows gets no header, group or total rows.
                totRecord = 0
                For Each tm As Object In newQet
                    totRecord = totRecord + 1
                Next
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    ' The ledger header takes its serial from the form-level i, while group rows
                    ' restart at 1 for each party through grpNo.
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
                End If
                Dim namount As Double = 0.0
                Dim namount1 As Double = 0.0
                Dim namount2 As Double = 0.0
                Dim namountQty As Double = 0.0
                Dim grpNo As Double = 1.0
                For Each tm As Object In newQet
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = grpNo
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = tm.grpname
                    ' Setting.Deci sets the decimals. With Deci 2 the pattern is "0.00", so 12.5
                    ' prints as 12.50.
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(tm.amount, "0." + New String("0", Setting.Deci))
                    totCash = totCash + tm.amount

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                    repDt.Rows(repDt.Rows.Count - 1)("qty") = tm.qty
                    repDt.Rows(repDt.Rows.Count - 1)("free") = tm.free
                    repDt.Rows(repDt.Rows.Count - 1)("totqty") = tm.totqty

                    namount = namount + tm.amount
                    namount1 = namount1 + tm.qty
                    namount2 = namount2 + tm.free
                    namountQty = namountQty + tm.totqty
                    ' tq, tf and tqf run across all parties, whereas namount and its siblings
                    ' restart for each party.
                    tq = tq + tm.qty
                    tf = tf + tm.free
                    tqf = tqf + tm.totqty
                    grpNo = grpNo + 1
                    Dim k As Integer = 1
                    If txtItem.Text = "YES" Then
                        ' The group name has its quotes doubled so that a name such as O'NEIL
                        ' stays valid inside the Select filter.
                        For Each qty As DataRow In dtgroup.Select("codep='" & row("id") & "' and grpname='" & CStr(tm.grpname).Replace("'", "''") & "'")
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1)("sno") = k
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = qty("itemName")
                            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(qty("amount"), "0." + New String("0", Setting.Deci))
                            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                            repDt.Rows(repDt.Rows.Count - 1)("qty") = qty("qty")
                            repDt.Rows(repDt.Rows.Count - 1)("free") = qty("Free")
                            repDt.Rows(repDt.Rows.Count - 1)("totqty") = qty("totQty")
                            k = k + 1
                        Next
                    End If
                Next
                ' After a party's groups come a "line" row and then a "total" row holding that
                ' party's sums.
                If totRecord > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(namount, "0." + New String("0", Setting.Deci))

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = namount1
                    repDt.Rows(repDt.Rows.Count - 1)("free") = namount2
                    repDt.Rows(repDt.Rows.Count - 1)("totqty") = namountQty
                End If
                newQet = Nothing
            Next
        Catch ex As Exception
            ' Any failure in the loop closes the connection and clears the running totals. It
            ' re-enables the form and leaves before paging or output.
            cnLed.Close()
            totCash = 0.0
            tq = 0 : tf = 0 : tqf = 0
            MsgBox(ex.Message)
            Me.Enabled = True
            Exit Sub
        End Try
        cnLed.Close()
        ' When totalPage times 45 falls short of the row count, one more page is added. For
        ' example, 100 rows stored as 2 pages cover only 90 rows, so the count becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The counters are reset so the page handler starts from row 1 of page 1.
        totCash = 0.0
        totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form while the preview is shown, and "print" prints directly.
            ' Any other value goes to the export routine, and "email" also sends the result
            ' afterwards.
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
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub

End Class
