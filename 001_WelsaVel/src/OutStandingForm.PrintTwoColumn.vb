' Renders one printed page of an outstanding-balances report in two side-by-side halves: the left
' half spans x 50 to 420 and the right half x 430 to 800, split by a vertical rule at x 425. A
' PrintPage handler repeats the company block, title and doubled column headings on every page. It
' then walks the shared DataTable dt from curRow, filling the left half first and then the right.
' It carries progress between pages in the form's curRow and curPage, and relies on totalPage and
' rowPerPage being set before printing starts. On the last page both counters are reset so the
' next print or preview starts again at the first row.
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports WelsaVel.ModuleApi
Imports Newtonsoft.Json
Imports MaterialSkin
Imports System.Drawing.Printing
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call draws exactly one page, and its body rows run from curRow onward. Every recognised
    ''' row kind ("index", "main", "add", "rec", "sub", "line", "total") advances the pen 18 units,
    ''' with "total" splitting its 18 as 3 + 15 or 15 + 3. This fixed step is what lets the right
    ''' half rewind to the same starting height as the left. A row whose "row" value matches none of
    ''' these kinds draws nothing, moves nothing and is not counted.
    ''' </summary>
    Sub Print_2COLUMN(sender As Object, e As PrintPageEventArgs)
        Dim str As String = String.Empty
        Dim currHgt As Double, p1 As Pen, brush2 As SolidBrush
        Dim pt1, pt2 As Point
        Dim oFont1 As Font, size As SizeF
        ' Counts body rows placed on this page across both halves, and drives both the switch to
        ' the right half and the page break.
        Dim rowPrintedonFirstPage As Integer

        ' The page counter is right-aligned so its right edge sits at x 800: 50 + (750 - width).
        ' For example, a width of 90 gives x = 710.
        If totalPage > 0 Then
            'print header
            str = "Page : " & curPage & " of " & totalPage
            oFont1 = New Font("Courier New", 8, FontStyle.Bold)
            size = e.Graphics.MeasureString(str, oFont1)
            brush2 = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(str, oFont1, brush2, pt1)
        End If
        ' currHgt is the running vertical pen position for everything below the page counter.
        currHgt = 30

        'print company
        oFont1 = New Font("Times New Roman", 20, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, oFont1)
        brush2 = New SolidBrush(Color.Blue)
        ' Centring uses 50 + (800 - width) / 2, which places the text's midpoint at x 450. For
        ' example, a width of 300 gives x = 300, so the text spans 300 to 600.
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(compname, oFont1, brush2, pt1)

        oFont1 = New Font("Courier New", 14, FontStyle.Regular)
        ' Each company line below advances 20 units, so the address, second address line, phone
        ' and email stack evenly under the 20-point name.
        currHgt += 30

        size = e.Graphics.MeasureString(companyadd, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(companyadd, oFont1, brush2, pt1)
        currHgt += 20

        size = e.Graphics.MeasureString(companyAdd1, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(companyAdd1, oFont1, brush2, pt1)
        currHgt += 20

        str = Trim(compphon)
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)
        currHgt += 20

        str = Trim(compemail)
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        'print title
        currHgt += 25
        ' The as-on date comes from the shared myLastTransactionDateAccounts value, not from
        ' today's date.
        str = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        oFont1 = New Font("Courier New", 10, FontStyle.Regular)

        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        p1 = New Pen(Color.Black, 1.0)
        currHgt += 20
        pt1 = New Point(50, currHgt)
        pt2 = New Point(800, currHgt)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ' Remembers the height of the rule under the title so the vertical divider between the
        ' halves can start there after the body is drawn.
        Dim titleRuleY As Double = currHgt
        currHgt += 10
        oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
        str = "DATE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(50, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)


        str = "INVOICE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(100, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "AMOUNT"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned to a column edge by adding (column width - text
        ' width) to the column's left x. Here the edge is 170 + 70 = 240, and the "sub" row
        ' amounts use the same formula, so figures line up under their headings.
        pt1 = New Point(170 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "RECEIPT"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(240 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "BALANCE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(310 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "O/D"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        ' The O/D column is 40 wide, so its right edge is 420, which is the end of the left half's
        ' row rules and shading.
        pt1 = New Point(380 + (40 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        ' The right-half headings repeat the left-half layout shifted by 380 units (AMOUNT 170 to
        ' 540, BALANCE 310 to 680). The row-drawing code uses the same offsets.
        str = "DATE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(430, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)


        str = "INVOICE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(480, currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "AMOUNT"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(540 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "RECEIPT"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(610 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "BALANCE"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(680 + (70 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        str = "O/D"
        size = e.Graphics.MeasureString(str, oFont1)
        brush2 = New SolidBrush(Color.Black)
        pt1 = New Point(750 + (40 - size.Width), currHgt)
        e.Graphics.DrawString(str, oFont1, brush2, pt1)

        ' Rule closing the heading band, 25 below the heading text.
        currHgt += 25
        pt1 = New Point(50, currHgt)
        pt2 = New Point(800, currHgt)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ' Pulled back 10 because every body row adds 18 before drawing, so the first row lands 8
        ' below the heading rule instead of 18.
        currHgt -= 10

        Dim footerHGT As Double
        ' 1 while rows go into the left half, 2 once the left half has taken rowPerPage rows and
        ' drawing has moved to the right half.
        Dim nextPage As Integer = 1
        Dim lastRowFirstPage As Integer = 0

        Dim k As Integer
        Dim row As DataRow

        ' Resumes from the row where the previous page stopped; the loop is left early once both
        ' halves are full.
        For k = curRow To dt.Rows.Count - 1

            row = dt.Rows(k)

            ' The two branches below draw the same row kinds with the same vertical logic. Only
            ' the x positions differ, following the right-half offsets of about 380.
            If nextPage = 1 Then
                ' "index" rows print the lname value as a blue italic caption, slightly indented
                ' at x 55.
                If row.Item("row") = "index" Then
                    oFont1 = New Font("Arial", 10, FontStyle.Italic)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18
                    str = row.Item("lname") & ""
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Blue)
                    pt1 = New Point(55, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "main" Then

                    ' "main" rows print sno right-aligned to x 70 (30 + 40 - width), just left of
                    ' the 80 start of the name text.
                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    str = row.Item("sno")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(30 + (40 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    ' The name, city and phone are joined and cut to 80 characters before a font
                    ' size is chosen.
                    str = Mid(row.Item("lname") & " (" & row.Item("city") & ") Phone: " & row.Item("phone"), 1, 80)
                    ' The font shrinks with length to keep the text inside the half. Over 75
                    ' characters gets 6 point, 61 to 75 gets 7 point, and the rest 8 point; a
                    ' 70-character string prints in 7 point.
                    If str.Length > 75 Then
                        oFont1 = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf str.Length > 60 Then
                        oFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If

                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(80, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)
                ElseIf row.Item("row") = "add" Then

                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    ' When comptype contains "FINANCE COMPANY", the phone value is put in front of
                    ' the name and address on "add" rows.
                    If InStr(comptype, "FINANCE COMPANY") > 0 Then
                        str = row.Item("phone") & " " & row.Item("lname") & " " & row.Item("add") & ""
                    Else
                        str = row.Item("lname") & " " & row.Item("add") & ""
                    End If

                    ' Cut to 90 characters here, though the same 75/60 thresholds pick the font
                    ' size as for "main" rows.
                    str = Mid(str, 1, 90)

                    If str.Length > 75 Then
                        oFont1 = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf str.Length > 60 Then
                        oFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If

                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "rec" Then
                    ' "rec" rows use their own positions rather than the heading columns. City is
                    ' at 50, date at 80, voucher at 150, balance right-aligned to 280 and the day
                    ' count right-aligned to 300.
                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Italic)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    str = row.Item("city") & String.Empty
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Format(Convert.ToDateTime(row.Item("ddate")), "dd-MM-yyyy")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(80, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Mid(row.Item("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(150, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    ' Decimal places come from Setting.Deci; with Deci = 2 the pattern is "0.00",
                    ' so a balance of 1234.5 prints as 1234.50.
                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(220 + (60 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    ' Day count from the due date to today. A due date 10 days ago gives 10, and a
                    ' future due date gives a negative number.
                    str = DateDiff(DateInterval.Day, CDate(row.Item("duedate")), Today.Date)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(280 + (20 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "sub" Then
                    ' "sub" rows are the detail lines that fill the DATE, INVOICE, AMOUNT,
                    ' RECEIPT, BALANCE and O/D columns of the heading.
                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Regular)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    ' Shading is chosen by the row's index in dt, not by its position on the page.
                    ' The band starts 3 above the text and is 18 high, so it covers exactly one
                    ' row step across the 370-wide half.
                    If k Mod 2 = 0 Then
                        Dim f1 As RectangleF = New RectangleF(50, currHgt - 3, 370, 18)
                        Dim shadingbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(shadingbrush, f1)
                    End If

                    str = Format(Convert.ToDateTime(row.Item("ddate")), "dd-MM-yy")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Mid(row.Item("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(100, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)


                    ' AMOUNT shows the "final" value right-aligned to x 240.
                    str = Format(Val(row.Item("final")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(170 + (70 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    ' RECEIPT is printed only when final and balance differ, as their difference.
                    ' For example, final 1000 and balance 400 prints 600, while a fully
                    ' outstanding item leaves the column blank.
                    If Val(row.Item("final")) - Val(row.Item("balance")) <> 0 Then

                        str = Format(Val(row.Item("final")) - Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                        size = e.Graphics.MeasureString(str, oFont1)
                        brush2 = New SolidBrush(Color.Black)
                        pt1 = New Point(240 + (70 - size.Width), currHgt)
                        e.Graphics.DrawString(str, oFont1, brush2, pt1)
                    End If

                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(310 + (70 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    ' Same day count as the "rec" rows, here right-aligned to the O/D edge at x
                    ' 420.
                    str = DateDiff(DateInterval.Day, CDate(row.Item("duedate")), Today.Date)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(380 + (40 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "line" Then
                    ' "line" rows draw a rule across the left half only, under the previous row.
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18
                    pt1 = New Point(50, currHgt)
                    pt2 = New Point(420, currHgt)
                    e.Graphics.DrawLine(p1, pt1, pt2)

                ElseIf row.Item("row") = "total" Then
                    ' "total" rows print the lname text as the label, with the balance
                    ' right-aligned to x 340.
                    oFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    ' As the first row on the page, the total moves down 15 before drawing and 3
                    ' after. Otherwise it moves down 3 before and 15 after, so it sits close under
                    ' the preceding line. Both paths still add 18 in total.
                    If rowPrintedonFirstPage = 1 Then
                        currHgt = currHgt + 15
                    Else
                        currHgt = currHgt + 3
                    End If

                    str = row.Item("lname") & String.Empty
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(280 + (60 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    If rowPrintedonFirstPage = 1 Then
                        currHgt = currHgt + 3
                    Else
                        currHgt = currHgt + 15
                    End If

                End If

            Else
                ' The right-half copy of the row kinds above, with x positions shifted into the
                ' 430 to 800 range.
                If row.Item("row") = "index" Then
                    oFont1 = New Font("Arial", 10, FontStyle.Italic)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18
                    str = row.Item("lname") & ""
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Blue)
                    pt1 = New Point(435, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "main" Then

                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    ' sno is right-aligned to x 450, ahead of the name starting at 460.
                    str = row.Item("sno")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(410 + (40 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Mid(row.Item("lname") & " (" & row.Item("city") & ") Phone: " & row.Item("phone"), 1, 80)
                    If str.Length > 75 Then
                        oFont1 = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf str.Length > 60 Then
                        oFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If

                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(460, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "add" Then

                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    If InStr(comptype, "FINANCE COMPANY") > 0 Then
                        str = row.Item("phone") & " " & row.Item("lname") & " " & row.Item("add") & ""
                    Else
                        str = row.Item("lname") & " " & row.Item("add") & ""
                    End If
                    str = Mid(str, 1, 90)

                    If str.Length > 75 Then
                        oFont1 = New Font("Arial Narrow", 6, FontStyle.Bold)
                    ElseIf str.Length > 60 Then
                        oFont1 = New Font("Arial Narrow", 7, FontStyle.Bold)
                    Else
                        oFont1 = New Font("Arial Narrow", 8, FontStyle.Bold)
                    End If

                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(430, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "rec" Then
                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Italic)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    str = row.Item("city") & String.Empty
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(430, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Format(Convert.ToDateTime(row.Item("ddate")), "dd-MM-yyyy")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(460, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Mid(row.Item("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(540, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(610 + (60 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = DateDiff(DateInterval.Day, CDate(row.Item("duedate")), Today.Date)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(670 + (20 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "sub" Then
                    oFont1 = New Font("Arial Narrow", 8, FontStyle.Regular)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18

                    If k Mod 2 = 0 Then
                        ' The band starts at x 430 and is 370 wide, so it covers the right half's
                        ' columns up to 800.
                        Dim f1 As RectangleF = New RectangleF(430, currHgt - 3, 370, 18)
                        Dim shadingbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(shadingbrush, f1)
                    End If

                    str = Format(Convert.ToDateTime(row.Item("ddate")), "dd-MM-yy")
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(430, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Mid(row.Item("vcn"), 1, 15)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(480, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)


                    str = Format(Val(row.Item("final")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(540 + (70 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    If Val(row.Item("final")) - Val(row.Item("balance")) <> 0 Then

                        str = Format(Val(row.Item("final")) - Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                        size = e.Graphics.MeasureString(str, oFont1)
                        brush2 = New SolidBrush(Color.Black)
                        pt1 = New Point(610 + (70 - size.Width), currHgt)
                        e.Graphics.DrawString(str, oFont1, brush2, pt1)
                    End If

                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(680 + (70 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = DateDiff(DateInterval.Day, CDate(row.Item("duedate")), Today.Date)
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(750 + (40 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                ElseIf row.Item("row") = "line" Then
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    currHgt = currHgt + 18
                    pt1 = New Point(430, currHgt)
                    pt2 = New Point(800, currHgt)
                    e.Graphics.DrawLine(p1, pt1, pt2)

                ElseIf row.Item("row") = "total" Then
                    oFont1 = New Font("Arial Narrow", 9, FontStyle.Bold)
                    rowPrintedonFirstPage = rowPrintedonFirstPage + 1
                    ' Compares with the fixed count 49 rather than with rowPerPage to decide the
                    ' 15 + 3 or 3 + 15 split of a "total" row in the right half.
                    If rowPrintedonFirstPage = 49 Then
                        currHgt = currHgt + 15
                    Else
                        currHgt = currHgt + 3
                    End If

                    str = row.Item("lname") & String.Empty
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(430, currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    str = Format(Val(row.Item("balance")), "0." & New String("0"c, Setting.Deci))
                    size = e.Graphics.MeasureString(str, oFont1)
                    brush2 = New SolidBrush(Color.Black)
                    pt1 = New Point(660 + (60 - size.Width), currHgt)
                    e.Graphics.DrawString(str, oFont1, brush2, pt1)

                    If rowPrintedonFirstPage = 49 Then
                        currHgt = currHgt + 3
                    Else
                        currHgt = currHgt + 15
                    End If

                End If
            End If

            ' Once the left half holds rowPerPage rows, the closing rule height is fixed 25 below
            ' the left half's last row. Drawing then switches to the right half.
            If rowPrintedonFirstPage >= rowPerPage And nextPage = 1 Then
                footerHGT = currHgt + 25
                nextPage = 2
                ' Rewinds the pen by rowPerPage × 18 because every counted row advanced exactly
                ' 18. With lastRowFirstPage at 0 this returns to the height before the first body
                ' row, so the right half starts level with the left. For example, with rowPerPage
                ' = 40 the pen moves back 720.
                currHgt = currHgt - ((rowPerPage - lastRowFirstPage) * 18)
            End If

            ' The page is full at rowPerPage × 2 rows. curRow is set to the next row so the
            ' following PrintPage call continues there; if dt runs out first, curRow is left
            ' unchanged.
            If rowPrintedonFirstPage + lastRowFirstPage >= rowPerPage * 2 Then
                curRow = k + 1
                Exit For
            End If
        Next

        ' If the left half filled up, the line below discards this value in favour of the saved
        ' footer height. Otherwise the closing rule goes 25 below the last row, and that height
        ' becomes the divider's end.
        currHgt += 25

        If footerHGT > 0 Then
            currHgt = footerHGT
        Else
            footerHGT = currHgt
        End If

        pt1 = New Point(50, currHgt)
        pt2 = New Point(800, currHgt)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ' Vertical divider between the halves, from the rule under the title (titleRuleY) down to the
        ' closing rule.
        pt1 = New Point(425, titleRuleY)
        ' The divider at x 425 runs from the rule under the title down to the closing rule,
        ' separating the two halves through the headings and body.
        pt2 = New Point(425, footerHGT)
        e.Graphics.DrawLine(p1, pt1, pt2)

        ' Paging is decided by curPage against totalPage, not by whether rows remain in dt.
        ' Setting HasMorePages makes the print system call this handler again for the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            currHgt += 10
            oFont1 = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(str, oFont1)
            brush2 = New SolidBrush(Color.Black)
            ' "Continue on Page n" is right-aligned to x 800, 10 below the closing rule.
            pt1 = New Point(50 + (750 - size.Width), currHgt)
            e.Graphics.DrawString(str, oFont1, brush2, pt1)
            oFont1.Dispose() : brush2.Dispose() : p1.Dispose()
            Exit Sub
        Else
            currHgt += 10

            currHgt += 4

            oFont1 = New Font("Arial", 7, FontStyle.Regular)
            str = "**** End of document ****"
            size = e.Graphics.MeasureString(str, oFont1)
            brush2 = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - size.Width), currHgt)
            e.Graphics.DrawString(str, oFont1, brush2, pt1)

            ' "N" prints no timestamp, "D" prints the date and "T" the date and time. Any other
            ' value leaves str holding the end marker, which is then drawn again at the left.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If

                size = e.Graphics.MeasureString(str, oFont1)
                brush2 = New SolidBrush(Color.Black)
                pt1 = New Point(50, currHgt)
                e.Graphics.DrawString(str, oFont1, brush2, pt1)
            End If

            ' Resetting the counters lets a later print or preview start from the first page and
            ' first row of dt.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
            oFont1.Dispose() : brush2.Dispose() : p1.Dispose()
            Exit Sub
        End If

    End Sub

End Class
