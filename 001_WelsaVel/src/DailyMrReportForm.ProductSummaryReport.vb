' Builds the product-wise salesman report. For each selected salesman it sums the dis rows in the
' date range, folds them per product and fills repDt, which the PrintPage handler then draws. Each
' salesman block starts with a tp "mr" heading row, holds one "main" row per product and ends with
' a "line" row and a "total" row. Filters come from the form's text boxes and from the id, area,
' route, operator and series lists set before the call. The page and total fields are reset at the
' end, and pp then picks preview or direct print.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Math

Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp is "view" for the preview form or "print" to send straight to the printer. Any other
    ''' value builds the table but shows nothing.
    ''' </summary>
    Public Sub Report_ProductSummary(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim str As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_ProductSummaryPrint
        rowPerPage = 45
        repDt = New DataTable

        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("unit")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp") 'used for total and line print in total

        Dim cmd As OleDbCommand
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before the Try, so once it is open the Finally closes it on
        ' every path, including a failed query.
        cn.Open()
        Try

        ' myMrId is inserted as raw text into the IN list, so it has to be a ready comma-separated
        ' list of ids.
        str = "select lname,id,city from ledgername where id in (" & myMrId & ")  ORDER by lname"
        Dim mrDa As New OleDbDataAdapter(str, cn)
        Dim mrDs As New DataSet
        mrDa.Fill(mrDs, "mr")

        ' When the list starts with an empty quoted id, no ledger row matches it, so a placeholder
        ' party with an empty id is appended. Its sales are then read with mr equal to the empty
        ' string.
        If Microsoft.VisualBasic.Left(myMrId, 2) = "''" Then
            mrDs.Tables("mr").Rows.Add()
            mrDs.Tables("mr").Rows(mrDs.Tables("mr").Rows.Count - 1)("lname") = "SUSPANCEA/C"
            mrDs.Tables("mr").Rows(mrDs.Tables("mr").Rows.Count - 1)("city") = ""
            mrDs.Tables("mr").Rows(mrDs.Tables("mr").Rows.Count - 1)("ID") = ""
        End If

        Dim mrRo As DataRow
        Dim dis As DataRow

        For Each mrRo In mrDs.Tables("mr").Rows


            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
            repDt.Rows(repDt.Rows.Count - 1)("lname") = mrRo("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = mrRo("city")

            repDt.Rows(repDt.Rows.Count - 1)("tp") = "mr"
            ' Deleted and cancelled lines are skipped. Sums are per product code, salesman and
            ' flag, so one product can return several rows that are folded together later.
            str = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,m.mr,m.flag,m.code from dis m where m.date>=? AND m.Date<=?  and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL'"


            ' txtReportFor picks which flg values count. Each branch opens a parenthesis that the
            ' IIf closes, adding flg 'L' when txtOther is "YES". A report type not listed adds no
            ' flg filter.
            If txtReportFor.Text = "SALE" Then
                str &= " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

            ElseIf txtReportFor.Text = "SALE - S/R" Then
                str &= " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                str &= " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")

            ElseIf txtReportFor.Text = "SALE RETURN" Then
                str &= " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")


            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                str &= " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")


            ElseIf txtReportFor.Text = "REPLACEMENT" Then


                str &= " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")


            End If

            str &= " and m.mr =? "
            ' The area and route lists both filter m.codep and are joined with AND, so when both
            ' are set a row has to match both.
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                str &= " and m.codep in (" & myAreaCodeList & ") "
            End If

            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                str &= " and m.codep in (" & myRoutCodeList & ") "
            End If

            If txtOperator.Text <> "ALL" Then
                If myOperatorList.Length > 0 Then
                    str &= " and m.ceby IN(" & myOperatorList & ")  "
                End If
            End If


            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' The series prefix is compared over its own length, using SUBSTRING for the
                ' server source and MID otherwise. For example, series "AB" tests the first 2
                ' characters of vcn.
                If datafrom = "server" Then
                    str &= " AND substring(m.vcn,1," & Len(mySeries) & ")='" & mySeries & "' "

                Else
                    str &= " AND mid(m.vcn,1," & Len(mySeries) & ")='" & mySeries & "' "
                End If

            End If


            str &= " group by m.code,m.mr,m.flag "

            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = str
            ' OleDb binds ? markers by position, so these must be added in query order: date from,
            ' date to, then salesman id. Every other filter is literal text, which keeps that
            ' order intact.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            cmd.Parameters.AddWithValue("@mr", mrRo("id").ToString())
            Dim dsDis As New OleDbDataAdapter(cmd)
            Dim distable As New DataSet
            dsDis.Fill(distable, "mdis")

            ''FOR DO  TABLE
            Dim ran As New Random
            Dim invNo As String = "mrProduct_" & ran.Next()
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "create table " & invNo & "(code text(250),itemname text(250),packing text(250),qty double,free double,unit text(250),amount double,grpCode text(250))"

            Dim prDt As New DataTable

            prDt.Columns.Add("code", GetType(String))
            prDt.Columns.Add("itemname", GetType(String))
            prDt.Columns.Add("packing", GetType(String))
            prDt.Columns.Add("unit", GetType(String))
            prDt.Columns.Add("grpcode", GetType(String))
            prDt.Columns.Add("qty", GetType(Double))
            prDt.Columns.Add("free", GetType(Double))
            prDt.Columns.Add("amount", GetType(Double))
            If distable.Tables("mdis").Rows.Count > 0 Then

                For Each dis In distable.Tables("mdis").Rows
                    prDt.Rows.Add()
                    Dim prRow As DataRow = prDt.Rows(prDt.Rows.Count - 1)
                    ' Rows whose flag is not "9" have amount, qty and free negated, while flag "9"
                    ' rows keep their sign. For example, qty 5 under flag "1" becomes -5 and is
                    ' subtracted in the product sums below.
                    If dis("flag") <> "9" Then

                        prRow("amount") = dis("amount") * -1
                        prRow("qty") = dis("qty") * -1
                        prRow("free") = dis("free") * -1

                    Else
                        prRow("amount") = dis("amount")
                        prRow("qty") = dis("qty")
                        prRow("free") = dis("free")

                    End If

                    Dim dv As New DataView
                    ' When no item matches the code, the row keeps blank names, so all unmatched
                    ' codes fall into one blank group below.
                    dv = New DataView(itemDt, "code=" & dis("code"), "", DataViewRowState.CurrentRows)
                    Dim ndt As New DataTable
                    ndt = dv.ToTable
                    If ndt.Rows.Count > 0 Then

                        prRow("code") = ndt.Rows(0)("name")
                        prRow("itemname") = ndt.Rows(0)("billname")
                        prRow("packing") = ndt.Rows(0)("packing")
                        prRow("unit") = ndt.Rows(0)("unit")
                        prRow("grpCode") = ndt.Rows(0)("gcode")

                    Else
                        prRow("code") = ""
                        prRow("itemname") = ""
                        prRow("packing") = ""
                        prRow("unit") = ""
                        prRow("grpCode") = ""

                    End If

                Next

            End If
            Dim tcode As String = String.Empty
            Dim tstr As String = String.Empty
            Dim iName As String = String.Empty

            Dim totQty As Double = 0
            Dim totValue As Double = 0
            ' totRecord is reset per salesman, so serial numbers restart at 1 in each block.
            totRecord = 0

            ' The grouping ignores grpCode and flag, so signed rows of one product net into a
            ' single line, sorted by item name.
            Dim groupedByLname = From p In prDt
                      Group p
                  By itemname = p.Field(Of String)("itemname"), packing = p.Field(Of String)("packing"), unit = p.Field(Of String)("unit"), code = p.Field(Of String)("code") Into g = Group
                  Order By itemname
                  Select itemname = itemname, packing = packing, unit = unit, code = code, amount = g.Sum(Function(p) p.Field(Of Double)("amount")),
            qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))


            For Each rd In groupedByLname

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = totRecord + 1
                repDt.Rows(repDt.Rows.Count - 1)("code") = If(rd.code, "")
                repDt.Rows(repDt.Rows.Count - 1)("lname") = rd.itemname
                repDt.Rows(repDt.Rows.Count - 1)("packing") = If(rd.packing, "")
                ' Free quantity is shown as "qty+free". For example, qty 10 with free 2 gives
                ' "10+2".
                If rd.free <> 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = rd.qty & "+" & rd.free


                Else
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = rd.qty


                End If
                repDt.Rows(repDt.Rows.Count - 1)("unit") = If(rd.unit, "")
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(rd.amount, "0." & New String("0", Setting.Deci))
                totCash += rd.amount
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                ' Val stops at the "+", so "10+2" adds 10. The block total therefore counts
                ' quantity without free units.
                totQty += Val(repDt.Rows(repDt.Rows.Count - 1)("qty"))
                totValue += rd.amount
                totRecord += 1
            Next

            ' Each salesman block closes with a "line" row, then a "total" row holding the block's
            ' quantity and unformatted value.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("qty") = totQty
            repDt.Rows(repDt.Rows.Count - 1)("total") = totValue
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

        Next

        Finally
            cn.Close()
        End Try

        ' If totalPage holds whole numbers, the division rounds and the check below adds a page
        ' when it rounded down. For example, 100 rows give 100/45 ≈ 2.22, which rounds to 2, and 2
        ' × 45 = 90 < 100 makes 3.
        totalPage = repDt.Rows.Count / rowPerPage

        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The totals and the row and page cursors are cleared after building, so printing starts
        ' at row 1 of page 1. The totCash gathered above is discarded here.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' The form stays disabled while the preview is open. The preview form is given this
            ' form and txtDateFrom to return to.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If

    End Sub

End Class
