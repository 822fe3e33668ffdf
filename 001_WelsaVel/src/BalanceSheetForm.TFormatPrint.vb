' Draws one printed page of a two-sided balance sheet when a print job asks for the next page,
' using form state that carries over from one page to the next. Each page repeats the same header:
' page number, centred company block, title and dates, and a table heading. It then draws rows of
' prnDt starting at curRow. The left half of each row comes from the *_gp columns and the right
' half from the *_gl columns, and both halves share one printed line. Rows stop once printCounter
' reaches rowPerPage. Whether another page follows depends only on curPage against totalPage, so
' totalPage and rowPerPage must be set before printing starts. On the last page curPage and curRow
' are reset to 1 and 0.
Partial Friend Class BalanceSheetForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Each call draws a whole page from the top. The header Y positions are the same on every
    ''' page: name 30, address 65 and 90, phone/email 115, title 140, "Upto" 165, financial year
    ''' 185, first rule 205, column heads 215, second rule 240.
    ''' </summary>
    Sub Print_Report_BalanceSheet_T_Format(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' topMargin is the running Y position of the page and is passed to Point, which takes
        ' Integer coordinates, so the Double is rounded each time a point is built.
        Dim topMargin As Double = 30
        ' startY keeps the Y of the first rule so the closing code can draw the centre divider
        ' from there down to the last row.
        Dim startY = 0.0

        Dim TextToPrint As String = String.Empty
        ' The page number is drawn only when a page count exists, so a zero totalPage leaves the
        ' top corner blank.
        If totalPage > 0 Then
            TextToPrint = "Page : " & curPage & " of " & totalPage
            Dim prnFont As Font = New Font("Courier New", 8, FontStyle.Bold)
            Dim prnSize As SizeF = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont))
            Dim prnBrush As SolidBrush = New SolidBrush(Color.Black)
            ' The page number is right-aligned so its right edge sits at x = 800. For a text width
            ' of 120 it starts at 50 + (750 - 120) = 680.
            Dim prnLoc As Point = New Point(50 + (750 - prnSize.Width), 10)
            e.Graphics.DrawString(TextToPrint, prnFont, prnBrush, prnLoc)
        End If

        '------ 1 ------
        topMargin = 30
        Dim prnFont1 As Font = New Font("Times New Roman", 20, FontStyle.Bold)
        Dim prnSize1 As SizeF = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, prnFont1))
        Dim prnBrush1 As SolidBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred in the band from 50 to 850 as 50 + (800 - width) / 2. A
        ' 300-wide name starts at 50 + 250 = 300.
        Dim prnLoc1 As Point = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(CompanyModule.compname, prnFont1, prnBrush1, prnLoc1)

        '------ 2 ------
        prnFont1 = New Font("Arial", 12, FontStyle.Regular)
        ' Each header line moves down by a fixed step rather than by the measured text height, so
        ' a larger font could overlap the next line.
        topMargin = topMargin + 35
        prnSize1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(CompanyModule.companyadd, prnFont1, prnBrush1, prnLoc1)

        '------ 3 ------
        topMargin = topMargin + 25
        prnSize1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, prnFont1, prnBrush1, prnLoc1)

        '------ 4 ------
        prnFont1 = New Font("Arial", 10, FontStyle.Regular)
        topMargin = topMargin + 25
        ' Trim drops the joining space when the phone or email is empty, so the measured width,
        ' and therefore the centring, uses only visible text.
        TextToPrint = Trim(CompanyModule.compphon & " " & CompanyModule.compemail)
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        '------ 5 ------
        topMargin = topMargin + 25
        TextToPrint = "Balance Sheet"
        prnFont1 = New Font("Arial", 12, FontStyle.Bold)
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        '------ 6 ------
        topMargin = topMargin + 25
        TextToPrint = "Upto : " & Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        prnFont1 = New Font("Arial", 10, FontStyle.Bold)
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        '------ 7 ------
        topMargin = topMargin + 20
        ' The financial year bounds are formatted the same way as the "Upto" date so both header
        ' lines read alike.
        TextToPrint = "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")
        prnFont1 = New Font("Arial", 10, FontStyle.Bold)
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50 + (800 - prnSize1.Width) / 2, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        '------ drawing horizontal line -----
        Dim prnPen As Pen = New Pen(Color.Black, 1)
        topMargin = topMargin + 20
        Dim p1 = New Point(50, topMargin)
        Dim p2 = New Point(800, topMargin)
        e.Graphics.DrawLine(prnPen, p1, p2)
        ' The rule at Y 205 marks the top of the table. Its Y is kept because the vertical divider
        ' can only be drawn after the rows set the table's bottom.
        startY = topMargin


        topMargin = topMargin + 10
        prnFont1 = New Font("Arial", 10, FontStyle.Bold)

        '------ Table Header -----
        TextToPrint = "LIABILITIES"
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(50, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        TextToPrint = "AMOUNT"
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        ' Left-side amounts are right-aligned to x = 415 (315 + 100 - width), which leaves a gap
        ' before the divider at 425.
        prnLoc1 = New Point(315 + (100 - prnSize1.Width), topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        TextToPrint = "ASSETS"
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        ' The right half starts at 435, just past the divider. Its AMOUNT heading is right-aligned
        ' to x = 800.
        prnLoc1 = New Point(435, topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        TextToPrint = "AMOUNT"
        prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
        prnBrush1 = New SolidBrush(Color.Black)
        prnLoc1 = New Point(700 + (100 - prnSize1.Width), topMargin)
        e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

        '------ 9 ------
        topMargin = topMargin + 25
        ' The rule under the headings sits at 240. Moving back 10 and then adding 18 per row puts
        ' the first data row at Y 248.
        p1 = New Point(50, topMargin)
        p2 = New Point(800, topMargin)
        e.Graphics.DrawLine(prnPen, p1, p2)

        '------ printing lines -----
        topMargin = topMargin - 10
        Dim prnFont2 As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim printCounter, ledCount As Integer
        ' printCounter counts the printed lines on this page only, and it is compared with
        ' rowPerPage after each row.
        printCounter = 0
        ' The loop resumes at curRow, the first row not yet printed on an earlier page. On the
        ' first page that is 0.
        For i = curRow To prnDt.Rows.Count - 1
            Dim row As DataRow = prnDt.Rows(i)

            ' ledCount records whether this row has already moved down a line. The right-side
            ' branches test it so a row with entries on both sides advances 18 once and counts
            ' once.
            ledCount = 0

            ' "maingroups" and "groups" share one layout. "groups" is indented 10 to the right and
            ' its amount and sign are shifted 80 to the left, into an inner column.
            If row("tp_gp") = "maingroups" Or row("tp_gp") = "groups" Then
                Dim maingroupb As Integer = 0
                Dim maingroupa As Integer = 0

                If row("tp_gp") = "maingroups" Then
                    prnFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                Else
                    prnFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    ' For "groups" the amount ends at 415 - 80 = 335 and the sign is drawn at 335,
                    ' inside the column used by main group amounts.
                    maingroupb = 10
                    maingroupa = 80
                End If
                printCounter = printCounter + 1
                topMargin = topMargin + 18

                ledCount = 1

                TextToPrint = ""
                ' The description is cut to 50 characters. Joining it with String.Empty gives a
                ' string even when the field is null.
                TextToPrint = Mid((row("desc_gp") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)

                If row("tp_gp") = "maingroups" Then
                    prnLoc1 = New Point(50 + maingroupb, topMargin)
                    ' Main groups are drawn with an underlined copy of the font. prnFont1 stays
                    ' non-underlined and is what the amount is measured with.
                    e.Graphics.DrawString(TextToPrint, New Font("Arial Narrow", 9, FontStyle.Bold Or FontStyle.Underline), prnBrush1, prnLoc1)
                Else
                    prnLoc1 = New Point(50 + maingroupb, topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                ' A null amount leaves the amount column empty. The sign below is still drawn at
                ' 415 - maingroupa.
                If Not (IsDBNull(row("amt_gp"))) Then
                    TextToPrint = row("amt_gp")
                    prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                    prnBrush1 = New SolidBrush(Color.Black)
                    prnLoc1 = New Point(315 + (100 - prnSize1.Width) - maingroupa, topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                TextToPrint = row("sign_gp")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(415 - maingroupa, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                '--- LEDGER
            ElseIf row("tp_gp") = "led" Then
                ' Ledger lines use 6 pt italic. The description is indented to x = 80 and cut to
                ' 25 characters.
                prnFont1 = New Font("Arial", 6, FontStyle.Italic)
                printCounter = printCounter + 1
                topMargin = topMargin + 18

                ledCount = 1

                TextToPrint = ""
                TextToPrint = Mid((row("desc_gp") & String.Empty), 1, 25)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(50 + 30, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                If Not (IsDBNull(row("amt_gp"))) Then
                    TextToPrint = row("amt_gp")
                    prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                    prnBrush1 = New SolidBrush(Color.Black)
                    ' Ledger amounts end at x = 315 (215 + 100 - width), with the sign at 315.
                    ' That is one column left of group amounts, which end at 415.
                    prnLoc1 = New Point(215 + (100 - prnSize1.Width), topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                TextToPrint = row("sign_gp")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(315, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

            ElseIf row("tp_gp") = "np" Then

                ' npb and npa are zero, so this row uses the main group positions without
                ' underline and without an offset. The amount is not checked for null here.
                Dim npb As Integer = 0
                Dim npa As Integer = 0

                prnFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                printCounter = printCounter + 1
                topMargin = topMargin + 18

                ledCount = 1

                TextToPrint = Mid((row("desc_gp") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(50 + npb, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                TextToPrint = row("amt_gp")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(315 + (100 - prnSize1.Width) - npa, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
            End If

            ' The right half mirrors the left, shifted to start at 435. Amounts end at 800, or at
            ' 720 for "groups", with the sign drawn at the amount's right edge.
            If row("tp_gl") = "maingroups" Or row("tp_gl") = "groups" Then

                ' This block runs only when the left half drew nothing on this row, so the row
                ' still gets its own line.
                If ledCount = 0 Then
                    printCounter = printCounter + 1
                    topMargin = topMargin + 18
                    ledCount = 1
                End If

                Dim maingroupb As Integer = 0
                Dim maingroupa As Integer = 0

                If row("tp_gl") = "maingroups" Then
                    prnFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                    maingroupb = 0
                    maingroupa = 0
                Else
                    prnFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    maingroupb = 10
                    maingroupa = 80
                End If

                TextToPrint = ""
                TextToPrint = Mid((row("desc_gl") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)

                If row("tp_gl") = "maingroups" Then
                    prnLoc1 = New Point(435 + maingroupb, topMargin)
                    e.Graphics.DrawString(TextToPrint, New Font("Arial Narrow", 9, FontStyle.Bold Or FontStyle.Underline), prnBrush1, prnLoc1)
                Else
                    prnLoc1 = New Point(435 + maingroupb, topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                If Not (IsDBNull(row("amt_gl"))) Then
                    TextToPrint = row("amt_gl")
                    prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                    prnBrush1 = New SolidBrush(Color.Black)
                    prnLoc1 = New Point(700 + (100 - prnSize1.Width) - maingroupa, topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                TextToPrint = row("sign_gl")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(800 - maingroupa, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                '--- LEDGER
            ElseIf row("tp_gl") = "led" Then
                ' Right-side ledgers follow the left-side ledger layout: description at 465,
                ' amount right-aligned to 700 and sign at 700.
                prnFont1 = New Font("Arial", 6, FontStyle.Italic)

                If ledCount = 0 Then
                    printCounter = printCounter + 1
                    topMargin = topMargin + 18
                    ledCount = 1
                End If

                TextToPrint = ""
                TextToPrint = Mid((row("desc_gl") & String.Empty), 1, 25)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(465, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                If Not (IsDBNull(row("amt_gl"))) Then
                    TextToPrint = row("amt_gl")
                    prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                    prnBrush1 = New SolidBrush(Color.Black)
                    prnLoc1 = New Point(600 + (100 - prnSize1.Width), topMargin)
                    e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
                End If

                TextToPrint = row("sign_gl")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(700, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

            ElseIf row("tp_gl") = "nl" Then
                ' nlb and nla are zero, so this matches the right-side main group position without
                ' underline. The amount is drawn without a null check.
                Dim nlb As Integer = 0
                Dim nla As Integer = 0

                prnFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                If ledCount = 0 Then
                    printCounter = printCounter + 1
                    topMargin = topMargin + 18
                    ledCount = 1
                End If

                TextToPrint = Mid((row("desc_gl") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(435 + nlb, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                TextToPrint = row("amt_gl")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(700 + (100 - prnSize1.Width) - nla, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
            End If

            ' A TOTAL on either side moves down 18, draws a full-width rule, then prints both
            ' totals 10 lower. The row moves down 28 in all but counts as one line.
            If row("tp_gp") = "TOTAL" Or row("tp_gl") = "TOTAL" Then
                Dim totalb As Integer = 0
                Dim totala As Integer = 0

                prnFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                printCounter = printCounter + 1
                topMargin = topMargin + 18

                '--- Line
                p1 = New Point(50, topMargin)
                p2 = New Point(800, topMargin)
                e.Graphics.DrawLine(prnPen, p1, p2)

                '--- total
                topMargin = topMargin + 10

                '- LEFT
                TextToPrint = Mid((row("desc_gp") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(50 + totalb, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                TextToPrint = row("amt_gp")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(315 + (100 - prnSize1.Width) - totala, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                '- RIGHT
                TextToPrint = Mid((row("desc_gl") & String.Empty), 1, 50)
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(435 + totalb, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                TextToPrint = row("amt_gl")
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(700 + (100 - prnSize1.Width) - totala, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

                '--- bigline
            ElseIf row("tp_gp") = "bigline" Or row("tp_gl") = "bigline" Then
                ' "bigline" draws a 2-unit rule from x = 300 to 800, across both amount areas but
                ' not the left descriptions.
                topMargin = topMargin + 18
                printCounter = printCounter + 1
                p1 = New Point(300, topMargin)
                p2 = New Point(800, topMargin)
                e.Graphics.DrawLine(New Pen(Color.Black, 2), p1, p2)


                '--- line
            ElseIf row("tp_gp") = "line" Or row("tp_gl") = "line" Then
                ' "line" draws a thin rule across the full table width and uses one line of the
                ' page count.
                topMargin = topMargin + 18
                printCounter = printCounter + 1
                p1 = New Point(50, topMargin)
                p2 = New Point(800, topMargin)
                e.Graphics.DrawLine(prnPen, p1, p2)

            ElseIf (row("tp_gp") = "blankline" Or row("tp_gl") = "blankline") And ledCount = 0 Then
                topMargin = topMargin + 18
                printCounter = printCounter + 1
            End If

            '--- Check to see if the rows printed are more than the rows per page & if so print on another page
            If printCounter >= rowPerPage Then
                ' Saving i + 1 before leaving makes the next page start with the row after the
                ' last one printed.
                curRow = i + 1
                Exit For
            End If
            ' curRow is also updated on every pass, so after the last row it equals the row count.
            curRow = i + 1
        Next

        ' Continuation is decided by the page count, not by whether rows remain. If totalPage is
        ' too small rows are left out, and if it is too large a page may hold only its header.
        If curPage < totalPage Then
            topMargin = topMargin + 25
            ' Setting HasMorePages makes the print job call this handler again for another page.
            ' curPage is increased only after this page's number has been drawn.
            e.HasMorePages = True
            curPage += 1

            ' --- VERTICAL LINES CODE---
            p1 = New Point(425, startY)
            ' The centre divider at x = 425 runs from startY (205) down to the closing rule, 25
            ' below the last row drawn.
            p2 = New Point(425, topMargin)
            e.Graphics.DrawLine(prnPen, p1, p2)

            p1 = New Point(50, topMargin)
            p2 = New Point(800, topMargin)
            e.Graphics.DrawLine(prnPen, p1, p2)

            topMargin = topMargin + 10
            prnFont1 = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been increased, so this names the page that comes next.
            TextToPrint = "Continue on Page " & curPage
            prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
            prnBrush1 = New SolidBrush(Color.Black)
            prnLoc1 = New Point(50 + (750 - prnSize1.Width), topMargin)
            e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
        Else
            ' The last page closes the table in the same way as a continued page before adding its
            ' footer.
            topMargin = topMargin + 25
            p1 = New Point(425, startY)
            p2 = New Point(425, topMargin)
            e.Graphics.DrawLine(prnPen, p1, p2)

            p1 = New Point(50, topMargin)
            p2 = New Point(800, topMargin)
            e.Graphics.DrawLine(prnPen, p1, p2)

            'PRINTED ON'
            prnFont1 = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned to x = 800. It is drawn at the closing rule's Y, so
            ' its top edge sits on the rule.
            TextToPrint = "**** End of document ****"
            prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
            prnBrush1 = New SolidBrush(Color.Black)
            prnLoc1 = New Point(50 + (750 - prnSize1.Width), topMargin)
            e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)

            'PRINT REPORT PRINTED ON 19/7/19'''
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                ' "D" prints only the date and "T" prints the date and time. For any other value
                ' except "N", TextToPrint still holds the end marker, which is then drawn at the
                ' left.
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    TextToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    TextToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                prnSize1 = New SizeF(e.Graphics.MeasureString(TextToPrint, prnFont1))
                prnBrush1 = New SolidBrush(Color.Black)
                prnLoc1 = New Point(50, topMargin)
                e.Graphics.DrawString(TextToPrint, prnFont1, prnBrush1, prnLoc1)
            End If

            ' Resetting the page and row state lets the next print or preview of the same form
            ' start again from row 0 on page 1. Clearing HasMorePages ends the job.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
        End If
    End Sub

End Class
