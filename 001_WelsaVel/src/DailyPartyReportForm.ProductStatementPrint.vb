' Draws one printed page of a party product statement each time the print-page event is raised.
' Each call paints a centred company header, a dated title and column headings. It then walks rows
' of repDt from curRow onward, choosing a layout by each row's tp value, until rowPerPage rows are
' counted or the table ends. Paging state lives in the fields curRow, curPage and totalPage: this
' handler advances them between calls and puts them back to 1 after the last page. The amount
' total totCash is summed here, while the quantity totals tq, tq1 and tq2 are only read and then
' cleared.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handler for one page. The page area runs from x=50 to x=800 (750 wide). Text is centred with
    ''' 50 + (750 - width) / 2, for example a 300-wide title lands at x=275 and ends at 575, whose
    ''' midpoint is 425. Right-aligned text uses a column's left edge plus the column width minus
    ''' the measured width.
    ''' </summary>
    Public Sub report_ProductStatementPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Printstring As String = String.Empty
        ' Despite its name, this value is the running vertical position (y) on the page; every
        ' block below adds to it before drawing.
        Dim leftmargin As Double

        Dim font As Font
        Dim ss As SizeF
        Dim brush As SolidBrush
        Dim point As Point

        Dim PrintString1 As String = String.Empty


        ' The page counter appears only for multi-page reports and is right-aligned so that it
        ' ends at x=800, in the top 10 units, above the header block.
        If totalPage > 1 Then
            PrintString1 = "Page : " & curPage & " of " & totalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - ss.Width), 10)
            e.Graphics.DrawString(PrintString1, font, brush, point)
        End If

        ' The header starts at y=30. The company name, two address lines and the phone line then
        ' step down by 40, 20 and 20.
        leftmargin = 30

        font = New Font("Times New Roman", 24, FontStyle.Bold)
        ss = e.Graphics.MeasureString(compname, font)
        brush = New SolidBrush(Color.Blue)
        point = New Point(CInt(50 + (750 - ss.Width) / 2), CInt(leftmargin))
        e.Graphics.DrawString(compname, font, brush, point)

        font = New Font("Arial", 10, FontStyle.Regular)
        leftmargin += 40
        ss = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - ss.Width) / 2), CInt(leftmargin))
        e.Graphics.DrawString(companyadd, font, brush, point)

        leftmargin += 20
        ss = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - ss.Width) / 2), CInt(leftmargin))
        e.Graphics.DrawString(companyAdd1, font, brush, point)

        leftmargin += 20
        ss = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - ss.Width) / 2), CInt(leftmargin))
        e.Graphics.DrawString(compphon, font, brush, point)

        leftmargin += 30
        ' The title shows the report date range in day-month-year form. With a 14pt bold monospace
        ' font, a long title can be wider than 750, and the centring formula then gives an x below
        ' 50.
        PrintString1 = "PARTY PRODUCT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        font = New Font("Courier New", 14, FontStyle.Bold)
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - ss.Width) / 2), CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)

        Dim Pen As Pen = New Pen(Color.Black, 1)
        ' The rule sits 25 below the title. The headings begin 5 below the rule.
        leftmargin += 25

        Dim sPoint As Point = New Point(50, leftmargin)
        Dim ePoint As Point = New Point(800, leftmargin)
        e.Graphics.DrawLine(Pen, sPoint, ePoint)
        leftmargin += 5

        ' Heading x positions (50, 120, 220, 450, 550/610, 660, 705) define the columns. The row
        ' branches below reuse the same numbers, so a column can only be moved by changing both
        ' places.
        font = New Font("Courier New", 12, FontStyle.Bold)

        PrintString1 = "NUMBER"
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(50, CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)


        PrintString1 = "DATE"
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(120, CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)


        PrintString1 = "DESCRIPTION"
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(220, CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)

        ' The fourth column shows batch or packing depending on the txtItem text. The same test at
        ' the row level picks the matching field, so header and rows stay in step.
        If txtItem.Text = "BATCH WISE" Then
            PrintString1 = Setting.BatchHeading & String.Empty
        Else
            PrintString1 = "PACKING"
        End If
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(450, CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)


        ' In multi-unit mode the quantity area splits into two right-aligned 60-wide columns
        ' ending at 610 and 670, in place of one 100-wide QUANTITY column ending at 650 plus a
        ' UNIT column at 660.
        If Setting.MultiUnitBill = "Y" Then

            PrintString1 = Setting.Head2unit
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(550 + (60 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

            PrintString1 = Setting.Head1unit
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(610 + (60 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

        Else

            PrintString1 = "QUANTITY"
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(550 + (100 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

            PrintString1 = "UNIT"
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(660, CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

        End If

        ' Amount is right-aligned in a 90-wide column, so every amount ends at x=795.
        PrintString1 = "AMOUNT"
        ss = e.Graphics.MeasureString(PrintString1, font)
        brush = New SolidBrush(Color.Black)
        point = New Point(CInt(705 + (90 - ss.Width)), CInt(leftmargin))
        e.Graphics.DrawString(PrintString1, font, brush, point)


        leftmargin += 20
        sPoint = New Point(50, leftmargin)
        ePoint = New Point(800, leftmargin)
        e.Graphics.DrawLine(Pen, sPoint, ePoint)
        ' Stepping back 10 after the rule means the first data row, which adds 18, is drawn 8
        ' below the rule.
        leftmargin = leftmargin - 10

        font = New Font("Arial", 12, FontStyle.Bold)

        Dim i As Integer = 0
        ' These shared fonts and brush are made once per page for all row drawing and are disposed
        ' after the loop. The header and footer create their own objects.
        Dim ledgerFont As New Font("Arial", 10, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 9, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' curRow is 1-based, hence the cnt - 1 row index. Each page resumes at the row after the
        ' last one drawn on the previous page.
        For cnt As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(cnt - 1)

            ' Row type ledger is a party heading: serial number, name cut to 30 characters, and
            ' city cut to 20 characters.
            If repDr.Item("tp") = "ledger" Then

                font = ledgerFont
                i = i + 1
                leftmargin = leftmargin + 18
                PrintString1 = repDr.Item("SNO")
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                ' The serial number is right-aligned to end at x=80, so numbers of different
                ' widths line up on their last digit.
                point = New Point(CInt(50 + (30 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

                PrintString1 = Mid(repDr.Item("lname"), 1, 30)
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(100, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

                ' Appending an empty string turns a database null city into empty text before Mid
                ' cuts it.
                PrintString1 = Mid(repDr.Item("city") & "", 1, 20)
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(450, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

            ElseIf repDr.Item("tp") = "main" Then

                font = rowFont
                i = i + 1
                leftmargin = leftmargin + 18
                PrintString1 = Mid(repDr.Item("vcn") & String.Empty, 1, 20)
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(50, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)


                ' The date is printed only when the voucher number is non-empty. Item lines that
                ' carry a blank vcn therefore show just the item details.
                If (repDr.Item("vcn") & String.Empty).ToString.Length > 0 Then
                    PrintString1 = Mid(repDr.Item("date"), 1, 20)
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(120, CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)
                End If

                ' When Itmcode is A, the item code takes the description column at 220 and the
                ' name shifts to 320. Otherwise the name sits at 220.
                If Setting.Itmcode = "A" Then

                    PrintString1 = Mid(repDr.Item("code"), 1, 30)
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(220, CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                    PrintString1 = Mid(repDr.Item("lname"), 1, 30)
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(320, CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                Else
                    PrintString1 = Mid(repDr.Item("lname"), 1, 30)
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(220, CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    PrintString1 = Mid(repDr.Item("batch"), 1, 15)
                Else
                    PrintString1 = Mid(repDr.Item("packing"), 1, 15)
                End If
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(450, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

                If Setting.MultiUnitBill = "Y" Then

                    ' Splits the quantity into whole packs and the remainder. For example, qty 25
                    ' with pack 12 gives Int(25/12)=2 in the first column and 25 - 2*12 = 1 in the
                    ' second.
                    PrintString1 = Int((Val(repDr.Item("qty")) / repDr.Item("pack")))
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                    PrintString1 = (Val(repDr.Item("qty")) - (Int((Val(repDr.Item("qty")) / repDr.Item("pack"))) * repDr.Item("pack")))
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(610 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                Else

                    PrintString1 = repDr.Item("qty")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (100 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                    PrintString1 = Mid(repDr.Item("unit"), 1, 30)
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(660, CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                End If

                ' The amount format has Setting.Deci zeros after the point. For example, Deci 2
                ' gives "0.00", so 1234.5 prints as 1234.50.
                PrintString1 = Format(Val(repDr.Item("total")), "0." & New String("0", CInt(Setting.Deci)))
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(CInt(705 + (90 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)
                ' Only main rows add to totCash. The total, billline and billtotal rows print
                ' values already in the table and are not summed again.
                totCash += repDr.Item("total")

            ElseIf repDr.Item("tp") = "total" Then
                font = rowFont
                i = i + 1
                leftmargin = leftmargin + 19
                sPoint = New Point(450, CInt(leftmargin))
                ePoint = New Point(800, CInt(leftmargin))
                e.Graphics.DrawLine(Pen, sPoint, ePoint)
                leftmargin = leftmargin + 1

                PrintString1 = "Party Total"
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(450, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

                If Setting.MultiUnitBill = "Y" Then

                    ' Subtotal rows carry their split quantities ready-made in qty1 and qty2,
                    ' unlike main rows, which derive them from qty and pack.
                    PrintString1 = repDr.Item("qty1")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                    PrintString1 = repDr.Item("qty2")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(610 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                Else

                    PrintString1 = repDr.Item("qty")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (100 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                End If

                PrintString1 = Format(Val(repDr.Item("total")), "0." & New String("0", CInt(Setting.Deci)))
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(CInt(705 + (90 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)


            ElseIf repDr.Item("tp") = "billline" Then
                font = rowFont
                i = i + 1
                leftmargin = leftmargin + 19
                sPoint = New Point(450, CInt(leftmargin))
                ePoint = New Point(800, CInt(leftmargin))
                e.Graphics.DrawLine(Pen, sPoint, ePoint)


            ElseIf repDr.Item("tp") = "billtotal" Then
                font = rowFont
                i = i + 1
                leftmargin = leftmargin + 19


                PrintString1 = "Item Totals of Bill"
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(450, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)


                If Setting.MultiUnitBill = "Y" Then

                    PrintString1 = repDr.Item("qty1")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                    PrintString1 = repDr.Item("qty2")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(610 + (60 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                Else

                    PrintString1 = repDr.Item("qty")
                    ss = e.Graphics.MeasureString(PrintString1, font)
                    brush = rowBrush
                    point = New Point(CInt(550 + (100 - ss.Width)), CInt(leftmargin))
                    e.Graphics.DrawString(PrintString1, font, brush, point)

                End If

                PrintString1 = Format(Val(repDr.Item("total")), "0." & New String("0", CInt(Setting.Deci)))
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = rowBrush
                point = New Point(CInt(705 + (90 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)


            End If

            ' i counts every row of a recognised tp, whatever its height. For example, with curRow
            ' 1 and rowPerPage 40 (all rows recognised), rows 1 to 40 print and curRow becomes 41.
            ' Rows with any other tp are skipped without counting.
            If i >= rowPerPage Then
                curRow = cnt + 1
                Exit For
            End If

        Next
        ledgerFont.Dispose()
        rowFont.Dispose()
        rowBrush.Dispose()

        ' A closing rule is drawn 25 below the last row on every page, whether or not more pages
        ' follow.
        leftmargin = leftmargin + 25
        sPoint = New Point(50, CInt(leftmargin))
        ePoint = New Point(800, CInt(leftmargin))
        e.Graphics.DrawLine(Pen, sPoint, ePoint)

        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' rows remain in repDt.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            leftmargin = leftmargin + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            ' The continuation note names the page number after curPage has been advanced, so page
            ' 1 of 3 says Continue on Page 2.
            PrintString1 = "Continue on Page " & curPage

            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(50 + (750 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)
        Else
            ' On the last page the grand totals row is drawn: tq, or tq1 and tq2 in multi-unit
            ' mode, beside the amount totCash summed from main rows.
            leftmargin = leftmargin + 10
            font = New Font("Arial", 10, FontStyle.Bold)

            PrintString1 = "Totals : "
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(400, CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

            If Setting.MultiUnitBill = "Y" Then

                PrintString1 = tq1
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = New SolidBrush(Color.Black)
                point = New Point(CInt(550 + (60 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

                PrintString1 = tq2
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = New SolidBrush(Color.Black)
                point = New Point(CInt(610 + (60 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

            Else
                PrintString1 = tq
                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = New SolidBrush(Color.Black)
                point = New Point(CInt(550 + (100 - ss.Width)), CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)
            End If

            PrintString1 = Format(totCash, "0." & New String("0", CInt(Setting.Deci)))
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(705 + (90 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)
            ' Totals are cleared right after printing, so a later print run does not carry over
            ' this run's sums.
            totCash = 0
            totCr = 0
            tq = 0
            tq1 = 0
            tq2 = 0
            leftmargin = leftmargin + 19
            sPoint = New Point(50, CInt(leftmargin))
            ePoint = New Point(800, CInt(leftmargin))
            e.Graphics.DrawLine(Pen, sPoint, ePoint)
            leftmargin = leftmargin + 1

            ' The end marker is right-aligned at x=800 on the same line as the optional print
            ' stamp, which starts at x=50.
            font = New Font("Arial", 7, FontStyle.Regular)
            PrintString1 = "**** End of document ****"
            ss = e.Graphics.MeasureString(PrintString1, font)
            brush = New SolidBrush(Color.Black)
            point = New Point(CInt(50 + (750 - ss.Width)), CInt(leftmargin))
            e.Graphics.DrawString(PrintString1, font, brush, point)

            ' PrintReportDateTime N suppresses the stamp, D prints today's date, and T prints date
            ' and time to the second.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    PrintString1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    PrintString1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                ss = e.Graphics.MeasureString(PrintString1, font)
                brush = New SolidBrush(Color.Black)
                point = New Point(50, CInt(leftmargin))
                e.Graphics.DrawString(PrintString1, font, brush, point)

            End If

            ' Resetting curRow and curPage to 1 lets the same handler start a fresh statement on
            ' the next print. HasMorePages False ends the print job.
            totCash = 0
            totCr = 0
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If

    End Sub

End Class
