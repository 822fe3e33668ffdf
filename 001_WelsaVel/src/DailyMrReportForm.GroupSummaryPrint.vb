' Prints one page of a salesman group summary report for each PrintPage call: a centred heading
' block with company details and the date range, then column headings, then rows from repDt
' starting at curRow. Each row is drawn according to its "tp" value: "mr" rows show name and city,
' "main" rows show serial, name and amount, and "total" rows show a rule and a subtotal. Only the
' amounts of "main" rows are added to totCash. The paging state (curRow, curPage, totalPage) and
' totCash live outside the method and carry over between calls. On the final page the method
' prints the grand total and resets that state so the next run starts again from the first row.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WelsaVel.setupmodule

Partial Public Class DailyMrReportForm
    Inherits Form

    ''' <summary>
    ''' Handles one PrintPage event per page. It relies on totalPage, rowPerPage and repDt being set
    ''' before printing starts, and it tells the print loop whether to continue through
    ''' e.HasMorePages.
    ''' </summary>
    Public Sub report_GroupSummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim msg As String = String.Empty
        Dim line As Double
        Dim p As System.Drawing.Pen
        Dim brush As System.Drawing.SolidBrush
        Dim pointP, pointP1 As Drawing.Point
        Dim printFont As System.Drawing.Font
        Dim stringSize As Drawing.SizeF

        'print page number
        Dim pageStr As String = String.Empty
        ' The page number is printed only when there is more than one page. It is right-aligned so
        ' its right edge lands at x = 800, the same right margin the rules use: x = 50 + (750 -
        ' width).
        If totalPage > 1 Then
            pageStr = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF(e.Graphics.MeasureString(pageStr, printFont))
            brush = New SolidBrush(Color.Black)
            pointP = New Point(50 + (750.0F - stringSize.Width), 10)
            e.Graphics.DrawString(pageStr, printFont, brush, pointP)
        End If

        ' line is the running vertical position on the page, and every block below advances it
        ' before drawing.
        line = 30

        'print company name
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, printFont))
        brush = New SolidBrush(Color.Blue)
        ' Centres the text in the band from 50 to 800. For example, a width of 300 gives x = 50 +
        ' 450 / 2 = 275, so the text spans 275 to 575. The fractional result becomes the Integer
        ' coordinates of Point.
        pointP = New Point(50 + (750.0F - stringSize.Width) / 2, line)
        e.Graphics.DrawString(compname, printFont, brush, pointP)

        'print company address
        printFont = New Font("Arial", 10, FontStyle.Regular)
        line += 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(50 + (750.0F - stringSize.Width) / 2, line)
        e.Graphics.DrawString(companyadd, printFont, brush, pointP)

        line += 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(50 + (750.0F - stringSize.Width) / 2, line)
        e.Graphics.DrawString(companyAdd1, printFont, brush, pointP)

        line = line + 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(50 + (750.0F - stringSize.Width) / 2, line)
        e.Graphics.DrawString(compphon, printFont, brush, pointP)

        'print Report title From To
        line += 30
        ' Both dates are shown as day-month-year with the dd-MM-yyyy pattern.
        msg = "SAL.MAN GROUP SUMMARY" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(50 + (750.0F - stringSize.Width) / 2, line)
        e.Graphics.DrawString(msg, printFont, brush, pointP)

        'draw line
        p = New System.Drawing.Pen(Drawing.Color.Black, 1)
        line += 25
        pointP = New Point(50, line)
        pointP1 = New Point(800, line)
        e.Graphics.DrawLine(p, pointP, pointP1)

        'print header
        line += 5
        printFont = New Font("Courier New", 12, FontStyle.Bold)

        msg = "S.NO."
        stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(50, line)
        e.Graphics.DrawString(msg, printFont, brush, pointP)

        msg = "GROUP NAME"
        stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        brush = New SolidBrush(Color.Black)
        pointP = New Point(120, line)
        e.Graphics.DrawString(msg, printFont, brush, pointP)

        msg = "AMOUNT"
        stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        brush = New SolidBrush(Color.Black)
        ' Right-aligns the heading so it ends at 795: x = 705 + (90 - width). The amounts below
        ' use the same formula, so they line up under it.
        pointP = New Point(705 + (90.0F - stringSize.Width), line)
        e.Graphics.DrawString(msg, printFont, brush, pointP)

        'draw line
        line += 20
        pointP = New Point(50, line)
        pointP1 = New Point(800, line)
        e.Graphics.DrawLine(p, pointP, pointP1)

        ' Steps back 10 so that the first row, after its own += 18, sits 8 units below the heading
        ' rule.
        line -= 10
        printFont = New Font("Arial", 12, FontStyle.Bold)
        Dim printFont1 As Font
        Dim rowCnt As Integer = 0
        ' curRow is a 1-based row number, hence the i - 1 index into the DataTable. If curRow is
        ' already past Rows.Count, the loop body never runs.
        For i As Integer = Math.Round(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A row whose tp is not "mr", "main" or "total" draws nothing and does not count
            ' toward rowCnt.
            If repDr("tp") = "mr" Then
                printFont1 = New Font("Arial", 10, FontStyle.Bold)
                rowCnt += 1
                line += 18
                ' Mid keeps at most the first 30 characters, so long names cannot run into the
                ' next column.
                msg = Mid(repDr("lname"), 1, 30)
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont1))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(50, line)
                e.Graphics.DrawString(msg, printFont1, brush, pointP)
                brush.Dispose()

                msg = Mid(repDr("city"), 1, 20)
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont1))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(250, line)
                e.Graphics.DrawString(msg, printFont1, brush, pointP)
                brush.Dispose()
                printFont1.Dispose()

            ElseIf repDr("tp") = "main" Then
                printFont1 = New Font("Arial", 9, FontStyle.Regular)
                rowCnt += 1
                line += 18
                msg = Mid(repDr("sno"), 1, 20)
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont1))
                brush = New SolidBrush(Color.Black)
                ' Right-aligns the serial number in a column ending at x = 100.
                pointP = New Point(50 + (50.0F - stringSize.Width), line)
                e.Graphics.DrawString(msg, printFont1, brush, pointP)
                brush.Dispose()

                msg = Mid(repDr("lname"), 1, 30)
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont1))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(120, line)
                e.Graphics.DrawString(msg, printFont1, brush, pointP)
                brush.Dispose()

                ' The pattern gets Setting.Deci zeros after the point. For example, Deci = 2 gives
                ' "0.00", so a stored 12.5 prints as 12.50. Val turns the field into a number
                ' first.
                msg = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont1))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(705 + (90.0F - stringSize.Width), line)
                e.Graphics.DrawString(msg, printFont1, brush, pointP)
                brush.Dispose()
                printFont1.Dispose()
                ' Accumulates the grand total across every page, and only "main" rows contribute
                ' to it.
                totCash += repDr("total")

            ElseIf repDr("tp") = "total" Then
                Dim printFont0 As New Font("Arial", 10, FontStyle.Bold)
                rowCnt += 1
                line += 19
                pointP = New Point(350, line)
                pointP1 = New Point(800, line)
                e.Graphics.DrawLine(p, pointP, pointP1)
                line += 1

                msg = "Sal.Man Total  "
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont0))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(550, line)
                e.Graphics.DrawString(msg, printFont0, brush, pointP)
                brush.Dispose()

                ' The subtotal is printed as stored, without the decimal formatting used for
                ' "main" rows.
                msg = repDr("total")
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont0))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(695 + (100.0F - stringSize.Width), line)
                e.Graphics.DrawString(msg, printFont0, brush, pointP)
                brush.Dispose()
                printFont0.Dispose()

            End If

            ' Once rowPerPage counted rows are drawn, the method saves the next row number so the
            ' following call resumes there. If the loop instead runs off the end of the table,
            ' curRow is left unchanged.
            If rowCnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        line += 25
        pointP = New Point(50, line)
        pointP1 = New Point(800, line)
        e.Graphics.DrawLine(p, pointP, pointP1)

        ' Continuation is decided by comparing curPage with totalPage, not by whether rows remain.
        ' The two must therefore agree with how many rows fit on a page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            line += 10
            'print Continue on next page
            printFont = New Font("Arial", 10, FontStyle.Regular)
            msg = "Continue on Page " & curPage
            stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            brush = New SolidBrush(Color.Black)
            pointP = New Point(50 + (750.0F - stringSize.Width), line)
            e.Graphics.DrawString(msg, printFont, brush, pointP)
            p.Dispose()
            ' Leaving here skips the totals block, so totCash keeps its running value for the next
            ' page.
            Exit Sub

        Else
            'last page print totals
            line += 10
            printFont = New Font("Arial", 10, FontStyle.Bold)
            msg = "Totals : "
            stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            brush = New SolidBrush(Color.Black)
            pointP = New Point(400, line)
            e.Graphics.DrawString(msg, printFont, brush, pointP)

            ' The grand total uses the same Setting.Deci pattern as the individual amounts.
            msg = Format(totCash, "0." & New String("0", Setting.Deci))
            stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            brush = New SolidBrush(Color.Black)
            pointP = New Point(700 + (100.0F - stringSize.Width), line)
            e.Graphics.DrawString(msg, printFont, brush, pointP)

            ' Both accumulators are cleared so a later print run does not add onto this one.
            totCash = 0
            totCr = 0

            'draw line
            line += 19
            pointP = New Point(50, line)
            pointP1 = New Point(800, line)
            e.Graphics.DrawLine(p, pointP, pointP1)
            p.Dispose()

            'end of report
            line += 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            msg = "**** End of document ****"
            stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            brush = New SolidBrush(Color.Black)
            pointP = New Point(50 + (750.0F - stringSize.Width), line)
            e.Graphics.DrawString(msg, printFont, brush, pointP)

            ' "D" prints the date only and "T" prints the date with the time. The stamp goes at
            ' the left of the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    msg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    msg = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                brush = New SolidBrush(Color.Black)
                pointP = New Point(50, line)
                e.Graphics.DrawString(msg, printFont, brush, pointP)
            End If

            ' Rewinds the paging state so a subsequent print or preview starts again at row 1,
            ' page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub

End Class
