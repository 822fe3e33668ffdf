' Prints one page of a supplier product summary each time the print engine raises its page event,
' and asks for more pages until the page counter reaches the total. Every page repeats the page
' label, company heading, report title and column headings. It then walks the report table from
' the remembered row, drawing supplier lines, item lines and per-party totals until the row limit
' is reached. Current page, current row and the running amount total live in form fields shared
' between calls, so pages must be printed in order. The last page prints grand totals and resets
' those fields so the next print starts again at row one, page one.
Imports System.Drawing.Printing

Partial Public Class DailySupplierReportForm
    Inherits Form

    ''' <summary>
    ''' Handler for a PrintPage event. It reads curRow, curPage, totalPage and rowPerPage, draws
    ''' into e.Graphics, and signals whether to continue through e.HasMorePages. All layout assumes
    ''' a printable band from x=50 to x=800.
    ''' </summary>
    Public Sub report_ProductSummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim dt1, ss As String
        ss = String.Empty
        ' The page label appears only when the report has more than one page. The formula 50 +
        ' (750 - width) right-aligns it so its right edge sits at x=800, the right end of the
        ' rules drawn below.
        If totalPage > 1 Then
            ss = "Page : " & curPage & " of " & totalPage
            Dim printFont3 As New Font("Courier New", 10, FontStyle.Regular)
            Dim sizef3 As New SizeF(e.Graphics.MeasureString(ss, printFont3))
            Dim brush3 As Brush = New SolidBrush(Color.Black)
            Dim point3 As New Point(50 + (750 - sizef3.Width), 10)
            e.Graphics.DrawString(ss, printFont3, brush3, point3)
        End If

        Dim ypos2, LeftM, CenterM, RightM As Double
        LeftM = 50
        CenterM = 420
        RightM = 700
        ypos2 = 30


        Dim printFont As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim sizef As New SizeF(e.Graphics.MeasureString(compname, printFont))
        Dim brush As Brush = New SolidBrush(Color.Blue)
        ' Centring example: a name 300 units wide gives x = 50 + 450/2 = 275, so the text spans
        ' 275 to 575 around the band midpoint of 425. The Double result is rounded to an Integer
        ' by Point.
        Dim point As New Point(50 + (750 - sizef.Width) / 2, ypos2)
        e.Graphics.DrawString(compname, printFont, brush, point)


        printFont = New Font("Arial", 10, FontStyle.Regular)
        ypos2 = ypos2 + 40
        sizef = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizef.Width) / 2, ypos2)
        e.Graphics.DrawString(companyadd, printFont, brush, point)

        ypos2 = ypos2 + 20
        sizef = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizef.Width) / 2, ypos2)
        e.Graphics.DrawString(companyAdd1, printFont, brush, point)


        ypos2 = ypos2 + 20
        sizef = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizef.Width) / 2, ypos2)
        e.Graphics.DrawString(compphon, printFont, brush, point)

        ypos2 = ypos2 + 30


        ' The title shows the report range from repDateFrom and repDateTo in day-month-year form.
        ss = "SUPPLIER PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont = New Font("Arial", 12, FontStyle.Bold)
        sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizef.Width) / 2, ypos2)
        e.Graphics.DrawString(ss, printFont, brush, point)

        Dim p1 As Drawing.Pen = New Drawing.Pen(Drawing.Color.Black, 1.0F)
        ypos2 = ypos2 + 25
        Dim startPoint As New Point(50, ypos2)
        Dim endPoint As New Point(800, ypos2)
        e.Graphics.DrawLine(p1, startPoint, endPoint)
        ypos2 = ypos2 + 5

        printFont = New Font("Arial", 12, FontStyle.Bold)

        ss = "S.NO."
        sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50, ypos2)
        e.Graphics.DrawString(ss, printFont, brush, point)

        ss = "DESCRIPTION"
        sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(120, ypos2)
        e.Graphics.DrawString(ss, printFont, brush, point)

        ' The third column follows the mode shown in txtItem. BATCH WISE takes its heading from
        ' Setting.BatchHeading, joined to an empty string so the result is always text. Any other
        ' mode prints PACKING.
        If txtItem.Text = "BATCH WISE" Then
            ss = Setting.BatchHeading & String.Empty
        Else
            ss = "PACKING"
        End If
        sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(CenterM, ypos2)
        e.Graphics.DrawString(ss, printFont, brush, point)

        ' With multi-unit billing, two right-aligned columns 60 wide (550–610 and 610–670) replace
        ' the 100-wide quantity column and the unit column. Item, party-total and grand-total rows
        ' use the same x positions, so their numbers line up under these headings.
        If Setting.MultiUnitBill = "Y" Then
            ss = Setting.Head2unit
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(550 + (60 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)
            ss = Setting.Head1unit
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(610 + (60 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)

        Else
            ss = "QUANTITY"
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(550 + (100 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)

            ss = "UNIT"
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(660, ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)
        End If


        ss = "AMOUNT"
        sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
        brush = New SolidBrush(Color.Black)
        ' AMOUNT is right-aligned in the 705–795 column, which every amount below also uses.
        point = New Point(705 + (90 - sizef.Width), ypos2)
        e.Graphics.DrawString(ss, printFont, brush, point)

        ypos2 = ypos2 + 20
        startPoint = New Point(50, ypos2)
        endPoint = New Point(800, ypos2)
        e.Graphics.DrawLine(p1, startPoint, endPoint)
        ' Stepping back 10 places the first row, which adds 18, eight units below the heading
        ' rule.
        ypos2 = ypos2 - 10

        printFont = New Font("Arial", 12, FontStyle.Bold)

        ' k counts only rows of the three known kinds, so rows with any other tp value use up
        ' neither space nor the page's row allowance.
        Dim k As Integer
        k = 0
        Dim i As Integer
        ' i is one-based, hence Rows(i - 1). curRow carries over from the previous page. For
        ' example, with curRow 1 and rowPerPage 40, if the first 40 rows are all printable the
        ' loop stops at i = 40 and the next page begins at row 41.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A ledger row starts a supplier block: the bold name, cut to 30 characters, goes at
            ' the left and the city at x=450.
            If repDr("tp") = "ledger" Then
                printFont = New Font("Arial", 10, FontStyle.Bold)
                k = k + 1
                ypos2 = ypos2 + 18
                ss = Mid(repDr("lname"), 1, 30)
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(50, ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)

                ' Appending an empty string makes the city field text before Mid cuts it to 20
                ' characters.
                ss = Mid(repDr("city") & "", 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(450, ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)

            ElseIf repDr("tp") = "main" Then
                printFont = New Font("Arial", 9, FontStyle.Regular)
                k = k + 1
                ypos2 = ypos2 + 18
                ' The serial number is right-aligned so that its right edge is at x=100.
                ss = Mid(repDr("sno"), 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(50 + (50 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)

                ' When Setting.Itmcode is A, the item code takes the description column and the
                ' name moves right to x=220.
                If Setting.Itmcode = "A" Then
                    ss = Mid(repDr("code"), 1, 30)
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(120, ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                    ss = Mid(repDr("lname"), 1, 30)
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(220, ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                Else
                    ss = Mid(repDr("lname"), 1, 30)
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(120, ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    ss = Mid(repDr("batch"), 1, 30)
                Else
                    ss = Mid(repDr("packing"), 1, 15)
                End If
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(420, ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)


                If Setting.MultiUnitBill = "Y" Then
                    ' Splits the quantity into whole packs and leftover units. For example, qty 25
                    ' with pack 12 gives Int(25/12) = 2 in the first column and 25 - 2*12 = 1 in
                    ' the second.
                    ss = Int(Val(repDr("qty")) / repDr("pack"))
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(550 + (60 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                    ss = Val(repDr("qty")) - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(610 + (60 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                Else
                    ' The format string is 0. followed by Setting.Deci zeros. With Deci 2 it
                    ' becomes 0.00, so 12.5 prints as 12.50.
                    ss = Format(Val(repDr("qty")), "0." & StrDup(Setting.Deci, "0"))
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(550 + (100 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)

                    ss = Mid(repDr("unit"), 1, 3)
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(660, ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)

                End If

                ss = Format(Val(repDr("total")), "0." & StrDup(Setting.Deci, "0"))
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(705 + (90 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)
                ' totCash adds up item amounts across all pages but is printed only on the last
                ' one, so its value depends on every earlier page having been drawn in the same
                ' run.
                totCash = totCash + repDr("total")

            ElseIf repDr("tp") = "total" Then
                ' A total row closes a supplier block. It draws a short rule from 450 to 800, then
                ' prints quantities and amount exactly as stored in the row, without summing them
                ' here.
                printFont = New Font("Arial", 9, FontStyle.Regular)
                k = k + 1
                ypos2 = ypos2 + 19
                startPoint = New Point(450, ypos2)
                endPoint = New Point(800, ypos2)
                e.Graphics.DrawLine(p1, startPoint, endPoint)
                ypos2 = ypos2 + 1
                ss = "Party Total"
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(450, ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)

                If Setting.MultiUnitBill = "Y" Then
                    ' In multi-unit mode the total row supplies ready-made qty1 and qty2 fields
                    ' rather than a quantity split here.
                    ss = repDr("qty1")
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(550 + (60 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                    ss = repDr("qty2")
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(610 + (60 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                Else
                    ss = repDr("qty")
                    sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(550 + (100 - sizef.Width), ypos2)
                    e.Graphics.DrawString(ss, printFont, brush, point)
                End If

                ss = Format(Val(repDr("total")), "0." & StrDup(Setting.Deci, "0"))
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(705 + (90 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)
            End If

            ' The check runs after every row, but k grows only on printed rows. Setting curRow to
            ' i + 1 before leaving makes the next call resume after the last row handled. If the
            ' loop instead reaches the end of the table, curRow keeps its old value.
            If k >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ypos2 = ypos2 + 25
        startPoint = New Point(50, ypos2)
        endPoint = New Point(800, ypos2)
        e.Graphics.DrawLine(p1, startPoint, endPoint)

        ' Whether another page follows depends on curPage compared with totalPage, not on whether
        ' rows remain. totalPage therefore has to agree with how the rows break at rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced here, so both this footer and the next call's page label show
            ' the new number.
            curPage = curPage + 1
            ypos2 = ypos2 + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            ss = "Continue on Page " & curPage
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)

        Else
            ypos2 = ypos2 + 10
            printFont = New Font("Arial", 10, FontStyle.Bold)
            ss = "Totals : "
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(400, ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)


            If Setting.MultiUnitBill = "Y" Then
                ' tq, tq1 and tq2 are not added to anywhere in this method; they are printed as
                ' they stand and then cleared.
                ss = tq1
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(550 + (60 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)
                ss = tq2
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(610 + (60 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)
            Else
                ss = tq
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(550 + (100 - sizef.Width), ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)

            End If

            ' The grand amount is the totCash built from item rows on every page, not from the
            ' party total rows.
            ss = Format(totCash, "0." & StrDup(Setting.Deci, "0"))
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)
            ' Clearing the totals here, and the row and page counters further down, lets the same
            ' form print or preview the report again from the start.
            totCash = 0
            totCr = 0
            tq = 0
            tq1 = 0
            tq2 = 0
            ypos2 = ypos2 + 19
            startPoint = New Point(50, ypos2)
            endPoint = New Point(800, ypos2)
            e.Graphics.DrawLine(p1, startPoint, endPoint)
            ypos2 = ypos2 + 1


            printFont = New Font("Arial", 7, FontStyle.Regular)
            ss = "**** End of document ****"
            sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
            brush = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x=800 on the same line where the print date may
            ' appear at the left.
            point = New Point(50 + (750 - sizef.Width), ypos2)
            e.Graphics.DrawString(ss, printFont, brush, point)

            ' D adds the print date and T adds the date and time, both at the left margin. N
            ' prints neither.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    ss = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ss = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizef = New SizeF(e.Graphics.MeasureString(ss, printFont))
                brush = New SolidBrush(Color.Black)
                point = New Point(50, ypos2)
                e.Graphics.DrawString(ss, printFont, brush, point)
            End If

            totCash = 0
            totCr = 0
            curRow = 1
            curPage = 1
            ' Setting this to False tells the print engine this was the final page.
            e.HasMorePages = False
        End If
    End Sub
End Class
