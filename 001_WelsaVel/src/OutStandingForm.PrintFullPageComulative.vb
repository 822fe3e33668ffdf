' Draws one page of an outstanding-balance report each time it is called as a print-page handler.
' It draws a centred company header, then column headings, then rows from dt starting at curRow;
' each row's "row" value picks the layout. The form-level counters curPage and curRow carry the
' position from one call to the next, and modBillFormating.totalPage decides when printing stops.
' After the last page both counters are reset, so a new print or preview starts from the top.
' Everything is laid out between x = 50 and x = 800.
Imports System.Resources
Imports MaterialSkin
Imports WavesControlsLib
Partial Public Class OutStandingForm
    Inherits Form

    ''' <summary>
    ''' Each call draws one page only. curRow and curPage must keep their values between calls so
    ''' the next page resumes where this one stopped.
    ''' </summary>
    Sub Print_FullPageComulative(sender As Object, e As Printing.PrintPageEventArgs)
        Dim printFont As Font
        Dim l_Str, footNote As String
        Dim PrintBrush As SolidBrush
        Dim lasty As Double
        Dim pnCenter As Point
        Dim PrintFoot As Point


        Dim s As SizeF
        footNote = String.Empty
        l_Str = String.Empty
        ' The "Page : x of y" label is drawn only when a page total is known, that is, when it is
        ' greater than zero.
        If modBillFormating.totalPage > 0 Then

            l_Str = "Page : " & curPage & " of " & modBillFormating.totalPage
            printFont = New Font("Courier New", 8, FontStyle.Bold)
            s = e.Graphics.MeasureString(l_Str, printFont)

            PrintBrush = New SolidBrush(Color.Black)
            ' Right-aligns the label so its right edge sits at x = 800. For example, a width of
            ' 120 gives 50 + 630 = 680, so the text runs from 680 to 800.
            pnCenter = New Point(50 + ((750 - s.Width)) + 0, 10)
            e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        End If
        lasty = 30
        ' printFont and PrintBrush are assigned only inside the page-number block, so these
        ' Nothing checks cover the case where totalPage is 0.
        If printFont IsNot Nothing Then printFont.Dispose()
        printFont = New Font("Times New Roman", 20, FontStyle.Bold)
        s = e.Graphics.MeasureString(compname, printFont)

        If PrintBrush IsNot Nothing Then PrintBrush.Dispose()
        PrintBrush = New SolidBrush(Color.Blue)
        ' Centres the text at x = 450. For example, a width of 300 gives 50 + 250 = 300, so the
        ' text spans 300 to 600.
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(compname, printFont, PrintBrush, pnCenter)

        printFont.Dispose()
        printFont = New Font("Courier New", 14, FontStyle.Regular)
        lasty += 30

        s = e.Graphics.MeasureString(companyadd, printFont)
        ' One brush is reused for the whole page by changing its Color rather than creating a new
        ' brush for each string.
        PrintBrush.Color = Color.Black
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(companyadd, printFont, PrintBrush, pnCenter)

        lasty += 20
        s = e.Graphics.MeasureString(companyAdd1, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(companyAdd1, printFont, PrintBrush, pnCenter)
        lasty += 20

        l_Str = Trim$(compphon)
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        lasty += 20
        l_Str = Trim$(compemail)
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        lasty += 25
        l_Str = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        printFont.Dispose()
        printFont = New Font("Courier New", 10, FontStyle.Regular)
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(50 + CInt((800 - s.Width) / 2), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        ' This pen draws every horizontal rule on the page and is disposed at the end of the
        ' method.
        Dim p1 As New Pen(Color.Black, 1) 'Black pen used to draw line
        lasty += 20

        Dim p1st, p2nd As Point
        p1st = New Point(50, lasty)
        p2nd = New Point(800, lasty)
        e.Graphics.DrawLine(p1, p1st, p2nd)

        lasty += 10
        printFont.Dispose()
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        l_Str = "DATE"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        ' DATE is centred in an 80-unit column that starts at x = 50.
        pnCenter = New Point(50 + CInt((80 - s.Width) / 2), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)


        l_Str = "INVOICE"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(140, lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        l_Str = "AMOUNT"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        ' Money headings are right-aligned in 100-unit columns ending at 440, 540 and 640. O/D
        ' ends at 690 and COMUL. ends at 790.
        pnCenter = New Point(340 + CInt((100 - s.Width)), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        l_Str = "RECEIPT"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(440 + CInt((100 - s.Width)), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        l_Str = "BALANCE"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(540 + CInt((100 - s.Width)), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        l_Str = "O/D"
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(640 + CInt((50 - s.Width)), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        l_Str = "COMUL."
        s = e.Graphics.MeasureString(l_Str, printFont)
        PrintBrush.Color = Color.Black
        pnCenter = New Point(690 + CInt((100 - s.Width)), lasty)
        e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)
        lasty += 25
        p1st = New Point(50, lasty)
        p2nd = New Point(800, lasty)
        e.Graphics.DrawLine(p1, p1st, p2nd)

        ' Each row adds 18 before it is drawn, so backing up 10 places the first row 8 units below
        ' the heading rule.
        lasty -= 10
        printFont.Dispose()
        printFont = New Font("Arial", 12, FontStyle.Bold)
        ' Counts every row drawn on this page, including "line" and "total" rows, and is compared
        ' against rowPerPage.
        Dim blCounter As Integer = 0


        ' Starts at curRow so a continuation page picks up after the last row drawn on the
        ' previous page.
        For i = curRow To dt.Rows.Count - 1
            Dim dr = dt.Rows(i)
            ' Rows whose "row" value matches none of these branches draw nothing and are not
            ' counted, but curRow still moves past them.
            If dr("row") = "index" Then
                ' Each branch disposes the previous font before creating its own, so only one font
                ' is alive at a time.
                printFont.Dispose()
                printFont = New Font("Arial", 11, FontStyle.Italic)
                blCounter += 1
                lasty = lasty + 18
                l_Str = dr("lname") & ""
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Blue
                pnCenter = New Point(60, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

            ElseIf dr("row") = "main" Then
                printFont.Dispose()
                printFont = New Font("Arial", 10, FontStyle.Bold)
                blCounter += 1
                lasty = lasty + 18
                l_Str = dr("lname") & " (" & dr("city") & ") Phone: " & dr("phone")
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(50, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

            ElseIf dr("row") = "add" Then
                printFont.Dispose()
                printFont = New Font("Arial", 10, FontStyle.Bold)
                blCounter += 1
                lasty = lasty + 18
                l_Str = dr("lname") & " " & dr("add") & ""
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(50, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)
            ElseIf dr("row") = "rec" Then
                printFont.Dispose()
                printFont = New Font("Arial", 10, FontStyle.Italic)
                blCounter += 1
                lasty = lasty + 18
                l_Str = dr("city") & String.Empty
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(50, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' "rec" rows use their own offsets: date centred in 150–230, voucher at 250,
                ' balance ending at 550 and day count ending at 790. These differ from the heading
                ' columns.
                l_Str = Format(Convert.ToDateTime(dr.Item("ddate")), "dd-MM-yyyy")
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(150 + CInt((80 - s.Width) / 2), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' Keeps at most the first 15 characters of the voucher number.
                l_Str = Mid(dr.Item("vcn"), 1, 15)
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(250, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' The format string is "0." followed by Setting.Deci zeros. For example, with Deci
                ' = 2 the format is "0.00" and 1234.5 prints as 1234.50.
                l_Str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(450 + CInt((100 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' Whole days from the due date to today. The value is positive when the due date
                ' has passed and negative when it is still ahead.
                l_Str = DateAndTime.DateDiff(DateInterval.Day, dr("duedate"), Today.Date)
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(740 + CInt((50 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

            ElseIf dr("row") = "sub" Then
                printFont.Dispose()
                printFont = New Font("Arial", 10, FontStyle.Regular)
                blCounter += 1
                lasty = lasty + 18
                ' Shading depends on the row's index in dt, not its position on the page, so
                ' alternate "sub" rows stay striped the same way across pages.
                If i Mod 2 = 0 Then
                    ' The band starts 3 above the text and is 18 high, matching the row step, so
                    ' neighbouring bands do not overlap.
                    Dim p3rd As New RectangleF(50, lasty - 3, 750, 18)
                    Dim whiteBrush As Brush
                    whiteBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(whiteBrush, p3rd)
                    whiteBrush.Dispose()
                End If
                ' "sub" rows follow the heading columns: date under DATE, voucher under INVOICE,
                ' then amount, receipt, balance, O/D and cumulative.
                l_Str = Format(Convert.ToDateTime(dr.Item("ddate")), "dd-MM-yyyy")
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(50 + CInt((80 - s.Width) / 2), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                l_Str = Mid(dr.Item("vcn"), 1, 15)
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(150, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                l_Str = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(340 + CInt((100 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' The receipt is taken as final minus balance and is printed only when non-zero.
                ' For example, final 1000 and balance 600 print 400.00 under RECEIPT.
                If Val(dr("final")) - Val(dr("balance")) <> 0 Then
                    l_Str = Format(Val(dr("final")) - Val(dr("balance")), "0." & New String("0", Setting.Deci))
                    s = e.Graphics.MeasureString(l_Str, printFont)
                    PrintBrush.Color = Color.Black
                    pnCenter = New Point(440 + CInt((100 - s.Width)), lasty)
                    e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                End If

                l_Str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(540 + CInt((100 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                l_Str = DateAndTime.DateDiff(DateInterval.Day, dr("duedate"), Today.Date)
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(640 + CInt((50 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                ' The cumulative figure is read ready-made from the row; nothing is summed here.
                l_Str = Format(Val(dr("comulative")), "0." & New String("0", Setting.Deci))
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(690 + CInt((100 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)


            ElseIf dr("row") = "line" Then
                blCounter += 1
                lasty = lasty + 18
                ' "line" rows draw a rule from 350 to 800, beneath the amount columns only.
                p1st = New Point(350, lasty)
                p2nd = New Point(800, lasty)
                e.Graphics.DrawLine(p1, p1st, p2nd)

            ElseIf dr("row") = "total" Then
                printFont.Dispose()
                printFont = New Font("Arial", 10, FontStyle.Bold)
                blCounter += 1
                ' A total that is the first counted row on a page gets 15 units before it and 3
                ' after; otherwise it gets 3 before and 15 after. Either way it advances 18, like
                ' other rows.
                If blCounter = 1 Then
                    lasty = lasty + 15
                Else
                    lasty = lasty + 3

                End If

                l_Str = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(540 + CInt((100 - s.Width)), lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

                If blCounter = 1 Then
                    lasty = lasty + 3
                Else
                    lasty = lasty + 15
                End If
            End If
            ' Once rowPerPage rows have been counted the loop stops. Both branches leave curRow on
            ' the next unread index, so the next call resumes there.
            If blCounter >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If
        Next

        ' Closes the body with a rule 25 units below the last row drawn.
        lasty += 25
        p1st = New Point(50, lasty)
        p2nd = New Point(800, lasty)
        e.Graphics.DrawLine(p1, p1st, p2nd)

        ' Whether another page follows depends only on curPage against totalPage, which is
        ' computed outside this method.
        If curPage < modBillFormating.totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer text is built, so "Continue on Page" shows the
            ' number of the page about to print.
            curPage += 1

            lasty = lasty + 10
            printFont.Dispose()
            printFont = New Font("Arial", 10, FontStyle.Regular)
            l_Str = "Continue on Page " & curPage
            s = e.Graphics.MeasureString(l_Str, printFont)
            PrintBrush.Color = Color.Black
            ' The continuation note is right-aligned to x = 800, using the same rule as the
            ' page-number label.
            pnCenter = New Point(50 + ((750 - s.Width)) + 0, lasty)
            e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

        Else
            lasty = lasty + 10

            ' The end marker sits 14 units below the closing rule.
            lasty = lasty + 4
            printFont.Dispose()
            printFont = New Font("Arial", 7, FontStyle.Regular)
            l_Str = "**** End of document ****"
            s = e.Graphics.MeasureString(l_Str, printFont)
            PrintBrush.Color = Color.Black
            pnCenter = New Point(50 + ((750 - s.Width)) + 0, lasty)
            e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)

            ' "N" suppresses the print stamp, "D" prints today's date and "T" adds the time. The
            ' stamp is left-aligned at x = 50 on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    l_Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    l_Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                s = e.Graphics.MeasureString(l_Str, printFont)
                PrintBrush.Color = Color.Black
                pnCenter = New Point(50, lasty)
                e.Graphics.DrawString(l_Str, printFont, PrintBrush, pnCenter)
            End If
            ' Resetting here lets the next print or preview start from page 1, row 0, without
            ' outside code clearing the counters.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If
        ' Releases the font, brush and pen that were created and reused during this page.
        printFont.Dispose()
        PrintBrush.Dispose()
        p1.Dispose()


    End Sub


End Class
