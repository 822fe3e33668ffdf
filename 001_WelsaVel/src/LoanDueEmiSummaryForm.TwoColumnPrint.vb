' Prints a loan outstanding summary as a two-column report, one page per PrintPage event. Each
' page gets a centred company heading, a rule, and a column header repeated for each half, then
' data rows from the form's table dt. The rows are laid out in a left half (x 50 to 420) and a
' right half (x 430 to 800), with a vertical line at x 425 between them. Each row's "row" field
' picks how it is drawn (index, main, add, rec, sub, line or total), and each of these kinds moves
' the pen down 18 in total, so a half can be rewound by a fixed amount. The form fields curRow and
' curPage carry the position between calls: HasMorePages is set while curPage is below totalPage,
' and the final page resets both so the next print starts again from the first row and page one.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WavesWhatsApp

Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one PrintPage call. It draws the heading block, fills up to rowPerPage counted rows
    ''' in the left half and as many again in the right half, starting at dt row curRow, then either
    ''' asks for another page or finishes the document. marginy is the running vertical position; it
    ''' and the measured text widths are converted to whole numbers each time they go into a Point.
    ''' </summary>
    Public Sub Print_2COLUMN(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printtext As String = String.Empty

        Dim marginy As Double
        Dim pen As System.Drawing.Pen
        Dim brush As System.Drawing.SolidBrush
        Dim strt_point As System.Drawing.Point
        Dim end_point As System.Drawing.Point
        Dim font As System.Drawing.Font
        Dim size As System.Drawing.SizeF
        Dim xpoint As System.Drawing.Point
        Dim CntRow As Integer

        Dim pagetxt As String
        pagetxt = String.Empty

        ' The page number is drawn only once totalPage is above zero. Its x of 50 + (750 - width)
        ' right-aligns the text on x 800, so a label 120 wide starts at x 680.
        If totalPage > 0 Then
            pagetxt = "Page : " & curPage & " of " & totalPage
            font = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
            size = e.Graphics.MeasureString(pagetxt, font)
            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            xpoint = New System.Drawing.Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(pagetxt, font, brush, xpoint)
        End If

        ' Each heading line moves down by a fixed step rather than by its measured height, so a
        ' change of font size here needs the matching step changed too.
        marginy = 30

        font = New System.Drawing.Font("Times New Roman", 20, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        ' Heading lines are centred with 50 + (800 - width) / 2, which puts the text centre at x
        ' 450; a name 300 wide starts at x 300.
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(compname, font, brush, xpoint)

        font = New System.Drawing.Font("Courier New", 14, FontStyle.Regular)
        marginy = marginy + 30
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(companyadd, font, brush, xpoint)

        marginy = marginy + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(companyAdd1, font, brush, xpoint)

        marginy = marginy + 20
        ' Phone and email are trimmed before measuring so leading or trailing spaces do not shift
        ' the centring.
        printtext = Trim(compphon)
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        marginy = marginy + 20
        printtext = Trim(compemail)
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        marginy = marginy + 25
        ' The "as on" date comes from myLastTransactionDateAccounts, while the O/D day counts
        ' further down are measured against today's date.
        printtext = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        font = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + ((800 - size.Width) / 2), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        ' This one-unit black pen draws every rule on the page and the vertical divider.
        pen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        marginy = marginy + 20
        strt_point = New System.Drawing.Point(50, marginy)
        end_point = New System.Drawing.Point(800, marginy)
        e.Graphics.DrawLine(pen, strt_point, end_point)

        ' yas keeps the y of the rule under the heading; the divider between the halves is drawn
        ' down from here after the rows are placed.
        Dim yas As Double = marginy

        marginy = marginy + 10
        ' DATE and INVOICE are left-aligned at fixed x. Numeric labels use start + (width - text
        ' width), so their right edges land at 240, 310, 380 and 420, the same edges the amounts
        ' in sub rows use.
        font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
        printtext = "DATE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50, marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "INVOICE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(100, marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "AMOUNT"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        ' With a label 30 wide, 170 + (70 - 30) starts AMOUNT at x 210, ending at 240.
        xpoint = New System.Drawing.Point(170 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "RECEIPT"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(240 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "BALANCE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(310 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "O/D"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(380 + (40 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        ' Right-half labels: DATE at 430, INVOICE at 480, and the numeric labels ending at 610,
        ' 680, 750 and 790.
        printtext = "DATE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(430, marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "INVOICE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(480, marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "AMOUNT"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(540 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "RECEIPT"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(610 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "BALANCE"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(680 + (70 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)
        printtext = "O/D"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(750 + (40 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        marginy = marginy + 25
        strt_point = New System.Drawing.Point(50, marginy)
        end_point = New System.Drawing.Point(800, marginy)
        e.Graphics.DrawLine(pen, strt_point, end_point)
        ' Backing up 10 after the rule means the first data row, which adds 18, sits 8 below the
        ' rule.
        marginy = marginy - 10

        Dim font4 As System.Drawing.Font
        font4 = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
        ' total will hold the left half's bottom plus 25 once the right half starts, and stays 0
        ' if the left half never fills. good counts the known rows placed on this page. newpage is
        ' 1 while filling the left half and 2 for the right. RowCntPage stays 0 throughout.
        Dim total As Double
        Dim good As Integer
        Dim newpage As Integer
        Dim RowCntPage As Integer
        RowCntPage = 0
        newpage = 1

        ' Starts at the first row not yet printed. Exit For leaves early when the page is full;
        ' otherwise the loop runs to the last row of dt.
        For CntRow = curRow To dt.Rows.Count - 1
            Dim rowreader As DataRow = dt.Rows(CntRow)

            ' Left half: every x in this branch lies between 30 and 420.
            If newpage = 1 Then
                ' An index row prints lname in blue italic as a group caption, indented slightly
                ' to x 55.
                If rowreader("row") = "index" Then
                    font = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("lname") & ""
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
                    xpoint = New System.Drawing.Point(55, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)
                ElseIf rowreader("row") = "main" Then
                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("sno")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    ' The serial number is right-aligned to end at x 70, so a wide one extends
                    ' left of the 50 margin.
                    xpoint = New System.Drawing.Point(30 + (40 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' Name, city and phone are joined and cut to 80 characters, then the font
                    ' shrinks with length: over 75 characters gives 6 point, 61 to 75 gives 7
                    ' point, and shorter gives 8 point. A 70-character line is drawn at 7 point.
                    printtext = Mid(rowreader("lname") & " (" & rowreader("city") & ") Phone: " & rowreader("phone"), 1, 80)
                    If printtext.Length > 75 Then
                        font = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf printtext.Length > 60 Then
                        font = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(80, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "add" Then
                    good = good + 1
                    marginy = marginy + 18
                    ' When comptype contains "FINANCE COMPANY", the phone field leads the line;
                    ' otherwise the line is lname followed by add.
                    If InStr(comptype, "FINANCE COMPANY") > 0 Then
                        printtext = rowreader("phone") & " " & rowreader("lname") & " " & rowreader("add") & ""
                    Else
                        printtext = rowreader("lname") & " " & rowreader("add") & ""
                    End If

                    ' The 90-character cap combines with the same thresholds, so anything from 76
                    ' to 90 characters is drawn at 6 point.
                    printtext = Mid(printtext, 1, 90)
                    If printtext.Length > 75 Then
                        font = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf printtext.Length > 60 Then
                        font = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(50, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "rec" Then
                    ' A rec row prints city, the date, up to 15 characters of vcn, the balance
                    ' ending at x 280 and the day count ending at x 300, all in 8-point italic.
                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Italic)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("city") & ""
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(50, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' Rec rows show a four-digit year, while sub rows use dd-MM-yy to fit the
                    ' narrower DATE column.
                    printtext = Format(Convert.ToDateTime(rowreader("ddate")), "dd-MM-yyyy")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(80, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Mid(rowreader("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(150, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(220 + (60 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' DateDiff counts days from duedate to today, so a due date ten days past
                    ' prints 10 and a future due date prints a negative number.
                    printtext = DateDiff(DateInterval.Day, rowreader("duedate"), Today.Date)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(280 + (20 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "sub" Then
                    ' A sub row fills the columns under the headings DATE, INVOICE, AMOUNT,
                    ' RECEIPT, BALANCE and O/D for one entry.
                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Regular)
                    good = good + 1
                    marginy = marginy + 18

                    ' Even dt indexes get a pale band 370 wide and 18 high, starting 3 above the
                    ' text and covering x 50 to 420. The test uses the index in dt, not the
                    ' position on the page, so two sub rows with one other row between them
                    ' (indexes 4 and 6, say) are shaded alike.
                    If CntRow Mod 2 = 0 Then
                        Dim RECTANGLE As New RectangleF(50, marginy - 3, 370, 18)
                        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(myBrush, RECTANGLE)
                    End If

                    printtext = Format(Convert.ToDateTime(rowreader("ddate")), "dd-MM-yy")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(50, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Mid(rowreader("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(100, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' final goes under AMOUNT, ending at x 240, with Setting.Deci decimals; Deci 2
                    ' gives the pattern "0.00".
                    printtext = Format(Val(rowreader("final")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(170 + (70 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' RECEIPT is final minus balance and is printed only when nonzero. With final
                    ' 5000 and balance 3200 it prints 1800.00 at two decimals; when nothing has
                    ' been received the cell stays blank.
                    If Val(rowreader("final")) - Val(rowreader("balance")) <> 0 Then
                        printtext = Format((Val(rowreader("final")) - Val(rowreader("balance"))), "0." + New String("0", Setting.Deci))
                        size = e.Graphics.MeasureString(printtext, font)
                        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        xpoint = New System.Drawing.Point(240 + (70 - size.Width), marginy)
                        e.Graphics.DrawString(printtext, font, brush, xpoint)
                    End If

                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(310 + (70 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' The same day count as in rec rows, right-aligned under O/D to end at x 420.
                    printtext = DateDiff(DateInterval.Day, rowreader("duedate"), Today.Date)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(380 + (40 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)
                ElseIf rowreader("row") = "line" Then
                    ' A line row draws a rule across the left half only, from x 50 to 420, 18
                    ' below the previous row.
                    good = good + 1
                    marginy = marginy + 18
                    strt_point = New System.Drawing.Point(50, marginy)
                    end_point = New System.Drawing.Point(420, marginy)
                    e.Graphics.DrawLine(pen, strt_point, end_point)
                ElseIf rowreader("row") = "total" Then
                    ' A total row also adds 18 in all. As the first counted row on the page it
                    ' splits this as 15 before and 3 after; otherwise 3 before and 15 after,
                    ' keeping the amount close under the row above with the gap below it. The
                    ' amount ends at x 340.
                    font = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Bold)
                    good = good + 1
                    If good = 1 Then
                        marginy = marginy + 15
                    Else
                        marginy = marginy + 3
                    End If

                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(280 + (60 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    If good = 1 Then
                        marginy = marginy + 3
                    Else
                        marginy = marginy + 15
                    End If
                End If

            Else
                ' Right half: the same row kinds as above, placed between x 430 and 800, with
                ' serial numbers ending at x 450.
                If rowreader("row") = "index" Then
                    font = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("lname") & ""
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
                    xpoint = New System.Drawing.Point(435, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)
                ElseIf rowreader("row") = "main" Then

                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("sno")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(410 + (40 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Mid(rowreader("lname") & " (" & rowreader("city") & ") Phone: " & rowreader("phone"), 1, 80)
                    If printtext.Length > 75 Then
                        font = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf printtext.Length > 60 Then
                        font = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    End If
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(460, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "add" Then
                    good = good + 1
                    marginy = marginy + 18
                    If InStr(comptype, "FINANCE COMPANY") > 0 Then
                        printtext = rowreader("phone") & " " & rowreader("lname") & " " & rowreader("add") & ""
                    Else
                        printtext = rowreader("lname") & " " & rowreader("add") & ""
                    End If

                    ' As in the left column, the address line is capped at 90 characters before
                    ' the font is chosen from its length.
                    printtext = Mid(printtext, 1, 90)
                    If printtext.Length > 75 Then
                        font = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf printtext.Length > 60 Then
                        font = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Bold)
                    End If

                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    ' Address lines in the right half start at x 430, matching the left half's 50
                    ' shifted across.
                    xpoint = New System.Drawing.Point(430, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "rec" Then
                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Italic)
                    good = good + 1
                    marginy = marginy + 18
                    printtext = rowreader("city") & ""
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(430, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' In right-half rec rows the date is at 460, vcn at 540, the balance ends at
                    ' 670 and the day count at 690.
                    printtext = Format(Convert.ToDateTime(rowreader("ddate")), "dd-MM-yyyy")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(460, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Mid(rowreader("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(540, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(610 + (60 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = DateDiff(DateInterval.Day, rowreader("duedate"), Today.Date)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(670 + (20 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                ElseIf rowreader("row") = "sub" Then
                    font = New System.Drawing.Font("Arial Narrow", 8, FontStyle.Regular)
                    good = good + 1
                    marginy = marginy + 18

                    If CntRow Mod 2 = 0 Then
                        ' The band starts at x 430 and, at 370 wide, reaches x 800; shading still
                        ' depends on the dt index.
                        Dim RECTANGLE As New RectangleF(430, marginy - 3, 370, 18)
                        Dim myBrush As New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(myBrush, RECTANGLE)
                    End If

                    printtext = Format(Convert.ToDateTime(rowreader("ddate")), "dd-MM-yy")
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(430, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Mid(rowreader("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(480, marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = Format(Val(rowreader("final")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(540 + (70 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    ' Same RECEIPT rule as the left half: shown only when final and balance
                    ' differ, ending at x 680.
                    If Val(rowreader("final")) - Val(rowreader("balance")) <> 0 Then
                        printtext = Format((Val(rowreader("final")) - Val(rowreader("balance"))), "0." + New String("0", Setting.Deci))
                        size = e.Graphics.MeasureString(printtext, font)
                        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                        xpoint = New System.Drawing.Point(610 + (70 - size.Width), marginy)
                        e.Graphics.DrawString(printtext, font, brush, xpoint)
                    End If

                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(680 + (70 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)

                    printtext = DateDiff(DateInterval.Day, rowreader("duedate"), Today.Date)
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    xpoint = New System.Drawing.Point(750 + (40 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)
                ElseIf rowreader("row") = "line" Then
                    good = good + 1
                    marginy = marginy + 18
                    ' The rule covers only the right half, from x 430 to 800.
                    strt_point = New System.Drawing.Point(430, marginy)
                    end_point = New System.Drawing.Point(800, marginy)
                    e.Graphics.DrawLine(pen, strt_point, end_point)
                ElseIf rowreader("row") = "total" Then
                    font = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Bold)
                    good = good + 1
                    ' Here the spacing swap tests good = 49 rather than 1; either way the row adds
                    ' 18 in total.
                    If good = 49 Then
                        marginy = marginy + 15
                    Else
                        marginy = marginy + 3
                    End If
                    printtext = Format(Val(rowreader("balance")), "0." + New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(printtext, font)
                    brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                    ' The right half's total amount ends at x 720.
                    xpoint = New System.Drawing.Point(660 + (60 - size.Width), marginy)
                    e.Graphics.DrawString(printtext, font, brush, xpoint)
                    If good = 49 Then
                        marginy = marginy + 3
                    Else
                        marginy = marginy + 15
                    End If
                End If
            End If


            ' When the count first reaches rowPerPage, the left half is closed. total records its
            ' bottom plus 25, and marginy moves back by rowPerPage × 18 (RowCntPage being 0).
            ' Since every counted row advanced exactly 18, this returns the pen to the top of the
            ' data area; with rowPerPage 40 it moves back 720.
            If good >= rowPerPage And newpage = 1 Then
                total = marginy + 25
                newpage = 2
                marginy = marginy - ((rowPerPage - RowCntPage) * 18)
            End If

            ' At 2 × rowPerPage counted rows the page is full. curRow is set to the next row so
            ' the following PrintPage call continues from there.
            If good + RowCntPage >= (rowPerPage * 2) Then
                curRow = CntRow + 1
                Exit For
            End If

        Next

        ' In both cases the closing rule ends up 25 below the left half's last row. Either total
        ' already holds that y, or total takes it here for the divider.
        marginy = marginy + 25

        If total > 0 Then
            marginy = total
        Else
            total = marginy
        End If


        strt_point = New System.Drawing.Point(50, marginy)
        end_point = New System.Drawing.Point(800, marginy)
        e.Graphics.DrawLine(pen, strt_point, end_point)

        ' The divider at x 425 runs from the heading rule down to the closing rule, separating the
        ' halves.
        strt_point = New System.Drawing.Point(425, yas)
        end_point = New System.Drawing.Point(425, total)
        e.Graphics.DrawLine(pen, strt_point, end_point)

        ' While pages remain, curPage is advanced before the notice is drawn, so "Continue on
        ' Page" shows the number of the page to come. curRow keeps its value so printing resumes
        ' at the next row.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            marginy = marginy + 10

            font = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            printtext = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(printtext, font)
            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            xpoint = New System.Drawing.Point(50 + (750 - size.Width), marginy)
            e.Graphics.DrawString(printtext, font, brush, xpoint)
            ' Leaving here skips the end marker, the print stamp and the reset of curPage and
            ' curRow.
            Exit Sub
        End If

        ' The end marker and print stamp sit 14 below the closing rule.
        marginy = marginy + 10

        marginy = marginy + 4

        ' The end marker is right-aligned on x 800 in 7-point Arial.
        font = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        printtext = "**** End of document ****"
        size = e.Graphics.MeasureString(printtext, font)
        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        xpoint = New System.Drawing.Point(50 + (750 - size.Width), marginy)
        e.Graphics.DrawString(printtext, font, brush, xpoint)

        ' PrintReportDateTime "N" suppresses the stamp, "D" prints the date and "T" the date and
        ' time. The stamp shares the end marker's line at the left margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                printtext = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                printtext = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = e.Graphics.MeasureString(printtext, font)
            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            xpoint = New System.Drawing.Point(50, marginy)
            e.Graphics.DrawString(printtext, font, brush, xpoint)
        End If

        ' Setting curPage to 1 and curRow to 0 and clearing HasMorePages ends the job, so the same
        ' report can be printed again from its first row.
        curPage = 1
        curRow = 0
        e.HasMorePages = False
    End Sub

End Class
