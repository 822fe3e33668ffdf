' Prints one page of a party statement each time the PrintDocument raises PrintPage: the centred
' company heading and date range, column headings, then rows of repDt from curRow onward, and
' finally either a page-total footer or the net-total footer. Each row is handled according to its
' "tp" column ("ledger", "main", "item" or "total"), and item rows appear only when txtItem.Text
' is "YES". The form-level fields curRow, curPage, totalPage, totCr and subCr carry state from one
' call to the next, so each call resumes where the previous page stopped. On the last page the
' method resets these fields, so that a later print starts again from row 1, page 1, with zero
' totals.
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects curRow (a 1-based row number), curPage, totalPage and rowPerPage to be set before
    ''' the first page. Whether more pages follow depends only on curPage compared with totalPage,
    ''' not on whether rows remain.
    ''' </summary>
    Public Sub report_StatementPrint2(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        ' rsc is the 1-based row number used by the loop. rowCount counts only the rows actually
        ' drawn on this page.
        Dim rsc As Integer
        Dim rowCount As Integer
        Dim str As String = String.Empty
        Dim ypos As Double
        ' ypos is the running vertical cursor in page units. Each drawn block advances it, and
        ' every position below is measured from it.
        ypos = 30
        Dim hpen As Pen
        Dim fntSize As SolidBrush
        Dim startPoint As Point
        Dim endPoint As Point
        Dim hfont As Font
        Dim hfont1 As Font
        Dim hfont6 As Font
        Dim hFnt8 As Font
        Dim size As SizeF
        Dim pageStr As String = String.Empty

        ' The page indicator is drawn only for multi-page output. It is right-aligned so that its
        ' right edge falls at x = 800. For example, a 150-wide string starts at 50 + (750 - 150) =
        ' 650.
        If totalPage > 1 Then
            pageStr = "Page : " & curPage & " of " & totalPage
            hFnt8 = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(pageStr, hFnt8)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(pageStr, hFnt8, fntSize, startPoint)
        End If


        hfont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, hfont)
        fntSize = New SolidBrush(Color.Blue)
        ' Centres the text in the 50–800 band. For example, a 350-wide name starts at 50 + (750 -
        ' 350) / 2 = 250. The Double result is rounded to a whole number when it is converted for
        ' Point.
        startPoint = New Point(50 + ((750 - size.Width) / 2), ypos)
        e.Graphics.DrawString(compname, hfont, fntSize, startPoint)

        hfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        ypos += 40
        size = e.Graphics.MeasureString(companyadd, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - size.Width) / 2), ypos)
        e.Graphics.DrawString(companyadd, hfont, fntSize, startPoint)
        ypos += 20

        size = e.Graphics.MeasureString(companyAdd1, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - size.Width) / 2), ypos)
        e.Graphics.DrawString(companyAdd1, hfont, fntSize, startPoint)
        ypos += 20

        size = e.Graphics.MeasureString(compphon, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - size.Width) / 2), ypos)
        e.Graphics.DrawString(compphon, hfont, fntSize, startPoint)


        ypos += 30
        ' The report period comes from repDateFrom and repDateTo, shown as day-month-year.
        str = "PARTY STATEMENT" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        hfont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - size.Width) / 2), ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)


        ' One 1-unit black pen is reused for every horizontal rule on the page.
        hpen = New Pen(Color.Black, 1)

        ypos += 25
        startPoint = New Point(50, ypos)
        endPoint = New Point(800, ypos)
        e.Graphics.DrawLine(hpen, startPoint, endPoint)
        ypos += 10

        ' The x positions of these headings (50, 120, a date column centred in 200–300, 300, 400,
        ' an amount right-aligned to 595, and 620) match the positions used for the "main" rows
        ' below. Moving one without the other misaligns the columns.
        hfont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        str = "S.NO."
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(50, ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)


        str = "NUMBER"
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(120, ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)


        str = "DATE"
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        ' Centres DATE in the 100-wide column that starts at 200, the same way the row dates are
        ' centred.
        startPoint = New Point(200 + ((100 - size.Width) / 2), ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)


        str = "VEHICLE"
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(300, ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)

        str = "SLIP NO."
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(400, ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)

        str = "AMOUNT"
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        ' Right-aligns AMOUNT so that its right edge is at 505 + 90 = 595, where the row amounts
        ' and totals also end.
        startPoint = New Point(505 + (90 - size.Width), ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)

        str = "DRIVER"
        size = e.Graphics.MeasureString(str, hfont)
        fntSize = New SolidBrush(Color.Black)
        startPoint = New Point(620, ypos)
        e.Graphics.DrawString(str, hfont, fntSize, startPoint)


        ' The second heading line for item details is drawn only when txtItem.Text is "YES".
        ' Otherwise ypos still moves by the same 20, so the rule below lands at the same height in
        ' both cases.
        If txtItem.Text = "YES" Then
            ypos += 20
            hfont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
            ' Str and str are the same local variable, because Visual Basic names are not
            ' case-sensitive.
            Str = "Product Description"
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(130, ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            ' InStr returns a position greater than 0 when "OPTICAL" appears anywhere in comptype.
            ' In that case the batch column is headed with lens fields instead of
            ' Setting.BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                Str = "Eye/Sph/Cyl/Axis/Add"
            Else
                Str = Setting.BatchHeading
            End If
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(380, ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)


            Str = "Qty"
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            ' The Qty, Rate and Amount headings are right-aligned to 600, 695 and 795, the same
            ' edges used by the item rows.
            startPoint = New Point(540 + (60 - size.Width), ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            Str = "Rate"
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(595 + (100 - size.Width), ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            Str = "Amount"
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(695 + (100 - size.Width), ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)


        Else

            ypos += 20

        End If

        ypos += 15
        startPoint = New Point(50, ypos)
        endPoint = New Point(800, ypos)
        e.Graphics.DrawLine(hpen, startPoint, endPoint)
        ' Moving back 10 after the rule means the first row, which adds 18 before drawing, sits 8
        ' below the rule.
        ypos -= 10

        hfont1 = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
        rowCount = 0
        ' The loop runs from curRow up to Rows.Count inclusive, and rsc - 1 converts to the
        ' 0-based index. When curRow is 1, the first page starts at row index 0.
        For rsc = curRow To repDt.Rows.Count

            repDr = repDt.Rows(rsc - 1)
            ' Ledger, main and total rows each add one to rowCount. Item rows add one only when
            ' they are printed.
            If repDr("tp") = "ledger" Then
                hfont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                rowCount = rowCount + 1
                ypos += 18
                ' Party names are cut to 30 characters and cities to 20. Appending "" lets a null
                ' city print as an empty string.
                Str = Mid(repDr("lname"), 1, 30)
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(50, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)


                Str = Mid(repDr("city") & "", 1, 20)
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(450, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            ElseIf repDr("tp") = "main" Then
                hfont = New System.Drawing.Font("Arial", 9, FontStyle.Bold)

                rowCount = rowCount + 1
                ypos += 18
                Str = repDr("sno")
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                ' Right-aligns the serial number so that its right edge is at x = 100.
                startPoint = New Point(50 + (50 - size.Width), ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

                Str = Mid(repDr("challan"), 1, 20)
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(120, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

                ' Convert.ToDateTime needs the "date" column to hold a value that can be read as a
                ' date.
                Str = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(200 + ((100 - size.Width) / 2), ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)


                Str = Mid(repDr("vehi") & "", 1, 12)
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(300, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

                Str = repDr("slipno") & ""
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(400, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

                ' A main row whose "total" column holds the cancel marker prints that marker and
                ' adds nothing to the totals. Val returns 0 for text that is not numeric, so such
                ' values, like a true zero, print as "-" and are not added.
                If repDr("total") = "** CANCEL **" Then
                    Str = "** CANCEL **"
                ElseIf Val(repDr("final")) <> 0 Then
                    ' The format is "0." followed by Setting.Deci zeros. With Deci = 2 the format
                    ' is "0.00", so 1234.5 prints as "1234.50".
                    Str = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                    ' totCr feeds the net total. subCr feeds the page total and is cleared after
                    ' each page total is printed, so each "Page Total" covers only that page.
                    totCr = totCr + Val(repDr("final"))
                    subCr = subCr + Val(repDr("final"))
                Else
                    Str = "-"
                End If

                ' The row amount is right-aligned to x = 595, under the AMOUNT heading.
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(505 + (90 - size.Width), ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

                Str = Mid(repDr("rem2") & "", 1, 20)
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(620, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)


            ElseIf repDr("tp") = "item" Then
                ' Item rows are skipped entirely when txtItem.Text is not "YES". They then use no
                ' space and do not count toward rowPerPage, so a page can cover more table rows
                ' than rowPerPage.
                If txtItem.Text = "YES" Then
                    hfont6 = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                    rowCount = rowCount + 1
                    ypos += 18

                    Str = Mid(repDr("billname"), 1, 20)
                    size = e.Graphics.MeasureString(Str, hfont6)
                    fntSize = New SolidBrush(Color.Black)
                    startPoint = New Point(130, ypos)
                    e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)

                    Str = repDr("batch")
                    size = e.Graphics.MeasureString(Str, hfont6)
                    fntSize = New SolidBrush(Color.Black)
                    startPoint = New Point(380, ypos)
                    e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)

                    If Setting.MultiUnitBill = "Y" Then
                        ' In multi-unit mode the quantity is split into whole packs and leftover
                        ' units. For example, qty 25 with pack 12 gives Int(25 / 12) = 2 packs,
                        ' right-aligned to 560.
                        Str = Int(Val(repDr("qty")) / repDr("pack"))
                        size = e.Graphics.MeasureString(Str, hfont6)
                        fntSize = New SolidBrush(Color.Black)
                        startPoint = New Point(500 + (60 - size.Width), ypos)
                        e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' This gives the leftover units, 25 - 2 * 12 = 1 in the example above,
                        ' right-aligned to 600. Without multi-unit mode the whole quantity is
                        ' shown with Setting.Deci decimals.
                        Str = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                    Else
                        Str = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    size = e.Graphics.MeasureString(Str, hfont6)
                    fntSize = New SolidBrush(Color.Black)
                    startPoint = New Point(540 + (60 - size.Width), ypos)
                    e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)

                    Str = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(Str, hfont6)
                    fntSize = New SolidBrush(Color.Black)
                    startPoint = New Point(595 + (100 - size.Width), ypos)
                    e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)

                    Str = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(Str, hfont6)
                    fntSize = New SolidBrush(Color.Black)
                    startPoint = New Point(695 + (100 - size.Width), ypos)
                    e.Graphics.DrawString(Str, hfont6, fntSize, startPoint)

                End If

            ElseIf repDr("tp") = "total" Then
                ' A total row draws a rule from 150 to 800 just above it. It then prints the count
                ' from the "qty" column and the "total" column exactly as stored, right-aligned to
                ' 595.
                hfont1 = New System.Drawing.Font("Arial", 10, FontStyle.Bold)

                rowCount = rowCount + 1
                ypos += 19
                '--------------------Line draw----------------

                startPoint = New Point(150, ypos)
                endPoint = New Point(800, ypos)
                e.Graphics.DrawLine(hpen, startPoint, endPoint)
                ypos += 1

                Str = "Party Total      Count   " & repDr("qty")
                size = e.Graphics.MeasureString(Str, hfont1)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(150, ypos)
                e.Graphics.DrawString(Str, hfont1, fntSize, startPoint)

                Str = repDr("total")

                size = e.Graphics.MeasureString(Str, hfont1)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(505 + (90 - size.Width), ypos)
                e.Graphics.DrawString(Str, hfont1, fntSize, startPoint)
            End If
            ' Once rowPerPage rows have been drawn, curRow is set to the next 1-based row so that
            ' the next PrintPage call resumes there. If the loop ends without reaching the limit,
            ' curRow keeps its value until the reset on the last page.
            If rowCount >= rowPerPage Then
                curRow = rsc + 1
                Exit For
            End If


        Next

        ' The closing rule is drawn 25 below the last row, whether the page is full or not.
        ypos += 25
        startPoint = New Point(50, ypos)
        endPoint = New Point(800, ypos)
        e.Graphics.DrawLine(hpen, startPoint, endPoint)

        ' curPage is increased before "Continue on Page" is drawn, so the message shows the number
        ' of the page that comes next. Setting HasMorePages makes the print system raise PrintPage
        ' again.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ypos += 10
            hfont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page" & " " & curPage
            size = e.Graphics.MeasureString(str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(50, ypos)
            e.Graphics.DrawString(str, hfont, fntSize, startPoint)

            hfont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
            Str = "Page Total : "
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(250, ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            ' Prints subCr, the sum of this page's non-zero amounts, and then clears it so the
            ' next page's total starts from zero.
            Str = Format(subCr, "0." & New String("0", Setting.Deci))
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(505 + (90 - size.Width), ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)
            subCr = 0

        Else
            ' On the last page the grand total totCr is printed. Both accumulators are then
            ' cleared so that a later print run does not carry old sums.
            ypos += 10
            hfont = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
            Str = " Net Total : "
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(250, ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)

            Str = Format(totCr, "0." & New String("0", Setting.Deci))
            size = e.Graphics.MeasureString(Str, hfont)
            fntSize = New SolidBrush(Color.Black)
            startPoint = New Point(505 + (90 - size.Width), ypos)
            e.Graphics.DrawString(Str, hfont, fntSize, startPoint)
            subCr = 0
            totCr = 0
            ypos += 19
            startPoint = New Point(50, ypos)
            endPoint = New Point(800, ypos)
            e.Graphics.DrawLine(hpen, startPoint, endPoint)
            ypos += 1
            hfont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            size = e.Graphics.MeasureString(str, hfont)
            fntSize = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 800 on the same line where the optional print
            ' date is drawn at x = 50.
            startPoint = New Point(50 + ((750 - size.Width)), ypos)
            e.Graphics.DrawString(str, hfont, fntSize, startPoint)
            ' "D" adds the print date and "T" adds the date and time. "N" suppresses the line.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(Str, hfont)
                fntSize = New SolidBrush(Color.Black)
                startPoint = New Point(50, ypos)
                e.Graphics.DrawString(Str, hfont, fntSize, startPoint)
            End If
            ' Resetting to row 1, page 1 and clearing HasMorePages ends this print job and
            ' prepares the form for the next one.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
