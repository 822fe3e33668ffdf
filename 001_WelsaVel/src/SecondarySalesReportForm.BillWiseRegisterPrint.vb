' Prints one page of a bill-wise sales register each time the print document raises its page
' event, and keeps being called until it sets HasMorePages to False. Each page redraws the company
' block, a report title and two-line column headings chosen by repOrder. It then walks repDt from
' curRow, drawing group headings, bill rows, optional item lines and optional subtotal rows until
' RowPerPage counted lines are used. Form-level state carries over between calls: curRow and
' curPage move forward page by page, and the totGross to totTotal accumulators gather bill amounts
' over every page until the last page prints them as grand totals and zeroes them.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.Interaction
Imports WelsaVelCmsClasses

Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page event handler: sender is not read, and e supplies the Graphics to draw on and the
    ''' HasMorePages flag that tells the print engine whether to call again. Every x position is a
    ''' fixed page coordinate, with the left margin at 50 and rules running to 800. Each Point built
    ''' from a Single width is converted to whole units, so positions snap to integers.
    ''' </summary>
    Sub report_BillWiseRegister(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Running vertical cursor for the page. Each block adds its own height to it before
        ' drawing, so changing one increment shifts everything below it.
        Dim topmargin As Double
        Dim addr As String = String.Empty
        Dim str, str1 As String
        Dim strFont As Font
        Dim pen As Pen
        Dim brush As Brush
        Dim p1, p2 As Point
        Dim size As SizeF
        Dim fnt, fnt1 As Font
        str1 = String.Empty
        ' The page counter is only drawn when the report spans more than one page, so a
        ' single-page report has no "Page : 1 of 1" line.
        If TotalPage > 1 Then
            str1 = "Page : " & curPage & " of " & TotalPage
            strFont = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(str1, strFont)
            brush = Brushes.Black
            ' Right-aligns the text so it ends at x = 800. For example, a measured width of 120
            ' gives x = 50 + (750 - 120) = 680.
            p1 = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(str1, strFont, brush, p1)
            strFont.Dispose()
        End If
        ' Company block starts 30 units down, which leaves room for the page counter drawn at y =
        ' 10.
        topmargin = 30
        strFont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(CompanyModule.compname, strFont)
        brush = Brushes.Blue
        ' Centres the text on x = 450, the midpoint of 50 to 850. For example, a width of 300
        ' gives x = 50 + (800 - 300) / 2 = 300, so the text spans 300 to 600.
        p1 = New Point(50 + (800 - size.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.compname, strFont, brush, p1)
        ' Each Font is disposed before the variable is pointed at a new one, because a replaced
        ' font is not released by this method otherwise. Brushes come from the shared Brushes set,
        ' so they are never disposed here.
        strFont.Dispose()
        strFont = New Font("Arial", 10, FontStyle.Regular)
        ' A 40-unit step clears the 24-point company name before the 10-point address lines, which
        ' then step by 20 each.
        topmargin += 40
        size = e.Graphics.MeasureString(CompanyModule.companyadd, strFont)
        brush = Brushes.Black
        p1 = New Point(50 + (800 - size.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.companyadd, strFont, brush, p1)
        topmargin += 20
        size = e.Graphics.MeasureString(CompanyModule.companyAdd1, strFont)
        brush = Brushes.Black
        p1 = New Point(50 + (800 - size.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, strFont, brush, p1)
        topmargin += 20
        size = e.Graphics.MeasureString(CompanyModule.compphon, strFont)
        brush = Brushes.Black
        p1 = New Point(50 + (800 - size.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.compphon, strFont, brush, p1)
        topmargin += 23
        ' The title combines the upper-cased repFormat with the report date range in
        ' day-month-year form, and it is centred like the lines above it.
        str = "SALE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        strFont.Dispose()
        strFont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(str, strFont)
        brush = Brushes.Black
        p1 = New Point(50 + (800 - size.Width) / 2, topmargin)
        e.Graphics.DrawString(str, strFont, brush, p1)
        ' One 1-unit black pen draws every horizontal rule on the page. It is disposed on both
        ' exits, the continuation exit and the last-page exit.
        pen = New Pen(Color.Black, 1)
        ' The rule under the title marks the top of the column heading area.
        topmargin += 22
        p1 = New Point(50, topmargin)
        p2 = New Point(800, topmargin)
        e.Graphics.DrawLine(pen, p1, p2)
        ' Column headings take two lines. The first line names the grouping field that "order"
        ' rows will print, and the second line holds the per-bill columns. In Date order the date
        ' heads the group and Number, Party Name and Station sit on the second line. If repOrder
        ' matches none of the four values, no headings are drawn and strFont is still the 14-point
        ' title font.
        If repOrder = "Date" Then
            topmargin += 5
            strFont.Dispose()
            ' Each branch switches to 10-point bold Courier for the headings, after disposing the
            ' title font.
            strFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Date"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
            topmargin += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Party Name"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(130, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Station"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(300, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Gross"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            ' Amount headings are right-aligned to fixed edges that the data cells below share:
            ' Gross ends at 460, Disc. at 520, Tax at 580, Oth+- at 640, R.Off at 700 and Total at
            ' 795. For example, a heading 40 wide gives x = 370 + (90 - 40) = 420.
            p1 = New Point(370 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Disc."
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(460 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Tax"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(520 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Oth+-"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(580 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(640 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Total"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(705 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

        ElseIf repOrder = "Party" Then
            ' In Party order the group line carries Party Name at 50 and Station at 350, matching
            ' where "order" rows print lname and city. The bill line then starts with Number and
            ' Date.
            topmargin += 5
            strFont.Dispose()
            strFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Party Name"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Station"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            ' Station sits at 350 here, not 300 as in Date order, because the group line has the
            ' room for a 45-character party name before it.
            p1 = New Point(350, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            ' Second heading line: these columns match the left-aligned bill number at 50 and the
            ' date at 130 that Party-order "job" rows print.
            topmargin += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
            str = "Date"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(130, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)


            str = "Gross"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(370 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Disc."
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(460 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Tax"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(520 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Oth+-"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(580 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(640 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Total"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(705 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

        ElseIf repOrder = "Station" Then
            ' In Station order the city alone forms the group line, and the bill line adds Party
            ' Name at 210 after Number and Date.
            topmargin += 5
            strFont.Dispose()
            strFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Station"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            topmargin += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Date"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(130, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Party Name"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(210, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Gross"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(370 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Disc."
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(460 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Tax"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(520 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Oth+-"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(580 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(640 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Total"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(705 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

        ElseIf repOrder = "Status" Then
            ' In Status order the status text heads each group, and the bill line uses the same
            ' Number, Date and Party Name columns as Station order.
            topmargin += 5
            strFont.Dispose()
            strFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Status"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            topmargin += 15
            str = "Number"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Date"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(130, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Party Name"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(210, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Gross"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(370 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Disc."
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(460 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Tax"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(520 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Oth+-"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(580 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "R.Off"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(640 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Total"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(705 + (90 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

        End If

        ' When item detail is on, a third italic heading line labels the item rows. Its Qty, Rate
        ' and Amount headings are right-aligned to 600, 695 and 795, the same edges the item rows
        ' use.
        If repItem = "Yes" Then
            topmargin += 15
            strFont.Dispose()
            strFont = New Font("Arial", 10, FontStyle.Italic)
            str = "Product Description"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(80, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
            ' Any company type containing "OPTICAL" gets the lens-parameter heading. Otherwise the
            ' configured batch heading is used. Item rows print the same batch/sph/cyl/axis/addi
            ' string in either case.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                str = "Eye/Sph/Cyl/Axis/Add"
            Else
                str = setupmodule.Setting.BatchHeading
            End If
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(380, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Qty"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            ' Qty ends at x = 600. Rate and Amount are 100 wide and end at 695 and 795.
            p1 = New Point(540 + (60 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Rate"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(595 + (100 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)

            str = "Amount"
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            p1 = New Point(695 + (100 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
        Else
            ' Without the item heading line the cursor still moves by 20 rather than 15, so the
            ' rule below sits a little lower.
            topmargin += 20
        End If


        ' Closes the heading area with a full-width rule.
        topmargin += 15
        p1 = New Point(50, topmargin)
        p2 = New Point(800, topmargin)
        e.Graphics.DrawLine(pen, p1, p2)
        ' Steps back 10 so the first data row, which adds 18 before drawing, sits 8 units below
        ' the rule.
        topmargin -= 10

        ' Bold 8-point font shared by subtotal rows and the grand total line. It lives for the
        ' whole page and is disposed on both exits.
        fnt1 = New Font("Arial", 8, FontStyle.Bold)
        ' Counts printed lines for the page break. "order" and "job" rows always count. "item" and
        ' "total" rows count only when their option is on, because hidden rows take no space.
        Dim nn As Integer = 0
        ' curRow is 1-based, hence the i - 1 index. It must be 1 for the first page and holds the
        ' next unprinted row afterwards. An empty repDt skips the loop and goes straight to the
        ' closing rule.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Rows are told apart by their "tp" field. "order" marks a group heading, "job" a
            ' bill, "item" a product line of the bill and "total" a subtotal. Any other value
            ' draws nothing but still reaches the page-break check.
            If repDr("tp") = "order" Then
                strFont.Dispose()
                ' Group headings use 9-point bold Arial. The previous font, which may be the
                ' heading font or a row font, is disposed first.
                strFont = New Font("Arial", 9, FontStyle.Bold)
                nn += 1
                topmargin += 18
                If repOrder = "Date" Then
                    ' In Date order the group heading is the date field itself, placed under the
                    ' "Date" heading at 50.
                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                ElseIf repOrder = "Party" Then
                    ' Party names are cut to 45 characters so they end before the station column
                    ' at 350. Mid returns the whole string when it is shorter.
                    str = Mid(repDr("lname"), 1, 45)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                    ' Appending an empty string lets a null city field concatenate to an empty
                    ' string instead of failing as a string value. Cities are cut to 30
                    ' characters.
                    str = Mid(repDr("city") & "", 1, 30)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(350, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                ElseIf repOrder = "Station" Then
                    str = Mid(repDr("city") & "", 1, 30)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                ElseIf repOrder = "Status" Then
                    ' Status text is cut to 12 characters for the group line.
                    str = Mid(repDr("status"), 1, 12)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                End If
            ElseIf repDr("tp") = "job" Then
                strFont.Dispose()
                ' Bill rows start in 9-point bold. The Date branch switches to smaller fonts part
                ' way through, and the other branches keep this font for their amounts.
                strFont = New Font("Arial", 9, FontStyle.Bold)
                nn += 1
                topmargin += 18
                If repOrder = "Date" Then
                    ' In Date order the bill number is right-aligned so it ends at 120, just
                    ' before the party column at 130. A trailing " *" marks bills whose account
                    ' field is not "N".
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50 + (70 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    ' The party name is limited to 20 characters so it ends before the station
                    ' column at 300.
                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(130, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    strFont.Dispose()
                    ' The station is drawn in 6-point type and cut to 12 characters so it fits the
                    ' 70 units between 300 and the Gross column starting at 370.
                    strFont = New Font("Arial", 6, FontStyle.Regular)
                    str = Mid(repDr("city") & "", 1, 12)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(300, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)
                    strFont.Dispose()
                    ' Date-order amounts print in 8-point regular. Party, Station and Status
                    ' orders print their amounts in the 9-point bold font set above.
                    strFont = New Font("Arial", 8, FontStyle.Regular)

                    ' Amounts use a fixed number of decimals from setupmodule.Setting.Deci. With
                    ' Deci = 2 the format is "0.00", so 1250.5 prints as "1250.50". A zero or
                    ' negative gross prints "-" instead.
                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(370 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(460 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(520 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(580 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    ' Round-off is shown whenever it is not zero, so a negative adjustment such as
                    ' -0.40 prints. Gross, discount, tax and other show "-" for any value that is
                    ' zero or below.
                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(640 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    ' The bill total is not read from a single field. It is the sum of cash and
                    ' final, for example cash 0 and final 1180 gives 1180.00.
                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(705 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    ' Running totals add the raw values even when a cell printed "-", so negative
                    ' discounts or charges still affect the grand totals. These are form fields,
                    ' which is how they survive from page to page.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then
                    ' Outside Date order the bill number is left-aligned at 50 rather than
                    ' right-aligned, because no group date shares its line. The same " *" marker
                    ' is added when account is not "N".
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    ' The date field is drawn as it is stored, without reformatting.
                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(130, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(370 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(460 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(520 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(580 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(640 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(705 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Station" Then
                    ' Station order repeats the Party layout and adds the party name at 210, under
                    ' its Party Name heading.
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(130, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(210, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(370 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(460 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(520 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(580 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(640 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(705 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Status" Then
                    ' Status order uses the same bill line as Station order. The grouping status
                    ' already appeared on the preceding "order" row.
                    str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(50, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = repDr("date")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(130, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(210, topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(370 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(460 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(520 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(580 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(640 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, strFont)
                    brush = Brushes.Black
                    p1 = New Point(705 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, strFont, brush, p1)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                End If
            ElseIf repDr("tp") = "item" Then
                ' Item rows are only drawn and counted when item detail is on. When it is off they
                ' take no space and do not move the page break.
                If repItem = "Yes" Then
                    ' Each item row creates its own italic 8-point font and disposes it at the end
                    ' of the row.
                    fnt = New Font("Arial", 8, FontStyle.Italic)
                    nn += 1
                    topmargin += 18
                    ' The product name is cut to 20 characters and indented to 80, under the
                    ' Product Description heading.
                    str = Mid(repDr("billname"), 1, 20)
                    size = e.Graphics.MeasureString(str, fnt)
                    brush = Brushes.Black
                    p1 = New Point(80, topmargin)
                    e.Graphics.DrawString(str, fnt, brush, p1)

                    ' The batch and the four lens fields are always joined with slashes, so a
                    ' non-optical row whose lens fields are empty prints trailing separators.
                    str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    size = e.Graphics.MeasureString(str, fnt)
                    brush = Brushes.Black
                    p1 = New Point(380, topmargin)
                    e.Graphics.DrawString(str, fnt, brush, p1)

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' With multi-unit billing the quantity splits into whole packs and loose
                        ' units. For example, qty 25 with pack 12 prints Int(25 / 12) = 2 packs
                        ' ending at 560.
                        str = Int(Val(repDr("qty")) / repDr("pack"))
                        size = e.Graphics.MeasureString(str, fnt)
                        brush = Brushes.Black
                        p1 = New Point(500 + (60 - size.Width), topmargin)
                        e.Graphics.DrawString(str, fnt, brush, p1)
                    End If

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' The loose remainder is qty minus whole packs times pack size. With qty
                        ' 25 and pack 12 that is 25 - 24 = 1, right-aligned to 600.
                        str = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        ' Without multi-unit billing the quantity uses the same decimal format as
                        ' the amounts.
                        str = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    size = e.Graphics.MeasureString(str, fnt)
                    brush = Brushes.Black
                    p1 = New Point(540 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt, brush, p1)

                    str = Format(Val(repDr("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                    size = e.Graphics.MeasureString(str, fnt)
                    brush = Brushes.Black
                    p1 = New Point(595 + (100 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt, brush, p1)

                    str = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                    size = e.Graphics.MeasureString(str, fnt)
                    brush = Brushes.Black
                    p1 = New Point(695 + (100 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt, brush, p1)
                    fnt.Dispose()
                End If

            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows are only drawn and counted when repTotal is "Yes".
                If repTotal = "Yes" Then
                    nn += 1
                    ' A 19-unit step with a 1-unit nudge after the rule puts the subtotal text
                    ' just below its own short rule.
                    topmargin += 19
                    ' The subtotal rule runs from 270, where the label starts, to the right edge,
                    ' so it sits over the amount columns only.
                    p1 = New Point(270, topmargin)
                    p2 = New Point(800, topmargin)
                    e.Graphics.DrawLine(pen, p1, p2)
                    topmargin += 1
                    ' The subtotal's label comes from its billname field.
                    str = repDr("billname")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(270, topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(370 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(460 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(520 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(580 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(640 + (60 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                    ' The total cell is shown only when the row's total field is positive, but the
                    ' value printed is cash plus final, matching how bill rows compute their Total
                    ' column.
                    str = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(str, fnt1)
                    brush = Brushes.Black
                    p1 = New Point(705 + (90 - size.Width), topmargin)
                    e.Graphics.DrawString(str, fnt1, brush, p1)

                End If
            End If
            ' When the page has used RowPerPage counted lines, curRow moves to the next row so the
            ' next call resumes there. A row that is not counted never triggers the break.
            If nn >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' Closing rule under the last row drawn on this page.
        topmargin += 25
        p1 = New Point(50, topmargin)
        p2 = New Point(800, topmargin)
        e.Graphics.DrawLine(pen, p1, p2)
        ' Whether another page follows depends only on curPage against TotalPage, not on whether
        ' rows remain. TotalPage therefore has to agree with how RowPerPage splits the counted
        ' rows.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is advanced here, so the footer below already names the next page.
            curPage += 1
            'footer start
            topmargin += 10
            strFont.Dispose()
            strFont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            ' The continuation note is right-aligned to 800 using the same offset as the page
            ' counter.
            p1 = New Point(50 + (750 - size.Width), topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
            'footer end
            strFont.Dispose()
            ' Early exit releases the page-level font, the subtotal font and the pen, because the
            ' grand total code below is skipped.
            fnt1.Dispose()
            pen.Dispose()
            Exit Sub
        End If
        'grand total

        topmargin += 10
        ' Grand totals appear only on the final page. They use the accumulators filled by bill
        ' rows across all pages.
        str = "Grand Totals : "
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(270, topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)

        str = IIf(totGross > 0, Format(totGross, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(370 + (90 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        ' Each accumulator is zeroed right after it prints so the next print run starts from zero.
        totGross = 0

        str = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(460 + (60 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        totDisc = 0

        str = IIf(totTax > 0, Format(totTax, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(520 + (60 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        totTax = 0

        str = IIf(totOther > 0, Format(totOther, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(580 + (60 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        totOther = 0

        ' Like the bill rows, the round-off total prints when not zero, so a negative net
        ' adjustment still shows.
        str = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(640 + (60 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        totRoff = 0

        ' The grand total is the sum of cash plus final across every bill, not a sum of the
        ' subtotal rows.
        str = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", setupmodule.Setting.Deci)), "-")
        size = e.Graphics.MeasureString(str, fnt1)
        brush = Brushes.Black
        p1 = New Point(705 + (90 - size.Width), topmargin)
        e.Graphics.DrawString(str, fnt1, brush, p1)
        totTotal = 0

        'GRAND TOTAL END
        topmargin += 19
        ' Full-width rule closing the grand total line.
        p1 = New Point(50, topmargin)
        p2 = New Point(800, topmargin)
        e.Graphics.DrawLine(pen, p1, p2)
        topmargin += 1
        'footer start
        strFont.Dispose()
        strFont = New Font("Arial", 7, FontStyle.Regular)
        ' The end marker is drawn at 7 points and right-aligned to 800 on the same line as the
        ' optional print stamp.
        str = "**** End of document ****"
        size = e.Graphics.MeasureString(str, strFont)
        brush = Brushes.Black
        p1 = New Point(50 + (750 - size.Width), topmargin)
        e.Graphics.DrawString(str, strFont, brush, p1)
        ' PrintReportDateTime selects the stamp: "N" prints nothing, "D" prints the date only and
        ' "T" adds the time in 24-hour form.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            size = e.Graphics.MeasureString(str, strFont)
            brush = Brushes.Black
            ' The stamp sits at the left margin, opposite the right-aligned end marker.
            p1 = New Point(50, topmargin)
            e.Graphics.DrawString(str, strFont, brush, p1)
        End If
        strFont.Dispose()
        fnt1.Dispose()
        pen.Dispose()
        ' Clearing HasMorePages ends the print job after this last page.
        e.HasMorePages = False
        'footer end

    End Sub


End Class
