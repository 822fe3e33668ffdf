' Renders one printed page of a bill-group report for a PrintPage event: a centred company header,
' a title with the date range, a two-row column heading, then the rows of repDt starting at
' curRow, each drawn according to its "tp" kind. The printing framework calls this handler once
' per page, and paging state lives in curRow, curPage and TotalPage. A page stops once RowPerPage
' rows have been drawn, and the index of the next row is kept in curRow. Job rows add their
' amounts to the totGross through totTotal running sums across pages. The last page prints those
' sums as grand totals, zeroes them, and resets curRow and curPage to 1 so the next print run
' starts from the first row and page.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

#Region "Report BillGroupProduct Print"
    ''' <summary>
    ''' Each call draws one page. Setting e.HasMorePages to True at the end makes the print
    ''' framework raise the event again, and the next call resumes from curRow.
    ''' </summary>
    Public Sub report_BillGroupProductPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim str As String = String.Empty
        Dim vTop As Double
        Dim fnt As Font
        Dim pen As Pen
        Dim sBrush As SolidBrush
        Dim pt1, pt2 As Point
        Dim fnt2, fnt9 As Font
        Dim sz As SizeF
        vTop = 0
        Dim pageInfo As String = String.Empty

        ' Every rule and right-aligned text is offset by the 50-unit left margin, so the right
        ' edge of the drawn area is rptwidth + 50. The column positions below are fixed and don't
        ' scale with rptwidth.
        Dim rptwidth As Double = 750

        ' Any remark setting other than "Not Req." widens the report to 1080 units. This moves the
        ' centred header, the right-aligned page texts and the full-width rules, but not the data
        ' columns.
        If txtRemarkCond.Text <> "Not Req." Then
            rptwidth = 1080
        End If

        ' The page counter is drawn only for multi-page reports and is right-aligned to the report
        ' edge. For example, with rptwidth 750 and text 150 wide it starts at 50 + 600 = 650.
        If TotalPage > 1 Then
            pageInfo = "Page : " & curPage & " of " & TotalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sz = e.Graphics.MeasureString(pageInfo, fnt)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (rptwidth - sz.Width), 10)
            e.Graphics.DrawString(pageInfo, fnt, sBrush, pt1)
        End If

        vTop = 30

        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = e.Graphics.MeasureString(CompanyModule.compname, fnt)
        sBrush = New SolidBrush(Color.Blue)
        ' Worked example: with rptwidth 750 and a name 300 units wide, x = 50 + (750 + 50 - 300) /
        ' 2 = 300. The same formula places the address, phone and title lines below.
        pt1 = New Point(50 + (rptwidth + 50 - sz.Width) / 2, vTop)
        e.Graphics.DrawString(CompanyModule.compname, fnt, sBrush, pt1)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        vTop = vTop + 40
        sz = e.Graphics.MeasureString(CompanyModule.companyadd, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (rptwidth + 50 - sz.Width) / 2, vTop)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, sBrush, pt1)

        vTop = vTop + 20
        sz = e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (rptwidth + 50 - sz.Width) / 2, vTop)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, sBrush, pt1)

        vTop = vTop + 20
        sz = e.Graphics.MeasureString(CompanyModule.compphon, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (rptwidth + 50 - sz.Width) / 2, vTop)
        e.Graphics.DrawString(CompanyModule.compphon, fnt, sBrush, pt1)

        vTop = vTop + 23

        ' The title joins repFormat with the report's from and to dates, both formatted as
        ' two-digit day, two-digit month and four-digit year.
        str = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (rptwidth + 50 - sz.Width) / 2, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        pen = New Pen(Color.Black, 1)
        vTop = vTop + 22
        pt1 = New Point(50, vTop)
        pt2 = New Point(rptwidth + 50, vTop)
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' The heading has two rows, matching the two main data row kinds. The first row labels the
        ' job-row columns, and the second, in italic, labels the item-row columns. Date and Number
        ' stack in the first column.
        vTop = vTop + 5

        fnt = New Font("Courier New", 10, FontStyle.Bold)
        str = "Date"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        vTop = vTop + 15
        str = "Number"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)


        str = "Party Name"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(130, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Station"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(300, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Gross"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned within a fixed column. This one starts at 370 and is
        ' 90 wide, so x = 370 + 90 - text width. The data values below use the same left edge and
        ' width, so they line up under the heading.
        pt1 = New Point(370 + (90 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Disc."
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(460 + (60 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Tax"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(520 + (60 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Oth+-"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(580 + (60 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "R.Off"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(640 + (60 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Total"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        vTop = vTop + 15
        fnt = New Font("Arial", 10, FontStyle.Italic)

        str = "Product Description"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)


        ' A comptype containing "OPTICAL" anywhere switches this column to the lens fields,
        ' matching the item rows that print batch, sph, cyl, axis and addi. Otherwise the
        ' configured batch heading is used.
        If (InStr(CompanyModule.comptype, "OPTICAL")) > 0 Then
            str = "Eye/Sph/Cyl/Axis/Add"
        Else
            str = setupmodule.Setting.BatchHeading
        End If

        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(300, vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Qty"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(400 + (80 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Rate"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(485 + (60 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "DisP1"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(545 + (50 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "DisP2"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(595 + (50 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "BillP1"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(645 + (50 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        str = "Amount"
        sz = e.Graphics.MeasureString(str, fnt)
        sBrush = New SolidBrush(Color.Black)
        pt1 = New Point(695 + (100 - sz.Width), vTop)
        e.Graphics.DrawString(str, fnt, sBrush, pt1)

        vTop = vTop + 15
        pt1 = New Point(50, vTop)
        pt2 = New Point(rptwidth + 50, vTop)
        ' This rule closes the heading. The vTop - 10 that follows means the first data row, which
        ' adds 18 before drawing, lands 8 units below the rule.
        e.Graphics.DrawLine(pen, pt1, pt2)

        '.. decrease the line space and start printing normal text
        vTop = vTop - 10

        ' This bold 8-point font is shared by the per-group total rows and by the grand totals
        ' line at the end of the last page.
        fnt2 = New Font("Arial", 8, FontStyle.Bold)

        ' Counts the rows drawn on this page, with total rows counted only when repTotal is "Yes".
        ' The count is compared with RowPerPage to end the page.
        Dim curProdRow As Integer = 0


        ' curRow and iRow2 are 1-based, hence Rows(iRow2 - 1), and the loop runs up to Rows.Count
        ' inclusive. A row whose "tp" matches none of the kinds below draws nothing and doesn't
        ' count toward the page.
        For iRow2 As Integer = curRow To repDt.Rows.Count

            repDr = repDt.Rows(iRow2 - 1)

            ' Order rows print only their date in the first column.
            If repDr("tp") = "order" Then

                fnt = New Font("Arial", 9, FontStyle.Bold)
                curProdRow = curProdRow + 1

                vTop = vTop + 18
                str = repDr("date")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(50, vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

            ElseIf repDr("tp") = "job" Then


                ' Job rows are the bill lines, and they carry the amounts that feed the grand
                ' totals.
                fnt = New Font("Arial Narrow", 9, FontStyle.Bold)
                curProdRow = curProdRow + 1

                vTop = vTop + 18

                ' A row with an even index in repDt gets a light shaded band 18 high, starting 3
                ' above the text. Because item and other rows also take indexes, consecutive job
                ' rows need not alternate.
                If iRow2 Mod 2 = 0 Then
                    Dim LineBrush As Brush
                    Dim RectBack As New RectangleF(50, vTop - 3, rptwidth, 18)
                    LineBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(LineBrush, RectBack)
                End If

                ' The bill number is cut to 20 characters and marked " *" when the account field
                ' is anything but "N". It is then right-aligned in a 75-wide column starting at
                ' 50, so it ends at 125, just before the party name at 130.
                str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(50 + (75 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                str = Mid(repDr("lname"), 1, 20)
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(130, vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                ' The city is drawn in a 6-point font and cut to 12 characters so it fits the
                ' Station column between 300 and 370. The font is switched back for the amounts.
                fnt = New Font("Arial", 6, FontStyle.Regular)
                str = Mid(repDr("city") & "", 1, 12)
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(300, vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                fnt = New Font("Arial Narrow", 9, FontStyle.Bold)
                ' Amounts use Setting.Deci decimal places. For example, Deci 2 gives the format
                ' "0.00", and 1234.5 prints as "1234.50". A zero or negative gross prints "-".
                str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(370 + (90 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(460 + (60 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(520 + (60 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(580 + (60 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)


                ' Round-off is tested with <> 0 rather than > 0, so a negative round-off still
                ' prints its value. The other amount columns show "-" for negatives.
                str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(640 + (60 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

                ' A cancelled bill holds the marker text in "final", which is printed as it is.
                ' Otherwise the total is cash plus final: for example, cash 0 and final 1180 gives
                ' "1180.00" at Deci 2.
                If repDr("final") = "** CANCEL **" Then
                    str = "** CANCEL **"
                Else
                    str = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                End If

                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sz.Width), vTop)

                e.Graphics.DrawString(str, fnt, sBrush, pt1)


                ' Only job rows feed the running totals, and the sums persist across pages until
                ' the grand totals are printed. For a cancelled row, Val("** CANCEL **") is 0, so
                ' nothing extra is added to totTotal.
                totGross = totGross + Val(repDr("gross"))
                totDisc = totDisc + Val(repDr("disc"))
                totTax = totTax + Val(repDr("tax"))
                totOther = totOther + Val(repDr("other"))
                totRoff = totRoff + Val(repDr("roff"))
                totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))



            ElseIf repDr("tp") = "item" Then

                ' Item rows are the product lines under a bill. They are indented to 60, in
                ' italic, and aligned to the second heading row.
                fnt9 = New Font("Arial", 8, FontStyle.Italic)
                curProdRow = curProdRow + 1

                vTop = vTop + 18
                str = Mid(repDr("billname"), 1, 20)
                sz = e.Graphics.MeasureString(str, fnt9)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(60, vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)


                If (InStr(CompanyModule.comptype, "OPTICAL")) > 0 Then
                    str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                Else
                    str = repDr("batch") & ""
                End If

                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(300, vTop)
                ' The brush created for the description above is reused for the remaining item
                ' columns.
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                ' A positive free quantity is appended after a plus sign. For example, qty 10 and
                ' free 2 at Deci 2 print "10.00+2.00", and the whole string is right-aligned in
                ' the Qty column.
                If Val(repDr("free")) > 0 Then str = str & "+" & Format(Val(repDr("free")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(400 + (80 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(485 + (60 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("disc1")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(545 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("disc2")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(595 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("addis")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(645 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(695 + (100 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)


            ElseIf repDr("tp") = "comp" Then

                ' Comp rows are drawn in blue bold Verdana at the left margin and skip the batch
                ' and rate columns. The blue brush set below is reused for every column of the
                ' row.
                fnt9 = New Font("Verdana", 7, FontStyle.Bold)
                curProdRow = curProdRow + 1

                vTop = vTop + 18
                str = Mid(repDr("billname"), 1, 20)
                sz = e.Graphics.MeasureString(str, fnt9)
                sBrush = New SolidBrush(Color.Blue)
                pt1 = New Point(50, vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                If Val(repDr("free")) > 0 Then str = str & "+" & Format(Val(repDr("free")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)

                pt1 = New Point(400 + (80 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("disc1")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(545 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("disc2")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(595 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("addis")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(645 + (50 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

                str = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                sz = e.Graphics.MeasureString(str, fnt9)
                pt1 = New Point(695 + (100 - sz.Width), vTop)
                e.Graphics.DrawString(str, fnt9, sBrush, pt1)

            ElseIf repDr("tp") = "total" Then

                ' Total rows print only when repTotal is "Yes", and a skipped row doesn't count
                ' toward RowPerPage. A printed row shows its own stored amounts, which are not
                ' added to the grand totals.
                If repTotal = "Yes" Then

                    curProdRow = curProdRow + 1

                    vTop = vTop + 19
                    ' This short rule runs from 270 to 800 over the amount columns. Its end is
                    ' fixed, so it does not follow rptwidth.
                    pt1 = New Point(270, vTop)
                    pt2 = New Point(800, vTop)
                    e.Graphics.DrawLine(pen, pt1, pt2)

                    vTop = vTop + 1

                    str = repDr("billname")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(270, vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                    str = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(370 + (90 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                    str = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(460 + (60 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                    str = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(520 + (60 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                    str = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(580 + (60 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)


                    str = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(640 + (60 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                    ' The Total column is shown when the row's "total" field is positive, but the
                    ' value printed is cash plus final.
                    str = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    sz = e.Graphics.MeasureString(str, fnt2)
                    sBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(705 + (90 - sz.Width), vTop)
                    e.Graphics.DrawString(str, fnt2, sBrush, pt1)

                End If

            End If

            ' When the page is full, the next row to print is saved in curRow and the loop ends.
            ' If the table runs out first, curRow keeps its value.
            If curProdRow >= RowPerPage Then
                curRow = iRow2 + 1
                Exit For
            End If

        Next


        vTop = vTop + 25
        pt1 = New Point(50, vTop)
        pt2 = New Point(rptwidth + 50, vTop)
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' Whether this is the last page depends only on curPage and TotalPage, not on whether rows
        ' remain. TotalPage must therefore be set beforehand to match the RowPerPage paging.
        If curPage < TotalPage Then

            ' HasMorePages makes the framework call this handler again. curPage is advanced before
            ' the footer is drawn, so the footer names the next page.
            e.HasMorePages = True
            curPage = curPage + 1
            vTop = vTop + 10

            fnt = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sz = e.Graphics.MeasureString(str, fnt)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (rptwidth - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt, sBrush, pt1)


        Else

            vTop = vTop + 10

            ' The grand totals use the running sums from every job row printed across all pages.
            ' Each sum is zeroed right after it is drawn, so a later print starts from zero.
            str = "Grand Totals : "
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(270, vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)

            str = IIf(totGross > 0, Format(totGross, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(370 + (90 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totGross = 0

            str = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(460 + (60 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totDisc = 0

            str = IIf(totTax > 0, Format(totTax, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(520 + (60 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totTax = 0

            str = IIf(totOther > 0, Format(totOther, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(580 + (60 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totOther = 0

            str = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(640 + (60 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totRoff = 0

            str = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", setupmodule.Setting.Deci)), "-")
            sz = e.Graphics.MeasureString(str, fnt2)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(705 + (90 - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt2, sBrush, pt1)
            totTotal = 0

            vTop = vTop + 19

            pt1 = New Point(50, vTop)
            pt2 = New Point(rptwidth + 50, vTop)
            e.Graphics.DrawLine(pen, pt1, pt2)

            vTop = vTop + 1

            fnt = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            sz = e.Graphics.MeasureString(str, fnt)
            sBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (rptwidth - sz.Width), vTop)
            e.Graphics.DrawString(str, fnt, sBrush, pt1)

            ' Setting "D" stamps today's date and "T" stamps the date and time in the bottom-left
            ' corner, opposite the end marker. "N" prints no stamp.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then

                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")

                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                sz = e.Graphics.MeasureString(str, fnt)
                sBrush = New SolidBrush(Color.Black)
                pt1 = New Point(50, vTop)
                e.Graphics.DrawString(str, fnt, sBrush, pt1)

            End If

            ' Resetting the paging state here lets the same document be printed or previewed again
            ' from row 1, page 1. HasMorePages False ends the print job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If

    End Sub

#End Region

End Class
