' Prints the payment statement one page at a time and builds and sends the booking report.
' report_PaymentPrint is a PrintPage handler that walks the class-level table repDt, where rows
' tagged "main", "sub" or "line" each take one of rowPerPage slots. Between calls it carries its
' position in the shared fields curRow, curPage, totalPage and amt. Report_Booking queries
' uncancelled vouchers in the date range into a new repDt and sets rowPerPage and totalPage. It
' resets curRow, curPage and the totals before handing a new PrintDocument to the preview form or
' the printer. That reset must come before the first PrintPage call, because the handler only
' reads and advances the state.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelsaVel.setupmodule

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler for the payment statement, drawn on a fixed 750-wide band from x = 50 to x
    ''' = 800. Each call draws the header, up to rowPerPage slots from curRow on, and then either a
    ''' continuation note or the final total.
    ''' </summary>
    Public Sub report_PaymentPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim rectSize As Rectangle
        Dim pageNo As String = String.Empty
        Dim stringToPrint As String
        Dim stringFont As Font
        Dim stringSize As SizeF
        Dim stringFormat As SolidBrush
        Dim stringPosition As Point
        Dim stringPen As Pen
        Dim startPoint As Point
        Dim endPoint As Point
        Dim curY As Double
        Dim columnName As String

        stringToPrint = String.Empty
        If totalPage > 1 Then
            stringToPrint = "Page : " & curPage & " of " & totalPage
            stringFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
            stringFormat = New SolidBrush(Color.Black)
            ' Right-aligned so the page number ends at x = 800, the right edge of the band.
            stringPosition = New Point(50 + (750 - stringSize.Width), 10)
            e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
        End If

        curY = 30
        stringFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(compname, stringFont)
        stringFormat = New SolidBrush(Color.Blue)
        ' Centred in the band. A 400-wide name gives 50 + 350 / 2 = 225, and the Double result is
        ' converted to the Integer that Point takes.
        stringPosition = New Point(50 + (750 - stringSize.Width) / 2, curY)
        e.Graphics.DrawString(compname, stringFont, stringFormat, stringPosition)

        stringFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        curY = curY + 40

        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(companyadd, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(50 + (750 - stringSize.Width) / 2, curY)
        e.Graphics.DrawString(companyadd, stringFont, stringFormat, stringPosition)

        curY = curY + 20
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(companyAdd1, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(50 + (750 - stringSize.Width) / 2, curY)
        e.Graphics.DrawString(companyAdd1, stringFont, stringFormat, stringPosition)

        curY = curY + 20
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(compphon, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(50 + (750 - stringSize.Width) / 2, curY)
        e.Graphics.DrawString(compphon, stringFont, stringFormat, stringPosition)


        curY = curY + 30
        stringToPrint = "PAYMENT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        stringFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(50 + (750 - stringSize.Width) / 2, curY)
        e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

        ' One pen serves every rule on the page, each running the full band from 50 to 800.
        stringPen = New Pen(Color.Black, 1)
        curY = curY + 25
        startPoint = New Point(50, curY)
        endPoint = New Point(800, curY)
        e.Graphics.DrawLine(stringPen, startPoint, endPoint)


        curY = curY + 5
        stringFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

        stringToPrint = "S.NO."
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(50, curY)
        e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

        stringToPrint = "ENTRY NO."
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(120, curY)
        e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

        stringToPrint = "DATE"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
        stringFormat = New SolidBrush(Color.Black)
        stringPosition = New Point(250, curY)
        e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

        curY = curY + 20
        startPoint = New Point(50, curY)
        endPoint = New Point(800, curY)
        e.Graphics.DrawLine(stringPen, startPoint, endPoint)

        ' The header ends with curY at 190. Stepping back 10 to 180 puts the first 18-unit row at
        ' 198, just under the rule. Forty-five rows end at 990 and the closing rule at 1015.
        curY = curY - 10
        Dim bftotfont As Font

        bftotfont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)

        Dim crow As Integer = 0
        ' curRow is the 1-based row to resume from and keeps its value between PrintPage calls, so
        ' the table index is i - 1.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' "main" and "sub" rows each add 18 to curY, and "line" adds 15 + 3 = 18, so every
            ' slot is the same height. Rows with any other tag are passed over without using a
            ' slot.
            If repDr("tp") = "main" Then

                stringFont = New System.Drawing.Font("Arial", 11, FontStyle.Bold)
                crow += 1
                curY = curY + 18
                stringToPrint = repDr("sno")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                ' Main serial numbers are right-aligned to end at x = 80.
                stringPosition = New Point(50 + (30 - stringSize.Width), curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()

                stringToPrint = repDr("challan")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(120, curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()

                ' The table's columns are untyped, so chdate comes back as text and is parsed
                ' again with the current culture before being reformatted to a two-digit year.
                stringToPrint = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(250, curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()

                stringToPrint = repDr("lname") & "  (" & repDr("mobile") & ")"
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(400, curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()
                stringFont.Dispose()


            ElseIf repDr("tp") = "sub" Then

                stringFont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
                crow += 1
                curY = curY + 18
                stringToPrint = repDr("sno")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                ' Sub rows are indented: the serial ends at x = 100 instead of 80 and is drawn in
                ' a smaller italic font.
                stringPosition = New Point(50 + (50 - stringSize.Width), curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()

                stringToPrint = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yyyy")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(150, curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()

                ' The number of decimals comes from Setting.Deci. With 2 the pattern is "0.00", so
                ' 12.5 prints as 12.50. The amount ends at x = 400, under the total drawn on the
                ' last page.
                stringToPrint = Format(Val(repDr("amountp")), "0." & New String("0", Setting.Deci))
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(300 + (100 - stringSize.Width), curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()


                stringToPrint = repDr("lname")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                ' The name is right-aligned to end at the band's right edge, x = 800.
                stringPosition = New Point(700 + (100 - stringSize.Width), curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
                stringFormat.Dispose()
                stringFont.Dispose()

                ' Only sub rows add to the total. amt carries across pages, so the figure printed
                ' at the end is the grand total. Val gives 0 for text with no leading digits.
                amt = amt + Val(repDr("amountp"))


            ElseIf repDr("tp") = "line" Then
                ' A separator line uses a slot like a text row, so it counts toward rowPerPage.
                crow += 1
                curY = curY + 15
                startPoint = New Point(50, curY)
                endPoint = New Point(800, curY)
                e.Graphics.DrawLine(stringPen, startPoint, endPoint)
                curY = curY + 3
            End If

            ' curRow moves on only when a page fills. For example, 45 slots used from row 1 leave
            ' curRow at 46. On the last page the loop runs to the end of the table instead.
            If crow >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        curY = curY + 25
        startPoint = New Point(50, curY)
        endPoint = New Point(800, curY)
        e.Graphics.DrawLine(stringPen, startPoint, endPoint)

        ' More pages depend on the page counter, not on the rows left, so totalPage has to match
        ' the rowPerPage fill above.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            curY = curY + 10
            stringFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            stringToPrint = "Continue on Page " & curPage
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
            stringFormat = New SolidBrush(Color.Black)
            stringPosition = New Point(50 + (750 - stringSize.Width), curY)
            e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
            ' Returning here skips the HasMorePages = False at the end of the method, which would
            ' otherwise cancel the request for the next page.
            Return
        Else


            curY = curY + 5
            stringFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            stringToPrint = "Totals : "
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
            stringFormat = New SolidBrush(Color.Black)
            stringPosition = New Point(250, curY)
            e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

            ' Uses the same decimal pattern as the sub-row amounts and ends at x = 400, so the
            ' total lines up under them.
            stringToPrint = Format(amt, "0." & New String("0", Setting.Deci))
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
            stringFormat = New SolidBrush(Color.Black)
            stringPosition = New Point(300 + (100 - stringSize.Width), curY)
            e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

            ' Clearing the totals after the last page means a second run of the same document,
            ' such as printing from the preview, starts again from zero.
            amt = 0
            sqt = 0
            adv = 0
            due = 0

            curY = curY + 19
            startPoint = New Point(50, curY)
            endPoint = New Point(800, curY)
            e.Graphics.DrawLine(stringPen, startPoint, endPoint)


            curY = curY + 1
            stringFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            stringToPrint = "**** End of document ****"
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
            stringFormat = New SolidBrush(Color.Black)
            stringPosition = New Point(50 + (750 - stringSize.Width), curY)
            e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)

            ' "N" prints no date, "D" prints the date only and "T" prints the date and time, all
            ' in the bottom-left corner.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    stringToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    stringToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(stringToPrint, stringFont)
                stringFormat = New SolidBrush(Color.Black)
                stringPosition = New Point(50, curY)
                e.Graphics.DrawString(stringToPrint, stringFont, stringFormat, stringPosition)
            End If


        End If


        e.HasMorePages = False


    End Sub
    ''' <summary>
    ''' Builds the booking report for the selected date range and, for pp = "view" or "print",
    ''' previews or prints it through report_BookingPrint. Any other pp value fills the table and
    ''' resets state but shows nothing.
    ''' </summary>
    Public Sub Report_Booking(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim query As String = String.Empty
        ' A new document is made on each call, so the handler is attached to it only once.
        AddHandler pd.PrintPage, AddressOf report_BookingPrint
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("chdate")
        repDt.Columns.Add("amountp")
        repDt.Columns.Add("othamt1")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("tp")


        ' The customer join converts the voucher's text code with Val to compare it with the
        ' numeric cid. As a left join, it keeps vouchers that have no matching customer. Cancelled
        ' vouchers and types other than 'M' are left out.
        query = "select m.*,c.cname from mdis as m left join customer as c on c.cid=val(m.ccode) where m.type='M' and m.chdate>=? AND m.chDate<=? AND M.Canc<>'CANCEL' "
        If Not (myMrCodeList Is Nothing) AndAlso myMrCodeList.Length > 0 Then
            ' Both lists are inserted as written, so they must already be comma-separated SQL
            ' values, quoted where the column is text.
            query = query & " and m.mr in (" & myMrCodeList & ") "
        End If

        If Not (myOperatorList Is Nothing) AndAlso myOperatorList.Length > 0 Then
            query = query & " and m.ceby IN (" & myOperatorList & ")"
        End If


        query = query & " order by challan"


        Dim cn As OleDbConnection
        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = query
        ' OLE DB binds parameters by position, so these two must stay in the same order as the ?
        ' marks: the start date first, then the end date.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "mdis")
        ' The rows are already held in the DataSet, so the connection can close before the loop
        ' below.
        cn.Close()
        Dim i As Double
        i = 0
        ' Serial numbers run from 1 in challan order, since the query sorts by challan and the
        ' loop keeps that order.
        For Each dtr As DataRow In ds.Tables("mdis").Rows


            i = i + 1
            repDt.Rows.Add()
            Dim rw As DataRow
            rw = repDt.Rows(repDt.Rows.Count - 1)
            rw("sno") = i
            rw("challan") = dtr("challan")
            rw("chdate") = dtr("chdate")
            rw("amountp") = dtr("amountp")
            rw("othamt1") = dtr("othamt1")
            rw("cash") = dtr("cash")
            rw("final") = dtr("final")

        Next

        ' With totalPage held as a whole number, 46 rows divide to about 1.02 and round to 1. The
        ' check below then sees 45 < 46 and raises it to 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage += 1
        End If
        ' These shared fields are the page state the PrintPage handler reads and advances, so they
        ' are reset before each preview or print run.
        amt = 0
        sqt = 0
        adv = 0
        due = 0


        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form is given
                ' this form and the date box, and the document is attached after Show.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' Sends the pages to the document's default printer without a printer selection
                ' dialog.
                pd.Print()
            End If
        Else
            ' On an empty result nothing is printed, and the form is re-enabled with focus on the
            ' start date so a new range can be entered.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
End Class
