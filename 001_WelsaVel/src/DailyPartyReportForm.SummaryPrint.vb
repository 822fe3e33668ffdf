' Draws one page of a party summary report each time the print engine raises its page event,
' continuing from where the previous page stopped. Every page repeats the company header, the
' dated title and the column headings. It then prints up to rowPerPage rows of repDt whose tp is
' "main". Progress lives in form fields: curRow is the 1-based row to resume from, curPage and
' totalPage drive paging, and totCash and totCr accumulate across pages. The last page prints
' grand totals and resets these fields, so a later print job starts again at row 1, page 1.
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    Sub report_SummaryPrint(sender As Object, e As Printing.PrintPageEventArgs)
        Dim topOffset As Double

        Dim sLine As String = String.Empty

        Dim stringPrintPage As String = String.Empty

        Dim rowCount As Integer

        ' The page counter is printed only for multi-page reports. Its x is 50 + (750 - width), so
        ' the text ends at the 800 right margin; a width of 120 gives x 680.
        If totalPage > 1 Then
            stringPrintPage = "Page : " & curPage & " of " & totalPage
            Dim print_Font As New Font("Courier New", 10, FontStyle.Regular)
            Dim textSize As New SizeF()
            textSize = e.Graphics.MeasureString(stringPrintPage, print_Font)
            Dim print_Brush As New SolidBrush(Color.Black)
            Dim print_Point As New Point(50 + CInt((750 - textSize.Width)), 10)
            e.Graphics.DrawString(stringPrintPage, print_Font, print_Brush, print_Point)
            print_Font.Dispose() : print_Brush.Dispose()
        End If


        ' Header lines are centred in the 50 to 800 band with x = 50 + (750 - width) / 2, so a
        ' 300-wide company name starts at 275. Vertical positions run 30, 70, 90 and 110, and the
        ' title follows at 140.
        topOffset = 30
        Dim sm_Font As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim sm_TextSize As New SizeF()
        sm_TextSize = e.Graphics.MeasureString(compname, sm_Font)
        Dim sm_Brush As New SolidBrush(Color.Blue)
        Dim sm_Point As New Point(50 + CInt((750 - sm_TextSize.Width) / 2), CInt(topOffset))
        e.Graphics.DrawString(compname, sm_Font, sm_Brush, sm_Point)

        sm_Font.Dispose() : sm_Font = New Font("Arial", 10, FontStyle.Regular)
        topOffset += 40
        sm_TextSize = e.Graphics.MeasureString(companyadd, sm_Font)
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(50 + CInt((750 - sm_TextSize.Width) / 2), CInt(topOffset))
        e.Graphics.DrawString(companyadd, sm_Font, sm_Brush, sm_Point)

        topOffset += 20
        sm_TextSize = e.Graphics.MeasureString(companyAdd1, sm_Font)
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(50 + CInt((750 - sm_TextSize.Width) / 2), CInt(topOffset))
        e.Graphics.DrawString(companyAdd1, sm_Font, sm_Brush, sm_Point)

        topOffset += 20
        sm_TextSize = e.Graphics.MeasureString(compphon, sm_Font)
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(50 + CInt((750 - sm_TextSize.Width) / 2), CInt(topOffset))
        e.Graphics.DrawString(compphon, sm_Font, sm_Brush, sm_Point)

        topOffset += 30
        ' Both report dates are formatted day first with a numeric month.
        sLine = "PARTY SUMMARY " & "From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        sm_Font.Dispose() : sm_Font = New Font("Courier New", 14, FontStyle.Bold)
        sm_TextSize = e.Graphics.MeasureString(sLine, sm_Font)
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(50 + CInt((750 - sm_TextSize.Width) / 2), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)
        ' This one pen draws every horizontal rule across 50 to 800, and it is disposed with the
        ' other drawing objects at the end.
        Dim blackPen As New Pen(Color.Black, 1)
        topOffset += 20
        Dim p1 As Point = New Point(50, CInt(topOffset))
        Dim p2 As Point = New Point(800, CInt(topOffset))
        e.Graphics.DrawLine(blackPen, p1, p2)
        topOffset += 5


        ' Text columns start at fixed x positions 50, 120 and 400. The amount headings are
        ' right-aligned so they end at 595, 695 and 795, matching the numbers below; a 45-wide
        ' CASH starts at 505 + 45 = 550.
        sm_Font.Dispose() : sm_Font = New Font("Courier New", 12, FontStyle.Bold)
        sLine = "S.NO."
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(50), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)


        sLine = "PARTY NAME"
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(120), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)


        sLine = "STATION"
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(400), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)


        sLine = "CASH"
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(505 + (90 - sm_TextSize.Width)), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)


        sLine = "CREDIT"
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(605 + (90 - sm_TextSize.Width)), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)

        sLine = "TOTAL"
        sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, sm_Font))
        sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
        sm_Point = New Point(CInt(705 + (90 - sm_TextSize.Width)), CInt(topOffset))
        e.Graphics.DrawString(sLine, sm_Font, sm_Brush, sm_Point)
        topOffset += 20
        p1 = New Point(50, CInt(topOffset))
        p2 = New Point(800, CInt(topOffset))
        e.Graphics.DrawLine(blackPen, p1, p2)
        ' Backing up 10 here and then adding 18 per row puts the first data row 8 units below the
        ' heading rule.
        topOffset -= 10

        Dim bl_Font As New Font("Arial", 12, FontStyle.Bold)


        rowCount = 0
        ' curRow is 1-based, hence Rows(rowIndex - 1). Rows whose tp is not "main" are skipped
        ' without counting toward rowCount, so a page holds rowPerPage main rows however many
        ' other rows lie between them.
        For rowIndex As Integer = CInt(curRow) To repDt.Rows.Count()
            repDr = repDt.Rows(rowIndex - 1)
            If repDr("tp") = "main" Then
                Dim lg_Font As New Font("Arial", 9, FontStyle.Regular)
                rowCount += 1
                topOffset += 18
                ' The serial number is cut to 20 characters and right-aligned to end at x 100,
                ' using x = 50 + (50 - width).
                sLine = Mid(CStr(repDr("sno")), 1, 20)
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(50 + (50 - sm_TextSize.Width)), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)

                sLine = Mid(CStr(repDr("lname")), 1, 30)
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(120), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)

                ' A DBNull city prints as a blank column.
                If IsDBNull(repDr("city")) = False Then
                    sLine = Mid(CStr(repDr("city")), 1, 12)
                Else
                    sLine = ""
                End If
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(400), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)


                ' A zero cash amount prints as "-" instead of a number. The format has one zero
                ' per decimal place from Setting.Deci, so Deci 2 gives "0.00" and 1234.5 prints as
                ' 1234.50.
                If Val(repDr("cash")) <> 0 Then
                    sLine = Format(Val(repDr("cash")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    sLine = "-"
                End If
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(505 + (90 - sm_TextSize.Width)), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)
                ' Cash and credit are added to the page-spanning totals and to the sub totals even
                ' when zero. totCash and totCr feed the grand totals on the last page.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))


                If Val(repDr("final")) <> 0 Then
                    sLine = Format(Val(repDr("final")), "0." & New String("0", CInt(Setting.Deci)))
                Else
                    sLine = "-"
                End If
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(605 + (90 - sm_TextSize.Width)), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)

                ' The total column is always printed, even when both parts are zero. It is the
                ' row's cash plus credit, so 100 and 50.5 give 150.50 with two decimals.
                sLine = Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", CInt(Setting.Deci)))
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, lg_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(CInt(705 + (90 - sm_TextSize.Width)), CInt(topOffset))
                e.Graphics.DrawString(sLine, lg_Font, sm_Brush, sm_Point)
                totCr += Val(repDr("final"))
                subCr += Val(repDr("final"))
                lg_Font.Dispose()
            End If
            ' Once the page is full, curRow is set past the last row printed so the next page
            ' event resumes there. For example, with rowPerPage 40, if the 40th main row is at
            ' index 45, the next page starts at 46. If the loop runs out of rows first, curRow
            ' keeps its value.
            If rowCount >= rowPerPage Then
                curRow = rowIndex + 1
                Exit For
            End If
        Next
        topOffset += 25
        p1 = New Point(50, CInt(topOffset))
        p2 = New Point(800, CInt(topOffset))
        e.Graphics.DrawLine(blackPen, p1, p2)
        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' rows remain in repDt. Setting HasMorePages makes the print engine call this handler
        ' again for the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            topOffset += 10
            bl_Font.Dispose() : bl_Font = New Font("Arial", 10, FontStyle.Regular)
            sLine = "Continue on Page " & curPage
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            sm_Point = New Point(CInt(50 + (750 - sm_TextSize.Width)), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)
        Else
            ' On the last page the grand totals line up under the same right-aligned columns as
            ' the rows. totCash plus totCr gives the overall total.
            topOffset += 10
            bl_Font.Dispose() : bl_Font = New Font("Arial", 10, FontStyle.Bold)
            sLine = "Totals : "
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            sm_Point = New Point(CInt(400), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)


            sLine = Format(totCash, "0." & New String("0", CInt(Setting.Deci)))
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            ' Grand totals end at 595/695/795, under their columns.
            sm_Point = New Point(CInt(505 + (90 - sm_TextSize.Width)), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)

            sLine = Format(totCr, "0." & New String("0", CInt(Setting.Deci)))
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            sm_Point = New Point(CInt(605 + (90 - sm_TextSize.Width)), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)

            sLine = Format(totCash + totCr, "0." & New String("0", CInt(Setting.Deci)))
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            sm_Point = New Point(CInt(705 + (90 - sm_TextSize.Width)), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)
            totCash = 0 : totCr = 0
            topOffset += 19
            p1 = New Point(50, CInt(topOffset))
            p2 = New Point(800, CInt(topOffset))
            e.Graphics.DrawLine(blackPen, p1, p2)
            topOffset += 1
            bl_Font.Dispose() : bl_Font = New Font("Arial", 7, FontStyle.Regular)
            sLine = "**** End of document ****"
            sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
            sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
            sm_Point = New Point(CInt(50 + (750 - sm_TextSize.Width)), CInt(topOffset))
            e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)
            ' Setting.PrintReportDateTime picks the footer stamp: "N" prints none, "D" prints the
            ' date only and "T" adds the time. The stamp sits at the left, on the same line as the
            ' right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    sLine = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    sLine = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sm_TextSize = New SizeF(e.Graphics.MeasureString(sLine, bl_Font))
                sm_Brush.Dispose() : sm_Brush = New SolidBrush(Color.Black)
                sm_Point = New Point(50, CInt(topOffset))
                e.Graphics.DrawString(sLine, bl_Font, sm_Brush, sm_Point)
            End If
            ' Resetting the counters to row 1, page 1 lets the same document be printed again from
            ' the start, and HasMorePages False ends the job.
            totCash = 0 : totCr = 0
            curRow = 1 : curPage = 1
            e.HasMorePages = False
        End If
        ' The fonts, brush and pen are GDI+ resources and are released at the end of every page
        ' event.
        sm_Font.Dispose() : sm_Brush.Dispose() : bl_Font.Dispose() : blackPen.Dispose()
    End Sub
End Class
