' Draws one page of a course salary summary each time the print system raises its page event: a
' company header, a title with the date range, column headings, detail rows, and then either a
' continuation note or a totals footer. Form-level state carries the pagination from one call to
' the next. curRow is the 1-based next row of repDt and curPage is the current page, while
' rowPerPage and totalPage must already be set. Each call draws up to rowPerPage rows and sets
' HasMorePages until curPage reaches totalPage, then resets both counters to 1. All horizontal
' positions fall in a band from x 50 to 800.
Imports System.Drawing.Printing

Partial Public Class FacultySalaryReportForm
    Inherits Form

    ''' <summary>
    ''' Has no Handles clause, so it runs only when wired with AddHandler to a PrintDocument's
    ''' PrintPage event.
    ''' </summary>
    Public Sub report_CourseSummaryPrint(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim cmp As String = String.Empty
        Dim yPos As Double
        ' yPos is the running vertical cursor; each block adds its spacing to it before drawing.
        yPos = 30

        Dim pen As Pen
        Dim brush As New SolidBrush(Color.Black)
        Dim pt1, pt2, pt As Point
        Dim fnt As Font
        Dim stringSize As SizeF
        Dim str As String = String.Empty

        ' The page number is printed only for multi-page reports, right aligned so the text ends
        ' at x 800; a 120-wide string starts at 50 + 630 = 680.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 50 + (750 - stringSize.Width)
            pt.Y = 10
            e.Graphics.DrawString(str, fnt, brush, pt)
        End If

        ' fnt is still Nothing when the page-number branch was skipped, so it is tested before
        ' disposing; every later font is disposed before the variable is replaced.
        If fnt IsNot Nothing Then fnt.Dispose()
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(compname, fnt)
        brush.Color = Color.Blue
        ' Centres the text in the 750-wide band; a 300-wide name gives 50 + 225 = 275, and the
        ' Double result is rounded into the Integer Point.X by implicit conversion.
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(compname, fnt, brush, pt)

        fnt.Dispose()
        fnt = New Font("Arial", 10, FontStyle.Regular)
        yPos = yPos + 40

        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(companyadd, fnt)
        brush.Color = Color.Black
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(companyadd, fnt, brush, pt)

        yPos = yPos + 20
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(companyAdd1, fnt)
        brush.Color = Color.Black
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(companyAdd1, fnt, brush, pt)

        yPos = yPos + 20
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(compphon, fnt)
        brush.Color = Color.Black
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(compphon, fnt, brush, pt)

        yPos = yPos + 20
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(compemail, fnt)
        brush.Color = Color.Black
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(compemail, fnt, brush, pt)

        yPos = yPos + 30
        ' Both report dates are shown as day-month-year with numeric months.
        str = "COURSE SALARY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt.Dispose()
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 50 + (750 - stringSize.Width) / 2
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        pen = New Pen(Color.Black, 1)
        yPos = yPos + 20

        pt1.X = 50
        pt1.Y = yPos
        pt2.X = 800
        pt2.Y = yPos
        e.Graphics.DrawLine(pen, pt1, pt2)
        yPos = yPos + 5

        fnt.Dispose()
        fnt = New Font("Courier New", 12, FontStyle.Bold)
        ' Text columns are left aligned at 50, 120 and 400; the three numeric headings are right
        ' aligned in 90-wide cells ending at 595, 695 and 795, matching the detail rows below.
        str = "S.NO."
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 50
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        str = "COURSE NAME"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 120
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        str = "SECTION"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 400
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        str = "UNIT"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        ' A 40-wide heading gives 505 + 50 = 555, so it ends at 595.
        pt.X = 505 + (90 - stringSize.Width)
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        str = "RATE"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 605 + (90 - stringSize.Width)
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        str = "AMOUNT"
        stringSize = New SizeF()
        stringSize = e.Graphics.MeasureString(str, fnt)
        brush.Color = Color.Black
        pt.X = 705 + (90 - stringSize.Width)
        pt.Y = yPos
        e.Graphics.DrawString(str, fnt, brush, pt)

        yPos = yPos + 20
        pt1.X = 50
        pt1.Y = yPos
        pt2.X = 800
        pt2.Y = yPos
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' Steps back 10 so that the first row, which adds 18, lands 8 below the heading rule.
        yPos = yPos - 10
        fnt.Dispose()
        fnt = New Font("Arial", 12, FontStyle.Bold)

        ' c counts only the rows drawn on this page and is compared with rowPerPage.
        Dim i, c As Integer
        c = 0
        ' curRow is 1-based, hence Rows(i - 1); if curRow is past the last row the loop body never
        ' runs.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' tp selects the row style; a row with any other tp value is neither drawn nor counted
            ' and takes no vertical space.
            If repDr.Item("tp") = "main" Then
                fnt.Dispose()
                ' The font is recreated for every row because the previous row may have been a sub
                ' row with a different font.
                fnt = New Font("Arial", 9, FontStyle.Bold)
                c = c + 1
                yPos = yPos + 18
                'Sno
                str = repDr.Item("sno")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                ' Serial numbers are right aligned to end at x 100.
                pt.X = 50 + (50 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'itemname
                str = Mid(repDr.Item("lname"), 1, 30)
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 120 'This will be same because it will be left aligned
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                ' A DBNull city becomes an empty string so the measure and draw calls always
                ' receive a string; the text is cut to 12 characters.
                If Not IsDBNull(repDr.Item("city")) Then
                    str = Mid(repDr.Item("city"), 1, 12)
                Else
                    str = ""
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 400
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'qyt
                If Val(repDr.Item("qty")) <> 0 Then
                    str = repDr.Item("qty")
                Else
                    str = "-"
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 505 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'rate
                If Not IsDBNull(repDr.Item("rate")) Then
                    str = repDr.Item("rate")
                Else
                    str = "-"
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 605 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'amount
                str = repDr.Item("amount")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 705 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)
            ElseIf repDr.Item("tp") = "sub" Then
                fnt.Dispose()
                fnt = New Font("Arial", 8, FontStyle.Italic)
                c = c + 1
                yPos = yPos + 18
                'Sno
                str = repDr.Item("sno")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 60 + (50 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'itemname
                str = Mid(repDr.Item("lname"), 1, 30)
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 130 'This will be same because it will be left aligned
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                If Not IsDBNull(repDr.Item("city")) Then
                    str = Mid(repDr.Item("city"), 1, 12)
                Else
                    str = ""
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 400
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                If Val(repDr.Item("qty")) <> 0 Then
                    str = repDr.Item("qty")
                Else
                    str = "-"
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 505 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                ' Sub rows show a dash whenever Val of the rate is zero.
                If Val(repDr.Item("rate")) <> 0 Then
                    str = repDr.Item("rate")
                Else
                    str = "-"
                End If

                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 605 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

                'amount
                str = repDr.Item("amount")
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 705 + (90 - stringSize.Width)
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)

            End If
            ' A full page saves the next row to print: starting at curRow 1 with rowPerPage 40 and
            ' every row counted, the page stops at i = 40 and the next one starts at 41. If the
            ' rows run out first, curRow is left unchanged here.
            If c >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ' Leaves a gap below the last row before the closing rule.
        yPos = yPos + 25

        'draw line
        pt1.X = 50
        pt1.Y = yPos
        pt2.X = 800
        pt2.Y = yPos
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' Whether another page follows depends only on curPage and totalPage, not on rows
        ' remaining, so totalPage has to agree with the row count and rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' The counter is advanced before the note is drawn, so page 1 of 3 prints "Continue on
            ' Page 2".
            curPage = curPage + 1

            yPos = yPos + 10
            fnt.Dispose()
            fnt = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 50 + (750 - stringSize.Width)
            pt.Y = yPos
            e.Graphics.DrawString(str, fnt, brush, pt)
        Else

            yPos = yPos + 10
            fnt.Dispose()
            fnt = New Font("Arial", 10, FontStyle.Bold)
            str = "Totals : "
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 400
            pt.Y = yPos
            e.Graphics.DrawString(str, fnt, brush, pt)

            ' Setting.Deci sets the number of decimal places: with 2 the format is "0.00" and 12.5
            ' prints as "12.50". The totals are right aligned in 100-wide cells ending at 600 and
            ' 800.
            str = Format(totQty, "0." & New String("0"c, Setting.Deci))
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 500 + (100 - stringSize.Width)
            pt.Y = yPos
            e.Graphics.DrawString(str, fnt, brush, pt)

            str = Format(totAmo, "0." & New String("0"c, Setting.Deci))
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 700 + (100 - stringSize.Width)
            pt.Y = yPos
            e.Graphics.DrawString(str, fnt, brush, pt)

            yPos = yPos + 19
            pt1.X = 50
            pt1.Y = yPos
            pt2.X = 800
            pt2.Y = yPos
            e.Graphics.DrawLine(pen, pt1, pt2)
            yPos = yPos + 1

            fnt.Dispose()
            fnt = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            stringSize = New SizeF()
            stringSize = e.Graphics.MeasureString(str, fnt)
            brush.Color = Color.Black
            pt.X = 50 + (750 - stringSize.Width)
            pt.Y = yPos
            e.Graphics.DrawString(str, fnt, brush, pt)

            ' "N" suppresses the print stamp, "D" adds the date and "T" adds the date and time,
            ' drawn at x 50 on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = New SizeF()
                stringSize = e.Graphics.MeasureString(str, fnt)
                brush.Color = Color.Black
                pt.X = 50
                pt.Y = yPos
                e.Graphics.DrawString(str, fnt, brush, pt)
            End If

            e.HasMorePages = False
            ' Resetting the counters makes the next print or preview of the same document start
            ' again from row 1, page 1.
            curRow = 1
            curPage = 1
        End If
        ' The pen, font and brush are created on every call and released here at the end of each
        ' page.
        pen.Dispose()
        fnt.Dispose()
        brush.Dispose()
    End Sub

End Class
