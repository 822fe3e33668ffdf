' Draws one page of a party-wise product summary report each time the print system raises the
' PrintPage event, reading rows from the form's report table repDt. Progress between pages lives
' in form-level state: curRow holds the next 1-based table row, curPage and TotalPage drive the
' page counter and decide whether another page is requested, and totCash adds up item amounts
' until the final page prints the grand total. Each page repeats the company header, the title
' with its date range and the column headings, then prints rows tagged ledger, main or total until
' rowPerPage of them are drawn. Column layout follows settings such as MultiUnitBill, Itmcode and
' Deci, and whether txtItem reads BATCH WISE. The last page resets the counters so the next print
' run starts again at row 1, page 1.
Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PrintPage handler: one call draws one page. The printable band runs from x=50 to x=800, so
    ''' 750 is the width that centring and right alignment measure against.
    ''' </summary>
    Public Sub report_ProductSummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim str As String = String.Empty, str1 As String = String.Empty, str2 As String = String.Empty, yPos As Double = 0.0
        Dim pen As Pen, brush As SolidBrush, pt As Point, pt1 As Point, fontf As Font, textDimension As SizeF
        Dim collAmt As Double = 0.0, CollAmtor As Double = 0.0

        str = String.Empty
        ' The page counter is shown only on multi-page reports. It is right-aligned so its text
        ' ends at x=800.
        If TotalPage > 1 Then
            str = "Page : " & curPage & " of " & TotalPage
            fontf = New Font("Courier New", 10, FontStyle.Regular)
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - textDimension.Width), 10)
            e.Graphics.DrawString(str, fontf, brush, pt)
        End If

        yPos = 30
        fontf = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        textDimension = e.Graphics.MeasureString(compname, fontf)
        brush = New SolidBrush(Color.Blue)
        ' Centres the text in the 750-wide band. For example, a measured width of 300 gives x = 50
        ' + 450/2 = 275.
        pt = New Point(50 + (750 - textDimension.Width) / 2, yPos)
        e.Graphics.DrawString(compname, fontf, brush, pt)

        fontf = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        yPos = yPos + 40
        textDimension = e.Graphics.MeasureString(companyadd, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - textDimension.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, fontf, brush, pt)

        yPos = yPos + 20
        textDimension = e.Graphics.MeasureString(companyAdd1, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - textDimension.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, fontf, brush, pt)

        yPos = yPos + 20
        textDimension = e.Graphics.MeasureString(compphon, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - textDimension.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, fontf, brush, pt)
        yPos = yPos + 30

        ' The title shows the report date range as day-month-year, for example 05-01-2024.
        str = "PARTY PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fontf = New Font("Courier New", 14, FontStyle.Bold)
        textDimension = e.Graphics.MeasureString(str, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - textDimension.Width) / 2, yPos)
        e.Graphics.DrawString(str, fontf, brush, pt)

        pen = New Pen(Color.Black, 1)
        yPos = yPos + 25
        pt = New Point(50, yPos)
        pt1 = New Point(800, yPos)
        e.Graphics.DrawLine(pen, pt, pt1)

        yPos = yPos + 5
        fontf = New Font("Courier New", 12, FontStyle.Bold)
        str = "S.NO."
        textDimension = e.Graphics.MeasureString(str, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50, yPos)
        e.Graphics.DrawString(str, fontf, brush, pt)

        str = "DESCRIPTION"
        textDimension = e.Graphics.MeasureString(str, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(120, yPos)
        e.Graphics.DrawString(str, fontf, brush, pt)

        ' In batch-wise mode the third column shows batch numbers under the configured heading;
        ' otherwise it shows packing. The same test picks the field for each item row below, so
        ' heading and data stay matched.
        If txtItem.Text = "BATCH WISE" Then
            str = Setting.BatchHeading & String.Empty
        Else
            str = "PACKING"
        End If

        textDimension = e.Graphics.MeasureString(str, fontf)
        brush = New SolidBrush(Color.Black)
        pt = New Point(450, yPos)
        e.Graphics.DrawString(str, fontf, brush, pt)

        ' Multi-unit mode splits quantity into two right-aligned columns, one ending at x=610 and
        ' one at x=670. Single-unit mode prints one quantity ending at x=650 plus a unit column.
        If Setting.MultiUnitBill = "Y" Then
            str = Setting.Head2unit
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(550 + (60 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)

            str = Setting.Head1unit
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(610 + (60 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)
        Else
            str = "QUANTITY"
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(550 + (100 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)

            str = "UNIT"
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(660, yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)
        End If

        str = "AMOUNT"
        textDimension = e.Graphics.MeasureString(str, fontf)
        brush = New SolidBrush(Color.Black)
        ' The amount column is right-aligned to end at x=795 (705 + 90). Every amount on the page
        ' uses the same rule, so the decimals line up.
        pt = New Point(705 + (90 - textDimension.Width), yPos)
        e.Graphics.DrawString(str, fontf, brush, pt)

        yPos = yPos + 20
        pt = New Point(50, yPos)
        pt1 = New Point(800, yPos)
        e.Graphics.DrawLine(pen, pt, pt1)

        ' Steps back up 10 because each row adds 18 before it is drawn. The first row therefore
        ' lands 8 units below the heading rule.
        yPos = yPos - 10

        Dim fontI As Font = New Font("Arial", 12, FontStyle.Bold)

        Dim i As Integer = 0


        ' curRow is 1-based, hence Rows(inc - 1). The loop resumes where the previous page stopped
        ' and may run to the end of the table.
        For inc As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(inc - 1)

            ' The tp column picks the row layout: ledger is a party heading, main is an item line,
            ' total is a party subtotal. Rows with any other tag draw nothing and do not count
            ' toward the page limit.
            If repDr("tp") = "ledger" Then
                fontf = New Font("Arial", 10, FontStyle.Bold)
                i = i + 1
                yPos = yPos + 18

                ' The party name is cut to 30 characters and the city to 20, so they do not run
                ' into the next column.
                str = Mid(repDr("lname"), 1, 30)
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(50, yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)

                ' Appending an empty string lets a missing city print as blank text.
                str = Mid(repDr("city") & "", 1, 20)
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(450, yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)

            ElseIf repDr("tp") = "main" Then
                fontf = New Font("Arial", 9, FontStyle.Regular)
                i = i + 1
                yPos = yPos + 18

                str = Mid(repDr("sno"), 1, 20)
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(50 + (50 - textDimension.Width), yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)

                ' When Itmcode is "A", the item code takes x=120 and the name moves to x=220.
                ' Otherwise the name starts at x=120.
                If Setting.Itmcode = "A" Then
                    str = Mid(repDr("code"), 1, 30)
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(120, yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)

                    str = Mid(repDr("lname"), 1, 30)
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(220, yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)
                Else
                    str = Mid(repDr("lname"), 1, 30)
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(120, yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    str = Mid(repDr("batch"), 1, 15)
                Else
                    str = Mid(repDr("packing"), 1, 15)
                End If

                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(450, yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)

                If Setting.MultiUnitBill = "Y" Then
                    ' Whole packs: qty divided by the pack size, rounded down. For example, qty 25
                    ' with pack 12 gives 2.
                    str = Int(Val(repDr("qty")) / repDr("pack"))
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(550 + (60 - textDimension.Width), yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)

                    ' Loose units left after whole packs: 25 - 2*12 = 1. Together with the column
                    ' above, the line reads 2 and 1.
                    str = Val(repDr("qty")) - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(610 + (60 - textDimension.Width), yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)
                Else
                    ' Builds a format pattern with Deci decimal places. With Deci = 2 the pattern
                    ' is "0.00", so 25.5 prints as 25.50.
                    str = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(550 + (100 - textDimension.Width), yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)

                    str = Mid(repDr("unit"), 1, 30)
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(660, yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)
                End If

                str = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(705 + (90 - textDimension.Width), yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)
                ' Only item lines add to the running grand total. The total is kept in form state,
                ' so it carries across pages until the last page prints and clears it.
                totCash = totCash + repDr("total")

            ElseIf repDr("tp") = "total" Then
                fontf = New Font("Arial", 9, FontStyle.Regular)
                i = i + 1
                yPos = yPos + 19
                pt = New Point(450, yPos)
                pt1 = New Point(800, yPos)
                e.Graphics.DrawLine(pen, pt, pt1)
                yPos = yPos + 1

                str = "Party Total"
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(450, yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)

                ' Quantity subtotals print only in single-unit mode; a split pack/loose subtotal
                ' is not shown.
                If Setting.MultiUnitBill = "N" Then
                    str = repDr("qty")
                    textDimension = e.Graphics.MeasureString(str, fontf)
                    brush = New SolidBrush(Color.Black)
                    pt = New Point(550 + (100 - textDimension.Width), yPos)
                    e.Graphics.DrawString(str, fontf, brush, pt)
                End If

                str = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(705 + (90 - textDimension.Width), yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)
            End If

            ' The limit counts drawn rows of all three types. inc is the row just printed, so the
            ' next page resumes at inc + 1.
            If i >= rowPerPage Then
                curRow = inc + 1
                Exit For
            End If
        Next
        ' Closing rule under the rows, placed 25 below the last row.
        yPos = yPos + 25

        pt = New Point(50, yPos)
        pt1 = New Point(800, yPos)
        e.Graphics.DrawLine(pen, pt, pt1)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows left
        ' in repDt. TotalPage must therefore match the row count and rowPerPage.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            yPos = yPos + 10
            fontf = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been advanced, so this names the page about to print.
            str = "Continue on Page " & curPage
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)
        Else

            ' Final page: prints the grand totals under the last rule, in bold.
            yPos = yPos + 10
            fontf = New Font("Arial", 10, FontStyle.Bold)
            str = "Totals : "
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(400, yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)

            If Setting.MultiUnitBill = "N" Then
                str = tq
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(550 + (100 - textDimension.Width), yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)
            End If

            ' Grand amount from totCash, formatted with the same Deci pattern as the item amounts.
            str = Format(totCash, "0." & New String("0", Setting.Deci))
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(705 + (90 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)

            ' Clears the accumulators before the next run; otherwise a second print or preview
            ' would start from the old totals.
            totCash = 0
            totCr = 0
            tq = 0

            yPos = yPos + 19
            pt = New Point(50, yPos)
            pt1 = New Point(800, yPos)
            e.Graphics.DrawLine(pen, pt, pt1)
            yPos = yPos + 1

            fontf = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            textDimension = e.Graphics.MeasureString(str, fontf)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - textDimension.Width), yPos)
            e.Graphics.DrawString(str, fontf, brush, pt)

            ' The print stamp shares the end-of-document line: it is left-aligned at x=50 while
            ' the end marker is right-aligned. "D" prints the date only; "T" adds the time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textDimension = e.Graphics.MeasureString(str, fontf)
                brush = New SolidBrush(Color.Black)
                pt = New Point(50, yPos)
                e.Graphics.DrawString(str, fontf, brush, pt)
            End If
            totCash = 0
            totCr = 0

            ' Rewinds the paging state so the same handler can be reused for a fresh preview or
            ' print.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub


End Class
