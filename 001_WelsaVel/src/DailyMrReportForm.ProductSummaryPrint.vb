' Draws one page of the salesman product summary each time the print system raises a page event,
' reading the prepared rows of repDt from curRow onward. Form-level state carries the job across
' calls: curRow and curPage mark where the next page resumes, totCash adds up item amounts across
' pages, and totalPage decides when printing stops. Every page repeats the company header, the
' title and the column headings. Only the last page adds the grand total and the end marker, then
' resets the counters so a later run starts again from the first row.
Imports System.Data.OleDb

Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are tagged in column tp: mr opens a salesman block, main is one product line, and total
    ''' closes the block. A row with any other tag draws nothing and does not count toward
    ''' rowPerPage.
    ''' </summary>
    Sub report_ProductSummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim curY As Double
        Dim pn As Pen
        Dim sbrush As SolidBrush
        Dim newPoint As Point
        Dim newFont As Font
        Dim cSize As SizeF
        Dim newPoint1 As Point
        Dim Str As String = String.Empty
        Dim billNo As String = String.Empty

        ' The page counter appears only on multi-page reports. It is right-aligned so that it ends
        ' at x = 800, the same right edge the rule lines use.
        If totalPage > 1 Then
            Str = "Page : " & curPage & " of " & totalPage

            newFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
            sbrush = New SolidBrush(Color.Black)
            newPoint = New Point(50 + (750 - cSize.Width), 10)
            e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
        End If

        curY = 30
        newFont = New Font("Times New Roman", 24, FontStyle.Bold)
        cSize = New SizeF(e.Graphics.MeasureString(compname, newFont))
        sbrush = New SolidBrush(Color.Blue)
        ' Centres the text in the 750-unit band from x = 50 to 800. For example, a name 300 units
        ' wide starts at 50 + (750 - 300) / 2 = 275.
        newPoint = New Point(50 + ((750 - cSize.Width) / 2), curY)
        e.Graphics.DrawString(compname, newFont, sbrush, newPoint)

        newFont = New Font("Arial", 10, FontStyle.Regular)

        curY = curY + 40
        cSize = New SizeF(e.Graphics.MeasureString(companyadd, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50 + ((750 - cSize.Width) / 2), curY)
        e.Graphics.DrawString(companyadd, newFont, sbrush, newPoint)

        curY = curY + 20
        cSize = New SizeF(e.Graphics.MeasureString(companyAdd1, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50 + ((750 - cSize.Width) / 2), curY)
        e.Graphics.DrawString(companyAdd1, newFont, sbrush, newPoint)

        curY = curY + 20
        cSize = New SizeF(e.Graphics.MeasureString(compphon, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50 + ((750 - cSize.Width) / 2), curY)
        e.Graphics.DrawString(compphon, newFont, sbrush, newPoint)

        curY = curY + 30
        ' Both ends of the range print as day-month-year with two-digit day and month, for example
        ' 05-03-2024.
        Str = "SAL.MAN PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        newFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50 + ((750 - cSize.Width) / 2), curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        pn = New Pen(Color.Black, 1)
        curY = curY + 25
        newPoint = New Point(50, curY)
        newPoint1 = New Point(800, curY)
        e.Graphics.DrawLine(pn, newPoint, newPoint1)
        curY = curY + 5

        newFont = New Font("Courier New", 12, FontStyle.Bold)
        Str = "S.NO."
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50, curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        Str = "DESCRIPTION"
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(120, curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        Str = "PACKING"
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(450, curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        Str = "QUANTITY"
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        ' Quantity headings and values are right-aligned to end at x = 650 (550 + 100 - width).
        ' Amounts use the same scheme to end at x = 795.
        newPoint = New Point(550 + (100 - cSize.Width), curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        Str = "UNIT"
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(660, curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        Str = "AMOUNT"
        cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
        sbrush = New SolidBrush(Color.Black)
        newPoint = New Point(705 + (90 - cSize.Width), curY)
        e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

        curY = curY + 20
        newPoint = New Point(50, curY)
        newPoint1 = New Point(800, curY)
        e.Graphics.DrawLine(pn, newPoint, newPoint1)
        ' Steps back 10 because each row adds 18 before drawing, so the first row sits 8 below the
        ' heading rule. Tracing the offsets from 30 puts the first row at y = 198.
        curY = curY - 10

        Dim newFontBold As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim rowBrush As New SolidBrush(Color.Black)
        Dim rowFont As New Font("Arial", 10, FontStyle.Bold)
        Dim itemFont As New Font("Arial", 9, FontStyle.Regular)
        ' nr counts the rows drawn on this page and is the only limit on page length. It is
        ' checked against rowPerPage after every row, including rows with an unrecognised tag.
        Dim nr As Integer = 0
        ' i is 1-based while Rows is 0-based, hence i - 1. curRow holds the first row not yet
        ' printed, carried between page events.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            If repDr("tp") = "mr" Then
                newFont = rowFont

                nr = nr + 1
                curY = curY + 18
                ' A salesman heading shows the name, cut to 30 characters, at the left margin and
                ' the city, cut to 20, at x = 250.
                Str = Mid(repDr("lname"), 1, 30)
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(50, curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                Str = Mid(repDr("city"), 1, 20)
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(250, curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
            ElseIf repDr("tp") = "main" Then
                newFont = itemFont

                nr = nr + 1
                curY = curY + 18
                ' The serial number is right-aligned to end at x = 100, so numbers of different
                ' lengths line up.
                Str = Mid(repDr("sno"), 1, 20)
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(50 + (50 - cSize.Width), curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                ' When Itmcode is "A", the item code takes the column at 120 and the name moves to
                ' 220. Otherwise the name starts at 120.
                If Setting.Itmcode = "A" Then
                    Str = Mid(repDr("code"), 1, 30)
                    cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                    sbrush = rowBrush
                    newPoint = New Point(120, curY)
                    e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                    Str = Mid(repDr("lname"), 1, 30)
                    cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                    sbrush = rowBrush
                    newPoint = New Point(220, curY)
                    e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
                Else
                    Str = Mid(repDr("lname"), 1, 30)
                    cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                    sbrush = rowBrush
                    newPoint = New Point(120, curY)
                    e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
                End If

                Str = Mid(repDr("packing"), 1, 30)
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(450, curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                Str = repDr("qty")
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(550 + (100 - cSize.Width), curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                Str = Mid(repDr("unit"), 1, 30)
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(660, curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                ' Setting.Deci sets how many zeros follow the point. With 2 the pattern is "0.00",
                ' so a total of 1234.5 prints as 1234.50.
                Str = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(705 + (90 - cSize.Width), curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                ' Only item rows add to totCash; total rows do not. The grand total is therefore
                ' the sum of item amounts alone, carried across pages until the last page prints
                ' it.
                totCash += repDr("total")
            ElseIf repDr("tp") = "total" Then
                ' The label is drawn in rowFont through newFontBold. The quantity and amount below
                ' use newFont as the previous row left it, which is itemFont when an item row came
                ' just before.
                newFontBold = rowFont

                nr = nr + 1
                ' The short rule runs from 350 to 800, so it sits only above the label and the
                ' numeric columns of the subtotal.
                curY = curY + 19
                newPoint = New Point(350, curY)
                newPoint1 = New Point(800, curY)
                e.Graphics.DrawLine(pn, newPoint, newPoint1)
                curY = curY + 1

                Str = "Sal.Man Total  "
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFontBold))
                sbrush = rowBrush
                newPoint = New Point(350, curY)
                e.Graphics.DrawString(Str, newFontBold, sbrush, newPoint)

                Str = repDr("qty")
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(550 + (100 - cSize.Width), curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

                Str = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = rowBrush
                newPoint = New Point(705 + (90 - cSize.Width), curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
            End If

            ' Once rowPerPage rows are drawn, curRow records the next row so that the following
            ' page event resumes there. The row just drawn is not printed again.
            If nr >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        rowBrush.Dispose()
        rowFont.Dispose()
        itemFont.Dispose()

        curY = curY + 25
        newPoint = New Point(50, curY)
        newPoint1 = New Point(800, curY)
        e.Graphics.DrawLine(pn, newPoint, newPoint1)

        ' Whether another page follows depends on curPage against totalPage, not on how many rows
        ' remain. totalPage must therefore match the number of pages that rowPerPage yields for
        ' repDt.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            curY = curY + 10

            newFont = New Font("Arial", 10, FontStyle.Regular)
            Str = "Continue on Page " & curPage
            cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
            sbrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at x = 800, ten units below the
            ' closing rule.
            newPoint = New Point(50 + (750 - cSize.Width), curY)
            e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
        Else
            curY = curY + 10
            newFont = New Font("Arial", 10, FontStyle.Bold)
            Str = "Totals : "
            cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
            sbrush = New SolidBrush(Color.Black)
            newPoint = New Point(400, curY)
            e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

            Str = Format(totCash, "0." & New String("0", Setting.Deci))
            cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
            sbrush = New SolidBrush(Color.Black)
            ' The grand total ends at x = 800, five units right of the per-row amount column.
            newPoint = New Point(700 + (100 - cSize.Width), curY)
            e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

            ' The running totals are cleared only here, after the last page, so amounts from
            ' earlier pages stay in totCash until the grand total prints.
            totCash = 0 : totCr = 0

            curY = curY + 19
            newPoint = New Point(50, curY)
            newPoint1 = New Point(800, curY)
            e.Graphics.DrawLine(pn, newPoint, newPoint1)
            curY = curY + 1

            newFont = New Font("Arial", 7, FontStyle.Regular)
            Str = "**** End of document ****"
            cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
            sbrush = New SolidBrush(Color.Black)
            newPoint = New Point(50 + (750 - cSize.Width), curY)
            e.Graphics.DrawString(Str, newFont, sbrush, newPoint)

            ' PrintReportDateTime "N" skips the stamp, "D" prints the date only and "T" adds the
            ' time. The stamp goes at the left margin, on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                cSize = New SizeF(e.Graphics.MeasureString(Str, newFont))
                sbrush = New SolidBrush(Color.Black)
                newPoint = New Point(50, curY)
                e.Graphics.DrawString(Str, newFont, sbrush, newPoint)
            End If

            ' Returning the cursors to row 1 and page 1 and clearing HasMorePages ends this job.
            ' The next Print or preview then begins from the top instead of the last saved
            ' position.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
