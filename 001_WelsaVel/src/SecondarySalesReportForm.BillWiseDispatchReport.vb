' Builds a bill-wise dispatch report. It first reads the dispatch headers (mdis joined to
' ledgername) that match the date range and the form's filters, totalling cash and credit and
' collecting each bill's number. It then reads the item lines (dis joined to items) for those bill
' numbers, summed per item, and copies them into repDt. Finally it sets the page count and paging
' state and shows, prints or exports the PrintDocument, whose page handler is
' report_BillwiseDispatchSummery.
Imports System.Data
Imports System.Data.SqlClient

Imports System.DBNull
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices


Imports System.Data.OleDb
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value calls ReportExport. Nothing is output when the item query returns no rows.
    ''' </summary>
    Public Sub Report_BillWiseDispatch(ByVal pp As String)

        Dim report As Printing.PrintDocument
        report = New Printing.PrintDocument()

        Dim query As String = String.Empty
        Dim filterValues As New List(Of Object)

        ' The handler is attached before the document is printed or previewed, so every page it
        ' requests is drawn by report_BillwiseDispatchSummery.
        AddHandler report.PrintPage, AddressOf Me.report_BillwiseDispatchSummery

        RowPerPage = 47

        ' Filters left as Nothing become empty strings, so the Length checks below treat them as
        ' absent and add no condition.
        If myPartyCodeList = Nothing Then
            myPartyCodeList = ""
        End If

        If myCityCodeList = Nothing Then
            myCityCodeList = ""
        End If

        If myAreaCodeList = Nothing Then
            myAreaCodeList = ""
        End If

        If myRoutCodeList = Nothing Then
            myRoutCodeList = ""
        End If

        If myMrId = Nothing Then
            myMrId = ""
        End If

        If mySeries = Nothing Then
            mySeries = ""
        End If


        ' An empty store also clears the store name, and "Z" is cleared as well, so in both cases
        ' no godwon filter is added.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf (myStore = "Z") Then
            myStore = ""
        End If


        ' A bill is kept if either its bill date or its challan date falls inside the range, and
        ' rows with account 'C' are excluded. The four ? here are bound first, in this order.
        query = "select " &
                "M.*,l.lname,l.id,l.city from mdis m,ledgername l " &
                "where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"

        ' OleDb binds ? placeholders by position, so each value added to filterValues must follow
        ' the order of its ? in the text.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            query = query &
                " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            filterValues.Add(mySeries)
        End If

        ' For example, "SALE - S/R" with txtOther set to YES appends " and (m.type='S' OR
        ' m.type='R' or m.type='L') ". IIf adds either the L clause with the closing bracket or
        ' only the bracket. An unlisted report kind adds no type filter.
        If txtReportFor.Text = "SALE" Then
            query = query &
                " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            query = query &
                " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            query = query &
                " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "SALE RETURN" Then
            query = query &
                " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            query = query &
                " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")

        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            query = query &
                " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If


        ' Code lists are pasted into the text as they are, so each must already be a
        ' comma-separated list that is valid inside an SQL IN clause.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            query = query &
                " and m.mr in (" & myMrId & ") "
        End If

        ' Each set list adds its own IN test on m.codep, so with several lists set a bill must
        ' appear in all of them.
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            query = query &
                " and m.codep in (" & myAreaCodeList & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            query = query &
                " and m.codep in (" & myRoutCodeList & ") "
        End If

        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            query = query &
                " and m.codep in (" & myPartyCodeList & ") "
        End If

        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            query = query &
                " and m.codep in (" & myCityCodeList & ") "
        End If


        ' When the data comes from the server, the series test uses substring; otherwise it uses
        ' mid. Its two ? placeholders need the series value twice.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                query = query &
                    " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                query = query &
                    " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
            filterValues.Add(mySeries)
            filterValues.Add(mySeries)

        End If

        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            query = query &
                " and m.godwon=? "
            filterValues.Add(myStore)
        End If


        If repStatus = "Cash" Then
            query = query & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            query = query & " AND M.status ='CREDIT' "
        End If

        ' Bills whose cash and final are both zero are dropped.
        query = query & " and (m.cash<>0 or m.final<>0) "

        ' Sorting by date orders by challan date, then challan number, then bill date, then vcn.
        ' Any repOrder value not listed leaves the rows unsorted.
        If repOrder = "Date" Then
            query = query & "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            query = query & " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            query = query & " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            query = query & " ORDER BY m.status "
        End If

        Dim ds As DataSet

        Dim con = New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = con

        cmd.CommandText = query
        ' OleDb ignores these names and only their order counts, which is why the four date values
        ' are added before filterValues.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        For Each filterValue In filterValues
            cmd.Parameters.AddWithValue("?", filterValue)
        Next

        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        countBill = repDs.Tables("mdis").Rows.Count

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

        totCash = 0
        totCr = 0

        noString = String.Empty
        noStringPrint = String.Empty

        Dim noValues As New List(Of Object)
        Dim noParams As New List(Of String)

        Dim dr As DataRow
        ' Each bill adds its challan number, or its vcn when challan is null, to the list of bill
        ' numbers. That list is bound as parameters of the item query. lenOfNo ends up as the last
        ' bill number's length plus one for its comma.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i)

            If Not IsDBNull(dr("challan")) Then
                lenOfNo = Len(dr("challan")) + 1
                noString = noString & "'" & dr("challan") & "',"
                noStringPrint = noStringPrint & dr("challan") & ","
                noValues.Add(dr("challan"))
                noParams.Add("?")
            Else
                lenOfNo = Len(dr("vcn")) + 1
                noString = noString & "'" & dr("vcn") & "',"
                noStringPrint = noStringPrint & dr("vcn") & ","
                noValues.Add(dr("vcn"))
                noParams.Add("?")
            End If


            ' The totals add cash and final straight from each row, so a DBNull in either column
            ' makes the addition fail.
            totCash = totCash + dr("cash")
            totCr = totCr + dr("final")

        Next


        ' Optical companies group item lines by lens powers (sph, cyl, axi, addd) instead of by
        ' batch.
        If InStr(comptype, "OPTICAL") > 0 Then

            query = "select d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,d.rout,d.area,d.mr,d.asm,i.billname,i.name,i.packing from dis d,items i where d.vcn in (" & String.Join(",", noParams) & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.sph,d.cyl,d.axi,d.addd,i.billname,i.name,i.packing order by i.billname"

        Else

            ' Lines marked DELETE or CANCEL in mfritem are left out. Grouping by code, pack, mrp
            ' and batch sums the quantities across all selected bills.
            query = "select d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp,i.billname,i.name,i.packing from dis d,items i where d.vcn in (" & String.Join(",", noParams) & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing order by i.billname"

        End If

        Dim disCmd As New OleDbCommand(query, con)
        For Each noValue In noValues
            disCmd.Parameters.AddWithValue("?", noValue)
        Next

        Dim da As New OleDbDataAdapter(disCmd)
        ds = New DataSet
        da.Fill(ds, "dis")

        countItem = ds.Tables("dis").Rows.Count


        countQty = 0
        For Each dr In ds.Tables("dis").Rows
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("name") = dr("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = dr("billname")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = dr("packing")

            repDt.Rows(repDt.Rows.Count - 1)("mrp") = dr("mrp")
            ' Free goods are shown after the paid quantity, so qty 10 with fqty 2 becomes "10+2".
            If dr("fqty") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty") & "+" & dr("fqty")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr("qty")
            End If

            ' The number of decimals comes from Setting.DeciStock. For example, DeciStock 2 gives
            ' the format "0.00", so a pack of 5 prints as "5.00".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format((dr("pack")), "0." & New String("0"c, Val(Setting.DeciStock)))


            If InStr(comptype, "OPTICAL") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("batch")
            End If


            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
            ' countQty counts paid and free units together.
            countQty = countQty + dr("qty") + dr("fqty")
        Next

        ' The single connection serves both queries and is closed once the item rows have been
        ' copied.
        con.Close()

        ' lng is how many bill numbers of width lenOfNo fit in 70 characters. For example, lenOfNo
        ' 8 gives Int(8.75) = 8.
        lng = Int(70 / lenOfNo)

        ' The rows needed are the lines of the bill-number list plus half the item rows. For
        ' example, a 100-character list with lng 8 and lenOfNo 8 needs Int(100/64)+1 = 2 lines,
        ' and 40 items add 20, so 22 rows are divided by RowPerPage (47). The check below adds a
        ' page when TotalPage × RowPerPage falls short of the rows needed.
        TotalPage = (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + repDt.Rows.Count / 2) / RowPerPage
        If TotalPage * RowPerPage < (Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + repDt.Rows.Count / 2) Then
            TotalPage = TotalPage + 1
        End If

        ' The paging state is reset so every preview, print or export starts from the first row
        ' and page.
        curRow = 1
        curPage = 1
        pos = 1

        ' Only item rows are checked, so bills whose lines were all excluded still lead to "No
        ' record found".
        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form is disabled and handed to the preview form along with txtDateFrom, and
                ' the document is assigned after the form is shown.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report

            ElseIf pp = "print" Then
                report.Print()

            Else
                ReportExport()
            End If

        Else
            MsgBox("No record found")
        End If

    End Sub
End Class
