' Produces a paged anniversary listing from the form's myDt table and sends it to preview, the
' printer, or an export. Report_LEDGER_ANNIVERSARY picks the rows into repDt, works out totalPage
' and resets curRow and curPage before handing the document on. The PrintPage handler
' report_LEDGER_ANNIVERSARY_Print then draws one page per call, reading those shared fields and
' advancing them. It sets HasMorePages until curPage reaches totalPage.
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form and "print" prints directly. Any other
    ''' value goes to Export_ANNIVERSARIES, and "email" also sends the export afterwards.
    ''' </summary>
    Public Sub Report_LEDGER_ANNIVERSARY(ByVal pp As String)
        Dim pd1 As New Printing.PrintDocument
        Dim PrinterName As String = String.Empty

        ' Each PrintPage event raised by preview or Print draws exactly one page through this
        ' handler.
        AddHandler pd1.PrintPage, AddressOf Me.report_LEDGER_ANNIVERSARY_Print

        ' Forty-five rows per page is used both for the page count below and for the per-page
        ' break in the print handler.
        rowPerPage = 45


        reply = MsgBox("Only Print Records Have Anniversary", vbYesNo)
        If reply = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If

        repDt = New DataTable
        ' Clone copies only the columns, not the rows, so ImportRow below can add matching rows
        ' one at a time.
        repDt = myDt.Clone

        If dtPrint = True Then
            For Each ro As DataRow In myDt.Rows

                ' Rows whose anndate is empty, null or not convertible to a date are left out of
                ' the filtered report.
                If IsDate(ro.Item("anndate")) = True Then
                    repDt.ImportRow(ro)
                End If

            Next
        Else

            repDt = New DataTable
            ' Without filtering, repDt points at myDt itself rather than a copy of it.
            repDt = myDt

        End If

        totalPage = repDt.Rows.Count / rowPerPage
        ' When totalPage keeps only a whole number, this adds the page lost to rounding down. For
        ' example, 100 rows give 2.22, held as 2, and 2 * 45 = 90 < 100, so it becomes 3.
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' curRow is 1-based; the print handler reads row curRow - 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The list form stays disabled while the preview is open, and the preview form is
                ' told which form and control to return to.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                ' Assigning the document makes the preview control render it, which calls the
                ' PrintPage handler for each page.
                PrintPriviewForm.PrintPreviewControl1.Document = pd1

            ElseIf pp = "print" Then

                pd1.Print()
            Else
                Export_ANNIVERSARIES(pp)
                If pp = "email" Then
                    Email_send()
                End If

            End If
        Else
            ' With no rows, nothing is printed and the form is re-enabled and refocused.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If

    End Sub

    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles btnView.Click

    End Sub

    ''' <summary>
    ''' Draws the header block and column titles, then up to rowPerPage rows starting at curRow. It
    ''' ends with either a continuation note or the end-of-document footer.
    ''' </summary>
    Public Sub report_LEDGER_ANNIVERSARY_Print(sender As Object, e As Printing.PrintPageEventArgs)
        Dim PrinterName As String = String.Empty
        Dim Hpos As Double

        Dim p As Pen
        Dim v1, v2 As Point
        Dim f As Font
        Dim str As String = String.Empty
        Dim drawBrush As SolidBrush
        Dim drawPoint As Point
        Dim size As SizeF

        ' The page counter is shown only when the report spans more than one page.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage

            f = New Font("Courier New", 10, FontStyle.Regular)

            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            ' The text is right-aligned so it ends at x = 800, the right edge of the 50–800 band
            ' used throughout.
            drawPoint = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
        End If

        Hpos = 30

        f = New Font("Times New Roman", 24, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(compname, f))
        drawBrush = New SolidBrush(Color.Blue)
        ' The title is centred in the 750-wide band starting at x = 50. For example, text 300 wide
        ' starts at 50 + 225 = 275.
        drawPoint = New Point(50 + ((750 - size.Width) / 2), Hpos)
        e.Graphics.DrawString(compname, f, drawBrush, drawPoint)

        f = New Font("Arial", 10, FontStyle.Regular)
        Hpos = Hpos + 40
        size = New SizeF(e.Graphics.MeasureString(companyadd, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((750 - size.Width) / 2), Hpos)
        e.Graphics.DrawString(companyadd, f, drawBrush, drawPoint)

        Hpos = Hpos + 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((750 - size.Width) / 2), Hpos)
        e.Graphics.DrawString(companyAdd1, f, drawBrush, drawPoint)

        Hpos = Hpos + 20
        size = New SizeF(e.Graphics.MeasureString(compphon, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((750 - size.Width) / 2), Hpos)
        e.Graphics.DrawString(compphon, f, drawBrush, drawPoint)

        Hpos = Hpos + 30
        ' The title says STUDENT when comptype is SCHOOL, and CUSTOMER otherwise.
        str = "ANNIVERSARY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")

        f = New Font("Courier New", 14, FontStyle.Bold)

        size = New SizeF(e.Graphics.MeasureString(str, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50 + ((750 - size.Width) / 2), Hpos)
        e.Graphics.DrawString(str, f, drawBrush, drawPoint)

        p = New Pen(Color.Black, 1)
        Hpos = Hpos + 25

        v1 = New Point(50, Hpos)
        v2 = New Point(800, Hpos)
        e.Graphics.DrawLine(p, v1, v2)

        Hpos = Hpos + 10
        f = New Font("Courier New", 12, FontStyle.Bold)

        str = "S.NO."
        size = New SizeF(e.Graphics.MeasureString(str, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(50, Hpos)
        e.Graphics.DrawString(str, f, drawBrush, drawPoint)

        str = "NAME"
        size = New SizeF(e.Graphics.MeasureString(str, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(120, Hpos)
        e.Graphics.DrawString(str, f, drawBrush, drawPoint)

        str = "A.DATE"
        size = New SizeF(e.Graphics.MeasureString(str, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(400, Hpos)
        e.Graphics.DrawString(str, f, drawBrush, drawPoint)

        str = "MOBILE/PHONE"
        size = New SizeF(e.Graphics.MeasureString(str, f))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(500, Hpos)
        e.Graphics.DrawString(str, f, drawBrush, drawPoint)

        Hpos = Hpos + 20
        v1 = New Point(50, Hpos)
        v2 = New Point(800, Hpos)
        e.Graphics.DrawLine(p, v1, v2)
        ' Stepping back 15 means the first row's +18 lands 3 units below the rule.
        Hpos = Hpos - 15

        f = New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        Dim j As Integer = 0
        For i = curRow To repDt.Rows.Count
            Dim ro As DataRow
            ro = repDt.Rows(i - 1)
            f = New Font("Arial", 8, FontStyle.Regular)
            j = j + 1
            Hpos = Hpos + 18
            ' The serial is the row's position in the whole report, not on this page. It is
            ' right-aligned so it ends at x = 100.
            str = i
            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + (50 - size.Width), Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            drawBrush.Dispose()

            ' Appending "" turns a DBNull name into an empty string before it is cut to 50
            ' characters.
            str = Mid(ro.Item("Cname") & "", 1, 50)
            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(120, Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            drawBrush.Dispose()

            If IsDate(ro.Item("anndate")) = True Then
                str = Format(Convert.ToDateTime(ro.Item("anndate")), "dd-MMM-yyyy")
            Else
                str = ""
            End If

            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(400, Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            drawBrush.Dispose()

            ' Mobile and phone are joined by three spaces and trimmed, so the separator survives
            ' only when both are present. "A" and "B" become "A, B", while "A" alone stays "A".
            str = Replace(Trim(ro.Item("mobile") & "   " & ro.Item("phone")), "   ", ", ")
            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(500, Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            drawBrush.Dispose()
            f.Dispose()

            ' j counts rows on this page. After the 45th, curRow moves to the next row: page 1
            ' prints rows 1–45 and leaves curRow at 46.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        Hpos = Hpos + 25
        v1 = New Point(50, Hpos)
        v2 = New Point(800, Hpos)
        e.Graphics.DrawLine(p, v1, v2)
        ' curPage is advanced here, so the next PrintPage call and the "Continue on Page" note
        ' both use the following page number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Hpos = Hpos + 10
            f = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + ((750 - size.Width)), Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            ' Leaving here skips the end-of-document footer, which belongs only to the last page.
            Exit Sub
        Else

            Hpos = Hpos + 10
            f = New Font("Arial", 10, FontStyle.Bold)
            Hpos = Hpos + 1
            f = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            size = New SizeF(e.Graphics.MeasureString(str, f))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50 + ((750 - size.Width)), Hpos)
            e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            ' The setting selects the print stamp: "N" shows none, "D" shows the date and "T"
            ' shows the date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = New SizeF(e.Graphics.MeasureString(str, f))
                drawBrush = New SolidBrush(Color.Black)
                drawPoint = New Point(50 + (0), Hpos)
                e.Graphics.DrawString(str, f, drawBrush, drawPoint)
            End If

            ' Telling the printing system there are no more pages ends the print job.
            e.HasMorePages = False
        End If
    End Sub

End Class
