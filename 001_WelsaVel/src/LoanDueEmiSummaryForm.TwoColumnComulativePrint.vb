' Draws one page of a two-column outstanding report from the rows of dt, and is shaped as a
' PrintPage handler that the print engine calls once per page. Each call prints the company
' header, the report date and both sets of column headings. It then walks dt from curRow, filling
' the left column until rowPerPage rows are placed before continuing in the right column, and
' saves the next unprinted row back into curRow. The fields curPage, totalPage, curRow, rowPerPage
' and dt are shared across calls and must be set before printing starts. On the last page curPage
' and curRow are reset so a later run starts from the top.
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    Public Sub Print_2COLUMN_COMULATIVE(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim myBrush As System.Drawing.SolidBrush
        Dim myPen As Pen
        Dim vTop As Double
        Dim drawFont As Font
        Dim drawFont1 As Font
        Dim drawSize As SizeF
        Dim vText As String = String.Empty
        Dim drawPoint As Point
        Dim drawPoint1 As Point

        ' The page counter is skipped entirely when totalPage is zero or less, so callers that
        ' never compute a page total get no counter.
        If totalPage > 0 Then               ' print page no center
            vText = "Page : " & curPage & " of " & totalPage
            drawFont = New Font("Courier New", 8, FontStyle.Bold)
            drawSize = e.Graphics.MeasureString(vText, drawFont)
            myBrush = New SolidBrush(Color.Black)
            ' Right-aligned so the text ends at x 800: a string measuring 100 wide is drawn from x
            ' 700.
            drawPoint = New Point(50 + (750 - drawSize.Width), 10)
            e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
        End If

        ' vTop is the running y position in page units; every block below advances it before
        ' drawing, so the order of these blocks fixes the vertical layout.
        vTop = 30
        drawFont = New Font("Times New Roman", 20, FontStyle.Bold)
        drawSize = e.Graphics.MeasureString(compname, drawFont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centring uses 50 + (800 - width) / 2, so a name measuring 300 wide starts at x 300 and
        ' its middle falls at x 450.
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(compname, drawFont, myBrush, drawPoint)

        drawFont = New Font("Courier New", 14, FontStyle.Regular)
        vTop = vTop + 30

        drawSize = e.Graphics.MeasureString(companyadd, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(companyadd, drawFont, myBrush, drawPoint)

        vTop = vTop + 20
        drawSize = e.Graphics.MeasureString(companyAdd1, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(companyAdd1, drawFont, myBrush, drawPoint)

        vTop = vTop + 20
        ' Trim drops surrounding spaces from the phone text so the centring measures only the
        ' visible characters.
        vText = Trim(compphon)
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vTop = vTop + 20
        vText = Trim(compemail)
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vTop = vTop + 25
        ' The heading date comes from transactionmodule.myLastTransactionDateAccounts rather than
        ' the current date, shown as two-digit day, short month name and four-digit year.
        vText = "OUTSTANDING AS ON " & Format(transactionmodule.myLastTransactionDateAccounts, "dd-MMM-yyyy")
        drawFont = New Font("Courier New", 10, FontStyle.Regular)
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((800 - drawSize.Width) / 2), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        ' This single pen draws every horizontal rule, the per-column line rows and the column
        ' divider; it is disposed only at the two exits near the end of the method.
        myPen = New Pen(Color.Black, 1)
        vTop = vTop + 20
        drawPoint = New Point(50, vTop)
        drawPoint1 = New Point(800, vTop)
        e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)

        Dim ly As Double
        ' topLine keeps the y of this rule so the vertical divider between the two columns can
        ' start here once the detail rows are done.
        Dim topLine As Double = vTop
        vTop = vTop + 10
        ' row counts detail rows placed on this page across both columns; it drives both the
        ' switch to the right column and the page break.
        Dim row As Integer
        row = 0

        drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
        vText = "DATE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50, vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "INVOICE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(100, vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)


        ' Numeric headings are right-aligned in a 60-wide slot with x + (60 - width), so AMOUNT
        ' ends at x 220, the same right edge as the amounts printed under it.
        vText = "AMOUNT"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(160 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "RECEIPT"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(220 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "BALANCE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(280 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        ' O/D sits in a narrower 20-wide slot ending at x 360, matching the overdue-day figures
        ' below it.
        vText = "O/D"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(340 + (20 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "COMUL."
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(360 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        ' The right-hand headings repeat the left set shifted 380 to the right (430 for 50, 480
        ' for 100, 540 for 160, and so on up to 740 for 360).
        vText = "DATE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(430, vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "INVOICE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(480, vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)


        vText = "AMOUNT"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(540 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "RECEIPT"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(600 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "BALANCE"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(660 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "O/D"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(720 + (20 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vText = "COMUL."
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(740 + (60 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        vTop = vTop + 25

        drawPoint = New Point(50, vTop)
        drawPoint1 = New Point(800, vTop)
        e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)

        ' Stepping back 10 means the first detail row, which adds 18 before drawing, lands 8 below
        ' the rule under the headings.
        vTop = vTop - 10

        drawFont1 = New Font("Arial", 12, FontStyle.Bold)     ' detail

        ' pg selects the column being filled, 1 for left and 2 for right. sr stays 0 in this
        ' method, so the column and page tests reduce to rowPerPage and rowPerPage * 2.
        Dim pg As Integer = 1, sr As Integer = 0

        ' Starting at curRow lets each call resume where the previous page stopped; the loop runs
        ' to the end of dt unless a full page exits early.
        For i = curRow To dt.Rows.Count - 1
            Dim dtr As DataRow
            dtr = dt.Rows(i)
            If pg = 1 Then
                ' The dt column "row" names each row's kind: index, main, add, rec, sub, line or
                ' total. A row of any other kind draws nothing and does not advance row or vTop.
                If dtr("row") = "index" Then
                    drawFont = New Font("Arial", 10, FontStyle.Italic)
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("lname") & ""
                    drawSize = New SizeF(e.Graphics.MeasureString(vText, drawFont))
                    ' The brush created for the header is reused for every detail row; each branch
                    ' sets Color explicitly, so a blue index row does not leak its colour into
                    ' later rows.
                    myBrush.Color = Color.Blue
                    drawPoint = New Point(55, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "main" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    row = row + 1
                    vTop = vTop + 18
                    ' A main row joins lname, city and phone into one heading line drawn at the
                    ' column's left edge.
                    vText = dtr("lname") & " (" & dtr("city") & ") Phone: " & dtr("phone")
                    ' The 8-point font just created is released at once and replaced by one sized
                    ' to the text length.
                    drawFont.Dispose()
                    ' Longer headings get smaller type: over 75 characters prints at 6 points, 61
                    ' to 75 at 7 points, and anything shorter at 8 points.
                    If vText.Length > 75 Then
                        drawFont = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf vText.Length > 60 Then
                        drawFont = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(50, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "add" Then
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("lname") & " " & dtr("add") & ""
                    ' Mid keeps at most the first 90 characters, so an add row never exceeds 90
                    ' characters before the same length-based font choice is applied.
                    vText = Mid(vText, 1, 90)
                    If vText.Length > 75 Then
                        drawFont = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf vText.Length > 60 Then
                        drawFont = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(50, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "rec" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Italic)
                    row = row + 1
                    vTop = vTop + 18
                    ' A rec row prints city, the date with a four-digit year, the first 15
                    ' characters of vcn, the balance ending at x 280 and the overdue days ending
                    ' at x 300. These positions differ from the sub row layout.
                    vText = dtr("city") & String.Empty
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(50, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    ' Convert.ToDateTime requires ddate to hold a value convertible to a date; the
                    ' same applies to duedate via CDate below.
                    vText = Format(Convert.ToDateTime(dtr("ddate")), "dd-MM-yyyy")
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(80, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Mid(dtr("vcn"), 1, 15)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(150, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(220 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    ' DateDiff counts whole days from duedate to today: a due date ten days back
                    ' prints 10, and one still in the future prints a negative number. Assigning
                    ' the result to vText turns it into text.
                    vText = DateDiff(DateInterval.Day, CDate(dtr("duedate")), Today.Date)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(280 + (20 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)



                ElseIf dtr("row") = "sub" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Regular)
                    row = row + 1
                    vTop = vTop + 18
                    ' The shading test uses the dt index i rather than row, so bands follow the
                    ' data's even positions. A band starts 3 above the text and spans the full
                    ' 370-wide column.
                    If i Mod 2 = 0 Then
                        Dim shade As Brush
                        Dim rect As RectangleF = New RectangleF(50, vTop - 3, 370, 18)
                        ' RGB builds an OLE colour value that FromOle turns back into a Color; the
                        ' shade brush is disposed right after the fill because it is recreated for
                        ' each shaded row.
                        shade = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(shade, rect)
                        shade.Dispose()
                    End If
                    vText = Format(Convert.ToDateTime(dtr("ddate")), "dd-MM-yy")
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(50, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Mid(dtr("vcn"), 1, 15)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(100, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    ' Amounts use Setting.Deci decimal places, so with Deci set to 2 a value of
                    ' 1234.5 prints as 1234.50. Val reads the leading number from the cell's text.
                    vText = Format(Val(dtr("final")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(160 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    ' The receipt is final minus balance and is printed only when nonzero. For
                    ' example, final 1000 and balance 600 print 400.00 with two decimals, while an
                    ' untouched item leaves the RECEIPT cell blank.
                    If Val(dtr("final")) - Val(dtr("balance")) <> 0 Then
                        vText = Format(Val(dtr("final")) - Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                        drawSize = e.Graphics.MeasureString(vText, drawFont)
                        myBrush.Color = Color.Black
                        drawPoint = New Point(220 + (60 - drawSize.Width), vTop)
                        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                    End If
                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(280 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = DateDiff(DateInterval.Day, CDate(dtr("duedate")), Today.Date)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(340 + (20 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    ' The cumulative figure is taken ready-made from dt; this method only formats
                    ' and right-aligns it so it ends at x 420.
                    vText = Format(Val(dtr("comulative")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(360 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                ElseIf dtr("row") = "line" Then
                    ' A line row draws a rule across the current column only, from x 50 to x 420
                    ' on the left, and uses one row slot of 18.
                    row = row + 1
                    vTop = vTop + 18
                    drawPoint = New Point(50, vTop)
                    drawPoint1 = New Point(420, vTop)
                    e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)
                ElseIf dtr("row") = "total" Then
                    drawFont = New Font("Arial Narrow", 9, FontStyle.Bold)
                    row = row + 1
                    ' A total row still consumes 18 in all. When it is the first row on the page
                    ' it takes 15 before and 3 after; otherwise it takes 3 before and 15 after,
                    ' placing the amount just under the preceding rule.
                    If row = 1 Then
                        vTop = vTop + 15
                    Else
                        vTop = vTop + 3
                    End If
                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(280 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                    If row = 1 Then
                        vTop = vTop + 3
                    Else
                        vTop = vTop + 15
                    End If

                End If

            Else
                ' The right-column branch repeats the left one with x positions moved into the 430
                ' to 800 band. The rec row here uses its own offsets (460, 540, 610 and 670).
                If dtr("row") = "index" Then
                    drawFont = New Font("Arial", 10, FontStyle.Italic)
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("lname") & ""
                    drawSize = New SizeF(e.Graphics.MeasureString(vText, drawFont))
                    myBrush.Color = Color.Blue
                    drawPoint = New Point(435, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "main" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("lname") & " (" & dtr("city") & ") Phone: " & dtr("phone")
                    drawFont.Dispose()
                    If vText.Length > 75 Then
                        drawFont = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf vText.Length > 60 Then
                        drawFont = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(430, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "add" Then
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("lname") & " " & dtr("add") & ""
                    vText = Mid(vText, 1, 90)
                    If vText.Length > 75 Then
                        drawFont = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf vText.Length > 60 Then
                        drawFont = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        drawFont = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(430, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                ElseIf dtr("row") = "rec" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Italic)
                    row = row + 1
                    vTop = vTop + 18
                    vText = dtr("city") & String.Empty
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(430, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Format(Convert.ToDateTime(dtr("ddate")), "dd-MM-yyyy")
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(460, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Mid(dtr("vcn"), 1, 15)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(540, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(610 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = DateDiff(DateInterval.Day, CDate(dtr("duedate")), Today.Date)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(670 + (20 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)



                ElseIf dtr("row") = "sub" Then
                    drawFont = New Font("Arial Narrow", 8, FontStyle.Regular)
                    row = row + 1
                    vTop = vTop + 18
                    If i Mod 2 = 0 Then
                        Dim shade As Brush
                        Dim rect As RectangleF = New RectangleF(430, vTop - 3, 370, 18)
                        shade = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(shade, rect)
                        shade.Dispose()
                    End If
                    vText = Format(Convert.ToDateTime(dtr("ddate")), "dd-MM-yy")
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(430, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Mid(dtr("vcn"), 1, 15)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(480, vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Format(Val(dtr("final")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(540 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    If Val(dtr("final")) - Val(dtr("balance")) <> 0 Then
                        vText = Format(Val(dtr("final")) - Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                        drawSize = e.Graphics.MeasureString(vText, drawFont)
                        myBrush.Color = Color.Black
                        drawPoint = New Point(600 + (60 - drawSize.Width), vTop)
                        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                    End If
                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(660 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = DateDiff(DateInterval.Day, CDate(dtr("duedate")), Today.Date)
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(720 + (20 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                    vText = Format(Val(dtr("comulative")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(740 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

                ElseIf dtr("row") = "line" Then
                    row = row + 1
                    vTop = vTop + 18
                    drawPoint = New Point(430, vTop)
                    drawPoint1 = New Point(800, vTop)
                    e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)
                ElseIf dtr("row") = "total" Then
                    drawFont = New Font("Arial Narrow", 9, FontStyle.Bold)
                    row = row + 1
                    ' The right column compares row with 49 where the left compares it with 1.
                    ' Either way the total row advances vTop by 18 in all.
                    If row = 49 Then
                        vTop = vTop + 15
                    Else
                        vTop = vTop + 3
                    End If
                    vText = Format(Val(dtr("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    drawSize = e.Graphics.MeasureString(vText, drawFont)
                    myBrush.Color = Color.Black
                    drawPoint = New Point(660 + (60 - drawSize.Width), vTop)
                    e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
                    If row = 49 Then
                        vTop = vTop + 3
                    Else
                        vTop = vTop + 15
                    End If

                End If
            End If

            ' The font for this row is disposed on every pass; each row kind that draws text
            ' creates a fresh one.
            drawFont.Dispose()
            ' Once the left column holds rowPerPage rows, ly records its bottom plus 25 and vTop
            ' is wound back by rowPerPage * 18, the height those rows used, so the right column
            ' starts level with the left. For example, a rowPerPage of 40 rewinds 720.
            If row >= rowPerPage And pg = 1 Then
                ly = vTop + 25
                pg = 2
                vTop = vTop - ((rowPerPage - sr) * 18)
            End If
            ' When both columns together reach rowPerPage * 2 rows, curRow is set to the row after
            ' the last one printed so the next PrintPage call resumes there.
            If row + sr >= rowPerPage * 2 Then
                curRow = i + 1
                Exit For
            End If

        Next
        ' If the right column was reached, the closing rule goes at ly; otherwise it goes 25 below
        ' the last row, and ly takes that value so the divider ends on the same rule.
        vTop = vTop + 25
        If ly > 0 Then
            vTop = ly
        Else
            ly = vTop
        End If
        drawPoint = New Point(50, vTop)
        drawPoint1 = New Point(800, vTop)
        e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)

        ' The divider at x 425 runs from the rule under the title down to the closing rule,
        ' splitting the page between the two column sets.
        drawPoint = New Point(425, topLine)
        drawPoint1 = New Point(425, ly)
        e.Graphics.DrawLine(myPen, drawPoint, drawPoint1)

        ' Continuation depends on totalPage, not on whether rows remain in dt. HasMorePages asks
        ' the print engine for another call, and curPage is advanced before the note so it shows
        ' the next page's number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            vTop = vTop + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            vText = "Continue on Page " & curPage
            drawSize = e.Graphics.MeasureString(vText, drawFont)
            myBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + (750 - drawSize.Width), vTop)
            e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
            myPen.Dispose()
            Exit Sub
        End If

        vTop = vTop + 10
        vTop = vTop + 4

        drawFont = New Font("Arial", 7, FontStyle.Regular)
        vText = "**** End of document ****"
        drawSize = e.Graphics.MeasureString(vText, drawFont)
        myBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + (750 - drawSize.Width), vTop)
        e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)

        ' A setting of D adds the print date and T adds the date and time, both drawn at the left
        ' on the same line as the end marker; N prints nothing.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                vText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                vText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            drawSize = e.Graphics.MeasureString(vText, drawFont)
            myBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, vTop)
            e.Graphics.DrawString(vText, drawFont, myBrush, drawPoint)
        End If
        ' Resetting curPage and curRow readies the shared state so a later print or preview of the
        ' same data starts again from page 1 and the first row.
        curPage = 1
        curRow = 0
        e.HasMorePages = False
        myPen.Dispose()

    End Sub

End Class
