' Draws one printed page of a month sale summary each time the print framework raises its page
' event. Each page gets an optional page counter, the company header, a dated title and a two-band
' header for cash and credit columns. Then it draws rows from repDt whose "tp" is "job". The form
' fields curRow, curPage and TotalPage carry paging state between calls, so the caller must set
' them before printing starts. Only the final page adds grand totals from the tot* fields, an end
' marker and an optional print stamp.
Imports System.Drawing.Printing
Partial Public Class LBTReturnForm
    Inherits Form

    ''' <summary>
    ''' Each call draws exactly one page and sets e.HasMorePages to say whether the framework should
    ''' call again; all layout uses fixed x positions between a left margin of 50 and a right edge
    ''' of 800.
    ''' </summary>
    Public Sub report_MonthWisePrint(sender As Object, e As PrintPageEventArgs)
        Dim stt As String = String.Empty

        'Pen and Brush color
        Dim pen As Pen = Nothing
        Dim brush As Brush = Nothing
        Dim rectPoint As Point
        Dim toPoint As Point

        Dim font As Font = Nothing
        Dim fontSize As Drawing.SizeF = Nothing
        Dim yAxis As Double

        'Printing Page
        Dim strPage As String = String.Empty
        ' A single-page report gets no counter. The text is right-aligned so it ends at x 800: a
        ' counter 100 wide starts at 50 + (750 - 100) = 700.
        If TotalPage > 1 Then
            strPage = "Page : " & curPage & " of " & TotalPage
            font = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            fontSize = e.Graphics.MeasureString(strPage, font)
            brush = Brushes.Black
            rectPoint = New Point(CInt(50 + (750 - fontSize.Width)), 10)
            e.Graphics.DrawString(strPage, font, brush, rectPoint)
            font.Dispose()
        End If

        yAxis = 30
        font = New Font("Times New Roman", 24, FontStyle.Bold)
        fontSize = e.Graphics.MeasureString(compname, font)
        brush = Brushes.Blue
        ' Division binds before addition, so x = 50 + (800 - width) / 2; a heading 300 wide starts
        ' at 50 + 250 = 300 and spans 300 to 600.
        rectPoint = New Point(CInt(50 + (800 - (fontSize.Width)) / 2), CInt(yAxis))
        e.Graphics.DrawString(compname, font, brush, rectPoint)

        font.Dispose()
        font = New Font("Arial", 10, FontStyle.Regular)
        yAxis += 40
        fontSize = e.Graphics.MeasureString(companyadd, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(50 + (800 - (fontSize.Width)) / 2), CInt(yAxis))
        e.Graphics.DrawString(companyadd, font, brush, rectPoint)

        yAxis += 20
        fontSize = e.Graphics.MeasureString(companyAdd1, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(50 + (800 - (fontSize.Width)) / 2), CInt(yAxis))
        e.Graphics.DrawString(companyAdd1, font, brush, rectPoint)

        yAxis += 20
        fontSize = e.Graphics.MeasureString(compphon, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(50 + (800 - (fontSize.Width)) / 2), CInt(yAxis))
        e.Graphics.DrawString(compphon, font, brush, rectPoint)

        font.Dispose()
        font = New Font("Courier New", 12, FontStyle.Regular)
        yAxis += 30
        ' Both dates use day-month-year with numeric months; the title is measured with the
        ' 14-point bold font set just below, so centring uses that font's width.
        stt = "MONTH SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        font.Dispose()
        font = New Font("Courier New", 14, FontStyle.Bold)
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(50 + (800 - fontSize.Width) / 2), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        pen = New Pen(Color.Black, 1)
        yAxis += 20
        rectPoint = New Point(50, CInt(yAxis))
        toPoint = New Point(800, CInt(yAxis))
        e.Graphics.DrawLine(pen, rectPoint, toPoint)
        yAxis += 10

        font.Dispose()
        font = New Font("Courier New", 10, FontStyle.Bold)

        ' The two band labels sit at fixed x positions above the three cash columns (260 to 465)
        ' and the three credit columns (465 to 680).
        stt = "<-------- CASH -------->"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(260), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "<------- CREDIT ------->"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(470), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)


        yAxis += 15
        stt = "DATE"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(50, CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "NUMBER"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(98, CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        ' Amount headers are right-aligned: x = left + (column width - text width), so the text
        ' ends at the column's right edge. The right edges are 330, 395, 465 for cash, 540, 605,
        ' 680 for credit, 760 for the combined total and 800 for items.
        stt = "SALE"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(260 + (70 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "S/R"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(330 + (65 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "TOTAL"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(395 + (70 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "SALE"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(465 + (75 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "S/R"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(540 + (65 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "TOTAL"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(605 + (75 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "TOTAL"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(680 + (80 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        stt = "ITEM"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(770 + (30 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)


        yAxis += 20
        rectPoint = New Point(50, CInt(yAxis))
        toPoint = New Point(800, CInt(yAxis))
        e.Graphics.DrawLine(pen, rectPoint, toPoint)

        ' Each detail row adds 18 before drawing, so stepping back 10 here puts the first row 8
        ' units below the header rule.
        yAxis -= 10

        ' Used only for the "Grand Totals" label; it is disposed on both exit paths, the early
        ' return for a continued page and the normal end.
        Dim secondFontBold As New Font("Arial", 12, FontStyle.Bold)
        Dim cnt = 0
        ' curRow is 1-based, hence the i - 1 row index. Rows whose "tp" is not "job" are skipped
        ' but still advance i. If the rows run out before the page is full, curRow keeps its old
        ' value.
        For i As Integer = curRow To repDt.Rows.Count
            ' repDr is a form-level field, so after the loop it still holds the last row visited.
            repDr = repDt.Rows(i - 1)

            ' The font is swapped to 8-point Arial only when a job row is drawn. If this page
            ' draws no job row, the grand-total amounts later use the 10-point bold Courier header
            ' font instead.
            If repDr("tp") = "job" Then

                font.Dispose()
                font = New Font("Arial", 8, FontStyle.Regular)
                cnt = cnt + 1
                yAxis += 18

                'Date
                stt = repDr("date")
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(50, CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                ' Only the first 30 characters of the challan value are printed, which keeps long
                ' values from running into the cash columns.
                stt = Mid(repDr("challan"), 1, 30)
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(98, CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'cashSale
                If Val(repDr("cashSale")) <> 0 Then
                    stt = Format(Val(repDr("cashSale")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(260 + (70 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'cashReturn
                If Val(repDr("cashReturn")) <> 0 Then
                    stt = Format(Val(repDr("cashReturn")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(330 + (65 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'cashTotal
                If Val(repDr("cashTotal")) <> 0 Then
                    stt = Format(Val(repDr("cashTotal")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(395 + (70 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'creditSale
                If Val(repDr("creditSale")) <> 0 Then
                    stt = Format(Val(repDr("creditSale")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(465 + (75 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'creditReturn
                If Val(repDr("creditReturn")) <> 0 Then
                    stt = Format(Val(repDr("creditReturn")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(540 + (65 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'creditTotal
                If Val(repDr("creditTotal")) <> 0 Then
                    stt = Format(Val(repDr("creditTotal")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(605 + (75 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'Total
                If Val(repDr("cashTotal")) + Val(repDr("creditTotal")) <> 0 Then
                    stt = Format(Val(repDr("cashTotal")) + Val(repDr("creditTotal")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(680 + (80 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)

                'items
                If Val(repDr("items")) <> 0 Then
                    stt = repDr("items")
                Else
                    stt = "-"
                End If
                fontSize = e.Graphics.MeasureString(stt, font)
                brush = Brushes.Black
                rectPoint = New Point(CInt(770 + (25 - (fontSize.Width))), CInt(yAxis))
                e.Graphics.DrawString(stt, font, brush, rectPoint)
            End If

            ' Only drawn job rows count towards RowPerPage. When the page is full, curRow is set
            ' past the last row visited so the next call resumes there.
            If cnt >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        yAxis += 25
        rectPoint = New Point(50, CInt(yAxis))
        toPoint = New Point(800, CInt(yAxis))
        e.Graphics.DrawLine(pen, rectPoint, toPoint)
        ' Whether another page follows depends only on curPage against TotalPage, not on rows
        ' left. TotalPage must therefore match the job-row count: 45 job rows at 20 per page need
        ' TotalPage 3.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            ' The continuation note is right-aligned to end at 800. Returning here means grand
            ' totals, the end marker and the print stamp appear only on the final page. The fonts
            ' and pen are disposed before leaving.
            yAxis += 10
            font.Dispose()
            font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            strPage = "Continue on Page " & curPage
            fontSize = e.Graphics.MeasureString(strPage, font)
            brush = Brushes.Black
            rectPoint = New Point(CInt(50 + (750 - fontSize.Width)), CInt(yAxis))
            e.Graphics.DrawString(strPage, font, brush, rectPoint)
            font.Dispose()
            secondFontBold.Dispose()
            pen.Dispose()
            Exit Sub
        End If

        ' End of Page
        yAxis += 10
        ' The grand totals come from the tot* fields, which are not summed in this method. They
        ' must already cover every row in the report, not just this page.
        stt = "Grand Totals : "
        fontSize = e.Graphics.MeasureString(stt, secondFontBold)
        brush = Brushes.Black
        rectPoint = New Point(50, CInt(yAxis))
        e.Graphics.DrawString(stt, secondFontBold, brush, rectPoint)
        'cashsale
        If Val(totcashSale) <> 0 Then
            stt = Format(Val(totcashSale), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(260 + (70 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)


        'cashReturn
        If Val(totcashReturn) <> 0 Then
            stt = Format(Val(totcashReturn), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(330 + (65 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        'cashTotal
        If Val(totcashTotal) <> 0 Then
            stt = Format(Val(totcashTotal), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(395 + (70 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        'creditSale
        If Val(totcreditSale) <> 0 Then
            stt = Format(Val(totcreditSale), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(465 + (75 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        'creditreturn
        If Val(totcreditReturn) <> 0 Then
            stt = Format(Val(totcreditReturn), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(540 + (65 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        'creditTotal
        If Val(totcreditTotal) <> 0 Then
            stt = Format(Val(totcreditTotal), "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(605 + (75 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        'total
        If Val(totcashTotal + totcreditTotal) <> 0 Then
            stt = Format(totcashTotal + totcreditTotal, "0." & New String("0", CInt(Setting.Deci)))
        Else
            stt = "-"
        End If
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(680 + (80 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        ' The closing rule sits 19 below the totals line; the end marker and the print stamp then
        ' share the line just below it.
        yAxis += 19
        rectPoint = New Point(50, CInt(yAxis))
        toPoint = New Point(800, CInt(yAxis))
        e.Graphics.DrawLine(pen, rectPoint, toPoint)
        yAxis += 1

        font.Dispose()
        font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        ' The marker is right-aligned to end at 800, while the optional print stamp below starts
        ' at the left margin on the same y.
        stt = "**** End of document ****"
        fontSize = e.Graphics.MeasureString(stt, font)
        brush = Brushes.Black
        rectPoint = New Point(CInt(50 + (750 - (fontSize.Width))), CInt(yAxis))
        e.Graphics.DrawString(stt, font, brush, rectPoint)

        ' "N" prints no stamp, "D" prints the date only and "T" prints the date and time. For any
        ' other value stt still holds the end-marker text, which is then drawn a second time at x
        ' 50.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                stt = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                stt = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            fontSize = e.Graphics.MeasureString(stt, font)
            brush = Brushes.Black
            rectPoint = New Point(50, CInt(yAxis))
            e.Graphics.DrawString(stt, font, brush, rectPoint)
        End If

        font.Dispose()
        secondFontBold.Dispose()
        pen.Dispose()
        ' Ending the job does not reset curRow or curPage. A caller that prints again must reset
        ' them first, or the next run starts from the stale values.
        e.HasMorePages = False
    End Sub

End Class
