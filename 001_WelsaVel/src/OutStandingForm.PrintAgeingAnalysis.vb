' Draws one printed page of an outstanding-dues ageing report from the rows of dt, as a PrintPage
' handler that the print engine calls once per page. Form-level state links the calls: curRow
' marks the next dt row to print, curPage and totalPage drive the page caption and the
' continuation decision, and rowPerPage caps how many rows a page takes. Each page repeats the
' compname block, report title and column headings, then walks dt from curRow and lays out each
' row by its "row" kind. On the last page it prints a closing line, optionally the print date, and
' resets curPage to 1 and curRow to 0 so the next print job starts from the top.
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    Sub Print_AgeingAnalysis(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim mLine As Double
        Dim p1 As Pen
        Dim headerbrush As SolidBrush
        Dim headerloc As Point
        Dim headerloc1 As Point
        Dim phead As Font
        Dim FmtSize As SizeF
        Dim cnt As Integer
        Dim header As String = String.Empty

        ' The page caption is drawn only when a page count has been set; with totalPage at zero
        ' the page starts straight with the compname line.
        If totalPage > 0 Then

            header = "Page : " & curPage & " of " & totalPage
            phead = New Font("Courier New", 8, FontStyle.Bold)
            FmtSize = e.Graphics.MeasureString(header, phead)
            headerbrush = New SolidBrush(Color.Black)
            ' Right-aligns the caption so it ends at x = 800: a caption 100 wide starts at 50 +
            ' (750 - 100) = 700.
            headerloc = New Point(50 + (750.0F - FmtSize.Width), 10)
            e.Graphics.DrawString(header, phead, headerbrush, headerloc)

        End If
        '--------Header----
        mLine = 30

        ' Heading lines are centred across the 50 to 850 band: text 200 wide starts at 50 + (800 -
        ' 200) / 2 = 350. mLine is the running vertical position in page units and only grows as
        ' lines are added.
        phead = New Font("Times New Roman", 20, FontStyle.Bold)
        FmtSize = e.Graphics.MeasureString(compname, phead)
        headerbrush = New SolidBrush(Color.Blue)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(compname, phead, headerbrush, headerloc)

        phead = New Font("Courier New", 14, FontStyle.Regular)
        ' The companyadd, companyAdd1, compphon and compemail lines share this 14-point font, each
        ' 20 below the previous one.
        mLine = mLine + 30
        FmtSize = e.Graphics.MeasureString(companyadd, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(companyadd, phead, headerbrush, headerloc)


        mLine = mLine + 20
        FmtSize = e.Graphics.MeasureString(companyAdd1, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(companyAdd1, phead, headerbrush, headerloc)

        mLine = mLine + 20
        header = Trim(compphon)
        FmtSize = e.Graphics.MeasureString(header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(header, phead, headerbrush, headerloc)

        mLine = mLine + 20
        header = Trim(compemail)
        FmtSize = e.Graphics.MeasureString(header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(header, phead, headerbrush, headerloc)

        mLine = mLine + 25
        ' The date in the title comes from myLastTransactionDateAccounts, not from today's date.
        header = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        phead = New Font("Courier New", 10, FontStyle.Regular)
        FmtSize = e.Graphics.MeasureString(header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (800.0F - FmtSize.Width) / 2, mLine)
        e.Graphics.DrawString(header, phead, headerbrush, headerloc)
        p1 = New Pen(Color.Black, 1)

        ' Rule under the title, spanning the full width from x 50 to 800.
        mLine = mLine + 20
        headerloc1 = New Point(50, mLine)
        headerloc = New Point(800, mLine)
        e.Graphics.DrawLine(p1, headerloc1, headerloc)
        mLine = mLine + 10
        phead = New Font("Arial Narrow", 9, FontStyle.Bold)
        Header = "NAME"
        FmtSize = e.Graphics.MeasureString(("NAME"), phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50, mLine)
        e.Graphics.DrawString(("NAME"), phead, headerbrush, headerloc)

        Header = "NET DUES"
        FmtSize = e.Graphics.MeasureString(("NET DUES"), phead)
        headerbrush = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned in 80-wide columns starting at 310, 390, 470, 550,
        ' 630 and 710, the same x positions used for the amounts of "sub" rows, so each heading
        ' ends where its figures end.
        headerloc = New Point(310 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(("NET DUES"), phead, headerbrush, headerloc)

        ' The five ageing bucket headings are built from the four day limits typed on the form, so
        ' the labels follow whatever ranges the user entered.
        Header = "OD <=" & txtDay1.Text
        FmtSize = e.Graphics.MeasureString(("OD <=" & txtDay1.Text), phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(390 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(("OD <=" & txtDay1.Text), phead, headerbrush, headerloc)

        ' Val runs first and + binds tighter than &, so the lower bound is the previous limit plus
        ' one: with limits 30 and 60 the heading reads "OD 31 to 60".
        Header = "OD " & Val(txtDay1.Text) + 1 & " to " & txtDay2.Text
        FmtSize = e.Graphics.MeasureString(Header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(470 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

        Header = "OD " & Val(txtDay2.Text) + 1 & " to " & txtDay3.Text
        FmtSize = e.Graphics.MeasureString(Header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(550 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

        Header = "OD " & Val(txtDay3.Text) + 1 & " to " & txtDay4.Text
        FmtSize = e.Graphics.MeasureString(Header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(630 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

        ' The last bucket is open-ended, starting one day past the fourth limit.
        Header = "OD >= " & Val(txtDay4.Text) + 1
        FmtSize = e.Graphics.MeasureString(Header, phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(710 + (80 - FmtSize.Width), mLine)
        e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

        mLine = mLine + 25
        headerloc1 = New Point(50, mLine)
        headerloc = New Point(800, mLine)
        e.Graphics.DrawLine(p1, headerloc1, headerloc)

        ' Steps back 10 because each row adds 18 before drawing, so the first row lands 8 below
        ' the heading rule.
        mLine = mLine - 10
        Dim phead1 As New Font("Arial", 12, FontStyle.Bold)
        cnt = 0

        Dim i As Integer
        ' Resumes at curRow, where the previous page stopped; the "row" column of each dt row
        ' picks its layout.
        For i = curRow To dt.Rows.Count - 1

            Dim dk As DataRow

            dk = dt.Rows(i)

            If dk("row") = "main" Then
                ' "main" rows print a bold heading line: lname, city in brackets and phone.
                phead = New Font("Arial", 10, FontStyle.Bold)
                cnt = cnt + 1
                mLine = mLine + 18
                Header = dk("lname") & " (" & dk("city") & ") Phone: " & dk("phone")
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(50, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)
            ElseIf dk("row") = "add" Then
                ' "add" rows print lname followed by the add column in the same bold style.
                phead = New Font("Arial", 10, FontStyle.Bold)
                cnt = cnt + 1
                mLine = mLine + 18
                Header = dk("lname") & " " & dk("add") & ""
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(50, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)
            ElseIf dk("row") = "rec" Then
                ' "rec" rows are italic detail lines with their own column layout: city, date, vcn
                ' cut to its first 15 characters, balance and days overdue.
                phead = New Font("Arial", 10, FontStyle.Italic)
                cnt = cnt + 1
                mLine = mLine + 18
                Header = dk("city") & String.Empty
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(50, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                Header = Format(Convert.ToDateTime(dk("ddate")), "dd-MM-yyyy")
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                ' The date is centred in an 80-wide slot starting at 150.
                headerloc = New Point(150 + (80 - FmtSize.Width) / 2, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                Header = Mid(dk("vcn"), 1, 15)
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(250, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                ' Amounts use Setting.Deci decimal places: with Deci 2 the pattern is "0.00" and a
                ' balance of 1234.5 prints as 1234.50.
                Header = Format(Val(dk("balance")), "0." & New String("0", Setting.Deci))
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                ' Right-aligned so the balance ends at x = 550.
                headerloc = New Point(450 + (100 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                ' Days overdue count from duedate to today, so a due date ten days back prints 10
                ' and a future due date prints a negative number; right-aligned to end at x = 790.
                Header = DateDiff(DateInterval.Day, dk("duedate"), Today.Date).ToString()
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(740 + (50 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)



            ElseIf dk("row") = "sub" Then
                ' "sub" rows are the ageing lines: name, net balance and five bucket amounts
                ' placed under the heading columns.
                cnt = cnt + 1
                mLine = mLine + 18
                ' Shading follows the row index in dt rather than the position on the page, so
                ' every even-indexed "sub" row gets a pale band behind it.
                If i Mod 2 = 0 Then
                    Dim color As System.Drawing.Brush
                    Dim rectangle1 As New RectangleF(50, mLine - 3, 750, 18)
                    color = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(color, rectangle1)
                    color.Dispose()
                End If

                Header = dk("lname") & " (" & dk("city") & ")"
                phead = New Font("Arial Narrow", 8, FontStyle.Regular)
                ' lname and city are cut to 45 characters before drawing in the narrow 8-point
                ' font.
                Header = Mid(Header, 1, 45)

                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(50, mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                phead.Dispose()
                phead = New Font("Arial Narrow", 9, FontStyle.Regular)

                Header = Format(Val(dk("balance")), "0." & New String("0", Setting.Deci))

                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(310 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                ' A null bucket prints as an empty string instead of a zero, leaving the cell
                ' blank.
                If Not IsDBNull(dk("day1")) Then
                    Header = Format(Val(dk("day1")), "0." & New String("0", Setting.Deci))
                Else
                    Header = ""
                End If
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(390 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                If Not IsDBNull(dk("day2")) Then
                    Header = Format(Val(dk("day2")), "0." & New String("0", Setting.Deci))
                Else
                    Header = ""
                End If

                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(470 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                If Not IsDBNull(dk("day3")) Then
                    Header = Format(Val(dk("day3")), "0." & New String("0", Setting.Deci))
                Else
                    Header = ""
                End If

                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(550 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)

                If Not IsDBNull(dk("day4")) Then
                    Header = Format(Val(dk("day4")), "0." & New String("0", Setting.Deci))
                Else
                    Header = ""
                End If
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(630 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)


                If Not IsDBNull(dk("day5")) Then
                    Header = Format(Val(dk("day5")), "0." & New String("0", Setting.Deci))
                Else
                    Header = ""
                End If
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush.Dispose()
                headerbrush = New SolidBrush(Color.Black)
                headerloc = New Point(710 + (80 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)
                headerbrush.Dispose()
                phead.Dispose()

            ElseIf dk("row") = "line" Then
                ' "line" rows draw a short rule from x 350 to 800, under the amount columns only.
                cnt = cnt + 1
                mLine = mLine + 18
                headerloc1 = New Point(350, mLine)
                headerloc = New Point(800, mLine)
                e.Graphics.DrawLine(p1, headerloc1, headerloc)
            ElseIf dk("row") = "total" Then
                ' "total" rows move down only 3 so the figure sits just under the preceding row,
                ' then add 15 after drawing so the following row keeps its spacing.
                phead = New Font("Arial", 10, FontStyle.Bold)
                cnt = cnt + 1
                mLine = mLine + 3
                Header = Format(Val(dk("balance")), "0." & New String("0", Setting.Deci))
                FmtSize = e.Graphics.MeasureString((Header), phead)
                headerbrush = New SolidBrush(Color.Black)
                ' The total is right-aligned to end at x = 640.
                headerloc = New Point(540 + (100 - FmtSize.Width), mLine)
                e.Graphics.DrawString(Header, phead, headerbrush, headerloc)
                mLine = mLine + 15
            End If
            ' Every kind of row counts toward rowPerPage, rules and totals included. curRow moves
            ' past each printed row in both branches, so when the limit is hit the next page
            ' resumes at the row after the last one drawn.
            If cnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If
        Next i
        ' Closing rule 25 below the last row drawn on this page.
        mLine = mLine + 25
        headerloc1 = New Point(50, mLine)
        headerloc = New Point(800, mLine)
        e.Graphics.DrawLine(p1, headerloc1, headerloc)
        '---------------Page Break --------------
        If curPage < totalPage Then
            ' Whether another page follows depends only on curPage against totalPage, not on
            ' whether dt still has rows; curPage is raised here before the note so the note names
            ' the next page.
            e.HasMorePages = True
            curPage = curPage + 1

            mLine = mLine + 10
            phead = New Font("Arial", 10, FontStyle.Regular)
            header = "Continue on Page " & curPage
            FmtSize = e.Graphics.MeasureString(header, phead)
            headerbrush = New SolidBrush(Color.Black)
            headerloc = New Point(50 + (750.0F - FmtSize.Width), mLine)
            e.Graphics.DrawString(header, phead, headerbrush, headerloc)
            Exit Sub
        End If
        '-----------End of Page-----------------
        mLine = mLine + 10
        ' On the last page the end marker is right-aligned to end at x = 800.
        mLine = mLine + 4
        phead = New Font("Arial", 7, FontStyle.Regular)
        header = "**** End of document ****"
        FmtSize = e.Graphics.MeasureString((header), phead)
        headerbrush = New SolidBrush(Color.Black)
        headerloc = New Point(50 + (750.0F - FmtSize.Width), mLine)
        e.Graphics.DrawString(header, phead, headerbrush, headerloc)
        ' "D" adds the print date and "T" the date and time, drawn on the end marker's line but at
        ' the left edge; "N" leaves them out.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                header = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                header = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            FmtSize = e.Graphics.MeasureString((header), phead)
            headerbrush = New SolidBrush(Color.Black)
            headerloc = New Point(50, mLine)
            e.Graphics.DrawString(header, phead, headerbrush, headerloc)
        End If
        ' Resetting here lets the same handler print the report again, for example a preview
        ' followed by a print, from the first row and page.
        curPage = 1
        curRow = 0
        e.HasMorePages = False

    End Sub
End Class
