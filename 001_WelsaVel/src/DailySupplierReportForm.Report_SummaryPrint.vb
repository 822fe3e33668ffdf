' Draws one page of a supplier summary each time the print engine raises its page event, and is
' called again for each further page while HasMorePages is True. Paging relies on form-level state
' shared between calls: curRow holds the next one-based data row and curPage the page being drawn,
' while totalPage and rowPerPage set the limits. totCash and totCr carry the cash and credit sums
' across pages. Every page repeats the company header, the titled date range and the column
' headings, then lists the rows tagged main. Only the last page prints grand totals and the
' footer, then resets the state for the next print run.
Partial Public Class DailySupplierReportForm
    Inherits Form

    ''' <summary>
    ''' Handler for a PrintDocument page event: e.Graphics is the page surface, and e.HasMorePages
    ''' tells the print engine whether to call again. All x positions lie in a band from 50 to 800,
    ''' so centred text uses 50 + (750 - width) / 2; for a company name 300 wide that gives x = 275.
    ''' </summary>
    Public Sub report_SummaryPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportType As String = String.Empty

        Dim strTot As String = String.Empty

        ' The page counter appears only on multi-page reports and is right-aligned so that it ends
        ' at x = 800.
        If totalPage > 1 Then
            strTot = "Page : " & curPage & " of " & totalPage
            Dim f18 As New Font("Courier New", 10, FontStyle.Regular)
            Dim size18 = New SizeF(e.Graphics.MeasureString(strTot, f18))
            Dim b18 As SolidBrush = New SolidBrush(Color.Black)
            Dim p18 As Point = New Point(50 + (750 - size18.Width), 10)
            e.Graphics.DrawString(strTot, f18, b18, p18)
            f18.Dispose()
        End If
        ' yPos is the running vertical position. Each block below adds its own gap before drawing,
        ' so reordering blocks shifts everything under them.
        Dim yPos As Double = 30
        Dim f0 As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim size0 = New SizeF(e.Graphics.MeasureString(compname, f0))
        Dim b0 As SolidBrush = New SolidBrush(Color.Blue)
        Dim p0 As Point = New Point(50 + (750 - size0.Width) / 2, yPos)
        e.Graphics.DrawString(compname, f0, b0, p0)
        f0.Dispose()

        Dim f01 As New Font("Arial", 10, FontStyle.Regular)
        yPos += 40
        Dim size01 = New SizeF(e.Graphics.MeasureString(companyadd, f01))
        Dim b01 As SolidBrush = New SolidBrush(Color.Black)
        Dim p01 As Point = New Point(50 + (750 - size01.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, f01, b01, p01)

        yPos += 20
        size01 = New SizeF(e.Graphics.MeasureString(companyAdd1, f01))
        b01 = New SolidBrush(Color.Black)
        p01 = New Point(50 + (750 - size01.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, f01, b01, p01)


        yPos += 20
        size01 = New SizeF(e.Graphics.MeasureString(compphon, f01))
        b01 = New SolidBrush(Color.Black)
        p01 = New Point(50 + (750 - size01.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, f01, b01, p01)
        f01.Dispose()

        yPos += 30
        Dim f13 As Font

        Dim p3, p4 As Point
        Dim size3 As SizeF
        Dim b3 As SolidBrush
        Dim pen3 As Pen

        ' Both dates are printed with the dd-MM-yyyy pattern, giving a two-digit day and month and
        ' a four-digit year.
        Dim datStr As String = "SUPPLIER SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f13 = New Font("Arial", 10, FontStyle.Bold)
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(50 + (750 - size3.Width) / 2, yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        pen3 = New Pen(Color.Black, 1)
        yPos += 20
        p3 = New Point(50, yPos)
        p4 = New Point(800, yPos)
        e.Graphics.DrawLine(pen3, p3, p4)

        yPos += 5
        f13.Dispose()
        f13 = New Font("Arial", 12, FontStyle.Bold)
        datStr = "S.NO."
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(50, yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        datStr = "PARTY NAME"
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(120, yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        datStr = "STATION"
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(400, yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        ' Amount headings are right-aligned within 90-wide columns starting at 505, 605 and 705,
        ' so each ends at 595, 695 or 795, matching the figures drawn below them.
        datStr = "CASH"
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(505 + (90 - size3.Width), yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        datStr = "CREDIT"
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(605 + (90 - size3.Width), yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)

        datStr = "TOTAL"
        size3 = New SizeF(e.Graphics.MeasureString(datStr, f13))
        b3 = New SolidBrush(Color.Black)
        p3 = New Point(705 + (90 - size3.Width), yPos)
        e.Graphics.DrawString(datStr, f13, b3, p3)
        f13.Dispose()

        yPos += 20
        p3 = New Point(50, yPos)
        p4 = New Point(800, yPos)
        e.Graphics.DrawLine(pen3, p3, p4)
        ' Stepping back 10 here is offset by the 18 added before each row, so the first row sits 8
        ' below the heading rule.
        yPos -= 10
        Dim f14, f15 As Font

        Dim p12 As Point
        Dim size12, size14, size15, size16 As SizeF
        Dim b12 As SolidBrush
        f14 = New Font("Arial", 12, FontStyle.Bold)
        ' Lcnt counts only printed rows, so rows of other types do not use up space on the page.
        Dim Lcnt As Integer = 0
        ' curRow is one-based, hence the r - 1 index; the loop resumes where the previous page
        ' stopped.
        For r As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(r - 1)
            If repDr("tp") = "main" Then
                f15 = New Font("Arial", 9, FontStyle.Regular)
                Lcnt += 1
                yPos += 18
                ' The serial number is right-aligned to end at x = 100; a value 20 wide starts at
                ' x = 80.
                datStr = Mid(repDr("sno"), 1, 20)
                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(50 + (50 - size15.Width), yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()

                ' Name and city are cut to 30 and 12 characters to keep them inside their columns;
                ' a null city prints blank.
                datStr = Mid(repDr("lname"), 1, 30)
                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(120, yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()

                If Not IsDBNull(repDr("city")) Then
                    datStr = Mid(repDr("city"), 1, 12)
                Else
                    datStr = ""
                End If

                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(400, yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()

                ' A zero cash or credit figure prints as a dash, but the total column always
                ' prints a number. The pattern is "0." followed by setting.Deci zeros, so with
                ' Deci = 2 a value of 1234.5 prints as 1234.50.
                If Val(repDr("cash")) <> 0 Then
                    datStr = Format(Val(repDr("cash")), "0." & New String("0", setting.Deci))
                Else
                    datStr = "-"
                End If
                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(505 + (90 - size15.Width), yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()
                ' Running sums are updated for every main row, including zero ones, and are not
                ' reset between pages, so the grand total on the last page covers all pages.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))
                If Val(repDr("final")) <> 0 Then
                    datStr = Format(Val(repDr("final")), "0." & New String("0", setting.Deci))
                Else
                    datStr = "-"
                End If
                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(605 + (90 - size15.Width), yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()

                ' The row total is cash plus credit; for cash 100 and credit 250 it prints 350.00
                ' when Deci is 2.
                datStr = Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci))
                size15 = New SizeF(e.Graphics.MeasureString(datStr, f15))
                b12 = New SolidBrush(Color.Black)
                p12 = New Point(705 + (90 - size15.Width), yPos)
                e.Graphics.DrawString(datStr, f15, b12, p12)
                b12.Dispose()
                totCr += Val(repDr("final"))
                subCr += Val(repDr("final"))
                f15.Dispose()
            End If
            ' When the page is full, curRow moves to the row after the last one read, so the next
            ' call resumes there.
            If Lcnt >= rowPerPage Then
                curRow = r + 1
                Exit For
            End If
        Next
        yPos += 25
        p3 = New Point(50, yPos)
        p4 = New Point(800, yPos)
        e.Graphics.DrawLine(pen3, p3, p4)

        ' Whether another page follows is decided by curPage against totalPage, not by whether
        ' rows remain. This branch skips the totals and leaves curRow and the sums in place for
        ' the next call, ending the page with a note naming the following page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1

            yPos += 10
            f14.Dispose()
            f14 = New Font("Arial", 10, FontStyle.Regular)
            datStr = "Continue on Page " & curPage
            size14 = New SizeF(e.Graphics.MeasureString(datStr, f14))
            b12 = New SolidBrush(Color.Black)
            p12 = New Point(50 + (750 - size14.Width), yPos)
            e.Graphics.DrawString(datStr, f14, b12, p12)
            f14.Dispose()
            pen3.Dispose()
            Exit Sub
        End If

        yPos += 10

        f14.Dispose()
        f14 = New Font("Arial", 10, FontStyle.Bold)
        datStr = "Totals : "
        size14 = New SizeF(e.Graphics.MeasureString(datStr, f14))
        b12 = New SolidBrush(Color.Black)
        p12 = New Point(400, yPos)
        e.Graphics.DrawString(datStr, f14, b12, p12)

        ' Grand totals use the sums carried over all pages and are formatted with the same decimal
        ' pattern as the rows.
        datStr = Format(totCash, "0." & New String("0", setting.Deci))
        size14 = New SizeF(e.Graphics.MeasureString(datStr, f14))
        b12 = New SolidBrush(Color.Black)
        ' Grand totals end at 595, 695 and 795, under the row columns.
        p12 = New Point(505 + (90 - size14.Width), yPos)
        e.Graphics.DrawString(datStr, f14, b12, p12)

        datStr = Format(totCr, "0." & New String("0", setting.Deci))
        size14 = New SizeF(e.Graphics.MeasureString(datStr, f14))
        b12 = New SolidBrush(Color.Black)
        p12 = New Point(605 + (90 - size14.Width), yPos)
        e.Graphics.DrawString(datStr, f14, b12, p12)

        datStr = Format(totCash + totCr, "0." & New String("0", setting.Deci))
        size14 = New SizeF(e.Graphics.MeasureString(datStr, f14))
        b12 = New SolidBrush(Color.Black)
        p12 = New Point(705 + (90 - size14.Width), yPos)
        e.Graphics.DrawString(datStr, f14, b12, p12)


        totCash = 0
        totCr = 0
        yPos += 19
        p3 = New Point(50, yPos)
        p4 = New Point(800, yPos)
        e.Graphics.DrawLine(pen3, p3, p4)

        yPos += 1
        Dim f19 As New Font("Arial", 7, FontStyle.Regular)
        Dim size19 As SizeF
        Dim b19 As SolidBrush
        Dim p19 As Point
        datStr = "**** End of document ****"
        size19 = New SizeF(e.Graphics.MeasureString(datStr, f19))
        b19 = New SolidBrush(Color.Black)
        p19 = New Point(50 + (750 - size19.Width), yPos)
        e.Graphics.DrawString(datStr, f19, b19, p19)

        ' setting.PrintReportDateTime chooses the footer stamp: N prints none, D prints today's
        ' date, and T prints date and time. The stamp is drawn at the left, on the same line as
        ' the end marker.
        If setting.PrintReportDateTime <> "N" Then
            If setting.PrintReportDateTime = "D" Then
                datStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                datStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If


            size19 = New SizeF(e.Graphics.MeasureString(datStr, f19))
            b19 = New SolidBrush(Color.Black)
            p19 = New Point(50, yPos)
            e.Graphics.DrawString(datStr, f19, b19, p19)

        End If

        ' Resetting the counters and sums returns the form to its first-page state, so a later
        ' print of the same report starts from row 1 with zero totals.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        f14.Dispose()
        f19.Dispose()
        pen3.Dispose()
        ' Clearing HasMorePages ends the print job after this page.
        e.HasMorePages = False
    End Sub
End Class
