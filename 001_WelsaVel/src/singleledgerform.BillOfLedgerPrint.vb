' Draws one printed page of a party's ledger in bill layout on each PrintPage call. Each page gets
' the company header, the party and period block, a four-figure summary (opening, debit, credit,
' closing) and column headings. It then renders rows of billDt from the form field curRow onward,
' choosing a layout by each row's "typ" value. The form fields curRow, curPage, totalPage and
' rowPerPage carry the position from one call to the next: each call advances curRow and sets
' HasMorePages while curPage is below totalPage, and the final page resets them so the next print
' starts again at page 1, row 0. Column x offsets are shared by the headings, the row cells and
' the vertical separators, which run from curY1 down to the bottom of the table.
Imports System.Math
Imports System.Drawing.Printing

Partial Friend Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Handler for a PrintDocument PrintPage event, so it is called once per page for as long as it
    ''' leaves e.HasMorePages True. All coordinates are measured from leftMargin, and the table
    ''' spans 750 units to its right.
    ''' </summary>
    Public Sub Print_Ledger_BillofLedger(sender As Object, e As PrintPageEventArgs)

        Dim curString As String = String.Empty
        ' The margin defaults to 50. Val returns 0 for empty or non-numeric text, so such input
        ' and zero or negative values keep the default. With "80", for example, every element
        ' shifts 30 units to the right.
        Dim leftMargin As Double = 50
        If Val(txtLeftMargin.Text) > 0 Then leftMargin = Val(txtLeftMargin.Text)

        Dim curY As Double
        Dim myPen As Pen
        Dim p1 As Point, p2 As Point
        Dim myFont As Font
        Dim mySize, pageSize As SizeF

        Dim myBrush As Brush

        Dim printPageNo As String = String.Empty

        ' The page label is drawn only when totalPage is positive and is right-aligned so it ends
        ' at leftMargin + 700. A label 100 wide with margin 50 starts at x = 650, y = 10.
        If totalPage > 0 Then
            printPageNo = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            pageSize = New SizeF(e.Graphics.MeasureString(printPageNo, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + (700 - pageSize.Width)), 10)
            e.Graphics.DrawString(printPageNo, myFont, myBrush, p1)
        End If

        ' Header lines are centred in an 800-wide band: x = leftMargin + (800 - width) / 2. A name
        ' 300 wide with margin 50 starts at 50 + 250 = 300.
        curY = 30
        myFont = New Font("Times New Roman", 20, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = New SolidBrush(Color.Blue)
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(compname, myFont, myBrush, p1)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        curY = curY + 30
        mySize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyadd, myFont, myBrush, p1)


        curY = curY + 20
        mySize = New SizeF(e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & CompPinCode, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & CompPinCode, myFont, myBrush, p1)

        curY = curY + 20
        ' Trim strips only the outer spaces left when phone, mobile or email is blank. An inner
        ' double space remains when the middle value is blank.
        curString = Trim(compphon & " " & compMobile & " " & compemail)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' When the company GSTIN is blank, an empty string is measured and drawn, so nothing
        ' appears.
        If CompGSTno.Trim.Length > 0 Then
            curString = "GSTIN" & " : " & Trim(CompGSTno)
        Else
            curString = ""
        End If

        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The GSTIN is placed at the fixed y of 15, between the page label (y 10) and the company
        ' name (y 30), and curY is not advanced for it.
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(15))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' Horizontal rules run from leftMargin to leftMargin + 750, the same width as the table
        ' below.
        myPen = New Pen(Color.Black, 1)
        curY = curY + 20
        p1 = New Point(CInt(leftMargin), CInt(curY))
        p2 = New Point(CInt(leftMargin + 750), CInt(curY))
        e.Graphics.DrawLine(myPen, p1, p2)

        curY = curY + 5
        curString = "BILL"
        myFont = New Font("Arial", 15, FontStyle.Regular)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Magenta)
        p1 = New Point(CInt(leftMargin + (800 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        myPen = New Pen(Color.Black, 1)
        curY = curY + 25
        p1 = New Point(CInt(leftMargin), CInt(curY))
        p2 = New Point(CInt(leftMargin + 750), CInt(curY))
        e.Graphics.DrawLine(myPen, p1, p2)



        curY = curY + 5
        curString = MyPartyName
        ' The extra party value is appended in brackets only when it is non-Nothing and non-empty.
        ' Otherwise the name prints alone.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            curString += " (" + myGene1 + ")"
        End If

        myFont = New Font("Arial", 14, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' The report number sits at leftMargin + 550 on the same y as the party name. curY
        ' advances only after both are drawn.
        curString = "Number" & " : " & myReportNo

        myFont = New Font("Arial", 10, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 550), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)
        curY = curY + 25

        ' ProperCase capitalises the first letter of each word and lowercases the rest, so an
        ' all-caps address prints as "Main Road".
        curString = StrConv(Trim(MyPartyAdd & " " & MyPartyAdd2), VbStrConv.ProperCase)
        myFont = New Font("Arial", 9, FontStyle.Regular)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)


        ' The bill date shown is the end of the period (myToDate), not the start.
        curString = "Date" & " : " & Format(myToDate, "dd-MM-yyyy")

        myFont = New Font("Arial", 10, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 550), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)
        curY = curY + 20

        ' The mobile number is appended only when MyPartyPhone1 is non-blank. It also passes
        ' through ProperCase, which leaves digits unchanged.
        curString = StrConv(Trim(MyPartyCity & " " & MyPartyPincode & " " & MyPartyState & If(MyPartyPhone1.Trim.Length > 0, "  Mobile : " & MyPartyPhone1, "")), VbStrConv.ProperCase)

        myFont = New Font("Arial", 9, FontStyle.Regular)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curY = curY + 20
        ' The party GSTIN label is printed even when myPartyGSTIN is empty.
        curString = "GSTIN : " & myPartyGSTIN
        myFont = New Font("Courier New", 10, FontStyle.Regular)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curY = curY + 20

        curString = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        myFont = New Font("Courier New", 10, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        myPen = New Pen(Color.Black, 1)
        curY = curY + 25
        p1 = New Point(CInt(leftMargin), CInt(curY))
        p2 = New Point(CInt(leftMargin + 750), CInt(curY))
        e.Graphics.DrawLine(myPen, p1, p2)

        ' The summary block has four columns: the first is 200 wide at leftMargin, and the others
        ' are 180 wide starting at +200, +380 and +560. Each text is centred in its column, so a
        ' heading 80 wide in the credit column starts at leftMargin + 380 + 50.
        curY = curY + 10
        myFont = New Font("Arial", 8, FontStyle.Regular)

        curString = "Opening as on " & Format(myFromDate, "dd-MMM-yy")
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + (200 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "Debit during the period"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 200 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "Credit during the period"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 380 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "Closing as on " & Format(myToDate, "dd-MMM-yy")
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 560 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curY = curY + 20
        myFont = New Font("Arial", 10, FontStyle.Bold)
        ' The opening figure comes from myOpeningText rather than from DGV_TOTAL.
        curString = myOpeningText
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + (200 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' DGV_TOTAL rows 1, 2 and 3 supply the debit, credit and closing figures under the
        ' matching headings; row 0 is not read here. The Value object is assigned to a String by
        ' implicit conversion.
        curString = DGV_TOTAL.Rows(1).Cells("colTotValue").Value
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 200 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = DGV_TOTAL.Rows(2).Cells("colTotValue").Value
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 380 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 560 + (180 - mySize.Width) / 2), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' The remark prints in red, centred across the 750 table width, only when it is non-blank.
        ' The extra 20 units of height are added only in that case.
        If TxtRemark.Text.Trim.Length > 0 Then
            curY = curY + 20
            curString = TxtRemark.Text
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Red)
            p1 = New Point(CInt(leftMargin + (750 - mySize.Width) / 2), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)
        End If

        myPen = New Pen(Color.Black, 1)
        curY = curY + 20
        p1 = New Point(CInt(leftMargin), CInt(curY))
        p2 = New Point(CInt(leftMargin + 750), CInt(curY))
        e.Graphics.DrawLine(myPen, p1, p2)

        ' curY1 holds the y of the rule above the column headings. Every vertical column separator
        ' is drawn from this y down to the bottom of the table.
        Dim curY1 As Double = curY

        '---------------------------------column start line added 
        curY = curY + 10
        ' Text columns start at fixed offsets: DATE 0, MEMO 70, VEH 150, SLIP 250, ITEM 250 or
        ' 320. Numeric headings are right-aligned as start + (width - textWidth), so QTY ends at
        ' 500, RATE at 555, GROSS at 625, TAX at 670 and AMOUNT at 745.
        myFont = New Font("Arial", 8, FontStyle.Bold)

        curString = "DATE"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "MEMO NO."
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 70), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        ' The VEH.NO. heading appears only when comptype contains "PETROL PUMP". The item and
        ' receipt rows print gene1 at this x in every case.
        If InStr(comptype, "PETROL PUMP") > 0 Then
            curString = "VEH.NO."
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + 150), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)
        End If

        ' The text "Yes" moves ITEM DESCRIPTION from 250 to 320 to make room for SLIP NO. The
        ' item, receipt and "line" branches test the same condition, so headings, cells and
        ' separators stay aligned.
        If TxtSlipNo.Text = "Yes" Then
            curString = "SLIP NO"
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + 250), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)

            curString = "ITEM DESCRIPTION"
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + 320), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)
        Else

            curString = "ITEM DESCRIPTION"
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + 250), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)
        End If

        curString = "QTY."
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' The heading is right-aligned within 430..500, the same span the row quantities use.
        ' "QTY." 30 wide lands at leftMargin + 470.
        p1 = New Point(CInt(leftMargin + 430 + (70 - mySize.Width)), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "RATE"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 500 + (55 - mySize.Width)), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "GROSS"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 555 + (70 - mySize.Width)), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "TAX"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 625 + (45 - mySize.Width)), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        curString = "AMOUNT"
        mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
        myBrush = New SolidBrush(Color.Black)
        p1 = New Point(CInt(leftMargin + 665 + (80 - mySize.Width)), CInt(curY))
        e.Graphics.DrawString(curString, myFont, myBrush, p1)

        '-------------------------------------------------------------

        curY = curY + 25
        ' The rule under the headings reuses myPen from the summary rule.
        p1 = New Point(CInt(leftMargin), CInt(curY))
        p2 = New Point(CInt(leftMargin + 750), CInt(curY))
        e.Graphics.DrawLine(myPen, p1, p2)

        ' Stepping back 10 means the first row, which adds 18 before drawing, sits 8 units below
        ' the heading rule.
        curY = curY - 10

        Dim myFont1 As New Font("Arial", 12, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBoldFont As New Font("Arial", 8, FontStyle.Bold)

        ' sno counts every billDt row handled on this page, including rule, total and any
        ' unrecognised rows. It is compared against rowPerPage.
        Dim sno = 0

        ' The loop resumes at curRow, the first row not yet printed on an earlier page. On the
        ' first page curRow is 0.
        For i = curRow To billDt.Rows.Count - 1
            Dim dr As DataRow = billDt.Rows(i)

            sno = sno + 1

            ' Rows are dispatched on "typ": item, receipt, linetot, orderTotal, line and total. A
            ' row with any other value draws nothing but still counts toward sno.
            If dr.Item("typ") = "item" Then
                curY = curY + 18
                ' The shading depends on the row's index in billDt, not its position on the page.
                ' The band is 750 wide and 18 tall, starting 3 units above the text baseline
                ' point.
                If i Mod 2 = 0 Then
                    Dim shadowBrush As System.Drawing.Brush
                    Dim shadowBrushRec As New RectangleF(leftMargin, curY - 3, 750, 18)
                    shadowBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(shadowBrush, shadowBrushRec)
                    shadowBrush.Dispose()
                End If
                myFont = rowFont

                ' Convert.ToDateTime turns the stored date into a DateTime, which is printed as,
                ' for example, 05-Mar-24.
                curString = Format(Convert.ToDateTime(dr.Item("date")), "dd-MMM-yy")
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)


                curString = dr.Item("vcn")
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 70), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' Mid keeps at most the first 14 characters so the value fits the 100-unit column
                ' between 150 and 250.
                curString = Mid(dr.Item("gene1"), 1, 14)

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 150), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                If TxtSlipNo.Text = "Yes" Then
                    ' In VB, appending String.Empty makes a DBNull field print as empty. The slip
                    ' number is cut to 12 characters for its 70-unit column.
                    curString = Mid(dr.Item("gene2") & String.Empty, 1, 12)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)

                    ' The description is cut to 20 characters so it stays left of the QTY column
                    ' at 430.
                    curString = Mid(dr.Item("billname") & String.Empty, 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 320), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)

                Else
                    curString = Mid(dr.Item("billname") & String.Empty, 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)
                End If

                ' Rows flagged "R" or "B" show their quantity negated. The format has Setting.Deci
                ' decimal places, so qty 5 with Deci 2 prints "-5.00".
                If Trim(dr.Item("flg") & String.Empty) = "R" Or Trim(dr.Item("flg") & String.Empty) = "B" Then
                    curString = Format(dr.Item("qty") * -1, "0." + New String("0"c, Setting.Deci))
                Else
                    curString = Format(dr.Item("qty"), "0." + New String("0"c, Setting.Deci))
                End If

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 430 + (70 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' The rate is never negated, whatever the flag.
                curString = Format(dr.Item("rate"), "0." + New String("0"c, Setting.Deci))
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 500 + (55 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' GROSS is rate_qty, negated for "R" and "B" rows like the quantity.
                If Trim(dr.Item("flg") & String.Empty) = "R" Or Trim(dr.Item("flg") & String.Empty) = "B" Then
                    curString = Format(dr.Item("rate_qty") * -1, "0." + New String("0"c, Setting.Deci))
                Else
                    curString = Format(dr.Item("rate_qty"), "0." + New String("0"c, Setting.Deci))
                End If

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 555 + (70 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' When Setting.GstApply is "Y", tax is the sum of igstt, sgstt and cgstt;
                ' otherwise it is ssta. For example, sgstt 9 plus cgstt 9 gives 18.00, or -18.00
                ' on an "R" row.
                If Trim(dr.Item("flg") & String.Empty) = "R" Or Trim(dr.Item("flg") & String.Empty) = "B" Then
                    If Setting.GstApply = "Y" Then
                        curString = Format((dr.Item("igstt") + dr.Item("sgstt") + dr.Item("cgstt")) * -1, "0." + New String("0"c, Setting.Deci))
                    Else
                        curString = Format(dr.Item("ssta") * -1, "0." + New String("0"c, Setting.Deci))
                    End If
                Else
                    If Setting.GstApply = "Y" Then
                        curString = Format((dr.Item("igstt") + dr.Item("sgstt") + dr.Item("cgstt")), "0." + New String("0"c, Setting.Deci))
                    Else
                        curString = Format(dr.Item("ssta"), "0." + New String("0"c, Setting.Deci))
                    End If
                End If

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 625 + (45 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' AMOUNT adds the tax and otheramount to rate_qty_dis, not to the GROSS value
                ' rate_qty. For example, 100 + 18 + 2 = 120.00, negated for "R" and "B".
                If Trim(dr.Item("flg") & String.Empty) = "R" Or Trim(dr.Item("flg") & String.Empty) = "B" Then
                    If Setting.GstApply = "Y" Then
                        curString = Format((dr.Item("rate_qty_dis") + dr.Item("igstt") + dr.Item("sgstt") + dr.Item("cgstt") + dr.Item("otheramount")) * -1, "0." + New String("0"c, Setting.Deci))
                    Else
                        curString = Format((dr.Item("rate_qty_dis") + dr.Item("ssta") + dr.Item("otheramount")) * -1, "0." + New String("0"c, Setting.Deci))
                    End If
                Else
                    If Setting.GstApply = "Y" Then
                        curString = Format((dr.Item("rate_qty_dis") + dr.Item("igstt") + dr.Item("sgstt") + dr.Item("cgstt") + dr.Item("otheramount")), "0." + New String("0"c, Setting.Deci))
                    Else
                        curString = Format((dr.Item("rate_qty_dis") + dr.Item("ssta") + dr.Item("otheramount")), "0." + New String("0"c, Setting.Deci))
                    End If
                End If

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 665 + (80 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

            ElseIf dr.Item("typ") = "receipt" Then
                curY = curY + 18
                If i Mod 2 = 0 Then
                    Dim shadowBrush As System.Drawing.Brush
                    Dim shadowBrushRec As New RectangleF(leftMargin, curY - 3, 750, 18)
                    shadowBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(shadowBrush, shadowBrushRec)
                    shadowBrush.Dispose()
                End If
                myFont = rowFont

                curString = Format(Convert.ToDateTime(dr.Item("date")), "dd-MMM-yy")
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                curString = dr.Item("vcn")
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 70), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                curString = Mid(dr.Item("gene1"), 1, 14)

                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 150), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                If TxtSlipNo.Text = "Yes" Then
                    curString = Mid(dr.Item("gene2") & String.Empty, 1, 12)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)

                    curString = Mid(dr.Item("billname") & String.Empty, 1, 40)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 320), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)

                Else
                    curString = Mid(dr.Item("billname") & String.Empty, 1, 50)
                    mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                    myBrush = Brushes.Black
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawString(curString, myFont, myBrush, p1)
                End If

                ' otheramount is converted to text as it stands, without the Setting.Deci format
                ' applied to item amounts.
                curString = dr.Item("otheramount")
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 665 + (80 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)
            ElseIf dr.Item("typ") = "linetot" Then
                curY = curY + 15

                p1 = New Point(CInt(leftMargin), CInt(curY))
                p2 = New Point(CInt(leftMargin + 750), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                curY = curY + 3
            ElseIf dr.Item("typ") = "orderTotal" Then
                myFont = rowBoldFont
                curY = curY + 0

                curString = Mid(dr.Item("billname") & String.Empty, 1, 20)
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.DarkMagenta
                p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' The order quantity is not negated here, unlike item quantities.
                curString = Format(dr.Item("qty"), "0." + New String("0"c, Setting.Deci))
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                p1 = New Point(CInt(leftMargin + 430 + (70 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                ' The order's rate_qty is right-aligned in the AMOUNT column, which ends at
                ' leftMargin + 745.
                curString = Format((dr.Item("rate_qty")), "0." + New String("0"c, Setting.Deci))
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                p1 = New Point(CInt(leftMargin + 665 + (80 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)


                curY = curY + 18
            ElseIf dr.Item("typ") = "line" Then

                ' A "line" row closes the table body. It draws a full-width rule 25 below, then
                ' the vertical separators from curY1 down to that rule.
                curY = curY + 25
                p1 = New Point(CInt(leftMargin), CInt(curY))
                p2 = New Point(CInt(leftMargin + 750), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                ' The separators sit at 70, 150, 250 (plus 320 with slip numbers), 430, 500, 555,
                ' 625 and 670, matching the column starts used above.
                p1 = New Point(CInt(leftMargin + 70), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 70), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 150), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 150), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                If TxtSlipNo.Text = "Yes" Then

                    myPen = New Pen(Color.Black, 1)
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY1))
                    p2 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawLine(myPen, p1, p2)

                    myPen = New Pen(Color.Black, 1)
                    p1 = New Point(CInt(leftMargin + 320), CInt(curY1))
                    p2 = New Point(CInt(leftMargin + 320), CInt(curY))
                    e.Graphics.DrawLine(myPen, p1, p2)
                Else
                    myPen = New Pen(Color.Black, 1)
                    p1 = New Point(CInt(leftMargin + 250), CInt(curY1))
                    p2 = New Point(CInt(leftMargin + 250), CInt(curY))
                    e.Graphics.DrawLine(myPen, p1, p2)
                End If

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 430), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 430), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 500), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 500), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 555), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 555), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 625), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 625), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 670), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 670), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                ' The summary banner uses whatever myFont the last drawn row set, so it is the
                ' regular or bold row font.
                curY = curY + 5

                curString = "<<<<<<<< Summary >>>>>>>>>"
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 300), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

            ElseIf dr.Item("typ") = "total" Then

                ' "total" rows draw below the banner, outside the vertical separators already
                ' drawn. Their shading follows the same even-index rule as item rows.
                curY = curY + 18
                If i Mod 2 = 0 Then
                    Dim shadowBrush As System.Drawing.Brush
                    Dim shadowBrushRec As New RectangleF(leftMargin, curY - 3, 750, 18)
                    shadowBrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(shadowBrush, shadowBrushRec)
                    shadowBrush.Dispose()
                End If

                curString = Mid(dr.Item("billname") & String.Empty, 1, 20)
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 250), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                curString = Format(dr.Item("qty"), "0." + New String("0"c, Setting.Deci))
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                ' The total quantity is right-aligned to end at leftMargin + 455. This is left of
                ' the QTY column end at 500 used by item and order rows.
                p1 = New Point(CInt(leftMargin + 375 + (80 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

                curString = Format(dr.Item("rate_qty"), "0." + New String("0"c, Setting.Deci))
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = Brushes.Black
                p1 = New Point(CInt(leftMargin + 665 + (80 - mySize.Width)), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)

            End If

            ' Once sno reaches rowPerPage, curRow is set to the next unprinted index and the page
            ' stops. Otherwise curRow keeps pace with i and ends equal to billDt.Rows.Count. With
            ' rowPerPage 30 and curRow 0, rows 0 to 29 print and curRow becomes 30.
            If sno >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
            curRow = i + 1
        Next
        ' The row fonts are disposed here. Both branches below assign a new myFont before drawing
        ' any more text.
        rowFont.Dispose()
        rowBoldFont.Dispose()

        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' remaining. curPage is incremented before the footer, so page 1 of 3 prints "Continue on
        ' Page 2".
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1

            ' On a continued page the bottom rule lands 29 units below the last row.
            curY = curY + 10

            curY = curY + 19

            p1 = New Point(CInt(leftMargin), CInt(curY))
            p2 = New Point(CInt(leftMargin + 750), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            ' The vertical separators are redrawn here with the same offsets as in the "line"
            ' branch, so each page's table is closed even without a "line" row.
            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 70), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 70), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 150), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 150), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)


            If TxtSlipNo.Text = "Yes" Then
                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 250), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 250), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)

                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 320), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 320), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)
            Else
                myPen = New Pen(Color.Black, 1)
                p1 = New Point(CInt(leftMargin + 250), CInt(curY1))
                p2 = New Point(CInt(leftMargin + 250), CInt(curY))
                e.Graphics.DrawLine(myPen, p1, p2)
            End If

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 430), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 430), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 500), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 500), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 555), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 555), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 625), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 625), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            myPen = New Pen(Color.Black, 1)
            p1 = New Point(CInt(leftMargin + 670), CInt(curY1))
            p2 = New Point(CInt(leftMargin + 670), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            curY = curY + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            curString = "Continue on Page " & curPage
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at leftMargin + 700, like the page
            ' label.
            p1 = New Point(CInt(leftMargin + (700 - mySize.Width)), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)

        Else

            ' On the last page only a bottom rule is drawn, 29 below the last row, with no
            ' vertical separators.
            curY = curY + 10

            curY = curY + 19

            p1 = New Point(CInt(leftMargin), CInt(curY))
            p2 = New Point(CInt(leftMargin + 750), CInt(curY))
            e.Graphics.DrawLine(myPen, p1, p2)

            curY = curY + 4
            ' The end marker is right-aligned to leftMargin + 700. The optional print stamp uses
            ' the same 7-point font at the left on the same y.
            myFont = New Font("Arial", 7, FontStyle.Regular)
            curString = "**** End of document ****"
            mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
            myBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(leftMargin + (700 - mySize.Width)), CInt(curY))
            e.Graphics.DrawString(curString, myFont, myBrush, p1)

            ' The value "D" stamps the date only, and "T" stamps date and time to the second. "N"
            ' skips the stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    curString = "Print On" & " : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    curString = "Print On" & " : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = New SizeF(e.Graphics.MeasureString(curString, myFont))
                myBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(leftMargin), CInt(curY))
                e.Graphics.DrawString(curString, myFont, myBrush, p1)
            End If

            ' These resets leave the form ready for a fresh print or preview, starting again at
            ' page 1 and row 0 with the carried debit, credit and balance at zero.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0

            ' Returning False ends the print job after this page.
            e.HasMorePages = False
        End If

    End Sub

End Class
