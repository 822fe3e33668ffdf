' Builds the salesman group summary and sends it to preview or print. Report_GroupSummary fills
' the shared table repDt with, for each salesman, a heading row, one row per item group with its
' net amount, a separator and a subtotal. Each row is tagged by tp so the PrintPage handler
' report_GroupSummaryPrint can lay it out. Rows are selected by the form fields and the shared
' filters myMrId, mySeries and the area, route and operator lists, between repDateFrom and
' repDateTo. Before output it sets totalPage and resets curRow, curPage and the running totals
' that the handler reads.
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing.Printing
Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    Sub Report_GroupSummary(pp As String)
        Dim reportPrint As New PrintDocument
        Dim sql As String = String.Empty
        AddHandler reportPrint.PrintPage, AddressOf report_GroupSummaryPrint
        ' rowPerPage is read by the PrintPage handler and, with totalPage below, decides where
        ' pages break.
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")

        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")

        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try

        ' myMrId is spliced into the query as a ready-made list, so it must already be quoted and
        ' comma-separated.
        sql = "select lname,id,city from ledgername where id in (" & myMrId & ")  ORDER by lname"
        Dim cmd As New OleDbDataAdapter(sql, con)
        Dim ds As New DataSet
        cmd.Fill(ds, "mr")

        ' When the list begins with an empty quoted id, a suspense heading with an empty id is
        ' appended, so rows whose mr is empty are summarised in their own section.
        If Microsoft.VisualBasic.Left(myMrId, 2) = "''" Then
            ds.Tables("mr").Rows.Add()
            ds.Tables("mr").Rows(ds.Tables("mr").Rows.Count - 1).Item("lname") = "SUSPANCEA/C"
            ds.Tables("mr").Rows(ds.Tables("mr").Rows.Count - 1).Item("city") = ""
            ds.Tables("mr").Rows(ds.Tables("mr").Rows.Count - 1).Item("ID") = ""
        End If

        Dim totMain As Double
        Dim srNo As Integer = 0
        For Each r1 As DataRow In ds.Tables("mr").Rows
            repDt.Rows.Add()

            srNo += 1
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = srNo
            repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r1!lname
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = r1!city
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "mr"

            ' One query per salesman sums rate_qty_dis per item code and flag; the clauses below
            ' narrow it by voucher series, report type, area, route and operator.
            sql = "select sum(M.rate_qty_dis) as amount,m.mr,m.flag,m.code from dis m where m.date>=? AND m.Date<=?  and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'"
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    ' Server data uses substring and local data uses mid; both compare the first
                    ' Len(mySeries) characters of vcn with the series.
                    sql &= " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    sql &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If

            ' The report type picks which flg values count, and txtOther "YES" also admits 'L'.
            ' For "SALE - S/R" with YES the clause is "and (m.flg='G' OR m.flg='R' or m.flg='L')
            ' ".
            If txtReportFor.Text = "SALE" Then
                sql = sql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                sql = sql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                sql = sql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                sql = sql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                sql = sql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                sql = sql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            sql = sql & " and m.mr=? "

            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                sql = sql & " and m.codep in (" & myAreaCodeList & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                sql = sql & " and m.codep in (" & myRoutCodeList & ") "
            End If
            If txtOperator.Text <> "ALL" AndAlso myOperatorList.Length > 0 Then
                sql = sql & " and m.ceby IN(" & myOperatorList & ")  "
            End If

            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    sql &= " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    sql &= " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If

            sql &= " group by m.code,m.mr,m.flag "

            Dim cmdDis As New OleDbCommand()
            cmdDis.Connection = con
            cmdDis.CommandText = sql
            ' OleDb binds ? markers by position, so these parameters are added in the order the
            ' markers appear: the two dates, the first series test, the salesman id, then the
            ' second series test.
            cmdDis.Parameters.AddWithValue("@df", repDateFrom)
            cmdDis.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmdDis.Parameters.AddWithValue("@series", mySeries)
            End If
            cmdDis.Parameters.AddWithValue("@mr", r1.Item("id").ToString())
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                cmdDis.Parameters.AddWithValue("@series2", mySeries)
            End If
            Dim ads As New OleDbDataAdapter(cmdDis)
            Dim ds1 As New DataSet

            ads.Fill(ds1, "mdis")

            Dim dt As New DataTable
            dt.Columns.Add("grpname", GetType(String))
            dt.Columns.Add("amount", GetType(Double))
            dt.Columns.Add("grpcode", GetType(String))

            If ds1.Tables("mdis").Rows.Count > 0 Then
                For Each r2 As DataRow In ds1.Tables("mdis").Rows
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        ' Only flag "9" rows keep their sign; any other flag is negated, so a
                        ' summed 500 with flag "1" enters as -500.
                        If r2.Item("flag") <> "9" Then
                            .Item("amount") = r2.Item("amount") * -1
                        Else
                            .Item("amount") = r2.Item("amount")
                        End If

                        ' The group is looked up per item code; codes with no GROUP entry fall
                        ' into "SUSPANCE A/C" with an empty group code.
                        Dim cmdItemSel As New OleDbCommand("select g.code,g.sname from items as i,supportall as g where i.code=? and g.code=i.gcode and g.sgcode='GROUP' ", con)
                        cmdItemSel.Parameters.AddWithValue("@code", r2!code)
                        Dim cmdItem As New OleDbDataAdapter(cmdItemSel)
                        Dim ds3 As New DataSet
                        cmdItem.Fill(ds3, "grp")
                        If ds3.Tables("grp").Rows.Count > 0 Then
                            .Item("grpName") = ds3.Tables("grp").Rows(0).Item("sname")
                            .Item("grpCode") = ds3.Tables("grp").Rows(0).Item("code")
                        Else
                            .Item("grpname") = "SUSPANCE A/C"
                            .Item("grpCode") = ""
                        End If
                    End With

                Next
            End If

            totMain = 0
            totRecord = 0
            ' Item codes that share a group name collapse into one line here, sorted by name;
            ' codes worth 200 and -50 in one group give 150.
            Dim m = From p In dt
                       Group By grpname = p.Field(Of String)("grpname") Into g = Group
                       Order By grpname
                       Select grpname, amount = g.Sum(Function(p) p.Field(Of Double)("amount"))
            ' Group numbering restarts at 1 for each salesman, while srNo numbers the salesmen
            ' themselves.
            Dim grpNo As Integer = 0
            For Each r2 In m
                repDt.Rows.Add()
                grpNo += 1
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = grpNo
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = r2.grpname
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(r2.amount, "0." & New String("0", Setting.Deci))
                ' totCash collects across all salesmen but is cleared again after the loop, so the
                ' print handler starts from zero.
                totCash = totCash + r2.amount
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                totMain += r2.amount
                totRecord += 1
            Next

            ' A "line" row and then a "total" row close each salesman's section; the total carries
            ' totMain, the sum of that salesman's groups only.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(totMain, "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"

        Next
        Finally
            ' A failing query still closes the connection here, and the exception then leaves the
            ' method before any page count or output.
            con.Close()
        End Try
        ' If totalPage holds 2 for 100 rows, 2 × 45 = 90 falls short of 100, so the check below
        ' raises it to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If

        totCash = 0
        totCr = 0
        ' The handler resumes from curRow and curPage on each PrintPage call, so both must start
        ' at 1 before a run.
        curRow = 1
        curPage = 1
        ' repDt is empty only when the salesman query returned nothing and no suspense heading was
        ' added, since each salesman adds at least three rows.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' Preview disables this form while PrintPriviewForm is shown and hands that form
                ' this form and txtDateFrom as FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = reportPrint

            ElseIf pp = "print" Then
                ' "print" sends the document straight to the printer without preview; any other pp
                ' value produces no output.
                reportPrint.Print()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
End Class
