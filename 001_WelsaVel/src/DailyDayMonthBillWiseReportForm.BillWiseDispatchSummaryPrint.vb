' Prints one page of a bill-wise dispatch summary per call, as a PrintPage handler: a centred
' company header, an optional block of invoice numbers with cash and credit totals, then a
' two-column list of item rows taken from repDt. Progress between pages is held in form fields:
' pos marks the next character of noStringPrint to print, curRow the next data row, and curPage
' the page number. These fields must hold their starting values before printing begins, and each
' call resumes where the last one stopped. tillRow counts the lines used on the page across the
' invoice block and the item list, and RowPerPage decides when the left column and then the whole
' page are full. Whether another page follows comes from comparing curPage with TotalPage, and the
' last page ends with item and quantity totals and an end-of-document line.
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layout uses fixed coordinates: text spans x 50 to 800, and the items split at x 425 into
    ''' columns starting at 50 and 430. Every line moves yPos down by a set step rather than by the
    ''' measured font height.
    ''' </summary>
    Sub report_BillwiseDispatchSummery(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportFilterString As String = String.Empty

        Dim yPos As Double
        Dim Ypos1 As Double

        Dim drawPen As Pen
        Dim drawBrush As Brush
        Dim drawLine As Point
        Dim drawLine1 As Point

        Dim drawFont As Font
        Dim drawPoint As Point
        Dim drawSize As SizeF

        ''PAGE NO
        Dim nos As String
        nos = String.Empty
        ' Single-page reports skip the counter. Right-aligning with 50 + (750 - width) makes the
        ' text end at x 800, so a 120-wide string starts at 680.
        If TotalPage > 1 Then
            nos = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            drawSize = New SizeF(e.Graphics.MeasureString(nos, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(50 + (750 - drawSize.Width), 10)
            e.Graphics.DrawString(nos, drawFont, drawBrush, drawPoint)
            drawFont.Dispose()
        End If

        ' yPos is the running top edge of the next drawn line; each block below adds its own fixed
        ' step to it.
        yPos = 30

        ''Company Name
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        drawSize = New SizeF(e.Graphics.MeasureString(compname, drawFont))
        drawBrush = Brushes.Blue
        ' Centres on x 450: a 300-wide name starts at 50 + (800 - 300) / 2 = 300. Point takes
        ' integers, so the Double values are rounded when converted.
        drawPoint = New Point(50 + (800 - drawSize.Width) / 2, yPos)
        e.Graphics.DrawString(compname, drawFont, drawBrush, drawPoint)

        ''ADDRESS
        drawFont.Dispose()
        drawFont = New Font("Arial", 10, FontStyle.Regular)
        yPos = yPos + 40
        drawSize = New SizeF(e.Graphics.MeasureString(companyadd, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - drawSize.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, drawFont, drawBrush, drawPoint)

        ''ADDRESS1
        yPos = yPos + 20
        drawSize = New SizeF(e.Graphics.MeasureString(companyAdd1, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - drawSize.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, drawFont, drawBrush, drawPoint)

        '' PHONE NO
        yPos = yPos + 20
        drawSize = New SizeF(e.Graphics.MeasureString(compphon, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - drawSize.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, drawFont, drawBrush, drawPoint)

        ''Report Heading 1
        yPos = yPos + 20
        ' repFormat supplies the report title line.
        reportFilterString = repFormat
        drawFont.Dispose()
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(50 + (800 - drawSize.Width) / 2, yPos)
        e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

        ''FOR SHOWING BILL NO
        Dim tillRow As Integer = 0
        Dim startRow As Integer = 0
        drawPen = New Pen(Color.Black, 1)
        ' The invoice block prints only while characters of noStringPrint remain from pos. Once
        ' the list has been used up on an earlier page, later pages go straight to the item area
        ' and startRow stays 0.
        If pos < Len(noStringPrint) Then
            yPos = yPos + 25
            drawLine = New Point(50, yPos)
            drawLine1 = New Point(800, yPos)
            e.Graphics.DrawLine(drawPen, drawLine, drawLine1)

            ' The period line uses one row of RowPerPage, as each invoice line does.
            tillRow = tillRow + 1
            yPos = yPos + 18
            reportFilterString = "Period         : " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(50, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            ' Walks noStringPrint in chunks of lng * lenOfNo characters starting at pos. With a
            ' product of 60 and pos 1, lines start at 1, 61, 121 and so on, and Mid returns only
            ' the remaining characters for the last chunk.
            For i = pos To Len(noStringPrint) Step lng * lenOfNo
                tillRow = tillRow + 1
                yPos = yPos + 18
                ' Only the chunk starting at character 1 carries the label. Continuation lines,
                ' including those resumed on a later page, get a blank label of the same width so
                ' the numbers line up.
                If i = 1 Then
                    reportFilterString = "Invoice Nos.   : "
                Else
                    reportFilterString = "               : "
                End If
                reportFilterString = reportFilterString & Mid(noStringPrint, i, lng * lenOfNo)
                drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                drawPoint = New Point(50, yPos)
                e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                ' pos moves to the next chunk before the page-break test, so a later call resumes
                ' at the first unprinted chunk, not the one just drawn.
                pos = i + lng * lenOfNo
                ' A full page of invoice numbers, with numbers still to come, ends the page here
                ' with no item area. The next call redraws the header and resumes the list.
                If tillRow >= RowPerPage And pos < Len(noStringPrint) Then
                    ' curPage is advanced here because this early exit never reaches the curPage <
                    ' TotalPage test at the end.
                    curPage = curPage + 1
                    yPos = yPos + 25
                    drawLine = New Point(50, yPos)
                    drawLine1 = New Point(800, yPos)
                    e.Graphics.DrawLine(drawPen, drawLine, drawLine1)

                    ''PAGE NO
                    yPos = yPos + 10
                    drawFont.Dispose()
                    drawFont = New Font("Arial", 10, FontStyle.Regular)
                    reportFilterString = "Continue on Page " & curPage
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(50 + (750 - drawSize.Width), yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                    e.HasMorePages = True
                    drawFont.Dispose()
                    ' Return skips the disposals at the bottom, so the font and pen are released
                    ' here.
                    drawPen.Dispose()
                    Return
                End If
            Next
            tillRow = tillRow + 1
            yPos = yPos + 18
            ' Reached only after the last invoice chunk. Amounts use Setting.Deci decimals: with
            ' Deci 2 the pattern is "0.00", so 1234.5 prints as 1234.50, and Total is totCash +
            ' totCr.
            reportFilterString = "Invoice Value  : Cash=" & Format(totCash, "0." & New String("0", Setting.Deci)) & " Credit=" & Format(totCr, "0." & New String("0", Setting.Deci)) & " Total=" & Format(totCash + totCr, "0." & New String("0", Setting.Deci)) & "    Count : " & Format(countBill, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawPoint = New Point(50, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
            ' For example, 1 period line, 3 invoice lines and 1 totals line leave startRow at 5.
            startRow = tillRow
        End If

        ''LINE
        yPos = yPos + 25
        drawLine = New Point(50, yPos)
        drawLine1 = New Point(800, yPos)
        e.Graphics.DrawLine(drawPen, drawLine, drawLine1)
        ' Ypos1 keeps the rule above the column headings as the top of the vertical divider drawn
        ' after the item list.
        Ypos1 = yPos

        ''San Item Heading
        yPos = yPos + 5
        drawFont.Dispose()
        drawFont = New Font("Arial", 8, FontStyle.Bold)
        reportFilterString = "QUANTITY"
        drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
        drawBrush = Brushes.Black
        ' The headings are drawn once for each column. Numeric headings are right-aligned in fixed
        ' boxes: 50 + (60 - width) makes QUANTITY end at x 110.
        drawPoint = New Point(50 + (60 - drawSize.Width), yPos)
        e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        reportFilterString = "ITEM DESCRIPTION"
        drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(120, yPos)
        e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        ' With Askbatch "Y" the MRP box ends at x 360 to make room for the batch heading at 365.
        ' Any other value ends MRP at 420 and shows no batch column.
        If Setting.Askbatch = "Y" Then
            reportFilterString = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(290 + (70 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
            reportFilterString = UCase(Setting.BatchHeading)
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(365, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        Else
            reportFilterString = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(340 + (80 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        End If
        reportFilterString = "QUANTITY"
        drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
        drawBrush = Brushes.Black
        ' The right column repeats the left one: quantity and description shift by 380 (430 vs 50,
        ' 500 vs 120), and MRP and batch use their own right-side boxes.
        drawPoint = New Point(430 + (60 - drawSize.Width), yPos)
        e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

        reportFilterString = "ITEM DESCRIPTION"
        drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
        drawBrush = Brushes.Black
        drawPoint = New Point(500, yPos)
        e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

        If Setting.Askbatch = "Y" Then
            reportFilterString = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(665 + (70 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
            reportFilterString = UCase(Setting.BatchHeading)
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(735, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        Else
            reportFilterString = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(715 + (80 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        End If

        ''LINE
        yPos = yPos + 25
        drawLine = New Point(50, yPos)
        drawLine1 = New Point(800, yPos)
        e.Graphics.DrawLine(drawPen, drawLine, drawLine1)

        ' Backs up 10 so the first row, after its +18 step, sits 8 below the heading rule.
        yPos = yPos - 10
        ' startCol is 1 while the left column fills and 2 after the switch to the right.
        Dim startCol As Integer = 1
        ' ypos3 stays 0 unless the left column fills; it then holds that column's bottom.
        Dim ypos3 As Double
        ' Rows are numbered from 1 here, so the DataTable index is rowCount - 1.
        For rowCount = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rowCount - 1)

            drawFont.Dispose()
            drawFont = New Font("Arial", 8, FontStyle.Regular)
            ' Each item row counts toward the same tillRow as the invoice lines.
            tillRow = tillRow + 1
            If startCol = 1 Then

                yPos = yPos + 18
                reportFilterString = repDr("qty")
                drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                drawBrush = Brushes.Black
                drawPoint = New Point(50 + (60 - drawSize.Width), yPos)
                e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                ' With Askbatch "A", a name of up to 12 characters comes first and the bill name
                ' moves to x 170; otherwise the bill name starts at 120. Appending "" lets a
                ' database null reach Mid as empty text.
                If Setting.Askbatch = "A" Then
                    reportFilterString = Mid(repDr("name") & "", 1, 12)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(120, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                    reportFilterString = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(170, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                Else
                    reportFilterString = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(120, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                End If
                ' Askbatch "Y" shows MRP right-aligned to end at 360, plus the batch cut to 8
                ' characters at 365.
                If Setting.Askbatch = "Y" Then
                    reportFilterString = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(290 + (70 - drawSize.Width), yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                    reportFilterString = Mid(repDr("batch") & "", 1, 8)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(365, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                Else
                    reportFilterString = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(340 + (80 - drawSize.Width), yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                End If

            Else
                ' Same fields as the left column, placed at the right column's x positions.
                yPos = yPos + 18
                reportFilterString = repDr("qty")
                drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                drawBrush = Brushes.Black
                drawPoint = New Point(430 + (60 - drawSize.Width), yPos)
                e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                If Setting.Askbatch = "A" Then
                    reportFilterString = Mid(repDr("name") & "", 1, 12)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(500, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                    reportFilterString = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(550, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                Else
                    reportFilterString = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(500, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                End If
                If Setting.Askbatch = "Y" Then
                    reportFilterString = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(665 + (70 - drawSize.Width), yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                    reportFilterString = Mid(repDr("batch") & "", 1, 8)
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(735, yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                Else
                    reportFilterString = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                    drawBrush = Brushes.Black
                    drawPoint = New Point(715 + (80 - drawSize.Width), yPos)
                    e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
                End If

            End If

            ' The left column is full once tillRow reaches RowPerPage. yPos is rewound by the left
            ' column's row count (RowPerPage - startRow) times the 18 step, so the next row lands
            ' on the right column's first line. For example, RowPerPage 40 and startRow 5 give 35
            ' rows and a rewind of 630.
            If tillRow >= RowPerPage And startCol = 1 Then
                ' Keeps the left column's bottom plus the 25 gap used for the closing rule.
                ypos3 = yPos + 25
                startCol = startCol + 1
                yPos = yPos - ((RowPerPage - startRow) * 18)
            End If

            ' tillRow already includes startRow, so this fires when both columns hold RowPerPage -
            ' startRow rows. With RowPerPage 40 and startRow 5 it fires at tillRow 75, after 70
            ' items, 35 per column.
            If startRow + tillRow >= RowPerPage * 2 Then
                ' curRow moves past the last drawn row only when the page fills; the next call
                ' resumes there.
                curRow = rowCount + 1
                Exit For
            End If
        Next
        ''LINE
        yPos = yPos + 25
        ' After a column switch the closing rule goes under the left column, which holds at least
        ' as many rows as the right one. Without a switch, the current position also becomes the
        ' divider's lower end.
        If ypos3 > 0 Then
            yPos = ypos3
        Else
            ypos3 = yPos
        End If
        drawLine = New Point(50, yPos)
        drawLine1 = New Point(800, yPos)
        e.Graphics.DrawLine(drawPen, drawLine, drawLine1)

        ''LINE ONE
        drawLine = New Point(425, Ypos1)
        drawLine1 = New Point(425, ypos3)
        e.Graphics.DrawLine(drawPen, drawLine, drawLine1)


        ' Whether another page follows depends only on curPage against TotalPage, not on the rows
        ' left in repDt, so TotalPage has to match the number of pages this layout produces.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            yPos = yPos + 10
            drawFont.Dispose()
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            reportFilterString = "Continue on Page " & curPage
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(50 + (750 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)
        Else
            ' Only the last page prints countItem and countQty, both formatted with no decimals.
            drawFont.Dispose()
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            yPos = yPos + 5
            reportFilterString = "Total Item : "
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(50, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            reportFilterString = Format(countItem, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(170, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            reportFilterString = "Total Qty : "
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(250, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            reportFilterString = Format(countQty, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            drawPoint = New Point(350, yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            yPos = yPos + 19
            ''LINE
            drawLine = New Point(50, yPos)
            drawLine1 = New Point(800, yPos)
            e.Graphics.DrawLine(drawPen, drawLine, drawLine1)

            ''End OF DOCUMENT
            yPos = yPos + 1
            drawFont.Dispose()
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            reportFilterString = "**** End of document ****"
            drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
            drawBrush = Brushes.Black
            ' The end marker is right-aligned to x 800, leaving the left margin of the same line
            ' free for the print stamp.
            drawPoint = New Point(50 + (750 - drawSize.Width), yPos)
            e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)


            ''PRINT ON
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    reportFilterString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    reportFilterString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                drawSize = New SizeF(e.Graphics.MeasureString(reportFilterString, drawFont))
                drawBrush = Brushes.Black
                drawPoint = New Point(50, yPos)
                e.Graphics.DrawString(reportFilterString, drawFont, drawBrush, drawPoint)

            End If
            ' Setting False ends the print job after this page.
            e.HasMorePages = False
        End If
        ' Releases the font and pen on every path that reaches the end, both continued and final
        ' pages.
        drawFont.Dispose()
        drawPen.Dispose()

    End Sub
End Class
