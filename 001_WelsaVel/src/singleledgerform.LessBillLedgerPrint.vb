' Draws one page of a party account statement each time it is called with a page's
' PrintPageEventArgs, taking the lines from the DGV grid and the header texts from company and
' party fields of the form. The page position and running totals live in form fields (curPage,
' curRow and the four carr totals), so each call continues where the previous one stopped. Each
' page prints the company and party header, the column headings, a carried-over line after page 1,
' and then grid rows until rowPerPage lines are used. While curPage is below totalPage it sets
' HasMorePages and prints carried totals. On the last page it prints grand totals and resets the
' fields, so a run expects curPage 1, curRow 0 and zero totals when it starts.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

#Region "LEDGER PRINTING REGION START"

    ''' <summary>
    ''' Every coordinate is an offset from leftPadder: the table and its rules span 750 units,
    ''' centred header texts use an 800-wide band, and topPadder grows downward as items are drawn.
    ''' </summary>
    Public Sub Print_Ledger_LessBillLedger(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim pageStr As String = String.Empty
        Dim topPadder As Double = 50.0
        Dim leftPadder As Double = 50.0

        ' Val reads only the leading number of the text box, so a blank or non-numeric entry gives
        ' 0 and keeps the default 50; a negative value is ignored too. The margin shifts every
        ' item, so a margin of 80 moves the table's right edge from 800 to 830.
        If Val(txtLeftMargin.Text) > 0 Then
            leftPadder = Val(txtLeftMargin.Text)
        End If

        Dim strSize As New SizeF
        Dim pen As Pen
        Dim brush As SolidBrush
        Dim point As Point
        Dim topPoint As Point
        Dim bottomPoint As Point
        Dim pgFont As Font
        Dim mystr As String = String.Empty

        ' The page label is skipped when totalPage is 0 or less. It is right-aligned to end at
        ' leftPadder + 750, the table edge; a 90-wide label with margin 50 starts at 50 + 660 =
        ' 710.
        If totalPage > 0 Then

            mystr = "Page : " & Me.curPage & " of " & Me.totalPage
            pgFont = New Font("Courier New", 8, FontStyle.Bold)

            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + (750 - strSize.Width), 10)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

        End If

        ' The header uses a fixed vertical layout restarted at 30: company name at 30, address
        ' lines at 60 and 80, contacts at 100, the title at 125, party name 140, party address 160
        ' and 175, party GSTIN 190, date range 205, and rules at 225 and 260.
        topPadder = 30
        Dim comFont As Font = New Font("Times New Roman", 20, FontStyle.Bold)
        strSize = New SizeF(e.Graphics.MeasureString(compname, comFont))
        brush = New SolidBrush(Color.Blue)
        ' Centred texts use x = leftPadder + (800 - width) / 2. With a 301-wide name and margin 50
        ' this is 299.5, which the conversion to the Integer-based Point rounds to 300.
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(compname, comFont, brush, point)

        Dim adrFont As New Font("Arial", 10, FontStyle.Regular)
        topPadder = topPadder + 30
        strSize = New SizeF(e.Graphics.MeasureString(companyadd, adrFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(companyadd, adrFont, brush, point)

        topPadder = topPadder + 20
        ' The three parts are joined with single spaces even when some are blank, and those extra
        ' spaces count in the measured width used for centring.
        strSize = New SizeF(e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & CompPinCode, adrFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & CompPinCode, adrFont, brush, point)

        topPadder = topPadder + 20
        ' Trim drops the outer spaces left when the phone or email is blank, but a blank middle
        ' part still leaves a double space inside.
        mystr = Trim(compphon & " " & compMobile & " " & compemail)
        strSize = New SizeF(e.Graphics.MeasureString(mystr, adrFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, adrFont, brush, point)

        ' The company GSTIN goes at a fixed y of 15, between the page label at 10 and the company
        ' name at 30, outside the topPadder flow. With no GSTIN an empty string is measured and
        ' nothing visible is drawn.
        If CompGSTno.Trim.Length > 0 Then
            mystr = "GSTIN : " & Trim(CompGSTno)
        Else
            mystr = ""
        End If

        strSize = New SizeF(e.Graphics.MeasureString(mystr, adrFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, 15)
        e.Graphics.DrawString(mystr, adrFont, brush, point)

        topPadder = topPadder + 25
        mystr = "Account Statement"
        pgFont = New Font("Arial", 10, (FontStyle.Regular Or FontStyle.Regular))
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Magenta)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 15
        mystr = MyPartyName

        ' myGene1 is added in brackets only when it is set and non-empty, so a Nothing value adds
        ' no empty brackets.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            mystr += " (" & myGene1 & ")"
        End If

        ' FontStyle.Regular is zero, so Bold Or Regular is just Bold.
        pgFont = New Font("Arial", 14, (FontStyle.Bold Or FontStyle.Regular))

        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 20
        ' vbProperCase capitalises the first letter of each word and lowercases the rest, so an
        ' address typed in capitals prints in title case.
        mystr = StrConv(Trim(MyPartyAdd & " " & MyPartyAdd2), vbProperCase)

        pgFont = New Font("Arial", 9, FontStyle.Regular)

        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 15
        ' The mobile part is added only when MyPartyPhone1 has non-blank text. It goes through the
        ' same proper-case conversion as the city, pincode and state.
        mystr = StrConv(Trim(MyPartyCity & " " & MyPartyPincode & " " & MyPartyState & IIf(Me.MyPartyPhone1.Trim.Length > 0, "  Mobile : " & MyPartyPhone1, "")), vbProperCase)

        pgFont = New Font("Arial", 9, FontStyle.Regular)

        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 15

        ' Unlike the company GSTIN, this label is printed even when myPartyGSTIN is blank.
        mystr = "GSTIN : " & myPartyGSTIN
        pgFont = New Font("Courier New", 10, FontStyle.Regular)

        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 15
        mystr = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        pgFont = New Font("Courier New", 10, FontStyle.Bold)

        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + (800 - strSize.Width) / 2, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        ' This one 1-unit black pen draws every horizontal rule on the page, and each rule runs
        ' the full 750-unit table width from leftPadder.
        pen = New Pen(Color.Black, 1)

        topPadder = topPadder + 20
        topPoint = New Point(leftPadder, topPadder)
        bottomPoint = New Point(leftPadder + 750, topPadder)
        e.Graphics.DrawLine(pen, topPoint, bottomPoint)

        topPadder = topPadder + 10

        pgFont = New Font("Courier New", 10, FontStyle.Bold)
        mystr = "DATE"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder, topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        ' The TYPE and narration headings appear only when meDate_Month is neither monthly nor
        ' daily, while DATE and the amount headings always print. Row text starts 5 units right of
        ' these headings (75 against 70, 135 against 130).
        If (meDate_Month) <> "monthly" And (meDate_Month) <> "daily" Then
            mystr = "TYPE"
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 70, topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' x is the moving left edge of the optional columns. It advances 80 for the voucher
            ' column and 120 for the vehicle column, the same steps the rows use below.
            Dim x As Integer = leftPadder + 130
            If txtPVch.Text = "Yes" Then
                mystr = "VOUCHER"
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(x, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)
                x = x + 80
            End If

            ' InStr returns a 1-based position or 0, so any comptype that contains PETROL PUMP
            ' anywhere gets the vehicle column.
            If InStr(comptype, "PETROL PUMP") > 0 Then
                mystr = "VEH.NO."
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(x, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)
                x = x + 120
                If txtStyle.Text = "Only Narration" Then
                    mystr = "NARRATION"
                Else
                    mystr = "LEDGER / NARRATION"
                End If
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(x, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)

            Else
                If txtStyle.Text = "Only Narration" Then
                    mystr = "NARRATION"
                Else
                    mystr = "LEDGER / NARRATION"
                End If
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(x, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)
            End If
        End If

        ' The four amount columns are 70 wide at offsets 380, 450, 520 and 590, and each heading
        ' is right-aligned to its column's end, so this DEBIT ends at leftPadder + 450. As the
        ' rows and totals show, the first DEBIT/CREDIT pair holds colDebitLess and colCreditLess
        ' and the second pair holds colDebit and colCredit.
        mystr = "DEBIT"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + 380 + (70 - strSize.Width), topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        mystr = "CREDIT"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + 450 + (70 - strSize.Width), topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        mystr = "DEBIT"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + 520 + (70 - strSize.Width), topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)


        mystr = "CREDIT"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + 590 + (70 - strSize.Width), topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        ' BALANCE uses an 80-wide column from offset 660, so it ends at leftPadder + 740, ten
        ' units short of the rule's end.
        mystr = "BALANCE"
        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(leftPadder + 660 + (80 - strSize.Width), topPadder)
        e.Graphics.DrawString(mystr, pgFont, brush, point)

        topPadder = topPadder + 25
        topPoint = New Point(leftPadder, topPadder)
        bottomPoint = New Point(leftPadder + 750, topPadder)
        e.Graphics.DrawLine(pen, topPoint, bottomPoint)
        ' Stepping back 10 puts the first row, after its own +18, at 260 - 10 + 18 = 268, just
        ' under the rule drawn at 260.
        topPadder = topPadder - 10
        Dim Oldfont As New Font("Arial", 12, FontStyle.Bold)

        Dim rCount As Integer = 0

        ' From page 2 on, this line repeats the totals left in the fields by the previous page's
        ' footer. It takes the first row slot at 268 and pushes the first grid row to 286.
        If Me.curPage > 1 Then
            pgFont = New Font("Arial", 7, FontStyle.Regular)

            topPadder = topPadder + 18
            mystr = "Balance Carried Over : "
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 150, topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)


            ' Setting.Deci sets the decimals: with Deci 2 the pattern is 0.00, so 1234.5 prints as
            ' 1234.50, with no thousands separator.
            mystr = Format(Val(carrDebitLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 380 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCreditLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 450 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 520 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 590 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' The balance adds the opening amount to the four carried totals, as the page-end and
            ' grand balances do. Math.Abs drops the sign here; the Cr/Dr suffix carries it instead.
            If Microsoft.VisualBasic.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit + carrDebitLess - carrCredit - carrCreditLess
            Else
                carrBalance = carrDebit + carrDebitLess - (carrCredit + carrCreditLess + Val(myOpeningText))
            End If
            mystr = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 660 + (80 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

        End If

        ' The loop resumes at curRow, the grid index saved by the previous page. It runs to the
        ' last grid row unless rowPerPage printed lines fill the page first.
        For iRow As Integer = Me.curRow To DGV.Rows.Count - 1
            ' And binds tighter than Or, so this reads (Visible And txtStar is No) Or txtStar is
            ' Yes. Yes prints hidden rows too, No prints only visible rows, and any other text
            ' prints no rows.
            If DGV.Rows(iRow).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then

                ' Item lines are set in italic and all other lines in regular Arial 7; this font
                ' is also used for the amounts and balance.
                If DGV("LedType", iRow).Value = "item" Then
                    pgFont = New Font("Arial", 7, FontStyle.Italic)
                Else
                    pgFont = New Font("Arial", 7, FontStyle.Regular)
                End If
                ' rCount counts printed lines on this page, not grid rows, because the Head +
                ' Narration style adds a second line for each entry.
                rCount += 1

                topPadder = topPadder + 18

                ' Shading follows the grid index, not the printed count, so when hidden rows are
                ' skipped two printed rows in a row can share the same shade. The band starts 3
                ' units above the text and is 18 tall, one row step.
                If iRow Mod 2 = 0 Then
                    Dim TotalWidth As Single = 750
                    Dim drawingRegion As RectangleF = New RectangleF(leftPadder, topPadder - 3, TotalWidth, 18)
                    ' RGB packs the colour into an OLE colour integer, which
                    ' ColorTranslator.FromOle turns back into a Color for the light band.
                    Dim pDarkGray As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(pDarkGray, drawingRegion)
                End If

                ' Mid is 1-based and returns fewer characters when the text is shorter, so 20 here
                ' and 6 for the type are only upper limits.
                mystr = Mid(DGV("colDate", iRow).Value, 1, 20)
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(leftPadder, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)

                mystr = Mid(DGV("colType", iRow).Value, 1, 6)
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(leftPadder + 75, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)

                Dim x As Integer = leftPadder + 135
                If txtPVch.Text = "Yes" Then
                    mystr = DGV("colVchNo", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(x, topPadder)
                    e.Graphics.DrawString(mystr, pgFont, brush, point)
                    x = x + 80
                End If
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    ' Appending String.Empty turns a Nothing cell into an empty string before Mid.
                    ' Vehicle text over 17 characters switches to Arial Narrow 8 so that up to 25
                    ' characters fit in the 120-wide column.
                    mystr = Mid(DGV("colGene1", iRow).Value & String.Empty, 1, 25)
                    If mystr.Length > 17 Then
                        strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)
                    Else
                        strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, pgFont, brush, point)
                    End If
                    x = x + 120
                    ' Head + Narration puts colPname1 on this line and colName on a second line
                    ' below. Other styles show colName here alone.
                    If txtStyle.Text = "Head + Narration" Then
                        ' x already includes leftPadder, so the 280 cut-off depends on the margin.
                        ' With margin 50 the vehicle column puts x at 305, or 385 with vouchers,
                        ' so 35 characters print. A margin of 20 gives 275 and allows 45.
                        If x > 280 Then
                            mystr = Mid(DGV("colPname1", iRow).Value, 1, 35)
                        Else
                            mystr = Mid(DGV("colPname1", iRow).Value, 1, 45)
                        End If
                        strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)

                    Else
                        If x > 280 Then
                            mystr = Mid(DGV("colName", iRow).Value, 1, 35)
                        Else
                            mystr = Mid(DGV("colName", iRow).Value, 1, 45)
                        End If
                        strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)
                    End If
                Else
                    ' Without the vehicle column x is leftPadder + 135, or + 215 with vouchers.
                    ' With margin 50 these are 185 and 265, both at most 280, so 55 characters
                    ' print. A margin of 150 makes them 285 and 365 and cuts the text to 45.
                    If txtStyle.Text = "Head + Narration" Then

                        If x > 280 Then
                            mystr = Mid(DGV("colPname1", iRow).Value, 1, 45)
                        Else
                            mystr = Mid(DGV("colPname1", iRow).Value, 1, 55)
                        End If

                        strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)
                    Else

                        If x > 280 Then
                            mystr = Mid(DGV("colName", iRow).Value, 1, 45)
                        Else
                            mystr = Mid(DGV("colName", iRow).Value, 1, 55)
                        End If
                        strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        brush = New SolidBrush(Color.Black)
                        point = New Point(x, topPadder)
                        e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)
                    End If
                End If

                ' Opening rows (type Opng) show no amounts. All other rows print the grid's own
                ' formatted strings right-aligned under the matching headings.
                If DGV("colType", iRow).Value <> "Opng" Then

                    mystr = DGV("colDebitLess", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(leftPadder + 380 + (70 - strSize.Width), topPadder)
                    e.Graphics.DrawString(mystr, pgFont, brush, point)

                    mystr = DGV("colCreditLess", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(leftPadder + 450 + (70 - strSize.Width), topPadder)
                    e.Graphics.DrawString(mystr, pgFont, brush, point)

                    mystr = DGV("colDebit", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(leftPadder + 520 + (70 - strSize.Width), topPadder)
                    e.Graphics.DrawString(mystr, pgFont, brush, point)

                    mystr = DGV("colCredit", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(leftPadder + 590 + (70 - strSize.Width), topPadder)
                    e.Graphics.DrawString(mystr, pgFont, brush, point)

                End If



                ' colbaltype is printed as stored in the grid for every row, including Opng, so
                ' the per-row balance comes from the grid and not from carrBalance.
                mystr = DGV("colbaltype", iRow).Value
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(leftPadder + 660 + (80 - strSize.Width), topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)

                ' The second line prints the full colName untruncated at leftPadder + 135, or +
                ' 215 with vouchers, regardless of any vehicle column. It counts toward
                ' rowPerPage, so a limit of 40 holds 20 entries. The check runs only after both
                ' lines, so with a limit of 39 the page ends at 40 lines.
                If txtStyle.Text = "Head + Narration" Then

                    rCount += 1
                    topPadder = topPadder + 18


                    mystr = DGV("colName", iRow).Value
                    strSize = New SizeF(e.Graphics.MeasureString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular)))
                    brush = New SolidBrush(Color.Black)

                    If txtPVch.Text = "Yes" Then
                        point = New Point(leftPadder + 215, topPadder)
                    Else
                        point = New Point(leftPadder + 135, topPadder)
                    End If
                    e.Graphics.DrawString(mystr, New Font("Arial Narrow", 8, FontStyle.Regular), brush, point)

                End If
                ' Only printed rows whose canExpanded cell is YES add to the carried totals; other
                ' printed rows and skipped rows add nothing. Commas are removed first because Val
                ' stops at the first character it cannot read: 1,250.50 would give 1, while
                ' 1250.50 gives 1250.5. The totals are form fields, so they build up across pages.
                If DGV("canExpanded", iRow).Value & String.Empty = "YES" Then
                    carrDebit += Val(Replace(DGV("colDebit", iRow).Value, ",", ""))
                    carrCredit += Val(Replace(DGV("colCredit", iRow).Value, ",", ""))
                    carrDebitLess += Val(Replace(DGV("colDebitLess", iRow).Value, ",", ""))
                    carrCreditLess += Val(Replace(DGV("colCreditLess", iRow).Value, ",", ""))
                End If

                ' curRow moves past every printed row. When the page fills, the next call starts
                ' right after the last printed entry.
                If rCount >= rowPerPage Then
                    Me.curRow = iRow + 1
                    Exit For
                Else
                    Me.curRow = iRow + 1
                End If
            End If
        Next

        topPadder = topPadder + 25
        topPoint = New Point(leftPadder, topPadder)
        bottomPoint = New Point(leftPadder + 750, topPadder)
        e.Graphics.DrawLine(pen, topPoint, bottomPoint)

        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' grid rows remain. curPage is incremented before the footer, so the continuation text
        ' shows the next page number.
        If Me.curPage < totalPage Then
            e.HasMorePages = True
            Me.curPage = Me.curPage + 1

            topPadder = topPadder + 10
            mystr = "Totals Carried Over : "
            ' pgFont still holds the last row's font, so the footer is Arial 7 and italic if that
            ' row was an item. If no row printed, it keeps the Courier heading font on page 1 or
            ' Arial 7 from the carried-over line on later pages.
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 150, topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' myOpeningText is printed as given, right-aligned in a 100-wide slot that ends at
            ' leftPadder + 380, just before the first amount column.
            mystr = myOpeningText
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 280 + (100 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrDebitLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 380 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCreditLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 450 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)


            mystr = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 520 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 590 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' Val reads only the leading number of myOpeningText, and the last two characters give
            ' its side. For example, opening "1000.00 Cr" with carrDebit 500 and carrCredit 200
            ' (no deducted amounts) gives 500 - (200 + 1000) = -700, printed "700.00 Cr". Like the
            ' grand balance, this running figure nets both column pairs.
            If Microsoft.VisualBasic.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit + carrDebitLess - carrCredit - carrCreditLess
            Else
                carrBalance = carrDebit + carrDebitLess - (carrCredit + carrCreditLess + Val(myOpeningText))
            End If

            mystr = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 660 + (80 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' The closing rule sits 19 below the totals, and the continuation note is
            ' right-aligned to the table edge 10 below it in Arial 10.
            topPadder = topPadder + 19
            topPoint = New Point(leftPadder, topPadder)
            bottomPoint = New Point(leftPadder + 750, topPadder)
            e.Graphics.DrawLine(pen, topPoint, bottomPoint)

            topPadder = topPadder + 10
            pgFont = New Font("Arial", 10, FontStyle.Regular)
            mystr = "Continue on Page " & Me.curPage
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + (750 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

        Else
            topPadder = topPadder + 10
            mystr = "Grand Totals : "
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 150, topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = myOpeningText
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 280 + (100 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)


            mystr = Format(Val(carrDebitLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 380 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCreditLess), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 450 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 520 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            mystr = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 590 + (70 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' Any suffix other than Dr, such as Cr, takes the Else branch and subtracts the
            ' opening amount as a credit. With an opening of 1000.00 Dr, carrDebit 500 and
            ' carrCredit 800, the balance is 1000 + 500 - 800 = 700, printed as 700.00 Dr.
            If Microsoft.VisualBasic.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit + carrDebitLess - carrCredit - carrCreditLess
            Else
                carrBalance = carrDebit + carrDebitLess - (carrCredit + carrCreditLess + Val(myOpeningText))
            End If

            ' A balance of exactly zero is not negative, so it prints with the Dr suffix.
            mystr = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + 660 + (80 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            topPadder = topPadder + 19
            topPoint = New Point(leftPadder, topPadder)
            bottomPoint = New Point(leftPadder + 750, topPadder)
            e.Graphics.DrawLine(pen, topPoint, bottomPoint)

            ' The end marker is right-aligned and the optional print stamp is left-aligned on the
            ' same line, 4 units below the closing rule.
            topPadder = topPadder + 4
            pgFont = New Font("Arial", 7, FontStyle.Regular)
            mystr = "**** End of document ****"
            strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(leftPadder + (750 - strSize.Width), topPadder)
            e.Graphics.DrawString(mystr, pgFont, brush, point)

            ' With PrintReportDateTime N no stamp is printed; D prints today's date and T prints
            ' the date with 24-hour time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    mystr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    mystr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                strSize = New SizeF(e.Graphics.MeasureString(mystr, pgFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(leftPadder, topPadder)
                e.Graphics.DrawString(mystr, pgFont, brush, point)
            End If

            ' Resetting the page, row and running totals here makes the next run of this handler
            ' start a fresh statement from grid row 0. A run that ends before this final page
            ' leaves the fields as they were.
            Me.curPage = 1
            Me.curRow = 0
            Me.carrDebit = 0.0
            Me.carrCredit = 0.0
            Me.carrDebitLess = 0.0
            Me.carrCreditLess = 0.0
            Me.carrBalance = 0.0
            ' Clearing HasMorePages tells the PrintDocument that this was the last page of the
            ' job.
            e.HasMorePages = False
        End If
    End Sub
#End Region

End Class
