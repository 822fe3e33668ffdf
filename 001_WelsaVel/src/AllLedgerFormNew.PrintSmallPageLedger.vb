' Draws one page of a ledger balance list from the rows of the DGV grid, as the PrintPage handler
' of a print document. Each call draws a header, then the grid rows from curRow onward, then one
' of two footers: a carried-over totals line with HasMorePages set, or the grand totals and an end
' marker. The page number, next row, serial number and running opening, debit, credit and closing
' totals are kept outside the method, so the calls must come page after page in order. The totals
' at the foot of one page appear again at the top of the next. After the last page, the page, row,
' serial and total values go back to their start values, so a new print run begins again from page
' 1 and row 0.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Data.OleDb
Imports WavesApiInterface
Imports WavesWhatsApp


Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one page per call. While curPage is below totalPage, it sets e.HasMorePages to True,
    ''' so the printing framework calls it again; that call resumes at curRow with the totals
    ''' gathered so far. Every horizontal position is an offset inside a band 500 wide that starts
    ''' at ShiftRight. Vertical positions run down the page through curY, which later steps move
    ''' both up and down to place two-row captions.
    ''' </summary>
    Sub Print_Ledger_SmallPageLedger(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Str As String = String.Empty
        Dim curY As Double = 0
        Dim myPen As Pen
        Dim myBrush, myBrushGray As SolidBrush
        Dim myPoint, myPoint1 As Point
        Dim myFont As Font
        Dim reportHeaderSize As SizeF
        Dim PageCommaTotal As String = System.String.Empty
        ' ShiftRight is the left edge of the whole band. A positive number typed in txtLeftMrg
        ' replaces the default of 170. Blank, zero, negative or unreadable text keeps 170, because
        ' Val returns 0 for text it cannot read.
        Dim ShiftRight As Double = 170
        If Val(txtLeftMrg.Text) > 0.0# Then ShiftRight = Val(txtLeftMrg.Text)
        ' The page counter is drawn only when a page count is known. It is right-aligned so that
        ' it ends at ShiftRight + 480; for example, text 60 wide starts at 170 + 420 = 590 with
        ' the default margin.
        If totalPage > 0 Then
            PageCommaTotal = "Page : " & curPage & " of " & totalPage
            myFont = New System.Drawing.Font("Courier New", 6, FontStyle.Bold)
            reportHeaderSize = e.Graphics.MeasureString(PageCommaTotal, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + (480 - reportHeaderSize.Width), 5)
            e.Graphics.DrawString(PageCommaTotal, myFont, myBrush, myPoint)
        End If

        ' Company lines are centred in the 500-wide band. A name 200 wide starts at ShiftRight +
        ' (500 - 200) / 2, which is 320 with the default margin of 170.
        curY = 15
        myFont = New System.Drawing.Font("Times New Roman", 12, FontStyle.Bold)
        reportHeaderSize = e.Graphics.MeasureString(compname, myFont)
        myBrush = New SolidBrush(Color.Blue)
        myPoint = New Point(ShiftRight + ((500 - reportHeaderSize.Width) / 2), curY)
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)

        ' The address lines use Arial 8 and sit 15 apart. The company name gets a 30 step below it
        ' because of its larger font.
        myFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        curY += 30
        reportHeaderSize = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + ((500 - reportHeaderSize.Width) / 2), curY)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)


        ' The second address line joins address, city and pin code with single spaces. It is
        ' measured as one string, so the whole joined text is centred.
        curY += 15
        reportHeaderSize = e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & CompPinCode, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + ((500 - reportHeaderSize.Width) / 2), curY)
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & CompPinCode, myFont, myBrush, myPoint)


        curY += 15
        ' myLblTitle supplies the report title, centred like the lines above it in a smaller bold
        ' font.
        Str = myLblTitle
        myFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + (500 - reportHeaderSize.Width) / 2, curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


        myPen = New System.Drawing.Pen(Drawing.Color.Black, 1)

        ' The top rule sits at y 95 on every page. curYLine keeps that height so that the column
        ' separators drawn after the rows can start from it.
        curY += 20
        myPoint = New Point(ShiftRight, curY)
        myPoint1 = New Point(ShiftRight + 500, curY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        Dim curYLine As Double = curY
        ' Captions start 10 below the rule. After LEDGER NAME, curY steps back 5, so the numeric
        ' captions start at y 100 while S.NO. and LEDGER NAME sit at 105, between the two caption
        ' rows.
        curY += 10

        myFont = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Bold)
        Str = "S.NO."
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' S.NO. is right-aligned to end at ShiftRight + 25, the same edge that the serial numbers
        ' in the rows use.
        myPoint = New Point(ShiftRight + 25 - reportHeaderSize.Width, curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        myFont = New System.Drawing.Font("Arial", 6, FontStyle.Bold)
        Str = "LEDGER NAME"
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 30, curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
        curY -= 5
        ' The two Yes/No texts choose one of three layouts. With both Yes, opening takes 200-280,
        ' debit 280-340 and credit 340-400. With opening only, opening takes 320-400. With
        ' transactions only, debit and credit sit as in the first layout. Closing always takes
        ' 400-500; when both texts are No, no branch runs and only the closing columns appear.
        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then


            Str = "OPENING"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            ' Each two-row caption draws its first word, moves curY down 20 for the second word,
            ' then moves back. This leaves curY on the top caption row for the next caption.
            myPoint = New Point(ShiftRight + 200 + (80 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
            curY += 20
            Str = "BALANCE"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 200 + (80 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            curY -= 20
            Str = "TRANSACTIONS"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            ' TRANSACTIONS is centred over the 120-wide span that the DEBIT and CREDIT captions
            ' share one row below.
            myPoint = New Point(ShiftRight + 280 + ((120 - reportHeaderSize.Width) / 2), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            curY += 20
            Str = "DEBIT"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = "CREDIT"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            curY -= 20

        ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then


            Str = "OPENING"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 320 + (80 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
            curY += 20
            Str = "BALANCE"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 320 + (80 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            curY -= 20

        ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then

            Str = "TRANSACTIONS"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 280 + ((120 - reportHeaderSize.Width) / 2), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            curY += 20
            Str = "DEBIT"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = "CREDIT"
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            curY -= 20

        End If


        ' The closing caption is drawn in every layout. Unlike the blocks above, curY does not
        ' step back after BALANCE, so the rules below are placed from the second caption row at y
        ' 120.
        Str = "CLOSING"
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 400 + (80 - reportHeaderSize.Width), curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
        curY += 20
        Str = "BALANCE"
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 400 + (80 - reportHeaderSize.Width), curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
        ' A short rule at y 115 runs between the two caption rows. It covers only the numeric
        ' columns of the chosen layout, starting where that layout's first numeric column begins.
        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
            curY -= 5
            myPoint = New Point(ShiftRight + 200, curY)
            myPoint1 = New Point(ShiftRight + 500, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
            curY -= 5
            myPoint = New Point(ShiftRight + 320, curY)
            myPoint1 = New Point(ShiftRight + 500, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
            curY -= 5
            myPoint = New Point(ShiftRight + 280, curY)
            myPoint1 = New Point(ShiftRight + 500, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        End If
        ' The full-width rule under the header lands at y 135 in the three matched layouts. It
        ' lands at y 140 when neither opening nor transactions show, since no step back of 5
        ' happened.
        curY += 20
        myPoint = New Point(ShiftRight, curY)
        myPoint1 = New Point(ShiftRight + 500, curY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' Backing up 10 puts the first data row 5 below the header rule, because each row adds 15
        ' before drawing; for example, 125 + 15 = 140.
        curY -= 10
        myFont = New System.Drawing.Font("Arial", 7, FontStyle.Bold)

        ' i counts the lines printed on this page and is compared with rowPerPage to end the page.
        ' Each area heading, each ledger row and each address or contact line adds one.
        Dim i As Integer = 0
        ' From the second page on, a carried-over line repeats the totals gathered on earlier
        ' pages. These are the same figures printed in the previous page's footer, because nothing
        ' resets them until the last page is done.
        If curPage > 1 Then
            myFont = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Italic)
            ' This line sits 18 below the backed-up position, for example 125 + 18 = 143, and the
            ' first ledger row follows 15 below it.
            curY += 18
            Str = "Balance Carried Over : "
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 100, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                ' With both opening and transactions shown, the opening total is the net of debit
                ' and credit openings, shown unsigned. The tag comes from the sign, and zero
                ' reads Cr.
                Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 200 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                ' For example, opDebit 1500 and opCredit 2000 give a net of -500, which prints as
                ' 500.00 with the tag Cr when Setting.Deci is 2.
                Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 265, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                ' The debit and credit totals are plain sums and print without a tag. The format
                ' pattern has Setting.Deci zeros after the decimal point, so Deci 2 gives 0.00.
                Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
                ' In the opening-only layout, the same net opening figure moves to the 320-380
                ' amount column, with its tag at 385.
                Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 320 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 385, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            End If

            ' The closing total nets carrDebit against carrCredit the same way as the opening
            ' total. Math.Abs gives the amount, and the sign picks Dr for a positive net and Cr
            ' for zero or a negative net.
            Str = Format(Math.Abs(Val(carrDebit - carrCredit)), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 400 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = IIf(Val(carrDebit - carrCredit) > 0.0#, "Dr", "Cr")
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 465, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
        End If

        ' j numbers the rows for shading. It rises with each ledger row and each area heading, so
        ' the shading pattern restarts on every page, and an area heading shifts it by one.
        Dim j As Integer = 0


        'list   printing phase
        For k As Integer = curRow To DGV.Rows.Count - 1
            ' When the list is ordered by area, a heading is drawn whenever the area name differs
            ' from the last one seen. oldAreaName keeps its value between pages, so a group that
            ' runs onto the next page gets no new heading there.
            If txtFiltOrderBy.Text = "AREA" Then
                ' Appending String.Empty lets a null cell compare as an empty string. Trim stops
                ' stray trailing spaces from starting a new group.
                If oldAreaName <> Trim(DGV.Item("areaname", k).Value & String.Empty) Then
                    ' Area headings use a larger bold font, but they take the same 15-unit step as
                    ' a row and count as one line and one shading step.
                    myFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                    i += 1
                    curY += 15
                    j += 1
                    Str = DGV.Item("areaname", k).Value & String.Empty
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 30, curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
                End If
                ' The area name is recorded for every row, whether or not the row passes the
                ' balance filter below. An area whose rows are all filtered out still gets its
                ' heading.
                oldAreaName = Trim(DGV.Item("areaname", k).Value & String.Empty)
            End If
            ' txtBalance sets the row filter. Only keeps rows with a positive balance, and All
            ' keeps every row. TRANSACTION keeps rows where any of opening, debit, credit or
            ' balance is positive. With any other text, no ledger row prints.
            If (DGV.Item("balance", k).Value > 0 _
                And txtBalance.Text = "Only") Or txtBalance.Text = "All" Or _
                ((DGV.Item("opening", k).Value > 0 Or DGV.Item("debit", k).Value > 0 _
                Or DGV.Item("credit", k).Value > 0 Or DGV.Item("balance", k).Value > 0) _
                And txtBalance.Text = "TRANSACTION") Then
                ' Each ledger row sits 15 below the previous printed line, whether that was a row,
                ' an area heading or a contact line.
                myFont = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Regular)
                i += 1
                curY += 15
                j += 1
                Dim nameFont As Font
                ' Every second row gets a light band 15 high, starting 2 above the text. The band
                ' is filled before the row's text is drawn, so the text lies on top of it.
                If j Mod 2 = 0 Then
                    Dim myBrushRgb As Brush
                    Dim myBrushRectangle As RectangleF = New RectangleF(ShiftRight, curY - 2, 500, 15)
                    myBrushRgb = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(myBrushRgb, myBrushRectangle)
                End If
                ' sno carries over between pages, so serial numbers continue from the previous
                ' page. It counts only rows that pass the filter and is reset only after the last
                ' page.
                sno += 1
                Str = sno
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 25 - reportHeaderSize.Width, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                Str = Trim(DGV.Item("LName", k).Value) & " " & Trim(DGV.Item("City", k).Value & String.Empty)

                ' When either column group is hidden, the name has more room and always uses Arial
                ' 7. Otherwise longer text gets a smaller narrow font. For example, a 35-character
                ' name and city takes Arial Narrow 6, a 45-character one Arial Narrow 5, and one
                ' of 25 or fewer characters Arial 6.
                If txtOpening.Text = "No" Or txtTransaction.Text = "No" Then
                    nameFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
                ElseIf Str.Length > 40 Then
                    nameFont = New System.Drawing.Font("Arial Narrow", 5, FontStyle.Regular)
                ElseIf Str.Length > 30 Then
                    nameFont = New System.Drawing.Font("Arial Narrow", 6, FontStyle.Regular)
                ElseIf Str.Length > 25 Then
                    nameFont = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Regular)
                Else
                    nameFont = New System.Drawing.Font("Arial", 6, FontStyle.Regular)
                End If


                reportHeaderSize = e.Graphics.MeasureString(Str, nameFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 30, curY)
                e.Graphics.DrawString(Str, nameFont, myBrush, myPoint)

                ' Row amounts follow the same three layouts as the captions. Each amount prints
                ' only when positive, and a zero cell leaves the column blank. Amounts are
                ' right-aligned to an edge 60 past the column start and formatted with
                ' currencyFormat, not the Setting.Deci pattern used for totals.
                If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                    If Val(DGV.Item("Opening", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("Opening", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 200 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                    ' The opening's Dr/Cr tag comes from the row's Optype cell and appears only
                    ' beside a printed opening amount.
                    If Val(DGV.Item("Opening", k).Value) > 0.0# Then
                        Str = Trim(DGV.Item("Optype", k).Value & String.Empty)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 265, curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                    If Val(DGV.Item("debit", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("debit", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                    If Val(DGV.Item("credit", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("credit", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
                    ' This is the same opening amount and tag as in the full layout, moved to the
                    ' 320 column with the tag at 385.
                    If Val(DGV.Item("Opening", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("Opening", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 320 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                    If Val(DGV.Item("Opening", k).Value) > 0.0# Then
                        Str = Trim(DGV.Item("Optype", k).Value & String.Empty)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 385, curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                    If Val(DGV.Item("debit", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("debit", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                    If Val(DGV.Item("credit", k).Value) > 0.0# Then
                        Str = Format(DGV.Item("credit", k).Value, currencyFormat)
                    Else
                        Str = ""
                    End If
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                End If

                ' The closing balance prints in every layout, again only when positive. Its Dr/Cr
                ' tag comes from baltype and sits at 465.
                If Val(DGV.Item("balance", k).Value) > 0.0# Then
                    Str = Format(DGV.Item("balance", k).Value, currencyFormat)
                Else
                    Str = ""
                End If
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 400 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                If Val(DGV.Item("balance", k).Value) > 0.0# Then
                    Str = Trim(DGV.Item("baltype", k).Value & String.Empty)
                Else
                    Str = ""
                End If
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 465, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                ' Unless txtAddCont is No, a contact line follows the row; with Address, an
                ' address line comes first. Each extra line adds 15 to curY and one to i, so with
                ' Address each ledger row uses three of the rowPerPage lines.
                If txtAddCont.Text <> "No" Then
                    myFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
                    If txtAddCont.Text = "Address" Then
                        i += 1
                        curY += 15
                        Str = DGV.Item("Add", k).Value & " " & DGV.Item("Add1", k).Value & " " & DGV.Item("Add2", k).Value
                        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(ShiftRight + 10, curY)
                        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
                    End If
                    i += 1
                    curY += 15
                    ' The contact line starts with the confir cell, followed by the mobile, phone
                    ' and office numbers joined with spaces. Trim on the joined numbers drops the
                    ' leading and trailing spaces left by empty cells.
                    Str = DGV.Item("confir", k).Value & " " & Trim(DGV.Item("mobile", k).Value & " " _
                    & DGV.Item("Phone", k).Value & " " & DGV.Item("office", k).Value _
                    & " " & DGV.Item("office1", k).Value)
                    reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(ShiftRight + 10, curY)
                    e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
                End If

                ' The running totals include only rows that passed the filter. An opening whose
                ' type is Dr adds to opDebit, and any other type adds to opCredit. Closing
                ' balances split the same way on BalType. These totals feed the carried-over and
                ' grand-total lines.
                If DGV.Item("OpType", k).Value = "Dr" Then
                    opDebit = opDebit + Val(DGV.Item("Opening", k).Value)
                Else
                    opCredit = opCredit + Val(DGV.Item("Opening", k).Value)
                End If
                dbt = dbt + Val(DGV.Item("debit", k).Value)
                cdt = cdt + Val(DGV.Item("credit", k).Value)
                If DGV.Item("BalType", k).Value = "Dr" Then
                    carrDebit = carrDebit + Val(DGV.Item("balance", k).Value)
                Else
                    carrCredit = carrCredit + Val(DGV.Item("balance", k).Value)
                End If
            End If
            ' The page ends once i reaches rowPerPage, and curRow moves past the current row so
            ' the next call starts after it. A row can add up to three lines, so i may overshoot:
            ' with rowPerPage 40 and addresses on, 13 rows give 39 lines and the 14th ends the
            ' page at 42.
            If i >= rowPerPage Then
                curRow = k + 1
                Exit For
            End If
            ' curRow also advances past filtered-out rows, so rows skipped at the end of a page
            ' are not examined again.
            curRow = k + 1
        Next
        ' A rule 15 below the last printed line closes the list.
        curY += 15
        myPoint = New Point(ShiftRight, curY)
        myPoint1 = New Point(ShiftRight + 500, curY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' When more pages remain, HasMorePages tells the printing framework to call again. curPage
        ' rises before the Continue text is drawn, so page 1 of 3 ends with Continue on Page 2.
        If curPage < totalPage Then
            myFont = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Regular)
            e.HasMorePages = True
            curPage = curPage + 1

            curY += 4
            ' The carried-over footer prints the running totals in the same columns as the
            ' carried-over line at the top of a page, in a slightly larger regular font.
            Str = "Totals Carried Over : "
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 100, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then


                Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 200 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 265, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then

                Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 320 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

                Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 385, curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


                Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
                reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
                e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            End If

            Str = Format(Math.Abs(Val(carrDebit - carrCredit)), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 400 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            Str = IIf(Val(carrDebit - carrCredit) > 0.0#, "Dr", "Cr")
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 465, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            ' A second rule closes the totals line. Its height is the lower end of the column
            ' separators drawn next.
            curY += 15
            myPoint = New Point(ShiftRight, curY)
            myPoint1 = New Point(ShiftRight + 500, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)


            ' The vertical separators run from curYLine, the top header rule, down to the footer
            ' rule. The line between debit and credit starts 20 lower so that it does not cut
            ' through the TRANSACTIONS caption spanning both columns.
            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                'opening debit opening credit debit 
                myPen = New System.Drawing.Pen(Drawing.Color.Black, 0.1)
                myPoint = New Point(ShiftRight + 200, curYLine)
                myPoint1 = New Point(ShiftRight + 200, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)
                myPoint = New Point(ShiftRight + 280, curYLine)
                myPoint1 = New Point(ShiftRight + 280, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)
                myPoint = New Point(ShiftRight + 340, curYLine + 20)
                myPoint1 = New Point(ShiftRight + 340, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)

            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then

                myPoint = New Point(ShiftRight + 320, curYLine)
                myPoint1 = New Point(ShiftRight + 320, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)

            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                myPoint = New Point(ShiftRight + 280, curYLine)
                myPoint1 = New Point(ShiftRight + 280, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)
                myPoint = New Point(ShiftRight + 340, curYLine + 20)
                myPoint1 = New Point(ShiftRight + 340, curY)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)

            End If

            ' The separator before the closing column is drawn in every layout, including the one
            ' where neither opening nor transactions show.
            myPoint = New Point(ShiftRight + 400, curYLine)
            myPoint1 = New Point(ShiftRight + 400, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

            myPen = New System.Drawing.Pen(Drawing.Color.Black, 1)


            curY += 3

            myFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            Str = "Continue on Page " & curPage
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            ' This text is right-aligned to ShiftRight + 480, like the page counter at the top.
            myPoint = New Point(ShiftRight + (480 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
            ' Returning here skips the grand totals and the reset of the page state, which run
            ' only on the last page.
            Exit Sub
        End If
        ' On the last page, the footer shows the same running totals, labelled as grand totals, in
        ' the same columns as the carried-over lines.
        myFont = New System.Drawing.Font("Arial Narrow", 7, FontStyle.Regular)

        curY += 4
        Str = "Grand Totals : "
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 100, curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then


            Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 200 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 265, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then

            Str = Format(Math.Abs(Val(opDebit - opCredit)), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 320 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

            Str = IIf(Val(opDebit - opCredit) > 0.0#, "Dr", "Cr")
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 385, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
            Str = Format(Val(dbt), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 280 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


            Str = Format(Val(cdt), "0." + New String("0", Setting.Deci))
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight + 340 + (60 - reportHeaderSize.Width), curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        End If

        Str = Format(Math.Abs(Val(carrDebit - carrCredit)), "0." + New String("0", Setting.Deci))
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 400 + (60 - reportHeaderSize.Width), curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)


        Str = IIf(Val(carrDebit - carrCredit) > 0.0#, "Dr", "Cr")
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + 465, curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        curY += 15
        myPoint = New Point(ShiftRight, curY)
        myPoint1 = New Point(ShiftRight + 500, curY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' The separators follow the same layout rules as in the carried-over footer, ending at the
        ' grand-total rule.
        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
            'opening debit opening credit debit 
            myPen = New System.Drawing.Pen(Drawing.Color.Black, 0.1)
            myPoint = New Point(ShiftRight + 200, curYLine)
            myPoint1 = New Point(ShiftRight + 200, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)
            myPoint = New Point(ShiftRight + 280, curYLine)
            myPoint1 = New Point(ShiftRight + 280, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)
            myPoint = New Point(ShiftRight + 340, curYLine + 20)
            myPoint1 = New Point(ShiftRight + 340, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then

            myPoint = New Point(ShiftRight + 320, curYLine)
            myPoint1 = New Point(ShiftRight + 320, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
            myPoint = New Point(ShiftRight + 280, curYLine)
            myPoint1 = New Point(ShiftRight + 280, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)
            myPoint = New Point(ShiftRight + 340, curYLine + 20)
            myPoint1 = New Point(ShiftRight + 340, curY)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        End If
        myPoint = New Point(ShiftRight + 400, curYLine)
        myPoint1 = New Point(ShiftRight + 400, curY)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        myPen = New System.Drawing.Pen(Drawing.Color.Black, 1)
        ' The totals are cleared only after the grand totals are drawn, so a later print run
        ' starts from zero rather than adding to this run's figures.
        opDebit = 0.0
        opCredit = 0.0
        dbt = 0.0
        cdt = 0.0
        carrDebit = 0.0
        carrCredit = 0.0

        curY += 4
        myFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        Str = "**** End of document ****"
        reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(ShiftRight + (480 - reportHeaderSize.Width), curY)
        e.Graphics.DrawString(Str, myFont, myBrush, myPoint)

        ' Setting.PrintReportDateTime chooses the print stamp: N prints none, D prints the date,
        ' and T prints the date and time. The stamp goes at the left edge of the same line as the
        ' end marker, which is right-aligned.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                Str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            reportHeaderSize = e.Graphics.MeasureString(Str, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(ShiftRight, curY)
            e.Graphics.DrawString(Str, myFont, myBrush, myPoint)
        End If
        ' The page, row and serial values return to their start values, so the next print run
        ' begins at page 1 with the first grid row and serial numbers from 1.
        curPage = 1
        curRow = 0
        carrDebit = 0.0
        carrCredit = 0.0
        carrBalance = 0.0
        sno = 0

        ' Setting this to False makes this the last page of the print job.
        e.HasMorePages = False
    End Sub
End Class
