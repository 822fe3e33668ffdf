' Prints a multi-page MR-4 report for a month range, one page per PrintPage call. Each page gets a
' centred company header, a ruled row of column titles, up to RowPerPage detail rows taken from
' repDt, and then either a continuation note or the grand totals. Paging state lives in form
' fields: curRow is the 1-based repDt row where the next page resumes, curPage is the page being
' drawn, and totalPage decides when printing stops. Detail values come from repDt columns, while
' the grand totals are read from separate form fields. Every column uses the same start offset and
' width in the header, detail and total lines, so each value stays right-aligned under its title.
Partial Public Class WaterWorksMr4ReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page; the printing framework calls it again for as long as e.HasMorePages is left
    ''' True. curRow and curPage must already hold the starting row and page number before the first
    ''' call, because this method only advances them and never resets them.
    ''' </summary>
    Sub report_MonthWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Str As String = String.Empty
        ' The page counter is drawn only for multi-page reports. It is right-aligned so its right
        ' edge falls at x = 770; for example, a string 90 units wide starts at x = 680.
        If totalPage > 1 Then
            Str = "Page : " & curPage & " of " & totalPage
            Dim StrFont As New Font("Courier New", 10, FontStyle.Regular)
            Dim StrSize As New SizeF(e.Graphics.MeasureString(Str, StrFont))
            Dim StrBrush As New SolidBrush(Color.Black)
            Dim StrPoint As New Point(20 + (750 - StrSize.Width), 10)
            e.Graphics.DrawString(Str, StrFont, StrBrush, StrPoint)
        End If
        ' Vertical cursor for the page. Each block below adds a fixed gap to it, placing the
        ' header lines at y = 30, 70, 90 and 110, the report title at 140 and the first rule at
        ' 160.
        Dim HeaderLinePoint As Double = 30
        'Rectangle for printing Name 
        Dim StrFontA As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim StrSizeA As New SizeF(e.Graphics.MeasureString(compname, StrFontA))
        Dim StrBrushA As New SolidBrush(Color.Blue)
        ' Centres the text in the 800-unit band that starts at x = 20, so its midpoint is x = 420;
        ' a name 300 units wide starts at x = 270.
        Dim StrPointA As New Point(20 + (800 - StrSizeA.Width) / 2, HeaderLinePoint)
        e.Graphics.DrawString(compname, StrFontA, StrBrushA, StrPointA)

        StrFontA = New Font("Arial", 10, FontStyle.Regular)
        HeaderLinePoint = HeaderLinePoint + 40
        StrSizeA = New SizeF(e.Graphics.MeasureString(companyadd, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + (800 - StrSizeA.Width) / 2, HeaderLinePoint)
        e.Graphics.DrawString(companyadd, StrFontA, StrBrushA, StrPointA)
        'Rectangle for printing Address
        HeaderLinePoint = HeaderLinePoint + 20
        StrSizeA = New SizeF(e.Graphics.MeasureString(companyAdd1, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + (800 - StrSizeA.Width) / 2, HeaderLinePoint)
        e.Graphics.DrawString(companyAdd1, StrFontA, StrBrushA, StrPointA)

        HeaderLinePoint = HeaderLinePoint + 20
        StrSizeA = New SizeF(e.Graphics.MeasureString(compphon, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + (800 - StrSizeA.Width) / 2, HeaderLinePoint)
        e.Graphics.DrawString(compphon, StrFontA, StrBrushA, StrPointA)


        StrFontA = New Font("Courier New", 12, FontStyle.Regular)
        HeaderLinePoint = HeaderLinePoint + 30
        Str = "MR-4 MONTH " & TxtMonthFrom.Text & " To " & TxtMonthTo.Text
        ' The Courier 12 font set just above is replaced before it is used, so the title is
        ' measured and drawn in Courier 14 bold.
        StrFontA = New Font("Courier New", 14, FontStyle.Bold)
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + (800 - StrSizeA.Width) / 2, HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        'Add Column Header 
        Dim blackPen As New Pen(Color.Black, 1)
        Dim PrintPt As Point
        Dim PrintPt2 As Point

        ' The rule under the title sits 20 units below it and spans x = 20 to 800.
        HeaderLinePoint = HeaderLinePoint + 20
        'Line After Report Title
        PrintPt = New Point(20, HeaderLinePoint)
        PrintPt2 = New Point(800, HeaderLinePoint)
        e.Graphics.DrawLine(blackPen, PrintPt, PrintPt2)

        ' Column titles start at y = 170. Two-line titles put their second word 15 units lower, at
        ' 185.
        HeaderLinePoint = HeaderLinePoint + 10
        'Printing Header Columns
        StrFontA = New Font("Arial", 8, FontStyle.Bold)
        Str = "CATEGARY"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 0, HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "WATER"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        ' Each numeric column is right-aligned: x = 20 + column start + column width - text width.
        ' WATER occupies 140 to 210 from the margin, so its right edge is x = 230. The detail and
        ' grand-total lines reuse the same start and width pairs, so changing one column means
        ' changing it in all three places.
        StrPointA = New Point(20 + 140 + (70 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "CHARGES"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        ' Second word of the two-line WATER CHARGES title, sharing the same right edge.
        StrPointA = New Point(20 + 140 + (70 - StrSizeA.Width), HeaderLinePoint + 15)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "FIX"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 210 + (70 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "OUT"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 280 + (65 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "M RENT"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 345 + (70 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "TOTAL"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 415 + (75 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "DEPOSIT"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 490 + (65 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "REBET"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 555 + (55 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        ' A smaller 6-point font is used for the longer second word under REBET so it fits the
        ' 55-wide column. The 8-point bold font is restored right after for the remaining titles.
        StrFontA = New Font("Arial", 6, FontStyle.Bold)

        Str = "FORFITTED"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 555 + (55 - StrSizeA.Width), HeaderLinePoint + 15)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        StrFontA = New Font("Arial", 8, FontStyle.Bold)

        Str = "N.OUT"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 610 + (60 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "CONN."
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 670 + (50 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Str = "DC"
        StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
        StrBrushA = New SolidBrush(Color.Black)
        StrPointA = New Point(20 + 720 + (30 - StrSizeA.Width), HeaderLinePoint)
        e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        'Line After Column Headers
        HeaderLinePoint = HeaderLinePoint + 35
        ' The rule under the titles sits 35 units below the title row, at y = 205 on every page,
        ' which leaves room for the two-line titles.
        PrintPt = New Point(20, HeaderLinePoint)
        PrintPt2 = New Point(800, HeaderLinePoint)
        e.Graphics.DrawLine(blackPen, PrintPt, PrintPt2)

        'Printing Detail
        ''=======================================================

        HeaderLinePoint -= 10
        ' Bold 12-point font kept separate from StrFontA and used only for the Grand Totals label.
        Dim StrFontB As New Font("Arial", 12, FontStyle.Bold)

        ' nr counts only the rows actually printed on this page. The cursor was pulled back 10
        ' units above the rule, so the first row, placed after the +18 step, lands 8 units below
        ' it, at y = 213.
        Dim nr As Integer = 0
        ' ctr is a 1-based position in repDt, hence Rows(ctr - 1). The loop resumes at curRow,
        ' which the previous page left just after its last printed row.
        For ctr As Integer = curRow To repDt.Rows.Count
            Dim dRow = repDt.Rows(ctr - 1)
            ' Only rows whose tp column is "row" are printed and counted. Any other row is stepped
            ' over but still uses up a ctr value.
            If dRow("tp") = "row" Then
                StrFontA = New Font("Arial", 8, FontStyle.Regular)
                nr += 1
                ' Each printed row moves down 18 units. With a RowPerPage of 40, the last row sits
                ' at 213 + 39 * 18 = 915 and the closing rule at 940.
                HeaderLinePoint = HeaderLinePoint + 18

                ' Shading follows the row's repDt position, not the printed count. Skipped rows
                ' can therefore give two adjacent printed rows the same background.
                If ctr Mod 2 = 0 Then
                    ' The band starts 3 units above the text and is 18 tall, the same as the row
                    ' step, so neighbouring bands meet without overlapping. It spans x = 20 to
                    ' 770, matching the right edge of the last column.
                    Dim Shade As New RectangleF(20, HeaderLinePoint - 3, 750, 18)
                    Dim shadeBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(shadeBrush, Shade)
                End If


                ' Category is left-aligned at the margin. This value and the cells below are
                ' assigned to Str by implicit conversion from the DataRow values.
                Str = dRow("categary")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 0, HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("waterchg")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 140 + (70 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("fix")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 210 + (70 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("out")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 280 + (65 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("mrent")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 345 + (70 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("total")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 415 + (75 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("deposit")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 490 + (65 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("rebet")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 555 + (55 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("outst")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 610 + (60 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                Str = dRow("cnt")
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 670 + (50 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

                ' Appending String.Empty turns the DC count into a string by concatenation before
                ' it is measured.
                Str = dRow("Dcnt") & String.Empty
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 720 + (30 - StrSizeA.Width), HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            End If
            ' Once RowPerPage rows are printed, curRow moves past the last printed row and the
            ' loop stops. If repDt runs out first, curRow is left unchanged.
            If nr >= RowPerPage Then
                curRow = ctr + 1
                Exit For

            End If

        Next


        'Line After Detail
        HeaderLinePoint = HeaderLinePoint + 25
        ' The closing rule sits 25 units below the last printed row, or 15 units below the title
        ' rule when no row was printed.
        PrintPt = New Point(20, HeaderLinePoint)
        PrintPt2 = New Point(800, HeaderLinePoint)
        e.Graphics.DrawLine(blackPen, PrintPt, PrintPt2)

        ' Whether another page follows depends only on curPage compared with totalPage, not on the
        ' rows left in repDt. totalPage must therefore agree with the number of printable rows and
        ' RowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            HeaderLinePoint = HeaderLinePoint + 10

            ' curPage has already been advanced, so this note names the page the next call will
            ' draw. Its right edge is at x = 770, like the page counter.
            Str = "Continue on Page " & curPage
            StrFontA = New Font("Arial", 10, FontStyle.Regular)
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + (750 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

        Else
            ''Last Page Grand Total
            HeaderLinePoint = HeaderLinePoint + 10
            Str = "Grand Totals : "
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontB))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 0, HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontB, StrBrushA, StrPointA)


            ' The totals come from form fields rather than repDt. They are drawn in StrFontA,
            ' which at this point is the 8-point regular detail font if any row printed on this
            ' page, or the 8-point bold title font otherwise.
            Str = waterchg
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 140 + (70 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = fix
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 210 + (70 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = out
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 280 + (65 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = mrent
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 345 + (70 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = total
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 415 + (75 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = deposit
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 490 + (65 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = rebet
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 555 + (55 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = outst
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 610 + (60 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = cnt
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 670 + (50 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            Str = DCNT
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            StrPointA = New Point(20 + 720 + (30 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            ' A rule is drawn 19 units below the totals line, and the footer starts 1 unit below
            ' that rule.
            HeaderLinePoint = HeaderLinePoint + 19
            PrintPt = New Point(20, HeaderLinePoint)
            PrintPt2 = New Point(800, HeaderLinePoint)
            e.Graphics.DrawLine(blackPen, PrintPt, PrintPt2)

            HeaderLinePoint = HeaderLinePoint + 1
            StrFontA = New Font("Arial", 7, FontStyle.Regular)
            Str = "**** End of document ****"
            StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
            StrBrushA = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 770, while the optional print stamp below
            ' shares its line at the left margin.
            StrPointA = New Point(20 + (750 - StrSizeA.Width), HeaderLinePoint)
            e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)

            ' PrintReportDateTime selects the stamp: N prints none, D prints the date, and T adds
            ' the time. For any other value Str still holds the end-of-document text, which is
            ' then drawn again at the left.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                StrSizeA = New SizeF(e.Graphics.MeasureString(Str, StrFontA))
                StrBrushA = New SolidBrush(Color.Black)
                StrPointA = New Point(20 + 0, HeaderLinePoint)
                e.Graphics.DrawString(Str, StrFontA, StrBrushA, StrPointA)
            End If

            ' Setting HasMorePages to False on the totals page ends the print job.
            e.HasMorePages = False
        End If
    End Sub

End Class
