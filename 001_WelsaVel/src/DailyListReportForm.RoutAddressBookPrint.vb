' Draws one page of a ledger address book each time the print system raises a PrintPage event for
' this form. It prints a company header and column titles, then draws rows of repDt starting at
' curRow; the "tp" column of each row picks a layout: group heading, ledger line, address lines,
' city line or divider. The form fields curRow and curPage carry the position from one call to the
' next, so the pages depend on being printed in order. Whether another page follows depends only
' on curPage compared with modBillFormating.totalPage, and the last page resets both counters to 1
' for the next print job.
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    Public Sub report_ROUT_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strDispLine1 As String = String.Empty
        Dim tmp As Double
        Dim font As Font
        Dim BrushBlue As SolidBrush
        Dim pageDrawPoint, pageMeasure As SizeF
        Dim drawpenBlack As Pen
        Dim pt As String = String.Empty
        Dim point, point1 As Point
        Dim pageCenterDrawPoint As Point
        Dim pagecenter As Point
        ' The page counter is drawn only for reports of more than one page. Its x is 50 + 750 -
        ' width, so its right edge sits at 800, the right end of the 50 to 800 band used by every
        ' rule line.
        If modBillFormating.totalPage > 1 Then
            pt = "Page : " & curPage & " of " & modBillFormating.totalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
            BrushBlue = New SolidBrush(Color.Black)
            pagecenter = New Point((50 + (750 - pageMeasure.Width)), 10)
            e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
        End If
        'Line1
        tmp = 30
        ' tmp is the running y position; each block below adds its own row height before drawing.
        strDispLine1 = String.Empty

        'company name
        font = New Font("Times New Roman", 24, FontStyle.Bold)
        pageMeasure = New SizeF(e.Graphics.MeasureString(compname, font))
        BrushBlue = New SolidBrush(Color.Blue)
        ' Centres text in the 50 to 800 band: a title 300 wide starts at 50 + (750 - 300) / 2 =
        ' 275 and ends at 575, whose midpoint 425 is the middle of the band.
        pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width) / 2), tmp)
        e.Graphics.DrawString(compname, font, BrushBlue, pageCenterDrawPoint)
        ' This Arial 10 font is shared by the three company detail lines that follow.
        font = New Font("Arial", 10, FontStyle.Regular)

        'company add0
        tmp = tmp + 40
        pageMeasure = New SizeF(e.Graphics.MeasureString(companyadd, font))
        BrushBlue = New SolidBrush(Color.Black)
        pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width) / 2), tmp)
        e.Graphics.DrawString(companyadd, font, BrushBlue, pageCenterDrawPoint)

        'company add1
        tmp = tmp + 20
        pageMeasure = New SizeF(e.Graphics.MeasureString(companyAdd1, font))
        BrushBlue = New SolidBrush(Color.Black)
        pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width) / 2), tmp)
        e.Graphics.DrawString(companyAdd1, font, BrushBlue, pageCenterDrawPoint)

        'company phone
        tmp = tmp + 20
        pageMeasure = New SizeF(e.Graphics.MeasureString(compphon, font))
        BrushBlue = New SolidBrush(Color.Black)
        pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width) / 2), tmp)
        e.Graphics.DrawString(compphon, font, BrushBlue, pageCenterDrawPoint)


        'report name
        tmp = tmp + 30
        pt = "ADDRESS BOOK OF LEDGER"
        font = New Font("Courier New", 14, FontStyle.Bold)
        pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
        BrushBlue = New SolidBrush(Color.Black)
        pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width) / 2), tmp)
        e.Graphics.DrawString(pt, font, BrushBlue, pageCenterDrawPoint)

        ' One black pen draws every rule line on the page, including the row dividers and the
        ' closing line.
        drawpenBlack = New Pen(Color.Black, 1)

        tmp = tmp + 25
        point = New Point(50, tmp)
        point1 = New Point(800, tmp)
        e.Graphics.DrawLine(drawpenBlack, point, point1)
        tmp = tmp + 10
        font = New Font("Courier New", 12, FontStyle.Bold)
        pt = "S.NO."
        pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
        BrushBlue = New SolidBrush(Color.Black)
        ' Column x positions 50, 120, 500 and 600 match the row positions used in the loop, so
        ' headings line up over their data.
        pagecenter = New Point(50, tmp)
        e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)

        pt = "LEDGER NAME"
        pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
        BrushBlue = New SolidBrush(Color.Black)
        pagecenter = New Point(120, tmp)
        e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)


        pt = "MOBILE"
        pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
        BrushBlue = New SolidBrush(Color.Black)
        pagecenter = New Point(500, tmp)
        e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)

        pt = "PHONE"
        pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
        BrushBlue = New SolidBrush(Color.Black)
        pagecenter = New Point(600, tmp)
        e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)

        tmp = tmp + 20
        point = New Point(50, tmp)
        point1 = New Point(800, tmp)
        e.Graphics.DrawLine(drawpenBlack, point, point1)

        ' Steps back 15 so the first row, which adds 18, lands 3 below the heading underline
        ' rather than 18 below it.
        tmp = tmp - 15

        Dim gfont = New Font("Arial", 12, FontStyle.Bold)
        Dim labelFont As New Font("Courier New", 8, FontStyle.Regular)
        ' br counts every row drawn on this page, divider rows included, and is compared with
        ' rowPerPage to end the page.
        Dim br As Integer = 0
        Dim loopexit As Boolean = False
        ' Row fonts and the brush are created once per page and reused by every row, then disposed
        ' after the loop.
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' curRow is 1-based, hence the i - 1 index. The loop runs from the first row not yet
        ' printed to the last row of repDt, so a later page resumes where the previous one
        ' stopped.
        For i As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A row whose "tp" matches none of the cases below is skipped: nothing is drawn and br
            ' does not grow.
            If repDr.Item("tp") = "group" Then
                font = groupFont
                br = br + 1
                tmp = tmp + 18
                pt = CStr(repDr.Item("sno"))
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                ' Right-aligns the group serial number to x = 90; a number 12 wide is drawn at 50
                ' + 40 - 12 = 78.
                pagecenter = New Point(50 + (40 - pageMeasure.Width), tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
                ' Appending "" turns a DBNull value into an empty string before CStr. Mid then
                ' keeps at most the first 50 characters so the name stays clear of the mobile
                ' column at 500.
                pt = Microsoft.VisualBasic.Mid(CStr(repDr.Item("parnam") & ""), 1, 50)
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(120, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
            ElseIf repDr.Item("tp") = "ledger" Then
                font = rowFont
                br = br + 1
                tmp = tmp + 18
                pt = CStr(repDr.Item("sno"))
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                ' Ledger serial numbers are right-aligned to x = 100, 10 further right than group
                ' numbers, which indents them under their group.
                pagecenter = New Point(50 + (50 - pageMeasure.Width), tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
                pt = Microsoft.VisualBasic.Mid(CStr(repDr.Item("lname") & ""), 1, 50)
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(120, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
                ' Mobile is cut to 11 characters to fit between x = 500 and the phone column at
                ' 600.
                pt = Microsoft.VisualBasic.Mid(CStr(repDr.Item("mobile") & ""), 1, 11)
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(500, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
                ' The non-empty numbers among the four are joined with ", ". For example, 111, 112,
                ' 222, 223 prints as "111, 112, 222, 223". When phone1 is empty, it is skipped,
                ' giving "111, 112, 222".
                pt = String.Join(", ", Array.FindAll(New String() {Microsoft.VisualBasic.Trim(CStr(repDr.Item("office") & "")), Microsoft.VisualBasic.Trim(CStr(repDr.Item("office1") & "")), Microsoft.VisualBasic.Trim(CStr(repDr.Item("phone") & "")), Microsoft.VisualBasic.Trim(CStr(repDr.Item("phone1") & ""))}, Function(s As String) s.Length > 0))
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(600, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
            ElseIf repDr.Item("tp") = "add" Then
                font = rowFont
                br = br + 1
                tmp = tmp + 18
                ' Address labels use the smaller Courier New 8 font, so the label widths match and
                ' the values all start at x = 200.
                pt = "Address : "
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, labelFont))
                BrushBlue = rowBrush
                pagecenter = New Point(120, tmp)
                e.Graphics.DrawString(pt, labelFont, BrushBlue, pagecenter)
                pt = CStr(repDr.Item("add") & "")
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(200, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
            ElseIf repDr.Item("tp") = "add1" Then
                font = rowFont
                br = br + 1
                tmp = tmp + 18
                ' Spaces in place of a label keep the colon aligned under the one in "Address : "
                ' for the second address line.
                pt = "        : "
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, labelFont))
                BrushBlue = rowBrush
                pagecenter = New Point(120, tmp)
                e.Graphics.DrawString(pt, labelFont, BrushBlue, pagecenter)
                pt = CStr(repDr.Item("add1") & "")
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(200, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
            ElseIf repDr.Item("tp") = "city" Then
                font = rowFont
                br = br + 1
                tmp = tmp + 18
                pt = "City    : "
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, labelFont))
                BrushBlue = rowBrush
                pagecenter = New Point(120, tmp)
                e.Graphics.DrawString(pt, labelFont, BrushBlue, pagecenter)
                pt = CStr(repDr.Item("city") & "")
                ' The state is added in brackets only when it is neither DBNull nor empty; city
                ' "Alpha " with state "XY" prints as "Alpha (XY)" after trimming the city. With no
                ' state, the city is printed untrimmed.
                If DBNull.Value.Equals(repDr.Item("state")) = False Then
                    If repDr.Item("state").ToString.Length > 0 Then
                        pt = Trim(pt) & " (" & repDr.Item("state") & ")"
                    End If
                End If
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = rowBrush
                pagecenter = New Point(200, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)
            ElseIf repDr.Item("tp") = "line" Then
                br = br + 1
                ' A divider row adds 19 rather than 18. It starts at x = 150, so it only
                ' underlines the ledger detail columns.
                tmp = tmp + 19
                point = New Point(150, tmp)
                point1 = New Point(800, tmp)
                e.Graphics.DrawLine(drawpenBlack, point, point1)
            End If
            ' When the page holds rowPerPage rows, curRow is set to the next row so the following
            ' PrintPage call starts there. If the loop simply runs out of rows, curRow is left
            ' unchanged.
            If br >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' Disposed only after the loop because every row shares these objects. font is assigned a
        ' new Font before any later drawing, so it never reaches a disposed one.
        groupFont.Dispose()
        rowFont.Dispose()
        rowBrush.Dispose()
        labelFont.Dispose()
        tmp = tmp + 25
        point = New Point(50, tmp)
        point1 = New Point(800, tmp)
        e.Graphics.DrawLine(drawpenBlack, point, point1)

        ' Setting HasMorePages makes the print system raise PrintPage again. curPage is
        ' incremented first, so page 1 of 3 shows "Continue on Page 2".
        If curPage < modBillFormating.totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            tmp = tmp + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            pt = "Continue on Page " & curPage
            pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
            BrushBlue = New SolidBrush(Color.Black)
            pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width)), tmp)
            e.Graphics.DrawString(pt, font, BrushBlue, pageCenterDrawPoint)
        Else
            tmp = tmp + 10
            font = New Font("Arial", 10, FontStyle.Bold)
            ' Group and ledger totals appear only when the report is indexed by account group,
            ' using the form's totalg and totall counts.
            If txtIndexOn.Text = "AC.GROUP" Then
                pt = "TOTAL GROUP : " & CStr(totalg)
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = New SolidBrush(Color.Black)
                pagecenter = New Point(50, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)

                pt = "TOTAL LEDGER : " & CStr(totall)
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = New SolidBrush(Color.Black)
                pagecenter = New Point(400, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pagecenter)

                tmp = tmp + 19
                point = New Point(50, tmp)
                point1 = New Point(800, tmp)
                e.Graphics.DrawLine(drawpenBlack, point, point1)
            End If

            tmp = tmp + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            pt = "**** End of document ****"
            pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
            BrushBlue = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 800 like the page counter. The print date
            ' below is drawn at x = 50 on the same y, sharing the line.
            pageCenterDrawPoint = New Point((50 + (750 - pageMeasure.Width)), tmp)
            e.Graphics.DrawString(pt, font, BrushBlue, pageCenterDrawPoint)

            ' "N" prints no date. "D" prints the date only and "T" prints the date with a 24-hour
            ' time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    pt = "Print On : " & (Format(Today.Date, "dd-MMM-yyyy"))
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    pt = "Print On : " & (Format(Now, "dd-MMM-yyyy HH:mm:ss"))
                End If
                pageMeasure = New SizeF(e.Graphics.MeasureString(pt, font))
                BrushBlue = New SolidBrush(Color.Black)
                pageCenterDrawPoint = New Point(50, tmp)
                e.Graphics.DrawString(pt, font, BrushBlue, pageCenterDrawPoint)
            End If

            ' Resetting both counters lets a later print or preview of the same report start again
            ' from row 1 and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
