' Prints one page of an ageing analysis of outstanding dues, as a PrintPage handler, and is called
' once per page. It shares the form fields curPage, totalPage, curRow, rowPerPage and dt across
' those calls. Each call draws the company header and the bucket column headings. It then walks dt
' from curRow, choosing a layout by each row's "row" value, until rowPerPage rows have been
' counted. The last page resets curPage and curRow so the next print run starts from the top.
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form


    Public Sub Print_AgeingAnalysis(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim FilterLine As String = String.Empty
        Dim ytopmargin As Double
        Dim pn As System.Drawing.Pen
        Dim sbr As System.Drawing.SolidBrush
        Dim loc As System.Drawing.Point
        Dim locto As System.Drawing.Point
        Dim fnt As System.Drawing.Font
        Dim siz As System.Drawing.SizeF
        Dim Str As String = String.Empty

        ' The page label is drawn only once totalPage has been set to a positive value.
        If totalPage > 0 Then
            Str = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 8, FontStyle.Bold)
            siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
            sbr = New SolidBrush(Color.Black)
            ' Right-aligns the label so it ends at x = 800. For example, a 120-wide string starts
            ' at 50 + 630 = 680.
            loc = New Point(50 + (750 - siz.Width), 10)
            e.Graphics.DrawString(Str, fnt, sbr, loc)
        End If


        ytopmargin = 30
        fnt = New Font("Times New Roman", 20, FontStyle.Bold)
        siz = New SizeF(e.Graphics.MeasureString(compname, fnt))
        sbr = New SolidBrush(Color.Blue)
        ' Centers the text across the 50 to 800 print band. A 300-wide name starts at 50 + (800 -
        ' 300) / 2 = 300, and the lines below use the same rule.
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(compname, fnt, sbr, loc)


        fnt = New Font("Courier New", 14, FontStyle.Regular)
        ytopmargin = ytopmargin + 30
        siz = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(companyadd, fnt, sbr, loc)

        ytopmargin = ytopmargin + 20
        siz = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(companyAdd1, fnt, sbr, loc)

        ytopmargin = ytopmargin + 20
        Str = Trim(compphon)
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        ytopmargin = ytopmargin + 20
        Str = Trim(compemail)
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        ytopmargin = ytopmargin + 25
        Str = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        fnt = New Font("Courier New", 10, FontStyle.Regular)
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50 + ((800 - siz.Width) / 2), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        pn = New Pen(Color.Black, 1)
        ytopmargin = ytopmargin + 20
        loc = New Point(50, ytopmargin)
        locto = New Point(800, ytopmargin)
        e.Graphics.DrawLine(pn, loc, locto)

        ytopmargin = ytopmargin + 10

        fnt = New Font("Arial Narrow", 9, FontStyle.Bold)
        Str = "NAME"
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(50, ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        Str = "NET DUES"
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        ' Each amount heading is right-aligned in an 80-wide slot. The slots start at 310, 390,
        ' 470, 550, 630 and 710, and the data rows below reuse these right edges.
        loc = New Point(310 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        Str = "OD <=" & txtDay1.Text
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(390 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        ' Bucket ranges start one day above the previous limit. With txtDay1 = 30 and txtDay2 = 60
        ' the heading reads "OD 31 to 60". Val turns non-numeric text into 0, giving "OD 1 to
        ' ...".
        Str = "OD " & Val(txtDay1.Text) + 1 & " to " & txtDay2.Text
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(470 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        Str = "OD " & Val(txtDay2.Text) + 1 & " to " & txtDay3.Text
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(550 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        Str = "OD " & Val(txtDay3.Text) + 1 & " to " & txtDay4.Text
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(630 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        Str = "OD >= " & Val(txtDay4.Text) + 1
        siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
        sbr = New SolidBrush(Color.Black)
        loc = New Point(710 + ((80 - siz.Width)), ytopmargin)
        e.Graphics.DrawString(Str, fnt, sbr, loc)

        ytopmargin = ytopmargin + 25
        loc = New Point(50, ytopmargin)
        locto = New Point(800, ytopmargin)
        e.Graphics.DrawLine(pn, loc, locto)

        ' Steps back 10 so that the first row's +18 advance lands 8 units below the heading rule.
        ytopmargin = ytopmargin - 10

        fnt.Dispose() : fnt = New Font("Arial", 12, FontStyle.Bold)
        Dim Pcount As Integer = 0 ' per page count 
        ' Starts at curRow, the first row not printed on the previous page. Because the loop also
        ' runs on page one, curRow must be 0 when printing begins.
        For i As Integer = curRow To dt.Rows.Count - 1
            Dim row As DataRow = dt.Rows(i)
            ' The "row" column selects the layout. A row whose value matches none of the branches
            ' draws nothing and is not counted toward rowPerPage.
            If row("row") = "main" Then
                fnt.Dispose() : fnt = New Font("Arial", 10, FontStyle.Bold)
                Pcount = Pcount + 1
                ytopmargin = ytopmargin + 18
                ' A "main" row prints a bold party heading with city and phone.
                Str = row("lname") & " (" & row("city") & ") Phone: " & row("phone")
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(50, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

            ElseIf row("row") = "add" Then
                fnt.Dispose() : fnt = New Font("Arial", 10, FontStyle.Bold)
                Pcount = Pcount + 1
                ytopmargin = ytopmargin + 18
                Str = row("lname") & " " & row("add") & ""
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(50, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

            ElseIf row("row") = "rec" Then
                ' A "rec" row is an italic detail line showing the city column text, a date, a
                ' truncated reference, a balance and the days since the due date.
                fnt.Dispose() : fnt = New Font("Arial", 10, FontStyle.Italic)
                Pcount = Pcount + 1
                ytopmargin = ytopmargin + 18
                Str = row("city") & String.Empty
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(50, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                ' Convert.ToDateTime requires ddate to hold a date. The result is centered in an
                ' 80-wide slot starting at 150.
                Str = Format(Convert.ToDateTime(row("ddate")), "dd-MM-yyyy")
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(150 + ((80 - siz.Width) / 2), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                ' Keeps at most the first 15 characters of vcn so the text stays clear of the
                ' balance column.
                Str = Mid(row("vcn"), 1, 15)
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(250, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                ' Builds the number format from Setting.Deci. With Deci = 2 the pattern is "0.00",
                ' so 1234.5 prints as "1234.50".
                Str = Format(Val(row("balance")), "0." & New String("0", Setting.Deci))
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                ' Right-aligns the balance so it ends at x = 550.
                loc = New Point(450 + (100 - siz.Width), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                ' Counts the days from duedate to today, which is positive when overdue. The count
                ' is right-aligned to end at x = 790.
                Str = DateDiff(DateInterval.Day, row("duedate"), Today.Date)
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(740 + (50 - siz.Width), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)
            ElseIf row("row") = "sub" Then
                ' A "sub" row is a one-line summary with a net balance and the five bucket amounts
                ' under the matching headings.
                Pcount = Pcount + 1
                ytopmargin = ytopmargin + 18
                ' Shades the band on even dt indexes, so the striping follows row positions in dt
                ' rather than the order on the page. The rectangle starts 3 above the text
                ' baseline position and is 18 high, one row step.
                If i Mod 2 = 0 Then
                    Dim newPageBrush As Brush
                    Dim rec2 As New RectangleF(50, ytopmargin - 3, 750, 18)
                    newPageBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(newPageBrush, rec2) : newPageBrush.Dispose()

                End If

                Str = row("lname") & " (" & row("city") & ")"
                fnt.Dispose() : fnt = New Font("Arial Narrow", 8, FontStyle.Regular)
                ' Cuts the name and city to 45 characters so they do not run into the net dues
                ' column, which starts at 310.
                Str = Mid(Str, 1, 45)
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(50, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                fnt.Dispose() : fnt = New Font("Arial Narrow", 9, FontStyle.Regular)
                Str = Format(Val(row("balance")), "0." & New String("0", Setting.Deci))
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(310 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                ' A DBNull bucket prints blank rather than 0. day1 to day5 fill the five OD
                ' columns from left to right.
                If Not IsDBNull(row("day1")) Then
                    Str = Format(Val(row("day1")), "0." & New String("0", Setting.Deci))
                Else : Str = ""
                End If

                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(390 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                If Not IsDBNull(row("day2")) Then
                    Str = Format(Val(row("day2")), "0." & New String("0", Setting.Deci))
                Else : Str = ""
                End If

                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(470 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                If Not IsDBNull(row("day3")) Then
                    Str = Format(Val(row("day3")), "0." & New String("0", Setting.Deci))
                Else
                    Str = ""
                End If

                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(550 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                If Not IsDBNull(row("day4")) Then
                    Str = Format(Val(row("day4")), "0." & New String("0", Setting.Deci))
                Else
                    Str = ""
                End If

                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(630 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)

                If Not IsDBNull(row("day5")) Then
                    Str = Format(Val(row("day5")), "0." & New String("0", Setting.Deci))
                Else : Str = ""
                End If

                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                loc = New Point(710 + ((80 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)


            ElseIf row("row") = "line" Then
                ' A "line" row draws a rule only under the amount columns, from x = 350 to 800,
                ' and counts as a row.
                Pcount = Pcount + 1
                ytopmargin = ytopmargin + 18

                loc = New Point(350, ytopmargin)
                locto = New Point(800, ytopmargin)
                e.Graphics.DrawLine(pn, loc, locto)

            ElseIf row("row") = "total" Then
                fnt.Dispose() : fnt = New Font("Arial", 10, FontStyle.Bold)
                Pcount = Pcount + 1
                ' A "total" row advances only 3 before drawing and 15 after, 18 in all like other
                ' rows. It sits closer to a preceding rule.
                ytopmargin = ytopmargin + 3

                Str = Format(Val(row("balance")), "0." & New String("0", Setting.Deci))
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr.Dispose() : sbr = New SolidBrush(Color.Black)
                ' Right-aligns the total so it ends at x = 640.
                loc = New Point(540 + ((100 - siz.Width)), ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)
                ytopmargin = ytopmargin + 15
            End If
            ' curRow is set to i + 1 in both branches, so after the loop it always points at the
            ' next unprinted row. The row that reaches rowPerPage is still printed on this page.
            If Pcount >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If
        Next

        ' Draws the closing rule 25 below the last printed row.
        ytopmargin = ytopmargin + 25
        loc = New Point(50, ytopmargin)
        locto = New Point(800, ytopmargin)
        e.Graphics.DrawLine(pn, loc, locto)


        ' Whether another page follows depends on curPage against totalPage. curPage is
        ' incremented before the footer, so the footer shows the number of the page about to
        ' print.
        If curPage < totalPage Then
            e.HasMorePages = True : curPage = curPage + 1
            ' Exit Sub skips the reset below, which keeps curPage and curRow for the next
            ' PrintPage call.
            ytopmargin = ytopmargin + 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            Str = "Continue on Page " & curPage
            siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
            sbr = New SolidBrush(Color.Black)
            loc = New Point(50 + (750 - siz.Width), ytopmargin)
            e.Graphics.DrawString(Str, fnt, sbr, loc)
            Exit Sub
        Else
            ytopmargin = ytopmargin + 10
            ytopmargin = ytopmargin + 4
            fnt = New Font("Arial", 7, FontStyle.Regular)
            Str = "**** End of document ****"
            siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
            sbr = New SolidBrush(Color.Black)
            loc = New Point(50 + (750 - siz.Width), ytopmargin)
            e.Graphics.DrawString(Str, fnt, sbr, loc)

            ' "N" suppresses the print stamp, "D" prints the date and "T" prints the date and
            ' time. The stamp is drawn at the left margin on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                siz = New SizeF(e.Graphics.MeasureString(Str, fnt))
                sbr = New SolidBrush(Color.Black)
                loc = New Point(50, ytopmargin)
                e.Graphics.DrawString(Str, fnt, sbr, loc)
            End If

            ' Resets the paging state so a later print or preview of the same document starts
            ' again at page 1, row 0.
            curPage = 1
            curRow = 0
            e.HasMorePages = False

        End If

    End Sub

End Class
