' Draws one page of the LBT date register report from a PrintPage handler. Each page gets a
' centred company header, a title with the report date range and column headings, followed by the
' detail and total rows of repDt. Each tax-rate row in sdt adds one pair of amount columns.
' Pagination runs on shared form state: curRow is the 1-based repDt row where this page starts and
' curPage is the page being drawn, and this handler advances both. Callers must therefore set
' curRow, curPage, TotalPage and RowPerPage before printing starts. The last page also gets an end
' marker and, optionally, the print date.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Exception = System.Exception
Partial Public Class LBTReturnForm
    Inherits Form

    ''' <summary>
    ''' Runs once per page; setting e.HasMorePages to True makes the print job call it again, using
    ''' the advanced curRow and curPage.
    ''' </summary>
    Sub report_DATEREGISTERPRINT(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim area As Double = 0.0
        Dim msg1 As String = String.Empty
        Dim pn As Pen
        Dim bbs As Brush
        Dim pointF As Point
        Dim pT As Point
        Dim fonts As Font
        Dim sizes As SizeF
        Dim xrowpos As Double
        Dim msg As String = String.Empty
        ' The page number is drawn only for reports with more than one page.
        If TotalPage > 1 Then
            msg = "Page : " & curPage & " of " & TotalPage
            fonts = New Font("Courier New", 10, FontStyle.Regular)
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            ' Right-aligns the text so that it ends at x = 1130, the right edge of the 1080-unit
            ' band that starts at x = 50.
            pointF = New Point(50 + (1080 - sizes.Width), 10)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            fonts.Dispose()
        End If
        xrowpos = 30.0

        fonts = New Font("Times New Roman", 20, FontStyle.Bold)
        sizes = New SizeF(e.Graphics.MeasureString(compname, fonts))
        bbs = Brushes.Blue
        ' Centres the text in the 1080-unit band; a 300-unit-wide name gives x = 50 + (1080 - 300)
        ' / 2 = 440. The Double result is converted to Integer for Point.
        pointF = New Point(50 + (1080 - sizes.Width) / 2, xrowpos)
        e.Graphics.DrawString(compname, fonts, bbs, pointF)

        fonts.Dispose()
        fonts = New Font("Arial", 10, FontStyle.Regular)
        xrowpos += 40
        sizes = New SizeF(e.Graphics.MeasureString(companyadd, fonts))
        bbs = Brushes.Black
        pointF = New Point(50 + (1080 - sizes.Width) / 2, xrowpos)
        e.Graphics.DrawString(companyadd, fonts, bbs, pointF)

        xrowpos += 20
        sizes = New SizeF(e.Graphics.MeasureString(companyAdd1, fonts))
        bbs = Brushes.Black
        pointF = New Point(50 + (1080 - sizes.Width) / 2, xrowpos)
        e.Graphics.DrawString(companyAdd1, fonts, bbs, pointF)

        xrowpos += 20
        sizes = New SizeF(e.Graphics.MeasureString(compphon, fonts))
        bbs = Brushes.Black
        pointF = New Point(50 + (1080 - sizes.Width) / 2, xrowpos)
        e.Graphics.DrawString(compphon, fonts, bbs, pointF)

        fonts.Dispose()
        fonts = New Font("Courier New", 12, FontStyle.Regular)
        xrowpos += 30
        ' The title is built here, but it is measured and drawn with the 14-point bold font
        ' created next.
        msg = "L.B.T. DETAIL From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        fonts.Dispose()
        fonts = New Font("Courier New", 14, FontStyle.Bold)
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(50 + (1080 - sizes.Width) / 2, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        pn = New Pen(Color.Black, 1)
        xrowpos += 20
        pointF = New Point(50, xrowpos)
        pT = New Point(1120, xrowpos)
        e.Graphics.DrawLine(pn, pointF, pT)
        xrowpos += 15
        fonts.Dispose()
        fonts = New Font("Courier New", 08, FontStyle.Bold)

        msg = "L/O"
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(50, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        msg = "S.NO."
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(100, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        ' Any myType other than "SALE" is treated as a purchase, both here and in the column
        ' prefix below.
        If myType = "SALE" Then
            msg = "BUYER NAME"
        Else
            msg = "SUPPLIER NAME"
        End If

        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(150, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        msg = "BILL DATE"
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(400, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        msg = "NUMBER"
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(480, xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)
        ' The rate columns start at x = 600.
        area = 600.0

        Dim tp As String
        tp = IIf(myType = "SALE", "SALE", "PURCH")
        ' Each sdt row adds two right-aligned columns, 70 units wide for the taxable amount and 60
        ' wide for the LBT amount, each headed by its rate. With two rates the columns span
        ' 600–670, 670–730, 730–800 and 800–860, and TOTAL then fills 860–940.
        For Each rr As DataRow In sdt.Rows
            msg = tp
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            ' The three heading lines of each column are stacked at offsets -10, +2 and +14 from
            ' xrowpos.
            pointF = New Point(area + (70 - sizes.Width), xrowpos - 10)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            msg = "Amount"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(area + (70 - sizes.Width), xrowpos + 2)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)

            msg = Format(rr("lbtp"), "0.00") & " %"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(area + (70 - sizes.Width), xrowpos + 14)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            area = area + 70
            msg = "LBT"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(area + (60 - sizes.Width), xrowpos - 10)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            msg = "Amount"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(area + (60 - sizes.Width), xrowpos + 2)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)

            msg = Format(rr("lbtp"), "0.00") & " %"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(area + (60 - sizes.Width), xrowpos + 14)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            area = area + 60
        Next

        msg = "TOTAL"
        sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
        bbs = Brushes.Black
        pointF = New Point(area + (80 - sizes.Width), xrowpos)
        e.Graphics.DrawString(msg, fonts, bbs, pointF)

        xrowpos += 25
        pointF = New Point(50, xrowpos)
        pT = New Point(1120, xrowpos)
        e.Graphics.DrawLine(pn, pointF, pT)

        ' Backs off 10 units so that the first detail row, after its +18 step, sits 8 units below
        ' the rule.
        xrowpos -= 10

        ' tr counts the rows drawn on this page; both "line" and "total" rows count, while rows
        ' with any other tp value are skipped without being counted.
        Dim tr As Integer = 0

        ' curRow is 1-based, hence the i - 1 index into repDt.Rows.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            If repDr("tp") & String.Empty = "line" Then
                fonts.Dispose()
                fonts = New Font("Arial", 08, FontStyle.Regular)
                tr = tr + 1

                xrowpos += 18
                msg = "L"
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(50, xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)

                ' The serial number is right-aligned in a 40-unit column that ends at x = 140.
                msg = repDr("sno")
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(100 + (40 - sizes.Width), xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)

                ' The name is cut to 20 characters, and the city is appended in parentheses only
                ' when it is not empty.
                msg = Mid(repDr("lname"), 1, 20) & IIf(repDr("city") <> "", " (" & repDr("city") & ")", "")
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(150, xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)

                msg = repDr("date")
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(400, xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)
                ' The bill number is cut to 15 characters.
                msg = Mid(repDr("vcn"), 1, 15)
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(480, xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)

                area = 600.0

                ' sdt is walked in the same order as the headings, so each value lands under its
                ' own rate's column.
                For Each r1 As DataRow In sdt.Rows

                    ' The taxable amount comes from the column named by the rate's text followed
                    ' by "On"; the LBT amount comes from the column named by the rate's text
                    ' alone. Appending String.Empty before Val turns a null into "", so a missing
                    ' value prints as zero. Setting.Deci sets the decimal places, e.g. 2 gives
                    ' "0.00".
                    msg = Format(Val(repDr.Item(r1("lbtp") & "On") & String.Empty), "0." & New String("0"c, Setting.Deci))
                    sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                    bbs = Brushes.Black
                    pointF = New Point(area + (70 - sizes.Width), xrowpos)
                    e.Graphics.DrawString(msg, fonts, bbs, pointF)
                    area = area + 70
                    msg = Format(Val(repDr(r1("lbtp").ToString()) & String.Empty), "0." & New String("0"c, Setting.Deci))
                    sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                    bbs = Brushes.Black
                    pointF = New Point(area + (60 - sizes.Width), xrowpos)
                    e.Graphics.DrawString(msg, fonts, bbs, pointF)
                    area = area + 60
                Next

                msg = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(area + (80 - sizes.Width), xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)
            ElseIf repDr("tp") & String.Empty = "total" Then
                fonts.Dispose()
                fonts = New Font("Arial", 08, FontStyle.Bold)
                tr = tr + 1

                xrowpos += 25
                pointF = New Point(600, xrowpos)
                pT = New Point(1120, xrowpos)
                e.Graphics.DrawLine(pn, pointF, pT)
                xrowpos += 18
                area = 600.0
                For Each r1 As DataRow In sdt.Rows
                    msg = Format(Val(repDr.Item(r1("lbtp") & "On") & String.Empty), "0." & New String("0"c, Setting.Deci))
                    sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                    bbs = Brushes.Black
                    pointF = New Point(area + (70 - sizes.Width), xrowpos)
                    e.Graphics.DrawString(msg, fonts, bbs, pointF)
                    area = area + 70
                    msg = Format(Val(repDr(r1("lbtp").ToString()) & String.Empty), "0." & New String("0"c, Setting.Deci))
                    sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                    bbs = Brushes.Black
                    pointF = New Point(area + (60 - sizes.Width), xrowpos)
                    e.Graphics.DrawString(msg, fonts, bbs, pointF)
                    area = area + 60
                Next
                msg = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
                bbs = Brushes.Black
                pointF = New Point(area + (80 - sizes.Width), xrowpos)
                e.Graphics.DrawString(msg, fonts, bbs, pointF)
            End If
            ' For example, with RowPerPage 40 and curRow 1, the 40th counted row at i = 40 sets
            ' curRow to 41 for the next page. If the loop reaches the last row first, curRow is
            ' left unchanged.
            If tr >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        xrowpos += 25
        pointF = New Point(50, xrowpos)
        pT = New Point(1120, xrowpos)
        e.Graphics.DrawLine(pn, pointF, pT)

        ' Whether another page follows is decided only by curPage against TotalPage, not by the
        ' rows left, so TotalPage has to agree with the row count and RowPerPage.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xrowpos += 10
            fonts.Dispose()
            fonts = New Font("Arial", 10, FontStyle.Regular)
            msg = "Continue on Page " & curPage
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(50 + (1070 - sizes.Width), xrowpos)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
            fonts.Dispose()
            pn.Dispose()
            ' Returning here, after disposing the pen and font, means the print-date block below
            ' runs only on the last page.
            Exit Sub
        Else
            xrowpos += 4
            fonts.Dispose()
            fonts = New Font("Arial", 7, FontStyle.Regular)
            msg = "**** End of document ****"
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(50 + (1070 - sizes.Width), xrowpos)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
        End If

        ' "D" prints the date only and "T" the date and time. For any other value besides "N", msg
        ' still holds the end-of-document text, and that text is drawn at x = 50. Either way the
        ' output shares the end marker's line on the left side.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                msg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                msg = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            sizes = New SizeF(e.Graphics.MeasureString(msg, fonts))
            bbs = Brushes.Black
            pointF = New Point(50, xrowpos)
            e.Graphics.DrawString(msg, fonts, bbs, pointF)
        End If
        fonts.Dispose()
        pn.Dispose()
        ' False ends the print job after this page.
        e.HasMorePages = False

    End Sub

End Class
