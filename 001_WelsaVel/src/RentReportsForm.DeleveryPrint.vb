' Draws one page of a delivery statement for a PrintDocument PrintPage event: a centred company
' header and title, a row of column headings, then rows of the form's repDt table starting at
' curRow. Each row's "tp" value decides whether it is drawn as an amount line, a name heading, a
' detail line or a rule. The method pages through the table using the form-level curRow, curPage,
' totalPage and rowPerPage. The amt, sqt, adv and due totals build up across pages and are drawn
' and cleared only on the final page, so curRow and curPage must be set to 1 before printing
' starts.
Imports System.Drawing.Printing

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call draws one page and sets e.HasMorePages, so the print framework calls it again
    ''' until the last page, where the totals and footer are drawn. Text is placed on a band from
    ''' x=50 to x=800. Centred items use 50 + (750 - width) / 2: for example, a name 300 wide starts
    ''' at 275.
    ''' </summary>
    Public Sub report_DeleveryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim str As String = String.Empty
        Dim x = String.Empty
        Dim current_Y = 30.0
        Dim fnt As Font
        Dim sze As SizeF
        Dim brs As SolidBrush
        Dim pnt As Point
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sze = e.Graphics.MeasureString(str, fnt)
            brs = New SolidBrush(Color.Black)
            ' The page counter is right-aligned so that its right edge sits at x=800; a text 120
            ' wide starts at 680. The Single result is rounded to whole units when the Point is
            ' built.
            pnt = New Point(50 + (750 - sze.Width), 10)
            e.Graphics.DrawString(str, fnt, brs, pnt)
        End If
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        sze = e.Graphics.MeasureString(compname, fnt)
        brs = New SolidBrush(Color.Blue)
        pnt = New Point(50 + (750 - sze.Width) / 2, current_Y)
        e.Graphics.DrawString(compname, fnt, brs, pnt)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        current_Y = current_Y + 40.0
        sze = e.Graphics.MeasureString(companyadd, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50 + (750 - sze.Width) / 2, current_Y)
        e.Graphics.DrawString(companyadd, fnt, brs, pnt)


        current_Y = current_Y + 20.0
        sze = e.Graphics.MeasureString(companyAdd1, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50 + (750 - sze.Width) / 2, current_Y)
        e.Graphics.DrawString(companyAdd1, fnt, brs, pnt)


        current_Y = current_Y + 20.0
        sze = e.Graphics.MeasureString(compphon, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50 + (750 - sze.Width) / 2, current_Y)
        e.Graphics.DrawString(compphon, fnt, brs, pnt)


        current_Y = current_Y + 30
        ' Both report dates are written day-first with dashes, for example "05-03-2024".
        str = "DELEVERY STATEMENT From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50 + (750 - sze.Width) / 2, current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        Dim p As New Pen(Color.Black, 1)
        current_Y += 25
        Dim p1, p2 As Point
        p1 = New Point(50, current_Y)
        p2 = New Point(800, current_Y)
        e.Graphics.DrawLine(p, p1, p2)

        current_Y += 5
        fnt = New Font("Arial", 10, FontStyle.Regular)

        str = "S.NO."
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50, current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "ENTRY NO."
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(120, current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "DATE"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(250, current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "AMOUNT"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        ' Each numeric column is right-aligned in a 100-unit slot starting at 400, 500, 600 or
        ' 700. A heading 60 wide in the 400 slot starts at 440 and ends at 500.
        pnt = New Point(400 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "SECURITY"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(500 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "ADVANCE"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(600 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = "DUE"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(700 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)


        'Line
        current_Y += 20
        p1 = New Point(50, current_Y)
        p2 = New Point(800, current_Y)
        e.Graphics.DrawLine(p, p1, p2)
        ' Every row adds 18 before it is drawn, so stepping back 10 here puts the first row 8
        ' units below the heading rule.
        current_Y -= 10
        fnt = New Font("Arial", 12, FontStyle.Bold)
        Dim item = 0
        ' The row counter is 1-based and resumes from curRow, so row r is read from index r - 1.
        ' If curRow is already past Rows.Count, no rows are drawn.
        For r = CInt(curRow) To repDt.Rows.Count

            repDr = repDt.Rows(r - 1)
            ' Rows whose "tp" is not one of the four handled values draw nothing and do not count
            ' toward rowPerPage.
            If repDr("tp") = "amo" Then
                ' The previous font is disposed before it is replaced, so each row does not leave
                ' a Font object behind.
                fnt.Dispose() : fnt = New Font("Arial", 11, FontStyle.Bold)
                item += 1
                current_Y += 18

                str = repDr("sno")
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                ' The serial number is right-aligned so that its right edge sits at x=80.
                pnt = New Point(50 + (30 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = repDr("challan")
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(120, current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(250, current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                ' The format pattern is "0." followed by Setting.Deci zeros; with Deci = 2 it
                ' becomes "0.00", so 12.5 prints as "12.50". Val returns 0 for text that does not
                ' start with a number.
                str = Format(Val(repDr("amountp")), "0." + New String("0", Setting.Deci))
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(400 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = Format(Val(repDr("othamt1")), "0." + New String("0", Setting.Deci))
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(500 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = Format(Val(repDr("cash")), "0." + New String("0", Setting.Deci))
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(600 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = Format(Val(repDr("final")), "0." + New String("0", Setting.Deci))
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(700 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                ' Only "amo" rows add to the totals. The totals are form-level, so they carry over
                ' from one page to the next until the last page prints them.
                amt = amt + Val(repDr("amountp"))
                sqt = sqt + Val(repDr("othamt1"))
                adv = adv + Val(repDr("cash"))
                due = due + Val(repDr("final"))

            ElseIf repDr("tp") = "main" Then
                fnt.Dispose() : fnt = New Font("Arial", 11, FontStyle.Bold)
                item += 1
                current_Y += 18
                str = repDr("lname") & "  (" & repDr("mobile") & ")"
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(120, current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)
            ElseIf repDr("tp") = "sub" Then
                ' Detail rows use a smaller italic font, and their serial number is right-aligned
                ' to x=100 instead of x=80.
                fnt.Dispose() : fnt = New Font("Arial", 10, FontStyle.Italic)
                item += 1
                current_Y += 18

                str = repDr("sno")
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(50 + (50 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)


                str = repDr("billname") & "  (" & repDr("batch") & ")"
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(120, current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

                str = Format(Convert.ToDateTime(repDr("deldate")), "dd-MM-yy  hh:mm tt")
                ' The delivery time is measured and drawn in a temporary bold font that Using
                ' disposes, so fnt stays italic for the receive time that follows.
                Using boldFnt As New Font("Arial", 11, FontStyle.Bold)
                sze = e.Graphics.MeasureString(str, boldFnt)
                brs.Color = Color.Black
                pnt = New Point(550 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, boldFnt, brs, pnt)
                End Using

                str = Format(Convert.ToDateTime(repDr("recdate")), "dd-MM-yy  hh:mm tt")
                sze = e.Graphics.MeasureString(str, fnt)
                brs.Color = Color.Black
                pnt = New Point(700 + (100 - sze.Width), current_Y)
                e.Graphics.DrawString(str, fnt, brs, pnt)

            ElseIf repDr("tp") = "line" Then
                item += 1
                current_Y += 15
                p1 = New Point(50, current_Y)
                p2 = New Point(800, current_Y)
                e.Graphics.DrawLine(p, p1, p2)
                current_Y += 3
            End If
            ' item counts every drawn row, including rules. When it reaches rowPerPage, curRow is
            ' set past the current row so the next page resumes there; with curRow = 1 and
            ' rowPerPage = 40, rows 1 to 40 print and curRow becomes 41.
            If item >= rowPerPage Then
                curRow = r + 1
                Exit For
            End If
        Next

        current_Y += 25
        p1 = New Point(50, current_Y)
        p2 = New Point(800, current_Y)
        e.Graphics.DrawLine(p, p1, p2)

        ' Whether another page follows depends only on curPage against totalPage, not on rows left
        ' in repDt, so totalPage must already match how rowPerPage splits the table.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            current_Y += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been advanced, so this names the page that comes next.
            str = "Continue on Page " + Convert.ToString(curPage)
            sze = e.Graphics.MeasureString(str, fnt)
            brs = New SolidBrush(Color.Black)
            pnt = New Point(50 + (750 - sze.Width), current_Y)
            e.Graphics.DrawString(str, fnt, brs, pnt)
            ' Returning here skips the totals and footer, which appear only on the final page.
            fnt.Dispose() : brs.Dispose() : p.Dispose()
            Exit Sub
        End If


        current_Y += 5
        fnt = New Font("Arial", 10, FontStyle.Bold)
        str = "Totals : "
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(250, current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        ' The totals use the same right-aligned 100-unit slots and Setting.Deci pattern as the
        ' amount rows, so their figures line up in the same columns.
        str = Format(amt, "0." + New String("0", Setting.Deci))
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(400 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = Format(sqt, "0." + New String("0", Setting.Deci))
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(500 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = Format(adv, "0." + New String("0", Setting.Deci))
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(600 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        str = Format(due, "0." + New String("0", Setting.Deci))
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(700 + (100 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)

        ' The totals are cleared after they are drawn, so a later print or preview of the report
        ' starts again from zero.
        amt = 0 : sqt = 0 : adv = 0 : due = 0

        current_Y = current_Y + 19
        p1 = New Point(50, current_Y)
        p2 = New Point(800, current_Y)
        e.Graphics.DrawLine(p, p1, p2)

        current_Y = current_Y + 1
        ' The end marker is drawn right-aligned in a 7-point font; the print stamp below shares
        ' this font and line but starts at the left edge.
        fnt = New Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"
        sze = e.Graphics.MeasureString(str, fnt)
        brs = New SolidBrush(Color.Black)
        pnt = New Point(50 + (750 - sze.Width), current_Y)
        e.Graphics.DrawString(str, fnt, brs, pnt)
        'Print Time

        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                str = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                str = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            sze = e.Graphics.MeasureString(str, fnt)
            brs = New SolidBrush(Color.Black)
            pnt = New Point(50, current_Y)
            e.Graphics.DrawString(str, fnt, brs, pnt)
        End If

        fnt.Dispose() : brs.Dispose() : p.Dispose()
        ' False ends the print job after this page.
        e.HasMorePages = False
    End Sub
End Class
