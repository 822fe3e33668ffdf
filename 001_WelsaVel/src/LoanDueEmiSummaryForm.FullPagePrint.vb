' Prints one page of the outstanding-dues report and is meant to be called once per page as a
' PrintPage handler. Each call draws a company header and a column header, then draws rows of the
' form's table dt from curRow onward until rowPerPage counted rows fill the page. It then decides
' whether another page follows. curPage, curRow and totalPage are shared with the rest of the form
' and carry state between calls. totalPage, rowPerPage and dt must be set before printing starts,
' and the last page resets curPage and curRow so the next print run starts from the top.
Imports System.Drawing.Printing
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The signature matches PrintPageEventHandler. Positions are in page units with a content band
    ''' from x=50 to x=800. Double and Single expressions are passed to Point, which takes Integers,
    ''' so each coordinate is rounded to a whole unit. For example, a text width of 123.4 gives 50 +
    ''' (750 - 123.4) = 676.6, and the text is drawn at 677.
    ''' </summary>
    Sub Print_FullPage(sender As Object, e As PrintPageEventArgs)
        Dim temp As String = String.Empty
        Dim bFont As Font
        Dim bSize As SizeF
        Dim bBrush As SolidBrush
        Dim bPoint As Point

        ' The page counter is drawn only when a page count is known. Its right edge sits at x=800:
        ' a width of 120 gives x = 50 + 630 = 680.
        If totalPage > 0 Then
            temp = "Page : " & curPage & " of " & totalPage
            bFont = New Font("Courier New", 8, FontStyle.Bold)
            bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
            bBrush = New SolidBrush(Color.Black)
            bPoint = New Point(50 + (750 - bSize.Width), 10)
            e.Graphics.DrawString(temp, bFont, bBrush, bPoint)
        End If

        ' yAxix is the running baseline for each printed line. Every block below advances it
        ' before drawing, so the order of the blocks is the order of lines on the page.
        Dim yAxix As Double = 30
        bFont = New Font("Times New Roman", 20, FontStyle.Bold)
        bSize = New SizeF(e.Graphics.MeasureString(compname, bFont))
        bBrush = New SolidBrush(Color.Blue)
        ' Centres the text on x=450 (50 + 800/2). A 300-wide company name starts at 50 + 250 =
        ' 300.
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(compname, bFont, bBrush, bPoint)

        bFont = New Font("Courier New", 14, FontStyle.Regular)
        yAxix += 30
        bSize = New SizeF(e.Graphics.MeasureString(companyadd, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(companyadd, bFont, bBrush, bPoint)

        yAxix += 20
        bSize = New SizeF(e.Graphics.MeasureString(companyAdd1, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(companyAdd1, bFont, bBrush, bPoint)

        yAxix += 20
        ' The phone and email values are trimmed before they are measured, so stray spaces do not
        ' shift the centring.
        temp = Trim(compphon)
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        yAxix += 20
        temp = Trim(compemail)
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        yAxix += 25
        ' The date in the title comes from myLastTransactionDateAccounts, not from today's date.
        temp = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        bFont = New Font("Courier New", 10, FontStyle.Regular)
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (800 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        Dim pn As New Pen(Color.Black, 1)
        yAxix += 20
        Dim ptTo, ptFrom As Point
        ptFrom = New Point(50, yAxix)
        ptTo = New Point(800, yAxix)
        e.Graphics.DrawLine(pn, ptFrom, ptTo)

        ' The header labels line up with the data columns below. DATE is centred in 50–130,
        ' INVOICE starts at 140, AMOUNT, RECEIPT and BALANCE are right-aligned to 450, 550 and
        ' 650, DUE DATE is centred in 660–740, and O/D is right-aligned to 790.
        yAxix += 10
        bFont = New Font("Courier New", 12, FontStyle.Bold)

        temp = "DATE"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(50 + (80 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        temp = "INVOICE"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(140, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        temp = "AMOUNT"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(350 + (100 - bSize.Width), yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        temp = "RECEIPT"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(450 + (100 - bSize.Width), yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)


        temp = "BALANCE"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(550 + (100 - bSize.Width), yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        temp = "DUE DATE"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(660 + (80 - bSize.Width) / 2, yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        temp = "O/D"
        bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
        bBrush = New SolidBrush(Color.Black)
        bPoint = New Point(740 + (50 - bSize.Width), yAxix)
        e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

        yAxix += 25
        ptFrom = New Point(50, yAxix)
        ptTo = New Point(800, yAxix)
        e.Graphics.DrawLine(pn, ptFrom, ptTo)

        ' Moving back by 10 means the first row, which adds 18 before drawing, lands 8 units below
        ' the header rule.
        yAxix -= 10
        Dim smallFont As New Font("Arial", 12, FontStyle.Bold)

        ' Counts only the rows drawn on this page. It is compared with rowPerPage to end the page,
        ' so every recognised row type uses one slot whatever its height.
        Dim curCount As Integer = 0

        ' The loop resumes at curRow, which the previous page left just past its last drawn row.
        ' The "row" column selects the layout. A value that matches none of the branches draws
        ' nothing, does not move yAxix and does not add to curCount.
        For a As Integer = curRow To dt.Rows.Count - 1
            Dim r As DataRow = dt.Rows(a)
            ' An "index" row is a blue italic heading line showing only lname, indented to x=60.
            If r.Item("row") = "index" Then
                bFont = New Font("Arial", 11, FontStyle.Italic)
                curCount += 1

                yAxix += 18
                temp = r.Item("lname") & ""

                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Blue)
                bPoint = New Point(60, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)


            ElseIf r.Item("row") = "main" Then
                ' A "main" row puts sno right-aligned to x=70 and a name/city/phone line starting
                ' at x=80.
                bFont = New Font("Arial", 10, FontStyle.Bold)
                curCount += 1

                yAxix += 18
                temp = r.Item("sno")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(30 + (40 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = r.Item("lname") & " (" & r.Item("city") & ") Phone: " & r.Item("phone")

                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(80, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)


            ElseIf r.Item("row") = "add" Then
                bFont = New Font("Arial", 10, FontStyle.Bold)
                curCount += 1

                yAxix += 18


                ' When comptype contains "FINANCE COMPANY", the phone value is printed before the
                ' name and address; otherwise it is left out.
                If InStr(comptype, "FINANCE COMPANY") > 0 Then
                    temp = r.Item("phone") & " " & r.Item("lname") & " " & r.Item("add") & ""
                Else
                    temp = r.Item("lname") & " " & r.Item("add") & ""
                End If
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(50, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

            ElseIf r.Item("row") = "rec" Then
                ' A "rec" row uses its own column positions, not the header's. City is at 50, the
                ' date is centred in 150–230, vcn is cut to 15 characters at 250, balance is
                ' right-aligned to 550 (the RECEIPT column), and duedays is right-aligned to 790.
                bFont = New Font("Arial", 10, FontStyle.Italic)
                curCount += 1

                yAxix += 18
                temp = r.Item("city") & String.Empty
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(50, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = Format(Convert.ToDateTime(r.Item("ddate")), "dd-MM-yyyy")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(150 + (80 - bSize.Width) / 2, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = Mid(r.Item("vcn"), 1, 15)
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(250, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                ' The format string has Setting.Deci zeros after the point. Deci = 2 gives "0.00",
                ' so 1234.5 prints as 1234.50.
                temp = Format(Val(r.Item("balance")), "0." & New String("0"c, Setting.Deci))
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(450 + (100 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = r.Item("duedays")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(740 + (50 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

            ElseIf r.Item("row") = "sub" Then
                bFont = New Font("Arial", 10, FontStyle.Regular)
                curCount += 1

                yAxix += 18
                ' Shading depends on the row's index in dt, not its position on the page. The
                ' stripe pattern therefore stays the same across page breaks, and rows of other
                ' types break the alternation. The rectangle starts 3 units above the baseline and
                ' is one row (18) high.
                If a Mod 2 = 0 Then
                    Dim backRect As New RectangleF(50, yAxix - 3, 750, 18)
                    Dim brush1 As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brush1, backRect)
                End If

                temp = Format(Convert.ToDateTime(r.Item("ddate")), "dd-MM-yyyy")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(50 + (80 - bSize.Width) / 2, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                ' vcn is cut to its first 25 characters so it stays clear of the AMOUNT column at
                ' 350.
                temp = Mid(r.Item("vcn"), 1, 25)
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(150, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = Format(Val(r.Item("final")), "0." & New String("0"c, Setting.Deci))
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(350 + (100 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                ' A receipt is printed only when final and balance differ. The printed value is
                ' the difference of their magnitudes. For final 1000 and balance 400 it prints
                ' 600; for final -1000 and balance -400 it also prints 600.
                Dim recAmt As Double = Val(r.Item("final")) - Val(r.Item("balance"))
                If recAmt <> 0 Then
                    temp = Format(Math.Abs(Val(r.Item("final"))) - Math.Abs(Val(r.Item("balance"))), "0." & New String("0"c, Setting.Deci))
                    bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                    bBrush = New SolidBrush(Color.Black)
                    bPoint = New Point(450 + (100 - bSize.Width), yAxix)
                    e.Graphics.DrawString(temp, bFont, bBrush, bPoint)
                End If

                temp = Format(Val(r.Item("balance")), "0." & New String("0"c, Setting.Deci))
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(550 + (100 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                ' The due date is right-aligned to x=740, while its header is centred in 660–740.
                temp = r.Item("duedate")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(660 + (80 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = r.Item("duedays")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(740 + (50 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

            ElseIf r.Item("row") = "subi" Then
                ' A "subi" row is a smaller italic detail line. Its amount is right-aligned to
                ' x=520, between the AMOUNT and RECEIPT columns, and it shows no receipt or
                ' balance.
                bFont = New Font("Arial", 8, FontStyle.Italic)
                curCount += 1

                yAxix += 18
                If a Mod 2 = 0 Then
                    Dim backRect As New RectangleF(50, yAxix - 3, 750, 18)
                    Dim brush1 As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brush1, backRect)
                End If

                temp = Format(Convert.ToDateTime(r.Item("ddate")), "dd-MM-yyyy")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(50 + (80 - bSize.Width) / 2, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = Mid(r.Item("vcn"), 1, 25)
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(150, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = Format(Val(r.Item("final")), "0." & New String("0"c, Setting.Deci))
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(420 + (100 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = r.Item("duedate")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(660 + (80 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                temp = r.Item("duedays")
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(740 + (50 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

            ElseIf r.Item("row") = "line" Then
                ' A "line" row draws a rule only under the amount columns (350–800). It still
                ' moves down a full row and uses one of the page's row slots.
                curCount += 1

                yAxix += 18
                ptFrom = New Point(350, yAxix)
                ptTo = New Point(800, yAxix)
                e.Graphics.DrawLine(pn, ptFrom, ptTo)

            ElseIf r.Item("row") = "total" Then
                bFont = New Font("Arial", 10, FontStyle.Bold)
                curCount += 1

                ' A total row uses 18 units in all, split so the gap sits on the side away from
                ' the page header. As the first row on a page it adds 15 before drawing and 3
                ' after; anywhere else it adds 3 before and 15 after, leaving space below the
                ' total.
                If curCount = 1 Then yAxix += 15 Else yAxix += 3


                ' Only the balance is printed for a total, right-aligned to x=650 under BALANCE.
                temp = Format(Val(r.Item("balance")), "0." & New String("0"c, Setting.Deci))
                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(550 + (100 - bSize.Width), yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

                If curCount = 1 Then yAxix += 3 Else yAxix += 15

            End If

            ' Once rowPerPage counted rows are on the page, the loop stops. curRow is set past
            ' this row so the next call starts with the following row.
            If curCount >= (rowPerPage) Then
                curRow = a + 1
                Exit For
            End If

            ' Every row, drawn or not, moves curRow forward. If the loop runs to the end of dt,
            ' curRow becomes dt.Rows.Count.
            curRow = a + 1
        Next

        yAxix += 25
        ptFrom = New Point(50, yAxix)
        ptTo = New Point(800, yAxix)
        e.Graphics.DrawLine(pn, ptFrom, ptTo)

        ' totalPage, not the number of rows left, decides whether another page is requested. It
        ' has to agree with how many pages rowPerPage-sized chunks of dt will take. curPage is
        ' increased before the note is built, so the note names the next page's number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            yAxix += 10
            bFont = New Font("Arial", 10, FontStyle.Regular)
            temp = "Continue on Page " & curPage
            bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
            bBrush = New SolidBrush(Color.Black)
            bPoint = New Point(50 + (750 - bSize.Width), yAxix)
            e.Graphics.DrawString(temp, bFont, bBrush, bPoint)
        Else
            ' On the last page the footer sits 14 units below the closing rule.
            yAxix += 10

            yAxix += 4
            bFont = New Font("Arial", 7, FontStyle.Regular)
            temp = "**** End of document ****"
            bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
            bBrush = New SolidBrush(Color.Black)
            bPoint = New Point(50 + (750 - bSize.Width), yAxix)
            e.Graphics.DrawString(temp, bFont, bBrush, bPoint)

            ' Setting.PrintReportDateTime selects the print stamp: "N" prints none, "D" prints the
            ' date, and "T" prints the date and time. The stamp is drawn at the left margin on the
            ' same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    temp = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")

                ElseIf Setting.PrintReportDateTime = "T" Then
                    temp = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                bSize = New SizeF(e.Graphics.MeasureString(temp, bFont))
                bBrush = New SolidBrush(Color.Black)
                bPoint = New Point(50, yAxix)
                e.Graphics.DrawString(temp, bFont, bBrush, bPoint)
            End If
            ' Resetting the paging state here lets a later print or preview of the same form start
            ' again from page 1 and row 0.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If

    End Sub
End Class
