' Draws one page of the customer or student address book each time the print system raises
' PrintPage, reading records from the form's myDt table. State shared across calls lives on the
' form: curRow is the 1-based row to start from, curPage and totalPage drive page numbering and
' continuation, and rowPerPage caps the printed lines per page. Each page repeats the company
' header and the column headings, then prints records as three-line blocks until the line budget
' is used up, saving the next row in curRow. The last page ends with an end marker and, depending
' on a setting, the print date or time.
Imports System.Data.SqlClient
Imports WelsaVel.AI.WavesAI
Imports WelsaVel.clsBusinessServices
Imports System.Drawing.Printing

Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Layout assumes a printable band from x 50 to 800: centred text starts at 50 + (750 - width)
    ''' / 2, and right-aligned text starts at 50 + 750 - width so its right edge lands on 800.
    ''' curRow and curPage are only advanced here, never reset, so they must hold the first row and
    ''' first page before a print run starts.
    ''' </summary>
    Sub report_LEDGER_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim rptHead As String = String.Empty

        Dim pFont10 As Font
        Dim pSize10 As SizeF
        Dim pBrush10 As SolidBrush
        Dim pLoc10 As Point
        Dim pY As Double


        Dim pLineP As Point
        Dim pLineP1 As Point
        Dim pLineP2 As Point

        Dim mStr As String = String.Empty

        ' The page counter appears only when there is more than one page, right-aligned at the
        ' top.
        If totalPage > 1 Then
            mStr = "Page : " & curPage & " of " & totalPage
            pFont10 = New Font("Courier New", 10, FontStyle.Regular)
            pSize10 = New SizeF(e.Graphics.MeasureString(mStr, pFont10))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(50 + (750 - pSize10.Width), 10)
            e.Graphics.DrawString(mStr, pFont10, pBrush10, pLoc10)
        End If

        pY = 30

        pFont10 = New Font("Times New Roman", 24, FontStyle.Bold)
        pSize10 = e.Graphics.MeasureString(compname, pFont10)
        pBrush10 = New SolidBrush(Color.Blue)
        pLoc10 = New Point(50 + (750 - pSize10.Width) / 2, pY)
        e.Graphics.DrawString(compname, pFont10, pBrush10, pLoc10)


        pFont10 = New Font("Arial", 10, FontStyle.Regular)
        pY += 40
        pSize10 = e.Graphics.MeasureString(companyadd, pFont10)
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50 + (750 - pSize10.Width) / 2, pY)
        e.Graphics.DrawString(companyadd, pFont10, pBrush10, pLoc10)

        pY += 20
        pSize10 = e.Graphics.MeasureString(companyAdd1, pFont10)
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50 + (750 - pSize10.Width) / 2, pY)
        e.Graphics.DrawString(companyAdd1, pFont10, pBrush10, pLoc10)


        pY += 20
        pSize10 = e.Graphics.MeasureString(compphon, pFont10)
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50 + (750 - pSize10.Width) / 2, pY)
        e.Graphics.DrawString(compphon, pFont10, pBrush10, pLoc10)

        pY += 30
        ' The heading says STUDENT only when comptype is exactly "SCHOOL"; any other value gives
        ' CUSTOMER.
        rptHead = "ADDRESS BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        pFont10 = New Font("Courier New", 14, FontStyle.Bold)
        pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont10))
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50 + (750 - pSize10.Width) / 2, pY)
        e.Graphics.DrawString(rptHead, pFont10, pBrush10, pLoc10)

        Dim mlinePen As New Pen(Color.Black, 1)
        pY += 25
        pLineP1 = New Point(50, pY)
        pLineP2 = New Point(800, pY)
        e.Graphics.DrawLine(mlinePen, pLineP1, pLineP2)
        pY += 10

        pFont10 = New Font("Courier New", 12, FontStyle.Bold)
        rptHead = "S.NO."
        pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont10))
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50, pY)
        e.Graphics.DrawString(rptHead, pFont10, pBrush10, pLoc10)


        rptHead = "NAME"
        pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont10))
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(120, pY)
        e.Graphics.DrawString(rptHead, pFont10, pBrush10, pLoc10)


        rptHead = "MOBILE/PHONE"
        pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont10))
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(500, pY)
        e.Graphics.DrawString(rptHead, pFont10, pBrush10, pLoc10)

        pY += 20
        pLineP1 = New Point(50, pY)
        pLineP2 = New Point(800, pY)
        e.Graphics.DrawLine(mlinePen, pLineP1, pLineP2)


        ' Steps back so the first record, which adds 18 before drawing, sits 3 units below the
        ' heading rule.
        pY -= 15
        Dim curBlanc As Integer
        Dim pFont12 As Font = New Font("Arial", 12, FontStyle.Bold)

        Dim dRow As DataRow
        Dim pFont9 As Font
        Dim pFontC8 As Font = New Font("Courier New", 8, FontStyle.Regular)
        Dim rowCount As Integer = 0
        Dim rowNo As Integer
        ' curRow is 1-based, hence the rowNo - 1 index; if curRow is already past Rows.Count the
        ' body never runs and only the header and rules are drawn.
        For rowNo = curRow To myDt.Rows.Count
            dRow = myDt.Rows(rowNo - 1)
            pFont9 = New Font("Arial", 8, FontStyle.Regular)
            rowCount += 1
            pY += 18
            rptHead = rowNo
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            ' Right-aligns the serial number inside the 50 to 100 column, so a number 20 wide
            ' starts at 80.
            pLoc10 = New Point(50 + (50 - pSize10.Width), pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
            pBrush10.Dispose()

            ' Concatenating with an empty string turns a null name into empty text, and Mid keeps
            ' at most the first 50 characters.
            rptHead = Mid(dRow("Cname") & "", 1, 50)
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(120, pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
            pBrush10.Dispose()

            ' The triple-space joiner becomes a comma only when both values are present: mobile
            ' 98765 and phone 12345 give "98765, 12345", while an empty phone leaves trailing
            ' spaces that Trim removes, giving just "98765".
            rptHead = Replace(Trim(dRow("mobile") & "   " & dRow("phone")), "   ", ", ")
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(500, pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
            pBrush10.Dispose()
            pFont9.Dispose()

            pFont9 = New Font("Arial", 8, FontStyle.Regular)
            rowCount += 1
            pY += 18
            rptHead = "Address : "
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFontC8))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(120, pY)
            e.Graphics.DrawString(rptHead, pFontC8, pBrush10, pLoc10)
            pBrush10.Dispose()

            rptHead = dRow("add1") & "," & dRow("add2")
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(200, pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
            pBrush10.Dispose()
            pFont9.Dispose()

            pFont9 = New Font("Arial", 8, FontStyle.Regular)
            rowCount += 1
            pY += 18
            rptHead = "City    : "
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFontC8))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(120, pY)
            e.Graphics.DrawString(rptHead, pFontC8, pBrush10, pLoc10)
            pBrush10.Dispose()

            rptHead = dRow("city") & ""
            ' The state is added in parentheses only when it is non-null and non-empty, so city X
            ' with state Y prints "X (Y)"; without a state the city prints untrimmed.
            If Not IsDBNull(dRow("state")) AndAlso dRow("state").ToString.Length > 0 Then
                rptHead = Trim(rptHead) & " (" & dRow("state") & ")"
            End If
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(200, pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
            pBrush10.Dispose()
            pFont9.Dispose()

            ' Each record adds three lines and the check runs only after a whole record, so a page
            ' holds rowPerPage / 3 records rounded up. For example, rowPerPage 30 gives 10 records
            ' and leaves curRow at 11, while rowPerPage 31 gives 11 records and overshoots by two
            ' lines.
            If rowCount >= rowPerPage Then
                curRow = rowNo + 1
                Exit For
            End If


        Next
        pFontC8.Dispose()

        pY += 25

        pLineP1 = New Point(50, pY)
        pLineP2 = New Point(800, pY)
        e.Graphics.DrawLine(mlinePen, pLineP1, pLineP2)

        ' Continuation depends only on the page counter, not on whether rows remain. totalPage
        ' must therefore match the records-per-page count above, or trailing pages come out empty
        ' or remaining records go unprinted.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the next PrintPage call, so both this footer and the next
            ' page's counter show the upcoming page number.
            curPage += 1
            pY += 10
            pFont10 = New Font("Arial", 10, FontStyle.Regular)
            rptHead = "Continue on Page " & curPage
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont10))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(50 + (750 - pSize10.Width), pY)
            e.Graphics.DrawString(rptHead, pFont10, pBrush10, pLoc10)
            Exit Sub
        End If


        pY += 10

        pFont10 = New Font("Arial", 10, FontStyle.Bold)

        pY += 1
        pFont9 = New Font("Arial", 7, FontStyle.Regular)
        rptHead = "**** End of document ****"
        pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
        pBrush10 = New SolidBrush(Color.Black)
        pLoc10 = New Point(50 + (750 - pSize10.Width), pY)
        e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)

        ' The PrintReportDateTime setting chooses the stamp: N prints none, D prints the date
        ' alone, and T prints the date with 24-hour time. The stamp is drawn at the left on the
        ' same line as the end marker.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                rptHead = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                rptHead = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            pSize10 = New SizeF(e.Graphics.MeasureString(rptHead, pFont9))
            pBrush10 = New SolidBrush(Color.Black)
            pLoc10 = New Point(50, pY)
            e.Graphics.DrawString(rptHead, pFont9, pBrush10, pLoc10)
        End If

        ' Clearing HasMorePages ends the print job after this last page.
        e.HasMorePages = False

    End Sub


End Class
