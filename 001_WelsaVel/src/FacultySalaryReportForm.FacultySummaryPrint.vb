' Draws one page of a faculty salary summary in response to a print-page event, and runs again for
' each further page while it sets HasMorePages. Each page repeats the company heading, the titled
' date range and the column headings, then prints rows of the shared table repDt, starting at
' curRow. curPage against totalPage decides whether the page ends with a continuation note or with
' the totals from totQty and totAmo and an end marker. curRow and curPage carry the position
' between calls, so both must be 1 before the first page, and the last page sets them back to 1.
Imports System.Data.SqlClient
Partial Public Class FacultySalaryReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Everything is laid out in a band from x=50 to x=800 (50 plus a width of 750). Centred text
    ''' uses 50 + (750 - width) / 2, and right-aligned text uses 50 + (750 - width).
    ''' </summary>
    Sub report_FacultySummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim qry As String = String.Empty
        Dim reportfont As Font
        Dim size As SizeF
        Dim brush As SolidBrush
        Dim pt As System.Drawing.Point
        Dim s As String = String.Empty
        ' The page counter is only drawn when there is more than one page, at y=10 above the
        ' heading.
        If totalPage > 1 Then
            s = "Page : " & curPage & " of " & totalPage
            reportfont = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(s, reportfont, brush, pt)
        End If
        ' top is the running vertical position. With the steps below, the address goes at 70, the
        ' phone at 110, the email at 130, the title at 160, the first rule at 180 and the column
        ' headings at 185.
        Dim top As Double
        top = 30
        reportfont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, reportfont)
        brush = New SolidBrush(Color.Blue)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(compname, reportfont, brush, pt)
        reportfont = New Font("Arial", 10, FontStyle.Regular)
        top = top + 40
        size = e.Graphics.MeasureString(companyadd, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(companyadd, reportfont, brush, pt)
        top = top + 20
        size = e.Graphics.MeasureString(companyAdd1, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(companyAdd1, reportfont, brush, pt)
        top = top + 20
        size = e.Graphics.MeasureString(compphon, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(compphon, reportfont, brush, pt)

        top = top + 20
        size = e.Graphics.MeasureString(compemail, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(compemail, reportfont, brush, pt)

        top = top + 30
        ' The date range comes from repDateFrom and repDateTo, so the same range appears on every
        ' page.
        s = "FACULTY SALARY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        reportfont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(s, reportfont, brush, pt)
        Dim pen As New Pen(Color.Black, 1)
        top = top + 20
        Dim pt1 As New System.Drawing.Point(50, top)
        Dim pt2 As New System.Drawing.Point(800, top)
        e.Graphics.DrawLine(pen, pt1, pt2)


        '''''''''''''''''''''''' ITEM LINE
        top = top + 5
        ' Column headings use the same x positions as the data rows. UNIT, RATE and AMOUNT are
        ' right-aligned to 595, 695 and 795, so headings and figures share a right edge.
        reportfont = New Font("Courier New", 12, FontStyle.Bold)
        s = "S.NO."
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(50, top)
        e.Graphics.DrawString(s, reportfont, brush, pt)
        s = "FACULTY NAME"
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(120, top)
        e.Graphics.DrawString(s, reportfont, brush, pt)

        s = "STATION"
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(400, top)
        e.Graphics.DrawString(s, reportfont, brush, pt)

        s = "UNIT"
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(505 + (90 - size.Width), top)
        e.Graphics.DrawString(s, reportfont, brush, pt)

        s = "RATE"
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(605 + (90 - size.Width), top)
        e.Graphics.DrawString(s, reportfont, brush, pt)
        s = "AMOUNT"
        size = e.Graphics.MeasureString(s, reportfont)
        brush = New SolidBrush(Color.Black)
        pt = New Point(705 + (90 - size.Width), top)
        e.Graphics.DrawString(s, reportfont, brush, pt)

        top = top + 20
        pt1 = New System.Drawing.Point(50, top)
        pt2 = New System.Drawing.Point(800, top)
        e.Graphics.DrawLine(pen, pt1, pt2)
        ' Moving back 10 means the first row's +18 step lands it 8 units below the rule: with the
        ' header rule at 205, the first row is at 213.
        top = top - 10
        Dim f1 As Font
        f1 = New Font("Arial", 12, FontStyle.Bold)
        ''''''''''''''''''''''END ITEM LINE
        Dim prn As Integer = 0

        ' r is 1-based and continues from curRow, so a later page picks up where the previous one
        ' stopped. prn counts only rows actually drawn on this page.
        For r As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(r - 1)
            ' Rows are printed by type. "main" rows use bold 9pt and "sub" rows use italic 8pt
            ' with the name indented 10 units. Rows with any other tp value are skipped and do not
            ' count toward rowPerPage.
            If repDr.Item("tp") = "main" Then
                ' The font from the previous row or header is disposed before a new one replaces
                ' it.
                reportfont.Dispose()
                reportfont = New Font("Arial", 9, FontStyle.Bold)
                prn = prn + 1
                top = top + 18
                ' Mid truncates text to fit its column: 20 characters for the serial number, 30
                ' for the name and 12 for the city. Sub rows print their serial number
                ' untruncated.
                s = Mid(repDr.Item("sno"), 1, 20)
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                ' The serial number is right-aligned inside the 50-unit column that ends at x=100.
                pt = New Point(50 + (50 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                s = Mid(repDr.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(120, top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                ' A null city prints as an empty cell instead of failing the conversion to text.
                If Not IsDBNull(repDr.Item("city")) Then
                    s = Mid(repDr.Item("city"), 1, 12)
                Else
                    s = ""
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(400, top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                ' A quantity that Val reads as zero is shown as "-", so "0" and non-numeric text
                ' both print a dash.
                If Val(repDr.Item("qty")) <> 0 Then
                    s = repDr.Item("qty")
                Else
                    s = "-"
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(505 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                ' On main rows, the rate is printed whenever it is not DBNull, so a zero rate
                ' shows as its value. Sub rows, below, print "-" for a zero rate instead.
                If Not IsDBNull(repDr.Item("rate")) Then
                    s = repDr.Item("rate")
                Else
                    s = "-"
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(605 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                s = repDr.Item("amount")
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(705 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

            ElseIf repDr.Item("tp") = "sub" Then
                reportfont.Dispose()
                reportfont = New Font("Arial", 8, FontStyle.Italic)
                prn = prn + 1
                top = top + 18
                s = repDr.Item("sno")
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(50 + (50 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                s = Mid(repDr.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(130, top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                If Not IsDBNull(repDr.Item("city")) Then
                    s = Mid(repDr.Item("city"), 1, 12)
                Else
                    s = ""
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(400, top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                If Val(repDr.Item("qty")) <> 0 Then
                    s = repDr.Item("qty")
                Else
                    s = "-"
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(505 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                ' Unlike the main row, this test uses Val, so both zero and non-numeric rates
                ' become "-".
                If Val(repDr.Item("rate")) <> 0 Then
                    s = repDr.Item("rate")
                Else
                    s = "-"
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(605 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

                s = repDr.Item("amount")
                size = e.Graphics.MeasureString(s, reportfont)
                brush.Color = Color.Black
                pt = New Point(705 + (90 - size.Width), top)
                e.Graphics.DrawString(s, reportfont, brush, pt)

            End If
            ' Once rowPerPage rows are drawn, curRow is set to the next row for the following
            ' page. When the page fills on the very last row, curRow becomes Rows.Count + 1.
            If prn >= rowPerPage Then
                curRow = r + 1
                Exit For
            End If
        Next


        ' The closing rule sits 25 units below the last row drawn.
        top = top + 25
        pt1 = New System.Drawing.Point(50, top)
        pt2 = New System.Drawing.Point(800, top)
        e.Graphics.DrawLine(pen, pt1, pt2)


        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' rows remain, so totalPage must agree with rowPerPage and the count of main and sub rows.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            top = top + 10
            reportfont = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - size.Width), top)
            e.Graphics.DrawString(s, reportfont, brush, pt)
            Exit Sub
        Else
            top = top + 10
            reportfont = New Font("Arial", 10, FontStyle.Bold)
            s = "Totals : "
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            pt = New Point(400, top)
            ' The totals line is drawn only on the final page. Quantity is right-aligned to x=600
            ' and amount to x=800.
            e.Graphics.DrawString(s, reportfont, brush, pt)
            'Qty

            s = Format(totQty, "0." & New String("0", Setting.Deci))
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            ' The decimal count comes from Setting.Deci. For example, with Deci = 2 the pattern is
            ' "0.00", and a total of 1234.5 prints as "1234.50".
            pt = New Point(500 + (100 - size.Width), top)
            e.Graphics.DrawString(s, reportfont, brush, pt)

            'amount
            s = Format(totAmo, "0." & New String("0", Setting.Deci))
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            pt = New Point(700 + (100 - size.Width), top)
            e.Graphics.DrawString(s, reportfont, brush, pt)


            top = top + 19
            pt1 = New System.Drawing.Point(50, top)
            pt2 = New System.Drawing.Point(800, top)
            e.Graphics.DrawLine(pen, pt1, pt2)
            top = top + 1
            reportfont = New Font("Arial", 7, FontStyle.Regular)
            s = "**** End of document ****"
            size = e.Graphics.MeasureString(s, reportfont)
            brush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - size.Width), top)
            e.Graphics.DrawString(s, reportfont, brush, pt)

            ' "D" adds the date and "T" adds the date and time. Either is drawn at the left, on
            ' the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    s = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    s = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(s, reportfont)
                brush = New SolidBrush(Color.Black)
                pt = New Point(50, top)
                e.Graphics.DrawString(s, reportfont, brush, pt)
            End If

            e.HasMorePages = False
            ' Resetting the position lets the same document be printed or previewed again from the
            ' first row and page.
            curRow = 1
            curPage = 1
        End If
    End Sub

End Class
