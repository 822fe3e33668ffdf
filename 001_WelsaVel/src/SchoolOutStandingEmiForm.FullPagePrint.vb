' Prints one page of a student outstanding-dues report and is called again for each further page.
' It draws a centred school header and the column headings. It then walks the rows of dt from
' curRow onward, choosing what to draw by each row's "row" kind ("class", "main", "sub", "line" or
' "total"). State lives in class fields between calls: curRow and curPage mark where the next page
' resumes, and open, fees, rec, sfees and due hold running sums of the "main" rows. A middle page
' ends with page totals and sets HasMorePages; the last page ends with grand totals and resets all
' of that state for the next print run.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Reflection.Emit
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ListView
Partial Public Class SchoolOutStandingEmiForm

    ''' <summary>
    ''' A PrintDocument raises PrintPage once per page and this handler draws one page per call.
    ''' Before the first call, dt, totalPage and rowPerPage must be set, curRow must be 0, curPage 1
    ''' and the five totals zero. This code itself resets those fields only after the last page.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(sender As Object, ByVal e As Printing.PrintPageEventArgs)

        Dim msg As String
        msg = String.Empty
        Dim bill As String = String.Empty
        Dim p As Double
        ' The page label is drawn only when totalPage is positive. It is right-aligned so its
        ' right edge sits at x=1130: a 100-unit-wide label starts at 50+1080-100=1030.
        If totalPage > 0 Then
            bill = "Page : " & curPage & " of " & totalPage
            Dim newfontp = New Font("Courier New", 8, FontStyle.Bold)
            Dim bill_Size As New SizeF(e.Graphics.MeasureString(bill, newfontp))
            Dim bill_Brush As SolidBrush = New SolidBrush(Color.Black)
            Dim bill_Point As New Point(50 + (1080 - bill_Size.Width), 10)
            e.Graphics.DrawString(bill, newfontp, bill_Brush, bill_Point)
        End If
        ' p is the vertical cursor for the page. Each block below advances it by a fixed step
        ' rather than by the measured text height.
        p = 30
        Dim font As New Font("Times New Roman", 20, FontStyle.Bold)

        Dim size As New SizeF(e.Graphics.MeasureString(compname, font))
        Dim brush As SolidBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred on x=615, because x=50+(1130-w)/2 puts the text's midpoint at
        ' 50+565. For example, a 330-wide name starts at x=450.
        Dim point As New Point(50 + (1130 - size.Width) / 2, p)
        e.Graphics.DrawString(compname, font, brush, point)

        font = New Font("Courier New", 14, FontStyle.Regular)
        p = p + 30
        size = New SizeF(e.Graphics.MeasureString(companyadd, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (1130 - size.Width) / 2, p)
        e.Graphics.DrawString(companyadd, font, brush, point)
        p = p + 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (1130 - size.Width) / 2, p)
        e.Graphics.DrawString(companyAdd1, font, brush, point)
        p = p + 20
        ' Trim drops the joining space when either the phone or the email is blank.
        bill = Trim(compphon & " " & compemail)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (1130 - size.Width) / 2, p)
        e.Graphics.DrawString(bill, font, brush, point)

        p = p + 25
        bill = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        font = New Font("Courier New", 10, FontStyle.Regular)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (1130 - size.Width) / 2, p)
        e.Graphics.DrawString(bill, font, brush, point)
        Dim pn2 As Pen = New Pen(Color.Black, 1)
        Dim point1, point2 As Point

        p = p + 20
        point1 = New Point(50, p)
        point2 = New Point(1130, p)
        e.Graphics.DrawLine(pn2, point1, point2)

        p = p + 10
        font = New Font("Arial Narrow", 9, FontStyle.Regular)

        bill = "S.No."
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        ' Right-alignment pattern used for numeric columns: x = columnStart + (columnWidth -
        ' textWidth) puts the right edge at columnStart+columnWidth. Here S.No. always ends at
        ' x=100.
        point = New Point(50 + (50 - size.Width), p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = "Student Name"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + 60, p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = "Father Name"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(350, p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = "Mobile"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(500, p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = "Old Dues"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(600 + (70 - size.Width), p)
        e.Graphics.DrawString(bill, font, brush, point)
        ' When the fees column is hidden, adjust becomes -70 and is added to every column right of
        ' Old Dues. Total Received then moves from 740 to 670 and fills the gap, and the Remark
        ' column moves from 950 to 880.
        Dim adjust As Integer = 0

        ' This is an exact, case-sensitive text test, so only "YES" shows the fees column. Detail
        ' rows, total rows and the footers repeat the same test so the columns stay lined up.
        If txtFeesCalculation.Text = "YES" Then
            bill = "Total"
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(670 + (70 - size.Width), p)
            e.Graphics.DrawString(bill, font, brush, point)


            bill = "Fees"
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(670 + (70 - size.Width), p + 18)
            e.Graphics.DrawString(bill, font, brush, point)
        Else
            adjust = adjust - 70
        End If

        bill = "Total"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(740 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)
        ' Val reads the leading number of txtFeesDev. A value of 12 gives the heading "O+Fees
        ' /12", while 1, 0 or blank gives plain "O+Fees".
        bill = "O+Fees" & IIf(Val(txtFeesDev.Text) > 1, " /" & Val(txtFeesDev.Text), "")

        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(810 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)
        bill = "Due"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(880 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)
        bill = "Remark"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(950 + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)

        p = p + 18
        bill = "Received"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(740 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)
        ' This is the second heading line under "O+Fees": "+" followed by the txtAmountExtra value
        ' when it is positive, otherwise an empty string that draws nothing.
        bill = IIf(Val(txtAmountExtra.Text) > 0, "+" & Val(txtAmountExtra.Text), "")
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(810 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)


        ' The rule goes 25 below the second heading line. p then steps back 10, so the first data
        ' row, which adds 18, is drawn 8 units below the rule.
        p = p + 25
        point1 = New Point(50, p)
        point2 = New Point(1130, p)
        e.Graphics.DrawLine(pn2, point1, point2)
        p = p - 10

        Dim font1 = New Font("Arial", 12, FontStyle.Bold)
        ' count holds the rows drawn on this page for any of the five kinds, including rule lines
        ' and totals, and is compared with rowPerPage. A row of any other kind draws nothing and
        ' is not counted, but curRow still moves past it.
        Dim count As Integer = 0
        For i = curRow To dt.Rows.Count - 1
            Dim row1 As DataRow = dt.Rows(i)
            ' Class heading rows print the name in bold, cut to 50 characters by Mid. The font is
            ' disposed straight away because a new one is created for every row.
            If row1("row") = "class" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                count = count + 1
                p = p + 18
                msg = Mid(row1("lname") & String.Empty, 1, 50)
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(50, p)
                e.Graphics.DrawString(msg, font, brush, point)
                font.Dispose()

            ElseIf row1("row") = "main" Then
                font = New Font("Arial Narrow", 9, FontStyle.Regular)
                count = count + 1
                p = p + 18
                ' Banding follows the row's index in dt, not its position on the page. The
                ' rectangle starts 3 above the text and is 18 high, so consecutive shaded rows
                ' touch without overlapping.
                If i Mod 2 = 0 Then
                    Dim rectf As RectangleF = New Drawing.RectangleF(50, p - 3, 1080, 18)
                    Dim brushf As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brushf, rectf)
                    brushf.Dispose()
                End If

                ' Concatenating String.Empty makes a DBNull field print as blank instead of
                ' failing the string conversion.
                msg = row1("sno") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(50 + (50 - size.Width), p)
                e.Graphics.DrawString(msg, font, brush, point)

                ' The student name is cut to 30 characters and the father name to 25, so they stay
                ' inside the 240-unit and 150-unit column gaps.
                msg = Mid(row1("lname") & String.Empty, 1, 30)
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(60 + 50, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Mid(row1("fname") & String.Empty, 1, 25)
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(350, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = row1("mobile") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(500, p)
                e.Graphics.DrawString(msg, font, brush, point)


                ' Val gives a Double, and assigning it to the String msg uses default number
                ' formatting with no fixed decimals: 1500.5 prints "1500.5" and 1500 prints
                ' "1500".
                msg = Val(row1("opening"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(600 + (70 - size.Width), p)
                e.Graphics.DrawString(msg, font, brush, point)
                If txtFeesCalculation.Text = "YES" Then
                    msg = Val(row1("fees"))
                    size = New SizeF(e.Graphics.MeasureString(msg, font))
                    brush.Color = Color.Black
                    point = New Point(670 + (70 - size.Width), p)
                    e.Graphics.DrawString(msg, font, brush, point)
                End If

                ' Received, O+Fees and Due are shifted by adjust. Opening and fees keep fixed
                ' positions because they are left of, or are, the hidden column.
                msg = Val(row1("rec"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(740 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Val(row1("sfees"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(810 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Val(row1("due"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(880 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = row1("remark") & String.Empty
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush.Color = Color.Black
                point = New Point(950 + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)
                font.Dispose()

                ' Only "main" rows add to the running totals. "total" rows are drawn but never
                ' summed, so subtotals are not counted twice. The sums carry over across pages
                ' because they are class fields.
                open = open + Val(row1("opening"))
                fees = fees + Val(row1("fees"))
                rec = rec + Val(row1("rec"))
                sfees = sfees + Val(row1("sfees"))
                due = due + Val(row1("due"))
            ElseIf row1("row") = "sub" Then

                font = New Font("Arial Narrow", 8, FontStyle.Italic)
                count = count + 1
                p = p + 18
                ' A "sub" detail row shows a date, text, final amount, settled difference and
                ' balance on its own 80-wide column grid, which adjust does not shift. ddate must
                ' convert to a date, or Convert.ToDateTime throws.
                msg = Format(Convert.ToDateTime(row1("ddate")), "dd-MM-yyyy")
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(500 + (80 - size.Width) / 2, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Mid(row1("vcn"), 1, 30)
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(600, p)
                e.Graphics.DrawString(msg, font, brush, point)

                ' The format has setupmodule.Setting.Deci zeros after the point. With Deci=2 the
                ' mask is "0.00", so final 1200 prints "1200.00".
                msg = Format(Val(row1("final")), "0." & New String("0"c, setupmodule.Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(790 + (80 - size.Width), p)
                e.Graphics.DrawString(msg, font, brush, point)
                ' The difference is printed only when it is non-zero. For example, final 1200 and
                ' balance 700 print "500.00" between them, while final equal to balance leaves
                ' that column blank.
                If Val(row1("final")) - Val(row1("balance")) <> 0 Then
                    msg = Format(Val(row1("final")) - Val(row1("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(msg, font))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(870 + (80 - size.Width), p)
                    e.Graphics.DrawString(msg, font, brush, point)
                End If

                msg = Format(Val(row1("balance")), "0." & New String("0"c, setupmodule.Setting.Deci))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(950 + (80 - size.Width), p)
                e.Graphics.DrawString(msg, font, brush, point)


            ElseIf row1("row") = "line" Then

                ' A "line" row draws a rule from x=350 to the right margin at the current cursor
                ' and counts as a row against rowPerPage.
                count = count + 1
                p = p + 18
                point1 = New Point(350, p)
                point2 = New Point(1130, p)
                e.Graphics.DrawLine(pn2, point1, point2)

            ElseIf row1("row") = "total" Then
                font = New Font("Arial Narrow", 9, FontStyle.Bold)
                count = count + 1
                ' A total row is drawn only 3 below the previous row, so it sits just under a
                ' preceding rule. The later +15 makes the cursor advance 18 in all, the same as
                ' other rows.
                p = p + 3

                msg = Val(row1("opening"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(600 + (70 - size.Width), p)
                e.Graphics.DrawString(msg, font, brush, point)

                If txtFeesCalculation.Text = "YES" Then
                    msg = Val(row1("fees"))
                    size = New SizeF(e.Graphics.MeasureString(msg, font))
                    brush = New SolidBrush(Color.Black)
                    point = New Point(670 + (70 - size.Width), p)
                    e.Graphics.DrawString(msg, font, brush, point)
                End If

                msg = Val(row1("rec"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(740 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Val(row1("sfees"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(810 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)

                msg = Val(row1("due"))
                size = New SizeF(e.Graphics.MeasureString(msg, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(880 + (70 - size.Width) + adjust, p)
                e.Graphics.DrawString(msg, font, brush, point)
                p = p + 15


            End If
            ' curRow is set to i+1 in both branches, so the next page resumes at the first row not
            ' yet drawn. Exit For ends the page once count reaches rowPerPage; with a rowPerPage
            ' of 1 or less that happens after the first counted row.
            If count >= rowPerPage Then
                curRow = i + 1
                Exit For
            Else
                curRow = i + 1
            End If
        Next

        ' This closing rule is drawn 25 below the last row, whether the loop hit the row limit or
        ' ran out of rows.
        p = p + 25
        point1 = New Point(50, p)
        point2 = New Point(1130, p)
        e.Graphics.DrawLine(pn2, point1, point2)

        ' Whether another page follows depends only on curPage versus totalPage, not on whether
        ' rows remain, so totalPage must agree with rowPerPage and the number of rows. The "page
        ' totals" are running totals, because the sums are not cleared per page. For example, dues
        ' of 300 on page 1 and 200 on page 2 show 500 on page 2.
        If curPage < totalPage Then
            font = New Font("Arial", 10, FontStyle.Regular)
            p = p + 10
            bill = "Page Totals :"
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(490, p)
            e.Graphics.DrawString(bill, font, brush, point)
            font = New Font("Arial Narrow", 9, FontStyle.Bold)
            bill = Val(open)
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(600 + (70 - size.Width), p)
            e.Graphics.DrawString(bill, font, brush, point)
            If txtFeesCalculation.Text = "YES" Then
                bill = Val(fees)
                size = New SizeF(e.Graphics.MeasureString(bill, font))
                brush = New SolidBrush(Color.Black)
                point = New Point(670 + (70 - size.Width), p)
                e.Graphics.DrawString(bill, font, brush, point)
            End If

            bill = Val(rec)
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(740 + (70 - size.Width) + adjust, p)
            e.Graphics.DrawString(bill, font, brush, point)

            bill = Val(sfees)
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(810 + (70 - size.Width) + adjust, p)
            e.Graphics.DrawString(bill, font, brush, point)

            bill = Val(due)
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(880 + (70 - size.Width) + adjust, p)
            e.Graphics.DrawString(bill, font, brush, point)


            p = p + 25
            point1 = New Point(50, p)
            point2 = New Point(1130, p)
            e.Graphics.DrawLine(pn2, point1, point2)


            ' curPage is incremented before the footer, so page 1 reads "Continue on Page 2". The
            ' header of the next call also uses the new value.
            curPage = curPage + 1
            font = New Font("Arial", 10, FontStyle.Regular)
            p = p + 10
            bill = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (1080 - size.Width), p)
            e.Graphics.DrawString(bill, font, brush, point)


            ' Setting HasMorePages makes the PrintDocument call this handler again for the next
            ' page. Return skips the grand-total block.
            e.HasMorePages = True
            Return
        End If
        ' This is reached only on the last page. Grand totals are the sums of every "main" row
        ' printed across all pages.
        font = New Font("Arial", 10, FontStyle.Regular)
        p = p + 10
        bill = "Grand Totals :"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(490, p)
        e.Graphics.DrawString(bill, font, brush, point)
        font = New Font("Arial Narrow", 9, FontStyle.Bold)
        bill = Val(open)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(600 + (70 - size.Width), p)
        e.Graphics.DrawString(bill, font, brush, point)
        If txtFeesCalculation.Text = "YES" Then
            bill = Val(fees)
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(670 + (70 - size.Width), p)
            e.Graphics.DrawString(bill, font, brush, point)
        End If
        bill = Val(rec)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(740 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = Val(sfees)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(810 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)

        bill = Val(due)
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(880 + (70 - size.Width) + adjust, p)
        e.Graphics.DrawString(bill, font, brush, point)


        p = p + 25
        point1 = New Point(50, p)
        point2 = New Point(1130, p)
        e.Graphics.DrawLine(pn2, point1, point2)
        p = p + 10

        ' The end marker is right-aligned to x=1130 on the same line where the optional print
        ' stamp is left-aligned at x=50.
        p = p + 4
        font = New Font("Arial", 7, FontStyle.Regular)
        bill = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(bill, font))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (1080 - size.Width), p)
        e.Graphics.DrawString(bill, font, brush, point)
        ' "N" suppresses the stamp, "D" prints today's date only, and "T" adds the time with a
        ' 24-hour clock.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                bill = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                bill = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF(e.Graphics.MeasureString(bill, font))
            brush = New SolidBrush(Color.Black)
            point = New Point(50, p)
            e.Graphics.DrawString(bill, font, brush, point)
        End If
        ' Resetting here lets a later print or preview of the same document start at page 1, row
        ' 0, with zero totals. Without it, a print started after a preview would resume past the
        ' last row.
        curPage = 1
        curRow = 0
        open = 0
        fees = 0
        rec = 0
        sfees = 0
        due = 0
        ' False tells the PrintDocument that this page was the last one.
        e.HasMorePages = False
        Return

    End Sub
End Class
