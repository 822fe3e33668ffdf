' Prints one page of a register report each time the PrintPage event fires, keeping its progress
' in form fields between calls. Each page gets a centred company heading, a column header whose
' layout depends on repOrder, and then rows of repDt starting at curRow. Each row is drawn
' according to its "tp" value: group heading, entry, item detail or subtotal. Entry rows add into
' the tot* running totals, which carry across pages because they are fields. Paging follows
' curPage against TotalPage, and the last page prints the grand totals and resets the fields for
' the next print run.
Imports System.Drawing.Printing
Partial Public Class MetreReadingModifyForm
    ''' <summary>
    ''' Every call draws exactly one page. It reads and updates form-level state: curRow (the
    ''' 1-based index of the next repDt row), curPage, TotalPage, RowPerPage and the tot*
    ''' accumulators. It also reads the report switches repOrder, repItem and repTotal. Whether
    ''' another page follows depends only on curPage and TotalPage, so TotalPage has to agree with
    ''' the row count and RowPerPage, or pages end up blank or rows are left out.
    ''' </summary>
    Public Sub report_Register(sender As Object, e As PrintPageEventArgs)
        Dim str As String = String.Empty
        ' i is the running vertical position on the page. Each block adds its step to i before
        ' drawing, so the order of the blocks below fixes the whole layout.
        Dim i As Double
        Dim pen As System.Drawing.Pen
        Dim brush As System.Drawing.SolidBrush
        Dim myPoint, myend As Point
        Dim font1, font2, font3 As System.Drawing.Font
        Dim size As SizeF
        ' printWidth is the width of the ruled area, measured from the left margin at x = 50.
        ' Rules run from 50 to printWidth + 50, so the default 750 puts the right edge at 800.
        Dim printWidth As Double = 750
        Dim caption As String = String.Empty
        ' Any text other than "Not Req." turns on the remark column at x = 800. The width then
        ' grows to 1080 so the rules and the row shading reach past that column, with the right
        ' edge at 1130 instead of 800.
        If txtRemarkCond.Text <> "Not Req." Then printWidth = 1080
        'page no
        If TotalPage > 1 Then
            caption = "Page : " + CStr(curPage) + " of " + CStr(TotalPage)
            font1 = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(caption, font1)
            brush = New SolidBrush(Color.Black)
            ' The caption is right-aligned so that it ends at x = 50 + printWidth. For example,
            ' with printWidth 750 and a caption 120 units wide, it starts at x = 680.
            myPoint = New Point(50 + (printWidth - size.Width), 10)
            e.Graphics.DrawString(caption, font1, brush, myPoint)
        End If

        'heading
        i = 30
        ' Each heading line is centred with 50 + ((printWidth + 50) - textWidth) / 2. For example,
        ' with printWidth 750 and a title 300 units wide, the text starts at 300 and its centre
        ' lies at 450. The same formula is used for the address, phone and subtitle lines.
        font1 = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, font1)
        brush = New SolidBrush(Color.Blue)
        myPoint = New Point(50 + ((printWidth + 50) - size.Width) / 2, i)
        e.Graphics.DrawString(compname, font1, brush, myPoint)
        'company address
        font1 = New Font("Arial", 10, FontStyle.Regular)
        ' The step of 40 leaves room under the 24-point title. Each following 10-point address
        ' line then moves down by 20.
        i += 40
        size = e.Graphics.MeasureString(companyadd, font1)
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((printWidth + 50) - size.Width) / 2, i)
        e.Graphics.DrawString(companyadd, font1, brush, myPoint)
        i += 20
        size = e.Graphics.MeasureString(companyAdd1, font1)
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((printWidth + 50) - size.Width) / 2, i)
        e.Graphics.DrawString(companyAdd1, font1, brush, myPoint)

        i += 20
        size = e.Graphics.MeasureString(compphon, font1)
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((printWidth + 50) - size.Width) / 2, i)
        e.Graphics.DrawString(compphon, font1, brush, myPoint)

        i += 23
        ' The subtitle joins repFormat with the report's date range. Both dates are formatted as
        ' dd-MM-yyyy and printed in 14-point bold.
        str = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        font1 = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(str, font1)
        brush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((printWidth + 50) - size.Width) / 2, i)
        e.Graphics.DrawString(str, font1, brush, myPoint)
        'line
        pen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        i += 22
        myPoint = New Point(50, i)
        myend = New Point(printWidth + 50, i)
        e.Graphics.DrawLine(pen, myPoint, myend)

        If repOrder = "Date" Then
            ' For Date order, "Date" sits alone on the first line to match the date that group
            ' rows print at x = 50. Number, Party Name and Station follow at 50, 130 and 300 on
            ' the second line.
            i += 5
            font1 = New Font("Courier New", 10, FontStyle.Bold)
            str = "Date"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
            i += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
            str = "Party Name"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(130, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Station"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(300, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Gross"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            ' Numeric headings are right-aligned inside fixed columns by drawing at start + (width
            ' - textWidth). The columns are Gross 370..460, Disc. 460..520, Tax 520..580, the
            ' fourth column 580..640, R.Off 640..700 and Total 705..795. For example, "Tax"
            ' measuring 25 wide starts at 520 + 35 = 555. Entry, subtotal and grand-total rows use
            ' the same start and width, so their figures line up under these headings.
            myPoint = New Point(370 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Disc."
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(460 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Tax"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(520 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            ' The fourth column's heading follows Setting.Excise: "Y" gives "S.Tax" and anything
            ' else gives "Oth+-". Entry rows use the same test to choose between the exise and
            ' other fields.
            str = IIf(Setting.Excise = "Y", "S.Tax", "Oth+-")
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(580 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(640 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Total"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(705 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

        ElseIf repOrder = "Party" Then

            ' For Party order, Party Name and Station share the first line, at 50 and 350. This
            ' matches the group rows, which print lname and city at those x positions. Number and
            ' Date go on the second line.
            i += 5
            font1 = New Font("Courier New", 10, FontStyle.Bold)
            str = "Party Name"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Station"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(350, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            i += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
            str = "Date"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(130, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Gross"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Disc."
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(460 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Tax"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(520 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = IIf(Setting.Excise = "Y", "S.Tax", "Oth+-")
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(580 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(640 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Total"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(705 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

        ElseIf repOrder = "Station" Then
            ' For Station order, only Station is on the first line. Number, Date and Party Name
            ' sit at 50, 130 and 210 on the second line, matching the entry rows below.
            i += 5
            font1 = New Font("Courier New", 10, FontStyle.Bold)
            str = "Station"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
            i += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Date"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(130, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Party Name"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(210, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Gross"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Disc."
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(460 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Tax"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(520 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = IIf(Setting.Excise = "Y", "S.Tax", "Oth+-")
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(580 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(640 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Total"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(705 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

        ElseIf repOrder = "Status" Then
            ' Status order uses the same second-line layout as Station order. The first line holds
            ' the status that group rows print at x = 50.
            i += 5
            font1 = New Font("Courier New", 10, FontStyle.Bold)
            str = "Status"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
            i += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Date"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(130, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Party Name"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(210, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Gross"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Disc."
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(460 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Tax"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(520 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = IIf(Setting.Excise = "Y", "S.Tax", "Oth+-")
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(580 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(640 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Total"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(705 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

        End If

        ' The Remark heading goes on the second header line at x = 800, in whichever font1 the
        ' chosen branch left current. Entry rows print each row's remark at the same x.
        If txtRemarkCond.Text <> "Not Req." Then
            str = "Remark"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(800, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
        End If

        ' When item details are requested, a third header line in italic Arial names the item
        ' columns, 15 below the second line. Otherwise i moves down 20 instead, so the rule below
        ' sits lower than it would with the item line.
        If repItem = "Yes" Then
            i += 15
            font1 = New Font("Arial", 10, FontStyle.Italic)
            str = "Product Description"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(80, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            ' If comptype contains "OPTICAL", the batch column is headed with the lens fields that
            ' item rows join together. Any other company type uses the heading text from
            ' Setting.BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                str = "Eye/Sph/Cyl/Axis/Add"
            Else
                str = Setting.BatchHeading
            End If
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(380, i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Qty"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            ' The item columns are Qty 540..600, Rate 595..695 and Amount 695..795, each
            ' right-aligned. Item rows draw their figures with the same offsets.
            myPoint = New Point(540 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Rate"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(595 + (100 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            str = "Amount"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(695 + (100 - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

        Else

            i += 20

        End If
        'entry
        i += 15
        ' This rule closes the column header 15 below the last header line.
        myPoint = New Point(50, i)
        myend = New Point(printWidth + 50, i)
        e.Graphics.DrawLine(pen, myPoint, myend)

        ' Stepping back 10 offsets the first row's advance. Each printed row adds 18 (subtotals
        ' 19) before drawing, so the first row lands 8 below the rule: rule at y, then y - 10 + 18
        ' = y + 8.
        i -= 10
        ' font2, bold 8-point Arial, is kept for the whole page. Subtotal rows and the grand
        ' totals both use it.
        font2 = New Font("Arial", 8, FontStyle.Bold)

        ' x counts the rows that take up space on this page. Item rows count only when repItem is
        ' "Yes" and subtotal rows only when repTotal is "Yes". Rows that are skipped, or whose tp
        ' matches none of the four values, use no capacity.
        Dim x As Integer = 0
        ' j runs 1-based from curRow to the row count inclusive, and Rows(j - 1) converts it to
        ' the table's 0-based index. If curRow is already past the last row, the loop body never
        ' runs and only the closing lines are drawn.
        For j As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)
            ' "order" rows are group headings. They show the current grouping value in bold at the
            ' left, such as a date, party and city, city, or status, and they add nothing to the
            ' totals.
            If repDr("tp") = "order" Then
                font1 = New Font("Arial", 9, FontStyle.Bold)
                x += 1
                i += 18
                If repOrder = "Date" Then
                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                ElseIf repOrder = "Party" Then
                    ' Mid cuts the party name to 45 characters so it does not run into the city
                    ' printed at x = 350. A shorter name is returned whole.
                    str = Mid(repDr("lname"), 1, 45)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = Mid(repDr("city"), 1, 30)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(350, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                ElseIf repOrder = "Station" Then
                    str = Mid(repDr("city"), 1, 30)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                ElseIf repOrder = "Status" Then
                    str = Mid(repDr("status"), 1, 12)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                End If

            ElseIf repDr("tp") = "job" Then
                ' "job" rows are the report's entries. Each one draws its figures in the
                ' order-specific layout, adds into the running totals and may show a remark.
                font1 = New Font("Arial", 9, FontStyle.Bold)
                x += 1
                i += 18
                If repOrder = "Date" Then
                    ' Shading depends on whether j is even, and j is the row's position in repDt,
                    ' including heading, item and subtotal rows. The banding therefore follows
                    ' table position rather than entry count: an entry at j = 4 is shaded and one
                    ' at j = 5 is not. The rectangle starts 3 above the text and is 18 high, which
                    ' matches the row step.
                    If j Mod 2 = 0 Then
                        Dim r As New System.Drawing.RectangleF(50, i - 3, printWidth, 18)
                        ' RGB packs the three components into an OLE colour value, and
                        ' ColorTranslator.FromOle turns it back into a Color for a light tint
                        ' behind the row.
                        Dim b As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(b, r)
                    End If

                    ' The challan number is cut to 20 characters, and " *" is appended when the
                    ' account field is anything but "N". In Date order the result is right-aligned
                    ' in a 75-wide slot ending at x = 125. For example, text 40 wide starts at 85.
                    ' The other orders left-align it at 50.
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50 + (75 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(130, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    ' The city is cut to 12 characters and drawn in 6-point Arial at x = 300,
                    ' which keeps it clear of the Gross column starting at 370.
                    font1 = New Font("Arial", 6, FontStyle.Regular)
                    str = Mid(repDr("city") & "", 1, 12)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(300, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    font1 = New Font("Arial", 8, FontStyle.Regular)
                    ' The format string is "0." followed by Setting.Deci zeros. With Deci = 2 it
                    ' is "0.00", so a gross of 1234.5 prints as "1234.50". A value of zero or less
                    ' prints "-". In Date order these figures use regular 8-point Arial, while the
                    ' other orders keep bold 9-point.
                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(370 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(460 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(520 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    If Setting.Excise = "Y" Then
                        str = IIf(Val(repDr("exise")) > 0, Format(Val(repDr("exise")), "0." + New String("0", Setting.Deci)), "-")
                    Else
                        str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", Setting.Deci)), "-")
                    End If

                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(580 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    ' Round-off is tested with <> 0 rather than > 0 because it can be negative and
                    ' must still show. With Deci = 2, a round-off of -0.4 prints "-0.40". Only an
                    ' exact zero prints "-".
                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(640 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    ' A "final" field holding the text "** CANCEL **" prints that text in the
                    ' Total column. Only Date order makes this check. In every order, Val of that
                    ' text is 0, so the row adds only its cash value to totTotal.
                    If repDr("final") = "** CANCEL **" Then
                        str = "** CANCEL **"
                    Else
                        ' The Total column shows cash + final. For example, cash 0 and final 1180
                        ' print "1180.00" with Deci = 2. A sum of zero or less prints "-".
                        str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", Setting.Deci)), "-")
                    End If
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(705 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    ' These accumulators are form fields. They keep adding across pages and are
                    ' cleared only after the grand totals print on the last page. Because Val is
                    ' used, a non-numeric field adds 0.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    ' totOther sums the field that Setting.Excise shows in the fourth column of
                    ' the entry rows. The grand total prints this sum under that column.
                    totOther += Val(repDr(If(Setting.Excise = "Y", "exise", "other")))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then
                    ' Party order uses the same shading rule as Date order. The entry shows
                    ' challan at 50 and date at 130, with no party name, because the group heading
                    ' already shows it.
                    If j Mod 2 = 0 Then
                        Dim r As New System.Drawing.RectangleF(50, i - 3, printWidth, 18)
                        Dim b As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(b, r)
                    End If
                    ' From here the whole row uses bold 9-point Arial, including the figures. The
                    ' remark drawn later also picks up this font.
                    font1 = New Font("Arial", 9, FontStyle.Bold)
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(130, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(370 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(460 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(520 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    If Setting.Excise = "Y" Then
                        str = IIf(Val(repDr("exise")) > 0, Format(Val(repDr("exise")), "0." + New String("0", Setting.Deci)), "-")
                    Else
                        str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", Setting.Deci)), "-")
                    End If

                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(580 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(640 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(705 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr(If(Setting.Excise = "Y", "exise", "other")))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Station" Then
                    ' Station order adds the party name, cut to 20 characters, at x = 210, because
                    ' the group heading shows only the city.
                    If j Mod 2 = 0 Then
                        Dim r As New System.Drawing.RectangleF(50, i - 3, printWidth, 18)
                        Dim b As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(b, r)
                    End If
                    font1 = New Font("Arial", 9, FontStyle.Bold)
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(130, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(210, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(370 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(460 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(520 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    If Setting.Excise = "Y" Then
                        str = IIf(Val(repDr("exise")) > 0, Format(Val(repDr("exise")), "0." + New String("0", Setting.Deci)), "-")
                    Else
                        str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", Setting.Deci)), "-")
                    End If

                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(580 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(640 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(705 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr(If(Setting.Excise = "Y", "exise", "other")))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Status" Then
                    ' Status order uses the same row layout as Station order, since the group
                    ' heading shows only the status.
                    If j Mod 2 = 0 Then
                        Dim r As New System.Drawing.RectangleF(50, i - 3, printWidth, 18)
                        Dim b As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(b, r)
                    End If
                    font1 = New Font("Arial", 9, FontStyle.Bold)
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(130, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(210, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(370 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(460 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(520 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    If Setting.Excise = "Y" Then
                        str = IIf(Val(repDr("exise")) > 0, Format(Val(repDr("exise")), "0." + New String("0", Setting.Deci)), "-")
                    Else
                        str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", Setting.Deci)), "-")
                    End If

                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(580 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(640 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(705 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr(If(Setting.Excise = "Y", "exise", "other")))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                End If
                ' The remark is drawn at x = 800 without truncation, in whatever font1 the branch
                ' above left current. That is 8-point regular in Date order and 9-point bold in
                ' the others.
                If txtRemarkCond.Text <> "Not Req." Then
                    str = repDr("remark")
                    size = e.Graphics.MeasureString(str, font1)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(800, i)
                    e.Graphics.DrawString(str, font1, brush, myPoint)
                End If

            ElseIf repDr("tp") = "item" Then
                ' Item rows are drawn and counted only when repItem is "Yes". Otherwise they
                ' change neither i nor x, so hiding items shortens pages without wasting space.
                If repItem = "Yes" Then
                    font3 = New Font("Arial", 8, FontStyle.Italic)
                    x += 1
                    i += 18
                    ' The bill name is cut to 20 characters and indented to x = 80 in 8-point
                    ' italic, setting item lines apart from the entries above them.
                    str = Mid(repDr("billname"), 1, 20)
                    size = e.Graphics.MeasureString(str, font3)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(80, i)
                    e.Graphics.DrawString(str, font3, brush, myPoint)

                    ' For optical company types, the batch column shows batch, then sph, cyl, axis
                    ' and addi, joined with slashes. Any other type shows the batch alone, and
                    ' appending String.Empty makes it a string.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        str = repDr("batch") & String.Empty
                    End If
                    size = e.Graphics.MeasureString(str, font3)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(380, i)
                    e.Graphics.DrawString(str, font3, brush, myPoint)

                    ' With multi-unit billing, the quantity is split into whole packs and loose
                    ' units. The pack count is right-aligned in a 60-wide slot ending at 560, and
                    ' the loose count in the usual Qty slot ending at 600. For example, qty 25
                    ' with pack 12 gives Int(25 / 12) = 2 packs.
                    If Setting.MultiUnitBill = "Y" Then
                        str = Int(Val(repDr("qty")) / repDr("pack"))
                        size = e.Graphics.MeasureString(str, font3)
                        brush = New SolidBrush(Color.Black)
                        myPoint = New Point(500 + (60 - size.Width), i)
                        e.Graphics.DrawString(str, font3, brush, myPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' The loose remainder is qty minus the whole packs times the pack size, so
                        ' 25 - 2 × 12 = 1. Without multi-unit billing, the quantity is printed
                        ' once with Setting.Deci decimals.
                        str = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        str = Format(Val(repDr("qty")), "0." + New String("0", Setting.Deci))
                    End If
                    size = e.Graphics.MeasureString(str, font3)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(540 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font3, brush, myPoint)

                    ' Rate and amount are always formatted, even when zero, so an item with no
                    ' rate prints "0.00" (Deci = 2) rather than "-".
                    str = Format(Val(repDr("rate")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(str, font3)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(595 + (100 - size.Width), i)
                    e.Graphics.DrawString(str, font3, brush, myPoint)

                    str = Format(Val(repDr("amount")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(str, font3)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(695 + (100 - size.Width), i)
                    e.Graphics.DrawString(str, font3, brush, myPoint)
                End If

            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows print only when repTotal is "Yes". They draw a rule from 270 to
                ' 800 and then their figures in font2 just below it. They do not add to the
                ' running totals, which already hold the entries beneath them.
                If repTotal = "Yes" Then
                    x += 1
                    ' The step of 19 for the rule plus the 1 after it makes a 20-unit advance, so
                    ' the text sits one unit under its rule.
                    i += 19
                    myPoint = New Point(270, i)
                    myend = New Point(800, i)
                    e.Graphics.DrawLine(pen, myPoint, myend)
                    i += 1

                    ' billname on a subtotal row is the label drawn at x = 270, to the left of the
                    ' Gross column.
                    str = repDr("billname")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(270, i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(370 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(460 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(520 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(580 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(640 + (60 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                    str = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, font2)
                    brush = New SolidBrush(Color.Black)
                    myPoint = New Point(705 + (90 - size.Width), i)
                    e.Graphics.DrawString(str, font2, brush, myPoint)

                End If

            End If


            ' The page is checked after every row. Once RowPerPage rows have been counted, the
            ' next row's index is stored in curRow and the page ends. For example, if RowPerPage
            ' is 40 and the 40th counted row is j = 47, the next page starts at 48. If the table
            ' runs out first, curRow is left unchanged here.
            If x >= RowPerPage Then
                curRow = j + 1
                Exit For
            End If

        Next

        ' The closing rule sits 25 below the last row drawn, whether the page ended on the row
        ' limit or at the end of the table.
        i += 25
        myPoint = New Point(50, i)
        myend = New Point(printWidth + 50, i)
        e.Graphics.DrawLine(pen, myPoint, myend)

        ' On every page except the last, the handler requests another PrintPage call and
        ' increments curPage before drawing the note. The note therefore names the coming page: on
        ' page 1 of 3 it reads "Continue on Page 2", right-aligned at the ruled edge.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            i += 10
            font1 = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " + CStr(curPage)
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (printWidth - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)
        Else
            ' On the last page, the grand totals print 10 below the closing rule, in font2 and in
            ' the same columns as the entries. Each total is set back to 0 right after it is
            ' drawn, so the next print run starts from zero.
            i += 10
            str = "Grand Totals : "
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(270, i)
            e.Graphics.DrawString(str, font2, brush, myPoint)

            ' The grand gross, discount, tax, fourth-column and total figures use a > 0 test, so a
            ' zero or negative sum shows "-". Only the round-off uses <> 0.
            str = IIf(totGross > 0, Format(totGross, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totGross = 0

            str = IIf(totDisc > 0, Format(totDisc, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(460 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totDisc = 0

            str = IIf(totTax > 0, Format(totTax, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(520 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totTax = 0

            str = IIf(totOther > 0, Format(totOther, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(580 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totOther = 0

            ' The grand round-off is printed whenever the sum is non-zero, like the entry rows;
            ' a zero sum shows "-".
            str = IIf(totRoff <> 0, Format(totRoff, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(640 + (60 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totRoff = 0

            str = IIf(totTotal > 0, Format(totTotal, "0." + New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(str, font2)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(705 + (90 - size.Width), i)
            e.Graphics.DrawString(str, font2, brush, myPoint)
            totTotal = 0

            ' A final rule closes the totals. "**** End of document ****" is then right-aligned
            ' one unit below it in 7-point Arial.
            i += 19
            myPoint = New Point(50, i)
            myend = New Point(printWidth + 50, i)
            e.Graphics.DrawLine(pen, myPoint, myend)
            i += 1
            font1 = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            size = e.Graphics.MeasureString(str, font1)
            brush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (printWidth - size.Width), i)
            e.Graphics.DrawString(str, font1, brush, myPoint)

            ' Setting.PrintReportDateTime chooses the print stamp: "D" prints the date as
            ' dd-MMM-yyyy and "T" adds a 24-hour time. The stamp is drawn at the left margin, on
            ' the same line as the end marker. "N" leaves the stamp out.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                size = e.Graphics.MeasureString(str, font1)
                brush = New SolidBrush(Color.Black)
                myPoint = New Point(50, i)
                e.Graphics.DrawString(str, font1, brush, myPoint)
            End If

            ' Resetting curRow and curPage to 1 and clearing HasMorePages ends the job. A later
            ' Print call on the same form then starts again from the first row and page.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
