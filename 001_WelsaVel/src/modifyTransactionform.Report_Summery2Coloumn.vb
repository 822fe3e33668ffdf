' Prints one page of a summary report as a PrintPage handler, with up to three side-by-side
' columns of rows from repDt. Each call draws the company header, the report title with its date
' range and the column headings. It then continues from curRow, filling the left column before
' moving to the middle and right ones. It relies on shared state that persists between calls:
' curRow and curPage say where to resume, TotalPage decides whether another page is requested, and
' totCr and SubCr collect running sums. After the last page, curRow and curPage are reset so the
' next print run starts from the beginning.
Imports System.Data.SqlClient
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form


    Sub report_Summery2Coloumn(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim line As String = String.Empty
        Dim LinePen As New Pen(Color.LightGray, 0.01)
        Dim yPos As Double
        Dim pageNo As String = String.Empty
        Dim fnt, fntBold, fntItalic, fntBoldItalic As Font
        Dim lineNumber As Integer = 0
        Dim formH As Integer = 0
        Dim tmpHt As Double
        Dim sz As SizeF
        Dim p1, p2 As Point
        Dim blackPen = New Pen(Color.Black, 1)
        ' RightMargin sets the right end of the horizontal rules and the width used for centring
        ' and right-aligning text. It widens from 750 to 1080 when the remark condition is
        ' anything other than "Not Req." or multi-adjustment cash receipts are on.
        Dim RightMargin As Double = 750
        If Me.txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RightMargin = 1080
        End If
        ' The page indicator is drawn only for multi-page reports, right-aligned so that its text
        ' ends at RightMargin.
        If TotalPage > 1 Then
            pageNo = "Page : " & Me.curPage & " of " & Me.TotalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(pageNo, fnt))
            Dim drawBrush = New SolidBrush(Color.Black)
            Dim drawPoint = New Point(RightMargin - sz.Width, 10)
            e.Graphics.DrawString(pageNo, fnt, drawBrush, drawPoint)
        End If
        yPos = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, fnt))
        Dim drawBrush1 = New SolidBrush(Color.Blue)
        ' Header lines are offset by half the space left over in the span ending at RightMargin +
        ' 50. For example, with RightMargin 750 and a text width of 200, x = 50 + (800 - 200) / 2
        ' = 350.
        Dim drawPoint1 = New Point(50 + (RightMargin + 50 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(CompanyModule.compname, fnt, drawBrush1, drawPoint1)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, fnt))
        Dim drawBrush2 = New SolidBrush(Color.Black)
        Dim drawPoint2 = New Point(50 + (RightMargin + 50 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, drawBrush2, drawPoint2)

        yPos += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt))
        Dim drawBrush3 = New SolidBrush(Color.Black)
        Dim drawPoint3 = New Point(50 + (RightMargin + 50 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, drawBrush3, drawPoint3)

        yPos += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, fnt))
        Dim drawBrush4 = New SolidBrush(Color.Black)
        Dim drawPoint4 = New Point(50 + (RightMargin + 50 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(CompanyModule.compphon, fnt, drawBrush4, drawPoint4)

        fnt = New Font("Courier New", 12, FontStyle.Regular)
        yPos += 30
        ' The title joins the report format text with the two report dates, each written as
        ' dd-MM-yyyy.
        line = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush9 = New SolidBrush(Color.Black)
        Dim drawPoint9 = New Point(50 + (RightMargin + 50 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush9, drawPoint9)


        blackPen = New Pen(Color.Black, 1)
        yPos += 20
        p1 = New Point(50, yPos)
        p2 = New Point(RightMargin + 50, yPos)
        e.Graphics.DrawLine(blackPen, p1, p2)
        ' lnY keeps the y of the rule under the title, so the column dividers drawn later start
        ' from it.
        Dim lnY As Integer = yPos

        yPos += 10
        fnt = New Font("Arial", 9, FontStyle.Bold)

        ' The three heading groups sit at x 50/120, 300/370 and 550/620. These match mLeft + 50
        ' and mLeft + 120 for mLeft = 0, 250 and 500, so each data column lines up under its
        ' heading.
        line = "Number"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush5 = New SolidBrush(Color.Black)
        Dim drawPoint5 = New Point(50, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush5, drawPoint5)
        line = "Party Name"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush6 = New SolidBrush(Color.Black)
        Dim drawPoint6 = New Point(120, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush6, drawPoint6)
        line = "Number"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush7 = New SolidBrush(Color.Black)
        Dim drawPoint7 = New Point(300, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush7, drawPoint7)
        line = "Party Name"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush8 = New SolidBrush(Color.Black)
        Dim drawPoint8 = New Point(370, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush8, drawPoint8)

        line = "Number"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush10 = New SolidBrush(Color.Black)
        Dim drawPoint10 = New Point(550, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush10, drawPoint10)

        line = "Party Name"
        sz = New SizeF(e.Graphics.MeasureString(line, fnt))
        Dim drawBrush11 = New SolidBrush(Color.Black)
        Dim drawPoint11 = New Point(620, yPos)
        e.Graphics.DrawString(line, fnt, drawBrush11, drawPoint11)


        ' A second heading row is added only when item lines are printed; otherwise the same 20
        ' units of vertical space are skipped so the rule below stays in place.
        If repItem = "Yes" Then
            yPos += 20
            fnt = New Font("Arial", 10, FontStyle.Italic)
            line = "Qty"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush15 = New SolidBrush(Color.Black)
            ' Qty is right-aligned inside a 60-unit cell by shifting it left by its own measured
            ' width.
            Dim drawPoint15 = New Point(50 + (60 - sz.Width), yPos)
            e.Graphics.DrawString(line, fnt, drawBrush15, drawPoint15)
            line = "Product"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush17 = New SolidBrush(Color.Black)
            Dim drawPoint17 = New Point(120, yPos)
            e.Graphics.DrawString(line, fnt, drawBrush17, drawPoint17)
            line = "Qty"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush18 = New SolidBrush(Color.Black)
            Dim drawPoint18 = New Point(300 + (60 - sz.Width), yPos)
            e.Graphics.DrawString(line, fnt, drawBrush18, drawPoint18)
            line = "Product"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush19 = New SolidBrush(Color.Black)
            Dim drawPoint19 = New Point(370, yPos)
            e.Graphics.DrawString(line, fnt, drawBrush19, drawPoint19)

            line = "Qty"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush13 = New SolidBrush(Color.Black)
            Dim drawPoint13 = New Point(550 + (60 - sz.Width), yPos)
            e.Graphics.DrawString(line, fnt, drawBrush13, drawPoint13)
            line = "Product"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush14 = New SolidBrush(Color.Black)
            Dim drawPoint14 = New Point(620, yPos)
            e.Graphics.DrawString(line, fnt, drawBrush14, drawPoint14)
        Else
            yPos += 20
        End If
        yPos += 15
        p1 = New Point(50, yPos)
        p2 = New Point(RightMargin + 50, yPos)
        e.Graphics.DrawLine(blackPen, p1, p2)
        ' yPos is pulled back 10 because every printed row first adds 21. The first row therefore
        ' lands 11 below the rule.
        yPos -= 10
        fntBold = New Font("Arial", 12, FontStyle.Bold)
        ' co counts rows placed in the current column, newCo is the 1-based column number, and
        ' mLeft is the column's x offset. cYpos is the top y that each new column restarts from,
        ' and maxY is the lowest y reached by any column.
        Dim co As Integer = 0
        Dim newCo As Integer = 1
        Dim mLeft As Double = 0
        Dim cYpos As Double = yPos
        Dim maxY As Double = 0
        ' curRow is 1-based, so row i is read at index i - 1. The loop resumes where the previous
        ' page stopped.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A date row does not advance yPos or co, so it is drawn at the position of the most
            ' recent row and takes no slot in the column count. It uses whatever font fnt last
            ' held.
            If repDr("tp") = "date" Then
                line = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MM-yy")
                sz = New SizeF(e.Graphics.MeasureString(line, fnt))
                drawBrush6 = New SolidBrush(Color.Black)
                drawPoint6 = New Point(mLeft + 50, yPos)
                e.Graphics.DrawString(line, fnt, drawBrush6, drawPoint6)
                drawBrush6.Dispose()
            ElseIf repDr("tp") = "job" Then
                fnt.Dispose()
                fnt = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Underline)
                co += 1
                yPos += 21
                line = Mid(repDr("challan"), 1, 10)
                sz = New SizeF(e.Graphics.MeasureString(line, fnt))
                drawBrush11 = New SolidBrush(Color.Black)
                drawPoint11 = New Point(mLeft + 50, yPos)
                e.Graphics.DrawString(line, fnt, drawBrush11, drawPoint11)
                drawBrush11.Dispose()

                line = Mid(repDr("lname"), 1, 18)
                sz = New SizeF(e.Graphics.MeasureString(line, fnt))
                Dim drawBrush12 = New SolidBrush(Color.Black)
                Dim drawPoint12 = New Point(mLeft + 120, yPos)
                e.Graphics.DrawString(line, fnt, drawBrush12, drawPoint12)
                drawBrush12.Dispose()


                ' Val turns a non-numeric "final" into 0. Each row is visited on only one page,
                ' because curRow moves past it, so these sums do not double-count across pages.
                totCr += Val(repDr("final"))

                SubCr += Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ' Item rows take space only when items are enabled; otherwise they are skipped
                ' without affecting co or yPos.
                If repItem = "Yes" Then
                    fntItalic = New Font("Arial", 10, FontStyle.Italic)
                    co += 1
                    yPos += 21
                    ' Shading depends on the row index i, not on a count of items. A 245-wide band
                    ' starting 3 units above the text shades every even-indexed row in its column.
                    If i Mod 2 = 0 Then
                        Dim p11 As New RectangleF(mLeft + 55, yPos - 3, 245, 21)
                        Dim myfillColor As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(myfillColor, p11)
                        myfillColor.Dispose()
                    End If
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' In multi-unit mode only the part of the quantity left over after whole
                        ' packs is shown. For example, qty 25 with pack 12 gives 25 - Int(25 / 12)
                        ' * 12 = 25 - 24 = 1, printed as "1.000".
                        line = Format(repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")), "0.000")
                    Else
                        ' The format string pads zeros to the configured decimal count. For
                        ' example, Deci = 2 builds "0.00", so 3.5 prints as "3.50".
                        line = Format(Val(repDr("qty")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    End If
                    sz = New SizeF(e.Graphics.MeasureString(line, fntItalic))
                    Dim drawBrush = New SolidBrush(Color.Black)
                    Dim drawPoint = New Point(mLeft + 50 + (60 - sz.Width), yPos)
                    e.Graphics.DrawString(line, fntItalic, drawBrush, drawPoint)
                    drawBrush.Dispose()

                    line = Mid(repDr("billname"), 1, 19)
                    sz = New SizeF(e.Graphics.MeasureString(line, fntItalic))
                    drawBrush1 = New SolidBrush(Color.Black)
                    drawPoint1 = New Point(mLeft + 120, yPos)
                    e.Graphics.DrawString(line, fntItalic, drawBrush1, drawPoint1)
                    drawBrush1.Dispose()
                    fntItalic.Dispose()

                End If


            End If

            ' A column holds RowPerPage / 3 counted rows. For example, RowPerPage 60 gives 20 rows
            ' per column and 60 per page.
            If co >= RowPerPage / 3 Then
                co = 0
                newCo += 1
                If maxY < yPos Then
                    maxY = yPos
                End If
                ' Moving to column 2 or 3 draws that column's left divider at x 300 or 550. The
                ' divider runs from the title rule down to 25 below the deepest row of the column
                ' just finished.
                If newCo = 2 Then
                    mLeft = 160 + 90
                    p1 = New Point(300, lnY)
                    p2 = New Point(300, yPos + 25)
                    e.Graphics.DrawLine(blackPen, p1, p2)
                ElseIf newCo = 3 Then
                    mLeft = 160 + 90 + 250
                    p1 = New Point(550, lnY)
                    p2 = New Point(550, yPos + 25)
                    e.Graphics.DrawLine(blackPen, p1, p2)
                End If
                ' Every column restarts at the same top y, so the three columns print side by
                ' side.
                yPos = cYpos
            End If
            ' Once the third column fills, newCo becomes 4. The page stops there, and the next
            ' call resumes at the row after the last one drawn.
            If newCo > 3 Then
                curRow = i + 1
                Exit For
            End If

        Next
        If maxY < yPos Then
            maxY = yPos
        End If
        ' The bottom rule goes under the tallest column, not under the column that happened to
        ' finish last.
        yPos = maxY

        yPos += 25
        p1 = New Point(50, yPos)
        p2 = New Point(RightMargin + 50, yPos)
        e.Graphics.DrawLine(blackPen, p1, p2)
        ' Whether another page follows depends on curPage against TotalPage, not on whether rows
        ' remain. curPage is incremented before the "Continue on Page" text, so that text shows
        ' the number of the next page.
        If Me.curPage < Me.TotalPage Then
            e.HasMorePages = True
            Me.curPage += 1
            yPos += 10

            fnt = New Font("Arial", 10, FontStyle.Regular)
            line = "Continue on Page " & Me.curPage
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush12 = New SolidBrush(Color.Black)
            Dim drawPoint12 = New Point(50 + (RightMargin - sz.Width), yPos)
            e.Graphics.DrawString(line, fnt, drawBrush12, drawPoint12)

            Exit Sub
        Else
            yPos += 10
            yPos += 1
            fnt = New Font("Arial", 7, FontStyle.Regular)
            line = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(line, fnt))
            Dim drawBrush22 = New SolidBrush(Color.Black)
            Dim drawPoint22 = New Point(40 + (RightMargin - sz.Width), yPos)
            e.Graphics.DrawString(line, fnt, drawBrush22, drawPoint22)
            ' "D" prints only today's date and "T" prints the date and time, on the same line as
            ' the end marker but left-aligned at x 50.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    line = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    line = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(line, fnt))
                Dim drawBrush23 = New SolidBrush(Color.Black)
                Dim drawPoint23 = New Point(50, yPos)
                e.Graphics.DrawString(line, fnt, drawBrush23, drawPoint23)

            End If
            ' Resetting the counters lets a later preview or print of this report start again from
            ' row 1 and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub

End Class
