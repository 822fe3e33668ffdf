' Renders one printed page of a day-by-day cash and credit sales summary each time the print
' document asks for a page, using the Graphics object supplied with the event. Every page repeats
' the same header block: an optional page counter, the centred company lines, the date-range title
' and two rows of column headings. Rows are then read from repDt starting at curRow, and only rows
' whose tp field is "job" are drawn. At most RowPerPage such rows appear on a page, and curRow is
' saved so the next call resumes there. curPage and TotalPage decide whether another page follows
' or the grand totals and footer close the report, so all three fields must be set before printing
' starts.
Imports System.Drawing.Printing

Partial Public Class SecondarySalesReportForm
    Inherits Form


    ''' <summary>
    ''' Handles a PrintPage event and draws in page units between x=50 and x=800. xt is the running
    ''' vertical position, and each printed line first moves it down. Fields shared with the rest of
    ''' the form are read here, and only curRow and curPage are changed.
    ''' </summary>
    Sub report_DayWisePrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim f1 As Font
        Dim size As SizeF
        Dim st As String = String.Empty
        Dim b1 As SolidBrush
        Dim p1 As Point
        Dim p2 As Point
        Dim pn1 As Pen
        Dim xt As Double


        ' The page counter appears only when the report spans more than one page.
        If TotalPage > 1 Then
            st = "Page : " & curPage & " of " & TotalPage
            f1 = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(st, f1)
            b1 = New SolidBrush(Color.Black)
            ' Right-aligns the text so it ends at x=800. For example, a width of 120 gives x = 50
            ' + 630 = 680. The Single result is rounded to an Integer by the Point constructor.
            p1 = New Point((50) + (750 - size.Width), 10)
            e.Graphics.DrawString(st, f1, b1, p1)
        End If

        xt = 30

        f1 = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, f1)
        b1 = New SolidBrush(Color.Blue)
        ' Centres the text as 50 + (800 - width) / 2. For example, a company name 300 wide starts
        ' at x = 300. The same formula centres the address, phone and title lines below.
        p1 = New Point((50) + (800 - size.Width) / 2, xt)
        e.Graphics.DrawString(compname, f1, b1, p1)

        f1 = New Font("Arial", 10, FontStyle.Regular)
        xt = xt + 40
        size = e.Graphics.MeasureString(companyadd, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((50) + (800 - size.Width) / 2, xt)
        e.Graphics.DrawString(companyadd, f1, b1, p1)


        xt = xt + 20
        size = e.Graphics.MeasureString(companyAdd1, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((50) + (800 - size.Width) / 2, xt)
        e.Graphics.DrawString(companyAdd1, f1, b1, p1)

        xt = xt + 20
        size = e.Graphics.MeasureString(compphon, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((50) + (800 - size.Width) / 2, xt)
        e.Graphics.DrawString(compphon, f1, b1, p1)

        f1 = New Font("Courier New", 12, FontStyle.Regular)

        xt = xt + 30
        ' Both dates are printed as day-month-year with two-digit day and month, for example
        ' 05-03-2024.
        st = "DAY SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f1 = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((50) + (800 - size.Width) / 2, xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        ' This one-pixel black pen is reused for every horizontal rule on the page.
        pn1 = New Pen(Color.Black, 1)
        xt = xt + 20
        p1 = New Point(50, xt)
        p2 = New Point(800, xt)
        e.Graphics.DrawLine(pn1, p1, p2)

        xt = xt + 10
        f1 = New Font("Courier New", 10, FontStyle.Bold)

        ' The group captions span the cash columns starting at x=260 and the credit columns
        ' starting at x=470.
        st = "<-------- CASH -------->"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(260, xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "<------- CREDIT ------->"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(470, xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        xt = xt + 15
        f1 = New Font("Courier New", 10, FontStyle.Bold)


        st = "DATE"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(50, xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "NUMBER"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(98, xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "SALE"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        ' Each numeric heading is right-aligned at the right edge of its column, computed as start
        ' plus width. Here that is 260 + 70 = 330. The column edges run 330, 395, 465, 540, 605,
        ' 680, 760 and 800, and the data rows use the same starts and widths so figures line up
        ' under their headings.
        p1 = New Point((260) + (70 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)


        st = "S/R"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((330) + (65 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)


        st = "TOTAL"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((395) + (70 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)


        st = "SALE"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((465) + (75 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "S/R"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((540) + (65 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "TOTAL"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((605) + (75 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "TOTAL"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((680) + (80 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        st = "ITEM"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((770) + (30 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        xt = xt + 20
        p1 = New Point(50, xt)
        p2 = New Point(800, xt)
        e.Graphics.DrawLine(pn1, p1, p2)

        ' Steps back 10 because every data row first adds 18, so the first row sits 8 units below
        ' the heading rule.
        xt = xt - 10
        ' This bold font is used only for the "Grand Totals" label.
        Dim f2 As New Font("Arial", 12, FontStyle.Bold)


        Dim lno As Integer = 0
        Dim cnt As Integer

        ' curRow is 1-based, hence the cnt - 1 index. If curRow is already past the last row, the
        ' loop draws nothing.
        For cnt = curRow To repDt.Rows.Count
            repDr = repDt.Rows(cnt - 1)

            ' Rows with any other tp value are skipped and do not count toward the page limit.
            ' They still advance cnt, so they are never revisited.
            If repDr("tp") = "job" Then
                f1 = New Font("Arial", 8, FontStyle.Regular)

                lno = lno + 1

                xt = xt + 18

                ' The date field is converted and shown as day plus abbreviated month, for example
                ' 05-Mar.
                st = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point(50, xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                ' The challan text is cut to its first 30 characters so it stays left of the cash
                ' sale column.
                st = Mid(repDr("challan"), 1, 30)
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point(98, xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                ' Val turns the field into a number, and a zero value is printed as "-". The
                ' format string gets Setting.Deci zeros after the point, so with Deci = 2 the
                ' value 1234.5 prints as 1234.50. The same pattern repeats for each amount column.
                If Val(repDr("cashSale")) <> 0 Then
                    st = Format(Val(repDr("cashSale")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((260) + (70 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                If Val(repDr("cashReturn")) <> 0 Then
                    st = Format(Val(repDr("cashReturn")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((330) + (65 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                If Val(repDr("cashTotal")) <> 0 Then
                    st = Format(Val(repDr("cashTotal")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((395) + (70 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                If Val(repDr("creditSale")) <> 0 Then
                    st = Format(Val(repDr("creditSale")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((465) + (75 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                If Val(repDr("creditReturn")) <> 0 Then
                    st = Format(Val(repDr("creditReturn")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((540) + (65 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

                If Val(repDr("creditTotal")) <> 0 Then
                    st = Format(Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((605) + (75 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)


                ' The overall row total is not read from the row. It is the sum of the cash and
                ' credit totals, computed here.
                If Val(repDr("cashTotal")) + Val(repDr("creditTotal")) <> 0 Then
                    st = Format(Val(repDr("cashTotal")) + Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((680) + (80 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)


                If Val(repDr("items")) <> 0 Then
                    ' A nonzero item count is printed as the field's own text, right-aligned to
                    ' x=795.
                    st = repDr("items")
                Else
                    st = "-"
                End If
                size = e.Graphics.MeasureString(st, f1)
                b1 = New SolidBrush(Color.Black)
                p1 = New Point((770) + (25 - size.Width), xt)
                e.Graphics.DrawString(st, f1, b1, p1)

            End If

            ' Checked after every row, including skipped ones. Once RowPerPage job rows are drawn,
            ' curRow points to the next row so the following page resumes there. If the rows run
            ' out first, curRow is left unchanged.
            If lno >= RowPerPage Then
                curRow = cnt + 1
                Exit For
            End If

        Next

        ' Closes the row block with a rule 25 units below the last drawn row.
        xt = xt + 25
        p1 = New Point(50, xt)
        p2 = New Point(800, xt)
        e.Graphics.DrawLine(pn1, p1, p2)

        ' Whether another page follows depends only on curPage versus TotalPage, not on whether
        ' rows remain. Grand totals therefore print only when curPage equals TotalPage. curPage is
        ' advanced before the message so the text names the next page. The early exit keeps totals
        ' and footer off intermediate pages.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xt = xt + 10
            f1 = New Font("Arial", 10, FontStyle.Regular)
            st = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(st, f1)
            b1 = New SolidBrush(Color.Black)
            p1 = New Point((50) + (750 - size.Width), xt)
            e.Graphics.DrawString(st, f1, b1, p1)
            Exit Sub
        End If

        ' The grand totals come from form fields that this method only reads and never
        ' accumulates.
        xt = xt + 10
        st = "Grand Totals : "
        size = e.Graphics.MeasureString(st, f2)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point(50, xt)
        e.Graphics.DrawString(st, f2, b1, p1)

        If Val(totcashSale) <> 0 Then
            st = Format(Val(totcashSale), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        ' f1 is still the last font set earlier. That is the 8-point Arial if a job row was drawn
        ' on this page, otherwise the bold Courier heading font.
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((260) + (70 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        If Val(totcashReturn) <> 0 Then
            st = Format(Val(totcashReturn), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((330) + (65 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        If Val(totcashTotal) <> 0 Then
            st = Format(Val(totcashTotal), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((395) + (70 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        If Val(totcreditSale) <> 0 Then
            st = Format(Val(totcreditSale), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((465) + (75 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        If Val(totcreditReturn) <> 0 Then
            st = Format(Val(totcreditReturn), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((540) + (65 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        If Val(totcreditTotal) <> 0 Then
            st = Format(Val(totcreditTotal), "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((605) + (75 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)


        ' The overall grand total is the cash total plus the credit total, placed under the
        ' row-total column ending at x=760.
        If Val(totcashTotal + totcreditTotal) <> 0 Then
            st = Format(totcashTotal + totcreditTotal, "0." & New String("0", Setting.Deci))
        Else
            st = "-"
        End If
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((680) + (80 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        xt = xt + 19
        p1 = New Point(50, xt)
        p2 = New Point(800, xt)
        e.Graphics.DrawLine(pn1, p1, p2)

        ' The end marker is right-aligned, and the optional print stamp below is drawn at the left
        ' on the same line.
        xt = xt + 1
        f1 = New Font("Arial", 7, FontStyle.Regular)
        st = "**** End of document ****"
        size = e.Graphics.MeasureString(st, f1)
        b1 = New SolidBrush(Color.Black)
        p1 = New Point((50) + (750 - size.Width), xt)
        e.Graphics.DrawString(st, f1, b1, p1)

        ' "N" suppresses the stamp, "D" prints today's date only and "T" prints the date with the
        ' time.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                st = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                st = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = e.Graphics.MeasureString(st, f1)
            b1 = New SolidBrush(Color.Black)
            p1 = New Point(50, xt)
            e.Graphics.DrawString(st, f1, b1, p1)
        End If

        ' Tells the print document that this was the final page, which ends the print job.
        e.HasMorePages = False
    End Sub

End Class
