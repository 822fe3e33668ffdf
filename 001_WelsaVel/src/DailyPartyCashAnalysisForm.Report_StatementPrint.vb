' Draws one page of a party statement each time the print engine raises PrintPage, reading report
' rows and paging counters kept on the form. Each page starts with the company header, the date
' range and the column headings. Rows are then read from repDt, starting at the 1-based curRow,
' until rowPerPage counted lines have been drawn. The handler stores where it stopped in curRow
' and asks for another page while curPage is below totalPage. On the last page it prints the grand
' totals and resets curRow, curPage and the running cash and credit totals, so the next print run
' starts fresh.
Imports CaldaTro
Imports TaxProEWB.API
Imports Newtonsoft.Json
Imports CyvaVio
Imports System.Data.OleDb
Imports Google.Apis.Gmail.v1.Data
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler. Rows in repDt are tagged by their tp column as ledger (party heading),
    ''' main (one bill), item (bill line) or total (party subtotal). The form fields totCash and
    ''' totCr carry sums across calls until the final page.
    ''' </summary>
    Public Sub report_StatementPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim curY As Double
        Dim blackPen As Pen
        Dim p1 As Point
        Dim p2 As Point
        Dim font12 As Font
        Dim Font18 As Font
        Dim SolidBrush18 As SolidBrush
        Dim drawFont As Font
        Dim drawBrush As SolidBrush
        Dim drawPoint As Point
        Dim textSize As SizeF
        Dim printStr As String = String.Empty


        ' The page counter is drawn only for multi-page reports. It is right-aligned so that its
        ' end meets x=800, the right edge of the 50–800 print band used throughout.
        If totalPage > 1 Then
            printStr = "Page : " & curPage & " of " & totalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            ' Right-align rule: x = left + (width - textWidth). For a 100-pixel-wide string this
            ' gives 50 + 650 = 700, so the text ends at 800.
            drawPoint = New Point(50 + (750 - textSize.Width), 10)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
        End If
        curY = 30
        font12 = New Font("Times New Roman", 24, FontStyle.Bold)
        textSize = e.Graphics.MeasureString(compname, font12)
        SolidBrush18 = New SolidBrush(Color.Blue)
        ' Centering rule used for the header lines: x = 50 + (750 - textWidth) / 2. A 300-pixel
        ' company name starts at 50 + 225 = 275. Each following header line moves curY down by a
        ' fixed step rather than by the measured text height.
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(compname, font12, SolidBrush18, drawPoint)
        font12 = New Font("Arial", 10, FontStyle.Regular)
        curY = curY + 40
        textSize = e.Graphics.MeasureString(companyadd, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(companyadd, font12, drawBrush, drawPoint)
        curY = curY + 20
        textSize = e.Graphics.MeasureString(companyAdd1, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(companyAdd1, font12, drawBrush, drawPoint)


        curY = curY + 20
        textSize = e.Graphics.MeasureString(compphon, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(compphon, font12, drawBrush, drawPoint)


        curY = curY + 30
        ' The report period comes from the form fields repDateFrom and repDateTo, printed as
        ' day-month-year.
        printStr = "PARTY STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = e.Graphics.MeasureString(printStr, drawFont)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)

        blackPen = New Pen(Color.Black, 1)
        curY = curY + 25
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)

        e.Graphics.DrawLine(blackPen, p1, p2)
        curY = curY + 10
        ' Column headings share their x positions with the row values drawn later. If one is
        ' moved, the matching row coordinates must move too, or the columns will no longer line
        ' up.
        font12 = New Font("Courier New", 12, FontStyle.Bold)
        printStr = "S.NO."
        textSize = e.Graphics.MeasureString(printStr, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50, curY)
        e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
        printStr = "NUMBER"
        textSize = e.Graphics.MeasureString(printStr, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(120, curY)
        e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)

        printStr = "DATE"
        textSize = e.Graphics.MeasureString(printStr, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(250 + (100 - textSize.Width) / 2, curY)
        e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
        printStr = "CASH"
        textSize = e.Graphics.MeasureString(printStr, font12)
        drawBrush = New SolidBrush(Color.Black)
        ' CASH and CREDIT are right-aligned in 90-pixel cells ending at 695 and 795, the same
        ' cells the main-row amounts use.
        drawPoint = New Point(605 + (90 - textSize.Width), curY)
        e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
        printStr = "CREDIT"
        textSize = e.Graphics.MeasureString(printStr, font12)
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(705 + (90 - textSize.Width), curY)
        e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)

        ' The second heading row for bill lines appears only when txtItem holds exactly "YES". The
        ' same test decides whether item rows are printed at all. Without it, curY still advances
        ' 20 so the rule below lands in the same place.
        If txtItem.Text = "YES" Then
            curY = curY + 20
            font12 = New Font("Arial", 10, FontStyle.Italic)
            printStr = "Product Description"
            textSize = e.Graphics.MeasureString(printStr, font12)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(130, curY)
            e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)

            ' A comptype containing OPTICAL gets a fixed lens-details heading. Otherwise the batch
            ' column heading is taken from Setting.BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                printStr = "Eye/Sph/Cyl/Axis/Add"
            Else
                printStr = Setting.BatchHeading
            End If

            textSize = e.Graphics.MeasureString(printStr, font12)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(380, curY)
            e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
            printStr = "Qty"
            textSize = e.Graphics.MeasureString(printStr, font12)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(540 + (60 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
            printStr = "Rate"
            textSize = e.Graphics.MeasureString(printStr, font12)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(595 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
            printStr = "Amount"
            textSize = e.Graphics.MeasureString(printStr, font12)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(695 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, font12, drawBrush, drawPoint)
        Else
            curY = curY + 20
        End If
        curY = curY + 15
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)

        e.Graphics.DrawLine(blackPen, p1, p2)
        ' Stepping back 10 means the first row, which adds 18, lands 8 pixels below the heading
        ' rule.
        curY = curY - 10
        ' count is the number of lines drawn on this page and is compared with rowPerPage. Item
        ' rows that are hidden do not add to it, so a page can consume more repDt rows than
        ' rowPerPage.
        Dim count As Integer = 0
        Dim fontMain As Font
        Dim fontitem As Font


        font18 = New Font("Arial", 12, FontStyle.Bold)
        ' curRow is 1-based, hence the Rows(i - 1) lookup below. The loop runs to Rows.Count
        ' inclusive and resumes wherever the previous page stopped.
        For i As Integer = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)
            ' A ledger row starts a party block. The name is cut to 30 characters and the city to
            ' 20, so they fit before the columns that follow.
            If repDr("tp") = "ledger" Then

                fontMain = New Font("Arial", 10, FontStyle.Bold)
                count = count + 1
                curY = curY + 18
                printStr = Mid(repDr("lname"), 1, 30)
                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50, curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)
                ' Concatenating with an empty string turns a database null city into empty text
                ' before Mid is applied.
                printStr = Mid(repDr("city") & "", 1, 20)
                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(450, curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)


            ElseIf repDr("tp") = "main" Then
                ' A main row is one bill: serial number right-aligned in a 50-pixel cell, bill
                ' number cut to 20 characters, and the date centred in the 250–350 DATE column.
                fontMain = New Font("Arial", 9, FontStyle.Bold)
                count = count + 1
                curY = curY + 18
                printStr = repDr("sno")
                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50 + (50 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)
                printStr = Mid(repDr("challan"), 1, 20)
                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(120, curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)

                printStr = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(250 + (100 - textSize.Width) / 2, curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)
                ' A zero amount prints as "-" instead of 0.00. The pattern "0." followed by
                ' Setting.Deci zeros sets the decimals; with Deci = 2, a cash value of 150 prints
                ' as "150.00".
                If Val(repDr("cash")) <> 0 Then
                    printStr = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else
                    printStr = "-"
                End If

                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(605 + (90 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)
                ' Cash is added to the running totals even for cancelled bills. subCash and subCr
                ' are accumulated alongside the grand totals.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))
                ' A bill whose final column holds the cancel marker shows that marker in the
                ' credit column. Its final value is not added to totCr or subCr.
                If repDr("final") = "** CANCEL **" Then
                    printStr = "** CANCEL **"
                Else
                    If Val(repDr("final")) <> 0 Then
                        printStr = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                    Else
                        printStr = "-"
                    End If
                    totCr = totCr + Val(repDr("final"))
                    subCr = subCr + Val(repDr("final"))
                End If

                textSize = e.Graphics.MeasureString(printStr, fontMain)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(705 + (90 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, fontMain, drawBrush, drawPoint)
            ElseIf repDr("tp") = "item" Then
                ' Item rows are skipped entirely, with no line drawn and no count added, unless
                ' the item view is "YES".
                If txtItem.Text = "YES" Then
                    fontitem = New Font("Arial", 8, FontStyle.Italic)
                    count = count + 1
                    curY = curY + 18
                    printStr = Mid(repDr("billname"), 1, 20)
                    textSize = e.Graphics.MeasureString(printStr, fontitem)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(130, curY)
                    e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)
                    printStr = repDr("batch")
                    textSize = e.Graphics.MeasureString(printStr, fontitem)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(380, curY)
                    e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)

                    If Setting.MultiUnitBill = "Y" Then
                        ' In multi-unit mode the quantity is split into whole packs and loose
                        ' units. With qty 25 and pack 12, Int(25 / 12) = 2 packs print at the
                        ' 500–560 cell.
                        printStr = Int(Val(repDr("qty")) / repDr("pack"))
                        textSize = e.Graphics.MeasureString(printStr, fontitem)
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(500 + (60 - textSize.Width), curY)
                        e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' The loose remainder is then 25 - 2 * 12 = 1, printed in the Qty cell.
                        ' Outside multi-unit mode the plain quantity is printed with Setting.Deci
                        ' decimals.
                        printStr = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        printStr = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If

                    textSize = e.Graphics.MeasureString(printStr, fontitem)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(540 + (60 - textSize.Width), curY)
                    e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)

                    printStr = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    textSize = e.Graphics.MeasureString(printStr, fontitem)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(595 + (100 - textSize.Width), curY)
                    e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)
                    printStr = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    textSize = e.Graphics.MeasureString(printStr, fontitem)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(695 + (100 - textSize.Width), curY)
                    e.Graphics.DrawString(printStr, fontitem, drawBrush, drawPoint)
                End If
            ElseIf repDr("tp") = "total" Then
                ' A total row closes a party block. It draws a short rule from x=150, then the
                ' party's count, total, cash and credit.
                font18 = New Font("Arial", 10, FontStyle.Bold)
                count = count + 1
                curY = curY + 19
                p1 = New Point(150, curY)
                p2 = New Point(800, curY)

                e.Graphics.DrawLine(blackPen, p1, p2)
                curY = curY + 1
                ' The count and the three amounts come straight from the row's qty, total, cash
                ' and final columns. They are printed as stored, not taken from the running sums
                ' and not reformatted.
                printStr = "Party Total      Count   " & repDr("qty")
                textSize = e.Graphics.MeasureString(printStr, font18)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(150, curY)
                e.Graphics.DrawString(printStr, font18, drawBrush, drawPoint)
                printStr = repDr("total")
                textSize = e.Graphics.MeasureString(printStr, font18)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(450 + (100 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, font18, drawBrush, drawPoint)


                printStr = repDr("cash")
                textSize = e.Graphics.MeasureString(printStr, font18)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(595 + (100 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, font18, drawBrush, drawPoint)
                printStr = repDr("final")
                textSize = e.Graphics.MeasureString(printStr, font18)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(695 + (100 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, font18, drawBrush, drawPoint)
            End If

            ' Once the page holds rowPerPage counted lines, the next call resumes at the following
            ' row. With rowPerPage 40 and every row counted from curRow 1, rows 1 to 40 print and
            ' curRow becomes 41.
            If count >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' A closing rule is drawn 25 below the last row on every page, whether or not more pages
        ' follow.
        curY = curY + 25
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)

        e.Graphics.DrawLine(blackPen, p1, p2)

        ' More pages are requested only from the page counter, not from whether rows remain.
        ' curPage is advanced here, so the next call's header shows the new page number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            curY = curY + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            printStr = "Continue on Page " & curPage
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + (750 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
        Else
            curY = curY + 10
            drawFont = New Font("Arial", 10, FontStyle.Bold)
            printStr = "NO. OF BILLS : "
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)

            ' The bill count comes from the form field totRecord, not from the count of lines
            ' drawn on this page.
            printStr = Format(totRecord, "0")
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(100 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)


            printStr = "   Totals : "
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(250, curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)

            ' The quantity total is compared against "Yes" in mixed case, unlike the "YES" checks
            ' above.
            If txtItem.Text = "Yes" Then
                printStr = Format(totQty, "0." & New String("0", Setting.Deci))
                textSize = e.Graphics.MeasureString(printStr, drawFont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(500 + (100 - textSize.Width), curY)
                e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
            End If

            ' Grand cash and credit totals hold every main row summed across all pages of this
            ' run, printed under their columns.
            printStr = Format(totCash, "0." & New String("0", Setting.Deci))
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(600 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
            printStr = Format(totCr, "0." & New String("0", Setting.Deci))
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(700 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)

            curY = curY + 20
            drawFont = New Font("Arial", 12, FontStyle.Bold)
            printStr = " Net Total : "
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(450, curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)

            ' The net total is the sum of cash and credit. For example, 1200.00 cash and 800.00
            ' credit print as 2000.00.
            printStr = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(700 + (100 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
            ' Clearing the totals here keeps a later print of the same report from adding onto
            ' this run's sums.
            totCash = 0
            totCr = 0
            curY = curY + 19
            p1 = New Point(50, curY)
            p2 = New Point(800, curY)

            e.Graphics.DrawLine(blackPen, p1, p2)
            curY = curY + 1
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            printStr = "**** End of document ****"
            textSize = e.Graphics.MeasureString(printStr, drawFont)
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + (750 - textSize.Width), curY)
            e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)


            ' Setting.PrintReportDateTime "N" skips the print stamp, "D" prints the date only and
            ' "T" adds the time. The stamp shares its line with the end marker, left-aligned at
            ' x=50.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    printStr = "Print On : " & Format$(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    printStr = "Print On : " & Format$(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = e.Graphics.MeasureString(printStr, drawFont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50, curY)
                e.Graphics.DrawString(printStr, drawFont, drawBrush, drawPoint)
            End If


            ' Resetting the paging state lets the next print or preview start again from the first
            ' row and page one.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
