' Draws one printed page of a month-wise sale or purchase summary for a PrintDocument's PrintPage
' event. It prints the company header and a title with the date range, then a two-group column
' header (cash and credit). Next come data rows from repDt, starting at the form-level row cursor
' curRow. At the end it either writes a continuation note and asks for another page, or writes
' grand totals and a footer. Paging state (curRow, curPage, TotalPage) and the totals fields live
' on the form and carry over between calls, so each call resumes where the previous page stopped.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form
#Region "MonthBillWiseReportFormPrint"
    ''' <summary>
    ''' Every element is placed by hand in page units on a band from x=50 to x=800, with rowPos as
    ''' the running vertical cursor. Text is measured with MeasureString so it can be centred or
    ''' right-aligned against fixed column edges.
    ''' </summary>
    Public Sub report_MonthWisePrint(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pdate As String = String.Empty
        ' rowPos is a Double, but each New Point below turns it into an Integer coordinate. The
        ' cursor starts 30 units from the top.
        Dim rowPos As Double = 30
        Dim PrintFont As Font
        Dim PrintBrush As Brush
        Dim SF As SizeF
        Dim newPoint As Point
        Dim mypen As Pen
        Dim newPoint1 As Point
        Dim printFont1 As Font
        Dim tp As String = String.Empty
        ' The page counter only appears when the report spans more than one page. It is
        ' right-aligned so its text ends at x=800: for a measured width of 150, x = 50 + (750 -
        ' 150) = 650.
        If TotalPage > 1 Then
            tp = "Page : " & curPage & " of " & TotalPage
            PrintFont = New Font("Courier New", 10, FontStyle.Regular)
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(50 + (750 - SF.Width), 10)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            PrintFont.Dispose()
        End If
        PrintFont = New Font("Times New Roman", 24, FontStyle.Bold)
        SF = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        PrintBrush = Brushes.Blue
        ' Centering rule used for the header lines: x = 50 + (800 - width) / 2. For a company name
        ' 300 units wide, x = 50 + 250 = 300.
        newPoint = New Point(50 + (800 - SF.Width) / 2, rowPos)
        e.Graphics.DrawString(compname, PrintFont, PrintBrush, newPoint)
        PrintFont.Dispose()
        PrintFont = New Font("Arial", 10, FontStyle.Regular)
        rowPos = rowPos + 40
        SF = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(50 + (800 - SF.Width) / 2, rowPos)
        e.Graphics.DrawString(companyadd, PrintFont, PrintBrush, newPoint)
        rowPos = rowPos + 20
        SF = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(50 + (800 - SF.Width) / 2, rowPos)
        e.Graphics.DrawString(companyAdd1, PrintFont, PrintBrush, newPoint)
        rowPos = rowPos + 20
        SF = New SizeF(e.Graphics.MeasureString(compphon, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(50 + (800 - SF.Width) / 2, rowPos)
        e.Graphics.DrawString(compphon, PrintFont, PrintBrush, newPoint)
        PrintFont.Dispose()
        PrintFont = New Font("Courier New", 12, FontStyle.Regular)
        rowPos = rowPos + 30
        ' Only the exact value "sale" gives the sale title. Any other value of myReportFor prints
        ' the purchase title, over the same column layout.
        If myReportFor = "sale" Then
            tp = "MONTH SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            tp = "MONTH PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        PrintFont.Dispose()
        PrintFont = New Font("Courier New", 14, FontStyle.Bold)
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(50 + (800 - SF.Width) / 2, rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        ' This single pen draws every horizontal rule on the page and is disposed at the end of
        ' the method.
        mypen = New Pen(Color.Black, 1)
        rowPos = rowPos + 20
        newPoint = New Point(50, rowPos)
        newPoint1 = New Point(800, rowPos)
        e.Graphics.DrawLine(mypen, newPoint, newPoint1)
        rowPos = rowPos + 10
        PrintFont.Dispose()
        PrintFont = New Font("Courier New", 10, FontStyle.Bold)
        ' Group captions sit at fixed x positions above their three columns: cash spans roughly
        ' 260 to 465, and credit spans 465 to 680.
        tp = "<-------- CASH -------->"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(260, rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "<------- CREDIT ------->"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(470, rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        rowPos = rowPos + 15
        tp = "DATE"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(50, rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "NUMBER"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(98, rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "SALE"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        ' Numeric columns are right-aligned: x = left + (column width - text width), so the text
        ' ends at the column's right edge. Cash sale ends at 330, S/R at 395, total at 465, credit
        ' sale at 540, S/R at 605, total at 680, grand total at 760.
        newPoint = New Point(260 + (70 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "S/R"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(330 + (65 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "TOTAL"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(395 + (70 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "SALE"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(465 + (75 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "S/R"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(540 + (65 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        tp = "TOTAL"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(605 + (75 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)

        tp = "TOTAL"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        newPoint = New Point(680 + (80 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)

        tp = "ITEM"
        SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
        PrintBrush = Brushes.Black
        ' The ITEM header ends at x=800, while the item values in the rows are aligned to end at
        ' x=795.
        newPoint = New Point(770 + (30 - SF.Width), rowPos)
        e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)

        rowPos = rowPos + 20
        newPoint = New Point(50, rowPos)
        newPoint1 = New Point(800, rowPos)
        e.Graphics.DrawLine(mypen, newPoint, newPoint1)
        ' Moving back 10 here pairs with the +18 added before each data row, so the first row is
        ' drawn 8 units below the header rule.
        rowPos = rowPos - 10
        ' This larger bold font is used only for the "Grand Totals" label on the last page. It is
        ' still created on every page and disposed at the end.
        printFont1 = New Font("Arial", 12, FontStyle.Bold)
        ' i counts only the rows actually drawn on this page; it drives the page break below.
        Dim i As Integer = 0
        ' c is a 1-based position, so row c - 1 is read. curRow must therefore be at least 1 when
        ' the first page starts.
        For c As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(c - 1)
            ' Only rows whose "tp" column is "job" are drawn and counted. Other rows are passed
            ' over but still advance c. The row font is disposed and recreated for each printed
            ' row.
            If repDr("tp") = "job" Then
                PrintFont.Dispose()
                PrintFont = New Font("Arial", 8, FontStyle.Regular)
                i = i + 1
                rowPos = rowPos + 18
                tp = repDr("date")
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(50, rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '-------
                tp = Mid(repDr("challan"), 1, 30)
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(98, rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '*****
                If Val(repDr("cashSale")) <> 0 Then
                    tp = Format(Val(repDr("cashSale")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(260 + (70 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '-------
                If Val(repDr("cashReturn")) <> 0 Then
                    tp = Format(Val(repDr("cashReturn")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(330 + (65 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("cashTotal")) <> 0 Then
                    tp = Format(Val(repDr("cashTotal")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(395 + (70 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("creditSale")) <> 0 Then
                    tp = Format(Val(repDr("creditSale")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(465 + (75 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("creditReturn")) <> 0 Then
                    tp = Format(Val(repDr("creditReturn")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(540 + (65 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("creditTotal")) <> 0 Then
                    tp = Format(Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(605 + (75 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("cashTotal")) + Val(repDr("creditTotal")) <> 0 Then
                    tp = Format(Val(repDr("cashTotal")) + Val(repDr("creditTotal")), "0." & New String("0", Setting.Deci))
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(680 + (80 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
                '------
                If Val(repDr("items")) <> 0 Then
                    tp = repDr("items")
                Else
                    tp = "-"
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(770 + (25 - SF.Width), rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            End If
            ' When RowPerPage rows have been drawn, curRow is set to the row after the last one
            ' examined, and the GoTo leaves the loop so the next page resumes there. If the loop
            ' runs to the end of the table, curRow is not changed.
            If i >= RowPerPage Then
                curRow = c + 1
                GoTo Line2
            End If
        Next
Line2:
        rowPos = rowPos + 25
        newPoint = New Point(50, rowPos)
        newPoint1 = New Point(800, rowPos)
        e.Graphics.DrawLine(mypen, newPoint, newPoint1)
        ' Whether another page follows depends only on curPage against TotalPage, not on whether
        ' rows remain. TotalPage has to match the number of "job" rows and RowPerPage for the
        ' pages and the data to end together.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the note is drawn, so "Continue on Page" and the next
            ' page's counter both show the new number.
            curPage = curPage + 1
            rowPos = rowPos + 10
            PrintFont.Dispose()
            PrintFont = New Font("Arial", 10, FontStyle.Regular)
            tp = "Continue on Page " & curPage
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(50 + (750 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
        Else
            ' The last page shows the grand totals from the form's tot* fields, which this method
            ' reads but never accumulates.
            rowPos = rowPos + 10
            tp = "Grand Totals : "
            ' The label uses the Arial 12 bold font, but the amounts use whatever PrintFont holds
            ' now. That is Arial 8 if any "job" row was drawn on this page, otherwise the Courier
            ' 10 bold header font.
            SF = New SizeF(e.Graphics.MeasureString(tp, printFont1))
            PrintBrush = Brushes.Black
            newPoint = New Point(50, rowPos)
            e.Graphics.DrawString(tp, printFont1, PrintBrush, newPoint)
            '-------
            If Val(totcashSale) <> 0 Then
                tp = Format(Val(totcashSale), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(260 + (70 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '-------
            If Val(totcashReturn) <> 0 Then
                tp = Format(Val(totcashReturn), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(330 + (65 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '------
            If Val(totcashTotal) <> 0 Then
                tp = Format(Val(totcashTotal), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(395 + (70 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '------
            If Val(totcreditSale) <> 0 Then
                tp = Format(Val(totcreditSale), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(465 + (75 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '------
            If Val(totcreditReturn) <> 0 Then
                tp = Format(Val(totcreditReturn), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(540 + (65 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '------
            If Val(totcreditTotal) <> 0 Then
                tp = Format(Val(totcreditTotal), "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(605 + (75 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            '------
            If Val(totcashTotal + totcreditTotal) <> 0 Then
                tp = Format(totcashTotal + totcreditTotal, "0." & New String("0", Setting.Deci))
            Else
                tp = "-"
            End If
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(680 + (80 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            rowPos = rowPos + 19
            newPoint = New Point(50, rowPos)
            newPoint1 = New Point(800, rowPos)
            e.Graphics.DrawLine(mypen, newPoint, newPoint1)
            rowPos = rowPos + 1
            PrintFont.Dispose()
            PrintFont = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned to x=800 on the same line where the optional print
            ' date goes at the left margin.
            tp = "**** End of document ****"
            SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
            PrintBrush = Brushes.Black
            newPoint = New Point(50 + (750 - SF.Width), rowPos)
            e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            ' "N" suppresses the print stamp. "D" prints today's date and "T" prints date and
            ' time, both drawn at x=50 on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    tp = "Print On : " & Format(Today.Date(), "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    tp = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                SF = New SizeF(e.Graphics.MeasureString(tp, PrintFont))
                PrintBrush = Brushes.Black
                newPoint = New Point(50, rowPos)
                e.Graphics.DrawString(tp, PrintFont, PrintBrush, newPoint)
            End If
            ' Setting HasMorePages to False ends the print job after this page.
            e.HasMorePages = False
        End If
        ' Fonts and the pen were created here and are released here. The brushes come from the
        ' shared Brushes class and are not disposed.
        PrintFont.Dispose()
        printFont1.Dispose()
        mypen.Dispose()
    End Sub
#End Region
End Class
