' Builds a dispatch summary report from two database queries. The first reads bills or challans
' from mdis for the date range, with optional series, number-list and status filters, and totals
' their cash and final amounts. The second sums item quantities from dis joined with items across
' those bill numbers. The item rows are copied into repDt and a page count is estimated. Depending
' on pp, the result goes to the preview form, straight to the printer, or to the export routine.
' Results are left in form-level fields rather than returned.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp of "view" opens the preview and "print" prints directly; any other value exports.
    ''' </summary>
    Public Sub Report_Dispatch(pp As String)
        Dim doc As New PrintDocument
        Dim cmd As String = String.Empty
        Dim i As Integer

        ' Both the preview control and doc.Print raise PrintPage, so the handler is attached
        ' before either path is taken.
        AddHandler doc.PrintPage, AddressOf report_DispatchSummery
        RowPerPage = 47
        ' Challan mode filters on CHdate with account='N'; bill mode filters on date with
        ' account='Y'. Both skip cancelled rows.
        If meChallan = False Then
            cmd = "select M.* from mdis m,ledgername l where l.id=m.codep and m.date>=? AND m.Date<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='Y' and M.canc='N'"
        Else
            cmd = "select M.* from mdis m,ledgername l where l.id=m.codep and m.CHdate>=? AND m.CHDate<=? and m.type='" & Trim(modMDIStype(mTFind)) & "' and m.account='N' and M.canc='N'"
        End If
        ' The series test compares the leading characters of the number: with mySeries "AB" the
        ' clause is mid(m.vcn,1,2)=?.
        Dim useSeries As Boolean = mySeries IsNot Nothing AndAlso mySeries.Length > 0
        If useSeries Then
            If meChallan Then
                ' OleDb binds ? markers by position, so this marker must stay after the two date
                ' markers and before the number list, matching the order parameters are added
                ' below.
                cmd += " and mid(m.challan,1," & Len(mySeries) & ")=? "
            Else
                cmd += " and mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        Dim noFilter As New System.Collections.Generic.List(Of String)
        ' Entries are split on commas and stripped of quotes and spaces, and empty entries are
        ' dropped. For example, 'A1', "A2" yields A1 and A2 and the clause in (?,?).
        If repNoFromTO.ToString.Length > 0 Then
            For Each part As String In repNoFromTO.Split(","c)
                Dim noValue As String = part.Trim().Trim("'"c, """"c).Trim()
                If noValue.Length > 0 Then
                    noFilter.Add(noValue)
                End If
            Next
            Dim noMarks As String = String.Join(",", noFilter.ConvertAll(Function(x) "?").ToArray())
            If meChallan Then
                cmd += " AND M.challan in (" & noMarks & ")"
            Else
                cmd += " AND M.vcn in (" & noMarks & ")"
            End If
        End If
        If repStatus = "Cash" Then
            cmd += " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            cmd += " AND M.status ='CREDIT' "
        End If
        If repOrder = "Date" Then
            If meChallan Then
                ' Concatenating yyyy, MM and dd gives a text key that sorts in date order.
                cmd += " ORDER BY Format(m.chdate, 'yyyy') & Format(m.chdate, 'MM') & Format(m.chdate, 'dd')"
            Else
                cmd += " ORDER BY Format(m.date, 'yyyy') & Format(m.date, 'MM') & Format(m.date, 'dd')"
            End If
        ElseIf repOrder = "Party" Then
            cmd += " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            cmd += " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            cmd += " ORDER BY m.status "
        End If
        ' The number is concatenated onto the sort expression, so rows with an equal sort key fall
        ' into number order.
        If meChallan Then
            cmd += " & m.challan "
        Else
            cmd += " & m.vcn"
        End If

        Dim conn As New OleDbConnection
        Dim ds As New DataSet
        conn.ConnectionString = connectionString
        ' The connection opens outside the Try; the Finally block closes it on every exit,
        ' including the Exit Sub below.
        conn.Open()
        Try
        Dim cmd1 As New OleDbCommand()
        cmd1.Connection = conn
        cmd1.CommandText = cmd
        ' OleDb ignores these names; values are matched to markers in the order they are added.
        cmd1.Parameters.AddWithValue("@df", repDateFrom)
        cmd1.Parameters.AddWithValue("@dt", repDateTo)
        If useSeries Then
            cmd1.Parameters.AddWithValue("@series", mySeries)
        End If
        For n As Integer = 0 To noFilter.Count - 1
            cmd1.Parameters.AddWithValue("@no" & n, noFilter(n))
        Next
        repDa = New OleDbDataAdapter(cmd1)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")
        countBill = repDs.Tables("mdis").Rows.Count

        ' Every column holds text. The loop below fills only some of them.
        repDt = New DataTable
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("mrp")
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

        ' Totals and number lists are reset so a repeated run does not add onto the previous
        ' report.
        totCash = 0
        totCr = 0
        noString = String.Empty
        noStringPrint = String.Empty

        Dim dRow As DataRow
        Dim billNos As New System.Collections.Generic.List(Of Object)
        ' noString collects quoted numbers and noStringPrint collects plain ones, each with a
        ' trailing comma. lenOfNo ends as the last number's length plus one for its comma.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            dRow = repDs.Tables("mdis").Rows(i)
            If meChallan Then
                lenOfNo = Len(dRow("challan")) + 1
                noString += "'" & dRow("challan") & "',"
                noStringPrint += dRow("challan") & ","
                billNos.Add(dRow("challan"))
            Else
                lenOfNo = Len(dRow("vcn")) + 1
                noString += "'" & dRow("vcn") & "',"
                noStringPrint += dRow("vcn") & ","
                billNos.Add(dRow("vcn"))
            End If
            totCash += dRow("cash")
            totCr += dRow("final")
        Next

        ' Exit Sub here still runs the Finally block, so the connection is closed.
        If billNos.Count = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If
        Dim billMarks As String = String.Join(",", billNos.ConvertAll(Function(x) "?").ToArray())
        ' Optical companies group items by sph, cyl, axis and addd in place of batch.
        If InStr(comptype, "OPTICAL") > 0 Then
            cmd = "select d.code,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing from dis d,items i where d.vcn in (" & billMarks & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing order by i.billname"
        Else
            cmd = "select d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,i.billname,i.name,i.packing from dis d,items i where d.vcn in (" & billMarks & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing order by i.billname"
        End If
        Dim cmd2 As New OleDbCommand(cmd, conn)
        For n As Integer = 0 To billNos.Count - 1
            cmd2.Parameters.AddWithValue("@vcn" & n, billNos(n))
        Next
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd2)
        da.Fill(ds, "dis")
        Finally
            conn.Close()
        End Try
        countItem = ds.Tables("dis").Rows.Count
        countQty = 0
        For Each Row As DataRow In ds.Tables("dis").Rows
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("name") = Row("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = Row("billname")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = Row("packing")
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = Row("mrp")
            ' Free quantity is shown after a plus sign, e.g. qty 10 with fqty 2 gives "10+2".
            If Row("fqty") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = Row("qty") & "+" & Row("fqty")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = Row("qty")
            End If
            ' DeciStock sets the number of decimals, e.g. 2 gives format "0.00", so 3.5 prints as
            ' "3.50".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(Row("pack"), "0." & New String("0"c, CInt(Val(setupmodule.Setting.DeciStock))))
            If InStr(comptype, "OPTICAL") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("batch") = Row("sph") & "/" & Row("cyl") & "/" & Row("axis") & "/" & Row("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = Row("batch")
            End If

            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
            countQty += Row("qty") + Row("fqty")
        Next

        ' lng is how many numbers fit on a 70-character line, e.g. lenOfNo 7 gives 10.
        lng = Int(70 / lenOfNo)
        ' The estimate adds number-list lines, one extra line and half the item rows, then divides
        ' by RowPerPage. For example, 140 characters at lng 10 and lenOfNo 7 give 2+1 lines; 60
        ' items add 30, so 33/47 rounds to 1 page.
        TotalPage = CInt((Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + repDt.Rows.Count / 2) / RowPerPage)
        ' CInt rounds rather than truncates, so a page is added when the rounded count cannot hold
        ' all lines.
        If (TotalPage * (RowPerPage) < (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + repDt.Rows.Count / 2)) Then
            TotalPage += 1
        End If

        ' Paging counters restart at the first page and row before output begins.
        curRow = 1
        curPage = 1
        pos = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. FromForm and FromFormFocus
                ' tell the preview where to return.
                Me.Enabled = False
                My.Forms.PrintPriviewForm.totalPage = TotalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = DGV
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = doc
            ElseIf pp = "print" Then
                doc.Print()
            Else
                ReportExport_DispachSummery()
            End If
        Else
            MsgBox("No record found")
        End If

    End Sub

End Class
