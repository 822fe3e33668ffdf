' Prints one page of a register report each time the print framework raises its page event, and
' keeps its position between calls in form fields: the next table row (curRow), the page number
' (curPage and TotalPage) and running money totals. Each page gets a centred company header, a
' report title with its date range, and column headings for the chosen grouping. It then draws
' rows from repDt until RowPerPage rows are used, saving where to resume. The last page, decided
' by curPage reaching TotalPage, prints grand totals and resets the shared counters for the next
' print run.
#Region "Import"
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

#End Region

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form
#Region "Report"

    ''' <summary>
    ''' Handler for a PrintDocument page event: it draws straight onto e.Graphics and tells the
    ''' framework whether another call is needed through e.HasMorePages. Before the first call,
    ''' curRow and curPage must be 1, TotalPage and RowPerPage must be set, repDt must hold the
    ''' rows, and the tot* accumulators must be zero. The method resets all of these except the
    ''' table when the last page is done.
    ''' </summary>
    Sub report_Register(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        ' y is the vertical cursor in page units. Each block adds its own line height before it
        ' draws, so later blocks depend on the exact increments above them.
        Dim y As Double
        Dim s9f As Font
        Dim otFont As Font
        Dim b1 As Pen
        Dim brush As SolidBrush
        Dim offset As Point
        Dim sz As SizeF
        Dim drawWidth As Double

        Dim mChallan As String = String.Empty
        Dim start As Point
        Dim finish As Point
        Dim fnt As Font
        ' drawWidth is the width of the ruled area, which starts at x = 50. With remarks off the
        ' right edge is 50 + 750 = 800. With any remark setting the edge moves to 50 + 1080 =
        ' 1130, which leaves room for the Remark column drawn at x = 800.
        drawWidth = 750
        If txtRemarkCond.Text <> "Not Req." Then
            drawWidth = 1080
        End If
        ' The page counter is drawn only for reports of more than one page, so a single-page
        ' report has no "Page : 1 of 1" label.
        If TotalPage > 1 Then
            mChallan = "Page : " & curPage & " of " & TotalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            ' Right-aligns the counter to the ruled edge. If the text measures 120 wide and
            ' drawWidth is 750, x = 50 + (750 - 120) = 680, so the text ends at 800. The Double
            ' result is rounded to a whole unit when the Point is built.
            offset = New Point(50 + (drawWidth - sz.Width), 10)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        End If

        y = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, fnt))
        brush = New SolidBrush(Color.Blue)
        ' Centres the company name. With drawWidth 750 and a measured width of 300, x = 50 + (750
        ' + 50 - 300) / 2 = 300. Each header line below uses the same formula with its own
        ' measured width.
        offset = New Point(50 + ((drawWidth + 50 - sz.Width) / 2), y)
        e.Graphics.DrawString(compname, fnt, brush, offset)
        fnt = New Font("Arial", 10, FontStyle.Regular)
        ' The 40-unit step makes room for the 24-point bold name before the 10-point address
        ' lines, which then step 20 units each.
        y += 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
        brush = New SolidBrush(Color.Black)
        offset = New Point(50 + ((drawWidth + 50 - sz.Width) / 2), y)
        e.Graphics.DrawString(companyadd, fnt, brush, offset)
        y += 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
        brush = New SolidBrush(Color.Black)
        offset = New Point(50 + ((drawWidth + 50 - sz.Width) / 2), y)
        e.Graphics.DrawString(companyAdd1, fnt, brush, offset)
        y += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, fnt))
        brush = New SolidBrush(Color.Black)
        offset = New Point(50 + ((drawWidth + 50 - sz.Width) / 2), y)
        e.Graphics.DrawString(compphon, fnt, brush, offset)
        y += 23

        ' The title joins repFormat with the report date range, both dates as day-month-year with
        ' two-digit day and month, for example " From 01-04-2024 To 31-03-2025" after the format
        ' text.
        mChallan = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
        brush = New SolidBrush(Color.Black)
        offset = New Point(50 + ((drawWidth + 50 - sz.Width) / 2), y)
        e.Graphics.DrawString(mChallan, fnt, brush, offset)

        ' The same 1-unit black pen draws every ruled line on the page, including the rules drawn
        ' later inside the row loop.
        b1 = New Pen(Color.Black, 1)
        y += 22
        start = New Point(50, y)
        finish = New Point(drawWidth + 50, y)
        ' This rule spans the full ruled width, from x = 50 to drawWidth + 50, so it lengthens
        ' when the Remark column is on.
        e.Graphics.DrawLine(b1, start, finish)

        If repOrder = "Date" Then
            y += 5
            fnt = New Font("Courier New", 10, FontStyle.Bold)
            mChallan = "Date"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            y += 15
            mChallan = "Number"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Party Name"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(130, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Station"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(300, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Gross"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            ' Numeric headings are right-aligned inside fixed slots: x = slot start + (slot width
            ' - text width). Gross ends at 370 + 90 = 460, Disc at 520, Tax at 580, Oth+- at 640
            ' and R.Off at 700. For example, a Gross heading 45 wide starts at 370 + 45 = 415.
            offset = New Point(370 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Disc."
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(460 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Tax"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(520 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Oth+-"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(580 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "R.Off"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(640 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Total"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            ' Total uses a 90-wide slot that starts at 705, so it ends at 795. It starts 5 units
            ' after R.Off ends at 700, which leaves a small gap between the two columns.
            offset = New Point(705 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        ElseIf repOrder = "Party" Then
            y += 5
            fnt = New Font("Courier New", 10, FontStyle.Bold)
            mChallan = "Party Name"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Station"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(350, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            y += 15
            mChallan = "Number"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Date"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(130, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Gross"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(370 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Disc."
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(460 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Tax"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(520 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Oth+-"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(580 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "R.Off"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(640 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Total"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(705 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        ElseIf repOrder = "Station" Then
            y += 5
            fnt = New Font("Courier New", 10, FontStyle.Bold)
            mChallan = "Station"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            y += 15
            mChallan = "Number"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Date"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(130, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Party Name"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(210, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Gross"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(370 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Disc."
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(460 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Tax"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(520 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Oth+-"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(580 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "R.Off"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(640 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Total"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(705 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        ElseIf repOrder = "Status" Then
            y += 5
            fnt = New Font("Courier New", 10, FontStyle.Bold)
            mChallan = "Status"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            y += 15
            mChallan = "Number"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Date"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(130, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Party Name"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(210, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Gross"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(370 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Disc."
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(460 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Tax"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(520 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Oth+-"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(580 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "R.Off"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(640 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Total"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(705 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        End If

        ' The Remark heading uses whatever font is current. That is the 10-point bold Courier from
        ' a heading branch, or the 14-point title font if repOrder matched none of the four
        ' values. It sits at x = 800, just past the right edge of the narrow layout.
        If txtRemarkCond.Text <> "Not Req." Then
            mChallan = "Remark"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(800, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        End If
        ' When item detail is on, a third italic heading line is added for the product rows. Its
        ' columns line up with the item cells drawn in the loop: Qty ends at 600, Rate at 695 and
        ' Amount at 795.
        If repItem = "Yes" Then
            y += 15

            fnt = New Font("Arial", 10, FontStyle.Italic)
            mChallan = "Product Description"

            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(80, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            ' Companies whose type text contains OPTICAL get lens-parameter headings. Others use
            ' the configured batch heading from Setting.BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                mChallan = "Eye/Sph/Cyl/Axis/Add"
            Else
                mChallan = Setting.BatchHeading
            End If
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(380, y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Qty"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(540 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Rate"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(595 + (100 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)

            mChallan = "Amount"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(695 + (100 - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        Else
            ' Without item headings, y still advances by 20, close to the 15 the item line would
            ' add, so the heading rule falls at a similar depth either way.
            y += 20
        End If

        y += 15
        start = New Point(50, y)
        finish = New Point(drawWidth + 50, y)
        e.Graphics.DrawLine(b1, start, finish)
        ' After the rule, y steps back 10. Every row then adds 18 before drawing, so the first
        ' row's text starts 8 units below the rule instead of 18.
        y -= 10

        ' s9f is an 8-point bold Arial used only for subtotal rows and grand totals.
        s9f = New Font("Arial", 8, FontStyle.Bold)

        ' billCount counts the rows drawn on this page only, whatever their type. Item rows and
        ' total rows that are switched off are not drawn and do not count.
        Dim billCount As Integer = 0
        ' i is 1-based and runs from the saved curRow, so Rows(i - 1) is the current row. On a
        ' page after the first, drawing resumes exactly at the row after the last one drawn. With
        ' an empty table the loop body never runs.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The tp column sets the row's kind. "order" is a group header, "job" is a bill line,
            ' "item" is a product line and "total" is a subtotal. Any other value is skipped and
            ' not counted.
            If repDr("tp") = "order" Then
                fnt = New Font("Arial", 9, FontStyle.Bold)

                billCount += 1
                y += 18

                If repOrder = "Date" Then
                    mChallan = repDr("date")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)
                ElseIf repOrder = "Party" Then
                    ' Group headers show the field the report is grouped by. In Party order the
                    ' name is cut to 45 characters and the city to 30, with the city at x = 350,
                    ' where the Station heading sits.
                    mChallan = Mid(repDr("lname"), 1, 45)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = Mid(repDr("city"), 1, 30)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(350, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)
                ElseIf repOrder = "Station" Then
                    mChallan = Mid(repDr("city"), 1, 30)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)
                ElseIf repOrder = "Status" Then
                    mChallan = Mid(repDr("status"), 1, 12)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)
                End If
            ElseIf repDr("tp") = "job" Then

                fnt = New Font("Arial", 9, FontStyle.Bold)

                billCount += 1
                y += 18

                If repOrder = "Date" Then
                    ' Shading depends on the row's position in the whole table, not on how many
                    ' bill rows came before it. Header, item and subtotal rows take positions too,
                    ' so shaded bill rows do not strictly alternate. The band starts 3 units above
                    ' the text and is 18 high, the same as the row step.
                    If (i Mod 2) = 0 Then
                        Dim rect = New RectangleF(50, y - 3, drawWidth, 18)
                        Dim sb As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(sb, rect)
                    End If

                    ' The bill number is cut to 20 characters. A trailing " *" is added when the
                    ' account field is anything other than "N".
                    mChallan = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    ' In Date order the number is right-aligned to end at 125, just before the
                    ' name column at 130. In the other orders it is left-aligned at 50.
                    offset = New Point(50 + (75 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = Mid(repDr("lname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(130, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)


                    ' The city is printed in a 6-point font and cut to 12 characters, so it fits
                    ' in the 70 units between x = 300 and the Gross column at 370.
                    fnt = New Font("Arial", 6, FontStyle.Regular)
                    mChallan = Mid(repDr("city") & "", 1, 12)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(300, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    ' The amount cells in Date order switch to 8-point regular. That font is still
                    ' current when the remark is drawn at the end of the row.
                    fnt = New Font("Arial", 8, FontStyle.Regular)
                    ' Amounts print with Setting.Deci decimals through a pattern of "0." followed
                    ' by that many zeros. With Deci = 2, the pattern "0.00" turns 1234.5 into
                    ' "1234.50". Zero, negative and non-numeric values print as "-", because Val
                    ' gives 0 for text that does not start with a number.
                    mChallan = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(370 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(460 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(520 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(580 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    ' Round-off prints whenever it is non-zero, so a negative adjustment such as
                    ' -0.40 shows with its sign, unlike the other amounts, which hide anything not
                    ' above zero.
                    mChallan = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(640 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    ' A cancelled bill stores the marker text in final, and Date order prints that
                    ' text in place of an amount. Val of the marker is 0, so only the cash part of
                    ' a cancelled bill reaches totTotal.
                    If repDr("final") = "** CANCEL **" Then
                        mChallan = "** CANCEL **"
                    Else
                        ' The Total cell adds the cash and final fields. For example, cash 0 and
                        ' final 1500.25 print as 1500.25 with two decimals.
                        mChallan = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    End If
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(705 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    ' The accumulators are form fields, so they carry across page calls. The grand
                    ' total on the last page covers every bill on every page. Negative values are
                    ' added even though the cells above showed "-" for them.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then
                    If (i Mod 2) = 0 Then
                        Dim rect = New RectangleF(50, y - 3, drawWidth, 18)
                        Dim sb As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(sb, rect)
                    End If

                    ' The font is reset to 9-point bold for each bill row. In this branch every
                    ' cell, the remark included, uses that font.
                    fnt = New Font("Arial", 9, FontStyle.Bold)
                    mChallan = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = repDr("date")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(130, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(370 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(460 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(520 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(580 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(640 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    ' Unlike Date order, this branch has no check for the cancel marker. A
                    ' cancelled bill shows cash + 0, or "-" if no cash was entered.
                    mChallan = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(705 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))


                ElseIf repOrder = "Station" Then
                    If (i Mod 2) = 0 Then
                        Dim rect = New RectangleF(50, y - 3, drawWidth, 18)
                        Dim sb As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(sb, rect)
                    End If

                    fnt = New Font("Arial", 9, FontStyle.Bold)
                    mChallan = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = repDr("date")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(130, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = Mid(repDr("lname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(210, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(370 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(460 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(520 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(580 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(640 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(705 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))


                ElseIf repOrder = "Status" Then
                    If (i Mod 2) = 0 Then
                        Dim rect = New RectangleF(50, y - 3, drawWidth, 18)
                        Dim sb As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(sb, rect)
                    End If

                    fnt = New Font("Arial", 9, FontStyle.Bold)
                    mChallan = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(50, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = repDr("date")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(130, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = Mid(repDr("lname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(210, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)


                    mChallan = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(370 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(460 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(520 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(580 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(640 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    mChallan = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(705 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                End If

                ' The remark is drawn at x = 800 only when the remark condition is anything other
                ' than "Not Req.". That is the same test that widened drawWidth to 1080, so the
                ' remark lies inside the ruled area.
                If txtRemarkCond.Text <> "Not Req." Then
                    mChallan = repDr("remark")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(800, y)
                    e.Graphics.DrawString(mChallan, fnt, brush, offset)
                End If
            ElseIf repDr("tp") = "item" Then
                If repItem = "Yes" Then

                    otFont = New Font("Arial", 8, FontStyle.Italic)

                    billCount += 1
                    y += 18

                    mChallan = Mid(repDr("billname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(80, y)
                    e.Graphics.DrawString(mChallan, otFont, brush, offset)

                    If InStr(comptype, "OPTICAL") > 0 Then
                        ' For optical companies the batch is followed by sphere, cylinder, axis
                        ' and addition values joined with slashes, matching the
                        ' "Eye/Sph/Cyl/Axis/Add" heading.
                        mChallan = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        mChallan = repDr("batch") & String.Empty
                    End If
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(380, y)
                    e.Graphics.DrawString(mChallan, otFont, brush, offset)

                    ' With multi-unit billing, quantity splits into whole packs and loose units.
                    ' For qty 25 and pack 12, Int(25 / 12) = 2 packs are right-aligned to end at
                    ' 560. The loose count is worked out next.
                    If Setting.MultiUnitBill = "Y" Then
                        mChallan = Int(Val(repDr("qty")) / repDr("pack"))
                        sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                        brush = New SolidBrush(Color.Black)
                        offset = New Point(500 + (60 - sz.Width), y)
                        e.Graphics.DrawString(mChallan, otFont, brush, offset)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' The loose units are what remains after the whole packs: 25 - 2 × 12 = 1,
                        ' right-aligned to end at 600. Without multi-unit billing, the full
                        ' quantity prints there with Setting.Deci decimals.
                        mChallan = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        mChallan = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If

                    sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(540 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, otFont, brush, offset)

                    ' Rate and amount always print with the configured decimals, even when zero.
                    ' They end at 695 and 795 under their headings.
                    mChallan = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(595 + (100 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, otFont, brush, offset)

                    mChallan = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, otFont))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(695 + (100 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, otFont, brush, offset)
                End If
            ElseIf repDr("tp") = "total" Then
                If repTotal = "Yes" Then
                    billCount += 1
                    y += 19


                    start = New Point(270, y)
                    finish = New Point(800, y)
                    e.Graphics.DrawLine(b1, start, finish)
                    y += 1

                    ' The subtotal label comes from the row's billname field and sits at x = 270,
                    ' left of the amount columns.
                    mChallan = repDr("billname")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(270, y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    mChallan = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(370 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    mChallan = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(460 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    mChallan = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(520 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    mChallan = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(580 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    mChallan = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(640 + (60 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)

                    ' Whether the subtotal's Total cell shows a figure depends on the row's total
                    ' field being above zero. The figure printed is cash + final from the same
                    ' row.
                    mChallan = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
                    brush = New SolidBrush(Color.Black)
                    offset = New Point(705 + (90 - sz.Width), y)
                    e.Graphics.DrawString(mChallan, s9f, brush, offset)
                End If
            End If

            ' Once the page holds RowPerPage drawn rows, the next row index is saved in curRow and
            ' drawing stops. For example, with RowPerPage = 40 and the limit reached at i = 57,
            ' the next page starts at row 57 + 1 = 58.
            If billCount >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ' The closing rule sits 25 units below the last row, across the full ruled width.
        y += 25
        start = New Point(50, y)
        finish = New Point(drawWidth + 50, y)
        e.Graphics.DrawLine(b1, start, finish)

        ' Whether another page is asked for depends only on curPage being below TotalPage, not on
        ' whether the loop reached the last row. curPage goes up before "Continue on Page" is
        ' drawn, so the label names the coming page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            y += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            mChallan = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50 + (drawWidth - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)
        Else
            ' On the last page the grand totals line up under the same column slots as the bill
            ' amounts, with the label at x = 270 like the subtotal labels.
            y += 10
            mChallan = "Grand Totals : "
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(270, y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)

            mChallan = IIf(totGross > 0, Format(totGross, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(370 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            ' Each accumulator is cleared right after it is printed, so a later print or preview
            ' of the report starts its totals from zero.
            totGross = 0


            mChallan = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(460 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            totDisc = 0

            mChallan = IIf(totTax > 0, Format(totTax, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(520 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            totTax = 0

            mChallan = IIf(totOther > 0, Format(totOther, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(580 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            totOther = 0

            ' As with the per-row cells, the round-off total prints whenever it is non-zero, so a
            ' net negative round-off keeps its sign.
            mChallan = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(640 + (60 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            totRoff = 0

            mChallan = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", Setting.Deci)), "-")
            sz = New SizeF(e.Graphics.MeasureString(mChallan, s9f))
            brush = New SolidBrush(Color.Black)
            offset = New Point(705 + (90 - sz.Width), y)
            e.Graphics.DrawString(mChallan, s9f, brush, offset)
            totTotal = 0

            y += 19
            start = New Point(50, y)
            finish = New Point(drawWidth + 50, y)
            e.Graphics.DrawLine(b1, start, finish)
            y += 1
            fnt = New Font("Arial", 7, FontStyle.Regular)
            mChallan = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
            brush = New SolidBrush(Color.Black)
            offset = New Point(50 + (drawWidth - sz.Width), y)
            e.Graphics.DrawString(mChallan, fnt, brush, offset)


            ' Setting.PrintReportDateTime chooses the stamp. "D" prints the date only and "T" adds
            ' the time to the second. Both use a three-letter month.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    mChallan = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    mChallan = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(mChallan, fnt))
                brush = New SolidBrush(Color.Black)
                offset = New Point(50, y)
                e.Graphics.DrawString(mChallan, fnt, brush, offset)

            End If


            ' Resetting the position fields to their first-page values and clearing HasMorePages
            ' ends this print job and lets the same document be printed or previewed again from
            ' the top.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub


#End Region
End Class
