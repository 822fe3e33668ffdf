' Draws one printed page of a product sales or purchase summary each time the print framework
' raises a PrintPage event. Each page gets a centred company header, a dated title and a two-row
' column header (cash, credit and total, each split into Qty and Amount), then a run of rows read
' from repDt starting at curRow. The method shares paging state with the rest of the form: it
' reads and advances curRow and curPage and compares them with totalPage and rowPerPage, so these
' must be set before printing starts. A page that is not the last ends with a continuation note
' and requests another page. The last page prints grand totals and a footer, then resets curRow
' and curPage to 1 for the next print run.
Imports System.Drawing.Printing
Partial Public Class DailyGroupReportForm
    Inherits Form

    ''' <summary>
    ''' Draws exactly one page per call, working in a band from x=50 to x=800 (750 units wide). The
    ''' framework calls the handler again only while e.HasMorePages is left True, so the page count
    ''' comes from curPage versus totalPage, not from how many rows remain.
    ''' </summary>
    Public Sub report_ProductSaleSummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim billString As String = String.Empty
        Dim vPosY As Double = 0
        Dim cp1 As Pen
        Dim blackBrush As SolidBrush
        Dim Pt1, Pt2 As Point
        Dim drawFont As Font
        Dim drawStrSize As SizeF
        Dim strPrint As String = String.Empty
        ' The page counter is printed only for multi-page reports and is right-aligned at the top
        ' margin, y=10.
        If totalPage > 1L Then
            strPrint = "Page : " & curPage & " of " & totalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            ' Right alignment: x = 50 + (750 - width). For example, a string 150 wide starts at
            ' x=650, so it ends exactly at the right edge, x=800.
            Pt1 = New Point(50 + (750 - drawStrSize.Width), 10)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        End If

        ' Header lines fall at y=30 (company), 70 and 90 (address lines), 110 (phone) and 140
        ' (title), with a rule at y=160. Because this block is redrawn on every page, the data
        ' grid always starts at the same height.
        vPosY = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        drawStrSize = e.Graphics.MeasureString(compname, drawFont)
        blackBrush = New SolidBrush(Color.Blue)
        ' Centering: x = 50 + (750 - width) / 2. For example, a name 300 wide starts at 50 + 225 =
        ' 275.
        Pt1 = New Point(50 + (750 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(compname, drawFont, blackBrush, Pt1)
        drawFont = New Font("Arial", 10, FontStyle.Regular)
        vPosY += 40
        drawStrSize = e.Graphics.MeasureString(companyadd, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (750 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(companyadd, drawFont, blackBrush, Pt1)
        vPosY += 20
        drawStrSize = e.Graphics.MeasureString(companyAdd1, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (750 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(companyAdd1, drawFont, blackBrush, Pt1)
        vPosY += 20
        drawStrSize = e.Graphics.MeasureString(compphon, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (750 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(compphon, drawFont, blackBrush, Pt1)

        vPosY += 30
        ' myReportFor picks the sale or purchase title. Only "sale" gives the sales title; any
        ' other value gives the purchase title. The column headings below are the same in both
        ' cases.
        If myReportFor = "sale" Then
            strPrint = "PRUDCUT SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            strPrint = "PRODUCT PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (750 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

        cp1 = New Pen(Color.Black, 1)
        vPosY += 20
        Pt1 = New Point(50, vPosY) : Pt2 = New Point(800, vPosY)
        e.Graphics.DrawLine(cp1, Pt1, Pt2)

        ' hPosY1 records the y of the rule under the title (160). All vertical grid lines are
        ' drawn downward from this row, or from 30 below it for the Qty/Amount dividers.
        Dim hPosY1 As Double = 0
        hPosY1 = vPosY

        vPosY += 5
        drawFont = New Font("Courier New", 12, FontStyle.Bold)
        strPrint = "S.NO."
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

        strPrint = "PRODUCT NAME"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + 70, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

        strPrint = "CASH SALES"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        ' Each group heading is centred in a 150-wide band: cash spans 300–450, credit 450–600 and
        ' total 600–750. These are the same x values as the group dividers drawn later.
        Pt1 = New Point(250 + 50 + (150 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

        strPrint = "CREDIT SALES"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 50 + (150 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "TOTAL SALES"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 150 + 50 + (150 - drawStrSize.Width) / 2, vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

        vPosY += 30
        ' This partial rule sits at hPosY1+30 and runs only under the three money groups. It
        ' separates the group headings from the Qty/Amount sub-headings, and the sub-column
        ' dividers start from this line.
        Pt1 = New Point(300, vPosY - 5) : Pt2 = New Point(800, vPosY - 5)
        e.Graphics.DrawLine(cp1, Pt1, Pt2)
        strPrint = "Qty"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        ' Each sub-heading is right-aligned inside a 75-wide half band. Cash Qty ends at x=375 and
        ' Amount at 450; credit ends at 525 and 600; total ends at 675 and 750.
        Pt1 = New Point(250 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "Amount"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "Qty"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "Amount"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "Qty"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        strPrint = "Amount"
        drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
        blackBrush = New SolidBrush(Color.Black)
        Pt1 = New Point(250 + 150 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
        e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
        vPosY += 30
        Pt1 = New Point(50, vPosY) : Pt2 = New Point(800, vPosY)
        e.Graphics.DrawLine(cp1, Pt1, Pt2)
        ' Steps back 10 from the header rule at y=195, so the first data row, after its own +18,
        ' lands at y=203.
        vPosY -= 10
        drawFont = New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        ' curRow is 1-based, so Rows(rCount - 1) reads the matching zero-based row. On a fresh
        ' run, curRow = 1 starts at the first row of repDt.
        For rCount As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rCount - 1)
            ' Only rows whose tp field is "main" are drawn and counted in i. Rows of any other
            ' type are stepped past without using vertical space.
            If repDr("tp") = "main" Then
                drawFont = New Font("Arial", 9, FontStyle.Regular)
                i = i + 1
                vPosY += 18
                ' Shading is keyed on the row's position in repDt, not on i. The fill starts 3
                ' above the text and is 18 high, so it exactly covers one row pitch.
                If rCount Mod 2 = 0 Then
                    Dim rectF1 As New System.Drawing.RectangleF(50, vPosY - 3, 750, 18)
                    Dim recfbrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(recfbrush, rectF1)
                End If
                ' Serial number and product name are cut to their first 20 characters with Mid.
                ' This keeps them inside their columns, which end at the dividers at x=110 and
                ' x=300.
                strPrint = Mid(repDr("sno"), 1, 20)
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned to end at x=100, leaving a small gap before
                ' the divider at x=110.
                Pt1 = New Point(50 + (50 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

                strPrint = Mid(repDr("sname"), 1, 20)
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(50 + 70, vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
                ' Each numeric cell uses the same right-edge formula as its sub-heading above.
                ' This keeps the figures flush-right in columns that end at 375, 450, 525, 600,
                ' 675 and 750.
                strPrint = repDr("cashQ")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
                strPrint = repDr("cashA")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

                strPrint = repDr("creditQ")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
                strPrint = repDr("creditA")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)


                strPrint = repDr("totalQ")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 150 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
                strPrint = repDr("totalA")
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(250 + 150 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            End If

            ' When this page has drawn rowPerPage main rows, curRow is set to the row after the
            ' current one. The next call then resumes there without repeating or skipping a row.
            If i >= rowPerPage Then curRow = rCount + 1 : Exit For
        Next
        vPosY += 25
        Pt1 = New Point(50, vPosY) : Pt2 = New Point(800, vPosY)
        e.Graphics.DrawLine(cp1, Pt1, Pt2)
        ' The choice between a continuation page and the final totals page depends only on curPage
        ' < totalPage. The caller must therefore compute totalPage to match how rowPerPage splits
        ' the main rows.
        If curPage < totalPage Then
            Pt1 = New Point(110, hPosY1) : Pt2 = New Point(110, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(300, hPosY1) : Pt2 = New Point(300, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            ' The Qty/Amount dividers sit at x=377, 527 and 677, two units right of each Qty
            ' column's right edge. They start at hPosY1+30 so they do not cut through the group
            ' headings.
            Pt1 = New Point(250 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(250 + 150 + 50, hPosY1) : Pt2 = New Point(250 + 150 + 50, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)

            Pt1 = New Point(250 + 150 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 150 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(250 + 150 + 150 + 50, hPosY1) : Pt2 = New Point(250 + 150 + 150 + 50, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)

            Pt1 = New Point(250 + 150 + 150 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 150 + 150 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)

            ' Setting HasMorePages and incrementing curPage before exiting makes the framework
            ' call this handler again for the next page.
            e.HasMorePages = True
            curPage += 1
            vPosY += 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            ' Uses the already-incremented curPage, so page 1 reads "Continue on Page 2".
            strPrint = "Continue on Page " & curPage
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(50 + (750 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            Exit Sub
        Else
            ' Last page: a totals row sits 10 below the closing rule, using the same right edges
            ' as the data columns.
            vPosY += 10
            drawFont = New Font("Arial Narrow", 10, FontStyle.Bold)
            strPrint = "Totals : "
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(50 + 150, vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

            strPrint = totCashQ
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            strPrint = totCashA
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

            strPrint = totCreditQ
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            strPrint = totCreditA
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)

            ' The Total Qty and Total Amount cells come from totCashQ with totCreditQ and totCashA
            ' with totCreditA, not from a separate total field.
            strPrint = totCashQ + totCreditQ
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 150 + 150 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            strPrint = totCashA + totCreditA
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(250 + 150 + 150 + 75 + 50 + (75 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)


            vPosY += 19
            Pt1 = New Point(50, vPosY) : Pt2 = New Point(800, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            ' These are the same dividers as on continuation pages, but here they extend down
            ' through the totals row to the final rule.
            Pt1 = New Point(110, hPosY1) : Pt2 = New Point(110, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(300, hPosY1) : Pt2 = New Point(300, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(250 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(250 + 150 + 50, hPosY1) : Pt2 = New Point(250 + 150 + 50, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)

            Pt1 = New Point(250 + 150 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 150 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)
            Pt1 = New Point(250 + 150 + 150 + 50, hPosY1) : Pt2 = New Point(250 + 150 + 150 + 50, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)

            Pt1 = New Point(250 + 150 + 150 + 75 + 50 + 2, hPosY1 + 30) : Pt2 = New Point(250 + 150 + 150 + 75 + 50 + 2, vPosY)
            e.Graphics.DrawLine(cp1, Pt1, Pt2)


            vPosY += 1
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            strPrint = "**** End of document ****"
            drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
            blackBrush = New SolidBrush(Color.Black)
            Pt1 = New Point(50 + (750 - drawStrSize.Width), vPosY)
            e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            ' "N" suppresses the print stamp. "D" prints the date only and "T" prints date and
            ' time. The stamp is left-aligned on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strPrint = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                drawStrSize = e.Graphics.MeasureString(strPrint, drawFont)
                blackBrush = New SolidBrush(Color.Black)
                Pt1 = New Point(50, vPosY)
                e.Graphics.DrawString(strPrint, drawFont, blackBrush, Pt1)
            End If
            ' Resetting the shared paging state lets the next print or preview of this report
            ' start again from row 1 and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            Exit Sub
        End If

    End Sub

End Class
