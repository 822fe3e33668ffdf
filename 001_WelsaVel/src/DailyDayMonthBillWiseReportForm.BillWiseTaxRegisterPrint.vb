' Draws a sale or purchase register of bills with GDI+ at fixed x positions between 50 and 800.
' Each page gets a centered company header, column headings laid out by repOrder, and then repDt
' rows drawn by their tp kind. One call fills one page: it counts drawn lines against RowPerPage,
' and the printing document keeps raising the event while HasMorePages is True. Amounts use one
' set of right-aligned column slots shared by headings, bill rows, subtotals and grand totals, so
' moving a column means editing every matching x and width pair.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports EPPlus.DataExtraction.Contracts
Imports WelsaVel.Common
Imports WelsaVel.DailyDayMonthBillWiseReportForm

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler for the bill-wise tax register. It is called once per page and resumes
    ''' from the form fields curRow, curPage and the tot* accumulators, so those must be set up
    ''' before printing starts. Only the last page prints the grand totals.
    ''' </summary>
    Public Sub report_BillWiseTaxRegisterPrint(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        Dim billname As String = String.Empty
        ' Vertical drawing position on the page. Each block adds its own height to it before
        ' drawing, so the value always marks the top of the text about to be drawn.
        Dim cury As Double
        ' Reassigned for each text style. Any text drawn with it uses whichever font was assigned
        ' last.
        Dim bfont As Font
        ' Assigned once, after the heading rule, and used by subtotal rows and the grand totals.
        Dim tfont As Font
        ' One pen is used for every horizontal rule on the page.
        Dim bpen As Pen
        Dim brush As SolidBrush
        ' End points reused for every rule. The y value is taken from cury at the moment each rule
        ' is drawn.
        Dim p1, p2 As Point
        ' Holds each piece of text in turn so it can be measured for alignment and then drawn.
        Dim Str As String = String.Empty
        ' Lines drawn on this page so far. The loop compares it against RowPerPage.
        Dim pageCount As Integer
        ' Index into repDt as a 1-based row number. Its value is stored in curRow when the page
        ' fills.
        Dim i As Integer

        ' The page number is shown only for multi-page reports, right-aligned to end at 800.
        If TotalPage > 1 Then
            ' With curPage 2 and TotalPage 5 this reads "Page : 2 of 5".
            Str = "Page : " & curPage & " of " & TotalPage

            ' Courier New is fixed-width, so the page label is the same width on every page with
            ' the same digit count.
            bfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            Dim stringSize As New SizeF
            ' The measured width is used only for the right alignment below. Text 100 wide starts
            ' at 700.
            stringSize = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' 50 + (750 - width) right-aligns the text to end at x = 800, the right end of the
            ' rule lines.
            Dim startPoint As New Point(50 + (750 - stringSize.Width), 10)
            ' Drawn at y = 10, above the heading block.
            e.Graphics.DrawString(Str, bfont, brush, startPoint)
        End If

        ' The report heading starts at 30, below the page number line at 10.
        cury = 30

        ' REPORT HEADING...
        bfont = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        ' The company name is 24-point bold, drawn in blue. It is measured first so it can be
        ' centered.
        Dim stringSize1 As New SizeF
        stringSize1 = e.Graphics.MeasureString(compname, bfont)
        brush = New SolidBrush(Color.Blue)
        ' Centers text across 800 units starting at 50: 50 + (800 - width) / 2. A 300-wide name
        ' starts at 300.
        Dim startPoint1 As New Point(50 + (800 - stringSize1.Width) / 2, cury)
        ' Drawn at y = 30.
        e.Graphics.DrawString(compname, bfont, brush, startPoint1)

        ' This Arial 10 face serves the three centered contact lines that follow.
        bfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular) ' COMPANY INFORMATION...

        ' The large name needs 40 units, so the address line sits at 70. The next two lines follow
        ' at 90 and 110.
        cury = cury + 40

        Dim stringSize2 As New SizeF
        ' Each contact line is measured and centered with the same formula as the name.
        stringSize2 = e.Graphics.MeasureString(companyadd, bfont)
        brush = New SolidBrush(Color.Black)
        Dim startPoint2 As New Point(50 + (800 - stringSize2.Width) / 2, cury)
        e.Graphics.DrawString(companyadd, bfont, brush, startPoint2)

        cury = cury + 20
        Dim stringSizeH1 As New SizeF
        ' Only companyAdd1 is drawn on this line. companyAdd2 does not appear on the printed page.
        stringSizeH1 = e.Graphics.MeasureString(companyAdd1, bfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointH1 As New Point(50 + (800 - stringSizeH1.Width) / 2, cury)
        e.Graphics.DrawString(companyAdd1, bfont, brush, startPointH1)

        cury = cury + 20
        Dim stringSizeH2 As New SizeF
        ' compphon is drawn centered at y = 110.
        stringSizeH2 = e.Graphics.MeasureString(compphon, bfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointH2 As New Point(50 + (800 - stringSizeH2.Width) / 2, cury)
        e.Graphics.DrawString(compphon, bfont, brush, startPointH2)
        ' Adding 23 places the title line at 133.
        cury = cury + 23

        ' Any myReportFor other than "sale" is titled as PURCHASE. The dates print as dd-MM-yyyy.
        If myReportFor = "sale" Then
            ' repFormat is upper-cased into the title, so it prints in capitals whatever case it
            ' is stored in.
            Str = "SALE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            Str = "PURCHASE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        ' The title uses 14-point bold Courier New and is centered like the header lines.
        bfont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        Dim stringSizeH3 As New SizeF
        stringSizeH3 = e.Graphics.MeasureString(Str, bfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointH3 As New Point(50 + (800 - stringSizeH3.Width) / 2, cury)
        e.Graphics.DrawString(Str, bfont, brush, startPointH3)

        ' A 1-unit black pen.
        bpen = New Pen(Color.Black, 1)
        ' Rule under the title. Column headings start 5 below it.
        cury = cury + 22
        ' Tracing the heights so far, the rule under the title falls at 133 + 22 = 155.
        p1 = New Point(50, cury)
        p2 = New Point(800, cury)
        e.Graphics.DrawLine(bpen, p1, p2)

        ' repOrder picks the heading layout. The first heading line names the group field that
        ' "order" rows print at x = 50. The second line matches the columns of "job" rows. A value
        ' other than these four prints no column headings, and no bill rows or totals below.
        If repOrder = "Date" Then
            ' The first heading line falls at 160, 5 below the title rule.
            cury = cury + 5

            ' All column headings in every layout use 10-point bold Courier New.
            bfont = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)

            Str = "Date"
            Dim stringSize3 As New SizeF
            stringSize3 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint3 As New Point(50, cury)
            ' In Date order, "Date" sits at 50 on the first line, over the dates that group rows
            ' draw at 50.
            e.Graphics.DrawString(Str, bfont, brush, startPoint3)

            ' The second heading line is 15 lower, at 175 in the traced layout.
            cury = cury + 15
            Str = "Number"
            Dim stringSize4 As New SizeF
            stringSize4 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint4 As New Point(50, cury)
            ' "Number" starts at 50. In Date order, bill numbers below it are right-aligned to end
            ' at 120.
            e.Graphics.DrawString(Str, bfont, brush, startPoint4)

            Str = "Party Name"
            Dim stringSize5 As New SizeF
            stringSize5 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint5 As New Point(130, cury)
            ' "Party Name" at 130 matches where Date-order bill rows draw the party name.
            e.Graphics.DrawString(Str, bfont, brush, startPoint5)

            Str = "Station"
            Dim stringSize6 As New SizeF
            stringSize6 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint6 As New Point(300, cury)
            ' "Station" at 300 matches the 6-point city text on Date-order bill rows.
            e.Graphics.DrawString(Str, bfont, brush, startPoint6)

            ' Each tax head beginning with "T" prints its caption right-aligned to end at 460,
            ' over the Gross column. Other heads only add 14 to headLength.
            For Each dr As DataRow In dtHead.Rows
                ' Only the first character is tested, so any head starting with "T" gets a
                ' caption.
                If Mid(dr("tax"), 1, 1) = "T" Then
                    ' The arrow prefix sits on the left, and the whole caption is right-aligned so
                    ' it ends at 460, the right edge of the Gross column.
                    Str = "<-----  " & dr("tax")
                    Dim stringSizeT As New SizeF
                    stringSizeT = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPointT As New Point(370 + (90 - stringSizeT.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPointT)
                Else
                    headLength = headLength + 14
                End If
            Next

            ' The Date layout draws no separate "Gross" caption. Only the tax-head captions mark
            ' that column.
            Str = "Disc."
            Dim stringSize7 As New SizeF
            stringSize7 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Disc. column starts at 460 and is 60 wide, so its right edge is 520.
            Dim startPoint7 As New Point(460 + (60 - stringSize7.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint7)

            Str = "Tax"
            Dim stringSize8 As New SizeF
            stringSize8 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Tax column runs from 520 to 580.
            Dim startPoint8 As New Point(520 + (60 - stringSize8.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint8)

            Str = "Oth+-"
            Dim stringSize9 As New SizeF
            stringSize9 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Oth+- column runs from 580 to 640.
            Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint9)

            Str = "R.Off"
            Dim stringSize10 As New SizeF
            stringSize10 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The R.Off column runs from 640 to 700.
            Dim startPoint10 As New Point(640 + (60 - stringSize10.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint10)

            Str = "Total"
            Dim stringSize11 As New SizeF
            stringSize11 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Total column starts at 705 and is 90 wide, so it ends at 795, 5 short of the
            ' rules' right end at 800.
            Dim startPoint11 As New Point(705 + (90 - stringSize11.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint11)

        ElseIf repOrder = "Party" Then
            ' The Party layout starts its headings 5 below the title rule, like the other layouts.
            cury = cury + 5

            bfont = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)

            Str = "Party Name"
            Dim stringSize3 As New SizeF
            stringSize3 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Party Name" at 50 on the first line sits over the party names that group rows draw
            ' at 50.
            Dim startPoint3 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint3)

            Str = "Station"
            Dim stringSize6 As New SizeF
            stringSize6 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Station" at 350 matches the city that Party group rows draw at 350.
            Dim startPoint6 As New Point(350, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint6)

            ' The second heading line holds the bill-row columns.
            cury = cury + 15
            Str = "Number"
            Dim stringSize4 As New SizeF
            stringSize4 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' In the Party, Station and Status layouts, bill numbers are left-aligned at 50 under
            ' this caption.
            Dim startPoint4 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint4)

            Str = "Date"
            Dim stringSize5 As New SizeF
            stringSize5 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Date" at 130 matches where bill rows in these layouts draw the bill date.
            Dim startPoint5 As New Point(130, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint5)

            Str = "Gross"
            Dim stringSize7 As New SizeF
            stringSize7 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' Unlike the Date layout, this layout names the Gross column. The caption ends at 460,
            ' like the gross amounts.
            Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint7)

            Str = "Disc."
            Dim stringSize8 As New SizeF
            stringSize8 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint8)

            Str = "Tax"
            Dim stringSize81 As New SizeF
            stringSize81 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Tax caption ends at 580.
            Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint81)

            Str = "Oth+-"
            Dim stringSize9 As New SizeF
            stringSize9 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint9)

            Str = "R.Off"
            Dim stringSize01 As New SizeF
            stringSize01 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint01)

            Str = "Total"
            Dim stringSize10 As New SizeF
            stringSize10 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint10)

        ElseIf repOrder = "Station" Then
            ' The Station layout follows the same two-line pattern.
            cury = cury + 5

            bfont = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)

            Str = "Station"
            Dim stringSize3 As New SizeF
            stringSize3 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Station" at 50 sits over the city that Station group rows draw at 50.
            Dim startPoint3 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint3)

            cury = cury + 15
            Str = "Number"
            Dim stringSize4 As New SizeF
            stringSize4 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint4 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint4)

            Str = "Date"
            Dim stringSize5 As New SizeF
            stringSize5 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint5 As New Point(130, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint5)

            Str = "Party Name"
            Dim stringSize6 As New SizeF
            stringSize6 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Party Name" at 210 matches where Station and Status bill rows draw the party name.
            Dim startPoint6 As New Point(210, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint6)

            Str = "Gross"
            Dim stringSize7 As New SizeF
            stringSize7 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint7)

            Str = "Disc."
            Dim stringSize8 As New SizeF
            stringSize8 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint8)

            Str = "Tax"
            Dim stringSize81 As New SizeF
            stringSize81 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint81)

            Str = "Oth+-"
            Dim stringSize9 As New SizeF
            stringSize9 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint9)

            Str = "R.Off"
            Dim stringSize01 As New SizeF
            stringSize01 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint01)

            Str = "Total"
            Dim stringSize10 As New SizeF
            stringSize10 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint10)

        ElseIf repOrder = "Status" Then
            ' The Status layout follows the same two-line pattern.
            cury = cury + 5

            bfont = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)

            Str = "Status"
            Dim stringSize3 As New SizeF
            stringSize3 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Status" at 50 sits over the status text of group rows, which is cut to 12
            ' characters.
            Dim startPoint3 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint3)

            cury = cury + 15
            Str = "Number"
            Dim stringSize4 As New SizeF
            stringSize4 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint4 As New Point(50, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint4)

            Str = "Date"
            Dim stringSize5 As New SizeF
            stringSize5 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint5 As New Point(130, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint5)

            Str = "Party Name"
            Dim stringSize6 As New SizeF
            stringSize6 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' Bill rows below draw the party name at this same x = 210.
            Dim startPoint6 As New Point(210, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint6)

            Str = "Gross"
            Dim stringSize7 As New SizeF
            stringSize7 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint7)

            Str = "Disc."
            Dim stringSize8 As New SizeF
            stringSize8 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint8)

            Str = "Tax"
            Dim stringSize81 As New SizeF
            stringSize81 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint81)

            Str = "Oth+-"
            Dim stringSize9 As New SizeF
            stringSize9 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint9)

            Str = "R.Off"
            Dim stringSize01 As New SizeF
            stringSize01 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint01)

            Str = "Total"
            Dim stringSize10 As New SizeF
            stringSize10 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint10)

        End If

        ' Item column headings are drawn only when item lines will print. Without them the header
        ' block is 5 units deeper before the rule.
        If repItem = "Yes" Then
            ' The item heading line is a third line. In the Date layout it falls at 175 + 15 =
            ' 190.
            cury = cury + 15

            ' Item headings are italic, matching the 8-point italic face of item rows.
            bfont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)

            Str = "Product Description"
            Dim stringSize11 As New SizeF
            stringSize11 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' "Product Description" starts at 80, the same indent item rows use for the item name.
            Dim startPoint11 As New Point(80, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint11)

            ' Optical companies, detected by "OPTICAL" in comptype, get the eye and lens heading.
            ' Everyone else gets the configured batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                Str = "Eye/Sph/Cyl/Axis/Add"
            Else
                Str = setupmodule.Setting.BatchHeading
            End If
            Dim stringSize12 As New SizeF
            stringSize12 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' This heading is left-aligned at 380, where item rows start their batch and lens
            ' text.
            Dim startPoint12 As New Point(380, cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint12)

            Str = "Qty"
            Dim stringSize14 As New SizeF
            stringSize14 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Qty caption ends at 600. In multi-unit mode, the pack count drawn in the 500 to
            ' 560 slot has no caption of its own.
            Dim startPoint14 As New Point(540 + (60 - stringSize14.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint14)

            Str = "Rate"
            Dim stringSize15 As New SizeF
            stringSize15 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Rate column starts at 595 and is 100 wide, so it ends at 695.
            Dim startPoint15 As New Point(595 + (100 - stringSize15.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint15)

            Str = "Amount"
            Dim stringSize16 As New SizeF
            stringSize16 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' The Amount column ends at 795, the same right edge as the Total column above it.
            Dim startPoint16 As New Point(695 + (100 - stringSize16.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint16)
        Else
            ' In the Date layout the rule then falls at 175 + 20 + 15 = 210. With item headings it
            ' falls at 190 + 15 = 205.
            cury = cury + 20
        End If

        ' Rule closing the heading block. Rows are laid out from here.
        cury = cury + 15
        ' This is the last line drawn on every page before data rows.
        p1 = New Point(50, cury)
        p2 = New Point(800, cury)
        e.Graphics.DrawLine(bpen, p1, p2)

        ' Steps back 10 because every printed row first adds its own height. The first row then
        ' lands 8 below the rule, since -10 + 18 = 8.
        cury = cury - 10

        ' tfont is shared by subtotal rows and grand totals, so both print in the same bold
        ' 8-point face.
        tfont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        ' Reset on every call, so the RowPerPage limit applies to each page separately.
        pageCount = 0

        ' curRow is 1-based, hence Rows(i - 1). On the first page it must be 1. Later pages
        ' continue where the previous call stopped.
        For i = curRow To repDt.Rows.Count
            ' repDr is a form field. After the call it still refers to the last row processed.
            repDr = repDt.Rows(i - 1)

            ' Column tp sets the row kind. "order" is a group heading, "job" is one bill, "item"
            ' is a line of that bill, and "total" is a group subtotal. Grand totals are summed
            ' from "job" rows only, so subtotal rows are never counted twice.
            If repDr("tp") = "order" Then
                ' Group rows use 9-point bold Arial.
                bfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                pageCount = pageCount + 1
                ' Every group, bill and shown item row takes 18 units of height.
                cury = cury + 18

                If repOrder = "Date" Then
                    ' The date field is drawn as its own text, without the dd-MM-yyyy formatting
                    ' used in the title.
                    Str = repDr("date")
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(50, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                ElseIf repOrder = "Party" Then
                    ' Party name is cut to 45 characters and city to 30, so the name does not run
                    ' into the city at x = 350.
                    Str = Mid(repDr("lname"), 1, 45)
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(50, cury)
                    ' The group party name is drawn at 50, under the "Party Name" heading.
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                    ' The & "" turns a missing city into an empty string before Mid cuts it.
                    Str = Mid(repDr("city") & "", 1, 30)
                    Dim stringSize18 As New SizeF
                    stringSize18 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint18 As New Point(350, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint18)

                ElseIf repOrder = "Station" Then
                    ' In Station order the group row shows only the city, cut to 30 characters.
                    Str = Mid(repDr("city") & "", 1, 30)
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(50, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                ElseIf repOrder = "Status" Then
                    ' Status is cut to 12 characters.
                    Str = Mid(repDr("status"), 1, 12)
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(50, cury)
                    ' The status text is drawn at 50.
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                End If

            ElseIf repDr("tp") = "job" Then
                ' Every bill row starts from 9-point bold. This undoes the 6- and 8-point faces a
                ' previous Date-order bill row left in bfont.
                bfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                ' A bill counts as one line toward RowPerPage, whatever its layout.
                pageCount = pageCount + 1
                cury = cury + 18

                If repOrder = "Date" Then
                    ' In Date order the bill number, cut to 20 characters, is right-aligned to end
                    ' at 120. The other orders print it left-aligned at 50.
                    Str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    Dim stringSize131 As New SizeF
                    stringSize131 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' When account is anything other than "N", " *" is appended to the bill
                    ' number. A result 40 wide starts at 80 and ends at 120.
                    Dim startPoint131 As New Point(50 + (70 - stringSize131.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint131)

                    ' Party name is cut to 20 characters to fit before the city at x = 300.
                    Str = Mid(repDr("lname"), 1, 20)
                    Dim stringSize13 As New SizeF
                    stringSize13 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint13 As New Point(130, cury)
                    ' The party name is drawn at 130, under the "Party Name" heading.
                    e.Graphics.DrawString(Str, bfont, brush, startPoint13)

                    ' The city uses a 6-point font to fit the narrow space between x = 300 and the
                    ' Gross column at 370.
                    bfont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)

                    ' The city is cut to 12 characters, keeping the 6-point text inside the
                    ' 70-unit gap.
                    Str = Mid(repDr("city") & "", 1, 12)
                    Dim stringSize29 As New SizeF
                    stringSize29 = e.Graphics.MeasureString(Str, bfont) 'city
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint29 As New Point(300, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint29)

                    ' The amount columns of a bill in Date order use 8 point. The other orders
                    ' keep 9-point bold.
                    bfont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)

                    ' Amounts use Setting.Deci decimal places. With Deci = 2 the pattern is
                    ' "0.00", so 12.5 prints as 12.50. Val turns non-numeric text into 0, which
                    ' then shows as "-".
                    Str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize20 As New SizeF
                    stringSize20 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' Right-aligns text in a column that starts at x and is w wide: x + (w -
                    ' width). For the Gross column (370, 90), text 40 wide starts at 420 and ends
                    ' on 460. Every amount and its heading share these x and w pairs, so they must
                    ' change together.
                    Dim startPoint20 As New Point(370 + (90 - stringSize20.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint20)

                    ' The discount ends at 520. Zero or negative values show as "-".
                    Str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize21 As New SizeF
                    stringSize21 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint21 As New Point(460 + (60 - stringSize21.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint21)

                    ' The tax amount ends at 580, under the "Tax" heading.
                    Str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize22 As New SizeF
                    stringSize22 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint22 As New Point(520 + (60 - stringSize22.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint22)

                    ' Other charges end at 640. Only a positive value is printed as a number.
                    Str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize23 As New SizeF
                    stringSize23 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint23 As New Point(580 + (60 - stringSize23.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint23)

                    ' Round-off is tested with <> 0 rather than > 0 because it can be negative.
                    ' Every other amount column shows "-" for zero or negative values.
                    Str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize12 As New SizeF
                    stringSize12 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint12 As New Point(640 + (60 - stringSize12.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint12)

                    ' The Total column is cash plus final. It is shown only when that sum is
                    ' positive, and the same sum goes into totTotal.
                    Str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize14 As New SizeF
                    stringSize14 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint14 As New Point(705 + (90 - stringSize14.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint14)

                    ' These accumulators are form fields that live across page calls. They build
                    ' up bill by bill until the last page prints and clears them.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    ' totTotal adds the same cash plus final sum that the Total column shows, so
                    ' the grand total matches the printed bill totals.
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then
                    ' In Party order, bill rows draw no party or station. The group row above
                    ' already shows both.
                    bfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)

                    ' Same bill number and marker as in Date order, but left-aligned at 50 with no
                    ' 20-character slot alignment.
                    Str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    Dim stringSize131 As New SizeF
                    stringSize131 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint131 As New Point(50, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint131)

                    ' The bill date is drawn at 130 as the field's text.
                    Str = repDr("date")
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(130, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                    Str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize7 As New SizeF
                    stringSize7 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint7)

                    Str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize8 As New SizeF
                    stringSize8 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint8)

                    Str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize81 As New SizeF
                    stringSize81 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint81)

                    Str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize9 As New SizeF
                    stringSize9 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint9)

                    Str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize01 As New SizeF
                    stringSize01 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint01)

                    Str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize10 As New SizeF
                    stringSize10 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint10)

                    ' The grand-total accumulators grow the same way in every repOrder layout.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Station" Then
                    ' In Station order the city is not repeated on bill rows, because the group
                    ' row shows it. The party name is drawn instead.
                    bfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)

                    Str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    Dim stringSize131 As New SizeF
                    stringSize131 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint131 As New Point(50, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint131)

                    Str = repDr("date")
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(130, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                    ' Party name is cut to 20 characters to fit between x = 210 and the Gross
                    ' column.
                    Str = Mid(repDr("lname"), 1, 20)
                    Dim stringSize13 As New SizeF
                    stringSize13 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint13 As New Point(210, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint13)

                    Str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize7 As New SizeF
                    stringSize7 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint7)

                    Str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize8 As New SizeF
                    stringSize8 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint8)

                    Str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize81 As New SizeF
                    stringSize81 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint81)

                    Str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize9 As New SizeF
                    stringSize9 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint9)

                    Str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize01 As New SizeF
                    stringSize01 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint01)

                    Str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize10 As New SizeF
                    stringSize10 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint10)

                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Status" Then
                    ' In Status order the status appears only on the group row. Bill rows draw
                    ' number, date and party.
                    bfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)

                    Str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    Dim stringSize131 As New SizeF
                    stringSize131 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint131 As New Point(50, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint131)

                    Str = repDr("date")
                    Dim stringSize17 As New SizeF
                    stringSize17 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint17 As New Point(130, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint17)

                    Str = Mid(repDr("lname"), 1, 20)
                    Dim stringSize13 As New SizeF
                    stringSize13 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint13 As New Point(210, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint13)

                    Str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize7 As New SizeF
                    stringSize7 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint7 As New Point(370 + (90 - stringSize7.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint7)

                    Str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize8 As New SizeF
                    stringSize8 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint8 As New Point(460 + (60 - stringSize8.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint8)

                    Str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize81 As New SizeF
                    stringSize81 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint81 As New Point(520 + (60 - stringSize81.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint81)

                    Str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize9 As New SizeF
                    stringSize9 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint9 As New Point(580 + (60 - stringSize9.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint9)

                    Str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize01 As New SizeF
                    stringSize01 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint01 As New Point(640 + (60 - stringSize01.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint01)

                    Str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize10 As New SizeF
                    stringSize10 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint10 As New Point(705 + (90 - stringSize10.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint10)

                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                End If

            ElseIf repDr("tp") = "item" Then
                ' Item rows with repItem not "Yes" are skipped entirely: no height and no line
                ' count.
                If repItem = "Yes" Then
                    ' Item rows use 8-point italic Arial, set apart from the bold bill rows.
                    bfont = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                    pageCount = pageCount + 1
                    ' Each shown item row counts as one line, the same as a bill.
                    cury = cury + 18

                    ' Item name is cut to 20 characters and indented to 80 under its bill.
                    Str = Mid(repDr("billname"), 1, 20)
                    Dim stringSize74 As New SizeF
                    stringSize74 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' The item name is indented 30 units from the bill number column.
                    Dim startPoint74 As New Point(80, cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint74)

                    ' The batch and optical fields sit under the heading at x = 380, which reads
                    ' "Eye/Sph/Cyl/Axis/Add" for optical companies and Setting.BatchHeading
                    ' otherwise.
                    Str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Dim stringSize30 As New SizeF
                    stringSize30 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint30 As New Point(380, cury)
                    ' The batch and lens text starts at 380 and is left-aligned, so long values
                    ' run toward the Qty column.
                    e.Graphics.DrawString(Str, bfont, brush, startPoint30)

                    ' When MultiUnitBill is "Y", an extra pack-count column is drawn ending at
                    ' 560.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' In multi-unit mode the quantity is split into whole packs and loose
                        ' units in two columns. For qty 25 and pack 12, the column ending at 560
                        ' shows 2 and the Qty column shows 1.
                        Str = Int(Val(repDr("qty")) / repDr("pack"))
                        Dim stringSize31 As New SizeF
                        stringSize31 = e.Graphics.MeasureString(Str, bfont)
                        brush = New SolidBrush(Color.Black)
                        ' The pack count is right-aligned in the 500 to 560 slot.
                        Dim startPoint31 As New Point(500 + (60 - stringSize31.Width), cury)
                        e.Graphics.DrawString(Str, bfont, brush, startPoint31)
                    End If

                    ' The same setting is tested again to choose what the Qty column shows.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' Remainder after the whole packs. Without multi-unit mode the quantity is
                        ' printed whole, to Deci places.
                        Str = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        ' With Deci = 2, a qty of 3 prints as "3.00".
                        Str = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If

                    Dim stringSize33 As New SizeF
                    stringSize33 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' Either form of the quantity ends at 600, under the "Qty" caption.
                    Dim startPoint33 As New Point(540 + (60 - stringSize33.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint33)

                    ' Item rate and amount are always formatted, even when zero. Unlike bill
                    ' amounts, they never show "-".
                    Str = Format(Val(repDr("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                    Dim stringSize34 As New SizeF
                    stringSize34 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' The rate is right-aligned to end at 695.
                    Dim startPoint34 As New Point(595 + (100 - stringSize34.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint34)

                    Str = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                    Dim stringSize35 As New SizeF
                    stringSize35 = e.Graphics.MeasureString(Str, bfont)
                    brush = New SolidBrush(Color.Black)
                    ' The item amount is right-aligned to end at 795, under the "Amount" heading.
                    Dim startPoint35 As New Point(695 + (100 - stringSize35.Width), cury)
                    e.Graphics.DrawString(Str, bfont, brush, startPoint35)
                End If

            ElseIf repDr("tp") = "total" Then
                ' Subtotals are drawn from the row's own values, which the data table supplies.
                ' They do not touch the grand-total accumulators.
                If repTotal = "Yes" Then
                    ' A shown subtotal counts as one line toward RowPerPage.
                    pageCount = pageCount + 1
                    ' A subtotal takes 19 units to its rule plus 1 more to its text, 20 in all
                    ' against 18 for a bill row.
                    cury = cury + 19

                    ' The subtotal rule runs only over the amount area, from 270 to 800, to set it
                    ' apart from the bill lines.
                    p1 = New Point(270, cury)
                    p2 = New Point(800, cury)
                    e.Graphics.DrawLine(bpen, p1, p2)

                    ' The caption and amounts sit 1 unit below the subtotal rule.
                    cury = cury + 1

                    ' billname holds the subtotal caption, printed in the bold 8-point tfont at x
                    ' = 270.
                    Str = repDr("billname")
                    Dim stringSize41 As New SizeF
                    stringSize41 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint41 As New Point(270, cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint41)

                    ' Subtotal amounts use the same column slots as bill rows, drawn in the bold
                    ' tfont.
                    Str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize22 As New SizeF
                    stringSize22 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint22 As New Point(370 + (90 - stringSize22.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint22)

                    Str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize28 As New SizeF
                    stringSize28 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint28 As New Point(460 + (60 - stringSize28.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint28)

                    Str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize24 As New SizeF
                    stringSize24 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint24 As New Point(520 + (60 - stringSize24.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint24)

                    Str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize25 As New SizeF
                    stringSize25 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint25 As New Point(580 + (60 - stringSize25.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint25)

                    Str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize26 As New SizeF
                    stringSize26 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint26 As New Point(640 + (60 - stringSize26.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint26)

                    ' The test reads the row's total field, but the figure printed is cash plus
                    ' final, the same sum bill rows use.
                    Str = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Dim stringSize27 As New SizeF
                    stringSize27 = e.Graphics.MeasureString(Str, tfont)
                    brush = New SolidBrush(Color.Black)
                    Dim startPoint27 As New Point(705 + (90 - stringSize27.Width), cury)
                    e.Graphics.DrawString(Str, tfont, brush, startPoint27)
                End If
            End If

            ' pageCount counts only the lines actually drawn on this page: groups, bills, shown
            ' item lines and shown subtotals. Item rows skipped when repItem is not "Yes" use no
            ' space. Once RowPerPage lines are drawn, the next call resumes at the following row.
            If pageCount >= RowPerPage Then
                ' i is already printed, so the next page starts one row later.
                curRow = i + 1
                ' If the loop runs to the last row without filling the page, curRow is left as it
                ' was.
                Exit For
            End If
        Next i

        ' Rule 25 below the last row printed on this page.
        cury = cury + 25

        p1 = New Point(50, cury)
        p2 = New Point(800, cury)
        ' This rule spans the full width from 50 to 800 on every page.
        e.Graphics.DrawLine(bpen, p1, p2)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows left
        ' in repDt. TotalPage must therefore agree with how RowPerPage splits the rows, or the
        ' page count and the printed rows drift apart.
        If curPage < TotalPage Then
            ' Setting HasMorePages to True makes the print document raise this handler again for
            ' the next page.
            e.HasMorePages = True
            ' Incremented before the next call so that call's "Page : n of m" header and this
            ' page's "Continue on Page" line show the coming page number.
            curPage = curPage + 1
            ' The continuation line sits 10 below the closing rule.
            cury = cury + 10

            ' The continuation note uses 10-point regular Arial.
            bfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            ' Tells the reader that the table continues on the next page, right-aligned to 800.
            Str = "Continue on Page " & curPage
            Dim stringSize16 As New SizeF
            stringSize16 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            ' 50 + (750 - width) makes the note end at x = 800.
            Dim startPoint16 As New Point(50 + (750 - stringSize16.Width), cury)
            e.Graphics.DrawString(Str, bfont, brush, startPoint16)
            ' Leaving here keeps the grand totals off intermediate pages. The accumulators carry
            ' over unchanged into the next call.
            Exit Sub
        End If

        ' Grand totals print only on the last page, 10 below the closing rule, in the same columns
        ' as the bill amounts.
        cury = cury + 10

        ' The caption is drawn with tfont, like the subtotal captions.
        Str = "Grand Totals : "
        Dim stringSizeG1 As New SizeF
        stringSizeG1 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG1 As New Point(270, cury)
        ' Drawn at 270, the same x as subtotal captions, so the label lines up under them.
        e.Graphics.DrawString(Str, tfont, brush, startPointG1)

        ' Zero or negative totals show as "-". Round-off below uses <> 0 so a negative sum still
        ' prints.
        Str = IIf(totGross > 0, Format(totGross, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG2 As New SizeF
        stringSizeG2 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG2 As New Point(370 + (90 - stringSizeG2.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG2)
        ' Cleared right after printing so a second print run of the same report, for example
        ' preview then print, starts again from zero.
        totGross = 0

        Str = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG3 As New SizeF
        stringSizeG3 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG3 As New Point(460 + (60 - stringSizeG3.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG3)
        ' Each accumulator is cleared as soon as its value has been drawn.
        totDisc = 0

        Str = IIf(totTax > 0, Format(totTax, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG4 As New SizeF
        stringSizeG4 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG4 As New Point(520 + (60 - stringSizeG4.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG4)
        ' totTax is cleared after drawing, like the others.
        totTax = 0

        Str = IIf(totOther > 0, Format(totOther, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG5 As New SizeF
        stringSizeG5 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG5 As New Point(580 + (60 - stringSizeG5.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG5)
        ' totOther is cleared after drawing.
        totOther = 0

        ' A negative round-off sum still prints, with its sign.
        Str = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG6 As New SizeF
        stringSizeG6 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG6 As New Point(640 + (60 - stringSizeG6.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG6)
        totRoff = 0

        Str = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        Dim stringSizeG7 As New SizeF
        stringSizeG7 = e.Graphics.MeasureString(Str, tfont)
        brush = New SolidBrush(Color.Black)
        Dim startPointG7 As New Point(705 + (90 - stringSizeG7.Width), cury)
        e.Graphics.DrawString(Str, tfont, brush, startPointG7)
        ' totTotal is the last accumulator cleared, so all six are zero once the grand totals are
        ' drawn.
        totTotal = 0

        ' Rule 19 below the grand totals, then the end marker.
        cury = cury + 19
        ' The closing rule spans 50 to 800, like the other full-width rules.
        p1 = New Point(50, cury)
        p2 = New Point(800, cury)
        e.Graphics.DrawLine(bpen, p1, p2)

        ' The end marker sits 1 below that rule.
        cury = cury + 1

        ' A 7-point face, shared by the end marker and the print stamp.
        bfont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        ' The end marker is right-aligned to 800 so the print date can share its line at x = 50.
        Str = "**** End of document ****"
        Dim stringSize32 As New SizeF
        stringSize32 = e.Graphics.MeasureString(Str, bfont)
        brush = New SolidBrush(Color.Black)
        Dim startPoint32 As New Point(50 + (750 - stringSize32.Width), cury)
        e.Graphics.DrawString(Str, bfont, brush, startPoint32)

        ' PrintReportDateTime "N" prints no stamp. "D" prints the date only, and "T" adds the
        ' time.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                ' "dd-MMM-yyyy" prints the month as its abbreviated name.
                Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                ' HH gives 24-hour time.
                Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            Dim stringSize33 As New SizeF
            stringSize33 = e.Graphics.MeasureString(Str, bfont)
            brush = New SolidBrush(Color.Black)
            Dim startPoint33 As New Point(50, cury)
            ' The stamp is drawn at 50 on the same line as the right-aligned end marker.
            e.Graphics.DrawString(Str, bfont, brush, startPoint33)
        End If
        ' Ends the print job after the last page.
        e.HasMorePages = False
    End Sub


End Class
