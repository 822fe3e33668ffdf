' Prints a payment collection statement from a flat report table held in form-level fields.
' Report_Payment queries the mdis records and keeps only those with matching voucher debits in the
' date range. It flattens each one into a 'main' row, one 'sub' row per voucher and a 'line'
' separator in repDt, then sizes the page count and either previews or prints the report, with
' report_PaymentPrint attached as the page handler. report_CollectionPrint is a PrintPage handler
' that reads the same row layout: it resumes from curRow, advances curPage between calls and
' accumulates sub-row amounts in amt for the closing total. These shared counters must be reset
' before each print run starts, which Report_Payment does.
Imports MaterialSkin
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page per call: the header block, then repDt rows starting at the 1-based curRow
    ''' until rowPerPage rows are drawn, then either a continuation note or the grand total. Because
    ''' curRow, curPage and amt persist between calls, they must be 1, 1 and 0 before the first
    ''' page, and each page depends on the previous call having run.
    ''' </summary>
    Public Sub report_CollectionPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim desti As String = String.Empty
        Dim Y As Double, sb As SolidBrush, pn As Pen, sp, ep As Point, sl As SizeF
        Dim oldFont, newFont As Font
        Dim pageString As String

        pageString = String.Empty
        ' The page counter appears only on multi-page output; its x of 50 + (750 - width)
        ' right-aligns the text to end at 800, the right margin every rule line uses.
        If totalPage > 1 Then
            pageString = "Page : " + CStr(curPage) + " of " + CStr(totalPage)

            newFont = New Font("Courier New", 10, FontStyle.Regular)
            sl = New SizeF(e.Graphics.MeasureString(pageString, newFont))
            sb = New SolidBrush(Color.Black)
            sp = New Point(50 + ((750 - sl.Width)), 10)
            e.Graphics.DrawString(pageString, newFont, sb, sp)
        End If
        Y = 30

        newFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sl = New SizeF(e.Graphics.MeasureString(compname, newFont))
        sb = New SolidBrush(Color.Blue)
        ' Centres within the 50 to 800 band: a name 300 wide starts at 50 + (750 - 300) / 2 = 275
        ' and ends at 575, centred on 425.
        sp = New Point(50 + ((750 - sl.Width) / 2), Y)
        e.Graphics.DrawString(compname, newFont, sb, sp)

        newFont = New Font("Arial", 10, FontStyle.Regular)
        Y += 40
        sl = New SizeF(e.Graphics.MeasureString(companyadd, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(50 + ((750 - sl.Width) / 2), Y)
        e.Graphics.DrawString(companyadd, newFont, sb, sp)

        Y += 20
        sl = New SizeF(e.Graphics.MeasureString(companyAdd1, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(50 + ((750 - sl.Width) / 2), Y)
        e.Graphics.DrawString(companyAdd1, newFont, sb, sp)

        Y += 20
        sl = New SizeF(e.Graphics.MeasureString(compphon, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(50 + ((750 - sl.Width) / 2), Y)
        e.Graphics.DrawString(compphon, newFont, sb, sp)

        Y += 30
        ' repDateFrom and repDateTo are the same bounds Report_Payment passes to the voucher
        ' query, so the title matches the rows selected.
        desti = "COLLECTION STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") + " To " & Format(repDateTo, "dd-MM-yyyy")
        newFont = New Font("Courier New", 14, FontStyle.Bold)
        sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(50 + ((750 - sl.Width) / 2), Y)
        e.Graphics.DrawString(desti, newFont, sb, sp)

        pn = New Pen(Color.Black, 1)
        Y += 25
        sp = New Point(50, Y)
        ep = New Point(800, Y)
        e.Graphics.DrawLine(pn, sp, ep)

        Y += 5
        newFont = New Font("Arial", 10, FontStyle.Regular)
        desti = "S.NO."
        sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(50, Y)
        e.Graphics.DrawString(desti, newFont, sb, sp)

        desti = "ENTRY NO."
        sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(120, Y)
        e.Graphics.DrawString(desti, newFont, sb, sp)

        desti = "DATE"
        sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
        sb = New SolidBrush(Color.Black)
        sp = New Point(250, Y)
        e.Graphics.DrawString(desti, newFont, sb, sp)

        Y += 20
        sp = New Point(50, Y)
        ep = New Point(800, Y)
        e.Graphics.DrawLine(pn, sp, ep)

        ' Stepping back 10 means the first row, after its own +18, lands 8 units below the header
        ' rule.
        Y -= 10
        oldFont = New Font("Arial", 12, FontStyle.Bold)

        Dim icnt As Integer = 0

        ' curRow is 1-based, hence the r - 1 index; if the rows run out before the page fills,
        ' curRow is left unchanged.
        For r As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(r - 1)
            ' 'main' rows carry the entry heading: the serial right-aligned to end at x 80, the
            ' entry number, a two-digit-year date and the name with contact numbers.
            If repDr("tp") = "main" Then
                newFont = New Font("Arial", 11, FontStyle.Bold)
                icnt += 1
                Y += 18
                desti = repDr("sno")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(50 + ((30 - sl.Width)), Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()

                desti = repDr("challan")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(120, Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()

                ' Columns in repDt hold strings, so the date is converted back to a DateTime
                ' before formatting.
                desti = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(250, Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()


                desti = repDr("lname") & "  (" & repDr("mobile") & ")"
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(400, Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()
                newFont.Dispose()

            ElseIf repDr("tp") = "sub" Then
                ' 'sub' rows are the individual voucher debits under an entry; their serial ends
                ' at x 100, indenting them relative to the main serial.
                newFont = New Font("Arial", 10, FontStyle.Italic)
                icnt += 1
                Y += 18

                desti = repDr("sno")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(50 + ((50 - sl.Width)), Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()

                desti = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yyyy")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(150, Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()

                ' Amounts use Setting.Deci decimal places: with Deci = 2 the format is "0.00", so
                ' 1234.5 prints as 1234.50; Val turns the stored text back into a number.
                desti = Format(Val(repDr("amountp")), "0." & New String("0"c, Setting.Deci))
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(300 + ((100 - sl.Width)), Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()

                desti = repDr("lname")
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                ' The voucher remark is right-aligned to end at the 800 margin.
                sp = New Point(700 + ((100 - sl.Width)), Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
                sb.Dispose()
                newFont.Dispose()
                ' Only sub rows add to amt, so the printed total is the sum of the voucher debits
                ' across all pages; it is cleared only after the last page.
                amt += Val(repDr("amountp"))

            ElseIf repDr("tp") = "line" Then
                ' Separator rows count toward rowPerPage just as text rows do, matching how
                ' Report_Payment counts every repDt row when it computes totalPage.
                icnt += 1
                Y += 15
                sp = New Point(50, Y)
                ep = New Point(800, Y)
                e.Graphics.DrawLine(pn, sp, ep)
                Y += 3
            End If
            ' Once the page holds rowPerPage rows, the next page resumes at the following row:
            ' with rowPerPage 45 and curRow 1, the 45th counted row is r = 45, so curRow becomes
            ' 46.
            If icnt >= rowPerPage Then
                curRow = r + 1
                Exit For
            End If
        Next

        Y += 25
        sp = New Point(50, Y)
        ep = New Point(800, Y)
        e.Graphics.DrawLine(pn, sp, ep)

        ' Whether another page follows depends only on curPage against the precomputed totalPage,
        ' not on whether rows remain.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            Y += 10
            newFont = New Font("Arial", 10, FontStyle.Regular)
            desti = "Continue on Page " & curPage
            sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
            sb = New SolidBrush(Color.Black)
            sp = New Point(50 + ((750 - sl.Width)), Y)
            e.Graphics.DrawString(desti, newFont, sb, sp)
        Else
            Y += 5
            newFont = New Font("Arial", 10, FontStyle.Bold)
            desti = "Totals : "
            sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
            sb = New SolidBrush(Color.Black)
            sp = New Point(250, Y)
            e.Graphics.DrawString(desti, newFont, sb, sp)

            ' The total sits in the same right-aligned column as the sub-row amounts, ending at x
            ' 400.
            desti = Format(amt, "0." & New String("0"c, Setting.Deci))
            sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
            sb = New SolidBrush(Color.Black)
            sp = New Point(300 + ((100 - sl.Width)), Y)
            e.Graphics.DrawString(desti, newFont, sb, sp)

            ' Clearing the accumulators here means a later run starts from zero even if its caller
            ' does not reset them.
            amt = 0 : sqt = 0 : adv = 0 : due = 0
            Y += 19
            sp = New Point(50, Y)
            ep = New Point(800, Y)
            e.Graphics.DrawLine(pn, sp, ep)
            Y += 1
            newFont = New Font("Arial", 7, FontStyle.Regular)
            desti = "**** End of document ****"
            sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
            sb = New SolidBrush(Color.Black)
            sp = New Point(50 + ((750 - sl.Width)), Y)
            e.Graphics.DrawString(desti, newFont, sb, sp)

            ' 'D' stamps only the date and 'T' the date and time; the stamp shares the Y of the
            ' end marker but sits at the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    desti = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    desti = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sl = New SizeF(e.Graphics.MeasureString(desti, newFont))
                sb = New SolidBrush(Color.Black)
                sp = New Point(50, Y)
                e.Graphics.DrawString(desti, newFont, sb, sp)
            End If
            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds repDt from the database, then hands a PrintDocument to the preview form when pp is
    ''' "view" or to the printer when it is "print"; any other value builds the table but outputs
    ''' nothing.
    ''' </summary>
    Public Sub Report_Payment(ByVal pp As String)
        Dim rpt As New PrintDocument, qry As String = String.Empty

        AddHandler rpt.PrintPage, AddressOf report_PaymentPrint
        ' Counts main, sub and line rows alike.
        rowPerPage = 45

        ' Columns added without a type hold strings, which is why the printing code converts dates
        ' with Convert.ToDateTime and amounts with Val.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("chdate")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("amountp")
        repDt.Columns.Add("othamt1")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("barcode")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("deldate")
        repDt.Columns.Add("recdate")

        ' The left join keeps records whose code matches no customer, leaving cname null; that
        ' case is handled when the rows are built.
        qry = "select m.*,c.cname,c.mobile as mb,c.phone as phn from mdis as m left join customer as c on c.cid=val(m.ccode) where m.type='M' and M.Canc<>'CANCEL' "
        ' The optional filters are spliced into the SQL as literal lists, so myMrCodeList and
        ' myOperatorList must already be comma-separated values in SQL syntax.
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            qry &= " and m.mr in (" & myMrCodeList & ") "
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            qry &= " and m.ceby IN (" + myOperatorList + ")"
        End If
        qry &= " order by challan"

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = qry
        Dim da As New OleDbDataAdapter(cmd)

        Dim ds As New DataSet
        ' The one open connection is reused for every per-record voucher query below and closed
        ' after the loop.
        da.Fill(ds, "mdis")
        Dim i As Double = 0, j As Double = 0
        For Each dr As DataRow In ds.Tables("mdis").Rows
            ' Both date bounds are inclusive. OleDb binds the positional ? placeholders in the
            ' order the parameters are added, not by their names, so the order voucher, from, to
            ' must match the query.
            qry = "select v.* from vouchers as v where v.voucher=? and v.pcode='172' and v.cd='Dr' and v.e_date>=? and v.e_date<=? "
            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = qry
            cmd.Parameters.AddWithValue("@vc", dr("voucher"))
            cmd.Parameters.AddWithValue("@df", CDate(repDateFrom))
            cmd.Parameters.AddWithValue("@dt", CDate(repDateTo))
            Dim daV As New OleDbDataAdapter(cmd)
            Dim dtV As New DataTable
            daV.Fill(dtV)

            ' Records with no debit in the range add no rows at all, so the statement lists only
            ' entries with collections in the period.
            If dtV.Rows.Count > 0 Then
                i += 1
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    ' i numbers entries 1, 2, 3 across the whole report, while j below restarts at
                    ' 1 under each entry.
                    .Item("sno") = i
                    .Item("challan") = dr("challan")
                    .Item("chdate") = dr("chdate")
                    ' With a customer match, the name and numbers come from the customer table;
                    ' otherwise they come from the record's gene1 and gene2 fields.
                    If Not IsDBNull(dr("cname")) Then
                        .Item("lname") = dr("cname")
                        .Item("mobile") = dr("mb") & "   " & dr("phn")
                        ' Joining with three spaces and then trimming means that when only one
                        ' number is present, it stands alone; when both are present, they become
                        ' "mobile,phone".
                        .Item("mobile") = Replace(Trim(.Item("mobile")), "   ", ",")
                    Else
                        .Item("lname") = dr("gene1")
                        .Item("mobile") = dr("gene2")
                    End If
                    .Item("amountp") = dr("amountp")
                    .Item("othamt1") = dr("othamt1")
                    .Item("cash") = dr("cash")
                    .Item("final") = dr("final")
                    .Item("tp") = "main"
                End With

                j = 0.0
                For Each dr1 As DataRow In dtV.Rows
                    j += 1
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = j
                        .Item("amountp") = dr1("debit")
                        .Item("chdate") = dr1("e_date")
                        .Item("lname") = dr1("remark1")
                        .Item("tp") = "sub"
                    End With
                Next
                ' Each entry block ends with a 'line' row that the printing code draws as a rule.
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            End If
        Next
        con.Close()

        ' Rounds rows / rowPerPage up. If totalPage is integral, 100 rows gives 2.22, stored as 2,
        ' and since 2 * 45 = 90 < 100 it becomes 3; 113 rows gives 2.51, stored as 3, and 135 is
        ' not below 113, so it stays 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * (rowPerPage) < repDt.Rows.Count) Then
            totalPage = totalPage + 1
        End If
        ' Resets the printer's shared state so the run starts at row 1 and page 1 with a zero
        ' total.
        amt = 0 : sqt = 0 : adv = 0 : due = 0
        curRow = 1 : curPage = 1

        If repDt.Rows.Count > 0 Then
            Select Case pp
                Case "view"
                    ' The form stays disabled while the preview is open; the preview control
                    ' renders pages through the document's PrintPage handler.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = rpt
                Case "print"
                    rpt.Print()
            End Select
        Else
            ' With no rows, nothing is printed; the form is re-enabled and focus returns to the
            ' start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
