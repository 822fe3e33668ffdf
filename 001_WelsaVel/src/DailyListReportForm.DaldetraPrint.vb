' Draws one page of the ledger list that Report_DALDETRA_SIMPLELIST builds, using form state
' shared with it: rows from repDt, the position from curRow and curPage, and the paging from
' totalPage and rowPerPage. Each call draws the company heading and column header, then up to
' rowPerPage rows from curRow. It then either moves to the next page or prints the ledger total
' and resets curRow and curPage to 1.
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Page of the dealer/distributor/trader list (ledgers of group D32) that
    ''' Report_DALDETRA_SIMPLELIST puts in repDt: the heading names the group (parnam), then S.No.,
    ''' name (city), address and phones, rowPerPage rows a page, with the ledger count on the last.
    ''' </summary>
    Sub report_DALDETRA_SIMPLELIST_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim f1 As Font
        Dim sb As New SolidBrush(Color.Black)
        Dim p1 As New Pen(Color.Black, 1)
        Dim str As String
        Dim sizf As SizeF
        Dim y As Double

        ' The page counter appears only on multi-page reports and is right-aligned to end at x =
        ' 800.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            f1 = New Font("Courier New", 10, FontStyle.Regular)
            sizf = e.Graphics.MeasureString(str, f1)
            e.Graphics.DrawString(str, f1, sb, New Point(50 + (750 - sizf.Width), 10))
        End If

        y = 30
        f1 = New Font("Times New Roman", 24, FontStyle.Bold)
        sizf = e.Graphics.MeasureString(compname, f1)
        e.Graphics.DrawString(compname, f1, New SolidBrush(Color.Blue), New Point(50 + (750 - sizf.Width) / 2, y))
        f1 = New Font("Arial", 10, FontStyle.Regular)
        y += 40
        For Each line As String In {companyadd, companyAdd1, compphon}
            sizf = e.Graphics.MeasureString(line, f1)
            e.Graphics.DrawString(line, f1, sb, New Point(50 + (750 - sizf.Width) / 2, y))
            y += 20
        Next
        y += 10
        ' The heading takes parnam from the first row only, since every row is read for one group
        ' code. An empty table would give just "LIST OF ".
        str = "LIST OF " & UCase(If(repDt.Rows.Count > 0, repDt.Rows(0)("parnam") & "", ""))
        f1 = New Font("Courier New", 14, FontStyle.Bold)
        sizf = e.Graphics.MeasureString(str, f1)
        e.Graphics.DrawString(str, f1, sb, New Point(50 + (750 - sizf.Width) / 2, y))

        y += 25
        e.Graphics.DrawLine(p1, New Point(50, y), New Point(800, y))
        y += 10
        f1 = New Font("Courier New", 12, FontStyle.Bold)
        e.Graphics.DrawString("S.NO.", f1, sb, New Point(50, y))
        e.Graphics.DrawString("LEDGER NAME", f1, sb, New Point(120, y))
        e.Graphics.DrawString("ADDRESS", f1, sb, New Point(420, y))
        e.Graphics.DrawString("PHONE", f1, sb, New Point(640, y))
        y += 20
        e.Graphics.DrawLine(p1, New Point(50, y), New Point(800, y))
        y -= 15

        f1 = New Font("Arial", 8, FontStyle.Regular)
        Dim tr As Integer = 0
        ' curRow is 1-based and kept between calls, so each page resumes at the first row not yet
        ' drawn.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            tr += 1
            y += 18
            ' tr starts at 0 on every page, so the shading of every second row restarts with each
            ' page.
            If tr Mod 2 = 0 Then e.Graphics.FillRectangle(New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230))), New RectangleF(50, y - 2, 750, 15))
            str = repDr("sno") & ""
            sizf = e.Graphics.MeasureString(str, f1)
            ' 50 + (50 - width) right-aligns the serial number so it ends at x = 100.
            e.Graphics.DrawString(str, f1, sb, New Point(50 + (50 - sizf.Width), y))
            ' The name is cut to 35 characters before the city is added, and the whole is then cut
            ' to 50. For example, a 40-character name with a 9-character city prints as 35 + 12 =
            ' 47 characters.
            str = Mid(repDr("lname") & "", 1, 35)
            If (repDr("city") & "").Length > 0 Then str = Trim(str) & " (" & repDr("city") & ")"
            e.Graphics.DrawString(Mid(str, 1, 50), f1, sb, New Point(120, y))
            e.Graphics.DrawString(Mid(Trim(repDr("add") & " " & repDr("add1")), 1, 40), f1, sb, New Point(420, y))
            ' Trim removes the joining space when mobile or phone is empty.
            e.Graphics.DrawString(Mid(Trim(repDr("mobile") & " " & repDr("phone")), 1, 28), f1, sb, New Point(640, y))
            ' curRow now points at the next undrawn row, where the following PrintPage call
            ' starts.
            If tr >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        y += 25
        e.Graphics.DrawLine(p1, New Point(50, y), New Point(800, y))
        y += 10
        ' Another page is requested from curPage against totalPage, not from the rows left, so
        ' totalPage must match the rowPerPage paging.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            f1 = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sizf = e.Graphics.MeasureString(str, f1)
            e.Graphics.DrawString(str, f1, sb, New Point(50 + (750 - sizf.Width), y))
        Else
            f1 = New Font("Arial", 10, FontStyle.Bold)
            e.Graphics.DrawString("TOTAL LEDGER : " & totall, f1, sb, New Point(50, y))
            ' These resets make a later print of the same document start again from the first row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
