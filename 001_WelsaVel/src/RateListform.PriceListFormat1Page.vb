' Draws one page of a printed price list each time the print engine raises its page event, and
' relies on the form-level fields curRow, curPage, TotalPage, RowPerPage and dt to carry position
' between calls. Each page gets the company header, an optional page number, column titles and
' then rows of dt taken from curRow onward, where each row is either a group heading or an item
' line. When RowPerPage rows have been placed the loop stops and remembers the next row, and the
' footer then requests another page or ends the job. After the last page both counters go back to
' 1 so that a later preview or print starts again from the first row.
Imports System.Drawing.Printing
Partial Friend Class RateListform
    Inherits Form

#Region "Print Preview 19-Jan-2022"
    Sub priceList_Format1(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim s As String = String.Empty
        Dim linePen As Pen
        Dim textBrush As SolidBrush
        Dim pA, pB As Point
        Dim f As Font
        Dim textSize As SizeF
        Dim y As Double = 30
        f = New Font("Times New Roman", 24, FontStyle.Bold)
        textSize = CType(e.Graphics.MeasureString(compname, f), SizeF)
        textBrush = New SolidBrush(Color.Blue)
        ' The title is centred in the 800-unit band that starts at x = 50. A title 300 wide gives
        ' 50 + (800 - 300) / 2 = 300. The result is rounded to a whole-number Point.
        pA = New Point(50 + (800 - textSize.Width) / 2, y)
        e.Graphics.DrawString(compname, f, textBrush, pA)
        f = New Font("Courier New", 14, FontStyle.Regular)
        y += 40
        textSize = CType(e.Graphics.MeasureString(companyadd, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(50 + (800 - textSize.Width) / 2, y)
        e.Graphics.DrawString(companyadd, f, textBrush, pA)
        y += 20
        textSize = CType(e.Graphics.MeasureString(companyAdd1, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(50 + (800 - textSize.Width) / 2, y)
        e.Graphics.DrawString(companyAdd1, f, textBrush, pA)
        y += 20
        textSize = CType(e.Graphics.MeasureString(compphon, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(50 + (800 - textSize.Width) / 2, y)
        e.Graphics.DrawString(compphon, f, textBrush, pA)
        y += 30
        f = New Font("Courier New", 14, FontStyle.Bold)
        textSize = CType(e.Graphics.MeasureString("P R I C E  L I S T", f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(50 + (800 - textSize.Width) / 2, y)
        e.Graphics.DrawString("P R I C E  L I S T", f, textBrush, pA)

        '*************Printing Page No.****************
        If TotalPage > 1 Then
            s = "Page No. : " & curPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
            textBrush = New SolidBrush(Color.Black)
            pA = New Point(50 + (750 - textSize.Width), y)
            e.Graphics.DrawString(s, f, textBrush, pA)
        End If
        linePen = New Pen(Color.Black, 1)
        y += 20
        pA = New Point(50, y)
        pB = New Point(800, y)
        e.Graphics.DrawLine(linePen, pA, pB)
        y += 10
        '*************End of Page No.****************

        '********Code Added on 27/09/2010*********
        f = New Font("Courier New", 11, FontStyle.Bold)
        s = "S.No."
        textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(50, y)
        e.Graphics.DrawString(s, f, textBrush, pA)
        s = "PRODUCT DESCRIPTION"
        textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(120, y)
        e.Graphics.DrawString(s, f, textBrush, pA)
        s = "PACKING"
        textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(500, y)
        e.Graphics.DrawString(s, f, textBrush, pA)
        s = "M.R.P."
        textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(595 + (90 - textSize.Width), y)
        e.Graphics.DrawString(s, f, textBrush, pA)
        s = "RATE"
        textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
        textBrush = New SolidBrush(Color.Black)
        pA = New Point(695 + (90 - textSize.Width), y)
        e.Graphics.DrawString(s, f, textBrush, pA)

        '********End of Code Added on 27/09/2010*********
        y += 25
        pA = New Point(50, y)
        pB = New Point(800, y)
        e.Graphics.DrawLine(linePen, pA, pB)
        ' Each row first adds 18 and then draws, so this step back places the first row 8 below
        ' the header rule rather than 18.
        y -= 10
        ' curRow is 1-based, so row i is read from dt.Rows(i - 1). Each call resumes from where
        ' the previous page stopped.
        For i As Integer = curRow To dt.Rows.Count
            Dim drr As DataRow = dt.Rows(i - 1)
            ' A row whose tp is neither group nor item draws nothing, but it still counts towards
            ' the page break below.
            If drr("tp") = "group" Then
                ' A separator rule is drawn above each group heading, except when the group is row
                ' 1 or 2.
                If i > 2 Then
                    y += 18
                    pA = New Point(50, y)
                    pB = New Point(800, y)
                    e.Graphics.DrawLine(linePen, pA, pB)
                End If

                f = New Font("Arial", 12, FontStyle.Regular)
                y += 18
                ' Appending an empty string turns a DBNull into an empty string before the text is
                ' cut to its first 20 characters.
                s = Mid(CStr(drr("Cname") & ""), 1, 20)
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                pA = New Point(50, y)
                e.Graphics.DrawString(s, f, textBrush, pA)
            ElseIf drr("tp") = "item" Then
                f = New Font("Arial", 10, FontStyle.Regular)
                y += 18
                s = CStr(drr("sno"))
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned so that it ends at x = 100. A value 14 wide
                ' is drawn at x = 86.
                pA = New Point(50 + (50 - textSize.Width), y)
                e.Graphics.DrawString(s, f, textBrush, pA)
                ' With Itmcode "A", the name column is shown at 120 and the description moves to
                ' 230, where it is cut to 25 characters. Otherwise the description takes the whole
                ' space from 120 and is cut to 40 characters.
                If Setting.Itmcode = "A" Then
                    s = CStr(drr("name"))
                    textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                    textBrush = New SolidBrush(Color.Black)
                    pA = New Point(120, y)
                    e.Graphics.DrawString(s, f, textBrush, pA)

                    s = Mid(CStr(drr("Iname") & ""), 1, 25)
                    textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                    textBrush = New SolidBrush(Color.Black)
                    pA = New Point(230, y)
                    e.Graphics.DrawString(s, f, textBrush, pA)
                Else
                    s = Mid(CStr(drr("Iname") & ""), 1, 40)
                    textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                    textBrush = New SolidBrush(Color.Black)
                    pA = New Point(120, y)
                    e.Graphics.DrawString(s, f, textBrush, pA)
                End If

                s = Mid(CStr(drr("packing") & ""), 1, 20)
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                pA = New Point(500, y)
                e.Graphics.DrawString(s, f, textBrush, pA)

                ' Val of an empty or null value gives 0, so a missing price prints as zero. With
                ' Deci = 2 the pattern is "0.00", and 12.5 is printed as 12.50. The figure ends at
                ' x = 685 under the M.R.P. heading.
                s = Format(Val(drr("mrp") & String.Empty), "0." & New String("0", Setting.Deci))
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                pA = New Point(595 + (90 - textSize.Width), y)
                e.Graphics.DrawString(s, f, textBrush, pA)

                ' The rate column uses the same formatting and ends at x = 785, under the RATE
                ' heading.
                s = Format(Val(drr("ratea") & String.Empty), "0." & New String("0", Setting.Deci))
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                pA = New Point(695 + (90 - textSize.Width), y)
                e.Graphics.DrawString(s, f, textBrush, pA)
            End If

            ' Page breaks follow the absolute row number, so every page holds RowPerPage rows of
            ' dt, whatever their type. With RowPerPage = 30 the loop stops at row 30 and the next
            ' page starts at row 31.
            If (i Mod RowPerPage = 0) Then
                curRow = i + 1
                Exit For
            End If
        Next
        y += 25
        pA = New Point(50, y)
        pB = New Point(800, y)
        e.Graphics.DrawLine(linePen, pA, pB)
        ' Whether another page follows depends on curPage against TotalPage, not on rows
        ' remaining, so TotalPage has to agree with the row count and RowPerPage.
        If curPage < TotalPage Then
            ' Setting HasMorePages makes the print engine call this handler again. curPage is
            ' advanced here so the continuation note can show the next page number.
            e.HasMorePages = True
            curPage += 1
            y += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
            textBrush = New SolidBrush(Color.Black)
            pA = New Point(50 + (750 - textSize.Width), y)
            e.Graphics.DrawString(s, f, textBrush, pA)
        Else
            y += 10
            f = New Font("Arial", 7, FontStyle.Regular)
            s = "**** End of document ****"
            textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
            textBrush = New SolidBrush(Color.Black)
            pA = New Point(50 + (750 - textSize.Width), y)
            e.Graphics.DrawString(s, f, textBrush, pA)
            ' "N" suppresses the print stamp. "D" prints only the date, and "T" prints the date
            ' and time. The stamp is drawn at the left margin on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    s = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    s = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = CType(e.Graphics.MeasureString(s, f), SizeF)
                textBrush = New SolidBrush(Color.Black)
                pA = New Point(50, y)
                e.Graphics.DrawString(s, f, textBrush, pA)
            End If

            ' The counters are reset so that the next print or preview of the same form begins at
            ' row 1 and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
#End Region

End Class
