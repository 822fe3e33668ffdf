' Draws one page of a salesman summary report each time the print engine raises PrintPage, using
' state kept on the form. curRow, curPage, totalPage and rowPerPage carry the position from one
' page to the next. totCash and totCr build up across pages until the last page prints them. Each
' page gets a centred company header, a title with the date range and column headings. It then
' lists up to rowPerPage rows whose "tp" is "main", and ends with either a continuation note or
' the grand totals, after which the counters are reset.
Imports System.Drawing.Printing
Partial Public Class DailyMrReportForm
    Inherits System.Windows.Forms.Form

    Public Sub report_SummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim mrNo As String = String.Empty
        Dim y As Double
        Dim p1 As Pen
        Dim sb As SolidBrush
        Dim sf As Point, PT1 As Point
        Dim curFont As Font
        Dim mySize As SizeF
        Dim billHead As String = String.Empty
        Dim i, m As Integer

        ' The "Page x of y" line appears only on multi-page runs. It is right-aligned so that the
        ' text ends at x = 800, the right edge of the 50–800 print band.
        If totalPage > 1 Then
            billHead = "Page : " & curPage & " of " & totalPage
            curFont = New Font("Courier New", 10, FontStyle.Regular)
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 50 + (750 - mySize.Width)
            sf.Y = 10
            e.Graphics.DrawString(billHead, curFont, sb, sf)
        End If

        y = 30
        curFont = New Font("Times New Roman", 24, FontStyle.Bold)
        mySize = e.Graphics.MeasureString(compname, curFont)
        sb = New SolidBrush(Color.Blue)
        ' Centres the text in the 750-wide band starting at 50. For example, a name 300 wide gives
        ' X = 50 + 225 = 275, so it ends at 575.
        sf.X = 50 + ((750 - mySize.Width) / 2)
        sf.Y = y
        e.Graphics.DrawString(compname, curFont, sb, sf)
        curFont = New Font("Arial", 10, FontStyle.Regular)

        y += 40
        mySize = e.Graphics.MeasureString(companyadd, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 50 + ((750 - mySize.Width) / 2)
        sf.Y = y
        e.Graphics.DrawString(companyadd, curFont, sb, sf)

        y += 20
        mySize = e.Graphics.MeasureString(companyAdd1, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 50 + ((750 - mySize.Width) / 2)
        sf.Y = y
        e.Graphics.DrawString(companyAdd1, curFont, sb, sf)

        y += 20
        mySize = e.Graphics.MeasureString(compphon, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 50 + ((750 - mySize.Width) / 2)
        sf.Y = y
        e.Graphics.DrawString(compphon, curFont, sb, sf)

        y += 30
        billHead = "SAL.MAN SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        curFont = New Font("Courier New", 14, FontStyle.Bold)
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 50 + ((750 - mySize.Width) / 2)
        sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)
        p1 = New Pen(Color.Black, 1)

        y += 20
        sf.X = 50 : sf.Y = y
        PT1.X = 800 : PT1.Y = y
        e.Graphics.DrawLine(p1, sf, PT1)

        y += 5
        curFont = New Font("Courier New", 12, FontStyle.Bold)
        billHead = "S.NO."
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 50 : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        billHead = "SAL.MAN NAME"
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 120 : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        billHead = "STATION"
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 400 : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        billHead = "CASH"
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned in a 90-wide column whose right edge is 595 here,
        ' then 695 and 795 for CREDIT and TOTAL. The data rows below use the same formula, so
        ' figures line up under their headings.
        sf.X = 505 + (90 - mySize.Width) : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        billHead = "CREDIT"
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 605 + (90 - mySize.Width) : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        billHead = "TOTAL"
        mySize = e.Graphics.MeasureString(billHead, curFont)
        sb = New SolidBrush(Color.Black)
        sf.X = 705 + (90 - mySize.Width) : sf.Y = y
        e.Graphics.DrawString(billHead, curFont, sb, sf)

        y += 20
        sf.X = 50 : sf.Y = y
        PT1.X = 800 : PT1.Y = y
        e.Graphics.DrawLine(p1, sf, PT1)
        ' Steps back 10 because each listed row adds 18 before it is drawn. The first row
        ' therefore lands 8 below the heading underline.
        y -= 10

        Dim newFont As New Font("Arial", 12, FontStyle.Bold)
        m = 0
        ' Rows are addressed 1-based from curRow, which lets the next page resume exactly where
        ' this one stopped. The table row is fetched at i - 1.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' Only rows tagged "main" are printed and counted toward the page limit. Other rows
            ' are passed over without using any space.
            If repDr.Item("tp") = "main" Then
                curFont = New Font("Arial", 9, FontStyle.Regular)
                m = m + 1
                y += 18

                ' S.NO. is right-aligned to end at x = 100. Name, city and serial text are cut to
                ' 30, 12 and 20 characters so they stay inside their columns.
                billHead = Mid(repDr.Item("sno"), 1, 20)
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 50 + (50 - mySize.Width) : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                billHead = Mid(repDr.Item("lname"), 1, 30)
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 120 : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                ' A null city prints as an empty cell instead of failing in Mid.
                If IsDBNull(repDr.Item("city")) = False Then
                    billHead = Mid(repDr.Item("city"), 1, 12)
                Else
                    billHead = ""
                End If
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 400 : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                ' A zero or non-numeric cash value shows "-". Non-zero values use Setting.Deci
                ' decimals; with Deci = 2 the pattern is "0.00", so 1234.5 prints as "1234.50".
                If Val(repDr.Item("cash")) <> 0 Then
                    billHead = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci))
                Else
                    billHead = "-"
                End If
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 505 + (90 - mySize.Width) : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                ' The value goes into both the run-wide total used on the last page and the
                ' subCash accumulator.
                totCash += Val(repDr.Item("cash"))
                subCash += Val(repDr.Item("cash"))

                If Val(repDr.Item("final")) <> 0 Then
                    billHead = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                Else
                    billHead = "-"
                End If
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 605 + (90 - mySize.Width) : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                ' The row total is always printed as a number, even when both parts are zero,
                ' unlike the cash and credit cells.
                billHead = Format(Val(repDr.Item("cash")) + Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 705 + (90 - mySize.Width) : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
                sb.Dispose()

                totCr += Val(repDr.Item("final"))
                subCr += Val(repDr.Item("final"))
                curFont.Dispose()

            End If
            ' Once rowPerPage main rows are drawn, curRow is set just past the current row. With
            ' rowPerPage = 40 and rows 1–40 all "main", curRow becomes 41 for the next page.
            If m >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        y += 25
        sf.X = 50 : sf.Y = y
        PT1.X = 800 : PT1.Y = y
        e.Graphics.DrawLine(p1, sf, PT1)

        ' Whether another page follows is decided by the page counter against totalPage, not by
        ' whether rows remain. totalPage has to match the number of pages the rows really need.
        If curPage < totalPage Then
            ' Setting HasMorePages makes the print engine call this handler again. curPage is
            ' advanced first, so the note names the page that comes next.
            e.HasMorePages = True
            curPage += 1
            y += 10
            curFont = New Font("Arial", 10, FontStyle.Regular)
            billHead = "Continue on Page " & curPage
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 50 + (750 - mySize.Width) : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)
            Exit Sub
        Else
            y += 10
            curFont = New Font("Arial", 10, FontStyle.Bold)
            billHead = "Totals : "
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 400 : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)

            billHead = Format(totCash, "0." & New String("0", Setting.Deci))
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            ' Totals sit in 100-wide columns whose right edges are 600, 700 and 800, a few units
            ' right of the per-row figures.
            sf.X = 500 + (100 - mySize.Width) : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)

            billHead = Format(totCr, "0." & New String("0", Setting.Deci))
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 600 + (100 - mySize.Width) : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)

            billHead = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 700 + (100 - mySize.Width) : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)

            ' The grand totals are cleared once printed, so a later print or preview of the same
            ' form starts again from zero.
            totCash = 0
            totCr = 0

            y += 19
            sf.X = 50 : sf.Y = y
            PT1.X = 800 : PT1.Y = y
            e.Graphics.DrawLine(p1, sf, PT1)

            y += 1
            curFont = New Font("Arial", 7, FontStyle.Regular)
            billHead = "**** End of document ****"
            mySize = e.Graphics.MeasureString(billHead, curFont)
            sb = New SolidBrush(Color.Black)
            sf.X = 50 + (750 - mySize.Width) : sf.Y = y
            e.Graphics.DrawString(billHead, curFont, sb, sf)

            ' "N" suppresses the print stamp, "D" adds the date and "T" adds date and time. The
            ' stamp is drawn at the left on the same line as the right-aligned end marker. Any
            ' other value leaves billHead holding the end-marker text, which is then drawn at the
            ' left.
            If setting.PrintReportDateTime <> "N" Then
                If setting.PrintReportDateTime = "D" Then
                    billHead = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setting.PrintReportDateTime = "T" Then
                    billHead = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = e.Graphics.MeasureString(billHead, curFont)
                sb = New SolidBrush(Color.Black)
                sf.X = 50 : sf.Y = y
                e.Graphics.DrawString(billHead, curFont, sb, sf)
            End If

            ' Page and row positions go back to the start so the same document can be printed
            ' again. Without this, a second run would begin at the old row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            Exit Sub
        End If

    End Sub

End Class
