' Prints a dispatch summary as a PrintPage handler, drawing one page per call: a centered company
' header, an optional block of invoice numbers with the period and invoice totals, and a
' two-column table of quantity, description and MRP or batch taken from repDt. Paging state lives
' in form fields that persist between calls. pos tracks how far the invoice list in noStringPrint
' has printed, curRow holds the next 1-based table row, and curPage is compared with TotalPage. A
' call either returns early at a page break inside the invoice list, or fills both table columns
' and sets HasMorePages. Item and quantity totals print only on the last page. Nothing here resets
' these fields, so they need their starting values (pos and curRow at 1) before each print job.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports MaterialSkin
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports WavesControlsLib
Imports WelsaVel.AI
Imports CaldaTro
Imports CyvaVio


Partial Public Class FacultyPayrolListForm
    Inherits Form


    ''' <summary>
    ''' Runs once per printed page. PS1 counts the lines drawn on this page, across both the invoice
    ''' block and the table, and compares them with RowPerPage. Page flow ends in one of three ways:
    ''' a return inside the invoice list, a return after the "Continue on Page" note, or the final
    ''' totals page with HasMorePages False.
    ''' </summary>
    Public Sub report_DispatchSummery(sender As Object, e As PrintPageEventArgs)
        Dim tmp As String = String.Empty

        Dim startY As Double
        Dim drawFont As Font
        Dim drawBrush As SolidBrush
        Dim drawPoint As Point

        Dim drawPoint2 As Point

        ' The page counter appears only on multi-page reports. It is right-aligned so its right
        ' edge sits at x = 800 (50 + 750 - width).
        If TotalPage > 1 Then
            tmp = "Page : " + curPage.ToString + " of " + TotalPage.ToString

            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            Dim size1 As SizeF = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(CInt(50 + (750 - size1.Width)), 10)
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
        End If

        ' Each header line is centered around x = 450. For example, a name 200 wide starts at 50 +
        ' (800 - 200) / 2 = 350.
        startY = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim drawSize As SizeF = New SizeF(e.Graphics.MeasureString(compname, drawFont))
        drawBrush = New SolidBrush(Color.Blue)
        drawPoint = New Point(CInt(50 + (800 - drawSize.Width) / 2), CInt(startY))
        e.Graphics.DrawString(compname, drawFont, drawBrush, drawPoint)

        drawFont = New Font("Arial", 10, FontStyle.Regular)
        startY = startY + 40
        drawSize = New SizeF(e.Graphics.MeasureString(companyadd, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CInt(50 + (800 - drawSize.Width) / 2), CInt(startY))
        e.Graphics.DrawString(companyadd, drawFont, drawBrush, drawPoint)

        startY = startY + 20
        drawSize = New SizeF(e.Graphics.MeasureString(companyAdd1, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CInt(50 + (800 - drawSize.Width) / 2), CInt(startY))
        e.Graphics.DrawString(companyAdd1, drawFont, drawBrush, drawPoint)

        startY = startY + 20
        drawSize = New SizeF(e.Graphics.MeasureString(compphon, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CInt(50 + (800 - drawSize.Width) / 2), CInt(startY))
        e.Graphics.DrawString(compphon, drawFont, drawBrush, drawPoint)

        startY = startY + 20
        tmp = repFormat
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CInt(50 + (800 - drawSize.Width) / 2), CInt(startY))
        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

        ' r2 and s2 become the top and bottom Y of the vertical divider between the two table
        ' columns. j keeps the number of lines the invoice block used, so both columns can be
        ' shortened by the same amount.
        Dim r2, s2 As Double
        Dim PS1 As Integer = 0
        Dim j As Integer = 0
        ' The invoice block is drawn only while part of noStringPrint or its value line is still
        ' unprinted. Pages after that skip it and keep j = 0.
        If Len(noStringPrint) > 0 AndAlso pos <= Len(noStringPrint) + 1 Then

            Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)
            startY = startY + 25
            drawPoint = New Point(50, startY)
            drawPoint2 = New Point(800, startY)
            e.Graphics.DrawLine(myPen, drawPoint, drawPoint2)
            ' The separator line counts toward PS1, but the period line below it does not.
            PS1 = PS1 + 1

            startY = startY + 18
            tmp = "Period         : " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

            ' Each pass prints one slice of lng * lenOfNo characters, starting where the previous
            ' page stopped. With lng = 5 and lenOfNo = 8, a 100-character string prints at
            ' positions 1, 41 and 81.
            For i As Integer = pos To Len(noStringPrint) Step lng * lenOfNo
                PS1 = PS1 + 1
                startY = startY + 18
                ' Only the slice starting at position 1 gets the "Invoice Nos." label. Slices
                ' carried onto a later page get a blank label of the same width, so the text stays
                ' aligned.
                If i = 1 Then
                    tmp = "Invoice Nos.   : "
                Else
                    tmp = "               : "
                End If
                tmp = tmp + Mid(noStringPrint, i, lng * lenOfNo)
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawPoint = New Point(50, CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

                ' pos records the next slice to print, and Math.Min caps it at Len + 1. In the
                ' example above, the last slice gives Min(121, 101) = 101. If the page breaks
                ' right after that slice, the next page still enters the block with pos = 101,
                ' skips the empty loop and prints only the value line.
                pos = Math.Min(i + lng * lenOfNo, Len(noStringPrint) + 1)
                ' A full page inside the invoice list ends the call before the table is drawn, so
                ' curRow stays unchanged. curPage is advanced here because this path never reaches
                ' the page-advance step at the end of the method.
                If PS1 >= RowPerPage Then
                    curPage = curPage + 1
                    startY = startY + 25
                    drawPoint = New Point(50, CInt(startY))
                    drawPoint2 = New Point(800, CInt(startY))
                    e.Graphics.DrawLine(myPen, drawPoint, drawPoint2)
                    startY = startY + 10

                    drawFont = New Font("Arial", 10, FontStyle.Regular)
                    tmp = "Continue on Page " + curPage.ToString

                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(CInt(50 + (750 - drawSize.Width)), CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

                    e.HasMorePages = True
                    Return
                End If
            Next i
            ' The value line counts toward PS1, using the cash and credit totals and the bill
            ' count computed elsewhere. All three amounts use Setting.Deci decimal places.
            PS1 = PS1 + 1
            startY = startY + 18
            tmp = "Invoice Value  : Cash=" + Format(totCash, "0." + New String("0", Setting.Deci)) + " Credit=" + Format(totCr, "0." + New String("0", Setting.Deci)) + " Total=" + Format(totCash + totCr, "0." + New String("0", Setting.Deci)) & "    Count : " & Format(countBill, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawPoint = New Point(50, CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            ' Lines used by the invoice block shorten both table columns on this page. This works
            ' through j in the column-switch and exit tests below.
            j = PS1
            ' Setting pos past Len + 1 makes the block's entry test fail on every later page.
            pos = Len(noStringPrint) + 2
        End If

        Dim myPen1 As Pen = New Pen(Drawing.Color.Black, 1)

        startY = startY + 25
        drawPoint = New Point(50, startY)
        drawPoint2 = New Point(800, startY)
        e.Graphics.DrawLine(myPen1, drawPoint, drawPoint2)
        ' r2 marks the top of the table, where the vertical divider starts.
        r2 = startY


        ' The left column spans x 50 to 425. Quantity is right-aligned to end at x = 110 (50 + 60
        ' - width), and MRP or batch is right-aligned to end near x = 420.
        startY = startY + 5
        drawFont = New Font("Arial", 8, FontStyle.Bold)
        tmp = "QUANTITY"
        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (60 - drawSize.Width), CInt(startY))
        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

        tmp = "ITEM DESCRIPTION"
        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(120, CInt(startY))
        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
        ' The setting combination picks the last columns. Askbatch "Y" with Withitemintransaction
        ' "M" shows only the batch heading. Askbatch "Y" with any other value shows both MRP and
        ' batch. Every other Askbatch value, including "A", shows only MRP. The data rows below
        ' follow the same split.
        If Setting.Askbatch = "Y" Then
            If Setting.Withitemintransaction = "M" Then
                tmp = UCase(Setting.BatchHeading)
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(365 + (55 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            Else
                tmp = "M.R.P."
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(290 + (70 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                tmp = UCase(Setting.BatchHeading)

                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(365, CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            End If
        Else
            tmp = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(340 + (80 - drawSize.Width), CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
        End If


        ' The right column repeats the same headings between x 430 and 800, with the same
        ' right-alignment widths.
        drawFont = New Font("Arial", 8, FontStyle.Bold)
        tmp = "QUANTITY"
        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(430 + (60 - drawSize.Width), CInt(startY))
        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

        tmp = "ITEM DESCRIPTION"
        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(500, CInt(startY))
        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
        If Setting.Askbatch = "Y" Then
            If Setting.Withitemintransaction = "M" Then
                tmp = UCase(Setting.BatchHeading)
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(735 + (55 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            Else
                tmp = "M.R.P."
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(665 + (70 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                tmp = UCase(Setting.BatchHeading)
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(735, CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            End If
        Else
            tmp = "M.R.P."
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(715 + (80 - drawSize.Width), CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
        End If

        startY = startY + 25
        drawPoint = New Point(50, startY)
        drawPoint2 = New Point(800, startY)
        e.Graphics.DrawLine(myPen1, drawPoint, drawPoint2)

        ' Moving back 10 before the first +18 step places the first row 8 below the heading rule.
        startY = startY - 10
        Dim point As Integer = 1
        ' curRow is 1-based, so row i is read from index i - 1. The loop resumes where the
        ' previous page left off.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            drawFont = New Font("Arial", 8, FontStyle.Regular)
            PS1 = PS1 + 1
            ' point = 1 draws into the left column and point = 2 into the right one. The right
            ' column starts again at the left column's first row height.
            If point = 1 Then
                startY = startY + 18
                tmp = repDr("qty")
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50 + (60 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                ' With Askbatch "A", the description cell shows the first 12 characters of name
                ' followed by 20 of billname. Otherwise it shows billname alone, cut to 30
                ' characters in the left column and 20 in the right.
                If Setting.Askbatch = "A" Then
                    tmp = Mid(repDr("name") & "", 1, 12)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(120, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    tmp = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(170, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                Else
                    tmp = Mid(repDr("billname"), 1, 30)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(120, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                End If
                ' The MRP is formatted with Setting.Deci decimals, and batch text is cut to 8
                ' characters. This matches the heading choice made above.
                If Setting.Askbatch = "Y" Then
                    If Setting.Withitemintransaction = "M" Then
                        tmp = Mid(repDr("batch") & "", 1, 8)
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(365 + (55 - drawSize.Width), CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    Else
                        tmp = Format(Val(repDr("mrp")), "0." + New String("0", Setting.Deci))
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(290 + (70 - drawSize.Width), CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

                        tmp = Mid(repDr("batch") & "", 1, 8)
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(365, CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    End If
                Else
                    tmp = Format(Val(repDr("mrp")), "0." + New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(340 + (80 - drawSize.Width), CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                End If
            Else
                ' The right column uses the same cell layout, shifted to x 430 and beyond.
                startY = startY + 18
                tmp = repDr("qty")
                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(430 + (60 - drawSize.Width), CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                If Setting.Askbatch = "A" Then
                    tmp = Mid(repDr("name") & "", 1, 12)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(500, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    tmp = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(550, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                Else
                    tmp = Mid(repDr("billname"), 1, 20)
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(500, CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                End If

                If Setting.Askbatch = "Y" Then
                    If Setting.Withitemintransaction = "M" Then
                        tmp = Mid(repDr("batch") & "", 1, 8)
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(735 + (55 - drawSize.Width), CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    Else
                        tmp = Format(Val(repDr("mrp")), "0." + New String("0", Setting.Deci))
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(665 + (70 - drawSize.Width), CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

                        tmp = Mid(repDr("batch") & "", 1, 8)
                        drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(735, CInt(startY))
                        e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                    End If
                Else
                    tmp = Format(Val(repDr("mrp")), "0." + New String("0", Setting.Deci))
                    drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(715 + (80 - drawSize.Width), CInt(startY))
                    e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
                End If
            End If
            ' The switch happens once, when the left column reaches RowPerPage lines. s2 saves the
            ' left column's bottom for the closing rule and divider.
            If PS1 >= RowPerPage And point = 1 Then
                s2 = startY + 25
                point = 2
                ' startY moves back by exactly the rows drawn in the left column. That is
                ' RowPerPage - j rows, since PS1 began at j, so the right column's first row lines
                ' up with the left's.
                startY = startY - ((RowPerPage - j) * 18)
            End If
            ' The page is full when PS1 + j reaches 2 * RowPerPage. With RowPerPage = 40 and j =
            ' 5, the left column holds 35 rows (PS1 goes 5 to 40) and the right column also holds
            ' 35 (PS1 reaches 75, and 75 + 5 = 80). curRow saves the next row for the following
            ' page. If the rows run out first, curRow is left as it was.
            If PS1 + j >= RowPerPage * 2 Then
                curRow = i + 1
                Exit For
            End If
        Next


        ' When the right column was used, the closing rule goes at the left column's bottom (s2),
        ' which is the lower of the two. Otherwise s2 takes the current Y so the divider below
        ' still has an end point.
        startY = startY + 25
        If s2 > 0 Then
            startY = s2
        Else
            s2 = startY
        End If

        drawPoint = New Point(50, startY)
        drawPoint2 = New Point(800, startY)
        e.Graphics.DrawLine(myPen1, drawPoint, drawPoint2)


        ' The divider at x = 425 separates the two columns from the heading rule (r2) down to the
        ' closing rule (s2).
        drawPoint = New Point(425, r2)
        drawPoint2 = New Point(425, s2)
        e.Graphics.DrawLine(myPen1, drawPoint, drawPoint2)

        ' Whether another page follows depends only on curPage versus TotalPage, not on the rows
        ' still left in repDt.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            startY = startY + 10

            drawFont = New Font("Arial", 10, FontStyle.Regular)
            tmp = "Continue on Page " + curPage.ToString

            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(CInt(50 + (750 - drawSize.Width)), CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)

            Return
        Else
            ' The totals block appears only on the final page. It prints countItem and countQty,
            ' which are computed elsewhere, as whole numbers.
            Dim font10 As New Font("Courier New", 10, FontStyle.Bold)
            startY = startY + 5
            tmp = "Total Item : "
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, font10))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(startY))
            e.Graphics.DrawString(tmp, font10, drawBrush, drawPoint)
            tmp = Format(countItem, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, font10))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(170, CInt(startY))
            e.Graphics.DrawString(tmp, font10, drawBrush, drawPoint)

            tmp = "Total Qty : "
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, font10))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(250, CInt(startY))
            e.Graphics.DrawString(tmp, font10, drawBrush, drawPoint)
            tmp = Format(countQty, "0")
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, font10))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(350, CInt(startY))
            e.Graphics.DrawString(tmp, font10, drawBrush, drawPoint)

            startY = startY + 19

            drawPoint = New Point(50, startY)
            drawPoint2 = New Point(800, startY)
            e.Graphics.DrawLine(myPen1, drawPoint, drawPoint2)

            startY = startY + 1
            ' The end marker is right-aligned to x = 800, on the same line as the print stamp at
            ' the left margin.
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            tmp = "**** End of document ****"
            drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(CInt(50 + (750 - drawSize.Width)), CInt(startY))
            e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            ' Setting "D" prints today's date and "T" prints the current date and time. "N" skips
            ' the stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    tmp = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    tmp = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                drawSize = New SizeF(e.Graphics.MeasureString(tmp, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50, CInt(startY))
                e.Graphics.DrawString(tmp, drawFont, drawBrush, drawPoint)
            End If


            ' Clearing HasMorePages ends the print job after this page.
            e.HasMorePages = False
            Return
        End If
    End Sub

End Class
