' Prints a multi-page report of bills with their product lines, as a PrintPage handler. Each call
' draws a centred company header and a three-line column heading. It then walks the form's report
' table repDt from the shared row cursor curRow, drawing one line per row according to its "tp"
' value until RowPerPage lines are used. Bill ("job") rows feed running totals kept in form
' fields, and curPage is compared with the precomputed TotalPage to decide whether to request
' another page or to print the grand totals and footer. The caller must prepare curRow, curPage,
' TotalPage, RowPerPage and repDt before printing; the last page resets cursor, page number and
' totals.
Imports System.Math
Imports Font = System.Drawing.Font
Imports DataTable = System.Data.DataTable
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form
#Region "Party Bill Wise Group Product"

    ''' <summary>
    ''' Runs once per printed page. Column values use fixed x offsets shared by headings and rows.
    ''' Numeric cells are right-aligned by taking the measured text width away from a column's right
    ''' edge.
    ''' </summary>
    Public Sub report_BillGroupProductPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printthis As String = String.Empty
        Dim printFont, BoldFont, WaterMarkFont, ItemDetailFont, FooterFont As System.Drawing.Font
        Dim pageSize, WaterMarkSize As SizeF
        Dim printBrush, WaterMark, FooterBrush As Brush
        Dim printPoint, WaterMarkLoc, FooterLoc, printPoint1, printPoint2 As System.Drawing.Point
        Dim MyPen As Pen
        ' totalWidth is the span used for rules, for centring header text and for right-aligning
        ' page-level text; column offsets below do not depend on it.
        Dim totalWidth As Double = 750
        Dim pageTop As Double
        Dim thisRow As Integer
        Dim curRowCount As Integer

        ' Any remark setting other than "Not Req." widens the span to 1080. This moves the header
        ' centre, page counter, rules and footer text, but no column position changes.
        If txtRemarkCond.Text <> "Not Req." Then
            totalWidth = 1080
        End If

        ' The page counter is drawn only for multi-page reports, at y=10 above the header,
        ' right-aligned to end at 50 + totalWidth.
        If TotalPage > 1 Then
            printthis = "Page : " & curPage & " of " & TotalPage
            WaterMarkFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            WaterMarkSize = New SizeF(e.Graphics.MeasureString(printthis, WaterMarkFont))
            WaterMark = New SolidBrush(Drawing.Color.Black)
            ' Example: totalWidth 750 and text 120 wide give x = 50 + 630 = 680, so the text ends
            ' at 800. The Double result is converted to Integer when passed to Point.
            WaterMarkLoc = New System.Drawing.Point(50 + (totalWidth - WaterMarkSize.Width), 10)
            e.Graphics.DrawString(printthis, WaterMarkFont, WaterMark, WaterMarkLoc)
        End If
        ' pageTop is the running y position. Each block adds its own line height to it before or
        ' after drawing.
        pageTop = 30
        printFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        pageSize = New SizeF(e.Graphics.MeasureString(compname, printFont))
        printBrush = New SolidBrush(Drawing.Color.Blue)
        ' Centres text on 50 + (totalWidth + 50) / 2. For width 750 and a name 300 wide, x = 50 +
        ' (800 - 300) / 2 = 300, so the text spans 300..600 around 450.
        printPoint = New System.Drawing.Point(50 + (totalWidth + 50 - pageSize.Width) / 2, CInt(pageTop))
        e.Graphics.DrawString(compname, printFont, printBrush, printPoint)

        ' The two address lines and the phone line reuse the same centring formula in Arial 10,
        ' spaced 20 apart.
        printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        pageTop = pageTop + 40
        pageSize = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50 + (totalWidth + 50 - pageSize.Width) / 2, CInt(pageTop))
        e.Graphics.DrawString(companyadd, printFont, printBrush, printPoint)

        pageTop = pageTop + 20
        pageSize = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50 + (totalWidth + 50 - pageSize.Width) / 2, CInt(pageTop))
        e.Graphics.DrawString(companyAdd1, printFont, printBrush, printPoint)

        pageTop = pageTop + 20
        pageSize = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50 + (totalWidth + 50 - pageSize.Width) / 2, CInt(pageTop))
        e.Graphics.DrawString(compphon, printFont, printBrush, printPoint)

        pageTop = pageTop + 23
        ' The title joins repFormat with the report's date range, with both dates shown as
        ' dd-MM-yyyy.
        printthis = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        printFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50 + (totalWidth + 50 - pageSize.Width) / 2, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        ' One 1-unit black pen draws every rule on the page. Full-width rules run from x=50 to 50
        ' + totalWidth.
        MyPen = New Pen(Drawing.Color.Black, 1)
        pageTop = pageTop + 22
        printPoint1 = New System.Drawing.Point(50, CInt(pageTop))
        printPoint2 = New System.Drawing.Point(totalWidth + 50, CInt(pageTop))
        e.Graphics.DrawLine(MyPen, printPoint1, printPoint2)
        pageTop = pageTop + 5

        ' The heading spans three lines. "Date" stands alone; "Number" starts the bill-level
        ' column line; the italic line names the item-level columns. Row drawing below reuses the
        ' same x offsets so values sit under their headings.
        printFont = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)
        'For Heading
        printthis = "Date"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        pageTop = pageTop + 15
        printthis = "Number"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)


        printthis = "Party Name"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(130, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Station"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(300, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Gross"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        ' Right-alignment works as x = left + (column width - text width). "Gross" ends at 460,
        ' Disc. at 520, Tax at 580, Oth+- at 640, R.Off at 700 and Total at 795.
        printPoint = New System.Drawing.Point(370 + (90 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Disc."
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(460 + (60 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Tax"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(520 + (60 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Oth+-"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(580 + (60 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "R.Off"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(640 + (60 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Total"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(705 + (90 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        ' This italic line heads the columns filled by item and comp rows.
        pageTop = pageTop + 15
        printFont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
        printthis = "Product Description"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(50, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        ' InStr finds "OPTICAL" anywhere in comptype. In that case the batch column heading lists
        ' the lens fields built for item rows; otherwise it uses Setting.BatchHeading.
        If InStr(comptype, "OPTICAL") > 0 Then
            printthis = "Eye/Sph/Cyl/Axis/Add"
        Else
            printthis = Setting.BatchHeading
        End If
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(300, CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Qty"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        ' Item-level right edges are Qty 480, Rate 545, DisP1 595, DisP2 645, BillP1 695 and
        ' Amount 795.
        printPoint = New System.Drawing.Point(400 + (80 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Rate"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(485 + (60 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "DisP1"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(545 + (50 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "DisP2"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(595 + (50 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "BillP1"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(645 + (50 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        printthis = "Amount"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
        printBrush = New SolidBrush(Drawing.Color.Black)
        printPoint = New System.Drawing.Point(695 + (100 - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

        pageTop = pageTop + 15
        printPoint1 = New System.Drawing.Point(50, CInt(pageTop))
        printPoint2 = New System.Drawing.Point(totalWidth + 50, CInt(pageTop))
        e.Graphics.DrawLine(MyPen, printPoint1, printPoint2)

        ' Steps back 10 because every row adds 18 before drawing, so the first row lands 8 below
        ' the heading rule.
        pageTop = pageTop - 10
        ' BoldFont is created once here and reused by subtotal rows and by the grand total line
        ' after the loop.
        BoldFont = New System.Drawing.Font("Arial", 8, FontStyle.Bold)

        ' curRowCount counts the lines drawn on this page only and is checked against RowPerPage
        ' after each row.
        curRowCount = 0
        ' curRow is 1-based, hence Rows(thisRow - 1); a fresh run with curRow = 1 reads index 0.
        ' The bound Rows.Count includes the last row. If curRow is beyond Rows.Count, the body
        ' never runs.
        For thisRow = curRow To repDt.Rows.Count
            repDr = repDt.Rows(thisRow - 1)
            ' The row type picks the layout. A row whose tp matches no branch draws nothing and
            ' uses no line on the page.
            If repDr("tp") = "order" Then
                printFont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                curRowCount = curRowCount + 1
                pageTop = pageTop + 18
                ' Order rows print only the date at the left margin.
                printthis = repDr("date")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(50, CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)
            ElseIf repDr("tp") = "job" Then
                printFont = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Bold)
                curRowCount = curRowCount + 1
                pageTop = pageTop + 18

                ' Shading follows the row's position in repDt, not the number of bill rows. Two
                ' bill rows separated by an odd number of other rows can therefore both be shaded
                ' or both be plain. The band starts 3 above the text and is 18 high, the row
                ' pitch.
                If thisRow Mod 2 = 0 Then
                    Dim RectWidth As Single = totalWidth
                    Dim RectF1 As New RectangleF(50, pageTop - 3, RectWidth, 18)
                    Dim filBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(filBrush, RectF1)
                End If
                ' The bill number is cut to 20 characters and gets " *" when account is anything
                ' but "N". It is right-aligned to end at 125, just before Party Name at 130.
                printthis = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(50 + (75 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)


                printthis = Mid(repDr("lname"), 1, 20)
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(130, CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                printFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
                ' Appending "" turns a DBNull city into an empty string before Mid. The 6 pt font
                ' and 12-character cap keep it between Station at 300 and the Gross column.
                printthis = Mid(repDr("city") & "", 1, 12)
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(300, CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                printFont = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Bold)
                ' Amount cells show "-" when Val gives zero or less. The pattern has Setting.Deci
                ' decimals: with Deci 2 it is "0.00", and 1234.5 prints as 1234.50.
                printthis = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(370 + (90 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                printthis = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(460 + (60 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                printthis = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(520 + (60 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                printthis = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(580 + (60 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                ' Round-off tests <> 0 rather than > 0, so a negative adjustment such as -0.40
                ' still prints.
                printthis = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(640 + (60 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                ' A cancelled bill carries the marker text in final, and it is printed as-is
                ' instead of a sum.
                If repDr("final") = "** CANCEL **" Then
                    printthis = "** CANCEL **"
                Else
                    ' Otherwise Total is cash + final. For example, cash 0 and final 1180 with
                    ' Deci 2 prints 1180.00.
                    printthis = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                End If

                pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(705 + (90 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)

                ' Running totals grow only from bill rows and persist across pages in form fields.
                ' For a cancelled bill, Val("** CANCEL **") is 0, so only its cash reaches
                ' totTotal, while its gross, disc, tax, other and roff are still added.
                totGross = totGross + Val(repDr("gross"))
                totDisc = totDisc + Val(repDr("disc"))
                totTax = totTax + Val(repDr("tax"))
                totOther = totOther + Val(repDr("other"))
                totRoff = totRoff + Val(repDr("roff"))
                totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ItemDetailFont = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                curRowCount = curRowCount + 1
                pageTop = pageTop + 18
                ' Item lines are indented to x=60 in italic 8 pt, under the bill line they belong
                ' to.
                printthis = Mid(repDr("billname"), 1, 20)
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printBrush = New SolidBrush(Drawing.Color.Black)
                printPoint = New System.Drawing.Point(60, CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                If InStr(comptype, "OPTICAL") > 0 Then
                    ' The optical layout joins batch and four lens fields with slashes. Otherwise
                    ' batch is shown alone, and appending String.Empty turns a DBNull batch into
                    ' text.
                    printthis = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                Else
                    printthis = repDr("batch") & String.Empty
                End If
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(300, CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                ' Free quantity follows a plus sign when it is positive. For example, qty 10 and
                ' free 2 with Deci 2 print "10.00+2.00".
                printthis = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                If Val(repDr("free")) > 0 Then
                    printthis = printthis + "+" + Format(Val(repDr("free")), "0." & New String("0", Setting.Deci))
                End If
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(400 + (80 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(485 + (60 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("disc1")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(545 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("disc2")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(595 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("addis")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(645 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                printPoint = New System.Drawing.Point(695 + (100 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

            ElseIf repDr("tp") = "comp" Then
                ' Comp rows print at the left margin in Verdana 7 bold. They have no batch or rate
                ' cell; the other right edges match item rows.
                ItemDetailFont = New System.Drawing.Font("Verdana", 7, FontStyle.Bold)
                curRowCount = curRowCount + 1
                pageTop = pageTop + 18
                printthis = Mid(repDr("billname"), 1, 20)
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))
                ' The blue brush is reused for every cell in this branch, since no later line in
                ' it replaces printBrush.
                printBrush = New SolidBrush(Drawing.Color.Blue)
                printPoint = New System.Drawing.Point(50, CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                If Val(repDr("free")) > 0 Then
                    printthis = printthis + "+" + Format(Val(repDr("free")), "0." & New String("0", Setting.Deci))
                End If
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))

                printPoint = New System.Drawing.Point(400 + (80 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("disc1")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))

                printPoint = New System.Drawing.Point(545 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("disc2")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))

                printPoint = New System.Drawing.Point(595 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

                printthis = Format(Val(repDr("addis")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))

                printPoint = New System.Drawing.Point(645 + (50 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)


                printthis = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                pageSize = New SizeF(e.Graphics.MeasureString(printthis, ItemDetailFont))

                printPoint = New System.Drawing.Point(695 + (100 - pageSize.Width), CInt(pageTop))
                e.Graphics.DrawString(printthis, ItemDetailFont, printBrush, printPoint)

            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows are drawn and counted only when repTotal is "Yes"; otherwise they
                ' are skipped without using a line.
                If repTotal = "Yes" Then
                    curRowCount = curRowCount + 1
                    pageTop = pageTop + 19
                    ' The rule above a subtotal runs from 270 to 800 at fixed positions, not tied
                    ' to totalWidth.
                    printPoint1 = New System.Drawing.Point(270, CInt(pageTop))
                    printPoint2 = New System.Drawing.Point(800, CInt(pageTop))
                    e.Graphics.DrawLine(MyPen, printPoint1, printPoint2)
                    pageTop = pageTop + 1
                    ' billname carries the subtotal label here, drawn at 270 in BoldFont.
                    printthis = repDr("billname")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(270, CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    printthis = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(370 + (90 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    printthis = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(460 + (60 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    printthis = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(520 + (60 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    printthis = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(580 + (60 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    printthis = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(640 + (60 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)

                    ' The Total cell is shown when the row's total field is positive, but the
                    ' value printed is cash + final.
                    printthis = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
                    printBrush = New SolidBrush(Drawing.Color.Black)
                    printPoint = New System.Drawing.Point(705 + (90 - pageSize.Width), CInt(pageTop))
                    e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
                End If
            End If
            ' This check runs after every row, including skipped ones. When the page is full,
            ' curRow moves past this row so the next call resumes with the following one.
            If curRowCount >= RowPerPage Then
                curRow = thisRow + 1
                Exit For
            End If
        Next

        ' The closing rule sits 25 below the last row drawn.
        pageTop = pageTop + 25
        printPoint1 = New System.Drawing.Point(50, CInt(pageTop))
        printPoint2 = New System.Drawing.Point(totalWidth + 50, CInt(pageTop))
        e.Graphics.DrawLine(MyPen, printPoint1, printPoint2)

        ' Paging follows the page count, not the rows left. While curPage < TotalPage another page
        ' is requested, so TotalPage must agree with how RowPerPage splits repDt.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the note is drawn, so the note names the coming page: on
            ' page 1 of 3 it reads "Continue on Page 2".
            curPage = curPage + 1
            pageTop = pageTop + 10
            printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            printthis = "Continue on Page " & curPage
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, printFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(50 + (totalWidth - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, printFont, printBrush, printPoint)
            ' Leaving here keeps the totals and curRow for the next call. The footer and the reset
            ' below run only on the last page.
            Exit Sub
        Else
            pageTop = pageTop + 10
            ' Grand totals come from the tot* fields, summed over every page's bill rows.
            printthis = "Grand Totals : "
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(270, CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            printthis = IIf(totGross > 0, Format(totGross, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(370 + (90 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            ' Each total is zeroed right after it is printed, so the next print run starts from
            ' zero; this method resets them nowhere else.
            totGross = 0
            printthis = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(460 + (60 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            totDisc = 0
            printthis = IIf(totTax > 0, Format(totTax, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(520 + (60 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            totTax = 0
            printthis = IIf(totOther > 0, Format(totOther, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(580 + (60 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            totOther = 0
            ' Like the row cells, round-off tests <> 0 so a negative grand round-off is shown.
            printthis = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(640 + (60 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            totRoff = 0
            printthis = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", Setting.Deci)), "-")
            pageSize = New SizeF(e.Graphics.MeasureString(printthis, BoldFont))
            printBrush = New SolidBrush(Drawing.Color.Black)
            printPoint = New System.Drawing.Point(705 + (90 - pageSize.Width), CInt(pageTop))
            e.Graphics.DrawString(printthis, BoldFont, printBrush, printPoint)
            totTotal = 0
        End If

        ' The final rule is drawn 19 below the grand totals.
        pageTop = pageTop + 19
        printPoint1 = New System.Drawing.Point(50, CInt(pageTop))
        printPoint2 = New System.Drawing.Point(totalWidth + 50, CInt(pageTop))
        e.Graphics.DrawLine(MyPen, printPoint1, printPoint2)

        pageTop = pageTop + 1

        ' The end marker is right-aligned to 50 + totalWidth and shares its line with the optional
        ' print stamp at the left margin.
        FooterFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        printthis = "**** End of document ****"
        pageSize = New SizeF(e.Graphics.MeasureString(printthis, FooterFont))
        FooterBrush = New SolidBrush(Drawing.Color.Black)
        FooterLoc = New System.Drawing.Point(50 + (totalWidth - pageSize.Width), CInt(pageTop))
        e.Graphics.DrawString(printthis, FooterFont, FooterBrush, FooterLoc)

        ' PrintReportDateTime "N" suppresses the stamp, "D" prints the date only, and "T" adds the
        ' time.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                printthis = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                printthis = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            pageSize = New SizeF(e.Graphics.MeasureString(printthis, FooterFont))
            FooterBrush = New SolidBrush(Drawing.Color.Black)
            FooterLoc = New System.Drawing.Point(50, CInt(pageTop))
            e.Graphics.DrawString(printthis, FooterFont, FooterBrush, FooterLoc)
        End If

        ' Resets the cursor and page number so the next print starts at row 1, page 1.
        ' HasMorePages False ends the print job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub

#End Region

End Class
