' Draws one page of a party's ledger, laid out as an account confirmation letter, onto the page
' graphics passed in PrintPageEventArgs. Each call draws the company header, the party address
' block, and then either the letter text (page 1) or only the period line. It then draws the
' column headings and grid rows starting at curRow until rowPerPage printed lines are used. The
' fields curPage, curRow, carrDebit and carrCredit persist between calls: rows advance curRow and
' add to the carried totals, and setting e.HasMorePages with an incremented curPage asks the
' printing framework to call the handler again. On the last page it prints grand totals and
' signature lines, then resets that state so the next print run starts at page 1, row 0, with zero
' totals.
Imports System.Drawing.Printing

Partial Friend Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Every position is in page units measured from the top-left. mPrintWidth is used throughout
    ''' as the running vertical position, and each block adds its own line height to it before
    ''' drawing.
    ''' </summary>
    Sub Print_Ledger_DetailedLetter(sender As Object, e As PrintPageEventArgs)
        Dim myStr As String = String.Empty
        Dim mPrintWidth As Double
        'Printing Start Position
        Dim myTop As Double = 50
        ' Default left margin; a positive number typed in txtLeftMargin replaces it. Val returns 0
        ' for empty or non-numeric text, so such input keeps 50.
        Dim myLeft As Double = 50

        If Val(txtLeftMargin.Text) > 0 Then
            myLeft = Val(txtLeftMargin.Text)
        End If

        Dim p1 As Pen
        Dim p1b As Brush
        Dim p1p As Point
        Dim p2p As Point
        Dim p1f As Font
        Dim p1SF As SizeF
        Dim myText As String = String.Empty

        ' The page number is drawn only when a page count is known. It is right-aligned so that it
        ' ends at myLeft + 750: with myLeft 50 and text 120 wide, x = 50 + 630 = 680.
        If totalPage > 0 Then
            myText = "Page : " & curPage & " of " & totalPage
            p1f = New Font("Courier New", 8, FontStyle.Bold)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            ' Point takes integer coordinates, so Double expressions like this are narrowed to
            ' whole units by VB's implicit conversion.
            p1p = New Point(myLeft + (750 - p1SF.Width), 10)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
        End If

        mPrintWidth = 30
        p1f = New Font("Times New Roman", 20, FontStyle.Bold)
        p1SF = New SizeF(e.Graphics.MeasureString(compname, p1f))
        p1b = New SolidBrush(Color.Blue)
        ' Centres text in an 800-unit band that starts at myLeft. For example, with myLeft 50 and
        ' a name 300 wide, x = 50 + 250 = 300.
        p1p = New Point(myLeft + (800 - p1SF.Width) / 2, mPrintWidth)
        e.Graphics.DrawString(compname, p1f, p1b, p1p)

        p1f = New Font("Arial", 10, FontStyle.Regular)
        mPrintWidth = mPrintWidth + 30
        p1SF = New SizeF(e.Graphics.MeasureString(companyadd, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (800 - p1SF.Width) / 2, mPrintWidth)
        e.Graphics.DrawString(companyadd, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 20
        p1SF = New SizeF(e.Graphics.MeasureString(companyAdd1, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (800 - p1SF.Width) / 2, mPrintWidth)
        e.Graphics.DrawString(companyAdd1, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 20
        ' Trim removes the separating space when either the phone or the e-mail is empty, so the
        ' centred line is not shifted by a stray blank.
        myText = Trim(compphon & " " & compemail)
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (800 - p1SF.Width) / 2, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 25
        myText = "To,"
        p1f = New Font("Arial", 12, FontStyle.Regular)
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 25
        myText = MyPartyName
        ' The value in myGene1 is added in brackets after the party name only when it is
        ' non-empty; a Nothing value is checked first so Length is never read on it.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            myText &= " (" & myGene1 & ")"
        End If
        p1f = New Font("Arial", 14, FontStyle.Bold)
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 25
        myText = MyPartyAdd
        p1f = New Font("Arial", 10, FontStyle.Regular)
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 15
        myText = MyPartyAdd2 & " " & MyPartyCity
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 15
        myText = MyPartyPhone1
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        ' Only the first page carries the salutation, subject and request paragraph. Later pages
        ' show just the period, which makes their header shorter, so page 1 has less room left for
        ' rows.
        If curPage = 1 Then
            mPrintWidth = mPrintWidth + 25
            myText = "Dear Sir/Madam,"
            p1f = New Font("Courier New", 10, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p) 'Dear Sir/Madam,

            mPrintWidth = mPrintWidth + 20
            ' Both dates use day-month-year with numeric months, whatever the machine's regional
            ' date format is.
            myText = "Subject : Accounts Confirmation From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
            p1f = New Font("Courier New", 10, FontStyle.Bold)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            ' The subject starts at a fixed x of 150 instead of myLeft, so changing the left
            ' margin does not move it.
            p1p = New Point(150, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p) 'Subject : Accounts Confirmation From 1-Apr-2019 To 9-May-2019

            mPrintWidth = mPrintWidth + 25
            myText = "Given below is the details of your Accounts as standing in my/our"
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            ' Each paragraph's first line starts at a fixed x of 120, and its continuation lines
            ' start at myLeft, which gives a first-line indent when the margin is smaller than
            ' 120.
            p1p = New Point(120, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
            mPrintWidth = mPrintWidth + 18
            myText = "Books of Accounts for the above mentioned period."
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            mPrintWidth = mPrintWidth + 25
            myText = "Kindly return 3 copies stating your I.T. Permanent A/c. no., duly"
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(120, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
            mPrintWidth = mPrintWidth + 18
            myText = "signed and sealed by you in confirmation of the same.Please note that if"
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
            mPrintWidth = mPrintWidth + 18
            myText = "no reply is received from you within a fortnight,it will be assumed that"
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            mPrintWidth = mPrintWidth + 18
            myText = "you have accepted the balance as shown below."
            p1f = New Font("Courier New", 12, FontStyle.Regular)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
        Else

            ' Continuation pages repeat only the statement period, without the subject wording.
            mPrintWidth = mPrintWidth + 20
            myText = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
            p1f = New Font("Courier New", 10, FontStyle.Bold)
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

        End If

        ' One 1-unit black pen is reused for every horizontal rule below. Each rule runs from
        ' myLeft to a fixed x of 800.
        p1 = New Pen(Color.Black, 1)
        mPrintWidth = mPrintWidth + 23
        p1p = New Point(myLeft, mPrintWidth)
        p2p = New Point(800, mPrintWidth)
        e.Graphics.DrawLine(p1, p1p, p2p)

        mPrintWidth = mPrintWidth + 10
        p1f = New Font("Courier New", 12, FontStyle.Bold)
        myText = "DATE"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        ' With monthly or daily grouping, only the DATE, DEBIT, CREDIT and BALANCE headings are
        ' drawn. Otherwise TYPE and the narration heading are added, plus VOUCHER when txtPVch is
        ' "Yes".
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
            myText = "TYPE"
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(120, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            If txtPVch.Text = "Yes" Then
                myText = "VOUCHER"
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(180, mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)
            End If


            If txtStyle.Text = "Only Narration" Then
                myText = "NARRATION"
            Else
                myText = "LEDGER / NARRATION"
            End If

            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)

            ' When the voucher column is shown it sits at 180 to 185, so the narration column
            ' moves right from 185 to 265. Rows use the same two positions.
            If txtPVch.Text = "Yes" Then
                p1p = New Point(265, mPrintWidth)
            Else
                p1p = New Point(185, mPrintWidth)
            End If

            e.Graphics.DrawString(myText, p1f, p1b, p1p)

        End If


        myText = "DEBIT"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        ' Amount columns are right-aligned inside 100-unit slots ending at 585, 685 and 785. For
        ' example, a heading 50 wide starts at 485 + 50 = 535 and ends at 585.
        p1p = New Point(485 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        myText = "CREDIT"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(585 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        myText = "BALANCE"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(685 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p) 'BALANCE

        mPrintWidth = mPrintWidth + 25
        p1p = New Point(myLeft, mPrintWidth)
        p2p = New Point(800, mPrintWidth)
        e.Graphics.DrawLine(p1, p1p, p2p)

        ' Steps back up from the heading rule. Each row adds 18 before it is drawn, so the first
        ' row sits 8 units below the rule (-10 + 18).
        mPrintWidth = mPrintWidth - 10
        Dim myFont1 As Font
        Dim myCount As Integer

        myFont1 = New Font("Arial", 12, FontStyle.Bold)
        myCount = 0

        ' Pages after the first open with the debit and credit totals that earlier pages added to
        ' carrDebit and carrCredit.
        If curPage > 1 Then
            p1f = New Font("Arial", 10, FontStyle.Regular)
            mPrintWidth = mPrintWidth + 18
            myText = "Balance Carried Over : "
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(300, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            ' Setting.Deci sets the number of decimal places: a value of 2 gives the pattern
            ' "0.00", so 1234.5 prints as 1234.50.
            myText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(485 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            myText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(585 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            ' The sign of debit minus credit picks the suffix, and the amount is shown unsigned.
            ' For example, debit 1200 and credit 1500 give -300, printed "300.00 Cr"; zero or a
            ' positive result prints "Dr".
            carrBalance = carrDebit - carrCredit
            myText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(685 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
        End If

        ' Resumes at the first grid row that previous pages have not used.
        For i = curRow To DGV.Rows.Count - 1
            ' VB evaluates And before Or here. A "Yes" in txtStar prints every row, hidden ones
            ' included, while "No" prints only visible rows. Any other text prints no rows.
            If DGV.Rows(i).Visible And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Disposes the font from the previous row or header before creating this row's
                ' font, because the font changes per row type.
                p1f.Dispose()
                ' Rows whose LedType is "item" use a smaller italic font than ordinary entries.
                If DGV.Item("LedType", i).Value = "item" Then
                    p1f = New Font("Arial", 7, FontStyle.Italic)
                Else
                    p1f = New Font("Arial", 9, FontStyle.Regular)
                End If

                ' myCount counts printed lines rather than grid rows, so a row that takes two
                ' lines uses two units of rowPerPage.
                myCount = myCount + 1
                mPrintWidth = mPrintWidth + 18

                ' Shading follows the grid index i, not the printed count, so hidden rows that are
                ' skipped can make two neighbouring printed rows share the same shade. The band is
                ' 18 high and starts 3 units above the text line.
                If i Mod 2 = 0 Then
                    Dim rectF1 As New RectangleF(myLeft, mPrintWidth - 3, 750, 18)
                    Dim myBrush As System.Drawing.Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(myBrush, rectF1)
                    myBrush.Dispose()
                End If

                ' Dates are cut to 20 characters, types to 6 and names to 30, so each value stays
                ' inside its column before the amount slots.
                myText = Mid(DGV.Item("colDate", i).Value, 1, 20)
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(myLeft, mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)

                myText = Mid(Convert.ToString(DGV.Item("colType", i).Value), 1, 6)
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(125, mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)

                '-------- Voucher .........
                If txtPVch.Text = "Yes" Then
                    myText = Convert.ToString(DGV.Item("colVchNo", i).Value)
                    p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                    p1b = New SolidBrush(Color.Black)
                    p1p = New Point(185, mPrintWidth)
                    e.Graphics.DrawString(myText, p1f, p1b, p1p)
                End If

                ' In "Head + Narration" style the first line shows the ledger head from colPname1,
                ' and the narration from colName goes on an extra line below. Every other style
                ' prints colName on this line only.
                If txtStyle.Text = "Head + Narration" Then
                    myText = Mid(Convert.ToString(DGV.Item("colPname1", i).Value), 1, 30)
                    p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                    p1b = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        p1p = New Point(265, mPrintWidth)
                    Else
                        p1p = New Point(185, mPrintWidth)
                    End If

                    e.Graphics.DrawString(myText, p1f, p1b, p1p)
                Else
                    myText = Mid(Convert.ToString(DGV.Item("colName", i).Value), 1, 30)
                    p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                    p1b = New SolidBrush(Color.Black)

                    If txtPVch.Text = "Yes" Then

                        p1p = New Point(265, mPrintWidth)
                    Else
                        p1p = New Point(185, mPrintWidth)
                    End If

                    e.Graphics.DrawString(myText, p1f, p1b, p1p)
                End If

                ' Debit, credit and balance are printed as the grid already shows them and are not
                ' reformatted. colbaltype supplies the running-balance text.
                myText = Convert.ToString(DGV.Item("colDebit", i).Value)
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(485 + (100 - p1SF.Width), mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)

                myText = Convert.ToString(DGV.Item("colCredit", i).Value)
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(585 + (100 - p1SF.Width), mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)

                myText = Convert.ToString(DGV.Item("colbaltype", i).Value)
                p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                p1b = New SolidBrush(Color.Black)
                p1p = New Point(685 + (100 - p1SF.Width), mPrintWidth)
                e.Graphics.DrawString(myText, p1f, p1b, p1p)

                ' The second line for the narration counts against rowPerPage and moves the
                ' vertical position down by another 18.
                If txtStyle.Text = "Head + Narration" Then
                    myCount = myCount + 1
                    mPrintWidth = mPrintWidth + 18

                    myText = Mid(Convert.ToString(DGV.Item("colName", i).Value), 1, 30)
                    p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
                    p1b = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then

                        p1p = New Point(265, mPrintWidth)
                    Else
                        p1p = New Point(185, mPrintWidth)
                    End If

                    e.Graphics.DrawString(myText, p1f, p1b, p1p)
                End If

                ' Only rows marked canExpanded "YES" and opening rows are added to the carried
                ' totals. Amounts have their thousands commas removed first, because Val stops
                ' reading at a comma.
                If DGV.Item("canExpanded", i).Value = "YES" Or DGV.Item("colType", i).Value = "Opng" Then
                    carrDebit += Val(Replace(DGV.Item("colDebit", i).Value, ",", ""))
                    carrCredit += Val(Replace(DGV.Item("colCredit", i).Value, ",", ""))
                End If

                ' curRow always moves past the row just printed. Once the page's line budget is
                ' used, the loop stops. For example, with rowPerPage 30 in "Head + Narration"
                ' style, each row takes 2 lines, so 15 rows fit on a page.
                If myCount >= rowPerPage Then
                    curRow = i + 1
                    Exit For
                Else
                    curRow = i + 1
                End If
            End If
        Next

        ' Closes the row area with a rule 25 units below the last printed line.
        mPrintWidth = mPrintWidth + 25
        p1p = New Point(myLeft, mPrintWidth)
        p2p = New Point(800, mPrintWidth)
        e.Graphics.DrawLine(p1, p1p, p2p)

        ' The page count, not whether grid rows remain, decides if another page follows. curPage
        ' is advanced here, before the footer uses it, so "Continue on Page" shows the next page's
        ' number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            mPrintWidth = mPrintWidth + 10
            myText = "Totals Carried Over : "
            ' The carried-over totals include the rows on this page. The next page shows the same
            ' figures again at its top.
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(300, mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            myText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(485 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            myText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(585 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            carrBalance = carrDebit - carrCredit
            myText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(685 + (100 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)

            mPrintWidth = mPrintWidth + 19
            p1p = New Point(myLeft, mPrintWidth)
            p2p = New Point(800, mPrintWidth)
            e.Graphics.DrawLine(p1, p1p, p2p)

            mPrintWidth = mPrintWidth + 10
            p1f = New Font("Arial", 10, FontStyle.Regular)
            myText = "Continue on Page " & curPage
            p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
            p1b = New SolidBrush(Color.Black)
            p1p = New Point(myLeft + (750 - p1SF.Width), mPrintWidth)
            e.Graphics.DrawString(myText, p1f, p1b, p1p)
            ' Returns without the grand total and without resetting state, so the next call
            ' resumes from curRow with the carried totals kept.
            Exit Sub
        End If

        ' Last page: the totals now cover every row that was added up on all pages.
        mPrintWidth = mPrintWidth + 10
        myText = "Grand Totals : "
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(300, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        myText = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(485 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        myText = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(585 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        ' Same debit-minus-credit rule as the carried balance: a negative result prints "Cr", and
        ' zero or a positive result prints "Dr".
        carrBalance = carrDebit - carrCredit
        myText = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(685 + (100 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 19
        p1p = New Point(myLeft, mPrintWidth)
        p2p = New Point(800, mPrintWidth)
        e.Graphics.DrawLine(p1, p1p, p2p)

        mPrintWidth = mPrintWidth + 10
        p1f = New Font("Arial", 10, FontStyle.Bold)
        ' The party's confirmation line is at the left, and "Yours faithfully" is right-aligned on
        ' the same vertical position.
        myText = "I/We hereby confirm the above."
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft, mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        p1f = New Font("Arial", 10, FontStyle.Regular)
        myText = "Yours faithfully,"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (750 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        mPrintWidth = mPrintWidth + 20
        p1f = New Font("Arial", 13, FontStyle.Bold)
        myText = "for " & compname
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (750 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        ' Leaves 50 units of space above the signatory caption for a signature.
        mPrintWidth = mPrintWidth + 50
        p1f = New Font("Arial", 8, FontStyle.Regular)
        myText = "(Authorised Signatory)"
        p1SF = New SizeF(e.Graphics.MeasureString(myText, p1f))
        p1b = New SolidBrush(Color.Black)
        p1p = New Point(myLeft + (750 - p1SF.Width), mPrintWidth)
        e.Graphics.DrawString(myText, p1f, p1b, p1p)

        ' Resets the shared paging state so a later print or preview starts again from page 1, row
        ' 0, with zero totals. It must happen only after the last page has been drawn.
        curPage = 1
        curRow = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0
        e.HasMorePages = False
    End Sub

End Class
