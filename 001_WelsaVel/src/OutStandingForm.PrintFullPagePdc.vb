' Draws one page of an outstanding-balances report as a PrintPage handler, including a post-dated
' cheque (PDC) column. Each page gets an optional page counter, a centred company header, a dated
' title and column headings. It then walks the DataTable dt from curRow, choosing a layout for
' each row by its "row" column, until rowPerPage rows have been counted. The state that carries
' between calls is curPage, curRow, totalPage and rowPerPage. After the last page the handler
' resets curPage and curRow, so the next print run starts again from the top.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The print document calls this once per page, and it only paints the current page. It relies
    ''' on curRow and curPage keeping their values from the previous call, so it knows where to
    ''' resume.
    ''' </summary>
    Sub Print_FullPagePDC(sender As Object, e As PrintPageEventArgs)
        Dim cTempPrint As String = String.Empty
        Dim sngTop As Double
        Dim cTitle As String = String.Empty, myFont As Font
        Dim myPen As Pen
        Dim mybrush As SolidBrush
        Dim myPoint As Point, secPoint As Point, myPointF As PointF
        Dim fsize As SizeF
        Dim i As Integer
        ' The page counter is skipped when totalPage is 0. It is right-aligned so that its text
        ' ends at x=800: x = 50 + 750 - width, so a 100-wide string starts at 700.
        If modBillFormating.totalPage > 0 Then
            cTitle = "Page : " & curPage & " of " & modBillFormating.totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            fsize = e.Graphics.MeasureString(cTitle, myFont)
            ' Building an integer Point rounds the measured Single width, so every drawn position
            ' lands on whole units.
            myPointF = New Point(50 + (750 - fsize.Width), 10)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(myPointF.X, myPointF.Y)
            e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
        End If
        ' sngTop is the running vertical cursor. Each block below moves it down by a fixed step
        ' before drawing.
        sngTop = 30
        myFont = New Font("Times New Roman", 20, FontStyle.Bold)
        fsize = e.Graphics.MeasureString(compname, myFont)
        ' The header lines are centred with x = 50 + (800 - width) / 2. For example, a 300-wide
        ' name starts at 50 + 250 = 300.
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Blue)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(compname, myFont, mybrush, myPoint)

        ' This 14-point font stays in use for both address lines, the phone line and the email
        ' line. Only the title line below replaces it.
        myFont = New Font("Courier New", 14, FontStyle.Regular)
        sngTop = sngTop + 30
        fsize = e.Graphics.MeasureString(companyadd, myFont)
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(companyadd, myFont, mybrush, myPoint)

        sngTop = sngTop + 20
        fsize = e.Graphics.MeasureString(companyAdd1, myFont)
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(companyAdd1, myFont, mybrush, myPoint)

        sngTop = sngTop + 20
        ' Phone and email are trimmed before measuring, so stray spaces do not shift the centring.
        cTitle = Trim(compphon)
        fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        sngTop = sngTop + 20
        cTitle = Trim(compemail)
        fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        sngTop = sngTop + 25
        ' The "as on" date comes from myLastTransactionDateAccounts, not from today's date.
        cTitle = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(50 + (800 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        myPen = New Pen(Drawing.Color.Black, 1)
        ' All full-width rules run from x=50 to x=800, the same span the right-aligned text uses.
        sngTop = sngTop + 20 : myPoint = New Point(50, sngTop) : secPoint = New Point(800, sngTop)
        e.Graphics.DrawLine(myPen, myPoint, secPoint)
        sngTop = sngTop + 10

        ' These headings set the column grid that the data rows reuse: date centred in 50–130,
        ' amount ending at 350, receipt ending at 450, PDC ending at 550, balance ending at 650,
        ' due date around 660–740 and overdue days ending at 790.
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        cTitle = "DATE" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(50 + (80 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "INVOICE" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPoint = New Point(140, sngTop) : mybrush = New SolidBrush(Color.Black)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "AMOUNT" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        ' Numeric headings are right-aligned with x = left + (100 - width). A 60-wide "AMOUNT"
        ' starts at 290 and ends at 350, the same edge as the amounts below it.
        myPointF = New Point(250 + (100 - fsize.Width), sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "RECEIPT" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(350 + (100 - fsize.Width), sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "PDC REC." : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(450 + (100 - fsize.Width), sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "BALANCE" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(550 + (100 - fsize.Width), sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "DUE DATE" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(660 + (80 - fsize.Width) / 2, sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        cTitle = "O/D" : fsize = e.Graphics.MeasureString(cTitle, myFont)
        myPointF = New Point(740 + (50 - fsize.Width), sngTop)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(myPointF.X, myPointF.Y)
        e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

        sngTop = sngTop + 25 : myPoint = New Point(50, sngTop) : secPoint = New Point(800, sngTop)
        e.Graphics.DrawLine(myPen, myPoint, secPoint)
        ' The cursor is pulled back by 10 because every row adds 18 before it draws. The first row
        ' therefore sits 8 below the heading rule.
        sngTop = sngTop - 10
        myFont = New Font("Arial", 12, FontStyle.Bold)
        ' i counts the rows drawn on this page and is compared with rowPerPage. Only rows whose
        ' "row" value matches one of the branches increase it.
        i = 0
        ' Starting at curRow resumes exactly where the previous page stopped.
        For r = curRow To dt.Rows.Count - 1
            Dim dRow As DataRow = dt.Rows(r)
            ' The "row" column says how to draw the row. A value that matches no branch draws
            ' nothing and does not count toward rowPerPage, but curRow still moves past it.
            If dRow("row") = "index" Then
                ' The font and brush are disposed and rebuilt for every row, so each branch sets
                ' its own style without leaking the previous one.
                myFont.Dispose() : myFont = New Font("Arial", 11, FontStyle.Italic)
                i = i + 1
                sngTop = sngTop + 18
                cTitle = dRow("lname") & ""
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Blue)
                myPoint = New Point(60, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            ElseIf dRow("row") = "main" Then
                myFont.Dispose() : myFont = New Font("Arial", 10, FontStyle.Bold)
                i = i + 1
                sngTop = sngTop + 18
                ' A "main" row is a party heading: name, city in brackets and phone, starting at
                ' the left margin.
                cTitle = dRow("lname") & " (" & dRow("city") & ") Phone: " & dRow("phone")
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            ElseIf dRow("row") = "add" Then
                myFont.Dispose() : myFont = New Font("Arial", 10, FontStyle.Bold)
                i = i + 1
                sngTop = sngTop + 18
                cTitle = dRow("lname") & " " & dRow("add") & ""
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

            ElseIf dRow("row") = "rec" Then
                ' An "rec" row prints its city text at the left, then its date, its vcn cut to 15
                ' characters, its balance under the PDC column and its overdue days.
                myFont.Dispose() : myFont = New Font("Arial", 10, FontStyle.Italic)
                i = i + 1
                sngTop = sngTop + 18
                cTitle = dRow("city") & String.Empty
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = Format(CDate(dRow("ddate")), "dd-MM-yyyy")
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(150 + (80 - fsize.Width) / 2, sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = Mid(dRow("vcn"), 1, 15) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(250, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                ' The number format is "0." followed by Setting.Deci zeros. With Deci=2 it becomes
                ' "0.00", so 1234.5 prints as "1234.50".
                cTitle = Format(Val(dRow("balance")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(450 + (100 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                ' DateDiff counts days from the due date to today. A due date of the 10th printed
                ' on the 25th gives 15, and a future due date gives a negative number.
                cTitle = DateDiff(DateInterval.Day, dRow("duedate"), Today.Date) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(740 + (50 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            ElseIf dRow("row") = "sub" Then
                myFont.Dispose() : myFont = New Font("Arial", 10, FontStyle.Regular)
                i = i + 1
                sngTop = sngTop + 18
                ' Shading depends on the row's index in dt, not its position on the page. The band
                ' pattern therefore continues across page breaks, and only "sub" and "subi" rows
                ' get a band.
                If r Mod 2 = 0 Then
                    Dim FillBrush As Brush
                    ' The band starts 3 above the text and is 18 high, matching the 18-unit row
                    ' step, so bands on adjacent rows meet without overlapping.
                    Dim FillRect As RectangleF = New RectangleF(50, sngTop - 3, 750, 18)
                    FillBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(FillBrush, FillRect)
                    FillBrush.Dispose()
                End If

                ' A "sub" row is one invoice line. Its fields fill the heading grid, left to
                ' right, from the date to the overdue days.
                cTitle = Format(CDate(dRow("ddate")), "dd-MM-yyyy")
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(50 + (80 - fsize.Width) / 2, sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                ' The vcn text is cut to 25 characters so it stays inside the invoice column
                ' before the amount column begins at 250.
                cTitle = Mid(dRow("vcn"), 1, 25) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(150, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = Format(Val(dRow("final")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(250 + (100 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                ' The receipt cell is left blank unless the test above finds a difference. The
                ' printed figure is |final| - |balance| - pdless; for example, 1000, 300 and 200
                ' print as 500.
                If Val(dRow("final")) - Val(dRow("balance") + Val(dRow("pdless"))) <> 0 Then
                    cTitle = Format(System.Math.Abs(Val(dRow("final"))) - System.Math.Abs(Val(dRow("balance"))) - Val(dRow("pdless")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                    myPointF = New Point(350 + (100 - fsize.Width), sngTop)
                    mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(myPointF.X, myPointF.Y)
                    e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
                End If
                ' The PDC column is drawn only when pdless is non-zero, so rows without a
                ' post-dated cheque show a blank there.
                If Val(dRow("pdless")) <> 0 Then
                    cTitle = Format(Val(dRow("pdless")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                    myPointF = New Point(450 + (100 - fsize.Width), sngTop)
                    mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(myPointF.X, myPointF.Y)
                    e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
                End If

                cTitle = Format(Val(dRow("balance")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(550 + (100 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                ' Unlike its centred heading, this due date is right-aligned to end at x=740.
                cTitle = Format(CDate(dRow("duedate")), "dd-MM-yyyy") : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(660 + (80 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = DateDiff(DateInterval.Day, dRow("duedate"), Today.Date) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(740 + (50 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            ElseIf dRow("row") = "subi" Then
                ' A "subi" row uses a smaller italic font and prints only the date, the vcn and
                ' final. Its amount ends at x=520, between the amount and PDC columns.
                myFont.Dispose() : myFont = New Font("Arial", 8, FontStyle.Italic)
                i = i + 1
                sngTop = sngTop + 18
                If r Mod 2 = 0 Then
                    Dim FillBrush As Brush
                    Dim FillRect As RectangleF = New RectangleF(50, sngTop - 3, 750, 18)
                    FillBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(FillBrush, FillRect)
                    FillBrush.Dispose()
                End If

                cTitle = Format(CDate(dRow("ddate")), "dd-MM-yyyy")
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(50 + (80 - fsize.Width) / 2, sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = Mid(dRow("vcn"), 1, 25) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(150, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

                cTitle = Format(Val(dRow("final")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(420 + (100 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            ElseIf dRow("row") = "line" Then
                ' A "line" row draws a rule from x=350 to 800 across the numeric columns, ready
                ' for the total below it. It still counts as one row.
                i = i + 1
                sngTop = sngTop + 18
                myPoint = New Point(350, sngTop) : secPoint = New Point(800, sngTop)
                e.Graphics.DrawLine(myPen, myPoint, secPoint)
            ElseIf dRow("row") = "total" Then
                myFont.Dispose() : myFont = New Font("Arial", 10, FontStyle.Bold)
                i = i + 1
                ' A total that opens a page (i=1) gets 15 above and 3 below. Otherwise it gets 3
                ' above, tucking under the preceding line row, and 15 below. Both cases move the
                ' cursor 18 in total.
                If i = 1 Then sngTop = sngTop + 15 Else sngTop = sngTop + 3
                cTitle = Format(Val(dRow("balance")), "0." & New String("0", Setting.Deci)) : fsize = e.Graphics.MeasureString(cTitle, myFont)
                myPointF = New Point(550 + (100 - fsize.Width), sngTop)
                mybrush.Dispose() : mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(myPointF.X, myPointF.Y)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
                If i = 1 Then sngTop = sngTop + 3 Else sngTop = sngTop + 15
            End If
            ' When the page quota is reached, curRow is set to the next unread row and the loop
            ' stops. Otherwise curRow moves forward on every row, so after a full pass it equals
            ' dt.Rows.Count.
            If i >= rowPerPage Then curRow = r + 1 : Exit For
            curRow = r + 1
        Next

        ' The closing rule sits 25 below the last drawn row.
        sngTop = sngTop + 25 : myPoint = New Point(50, sngTop) : secPoint = New Point(800, sngTop)
        e.Graphics.DrawLine(myPen, myPoint, secPoint)
        myPen.Dispose()
        ' Whether another page follows depends only on curPage against totalPage, not on how many
        ' rows are left in dt.
        If curPage < modBillFormating.totalPage Then
            ' curPage is advanced before the footer is drawn, so page 1 of 3 prints "Continue on
            ' Page 2".
            e.HasMorePages = True : curPage = curPage + 1
            sngTop = sngTop + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            cTitle = "Continue on Page " & curPage
            fsize = e.Graphics.MeasureString(cTitle, myFont)
            myPointF = New Point(50 + (750 - fsize.Width), sngTop)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(myPointF.X, myPointF.Y)
            e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            Exit Sub
        Else
            ' The end marker sits 14 below the closing rule and is right-aligned to end at x=800.
            sngTop = sngTop + 10 : sngTop = sngTop + 4
            myFont = New Font("Arial", 7, FontStyle.Regular)
            cTitle = "**** End of document ****"
            fsize = e.Graphics.MeasureString(cTitle, myFont)
            myPointF = New Point(50 + (750 - fsize.Width), sngTop)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(myPointF.X, myPointF.Y)
            e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)

            ' "N" prints no stamp, "D" prints the date and "T" prints the date and time,
            ' left-aligned on the same line as the end marker. Any other value leaves cTitle
            ' holding the end-marker text, which is then drawn a second time at the left.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    cTitle = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    cTitle = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                fsize = e.Graphics.MeasureString(cTitle, myFont)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, sngTop)
                e.Graphics.DrawString(cTitle, myFont, mybrush, myPoint)
            End If

            ' Resetting the page and row counters and clearing HasMorePages ends the print job.
            ' The next print starts again at page 1, row 0.
            curPage = 1 : curRow = 0
            e.HasMorePages = False
        End If
    End Sub

End Class
