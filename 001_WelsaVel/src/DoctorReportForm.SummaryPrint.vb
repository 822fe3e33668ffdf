' Draws one page of a cash and credit summary for doctors or patients each time the print document
' raises PrintPage, using form-level state to carry progress from page to page. Each page repeats
' the company heading, a title with the report date range and the column headings. It then prints
' rows of repDt whose tp is "main", starting at curRow, until rowPerPage of them are drawn.
' curRow, curPage, totCash and totCr persist between calls, so TotalPage and the starting curRow
' must be set before printing begins. The last page prints grand totals and resets that state.
Imports System.Drawing.Printing

Partial Public Class DoctorReportForm
    Inherits Form

    ''' <summary>
    ''' Runs once per printed page while HasMorePages stays True; every layout coordinate assumes a
    ''' printable band from x = 50 to x = 800.
    ''' </summary>
    Sub report_SummaryPrint(sender As Object, e As PrintPageEventArgs)

        Dim fname As String = String.Empty
        Dim tmp As String = String.Empty
        ' The page counter is drawn only when the report spans more than one page.
        If TotalPage > 1 Then
            Dim myStr As String = "Page : " & curPage & " of " & TotalPage

            Dim textFont As New Font("Courier New", 10, FontStyle.Regular)
            Dim stringSize As New SizeF
            stringSize = e.Graphics.MeasureString(myStr, textFont)
            Dim tbrush As New SolidBrush(Color.Black)
            ' Right-aligns the counter so it ends at x = 800; for a string 150 wide it starts at
            ' 50 + 600 = 650.
            Dim tLocation As New Point(50 + (750 - stringSize.Width), 10)
            e.Graphics.DrawString(myStr, textFont, tbrush, tLocation)
        End If

        ' yPosition is a Double; each Point built from it converts it to whole pixels.
        Dim yPosition As Double = 30

        Dim textFont1 As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim stringSize1 As New SizeF
        stringSize1 = e.Graphics.MeasureString(compname, textFont1)
        Dim tbrush1 As New SolidBrush(Color.Blue)
        ' Centres the text in the 50 to 800 band; a name 300 wide starts at 50 + (750 - 300) / 2 =
        ' 275.
        Dim tLocation1 As New Point(50 + ((750 - stringSize1.Width) / 2), yPosition)
        e.Graphics.DrawString(compname, textFont1, tbrush1, tLocation1)

        Dim textFont2 As New Font("Arial", 10, FontStyle.Regular)
        yPosition = yPosition + 40
        Dim stringSize2 As New SizeF
        stringSize2 = e.Graphics.MeasureString(companyadd, textFont2)
        Dim tbrush2 As New SolidBrush(Color.Black)
        Dim tLocation2 As New Point(50 + ((750 - stringSize2.Width) / 2), yPosition)
        e.Graphics.DrawString(companyadd, textFont2, tbrush2, tLocation2)

        yPosition = yPosition + 20
        stringSize2 = e.Graphics.MeasureString(companyAdd1, textFont2)
        tbrush2 = New SolidBrush(Color.Black)
        tLocation2 = New Point(50 + ((750 - stringSize2.Width) / 2), yPosition)
        e.Graphics.DrawString(companyAdd1, textFont2, tbrush2, tLocation2)

        yPosition = yPosition + 20
        stringSize2 = e.Graphics.MeasureString(compphon, textFont2)
        tbrush2 = New SolidBrush(Color.Black)
        tLocation2 = New Point(50 + ((750 - stringSize2.Width) / 2), yPosition)
        e.Graphics.DrawString(compphon, textFont2, tbrush2, tLocation2)

        yPosition = yPosition + 30
        Dim TextFont64 As Font
        Dim stringSize64 As New SizeF
        Dim tbrush64 As SolidBrush
        Dim ss1, ss2 As String
        Dim nn As Double = 0

        ' The title prefix comes from DoctorNameHed when myReportFor is "doctor", and from
        ' PatientNameHed for any other value.
        ss1 = If(myReportFor = "doctor", Setting.DoctorNameHed, Setting.PatientNameHed)

        ' Both dates print as two-digit day, two-digit month and four-digit year, separated by
        ' dashes.
        ss2 = ss1 & " SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        tmp = ss2
        TextFont64 = New Font("Courier New", 14, FontStyle.Bold)
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        Dim tloc64 As New Point(50 + ((750 - stringSize64.Width) / 2), yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        Dim wpen As New Pen(Color.Black, 1)
        yPosition = yPosition + 20

        ' A full-width rule sits 20 below the title, with the column headings 5 below it.
        Dim p1 As New Point(50, yPosition)
        Dim p2 As New Point(800, yPosition)
        e.Graphics.DrawLine(wpen, p1, p2)

        yPosition = yPosition + 5


        TextFont64 = New Font("Courier New", 12, FontStyle.Bold)
        ss2 = "S.NO."
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        tloc64 = New Point(50, yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        ss2 = "NAME"
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        tloc64 = New Point(120, yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        ss2 = "STATION"
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        tloc64 = New Point(400, yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        ss2 = "CASH"
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        ' The amount headings are right-aligned in 90-wide columns starting at 505, 605 and 705,
        ' so they end at 595, 695 and 795, the same edges the row amounts use.
        tloc64 = New Point(505 + ((90 - stringSize64.Width) / 1), yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        ss2 = "CREDIT"
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        tloc64 = New Point(605 + ((90 - stringSize64.Width) / 1), yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        ss2 = "TOTAL"
        stringSize64 = e.Graphics.MeasureString(ss2, TextFont64)
        tbrush64 = New SolidBrush(Color.Black)
        tloc64 = New Point(705 + ((90 - stringSize64.Width) / 1), yPosition)
        e.Graphics.DrawString(ss2, TextFont64, tbrush64, tloc64)

        yPosition = yPosition + 20
        p1 = New Point(50, yPosition)
        p2 = New Point(800, yPosition)
        e.Graphics.DrawLine(wpen, p1, p2)

        ' Stepping back 10 means the first row, after its +18, lands 8 below the heading rule
        ' rather than 18.
        yPosition = yPosition - 10


        Dim TextFont2nd As New Font("Arial", 12, FontStyle.Bold)

        Dim recCnt As Integer = 0

        ' i is 1-based, so row i - 1 is read; each page resumes at the curRow left by the previous
        ' page. Rows whose tp is not "main" are skipped and do not count toward rowPerPage.
        For i = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)

            If repDr("tp") = "main" Then

                Dim textFont As New Font("Arial", 9, FontStyle.Regular)    ' main table all fields in 9

                recCnt += 1

                yPosition = yPosition + 18
                ' Mid caps the serial at 20 characters, the name at 30 and the city at 12 to keep
                ' columns from running into each other. The serial is right-aligned so it ends at
                ' x = 100.
                fname = Mid(repDr("sno"), 1, 20)
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                Dim tbrushx2 As New SolidBrush(Color.Black)
                Dim tLocation2x As New Point(50 + ((50 - stringSize1.Width) / 1), yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)

                fname = Mid(repDr("lname"), 1, 30)
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                tbrushx2.Dispose()
                tbrushx2 = New SolidBrush(Color.Black)
                tLocation2x = New Point(120, yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)

                ' A null city prints as an empty string instead of failing in Mid.
                fname = If(IsDBNull(repDr("city")) = False, Mid(repDr("city"), 1, 12), "")
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                tbrushx2.Dispose()
                tbrushx2 = New SolidBrush(Color.Black)
                tLocation2x = New Point(400, yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)

                ' A zero amount prints as "-"; otherwise Setting.Deci sets the number of decimals,
                ' so with Deci = 2 a value of 12.5 prints as "12.50".
                fname = If((Val(repDr("cash")) = 0), "-", Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci)))
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                tbrushx2.Dispose()
                tbrushx2 = New SolidBrush(Color.Black)
                tLocation2x = New Point(505 + ((90 - stringSize1.Width) / 1), yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)

                ' The running sums live on the form, so they build up over every page until the
                ' last page prints them.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                fname = If((Val(repDr("final")) = 0), "-", Format(Val(repDr("final")), "0." & New String("0", Setting.Deci)))
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                tbrushx2.Dispose()
                tbrushx2 = New SolidBrush(Color.Black)
                tLocation2x = New Point(605 + ((90 - stringSize1.Width) / 1), yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)

                'net

                fname = Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci))
                ' The total column adds cash and final for the row and, unlike the two amount
                ' columns, prints zero as a number rather than "-".
                stringSize1 = e.Graphics.MeasureString(fname, textFont)
                tbrushx2.Dispose()
                tbrushx2 = New SolidBrush(Color.Black)
                tLocation2x = New Point(705 + ((90 - stringSize1.Width) / 1), yPosition)
                e.Graphics.DrawString(fname, textFont, tbrushx2, tLocation2x)
                tbrushx2.Dispose()
                textFont.Dispose()

                totCr += Val(repDr("final"))
                subCr += Val(repDr("final"))

            End If

            ' The check follows every row, but recCnt only grows on "main" rows. When the page is
            ' full, curRow points at the next unread row for the next call. If the rows run out
            ' first, curRow is left unchanged.
            If recCnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next


        yPosition = yPosition + 25
        p1 = New Point(50, yPosition)
        p2 = New Point(800, yPosition)
        e.Graphics.DrawLine(wpen, p1, p2)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows
        ' left, so TotalPage must match how the "main" rows split into pages of rowPerPage.
        If curPage < TotalPage Then

            ' Setting HasMorePages makes the print document call this handler again. curPage is
            ' advanced first so the note names the coming page.
            e.HasMorePages = True
            curPage += 1
            yPosition = yPosition + 10
            Dim font As New Font("Arial", 10, FontStyle.Regular)
            ss1 = "Continue on Page " & curPage
            stringSize1 = e.Graphics.MeasureString(ss1, font)
            tbrush2 = New SolidBrush(Color.Black)
            ' Right-aligned to end at x = 800, just under the closing rule.
            tLocation2 = New Point(50 + ((750 - stringSize1.Width) / 1), yPosition)
            e.Graphics.DrawString(ss1, font, tbrush2, tLocation2)

        Else

            yPosition = yPosition + 10

            Dim font As New Font("Arial", 10, FontStyle.Bold)
            ss1 = "Totals : "
            stringSize1 = e.Graphics.MeasureString(ss1, font)
            tbrush2 = New SolidBrush(Color.Black)
            ' The label starts at the station column, to the left of the amount columns.
            tLocation2 = New Point(400, yPosition)
            e.Graphics.DrawString(ss1, font, tbrush2, tLocation2)

            ' These are grand totals summed over every page of the run, not just the rows on this
            ' page.
            ss1 = Format(totCash, "0." & New String("0", Setting.Deci))
            stringSize1 = e.Graphics.MeasureString(ss1, font)
            tbrush2 = New SolidBrush(Color.Black)
            ' The totals end at 595, 695 and 795, under the row amounts.
            tLocation2 = New Point(505 + ((90 - stringSize1.Width) / 1), yPosition)
            e.Graphics.DrawString(ss1, font, tbrush2, tLocation2)

            ss1 = Format(totCr, "0." & New String("0", Setting.Deci))
            stringSize1 = e.Graphics.MeasureString(ss1, font)
            tbrush2 = New SolidBrush(Color.Black)
            tLocation2 = New Point(605 + ((90 - stringSize1.Width) / 1), yPosition)
            e.Graphics.DrawString(ss1, font, tbrush2, tLocation2)

            ss1 = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            stringSize1 = e.Graphics.MeasureString(ss1, font)
            tbrush2 = New SolidBrush(Color.Black)
            tLocation2 = New Point(705 + ((90 - stringSize1.Width) / 1), yPosition)
            e.Graphics.DrawString(ss1, font, tbrush2, tLocation2)


            ' The sums are cleared once printed so a later run does not add to them.
            totCash = 0
            totCr = 0

            yPosition = yPosition + 19
            p1 = New Point(50, yPosition)
            p2 = New Point(800, yPosition)
            e.Graphics.DrawLine(wpen, p1, p2)


            yPosition = yPosition + 1
            Dim TextFont22 As New Font("Arial", 7, FontStyle.Regular)
            Dim ss11 As String
            ss11 = "**** End of document ****"
            Dim stringSize22 As New SizeF
            stringSize22 = e.Graphics.MeasureString(ss11, TextFont22)
            Dim tbrush22 As New SolidBrush(Color.Black)
            ' Right-aligned at x = 800, on the same line as the optional print date at the left
            ' margin.
            Dim tLocation22 As New Point(50 + ((750 - stringSize22.Width) / 1), yPosition)
            e.Graphics.DrawString(ss11, TextFont22, tbrush22, tLocation22)

            ' "N" suppresses the print stamp, "D" prints the date only and "T" adds the time in
            ' 24-hour form.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    ss11 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ss11 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize22 = e.Graphics.MeasureString(ss11, TextFont22)
                tbrush22 = New SolidBrush(Color.Black)
                tLocation22 = New Point(50, yPosition)
                e.Graphics.DrawString(ss11, TextFont22, tbrush22, tLocation22)
            End If


            totCash = 0
            totCr = 0
            ' Resetting the cursor and page number lets the next print or preview start again from
            ' the first row and page 1; HasMorePages False ends the job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If

    End Sub

End Class
