' Prints a bill-wise dispatch summary page by page as a PrintPage handler for this form. Each call
' draws the company heading, then resumes the invoice-number list from pos. It then lays item rows
' out in two side-by-side columns from curRow. pos, curRow and curPage are not local, so they
' carry progress between calls. The handler sets e.HasMorePages so that printing continues until
' curPage reaches TotalPage. The last page adds item and quantity totals, an end marker and an
' optional print date or time.
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one page per call. It reads the report rows in repDt, the invoice-number string
    ''' noStringPrint and the totals. All vertical placement runs through the running y position t1,
    ''' with 18 units per text line. Tot_ln_pg counts the lines used on this page against
    ''' RowPerPage.
    ''' </summary>
    Sub report_BillwiseDispatchSummery(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim printFont As System.Drawing.Font
        Dim myBrush As System.Drawing.SolidBrush
        Dim mySize As SizeF
        Dim RepStr = String.Empty

        Dim K As Integer

        Dim prtstr As String
        Dim myPen As System.Drawing.Pen
        Dim pt1, pt2 As Point

        ' Left edge for all text and rules. Horizontal rules run from here to x = 800.
        Const LeftMargin As Integer = 50


        Dim t1 As Double

        RepStr = String.Empty


        ' The page number appears only on multi-page reports. It is right-aligned so that its text
        ' ends at LeftMargin + 750.
        If TotalPage > 1 Then
            prtstr = "Page : " & curPage & " of " & TotalPage
            printFont = New Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            ' Example: if the string measures 120 wide, x = 50 + 630 = 680, so the text ends at
            ' 800.
            Dim myPointPage As New Point(LeftMargin + (750 - mySize.Width), 10)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPointPage)
        End If

        ' The company heading starts at y = 30 on every page, so it repeats on each printed page.
        t1 = 30

        '-----Company ---
        printFont = New Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(compname, printFont))
        myBrush = New SolidBrush(Color.Blue)
        ' Centres the text in an 800-wide band offset by LeftMargin. A name 300 wide starts at 50
        ' + 250 = 300.
        Dim myPoint As New Point(LeftMargin + ((800 - mySize.Width) / 2), t1)
        e.Graphics.DrawString((compname), printFont, myBrush, myPoint)
        '-----Address --------
        printFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
        t1 += 40
        mySize = New SizeF(e.Graphics.MeasureString((companyadd), printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + ((800 - mySize.Width) / 2), t1)
        e.Graphics.DrawString(companyadd, printFont, myBrush, myPoint)

        t1 += 20
        mySize = New SizeF(e.Graphics.MeasureString((companyAdd1), printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + ((800 - mySize.Width) / 2), t1)
        e.Graphics.DrawString(companyAdd1, printFont, myBrush, myPoint)

        t1 += 20
        mySize = New SizeF(e.Graphics.MeasureString((compphon), printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + ((800 - mySize.Width) / 2), t1)
        e.Graphics.DrawString(compphon, printFont, myBrush, myPoint)
        t1 += 20
        ' repFormat is the report title line, drawn centred in bold under the company details.
        prtstr = repFormat
        printFont = New Font("Courier New", 14, System.Drawing.FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + ((800 - mySize.Width) / 2), t1)
        e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

        ' pg stays 0 unless the rows overflow into the right-hand column. It then holds the y of
        ' the bottom rule under the left column.
        Dim pg As Double
        Dim Tot_ln_pg As Integer = 0
        ' Lines taken by the period and invoice block on this page. The two-column arithmetic
        ' below uses it to align the right column and to decide when the page is full.
        Dim Tot_ln_used As Integer = 0

        ' The invoice block prints only while unprinted characters remain in noStringPrint. Pages
        ' after the block is finished skip it, and Tot_ln_used stays 0 there.
        If pos < Len(noStringPrint) Then
            myPen = New Pen(Color.Black, 1)
            t1 += 25
            pt1 = New Point(LeftMargin, t1)
            pt2 = New Point(800, t1)
            e.Graphics.DrawLine(myPen, pt1, pt2)
            Tot_ln_pg += 1

            t1 += 18
            prtstr = "Period         : " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            printFont = New Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin, t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

            ' Walks the invoice-number string in fixed slices of lng * lenOfNo characters,
            ' starting where the previous page stopped.
            For ch = pos To Len(noStringPrint) Step lng * lenOfNo
                Tot_ln_pg += 1
                t1 += 18
                ' Only the slice starting at character 1 gets the label. Continuation slices,
                ' including those on later pages, get a blank label of the same width so the
                ' numbers line up.
                If ch = 1 Then
                    prtstr = "Invoice Nos.   : "
                Else
                    prtstr = "               : "
                End If
                prtstr = prtstr & Mid(noStringPrint, ch, lng * lenOfNo)
                mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                myPoint = New Point(LeftMargin, t1)
                e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                ' Saves the start of the next slice before any page break, so the next call
                ' resumes without repeating or skipping a slice.
                pos = ch + lng * lenOfNo
                ' If the invoice list alone fills the page, the page ends here. No item rows are
                ' drawn, and curRow is left unchanged for the next page.
                If Tot_ln_pg >= RowPerPage Then
                    curPage += 1
                    t1 += 25
                    pt1 = New Point(LeftMargin, t1)
                    pt2 = New Point(800, t1)
                    e.Graphics.DrawLine(myPen, pt1, pt2)
                    t1 += 10
                    printFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
                    prtstr = "Continue on Page " & curPage
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + (750 - mySize.Width), t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                    ' Exit Sub is needed: the rest of the method would otherwise draw the item
                    ' table on a page already counted as full.
                    e.HasMorePages = True
                    Exit Sub
                End If
            Next
            ' Runs only once the whole invoice list is printed. The cash, credit and combined
            ' totals therefore appear once, after the last slice.
            Tot_ln_pg += 1
            t1 += 18
            ' The number format has Setting.Deci decimal places. With Deci = 2 the format is
            ' "0.00", and 1234.5 prints as 1234.50.
            prtstr = "Invoice Value  : Cash=" & Format(totCash, "0." & New String("0", Setting.Deci)) & " Credit=" & Format(totCr, "0." & New String("0", Setting.Deci)) &
                " Total=" & Format(totCash + totCr, "0." & New String("0", Setting.Deci)) & "    Count : " & Format(countBill, "0")
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myPoint = New Point(LeftMargin, t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
            ' Records the header lines so the item loop starts counting from them and both columns
            ' share the remaining space.
            Tot_ln_used = Tot_ln_pg
        End If
        myPen = New Pen(Color.Black, 1)
        t1 += 25
        pt1 = New Point(LeftMargin, t1)
        pt2 = New Point(800, t1)
        e.Graphics.DrawLine(myPen, pt1, pt2)
        ' Top of the column header, kept as the start of the vertical divider between the two
        ' column sets.
        Dim st4 As Double = t1
        t1 += 5
        printFont = New Font("Arial", 8, System.Drawing.FontStyle.Bold)
        prtstr = "QUANTITY"
        mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
        myBrush = New SolidBrush(Color.Black)
        ' Right-aligns the heading inside a 60-wide cell ending at LeftMargin + 60. The quantity
        ' values below use the same alignment.
        myPoint = New Point(LeftMargin + (60 - mySize.Width), t1)
        e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

        prtstr = "ITEM DESCRIPTION"
        mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + 70, t1)
        e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

        ' Batch mode "Y" narrows the M.R.P. cell to 70 and adds a batch column. Any other setting
        ' gives M.R.P. an 80-wide cell ending at the same x of 370.
        If Setting.Askbatch = "Y" Then
            prtstr = "M.R.P."
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 240 + (70 - mySize.Width), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

            prtstr = UCase(Setting.BatchHeading)
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 240 + 70 + 5, t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
        Else
            prtstr = "M.R.P."
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 240 + 50 + (80 - mySize.Width), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
        End If

        ' The second header set repeats the first 380 units to the right: quantity at +380 and
        ' description at +450.
        printFont = New Font("Arial", 8, System.Drawing.FontStyle.Bold)
        prtstr = "QUANTITY"
        mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + 380 + (60 - mySize.Width), t1)
        e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

        prtstr = "ITEM DESCRIPTION"
        mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(LeftMargin + 450, t1)
        e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

        If Setting.Askbatch = "Y" Then
            prtstr = "M.R.P."
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            ' The right-hand M.R.P. cell ends at LeftMargin + 685. The batch heading starts right
            ' there, in the same way as the left-hand layout.
            myPoint = New Point(LeftMargin + 615 + (70 - mySize.Width), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

            prtstr = UCase(Setting.BatchHeading)
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 685, t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
        Else
            prtstr = "M.R.P."
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 665 + (80 - mySize.Width), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
        End If
        ' Closes the header band. The -10 below makes the first row, after its own +18, sit 8
        ' below this rule.
        t1 += 25
        pt1 = New Point(LeftMargin, t1)
        pt2 = New Point(800, t1)
        e.Graphics.DrawLine(myPen, pt1, pt2)
        t1 -= 10
        ' j = 1 fills the left column and j = 2 the right column. Once it switches to 2 it stays
        ' there for this page.
        Dim j As Integer = 1

        ' curRow is 1-based, so row K is repDt.Rows(K - 1). Each pass draws one report row in the
        ' current column.
        For K = curRow To repDt.Rows.Count
            repDr = repDt.Rows(K - 1)
            printFont = New Font("Arial", 8, System.Drawing.FontStyle.Regular)
            Tot_ln_pg += 1
            If j = 1 Then
                t1 += 18
                prtstr = (repDr("qty"))
                mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(LeftMargin + (60 - mySize.Width), t1)
                e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                ' Mode "A" prints the first 12 characters of name, then billname shifted to x +
                ' 120. Other modes print billname alone at x + 70. billname is cut to 20
                ' characters in every mode.
                If Setting.Askbatch = "A" Then
                    prtstr = Mid((repDr("name") & ""), 1, 12)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 70, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                    prtstr = Mid((repDr("billname")), 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 120, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                Else
                    prtstr = Mid((repDr("billname")), 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 70, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                End If

                If Setting.Askbatch = "Y" Then
                    prtstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 240 + (70 - mySize.Width), t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                    ' Appending "" turns a DBNull batch value into an empty string before it is
                    ' cut to 8 characters.
                    prtstr = Mid((repDr("batch") & ""), 1, 8)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 240 + 70 + 5, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                Else
                    prtstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 240 + 50 + (80 - mySize.Width), t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                End If

            Else

                ' Right-column rows use the same fields and modes as the left. Every x is shifted
                ' by 380, matching the second header set.
                t1 += 18
                prtstr = (repDr("qty"))
                mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(LeftMargin + 380 + (60 - mySize.Width), t1)
                e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                If Setting.Askbatch = "A" Then
                    prtstr = Mid((repDr("name") & ""), 1, 12)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 450, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                    prtstr = Mid((repDr("billname")), 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 500, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                Else
                    prtstr = Mid((repDr("billname")), 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 450, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                End If

                If Setting.Askbatch = "Y" Then
                    prtstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 615 + (70 - mySize.Width), t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)

                    prtstr = Mid((repDr("batch") & ""), 1, 8)
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 685, t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                Else
                    prtstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(LeftMargin + 665 + (80 - mySize.Width), t1)
                    e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
                End If

            End If
            ' When the left column reaches RowPerPage lines, it remembers where the left column
            ' ends and switches to the right column.
            If Tot_ln_pg >= RowPerPage And j = 1 Then
                pg = t1 + 25
                j = 2
                ' Moves t1 back up by the height of the rows already drawn, so the next
                ' right-column row lands level with the first left-column row. Example: RowPerPage
                ' = 40 and Tot_ln_used = 5 give 35 left rows, and t1 moves up 630.
                t1 = t1 - (((RowPerPage - Tot_ln_used) * 18))
            End If
            ' Tot_ln_pg already includes Tot_ln_used, so the page is full when the rows reach 2 ×
            ' (RowPerPage − Tot_ln_used). With 40 and 5, that is 70 rows, 35 per column; with no
            ' header it is 80. curRow then points at the next undrawn row.
            If Tot_ln_pg + Tot_ln_used >= (RowPerPage * 2) Then
                curRow = K + 1
                Exit For
            End If
        Next
        ' If the right column was used, the closing rule goes under the left column, which is the
        ' longer one. Otherwise it goes 25 below the last row, and pg takes that y for the
        ' divider.
        t1 += 25
        If pg > 0 Then
            t1 = pg
        Else
            pg = t1
        End If
        pt1 = New Point(LeftMargin, t1)
        pt2 = New Point(800, t1)
        e.Graphics.DrawLine(myPen, pt1, pt2)
        ' Vertical divider at x = 425, between the two column sets, from the top of the header to
        ' the closing rule.
        pt1 = New Point(425, st4)
        pt2 = New Point(425, pg)
        e.Graphics.DrawLine(myPen, pt1, pt2)
        ' Whether more pages follow depends on TotalPage, not on whether rows remain. When rows
        ' run out earlier, a later page draws only the heading and an empty table.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            t1 += 10
            printFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
            prtstr = "Continue on Page " & curPage
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + ((750 - mySize.Width)), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
        Else

            ' Totals print only on the final page, using countItem and countQty.
            Dim Font1 As New Font("Courier New", 10, FontStyle.Bold)
            t1 += 5
            prtstr = "Total Item : "
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, Font1))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin, t1)
            e.Graphics.DrawString(prtstr, Font1, myBrush, myPoint)

            prtstr = Format(countItem, "0")
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, Font1))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 120, t1)
            e.Graphics.DrawString(prtstr, Font1, myBrush, myPoint)

            prtstr = "Total Qty : "
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, Font1))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 200, t1)
            e.Graphics.DrawString(prtstr, Font1, myBrush, myPoint)

            prtstr = Format(countQty, "0")
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, Font1))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + 300, t1)
            e.Graphics.DrawString(prtstr, Font1, myBrush, myPoint)

            t1 += 19
            pt1 = New Point(LeftMargin, t1)
            pt2 = New Point(800, t1)
            e.Graphics.DrawLine(myPen, pt1, pt2)
            t1 += 1
            printFont = New Font("Arial", 7, System.Drawing.FontStyle.Regular)
            prtstr = "**** End of document ****"
            mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(LeftMargin + ((750 - mySize.Width)), t1)
            e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
            ' "D" prints the date, "T" the date and time, and "N" leaves the print date off.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prtstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prtstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = New SizeF(e.Graphics.MeasureString(prtstr, printFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(LeftMargin, t1)
                e.Graphics.DrawString(prtstr, printFont, myBrush, myPoint)
            End If
            ' Ends the print job. Before the next print, pos, curRow and curPage need new starting
            ' values for the output to begin at the first invoice and row.
            e.HasMorePages = False

        End If

    End Sub


End Class
