' Draws one page of a day-wise cash and credit sale or purchase summary as a PrintPage handler,
' using form state that the caller must set before printing starts. Each call draws the company
' header, a title with the date range and two rows of column headings. It then prints rows from
' repDt starting at curRow, counting only rows whose "tp" is "job" until RowPerPage of them are on
' the page. It advances curRow and curPage and sets HasMorePages, so the next call resumes where
' this page stopped. On the page where curPage equals TotalPage it prints grand totals from the
' tot* fields and an optional print date or time.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports WelsaVel.CompanyModule

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads curPage, TotalPage, curRow, RowPerPage, repDt, myReportFor, the report dates and the
    ''' tot* fields, and updates curRow and curPage between pages.
    ''' </summary>
    Public Sub report_DayWisePrint(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Str As String = String.Empty
        Dim Sp As Double


        Dim Pen As Pen
        Dim Brush As Brush
        Dim Point As Point
        Dim Font1 As Font
        Dim Size1 As SizeF

        Dim Point1 As Point
        Dim Point2 As Point

        Dim StringAlign As Font

        Str = String.Empty

        ' The page number appears only when the report spans more than one page. It is
        ' right-aligned so its right edge lands at 800; for a text 150 units wide, x = 50 + (750 -
        ' 150) = 650.
        If TotalPage > 1 Then
            Str = "Page : " & curPage & " of " & TotalPage
            Font1 = New Font("Courier New", 10, FontStyle.Regular)
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(50 + (750 - Size1.Width), 10)
            e.Graphics.DrawString(Str, Font1, Brush, Point)
            Font1.Dispose()
        End If

        ' Sp is the running vertical position in page units, advanced before each new line of
        ' output.
        Sp = 30

        Font1 = New Font("Times New Roman", 24, FontStyle.Bold)
        Size1 = e.Graphics.MeasureString(CompanyModule.compname, Font1)
        Brush = Brushes.Blue
        ' Header lines are centred on x = 450 by offsetting half the spare width; a name 300 units
        ' wide starts at 50 + (800 - 300) / 2 = 300. The Double result is rounded to whole units
        ' when the Point is built.
        Point = New Point(50 + (800 - Size1.Width) / 2, Sp)
        e.Graphics.DrawString(CompanyModule.compname, Font1, Brush, Point)

        Font1.Dispose()
        Font1 = New Font("Arial", 10, FontStyle.Regular)

        Sp = Sp + 40
        Size1 = e.Graphics.MeasureString(CompanyModule.companyadd, Font1)
        Brush = Brushes.Black
        Point = New Point(50 + (800 - Size1.Width) / 2, Sp)
        e.Graphics.DrawString(CompanyModule.companyadd, Font1, Brush, Point)

        Sp = Sp + 20
        Size1 = e.Graphics.MeasureString(CompanyModule.companyAdd1, Font1)
        Brush = Brushes.Black
        Point = New Point(50 + (800 - Size1.Width) / 2, Sp)
        e.Graphics.DrawString(CompanyModule.companyAdd1, Font1, Brush, Point)

        Sp = Sp + 20
        Size1 = e.Graphics.MeasureString(CompanyModule.compphon, Font1)
        Brush = Brushes.Black
        Point = New Point(50 + (800 - Size1.Width) / 2, Sp)
        e.Graphics.DrawString(CompanyModule.compphon, Font1, Brush, Point)


        Font1.Dispose()
        Font1 = New Font("Courier New", 12, FontStyle.Regular)

        Sp = Sp + 30
        ' Only the exact value "sale" gives the sale title; any other value of myReportFor prints
        ' the purchase title.
        If myReportFor = "sale" Then
            Str = "DAY SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            Str = "DAY PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        Font1.Dispose()
        Font1 = New Font("Courier New", 14, FontStyle.Bold)
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(50 + (800 - Size1.Width) / 2, Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        ' This one pen draws every horizontal rule on the page and is disposed at the end of the
        ' method.
        Pen = New Pen(Color.Black, 1)

        Sp = Sp + 20
        Point1 = New Point(50, Sp)
        Point2 = New Point(800, Sp)
        e.Graphics.DrawLine(Pen, Point1, Point2)


        Sp = Sp + 10
        Font1.Dispose()
        Font1 = New Font("Courier New", 10, FontStyle.Bold)
        ' The group labels sit over the cash columns (260 to 465) and the credit columns (465 to
        ' 680).
        Str = "<-------- CASH -------->"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(260, Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "<------- CREDIT ------->"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(470, Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Sp = Sp + 15

        'Date, challan, cashSale, cashReturns, cashTotal, creditSale, creditReturns, CreditTotals,items 
        Str = "DATE"
        ' Numeric headings are right-aligned in fixed slots by adding (slot width - text width) to
        ' the slot's left edge. The data rows use the same slot offsets, so the figures line up
        ' under their headings.
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(50, Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "NUMBER"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(98, Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "SALE"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(260 + (70 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "S/R"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(330 + (65 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "TOTAL"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(395 + (70 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "SALE"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(465 + (75 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "S/R"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(540 + (65 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "TOTAL"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(605 + (75 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "TOTAL"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(680 + (80 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Str = "ITEM"
        Size1 = e.Graphics.MeasureString(Str, Font1)
        Brush = Brushes.Black
        Point = New Point(770 + (30 - Size1.Width), Sp)
        e.Graphics.DrawString(Str, Font1, Brush, Point)

        Sp = Sp + 20

        Point1 = New Point(50, Sp)
        Point2 = New Point(800, Sp)
        e.Graphics.DrawLine(Pen, Point1, Point2)

        ' Each data row first adds 18 to Sp, so stepping back 10 here puts the first row 8 units
        ' below the heading rule.
        Sp = Sp - 10
        ' This bold font is used only for the "Grand Totals" label on the last page.
        StringAlign = New Font("Arial", 12, FontStyle.Bold)

        ' i counts the rows printed on this page; it drives the RowPerPage limit, so skipped rows
        ' do not use up page space.
        Dim i As Integer = 0

        ' curRow is 1-based, so row j is read at index j - 1. If curRow is already past the row
        ' count, the loop body does not run and only the footer is drawn.
        For j As Integer = curRow To repDt.Rows.Count()
            repDr = repDt.Rows(j - 1)


            'Date, challan, cash sale, cash returns, total, credit sale, creditreturns, Totals(Including Credit of cash)
            If repDr("tp") = "job" Then

                ' The font is rebuilt for each printed row, and the previous instance is disposed
                ' first so only one is held at a time.
                Font1.Dispose()
                Font1 = New Font("Arial", 8, FontStyle.Regular)

                i = i + 1

                Sp = Sp + 18

                'DayDate
                Str = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(50, Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'Challan
                Str = Mid(repDr("challan"), 1, 30)
                ' Mid keeps at most the first 30 characters of the challan text, so long values
                ' cannot run into the cash columns.
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(98, Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'cashSale
                If Val(repDr("cashSale")) <> 0 Then
                    ' Setting.Deci sets how many decimals are shown; with Deci = 2 the pattern is
                    ' "0.00", so 1234.5 prints as "1234.50". A zero or non-numeric value prints as
                    ' "-".
                    Str = Format(Val(repDr("cashSale")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(260 + (70 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'cashReturn
                If Val(repDr("cashReturn")) <> 0 Then
                    Str = Format(Val(repDr("cashReturn")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(330 + (65 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'cashTotal
                If Val(repDr("cashTotal")) <> 0 Then
                    Str = Format(Val(repDr("cashTotal")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(395 + (70 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)


                'creditSale
                If Val(repDr("creditSale")) <> 0 Then
                    Str = Format(Val(repDr("creditSale")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(465 + (75 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'CreditReturn
                If Val(repDr("creditReturn")) <> 0 Then
                    Str = Format(Val(repDr("creditReturn")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(540 + (65 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)


                'creditTotal
                If Val(repDr("creditTotal")) <> 0 Then
                    Str = Format(Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(605 + (75 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)


                'Totals(Including Credit of cash)
                If Val(repDr("cashTotal")) + Val(repDr("creditTotal")) <> 0 Then
                    ' The combined column is not read from the row but summed here; a cashTotal of
                    ' 100 and a creditTotal of 250.5 print as 350.50 when Deci = 2.
                    Str = Format(Val(repDr("cashTotal")) + Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(680 + (80 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

                'items
                If Val(repDr("items")) <> 0 Then
                    ' The item count is printed as stored, without the decimal pattern.
                    Str = repDr("items")
                Else
                    Str = "-"
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(770 + (25 - Size1.Width), Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)

            End If

            ' When the page limit is reached, curRow is set to the next row so the following
            ' PrintPage call resumes there. If the loop ends without reaching the limit, curRow is
            ' left unchanged.
            If i >= RowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next

        Sp = Sp + 25
        Point1 = New Point(50, Sp)
        Point2 = New Point(800, Sp)
        e.Graphics.DrawLine(Pen, Point1, Point2)

        ' Whether another page follows depends on curPage against TotalPage, not on how many rows
        ' remain. HasMorePages = True makes the print document raise PrintPage again, and curPage
        ' is incremented before the footer so "Continue on Page" shows the number of the next
        ' page.
        If (curPage < TotalPage) Then
            e.HasMorePages = True
            curPage = curPage + 1

            Sp = Sp + 10
            Font1.Dispose()
            Font1 = New Font("Arial", 10, FontStyle.Regular)
            Str = "Continue on Page " & curPage
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(50 + (750 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)
        Else

            ' The grand totals come from the tot* fields filled before printing, not from the rows
            ' on this page. The figures use whatever Font1 holds at this point: the 8 pt Arial if
            ' any job row was printed on this page, otherwise the 10 pt bold Courier used for the
            ' headings.
            Sp = Sp + 10
            Str = "Grand Totals : "
            Size1 = e.Graphics.MeasureString(Str, StringAlign)
            Brush = Brushes.Black
            Point = New Point(50, Sp)
            e.Graphics.DrawString(Str, StringAlign, Brush, Point)

            'cashSale
            If Val(totcashSale) <> 0 Then
                Str = Format(Val(totcashSale), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(260 + (70 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            'cashReturn
            If Val(totcashReturn) <> 0 Then
                Str = Format(Val(totcashReturn), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(330 + (65 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            'cashTotal
            If Val(totcashTotal) <> 0 Then
                Str = Format(Val(totcashTotal), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(395 + (70 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)


            'creditSale
            If Val(totcreditSale) <> 0 Then
                Str = Format(Val(totcreditSale), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(465 + (75 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            'CreditReturn
            If Val(totcreditReturn) <> 0 Then
                Str = Format(Val(totcreditReturn), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(540 + (65 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            'creditTotal
            If Val(totcreditTotal) <> 0 Then
                Str = Format(Val(totcreditTotal), "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(605 + (75 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            'Totals(Including Credit of cash)
            If Val(totcashTotal + totcreditTotal) <> 0 Then
                Str = Format(totcashTotal + totcreditTotal, "0." & New String("0", Setting.Deci))
            Else
                Str = "-"
            End If
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            Point = New Point(680 + (80 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            ' A closing rule is drawn 19 units below the totals line, and the end marker sits just
            ' beneath it.
            Sp = Sp + 19
            Point1 = New Point(50, Sp)
            Point2 = New Point(800, Sp)
            e.Graphics.DrawLine(Pen, Point1, Point2)

            Sp = Sp + 1
            Font1.Dispose()
            Font1 = New Font("Arial", 7, FontStyle.Regular)
            Str = "**** End of document ****"
            Size1 = e.Graphics.MeasureString(Str, Font1)
            Brush = Brushes.Black
            ' The end marker is right-aligned to 800 and shares its baseline with the optional
            ' print stamp drawn at the left margin.
            Point = New Point(50 + (750 - Size1.Width), Sp)
            e.Graphics.DrawString(Str, Font1, Brush, Point)

            ' "N" suppresses the stamp, "D" prints today's date, and "T" prints the date with the
            ' time in 24-hour form.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    Str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                Size1 = e.Graphics.MeasureString(Str, Font1)
                Brush = Brushes.Black
                Point = New Point(50, Sp)
                e.Graphics.DrawString(Str, Font1, Brush, Point)
            End If
            ' Setting HasMorePages to False ends the print job after this page.
            e.HasMorePages = False
        End If
        ' The fonts and pen created in this method are disposed here. The brushes come from the
        ' shared Brushes class, so they are not disposed.
        Font1.Dispose()
        StringAlign.Dispose()
        Pen.Dispose()

    End Sub


End Class
