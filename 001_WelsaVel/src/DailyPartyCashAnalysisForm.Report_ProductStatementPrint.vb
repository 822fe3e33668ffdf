' Draws one page of the party product statement for a PrintDocument's PrintPage event, reading
' rows from the form-level table repDt plus the company fields and Setting values. Each call
' prints the company header and column titles, then rows from curRow onward until rowPerPage rows
' are counted, and saves the next start row back in curRow. Page numbering lives in curPage and
' totalPage, and the running amount lives in totCash, so these fields carry state from one page
' call to the next. On the last page it prints the grand totals and resets the counters, so a
' later print starts again at row 1 of page 1.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.ComponentModel
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    Sub report_ProductStatementPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer
        Dim psql As String = String.Empty
        Dim height As Double
        Dim pn As Pen
        Dim brush As SolidBrush
        Dim Point As Point, sPoint As Point
        Dim ft As Font
        Dim size As SizeF
        Dim pStr As String = String.Empty
        ' The page number is printed only for multi-page reports. 50 + (750 - width) right-aligns
        ' the text so it ends at x = 800, the right edge of the 50 to 800 band that all the rules
        ' span.
        If totalPage > 1 Then
            pStr = "Page : " & curPage & " of " & totalPage
            ft = New Font("Courier New", 10, FontStyle.Regular)
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(pStr, ft, brush, Point)
        End If

        height = 30
        ft = New Font("Times New Roman", 24, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(compname, ft))
        brush = New SolidBrush(Color.Blue)
        ' Centres text in that same band: a title 300 wide starts at 50 + (750 - 300) / 2 = 275.
        Point = New Point(50 + ((750 - size.Width) / 2), height)
        e.Graphics.DrawString(compname, ft, brush, Point)

        ft = New Font("Arial", 10, FontStyle.Regular)
        height += 40
        size = New SizeF(e.Graphics.MeasureString(companyadd, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + ((750 - size.Width) / 2), height)
        e.Graphics.DrawString(companyadd, ft, brush, Point)

        height += 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + ((750 - size.Width) / 2), height)
        e.Graphics.DrawString(companyAdd1, ft, brush, Point)

        height += 20
        size = New SizeF(e.Graphics.MeasureString(compphon, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + ((750 - size.Width) / 2), height)
        e.Graphics.DrawString(compphon, ft, brush, Point)

        height += 30
        ' The period shown comes from repDateFrom and repDateTo, formatted as day-month-year.
        pStr = "PARTY PRODUCT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ft = New Font("Courier New", 14, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50 + ((750 - size.Width) / 2), height)
        e.Graphics.DrawString(pStr, ft, brush, Point)

        pn = New Pen(Color.Black, 1)
        height += 25
        Point = New Point(50, height)
        sPoint = New Point(800, height)
        e.Graphics.DrawLine(pn, Point, sPoint)

        height += 5
        ft = New Font("Courier New", 12, FontStyle.Bold)
        pStr = "NUMBER"
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(50, height)
        e.Graphics.DrawString(pStr, ft, brush, Point)
        pStr = "DATE"
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(120, height)
        e.Graphics.DrawString(pStr, ft, brush, Point)

        pStr = "DESCRIPTION"
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(220, height)
        e.Graphics.DrawString(pStr, ft, brush, Point)

        ' The fourth column heading follows the item mode chosen in txtItem. The same test later
        ' picks the batch or packing field for each detail row, so the two must stay in step.
        If txtItem.Text = "BATCH WISE" Then
            pStr = Setting.BatchHeading & ""
        Else
            pStr = "PACKING"
        End If
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        Point = New Point(450, height)
        e.Graphics.DrawString(pStr, ft, brush, Point)

        ' With multi-unit billing the quantity area is split into two 60-wide right-aligned
        ' columns ending at x = 610 and 670, headed by the two configured unit names. Otherwise
        ' one quantity column ends at x = 650, followed by a left-aligned unit column at 660.
        If Setting.MultiUnitBill = "Y" Then
            pStr = Setting.Head2unit
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(550 + (60 - size.Width), height)
            e.Graphics.DrawString(pStr, ft, brush, Point)

            pStr = Setting.Head1unit
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(610 + (60 - size.Width), height)
            e.Graphics.DrawString(pStr, ft, brush, Point)


        Else
            pStr = "QUANTITY"
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(550 + (100 - size.Width), height)
            e.Graphics.DrawString(pStr, ft, brush, Point)

            pStr = "UNIT"
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(660, height)
            e.Graphics.DrawString(pStr, ft, brush, Point)

        End If

        pStr = "AMOUNT"
        size = New SizeF(e.Graphics.MeasureString(pStr, ft))
        brush = New SolidBrush(Color.Black)
        ' Amounts are right-aligned in a 90-wide slot, so every figure ends at x = 795.
        Point = New Point(705 + (90 - size.Width), height)
        e.Graphics.DrawString(pStr, ft, brush, Point)


        height += 20
        Point = New Point(50, height)
        sPoint = New Point(800, height)
        e.Graphics.DrawLine(pn, Point, sPoint)

        ' Each row branch adds 18 or 19 before drawing, so stepping back 10 puts the first row 8
        ' units below the heading rule.
        height -= 10
        Dim pft As New Font("Arial", 12, FontStyle.Bold)
        Dim line As Integer = 0
        ' Rows are counted from 1 here, hence the i - 1 index. curRow is where the previous page
        ' stopped, or 1 on the first page.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The tp column selects the row layout: ledger for a party heading, main for an item
            ' line, total for a party subtotal and billtotal for a bill subtotal. A row with any
            ' other tp draws nothing and does not count toward the page's line limit.
            If repDr("tp") = "ledger" Then
                ft = New Font("Arial", 10, FontStyle.Bold)
                line += 1
                height += 18

                pStr = repDr("SNO")
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned in a 30-wide slot, so it ends at x = 80.
                Point = New Point(50 + (30 - size.Width), height)
                e.Graphics.DrawString(pStr, ft, brush, Point)


                pStr = Mid(repDr("lname"), 1, 30)
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(100, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)


                ' Appending an empty string turns a null city into an empty string before Mid cuts
                ' it to 20 characters.
                pStr = Mid(repDr("city") & "", 1, 20)
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(450, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)


            ElseIf repDr("tp") = "main" Then
                ft = New Font("Arial", 9, FontStyle.Regular)
                line += 1
                height += 18
                pStr = Mid(repDr("vcn") & String.Empty, 1, 20)
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(50, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)

                ' The date is printed only when the row has a voucher number, so a line with an
                ' empty vcn shows neither.
                If (repDr("vcn") & String.Empty).ToString.Length > 0 Then
                    pStr = Mid(repDr("date"), 1, 20)
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(120, height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                End If


                ' When Setting.Itmcode is "A", the item code takes the description slot at 220 and
                ' the name moves to 320; otherwise the name starts at 220.
                If Setting.Itmcode = "A" Then

                    pStr = Mid(repDr("code"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(220, height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)

                    pStr = Mid(repDr("lname"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(320, height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                Else
                    pStr = Mid(repDr("lname"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(220, height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                End If



                ' Batch and packing values are cut to 15 characters so they fit before the
                ' quantity columns that start at 550.
                If txtItem.Text = "BATCH WISE" Then
                    pStr = Mid(repDr("batch"), 1, 15)
                Else
                    pStr = Mid(repDr("packing"), 1, 15)
                End If

                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(450, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)

                If Setting.MultiUnitBill = "Y" Then
                    ' Splits the quantity into whole packs and a remainder. For example, qty 25
                    ' with pack 12 gives Int(25 / 12) = 2 in the first column and 25 - 2 * 12 = 1
                    ' in the second.
                    pStr = Int(Val(repDr("qty")) / (repDr("pack")))
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(550 + (60 - size.Width), height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)

                    pStr = Val(repDr("qty")) - (Int(Val(repDr("qty")) / (repDr("pack"))) * (repDr("pack")))
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(610 + (60 - size.Width), height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                Else
                    pStr = repDr("qty")
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(550 + (100 - size.Width), height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)

                    pStr = Mid(repDr("unit"), 1, 30)
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(660, height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                End If
                ' The amount format has Setting.Deci zeros after the point, so with Deci = 2 a
                ' total of 12.5 prints as 12.50.
                pStr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(705 + (90 - size.Width), height)
                e.Graphics.DrawString(pStr, ft, brush, Point)


                ' Only main rows add to totCash. The sum carries across pages until the grand
                ' total is printed on the last page.
                totCash = totCash + repDr("total")
            ElseIf repDr("tp") = "total" Then
                ' A party subtotal gets a short rule from 450 to 800; height then moves down 1 so
                ' the text sits just under the rule.
                ft = New Font("Arial", 9, FontStyle.Regular)
                line += 1
                height += 19

                Point = New Point(450, height)
                sPoint = New Point(800, height)
                e.Graphics.DrawLine(pn, Point, sPoint)
                height += 1
                pStr = "Party Total"
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(450, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)
                ' The party quantity total is printed only in single-unit mode, where a single
                ' quantity column exists.
                If Setting.MultiUnitBill = "N" Then
                    pStr = repDr("qty")
                    size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                    brush = New SolidBrush(Color.Black)
                    Point = New Point(550 + (100 - size.Width), height)
                    e.Graphics.DrawString(pStr, ft, brush, Point)
                End If
                pStr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(705 + (90 - size.Width), height)
                e.Graphics.DrawString(pStr, ft, brush, Point)


            ElseIf repDr("tp") = "billtotal" Then
                ' A bill subtotal shows only an amount, under the same kind of short rule as the
                ' party total.
                ft = New Font("Arial", 9, FontStyle.Regular)
                line += 1
                height += 19

                Point = New Point(450, height)
                sPoint = New Point(800, height)
                e.Graphics.DrawLine(pn, Point, sPoint)
                height += 1
                pStr = "Item Totals of Bill"
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(450, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)

                pStr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(705 + (90 - size.Width), height)
                e.Graphics.DrawString(pStr, ft, brush, Point)
            End If

            ' Once rowPerPage counted rows are drawn, the next page resumes at the following row.
            ' If the table runs out first, curRow keeps its old value.
            If line >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next i
        height += 25
        Point = New Point(50, height)
        sPoint = New Point(800, height)
        e.Graphics.DrawLine(pn, Point, sPoint)

        ' Whether another page follows depends only on curPage against totalPage, not on how many
        ' rows are left in repDt. The totalPage value set before printing therefore fixes the page
        ' count.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            height += 10
            ft = New Font("Arial", 10, FontStyle.Regular)
            pStr = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(50 + (750 - size.Width), height)

            e.Graphics.DrawString(pStr, ft, brush, Point)
        Else

            height += 10
            ft = New Font("Arial", 10, FontStyle.Bold)
            pStr = "Totals : "
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(400, height)
            e.Graphics.DrawString(pStr, ft, brush, Point)

            ' tq is only read and cleared here. The grand quantity appears only in single-unit
            ' mode.
            If Setting.MultiUnitBill = "N" Then
                pStr = tq
                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(550 + (100 - size.Width), height)
                e.Graphics.DrawString(pStr, ft, brush, Point)
            End If

            ' The grand amount is the totCash sum of main rows over all pages, formatted with
            ' Setting.Deci decimals and right-aligned to end at x = 800.
            pStr = Format(totCash, "0." & New String("0", Setting.Deci))
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(700 + (100 - size.Width), height)
            e.Graphics.DrawString(pStr, ft, brush, Point)

            ' Clearing the totals here, and resetting curRow and curPage to 1 below, lets a later
            ' print of the same document start from the first row without carrying over sums.
            totCash = 0
            totCr = 0
            tq = 0
            height += 19
            Point = New Point(50, height)
            sPoint = New Point(800, height)
            e.Graphics.DrawLine(pn, Point, sPoint)

            height += 1

            ft = New Font("Arial", 7, FontStyle.Regular)
            pStr = "**** End of document ****"
            size = New SizeF(e.Graphics.MeasureString(pStr, ft))
            brush = New SolidBrush(Color.Black)
            Point = New Point(50 + (750 - size.Width), height)
            e.Graphics.DrawString(pStr, ft, brush, Point)
            ' A PrintReportDateTime of "D" adds the print date, "T" adds the date and time, and
            ' "N" leaves the stamp out. The stamp goes on the left of the same line as the end
            ' marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                size = New SizeF(e.Graphics.MeasureString(pStr, ft))
                brush = New SolidBrush(Color.Black)
                Point = New Point(50, height)
                e.Graphics.DrawString(pStr, ft, brush, Point)
            End If

            totCash = 0
            totCr = 0
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub


End Class
