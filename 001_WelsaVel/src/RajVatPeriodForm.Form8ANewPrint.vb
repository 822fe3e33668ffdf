Imports WavesControlsLib
Imports CaldaTro
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports ZXing
Imports System.Drawing.Drawing2D
Imports ZXing.QrCode.Internal

Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print-page handler that draws one page per call. Progress lives only in form-level fields
    ''' that persist between calls. part picks the table: "1" uses repDt_I, any other value
    ''' repDt_II. curRow is the 1-based next row to print, curPage the page being drawn, and totA
    ''' and totT the running sums of amount and tax. Setting e.HasMorePages to True makes the print
    ''' system call this method again, so every exit path must leave those fields pointing at the
    ''' next page's work.
    ''' </summary>
    Sub Report_RajVat_8A_NEW_Print(sender As Object, e As Printing.PrintPageEventArgs)
        ' mainxloc and secxloc hold vertical positions: the top and the bottom of the ruled table.
        Dim mainxloc As Double = 0
        Dim secxloc As Double = 0
        ' yloc is the running vertical cursor, starting at 0 on every call. Each block adds its
        ' step before drawing, so the page is laid out top to bottom in one pass, and changing one
        ' step shifts everything below it, including the table rules and the signature block.
        Dim yloc As Double = 0
        ' fnt, foots, fBrush and fPoint are reused by every item on the page. MeasureString always
        ' uses whatever font fnt holds at that moment, so a width is only right if fnt was set for
        ' that item first.
        Dim fnt As Font
        Dim foots As SizeF
        Dim fBrush As Drawing.SolidBrush
        ' fPoint is an integer Point, so fractional offsets from centring or right-aligning are
        ' rounded when assigned. For example, 50 + (800 − 201.5) / 2 = 349.25 becomes 349.
        Dim fPoint As Point
        Dim pn As Pen
        Dim p1, p2 As Point
        ' i is declared at method level and drives both row loops. Inside the loop it is the
        ' 1-based row number, used for the serial number and for the next value of curRow.
        Dim i As Integer

        '============================
        'coder to count page start
        Dim printText As String = String.Empty
        ' The page counter is drawn only when modBillFormating.totalPage is above zero. It is
        ' right-aligned so its text ends at x 790.
        If modBillFormating.totalPage > 0 Then
            ' curPage is read here before either branch advances it, so the counter shows the page
            ' being drawn. The total comes from modBillFormating.totalPage, which is a separate
            ' value from totalPage_Part_1 and totalPage_Part_2, the values that decide when each
            ' part ends.
            printText = "Page : " & curPage & " of " & modBillFormating.totalPage
            fnt = New Font("Courier New", 8, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' For example, a counter text 100 units wide starts at 50 + 640 = 690, so it ends at x
            ' 790.
            fPoint = New Point(50 + (740 - foots.Width), 10)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
        End If
        'coder to count page end

        If part = "1" Then
            '16.6.23
            yloc += 25
            ' Every page repeats the full form heading, dealer details and column headings before
            ' its rows.
            printText = "VAT FORM 08-A"
            ' The font set here is the one MeasureString uses on the next line, so changing the
            ' size or style changes both the look of the title and its centring offset.
            fnt = New Font("Arial", 15, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' Centred over x 50 to 850. For example, a title 200 wide starts at 50 + 300 = 350.
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            ' The three title lines step down 25 units each from the initial 25, so their tops sit
            ' at y 25, 50 and 75 on every page of both parts.
            printText = "[ See Rule 19 ]"
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "[Summary statement of sales against VAT invoice]"
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 30
            ' The registration label and the period label share one y, 30 below the last title,
            ' which is y 105 on every page.
            printText = "Registration No."
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' Left-hand items start at x 50, the same left edge as the table's outer rule.
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Period covered by this return"
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' Centred in the span x 400 to 800. For example, a label 200 wide starts at 400 + 100
            ' = 500.
            fPoint = New Point(400 + ((400 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 20
            ' comptin is drawn at x 50 without any width check, in bold, 20 units below its label.
            ' The period text on the same line is centred in the x 400 to 800 span.
            printText = comptin
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' Both dates are formatted as day-month-year and joined into one string before
            ' measuring, so the pair is centred as a whole. A longer text moves both dates left
            ' together.
            printText = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(400 + ((400 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 30
            ' Labels are in fixed-width Courier New and padded with spaces to equal length, so
            ' their colons line up. The values all start at x 250.
            printText = "Full Name of Dealer : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' The dealer name is drawn in 14 pt bold blue, the only coloured text on the page.
            fnt = New Font("Arial", 14, FontStyle.Bold)
            ' compname is measured with the 14 pt font, but that width is never used, so the name
            ' starts at x 250 whatever its length.
            foots = New SizeF(e.Graphics.MeasureString(compname, fnt))
            fBrush = New Drawing.SolidBrush(Color.Blue)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(compname, fnt, fBrush, fPoint)

            ' This 10 pt Arial font is replaced by Courier New before any text is drawn with it,
            ' so the address label and its value both end up in Courier New.
            fnt = New Font("Arial", 10, FontStyle.Regular)
            '=======================================
            yloc += 30
            printText = "Address             : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' companyadd is measured and drawn with the Courier New label font still held in fnt,
            ' so the address prints in fixed-width text, unlike the Arial dealer name above it.
            foots = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(companyadd, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            ' This label of spaces keeps the colon under the one after "Address", so the second
            ' address line starts level with the first.
            printText = "                    : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' The second address line sits 20 below the first and, like it, starts at x 250 in
            ' Courier New.
            foots = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(companyAdd1, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            printText = "Mobile/Phone        : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' Trim removes leading and trailing spaces from the stored phone text before drawing.
            ' The value still starts at x 250, so inner spacing is kept as stored.
            printText = Trim(CompanyModule.compphon)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            printText = "E-Mail              : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = Trim(CompanyModule.compemail)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            '=======================================
            yloc += 25

            ' By this point yloc has reached 270 on every page: 105 for the label row, then +20,
            ' +30, +30, +20, +20, +20 and +25 through the dealer details.
            printText = "PART I"
            fnt = New Font("Arial", 12, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "(Particulars of sales made within the State against"
            fnt = New Font("Arial", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "VAT invoice to registered dealers)"
            fnt = New Font("Arial", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' pn is a 1-unit black pen. It is created again before the heading's bottom rule, and
            ' that second pen draws the closing rule, the totals rule and all six vertical rules.
            pn = New Drawing.Pen(Color.Black, 1)
            yloc += 20
            ' Top edge of the table. The column headings start 10 units below it.
            p1 = New Point(50, yloc)
            ' With the fixed heading above, this rule always lands at y 340:
            ' 25+25+25+30+20+30+30+20+20+20+25+25+25+20.
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)

            ' Records the y of the table's top rule. Every vertical rule later runs from here down
            ' to secxloc, so those rules can only be drawn once the totals row has fixed the
            ' table's height.
            mainxloc = yloc

            ' This bold 10 pt font serves all three heading rows at y 350, 370 and 390. Each
            ' column's words are stacked at the same x as the data under them.
            fnt = New Font("Arial", 10, FontStyle.Bold)
            yloc += 10
            printText = "Sr."
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' "Sr." and "No." end at x 100, matching the right-aligned serial numbers below them.
            fPoint = New Point(50 + (50 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "TIN"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' The TIN heading and the TIN values both start at x 120, 10 units inside the rule at
            ' 110.
            fPoint = New Point(120, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Name of the"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Amount of Sales"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            ' Amount headings are right-aligned to x 640 (510 + 130 − width), the same right edge
            ' the amount values and the totals use.
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Amount of Tax paid"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            yloc += 20
            printText = "No."
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + (50 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Purchasing"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Made During"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "or payable"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


            yloc += 20
            printText = "Dealer"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "the Period"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "on such Sales"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


            pn = New Drawing.Pen(Color.Black, 1)
            ' Rule under the column headings. The first row is drawn 18 units below it.
            yloc += 20
            ' This heading rule falls at y 410, so the first line row is drawn at 428. With
            ' rowPerPage of 30, the last row of a full page is at 410 + 30 × 18 = 950.
            p1 = New Point(50, yloc)
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)


            '---------------------------------------
            'FOR EVERY LINES
            Dim totalLine As Integer
            ' totalLine counts only the rows drawn on this page and is the value compared with
            ' rowPerPage. Being a local, it starts at 0 on every call.
            totalLine = 0
            ' Rows are walked 1-based from curRow, so a page resumes where the previous one
            ' stopped. When curRow is already past the last row the loop body never runs, and the
            ' page shows only headings, rules and totals.
            For i = curRow To repDt_I.Rows.Count
                ' Rows is 0-based while i is 1-based, hence i - 1.
                Dim dr As DataRow = repDt_I.Rows(i - 1)
                ' Only rows of type "line" are drawn and counted toward rowPerPage. "total" rows
                ' and any other type print nothing but still advance curRow.
                If dr("tp") = "line" Then
                    ' The 9 pt font is set only inside the row branch. If no line row is drawn on
                    ' a page, fnt still holds the 10 pt bold heading font after the loop, and the
                    ' totals row below is measured and drawn in that font.
                    fnt = New Font("Arial", 9, FontStyle.Regular)
                    totalLine += 1
                    yloc += 18

                    ' The serial number is the row's position in the whole table, not a count of
                    ' printed lines. It continues across pages, and rows of other types also use
                    ' up numbers.
                    printText = i
                    ' i converts implicitly to its decimal text. Right-aligning at x 100 keeps
                    ' numbers of any length flush, so "7" and "107" both end at 100.
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(50 + (50 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    ' Appending an empty string turns a DBNull cell into empty text, so assigning
                    ' it to the String does not throw.
                    printText = dr("tin") & ""
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(120, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    ' Names are cut to 60 characters. A name still wider than 260 units at 9 pt is
                    ' drawn at 7.5 pt to narrow it toward the name column between the rules at 230
                    ' and 510. The width test uses the 9 pt measurement, not the smaller font.
                    printText = Mid(dr("lname") & "", 1, 60)
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(240, yloc)
                    If foots.Width > 260 Then
                        ' The 7.5 pt font is created inline for this one draw only, and fnt stays
                        ' at 9 pt for the amount and tax columns that follow.
                        e.Graphics.DrawString(printText, New Font("Arial", 7.5, FontStyle.Regular), fBrush, fPoint)
                    Else
                        e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
                    End If

                    ' totA and totT are not cleared between pages of one part, so "Totals Carried
                    ' Over" is the running sum from the part's first page, not a page subtotal.
                    ' Val reads only the leading number of the text: an empty value adds 0, and
                    ' "1,250.00" adds 1.
                    totA += Val(dr("amount") & String.Empty)
                    ' The drawn text and the summed value are read from the same cell by two
                    ' separate lines. Changing one without the other lets the printed rows and the
                    ' printed totals disagree.
                    printText = dr("amount") & String.Empty
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    ' Right-aligned so the text ends at x 640. For example, a value 120 units wide
                    ' starts at 520.
                    fPoint = New Point(510 + (130 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    ' The tax sum is added before the tax text is drawn, and both read the TAX
                    ' cell of the same row.
                    totT += Val(dr("TAX") & String.Empty)
                    printText = dr("TAX") & String.Empty
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    ' Tax text ends at x 790, matching the column heading placed at 640 + (150 -
                    ' width).
                    fPoint = New Point(650 + (140 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
                ElseIf dr("tp") = "total" Then

                End If


                ' The row that fills the page is already drawn before the break, so curRow moves
                ' past it in both branches and the next page starts on the following row. With
                ' rowPerPage of 30, a page holds exactly 30 line rows.
                If totalLine >= rowPerPage Then
                    curRow = i + 1
                    Exit For
                Else
                    curRow = i + 1
                End If
            Next

            ' Closing rule sits 25 units below the top of the last row drawn.
            yloc += 25
            ' p1 and p2 are both assigned before each DrawLine, so no rule depends on the ends of
            ' an earlier one.
            p1 = New Point(50, yloc)
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)

            If curPage < totalPage_Part_1 Then
                ' The print system reads HasMorePages only after this handler returns, so setting
                ' it before the footer is drawn has the same effect as setting it at the end.
                e.HasMorePages = True
                ' curPage advances before the footer is drawn, so the "Continue on Page" text
                ' below names the next page. Drawing page 1 shows "Continue on Page 2".
                curPage = curPage + 1
                '==========================
                yloc += 10
                printText = "Totals Carried Over : "
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(300, yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


                ' Setting.Deci gives the number of decimals. With 2 the pattern is "0.00", so
                ' 1234.5 prints as "1234.50". Individual rows print their stored text unformatted.
                printText = Format(totA, "0." & New String("0", Setting.Deci))
                ' A "0.00"-style pattern adds no thousands separator, and a negative sum prints
                ' with a leading minus, for example "-12.50".
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(510 + (130 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                printText = Format(totT, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(650 + (140 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                '=================================
                yloc += 19
                ' This rule closes the totals row 19 below it. After 30 full rows it falls at y
                ' 1004: the closing rule at 975, +10 for the totals row, +19.
                p1 = New Point(50, yloc)
                p2 = New Point(800, yloc)
                e.Graphics.DrawLine(pn, p1, p2)

                ' secxloc takes this rule's y, which fixes the bottom end of all six vertical
                ' rules drawn next.
                secxloc = yloc
                ' Vertical rules at x 50, 110, 230, 510, 650 and 800 separate Sr. No., TIN, name,
                ' amount and tax. Amount and tax text end at 640 and 790, just inside the 650 and
                ' 800 rules.
                p1 = New Point(50, mainxloc)
                p2 = New Point(50, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(110, mainxloc)
                p2 = New Point(110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(120 + 110, mainxloc)
                p2 = New Point(120 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(400 + 110, mainxloc)
                p2 = New Point(400 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 - 90, mainxloc)
                p2 = New Point(740 - 90, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 + 60, mainxloc)
                p2 = New Point(740 + 60, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                yloc += 10
                ' The footer switches to 10 pt regular, and its width is measured in that font so
                ' the right-aligned text ends exactly at 790.
                fnt = New Font("Arial", 10, FontStyle.Regular)
                ' Right-aligned to end at x 790, like the page counter.
                printText = "Continue on Page " & curPage
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(50 + (740 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            Else
                ' Part II page numbers follow on from Part I's. With totalPage_Part_1 of 2, this
                ' advance makes the first Part II page number 3.
                curPage = curPage + 1
                '==========================
                yloc += 10
                ' On Part I's last page, the Grand Totals label takes the place of the
                ' carried-over label and uses the same x positions.
                printText = "Grand Totals : "
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(300, yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


                printText = Format(totA, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(510 + (130 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                printText = Format(totT, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(650 + (140 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                ' Cleared only after the grand totals are drawn, so Part II sums start from zero.
                ' Moving this above the Format calls would print zeros as Part I's grand totals.
                totA = 0
                totT = 0
                '=================================
                yloc += 19
                p1 = New Point(50, yloc)
                p2 = New Point(800, yloc)
                e.Graphics.DrawLine(pn, p1, p2)

                secxloc = yloc
                p1 = New Point(50, mainxloc)
                p2 = New Point(50, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(110, mainxloc)
                p2 = New Point(110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(120 + 110, mainxloc)
                p2 = New Point(120 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(400 + 110, mainxloc)
                p2 = New Point(400 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 - 90, mainxloc)
                p2 = New Point(740 - 90, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 + 60, mainxloc)
                p2 = New Point(740 + 60, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                yloc += 10
                fnt = New Font("Arial", 10, FontStyle.Regular)
                ' curPage was already advanced, so this names the first Part II page.
                printText = "Continue on Page " & curPage
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(50 + (740 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                ' Switching part, resetting curRow to the first Part II row and requesting another
                ' page belong together. The next call then takes the Part II branch.
                part = "2"
                curRow = 1
                e.HasMorePages = True


            End If
        Else
            '16.6.23
            yloc += 25
            ' Part II repeats all of Part I's drawing code in its own branch, so any change to the
            ' heading, column layout or footer must be made in both branches to keep the parts
            ' alike.
            printText = "VAT FORM 08-A"
            ' Part II repeats Part I's heading on every page. Only the PART label and the second
            ' subtitle line differ.
            fnt = New Font("Arial", 15, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "[ See Rule 19 ]"
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "[Summary statement of sales against VAT invoice]"
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 30
            printText = "Registration No."
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Period covered by this return"
            fnt = New Font("Arial", 11, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(400 + ((400 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 20
            ' Because the heading steps are identical, the Part II rows, rules and totals fall at
            ' the same y values as in Part I.
            printText = comptin
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            fnt = New Font("Arial", 11, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(400 + ((400 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 30
            printText = "Full Name of Dealer : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            ' The dealer name again uses the 14 pt bold blue brush at x 250. Its measured width is
            ' not used here either.
            fnt = New Font("Arial", 14, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(compname, fnt))
            fBrush = New Drawing.SolidBrush(Color.Blue)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(compname, fnt, fBrush, fPoint)

            fnt = New Font("Arial", 10, FontStyle.Regular)
            '=======================================
            yloc += 30
            printText = "Address             : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            foots = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(companyadd, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            printText = "                    : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            foots = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(companyAdd1, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            printText = "Mobile/Phone        : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = Trim(CompanyModule.compphon)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '---------------------------------------
            yloc += 20
            printText = "E-Mail              : "
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = Trim(CompanyModule.compemail)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(250, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            '=======================================
            yloc += 25

            printText = "PART II"
            fnt = New Font("Arial", 12, FontStyle.Bold)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "(Particulars of sales made within the State against"
            fnt = New Font("Arial", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            '=======================================
            yloc += 25
            printText = "VAT invoice other than in PART-I)"
            fnt = New Font("Arial", 10, FontStyle.Regular)
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + ((800 - foots.Width) / 2), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            pn = New Drawing.Pen(Color.Black, 1)
            yloc += 20
            p1 = New Point(50, yloc)
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)

            ' mainxloc is a local reset to 0 on every call, so it must be set again on each Part
            ' II page before the vertical rules can run from this y, which is 340.
            mainxloc = yloc

            fnt = New Font("Arial", 10, FontStyle.Bold)
            yloc += 10
            printText = "Sr."
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + (50 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "TIN"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(120, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Name of the"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Amount of Sales"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Amount of Tax paid"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            yloc += 20
            printText = "No."
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(50 + (50 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Purchasing"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "Made During"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "or payable"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


            yloc += 20
            printText = "Dealer"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(240, yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "the Period"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(510 + (130 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

            printText = "on such Sales"
            foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
            fBrush = New Drawing.SolidBrush(Color.Black)
            fPoint = New Point(640 + (150 - foots.Width), yloc)
            e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


            ' The second pen created here draws the closing rule, the totals rule and the vertical
            ' rules of Part II pages.
            pn = New Drawing.Pen(Color.Black, 1)
            yloc += 20
            p1 = New Point(50, yloc)
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)


            '---------------------------------------
            'FOR EVERY LINES
            Dim totalLine As Integer
            ' After the loop, totalLine also decides, on Part II's last page, whether the totals
            ' are cleared and the signature block is drawn.
            totalLine = 0
            For i = curRow To repDt_II.Rows.Count
                Dim dr As DataRow = repDt_II.Rows(i - 1)
                If dr("tp") = "line" Then
                    fnt = New Font("Arial", 9, FontStyle.Regular)
                    totalLine += 1
                    yloc += 18

                    printText = i
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(50 + (50 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    printText = dr("tin") & ""
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(120, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    printText = Mid(dr("lname") & "", 1, 60)
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(240, yloc)
                    If foots.Width > 260 Then
                        e.Graphics.DrawString(printText, New Font("Arial", 7.5, FontStyle.Regular), fBrush, fPoint)
                    Else
                        e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
                    End If

                    ' totA and totT were cleared when Part I's grand totals were drawn, so Part
                    ' II's sums cover only repDt_II rows.
                    totA += Val(dr("amount") & String.Empty)
                    printText = dr("amount") & String.Empty
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(510 + (130 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    totT += Val(dr("TAX") & String.Empty)
                    printText = dr("TAX") & String.Empty
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(650 + (140 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
                ElseIf dr("tp") = "total" Then

                End If


                ' Part II breaks pages at the same rowPerPage as Part I, so a full Part II page
                ' has the same row positions.
                If totalLine >= rowPerPage Then
                    curRow = i + 1
                    Exit For
                Else
                    curRow = i + 1
                End If
            Next

            yloc += 25
            p1 = New Point(50, yloc)
            p2 = New Point(800, yloc)
            e.Graphics.DrawLine(pn, p1, p2)

            ' Because page numbers continue from Part I, the test adds both counts. With 2 pages
            ' in each part, page 3 carries over and page 4 prints the grand totals.
            If curPage < totalPage_Part_1 + totalPage_Part_2 Then
                e.HasMorePages = True
                ' The next call returns to this branch, since part stays "2", and continues from
                ' curRow with the running totA and totT.
                curPage = curPage + 1
                '==========================
                yloc += 10
                printText = "Totals Carried Over : "
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(300, yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


                printText = Format(totA, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(510 + (130 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                printText = Format(totT, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(650 + (140 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                '=================================
                yloc += 19
                p1 = New Point(50, yloc)
                p2 = New Point(800, yloc)
                e.Graphics.DrawLine(pn, p1, p2)

                secxloc = yloc
                p1 = New Point(50, mainxloc)
                p2 = New Point(50, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(110, mainxloc)
                p2 = New Point(110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(120 + 110, mainxloc)
                p2 = New Point(120 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(400 + 110, mainxloc)
                p2 = New Point(400 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 - 90, mainxloc)
                p2 = New Point(740 - 90, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 + 60, mainxloc)
                p2 = New Point(740 + 60, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                yloc += 10
                fnt = New Font("Arial", 10, FontStyle.Regular)
                printText = "Continue on Page " & curPage
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(50 + (740 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
            Else
                '==========================
                yloc += 10
                ' curPage is not advanced on this path. If another page is requested below, that
                ' page's counter shows the same number again.
                printText = "Grand Totals : "
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(300, yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


                printText = Format(totA, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(510 + (130 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                printText = Format(totT, "0." & New String("0", Setting.Deci))
                foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                fBrush = New Drawing.SolidBrush(Color.Black)
                fPoint = New Point(650 + (140 - foots.Width), yloc)
                e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                ' The 25 here must match the test before the signature block. Together they decide
                ' whether this is the run's final page, and only then are the totals zeroed.
                If totalLine < 25 Then
                    totA = 0
                    totT = 0
                End If
                '=================================
                yloc += 19
                p1 = New Point(50, yloc)
                p2 = New Point(800, yloc)
                e.Graphics.DrawLine(pn, p1, p2)

                ' The vertical rules end at this grand-totals rule, so the signature block below
                ' lies outside the ruled table.
                secxloc = yloc
                p1 = New Point(50, mainxloc)
                p2 = New Point(50, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(110, mainxloc)
                p2 = New Point(110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(120 + 110, mainxloc)
                p2 = New Point(120 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(400 + 110, mainxloc)
                p2 = New Point(400 + 110, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 - 90, mainxloc)
                p2 = New Point(740 - 90, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)

                p1 = New Point(740 + 60, mainxloc)
                p2 = New Point(740 + 60, secxloc)
                e.Graphics.DrawLine(pn, p1, p2)
                '---------------
                If totalLine < 25 Then
                    ' The signature block is drawn only when fewer than 25 table lines were
                    ' printed on this last page, leaving room below the table.
                    fnt = New Font("Courier New", 9, FontStyle.Regular)
                    ' With 24 line rows, the last row is at 842 and the totals rule at 896, so the
                    ' Place line is drawn at y 906 and the end-of-document text at 979.
                    yloc += 10
                    ' Place, date and name come from the form's text boxes as they read at print
                    ' time.
                    printText = "Place : " & txtPlace.Text
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(50, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)


                    ' This label at x 400 has nothing drawn after it, which leaves blank space
                    ' beside it on the Place line.
                    printText = "Singature : "
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(400, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    '=====================================================================================
                    yloc += 25
                    ' txtDate.Text is printed as typed, with no date formatting applied, unlike
                    ' the period dates in the heading.
                    printText = "Date  : " & txtDate.Text
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(50, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    printText = "Name      : " & txtName.Text
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(400, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    '=====================================================================================
                    yloc += 25
                    printText = "Seal      : "
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    fPoint = New Point(400, yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    yloc += 19
                    ' The last rule spans the full table width below the Seal line, and the
                    ' end-of-document text sits 4 units under it.
                    p1 = New Point(50, yloc)
                    p2 = New Point(800, yloc)
                    e.Graphics.DrawLine(pn, p1, p2)

                    yloc += 4


                    fnt = New Font("Arial", 7, FontStyle.Regular)
                    printText = "**** End of document ****"
                    foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                    fBrush = New Drawing.SolidBrush(Color.Black)
                    ' The end-of-document text is right-aligned to end at x 790, matching the page
                    ' counter and the continuation footers.
                    fPoint = New Point(50 + (740 - foots.Width), yloc)
                    e.Graphics.DrawString(printText, fnt, fBrush, fPoint)

                    ' "N" prints no stamp, "D" prints the date, and "T" prints date and time. Any
                    ' other value leaves printText holding the end-of-document text, which is then
                    ' drawn a second time at the left.
                    If Setting.PrintReportDateTime <> "N" Then
                        If Setting.PrintReportDateTime = "D" Then
                            ' Today.Date carries no time part, so the "D" stamp shows only the
                            ' day, the abbreviated month name and the year.
                            printText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                        ElseIf Setting.PrintReportDateTime = "T" Then
                            ' Now() includes the current time, and HH prints it on a 24-hour
                            ' clock.
                            printText = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                        End If

                        foots = New SizeF(e.Graphics.MeasureString(printText, fnt))
                        fBrush = New Drawing.SolidBrush(Color.Black)
                        fPoint = New Point(50, yloc)
                        ' Shares the y of the end-of-document line: the stamp sits at the left,
                        ' that text at the right.
                        e.Graphics.DrawString(printText, fnt, fBrush, fPoint)
                    End If

                    ' Row and page counters return to 1 and no further page is requested, which
                    ' ends the print run.
                    curRow = 1
                    curPage = 1
                    e.HasMorePages = False
                Else
                    ' Requests another page without changing part, curRow or curPage. The totals
                    ' are kept for the grand totals that page prints again.
                    e.HasMorePages = True
                End If
            End If
        End If
    End Sub


End Class
