' Draws one page of the supplier group summary for a PrintDocument's PrintPage event. The shared
' fields curRow and curPage carry the position between calls, and totCash builds the grand amount
' across pages. Every page repeats the header: the company block, the title with its date range
' and the column captions. It then prints rows from repDt, styled by their "tp" value, until
' rowPerPage rows are counted. The last page adds the grand totals and an end marker, then resets
' the counters so the next print run starts at row 1 of page 1.
Option Strict Off
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is laid out in a band from x 50 to x 800. Text is centred with 50 + (750 - width)
    ''' / 2, so a 200-unit-wide title starts at 325. Numbers are right-aligned by subtracting the
    ''' measured width from a column's right edge: 600 for quantity and 795 for amount. Option
    ''' Strict Off lets these Single results convert to the Integer Point arguments without casts.
    ''' </summary>
    Sub report_GroupSummaryPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim vStr As String = String.Empty

        Dim i As Integer
        Dim tm As Double
        Dim fnt As Font
        Dim pen As Pen
        Dim pt1 As Point, pt2 As Point
        Dim sz As SizeF
        Dim br As SolidBrush

        vStr = String.Empty
        ' The page counter is printed only when totalPage is above 1, right-aligned so it ends at
        ' x 800 near the top edge.
        If totalPage > 1 Then
            vStr = "Page : " + CStr(curPage) + " of " + CStr(totalPage)
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(vStr, fnt, br, pt1)
        End If

        ' tm is the running vertical position. Each block below adds its own height before
        ' drawing, so reordering blocks means moving their increments with them.
        tm = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, fnt))
        br = New SolidBrush(Color.Blue)
        pt1 = New Point(50 + (750 - sz.Width) / 2, tm)
        e.Graphics.DrawString(compname, fnt, br, pt1)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        tm += 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sz.Width) / 2, tm)
        e.Graphics.DrawString(companyadd, fnt, br, pt1)

        tm += 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sz.Width) / 2, tm)
        e.Graphics.DrawString(companyAdd1, fnt, br, pt1)

        tm += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sz.Width) / 2, tm)
        e.Graphics.DrawString(compphon, fnt, br, pt1)

        tm += 30
        vStr = "SUPPLIER GROUP SUMMARY" + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Arial", 10, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sz.Width) / 2, tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)

        pen = New Pen(Color.Black, 1)
        tm += 25
        pt1 = New Point(50, tm)
        pt2 = New Point(800, tm)
        e.Graphics.DrawLine(pen, pt1, pt2)

        tm += 5
        fnt = New Font("Arial", 12, FontStyle.Bold)

        vStr = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50, tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)

        vStr = "GROUP NAME"
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(120, tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)

        ' The quantity caption reflects txtItem's mode. For any mode other than these two, the
        ' column has no heading.
        If txtItem.Text = "TOTAL QTY" Then
            vStr = "QUANTITY"
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(500 + (100 - sz.Width), tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

        ElseIf txtItem.Text = "QTY+FREE" Then
            vStr = "QTY+FREE"
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(500 + (100 - sz.Width), tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

        End If

        vStr = "AMOUNT"
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sz.Width), tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)

        tm += 20
        pt1 = New Point(50, tm)
        pt2 = New Point(800, tm)
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' Stepping back 10 means the first row's +18 places it 8 units below the caption underline
        ' rather than 28.
        tm -= 10
        fnt = New Font("Arial", 12, FontStyle.Bold)
        Dim k As Integer = 0
        ' curRow is 1-based, hence Rows(i - 1). It starts the loop where the previous page
        ' stopped.
        For i = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)

            ' repDr("tp") picks the row layout. ledger is a bold heading with city, main is a
            ' group line, item is an italic detail line, and total is a party subtotal. Rows with
            ' any other tp are skipped: they take no space and do not count toward rowPerPage.
            If repDr("tp") = "ledger" Then
                fnt = New Font("Arial", 10, FontStyle.Bold)
                k += 1

                tm += 18
                ' Mid clips names to 30 characters so they do not run into the city column that
                ' starts at x 450.
                vStr = Mid(repDr("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(50, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                ' Appending "" turns a DBNull city into an empty string before Mid runs.
                vStr = Mid(repDr("city") & "", 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(450, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)
            ElseIf repDr("tp") = "main" Then
                fnt = New Font("Arial", 9, FontStyle.Bold)
                k += 1

                tm += 18
                ' On main rows the serial number is centred within the 50 to 100 band.
                vStr = Mid(repDr("sno"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(50 + (50 - sz.Width) / 2, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                vStr = Mid(repDr("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(120, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                If txtItem.Text = "TOTAL QTY" Then
                    vStr = repDr("totqty")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                ElseIf txtItem.Text = "QTY+FREE" Or txtItem.Text = "YES" Then
                    ' Free quantity is appended only when non-zero: qty 10 with free 2 gives
                    ' "10+2", and qty 10 with free 0 gives "10".
                    vStr = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                End If


                ' The format has Setting.Deci zeros after the point. With Deci = 2, a total of
                ' 1234.5 prints as "1234.50". Val makes the text or number in the total field
                ' numeric first.
                vStr = Format(Val(repDr("total")), "0." + New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sz.Width), tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)


                ' Only main rows add to totCash, so item and total rows do not inflate the grand
                ' amount on the last page.
                totCash += repDr("total")

            ElseIf repDr("tp") = "item" Then
                fnt = New Font("Arial", 8, FontStyle.Italic)
                k += 1

                tm += 18
                vStr = Mid(repDr("sno"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                ' Item serial numbers are right-aligned to end at x 100, unlike the centred
                ' main-row numbers. Item names are indented to 130, against 120 for main rows.
                pt1 = New Point(50 + (50 - sz.Width), tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                vStr = Mid(repDr("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(130, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                If txtItem.Text = "TOTAL QTY" Then
                    vStr = repDr("totqty")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                ElseIf txtItem.Text = "QTY+FREE" Or txtItem.Text = "YES" Then
                    vStr = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                End If


                vStr = Format(Val(repDr("total")), "0." + New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sz.Width), tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

            ElseIf repDr("tp") = "total" Then
                fnt = New Font("Arial", 9, FontStyle.Regular)
                k += 1
                tm = tm + 19
                pt1 = New Point(150, tm)
                pt2 = New Point(800, tm)
                e.Graphics.DrawLine(pen, pt1, pt2)

                tm = tm + 1
                vStr = ("Party Total")
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(150, tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

                If txtItem.Text = "TOTAL QTY" Then
                    vStr = repDr("totqty")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                ElseIf txtItem.Text = "QTY+FREE" Then
                    ' The total quantity (qty plus free) is shown in a separate column ending at
                    ' x 400 only when there is free quantity, next to the qty+free figure.
                    If repDr("free") <> 0 Then
                        vStr = repDr("totqty")
                        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                        br = New SolidBrush(Color.Black)
                        pt1 = New Point(300 + (100 - sz.Width), tm)
                        e.Graphics.DrawString(vStr, fnt, br, pt1)

                    End If

                    vStr = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (100 - sz.Width), tm)
                    e.Graphics.DrawString(vStr, fnt, br, pt1)

                End If


                vStr = Format(Val(repDr("total")), "0." + New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sz.Width), tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)

            End If


            ' k counts every printed row type, including ledger headings and subtotals. When it
            ' reaches rowPerPage, the next row index is saved in curRow so the following PrintPage
            ' call resumes there. If the loop reaches the end of the table first, curRow is left
            ' as it was.
            If k >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' Closing rule under the last printed row, drawn on every page.
        tm += 25
        pt1 = New Point(50, tm)
        pt2 = New Point(800, tm)
        e.Graphics.DrawLine(pen, pt1, pt2)

        ' More pages are requested whenever curPage is below totalPage, whatever rows remain.
        ' curPage is increased before the footer is drawn, so page 1 of 3 ends with "Continue on
        ' Page 2".
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            tm += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            vStr = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sz.Width), tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

            ' Leaving here skips the totals and the counter reset below, which only run on the
            ' last page.
            Exit Sub

        End If

        ' Grand totals. tq, tf and tqf are read as they stand here and are not accumulated in this
        ' method.
        tm += 10
        fnt = New Font("Arial", 10, FontStyle.Bold)
        vStr = ("Totals : ")
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(150, tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)

        If txtItem.Text = "TOTAL QTY" Then
            ' In "TOTAL QTY" mode the combined quantity tqf fills the quantity column.
            vStr = tqf
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(500 + (100 - sz.Width), tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

        ElseIf txtItem.Text = "QTY+FREE" Then
            ' The grand total quantity goes in the party totals' x 400 column.
            If tf <> 0 Then
                vStr = tqf
                sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(300 + (100 - sz.Width), tm)
                e.Graphics.DrawString(vStr, fnt, br, pt1)
            End If

            ' Uses the same "qty+free" form as the rows: tq 50 with tf 5 prints "50+5".
            vStr = tq & IIf(tf <> 0, "+" & tf, "")
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(500 + (100 - sz.Width), tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

        End If
        ' The quantity totals are cleared after use, so a reprint starts from zero.
        tq = 0
        tf = 0
        tqf = 0
        ' totCash holds the sum of every main row across all pages. It is formatted with
        ' Setting.Deci decimals and then cleared.
        vStr = Format(totCash, "0." + New String("0", Setting.Deci))
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sz.Width), tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)
        totCash = 0
        totCr = 0
        tm = tm + 19
        pt1 = New Point(50, tm)
        pt2 = New Point(800, tm)
        e.Graphics.DrawLine(pen, pt1, pt2)


        tm = tm + 1
        ' The end marker is right-aligned in 7 pt on the same line where the optional print date
        ' is drawn at the left.
        fnt = New Font("Arial", 7, FontStyle.Regular)
        vStr = "**** End of document ****"
        sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sz.Width), tm)
        e.Graphics.DrawString(vStr, fnt, br, pt1)


        ' "N" suppresses the print stamp, "D" shows the date only, and "T" adds the time of day.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                vStr = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                vStr = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            sz = New SizeF(e.Graphics.MeasureString(vStr, fnt))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50, tm)
            e.Graphics.DrawString(vStr, fnt, br, pt1)

        End If

        ' Resetting curRow and curPage to 1 and clearing the totals readies the shared state for
        ' the next print or preview. False ends the job on this page.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        e.HasMorePages = False

    End Sub

End Class
