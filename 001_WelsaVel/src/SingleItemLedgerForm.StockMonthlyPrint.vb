' Prints one page of an item's stock register (month-wise or day-wise) each time the print system
' raises its page event, and picks up where the previous page stopped. Pagination state lives in
' form fields: curRow is the 1-based next row of repDt, curPage is the page being drawn, and
' TotalPage and RowPerPage must be set before printing starts. The purch, purretu, netpur, sales,
' salretu and netsale fields hold running totals across pages. Each page draws the company
' heading, column headers and up to RowPerPage rows, then a totals line. The last page clears the
' totals and rewinds curRow and curPage so a later print starts again from the first row.
Imports System.Drawing.Printing

Partial Public Class SingleItemLedgerForm
    Inherits Form

    Public Sub Stock_Monthly_PrintNew(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim myStr As String = String.Empty
        Dim TopMargin As Double
        Dim p1 As Pen
        Dim myBrush As SolidBrush
        Dim myPoint, myPoint1 As Point
        Dim myFont As Font
        Dim myFont1 As Font
        Dim myTextSize As SizeF
        Dim myStr1 As String
        ' The drawable width is 750 units, and every element is offset by a 50-unit left margin,
        ' so rules run from x=50 to x=800. Centred text uses 50 + (750 - width) / 2; for example,
        ' a 200-wide string starts at 50 + 275 = 325.
        Dim pageWidth As Double = 7.5 * 100
        ' ColmBr stays 0, so it only shifts the header columns. The data and total columns do not
        ' use it, so a non-zero value would move the headers away from the figures below them.
        Dim ColmBr As Double = 0

        myStr1 = String.Empty
        ' The page label appears only on multi-page reports. It is right-aligned so that it ends
        ' at x=800, using 50 + (750 - width).
        If TotalPage > 1 Then
            myStr1 = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            myTextSize = e.Graphics.MeasureString(myStr1, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50) + (pageWidth - myTextSize.Width), 10)
            e.Graphics.DrawString(myStr1, myFont, myBrush, myPoint)
        End If

        TopMargin = 30
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        myTextSize = e.Graphics.MeasureString(compname, myFont)
        myBrush = New SolidBrush(Color.Blue)
        myPoint = New Point((50) + (pageWidth - myTextSize.Width) / 2, TopMargin)
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        TopMargin = TopMargin + 40
        myTextSize = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point((50) + (pageWidth - myTextSize.Width) / 2, TopMargin)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        TopMargin = TopMargin + 20
        myTextSize = e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & compphon, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point((50) + (pageWidth - myTextSize.Width) / 2, TopMargin)
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & compphon, myFont, myBrush, myPoint)

        TopMargin = TopMargin + 20
        myStr = "Item Name: " & myItemName
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point((50) + (pageWidth - myTextSize.Width) / 2, TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        TopMargin = TopMargin + 20

        ' Only the title changes with meLoadForParty. The first column header below reads MONTH in
        ' both modes.
        If meLoadForParty = "monthly" Then
            myStr = "MONTH WISE ITEM REGISTER"
        Else
            myStr = "DAY WISE ITEM REGISTER"
        End If

        myFont = New Font("Arial", 10, FontStyle.Regular)
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point((50) + (pageWidth - myTextSize.Width) / 2, TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        p1 = New Pen(Color.Black, 1)
        ' TopMargin is the running vertical position. Each block adds its own height before
        ' drawing, so reordering blocks changes the spacing of everything after them.
        TopMargin = TopMargin + 25
        myPoint = New Point(50, TopMargin)
        myPoint1 = New Point(pageWidth + 50, TopMargin)
        e.Graphics.DrawLine(p1, myPoint, myPoint1)

        TopMargin = TopMargin + 5
        myFont = New Font("Arial", 8, FontStyle.Bold)

        myStr = "MONTH"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' Header captions are right-aligned inside 80-wide slots. The x value is slotStart + (80 -
        ' width), so "PURCHASE" ends at 290 whatever its measured width. The MONTH caption instead
        ' ends at 110, within a 60-wide slot after the margin.
        myPoint = New Point(50 + (60 + ColmBr - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "PURCHASE"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(210 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "P/R"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(290 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "NET PURCH."
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(370 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "SALE"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(450 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "S/R"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(530 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "NET SALE"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(610 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        myStr = "BALANCE"
        myTextSize = e.Graphics.MeasureString(myStr, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(700 + ColmBr + (80 - myTextSize.Width), TopMargin)
        e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

        TopMargin = TopMargin + 25
        myPoint = New Point(50, TopMargin)
        myPoint1 = New Point(pageWidth + 50, TopMargin)
        e.Graphics.DrawLine(p1, myPoint, myPoint1)
        ' Stepping back 10 here and adding 18 before each row puts the first data row 8 units
        ' below the header rule.
        TopMargin = TopMargin - 10

        myFont1 = New Font("Arial", 12, FontStyle.Bold)

        Dim J As Integer = 0

        ' curRow is 1-based, so row i is read from index i - 1. On the first page curRow = 1 reads
        ' repDt.Rows(0). If curRow is past the row count, the loop body never runs and only the
        ' heading and totals are drawn.
        For i As Integer = curRow To repDt.Rows.Count
            Dim dtrow As DataRow = repDt.Rows(i - 1)

            'pagewise printing
            myFont = New Font("Arial", 8, FontStyle.Regular)
            ' J counts the rows drawn on this page only, while i tracks the position in the whole
            ' table.
            J = J + 1
            TopMargin = TopMargin + 18
            ' Concatenating with a string turns a DBNull cell into an empty string, so blank cells
            ' print as nothing instead of failing. The date column is left-aligned at x=50; every
            ' other value is right-aligned to the same slot edge as its header.
            myStr = dtrow("date") & " "
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("purch") & " "
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(210 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("pr") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(290 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("netpurch") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("sale") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("sr") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(530 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("netsale") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(610 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = dtrow("balance") & ""
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(700 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            'Total
            purch = purch + Val(dtrow("purch") & "")
            purretu = purretu + Val(dtrow("pr") & "")
            netpur = netpur + Val(dtrow("netpurch") & "")
            sales = sales + Val(dtrow("sale") & "")
            salretu = salretu + Val(dtrow("sr") & "")
            netsale = netsale + Val(dtrow("netsale") & "")

            ' When the page is full, curRow moves to the row after the last one drawn. For
            ' example, with RowPerPage = 40 and curRow = 1, the loop exits at i = 40 and the next
            ' page starts at row 41. If the loop ends because rows ran out, curRow is left
            ' unchanged.
            If J >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ' Whether another page follows depends only on curPage compared with TotalPage, not on
        ' whether rows remain. If TotalPage is too small, rows past the last page's limit are
        ' never printed.
        If curPage < TotalPage Then
            myFont = New Font("Arial", 9, FontStyle.Regular)
            TopMargin = TopMargin + 20

            myPoint = New Point(50, TopMargin)
            myPoint1 = New Point(pageWidth + 50, TopMargin)
            e.Graphics.DrawLine(p1, myPoint, myPoint1)

            TopMargin = TopMargin + 5

            ' The totals are cumulative from the first page, not per page, because they are only
            ' cleared on the last page. Each total is right-aligned to an 80-wide slot ending at
            ' its start position plus 80.
            myStr = purch
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(290 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = purretu
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = netpur
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = sales
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(530 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = salretu
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(610 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = netsale
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(700 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            ' HasMorePages = True makes the print system raise this event again. curPage is
            ' incremented first so the "Continue on Page" note shows the number of the next page.
            e.HasMorePages = True
            curPage = curPage + 1

            TopMargin = TopMargin + 20
            myPoint = New Point(50, TopMargin)
            myPoint1 = New Point(pageWidth + 50, TopMargin)
            e.Graphics.DrawLine(p1, myPoint, myPoint1)

            TopMargin = TopMargin + 2
            myFont = New Font("Arial", 10, FontStyle.Regular)
            myStr = "Continue on Page " & curPage
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50) + (pageWidth - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)
        Else
            myFont = New Font("Arial", 9, FontStyle.Regular)
            TopMargin = TopMargin + 20

            myPoint = New Point(50, TopMargin)
            myPoint1 = New Point(pageWidth + 50, TopMargin)
            e.Graphics.DrawLine(p1, myPoint, myPoint1)

            TopMargin = TopMargin + 5

            ' The final totals use the same layout and slot positions as the intermediate totals
            ' line above.
            myStr = purch
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(290 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = purretu
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(370 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = netpur
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = sales
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(530 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = salretu
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(610 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            myStr = netsale
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(700 + (80 - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            'reset Total
            purch = 0
            purretu = 0
            netpur = 0
            sales = 0
            salretu = 0
            netsale = 0

            TopMargin = TopMargin + 20
            myPoint = New Point(50, TopMargin)
            myPoint1 = New Point(pageWidth + 50, TopMargin)
            e.Graphics.DrawLine(p1, myPoint, myPoint1)

            TopMargin = TopMargin + 2
            myFont = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned, so it ends at x=800 on the last line.
            myStr = "**** End of document ****"
            myTextSize = e.Graphics.MeasureString(myStr, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point((50) + (pageWidth - myTextSize.Width), TopMargin)
            e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)

            ' "N" prints no timestamp, "D" prints the date and "T" prints the date and time. Any
            ' other value leaves myStr holding the end marker, which is then drawn a second time
            ' at the left edge.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    myStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    myStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                myTextSize = e.Graphics.MeasureString(myStr, myFont)
                myBrush = New SolidBrush(Color.Black)
                ' The timestamp is drawn at the left margin on the same line as the right-aligned
                ' end marker.
                myPoint = New Point(50, TopMargin)
                e.Graphics.DrawString(myStr, myFont, myBrush, myPoint)
            End If
            ' Rewinding curRow and curPage together with HasMorePages = False prepares the state
            ' for the next print. A preview followed by a real print both start from row 1 and
            ' page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
