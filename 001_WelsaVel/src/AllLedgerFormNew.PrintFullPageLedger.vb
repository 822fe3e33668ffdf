' Renders one printed page of a ledger balance table from the rows of the DGV grid, with the
' signature of a PrintDocument PrintPage handler so that the framework calls it again while
' HasMorePages is True. Each call draws the company heading, column headings laid out by the
' opening and transaction options, then rows from curRow until rowPerPage lines are used, and ends
' with carried-over or grand totals. Form fields carry state between calls: the page number, the
' next row, the serial number and six running debit and credit totals. The final page resets them
' so the next run restarts at the first row.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

#Region "NEW FULL PAGE LEDGER PRINT"

    ''' <summary>
    ''' Vertical position yPos moves down in fixed steps, 15 per printed line. Headings are placed
    ''' by moving it up or down 20 and then back. Page length is controlled only through rowPerPage,
    ''' so the caller must set rowPerPage and totalPage, and start curPage at 1 and curRow and sno
    ''' at 0, before the first page is requested.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim yPos As Double
        Dim curDate As String = String.Empty
        Dim Pen1 As Drawing.Pen
        Dim brush1 As System.Drawing.SolidBrush
        Dim PointF1 As Drawing.Point
        Dim PointF2 As Drawing.Point
        Dim myFont As System.Drawing.Font
        Dim strToPrint As String = String.Empty
        Dim tr As SizeF
        ' Default left offset used when the margin box holds no positive number; every x
        ' coordinate below is measured from it.
        Dim leftMargin As Double = 50

        ' Val reads only the leading number, so "35mm" gives 35, and text with no leading digits
        ' gives 0, which keeps the default of 50.
        If Val(txtLeftMrg.Text) > 0 Then
            leftMargin = Val(txtLeftMrg.Text)
        End If

        ' The page indicator is drawn only when a page count was computed. It is right-aligned to
        ' end at leftMargin + 700, so a string 80 wide starts at leftMargin + 620.
        If totalPage > 0 Then
            strToPrint = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + (700 - tr.Width), 5)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
        End If

        ' Top of the heading block. Each heading line below moves down by its own step: 30 after
        ' the company name, 15 after each address line and 20 after the title.
        yPos = 15

        myFont = New Font("Times New Roman", 20, FontStyle.Bold)

        tr = e.Graphics.MeasureString(CompanyModule.compname, myFont)
        brush1 = New SolidBrush(Color.Blue)
        ' Centres within the 750-wide table, so a name 300 wide starts at leftMargin + 225. Point
        ' takes integers, so a half-unit offset such as (750 - 301) / 2 = 224.5 is rounded to a
        ' whole number on conversion.
        PointF1 = New Point(leftMargin + ((750 - tr.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.compname, myFont, brush1, PointF1)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        yPos += 30
        tr = e.Graphics.MeasureString(CompanyModule.companyadd, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + ((750 - tr.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.companyadd, myFont, brush1, PointF1)

        ' The second address line joins three company fields with spaces and is centred the same
        ' way as the first.
        yPos += 15
        tr = e.Graphics.MeasureString(CompanyModule.companyAdd1 & " " & CompanyModule.compcity & " " & CompanyModule.CompPinCode, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + ((750 - tr.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.companyAdd1 & " " & CompanyModule.compcity & " " & CompanyModule.CompPinCode, myFont, brush1, PointF1)

        yPos += 15
        ' The report title comes from the form's myLblTitle field and is centred under the
        ' address.
        strToPrint = myLblTitle
        myFont = New Font("Arial", 11, FontStyle.Bold)
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + ((750 - tr.Width) / 2), yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

        ' This 1-wide pen is reused for every horizontal rule. It is swapped for a thin pen only
        ' while column dividers are drawn, and restored afterwards.
        Pen1 = New Pen(Drawing.Color.Black, 1)
        yPos += 20
        PointF1 = New Point(leftMargin, yPos)
        PointF2 = New Point(leftMargin + 750, yPos)
        e.Graphics.DrawLine(Pen1, PointF1, PointF2)
        '------------------------------------- DRAW TABLE COLUMNS ----------------------------------------
        Dim yPos2 As Double = yPos
        ' yPos2, kept just above, marks this top rule Y0. Heading text is placed relative to it:
        ' S.NO and LEDGER NAME at Y0 + 10, group titles at Y0 + 5, and their DEBIT and CREDIT
        ' labels at Y0 + 25.
        yPos += 10
        myFont = New Font("Arial Narrow", 8, FontStyle.Bold)

        strToPrint = "S.NO."
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        ' S.NO is right-aligned to end at leftMargin + 25, matching the serial numbers printed in
        ' each row.
        PointF1 = New Point(leftMargin + (25 - tr.Width), yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
        myFont = New Font("Arial", 8, FontStyle.Bold)
        strToPrint = "LEDGER NAME"
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        ' The ledger name column starts at leftMargin + 30. It runs up to the first amount column,
        ' which is at 250 when both the opening and transaction groups are shown and at 410
        ' otherwise.
        PointF1 = New Point(leftMargin + 30, yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
        ' Moves up 5 so the group titles sit between the top rule and the DEBIT and CREDIT
        ' sub-headings.
        yPos -= 5

        ' Groups are 160 wide, each split into two 80-wide DEBIT and CREDIT cells. With both
        ' options "Yes", opening takes 250 to 410 and transactions 410 to 570. With only one
        ' "Yes", that group takes 410 to 570. Closing balance always takes 570 to 730. With
        ' neither "Yes", no branch runs and only the closing group appears.
        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
            strToPrint = "OPENING BALANCE"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            ' Centred in its group, so a title 100 wide starts at leftMargin + 250 + 30.
            PointF1 = New Point(leftMargin + 250 + ((160 - tr.Width) / 2), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            yPos += 20
            strToPrint = "DEBIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            ' Right-aligned in its 80-wide cell. A label 35 wide starts at leftMargin + 250 + 45,
            ' so it ends exactly at the cell edge at 330.
            PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = "CREDIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)


            ' Returns to the title line so the next group title is drawn at the same height.
            yPos -= 20

            strToPrint = "TRANSACTIONS"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + ((160 - tr.Width) / 2), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            yPos += 20
            strToPrint = "DEBIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = "CREDIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)


            yPos -= 20

        ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
            ' Opening balance on its own uses the 410 slot, so the amount columns stay next to the
            ' closing group.
            strToPrint = "OPENING BALANCE"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + ((160 - tr.Width) / 2), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            yPos += 20
            strToPrint = "DEBIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = "CREDIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            yPos -= 20
        ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then

            ' Transactions on their own also use the 410 slot.
            strToPrint = "TRANSACTIONS"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + ((160 - tr.Width) / 2), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            yPos += 20
            strToPrint = "DEBIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = "CREDIT"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            yPos -= 20
        End If
        ' The closing balance group is drawn in every layout. Whichever branch ran, yPos is back
        ' on the title line here.
        strToPrint = "CLOSING BALANCE"
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + 570 + ((160 - tr.Width) / 2), yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

        yPos += 20
        strToPrint = "DEBIT"
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

        strToPrint = "CREDIT"
        tr = e.Graphics.MeasureString(strToPrint, myFont)
        brush1 = New SolidBrush(Color.Black)
        PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

        ' Partial rule under the group titles at Y0 + 20, spanning only the groups shown: from 250
        ' when both are shown and from 410 when one is. With neither shown, no rule is drawn, not
        ' even over the closing group, and the full rule below ends up 5 lower.
        If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
            yPos -= 5
            PointF1 = New Point(leftMargin + 250, yPos)
            PointF2 = New Point(leftMargin + 750, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
        ElseIf (txtOpening.Text = "Yes" Or txtTransaction.Text = "Yes") Then
            yPos -= 5
            PointF1 = New Point(leftMargin + 410, yPos)
            PointF2 = New Point(leftMargin + 750, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
        End If

        ' Full-width rule closing the heading block at Y0 + 40, or at Y0 + 45 when neither group
        ' is shown.
        yPos += 20

        PointF1 = New Point(leftMargin, yPos)
        PointF2 = New Point(leftMargin + 750, yPos)
        e.Graphics.DrawLine(Pen1, PointF1, PointF2)
        ' Steps back 10 so that the first row, after its own +15, sits at Y0 + 45, just below the
        ' rule.
        yPos -= 10
        myFont = New Font("Arial", 8, FontStyle.Bold)
        ' lCount counts every printed line on this page. Area headings, ledger rows and address or
        ' contact lines each add one, and rowPerPage is compared against it.
        Dim lCount As Integer = 0

        ' From the second page on, a line repeats the totals gathered on earlier pages. The
        ' running totals still hold only earlier pages here, because this page's rows are added
        ' later in the loop. This line does not add to lCount.
        If curPage > 1 Then
            myFont = New Font("Arial Narrow", 8, FontStyle.Italic)
            ' The +18 puts the carry-over line at Y0 + 48, with each following row 15 lower.
            yPos += 18
            strToPrint = "Balance Carried Over : "
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 100, yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                ' Totals are formatted with Setting.Deci decimal places. With Deci 2 the pattern
                ' is "0.00", so 1234.5 prints as 1234.50. Each total sits in the cell of its
                ' heading.
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
                ' Only the opening totals are printed, in the 410 slot, matching the heading
                ' layout.
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                ' Only the transaction totals are printed, in the 410 slot.
                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            End If

            ' Closing totals are printed whichever layout is active.
            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
        End If
        ' noPrn counts area headings and ledger rows on this page and drives the alternate
        ' shading; it restarts at 0 on each page.
        Dim noPrn As Integer = 0
        ' An empty grid gives -1 here, so with curRow at 0 the loop body never runs and only
        ' headings and totals are printed.
        Dim lastrow As Integer = DGV.Rows.Count - 1
        ' Resumes at curRow, the first grid row not reached on earlier pages.
        For i As Integer = curRow To lastrow

            ' When the list is ordered by area, a blue area heading is printed each time the area
            ' name differs from the previous row's. oldAreaName is a form field, so the comparison
            ' continues across page breaks, and a page that starts mid-area gets no repeated
            ' heading.
            If txtFiltOrderBy.Text = "AREA" Then
                If oldAreaName <> Trim(DGV.Item("areaname", i).Value & String.Empty) Then
                    myFont = New Font("Arial", 10, FontStyle.Bold)
                    lCount += 1
                    yPos += 15
                    noPrn += 1
                    strToPrint = DGV.Item("areaname", i).Value & String.Empty
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Blue)
                    PointF1 = New Point(leftMargin + 30, yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                End If
                ' The heading is printed before the balance filter is applied, so an area whose
                ' rows are all filtered out still shows its heading.
                oldAreaName = Trim(DGV.Item("areaname", i).Value & String.Empty)
            End If
            ' Row filter chosen by txtBalance. "Only" prints rows with a positive balance, and
            ' "All" prints every row. "TRANSACTION" prints rows where any of opening, debit,
            ' credit or balance is positive. With any other value no ledger row is printed, but
            ' curRow still moves past each row.
            If (DGV.Item("balance", i).Value > 0 And txtBalance.Text = "Only") Or (txtBalance.Text = "All") Or (((DGV.Item("opening", i).Value > 0 Or DGV.Item("debit", i).Value > 0 Or DGV.Item("credit", i).Value > 0 Or DGV.Item("balance", i).Value > 0) And txtBalance.Text = "TRANSACTION")) Then
                myFont = New Font("Arial", 8, FontStyle.Regular)
                ' Each printed row uses one line: 15 units down and one step toward rowPerPage.
                lCount += 1
                yPos += 15
                noPrn += 1
                ' Every second counted line, area headings included, gets a shaded band 15 tall
                ' starting 2 above the text. For example, a heading counted as noPrn 1 leaves the
                ' first ledger row as noPrn 2, which is shaded.
                If (noPrn Mod 2 = 0) Then
                    Dim rectF1 As New RectangleF(leftMargin, yPos - 2, 750, 15)
                    Dim hback As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(hback, rectF1)
                End If

                ' sno is a form field, so serial numbers continue across pages. Only ledger rows
                ' advance it; area headings do not.
                sno += 1
                strToPrint = sno
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + (25 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                ' Ledger name and city are trimmed separately and joined by a space.
                strToPrint = Trim(DGV.Item("lname", i).Value) & " " & Trim(DGV.Item("city", i).Value & String.Empty)
                Dim myNFont As Font
                ' The name column is narrowest when both groups are shown (30 to 250). Unless
                ' either option is "No", longer names then get smaller fonts: over 40 characters
                ' at Arial Narrow 6, 31 to 40 at 7, and 26 to 30 at 8. If either option is "No",
                ' the regular 8 pt font is kept.
                If txtOpening.Text = "No" Or txtTransaction.Text = "No" Then
                    myNFont = New Font("Arial", 8, FontStyle.Regular)
                ElseIf strToPrint.Length > 40 Then
                    myNFont = New Font("Arial Narrow", 6, FontStyle.Regular)
                ElseIf strToPrint.Length > 30 Then
                    myNFont = New Font("Arial Narrow", 7, FontStyle.Regular)
                ElseIf strToPrint.Length > 25 Then
                    myNFont = New Font("Arial Narrow", 8, FontStyle.Regular)
                Else
                    myNFont = New Font("Arial", 8, FontStyle.Regular)
                End If

                tr = e.Graphics.MeasureString(strToPrint, myNFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 30, yPos)
                e.Graphics.DrawString(strToPrint, myNFont, brush1, PointF1)

                ' Amount cells follow the same three layouts as the headings. A value of zero or
                ' less prints as "-".
                If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                    ' The opening amount goes to the debit cell when optype is "Dr", and to the
                    ' credit cell for any other type, including blank.
                    If Trim(DGV.Item("optype", i).Value & String.Empty) = "Dr" Then
                        If Val(DGV.Item("opening", i).Value) > 0 Then
                            strToPrint = Format(DGV.Item("opening", i).Value, currencyFormat)
                        Else
                            strToPrint = "-"
                        End If
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                        ' The opposite cell gets an empty string, so it stays blank rather than
                        ' showing "-".
                        strToPrint = String.Empty
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                    Else
                        strToPrint = String.Empty
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                        If Val(DGV.Item("opening", i).Value) > 0 Then
                            strToPrint = Format(DGV.Item("opening", i).Value, currencyFormat)
                        Else
                            strToPrint = "-"
                        End If
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                    End If
                    ' Transaction debit and credit both appear in this layout, each showing "-"
                    ' when not positive.
                    If Val(DGV.Item("debit", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("debit", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                    If Val(DGV.Item("credit", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("credit", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then

                    ' Same debit or credit choice as above, but shifted into the 410 and 490
                    ' cells.
                    If Trim(DGV.Item("optype", i).Value & String.Empty) = "Dr" Then
                        If Val(DGV.Item("opening", i).Value) > 0 Then
                            strToPrint = Format(DGV.Item("opening", i).Value, currencyFormat)
                        Else
                            strToPrint = "-"
                        End If
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                        strToPrint = String.Empty
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                    Else
                        strToPrint = String.Empty
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                        If Val(DGV.Item("opening", i).Value) > 0 Then
                            strToPrint = Format(DGV.Item("opening", i).Value, currencyFormat)
                        Else
                            strToPrint = "-"
                        End If
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                    End If
                ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                    ' Transactions only, in the 410 and 490 cells.
                    If Val(DGV.Item("debit", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("debit", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                    If Val(DGV.Item("credit", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("credit", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                End If

                ' The closing balance goes to the debit cell when baltype is "Dr" and otherwise to
                ' credit. Unlike the opening amount, the unused cell shows "-".
                If Trim(DGV.Item("baltype", i).Value & String.Empty) = "Dr" Then
                    If Val(DGV.Item("balance", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("balance", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                    strToPrint = "-"
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                Else
                    strToPrint = "-"
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                    If Val(DGV.Item("balance", i).Value) > 0 Then
                        strToPrint = Format(DGV.Item("balance", i).Value, currencyFormat)
                    Else
                        strToPrint = "-"
                    End If
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                End If

                ' Optional extra lines in 7 pt at leftMargin + 10. "Address" adds an address line
                ' and then a contact line; any other value except "No" adds only the contact line.
                ' Each line adds 15 and one to lCount, so one ledger row can use up to three
                ' lines, or four with an area heading.
                If txtAddCont.Text <> "No" Then
                    myFont = New Font("Arial", 7, FontStyle.Regular)
                    If txtAddCont.Text = "Address" Then
                        lCount += 1
                        yPos += 15
                        strToPrint = Trim(DGV.Item("add", i).Value & " " & DGV.Item("add1", i).Value & " " & DGV.Item("city", i).Value)
                        tr = e.Graphics.MeasureString(strToPrint, myFont)
                        brush1 = New SolidBrush(Color.Black)
                        PointF1 = New Point(leftMargin + 10, yPos)
                        e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                    End If
                    lCount += 1
                    yPos += 15
                    ' The contact line joins the confir field with the trimmed phone fields.
                    strToPrint = Trim(DGV.Item("confir", i).Value & " " & Trim(DGV.Item("mobile", i).Value & " " & DGV.Item("phone", i).Value & " " & DGV.Item("office", i).Value & " " & DGV.Item("office1", i).Value))
                    tr = e.Graphics.MeasureString(strToPrint, myFont)
                    brush1 = New SolidBrush(Color.Black)
                    PointF1 = New Point(leftMargin + 10, yPos)
                    e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
                End If

                ' Running totals include only rows that passed the filter. The opening amount adds
                ' to opDebit for "Dr" and to opCredit otherwise. Val turns a blank or non-numeric
                ' cell into 0.
                If DGV.Item("optype", i).Value = "Dr" Then
                    opDebit = opDebit + Val(DGV.Item("opening", i).Value)
                Else
                    opCredit = opCredit + Val(DGV.Item("opening", i).Value)
                End If

                ' Transaction amounts add to dbt and cdt whatever the row's type.
                dbt = dbt + Val(DGV.Item("debit", i).Value)
                cdt = cdt + Val(DGV.Item("credit", i).Value)
                ' The closing balance is added by baltype, mirroring its column placement.
                If DGV.Item("baltype", i).Value = "Dr" Then
                    carrDebit = carrDebit + Val(DGV.Item("balance", i).Value)
                Else
                    carrCredit = carrCredit + Val(DGV.Item("balance", i).Value)
                End If
            End If
            ' The page break is checked after each grid row: once lCount reaches rowPerPage,
            ' curRow points past this row and the loop stops. Rows with extra lines can overshoot;
            ' at 39 of 40, a row with address and contact brings lCount to 42.
            If lCount >= rowPerPage Then
                curRow = i + 1 'to continue from where it left over . 
                Exit For
            Else
                ' curRow also advances past filtered-out rows, so a loop that runs to the end
                ' leaves it at DGV.Rows.Count.
                curRow = i + 1
            End If
        Next
        ' Rule 15 below the last printed line.
        yPos += 15
        PointF1 = New Point(leftMargin, yPos)
        PointF2 = New Point(leftMargin + 750, yPos)
        e.Graphics.DrawLine(Pen1, PointF1, PointF2)
        ' Continuation depends on curPage against totalPage, not on rows left in the grid, so
        ' totalPage has to match how many pages the rows fill.
        If curPage < totalPage Then
            myFont = New Font("Arial Narrow", 8, FontStyle.Regular)
            ' True makes the print framework raise the page event again, which then resumes at
            ' curRow.
            e.HasMorePages = True
            ' Incremented before drawing, so the footer names the next page: on page 2 of 5 it
            ' reads "Continue on Page 3". On the next call curPage is above 1, so the carry-over
            ' line is printed.
            curPage += 1

            yPos += 4
            strToPrint = "Totals Carried Over : "

            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 100, yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ' These totals include this page's rows. The next page repeats the same values as its
            ' carry-over line.
            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            End If

            ' Closing totals are printed in every layout.
            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ' Rule under the totals line; its height is where the column dividers end.
            yPos += 15
            PointF1 = New Point(leftMargin, yPos)
            PointF2 = New Point(leftMargin + 750, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            ' Group edges run down from the top rule yPos2. Debit and credit splits start at yPos2
            ' + 20, where the partial rule under the group titles lies. With both groups shown, a
            ' thin pen is used for all of them, including the closing ones.
            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                Pen1 = New Pen(Drawing.Color.Black, 0.1)
                PointF1 = New Point(leftMargin + 250, yPos2)
                PointF2 = New Point(leftMargin + 250, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 330, yPos2 + 20)
                PointF2 = New Point(leftMargin + 330, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 410, yPos2)
                PointF2 = New Point(leftMargin + 410, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 490, yPos2 + 20)
                PointF2 = New Point(leftMargin + 490, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            ElseIf txtOpening.Text = "Yes" Or txtTransaction.Text = "Yes" Then
                ' With one group shown, dividers are drawn at 410 and 490 with the 1-wide pen.
                PointF1 = New Point(leftMargin + 410, yPos2)
                PointF2 = New Point(leftMargin + 410, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 490, yPos2 + 20)
                PointF2 = New Point(leftMargin + 490, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            End If
            ' Closing group dividers at 570 and 650 are drawn in every layout. No outer vertical
            ' borders are drawn.
            PointF1 = New Point(leftMargin + 570, yPos2)
            PointF2 = New Point(leftMargin + 570, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            PointF1 = New Point(leftMargin + 650, yPos2 + 20)
            PointF2 = New Point(leftMargin + 650, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)

            ' Restores the 1-wide pen for later pages.
            Pen1 = New Pen(Drawing.Color.Black, 1)
            yPos += 3
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' Right-aligned to end at leftMargin + 700, 3 below the bottom rule.
            strToPrint = "Continue on Page " & curPage
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + (700 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
        Else
            ' Last page: same totals layout as the carry-over footer, but labelled as grand totals
            ' in regular Arial.
            myFont = New Font("Arial", 8, FontStyle.Regular)
            yPos += 4
            strToPrint = "Grand Totals : "

            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 100, yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ' The grand totals use the same cells as the headings for each layout.
            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 250 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 330 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            ElseIf txtOpening.Text = "Yes" And txtTransaction.Text = "No" Then
                strToPrint = Format(Val(opDebit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(opCredit), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            ElseIf txtOpening.Text = "No" And txtTransaction.Text = "Yes" Then
                strToPrint = Format(Val(dbt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 410 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

                strToPrint = Format(Val(cdt), "0." & New String("0", Setting.Deci))
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin + 490 + (80 - tr.Width), yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            End If

            ' Closing grand totals are printed in every layout.
            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 570 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            PointF1 = New Point(leftMargin + 650 + (80 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ' Bottom rule; the dividers below end at it.
            yPos += 15
            PointF1 = New Point(leftMargin, yPos)
            PointF2 = New Point(leftMargin + 750, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            ' Same divider layout as on continued pages.
            If txtOpening.Text = "Yes" And txtTransaction.Text = "Yes" Then
                Pen1 = New Pen(Drawing.Color.Black, 0.1)
                PointF1 = New Point(leftMargin + 250, yPos2)
                PointF2 = New Point(leftMargin + 250, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 330, yPos2 + 20)
                PointF2 = New Point(leftMargin + 330, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 410, yPos2)
                PointF2 = New Point(leftMargin + 410, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 490, yPos2 + 20)
                PointF2 = New Point(leftMargin + 490, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            ElseIf txtOpening.Text = "Yes" Or txtTransaction.Text = "Yes" Then
                PointF1 = New Point(leftMargin + 410, yPos2)
                PointF2 = New Point(leftMargin + 410, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
                PointF1 = New Point(leftMargin + 490, yPos2 + 20)
                PointF2 = New Point(leftMargin + 490, yPos)
                e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            End If
            PointF1 = New Point(leftMargin + 570, yPos2)
            PointF2 = New Point(leftMargin + 570, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)
            PointF1 = New Point(leftMargin + 650, yPos2 + 20)
            PointF2 = New Point(leftMargin + 650, yPos)
            e.Graphics.DrawLine(Pen1, PointF1, PointF2)

            Pen1 = New Pen(Drawing.Color.Black, 1)

            ' Totals are cleared only after the grand totals are drawn; clearing them earlier
            ' would print zeros.
            opDebit = 0
            opCredit = 0
            dbt = 0
            cdt = 0
            carrDebit = 0
            carrCredit = 0

            ' The end marker goes 4 below the bottom rule.
            yPos += 4
            myFont = New Font("Arial", 7, FontStyle.Regular)
            strToPrint = "**** End of document ****"
            tr = e.Graphics.MeasureString(strToPrint, myFont)
            brush1 = New SolidBrush(Color.Black)
            ' The end marker is right-aligned at leftMargin + 700, on the same line as the
            ' optional print date at the left margin.
            PointF1 = New Point(leftMargin + (700 - tr.Width), yPos)
            e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)

            ' Setting.PrintReportDateTime: "N" prints no date, "D" prints the date, and "T" prints
            ' the date and a 24-hour time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                tr = e.Graphics.MeasureString(strToPrint, myFont)
                brush1 = New SolidBrush(Color.Black)
                PointF1 = New Point(leftMargin, yPos)
                e.Graphics.DrawString(strToPrint, myFont, brush1, PointF1)
            End If
            ' Resets the paging state so the next print job starts at page 1, row 0 and serial
            ' number 1.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0
            sno = 0
            ' False ends the print job after this page.
            e.HasMorePages = False
        End If
    End Sub

#End Region


End Class
