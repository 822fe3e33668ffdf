' Draws one page of a ledger confirmation statement as a PrintPage handler, called once per page
' until it clears HasMorePages. Each page gets the same header: the company block on the right and
' the party block on the left. Page one adds a confirmation letter, and later pages show only the
' date range. Rows are then read from the DGV grid starting at curRow until rowPerPage printed
' lines are used. The form fields curPage, curRow, carrDebit, carrCredit and carrBalance carry
' state between calls, so they must start at 1, 0 and zeros; only the last page resets them.
Imports System.Drawing.Printing
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public Sub Print_Ledger_DetailedStatement(sender As Object, e As PrintPageEventArgs)
        Dim myChk As String = String.Empty

        Dim startX As Double
        Dim startY As Double
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim Loc As Point
        Dim endloc As Point
        Dim curFont As Font
        Dim stringSizef As SizeF
        Dim Str As String = String.Empty
        startX = 50
        ' Val returns 0 for blank or non-numeric text, so the default margin of 50 stays unless a
        ' positive number is typed. Only the left column and right-aligned page items move with
        ' startX; the other columns use fixed X positions.
        If Val(txtLeftMargin.Text) > 0 Then startX = Val(txtLeftMargin.Text)


        ' With totalPage at 0 the page number is skipped, and the curPage < totalPage test below
        ' is false, so the whole statement ends on this single page.
        If totalPage > 0 Then
            Str = "Page : " & curPage & " of " & totalPage
            curFont = New Font("Courier New", 8, FontStyle.Bold)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            ' Right-aligns the text so it ends at startX + 750. With startX 50 and a 90-unit-wide
            ' string, X is 50 + 660 = 710, ending at 800 like the horizontal rules.
            Loc = New Point(startX + (750 - stringSizef.Width), 10)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        End If
        ' The company block at X 450 and the party block at startX both start from Y 30, so they
        ' sit side by side; startY is reset to 30 before the party block.
        startY = 30

        Str = "From :"
        curFont = New Font("Arial", 10, FontStyle.Regular)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(450, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        startY = startY + 20

        curFont = New Font("Arial", 12, FontStyle.Bold)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(compname, curFont)
        myBrush = New SolidBrush(Color.Blue)
        Loc = New Point(450, startY)
        e.Graphics.DrawString(compname, curFont, myBrush, Loc)
        curFont = New Font("Arial", 8, FontStyle.Regular)
        startY = startY + 20
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(companyadd, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(450, startY)
        e.Graphics.DrawString(companyadd, curFont, myBrush, Loc)
        startY = startY + 20
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(companyAdd1, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(450, startY)
        e.Graphics.DrawString(companyAdd1, curFont, myBrush, Loc)

        startY = startY + 20
        ' Trim removes the joining space when the phone or email is empty, so a lone phone number
        ' is not followed by a stray blank.
        Str = Trim(compphon & " " & compemail)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(450, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        'TO
        startY = 30
        Str = "To,"
        curFont = New Font("Courier New", 12, FontStyle.Regular)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        startY = startY + 25
        Str = MyPartyName
        ' The value is appended in parentheses only when it is non-empty. A Nothing or zero-length
        ' value leaves the party name alone.
        If myGene1 IsNot Nothing Then
            If myGene1.Length > 0 Then
                Str = Str & " (" & myGene1 & ")"
            End If
        End If
        curFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        startY = startY + 20
        Str = MyPartyAdd
        curFont = New Font("Courier New", 10, FontStyle.Regular)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        startY = startY + 15

        Str = MyPartyAdd2 & " " & MyPartyCity
        curFont = New Font("Courier New", 10, FontStyle.Regular)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        startY = startY + 15

        Str = MyPartyPhone1
        curFont = New Font("Courier New", 10, FontStyle.Regular)
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        ' Page one carries the full confirmation letter. Later pages replace it with one line
        ' holding the statement period, which leaves more height for rows.
        If curPage = 1 Then
            startY = startY + 25
            Str = "Dear Sir/Madam,"
            curFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 20
            ' Dates use day-month-year with dashes, for example 01-04-2023. The subject line is
            ' placed at a fixed X of 150 rather than startX.
            Str = "Subject : Accounts Confirmation From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
            curFont = New Font("Courier New", 10, FontStyle.Bold)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(150, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 25
            ' Paragraph openings sit at a fixed X of 120, and their wrapped lines go back to
            ' startX. This gives the letter an indented first line.
            Str = "Given below is the details of your Accounts as standing in my/our"
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(120, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 18
            Str = "Books of Accounts for the above mentioned period."
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 25
            Str = "Kindly return 3 copies stating your I.T. Permanent A/c. no., duly"
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(120, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 18
            Str = "signed and sealed by you in confirmation of the same.Please note that if"
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 18
            Str = "no reply is received from you within a fortnight,it will be assumed that"
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 18
            Str = "you have accepted the balance as shown below."
            curFont = New Font("Courier New", 12, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        Else
            startY = startY + 20
            Str = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
            curFont = New Font("Courier New", 10, FontStyle.Bold)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        End If


        myPen = New Pen(Color.Black, 1)
        startY = startY + 23
        Loc = New Point(startX, startY)
        endloc = New Point(800, startY)
        e.Graphics.DrawLine(myPen, Loc, endloc)

        startY = startY + 10
        curFont = New Font("Courier New", 12, FontStyle.Bold)
        Str = "DATE"
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(startX, startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        ' In monthly and daily summaries the TYPE, VOUCHER and narration headings are not drawn.
        ' Rows still print those columns below, if the grid has values for them.
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then

            Str = "TYPE"
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(120, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
            If txtPVch.Text = "Yes" Then
                Str = "VOUCHER"
                stringSizef = New SizeF()
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(180, startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)
            End If
            If txtStyle.Text = "Only Narration" Then
                Str = "NARRATION"
            Else
                Str = "LEDGER / NARRATION"
            End If
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            ' The narration heading moves from 185 to 265 when the voucher column is printed, so
            ' it stays lined up with the row text placed the same way below.
            If txtPVch.Text = "Yes" Then
                Loc = New Point(265, startY)
            Else
                Loc = New Point(185, startY)
            End If
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        End If

        Str = "DEBIT"
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        ' The amount columns are right-aligned in 100-unit bands whose right edges are 585, 685
        ' and 785. A 52-wide "DEBIT" lands at 485 + 48 = 533.
        Loc = New Point(485 + (100 - stringSizef.Width), startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        Str = "CREDIT"
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(585 + (100 - stringSizef.Width), startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        Str = "BALANCE"
        stringSizef = New SizeF()
        stringSizef = e.Graphics.MeasureString(Str, curFont)
        myBrush = New SolidBrush(Color.Black)
        Loc = New Point(685 + (100 - stringSizef.Width), startY)
        e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        startY = startY + 25

        Loc = New Point(startX, startY)
        endloc = New Point(800, startY)
        e.Graphics.DrawLine(myPen, Loc, endloc)

        startY = startY - 10

        Dim unusedFont As New Font("Arial", 12, FontStyle.Bold)
        Dim Ctr As Integer = 0
        ' Continuation pages open with the totals built up on earlier pages. At this point
        ' carrDebit and carrCredit do not yet include this page's rows.
        If curPage > 1 Then
            curFont = New Font("Arial", 10, FontStyle.Regular)
            startY = startY + 18
            Str = "Balance Carried Over : "
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(300, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            ' The format string has Setting.Deci zeros after the point; with Deci 2 it is "0.00".
            ' Val turns the stored total into a number before formatting.
            Str = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(485 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)


            Str = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(585 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            ' The balance is debit minus credit, and its sign chooses the suffix. For example,
            ' 1500 debit and 2000 credit give -500, printed as "500.00 Cr"; zero or more prints
            ' "Dr".
            carrBalance = carrDebit - carrCredit

            Str = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(685 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)
        End If
        ' The loop resumes at curRow, the first grid row not yet printed on an earlier page, and
        ' runs to the end of the grid unless the line budget stops it.
        For rowIndex As Integer = curRow To DGV.Rows.Count - 1
            ' And binds tighter than Or, so the test reads as (visible And txtStar "No") Or
            ' txtStar "Yes". "Yes" prints every row, hidden or not, and "No" prints only visible
            ' rows. Any other value prints none, and curRow is not moved past skipped rows.
            If DGV.Rows(rowIndex).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Rows whose LedType is "item" print in a smaller italic font. This sets them
                ' apart from ordinary ledger rows.
                If DGV("LedType", rowIndex).Value = "item" Then
                    curFont = New Font("Arial", 7, FontStyle.Italic)
                Else
                    curFont = New Font("Arial", 9, FontStyle.Regular)
                End If
                ' Ctr counts printed lines, not grid rows. It is compared with rowPerPage to
                ' decide when this page is full.
                Ctr = Ctr + 1

                startY = startY + 18

                ' Shading follows the grid row index, not the printed position. When hidden rows
                ' are skipped, two shaded or two unshaded lines can end up next to each other.
                If rowIndex Mod 2 = 0 Then
                    Dim myRect As RectangleF
                    ' The band begins 3 units above the text baseline and is 18 high, the same as
                    ' the line step. Neighbouring bands therefore touch without overlapping.
                    myRect = New RectangleF(startX, startY - 3, 750, 18)
                    Dim br As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(br, myRect)
                End If

                stringSizef = New SizeF()
                ' Mid truncates the date to 20 characters, type to 6, and ledger or narration to
                ' 30. This keeps each one inside its column before the next X position.
                Str = Mid(DGV("colDate", rowIndex).Value, 1, 20)
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(startX, startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)

                stringSizef = New SizeF()
                Str = Mid(DGV("colType", rowIndex).Value, 1, 6)
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(125, startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)

                If txtPVch.Text = "Yes" Then
                    Str = DGV("colVchNo", rowIndex).Value
                    stringSizef = New SizeF()
                    stringSizef = e.Graphics.MeasureString(Str, curFont)
                    myBrush = New SolidBrush(Color.Black)
                    Loc = New Point(185, startY)
                    e.Graphics.DrawString(Str, curFont, myBrush, Loc)
                End If

                ' In "Head + Narration" style the first line shows colPname1 and a second line
                ' below holds colName. Every other style prints colName alone on one line.
                If txtStyle.Text = "Head + Narration" Then
                    Str = Mid(DGV("colPname1", rowIndex).Value, 1, 30)
                    stringSizef = New SizeF()
                    stringSizef = e.Graphics.MeasureString(Str, curFont)
                    myBrush = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        Loc = New Point(265, startY)
                    Else
                        Loc = New Point(185, startY)
                    End If
                    e.Graphics.DrawString(Str, curFont, myBrush, Loc)
                Else
                    stringSizef = New SizeF()
                    Str = Mid(DGV("colName", rowIndex).Value, 1, 30)
                    stringSizef = e.Graphics.MeasureString(Str, curFont)
                    myBrush = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        Loc = New Point(265, startY)
                    Else
                        Loc = New Point(185, startY)
                    End If
                    e.Graphics.DrawString(Str, curFont, myBrush, Loc)
                End If

                stringSizef = New SizeF()
                ' Debit, credit and balance cells are drawn exactly as the grid holds them, commas
                ' included. Only the running totals below strip commas.
                Str = DGV("colDebit", rowIndex).Value
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(485 + (100 - stringSizef.Width), startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)

                stringSizef = New SizeF()
                Str = DGV("colCredit", rowIndex).Value
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(585 + (100 - stringSizef.Width), startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)

                stringSizef = New SizeF()
                Str = DGV("colbaltype", rowIndex).Value
                stringSizef = e.Graphics.MeasureString(Str, curFont)
                myBrush = New SolidBrush(Color.Black)
                Loc = New Point(685 + (100 - stringSizef.Width), startY)
                e.Graphics.DrawString(Str, curFont, myBrush, Loc)

                ' The second narration line uses a line from the budget as well. With rowPerPage
                ' 40, each page holds 20 two-line rows.
                If txtStyle.Text = "Head + Narration" Then
                    Ctr = Ctr + 1

                    startY = startY + 18

                    stringSizef = New SizeF()
                    Str = Mid(DGV("colName", rowIndex).Value, 1, 30)
                    stringSizef = e.Graphics.MeasureString(Str, curFont)
                    myBrush = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        Loc = New Point(265, startY)
                    Else
                        Loc = New Point(185, startY)
                    End If
                    e.Graphics.DrawString(Str, curFont, myBrush, Loc)
                End If

                ' Only rows flagged canExpanded "YES" or typed "Opng" feed the running totals. All
                ' other printed rows are shown but not summed.
                If DGV("canExpanded", rowIndex).Value = "YES" Or DGV("colType", rowIndex).Value = "Opng" Then
                    ' Commas are removed because Val stops at the first non-numeric character.
                    ' "1,250.00" would read as 1, but after Replace it reads as 1250.
                    carrDebit = carrDebit + Val(Replace(DGV("colDebit", rowIndex).Value, ",", ""))
                    carrCredit = carrCredit + Val(Replace(DGV("colCredit", rowIndex).Value, ",", ""))
                End If

                ' The page breaks once the budget is reached or passed. Because two-line rows add
                ' 2 at a time, an odd rowPerPage such as 41 lets 42 lines print.
                If Ctr >= rowPerPage Then
                    ' curRow points past the last row drawn, so the next PrintPage call continues
                    ' with the following grid row.
                    curRow = rowIndex + 1
                    Exit For
                End If
                curRow = rowIndex + 1
            End If
        Next
        startY = startY + 25

        Loc = New Point(startX, startY)
        endloc = New Point(800, startY)
        e.Graphics.DrawLine(myPen, Loc, endloc)

        ' Whether another page follows depends only on curPage compared with totalPage, not on
        ' whether rows remain. totalPage must therefore match the pagination that rowPerPage
        ' produces.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            startY = startY + 10
            Str = "Totals Carried Over : "
            stringSizef = New SizeF()
            ' curFont still holds the font of the last row drawn here, either Arial 7 italic or 9
            ' regular. So this label inherits that font.
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(300, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            ' The page-end figures include every qualifying row printed so far. The next page
            ' repeats them as its carried-over line.
            Str = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(485 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            Str = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(585 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            carrBalance = carrDebit - carrCredit
            Str = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(685 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 19
            Loc = New Point(startX, startY)
            endloc = New Point(800, startY)
            e.Graphics.DrawLine(myPen, Loc, endloc)


            startY = startY + 10
            ' curPage was already advanced above, so this names the page about to be printed.
            Str = "Continue on Page " & curPage
            curFont = New Font("Arial", 10, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX + (750 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

        Else
            startY = startY + 10
            ' On the final page, carrDebit and carrCredit hold the sum of qualifying rows across
            ' all pages. This line shows them as the statement totals.
            Str = "Grand Totals : "
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(300, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            Str = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(485 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            Str = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(585 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            carrBalance = carrDebit - carrCredit
            Str = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(685 + (100 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 19

            Loc = New Point(startX, startY)
            endloc = New Point(800, startY)
            e.Graphics.DrawLine(myPen, Loc, endloc)

            startY = startY + 10
            ' The confirmation line sits at the left margin, and "Yours faithfully," on the same Y
            ' is right-aligned to startX + 750.
            curFont = New Font("Arial", 10, FontStyle.Bold)
            Str = "I/We hereby confirm the above."
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX, startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            Str = "Yours faithfully,"
            curFont = New Font("Arial", 10, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX + (750 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            startY = startY + 20

            Str = "for " & compname
            curFont = New Font("Arial", 13, FontStyle.Bold)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX + (750 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            ' The 50-unit gap leaves room for a signature above the signatory caption.
            startY = startY + 50

            Str = "(Authorised Signatory)"
            curFont = New Font("Arial", 8, FontStyle.Regular)
            stringSizef = New SizeF()
            stringSizef = e.Graphics.MeasureString(Str, curFont)
            myBrush = New SolidBrush(Color.Black)
            Loc = New Point(startX + (750 - stringSizef.Width), startY)
            e.Graphics.DrawString(Str, curFont, myBrush, Loc)

            ' Resetting paging and totals on the last page lets the next print or preview start
            ' again from page one with empty running totals.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0
            e.HasMorePages = False
        End If

    End Sub
End Class
