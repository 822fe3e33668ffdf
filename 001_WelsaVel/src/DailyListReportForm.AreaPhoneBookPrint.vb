' Draws one page of a ledger phonebook report as a PrintPage handler, laying out text at fixed
' coordinates across a band from x=50 to x=800. Each call reads rows of repDt starting at curRow
' and draws group, ledger and line rows until rowPerPage rows are counted, then stores in curRow
' where the next page resumes. curPage and totalPage decide whether HasMorePages is set. On the
' final page it draws totals, an end marker and an optional print time, then resets curRow and
' curPage to 1.
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Drawing.Printing
Imports Wavess
Imports BrightIdeasSoftware
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    Sub report_AREA_PHONEBOOK_Print(sender As Object, e As PrintPageEventArgs)
        Dim j As Integer
        Dim frt, frt1, frt3 As Font
        Dim cg As Color
        Dim y As Double
        Dim p1 As Pen
        Dim bg As SolidBrush
        Dim pt1, pt2 As Point
        Dim sg As SizeF
        Dim s As String = String.Empty
        ' The page counter appears only on multi-page reports and is right-aligned so it ends at
        ' x=800, since x = 50 + 750 - width; a 200-wide string starts at 600.
        If totalPage > 1 Then
            s = "Page : " & curPage & " of " & totalPage
            frt = New Font("Courier New", 10, FontStyle.Regular)
            sg = New SizeF(e.Graphics.MeasureString(s, frt))
            bg = New SolidBrush(Color.Black)
            pt1 = New Point(50 + 750 - sg.Width, 10)
            e.Graphics.DrawString(s, frt, bg, pt1)
        End If
        y = 30
        frt = New Font("Times New Roman", 24, FontStyle.Bold)
        sg = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, frt))
        cg = Color.Blue
        bg = New SolidBrush(cg)
        ' Centres each header line in the 750-wide band: x = 50 + (750 - width) / 2, so a 350-wide
        ' company name starts at x=250.
        pt1 = New Point(50 + (750 - sg.Width) / 2, y)
        e.Graphics.DrawString(CompanyModule.compname, frt, bg, pt1)
        frt = New Font("Arial", 10, FontStyle.Regular)
        y += 40
        sg = New SizeF(e.Graphics.MeasureString(companyadd, frt))
        cg = Color.Black
        bg = New SolidBrush(cg)
        pt1 = New Point(50 + (750 - sg.Width) / 2, y)
        e.Graphics.DrawString(companyadd, frt, bg, pt1)
        y += 20
        sg = New SizeF(e.Graphics.MeasureString(companyAdd1, frt))
        cg = Color.Black
        bg = New SolidBrush(cg)
        pt1 = New Point(50 + (750 - sg.Width) / 2, y)
        e.Graphics.DrawString(companyAdd1, frt, bg, pt1)
        y += 20
        sg = New SizeF(e.Graphics.MeasureString(compphon, frt))
        cg = Color.Black
        bg = New SolidBrush(cg)
        pt1 = New Point(50 + (750 - sg.Width) / 2, y)
        e.Graphics.DrawString(compphon, frt, bg, pt1)
        y += 30
        s = "PHONEBOOK OF LEDGER"
        frt = New Font("Courier New", 14, FontStyle.Bold)
        sg = New SizeF(e.Graphics.MeasureString(s, frt))
        cg = Color.Black
        bg = New SolidBrush(cg)
        pt1 = New Point(50 + (750 - sg.Width) / 2, y)
        e.Graphics.DrawString(s, frt, bg, pt1)
        ' This one-unit black pen is reused for every horizontal rule on the page, including the
        ' rule drawn by "line" rows.
        p1 = New Pen(Color.Black, 1)
        y += 25
        pt1 = New Point(50, y)
        pt2 = New Point(800, y)
        e.Graphics.DrawLine(p1, pt1, pt2)
        y += 10
        frt = New Font("Courier New", 12, FontStyle.Bold)
        s = "S.NO."
        sg = New SizeF(e.Graphics.MeasureString(s, frt))
        bg = New SolidBrush(Color.Black)
        pt1 = New Point(50, y)
        e.Graphics.DrawString(s, frt, bg, pt1)
        s = "LEDGER NAME"
        sg = New SizeF(e.Graphics.MeasureString(s, frt))
        bg = New SolidBrush(Color.Black)
        pt1 = New Point(120, y)
        e.Graphics.DrawString(s, frt, bg, pt1)
        s = "MOBILE"
        sg = New SizeF(e.Graphics.MeasureString(s, frt))
        bg = New SolidBrush(Color.Black)
        pt1 = New Point(420, y)
        e.Graphics.DrawString(s, frt, bg, pt1)

        s = "PHONE"
        sg = New SizeF(e.Graphics.MeasureString(s, frt))
        bg = New SolidBrush(Color.Black)
        pt1 = New Point(550, y)
        e.Graphics.DrawString(s, frt, bg, pt1)

        y += 20
        pt1 = New Point(50, y)
        pt2 = New Point(800, y)
        e.Graphics.DrawLine(p1, pt1, pt2)
        ' Stepping back 15 means the first row's +18 advance lands it 3 units below the
        ' column-heading rule.
        y -= 15
        frt1 = New Font("Arial", 12, FontStyle.Bold)
        j = 0
        ' curRow is 1-based, hence the i - 1 index into Rows. If curRow is already past the row
        ' count, no rows are drawn.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The "tp" column picks how a row is drawn; a row with any other value draws nothing
            ' and does not count toward j.
            If repDr("tp") = "group" Then
                frt = New Font("Arial", 11, FontStyle.Bold)
                j += 1
                y += 18
                s = repDr("sno")
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                ' The serial number is right-aligned in a 40-wide slot ending at x=90; ledger rows
                ' further down use a 50-wide slot ending at x=100.
                pt1 = New Point(50 + (40 - sg.Width), y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()
                ' Concatenating "" lets a null group name print as empty text, and Mid keeps at
                ' most the first 50 characters.
                s = Mid(repDr("parnam") & "", 1, 50)
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                pt1 = New Point(120, y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()
                frt.Dispose()
            ElseIf repDr("tp") = "ledger" Then
                frt = New Font("Arial", 8, FontStyle.Regular)
                j += 1
                y += 18
                s = repDr("sno")
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                pt1 = New Point(50 + (50 - sg.Width), y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()
                ' The name is cut to 25 characters, the city is appended in parentheses when
                ' present, and the result is cut again to 40; "ABC TRADERS" in "PUNE" prints as
                ' "ABC TRADERS (PUNE)".
                s = Mid(repDr("lname") & "", 1, 25)
                If Not IsDBNull(repDr("city")) AndAlso repDr("city").ToString.Length > 0 Then
                    s = Trim(s) & " (" & repDr("city") & ")"
                End If
                s = Mid(s, 1, 40)
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                pt1 = New Point(120, y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()

                s = repDr("mobile") & ""
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                pt1 = New Point(420, y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()

                ' The non-empty numbers among the four are joined with ", ". For example, "1", "2",
                ' "3", "4" gives "1, 2, 3, 4".
                s = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1"))
                sg = New SizeF(e.Graphics.MeasureString(s, frt))
                bg = New SolidBrush(Color.Black)
                pt1 = New Point(550, y)
                e.Graphics.DrawString(s, frt, bg, pt1)
                bg.Dispose()
                frt.Dispose()

            ElseIf repDr("tp") = "line" Then
                ' Separator rows count toward the page's row limit like data rows, but their rule
                ' starts at x=150, not 50.
                j += 1
                y += 19
                pt1 = New Point(150, y)
                pt2 = New Point(800, y)
                e.Graphics.DrawLine(p1, pt1, pt2)
            End If
            ' Once rowPerPage rows are counted, curRow is set to the row after the last one drawn,
            ' so the next PrintPage call continues from there.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        y += 25
        pt1 = New Point(50, y)
        pt2 = New Point(800, y)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ' Whether another page follows depends only on curPage versus totalPage, not on how many
        ' rows remain. Exit Sub skips the totals, end marker and counter reset on every page
        ' except the last.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            y += 10
            frt = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage

            sg = New SizeF(e.Graphics.MeasureString(s, frt))
            bg = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sg.Width), y)
            e.Graphics.DrawString(s, frt, bg, pt1)
            Exit Sub
        End If

        y += 10
        frt = New Font("Arial", 10, FontStyle.Bold)
        ' Group and ledger totals print only when the report is indexed on "AC.GROUP". The values
        ' shown are whatever totalg and totall hold.
        If txtIndexOn.Text = "AC.GROUP" Then
            s = "TOTAL GROUP : " & totalg
            sg = New SizeF(e.Graphics.MeasureString(s, frt))
            bg = New SolidBrush(Color.Black)
            pt1 = New Point(50, y)
            e.Graphics.DrawString(s, frt, bg, pt1)

            s = "TOTAL LEDGER : " & totall
            sg = New SizeF(e.Graphics.MeasureString(s, frt))
            bg = New SolidBrush(Color.Black)
            pt1 = New Point(400, y)
            e.Graphics.DrawString(s, frt, bg, pt1)

            y += 19
            pt1 = New Point(50, y)
            pt2 = New Point(800, y)
            e.Graphics.DrawLine(p1, pt1, pt2)
        End If

        y += 1
        frt3 = New Font("Arial", 7, FontStyle.Regular)
        s = "**** End of document ****"
        sg = New SizeF(e.Graphics.MeasureString(s, frt3))
        bg = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (750 - sg.Width), y)
        e.Graphics.DrawString(s, frt3, bg, pt1)
        ' "N" suppresses the print stamp, "D" prints the date only and "T" prints the date and
        ' time. The stamp shares the end marker's line at the left edge.
        If setting.PrintReportDateTime <> "N" Then
            If setting.PrintReportDateTime = "D" Then
                s = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                s = "Print On : " + Format(Now(), "dd-MMM-yyyy HH:mm:ss")
            End If
            sg = New SizeF(e.Graphics.MeasureString(s, frt3))
            bg = New SolidBrush(Color.Black)
            pt1 = New Point(50, y)
            e.Graphics.DrawString(s, frt3, bg, pt1)
        End If
        ' Resetting the counters lets a later print or preview of the same report start again from
        ' the first row on page 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False

    End Sub

End Class
