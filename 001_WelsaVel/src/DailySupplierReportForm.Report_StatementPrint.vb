' Draws one page of a supplier statement into a print-page event: a centred company header, the
' statement date range, column headings, then rows of repDt from curRow onward, and finally either
' a "continue" note or the grand totals. Its signature matches a PrintPage handler, and the form
' fields curRow, curPage, totalPage and rowPerPage carry the position from one call to the next.
' Each call moves them forward, and the last page sets curRow and curPage back to 1 so the next
' print run starts over. totCash and totCr add up across pages and are cleared once the grand
' total is drawn.
Imports System.Drawing.Printing
Partial Public Class DailySupplierReportForm
    Inherits System.Windows.Forms.Form

    Sub report_StatementPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim msg As String = String.Empty
        Dim xpos As Double, ypos As Double, ypos2 As Double, ypos3 As Double, p2 As Pen, br As SolidBrush, p As Point, pg As Point, ft As Font, ft2 As Font, ft3 As Font, sz As SizeF

        ' The page counter is drawn only for multi-page statements. It is right-aligned so its
        ' text ends at x=800; for example, a 120-unit-wide string starts at 50 + 630 = 680.
        If totalPage > 1 Then
            msg = "Page : " & curPage & " of " & totalPage
            ft = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            ' The Point constructor takes integers, so the Double result of the width arithmetic
            ' is converted implicitly to Integer here and in every later position.
            p = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(msg, ft, br, p)
        End If

        ' Everything on the page sits in the horizontal band from x=50 to x=800, and ypos is the
        ' running top edge of the next line.
        ypos = 30
        ft = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, ft))
        br = New SolidBrush(Color.Blue)
        ' Centring formula: a 300-wide name gives 50 + (750 - 300) / 2 = 275, which leaves equal
        ' margins inside the 50–800 band.
        p = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(compname, ft, br, p)

        ft = New Font("Arial", 10, FontStyle.Regular)
        ypos = ypos + 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(companyadd, ft, br, p)

        ypos = ypos + 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(companyAdd1, ft, br, p)

        ypos += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(compphon, ft, br, p)

        ypos = ypos + 30
        msg = "SUPPLIER STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ft = New Font("Arial", 10, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(50 + (750 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        ' This one-pixel black pen draws every horizontal rule on the page.
        p2 = New Pen(Color.Black, 1)
        ypos = ypos + 25
        p = New Point(50, ypos)
        pg = New Point(800, ypos)
        e.Graphics.DrawLine(p2, p, pg)

        ' Heading columns use fixed x positions that match the data rows below, so a column moved
        ' here must also be moved in the row drawing.
        ypos = ypos + 10
        ft = New Font("Courier New", 12, FontStyle.Bold)

        msg = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(50, ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        msg = "NUMBER"
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(120, ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        msg = "DATE"
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(250 + (100 - sz.Width) / 2, ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        msg = "CASH"
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        ' Right-aligned to x=695: a heading 40 wide starts at 605 + 50 = 655. CREDIT uses the same
        ' method, with its right edge at 795.
        p = New Point(605 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        msg = "CREDIT"
        sz = New SizeF(e.Graphics.MeasureString(msg, ft))
        br = New SolidBrush(Color.Black)
        p = New Point(705 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(msg, ft, br, p)

        ' The second heading line is shown only when item detail is switched on through txtItem.
        ' The Else branch adds the same 20 units so the rule below sits at the same height either
        ' way.
        If txtItem.Text = "YES" Then
            ypos = ypos + 20
            ft2 = New Font("Arial", 10, FontStyle.Italic)
            msg = "Product Description"
            sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
            br = New SolidBrush(Color.Black)
            p = New Point(130, ypos)
            e.Graphics.DrawString(msg, ft2, br, p)

            ' InStr returns a position greater than zero when comptype contains "OPTICAL", which
            ' replaces the batch heading with the lens-field heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                msg = "Eye/Sph/Cyl/Axis/Add"
            Else
                msg = Setting.BatchHeading
            End If

            sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
            br = New SolidBrush(Color.Black)
            p = New Point(380, ypos)
            e.Graphics.DrawString(msg, ft2, br, p)

            msg = "Qty"
            sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
            br = New SolidBrush(Color.Black)
            p = New Point(540 + (60 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft2, br, p)

            msg = "Rate"
            sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
            br = New SolidBrush(Color.Black)
            p = New Point(595 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft2, br, p)

            msg = "Amount"
            sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
            br = New SolidBrush(Color.Black)
            p = New Point(695 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft2, br, p)
        Else
            ypos = ypos + 20
        End If

        ypos = ypos + 15
        p = New Point(50, ypos)
        pg = New Point(800, ypos)
        e.Graphics.DrawLine(p2, p, pg)
        ' Each row adds 18 before it is drawn, so stepping back 10 places the first row 8 units
        ' below the rule just drawn.
        ypos = ypos - 10
        ft2 = New Font("Arial", 12, FontStyle.Bold)
        ' rno counts only rows actually printed on this page. Item rows that are hidden because
        ' detail is off do not count toward rowPerPage.
        Dim rno As Integer = 0
        ' curRow is 1-based, which is why the table index is rw - 1. If curRow is past the last
        ' row, the loop body never runs.
        For rw As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rw - 1)
            ' The "tp" column decides how a row is drawn: ledger (party heading), main (bill),
            ' item (bill line) or total (party subtotal). A row with any other value is skipped
            ' without using vertical space.
            If repDr.Item("tp") = "ledger" Then
                ft = New Font("Arial", 10, FontStyle.Bold)
                rno = rno + 1
                ypos = ypos + 18
                ' Mid cuts the party name to 30 characters so it does not run into the city at
                ' x=450.
                msg = Mid(repDr.Item("lname"), 1, 30)
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(50, ypos)
                e.Graphics.DrawString(msg, ft, br, p)

                ' Appending an empty string turns the city value into a string before Mid cuts it
                ' to 20 characters.
                msg = Mid(repDr.Item("city") & "", 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(450, ypos)
                e.Graphics.DrawString(msg, ft, br, p)
            ElseIf repDr.Item("tp") = "main" Then
                ft = New Font("Arial", 9, FontStyle.Bold)
                rno = rno + 1
                ypos = ypos + 18
                msg = repDr.Item("sno")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                ' The serial number is right-aligned so it ends at x=100.
                p = New Point(50 + (50 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft, br, p)

                msg = Mid(repDr.Item("challan"), 1, 20)
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(120, ypos)
                e.Graphics.DrawString(msg, ft, br, p)

                msg = Format(Convert.ToDateTime(repDr.Item("date")), "dd-MM-yyyy")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(250 + (100 - sz.Width) / 2, ypos)
                e.Graphics.DrawString(msg, ft, br, p)

                ' Val yields 0 for text that is not numeric, and a zero amount prints as a dash.
                ' The format has Setting.Deci zeros after the point; with Deci = 2, a cash value
                ' of 12.5 prints as "12.50".
                If Val(repDr.Item("cash")) <> 0 Then msg = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci)) Else msg = "-"
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(605 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft, br, p)
                ' Cash is added to both the grand and the sub total before the cancel check, so a
                ' cancelled bill's cash still counts.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))

                ' A cancelled bill prints the marker in the credit column and adds nothing to
                ' totCr or subCr.
                If repDr.Item("final") = "** CANCEL **" Then
                    msg = "** CANCEL **"
                Else
                    If Val(repDr.Item("final")) <> 0 Then msg = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci)) Else msg = "-"
                    totCr = totCr + Val(repDr.Item("final"))
                    subCr = subCr + Val(repDr.Item("final"))
                End If

                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(705 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft, br, p)

            ElseIf repDr.Item("tp") = "item" Then
                ' Item rows are drawn in a smaller italic font, and only when detail is on.
                ' Otherwise they use no space and no row count.
                If txtItem.Text = "YES" Then
                    ft2 = New Font("Arial", 8, FontStyle.Italic)
                    rno = rno + 1
                    ypos = ypos + 18
                    msg = Mid(repDr.Item("billname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                    br = New SolidBrush(Color.Black)
                    p = New Point(130, ypos)
                    e.Graphics.DrawString(msg, ft2, br, p)

                    msg = repDr.Item("batch")
                    sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                    br = New SolidBrush(Color.Black)
                    p = New Point(380, ypos)
                    e.Graphics.DrawString(msg, ft2, br, p)

                    ' With multi-unit billing, qty is split into whole packs and a remainder. For
                    ' qty 25 and pack 12, Int(25 / 12) = 2 is drawn ending at x=560, and 25 - 2 *
                    ' 12 = 1 is drawn ending at x=600.
                    If Setting.MultiUnitBill = "Y" Then
                        msg = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                        sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                        br = New SolidBrush(Color.Black)
                        p = New Point(500 + (60 - sz.Width), ypos)
                        e.Graphics.DrawString(msg, ft2, br, p)
                    End If
                    If Setting.MultiUnitBill = "Y" Then
                        msg = repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack"))
                    Else
                        ' In single-unit mode the quantity is shown only once, formatted with
                        ' Setting.Deci decimals like the money columns.
                        msg = Format(Val(repDr.Item("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                    br = New SolidBrush(Color.Black)
                    p = New Point(540 + (60 - sz.Width), ypos)
                    e.Graphics.DrawString(msg, ft2, br, p)

                    msg = Format(Val(repDr.Item("rate")), "0." & New String("0", Setting.Deci))
                    sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                    br = New SolidBrush(Color.Black)
                    p = New Point(595 + (100 - sz.Width), ypos)
                    e.Graphics.DrawString(msg, ft2, br, p)

                    msg = Format(Val(repDr.Item("amount")), "0." & New String("0", Setting.Deci))
                    sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                    br = New SolidBrush(Color.Black)
                    p = New Point(695 + (100 - sz.Width), ypos)
                    e.Graphics.DrawString(msg, ft2, br, p)
                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' A party subtotal row first draws a partial rule from x=150 to the right edge.
                ' The 19 + 1 step keeps the text just below that rule.
                ft2 = New Font("Arial", 10, FontStyle.Bold)
                rno = rno + 1
                ypos = ypos + 19
                p = New Point(150, ypos)
                pg = New Point(800, ypos)
                e.Graphics.DrawLine(p2, p, pg)
                ypos = ypos + 1
                ' The count, total, cash and final values are printed exactly as stored in the
                ' row, without Val or Setting.Deci formatting, so they must already be formatted
                ' when the table is built.
                msg = "Party Total      Count   " & repDr.Item("qty")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                br = New SolidBrush(Color.Black)
                p = New Point(150, ypos)
                e.Graphics.DrawString(msg, ft2, br, p)

                msg = repDr.Item("total")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                br = New SolidBrush(Color.Black)
                p = New Point(450 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft2, br, p)

                msg = repDr.Item("cash")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                br = New SolidBrush(Color.Black)
                p = New Point(595 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft2, br, p)

                msg = repDr.Item("final")
                sz = New SizeF(e.Graphics.MeasureString(msg, ft2))
                br = New SolidBrush(Color.Black)
                p = New Point(695 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft2, br, p)
            End If
            ' When the page holds rowPerPage counted rows, the next call resumes at the row after
            ' this one. If the table ends first, curRow is left as it is.
            If rno >= rowPerPage Then
                curRow = rw + 1
                Exit For
            End If
        Next
        ypos = ypos + 25
        p = New Point(50, ypos)
        pg = New Point(800, ypos)
        e.Graphics.DrawLine(p2, p, pg)

        ' Whether another page follows depends only on curPage compared with totalPage, not on
        ' rows left over. totalPage must therefore agree with how the rows divide by rowPerPage,
        ' or rows are cut off or blank pages are printed.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is moved forward before the continuation note, so the note names the page
            ' that comes next.
            curPage = curPage + 1
            ypos = ypos + 10
            ft = New Font("Arial", 10, FontStyle.Regular)
            msg = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)
        Else
            ypos = ypos + 10
            ft = New Font("Arial", 10, FontStyle.Bold)
            msg = "NO. OF BILLS : "
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(50, ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            ' totRecord is printed as a whole number next to the bill-count label.
            msg = Format(totRecord, "0")
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(100 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            msg = "   Totals : "
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(250, ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            ' The quantity total appears only with item detail, matching the Qty column shown in
            ' the heading.
            If txtItem.Text = "YES" Then
                msg = Format(TOTQTY, "0." & New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(500 + (100 - sz.Width), ypos)
                e.Graphics.DrawString(msg, ft, br, p)
            End If

            msg = Format(totCash, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(605 + (90 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            msg = Format(totCr, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(705 + (90 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            ypos += 20
            ft = New Font("Arial", 12, FontStyle.Bold)
            msg = " Net Total : "
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(450, ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            ' The net total is the sum of the cash and credit grand totals. For example, cash
            ' 100.00 and credit 250.50 give 350.50.
            msg = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(705 + (90 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)
            ' The grand totals are cleared after printing so a later run of the statement does not
            ' add onto them. subCash and subCr are only ever added to in this method.
            totCash = 0 : totCr = 0
            ypos = ypos + 19
            p = New Point(50, ypos)
            pg = New Point(800, ypos)
            e.Graphics.DrawLine(p2, p, pg)

            ypos = ypos + 1
            ft = New Font("Arial", 7, FontStyle.Regular)
            msg = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(msg, ft))
            br = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), ypos)
            e.Graphics.DrawString(msg, ft, br, p)

            ' "D" stamps the date only and "T" stamps the date with the time, on the same line as
            ' the end marker but on the left side.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    msg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    msg = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(msg, ft))
                br = New SolidBrush(Color.Black)
                p = New Point(50, ypos)
                e.Graphics.DrawString(msg, ft, br, p)
            End If

            ' Resetting the page state on the last page lets the same document be printed or
            ' previewed again from the first row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub

End Class
