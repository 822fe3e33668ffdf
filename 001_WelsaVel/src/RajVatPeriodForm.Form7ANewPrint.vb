' Prints a three-part purchase statement one page per PrintPage call, reading the rows of repDt_I,
' repDt_II and repDt_III. State that outlives each call carries the job along: part picks the
' section, curRow is the 1-based row where the next page resumes, curPage is a page number running
' across all parts, and totA and totT hold the current part's running sums. Every page redraws the
' same heading block, draws up to rowPerPage line rows, ends with a totals line and sets
' HasMorePages to ask for the next call. A part closes once curPage reaches its cumulative page
' count; the sums are then cleared, curRow returns to 1 and part moves on.
Partial Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page into e.Graphics per call. Because it both reads and advances curRow, curPage,
    ''' part, totA and totT, those values must already describe the next page to print when the call
    ''' begins. A part value of "1" or "2" draws that section and leaves through Exit Sub, and any
    ''' other value reaches the Part III code at the end. All positions are fixed numbers, with the
    ''' table spanning x = 50 to x = 800.
    ''' </summary>
    Public Sub Report_RajVat_7A_NEW_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String = String.Empty
        ' Vertical cursor for this page, starting at 0 as a Double does. Each element is drawn at
        ' g after a fixed step has been added, so changing one step moves everything below it,
        ' including the rules whose y values are taken from g.
        Dim g As Double
        ' g_It keeps the y of the rule above the column headings and g_It_end the y of the rule
        ' under the totals row; the six vertical column lines are drawn between them, so both have
        ' to be set before those lines are drawn in the closing branches.
        Dim g_It As Double = 0
        Dim g_It_end As Double = 0

        Dim objPen As Pen
        Dim objBrush2 As SolidBrush
        Dim objElement As String

        Dim objPont1 As Point
        Dim objPont2 As Point
        Dim objFont As Font
        Dim objSizeF As SizeF

        Dim pageInfo As String = String.Empty

        ' The page label is drawn on every call, before the part is chosen, and is skipped when
        ' totalPage is 0 or less. It shows curPage as it stands on entry, before this call
        ' advances it, so a job whose curPage starts at 1 reads Page : 1 on its first sheet.
        If totalPage > 0 Then
            pageInfo = "Page : " & curPage & " of " & totalPage
            objFont = New Font("Courier New", 8, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(pageInfo, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            ' Right-aligned so the text ends at x = 790: a label 120 wide starts at 50 + (740 -
            ' 120) = 670, at y = 10 above the heading block.
            objPont1 = New Point(50 + ((740 - objSizeF.Width)), 10)
            e.Graphics.DrawString(pageInfo, objFont, objBrush2, objPont1)
        End If


        If part = "1" Then
            g += 25
            objElement = "VAT FORM 07-A"
            objFont = New Font("Arial", 15, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            ' Centred about x = 450: for a measured width of 200 the text starts at 50 + (800 -
            ' 200) / 2 = 350 and ends at 550. The Single result is converted to Integer for Point,
            ' so a fraction such as 350.5 becomes a whole coordinate.
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 25
            objElement = "[ See Rule 19 ]"
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 25
            objElement = "[Summary statement of purchase made within State and outside the State]"
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 30
            objElement = "Registration No."
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Period covered by this return"
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            ' Centred about x = 600 in the right half of the page: a label 180 wide starts at 400
            ' + (400 - 180) / 2 = 510. The date range below uses the same rule, so the two lines
            ' share a centre.
            objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g += 20
            ' comptin is drawn as it stands, in bold at the left margin under the Registration No.
            ' label, on the same line as the date range.
            objElement = comptin
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            ' Both dates are written day first, with two-digit day and month and a four-digit
            ' year, separated by hyphens.
            objElement = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g += 30
            objElement = "Full Name of Dealer : "
            ' The labels in this block are Courier New, a fixed-width font, so padded label
            ' strings of equal length put their colons in one column; the values all start at x =
            ' 250 whatever the label width.
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            ' The dealer name alone is drawn in 14-point bold blue; the 30-unit step after it,
            ' larger than the 20 used between the address rows, leaves room for the bigger type.
            objFont = New Font("Arial", 14, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(compname, objFont)
            objBrush2 = New SolidBrush(Color.Blue)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(compname, objFont, objBrush2, objPont1)


            objFont = New Font("Arial", 10, FontStyle.Regular)
            g = g + 30
            objElement = "Address             : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objSizeF = e.Graphics.MeasureString(companyadd, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(companyadd, objFont, objBrush2, objPont1)


            g = g + 20
            ' A label of spaces and a colon continues the address: companyAdd1 is drawn at x = 250
            ' directly under companyadd, 20 units lower.
            objElement = "                    : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objSizeF = e.Graphics.MeasureString(companyAdd1, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(companyAdd1, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "Mobile/Phone        : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            ' Phone and e-mail pass through Trim, which drops leading and trailing spaces so a
            ' padded value still starts flush at x = 250; the two address values are drawn as
            ' stored.
            objElement = Trim(compphon)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "E-Mail              : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objElement = Trim(compemail)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 25
            objElement = "PART I"
            objFont = New Font("Arial", 12, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 25
            objElement = "(Particulars of purchases including capital goods made within the State against VAT invoice"
            objFont = New Font("Arial", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 25
            objElement = "on which Input Tax Credit is allowed under section 18(1))"
            objFont = New Font("Arial", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            objPen = New Pen(Color.Black, 1)

            g = g + 20

            ' Top edge of the table at g = 340 on every page. Saving it in g_It lets the vertical
            ' column lines, drawn only after the rows and totals are placed, start exactly at this
            ' rule.
            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)
            g_It = g

            g = g + 10

            objFont = New Font("Arial", 10, FontStyle.Bold)
            objElement = "Sr."
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "TIN"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(120, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Name of the"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Amount of purchases"
            ' This heading is both measured and drawn in Arial Narrow, the only heading in that
            ' font; using the same font for both keeps its right edge at 510 + 130 = 640.
            objSizeF = e.Graphics.MeasureString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold))
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold), objBrush2, objPont1)

            objElement = "Amount of Tax paid"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            ' 640 + (150 - w) ends the tax heading at 790, the same right edge the row and total
            ' values reach through 650 + (140 - w), so headings and figures in this column line up
            ' on the right.
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "No."
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Selling"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Made During"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "or payable"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "Dealer"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "the Period"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "on such purchases"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objPen = New Pen(Color.Black, 1)

            g = g + 20

            ' Rule under the headings. Since the heading steps are fixed it lands at g = 410 on
            ' every page, and the first data row is drawn at 428.
            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            ' PK counts only rows whose tp is "line" drawn on this page, and it is what the
            ' page-break check compares with rowPerPage. Rows of any other tp are passed over
            ' without drawing or moving g, yet still take a value of R.
            Dim PK As Integer = 0

            ' R is a 1-based position, hence Rows(R - 1). The loop starts at curRow, the first row
            ' not yet printed; if curRow is already past Rows.Count, as with an empty table, the
            ' body never runs and the page shows headings and totals with no rows.
            For R = curRow To repDt_I.Rows.Count
                Dim dr As DataRow = repDt_I.Rows(R - 1)

                If dr!tp = "line" Then
                    objFont = New Font("Arial", 9, FontStyle.Regular)
                    PK += 1

                    g = g + 18

                    ' The Sr. column shows R, the row's position in the whole table rather than on
                    ' this page, so numbering carries across pages and a row passed over leaves a
                    ' gap. It is right-aligned to end at x = 100.
                    objElement = R
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                    ' Appending an empty string turns a DBNull field into empty text, so the draw
                    ' call gets a string; the same idiom is used for the name, amount and tax.
                    objElement = dr!tin & ""
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(120, g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                    ' Mid keeps at most the first 60 characters. The text is measured at 9 points;
                    ' if it is wider than 260 units, which from x = 240 would run past 500 toward
                    ' the column line at 510, it is drawn at 7.5 points instead, otherwise at 9
                    ' points.
                    objElement = Mid(dr!lname & "", 1, 60)
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(240, g)
                    If objSizeF.Width > 260 Then
                        e.Graphics.DrawString(objElement, New Font("Arial", 7.5, FontStyle.Regular), objBrush2, objPont1)
                    Else
                        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
                    End If

                    ' Val reads the leading number of the text, so an empty or DBNull field adds 0
                    ' and "12.5" adds 12.5. The sum keeps growing over every page of the part
                    ' until the grand totals are printed. The amount itself is drawn as its stored
                    ' text, ending at x = 640, so it is not reformatted to Setting.Deci places as
                    ' the totals are.
                    totA = totA + Val(dr!amount & String.Empty)
                    objElement = dr!amount & String.Empty
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                    ' Tax works the same way into totT; its text is right-aligned to end at 650 +
                    ' 140 = 790, inside the column bounded by the lines at 650 and 800.
                    totT = totT + Val(dr!TAX & String.Empty)
                    objElement = dr!TAX & String.Empty
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ElseIf dr!tp = "total" Then


                End If

                ' curRow becomes R + 1 in both branches, so after any row it names the next
                ' unprinted one. Once PK reaches rowPerPage the loop stops: with rowPerPage 20 and
                ' 45 line rows from curRow 1, three pages take rows 1 to 20, 21 to 40 and 41 to
                ' 45, leaving curRow at 21, 41 and 46. A rowPerPage of 0 or less stops after the
                ' first row.
                If PK >= rowPerPage Then
                    curRow = R + 1
                    Exit For
                Else
                    curRow = R + 1
                End If

            Next

            ' Rule under the rows, 25 below the last row's y: with 20 rows the last row is at 410
            ' + 20 × 18 = 770 and this rule at 795. The totals line follows 10 lower.
            g = g + 25
            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            ' The branch is chosen only by comparing curPage with totalPage_Part_1, the last page
            ' number of Part I, not by whether rows remain in repDt_I. Before that page the sums
            ' are carried over; on it the grand totals are printed and the job turns to Part II.
            If curPage < totalPage_Part_1 Then

                ' curPage is advanced before the Continue text is built, so that text names the
                ' page that follows: page 1 prints Continue on Page 2.
                e.HasMorePages = True
                curPage = curPage + 1
                g = g + 10
                ' The totals row uses whatever objFont holds now: 9-point Arial if any line row
                ' was drawn on this page, otherwise the bold 10-point font still set from the
                ' headings.
                objElement = "Totals Carried Over : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(300, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                ' Setting.Deci zeros after the point fix the decimals: with Deci = 2 the pattern
                ' is "0.00" and a sum of 1234.5 prints as 1234.50, right-aligned to x = 640 like
                ' the row amounts.
                objElement = Format(totA, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totT, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' This rule, 19 below the totals text, closes the table; its y becomes g_It_end,
                ' the bottom of every vertical line.
                g = g + 19

                objPont1 = New Point(50, g)
                objPont2 = New Point(800, g)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                ' The six vertical lines at x = 50, 110, 230, 510, 650 and 800 run from the top
                ' rule to this bottom one, splitting the Sr., TIN, name, purchase and tax columns.
                ' They come last because the table's height is known only after the rows are
                ' placed.
                g_It_end = g

                objPont1 = New Point(50, g_It)
                objPont2 = New Point(50, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(110, g_It)
                objPont2 = New Point(110, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(230, g_It)
                objPont2 = New Point(230, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(510, g_It)
                objPont2 = New Point(510, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(650, g_It)
                objPont2 = New Point(650, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(800, g_It)
                objPont2 = New Point(800, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g = g + 10
                objFont = New Font("Arial", 10, FontStyle.Regular)
                objElement = "Continue on Page " & curPage
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                ' Right-aligned to end at x = 790, 10 units under the table, the same way as the
                ' page label at the top.
                objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            Else
                curPage = curPage + 1
                g = g + 10
                objElement = "Grand Totals : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(300, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totA, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totT, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' Cleared only after the grand totals are drawn, so Part II's first page starts
                ' its sums from zero.
                totA = 0
                totT = 0


                g = g + 19

                objPont1 = New Point(50, g)
                objPont2 = New Point(800, g)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g_It_end = g

                objPont1 = New Point(50, g_It)
                objPont2 = New Point(50, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(110, g_It)
                objPont2 = New Point(110, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(230, g_It)
                objPont2 = New Point(230, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(510, g_It)
                objPont2 = New Point(510, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(650, g_It)
                objPont2 = New Point(650, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(800, g_It)
                objPont2 = New Point(800, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g = g + 10
                objFont = New Font("Arial", 10, FontStyle.Regular)
                objElement = "Continue on Page " & curPage
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' Moving part on and setting curRow to 1 makes the next call start at the first
                ' row of repDt_II; HasMorePages is set so that call happens even though this part
                ' is done.
                part = "2"
                curRow = 1
                e.HasMorePages = True


            End If

            ' Leaving here stops the Part II and Part III code below from drawing over this page.
            Exit Sub
        End If


        If part = "2" Then
            g += 25
            objElement = "VAT FORM 07-A"
            objFont = New Font("Arial", 15, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 25
            objElement = "[ See Rule 19 ]"
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 25
            objElement = "[Summary statement of purchase made within State and outside the State]"
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g += 30
            objElement = "Registration No."
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Period covered by this return"
            objFont = New Font("Arial", 11, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g += 20
            objElement = comptin
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            objFont = New Font("Arial", 11, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g += 30
            objElement = "Full Name of Dealer : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objFont = New Font("Arial", 14, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(compname, objFont)
            objBrush2 = New SolidBrush(Color.Blue)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(compname, objFont, objBrush2, objPont1)

            objFont = New Font("Arial", 10, FontStyle.Regular)
            g = g + 30
            objElement = "Address             : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objSizeF = e.Graphics.MeasureString(companyadd, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(companyadd, objFont, objBrush2, objPont1)


            g = g + 20
            objElement = "                    : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objSizeF = e.Graphics.MeasureString(companyAdd1, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(companyAdd1, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "Mobile/Phone        : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objElement = Trim(compphon)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "E-Mail              : "
            objFont = New Font("Courier New", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            objElement = Trim(compemail)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(250, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            g = g + 25
            objElement = "PART II"
            objFont = New Font("Arial", 12, FontStyle.Bold)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 25
            objElement = "(Particulars of purchases including capital goods made within the State against VAT invoice"
            objFont = New Font("Arial", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 25
            objElement = "on which Input Tax Credit is not allowed under section 18)"
            objFont = New Font("Arial", 10, FontStyle.Regular)
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            objPen = New Pen(Color.Black, 1)
            g = g + 20

            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)
            g_It = g

            g = g + 10

            objFont = New Font("Arial", 10, FontStyle.Bold)
            objElement = "Sr."
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "TIN"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(120, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Name of the"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Amount of purchases"
            objSizeF = e.Graphics.MeasureString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold))
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold), objBrush2, objPont1)

            objElement = "Amount of Tax paid"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "No."
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Selling"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "Made During"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "or payable"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 20
            objElement = "Dealer"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(240, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "the Period"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = "on such purchases"
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objPen = New Pen(Color.Black, 1)

            g = g + 20

            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            ' A fresh PK, declared with an initial 0 in this block, so the Part II count starts
            ' from zero on each call.
            Dim PK As Integer = 0

            ' The first Part II page starts at row 1 because Part I's closing page reset curRow;
            ' later pages resume where the previous one stopped.
            For R = curRow To repDt_II.Rows.Count
                Dim dr As DataRow = repDt_II.Rows(R - 1)

                If dr!tp = "line" Then
                    objFont = New Font("Arial", 9, FontStyle.Regular)
                    PK += 1

                    g = g + 18

                    ' As in Part I, the serial number is the row's position, here in repDt_II, so
                    ' Part II numbering begins again at 1.
                    objElement = R
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                    objElement = dr!tin & ""
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(120, g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                    objElement = Mid(dr!lname & "", 1, 60)
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(240, g)
                    If objSizeF.Width > 260 Then
                        e.Graphics.DrawString(objElement, New Font("Arial", 7.5, FontStyle.Regular), objBrush2, objPont1)
                    Else
                        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
                    End If


                    ' These sums start from the zero left by Part I's closing page and cover Part
                    ' II rows only.
                    totA = totA + Val(dr!amount & String.Empty)
                    objElement = dr!amount & String.Empty
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                    totT = totT + Val(dr!TAX & String.Empty)
                    objElement = dr!TAX & String.Empty
                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ElseIf dr!tp = "total" Then


                End If

                ' Same break rule as Part I; a full page leaves curRow at the first row of the
                ' next Part II page.
                If PK >= rowPerPage Then
                    curRow = R + 1
                    Exit For
                Else
                    curRow = R + 1
                End If

            Next

            g = g + 25
            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            If curPage < totalPage_Part_1 + totalPage_Part_2 Then

                e.HasMorePages = True
                curPage = curPage + 1
                g = g + 10
                objElement = "Totals Carried Over : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(300, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                ' Carried-over figures are running sums since the start of Part II, not the
                ' amounts on this page alone.
                objElement = Format(totA, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totT, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                g = g + 19

                objPont1 = New Point(50, g)
                objPont2 = New Point(800, g)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g_It_end = g

                objPont1 = New Point(50, g_It)
                objPont2 = New Point(50, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(110, g_It)
                objPont2 = New Point(110, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(230, g_It)
                objPont2 = New Point(230, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(510, g_It)
                objPont2 = New Point(510, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(650, g_It)
                objPont2 = New Point(650, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(800, g_It)
                objPont2 = New Point(800, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g = g + 10
                objFont = New Font("Arial", 10, FontStyle.Regular)
                ' On a carry-over page this names the next Part II page.
                objElement = "Continue on Page " & curPage
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
            Else
                ' Closing Part II: curPage advances to the first Part III page, and the steps
                ' below mirror Part I's closing branch.
                curPage = curPage + 1
                g = g + 10
                objElement = "Grand Totals : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(300, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totA, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Format(totT, "0." & New String("0", Setting.Deci))
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' Zeroed so that Part III's totals cover its own rows only.
                totA = 0
                totT = 0


                g = g + 19

                objPont1 = New Point(50, g)
                objPont2 = New Point(800, g)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g_It_end = g

                objPont1 = New Point(50, g_It)
                objPont2 = New Point(50, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(110, g_It)
                objPont2 = New Point(110, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(230, g_It)
                objPont2 = New Point(230, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(510, g_It)
                objPont2 = New Point(510, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                objPont1 = New Point(650, g_It)
                objPont2 = New Point(650, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)


                objPont1 = New Point(800, g_It)
                objPont2 = New Point(800, g_It_end)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g = g + 10
                objFont = New Font("Arial", 10, FontStyle.Regular)
                objElement = "Continue on Page " & curPage
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' From here on part holds "3"; since Part III runs for any value other than "1" or
                ' "2", the next call reaches the code after this block.
                part = "3"
                curRow = 1
                e.HasMorePages = True

            End If

            ' Exit keeps the Part III code from drawing on this page.
            Exit Sub
        End If

        ' Part III runs for every part value other than "1" and "2", reading repDt_III. Its
        ' heading block is the same as in the other parts, so its table top is also at g = 340.
        g += 25
        objElement = "VAT FORM 07-A"
        objFont = New Font("Arial", 15, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


        g += 25
        objElement = "[ See Rule 19 ]"
        objFont = New Font("Arial", 11, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


        g += 25
        objElement = "[Summary statement of purchase made within State and outside the State]"
        objFont = New Font("Arial", 11, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


        g += 30
        objElement = "Registration No."
        objFont = New Font("Arial", 11, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "Period covered by this return"
        objFont = New Font("Arial", 11, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g += 20
        objElement = comptin
        objFont = New Font("Arial", 11, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        objFont = New Font("Arial", 11, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(400 + ((400 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g += 30
        objElement = "Full Name of Dealer : "
        objFont = New Font("Courier New", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objFont = New Font("Arial", 14, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(compname, objFont)
        objBrush2 = New SolidBrush(Color.Blue)
        objPont1 = New Point(250, g)
        e.Graphics.DrawString(compname, objFont, objBrush2, objPont1)

        objFont = New Font("Arial", 10, FontStyle.Regular)
        g = g + 30
        objElement = "Address             : "
        objFont = New Font("Courier New", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
        objSizeF = e.Graphics.MeasureString(companyadd, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(250, g)
        e.Graphics.DrawString(companyadd, objFont, objBrush2, objPont1)


        g = g + 20
        objElement = "                    : "
        objFont = New Font("Courier New", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
        objSizeF = e.Graphics.MeasureString(companyAdd1, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(250, g)
        e.Graphics.DrawString(companyAdd1, objFont, objBrush2, objPont1)

        g = g + 20
        objElement = "Mobile/Phone        : "
        objFont = New Font("Courier New", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
        objElement = Trim(compphon)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(250, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g = g + 20
        objElement = "E-Mail              : "
        objFont = New Font("Courier New", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
        objElement = Trim(compemail)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(250, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


        g = g + 25
        objElement = "PART III"
        objFont = New Font("Arial", 12, FontStyle.Bold)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g = g + 25
        objElement = "(Particulars of purchases made from outside the State)"
        objFont = New Font("Arial", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g = g + 25
        objElement = ""
        objFont = New Font("Arial", 10, FontStyle.Regular)
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((800 - objSizeF.Width) / 2), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


        objPen = New Pen(Color.Black, 1)
        g = g + 20

        objPont1 = New Point(50, g)
        objPont2 = New Point(800, g)
        e.Graphics.DrawLine(objPen, objPont1, objPont2)
        g_It = g

        g = g + 10

        objFont = New Font("Arial", 10, FontStyle.Bold)
        objElement = "Sr."
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "TIN"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(120, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "Name of the"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(240, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "Amount of purchases"
        objSizeF = e.Graphics.MeasureString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold))
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, New Font("Arial Narrow", 10, FontStyle.Bold), objBrush2, objPont1)

        objElement = "Amount of Tax paid"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g = g + 20
        objElement = "No."
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "Selling"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(240, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "Made During"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "or payable"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        g = g + 20
        objElement = "Dealer"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(240, g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "the Period"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objElement = "on such purchases"
        objSizeF = e.Graphics.MeasureString(objElement, objFont)
        objBrush2 = New SolidBrush(Color.Black)
        objPont1 = New Point(640 + ((150 - objSizeF.Width)), g)
        e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

        objPen = New Pen(Color.Black, 1)

        g = g + 20

        objPont1 = New Point(50, g)
        objPont2 = New Point(800, g)
        e.Graphics.DrawLine(objPen, objPont1, objPont2)


        ' PK3 is declared at method level and compared again after the totals, where it tells how
        ' many line rows this page holds and so whether the signature block is drawn here.
        Dim PK3 As Integer = 0

        ' Same walk as the other parts: from curRow through the last row of repDt_III, one row per
        ' step, with R as the 1-based position.
        For R = curRow To repDt_III.Rows.Count
            Dim dr As DataRow = repDt_III.Rows(R - 1)

            If dr!tp = "line" Then
                objFont = New Font("Arial", 9, FontStyle.Regular)
                PK3 += 1

                g = g + 18

                objElement = R
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50 + ((50 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                objElement = dr!tin & ""
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(120, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = Mid(dr!lname & "", 1, 60)
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(240, g)
                If objSizeF.Width > 260 Then
                    e.Graphics.DrawString(objElement, New Font("Arial", 7.5, FontStyle.Regular), objBrush2, objPont1)
                Else
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
                End If

                ' Part III's sums start from the zero left by Part II's closing page.
                totA = totA + Val(dr!amount & String.Empty)
                objElement = dr!amount & String.Empty
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                totT = totT + Val(dr!TAX & String.Empty)
                objElement = dr!TAX & String.Empty
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            ElseIf dr!tp = "total" Then


            End If

            ' Part III breaks pages on rowPerPage like the other parts, while the closing branch
            ' tests PK3 against the fixed 25, so the two limits can differ.
            If PK3 >= rowPerPage Then
                curRow = R + 1
                Exit For
            Else
                curRow = R + 1
            End If

        Next

        g = g + 25
        objPont1 = New Point(50, g)
        objPont2 = New Point(800, g)
        e.Graphics.DrawLine(objPen, objPont1, objPont2)

        ' The limit adds all three page counts, giving the number of the job's last page; with
        ' counts 1, 1 and 2, page 3 carries over in Part III and page 4 closes it.
        If curPage < totalPage_Part_1 + totalPage_Part_2 + totalPage_Part_3 Then

            e.HasMorePages = True
            curPage = curPage + 1
            g = g + 10
            ' Carry-over within Part III works as in the earlier parts: curPage moves on, the sums
            ' are kept and the Continue text names the next page.
            objElement = "Totals Carried Over : "
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(300, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


            objElement = Format(totA, "0." & New String("0", Setting.Deci))
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = Format(totT, "0." & New String("0", Setting.Deci))
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            g = g + 19

            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            ' The table grid closes at this rule on carry-over pages just as on the final one.
            g_It_end = g

            objPont1 = New Point(50, g_It)
            objPont2 = New Point(50, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(110, g_It)
            objPont2 = New Point(110, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            objPont1 = New Point(230, g_It)
            objPont2 = New Point(230, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(510, g_It)
            objPont2 = New Point(510, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            objPont1 = New Point(650, g_It)
            objPont2 = New Point(650, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(800, g_It)
            objPont2 = New Point(800, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            g = g + 10
            objFont = New Font("Arial", 10, FontStyle.Regular)
            objElement = "Continue on Page " & curPage
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
        Else

            ' Final part's closing page. Unlike the earlier closing branches it does not advance
            ' curPage or change part, as no later part follows.
            g = g + 10
            objElement = "Grand Totals : "
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(300, g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = Format(totA, "0." & New String("0", Setting.Deci))
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(510 + ((130 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            objElement = Format(totT, "0." & New String("0", Setting.Deci))
            objSizeF = e.Graphics.MeasureString(objElement, objFont)
            objBrush2 = New SolidBrush(Color.Black)
            objPont1 = New Point(650 + ((140 - objSizeF.Width)), g)
            e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

            ' The sums are cleared only when this page ends the job, so the extra page asked for
            ' below prints the same grand totals.
            If PK3 < 25 Then
                totA = 0
                totT = 0
            End If


            g = g + 19

            objPont1 = New Point(50, g)
            objPont2 = New Point(800, g)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            g_It_end = g

            objPont1 = New Point(50, g_It)
            objPont2 = New Point(50, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(110, g_It)
            objPont2 = New Point(110, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            objPont1 = New Point(230, g_It)
            objPont2 = New Point(230, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(510, g_It)
            objPont2 = New Point(510, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            objPont1 = New Point(650, g_It)
            objPont2 = New Point(650, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)


            objPont1 = New Point(800, g_It)
            objPont2 = New Point(800, g_It_end)
            e.Graphics.DrawLine(objPen, objPont1, objPont2)

            ' The signature block and end line are drawn only when this page holds fewer than 25
            ' line rows, a fixed count independent of rowPerPage. With 24 rows the totals rule is
            ' at 410 + 24 × 18 + 25 + 10 + 19 = 896, and the block below adds 10 + 25 + 25 + 19 +
            ' 4 = 83 units, putting the end line at 979.
            If PK3 < 25 Then

                ' 9-point Courier New keeps the padded labels aligned, 8 characters wide in the
                ' left column and 12 in the right, so their colons line up.
                objFont = New Font("Courier New", 9, FontStyle.Regular)
                g = g + 10
                ' Place, date and name are read from txtPlace, txtDate and txtName at the moment
                ' this page is drawn; the left column is at x = 50, the right at x = 400, with
                ' rows 25 units apart.
                objElement = "Place : " & txtPlace.Text
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                objElement = "Singature : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(400, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                g = g + 25
                objElement = "Date  : " & txtDate.Text
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)
                objElement = "Name      : " & txtName.Text
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(400, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                g = g + 25
                objElement = "Seal      : "
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(400, g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                ' Closing rule under the declaration, followed 4 units lower by the end line in
                ' 7-point type.
                g = g + 19
                objPont1 = New Point(50, g)
                objPont2 = New Point(800, g)
                e.Graphics.DrawLine(objPen, objPont1, objPont2)

                g = g + 4

                ' The end text is right-aligned to x = 790, the same edge as the page label.
                objFont = New Font("Arial", 7, FontStyle.Regular)
                objElement = "**** End of document ****"
                objSizeF = e.Graphics.MeasureString(objElement, objFont)
                objBrush2 = New SolidBrush(Color.Black)
                objPont1 = New Point(50 + ((740 - objSizeF.Width)), g)
                e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)


                ' The print stamp shares the end line's y but starts at the left margin. "D" gives
                ' the date, "T" the date and 24-hour time, "N" prints nothing; any other value
                ' leaves objElement holding the end text, which is then drawn again at the left.
                If Not Setting.PrintReportDateTime = "N" Then

                    If Setting.PrintReportDateTime = "D" Then
                        objElement = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                    ElseIf Setting.PrintReportDateTime = "T" Then
                        objElement = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                    End If

                    objSizeF = e.Graphics.MeasureString(objElement, objFont)
                    objBrush2 = New SolidBrush(Color.Black)
                    objPont1 = New Point(50, g)
                    e.Graphics.DrawString(objElement, objFont, objBrush2, objPont1)

                End If

                ' Resetting curRow and curPage lets a later print start from row 1 and page 1;
                ' with HasMorePages False this is the job's last page.
                curRow = 1
                curPage = 1

                e.HasMorePages = False

                Exit Sub
            Else

                ' This asks for one more page without changing any state. On that call the Part
                ' III header is drawn again and the loop finds curRow already past the last row.
                ' It then prints the kept grand totals again, and with PK3 at 0 it draws the
                ' signature block and ends the job. curPage was not advanced, so that page carries
                ' the same page number.
                e.HasMorePages = True

            End If

        End If
    End Sub


End Class
