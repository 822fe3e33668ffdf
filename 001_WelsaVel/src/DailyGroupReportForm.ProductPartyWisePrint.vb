' Shows a product/party summary held in the shared table repDt, either in the on-screen grid or as
' a printed, previewed or exported report. Report_ProductPartyWiseDgvAlign hides every repDt
' column in DGV and then shows and sizes five of them. Report_ProductPartyWisePRINTINg works out
' the page count, resets the shared counters and sends the pp mode to preview, print or export.
' The PrintPage handler is then called once per page. It resumes from curRow, advances curPage,
' and resets both counters after the last page so the same document can be rendered again from the
' start.
Imports System.Drawing.Printing

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    Sub Report_ProductPartyWiseDgvAlign()
        ' Expects DGV to hold a column named after each repDt column; all of them start hidden so
        ' only the five set up below appear.
        For Each col As DataColumn In repDt.Columns
            DGV.Columns(col.ColumnName).Visible = False
        Next
        DGV.ColumnHeadersHeight = 50
        DGV.Columns("sno").Visible = True : DGV.Columns("sno").DisplayIndex = 1 : DGV.Columns("sno").HeaderText = "Sr.No."
        DGV.Columns("lname").Visible = True : DGV.Columns("lname").DisplayIndex = 2 : DGV.Columns("lname").HeaderText = "Name"
        DGV.Columns("city").Visible = True : DGV.Columns("city").DisplayIndex = 3 : DGV.Columns("city").HeaderText = "City"
        DGV.Columns("cash").Visible = True : DGV.Columns("cash").DisplayIndex = 4 : DGV.Columns("cash").HeaderText = "Quantity"
        DGV.Columns("cash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").Visible = True : DGV.Columns("total").DisplayIndex = 5 : DGV.Columns("total").HeaderText = "Amount"
        DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").Width = 160
        DGV.Columns("cash").Width = 140
        DGV.Columns("city").Width = 120
        DGV.Columns("sno").Width = 100
        ' Name takes the width left over after the other four fixed columns (100+120+140+160 =
        ' 520); a form 1000 wide gives Name 480.
        DGV.Columns("lname").Width = Me.Width - 100 - 120 - 140 - 160
    End Sub
    Public Sub Report_ProductPartyWisePRINTINg(ByVal pp As String)
        Dim pd As New PrintDocument()
        AddHandler pd.PrintPage, AddressOf Me.report_ProductPartyWisePrint
        rowPerPage = 45
        ' Dividing 100 rows by 45 gives about 2.22; if totalPage holds a whole number, that is 2,
        ' and the next line raises it to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        ' Adds a page when rounding left rows uncovered: 2*45 = 90 < 100, so totalPage becomes 3.
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        ' Puts the page cursor back to the first page and the 1-based row cursor back to the first
        ' row before any rendering starts, so the print handler begins at the top.
        totCash = 0 : totCr = 0 : curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; only the empty-table branch
                ' below re-enables it here.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.DocumentName = "WAVES-GroupPartyWise"
                pd.Print()
            Else
                ' Any pp other than "view" or "print" is handed to the export routine unchanged.
                ReportExport_ProductPartyWise(pp)
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True : Me.txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each call draws one page: the page number, company header, title and column heads, then rows
    ''' from curRow until 45 rows are counted. It ends with either a continuation note or the grand
    ''' totals.
    ''' </summary>
    Public Sub report_ProductPartyWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String
        Dim Y As Double
        str = ""
        Dim ln As Pen
        Dim BlackBrush As SolidBrush
        Dim crPoint As Point
        Dim X1Point As Point
        Dim noFont, noFont1, mulFont As Font
        Dim noSize As SizeF
        '-----------------------------------------------
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            noFont = New Font("Courier New", 10, FontStyle.Regular)
            noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
            BlackBrush = New SolidBrush(System.Drawing.Color.Black)
            ' The drawing band runs from x=50 to x=800; 50+(750-width) right-aligns the text, so a
            ' 150-wide string starts at 650.
            crPoint = New Point(50 + (750 - noSize.Width), 10)
            e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)
        End If

        Y = 30
        '*******************************************
        '---comp
        noFont = New Font("Times New Roman", 24, FontStyle.Bold)
        noSize = New SizeF(e.Graphics.MeasureString(compname, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Blue)
        ' Centres within the band: a 300-wide name starts at 50+(750-300)/2 = 275.
        crPoint = New Point(50 + ((750 - noSize.Width) / 2), Y)
        e.Graphics.DrawString(compname, noFont, BlackBrush, crPoint)
        noFont = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        noSize = New SizeF(e.Graphics.MeasureString(companyadd, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50 + ((750 - noSize.Width) / 2), Y)
        e.Graphics.DrawString(companyadd, noFont, BlackBrush, crPoint)

        Y = Y + 20
        noSize = New SizeF(e.Graphics.MeasureString(companyAdd1, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50 + ((750 - noSize.Width) / 2), Y)
        e.Graphics.DrawString(companyAdd1, noFont, BlackBrush, crPoint)

        Y = Y + 20
        noSize = New SizeF(e.Graphics.MeasureString(compphon, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50 + ((750 - noSize.Width) / 2), Y)
        e.Graphics.DrawString(compphon, noFont, BlackBrush, crPoint)

        Y = Y + 30

        ' Any myReportFor other than "sale" prints the purchase title.
        If myReportFor = "sale" Then
            str = "PRODUCT / PARTY SALE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            str = "PRODUCT / PARTY PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        noFont = New Font("Courier New", 14, FontStyle.Bold)
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50 + ((750 - noSize.Width) / 2), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        ln = New Pen(System.Drawing.Color.Black, 1)
        Y = Y + 20
        crPoint = New Point(50, Y)
        X1Point = New Point(50 + 750, Y)
        e.Graphics.DrawLine(ln, crPoint, X1Point)
        Y = Y + 5
        '--------------------------------------------
        noFont = New Font("Courier New", 12, FontStyle.Bold)
        '-----------big---
        str = "S.NO."
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50, Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        str = "PRODUCT NAME"
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(120, Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        str = "QUANTITY"
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        ' Quantity figures are right-aligned to x=645 (505+140) and amounts to x=795 (705+90); the
        ' row and total figures below use the same edges.
        crPoint = New Point(505 + (140 - noSize.Width), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        str = "AMOUNT"
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(705 + (90 - noSize.Width), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        Y = Y + 20
        crPoint = New Point(50, Y)
        X1Point = New Point(50 + 750, Y)
        e.Graphics.DrawLine(ln, crPoint, X1Point)
        ' Steps back 10 because each row adds 18 before drawing, so the first row lands 8 below
        ' the header rule.
        Y = Y - 10

        mulFont = New Font("Arial", 12, FontStyle.Bold)
        ''----------------------**************************--------------------------
        Dim ix As Integer = 0
        Dim ii As Integer = 0
        ' curRow is 1-based, hence the ii-1 index; rows whose tp matches no branch draw nothing
        ' and do not count toward the page.
        For ii = curRow To repDt.Rows.Count
            Me.repDr = repDt.Rows(ii - 1)
            ' tp picks the row style: "main" and "batch" are bold italic headings, "party" carries
            ' figures, "line" is a rule, and "total"/"batchtotal" carry subtotals.
            If repDr("tp") = "main" Then
                noFont1 = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
                ix = ix + 1 : Y = Y + 18
                ' The serial is cut to 20 characters and right-aligned to x=100; the name is cut
                ' to 30.
                str = Mid(repDr("sno"), 1, 20) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(50 + (50 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                str = Mid(repDr("lname"), 1, 30) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(120, Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
            ElseIf repDr("tp") = "batch" Then
                noFont1 = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Italic)
                ix = ix + 1 : Y = Y + 18
                str = Mid(repDr("sno"), 1, 20) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(50 + (50 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                str = Mid(repDr("lname"), 1, 30) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(120, Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
            ElseIf repDr("tp") = "party" Then
                noFont1 = New Font("Arial", 9, FontStyle.Regular)
                ix = ix + 1 : Y = Y + 18
                ' Party rows are indented 20 further than headings and are the only rows showing
                ' city.
                str = Mid(repDr("sno"), 1, 20) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(70 + (50 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                str = Mid(repDr("lname"), 1, 30) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(140, Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                ' Appending an empty string lets a null city print as blank; the city is cut to 10
                ' characters.
                str = Mid(repDr("city") & "", 1, 10) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(400, Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                ' Setting.Deci sets the decimal places: with 2 the pattern is "0.00", so 12.5
                ' prints as 12.50.
                str = Format(Val(repDr("cash")), "0." & New String("0"c, Setting.Deci)) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(505 + (140 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                str = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci)) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(705 + (90 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
            ElseIf repDr("tp") = "line" Then
                ix = ix + 1 : Y = Y + 18
                ' The rule spans only x=450 to 800, underlining the figure columns before a
                ' subtotal.
                crPoint = New Point(450, Y)
                X1Point = New Point(50 + 750, Y)
                e.Graphics.DrawLine(ln, crPoint, X1Point)
            ElseIf (repDr("tp") = "total" Or repDr("tp") = "batchtotal") Then
                noFont1 = New Font("Arial", 9, FontStyle.Regular)
                ' Subtotals move down only 5 before drawing and 13 after, so they sit just under
                ' the preceding rule while still using 18 in all.
                ix = ix + 1 : Y = Y + 5
                str = Format(Val(repDr("cash")), "0." & New String("0"c, Setting.Deci)) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(505 + (140 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                str = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci)) : noSize = New SizeF(e.Graphics.MeasureString(str, noFont1)) : crPoint = New Point(705 + (90 - noSize.Width), Y) : e.Graphics.DrawString(str, noFont1, BlackBrush, crPoint)
                Y = Y + 13
            End If
            ' Clearing the reference keeps a following "line" row, which makes no font, from
            ' disposing the same font again.
            If noFont1 IsNot Nothing Then noFont1.Dispose() : noFont1 = Nothing
            ' ix counts every styled row, rules and subtotals included; after the 45th, curRow
            ' points to the next row (starting at 1, the 45th at ii=45 gives curRow=46).
            If ix >= Me.rowPerPage Then
                curRow = ii + 1
                Exit For
            End If
        Next

        '-------------------------------------------
        Y = Y + 25
        crPoint = New Point(50, Y)
        X1Point = New Point(50 + 750, Y)
        e.Graphics.DrawLine(ln, crPoint, X1Point)
        '-----------------*************************************----
        If curPage < totalPage Then
            ' Whether more pages follow depends on curPage against totalPage, not on rows left in
            ' the table.
            e.HasMorePages = True : curPage = curPage + 1
            Y = Y + 10
            noFont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
            BlackBrush = New SolidBrush(System.Drawing.Color.Black)
            crPoint = New Point(50 + ((750 - noSize.Width)), Y)
            e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)
            noFont.Dispose() : mulFont.Dispose() : BlackBrush.Dispose() : ln.Dispose()
            Exit Sub
        End If
        Y = Y + 10
        noFont = New Font("Arial", 10, FontStyle.Bold)
        str = "Totals : "
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(400, Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)
        '------------------------------------
        str = Format(totqty, "0." & New String("0"c, Setting.Deci))
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(505 + (140 - noSize.Width), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        ' The amount total is sales less returns.
        str = Format(totSale - totRetu, "0." & New String("0"c, Setting.Deci))
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(705 + (90 - noSize.Width), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)

        '-----------------------
        Y = Y + 19
        crPoint = New Point(50, Y)
        X1Point = New Point(50 + 750, Y)
        e.Graphics.DrawLine(ln, crPoint, X1Point)
        '--------------------------------------------
        Y = Y + 1
        noFont = New Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"
        noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
        BlackBrush = New SolidBrush(System.Drawing.Color.Black)
        crPoint = New Point(50 + (750 - noSize.Width), Y)
        e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)
        '------------------------------------------
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            noSize = New SizeF(e.Graphics.MeasureString(str, noFont))
            BlackBrush = New SolidBrush(System.Drawing.Color.Black)
            ' The stamp shares the end marker's line, at the left margin while the marker sits at
            ' the right.
            crPoint = New Point(50, Y)
            e.Graphics.DrawString(str, noFont, BlackBrush, crPoint)
        End If
        noFont.Dispose() : mulFont.Dispose() : BlackBrush.Dispose() : ln.Dispose()
        ' Resetting after the last page lets a preview followed by a print run start again from
        ' page 1, row 1.
        curPage = 1 : curRow = 1
        e.HasMorePages = False
    End Sub

End Class
