' Draws one page of a date-range statement each time the print engine raises PrintPage, with a
' centred company header, column headings and then rows from repDt starting at curRow. Each row is
' laid out according to its "tp" value ("mr", "main", "item" or "total"), and a page stops once
' rowPerPage such rows have been drawn. Paging state lives in form fields shared across calls:
' curRow, curPage and totalPage, plus the running totCash/totCr and subCash/subCr sums. The caller
' must fill repDt and set totalPage and rowPerPage before printing. On the last page the net total
' is printed and the paging fields are reset for the next job.
Imports MaterialSkin
Imports CaldaTro.ModDBUtility
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports OfficeOpenXml.FormulaParsing.Excel.Functions
Imports System.Web.Caching
Imports System.CodeDom
Imports CaldaTro.Report
Imports System.Data.OleDb
Imports CaldaTro
Imports System.Web
Imports System.Configuration
Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per physical page; curRow is a 1-based index into repDt.Rows and is advanced
    ''' here so the next call resumes where this page stopped.
    ''' </summary>
    Public Sub report_StatementPrint(sender As Object,
                                      e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pageNoStr As String = String.Empty
        Dim amt As Double
        Dim p As Pen
        Dim msg As String = String.Empty
        Dim printFont As Font
        Dim textSize As SizeF
        Dim drawPoint As Point
        Dim textBrush As SolidBrush

        ' The "Page : x of y" line appears only on multi-page reports and is right-aligned so it
        ' ends at x 800, the right edge used by every rule line.
        If totalPage > 1 Then
            msg = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(Color.Black)
            ' Right alignment uses x = 50 + (750 - width); a 150-unit-wide string starts at 650
            ' and ends at 800.
            drawPoint = New Point(50 + (750 - textSize.Width), 10)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
        End If

        ' amt is the running y coordinate for the page; each block adds its own line height before
        ' drawing.
        amt = 30
        'HEADING PRINTING
        printFont = New Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(compname, printFont))
        textBrush = New SolidBrush(Drawing.Color.Blue)
        ' Centering within the 50..800 band uses x = 50 + (750 - width) / 2; a 300-unit-wide name
        ' starts at 275 and ends at 575, centred on 425.
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, amt)
        e.Graphics.DrawString(compname, printFont, textBrush, drawPoint)

        printFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
        amt += 40
        textSize = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        textBrush = New SolidBrush(Drawing.Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, amt)
        e.Graphics.DrawString(companyadd, printFont, textBrush, drawPoint)

        amt += 20
        textSize = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        textBrush = New SolidBrush(Drawing.Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, amt)
        e.Graphics.DrawString(companyAdd1, printFont, textBrush, drawPoint)

        amt += 20
        textSize = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, amt)
        e.Graphics.DrawString(compphon, printFont, textBrush, drawPoint)


        amt += 30
        ' Both dates use the same dd-MM-yyyy pattern so the range reads symmetrically under the
        ' address block.
        msg = " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " _
                            & Format(repDateTo, "dd-MM-yyyy")

        printFont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50 + (750 - textSize.Width) / 2, amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        ' This one pen draws every horizontal rule on the page and is disposed at the end of the
        ' method.
        p = New Pen(Drawing.Color.Black, 1)
        amt += 20

        Dim p1 As New Point(50, amt)
        Dim p2 As New Point(800, amt)
        e.Graphics.DrawLine(p, p1, p2)

        amt += 10
        ' Heading x positions match the "main" row positions below (50, 110, 220, 490), so
        ' headings sit over their data.
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        msg = "Date"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50, amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        msg = "Number"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50 + 60, amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        msg = "Party Name"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50 + 170, amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        msg = "Station"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(50 + 440, amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        msg = "Cash"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        ' Cash and Credit headings are right-aligned in 90-wide slots ending at 695 and 795, the
        ' same right edges the amounts use.
        drawPoint = New Point(605 + (90 - textSize.Width), amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        msg = "Credit"
        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
        textBrush = New SolidBrush(System.Drawing.Color.Black)
        drawPoint = New Point(705 + (90 - textSize.Width), amt)
        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

        ' The second heading line and the item rows in the loop are both gated on txtItem.Text
        ' being exactly "YES", so they appear together or not at all.
        If txtItem.Text = "YES" Then
            amt += 20
            printFont = New Font("Arial", 10, FontStyle.Italic)
            msg = "Product Description"
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(80, amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            ' When comptype contains "OPTICAL" the batch column is titled with the lens fields;
            ' otherwise the configured batch heading is used.
            If InStr(comptype, "OPTICAL") > 0 Then
                msg = "Eye/Sph/Cyl/Axis/Add"
            Else
                msg = Setting.BatchHeading
            End If
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(330 + 50, amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            msg = "Qty"
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            ' Qty is right-aligned to end at 600, matching the loose-quantity value drawn on item
            ' rows.
            drawPoint = New Point(540 + (60 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            msg = "Rate"
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(595 + (100 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            msg = "Amount"
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(695 + (100 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
        Else
            ' Adding the same 20 as the item-heading branch keeps the rule under the headings at
            ' the same height whether or not item headings are shown.
            amt += 20
        End If

        amt += 15
        p1 = New Point(50, amt)
        p2 = New Point(800, amt)
        e.Graphics.DrawLine(p, p1, p2)


        ' Stepping back 10 means the first row's +18 lands 8 units below the heading rule.
        amt -= 10
        Dim printFontN As Font
        Dim subN As String

        Dim curLen As Integer

        ' printFontN is used only by "total" rows; creating it here guarantees there is a font to
        ' dispose both in that branch and at the end of the method.
        printFontN = New Font("Arial", 12, FontStyle.Bold)
        Dim recordCount As Integer = 0
        ' The loop runs from curRow through Rows.Count inclusive and reads row n - 1, converting
        ' the 1-based counter to the table's 0-based index.
        For n As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(n - 1)
            ' Each recognised row type adds one to recordCount and moves down 18 units (19 plus 1
            ' for totals); rows with any other "tp" value draw nothing and do not count toward the
            ' page limit.
            If repDr("tp") = "mr" Then
                ' Each branch disposes the previous font before creating its own size, so only one
                ' printFont is live at a time.
                printFont.Dispose()
                printFont = New Font("Arial", 11, FontStyle.Bold)
                recordCount += 1
                amt += 18

                msg = repDr("lname")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(50, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)


                ' Concatenating with an empty string makes a DBNull city print as blank instead of
                ' failing.
                msg = repDr("city") & ""
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(350, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            ElseIf repDr("tp") = "main" Then
                printFont.Dispose()
                printFont = New Font("Arial", 9, FontStyle.Bold)
                recordCount += 1
                amt += 18

                ' Row dates use a two-digit year to fit the narrow 60-unit date column.
                msg = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(50, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                ' Mid truncates challan to 20, name to 30 and city to 12 characters so each value
                ' stays inside its column width.
                msg = Microsoft.VisualBasic.Mid(repDr("challan"), 1, 20)
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(50 + 60, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                msg = Microsoft.VisualBasic.Mid(repDr("lname"), 1, 30)
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(50 + 170, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                If Not IsDBNull(repDr("city")) Then
                    msg = Microsoft.VisualBasic.Mid(repDr("city"), 1, 12)
                Else
                    msg = ""
                End If
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(50 + 440, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                ' A zero cash amount prints as "-". The format mask is "0." followed by
                ' Setting.Deci zeros, so with Deci = 2 a value of 1234.5 prints as "1234.50".
                If Val(repDr("cash")) <> 0 Then
                    msg = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else
                    msg = "-"
                End If
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(605 + (90 - textSize.Width), amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
                ' Every "main" row adds its cash to both the report-wide and the sub total,
                ' including zero amounts.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                ' A cancelled entry carries the text "** CANCEL **" in final; it is printed as-is
                ' and is kept out of totCr and subCr.
                If repDr("final") = "** CANCEL **" Then
                    msg = repDr("final")
                Else
                    If Val(repDr("final")) <> 0 Then
                        msg = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                    Else
                        msg = "-"
                    End If
                    totCr += Val(repDr("final"))
                    subCr += Val(repDr("final"))
                End If
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(705 + (90 - textSize.Width), amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            ElseIf repDr("tp") = "item" Then
                ' Item rows are skipped entirely when item detail is off; they are then neither
                ' drawn nor counted toward rowPerPage.
                If txtItem.Text = "YES" Then
                    printFont.Dispose()
                    printFont = New Font("Arial", 8, FontStyle.Italic)
                    recordCount += 1
                    amt += 18
                    msg = Microsoft.VisualBasic.Mid(repDr("billname"), 1, 20)
                    textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                    textBrush.Color = System.Drawing.Color.Black
                    drawPoint = New Point(50 + 30, amt)
                    e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                    msg = repDr("batch")
                    textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                    textBrush.Color = System.Drawing.Color.Black
                    drawPoint = New Point(50 + 330, amt)
                    e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                    ' In multi-unit mode the quantity is split into whole packs, drawn
                    ' right-aligned to 560, and a loose remainder drawn to 600.
                    If Setting.MultiUnitBill = "Y" Then
                        msg = Int(Val(repDr("qty")) / repDr("pack"))
                        textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                        textBrush.Color = System.Drawing.Color.Black
                        drawPoint = New Point(500 + (60 - textSize.Width), amt)
                        e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' The remainder is qty minus packs times pack size; for qty 25 and pack 12
                        ' this gives 2 packs and 1 loose unit.
                        msg = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        msg = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                    textBrush.Color = System.Drawing.Color.Black
                    drawPoint = New Point(540 + (60 - textSize.Width), amt)
                    e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                    ' Rate and amount use the same decimal mask as cash and end at 695 and 795
                    ' respectively.
                    msg = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                    textBrush.Color = System.Drawing.Color.Black
                    drawPoint = New Point(595 + (100 - textSize.Width), amt)
                    e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

                    msg = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                    textBrush.Color = System.Drawing.Color.Black
                    drawPoint = New Point(695 + (100 - textSize.Width), amt)
                    e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
                End If

            ElseIf repDr("tp") = "total" Then

                ' Total rows switch to a 10-point bold font and draw a rule from x 150 to 800 just
                ' above the summary line.
                printFontN.Dispose()
                printFontN = New Font("Arial", 10, FontStyle.Bold)
                recordCount += 1
                amt += 19
                p1 = New Point(150, amt)
                p2 = New Point(800, amt)
                e.Graphics.DrawLine(p, p1, p2)

                amt += 1
                ' The bills count is appended exactly as stored in the row.
                msg = "Sal.Man Total      Count " & repDr("bills")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFontN))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(150, amt)
                e.Graphics.DrawString(msg, printFontN, textBrush, drawPoint)

                ' The total, cash and final values of a "total" row are printed as stored, without
                ' the decimal mask, right-aligned to 595, 695 and 795.
                msg = repDr("total")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFontN))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(495 + (100 - textSize.Width), amt)
                e.Graphics.DrawString(msg, printFontN, textBrush, drawPoint)

                msg = repDr("cash")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFontN))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(595 + (100 - textSize.Width), amt)
                e.Graphics.DrawString(msg, printFontN, textBrush, drawPoint)

                msg = repDr("final")
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFontN))
                textBrush.Color = System.Drawing.Color.Black
                drawPoint = New Point(695 + (100 - textSize.Width), amt)
                e.Graphics.DrawString(msg, printFontN, textBrush, drawPoint)

            End If
            ' When the page holds rowPerPage counted rows, curRow is set past the current row so
            ' the next call resumes there; with rowPerPage 40 and the 40th counted row at n = 45,
            ' curRow becomes 46.
            If recordCount >= rowPerPage Then
                curRow = n + 1
                Exit For
            End If
        Next

        ' The closing rule sits 25 units below the last drawn row.
        amt += 25
        p1 = New Point(50, amt)
        p2 = New Point(800, amt)
        e.Graphics.DrawLine(p, p1, p2)

        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' remaining, so totalPage has to agree with how the rows split at rowPerPage counted rows.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer is drawn, so "Continue on Page" shows the
            ' number of the page that follows.
            curPage = curPage + 1
            amt += 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            msg = "Continue on Page " & curPage
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(50 + (750 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
        Else

            amt += 10
            printFont = New Font("Arial", 12, FontStyle.Bold)
            msg = " Net Total : "
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(450, amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            ' totCash and totCr accumulate across every page of the job because they are form
            ' fields, so the net total covers the whole report and not just this page.
            msg = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(700 + (100 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
            ' Both totals are cleared once printed so a repeated print starts from zero.
            totCash = 0
            totCr = 0

            amt += 25
            p1 = New Point(50, amt)
            p2 = New Point(800, amt)
            e.Graphics.DrawLine(p, p1, p2)

            amt += 1
            printFont = New Font("Arial", 7, FontStyle.Regular)
            msg = "**** End of document ****"
            textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
            textBrush = New SolidBrush(System.Drawing.Color.Black)
            drawPoint = New Point(50 + (750 - textSize.Width), amt)
            e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)

            ' "D" prints the date, "T" prints date and time, and "N" suppresses the line. Any
            ' other value leaves msg holding the end marker text, which is then drawn again at the
            ' left.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    msg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    msg = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = New SizeF(e.Graphics.MeasureString(msg, printFont))
                textBrush = New SolidBrush(System.Drawing.Color.Black)
                drawPoint = New Point(50, amt)
                e.Graphics.DrawString(msg, printFont, textBrush, drawPoint)
            End If

            ' Resetting curRow and curPage to 1 lets the same print document be run again from the
            ' first row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        ' Releases the pen, the current printFont, printFontN and the current brush before the
        ' page handler returns.
        p.Dispose()
        printFont.Dispose()
        printFontN.Dispose()
        textBrush.Dispose()

    End Sub

End Class
