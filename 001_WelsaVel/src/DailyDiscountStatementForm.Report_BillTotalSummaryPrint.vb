' Draws one printed page of a bill-wise discount summary each time the print system raises a page
' event, keeping form-level state so that each call continues where the previous page stopped.
' Every page gets the company header, the report title with its date range and the column
' captions. It then walks repDt from curRow, drawing bill rows, item rows and group total rows
' until RowPerPage lines are used, and saves the next row to print in curRow. Whether another page
' follows depends only on curPage compared with TotalPage, so both must be set before printing
' starts. The last page adds grand totals from the net fields and resets the counters for the next
' run.
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The signature matches a PrintPage handler, so it is called once per page and requests the
    ''' next page by setting e.HasMorePages. All layout is in fixed x positions, and topmargin is
    ''' the running y position, moved down as each line is drawn.
    ''' </summary>
    Public Sub Report_BillTotalSummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim pagename As String = String.Empty
        Dim rptstr As String

        Dim leftmargin As Double
        Dim topmargin As Double
        Dim pn As Pen
        Dim brush As SolidBrush
        Dim pt1 As Point
        Dim pt2 As Point
        Dim fnt As Font
        Dim Fsize As SizeF


        rptstr = String.Empty

        ' The page counter is printed only when the report spans more than one page. It is
        ' right-aligned so the text ends at x=850: a text 80 units wide starts at 50+(800-80)=770.
        If TotalPage > 1 Then
            rptstr = "Page : " & curPage & " of " & TotalPage
            fnt = New Font("Arial", 10, FontStyle.Regular)
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (800 - Fsize.Width), 10)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)
        End If

        rptstr = CompanyModule.compshort
        fnt = New Font("Arial", 10, FontStyle.Regular)
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush = New SolidBrush(Color.Black)
        ' Centres text in the band from 50 to 850: a 200-wide string starts at 50+(800-200)/2=350
        ' and is centred on x=450. The Double result is converted implicitly to the Integer that
        ' Point takes.
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, 10)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        ' Header lines run downward from y=30: the large company name, then a 40 step to the first
        ' address line, then 20 for each following line.
        topmargin = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        Fsize = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, fnt))
        brush = New SolidBrush(Color.Blue)
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.compname, fnt, brush, pt1)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        topmargin += 40
        Fsize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, fnt))
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, brush, pt1)

        topmargin += 20
        Fsize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt))
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, brush, pt1)

        topmargin += 20
        Fsize = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, fnt))
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, topmargin)
        e.Graphics.DrawString(CompanyModule.compphon, fnt, brush, pt1)

        topmargin += 20
        ' The title shows the report period from repDateFrom and repDateTo, both formatted as
        ' day-month-year.
        rptstr = "BILL TOTAL DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Arial", 12, FontStyle.Bold)
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - Fsize.Width) / 2, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        pn = New Pen(Color.Black, 1)

        ' A rule is drawn 30 below the title, and the captions start 5 below that rule.
        topmargin += 30
        pt1 = New Point(50, topmargin)
        pt2 = New Point(800, topmargin)
        e.Graphics.DrawLine(pn, pt1, pt2)
        topmargin += 5

        fnt = New Font("Arial", 8, FontStyle.Bold)

        rptstr = "S.NO."
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        ' Each caption replaces the brush, so the previous GDI brush is disposed first to release
        ' its handle.
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(50, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "NUMBER"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(100, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "DATE"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(200, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "PARTY NAME"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(250, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "QUANTITY"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        ' Numeric captions are right-aligned to the right edge of their column with the form
        ' x+(width-textWidth). QUANTITY ends at 520, GROSS at 620, DISA at 680, DIS% at 720 and
        ' AMOUNT at 795. The data rows use the same offsets, so the figures line up under these
        ' captions.
        pt1 = New Point(450 + (70 - Fsize.Width), topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "UNIT"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(520, topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "GROSS"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(550 + (70 - Fsize.Width), topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "DISA"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(620 + (60 - Fsize.Width), topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "DIS%"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(680 + (40 - Fsize.Width), topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        rptstr = "AMOUNT"
        Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
        brush.Dispose()
        brush = New SolidBrush(Color.Black)
        pt1 = New Point(720 + (75 - Fsize.Width), topmargin)
        e.Graphics.DrawString(rptstr, fnt, brush, pt1)

        ' Draws a rule under the captions, then steps back 10. Each row adds 18 before it draws,
        ' so the first data row lands 8 below this rule.
        topmargin += 20
        pt1 = New Point(50, topmargin)
        pt2 = New Point(1100, topmargin)
        e.Graphics.DrawLine(pn, pt1, pt2)
        topmargin -= 10
        fnt = New Font("Arial", 10, FontStyle.Bold)
        ' Counts the lines used on this page for the RowPerPage test. A total row counts as two.
        Dim mtm As Integer = 0
        ' curRow is 1-based and DataTable rows are 0-based, hence i - 1. If curRow is beyond the
        ' row count, the loop body does not run.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Releases the font and brush left by the previous pass, because each branch below
            ' creates new ones. On the first pass these are the caption font and brush.
            fnt.Dispose()
            brush.Dispose()
            ' The tp column chooses the layout. A row whose tp matches none of the three values
            ' draws nothing and uses no lines.
            If repDr("tp") = "main" Then

                fnt = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
                mtm = mtm + 1
                topmargin = topmargin + 18

                ' The text colour flags the discount level with strict greater-than tests. For
                ' example 35 prints red, 25 blue and 18 green, while exactly 15 prints black. A
                ' value that Val cannot parse counts as 0 and also prints black.
                If Val(repDr("discPER")) > 30 Then
                    brush = New SolidBrush(Color.Red)
                ElseIf Val(repDr("discPER")) > 20 Then
                    brush = New SolidBrush(Color.Blue)
                ElseIf Val(repDr("discPER")) > 15 Then
                    brush = New SolidBrush(Color.Green)
                Else
                    brush = New SolidBrush(Color.Black)
                End If

                rptstr = Mid(repDr("sno"), 1, 20)
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                ' The bill's sno is right-aligned to end at x=80. Item rows end theirs at x=120,
                ' so items appear indented under their bill.
                pt1 = New Point(30 + (50 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Mid(repDr("vcn"), 1, 15)
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(100, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = repDr("date")
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(200, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                ' Builds the party text from lname with the city in brackets when the city is
                ' non-empty. For example "ABC Traders" with city "Pune" gives "ABC Traders(Pune)",
                ' and this part is cut to 35 characters.
                rptstr = Mid(repDr("lname") & IIf(repDr("city").ToString.Length > 0, "(" & repDr("city").ToString.Trim & ")", ""), 1, 35)
                ' The mobile number and customer name are appended only when they are neither
                ' blank nor "-". Concatenating String.Empty turns the field value into a string
                ' before Trim.
                If Trim(repDr("custmobile") & String.Empty) <> "-" AndAlso Trim(repDr("custmobile") & String.Empty).Length > 0 Then
                    rptstr = rptstr & " " & Trim(repDr("custmobile") & String.Empty)
                End If
                If Trim(repDr("custname") & String.Empty) <> "-" AndAlso Trim(repDr("custname") & String.Empty).Length > 0 Then
                    rptstr = rptstr & " " & Trim(repDr("custname") & String.Empty)
                End If
                ' The combined text is capped at 50 characters because it starts at x=250 and runs
                ' toward the quantity column.
                rptstr = Mid(rptstr, 1, 50)
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(250, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = repDr("qty")
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(450 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                ' The number format comes from Setting.Deci. With Deci=2 the pattern is "0.00", so
                ' 1234.5 prints as "1234.50".
                rptstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(550 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("DISCamo")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(620 + (60 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("discPER")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(680 + (40 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(720 + (75 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ElseIf repDr("tp") = "item" Then
                fnt = New Font("Arial", 8, FontStyle.Regular)
                mtm = mtm + 1
                topmargin = topmargin + 18

                ' Item rows use the same discount colour thresholds as bill rows, applied to the
                ' item's own discPER.
                If Val(repDr("discPER")) > 30 Then
                    brush = New SolidBrush(Color.Red)
                ElseIf Val(repDr("discPER")) > 20 Then
                    brush = New SolidBrush(Color.Blue)
                ElseIf Val(repDr("discPER")) > 15 Then
                    brush = New SolidBrush(Color.Green)
                Else
                    brush = New SolidBrush(Color.Black)
                End If

                rptstr = Mid(repDr("sno"), 1, 20)
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(70 + (50 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                ' With Itmcode "A", the item name is printed at 140 and lname beside it at 240.
                ' Otherwise lname alone takes the position at 140.
                If Setting.Itmcode = "A" Then
                    rptstr = Mid(repDr("name"), 1, 30)
                    Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                    pt1 = New Point(140, topmargin)
                    e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                    rptstr = Mid(repDr("lname"), 1, 30)
                    Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                    pt1 = New Point(240, topmargin)
                    e.Graphics.DrawString(rptstr, fnt, brush, pt1)
                Else
                    rptstr = Mid(repDr("lname"), 1, 30)
                    Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                    pt1 = New Point(140, topmargin)
                    e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                End If


                ' Appending "" makes the packing field a string before it is cut to 10 characters
                ' at x=400.
                rptstr = Mid(repDr("packing") & "", 1, 10)
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(400, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = repDr("qty")
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(450 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                ' Only item rows fill the UNIT column at x=520. Bill rows leave it empty.
                rptstr = repDr("unit")
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(520, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(550 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("DISCamo")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(620 + (60 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("discPER")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(680 + (40 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                pt1 = New Point(720 + (75 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)



            ElseIf repDr("tp") = "total" Then
                ' A total row uses two lines of the mtm budget, one for the short rule spanning
                ' 450 to 1100 and one for its figures.
                mtm = mtm + 1
                topmargin = topmargin + 18

                pt1 = New Point(450, topmargin)
                pt2 = New Point(1100, topmargin)
                e.Graphics.DrawLine(pn, pt1, pt2)

                fnt = New Font("Arial", 8, FontStyle.Regular)
                mtm = mtm + 1

                topmargin = topmargin + 5


                rptstr = repDr("qty")
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush = New SolidBrush(Color.Black)
                ' Total rows use their own x offsets rather than the caption columns. For example
                ' the quantity ends at 570 and the total ends at 1005+90=1095.
                pt1 = New Point(500 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("gramount")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                pt1 = New Point(600 + (70 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("DISCamo")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                pt1 = New Point(670 + (60 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("discPER")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                pt1 = New Point(730 + (60 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)

                rptstr = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush.Dispose()
                brush = New SolidBrush(Color.Black)
                pt1 = New Point(1005 + (90 - Fsize.Width), topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)


                ' Adds an extra 13-unit gap after a total row, which separates it from the next
                ' group.
                topmargin = topmargin + 13
            End If
            ' For example, with RowPerPage=40 and curRow=1, forty one-line rows stop the loop at
            ' i=40 and set curRow to 41 for the next page. A total row can push mtm one line past
            ' the limit, and >= still ends the page.
            If mtm >= RowPerPage Then
                curRow = i + 1

                Exit For
            End If
        Next
        ' Releases the font and brush left by the last row drawn on this page.
        fnt.Dispose()
        brush.Dispose()

        ' Draws the closing rule 25 below the last row.
        topmargin = topmargin + 25
        pt1 = New Point(50, topmargin)
        pt2 = New Point(1100, topmargin)
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' The decision to continue rests on the page counters rather than on rows left in repDt.
        ' curPage is advanced here, so both the note below and the next call's page header show
        ' the new page number.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            topmargin = topmargin + 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            rptstr = "Continue on Page " & curPage
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at x=1100.
            pt1 = New Point(50 + (1050 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ' Leaving here skips the totals block, so grand totals appear only on the final page.
            Exit Sub
        Else
            topmargin = topmargin + 10
            fnt = New Font("Arial", 8, FontStyle.Bold)
            rptstr = "Totals : "
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(400, topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ' When netFr is positive, the quantity total is shown as two parts, for example
            ' "120+6". Otherwise netQt is shown alone.
            If netFr > 0 Then
                rptstr = netQt & "+" & netFr
            Else
                rptstr = netQt
            End If


            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(450 + (70 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            rptstr = Format(netGr, "0." & New String("0", Setting.Deci))
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(550 + (70 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            rptstr = Format(netD1, "0." & New String("0", Setting.Deci))
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(620 + (60 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ' The overall percentage is computed from the totals, not averaged over rows. With
            ' netGr=2000 and netD1=150 it prints "7.50%" when Deci is 2. A zero gross prints 0
            ' instead of dividing by zero.
            rptstr = Format(If(netGr <> 0, (netD1 / netGr) * 100, 0), "0." & New String("0", Setting.Deci)) & "%"
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(690 + (40 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            rptstr = Format(netAm, "0." & New String("0", Setting.Deci))
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(720 + (75 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ' The rule below the totals line is drawn 19 below it.
            topmargin = topmargin + 19
            pt1 = New Point(50, topmargin)
            pt2 = New Point(1100, topmargin)
            e.Graphics.DrawLine(pn, pt1, pt2)


            ' The end marker is right-aligned to x=1100, and the print stamp is drawn at x=50 on
            ' the same line.
            topmargin = topmargin + 5
            fnt = New Font("Arial", 7, FontStyle.Regular)
            rptstr = "**** End of document ****"
            Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
            brush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (1050 - Fsize.Width), topmargin)
            e.Graphics.DrawString(rptstr, fnt, brush, pt1)

            ' The setting value "D" stamps today's date, "T" stamps the date and time, and "N"
            ' omits the stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    rptstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    rptstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Fsize = New SizeF(e.Graphics.MeasureString(rptstr, fnt))
                brush = New SolidBrush(Color.Black)
                pt1 = New Point(50, topmargin)
                e.Graphics.DrawString(rptstr, fnt, brush, pt1)
            End If

            ' Resetting the counters lets a later print or preview of the same report start again
            ' at row 1 and page 1. Setting HasMorePages to False ends the print job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If


    End Sub

End Class
