' Prints, previews, exports or emails an anniversary list built from the rows already loaded in
' myDt. Report_LEDGER_ANNIVERSARY copies the wanted rows into repDt, works out the page count and
' resets the shared cursors curRow and curPage. Then report_LEDGER_ANNIVERSARY_Print, attached to
' the document's PrintPage event, draws 45 rows per call and advances those cursors. For that
' reason the cursors must be reset before any printing starts, and repDt must not change while
' pages are being drawn.
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_LEDGER_ANNIVERSARY(ByVal pp As String)
        Dim prnDoc As New Printing.PrintDocument
        Dim recHead As String = String.Empty
        AddHandler prnDoc.PrintPage, AddressOf Me.report_LEDGER_ANNIVERSARY_Print
        rowPerPage = 45
        ' The Yes/No answer picks the row set: Yes keeps only rows whose anndate parses as a date,
        ' and No takes every row.
        reply = MsgBox("Only Print Records Have Anniversary", MsgBoxStyle.YesNo)
        If CDbl(reply) = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If
        repDt = New DataTable
        ' Clone copies only the column layout of myDt, so the filtered rows can be imported into
        ' an empty table of the same shape.
        repDt = myDt.Clone()
        If dtPrint = True Then
            For Each dRow As DataRow In myDt.Rows
                If IsDate(dRow("anndate")) = True Then
                    repDt.ImportRow(dRow)
                End If
            Next

        Else
            repDt = New DataTable
            ' The unfiltered case takes myDt itself rather than a copy, so the report reads the
            ' grid's own table.
            repDt = myDt
        End If

        ' Rounds the row count over the page size, then adds a page if the rounding went down. For
        ' example, 100 rows gives 100/45 = 2.22, which rounds to 2, and 2*45 = 90 < 100, so the
        ' result is 3 pages. 120 rows gives 2.67, which rounds to 3 with no change. Zero rows
        ' gives 0 pages.
        totalPage = Math.Round(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        ' The print handler is re-entered once per page and picks up at curRow, so both cursors
        ' start at 1 before any page is drawn.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then


            ' pp selects the output. "view" disables this form and hands the document to the
            ' preview form together with the form and grid to return focus to. "print" sends the
            ' document straight to the printer. Any other value goes to the export routine.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = prnDoc
            ElseIf pp = "print" Then
                prnDoc.Print()
            Else
                Export_ANNIVERSARIES(pp)
                ' Email is an export followed by sending, so the export has to finish first.
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            ' With no rows nothing is printed, and the form is re-enabled with focus back on the
            ' grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Public Sub report_LEDGER_ANNIVERSARY_Print(ByVal sender As Object,
                                 ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim recHead As String = String.Empty

        Dim yPos As Double
        Dim prnFont As Font
        Dim prnFont2 As Font
        Dim prnString As String = String.Empty
        Dim sglbrush As SolidBrush
        Dim p1 As New Point
        Dim p2 As New Point
        Dim mypen As System.Drawing.Pen
        Dim prnFontSize As New SizeF
        ' The page counter appears only on multi-page reports. It is right-aligned so that it ends
        ' at x = 800.
        If totalPage > 1 Then
            prnString = "Page : " & curPage & " of " & totalPage
            prnFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - prnFontSize.Width), 10)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        End If
        yPos = 30
        prnFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        prnFontSize = e.Graphics.MeasureString(CompanyModule.compname, prnFont)
        sglbrush = New SolidBrush(Color.Blue)
        ' Headings are centred in the 750-unit band that starts at x = 50. For example, a 300-wide
        ' name starts at 50 + 225 = 275.
        p1 = New Point(50 + ((750 - prnFontSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.compname, prnFont, sglbrush, p1)
        prnFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

        yPos = yPos + 40
        prnFontSize = e.Graphics.MeasureString(companyadd, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - prnFontSize.Width) / 2), yPos)
        e.Graphics.DrawString(companyadd, prnFont, sglbrush, p1)
        yPos = yPos + 20
        prnFontSize = e.Graphics.MeasureString(companyAdd1, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - prnFontSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, prnFont, sglbrush, p1)
        yPos = yPos + 20
        prnFontSize = e.Graphics.MeasureString(compphon, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - prnFontSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.compphon, prnFont, sglbrush, p1)
        yPos = yPos + 30

        ' The title word depends on the company type: a "SCHOOL" gets STUDENT, and anything else
        ' gets CUSTOMER.
        prnString = "ANNIVERSARY OF " & IIf(CompanyModule.comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        prnFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((750 - prnFontSize.Width) / 2), yPos)
        e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)


        mypen = New System.Drawing.Pen(Color.Black, 1)
        yPos = yPos + 25
        p1 = New Point(50, yPos)
        p2 = New Point(800, yPos)
        e.Graphics.DrawLine(mypen, p1, p2)
        yPos = yPos + 10
        prnFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        prnString = "S.NO."

        prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(50, yPos)
        e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        prnString = "NAME"
        prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(120, yPos)
        e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        prnString = "A.DATE"
        prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(400, yPos)
        e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        prnString = "MOBILE/PHONE"
        prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
        sglbrush = New SolidBrush(Color.Black)
        p1 = New Point(500, yPos)
        e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        yPos = yPos + 20
        p1 = New Point(50, yPos)
        p2 = New Point(800, yPos)
        e.Graphics.DrawLine(mypen, p1, p2)
        ' Each row first adds 18 before it is drawn, so stepping back 15 puts the first row 3
        ' units below the column-header rule.
        yPos = yPos - 15

        Dim p As Integer = 0
        prnFont2 = New System.Drawing.Font("Arial", 12, FontStyle.Bold)


        ' n is a 1-based serial that continues across pages, so the table index is n - 1. Page two
        ' starts at the curRow left by page one, for example 46.
        For n As Integer = curRow To repDt.Rows.Count
            Dim myDtRow As DataRow = repDt.Rows(n - 1)
            prnFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            p += 1
            yPos = yPos + 18

            prnString = n
            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            ' The serial number is right-aligned so that it ends at x = 100, just before the NAME
            ' column at 120.
            p1 = New Point(50 + ((50 - prnFontSize.Width)), yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
            sglbrush.Dispose()
            ' Appending "" turns a DBNull into an empty string before Mid takes at most the first
            ' 50 characters.
            prnString = Mid(myDtRow("Cname") & "", 1, 50)
            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(120, yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
            sglbrush.Dispose()
            ' Rows with no valid anniversary date show a blank date, which only happens when the
            ' unfiltered set was chosen.
            If IsDate(myDtRow("anndate")) = True Then
                prnString = Format(Convert.ToDateTime(myDtRow("anndate")), "dd-MMM-yyyy")
            Else

                prnString = ""
            End If

            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(400, yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
            sglbrush.Dispose()
            ' Mobile and phone are joined by three spaces and trimmed, and the separator then
            ' becomes ", ". Mobile "98" with phone "44" gives "98, 44". When one value is blank,
            ' Trim drops the spaces and only the other value remains.
            prnString = Replace(Trim(myDtRow("mobile") & "   " & myDtRow("phone")), "   ", ", ", 1)

            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(500, yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
            sglbrush.Dispose()
            prnFont.Dispose()

            ' p counts the rows on this page. At 45 the next row is saved in curRow for the
            ' following PrintPage call. On the last page the loop simply runs out and curRow is
            ' left as it is.
            If p >= rowPerPage Then
                curRow = n + 1
                Exit For
            End If

        Next n
        yPos = yPos + 25
        p1 = New Point(50, yPos)
        p2 = New Point(800, yPos)
        e.Graphics.DrawLine(mypen, p1, p2)
        ' Continuation is decided by the page count worked out earlier, not by leftover rows. A
        ' further page is requested, and the "Continue on Page" note is right-aligned at 800.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            yPos = yPos + 10
            prnFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

            prnString = "Continue on Page " & curPage
            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + ((750 - prnFontSize.Width)), yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
        Else
            yPos = yPos + 10
            prnFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
            yPos += 1
            prnFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            prnString = "**** End of document ****"

            prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
            sglbrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + ((750 - prnFontSize.Width)), yPos)
            e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)

            ' PrintReportDateTime "N" suppresses the stamp, "D" prints only the date and "T" adds
            ' the time. The stamp goes at the left on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then


                If Setting.PrintReportDateTime = "D" Then
                    prnString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If


                prnFontSize = e.Graphics.MeasureString(prnString, prnFont)
                sglbrush = New SolidBrush(Color.Black)
                p1 = New Point(50, yPos)
                e.Graphics.DrawString(prnString, prnFont, sglbrush, p1)
            End If
            e.HasMorePages = False
        End If




    End Sub
End Class
