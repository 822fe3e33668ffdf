' Draws one page of a party cash and credit summary each time the print document raises its page
' event, using form-level state that persists between calls. Every page repeats the company
' header, the date-range title and the column headings, then prints rows of repDt from curRow
' onward, counting only rows whose tp is "main" until rowPerPage of them are drawn. Cash and final
' amounts are added to running totals across pages. curPage, curRow and the totals carry over from
' one call to the next, so totalPage and rowPerPage must be set consistently before printing
' starts. The last page prints the grand totals and resets the paging state.
Imports System.Drawing.Printing

Partial Public Class DailyPartyCashAnalysisForm
    Inherits Form

    ''' <summary>
    ''' Called once per printed page. Whether another call follows is decided by comparing curPage
    ''' with totalPage, not by whether rows remain, so totalPage must agree with the number of pages
    ''' rowPerPage actually produces.
    ''' </summary>
    Sub report_SummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim tmpStr As String = String.Empty
        Dim curY As Double
        Dim pn As Pen
        Dim sb As SolidBrush
        Dim p1, p2 As Point
        Dim fn As Font
        Dim sz As SizeF
        Dim i As Integer

        'For Printing Header on every page at proper location
        curY = 30

        tmpStr = String.Empty
        ' A single-page report gets no page number. The text is right-aligned so that it ends at x
        ' = 800, the same right edge as the horizontal rules.
        If totalPage > 1 Then
            tmpStr = "Page : " & curPage & " of " & totalPage
            fn = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + (750 - sz.Width)), 10)
            e.Graphics.DrawString(tmpStr, fn, sb, p1)
        End If

        curY = 30
        ' fn and sb only hold objects here if the page-number branch ran, so they are checked for
        ' Nothing before being disposed.
        If fn IsNot Nothing Then fn.Dispose()
        fn = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, fn))
        If sb IsNot Nothing Then sb.Dispose()
        sb = New SolidBrush(Color.Blue)
        ' Centres the text between x = 50 and x = 800. For example, a name 300 wide starts at 50 +
        ' (750 - 300) / 2 = 275.
        p1 = New Point(CInt(50 + (750 - sz.Width) / 2), CInt(curY))
        e.Graphics.DrawString(compname, fn, sb, p1)

        fn.Dispose()
        fn = New Font("Arial", 10, FontStyle.Regular)

        curY += 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (750 - sz.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyadd, fn, sb, p1)

        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (750 - sz.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyAdd1, fn, sb, p1)

        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (750 - sz.Width) / 2), CInt(curY))
        e.Graphics.DrawString(compphon, fn, sb, p1)

        curY += 30
        tmpStr = "PARTY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fn.Dispose()
        fn = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50 + (750 - sz.Width) / 2), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        pn = New Pen(Color.Black, 1)

        curY += 20
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(pn, p1, p2)

        curY += 5
        fn.Dispose()
        fn = New Font("Courier New", 12, FontStyle.Bold)
        tmpStr = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(50), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        tmpStr = "PARTY NAME"
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(120), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        tmpStr = "STATION"
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(400), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        tmpStr = "CASH"
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        ' Amount headings are right-aligned inside 90-wide columns, so CASH ends at 595, CREDIT at
        ' 695 and TOTAL at 795, matching the data cells below them.
        p1 = New Point(CInt(505 + (90 - sz.Width)), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        tmpStr = "CREDIT"
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(605 + (90 - sz.Width)), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        tmpStr = "TOTAL"
        sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
        sb.Dispose()
        sb = New SolidBrush(Color.Black)
        p1 = New Point(CInt(705 + (90 - sz.Width)), CInt(curY))
        e.Graphics.DrawString(tmpStr, fn, sb, p1)

        curY += 20
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(pn, p1, p2)

        ' Pulls curY back up so that the first row, after its own +18 step, lands 8 units below
        ' the heading rule.
        curY -= 10
        Dim fn1 As Font = New Font("Arial", 12, FontStyle.Bold)

        Dim ctr As Integer = 0
        ' i is 1-based and reads row i - 1. If curRow is already past the last row, the loop body
        ' never runs and only the footer is drawn.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Rows with any other tp value are skipped entirely. They do not count toward
            ' rowPerPage and add nothing to the totals.
            If repDr("tp") = "main" Then
                fn.Dispose()
                fn = New Font("Arial", 9, FontStyle.Regular)
                ctr += 1

                curY += 18

                ' The serial number is cut to 20 characters and right-aligned to end at x = 100,
                ' just left of the name column at 120.
                tmpStr = Mid(repDr("sno"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(50 + (50 - sz.Width)), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)

                tmpStr = Mid(repDr("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(120), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)

                ' A null city prints as blank rather than failing in Mid.
                If IsDBNull(repDr("city")) = False Then tmpStr = Mid(repDr("city"), 1, 12) Else tmpStr = ""
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(400), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)

                ' The format string has Setting.Deci zeros after the point. With Deci = 2, a cash
                ' value of 1234.5 prints as 1234.50, while a zero amount prints as "-".
                If Val(repDr("cash")) <> 0 Then tmpStr = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci)) Else tmpStr = "-"
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(505 + (90 - sz.Width)), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)
                ' totCash gathers every page's cash for the grand total on the last page. subCash
                ' also accumulates but is not reset in this method.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                If Val(repDr("final")) <> 0 Then tmpStr = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci)) Else tmpStr = "-"
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(605 + (90 - sz.Width)), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)

                ' Unlike the cash and credit cells, the row total is always printed as a number,
                ' so a row with no cash and no credit shows a zero total rather than "-".
                tmpStr = Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(705 + (90 - sz.Width)), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)
                ' The credit totals are built from the "final" field, the same value shown under
                ' the CREDIT heading.
                totCr += Val(repDr("final"))
                subCr += Val(repDr("final"))
            End If

            ' Once rowPerPage main rows are on the page, curRow moves to the row after the last
            ' one examined, so the next call resumes there. If the loop ends without reaching the
            ' limit, curRow is left unchanged.
            If ctr >= rowPerPage Then curRow = i + 1 : Exit For
        Next

        curY += 25
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(pn, p1, p2)

        ' Setting HasMorePages makes the print document call this method again for the next page.
        ' curPage is advanced first so that the "Continue" note shows the number of the page that
        ' follows.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            curY += 10
            fn.Dispose()
            fn = New Font("Arial", 10, FontStyle.Regular)
            tmpStr = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + (750 - sz.Width)), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)
        Else
            curY += 10
            fn.Dispose()
            fn = New Font("Arial", 10, FontStyle.Bold)
            tmpStr = "Totals : "
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(400), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)

            ' The grand totals are right-aligned in 100-wide cells ending at 600, 700 and 800,
            ' slightly to the right of the 595/695/795 edges used for the row cells.
            tmpStr = Format(totCash, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(500 + (100 - sz.Width)), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)

            tmpStr = Format(totCr, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(600 + (100 - sz.Width)), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)

            tmpStr = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(700 + (100 - sz.Width)), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)

            totCash = 0 : totCr = 0

            curY += 19
            p1 = New Point(50, curY)
            p2 = New Point(800, curY)
            e.Graphics.DrawLine(pn, p1, p2)

            curY += 1
            fn.Dispose()
            fn = New Font("Arial", 7, FontStyle.Regular)
            tmpStr = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
            sb.Dispose()
            sb = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + (750 - sz.Width)), CInt(curY))
            e.Graphics.DrawString(tmpStr, fn, sb, p1)

            ' "D" prints today's date and "T" prints the date with the time. The stamp sits at the
            ' left on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    tmpStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    tmpStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(tmpStr, fn))
                sb.Dispose()
                sb = New SolidBrush(Color.Black)
                p1 = New Point(CInt(50), CInt(curY))
                e.Graphics.DrawString(tmpStr, fn, sb, p1)
            End If

            ' Resetting the paging state lets a later print or preview of the same document start
            ' again from row 1 and page 1.
            totCash = 0 : totCr = 0 : curRow = 1 : curPage = 1
            e.HasMorePages = False
        End If
        fn1.Dispose()
        fn.Dispose()
        sb.Dispose()
        pn.Dispose()
    End Sub
End Class
