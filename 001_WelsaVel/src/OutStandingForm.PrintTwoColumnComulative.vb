' Draws one page of a two-column outstanding-balance report each time the print document raises
' PrintPage. It is driven by the table dt and by the shared counters curRow, curPage, totalPage
' and rowPerPage. Every page gets the company header and headings for both columns. It then reads
' dt from curRow and lays out each row by its "row" value. Rows fill the left column until
' rowPerPage have been placed, then the right column, and the page closes at twice that count.
' curRow and curPage carry the position from one call to the next, and the last page (curPage
' reaching totalPage) resets them to 1 and 0.
Imports System.Data.SqlClient

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that draws one page of the two-column outstanding report. It reads dt from
    ''' curRow, puts rowPerPage rows in each column, and moves curRow and curPage forward for the
    ''' next page.
    ''' </summary>
    Public Sub Print_2COLUMN_COMULATIVE(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' printFont, textBrush and punto are reused for every string drawn. Each piece of text
        ' sets a font, measures the string with it, then builds a Point from that measurement.
        Dim printFont As System.Drawing.Font
        Dim textBrush As SolidBrush
        Dim punto As Point
        Dim topMargin As Double
        Dim yPos As Double
        Dim Row As DataRow
        ' psize holds only the latest MeasureString result, and its Width drives every centring
        ' and right-alignment formula below. It must therefore be measured with the same font that
        ' then draws the text.
        Dim psize As SizeF
        Dim pline As Pen
        Dim punto1 As Point
        Dim tmpCrow As Integer

        Dim sTitle As String = String.Empty

        sTitle = ""

        ' The page number is drawn only when totalPage is positive.
        If totalPage > 0 Then
            Dim strPgNo As String
            ' With curPage 2 and totalPage 5 this reads "Page : 2 of 5". The line below
            ' right-aligns it to end at x 800.
            strPgNo = "Page : " & curPage & " of " & totalPage
            printFont = New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Bold)
            psize = e.Graphics.MeasureString(strPgNo, printFont)
            textBrush = New SolidBrush(Color.Black)
            ' Right-aligns to x 800: text 100 wide starts at 50 + 650 = 700.
            punto = New Point(50 + (750 - psize.Width), 10)
            e.Graphics.DrawString(strPgNo, printFont, textBrush, punto)
        End If

        ' The header stack starts at y 30 and each later step adds a fixed gap. The name sits at
        ' 30, the two address lines at 60 and 80, phone at 100, e-mail at 120, the title at 145
        ' and the first rule at 165. Changing one gap moves everything beneath it.
        topMargin = 30
        printFont = New System.Drawing.Font("Times New Roman", 20, System.Drawing.FontStyle.Bold)
        psize = e.Graphics.MeasureString(compname, printFont)
        textBrush = New SolidBrush(Color.Blue)
        ' Centres on x 450: text 300 wide starts at 50 + 250 = 300 and ends at 600.
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(compname, printFont, textBrush, punto)

        printFont = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
        topMargin = topMargin + 30
        psize = e.Graphics.MeasureString(companyadd, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(companyadd, printFont, textBrush, punto)

        topMargin = topMargin + 20
        psize = e.Graphics.MeasureString(companyAdd1, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(companyAdd1, printFont, textBrush, punto)

        topMargin = topMargin + 20
        ' Trim drops leading and trailing spaces before measuring, so padding in compphon or
        ' compemail does not pull the centred text off centre.
        sTitle = Trim(compphon)
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        topMargin = topMargin + 20
        sTitle = Trim(compemail)
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        topMargin = topMargin + 25
        ' The date prints as a two-digit day, abbreviated month name and four-digit year.
        sTitle = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        printFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(50 + (800 - psize.Width) / 2, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        ' This one black pen of width 1 draws every rule on the page and the column divider.
        pline = New Pen(Color.Black, 1)
        topMargin = topMargin + 20
        punto = New Point(50, topMargin)
        punto1 = New Point(800, topMargin)
        e.Graphics.DrawLine(pline, punto, punto1)
        ' The y of the rule above the headings, kept as the top of the column divider.
        Dim pline1 As Double
        pline1 = topMargin
        ' Headings sit at y 175, ten below the rule at 165.
        topMargin = topMargin + 10
        printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
        sTitle = "DATE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        ' DATE and INVOICE start at fixed x positions (50 and 100), while the numeric headings
        ' after them are right-aligned in their cells.
        punto = New Point(50, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "INVOICE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(100, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "AMOUNT"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        ' Numeric headings and values are right-aligned in fixed cells: cell start plus (cell
        ' width minus text width). AMOUNT's cell runs 160 to 220, so text 40 wide starts at 180.
        punto = New Point(160 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "RECEIPT"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(220 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "BALANCE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(280 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "O/D"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        ' The O/D cell is only 20 wide (340 to 360), so wider text starts before 340.
        punto = New Point(340 + (20 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "COMUL."
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(360 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


        ' The right column repeats the left headings 380 further right. DATE and INVOICE move from
        ' 50 and 100 to 430 and 480, and the numeric cells from 160, 220, 280, 340 and 360 to 540,
        ' 600, 660, 720 and 740.
        sTitle = "DATE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(430, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "INVOICE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(480, topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "AMOUNT"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(540 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "RECEIPT"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(600 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "BALANCE"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(660 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "O/D"
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(720 + (20 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

        sTitle = "COMUL."
        psize = e.Graphics.MeasureString(sTitle, printFont)
        textBrush = New SolidBrush(Color.Black)
        punto = New Point(740 + (60 - psize.Width), topMargin)
        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


        ' The rule under the headings lands at y 200.
        topMargin = topMargin + 25

        punto = New Point(50, topMargin)
        punto1 = New Point(800, topMargin)
        e.Graphics.DrawLine(pline, punto, punto1)
        ' Each row adds 18 before drawing, so stepping back 10 puts the first row 8 below the
        ' heading rule.
        topMargin = topMargin - 10
        Dim printFont4 As New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        ' spaceBTWView stays 0 until the left column fills. After the loop, 0 means the page never
        ' switched columns.
        Dim spaceBTWView As Double
        ' rowCount is set to 0 and not changed in this method, so it adds nothing to the
        ' column-switch and page-full formulas below.
        Dim LineCount, rowCount As Integer
        ' blFSO counts rows placed on this page, and it drives both the column switch and the end
        ' of the page.
        Dim blFSO As Integer = 0
        Dim blFSR As Integer = 0


        ' LineCount 1 means the left column is being filled. It becomes 2 at most once per page
        ' and never returns to 1 within the call.
        LineCount = 1
        rowCount = 0

        ' Starts at curRow, which earlier pages have moved past the rows they printed.
        For _i As Integer = curRow To dt.Rows.Count - 1

            ' A row whose "row" value matches none of the kinds below draws nothing, leaves y
            ' unchanged and is not added to blFSO. Such rows take no space and do not count toward
            ' the page limit.
            Row = dt.Rows(_i)

            ' LineCount 1 draws into the left column (x 50 to 420). Any other value draws the same
            ' row kinds into the right column. The headings and sub rows shift by 380 there (x 430
            ' to 800).
            If LineCount = 1 Then

                'H-name -------------------
                If Row("row") = "index" Then
                    ' The index row prints the ledger name alone in blue 10 pt italic, indented to
                    ' x 55.
                    printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Italic)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    ' Appending "" makes a DBNull name concatenate as empty text.
                    sTitle = Row("lname") & ""
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Blue)
                    punto = New Point(55, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                    'H-ADDRESS ------------------- 
                ElseIf Row("row") = "main" Then
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    ' Example: a 20-character name, 10-character city and 10-character phone give
                    ' 20 + 2 + 10 + 9 + 10 = 51 characters, which falls in the 8 pt band.
                    sTitle = Row("lname") & " (" & Row("city") & ") Phone: " & Row("phone")
                    ' Longer lines get smaller type. Over 75 characters prints at 6 pt, 61 to 75
                    ' at 7 pt, and anything shorter at 8 pt.
                    If sTitle.Length > 75 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 6, System.Drawing.FontStyle.Bold)
                    ElseIf sTitle.Length > 60 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 7, System.Drawing.FontStyle.Bold)
                    Else
                        printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    End If
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(50, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                ElseIf Row("row") = "add" Then
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    ' Mid cuts the name and address to 90 characters before the size test. Such a
                    ' line is at most 90 characters and takes the 6 pt font once past 75.
                    sTitle = Row("lname") & " " & Row("add") & ""
                    sTitle = Mid(sTitle, 1, 90)
                    If sTitle.Length > 75 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 6, System.Drawing.FontStyle.Bold)
                    ElseIf sTitle.Length > 60 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 7, System.Drawing.FontStyle.Bold)
                    Else
                        printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    End If
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(50, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                    'H-RECEIPT-------------------
                ElseIf Row("row") = "rec" Then
                    ' The rec row is one italic line. It puts city at x 50, the date with a
                    ' four-digit year at 80 and the voucher number at 150. The balance is
                    ' right-aligned to end at 280 and the day count to end at 300.
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Italic)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    sTitle = Row("city") & String.Empty
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(50, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'H-DATE -------------------
                    sTitle = Format(Convert.ToDateTime(Row("ddate")), "dd-MM-yyyy")
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(80, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'H-Bill no. -------------------
                    sTitle = Mid(Row("vcn"), 1, 15)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(150, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'H-Balance -------------------

                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(220 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'H-due date -------------------

                    sTitle = DateDiff(DateInterval.Day, CType(Row("duedate"), Date), Today.Date)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(280 + (20 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                ElseIf Row("row") = "sub" Then
                    ' A sub row is a detail line that fills every heading column of its side:
                    ' date, invoice, amount, receipt, balance, days and cumulative.
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Regular)
                    blFSO = blFSO + 1

                    topMargin = topMargin + 18

                    ' Shading follows the row's index in dt, header rows included. Sub rows
                    ' therefore do not strictly alternate when other row kinds sit between them.
                    If _i Mod 2 = 0 Then
                        ' The band starts 3 above the text baseline and is 18 high, one row pitch.
                        ' It is 370 wide, spanning the left column from x 50 to 420.
                        Dim rectF1 As New RectangleF(50, topMargin - 3, 370, 18)


                        ' RGB returns an OLE colour (red in the low byte), so it must go through
                        ' FromOle rather than Color.FromArgb.
                        Dim transBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(transBrush, rectF1)
                    End If


                    ' The date uses a two-digit year so it fits the space between x 50 and the
                    ' INVOICE column at 100.
                    sTitle = Format(Convert.ToDateTime(Row("ddate")), "dd-MM-yy")
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(50, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'S-Bill no. ------------------- 

                    sTitle = Mid(Row("vcn"), 1, 15)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(100, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'S-Amount -------------------

                    sTitle = Format(Val(Row("final")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(160 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'D-RECEIPT -------------------

                    If Val(Row("final")) - Val(Row("balance")) <> 0 Then
                        sTitle = Format(Val(Row("final")) - Val(Row("balance")), "0." & New String("0", Setting.Deci))
                        psize = e.Graphics.MeasureString(sTitle, printFont)
                        textBrush = New SolidBrush(Color.Black)
                        punto = New Point(220 + (60 - psize.Width), topMargin)
                        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    End If

                    'S-Balance -------------------


                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(280 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'S- days ------------------------------

                    sTitle = DateDiff(DateInterval.Day, CType(Row("duedate"), Date), Today.Date)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(340 + (20 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'cumulative total --------------------


                    sTitle = Format(Val(Row("comulative")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(360 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                ElseIf Row("row") = "line" Then
                    ' A line row rules only the left column, from x 50 to 420, at the new y, and
                    ' uses one row slot like any other row.
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    punto = New Point(50, topMargin)
                    punto1 = New Point(420, topMargin)
                    e.Graphics.DrawLine(pline, punto, punto1)
                    'H-FINAL -------------------
                ElseIf Row("row") = "total" Then
                    ' A total row prints only its balance, in 9 pt bold, right-aligned in the
                    ' BALANCE cell that ends at 340.
                    printFont = New System.Drawing.Font("Arial Narrow", 9, System.Drawing.FontStyle.Bold)
                    blFSO = blFSO + 1
                    ' When the total is the first row counted on the page, its 18-unit pitch is
                    ' split 15 above and 3 below. Otherwise it is 3 above and 15 below, so either
                    ' way y advances 18.
                    If blFSO = 1 Then
                        topMargin = topMargin + 15
                    Else
                        topMargin = topMargin + 3
                    End If


                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(280 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    If blFSO = 1 Then
                        topMargin = topMargin + 3
                    Else
                        topMargin = topMargin + 15
                    End If
                End If

            Else

                'H-name -------------------
                If Row("row") = "index" Then
                    ' The right-column branch repeats the left row kinds with the x positions of
                    ' the right side.
                    printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Italic)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    sTitle = Row("lname") & ""
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Blue)
                    ' The index name starts at x 435, the left column's 55 moved by 380.
                    punto = New Point(435, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                    'H-ADDRESS ------------------- 
                ElseIf Row("row") = "main" Then
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    sTitle = Row("lname") & " (" & Row("city") & ") Phone: " & Row("phone")
                    If sTitle.Length > 75 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 6, System.Drawing.FontStyle.Bold)
                    ElseIf sTitle.Length > 60 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 7, System.Drawing.FontStyle.Bold)
                    Else
                        printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    End If
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(430, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                ElseIf Row("row") = "add" Then
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    sTitle = Row("lname") & " " & Row("add") & ""
                    sTitle = Mid(sTitle, 1, 90)
                    If sTitle.Length > 75 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 6, System.Drawing.FontStyle.Bold)
                    ElseIf sTitle.Length > 60 Then
                        printFont = New System.Drawing.Font("Arial Narrow", 7, System.Drawing.FontStyle.Bold)
                    Else
                        printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Bold)
                    End If
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(430, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
                    'H-RECEIPT-------------------
                ElseIf Row("row") = "rec" Then
                    ' In the right column the rec row puts city at x 430, the date at 460 and the
                    ' voucher number at 540. The balance is right-aligned to end at 670 and the
                    ' day count to end at 690.
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Italic)
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    sTitle = Row("city") & String.Empty
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(430, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'H-DATE -------------------
                    sTitle = Format(Convert.ToDateTime(Row("ddate")), "dd-MM-yyyy")
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(460, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'H-bill no. -------------------
                    sTitle = Mid(Row("vcn"), 1, 15)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(540, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'H-Balance -------------------

                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(610 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'H-due date -------------------

                    sTitle = DateDiff(DateInterval.Day, CType(Row("duedate"), Date), Today.Date)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(670 + (20 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                ElseIf Row("row") = "sub" Then
                    printFont = New System.Drawing.Font("Arial Narrow", 8, System.Drawing.FontStyle.Regular)
                    blFSO = blFSO + 1

                    topMargin = topMargin + 18

                    ' Shading uses the same even-index test as the left column. Here the band
                    ' covers x 430 to 800.
                    If _i Mod 2 = 0 Then
                        Dim rectF1 As New RectangleF(430, topMargin - 3, 370, 18)


                        Dim transBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(transBrush, rectF1)
                    End If


                    'S-DATE -------------------
                    sTitle = Format(Convert.ToDateTime(Row("ddate")), "dd-MM-yy")
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(430, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'S-Bill no. ------------------- 

                    sTitle = Mid(Row("vcn"), 1, 15)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(480, topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'S-Amount -------------------

                    sTitle = Format(Val(Row("final")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(540 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'D-RECEIPT -------------------

                    If Val(Row("final")) - Val(Row("balance")) <> 0 Then
                        sTitle = Format(Val(Row("final")) - Val(Row("balance")), "0." & New String("0", Setting.Deci))
                        psize = e.Graphics.MeasureString(sTitle, printFont)
                        textBrush = New SolidBrush(Color.Black)
                        punto = New Point(600 + (60 - psize.Width), topMargin)
                        e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    End If


                    'S-Balance -------------------


                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(660 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)


                    'S- days ------------------------------

                    sTitle = DateDiff(DateInterval.Day, CType(Row("duedate"), Date), Today.Date)
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(720 + (20 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    'cumulative total --------------------


                    sTitle = Format(Val(Row("comulative")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(740 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                ElseIf Row("row") = "line" Then
                    blFSO = blFSO + 1
                    topMargin = topMargin + 18
                    punto = New Point(430, topMargin)
                    punto1 = New Point(800, topMargin)
                    ' This rule spans only the right column, from x 430 to 800.
                    e.Graphics.DrawLine(pline, punto, punto1)
                    'H-FINAL -------------------
                ElseIf Row("row") = "total" Then
                    printFont = New System.Drawing.Font("Arial Narrow", 9, System.Drawing.FontStyle.Bold)
                    blFSO = blFSO + 1
                    ' Either branch advances y by 18 in total, keeping the right column on the
                    ' same pitch as the left.
                    If blFSO = 49 Then
                        topMargin = topMargin + 15
                    Else
                        topMargin = topMargin + 3
                    End If



                    sTitle = Format(Val(Row("balance")), "0." & New String("0", Setting.Deci))
                    psize = e.Graphics.MeasureString(sTitle, printFont)
                    textBrush = New SolidBrush(Color.Black)
                    punto = New Point(660 + (60 - psize.Width), topMargin)
                    e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

                    If blFSO = 49 Then
                        topMargin = topMargin + 3
                    Else
                        topMargin = topMargin + 15
                    End If
                End If

            End If


            ' blFSO counts every drawn row on this page in both columns. Reaching rowPerPage while
            ' still in the left column switches to the right column. spaceBTWView keeps the y just
            ' below the left column's last row, and the closing rule and divider use it.
            If blFSO >= rowPerPage And LineCount = 1 Then
                ' With rowPerPage 40, the last left row is drawn at 190 + 40 * 18 = 910, so
                ' spaceBTWView becomes 935.
                spaceBTWView = topMargin + 25
                LineCount = 2
                ' Every row kind moves topMargin down by exactly 18 in all (a total row splits it
                ' 15+3), so going back rowPerPage rows brings the right column to the left
                ' column's first row. With rowCount at 0 and rowPerPage at 40, for example, y goes
                ' back 40 * 18 = 720.
                topMargin = topMargin - ((rowPerPage - rowCount) * 18)
            End If
            ' The page is full at rowPerPage * 2 drawn rows. curRow keeps the next unread row so
            ' the next PrintPage call carries on from there. If the loop ends on its own, curRow
            ' is left as it was.
            If blFSO + rowCount >= rowPerPage * 2 Then
                ' Example: rowPerPage 40, curRow 0 and only counted row kinds. The page fills when
                ' blFSO reaches 80 at _i = 79, so the next page starts at row 80.
                curRow = _i + 1
                Exit For
            End If


        Next


        ' If the page switched columns, the bottom rule sits under the left column (spaceBTWView)
        ' and this +25 is overwritten. Otherwise it goes 25 below the last row drawn.
        topMargin = topMargin + 25
        ' spaceBTWView is still 0 only when the left column never filled, so this test tells a
        ' switched page from a short one.
        If spaceBTWView > 0 Then
            topMargin = spaceBTWView
        Else
            ' On a page that never switched, the divider stops at the same y as the bottom rule,
            ' 25 below the last row.
            spaceBTWView = topMargin

        End If

        ' The bottom rule spans both columns, from x 50 to 800.
        punto = New Point(50, topMargin)
        punto1 = New Point(800, topMargin)
        e.Graphics.DrawLine(pline, punto, punto1)


        ' The column divider at x 425 runs from the rule above the headings (pline1) down to the
        ' bottom rule.
        punto = New Point(425, pline1)
        punto1 = New Point(425, spaceBTWView)
        e.Graphics.DrawLine(pline, punto, punto1)

        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' rows remain in dt.
        If curPage < totalPage Then ' Print on seperate pages

            ' Setting HasMorePages asks the print document to raise PrintPage again for the next
            ' page. curPage is increased before the footer is drawn, so on page 2 of 5 the footer
            ' reads "Continue on Page 3".
            e.HasMorePages = True
            curPage = curPage + 1
            ' The continuation note sits 10 below the bottom rule and is right-aligned to end at x
            ' 800.
            topMargin = topMargin + 10
            printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            sTitle = "Continue on Page " & curPage
            psize = e.Graphics.MeasureString(sTitle, printFont)
            textBrush = New SolidBrush(Color.Black)
            punto = New Point(50 + (750 - psize.Width), topMargin)
            e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
        Else   'Last page footer 

            ' The end footer sits 14 below the bottom rule, in 7 pt, right-aligned to end at x
            ' 800.
            topMargin = topMargin + 10
            topMargin = topMargin + 4
            printFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            sTitle = "**** End of document ****"
            psize = e.Graphics.MeasureString(sTitle, printFont)
            textBrush = New SolidBrush(Color.Black)
            punto = New Point(50 + (750 - psize.Width), topMargin)
            e.Graphics.DrawString(sTitle, printFont, textBrush, punto)

            ' "N" stamps nothing, "D" stamps the print date and "T" stamps the date and time, all
            ' on the footer line at the left edge.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    sTitle = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    sTitle = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                ' For a setting other than "N", "D" or "T", sTitle still holds the end-of-document
                ' text, and that text is drawn again here at x 50.
                psize = e.Graphics.MeasureString(sTitle, printFont)
                textBrush = New SolidBrush(Color.Black)
                punto = New Point(50, topMargin)
                e.Graphics.DrawString(sTitle, printFont, textBrush, punto)
            End If

            ' Resetting here makes the next run of the document, such as printing after a preview,
            ' start again from page 1 and the first row.
            curPage = 1
            curRow = 0
            ' False ends the document after this page. Together with the counter reset above, this
            ' leaves the report ready to be printed again from the start.
            e.HasMorePages = False
        End If

        ' Release the fonts, brushes and pens created while drawing this page.
        printFont.Dispose()
        printFont4.Dispose()
        textBrush.Dispose()
        pline.Dispose()

    End Sub

End Class
