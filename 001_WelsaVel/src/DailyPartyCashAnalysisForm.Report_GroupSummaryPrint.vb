' Prints one page of a party group summary report each time the print engine raises its page
' event, laying out text on a fixed grid from x 50 to x 800 with centred headers and right-aligned
' number columns. Rows come from repDt, a table whose "tp" column picks one of three row kinds:
' ledger headings, main detail lines and party total lines. Paging state (curRow, curPage,
' totalPage, rowPerPage) and running totals (totCash, tq, tf, tqf) live on the form, so they carry
' over between page events. These values must be set before printing starts, and the last page
' resets them so the next print begins from row 1.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports CyvaVio.WavesRestApiService
Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page event handler: resumes at curRow, draws rows until rowPerPage of them are counted, and
    ''' sets e.HasMorePages from curPage against totalPage rather than from whether rows remain, so
    ''' totalPage must agree with how rows split into pages.
    ''' </summary>
    Sub report_GroupSummaryPrint(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printstring As String = String.Empty
        Dim lineheight As Double
        Dim pn As Pen
        Dim p1, p2 As Point
        Dim pFont As Font
        Dim pBrush As SolidBrush
        Dim pPoint As Point
        Dim tsize As SizeF
        Dim printString1 As String = String.Empty

        ' The page indicator appears only when the report spans more than one page and is
        ' right-aligned so its text ends at x 800.
        If totalPage > 1 Then
            printString1 = "Page : " & curPage & " of " & totalPage
            pFont = New Font("Courier New", 10, FontStyle.Regular)
            tsize = e.Graphics.MeasureString(printString1, pFont)
            pBrush = New SolidBrush(Color.Black)
            pPoint = New Point(CInt(50 + ((750 - tsize.Width))), 10)
            e.Graphics.DrawString(printString1, pFont, pBrush, pPoint)
        End If

        lineheight = 30
        pFont = New Font("Times New Roman", 24, FontStyle.Bold)
        tsize = e.Graphics.MeasureString(CompanyModule.compname, pFont)
        pBrush = New SolidBrush(Color.Blue)
        ' Centring within the 750-wide band that starts at x 50: a title 300 wide starts at 50 +
        ' (750 - 300) / 2 = 275.
        pPoint = New Point(CInt(50 + ((750 - tsize.Width) / 2)), CInt(lineheight))
        e.Graphics.DrawString(CompanyModule.compname, pFont, pBrush, pPoint)
        pFont = New Font("Arial", 10, FontStyle.Regular)
        lineheight += 40
        tsize = e.Graphics.MeasureString(CompanyModule.companyadd, pFont)
        pBrush = New SolidBrush(Color.Black)
        pPoint = New Point(CInt(50 + ((750 - tsize.Width) / 2)), CInt(lineheight))
        e.Graphics.DrawString(CompanyModule.companyadd, pFont, pBrush, pPoint)
        lineheight += 20
        tsize = e.Graphics.MeasureString(CompanyModule.companyAdd1, pFont)
        pBrush = New SolidBrush(Color.Black)
        pPoint = New Point(CInt(50 + ((750 - tsize.Width) / 2)), CInt(lineheight))
        e.Graphics.DrawString(CompanyModule.companyAdd1, pFont, pBrush, pPoint)
        lineheight += 20
        tsize = e.Graphics.MeasureString(CompanyModule.compphon, pFont)
        pBrush = New SolidBrush(Color.Black)
        pPoint = New Point(CInt(50 + ((750 - tsize.Width) / 2)), CInt(lineheight))
        e.Graphics.DrawString(CompanyModule.compphon, pFont, pBrush, pPoint)
        lineheight += 30
        ' The report period comes from repDateFrom and repDateTo, printed as day-month-year.
        printString1 = "PARTY GROUP SUMMARY" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        pFont = New Font("Courier New", 14, FontStyle.Bold)
        tsize = e.Graphics.MeasureString(printString1, pFont)
        pBrush = New SolidBrush(Color.Black)
        pPoint = New Point(CInt(50 + ((750 - tsize.Width) / 2)), CInt(lineheight))
        e.Graphics.DrawString(printString1, pFont, pBrush, pPoint)
        pn = New Pen(Color.Black, 1)
        lineheight += 25
        p1 = New Point(50, CInt(lineheight))
        p2 = New Point(800, CInt(lineheight))
        e.Graphics.DrawLine(pn, p1, p2)
        lineheight += 5
        pFont = New Font("Courier New", 12, FontStyle.Bold)
        printstring = "S.NO."
        tsize = e.Graphics.MeasureString(printstring, pFont)
        pBrush = New SolidBrush(Color.Black)
        p1 = New Point(50, CInt(lineheight))
        e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        printstring = "GROUP NAME"
        tsize = e.Graphics.MeasureString(printstring, pFont)
        pBrush = New SolidBrush(Color.Black)
        p1 = New Point(120, CInt(lineheight))
        e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        ' Only the "TOTAL QTY" and "QTY+FREE" modes get a quantity column; any other value of
        ' txtItem leaves just the group name and amount columns.
        If txtItem.Text = "TOTAL QTY" Then
            printstring = "QUANTITY"
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            ' Right-aligns the heading so it ends at x 600, the same right edge the quantity
            ' values use below.
            p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        ElseIf txtItem.Text = "QTY+FREE" Then
            printstring = "QTY+FREE"
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        End If
        printstring = "AMOUNT"
        tsize = e.Graphics.MeasureString(printstring, pFont)
        pBrush = New SolidBrush(Color.Black)
        ' The amount column's right edge is 705 + 90 = 795, matching the amount values on each
        ' row.
        p1 = New Point(CInt(705 + ((90 - tsize.Width))), CInt(lineheight))
        e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        lineheight += 20
        p1 = New Point(50, CInt(lineheight))
        p2 = New Point(800, CInt(lineheight))
        e.Graphics.DrawLine(pn, p1, p2)
        ' Pulls the cursor back so the first row, after its +18 step, sits 8 points below the
        ' header rule.
        lineheight -= 10
        Dim cFont As New Font("Arial", 12, FontStyle.Bold)
        Dim rowCtr As Integer = 0
        Dim nr As Integer
        ' curRow is 1-based, hence the I - 1 when indexing the table; on page two it holds the row
        ' after the last one printed.
        nr = CInt(curRow)
        For I As Integer = nr To repDt.Rows.Count
            repDr = repDt.Rows(I - 1)
            ' Rows whose "tp" is not ledger, main or total draw nothing and do not count toward
            ' the page limit.
            If repDr("tp") = "ledger" Then
                pFont = New Font("Arial", 10, FontStyle.Bold)
                rowCtr = rowCtr + 1
                lineheight += 18
                ' Ledger rows act as bold group headings: name cut to 30 characters at x 50 and
                ' city cut to 20 at x 450, with no figures.
                printstring = Mid(repDr("lname"), 1, 30)
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(50, CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                ' Appending an empty string turns a null city into empty text before truncation.
                printstring = Mid(repDr("city") & "", 1, 20)
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(450, CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            ElseIf repDr("tp") = "main" Then
                pFont = New Font("Arial", 9, FontStyle.Regular)
                rowCtr = rowCtr + 1
                lineheight += 18
                ' Serial number is right-aligned to end at x 100, leaving the name column at 120
                ' clear.
                printstring = Mid(repDr("sno"), 1, 20)
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(50 + ((50 - tsize.Width))), CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                printstring = Mid(repDr("lname"), 1, 30)
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(120, CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                If txtItem.Text = "TOTAL QTY" Then
                    printstring = repDr("totqty")
                    tsize = e.Graphics.MeasureString(printstring, pFont)
                    pBrush = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                    e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                ElseIf txtItem.Text = "QTY+FREE" Then
                    ' Shows free quantity only when nonzero: qty 10 with free 2 prints "10+2",
                    ' with free 0 prints "10".
                    printstring = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    tsize = e.Graphics.MeasureString(printstring, pFont)
                    pBrush = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                    e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                End If
                ' Setting.Deci sets the decimal places; with Deci = 2 the pattern is "0.00", so
                ' 123.4 prints as "123.40".
                printstring = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(705 + ((90 - tsize.Width))), CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                ' Only main rows add to totCash, so party total rows are not counted twice in the
                ' grand total.
                totCash = totCash + repDr("total")
            ElseIf repDr("tp") = "total" Then
                ' Party total rows draw a rule from x 150 to x 800 and then their subtotal just
                ' beneath it.
                pFont = New Font("Arial", 9, FontStyle.Regular)
                rowCtr = rowCtr + 1
                lineheight += 19
                p1 = New Point(150, CInt(lineheight))
                p2 = New Point(800, CInt(lineheight))
                e.Graphics.DrawLine(pn, p1, p2)
                lineheight = lineheight + 1
                printstring = "Party Total"
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(150, CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                If txtItem.Text = "TOTAL QTY" Then
                    printstring = repDr("totqty")
                    tsize = e.Graphics.MeasureString(printstring, pFont)
                    pBrush = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                    e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                ElseIf txtItem.Text = "QTY+FREE" Then
                    ' In "QTY+FREE" mode, totqty is printed in an extra column ending at x 400,
                    ' and only when the row has free quantity.
                    If repDr("free") <> 0 Then
                        printstring = repDr("totqty")
                        tsize = e.Graphics.MeasureString(printstring, pFont)
                        pBrush = New SolidBrush(Color.Black)
                        p1 = New Point(CInt(300 + ((100 - tsize.Width))), CInt(lineheight))
                        e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                    End If
                    printstring = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    tsize = e.Graphics.MeasureString(printstring, pFont)
                    pBrush = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                    e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                End If
                printstring = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(705 + ((90 - tsize.Width))), CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            End If
            ' With rowPerPage 40 and a start at row 1, the 40th counted row sets curRow to 41 and
            ' ends the page.
            If rowCtr >= rowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next I
        lineheight += 25
        p1 = New Point(50, CInt(lineheight))
        p2 = New Point(800, CInt(lineheight))
        e.Graphics.DrawLine(pn, p1, p2)

        ' The continuation note and grand totals are mutually exclusive; only the final page gets
        ' totals and resets state.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced here so the next page event prints the correct page number in
            ' both its header and this note.
            curPage = curPage + 1
            lineheight += 10
            pFont = New Font("Arial", 10, FontStyle.Regular)
            printstring = "Continue on Page " & curPage
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + ((750 - tsize.Width))), CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
        Else
            lineheight += 10
            pFont = New Font("Arial", 10, FontStyle.Bold)
            printstring = "Totals : "
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            p1 = New Point(150, CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            If txtItem.Text = "TOTAL QTY" Then
                ' tq, tf and tqf are read as already accumulated elsewhere; this page only prints
                ' them and then clears them.
                printstring = tqf
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            ElseIf txtItem.Text = "QTY+FREE" Then
                If tf <> 0 Then
                    printstring = tqf
                    tsize = e.Graphics.MeasureString(printstring, pFont)
                    pBrush = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(300 + ((100 - tsize.Width))), CInt(lineheight))
                    e.Graphics.DrawString(printstring, pFont, pBrush, p1)
                End If
                ' Same pattern as the rows: the grand free total is appended only when tf is
                ' nonzero.
                printstring = tq & IIf(tf <> 0, "+" & tf, "")
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(CInt(500 + ((100 - tsize.Width))), CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            End If

            ' The quantity totals are cleared after printing so a repeated print or preview does
            ' not add onto old values.
            tq = 0
            tf = 0
            tqf = 0

            printstring = Format(totCash, "0." & New String("0", Setting.Deci))
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            ' The grand total is right-aligned to x 800, five points right of the amount values
            ' above it.
            p1 = New Point(CInt(700 + ((100 - tsize.Width))), CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            totCash = 0
            totCr = 0
            lineheight = lineheight + 19
            p1 = New Point(50, CInt(lineheight))
            p2 = New Point(800, CInt(lineheight))
            e.Graphics.DrawLine(pn, p1, p2)
            lineheight = lineheight + 1
            ' The end marker is right-aligned while the optional print date is drawn on the same
            ' line at the left margin.
            pFont = New Font("Arial", 7, FontStyle.Regular)
            printstring = "**** End of document ****"
            tsize = e.Graphics.MeasureString(printstring, pFont)
            pBrush = New SolidBrush(Color.Black)
            p1 = New Point(CInt(50 + ((750 - tsize.Width))), CInt(lineheight))
            e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            ' "N" skips the print stamp, "D" prints only the date and "T" adds the time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    printstring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    printstring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                tsize = e.Graphics.MeasureString(printstring, pFont)
                pBrush = New SolidBrush(Color.Black)
                p1 = New Point(50, CInt(lineheight))
                e.Graphics.DrawString(printstring, pFont, pBrush, p1)
            End If
            totCash = 0
            totCr = 0
            ' Resetting the cursor and page counter to 1 lets the same document be printed again
            ' from the first row.
            curRow = 1
            curPage = 1
            ' Explicitly ends the job so the print engine stops raising page events.
            e.HasMorePages = False
        End If
    End Sub
End Class
