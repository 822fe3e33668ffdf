' Draws one page of a loan EMI due summary onto the print surface each time a PrintDocument raises
' PrintPage for it. Each page gets a page counter, the company heading block, the report date, a
' two-line column heading and then rows of dt from curRow onward, laid out by the text in each
' row's "row" column. It stops once rowPerPage rows have been counted and asks for another page
' while curPage is below totalPage. The handler shares curPage, curRow, totalPage, rowPerPage and
' dt with the rest of the form, so totalPage must be set before printing starts. On the last page
' it resets the counters so the same document can be printed again.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Imports MaterialSkin
Imports Newtonsoft.Json

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works as a page-by-page state machine: nothing is passed between calls except the form
    ''' fields curPage and curRow, which carry the position over to the next PrintPage call.
    ''' </summary>
    Sub Print_FullPage_DueEmiSummary(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strval1 As String = String.Empty
        Dim sngTopMargin As Double
        Dim sngLeftMargin As Double
        Dim pn1 As Pen, fontheight As Single
        Dim brush As SolidBrush, Point As Point
        Dim font As Font, size As SizeF
        Dim PointA As Point, PointB As Point
        Dim str As String = String.Empty
        ' The page label is drawn only when a page count has been worked out; with totalPage at 0
        ' no label is drawn.
        If totalPage > 0 Then
            str = "Page : " & curPage & " of " & totalPage
            font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
            size = New SizeF(e.Graphics.MeasureString(str, font))
            brush = New SolidBrush(Color.Black)
            ' Right-aligns the label so its right edge falls at x = 800: a label 100 wide starts
            ' at 50 + (750 - 100) = 700.
            Point = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(str, font, brush, Point)
        End If
        ' Vertical position in page units, moved down by a fixed step after each heading line.
        sngTopMargin = 30
        font = New System.Drawing.Font("Times New Roman", 20, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(compname, font))
        brush = New SolidBrush(Color.Blue)
        ' Centres the text on x = 450: a name 300 wide starts at 50 + (800 - 300) / 2 = 200 and
        ' ends at 500.
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(compname, font, brush, Point)

        ' This 14 pt font is reused for the two address lines, the phone and the email, each
        ' placed 20 units below the line above it.
        font = New System.Drawing.Font("Courier New", 14, FontStyle.Regular)
        sngTopMargin += 30
        size = New SizeF(e.Graphics.MeasureString(companyadd, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(companyadd, font, brush, Point)

        sngTopMargin += 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(companyAdd1, font, brush, Point)

        sngTopMargin += 20
        str = Trim(compphon)
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)

        sngTopMargin += 20
        str = Trim(compemail)
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)

        '=============================================
        sngTopMargin += 25
        ' The report date comes from a field shared with the form and is shown as day, short month
        ' name and year.
        str = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        font = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (800 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        ' One pen draws every rule on the page and is disposed only when the handler leaves.
        pn1 = New Pen(Color.Black, 1)
        sngTopMargin += 20
        PointA = New Point(50, sngTopMargin)
        PointB = New Point(800, sngTopMargin)
        e.Graphics.DrawLine(pn1, PointA, PointB)
        '=============================================
        sngTopMargin += 10
        ' Column headings: Date is centred in an 80-wide slot from x = 50, File No. is
        ' left-aligned at 140, and each other heading is right-aligned to the end of its slot
        ' (300, 350, 400, 500, 600, 700 and 790). The second line of each heading sits 15 lower.
        font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        str = "Date"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + (80 - size.Width) / 2, sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "File No."
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(140, sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Emi"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        ' Right alignment works as slot start + (slot width - text width). A 25-wide "Emi" gives
        ' 200 + 75 = 275, so it ends at 300.
        Point = New Point(200 + (100 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Amount"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(200 + (100 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Total"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(300 + (50 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Emi"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(300 + (50 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Due"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(350 + (50 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Emi"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(350 + (50 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Due"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(400 + (100 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Amount"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(400 + (100 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)
        '====
        str = "Over Due"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(500 + (100 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Emi"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(500 + (100 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Over Due"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(600 + (100 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Amount"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(600 + (100 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        str = "Received"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(740 + (50 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        str = "Emi"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush = New SolidBrush(Color.Black)
        Point = New Point(740 + (50 - size.Width), sngTopMargin + 15)
        e.Graphics.DrawString(str, font, brush, Point)

        ' The rule goes 45 below the heading top. The margin then moves back 10, so the first
        ' row's +18 step puts its text 8 below the rule.
        sngTopMargin += 45
        PointA = New Point(50, sngTopMargin)
        PointB = New Point(800, sngTopMargin)
        e.Graphics.DrawLine(pn1, PointA, PointB)
        sngTopMargin -= 10
        Dim fnt As Font = New Font("Arial", 12, FontStyle.Bold)

        ' Counts the rows placed on this page. Every branch below adds one, and the count is
        ' checked against rowPerPage to end the page.
        Dim intrec As Integer = 0
        ' Starts at curRow, which is 0 on the first page and the first row not yet drawn on later
        ' pages.
        For rowIndex As Integer = curRow To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(rowIndex)
            ' The "row" column picks the layout. Rows with any value not tested here draw nothing,
            ' add no height and do not count toward rowPerPage, though curRow still moves past
            ' them.
            If dr("row") = "index" Then
                font = New System.Drawing.Font("Arial", 11, FontStyle.Italic)
                intrec += 1
                sngTopMargin += 18
                str = dr("lname") & ""
                size = New SizeF(e.Graphics.MeasureString(str, font))
                ' The brush made for the heading is recoloured for each row instead of being
                ' replaced, so one brush serves the whole body.
                brush.Color = Color.Blue
                Point = New Point(60, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "main" Then
                font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                intrec += 1
                sngTopMargin += 18
                ' Shading follows the row's index in dt, not its place on the page. The band is 36
                ' high, so it covers this row and the next 18-unit row below it. For example, row
                ' 8 is shaded and row 9 is not.
                If rowIndex Mod 4 = 0 Then

                    Dim rect1 As New RectangleF(50, sngTopMargin - 3, 750, 36)
                    ' RGB builds an OLE colour value that FromOle turns into a light fill colour.
                    ' The brush is disposed as soon as the rectangle is filled.
                    Dim backColorBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(backColorBrush, rect1)
                    backColorBrush.Dispose()
                End If
                str = dr("sno")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                ' The serial number is right-aligned to end at x = 70, to the left of the name,
                ' which starts at 80.
                Point = New Point(30 + (40 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = dr("lname") & " (" & dr("city") & ") Phone: " & dr("phone")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(80, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "add" Then
                font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                intrec += 1
                sngTopMargin += 18
                ' For company types containing the text "FINANCE COMPANY", the phone column is
                ' printed ahead of the name and the address.
                If InStr(comptype, "FINANCE COMPANY") > 0 Then
                    str = dr("phone") & " " & dr("lname") & " " & dr("add") & ""
                Else
                    str = dr("lname") & " " & dr("add") & ""
                End If
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(50, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "rec" Then
                font = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
                intrec += 1
                sngTopMargin += 18
                str = dr("city") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(50, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                ' ddate must convert to a date. A value Convert.ToDateTime cannot handle throws
                ' here and stops the page from being drawn.
                str = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(150 + (80 - size.Width) / 2, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                ' Mid keeps at most the first 15 characters so the text does not run into the
                ' amount column. Shorter values print whole.
                str = Mid(dr("vcn"), 1, 15)
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(250, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                ' The format has Setting.Deci zeros after the point: with Deci = 2 the format is
                ' "0.00", and a balance of 1234.5 prints as 1234.50. Val reads the leading number
                ' from the value.
                str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(450 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                ' Right-aligned to end at x = 790, under the Received Emi heading.
                str = dr("duedays")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(740 + (50 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "sub" Then
                ' Detail rows line up under the headings: date in the Date slot, a reference (at
                ' most 25 characters) at 150, then the amounts and counts right-aligned to the
                ' same slot ends as their headings.
                font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
                intrec += 1
                sngTopMargin += 18
                str = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(50 + (80 - size.Width) / 2, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                str = Mid(dr("vcn"), 1, 25)
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(150, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                str = Format(Val(dr("emiAmount")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(200 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                ' The total, due and received EMI counts and the overdue values are printed as
                ' stored, without the Setting.Deci formatting used for amounts.
                str = dr("totalemi")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(300 + (50 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                str = dr("dueemi")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(350 + (50 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(400 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                '===
                str = dr("overDueEmi") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(500 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = dr("overDueEmiAmount") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(600 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = dr("recemi") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(740 + (50 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "subi" Then
                font = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                intrec += 1
                sngTopMargin += 18
                ' These rows are shaded on even indices in dt with an 18-high band, one row deep.
                ' Neighbouring rows of this kind therefore alternate.
                If rowIndex Mod 2 = 0 Then
                    Dim rect1 As New RectangleF(50, sngTopMargin - 3, 750, 18)
                    Dim backColorBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(backColorBrush, rect1)
                    backColorBrush.Dispose()
                End If

                str = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(50 + (80 - size.Width) / 2, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = Mid(dr("vcn"), 1, 25)
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(150, sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                ' This value ends at x = 520 and the due date at 740, so these smaller italic rows
                ' do not follow the heading slots.
                str = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(420 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = dr("duedate")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(660 + (80 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)

                str = dr("duedays")
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                Point = New Point(740 + (50 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
            ElseIf dr("row") = "line" Then
                ' Draws a partial rule from x = 350 to 800, across the numeric columns only. It
                ' takes one row's height and counts toward the page quota.
                intrec += 1
                sngTopMargin += 18
                PointA = New Point(350, sngTopMargin)
                PointB = New Point(800, sngTopMargin)
                e.Graphics.DrawLine(pn1, PointA, PointB)
            ElseIf dr("row") = "total" Then
                font = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                intrec += 1
                ' The two steps around the total always add up to 18, the height of other rows. A
                ' total that opens a page gets most of its gap above it, and any other total gets
                ' most of its gap below it.
                If intrec = 1 Then
                    sngTopMargin += 15
                Else
                    sngTopMargin += 3
                End If

                str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(str, font))
                brush.Color = Color.Black
                ' The total balance is right-aligned to end at x = 650.
                Point = New Point(550 + (100 - size.Width), sngTopMargin)
                e.Graphics.DrawString(str, font, brush, Point)
                If intrec = 1 Then
                    sngTopMargin += 3
                Else
                    sngTopMargin += 15
                End If
            End If
            ' Each branch that draws text creates a new font for its row, and that font is
            ' released here before the next row.
            font.Dispose()
            ' When the quota is reached, curRow points at the next undrawn row so the following
            ' PrintPage call resumes there.
            If intrec >= rowPerPage Then
                curRow = rowIndex + 1
                Exit For
            End If
            ' Also moved on every row, so once the loop runs out curRow equals dt.Rows.Count.
            curRow = rowIndex + 1
        Next
        fnt.Dispose()
        '=============================================
        sngTopMargin += 25
        PointA = New Point(50, sngTopMargin)
        PointB = New Point(800, sngTopMargin)
        e.Graphics.DrawLine(pn1, PointA, PointB)
        '=============================================
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the notice is built, so page 1 of 3 prints "Continue on
            ' Page 2".
            curPage += 1
            sngTopMargin += 10
            font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(str, font))
            brush.Color = Color.Black
            Point = New Point(50 + (750 - size.Width), sngTopMargin)
            e.Graphics.DrawString(str, font, brush, Point)
            font.Dispose()
            brush.Dispose()
            pn1.Dispose()
            ' Leaving here skips the end-of-document footer and the counter reset, which happen
            ' only on the final page.
            Exit Sub
        Else
            sngTopMargin += 10
        End If
        '=============================================
        sngTopMargin += 4
        ' The small footer is right-aligned to x = 800. The optional print stamp goes at the left
        ' margin on the same line.
        font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(str, font))
        brush.Color = Color.Black
        Point = New Point(50 + (750 - size.Width), sngTopMargin)
        e.Graphics.DrawString(str, font, brush, Point)
        ' A setting of "D" stamps today's date and "T" stamps the date and the current time. "N"
        ' leaves the stamp off.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF(e.Graphics.MeasureString(str, font))
            brush.Color = Color.Black
            Point = New Point(50, sngTopMargin)
            e.Graphics.DrawString(str, font, brush, Point)
        End If
        ' Resets the shared counters so a later print or preview of the same document starts again
        ' at page 1, row 0.
        curPage = 1
        curRow = 0
        e.HasMorePages = False
        font.Dispose()
        brush.Dispose()
        pn1.Dispose()
    End Sub
End Class
