' Builds the job challan report for a date range and sends it to preview, printer or export.
' Report turns the form's filter fields into one OLE DB query, using InListParams to turn each
' comma list into "?" marks while collecting the values in order. It then flattens the rows into
' repDt, where the tp column marks each row as a group header ("order"), challan ("job"), detail
' line ("item") or subtotal ("total"). The table, page count and paging counters are left in form
' fields (repDt, TotalPage, curRow, curPage, col) instead of being returned, and the PrintPage
' handler chosen by repFormat is bound to the PrintDocument.
Imports System.Drawing.Printing
Imports Microsoft.AspNetCore.SignalR.Client
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    'Repory Field

#Region "Report"

    ''' <summary>
    ''' pp picks the output: "view" opens PrintPriviewForm, "print" prints at once, and any other
    ''' value calls ReportExport; none of them runs unless at least one row was built.
    ''' </summary>
    Sub Report(ByVal pp As String)
        Dim PrintDoc As New Printing.PrintDocument
        Dim sqry As String = String.Empty


        ' Rows per page used for the TotalPage count below.
        RowPerPage = 45

        ' The handler is bound before the data is loaded, so the same PrintDocument serves preview
        ' and direct printing; a repFormat other than these three binds no handler.
        If repFormat = "Summery" Then
            AddHandler PrintDoc.PrintPage, AddressOf report_Summery
        ElseIf repFormat = "Register" Then
            AddHandler PrintDoc.PrintPage, AddressOf report_Register
        ElseIf repFormat = "Column 2" Then
            AddHandler PrintDoc.PrintPage, AddressOf report_RegisterWithoutAmount
        End If

        ' With job "all" every challan of type 'J' is read; otherwise only rows whose account is
        ' 'N'. The date bounds are written into the SQL as dd-MM-yyyy text passed to cdate.
        If job = "all" Then
            sqry = "select M.*,l.lname,l.id,l.city from mdis m" & _
            ",ledgername l where m.chdate >=cdate('" & Format(repDateFrom, "dd-MM-yyyy") & "') AND m.chDate<=cdate('" & Format(repDateTo, "dd-MM-yyyy") & "') and l.id=m.codep and m.type='J'"
        Else
            sqry = "select M.*,l.lname,l.id,l.city from mdis m" & _
            ",ledgername l where m.chdate >=cdate('" & Format(repDateFrom, "dd-MM-yyyy") & "') AND m.chDate<=cdate('" & Format(repDateTo, "dd-MM-yyyy") & "') and l.id=m.codep and m.type='J' and m.account='N'"
        End If

        ' Values are appended here in the same order their "?" marks are appended to sqry, because
        ' OLE DB binds parameters by position, not by name.
        Dim inValues As New System.Collections.Generic.List(Of Object)

        ' Each list filter applies only when its text box reads "Selected" and its code list is
        ' non-empty; a Nothing list fails the first test and AndAlso skips the Length check.
        If Not myRepPartyCodeList Is Nothing And txtPartyReport.Text = "Selected" AndAlso myRepPartyCodeList.Length > 0 Then
            sqry = sqry & " AND l.id in (" & InListParams(myRepPartyCodeList, inValues) & ")"
        End If

        ' Selected city codes are matched against l.id, in the same form as the party filter.
        If Not myRepCityCodeList Is Nothing And txtCityReport.Text = "Selected" AndAlso myRepCityCodeList.Length > 0 Then
            sqry = sqry & " AND l.id in (" & InListParams(myRepCityCodeList, inValues) & ")"
        End If
        ' An empty repNoFromTO adds no challan filter; otherwise its comma list becomes one "?"
        ' per challan number.
        If repNoFromTO.ToString.Length > 0 Then
            sqry = sqry & " AND M.challan in (" & InListParams(repNoFromTO, inValues) & ")"
        End If

        ' Any repStatus other than "Cash" or "Credit" leaves status unfiltered.
        If repStatus = "Cash" Then
            sqry = sqry & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            sqry = sqry & " AND M.status ='CREDIT' "
        End If

        If Not myMrId Is Nothing And TxtSalesMan.Text = "Selected" AndAlso myMrId.Length > 0 Then
            sqry = sqry & " AND m.mr in (" & InListParams(myMrId, inValues) & ")"
        End If

        ' Each ordering keeps rows of one group next to each other, which the header and subtotal
        ' logic in the loop depends on; an unmatched repOrder adds no ORDER BY.
        If repOrder = "Date" Then
            sqry = sqry & " ORDER BY year(m.chdate),month(m.chdate),day(m.chdate),m.challan "
        ElseIf repOrder = "Party" Then
            sqry = sqry & " ORDER BY l.lname ,M.challan "
        ElseIf repOrder = "Station" Then
            sqry = sqry & " ORDER BY l.city , m.challan "
        ElseIf repOrder = "Status" Then
            sqry = sqry & " ORDER BY m.status , m.challan "
        End If

        ' The connection is opened before Try, and the Finally block closes it even when Fill or a
        ' detail query throws.
        Dim prCn As New OleDb.OleDbConnection
        prCn.ConnectionString = connectionString
        prCn.Open()
        Try

        repDa = New OleDb.OleDbDataAdapter(sqry, prCn)
        For Each inValue As Object In inValues
            repDa.SelectCommand.Parameters.AddWithValue("?", inValue)
        Next
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' All columns are added without a type, so they hold strings; the numbers are stored
        ' already formatted for printing.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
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
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")

        Dim myDRow As DataRow

        ' Running subtotals for the current group, reset to zero after each total row is written.
        Dim gtcash As Double
        Dim gtfinal As Double
        Dim gtgross As Double
        Dim gtdisc As Double
        Dim gttax As Double
        Dim gtother As Double
        Dim gtround As Double
        ' thisDate starts at the default Date and the other keys at empty strings, so the first
        ' source row normally opens a group header.
        Dim thisDate As Date
        Dim thisParty As String = String.Empty
        Dim thisStation As String = String.Empty
        Dim thisStatus As String = String.Empty
        For i As Integer = 0 To repDs.Tables("mdis").Rows.Count - 1
            myDRow = repDs.Tables("mdis").Rows(i)

            ' Group header rows are added only for the Register and Column 2 formats, and only
            ' when the group key changes from the previous row.
            If repFormat = "Register" Or repFormat = "Column 2" Then
                If repOrder = "Date" And thisDate <> CDate(repDs.Tables("mdis").Rows(i)("chdate").ToString) Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myDRow("chdate"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    thisDate = myDRow("chdate")
                ElseIf repOrder = "Party" And thisParty <> repDs.Tables("mdis").Rows(i)("codep").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = myDRow("lname")
                    repDt.Rows(repDt.Rows.Count - 1)("city") = myDRow("city") & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    thisParty = myDRow("codep")
                ElseIf repOrder = "Station" And thisStation <> repDs.Tables("mdis").Rows(i)("city").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("city") = myDRow("city") & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    thisStation = myDRow("city")
                ElseIf repOrder = "Status" And thisStatus <> repDs.Tables("mdis").Rows(i)("status").ToString Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("status") = myDRow("status")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "order"
                    thisStatus = myDRow("status")
                End If
            End If

            ' Every source row yields one "job" row. The mask is "0." plus Setting.Deci zeros,
            ' e.g. Deci 2 gives "0.00", so cash 100 and final 250 give total "350.00".
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("challan") = myDRow("challan")
            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(myDRow("chdate"), "dd-MM-yyyy")
            repDt.Rows(repDt.Rows.Count - 1)("lname") = myDRow("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = myDRow("city") & String.Empty
            repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(myDRow("cash"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("final") = Format(myDRow("final"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("total") = Format(myDRow("cash") + myDRow("final"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = myDRow("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = myDRow("account")
            ' Gross is the sum of amountt, amountp and amounte; "other" below is the sum of the
            ' three othamt columns.
            repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(myDRow("amountt") + myDRow("amountp") + myDRow("amounte"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(myDRow("discount"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(myDRow("taxamo"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("other") = Format(myDRow("othamt1") + myDRow("othamt2") + myDRow("othamt3"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(myDRow("round"), "0." & New String("0", Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "job"

            'Group Value
            gtcash += myDRow("cash")
            gtfinal += myDRow("final")
            gtgross = gtgross + myDRow("amountt") + myDRow("amountp") + myDRow("amounte")
            gtdisc += myDRow("discount")
            gttax += myDRow("taxamo")
            gtother = gtother + myDRow("othamt1") + myDRow("othamt2") + myDRow("othamt3")
            gtround += myDRow("round")
            'EndGroup Value

            If repItem = "Yes" Then
                ' Detail lines of account "C" challans are matched on d.challan, others on d.vcn.
                ' The voucher is written into the SQL and the challan is bound to the single "?".
                If myDRow("account") = "C" Then
                    sqry = "select d.code,d.voucher,d.batch,d.qty,d.rate,d.amount,d.rate_qty,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=" & myDRow("voucher") & " and d.challan=? and d.qty<>0 and i.code=d.code"
                Else
                    sqry = "select d.code,d.voucher,d.batch,d.qty,d.rate,d.amount,d.rate_qty,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=" & myDRow("voucher") & " and d.vcn=? and d.qty<>0 and i.code=d.code"
                End If
                ' One detail query per challan runs on the same open connection, so item reports
                ' cost one extra round trip per row.
                Dim disDa As New OleDb.OleDbDataAdapter(sqry, prCn)
                disDa.SelectCommand.Parameters.AddWithValue("@challan", myDRow("challan").ToString)
                Dim disDs As New DataSet
                disDa.Fill(disDs, "dis")
                Dim disDRow As DataRow
                For Each disDRow In disDs.Tables("dis").Rows
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = disDRow("billname")
                    repDt.Rows(repDt.Rows.Count - 1)("batch") = disDRow("batch")
                    ' Quantity uses Setting.DeciStock decimals while rate and amount use
                    ' Setting.Deci; the amount shown comes from rate_qty.
                    repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(disDRow("qty"), "0." & New String("0", Val(Setting.DeciStock)))
                    repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(disDRow("rate"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(disDRow("rate_qty"), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("sph") = disDRow("sph")
                    repDt.Rows(repDt.Rows.Count - 1)("cyl") = disDRow("cyl")
                    repDt.Rows(repDt.Rows.Count - 1)("axis") = disDRow("axis")
                    repDt.Rows(repDt.Rows.Count - 1)("addi") = disDRow("addd")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"

                Next
            End If

            ' The last row is tested first so that Rows(i + 1) below is never read past the end;
            ' that branch always closes the final group.
            If repTotal = "Yes" Then
                If i = repDs.Tables("mdis").Rows.Count - 1 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gtcash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(gtfinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((gtcash + gtfinal), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(gtgross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(gtdisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(gttax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(gtother, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(gtround, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    gtcash = 0
                    gtfinal = 0
                    gtgross = 0
                    gtdisc = 0
                    gttax = 0
                    gtother = 0
                    gtround = 0
                ElseIf (myDRow("chdate") & "" <> repDs.Tables("mdis").Rows(i + 1)("chdate").ToString And repOrder = "Date") Or _
                    (myDRow("codep") <> repDs.Tables("mdis").Rows(i + 1)("codep").ToString And repOrder = "Party") Or _
                    (myDRow("city") <> repDs.Tables("mdis").Rows(i + 1)("city").ToString And repOrder = "Station") Or _
                    (myDRow("status") <> repDs.Tables("mdis").Rows(i + 1)("status").ToString And repOrder = "Status") Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("billname") = repOrder & " Total : "
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(gtcash, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(gtfinal, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format((gtcash + gtfinal), "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("gross") = Format(gtgross, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("disc") = Format(gtdisc, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tax") = Format(gttax, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("other") = Format(gtother, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("roff") = Format(gtround, "0." & New String("0", Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
                    gtcash = 0
                    gtfinal = 0
                    gtgross = 0
                    gtdisc = 0
                    gttax = 0
                    gtother = 0
                    gtround = 0
                End If
            End If
        Next
        prCn.Close()

        ' Column 2 places two rows per printed line, so it counts half the rows. When TotalPage
        ' holds a whole number, the check adds a page for leftover rows: 100 rows at 45 give 2, 90
        ' < 100, so 3.
        If txtFormatReport.Text = "Column 2" Then
            TotalPage = repDt.Rows.Count / 2 / RowPerPage
            If TotalPage * RowPerPage < repDt.Rows.Count / 2 Then
                TotalPage += 1
            End If
        Else
            TotalPage = repDt.Rows.Count / RowPerPage
            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage += 1
            End If
        End If

        gtcash = 0
        gtfinal = 0

        ' Paging counters start at the first row, page and column before any page is drawn.
        curRow = 1
        curPage = 1
        col = 1

        ' An empty result shows a message and produces no preview, print or export.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The list form stays disabled while the preview is open; FromForm and
                ' FromFormFocus give the preview form this form and its grid.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                PrintDoc.Print()
            Else
                ReportExport()
            End If
        Else
            MsgBox("No record found")
        End If

        Finally
            prCn.Close()
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Splits a comma list and, for each non-empty trimmed part, adds one "?" and one value to
    ''' values, returning the marks joined by commas. For "'A12', 7, 2.5" it adds "A12", 7 as Long
    ''' and 2.5 as Double, and returns "?,?,?".
    ''' </summary>
    Private Function InListParams(ByVal list As String, ByVal values As System.Collections.Generic.List(Of Object)) As String
        Dim marks As New System.Collections.Generic.List(Of String)
        For Each part As String In list.Split(","c)
            Dim v As String = part.Trim()
            Dim n As Long
            Dim d As Double
            ' Quoted parts lose their quotes and stay strings even when the text inside is
            ' numeric.
            If v.Length >= 2 AndAlso v.StartsWith("'") AndAlso v.EndsWith("'") Then
                values.Add(v.Substring(1, v.Length - 2))
            ElseIf v.Length = 0 Then
                Continue For
            ElseIf Long.TryParse(v, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, n) Then
                values.Add(n)
            ElseIf Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                values.Add(d)
            Else
                ' Text that is neither quoted nor numeric is bound as the trimmed string.
                values.Add(v)
            End If
            marks.Add("?")
        Next
        Return String.Join(",", marks.ToArray())
    End Function

End Class
