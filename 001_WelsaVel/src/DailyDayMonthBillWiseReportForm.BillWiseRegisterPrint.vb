' Renders one printed page of the bill-wise sale or purchase register each time the print document
' raises its page event, drawing directly onto the page graphics at fixed coordinates. Every page
' repeats the company heading, a title with the date range and a two-row column header chosen by
' the grouping order. The body then walks the report table from a saved row position and prints
' group captions, bill rows, optional product lines and optional subtotals according to each row's
' type tag. The row and page counters, the report table and the running bill totals are not
' declared in the method, so they carry over from one page call to the next; the method advances
' the counters itself, and the caller must set them to the first row and page before printing
' starts. On the final page the method prints grand totals, zeroes them and ends the document.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WaveEnt = CaldaTro.WaveEnterprise
Imports System.Management

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits Form

    ''' <summary>
    ''' Draws one page per call and keeps the layout fixed: the left margin is x 50 and horizontal
    ''' rules run to x 800. Text is left-aligned at a column start, centred with 50 + (800 - width)
    ''' / 2, or right-aligned with columnStart + (columnWidth - width) so that numbers line up on a
    ''' common right edge. The method sets e.HasMorePages to True and returns early while pages
    ''' remain. On the last page it sets it to False after printing the grand totals.
    ''' </summary>
    Public Sub print_BillWiseRegister(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim buffer As String = String.Empty

        Dim drawHead As String
        ' Running vertical position. Every header line, detail row and rule is placed by adding a
        ' fixed step to this value, so changing one step moves everything drawn below it.
        Dim lnSpace As Double
        ' Number of body lines drawn on this page, compared with RowPerPage to decide where the
        ' page breaks. It grows only for rows that actually draw something, so item or total rows
        ' that are switched off do not use up page space.
        Dim nofDetail As Integer = 0
        Dim drawFont As Font
        Dim drawBrush As Brush
        Dim drawPen As Pen
        Dim sf As SizeF
        Dim drawPoint, drawPoint2 As Point
        ' drawFont3 is the 8-point bold font for subtotals and grand totals and is created once
        ' per page. drawFont8 is created and disposed separately for each product line.
        Dim drawFont3, drawFont8 As Font
        Dim pageNo As String = String.Empty

        ' The page number appears only on multi-page reports and is right-aligned so that it ends
        ' at x 800. For example, text measuring 150 wide starts at 50 + (750 - 150) = 650.
        If TotalPage > 1 Then
            pageNo = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            sf = e.Graphics.MeasureString(pageNo, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50 + (750 - sf.Width), 10)
            e.Graphics.DrawString(pageNo, drawFont, drawBrush, drawPoint)
            ' Each Font is disposed before the variable gets a new one. The brushes come from the
            ' stock Brushes set, which is shared, so they are never disposed here.
            drawFont.Dispose()
        End If

        ' The heading block sits at fixed offsets: company name at 30, address lines at 70 and 90,
        ' phone at 110 and the report title at 133.
        lnSpace = 30

        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sf = e.Graphics.MeasureString(compname, drawFont)
        drawBrush = Brushes.Blue
        ' Centres the name across the 800-wide band that starts at x 50. A name measuring 300 wide
        ' gives 50 + (800 - 300) / 2 = 300; the Double result becomes the integer coordinate of
        ' the Point.
        drawPoint = New Point(50 + (800 - sf.Width) / 2, lnSpace)
        e.Graphics.DrawString(compname, drawFont, drawBrush, drawPoint)

        drawFont.Dispose()
        drawFont = New Font("Arial", 10, FontStyle.Regular)

        lnSpace = lnSpace + 40
        sf = e.Graphics.MeasureString(companyadd, drawFont)
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - sf.Width) / 2, lnSpace)
        e.Graphics.DrawString(companyadd, drawFont, drawBrush, drawPoint)

        lnSpace = lnSpace + 20
        sf = e.Graphics.MeasureString(companyAdd1, drawFont)
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - sf.Width) / 2, lnSpace)
        e.Graphics.DrawString(companyAdd1, drawFont, drawBrush, drawPoint)

        lnSpace = lnSpace + 20
        sf = e.Graphics.MeasureString(compphon, drawFont)
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - sf.Width) / 2, lnSpace)
        e.Graphics.DrawString(compphon, drawFont, drawBrush, drawPoint)

        lnSpace = lnSpace + 23

        ' Only the exact value "sale" produces a SALE title; any other value, including a
        ' different letter case, prints PURCHASE. The format word is upper-cased, and both dates
        ' use the dd-MM-yyyy pattern.
        If myReportFor = "sale" Then
            drawHead = "SALE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            drawHead = "PURCHASE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        drawFont.Dispose()
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        sf = e.Graphics.MeasureString(drawHead, drawFont)
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + CInt((800 - sf.Width) / 2), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        ' A single 1-unit pen draws every rule on the page. It is disposed on both exit paths.
        drawPen = New Pen(Color.Black, 1)
        ' This rule under the title lands at 133 + 22 = 155.
        lnSpace = lnSpace + 22
        drawPoint = New Point(50, lnSpace)
        drawPoint2 = New Point(800, lnSpace)
        e.Graphics.DrawLine(drawPen, drawPoint, drawPoint2)

        ' The header has two rows. The first row names the grouping key, which matches the caption
        ' printed by "order" rows. The second row names the bill columns, whose positions must
        ' match those used for "job" rows below. The numeric columns end at 460 (Gross), 520
        ' (Disc.), 580 (Tax), 640 (Oth+-), 700 (R.Off) and 795 (Total). If repOrder matches none
        ' of the four values, no column header is drawn and the 20 units of header spacing are not
        ' added.
        If repOrder = "Date" Then
            ' The first header row sits 5 below the rule, at 160, and the second row sits at 175.
            lnSpace = lnSpace + 5
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Bold)

            drawHead = "Date"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            lnSpace = lnSpace + 15
            drawHead = "Number"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Party Name"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(130, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Station"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(300, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Gross"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            ' Right-aligns the heading inside the Gross column, which runs from 370 to 460. A
            ' heading 40 wide starts at 370 + (90 - 40) = 420, so it ends at 460, the same edge as
            ' the figures below it.
            drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Disc."
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Tax"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Oth+-"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "R.Off"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Total"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        ElseIf repOrder = "Party" Then
            ' In party order the first header row carries Party Name at 50 and Station at 350,
            ' matching where "order" rows print lname and city. The bill number and date then move
            ' to the second row.
            lnSpace = lnSpace + 5
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Bold)

            drawHead = "Party Name"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Station"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(350, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            ' Number sits at 50 and Date at 130, the positions that "job" rows use for challan and
            ' date in this order.
            lnSpace = lnSpace + 15
            drawHead = "Number"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Date"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(130, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Gross"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Disc."
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Tax"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Oth+-"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "R.Off"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Total"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        ElseIf repOrder = "Station" Then
            ' In station order the station becomes the group caption, and the second row adds
            ' Party Name at 210 because each bill row prints its own party.
            lnSpace = lnSpace + 5
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Bold)

            drawHead = "Station"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            lnSpace = lnSpace + 15
            drawHead = "Number"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Date"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(130, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Party Name"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(210, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Gross"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Disc."
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Tax"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Oth+-"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "R.Off"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Total"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        ElseIf repOrder = "Status" Then
            ' Status order uses the same second-row layout as station order, with the status value
            ' as the group caption.
            lnSpace = lnSpace + 5
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Bold)

            drawHead = "Status"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            lnSpace = lnSpace + 15
            drawHead = "Number"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Date"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(130, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Party Name"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(210, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Gross"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Disc."
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Tax"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Oth+-"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "R.Off"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Total"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        End If

        ' The product-line header is drawn only when item detail is on, and it uses a separate
        ' grid: Qty ends at 600, Rate at 695 and Amount at 795. Without item detail, 20 is added
        ' instead, so the rule below lands at 210 rather than 205.
        If repItem = "Yes" Then
            lnSpace = lnSpace + 15
            drawFont.Dispose()
            drawFont = New Font("Arial", 10, FontStyle.Italic)

            drawHead = "Product Description"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(80, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            ' The batch column heading depends on the company type. It shows the optical field
            ' names when the type text contains "OPTICAL" and the configured batch heading
            ' otherwise. The item rows below print the same batch/sph/cyl/axis/addi sequence in
            ' both cases.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                drawHead = "Eye/Sph/Cyl/Axis/Add"
            Else
                drawHead = Setting.BatchHeading
            End If
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(380, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Qty"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            ' Right-aligned within the Qty column from 540 to 600.
            drawPoint = New Point(540 + (60 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Rate"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(595 + (100 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            drawHead = "Amount"
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(695 + (100 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)
        Else
            lnSpace = lnSpace + 20
        End If

        ' The rule closing the header is followed by a step back of 10, so the first body row,
        ' placed with +18, lands 8 below the rule. With item detail on, the rule is at 205 and the
        ' first row at 213.
        lnSpace = lnSpace + 15
        drawPoint = New Point(50, lnSpace)
        drawPoint2 = New Point(800, lnSpace)
        e.Graphics.DrawLine(drawPen, drawPoint, drawPoint2)
        lnSpace = lnSpace - 10

        ' This is the only font still needed by the grand-total block on the last page, so it is
        ' created once per page and disposed at each exit.
        drawFont3 = New Font("Arial", 8, FontStyle.Bold)

        nofDetail = 0

        ' curRow is 1-based, which is why the row is read at r - 1. Starting at curRow resumes
        ' exactly where the previous page stopped. With an empty table the loop does not run, and
        ' the page shows only headings and rules.
        For r As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(r - 1)

            ' Rows tagged "order" are group captions. They take a line and count toward the page,
            ' but they add nothing to the totals.
            If repDr("tp") = "order" Then
                drawFont.Dispose()
                drawFont = New Font("Arial", 9, FontStyle.Bold)
                nofDetail = nofDetail + 1
                lnSpace = lnSpace + 18

                ' The caption shows the grouping key of the current order: the date, the party
                ' with its station, the station, or the status.
                If repOrder = "Date" Then
                    drawHead = repDr("date")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                ElseIf repOrder = "Party" Then
                    ' Party names are cut to 45 characters so they stay clear of the station
                    ' printed at 350.
                    drawHead = Mid(repDr("lname"), 1, 45)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' Appending an empty string turns a database null city into empty text before
                    ' Mid cuts it to 30 characters.
                    drawHead = Mid(repDr("city") & "", 1, 30)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(350, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                ElseIf repOrder = "Station" Then
                    drawHead = Mid(repDr("city") & "", 1, 30)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                ElseIf repOrder = "Status" Then
                    ' The status caption is cut to 12 characters.
                    drawHead = Mid(repDr("status"), 1, 12)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                End If

            ElseIf repDr("tp") = "job" Then
                ' Rows tagged "job" are individual bills. The font is reset to 9-point bold for
                ' each bill because the date-order branch switches to 6 and 8 point part-way
                ' through the row.
                drawFont.Dispose()
                drawFont = New Font("Arial", 9, FontStyle.Bold)
                nofDetail = nofDetail + 1
                lnSpace = lnSpace + 18

                If repOrder = "Date" Then
                    ' The bill number is cut to 20 characters and gets a " *" suffix when the
                    ' account flag is anything other than "N". In date order it is right-aligned
                    ' to end at x 120 (50 + 70); the other orders left-align it at 50.
                    drawHead = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50 + (70 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = Mid(repDr("lname"), 1, 20)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(130, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawFont.Dispose()
                    ' The station is printed in 6 point and cut to 12 characters so that it fits
                    ' between 300 and the Gross column at 370.
                    drawFont = New Font("Arial", 6, FontStyle.Regular)
                    drawHead = Mid(repDr("city") & "", 1, 12)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(300, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawFont.Dispose()
                    ' In date order the amount columns use 8-point regular. The other orders keep
                    ' the 9-point bold font for the whole row.
                    drawFont = New Font("Arial", 8, FontStyle.Regular)
                    ' The format string has as many decimal zeros as Setting.Deci. With Deci = 2
                    ' it is "0.00", so 1234.5 prints as 1234.50. A zero or negative value prints
                    ' as "-".
                    drawHead = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' Round-off is tested with <> 0 rather than > 0, so a negative adjustment such
                    ' as -0.40 is printed with Deci = 2 instead of becoming a dash.
                    drawHead = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' The bill total is the cash figure plus the final figure. For example, cash 0
                    ' and final 1180 print as 1180.00 with Deci = 2.
                    drawHead = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' Only bill rows feed the running totals, and they add the raw values, so
                    ' negatives shown as "-" still lower the grand total. Subtotal and item rows
                    ' add nothing, which keeps subtotals from being counted twice.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then
                    ' In party order the party and station already appear in the caption, so each
                    ' bill row shows only its number at 50 and its date at 130 before the amounts.
                    drawFont.Dispose()
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    drawHead = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' The date value is drawn as stored in the table, without reformatting.
                    drawHead = repDr("date")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(130, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' These are the same accumulation steps as in date order. Each of the four
                    ' order branches must keep them, or the grand totals would miss bills printed
                    ' in that order.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Station" Then
                    ' In station order the bill row adds the party name, cut to 20 characters, at
                    ' 210 under the Party Name heading.
                    drawFont.Dispose()
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    drawHead = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = repDr("date")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(130, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = Mid(repDr("lname"), 1, 20)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(210, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' Same accumulation steps as in the other orders.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Status" Then
                    ' Status order prints bill rows exactly like station order: number, date,
                    ' party, then the amounts.
                    drawFont.Dispose()
                    drawFont = New Font("Arial", 9, FontStyle.Bold)
                    drawHead = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = repDr("date")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(130, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = Mid(repDr("lname"), 1, 20)
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(210, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

                    ' Same accumulation steps as in the other orders.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                End If

            ElseIf repDr("tp") = "item" Then
                ' Product lines are drawn and counted toward the page only when item detail is on.
                ' Otherwise they are skipped without using a line.
                If repItem = "Yes" Then
                    ' A fresh 8-point italic font is made for each product line and disposed at
                    ' the end of that line, so drawFont stays untouched for the next bill row.
                    drawFont8 = New Font("Arial", 8, FontStyle.Italic)
                    nofDetail = nofDetail + 1
                    lnSpace = lnSpace + 18

                    ' The product name is cut to 20 characters and indented to 80 under the
                    ' Product Description heading.
                    drawHead = Mid(repDr("billname"), 1, 20)
                    sf = e.Graphics.MeasureString(drawHead, drawFont8)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(80, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)

                    ' The batch comes first, then the optical fields joined with slashes. This
                    ' text is printed whatever heading was chosen above.
                    drawHead = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    sf = e.Graphics.MeasureString(drawHead, drawFont8)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(380, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)

                    ' In multi-unit billing the quantity is split into whole packs and loose
                    ' units. The pack count goes in a column ending at 560, and the loose units go
                    ' in the Qty column. For example, qty 25 with pack 12 prints 2 and 1.
                    If Setting.MultiUnitBill = "Y" Then
                        drawHead = Int(Val(repDr("qty")) / repDr("pack"))
                        sf = e.Graphics.MeasureString(drawHead, drawFont8)
                        drawBrush = Brushes.Black
                        drawPoint = New Point(500 + (60 - sf.Width), lnSpace)
                        e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' The loose units are the quantity minus the whole packs times the pack
                        ' size: 25 - 2 * 12 = 1.
                        drawHead = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        ' Without multi-unit billing the full quantity is printed with
                        ' Setting.Deci decimals.
                        drawHead = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    sf = e.Graphics.MeasureString(drawHead, drawFont8)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(540 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)

                    ' Rate and amount on product lines are always formatted, so zeros print as
                    ' figures rather than dashes.
                    drawHead = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    sf = e.Graphics.MeasureString(drawHead, drawFont8)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(595 + (100 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)

                    drawHead = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    sf = e.Graphics.MeasureString(drawHead, drawFont8)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(695 + (100 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont8, drawBrush, drawPoint)
                    drawFont8.Dispose()
                End If

            ElseIf repDr("tp") = "total" Then
                ' Rows tagged "total" are subtotals supplied in the table. They are drawn only
                ' when subtotals are on, and they never change the running totals.
                If repTotal = "Yes" Then
                    nofDetail = nofDetail + 1
                    lnSpace = lnSpace + 19

                    ' A short rule from 270 to 800 spans only the amount area, setting the
                    ' subtotal apart from the bills above it. The extra 1 unit puts the text just
                    ' below the rule.
                    drawPoint = New Point(270, lnSpace)
                    drawPoint2 = New Point(800, lnSpace)
                    e.Graphics.DrawLine(drawPen, drawPoint, drawPoint2)
                    lnSpace = lnSpace + 1

                    ' The subtotal label comes from the row's billname and is drawn at 270 in the
                    ' bold totals font.
                    drawHead = repDr("billname")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(270, lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    drawHead = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                    ' Whether a figure or a dash appears depends on the row's total field, while
                    ' the figure drawn is the row's cash plus final.
                    drawHead = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    sf = e.Graphics.MeasureString(drawHead, drawFont3)
                    drawBrush = Brushes.Black
                    drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
                    e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

                End If
            End If

            ' The page breaks after the line that reaches RowPerPage. That line has already been
            ' drawn, so the next page starts at the following row. For example, with RowPerPage 40
            ' and the 40th line at r = 57, curRow becomes 58. If the loop runs past the last row,
            ' curRow is left unchanged.
            If nofDetail >= RowPerPage Then
                curRow = r + 1
                Exit For
            End If

        Next r

        ' The rule closing the body sits 25 below the last line drawn.
        lnSpace = lnSpace + 25
        drawPoint = New Point(50, lnSpace)
        drawPoint2 = New Point(800, lnSpace)
        e.Graphics.DrawLine(drawPen, drawPoint, drawPoint2)

        ' Whether another page follows depends only on curPage and TotalPage, not on whether rows
        ' remain. TotalPage must therefore agree with the way lines are counted against
        ' RowPerPage.
        If curPage < TotalPage Then
            ' Setting HasMorePages makes the print document raise the page event again, and
            ' curPage is advanced here for that next call.
            e.HasMorePages = True
            curPage = curPage + 1
            lnSpace = lnSpace + 10

            drawFont.Dispose()
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            ' The notice uses the page number that was just incremented, so page 1 of 3 reads
            ' "Continue on Page 2".
            drawHead = "Continue on Page " & curPage
            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50 + CInt(750 - sf.Width), lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

            ' The disposals at the end of the method are skipped by this early exit, so the page's
            ' font, totals font and pen are released here.
            drawFont.Dispose()
            drawFont3.Dispose()
            drawPen.Dispose()
            Exit Sub
        End If

        ' Grand totals appear only on the last page, after the loop has added every bill row from
        ' all pages.
        lnSpace = lnSpace + 10
        drawHead = "Grand Totals : "
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(270, lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)

        ' Each grand total is drawn under its column and then reset to zero, so the next print run
        ' starts from nothing. With Deci = 2, a gross sum of 25000 prints as 25000.00; a sum of
        ' zero or less prints "-".
        drawHead = IIf(totGross > 0, Format(totGross, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(370 + (90 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totGross = 0

        drawHead = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(460 + (60 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totDisc = 0

        drawHead = IIf(totTax > 0, Format(totTax, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(520 + (60 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totTax = 0

        drawHead = IIf(totOther > 0, Format(totOther, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(580 + (60 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totOther = 0

        ' As with each bill's round-off, a non-zero negative total is printed rather than replaced
        ' by a dash.
        drawHead = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(640 + (60 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totRoff = 0

        ' The grand total is the sum of cash plus final over all bill rows, and it is tested with
        ' > 0 like the other columns.
        drawHead = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", Setting.Deci)), "-")
        sf = e.Graphics.MeasureString(drawHead, drawFont3)
        drawBrush = Brushes.Black
        drawPoint = New Point(705 + (90 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont3, drawBrush, drawPoint)
        totTotal = 0

        ' The final rule sits 19 below the grand totals; the +1 places the closing text just under
        ' it.
        lnSpace = lnSpace + 19
        drawPoint = New Point(50, lnSpace)
        drawPoint2 = New Point(800, lnSpace)
        e.Graphics.DrawLine(drawPen, drawPoint, drawPoint2)
        lnSpace = lnSpace + 1

        ' The end marker is 7-point and right-aligned to end at 800, on the same line as the
        ' optional print stamp at the left margin.
        drawFont.Dispose()
        drawFont = New Font("Arial", 7, FontStyle.Regular)
        drawHead = "**** End of document ****"
        sf = e.Graphics.MeasureString(drawHead, drawFont)
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + CInt(750 - sf.Width), lnSpace)
        e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)

        ' "N" suppresses the stamp, "D" prints the date alone and "T" adds the time to the second.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                drawHead = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                drawHead = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            sf = e.Graphics.MeasureString(drawHead, drawFont)
            drawBrush = Brushes.Black
            drawPoint = New Point(50, lnSpace)
            e.Graphics.DrawString(drawHead, drawFont, drawBrush, drawPoint)
        End If

        ' Releases this page's font, totals font and pen. Setting HasMorePages to False tells the
        ' print document that this was the last page.
        drawFont.Dispose()
        drawFont3.Dispose()
        drawPen.Dispose()
        e.HasMorePages = False

    End Sub

End Class
