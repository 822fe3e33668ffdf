' Draws one page of a month-wise sale summary each time PrintPage fires. Every page gets the
' company header, the date range, and column headings for cash and credit sale, sales return and
' totals, followed by rows taken from repDt. Paging state lives in the form fields curRow, curPage
' and TotalPage, so curRow and curPage must hold the first row and page number before printing
' starts. Each call advances them for the next page. Grand totals come from the form's tot* fields
' and are printed only on the page where curPage equals TotalPage.
Imports WelsaVel.Sale.ContraVoucherPrintModule
Imports WelsaVel.Sale.PaymentSaleVoucherPrintModule
Imports WelsaVel.Sale.ReceiptSaleVoucherPrintModule
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports WavesControlsLib
Imports WelsaVel.Inventory.ReportFormAllModule
Imports WelsaVel.Sale.InvoicePrint2
Imports WelsaVel.Sale.PurchaseReportModule
Imports WelsaVel.Sale.ReportFormAllModule
Imports WelsaVel.Sale.ReportFormModule
Imports OfficeOpenXml
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    Public Sub report_MonthWisePrint(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Str1 As String = String.Empty
        ' The page counter is printed only for multi-page reports. It is right-aligned so that its
        ' right edge falls at x=800.
        If TotalPage > 1 Then
            Str1 = "Page : " & curPage & " of " & TotalPage
            Dim f1 As Font = New Font("Courier New", 10, FontStyle.Regular)
            Dim fs1 As SizeF = New SizeF(e.Graphics.MeasureString(Str1, f1))
            Dim br1 As Brush = New SolidBrush(Color.Black)
            ' Right-aligning works as 50 + (750 - width) = 800 - width. For example, text 120 wide
            ' starts at x=680.
            Dim pp1 As Point = New Point(50 + (750 - fs1.Width), 10)
            e.Graphics.DrawString(Str1, f1, br1, pp1)
        End If
        ' p1 is the running vertical cursor for the page. Every block below adds its own gap to p1
        ' before it draws.
        Dim p1 As Double = 30
        Dim f As Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim fs As SizeF = New SizeF(e.Graphics.MeasureString(compname, f))
        Dim br As Brush = New SolidBrush(Color.Blue)
        ' Centering uses 50 + (800 - width) / 2, which puts the text's midpoint at x=450. For
        ' example, a name 300 wide starts at x=300.
        Dim pp As Point = New Point(50 + (800 - fs.Width) / 2, p1)
        e.Graphics.DrawString(compname, f, br, pp)
        f = New Font("Arial", 10, FontStyle.Regular)
        p1 = p1 + 40
        fs = New SizeF(e.Graphics.MeasureString(companyadd, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(50 + (800 - fs.Width) / 2, p1)
        e.Graphics.DrawString(companyadd, f, br, pp)
        p1 = p1 + 20
        fs = New SizeF(e.Graphics.MeasureString(companyAdd1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(50 + (800 - fs.Width) / 2, p1)
        e.Graphics.DrawString(companyAdd1, f, br, pp)
        p1 = p1 + 20
        fs = New SizeF(e.Graphics.MeasureString(compphon, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(50 + (800 - fs.Width) / 2, p1)
        e.Graphics.DrawString(compphon, f, br, pp)
        f = New Font("Courier New", 12, FontStyle.Regular)
        p1 = p1 + 30
        Str1 = "MONTH SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(50 + (800 - fs.Width) / 2, p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        ' Horizontal rules always run from x=50 to x=800, the same span used by the page and
        ' continuation text.
        Dim pen1 As Pen = New Pen(Color.Black, 1)
        p1 = p1 + 20
        Dim p11 As Point = New Point(50, p1)
        Dim p2 As Point = New Point(800, p1)
        e.Graphics.DrawLine(pen1, p11, p2)
        p1 = p1 + 10

        ' The group captions sit at fixed x positions above the three cash columns (from 260) and
        ' the three credit columns (from 470).
        f = New Font("Courier New", 10, FontStyle.Bold)
        Str1 = "<-------- CASH -------->"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(260, p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        Str1 = "<------- CREDIT ------->"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(470, p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        p1 = p1 + 15
        f = New Font("Courier New", 10, FontStyle.Bold)
        Str1 = "DATE"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(50, p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        Str1 = "NUMBER"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(98, p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        ' Each figure column is right-aligned as start + (width - text width). The right edges
        ' fall at 330, 395 and 465 for cash, 540, 605 and 680 for credit, and 760 for the combined
        ' total. The data rows further down reuse these exact values so that figures line up under
        ' their headings.
        Str1 = "SALE"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(260 + (70 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        Str1 = "S/R"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(330 + (65 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        Str1 = "TOTAL"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(395 + (70 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        Str1 = "SALE"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(465 + (75 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        Str1 = "S/R"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(540 + (65 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        Str1 = "TOTAL"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(605 + (75 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)

        Str1 = "TOTAL"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        pp = New Point(680 + (80 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        Str1 = "ITEM"
        fs = New SizeF(e.Graphics.MeasureString(Str1, f))
        br = New SolidBrush(Color.Black)
        ' The ITEM heading ends at x=800, while item counts further down end at 795 (770 + 25).
        pp = New Point(770 + (30 - fs.Width), p1)
        e.Graphics.DrawString(Str1, f, br, pp)
        p1 = p1 + 20
        p11 = New Point(50, p1)
        p2 = New Point(800, p1)
        e.Graphics.DrawLine(pen1, p11, p2)
        ' Moving back 10 here pairs with the +18 that comes before each row, so the first row is
        ' drawn 8 units below the heading rule.
        p1 = p1 - 10
        Dim fh As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim k As Integer = 0
        ' curRow is 1-based, hence the Rows(i - 1) lookup. If curRow is already past the row
        ' count, the loop draws nothing.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Only rows whose tp is "job" are drawn and counted. Other rows are skipped, but they
            ' still move i forward.
            If repDr("tp") = "job" Then
                f = New Font("Arial", 8, FontStyle.Regular)
                ' k counts the rows printed on this page only. It is compared with RowPerPage to
                ' decide where the page breaks.
                k = k + 1
                p1 = p1 + 18
                Str1 = repDr("date")
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(50, p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                ' Only the first 30 characters of the challan value are kept, so a long number
                ' cannot run into the cash columns.
                Str1 = Mid(repDr("challan"), 1, 30)
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(98, p1)
                e.Graphics.DrawString(Str1, f, br, pp)
                ' Val returns 0 for zero, empty or non-numeric text, and all of these print as
                ' "-". Other values get Setting.Deci decimal places; for example, with Deci = 2,
                ' 1234.5 prints as "1234.50".
                If Val(repDr("cashSale")) <> 0 Then
                    Str1 = Format(Val(repDr("cashSale")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(260 + (70 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                If Val(repDr("cashReturn")) <> 0 Then
                    Str1 = Format(Val(repDr("cashReturn")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(330 + (65 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                If Val(repDr("cashTotal")) <> 0 Then
                    Str1 = Format(Val(repDr("cashTotal")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(395 + (70 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                If Val(repDr("creditSale")) <> 0 Then
                    Str1 = Format(Val(repDr("creditSale")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(465 + (75 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                If Val(repDr("creditReturn")) <> 0 Then
                    Str1 = Format(Val(repDr("creditReturn")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(540 + (65 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                If Val(repDr("creditTotal")) <> 0 Then
                    Str1 = Format(Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(605 + (75 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                ' The combined column is computed here rather than read from the row. For example,
                ' cashTotal 500 and creditTotal 250 print as 750.00 (with Deci = 2).
                If (Val(repDr("cashTotal")) + Val(repDr("creditTotal"))) <> 0 Then
                    Str1 = Format((Val(repDr("cashTotal")) + Val(repDr("creditTotal"))), "0." & New String("0", Setting.Deci))
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(680 + (80 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)

                ' The item count prints as stored, without decimal formatting.
                If Val(repDr("items")) <> 0 Then
                    Str1 = repDr("items")
                Else : Str1 = "-"
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(770 + (25 - fs.Width), p1)
                e.Graphics.DrawString(Str1, f, br, pp)
            End If

            ' k only changes on "job" rows, so the break happens right after the RowPerPage-th
            ' printed row. The next page resumes at i + 1. If the loop runs out of rows without
            ' breaking, curRow is left unchanged.
            If k >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        p1 = p1 + 25
        p11 = New Point(50, p1)
        p2 = New Point(800, p1)
        e.Graphics.DrawLine(pen1, p11, p2)
        ' Whether another page follows depends only on curPage versus TotalPage, not on whether
        ' rows remain. TotalPage therefore has to agree with the number of "job" rows divided by
        ' RowPerPage.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer text is built, so the text names the page that
            ' comes next.
            curPage = curPage + 1
            p1 = p1 + 10
            f = New Font("Arial", 10, FontStyle.Regular)
            Str1 = "Continue on Page " & curPage
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(50 + (750 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)
            ' HasMorePages stays True on return, which makes the print document raise PrintPage
            ' again for the next page.
            Return
        Else
            p1 = p1 + 10
            ' Only the label uses fh. The figures below are drawn with f, which is still Arial 8
            ' from the last row drawn, or Courier New 10 bold if this page printed no "job" row.
            Str1 = "Grand Totals : "
            fs = New SizeF(e.Graphics.MeasureString(Str1, fh))
            br = New SolidBrush(Color.Black)
            pp = New Point(50, p1)
            e.Graphics.DrawString(Str1, fh, br, pp)

            ' Grand totals are read from the form fields rather than summed from the rows printed
            ' here. The same "-" rule for zero and the same Setting.Deci decimal places apply.
            If Val(totcashSale) <> 0 Then
                Str1 = Format(Val(totcashSale), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(260 + (70 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            If Val(totcashReturn) <> 0 Then
                Str1 = Format(Val(totcashReturn), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(330 + (65 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            If Val(totcashTotal) <> 0 Then
                Str1 = Format(Val(totcashTotal), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(395 + (70 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            If Val(totcreditSale) <> 0 Then
                Str1 = Format(Val(totcreditSale), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(465 + (75 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            If Val(totcreditReturn) <> 0 Then
                Str1 = Format(Val(totcreditReturn), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(540 + (65 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            If Val(totcreditTotal) <> 0 Then
                Str1 = Format(Val(totcreditTotal), "0." & New String("0", Setting.Deci))
            Else : Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(605 + (75 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            ' The combined grand total is totcashTotal plus totcreditTotal, placed in the same
            ' 680–760 column as the per-row combined figures.
            If Val(totcashTotal + totcreditTotal) <> 0 Then
                Str1 = Format(totcashTotal + totcreditTotal, "0." & New String("0", Setting.Deci))
            Else
                Str1 = "-"
            End If
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            pp = New Point(680 + (80 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)

            ' The closing rule sits 19 below the totals line, and the footer text starts 1 unit
            ' below that rule.
            p1 = p1 + 19
            p11 = New Point(50, p1)
            p2 = New Point(800, p1)
            e.Graphics.DrawLine(pen1, p11, p2)
            p1 = p1 + 1
            f = New Font("Arial", 7, FontStyle.Regular)
            Str1 = "**** End of document ****"
            fs = New SizeF(e.Graphics.MeasureString(Str1, f))
            br = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x=800, while the optional print stamp below is
            ' drawn at the left margin on the same line.
            pp = New Point(50 + (750 - fs.Width), p1)
            e.Graphics.DrawString(Str1, f, br, pp)
            ' "N" prints no stamp, "D" prints the date only and "T" prints the date and time. Any
            ' other value leaves Str1 holding the end-of-document text, which is then drawn again
            ' at the left.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str1 = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                fs = New SizeF(e.Graphics.MeasureString(Str1, f))
                br = New SolidBrush(Color.Black)
                pp = New Point(50, p1)
                e.Graphics.DrawString(Str1, f, br, pp)
            End If
            ' HasMorePages is set to False only on the last page, which ends the print job.
            e.HasMorePages = False
            Return
        End If
    End Sub
End Class
