' Builds the bill-wise dispatch report in two queries and hands it to preview, print or export.
' The first query reads the bills from mdis joined to ledgername, filtered by date, report type,
' code lists, series, store and status. The bill numbers it returns are quoted into an IN list for
' a second query, which totals item quantities from dis and items. The item rows, the bill, cash
' and quantity totals and the page count go into form-level fields, and
' report_BillwiseDispatchSummery is attached as the PrintPage handler.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Management
Imports System.Globalization

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a comma-separated code list into "?" placeholders and appends their values to
    ''' filterParams in the same order. For example, "'A''B', 12, 3.5,, X" adds "A'B", 12, 3.5 and
    ''' "X" and returns "?,?,?,?".
    ''' </summary>
    Private Function InListParams(ByVal codeList As String, ByVal filterParams As List(Of Object)) As String
        Dim marks As New List(Of String)
        For Each token As String In codeList.Split(","c)
            Dim item As String = token.Trim()
            If item.Length = 0 Then Continue For
            ' A lone "'" both starts and ends with a quote, so without the length check Substring
            ' would get a negative length.
            If item.Length >= 2 AndAlso item.StartsWith("'") AndAlso item.EndsWith("'") Then
                filterParams.Add(item.Substring(1, item.Length - 2).Replace("''", "'"))
            Else
                Dim whole As Integer
                Dim number As Double
                ' Integer is tried before Double, so "12" binds as an integer and "3.5" as a
                ' double. The invariant culture makes "." the decimal point in every locale.
                If Integer.TryParse(item, NumberStyles.Integer, CultureInfo.InvariantCulture, whole) Then
                    filterParams.Add(whole)
                ElseIf Double.TryParse(item, NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                    filterParams.Add(number)
                Else
                    filterParams.Add(item)
                End If
            End If
            ' Exactly one placeholder is added per value, because OleDb binds parameters by
            ' position.
            marks.Add("?")
        Next
        Return String.Join(",", marks)
    End Function

    ''' <summary>
    ''' A pp of "view" opens the preview and "print" prints directly; any other value exports.
    ''' </summary>
    Public Sub Report_BillWiseDispatch(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim query As String = String.Empty
        Dim filterParams As New List(Of Object)
        AddHandler pd.PrintPage, AddressOf report_BillwiseDispatchSummery
        RowPerPage = 47
        ' In VB a string compared with "= Nothing" is also true for "", so these lines turn a
        ' missing filter into an empty string.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A store of "Z" is cleared to empty, which drops the store filter. A missing store also
        ' clears myStoreName.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If
        ' The four date placeholders match the four date parameters added first when the command
        ' is built, so every later "?" must follow them in clause order. A bill matches if either
        ' its date or its chdate falls within the range.
        query = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and l.id=m.codep and m.account<>'C'"
        ' Each branch closes its parenthesis through the IIf. When txtOther is YES, type L (sale)
        ' or D (purchase) is added. If no text matches, no type filter is applied.
        If myReportFor = "sale" Then
            If txtReportFor.Text = "SALE" Then
                query &= " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                query &= " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                query &= " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                query &= " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                query &= " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                query &= " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If
        Else
            If txtReportFor.Text = "PURCHASE" Then
                query &= " and (m.type='P'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R" Then
                query &= " and (m.type='P' OR m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE - P/R - S/W" Then
                query &= " and (m.type='P' OR m.type='B' or m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "PURCHASE RETURN" Then
                query &= " and (m.type='B'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "P/R SCRAPE WASTE" Then
                query &= " and (m.type='Q'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                query &= " and (m.type='C'" & IIf(txtOther.Text = "YES", " or m.type='D') ", ") ")
            End If
        End If
        ' Each list filters through IN and all of them are joined with AND, so giving more than
        ' one codep list keeps only codes found in every list.
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            query &= " and m.mr in (" & InListParams(myMrId, filterParams) & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            query &= " and m.codep in (" & InListParams(myAreaCodeList, filterParams) & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            query &= " and m.codep in (" & InListParams(myRoutCodeList, filterParams) & ") "
        End If
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            query &= " and m.codep in (" & InListParams(myPartyCodeList, filterParams) & ") "
        End If
        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            query &= " and m.codep in (" & InListParams(myCityCodeList, filterParams) & ") "
        End If
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' The prefix length is written into the SQL as a literal, while the series is bound
            ' twice, once for vcn and once for challan. For mySeries "AB" the clause becomes
            ' substring(m.vcn,1,2)=? or substring(m.challan,1,2)=?.
            If DataFrom = "server" Then
                query &= " AND (substring(m.vcn,1," & Len(mySeries) & ")=? or substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                query &= " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If
            filterParams.Add(mySeries)
            filterParams.Add(mySeries)
        End If
        If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
            query &= " and m.godwon=? "
            filterParams.Add(myStore)
        End If
        If repStatus = "Cash" Then
            query &= " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            query &= " AND M.status ='CREDIT' "
        End If
        ' Bills whose cash and final are both zero are left out.
        query &= " and (m.cash<>0 or m.final<>0) "
        ' Date order sorts by challan date, then challan, then bill date, then vcn. Any other
        ' repOrder value adds no ORDER BY.
        If repOrder = "Date" Then
            query &= "ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"
        ElseIf repOrder = "Party" Then
            query &= " ORDER BY l.lname "
        ElseIf repOrder = "Station" Then
            query &= " ORDER BY l.city "
        ElseIf repOrder = "Status" Then
            query &= " ORDER BY m.status "
        End If

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Try
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = query
        ' OleDb ignores parameter names and binds by the order they are added. The names here only
        ' need to be present.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        cmd.Parameters.AddWithValue("@cdf", repDateFrom)
        cmd.Parameters.AddWithValue("@cdt", repDateTo)
        For Each filterParam As Object In filterParams
            cmd.Parameters.AddWithValue("@p", filterParam)
        Next
        repDa = New OleDb.OleDbDataAdapter(cmd)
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
        Dim dr As DataRow
        noString = String.Empty
        noStringPrint = String.Empty
        ' A bill's challan is used when present, otherwise its vcn. lenOfNo ends up as the length
        ' plus one (for the comma) of the last bill's number.
        For i = 0 To repDs.Tables("mdis").Rows.Count - 1
            dr = repDs.Tables("mdis").Rows(i)
            If Not IsDBNull(dr("challan")) Then
                lenOfNo = Len(dr("challan")) + 1
                ' Quotes are doubled because these numbers are written straight into the SQL of
                ' the item query.
                noString &= "'" & Replace(dr("challan") & "", "'", "''") & "',"
                noStringPrint &= dr("challan") & ","
            Else
                lenOfNo = Len(dr("vcn")) + 1
                noString &= "'" & Replace(dr("vcn") & "", "'", "''") & "',"
                noStringPrint &= dr("vcn") & ","
            End If
            totCash += dr("cash")
            totCr += dr("final")
        Next
        ' When no bill matched, the Sub returns early and the Finally block still closes the
        ' connection.
        If noString.Length = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If
        ' The comma after the last number is dropped, or the IN list below is not valid SQL.
        noString = noString.Substring(0, noString.Length - 1)
        ' The optical layout groups by sph, cyl, axis and addd instead of batch.
        If InStr(comptype, "OPTICAL") > 0 Then
            ' Rows with mfritem DELETE or CANCEL are excluded. Grouping gives one row per item,
            ' pack, mrp and lens values, with qty and free summed.
            query = "select d.code,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp" &
              ",d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing from dis d,items i " &
              "where d.vcn in (" & noString & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.sph,d.cyl,d.axis,d.addd,i.billname,i.name,i.packing order by i.billname"
        Else
            ' Here each item is grouped by batch, pack and mrp instead of the lens values.
            query = "select d.code,d.batch,sum(d.qty) as qty,sum(d.free)as fqty,sum(d.qty+d.free) as totqty,d.pack,d.mrp" &
              ",i.billname,i.name,i.packing from dis d,items i " &
              "where d.vcn in (" & noString & ") and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL' group by d.code,d.pack,d.mrp,d.batch,i.billname,i.name,i.packing order by i.billname"
        End If
        ' The item query reuses the open connection, which the Finally below closes.
        Dim dadis As OleDbDataAdapter = New OleDbDataAdapter(query, con)
        Dim dtDis As DataSet = New DataSet
        dadis.Fill(dtDis, "dis")
        countItem = dtDis.Tables("dis").Rows.Count
        Dim dr2DIs As DataRow
        countQty = 0
        For Each dr2DIs In dtDis.Tables("dis").Rows
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("name") = dr2DIs("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = dr2DIs("billname")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = dr2DIs("packing")
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = dr2DIs("mrp")
            ' Free quantity is shown after a plus sign. For qty 10 and fqty 2 the column shows
            ' "10+2", and countQty grows by 12.
            If dr2DIs("fqty") > 0 Then
                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr2DIs("qty") & "+" & dr2DIs("fqty")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr2DIs("qty")
            End If
            ' The pack gets Setting.DeciStock decimal places. With "2", the pattern is "0.00" and
            ' a pack of 5 prints as "5.00".
            repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dr2DIs("pack"), "0." & New String("0", Val(Setting.DeciStock)))
            If InStr(comptype, "OPTICAL") > 0 Then
                ' For optical items the batch column holds sph, cyl, axis and addd joined with
                ' slashes.
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr2DIs("sph") & "/" & dr2DIs("cyl") & "/" & dr2DIs("axis") & "/" & dr2DIs("addd")
            Else
                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr2DIs("batch")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
            countQty = countQty + dr2DIs("qty") + dr2DIs("fqty")
        Next
        ' lng is how many bill numbers fit in 70 characters. With lenOfNo 7, Int(70/7) gives 10.
        lng = Int(70 / lenOfNo)
        Finally
            con.Close()
        End Try
        ' Estimated lines are the number-string lines plus half the item rows, divided by 47 per
        ' page. CInt rounds, so the next check adds a page when rounding went down. With 3 number
        ' lines and 100 items: 53/47 = 1.13, CInt gives 1, and 47 < 53 raises it to 2.
        TotalPage = CInt((Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count / 2)) / RowPerPage)
        If (TotalPage * RowPerPage) < Int(Len(noStringPrint) / (lng * lenOfNo)) + 1 + (repDt.Rows.Count / 2) Then
            TotalPage += 1
        End If
        ' The paging counters are reset before any output starts, so each run starts on page 1.
        curRow = 1
        curPage = 1
        pos = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview is open. The preview is given this
                ' form and txtDateFrom to return focus to, and the document is assigned after
                ' Show.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            Else
                Call ReportExport()
            End If
        Else
            ' Reached when bills matched but the item query returned no rows.
            MsgBox("No record found")
        End If
    End Sub
End Class
