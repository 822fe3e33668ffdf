' Prints one page of an outstanding-dues report that carries a running cumulative column, and is
' meant to run as a PrintPage handler. Each call draws the page counter, the company header and
' the column headings. It then walks the rows of dt from curRow and lays out each row according to
' its "row" kind, until rowPerPage counted rows have been drawn. The fields curRow and curPage
' belong to the wider form and carry the position from one call to the next, and e.HasMorePages
' tells the print engine whether to call again. On the final page both fields are reset so that
' the next print starts again from the top.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class LoanDueEmiSummaryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per page. Each call resumes at curRow and leaves curRow just past the last row
    ''' it drew, so no row is printed twice. Everything is laid out in a fixed band from x=50 to
    ''' x=800, with h as the running vertical position.
    ''' </summary>
    Public Sub Print_FullPageComulative(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' p and p1 record the y positions of the heading rules; h moves down the page as each line
        ' is drawn.
        Dim h As Double
        Dim p, p1 As Double
        Dim pn As String = String.Empty
        Dim m_strText As String = String.Empty
        Dim totAmount As Double = 0.0
        ' The page label is drawn only when totalPage is positive. It is right-aligned so that it
        ' ends at x=800: a label 120 wide starts at 680.
        If totalPage > 0 Then
            m_strText = "Page : " & curPage & " of " & totalPage
            Dim m_Font As Font = New Font("Courier New", 8, System.Drawing.FontStyle.Bold)
            Dim m_sizeText As SizeF
            m_sizeText = e.Graphics.MeasureString(m_strText, m_Font)
            Dim m_Brush As SolidBrush = New SolidBrush(Color.Black)
            Dim m_Pointf As Point = New Point(50 + 750 - m_sizeText.Width, 10)
            e.Graphics.DrawString(m_strText, m_Font, m_Brush, m_Pointf)
        End If
        h = 30
        Dim font1 As Font = New Font("Times New Roman", 20, FontStyle.Bold)
        Dim sizef = e.Graphics.MeasureString(compname, font1)
        Dim br As SolidBrush = New SolidBrush(Color.Blue)
        ' Centred in the 800-wide band offset by 50: text 300 wide gives x = 50 + (800 - 300) / 2
        ' = 300. Each header line below uses the same rule.
        Dim pt As Point = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(compname, font1, br, pt)
        font1 = New Font("Courier New", 14, FontStyle.Regular)
        h = h + 30
        sizef = e.Graphics.MeasureString(companyadd, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(companyadd, font1, br, pt)

        h = h + 20
        sizef = e.Graphics.MeasureString(companyAdd1, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(companyAdd1, font1, br, pt)

        h = h + 20
        m_strText = Trim(compphon)
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(m_strText, font1, br, pt)

        h = h + 20
        m_strText = Trim(compemail)
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(m_strText, font1, br, pt)

        h = h + 25
        ' The as-on date is formatted as day, abbreviated month and four-digit year.
        m_strText = "OUTSTANDING AS ON" & " " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        font1 = New Font("Courier New", 10, FontStyle.Regular)
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (800 - sizef.Width) / 2, h)
        e.Graphics.DrawString(m_strText, font1, br, pt)

        Dim pn0 As New Pen(Color.Black, 1)
        ' p keeps the y of the top rule above the column headings.
        h = h + 20 : p = h
        pt = New Point(50, h) : Dim ps As New Point(800, h)
        e.Graphics.DrawLine(pn0, pt, ps)
        h = h + 10
        font1 = New Font("Courier New", 12, FontStyle.Bold)
        m_strText = "DATE"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        ' DATE is centred in an 80-wide column that starts at the left margin; INVOICE is
        ' left-aligned at x=140.
        pt = New Point(50 + (80 - sizef.Width) / 2, h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "INVOICE"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + 90, h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "AMOUNT"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        ' The numeric headings are right-aligned to their column edges: AMOUNT ends at 440,
        ' RECEIPT at 540, BALANCE at 640, O/D (50 wide) at 690 and COMUL. at 790. The data rows
        ' below use the same right edges so their figures line up.
        pt = New Point(290 + 50 + (100 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "RECEIPT"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(390 + 50 + (100 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "BALANCE"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(490 + 50 + (100 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "O/D"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(590 + 50 + (50 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        m_strText = "COMUL."
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(640 + 50 + (100 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        h = h + 25 : p1 = h
        pt = New Point(50, h) : ps = New Point(800, h)
        e.Graphics.DrawLine(pn0, pt, ps)
        ' Moves back up 10 because every row adds 18 before drawing, so the first row lands 8
        ' below the heading rule.
        h = h - 10

        Dim font2 As New Font("Arial", 12, FontStyle.Bold)


        ' i counts the rows placed on this page, including "line" and "total" rows, and is
        ' compared with rowPerPage to decide the page break.
        Dim i As Integer = 0



        ' Starts at curRow, so a follow-up page continues where the previous call stopped.
        For x As Integer = curRow To dt.Rows.Count - 1
            With dt.Rows(x)
                ' The previous row's font is released here. Every branch that draws text creates
                ' its own font, while the "line" branch creates none.
                font1.Dispose()
                ' The "row" column chooses the layout. "index" rows are blue italic headings
                ' indented by 10, and "main" and "add" rows are bold account lines.
                If .Item("row") = "index" Then
                    font1 = New Font("Arial", 11, FontStyle.Italic)
                    i = i + 1
                    h = h + 18
                    m_strText = !lname & ""
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Blue
                    pt = New Point(10 + 50, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                ElseIf .Item("row") = "main" Then
                    font1 = New Font("Arial", 10, FontStyle.Bold)
                    i = i + 1
                    h = h + 18
                    m_strText = !lname & " (" & !city & ") Phone: " & !phone
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(0 + 50, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                ElseIf .Item("row") = "add" Then
                    font1 = New Font("Arial", 10, FontStyle.Bold)
                    i = i + 1
                    h = h + 18
                    m_strText = !lname & " " & !add & ""
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(0 + 50, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                ElseIf .Item("row") = "rec" Then
                    font1 = New Font("Arial", 10, FontStyle.Italic)
                    i = i + 1
                    h = h + 18
                    m_strText = !city & String.Empty
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(0 + 50, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' The "rec" row shows the date centred in an 80-wide column at 150, the
                    ' voucher at 250, the balance right-aligned to 550 and the day count
                    ' right-aligned to 790.
                    m_strText = Format(Convert.ToDateTime(!ddate), "dd-MM-yyyy")
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(100 + 50 + (80 - sizef.Width) / 2, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' Mid keeps at most the first 15 characters, so a long voucher number stays
                    ' clear of the amount columns.
                    m_strText = Mid(!vcn, 1, 15)
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(200 + 50, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' The decimal count comes from setting.Deci. For example, Deci = 2 gives the
                    ' pattern "0.00", so 1234.5 prints as 1234.50.
                    m_strText = Format(Val(!balance), "0." & New String("0", setting.Deci))
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(400 + 50 + (100 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' Counts the days from the due date to today: a date 10 days in the past gives
                    ' 10, and a future due date gives a negative number.
                    m_strText = DateDiff(DateInterval.Day, CDate(!duedate), Today.Date)
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(740 + (50 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                ElseIf .Item("row") = "sub" Then
                    font1 = New Font("Arial", 10, FontStyle.Regular)
                    i = i + 1
                    h = h + 18
                    ' Shading is keyed on the absolute index x rather than i, so the banding
                    ' follows each row's position in dt across page breaks. The band starts 3
                    ' above the text and is 18 tall, matching the row step.
                    If x Mod 2 = 0 Then
                        Dim bg0 As New RectangleF(50, h - 3, 750, 18)
                        ' RGB packs the colour as an OLE value, which ColorTranslator.FromOle
                        ' turns back into a Color.
                        Dim br0 As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(br0, bg0)
                        br0.Dispose()
                    End If
                    m_strText = Format(Convert.ToDateTime(!ddate), "dd-MM-yyyy")
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(50 + (80 - sizef.Width) / 2, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    m_strText = Mid(!vcn, 1, 15)
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(150 + 0, h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' The "final" field fills the AMOUNT column.
                    m_strText = Format(Val(!final), "0." & New String("0", setting.Deci))
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(290 + 50 + (100 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' RECEIPT is derived as final minus balance and is drawn only when the
                    ' difference is nonzero. For example, final 1000 and balance 400 give 600.00
                    ' with two decimals.
                    If Val(!final) - Val(!balance) <> 0 Then
                        m_strText = Format(Val(!final) - Val(!balance), "0." & New String("0", setting.Deci))
                        sizef = e.Graphics.MeasureString(m_strText, font1)
                        br.Color = Color.Black
                        pt = New Point(390 + 50 + (100 - sizef.Width), h)
                        e.Graphics.DrawString(m_strText, font1, br, pt)
                    End If
                    m_strText = Format(Val(!balance), "0." & New String("0", setting.Deci))
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(490 + 50 + (100 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    m_strText = DateDiff(DateInterval.Day, CDate(!duedate), Today.Date)
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(590 + 50 + (50 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    ' The cumulative figure is printed straight from the row; it is not
                    ' accumulated here.
                    m_strText = Format(Val(!comulative), "0." & New String("0", setting.Deci))
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(640 + 50 + (100 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                ElseIf .Item("row") = "line" Then
                    i = i + 1
                    h = h + 18
                    ' The rule spans only from x=350 to 800, so it underlines the numeric columns.
                    pt = New Point(350, h) : ps = New Point(800, h)
                    e.Graphics.DrawLine(pn0, pt, ps)
                ElseIf .Item("row") = "total" Then
                    font1 = New Font("Arial", 10, FontStyle.Bold)
                    i = i + 1
                    ' Spacing around a total depends on where it falls. As the first row on a page
                    ' (i = 1) it gets 15 above and 3 below. Anywhere else it gets 3 above and 15
                    ' below, so that it sits close to the rows it sums.
                    If i = 1 Then
                        h = h + 15
                    Else
                        h = h + 3
                    End If
                    m_strText = Format(Val(!balance), "0." & New String("0", setting.Deci))
                    sizef = e.Graphics.MeasureString(m_strText, font1)
                    br.Color = Color.Black
                    pt = New Point(490 + 50 + (100 - sizef.Width), h)
                    e.Graphics.DrawString(m_strText, font1, br, pt)
                    If i = 1 Then
                        h = h + 3
                    Else
                        h = h + 15
                    End If
                End If
            End With
            ' After rowPerPage counted rows the loop breaks. curRow is set past the current row so
            ' that the next call resumes with the following row.
            If i >= rowPerPage Then
                curRow = x + 1
                Exit For
            End If
            ' Also advanced when the loop runs to the end, so curRow equals dt.Rows.Count after
            ' the last row.
            curRow = x + 1
        Next
        h = h + 25 : p1 = h
        pt = New Point(50, h) : ps = New Point(800, h)
        e.Graphics.DrawLine(pn0, pt, ps)
        ' Whether another page follows is decided only by curPage against totalPage, not by rows
        ' left in dt. This makes totalPage the value that ends the print.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            h = h + 10
            font1 = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been incremented, so the message names the page that comes next.
            m_strText = "Continue on Page " & curPage
            sizef = e.Graphics.MeasureString(m_strText, font1)
            br = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - sizef.Width), h)
            e.Graphics.DrawString(m_strText, font1, br, pt)
            Exit Sub
        Else
            h = h + 10
        End If
        h = h + 4

        font1 = New Font("Arial", 7, FontStyle.Regular)
        m_strText = "**** End of document ****"
        sizef = e.Graphics.MeasureString(m_strText, font1)
        br = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - sizef.Width), h)
        e.Graphics.DrawString(m_strText, font1, br, pt)
        ' "N" suppresses the stamp, "D" prints the date only and "T" prints the date and time. The
        ' stamp sits at the left margin on the same line as the end marker.
        If setting.PrintReportDateTime <> "N" Then
            If setting.PrintReportDateTime = "D" Then
                m_strText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                m_strText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            sizef = e.Graphics.MeasureString(m_strText, font1)
            br = New SolidBrush(Color.Black)
            pt = New Point(50, h)
            e.Graphics.DrawString(m_strText, font1, br, pt)
        End If
        ' Resets the paging state so that a later print or preview starts at page 1, row 0.
        curPage = 1 : curRow = 0
        e.HasMorePages = False
    End Sub

End Class
