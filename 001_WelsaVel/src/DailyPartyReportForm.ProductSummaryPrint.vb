' Draws one page of the party product summary each time the print document raises its page event.
' It reads the form's shared report table repDt and the paging fields curRow, curPage, totalPage
' and rowPerPage. Each page repeats the company header, the report title with its date range and
' the column headings. It then walks repDt from curRow, printing party heading rows, item rows and
' party total rows until rowPerPage rows are drawn. Item amounts build up in totCash across pages,
' the final page prints the grand totals, and then the totals and paging fields are reset so the
' next print starts again at row 1, page 1.
Imports System.ComponentModel
Imports System.Math
Imports System.Linq
Imports System.Net.Http
Imports MaterialSkin
Imports MaterialSkin.MaterialSkinManager
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the page event for the summary. Whether another page follows is decided by comparing
    ''' curPage with totalPage, not by checking if repDt has rows left, so totalPage must agree with
    ''' rowPerPage and the row count before printing starts.
    ''' </summary>
    Sub report_ProductSummaryPrint(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
        Dim strDescription As String = String.Empty
        Dim p As Pen, sb As SolidBrush, pt, pt1 As Point, f As Font, sz As Drawing.SizeF
        Dim strtext As String = String.Empty, Y As Double

        ' The page counter appears only on multi-page reports and is right-aligned to end at x =
        ' 800; for example, text 120 wide starts at 50 + 630 = 680.
        If totalPage > 1 Then
            strtext = "Page : " & curPage & " of " & totalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(strtext, f, sb, pt)
        End If

        ' Y is the running vertical position in page units, and each block below adds its own line
        ' height before drawing.
        Y = 30

        f = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New Drawing.SizeF(e.Graphics.MeasureString(compname, f))
        sb = New SolidBrush(Color.Blue)
        ' Centres text within the 50 to 800 print band: a name 300 wide starts at 50 + (750 - 300)
        ' / 2 = 275.
        pt = New Point(50 + (750 - sz.Width) / 2, Y)
        e.Graphics.DrawString(compname, f, sb, pt)

        f = New Font("Arial", 10, FontStyle.Regular)
        Y += 40

        sz = New Drawing.SizeF(e.Graphics.MeasureString(companyadd, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - sz.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, f, sb, pt)

        Y += 20
        sz = New Drawing.SizeF(e.Graphics.MeasureString(companyAdd1, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - sz.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, f, sb, pt)

        Y += 20
        sz = New Drawing.SizeF(e.Graphics.MeasureString(compphon, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - sz.Width) / 2, Y)
        e.Graphics.DrawString(compphon, f, sb, pt)

        Y += 30
        strtext = "PARTY PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - sz.Width) / 2, Y)
        e.Graphics.DrawString(strtext, f, sb, pt)

        ' This single 1-wide black pen draws every rule on the page, including the short lines
        ' above party totals.
        p = New Pen(Color.Black, 1)
        Y += 25
        pt = New Point(50, Y)
        pt1 = New Point(800, Y)
        e.Graphics.DrawLine(p, pt, pt1)
        Y += 5

        f = New Font("Courier New", 12, FontStyle.Bold)
        strtext = "S.NO."
        sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(50, Y)
        e.Graphics.DrawString(strtext, f, sb, pt)

        strtext = "DESCRIPTION"
        sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(120, Y)
        e.Graphics.DrawString(strtext, f, sb, pt)

        ' The third column follows the report mode in txtItem. Batch-wise reports use the
        ' configured batch heading and others show packing, and the item rows pick batch or
        ' packing by the same test.
        If txtItem.Text = "BATCH WISE" Then
            strtext = Setting.BatchHeading & String.Empty
        Else
            strtext = "PACKING"
        End If
        sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
        sb = New SolidBrush(Color.Black)
        pt = New Point(420, Y)
        e.Graphics.DrawString(strtext, f, sb, pt)

        ' With multi-unit billing, quantity is split into two right-aligned columns headed
        ' Head2unit and Head1unit, ending at 610 and 670. Otherwise one quantity column ends at
        ' 650, with a unit column at 660. Item, party total and grand total lines reuse these x
        ' positions so the figures sit under their headings.
        If Setting.MultiUnitBill = "Y" Then
            strtext = Setting.Head2unit
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(550 + (60 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)

            strtext = Setting.Head1unit
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(610 + (60 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)
        Else
            strtext = "QUANTITY"
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(550 + (100 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)

            strtext = "UNIT"
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(660, Y)
            e.Graphics.DrawString(strtext, f, sb, pt)
        End If

        strtext = "AMOUNT"
        sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
        sb = New SolidBrush(Color.Black)
        ' Amount is right-aligned to end at 795 in the heading and in every row below.
        pt = New Point(705 + (90 - sz.Width), Y)
        e.Graphics.DrawString(strtext, f, sb, pt)

        Y += 20
        pt = New Point(50, Y)
        pt1 = New Point(800, Y)
        e.Graphics.DrawLine(p, pt, pt1)
        ' Each row adds 18 before it is drawn, so stepping back 10 here puts the first row 8 units
        ' below the heading rule.
        Y -= 10

        Dim fb As Font = New Font("Arial", 12, FontStyle.Bold)
        ' cnt counts the rows drawn on this page, whatever their type, and is compared with
        ' rowPerPage to decide where the page ends.
        Dim cnt As Integer = 0
        ' The row fonts and brush are created once per page, shared by all rows, and disposed
        ' after the loop.
        Dim ledgerFont As New Font("Arial", 10, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 9, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' curRow is 1-based, so row i is read from index i - 1, and a later page resumes at the
        ' row after the last one drawn.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The tp column selects the layout: ledger rows are party headings, main rows are
            ' items and total rows are party subtotals. A row with any other tp is drawn with
            ' nothing and does not count toward cnt.
            If repDr("tp") = "ledger" Then
                f = ledgerFont
                cnt += 1
                Y += 18
                ' The party name is cut to 30 characters and the city to 20, so each fits before
                ' the next column.
                strtext = Mid(repDr("lname"), 1, 30)
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(50, Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                strtext = Mid(repDr("city") & "", 1, 20)
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(450, Y)
                e.Graphics.DrawString(strtext, f, sb, pt)
            ElseIf repDr("tp") = "main" Then
                f = rowFont
                cnt += 1
                Y += 18
                strtext = Mid(repDr("sno"), 1, 20)
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                ' The serial number is right-aligned to end at x = 100, just before the
                ' description column at 120.
                pt = New Point(50 + (50 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                ' When Itmcode is A, the item code is printed at 120 and the item name shifts to
                ' 220.
                If Setting.Itmcode = "A" Then
                    strtext = Mid(repDr("code"), 1, 30)
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(120, Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                    strtext = Mid(repDr("lname"), 1, 30)
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(220, Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                Else
                    strtext = Mid(repDr("lname"), 1, 30)
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(120, Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    strtext = Mid(repDr("batch"), 1, 30)
                Else
                    strtext = Mid(repDr("packing"), 1, 15)
                End If
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(420, Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                If Setting.MultiUnitBill = "Y" Then
                    ' The larger-unit count is qty divided by pack, truncated by Int, and the next
                    ' figure is the remainder in smaller units. For qty 25 and pack 12 this prints
                    ' 2 and 25 - 2 * 12 = 1.
                    strtext = Int(Val(repDr("qty")) / repDr("pack"))
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(550 + (60 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)

                    strtext = Val(repDr("qty")) - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(610 + (60 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                Else
                    ' Deci sets the number of decimal places in the format: with Deci = 2 the
                    ' pattern is 0.00, so 12.5 prints as 12.50.
                    strtext = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(550 + (100 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)

                    strtext = Mid(repDr("unit"), 1, 3)
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(660, Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                End If

                strtext = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(705 + (90 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                ' Only item rows feed totCash, so the grand amount is the sum of item amounts
                ' across all pages rather than the sum of the party total rows.
                totCash += repDr("total")
            ElseIf repDr("tp") = "total" Then
                f = rowFont
                cnt += 1
                ' A short rule from 450 to 800 is drawn above the party total, and the text sits 1
                ' unit below it.
                Y += 19
                pt = New Point(450, Y)
                pt1 = New Point(800, Y)
                e.Graphics.DrawLine(p, pt, pt1)

                Y += 1
                strtext = "Party Total"
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(450, Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                If Setting.MultiUnitBill = "Y" Then
                    ' Party total quantities come already worked out in qty1, qty2 or qty and are
                    ' printed as stored, without the Deci format.
                    strtext = repDr("qty1")
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(550 + (60 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)

                    strtext = repDr("qty2")
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(610 + (60 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                Else
                    strtext = repDr("qty")
                    sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                    sb = rowBrush
                    pt = New Point(550 + (100 - sz.Width), Y)
                    e.Graphics.DrawString(strtext, f, sb, pt)
                End If

                strtext = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = rowBrush
                pt = New Point(705 + (90 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)
            End If

            ' When the page's row limit is reached, the next page resumes at the following row. If
            ' the loop ends without reaching the limit, curRow keeps its value.
            If cnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ledgerFont.Dispose()
        rowFont.Dispose()
        rowBrush.Dispose()

        Y += 25
        pt = New Point(50, Y)
        pt1 = New Point(800, Y)
        e.Graphics.DrawLine(p, pt, pt1)

        ' Another page is requested only while curPage is below totalPage. The counter is advanced
        ' here so the continuation note and the next page's header both show the new number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            Y += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            strtext = "Continue on Page " & curPage
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)
        Else
            Y += 10
            f = New Font("Arial", 10, FontStyle.Bold)
            strtext = "Totals : "
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(400, Y)
            e.Graphics.DrawString(strtext, f, sb, pt)
            If Setting.MultiUnitBill = "Y" Then
                ' tq, tq1 and tq2 hold the grand quantities. They are printed as they stand and
                ' zeroed afterwards, and this method never adds to them.
                strtext = tq1
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = New SolidBrush(Color.Black)
                pt = New Point(550 + (60 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)

                strtext = tq2
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = New SolidBrush(Color.Black)
                pt = New Point(610 + (60 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)
            Else
                strtext = tq
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = New SolidBrush(Color.Black)
                pt = New Point(550 + (100 - sz.Width), Y)
                e.Graphics.DrawString(strtext, f, sb, pt)
            End If

            strtext = Format(totCash, "0." & New String("0", Setting.Deci))
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(705 + (90 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)

            ' Totals are cleared once printed so that a repeated print or preview does not add
            ' onto the previous run.
            totCash = 0
            totCr = 0
            tq = 0
            tq1 = 0
            tq2 = 0

            Y += 19
            pt = New Point(50, Y)
            pt1 = New Point(800, Y)
            e.Graphics.DrawLine(p, pt, pt1)

            Y += 1
            f = New Font("Arial", 7, FontStyle.Regular)
            strtext = "**** End of document ****"
            sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
            sb = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - sz.Width), Y)
            e.Graphics.DrawString(strtext, f, sb, pt)

            ' The print stamp follows PrintReportDateTime: D prints the date, T the date and time,
            ' and N prints nothing. The stamp shares the end-marker line, at the left edge.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strtext = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strtext = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New Drawing.SizeF(e.Graphics.MeasureString(strtext, f))
                sb = New SolidBrush(Color.Black)
                pt = New Point(50, Y)
                e.Graphics.DrawString(strtext, f, sb, pt)
            End If

            totCash = 0
            totCr = 0
            ' Resetting the paging fields lets the same print document run again, for example
            ' after a preview, starting at row 1, page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
