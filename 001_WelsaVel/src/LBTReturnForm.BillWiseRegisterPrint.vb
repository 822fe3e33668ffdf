' Draws one page of a sales register for each print-page event, from the prepared table repDt,
' whose rows each carry a tp tag: group heading, bill, item line or group subtotal. Each call
' draws the company header, a title with the date range and column headings chosen by repOrder. It
' then draws rows from curRow onward until RowPerPage rows have been counted, and closes the page
' with a rule. Page state lives in form fields and is shared between calls: curRow, curPage,
' TotalPage and the tot* accumulators. Bill rows add to the accumulators, and the last page prints
' them as grand totals and clears them. curRow and curPage are never reset here, so whatever
' starts a new print run has to set them again, with curRow at 1 or more so that the row index is
' valid.
Imports WavesApp.OtherDBEntities
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports AccountingSoftware.TransactionModules
Imports System.Data.SqlClient
Imports WavesApp.CoupaInventoryModule
Imports WavesApp.CoupaAssetModule
Imports TaxProEWB.API
Imports System.IO.Compression
Imports System.Web.Script.Serialization

Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print-page handler for the sales register, called once per printed page. Paging state lives
    ''' in fields, not locals: curRow (1-based next row of repDt), curPage, TotalPage and the tot*
    ''' accumulators all carry over from one call to the next.
    ''' </summary>
    Public Sub report_BillWiseRegister(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim upper As String = String.Empty
        ' A Double running position. It is converted to an Integer wherever a Point is built, so
        ' fractional values from centring are rounded at that moment. For example, 50 + (800 -
        ' 301) / 2 = 299.5 becomes 300.
        Dim topMargin As Double
        Dim drawPen As Pen
        ' Only the stock Brushes.Black and Brushes.Blue are assigned here. They are shared library
        ' brushes, so they are never disposed, unlike the fonts and the pen.
        Dim drawbrush As Brush
        ' drawPoint places text, and drawPointFrom and drawPointTo give the two ends of each
        ' horizontal rule.
        Dim drawPoint As Point, drawPointFrom As Point, drawPointTo As Point
        ' drawFont is recreated and disposed many times over. drawFontTot lives from after the
        ' header rule until the page ends. drawFontTax is created and disposed within each item
        ' row.
        Dim drawFont As Font, drawFontTot As Font, drawFontTax As Font
        ' Holds the last measured text size. Its Width is what both centring (800 - width) / 2 and
        ' right-alignment (column width - width) depend on.
        Dim t As SizeF
        Dim pPrintString As String = String.Empty
        ' The page counter is drawn only when the report spans more than one page. Its right edge
        ' lands on x = 800, matching the right end of the horizontal rules.
        If TotalPage > 1 Then
            ' curPage is the 1-based number of the page being drawn. It is only advanced further
            ' down, once this page is known not to be the last.
            pPrintString = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Right-aligning against 750 from the 50 margin puts the end of the text at 800. A
            ' 120-wide string starts at 50 + 630 = 680.
            drawPoint = New Point(50 + (750 - t.Width), 10)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            drawFont.Dispose()
        End If
        ' topMargin is the running y position. Every block below adds its own spacing to it, so
        ' changing one increment shifts everything drawn after it.
        topMargin = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        ' compname is drawn in 24-point bold blue. Its measured width must be taken with the same
        ' font it is drawn with, or the centring is off.
        t = New SizeF(e.Graphics.MeasureString(compname, drawFont))
        drawbrush = Brushes.Blue
        ' The text is placed by adding half of the space left in 800 to the 50 margin. For
        ' example, a 300-wide name starts at 50 + (800 - 300) / 2 = 300.
        drawPoint = New Point(50 + (800 - t.Width) / 2, topMargin)
        e.Graphics.DrawString(compname, drawFont, drawbrush, drawPoint)

        ' The large title font is released before the variable is reused. The Arial 10 font made
        ' next then serves all three address lines.
        drawFont.Dispose()
        drawFont = New Font("Arial", 10, FontStyle.Regular)
        ' The 40-point step below the company name leaves room for its 24-point height. The
        ' address lines that follow only need 20 each.
        topMargin += 40
        t = New SizeF(e.Graphics.MeasureString(companyadd, drawFont))
        drawbrush = Brushes.Black
        drawPoint = New Point(50 + (800 - t.Width) / 2, topMargin)
        e.Graphics.DrawString(companyadd, drawFont, drawbrush, drawPoint)

        topMargin += 20
        ' companyAdd1 is centred with the same formula, so an empty value draws nothing but still
        ' takes up its 20 of height.
        t = New SizeF(e.Graphics.MeasureString(companyAdd1, drawFont))
        drawbrush = Brushes.Black
        drawPoint = New Point(50 + (800 - t.Width) / 2, topMargin)
        e.Graphics.DrawString(companyAdd1, drawFont, drawbrush, drawPoint)

        topMargin += 20
        ' The phone line is the last of the three lines that share the Arial 10 font.
        t = New SizeF(e.Graphics.MeasureString(compphon, drawFont))
        drawbrush = Brushes.Black
        drawPoint = New Point(50 + (800 - t.Width) / 2, topMargin)
        e.Graphics.DrawString(compphon, drawFont, drawbrush, drawPoint)

        ' 23 rather than 20 gives a little more room above the larger 14-point title.
        topMargin += 23
        ' The title uses repFormat upper-cased, with the date range in dd-MM-yyyy form.
        pPrintString = "SALE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ' This Courier font replaces the Arial 10 one without disposing it first. Only the title
        ' font is disposed right after use.
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
        drawbrush = Brushes.Black
        drawPoint = New Point(50 + (800 - t.Width) / 2, topMargin)
        e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        drawFont.Dispose()

        ' This one pen draws every rule on the page, including the subtotal and grand-total lines.
        drawPen = New Pen(Color.Black, 1)
        ' This rule separates the title from the column headings.
        topMargin += 22
        drawPointFrom = New Point(50, topMargin)
        drawPointTo = New Point(800, topMargin)
        e.Graphics.DrawLine(drawPen, drawPointFrom, drawPointTo)

        ' Column headings differ by grouping, and their x positions must match the ones used for
        ' the rows below. The amount columns are right-aligned with x + (w - width), giving right
        ' edges at Gross 460, Disc 520, Tax 580, Oth 640, R.Off 700 and Total 795. If repOrder
        ' holds any other value, no column headings are printed.
        If repOrder = "Date" Then
            ' Each heading layout draws two lines, 5 and then 15 below the rule. The grouping
            ' field sits on the first line and the bill fields on the second.
            topMargin += 5
            ' This bold Courier font is used for both heading lines of the branch. It is disposed
            ' later at the item heading or just before the rows start.
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            pPrintString = "Date"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' "Date" sits alone on the first heading line at the left margin, matching where the
            ' Date group heading rows are drawn.
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            topMargin += 15
            pPrintString = "Number"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Party Name"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Party Name at 130 and Station at 300 match the x positions the Date-order bill rows
            ' use for lname and city.
            drawPoint = New Point(130, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Station"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(300, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Gross"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' For example, a heading 40 wide starts at 370 + (90 - 40) = 420, so it ends at 460.
            drawPoint = New Point(370 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Disc."
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' "Disc." ends at 460 + 60 = 520, where the discount amounts of bill and subtotal rows
            ' also end.
            drawPoint = New Point(460 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Tax"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(520 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Oth+-"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(580 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "R.Off"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(640 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Total"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' The Total column starts at 705, not 700, leaving a 5-wide gap after R.Off. Its right
            ' edge at 795 sits 5 inside the 800 rule.
            drawPoint = New Point(705 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        ElseIf repOrder = "Party" Then
            ' In Party order, the first heading line carries both group fields, Party Name at 50
            ' and Station at 350, matching the party heading rows.
            topMargin += 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            pPrintString = "Party Name"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Station"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' 350 is the x where the party group heading row prints the city.
            drawPoint = New Point(350, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            topMargin += 15
            pPrintString = "Number"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Date"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' On the second line, Number at 50 and Date at 130 match where Party-order bill rows
            ' print challan and date.
            drawPoint = New Point(130, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Gross"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(370 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Disc."
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(460 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Tax"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(520 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Oth+-"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(580 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "R.Off"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(640 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Total"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(705 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        ElseIf repOrder = "Station" Then
            ' In Station order, only Station sits on the first line. The second line lists Number,
            ' Date and Party Name at 50, 130 and 210.
            topMargin += 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            pPrintString = "Station"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            topMargin += 15
            pPrintString = "Number"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Date"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(130, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Party Name"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Party Name at 210 matches where Station-order and Status-order bill rows print
            ' lname.
            drawPoint = New Point(210, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Gross"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(370 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Disc."
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(460 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Tax"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(520 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Oth+-"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(580 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "R.Off"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(640 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Total"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(705 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        ElseIf repOrder = "Status" Then
            ' The Status layout matches the Station layout, with Status in place of Station on the
            ' first line.
            topMargin += 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            pPrintString = "Status"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            topMargin += 15
            pPrintString = "Number"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Date"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(130, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Party Name"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(210, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Gross"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(370 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Disc."
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(460 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Tax"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(520 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Oth+-"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(580 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "R.Off"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(640 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Total"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(705 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        End If
        ' The item sub-heading is printed only when item lines are requested. Its Qty, Rate and
        ' Amount right edges (600, 695, 795) match the item rows.
        If repItem = "Yes" Then
            topMargin += 15
            drawFont.Dispose()
            ' The italic font matches the 8-point italic used for the item rows themselves, so
            ' item lines read as subordinate to bills.
            drawFont = New Font("Arial", 10, FontStyle.Italic)
            pPrintString = "Product Description"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Indented to 80, the same x where each item row's bill name starts, to set item lines
            ' apart from bill rows at 50.
            drawPoint = New Point(80, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            ' Companies whose type contains OPTICAL get the lens-field heading. All others get the
            ' configured batch heading. The item row below prints the same five fields in either
            ' case.
            If InStr(comptype, "OPTICAL") > 0 Then pPrintString = "Eye/Sph/Cyl/Axis/Add" Else pPrintString = Setting.BatchHeading
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' 380 is the x where each item row begins its batch and lens text.
            drawPoint = New Point(380, topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Qty"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Qty ends at 600. With multi-unit billing, the pack count prints in a further column
            ' ending at 560, which has no heading of its own.
            drawPoint = New Point(540 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Rate"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            ' Rate is right-aligned in a 100-wide column ending at 695, and Amount in one ending
            ' at 795. Both match the item rows.
            drawPoint = New Point(595 + (100 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            pPrintString = "Amount"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(695 + (100 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
        Else
            ' Without the item heading, the gap before the rule is 20 instead of the item line's
            ' 15.
            topMargin += 20
        End If
        ' This 15 applies in both cases, so the rule falls 15 below the last heading line or 35
        ' below the bill headings.
        topMargin += 15

        drawPointFrom = New Point(50, topMargin)
        drawPointTo = New Point(800, topMargin)
        ' This rule closes the heading block. Rows are measured from it.
        e.Graphics.DrawLine(drawPen, drawPointFrom, drawPointTo)
        ' Pulling back 10 means the first row, which adds 18 before it is drawn, sits 8 below the
        ' rule.
        topMargin -= 10

        ' The heading font is released here. From now on each row makes its own drawFont.
        drawFont.Dispose()
        ' This bold 8-point font is shared by the subtotal rows and the grand-total line.
        drawFontTot = New Font("Arial", 8, FontStyle.Bold)
        ' Rctr walks repDt by 1-based position. vCtr counts only the rows actually drawn on this
        ' page and is checked against RowPerPage after every row.
        Dim Rctr, vCtr As Integer
        vCtr = 0
        ' curRow is 1-based, so the row index is Rctr - 1. Each page resumes at the row after the
        ' last one counted on the previous page.
        For Rctr = curRow To repDt.Rows.Count
            ' repDr is a form field rather than a local, so it still holds the last row read after
            ' this handler returns.
            repDr = repDt.Rows(Rctr - 1)
            ' Each row's tp decides its layout. "order" is a group heading, "job" a bill, "item"
            ' an item line and "total" a group subtotal. A row with any other tp draws nothing and
            ' is not counted toward the page.
            If repDr("tp") = "order" Then
                ' Group headings use a 9-point bold font, made fresh for the row and disposed
                ' after the row is processed.
                drawFont = New Font("Arial", 9, FontStyle.Bold)
                ' Each counted row moves down 18, so RowPerPage times 18 roughly sets the height
                ' taken by the body.
                vCtr = vCtr + 1
                topMargin = topMargin + 18
                If repOrder = "Date" Then
                    ' The date is drawn exactly as stored in the column, with no formatting
                    ' applied here.
                    pPrintString = repDr("date")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
                ElseIf repOrder = "Party" Then
                    ' Party names are cut to 45 characters in the group heading but to 20 in bill
                    ' rows.
                    pPrintString = Mid(repDr("lname"), 1, 45)
                    ' Mid returns the whole string when it is shorter than the limit, so short
                    ' names print unchanged.
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Appending "" lets a null city print as blank.
                    pPrintString = Mid(repDr("city") & "", 1, 30)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(350, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
                ElseIf repOrder = "Station" Then
                    ' In Station order the city is the group key and prints at the left margin,
                    ' cut to 30 characters.
                    pPrintString = Mid(repDr("city") & "", 1, 30)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
                ElseIf repOrder = "Status" Then
                    ' Status headings are cut to 12 characters.
                    pPrintString = Mid(repDr("status"), 1, 12)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
                End If
            ElseIf repDr("tp") = "job" Then
                ' Bill rows start in 9-point bold. Each layout below either keeps that font or
                ' swaps it before drawing the amounts.
                drawFont = New Font("Arial", 9, FontStyle.Bold)
                ' A bill row always counts toward the page, whichever repOrder layout draws it.
                vCtr = vCtr + 1
                topMargin = topMargin + 18
                If repOrder = "Date" Then
                    ' In Date order, a star follows the bill number when account is anything other than "N".
                    pPrintString = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' The party name is limited to 20 characters so that it fits between x = 130
                    ' and the station column at 300.
                    pPrintString = Mid(repDr("lname"), 1, 20)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(130, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' The station prints in a 6-point font, cut to 12 characters, so it fits the
                    ' 70-wide gap before the Gross column.
                    drawFont.Dispose()
                    drawFont = New Font("Arial", 6, FontStyle.Regular)
                    pPrintString = Mid(repDr("city") & "", 1, 12)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(300, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    drawFont.Dispose()
                    ' Only the Date layout switches the amounts to regular 8-point. The other
                    ' layouts draw them in the bold 9-point font.
                    drawFont = New Font("Arial", 8, FontStyle.Regular)
                    ' Amount columns print "-" for zero or negative values. The value is formatted
                    ' with Setting.Deci decimals: with Deci = 2 the format is "0.00", so 12.5
                    ' prints as "12.50".
                    pPrintString = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    ' Right-aligned so the figure ends at 460, under the Gross heading. A wider
                    ' figure simply starts further left.
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Discount, tax and other charges each show "-" unless positive, using the
                    ' same decimal format as gross.
                    pPrintString = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Other charges end at 640, under the "Oth+-" heading.
                    pPrintString = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Round-off can be negative, so it prints whenever it is non-zero instead of
                    ' only when positive.
                    pPrintString = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' The bill total is cash plus final. The same sum feeds totTotal below.
                    pPrintString = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    ' This check uses the same cash-plus-final sum that is printed, so a bill
                    ' whose two parts sum to zero or less shows "-".
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Raw values are accumulated, so a negative amount shown as "-" still lowers
                    ' the grand total.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    ' The total accumulator takes cash plus final rather than any separate total
                    ' column, matching what each bill row shows.
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Party" Then
                    ' In this layout the amounts keep the 9-point bold font, because it is not
                    ' switched to 8-point as in Date order.
                    drawFont.Dispose()
                    ' The font is released and remade with the same 9-point bold style, so the
                    ' amounts below print bold in this layout.
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    ' Here the star follows the bill number when account is anything other than
                    ' "N".
                    pPrintString = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' With the party already shown in the group heading, the bill row carries the
                    ' date at 130 instead of a name.
                    pPrintString = repDr("date")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(130, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' The amount columns use the same x positions and dash rules as the Date
                    ' layout, so the headings line up in every grouping.
                    pPrintString = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Every layout adds the same six values, so the grand totals do not depend on
                    ' which grouping was chosen.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Station" Then
                    drawFont.Dispose()
                    ' As in Party order, amounts stay in 9-point bold for Station order.
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    pPrintString = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = repDr("date")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(130, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' The party name prints at 210 here, after the date, since the station is the
                    ' group key.
                    pPrintString = Mid(repDr("lname"), 1, 20)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(210, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Gross ends at 460, as in the other layouts.
                    pPrintString = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' These accumulators persist across pages, because they are form fields and
                    ' not locals.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Status" Then
                    drawFont.Dispose()
                    ' Status order uses the same font and positions as Station order for its bill
                    ' rows.
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    pPrintString = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(50, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = repDr("date")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(130, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' lname is cut to 20 characters, as in every bill layout.
                    pPrintString = Mid(repDr("lname"), 1, 20)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(210, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

                    ' Accumulated exactly as in the other three layouts.
                    totGross = totGross + Val(repDr("gross"))
                    totDisc = totDisc + Val(repDr("disc"))
                    totTax = totTax + Val(repDr("tax"))
                    totOther = totOther + Val(repDr("other"))
                    totRoff = totRoff + Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                End If
            ElseIf repDr("tp") = "item" Then
                ' Item rows take up page space and count toward RowPerPage only when item lines
                ' are requested. Otherwise they are passed over entirely.
                If repItem = "Yes" Then
                    ' A fresh italic 8-point font is made for each item row and disposed once the
                    ' row's columns are drawn.
                    drawFontTax = New Font("Arial", 8, FontStyle.Italic)
                    vCtr = vCtr + 1
                    topMargin = topMargin + 18
                    ' billname holds the product text on item rows, cut to 20 characters so it
                    ' ends before the batch text at 380.
                    pPrintString = Mid(repDr("billname"), 1, 20)
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(80, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)
                    ' The batch and the four lens fields are always joined with slashes, whatever
                    ' the company type.
                    pPrintString = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(380, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)
                    ' With multi-unit billing, qty is split into whole packs, printed in a column
                    ' ending at 560, and a remainder, printed ending at 600.
                    If Setting.MultiUnitBill = "Y" Then
                        ' The whole-pack count is qty divided by pack, passed through Int. For
                        ' positive values this drops the fraction: qty 25 with pack 12 gives 2.
                        pPrintString = Int(Val(repDr("qty")) / repDr("pack"))
                        t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                        drawbrush = Brushes.Black
                        ' This pack count ends at 560, just left of the Qty column, which ends at
                        ' 600.
                        drawPoint = New Point(500 + (60 - t.Width), topMargin)
                        e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)
                    End If
                    ' For example, qty 25 with pack 12 gives 2 in the pack column here above and
                    ' 25 - 2 * 12 = 1 here. Without multi-unit billing, qty is printed with
                    ' Setting.Deci decimals.
                    If Setting.MultiUnitBill = "Y" Then pPrintString = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")) Else pPrintString = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    ' In multi-unit mode the remainder prints as computed, with no decimal format
                    ' applied. Only the plain qty path uses Setting.Deci decimals.
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(540 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)

                    ' Rate and amount always print as numbers, even when zero. Unlike bill
                    ' amounts, they never become "-".
                    pPrintString = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(595 + (100 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)

                    ' Item amounts are not added to any accumulator, so item lines never change
                    ' the grand totals.
                    pPrintString = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTax))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(695 + (100 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTax, drawbrush, drawPoint)
                    ' The row's italic font is released here, before the next row creates its own.
                    drawFontTax.Dispose()
                End If
            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows are drawn only when group totals are requested. Like item rows,
                ' they count toward the page only when drawn.
                If repTotal = "Yes" Then
                    ' A drawn subtotal counts as one row toward RowPerPage, even though it also
                    ' draws a rule.
                    vCtr = vCtr + 1
                    ' The extra pixel over the usual 18, plus the one added after the rule, keeps
                    ' the rule clear of the row above and the label clear of the rule.
                    topMargin = topMargin + 19
                    ' The short rule spans 270 to 800, covering the label and the amount columns
                    ' but not the bill number and date columns.
                    drawPointFrom = New Point(270, topMargin)
                    drawPointTo = New Point(800, topMargin)
                    e.Graphics.DrawLine(drawPen, drawPointFrom, drawPointTo)
                    topMargin = topMargin + 1
                    ' billname supplies the subtotal's label, printed from x = 270 where the short
                    ' rule starts.
                    pPrintString = repDr("billname")
                    ' Subtotal text uses the shared bold 8-point drawFontTot, which is not
                    ' disposed per row.
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(270, topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    ' Subtotal figures come from the row's own columns. They are not added to the
                    ' tot* fields, so grand totals are the same whether or not subtotals print.
                    pPrintString = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    pPrintString = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    ' Subtotal round-off follows the same rule as the bill rows: it prints
                    ' whenever it is non-zero.
                    pPrintString = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

                    ' Whether the dash shows depends on the total column, while the figure printed
                    ' is cash plus final.
                    pPrintString = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
                    drawbrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - t.Width), topMargin)
                    e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
                End If
            End If
            drawFont.Dispose()
            ' Once RowPerPage rows are counted, the next page starts at the following row. Rows
            ' that draw nothing are not counted.
            If vCtr >= RowPerPage Then
                ' Continuing the example: with curRow 1 and RowPerPage 40, if three rows are
                ' skipped the 40th counted row is at Rctr 43, so curRow becomes 44. If the table
                ' runs out first, curRow keeps its value from the start of this page.
                curRow = Rctr + 1
                ' Leaving here also skips the rest of the table for this page. The remaining rows
                ' are drawn when the next page event resumes at curRow.
                Exit For
            End If
        Next Rctr
        ' The 25 leaves room below the last row before the closing rule.
        topMargin = topMargin + 25

        ' This closing rule is drawn on every page, whether or not it is the last.
        drawPointFrom = New Point(50, topMargin)
        drawPointTo = New Point(800, topMargin)
        e.Graphics.DrawLine(drawPen, drawPointFrom, drawPointTo)
        ' Whether another page follows depends only on curPage against TotalPage, not on how many
        ' rows remain. TotalPage therefore has to be worked out with the same RowPerPage and row
        ' counting used here.
        If curPage < TotalPage Then
            ' Setting this flag makes the print system raise this handler again for the next page,
            ' with curRow and the accumulators as this page left them.
            e.HasMorePages = True
            ' The page number is advanced before the notice is drawn, so "Continue on Page" shows
            ' the number of the next page.
            curPage += 1
            ' The notice sits 10 below the closing rule and is right-aligned to end at 800, the
            ' same way as the page counter at the top.
            topMargin = topMargin + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            pPrintString = "Continue on Page " & curPage
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50 + (750 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            drawFont.Dispose()
            ' Both the shared total font and the pen are released here, because Exit Sub skips the
            ' disposals at the end of the last-page branch.
            drawFontTot.Dispose()
            drawPen.Dispose()
            Exit Sub
        Else
            ' Grand totals are printed only on the last page. They cover every bill row summed on
            ' all pages of this print run.
            topMargin = topMargin + 10
            ' The label starts at 270, the same x as subtotal labels, so grand totals line up
            ' under the subtotals.
            pPrintString = "Grand Totals : "
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(270, topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)

            ' Gross, discount, tax, other and total print only when their sum is positive. A net
            ' negative sum shows "-".
            pPrintString = IIf(totGross > 0, Format(totGross, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(370 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            ' Each accumulator is cleared right after it is printed, so a later print starts from
            ' zero. curPage and curRow are not reset here.
            totGross = 0

            ' Each value is printed before its accumulator is cleared. Reversing the two steps
            ' would print zero or "-".
            pPrintString = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(460 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            totDisc = 0

            pPrintString = IIf(totTax > 0, Format(totTax, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(520 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            totTax = 0

            pPrintString = IIf(totOther > 0, Format(totOther, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(580 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            totOther = 0

            ' As on the rows, round-off shows when non-zero and the other totals only when
            ' positive.
            pPrintString = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(640 + (60 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            totRoff = 0

            ' The grand total is the running sum of cash plus final over all bill rows, matching
            ' the Total column of the bill rows.
            pPrintString = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", Setting.Deci)), "-")
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFontTot))
            drawbrush = Brushes.Black
            drawPoint = New Point(705 + (90 - t.Width), topMargin)
            e.Graphics.DrawString(pPrintString, drawFontTot, drawbrush, drawPoint)
            totTotal = 0

            ' 19 below the totals line, the same gap a subtotal row leaves above its rule.
            topMargin += 19

            drawPointFrom = New Point(50, topMargin)
            drawPointTo = New Point(800, topMargin)
            e.Graphics.DrawLine(drawPen, drawPointFrom, drawPointTo)
            ' The extra pixel keeps the small end-marker text clear of the final rule.
            topMargin = topMargin + 1

            ' A 7-point font is used for both the end marker and the optional print date, which
            ' share this line.
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            pPrintString = "**** End of document ****"
            t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
            drawbrush = Brushes.Black
            drawPoint = New Point(50 + (750 - t.Width), topMargin)
            ' The end marker is right-aligned to end at 800.
            e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)

            ' "D" prints the date only and "T" the date and time. The line shares its row with the
            ' end marker, at the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                ' If PrintReportDateTime holds any value other than "N", "D" or "T", pPrintString
                ' still holds the end marker text, and that text is drawn at the left margin.
                If Setting.PrintReportDateTime = "D" Then
                    ' Today.Date gives midnight of the current day, so only the dd-MMM-yyyy part
                    ' matters here.
                    pPrintString = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ' The time uses the 24-hour HH format with seconds.
                    pPrintString = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                t = New SizeF(e.Graphics.MeasureString(pPrintString, drawFont))
                drawbrush = Brushes.Black
                drawPoint = New Point(50, topMargin)
                e.Graphics.DrawString(pPrintString, drawFont, drawbrush, drawPoint)
            End If
            ' The end-marker font, the total font and the pen are released only on this final page
            ' path. The continuation path releases its own before exiting.
            drawFont.Dispose()
            drawFontTot.Dispose()
            drawPen.Dispose()

            ' Returning with no more pages ends the print job.
            e.HasMorePages = False
        End If
    End Sub
End Class
