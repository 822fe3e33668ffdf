' Draws one printed page of the ledger credit-limit list and is meant to be called once per page
' as a PrintPage handler. Each page gets an optional page number, the company heading, a title and
' column captions, then report rows from repDt starting at curRow until rowPerPage rows are used.
' Rows are typed by their tp column as group headings, shaded-alternate ledger lines or separator
' rules. Paging state lives in the form fields curRow, curPage and totalPage, which this method
' advances and then resets to 1 after the last page so the next print run starts from the top.
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    Sub report_LEDGER_CREDITLIMIT_Print(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim pt As Double = 0
        Dim pWord As String = String.Empty
        Dim pY, pLen As Double
        Dim linePen As Pen
        Dim silverBrush As SolidBrush
        Dim startPoint As Point, endPoint As Point
        Dim drawFont As Font
        Dim textSize As SizeF

        Dim str As String = String.Empty

        ' The page number appears only on multi-page reports and is right-aligned so its text ends
        ' at x=800, for example "Page : 2 of 3".
        If (totalPage > 1) Then
            'print page no.
            str = "Page : " & curPage & " of " & totalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            silverBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - textSize.Width), 10)
            e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
        End If

        ' pY is the running vertical cursor in page units; every block below adds its own spacing
        ' to it before drawing.
        pY = 30


        'print company name
        drawFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, drawFont))
        silverBrush = New SolidBrush(Color.Blue)
        ' Centres text within the 50 to 800 band: a heading 300 wide starts at 50 + (750 - 300) /
        ' 2 = 275.
        startPoint = New Point(50 + ((750 - textSize.Width) / 2), pY)
        e.Graphics.DrawString(CompanyModule.compname, drawFont, silverBrush, startPoint)

        drawFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        ' The address and phone lines reuse the 10pt Arial font and are spaced 20 apart under the
        ' 24pt name.
        pY = pY + 40
        textSize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - textSize.Width) / 2), pY)
        e.Graphics.DrawString(CompanyModule.companyadd, drawFont, silverBrush, startPoint)

        pY = pY + 20
        textSize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - textSize.Width) / 2), pY)
        e.Graphics.DrawString(CompanyModule.companyAdd1, drawFont, silverBrush, startPoint)

        pY = pY + 20
        textSize = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - textSize.Width) / 2), pY)
        e.Graphics.DrawString(CompanyModule.compphon, drawFont, silverBrush, startPoint)


        pY = pY + 30
        'print report title
        str = "CREDIT LIMIT LIST OF LEDGER"
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((750 - textSize.Width) / 2), pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

        'print a line
        linePen = New Pen(Color.Black, 1)
        pY = pY + 25
        startPoint = New Point(50, pY)
        endPoint = New Point(800, pY)
        e.Graphics.DrawLine(linePen, startPoint, endPoint)
        pY = pY + 10

        'print column caption
        drawFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        str = "S.NO."
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50, pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

        str = "LEDGER NAME"
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(120, pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)


        ' pt is the horizontal column cursor. The TIN column at 420 is added only for "BOTH" or
        ' "TIN ONLY", pushing the later columns right by 100.
        pt = 420
        If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then
            str = "TIN No."
            textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            silverBrush = New SolidBrush(Color.Black)
            startPoint = New Point(pt, pY)
            e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

            pt += 100
        End If


        str = "AMOUNT"
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        ' Numeric captions are right-aligned in a 95-wide cell starting at pt. Without TIN the
        ' right edges are 515, 585 and 655; with TIN they are 615, 685 and 755.
        startPoint = New Point(pt + (95 - textSize.Width), pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
        pt += 70

        str = "BILLS"
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(pt + (95 - textSize.Width), pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
        pt += 70

        str = "DAYS"
        textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        silverBrush = New SolidBrush(Color.Black)
        startPoint = New Point(pt + (95 - textSize.Width), pY)
        e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
        pY = pY + 20

        startPoint = New Point(50, pY)
        endPoint = New Point(800, pY)
        e.Graphics.DrawLine(linePen, startPoint, endPoint)
        ' Backs the cursor up 15 so the first row, which adds 18, lands 3 below the caption rule.
        pY -= 15

        Dim drawFont2 As Font
        drawFont2 = New Font("Arial", 12, FontStyle.Bold)

        ' Despite its name, totAmt counts ledger rows on this page to alternate shading. It is
        ' local, so the pattern restarts on each page.
        Dim totAmt As Double = 0


        ' ppline counts group, ledger and line rows alike against rowPerPage.
        Dim ppline As Integer = 0
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim ledgerFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        Dim shadeBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))


        ' curRow is 1-based, hence the i - 1 index. On a continuation page it resumes where the
        ' previous page stopped.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' The tp value selects the layout. Any other value draws nothing and does not count
            ' toward the page.
            If repDr.Item("tp") = "group" Then
                drawFont = groupFont
                ppline += 1
                pY += 18
                str = repDr.Item("sno")
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                ' Group serial numbers are right-aligned to end at x=90. Ledger serials end at
                ' x=100.
                startPoint = New Point(50 + ((40 - textSize.Width)), pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

                str = Mid(repDr.Item("parnam") & "", 1, 50)
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(120, pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
            ElseIf repDr.Item("tp") = "ledger" Then
                drawFont = ledgerFont
                ppline += 1
                pY += 18
                totAmt += 1

                ' Every second ledger row on the page, the 2nd, 4th and so on, gets a light band
                ' 15 high, drawn first so the text sits on top.
                If totAmt Mod 2 = 0 Then
                    Dim fillRect As New RectangleF(50, pY - 2, 750, 15)
                    Dim backBrush As Brush = shadeBrush
                    e.Graphics.FillRectangle(backBrush, fillRect)
                End If

                str = repDr.Item("sno")
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(50 + ((50 - textSize.Width)), pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

                ' The name is cut to 25 characters before a non-empty city is appended in
                ' brackets. The whole string is then cut to 40, so a long city can lose its
                ' closing bracket.
                str = Mid(repDr.Item("lname") & "", 1, 25)
                If (Not IsDBNull(repDr!city)) AndAlso repDr!city.ToString.Length > 0 Then
                    str = Trim(str) + " (" & repDr!city & ")"
                End If
                str = Mid(str, 1, 40)
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(120, pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)


                ' The column cursor is reset for each row so the values line up under the captions
                ' placed by the same TIN test.
                pt = 420
                If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then
                    str = repDr.Item("tin") & ""
                    textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                    silverBrush = rowBrush
                    startPoint = New Point(pt, pY)
                    e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

                    pt += 100
                End If

                ' Val turns the field text into a number, and a zero or non-numeric limit prints
                ' as a blank cell.
                If Val(repDr.Item("LIMIT")) > 0 Then
                    str = Format(Val(repDr.Item("limit") & String.Empty), currencyFormat)
                Else
                    str = String.Empty
                End If
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(pt + (95 - textSize.Width), pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
                pt += 70

                'bills
                If Val(repDr.Item("no1")) > 0 Then
                    str = repDr.Item("no1") & String.Empty
                Else
                    str = String.Empty
                End If
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(pt + (95 - textSize.Width), pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
                pt += 70

                ' The days value no2 is printed only when the bill count no1 is positive.
                If Val(repDr.Item("no1")) > 0 Then
                    str = repDr.Item("no2") & String.Empty
                Else
                    str = String.Empty
                End If
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = rowBrush
                startPoint = New Point(pt + (95 - textSize.Width), pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

            ElseIf repDr.Item("tp") = "line" Then
                ppline += 1
                pY += 19
                startPoint = New Point(150, pY)
                endPoint = New Point(800, pY)
                e.Graphics.DrawLine(linePen, startPoint, endPoint)
            End If
            ' The row just drawn belongs to this page, so the next page starts at i + 1. If the
            ' loop runs out of rows first, curRow is left unchanged.
            If ppline >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' These per-row fonts and brushes are shared across all rows, so they are released only
        ' after the loop.
        groupFont.Dispose()
        ledgerFont.Dispose()
        rowBrush.Dispose()
        shadeBrush.Dispose()

        pY = pY + 25
        startPoint = New Point(50, pY)
        endPoint = New Point(800, pY)
        e.Graphics.DrawLine(linePen, startPoint, endPoint)

        ' Whether another page follows is decided by totalPage alone, not by rows remaining, so
        ' totalPage must match how many rowPerPage-sized pages repDt fills.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            pY = pY + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            silverBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - textSize.Width), pY)
            e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
        Else


            pY = pY + 10

            'end of document
            drawFont = New Font("Arial", 10, FontStyle.Bold)
            ' Group and ledger totals come from totalg and totall and appear only on the last page
            ' when the index is by account group.
            If txtIndexOn.Text = "AC.GROUP" Then
                str = "TOTAL GROUP : " & totalg
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

                str = "TOTAL LEDGER : " & totall
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = New SolidBrush(Color.Black)
                startPoint = New Point(400, pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

                pY = pY + 19
                'print a line
                startPoint = New Point(50, pY)
                endPoint = New Point(800, pY)
                e.Graphics.DrawLine(linePen, startPoint, endPoint)
            End If
            ' The end marker is right-aligned to x=800, and the optional print date shares this
            ' baseline at the left edge.
            pY = pY + 1
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            silverBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - textSize.Width), pY)
            e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)

            ' "D" prints the date only and "T" prints the date and time; "N" suppresses the stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                silverBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, pY)
                e.Graphics.DrawString(str, drawFont, silverBrush, startPoint)
            End If

            ' Resetting the paging fields lets the same document be printed or previewed again
            ' from the first row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        linePen.Dispose()
    End Sub

End Class
