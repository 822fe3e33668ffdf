' Prints one page of a ledger phonebook report each time this PrintPage handler runs. It draws a
' centred company header, the column headings, and then rows of repDt starting at curRow. Each
' row's "tp" column picks its layout: "group", "ledger" or "line". Each of those rows counts
' toward rowPerPage, and when that limit is reached curRow moves forward so the next call resumes
' there. curPage and totalPage drive the page label and HasMorePages. On the final page the
' handler draws the totals, the end marker and an optional print date, then resets curRow and
' curPage to 1.
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    Public Sub report_ROUT_PHONEBOOK_Print(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
        Dim topMargin As Double
        Dim pkCode As String = String.Empty
        Dim w, h As Single

        Dim I As Integer
        Dim Y1 As Double
        Dim Font As Font
        Dim Brush As System.Drawing.SolidBrush
        Dim point As Point, pointto As Point
        Dim pen As System.Drawing.Pen
        Dim drow As DataRow
        Dim counter As Integer
        Dim text As String = String.Empty

        ' The page label appears only on multi-page reports. It is right-aligned so its right edge
        ' ends at x=800 (50 + 750): a 150-wide label starts at x=650.
        If totalPage > 1 Then
            text = "Page : " & curPage & " of " & totalPage
            Font = New Font("Courier New", 10, FontStyle.Regular)
            Dim size As SizeF = e.Graphics.MeasureString(text, Font)
            Brush = New SolidBrush(Color.Black)
            point = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(text, Font, Brush, point)
        End If
        topMargin = 30
        Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim size1 As SizeF = e.Graphics.MeasureString(compname, Font)
        Brush = New SolidBrush(Color.Blue)
        ' Header lines are centred in the 50–800 band with 50 + (750 - width) / 2. For example, a
        ' 300-wide name starts at x=275.
        point = New Point(CInt(50 + (750 - size1.Width) / 2), CInt(topMargin))
        e.Graphics.DrawString(compname, Font, Brush, point)
        Font = New Font("Arial", 10, FontStyle.Regular)
        topMargin += 40
        size1 = e.Graphics.MeasureString(companyadd, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size1.Width) / 2), CInt(topMargin))
        e.Graphics.DrawString(companyadd, Font, Brush, point)
        topMargin += 20
        size1 = e.Graphics.MeasureString(companyAdd1, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size1.Width) / 2), CInt(topMargin))
        e.Graphics.DrawString(companyAdd1, Font, Brush, point)


        topMargin += 20
        size1 = e.Graphics.MeasureString(compphon, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size1.Width) / 2), CInt(topMargin))
        e.Graphics.DrawString(compphon, Font, Brush, point)

        topMargin += 30
        text = "PHONEBOOK OF LEDGER"
        Font = New Font("Courier New", 14, FontStyle.Bold)
        size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(CInt(50 + (750 - size1.Width) / 2), CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)

        pen = New Pen(Color.Black, 1)
        topMargin += 25
        point = New Point(50, CInt(topMargin)) : pointto = New Point(800, CInt(topMargin))
        e.Graphics.DrawLine(pen, point, pointto)
        topMargin += 10
        Font = New Font("Courier New", 12, FontStyle.Bold)
        text = "S.NO."
        size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(50, CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)


        text = "LEDGER NAME"
        size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(120, CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)
        text = "MOBILE"
        size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(420, CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)
        text = "PHONE"
        size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        point = New Point(550, CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)
        topMargin += 20
        point = New Point(50, CInt(topMargin)) : pointto = New Point(800, CInt(topMargin))
        e.Graphics.DrawLine(pen, point, pointto)
        ' Backing up 15 offsets the 18 that each row adds before drawing, so the first row sits 3
        ' units below the heading rule.
        topMargin -= 15
        Dim printFont1 As New Font("Arial", 12, FontStyle.Bold)
        counter = 0
        ' This font and brush are created once and shared by every row on the page, then disposed
        ' after the loop.
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        For I = curRow To repDt.Rows.Count
            repDr = repDt.Rows(I - 1)
            If repDr("tp") = "group" Then
                Font = groupFont
                counter += 1
                topMargin += 18
                text = repDr("sno") : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                ' Group serial numbers are right-aligned to end at x=90. Ledger serials end at
                ' x=100, which sets them slightly further right.
                point = New Point(CInt(50 + (40 - size1.Width)), CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
                ' Appending "" turns a DBNull name into an empty string before Mid cuts it to 50
                ' characters.
                text = Mid(repDr("parnam") & "", 1, 50) : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                point = New Point(120, CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
            ElseIf repDr("tp") = "ledger" Then
                Font = rowFont
                counter += 1
                topMargin += 18
                text = repDr("sno") : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                point = New Point(CInt(50 + (50 - size1.Width)), CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
                ' The name is cut to 25 characters before the city is appended in parentheses. The
                ' combined text is then cut to 40, so a 25-character name leaves room for 15
                ' characters of " (city)" (13 of the city itself), and a longer city loses its
                ' tail.
                text = Mid(repDr("lname") & "", 1, 25)
                If Not IsDBNull(repDr("city")) AndAlso repDr("city").ToString.Length > 0 Then
                    text = Trim(text) & " (" & repDr("city") & ")"
                End If
                text = Mid(text, 1, 40) : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                point = New Point(120, CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
                text = repDr("mobile") & "" : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                point = New Point(420, CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
                ' The non-empty numbers among the four are joined with ", ". For example, "111" and
                ' "222" print as "111, 222".
                text = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1")) : size1 = e.Graphics.MeasureString(text, Font)
                Brush = rowBrush
                point = New Point(550, CInt(topMargin))
                e.Graphics.DrawString(text, Font, Brush, point)
            ElseIf repDr("tp") = "line" Then
                counter += 1
                topMargin += 19
                point = New Point(150, CInt(topMargin)) : pointto = New Point(800, CInt(topMargin))
                e.Graphics.DrawLine(pen, point, pointto)
            End If

            ' Stopping here records the next unprinted row. With rowPerPage 40 and curRow 1, the
            ' loop exits at I=40 and the next page starts at row 41.
            If counter >= rowPerPage Then
                curRow = I + 1 : Exit For
            End If
        Next
        groupFont.Dispose()
        rowFont.Dispose()
        rowBrush.Dispose()
        topMargin += 25
        point = New Point(50, CInt(topMargin)) : pointto = New Point(800, CInt(topMargin))
        e.Graphics.DrawLine(pen, point, pointto)
        ' Whether another page follows depends only on curPage against totalPage, not on how many
        ' rows remain. Exit Sub skips the totals and the reset below, so curRow and curPage carry
        ' over to the next call.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            topMargin += 10
            Font = New Font("Arial", 10, FontStyle.Regular)
            text = "Continue on Page " & curPage
            size1 = e.Graphics.MeasureString(text, Font)
            Brush = New SolidBrush(Color.Black)
            point = New Point(CInt(50 + (750 - size1.Width)), CInt(topMargin))
            e.Graphics.DrawString(text, Font, Brush, point)
            Exit Sub
        End If
        topMargin += 10

        Font = New Font("Arial", 10, FontStyle.Bold)
        ' Group and ledger totals, and the rule under them, are printed only when the index field
        ' reads "AC.GROUP".
        If txtIndexOn.Text = "AC.GROUP" Then
            text = "TOTAL GROUP : " & totalg : size1 = e.Graphics.MeasureString(text, Font)
            Brush = New SolidBrush(Color.Black)
            point = New Point(50, CInt(topMargin))
            e.Graphics.DrawString(text, Font, Brush, point)
            text = "TOTAL LEDGER : " & totall : size1 = e.Graphics.MeasureString(text, Font)
            Brush = New SolidBrush(Color.Black)
            point = New Point(400, CInt(topMargin))
            e.Graphics.DrawString(text, Font, Brush, point)


            topMargin += 19
            point = New Point(50, CInt(topMargin)) : pointto = New Point(800, CInt(topMargin))
            e.Graphics.DrawLine(pen, point, pointto)
        End If
        topMargin += 1
        Font = New Font("Arial", 7, FontStyle.Regular)
        text = "**** End of document ****" : size1 = e.Graphics.MeasureString(text, Font)
        Brush = New SolidBrush(Color.Black)
        ' Right-aligned to end at x=800, the same as the page label.
        point = New Point(CInt(50 + (750 - size1.Width)), CInt(topMargin))
        e.Graphics.DrawString(text, Font, Brush, point)

        ' "D" prints only the date and "T" the date with time. The text shares the end marker's
        ' line but starts at the left margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                text = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                text = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size1 = e.Graphics.MeasureString(text, Font)
            Brush = New SolidBrush(Color.Black)
            point = New Point(50, CInt(topMargin))
            e.Graphics.DrawString(text, Font, Brush, point)
        End If
        ' Resetting here means a later print run of the same form starts again from the first row
        ' and page one.
        curRow = 1 : curPage = 1
        e.HasMorePages = False
    End Sub

End Class
