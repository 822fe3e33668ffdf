' Prints a paginated outstanding-balance report as a PrintPage handler, one page per call. Each
' call draws a centred company header, a column heading row, then walks the rows of dt from
' curRow, choosing a layout by each row's "row" tag, until rowPerPage rows are counted or the
' table ends. The form fields curRow, curPage and totalPage carry the position between calls: the
' handler advances them and sets HasMorePages while curPage < totalPage. After the last page it
' resets them to page 1 and row 0, ready for the next print job. The x positions in the heading
' row and the detail rows must be changed together to keep the columns lined up.
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must set curRow to the first row to print and totalPage to the page count that dt
    ''' yields at rowPerPage. Page flow depends only on curPage &lt; totalPage, not on whether rows
    ''' remain, so these values must agree.
    ''' </summary>
    Sub Print_FullPagePDC(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pname As String = String.Empty
        ' LineGap is the running y coordinate in page units. Every block adds to it before
        ' drawing, so adding a printed line means adding another increment here.
        Dim LineGap As Double = 30
        ' The page label is drawn only when totalPage is positive. It is right-aligned so its
        ' right edge sits at x=800 (50 + 750 - width); a label 100 wide starts at x=700.
        If totalPage > 0 Then
            pname = "Page : " & curPage & " of " & totalPage
            Dim Pfont = New Font("Courier New", 8, FontStyle.Bold)
            Dim strSize As New SizeF
            strSize = e.Graphics.MeasureString(pname, Pfont)
            Dim drawBrush = New SolidBrush(Color.Black)
            ' The Single result is rounded to an integer by the implicit conversion into Point.
            Dim drawPoint = New Point(50 + (750 - strSize.Width), 10)
            e.Graphics.DrawString(pname, Pfont, drawBrush, drawPoint)
        End If

        Dim p1 As Point
        Dim p2 As Point

        Dim mdrawFont As New Font("Times New Roman", 20, FontStyle.Bold)
        Dim strSize1 As New SizeF
        strSize1 = e.Graphics.MeasureString(compname, mdrawFont)
        Dim drawBrush1 = New SolidBrush(Color.Blue)
        ' Each header line is centred in an 800-wide band starting at x=50: a name 300 wide gives
        ' 50 + (800 - 300) / 2 = 300.
        Dim drawPoint1 = New Point(50 + ((800 - strSize1.Width) / 2), LineGap)
        e.Graphics.DrawString(compname, mdrawFont, drawBrush1, drawPoint1)
        LineGap = LineGap + 30
        Dim mFont As New Font("Courier New", 14, FontStyle.Regular)
        strSize1 = e.Graphics.MeasureString(companyadd, mFont)
        drawBrush1 = New SolidBrush(Color.Black)
        drawPoint1 = New Point(50 + ((800 - strSize1.Width) / 2), LineGap)
        e.Graphics.DrawString(companyadd, mFont, drawBrush1, drawPoint1)

        LineGap = LineGap + 20
        strSize1 = e.Graphics.MeasureString(companyAdd1, mFont)
        drawBrush1 = New SolidBrush(Color.Black)
        drawPoint1 = New Point(50 + ((800 - strSize1.Width) / 2), LineGap)
        e.Graphics.DrawString(companyAdd1, mFont, drawBrush1, drawPoint1)

        LineGap = LineGap + 20
        ' Trim removes surrounding spaces so that centring measures only the visible text.
        pname = Trim(compphon)
        strSize1 = e.Graphics.MeasureString(pname, mFont)
        drawBrush1 = New SolidBrush(Color.Black)
        drawPoint1 = New Point(50 + ((800 - strSize1.Width) / 2), LineGap)
        e.Graphics.DrawString(pname, mFont, drawBrush1, drawPoint1)

        LineGap = LineGap + 20
        pname = Trim(compemail)
        strSize1 = e.Graphics.MeasureString(pname, mFont)
        drawBrush1 = New SolidBrush(Color.Black)
        drawPoint1 = New Point(50 + ((800 - strSize1.Width) / 2), LineGap)
        e.Graphics.DrawString(pname, mFont, drawBrush1, drawPoint1)


        LineGap = LineGap + 25
        ' The report date comes from the last accounting transaction date, shown as day,
        ' abbreviated month and year.
        pname = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        Dim smallFont = New Font("Courier New", 10, FontStyle.Regular)
        Dim smallSize As New SizeF
        smallSize = e.Graphics.MeasureString(pname, smallFont)
        Dim smallBrush = New SolidBrush(Color.Black)
        Dim smallPoint = New Point(50 + ((800 - smallSize.Width) / 2), LineGap)
        e.Graphics.DrawString(pname, smallFont, smallBrush, smallPoint)
        Dim pn20 As New Pen(Color.Black, 1)

        LineGap = LineGap + 20
        ' This rule spans the table width from x=50 to x=800, which every later horizontal rule
        ' repeats.
        p1 = New Point(50, LineGap)
        p2 = New Point(800, LineGap)
        e.Graphics.DrawLine(pn20, p1, p2)


        LineGap = LineGap + 10
        Dim bFont = New Font("Courier New", 12, FontStyle.Bold)
        pname = "DATE"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        ' DATE is centred in the 80-wide date column that starts at x=50, the same span used for
        ' sub-row dates.
        smallPoint = New Point(50 + ((80 - smallSize.Width) / 2), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "INVOICE"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        ' INVOICE is left-aligned at 140, while sub rows start their voucher text at 150.
        smallPoint = New Point(140, LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "AMOUNT"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        ' The numeric headings are right-aligned in 100-wide columns, with right edges at 350,
        ' 450, 550 and 650, matching the amounts drawn below them.
        smallPoint = New Point(250 + (100 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "RECEIPT"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        smallPoint = New Point(350 + (100 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)


        pname = "PDC REC."
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        smallPoint = New Point(450 + (100 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "BALANCE"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        smallPoint = New Point(550 + (100 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "DUE DATE"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        ' DUE DATE is centred in the 660–740 span; detail rows right-align the date so it ends at
        ' 740.
        smallPoint = New Point(660 + (80 - smallSize.Width) / 2, LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)

        pname = "O/D"
        smallSize = e.Graphics.MeasureString(pname, bFont)
        smallBrush = New SolidBrush(Color.Black)
        ' O/D ends at x=790, the same right edge used for the overdue-day counts.
        smallPoint = New Point(740 + (50 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, bFont, smallBrush, smallPoint)
        LineGap = LineGap + 25
        p1 = New Point(50, LineGap)
        p2 = New Point(800, LineGap)
        e.Graphics.DrawLine(pn20, p1, p2)
        ' Stepping back 10 puts the first detail row 8 units below the rule (+25 - 10 + 18).
        LineGap = LineGap - 10


        ' lfont is disposed and recreated for each row type, so its size and style always match
        ' the current row.
        Dim lfont As New Font("Arial", 12, FontStyle.Bold)
        Dim I As Integer = 0

        ' The loop resumes at curRow, left by the previous call.
        For J = curRow To dt.Rows.Count - 1


            Dim dr As DataRow = dt.Rows(J)
            ' The "row" column picks the layout. A row whose tag matches no branch draws nothing
            ' and adds nothing to I, but curRow still moves past it.
            If dr("row") = "index" Then

                lfont.Dispose()
                ' An index row prints the name in blue italic, indented to x=60.
                lfont = New Font("Arial", 11, FontStyle.Italic)
                I = I + 1
                LineGap = LineGap + 18
                pname = dr("lname") & ""
                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Blue)
                Dim drawPoint = New Point(60, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

            ElseIf dr("row") = "main" Then

                lfont.Dispose()
                lfont = New Font("Arial", 10, FontStyle.Bold)
                I = I + 1
                LineGap = LineGap + 18
                ' A main row prints the name, city and phone number on one bold line at the left
                ' margin.
                pname = dr("lname") & " (" & dr("city") & ") " & "Phone: " & dr("phone")

                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(50, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

            ElseIf dr("row") = "add" Then
                lfont.Dispose()
                lfont = New Font("Arial", 10, FontStyle.Bold)
                I = I + 1
                LineGap = LineGap + 18
                pname = dr("lname") & " " & dr("add") & ""
                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(50, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

            ElseIf dr("row") = "rec" Then
                lfont.Dispose()
                lfont = New Font("Arial", 10, FontStyle.Italic)
                I = I + 1
                LineGap = LineGap + 18
                ' A rec row prints the city text, the date, the voucher truncated to 15
                ' characters, the balance under the PDC REC heading and the overdue days.
                pname = dr("city") & String.Empty
                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(50, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                pname = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                ' The date is centred in the 150–230 span, one column to the right of where sub
                ' rows place their dates.
                drawPoint = New Point(150 + (80 - dateSize.Width) / 2, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                pname = Mid(dr("vcn"), 1, 15)
                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(250, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                ' The mask has as many decimal places as Setting.Deci: with Deci 2 the mask is
                ' "0.00", and 1234.5 prints as 1234.50. Val turns text that is not numeric into 0.
                pname = Format(Val(dr("balance")), "0." & New String("0", CInt(Setting.Deci)))

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(450 + (100 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                ' DateDiff counts days from the due date to today. A row due 10 days ago shows 10,
                ' and a future due date gives a negative count.
                pname = DateDiff(DateInterval.Day, dr("duedate"), Today.Date)

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(740 + (50 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()
            ElseIf dr("row") = "sub" Then

                lfont.Dispose()
                lfont = New Font("Arial", 10, FontStyle.Regular)
                I = I + 1
                LineGap = LineGap + 18
                ' The shading alternates by the row's index J in dt, not by its printed position,
                ' so the stripe pattern shifts around non-sub rows.
                If J Mod 2 = 0 Then
                    Dim recRF As New System.Drawing.RectangleF(50, LineGap - 3, 750, 18)
                    ' RGB produces an OLE colour integer, and ColorTranslator.FromOle turns it
                    ' into a Color for the shading brush.
                    Dim recEE = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(recEE, recRF)
                    recEE.Dispose()
                End If
                pname = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(50 + (80 - dateSize.Width) / 2, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                ' Sub rows allow 25 characters of voucher text, against 15 for rec rows.
                pname = Mid(dr("vcn"), 1, 25)

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(150, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                ' The final amount goes under AMOUNT, right-aligned to end at x=350.
                pname = Format(Val(dr("final")), "0." & New String("0", CInt(Setting.Deci)))

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(250 + (100 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()
                ' The RECEIPT cell is filled only when final differs from balance plus pdless. For
                ' example, final 1000, balance 300 and pdless 200 give a difference of 500, which
                ' prints as 500.00 (with Deci 2) from |final| - |balance| - pdless.
                If Val(dr("final")) - Val(dr("balance") + Val(dr("pdless"))) <> 0 Then
                    pname = Format(Math.Abs(Val(dr("final"))) - Math.Abs(Val(dr("balance"))) - Val(dr("pdless")), "0." & New String("0", CInt(Setting.Deci)))

                    dateSize = New SizeF
                    dateSize = e.Graphics.MeasureString(pname, lfont)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(350 + (100 - dateSize.Width), LineGap)
                    e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                    drawBrush.Dispose()
                End If
                ' The PDC REC cell stays blank unless pdless is non-zero.
                If Val(dr("pdless")) <> 0 Then
                    pname = Format(Val(dr("pdless")), "0." & New String("0", CInt(Setting.Deci)))

                    dateSize = New SizeF
                    dateSize = e.Graphics.MeasureString(pname, lfont)
                    drawBrush = New SolidBrush(Color.Black)
                    drawPoint = New Point(450 + (100 - dateSize.Width), LineGap)
                    e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                    drawBrush.Dispose()
                End If

                pname = Format(Val(dr("balance")), "0." & New String("0", CInt(Setting.Deci)))

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(550 + (100 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                pname = Format(Convert.ToDateTime(dr("duedate")), "dd-MM-yyyy")

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                ' The due date is right-aligned to end at x=740, inside the span where the heading
                ' is centred.
                drawPoint = New Point(660 + (80 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                ' The overdue-day count uses the same calculation as rec rows and the same right
                ' edge at 790.
                pname = DateDiff(DateInterval.Day, dr("duedate"), Today.Date)

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(740 + (50 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

            ElseIf dr("row") = "subi" Then
                lfont.Dispose()
                ' A subi row is a smaller italic line with the date, the voucher text and the
                ' final amount. The amount ends at x=520, between the standard numeric columns.
                lfont = New Font("Arial", 8, FontStyle.Italic)
                I = I + 1
                LineGap = LineGap + 18
                If J Mod 2 = 0 Then
                    Dim recRF As New System.Drawing.RectangleF(50, LineGap - 3, 750, 18)
                    Dim recEE = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(recEE, recRF)
                    recEE.Dispose()
                End If
                pname = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(50 + (80 - dateSize.Width) / 2, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                pname = Mid(dr("vcn"), 1, 25)

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(150, LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()

                pname = Format(Val(dr("final")), "0." & New String("0", CInt(Setting.Deci)))

                dateSize = New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(420 + (100 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()


            ElseIf dr("row") = "line" Then
                ' A line row draws a partial rule under the numeric columns only (350 to 800) and
                ' counts toward rowPerPage.
                I = I + 1
                LineGap = LineGap + 18
                p1 = New Point(350, LineGap)
                p2 = New Point(800, LineGap)
                e.Graphics.DrawLine(pn20, p1, p2)

            ElseIf dr("row") = "total" Then
                lfont.Dispose()
                lfont = New Font("Arial", 10, FontStyle.Bold)
                I = I + 1
                ' A total row moves 18 in all, like other rows. If it is the first row on the page
                ' it takes 15 before and 3 after; otherwise it takes 3 before and 15 after,
                ' leaving a gap below the totals.
                If I = 1 Then
                    LineGap = LineGap + 15
                Else
                    LineGap = LineGap + 3
                End If
                ' The total is printed under BALANCE, right-aligned to end at x=650.
                pname = Format(Val(dr("balance")), "0." & New String("0", CInt(Setting.Deci)))

                Dim dateSize As New SizeF
                dateSize = e.Graphics.MeasureString(pname, lfont)
                Dim drawBrush = New SolidBrush(Color.Black)
                Dim drawPoint = New Point(550 + (100 - dateSize.Width), LineGap)
                e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
                drawBrush.Dispose()
                If I = 1 Then
                    LineGap = LineGap + 3
                Else
                    LineGap = LineGap + 15
                End If
            End If

            If I >= rowPerPage Then
                curRow = J + 1
                Exit For
            End If
            ' curRow advances on every pass, so when the loop runs out of rows it equals
            ' dt.Rows.Count.
            curRow = J + 1
        Next

        ' A closing rule is drawn 25 below the last row on every page.
        LineGap = LineGap + 25
        p1 = New Point(50, LineGap)
        p2 = New Point(800, LineGap)
        e.Graphics.DrawLine(pn20, p1, p2)

        ' The page count alone decides whether another page follows. Rows left after page
        ' totalPage are not printed, and extra pages print only the headings.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is incremented before the next call, so the next header and this footer both
            ' show the new page number.
            curPage = curPage + 1

            LineGap = LineGap + 10

            lfont = New Font("Arial", 10, FontStyle.Regular)
            pname = "Continue on Page " & curPage
            Dim currSize = e.Graphics.MeasureString(pname, lfont)
            Dim drawBrush = New SolidBrush(Color.Black)
            Dim drawPoint = New Point(50 + (750 - currSize.Width), LineGap)
            e.Graphics.DrawString(pname, lfont, drawBrush, drawPoint)
            ' Leaving here skips the end-of-document footer and the state reset, which belong only
            ' to the last page.
            Exit Sub
        End If

        LineGap = LineGap + 10

        ' The closing line sits 14 units below the final rule.
        LineGap = LineGap + 4
        lfont = New Font("Arial", 7, FontStyle.Regular)
        ' The end marker is right-aligned to end at x=800, on the same line as the optional print
        ' stamp at the left.
        pname = "**** End of document ****"
        smallSize = e.Graphics.MeasureString(pname, lfont)
        smallBrush = New SolidBrush(Color.Black)
        smallPoint = New Point(50 + (750 - smallSize.Width), LineGap)
        e.Graphics.DrawString(pname, lfont, smallBrush, smallPoint)

        ' "N" suppresses the stamp, "D" prints today's date and "T" adds the time. Any other value
        ' leaves pname holding the end-marker text, which is then printed again at the left
        ' margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                pname = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                pname = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            smallSize = e.Graphics.MeasureString(pname, lfont)
            smallBrush = New SolidBrush(Color.Black)
            smallPoint = New Point(50, LineGap)
            e.Graphics.DrawString(pname, lfont, smallBrush, smallPoint)
        End If
        ' Resetting the position lets a later preview or print start again from page 1 and the
        ' first row of dt.
        curPage = 1
        curRow = 0
        ' Clearing HasMorePages ends the print job after this page.
        e.HasMorePages = False
    End Sub

End Class
