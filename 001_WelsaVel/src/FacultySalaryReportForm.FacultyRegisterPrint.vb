' Renders one page of the faculty salary register each time the print engine raises its page
' event. Each page gets a centered company header and title, column headings, a slice of rows from
' repDt, and then either a continuation note or the closing totals. Paging state lives in
' form-level fields shared across calls: curRow marks the next 1-based row to draw, curPage and
' totalPage drive the page counter, and rowPerPage caps the rows per page. Those fields must be
' set before printing starts. The last page resets curRow and curPage to 1 so a later print begins
' from the top.
Partial Public Class FacultySalaryReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one PrintPage event. Layout uses a fixed band from x=50 to x=800, which is 750 wide.
    ''' cw is the running vertical position and is increased before each element, so items stack
    ''' downward. HasMorePages is set on every call to tell the print engine whether to call again.
    ''' </summary>
    Public Sub report_FacultyRegisterPrint(sender As Object, e As Printing.PrintPageEventArgs)
        Dim reqId As String = String.Empty

        Dim cw As Double
        Dim pn As Pen
        Dim brush As SolidBrush
        Dim point, point1 As Point
        Dim headerFont As Font
        Dim drawSizef As SizeF
        Dim strVal As String = String.Empty

        ' The page counter appears only for multi-page reports and is right-aligned to x=800. With
        ' a text width of 150, x = 50 + (750 - 150) = 650.
        If totalPage > 1 Then
            strVal = "Page : " & curPage & " of " & totalPage
            headerFont = New Font("Courier New", 10, FontStyle.Regular)
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - drawSizef.Width), 10)
            e.Graphics.DrawString(strVal, headerFont, brush, point)
        End If


        cw = 30
        headerFont = New Font("Times New Roman", 24, FontStyle.Bold)
        drawSizef = e.Graphics.MeasureString(compname, headerFont)
        brush = New SolidBrush(Color.Blue)
        ' Centered within the band: a name measuring 300 wide lands at 50 + (750 - 300) / 2 = 275.
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(compname, headerFont, brush, point)

        headerFont = New Font("Arial", 10, FontStyle.Regular)
        cw = cw + 40
        drawSizef = e.Graphics.MeasureString(CompanyAdd, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(CompanyAdd, headerFont, brush, point)

        cw = cw + 20
        drawSizef = e.Graphics.MeasureString(CompanyAdd1, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(CompanyAdd1, headerFont, brush, point)

        cw = cw + 20
        drawSizef = e.Graphics.MeasureString(compphon, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(compphon, headerFont, brush, point)

        cw = cw + 20
        drawSizef = e.Graphics.MeasureString(compemail, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(compemail, headerFont, brush, point)

        cw = cw + 30
        ' CDate needs repDateFrom and repDateTo to hold values convertible to dates; otherwise the
        ' conversion throws before anything below it is drawn.
        strVal = "FACULTY SALARY REGISTER" & " From " & Format(CDate(repDateFrom), "dd-MM-yyyy") & " To " & Format(CDate(repDateTo), "dd-MM-yyyy")
        headerFont = New Font("Courier New", 14, FontStyle.Bold)
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + ((750 - drawSizef.Width) / 2), cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)


        pn = New Pen(Color.Black, 1)


        cw = cw + 20
        point = New Point(50, cw)
        point1 = New Point(800, cw)
        e.Graphics.DrawLine(pn, point, point1)

        cw = cw + 5
        headerFont = New Font("Courier New", 12, FontStyle.Bold)
        strVal = "S.NO."
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(50, cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        strVal = "FACULTY NAME"
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(120, cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        strVal = "STATION"
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(400, cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        strVal = "UNIT"
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned so each ends at a fixed edge: UNIT at 595, RATE at
        ' 695 and AMOUNT at 795. For a heading 40 wide, x = 505 + (90 - 40) = 555, ending at 595.
        ' The data values below use the same formulas, so headings and figures line up.
        point = New Point(505 + (90 - drawSizef.Width), cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        strVal = "RATE"
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(605 + (90 - drawSizef.Width), cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        strVal = "AMOUNT"
        drawSizef = e.Graphics.MeasureString(strVal, headerFont)
        brush = New SolidBrush(Color.Black)
        point = New Point(705 + (90 - drawSizef.Width), cw)
        e.Graphics.DrawString(strVal, headerFont, brush, point)

        cw = cw + 20
        point = New Point(50, cw)
        point1 = New Point(800, cw)
        e.Graphics.DrawLine(pn, point, point1)

        ' Backs up 10 so the first row, placed at cw + 18, sits 8 below the heading rule rather
        ' than 18.
        cw = cw - 10
        ' Rowcnt is local, so it starts at zero on every page. It counts only rows whose tp is
        ' main or sub; rows of any other type are passed over without using a slot.
        Dim Rowcnt As Integer

        headerFont = New Font("Arial", 12, FontStyle.Bold)
        Dim loopTo As Integer = repDt.Rows.Count
        ' curRow is 1-based, hence the i - 1 index. The loop runs to the last row of repDt unless
        ' the page fills first.
        For i As Integer = curRow To loopTo

            repDr = repDt.Rows(i - 1)

            If repDr("tp") = "main" Then
                ' The font is rebuilt per row so its size and style follow the row type. The brush
                ' created earlier for the header is reused, with only its color set.
                headerFont.Dispose()
                headerFont = New Font("Arial", 9, FontStyle.Bold)
                Rowcnt = Rowcnt + 1

                cw = cw + 18
                ' The serial number is cut to 20 characters and right-aligned to end at x=100.
                strVal = Microsoft.VisualBasic.Mid(repDr("sno"), 1, 20)
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(50 + (50 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = Microsoft.VisualBasic.Mid(repDr("lname"), 1, 30)
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(120, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                ' A null city on a main row prints as a blank cell.
                If IsDBNull(repDr("city")) = False Then
                    strVal = Microsoft.VisualBasic.Mid(repDr("city"), 1, 12)
                Else
                    strVal = ""
                End If
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(400, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                ' Val turns the quantity text into a number, so zero, including text such as 0.00,
                ' prints as a dash instead of the figure.
                If Val(repDr("qty")) <> 0 Then
                    strVal = repDr("qty")
                Else
                    strVal = "-"
                End If
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(505 + (90 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = repDr("amount")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(705 + (90 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)
            ElseIf repDr("tp") = "sub" Then

                ' Detail rows use a smaller italic font and are shifted 10 to the right of main
                ' rows, which indents them visually.
                headerFont.Dispose()
                headerFont = New Font("Arial", 8, FontStyle.Italic)
                Rowcnt = Rowcnt + 1

                cw = cw + 18
                strVal = repDr("sno")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(60 + (50 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                ' The name and city share one cell, so a sub row has no separate station column.
                ' Its edate, qtyIn and qtyOut values fill the x positions 350, 420 and 480
                ' instead.
                strVal = Microsoft.VisualBasic.Mid(repDr("lname"), 1, 30) & " (" & repDr("city") & ")"
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(130, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = repDr("edate")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(350, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = repDr("qtyIn")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(420, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = repDr("qtyOut")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(480, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                If Val(repDr("qty")) <> 0 Then
                    strVal = repDr("qty")
                Else
                    strVal = "-"
                End If
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(505 + (90 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                ' Only sub rows print a rate; main rows leave the RATE column empty.
                If Val(repDr("rate")) <> 0 Then
                    strVal = repDr("rate")
                Else
                    strVal = "-"
                End If
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(605 + (90 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)

                strVal = repDr("amount")
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush.Color = Color.Black
                point = New Point(705 + (90 - drawSizef.Width), cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)


            End If


            ' When the page's quota is reached, curRow is moved past the row just drawn so the
            ' next call resumes there. Example: with curRow 1 and rowPerPage 40, if the 40th
            ' counted row is at i = 43, curRow becomes 44.
            If Rowcnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        cw = cw + 25
        point = New Point(50, cw)
        point1 = New Point(800, cw)
        e.Graphics.DrawLine(pn, point, point1)

        ' Whether another page follows depends only on curPage compared with totalPage, both set
        ' outside this method, not on whether rows remain in repDt.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            cw = cw + 10
            headerFont = New Font("Arial", 10, FontStyle.Regular)
            strVal = "Continue on Page " & curPage
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            ' Right-aligned to end at x=800, below the closing rule.
            point = New Point(50 + ((750 - drawSizef.Width)), cw)
            e.Graphics.DrawString(strVal, headerFont, brush, point)
        Else
            cw = cw + 10
            headerFont = New Font("Arial", 10, FontStyle.Bold)
            strVal = "Totals : "
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            point = New Point(400, cw)
            e.Graphics.DrawString(strVal, headerFont, brush, point)


            ' Setting.Deci sets the number of decimal places: with Deci = 2 the pattern is 0.00,
            ' so a total of 1234.5 prints as 1234.50. totQty and totAmo are accumulated outside
            ' this method. The totals are right-aligned to x=600 and x=800.
            strVal = Format(totQty, "0." & New String("0", Setting.Deci))
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            point = New Point(500 + (100 - drawSizef.Width), cw)
            e.Graphics.DrawString(strVal, headerFont, brush, point)

            strVal = Format(totAmo, "0." & New String("0", Setting.Deci))
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            point = New Point(700 + (100 - drawSizef.Width), cw)
            e.Graphics.DrawString(strVal, headerFont, brush, point)


            cw = cw + 19
            point = New Point(50, cw)
            point1 = New Point(800, cw)
            e.Graphics.DrawLine(pn, point, point1)
            cw = cw + 1
            headerFont = New Font("Arial", 7, FontStyle.Regular)
            strVal = "**** End of document ****"
            drawSizef = e.Graphics.MeasureString(strVal, headerFont)
            brush = New SolidBrush(Color.Black)
            ' The end marker is right-aligned, while the print date, when enabled, is drawn at the
            ' same height from the left edge.
            point = New Point(50 + ((750 - drawSizef.Width)), cw)
            e.Graphics.DrawString(strVal, headerFont, brush, point)

            ' N suppresses the print stamp, D prints only today's date, and T adds the time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strVal = "Print On : " & Format(Date.Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strVal = "Print On : " & Format(Date.Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                drawSizef = e.Graphics.MeasureString(strVal, headerFont)
                brush = New SolidBrush(Color.Black)
                point = New Point(50, cw)
                e.Graphics.DrawString(strVal, headerFont, brush, point)
            End If

            e.HasMorePages = False
            ' Resets paging so printing or previewing again starts from the first row and page.
            curRow = 1
            curPage = 1
        End If

    End Sub

End Class
