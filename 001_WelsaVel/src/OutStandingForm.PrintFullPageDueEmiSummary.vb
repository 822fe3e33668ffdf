' Prints one page of an outstanding EMI report each time the print system raises PrintPage, and
' keeps calling back while HasMorePages is True. Each call draws a page number, a centred company
' header, two-line column headings, and then rows of the form's dt table starting at curRow,
' styling each row by its "row" column. The form fields curRow, curPage, totalPage and rowPerPage
' carry position between calls: the loop moves curRow forward and the paging step moves curPage
' forward. After the last page both counters are reset, so the next print run starts from the
' first row again.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xps holds the running vertical position in page units. Every line on the page is placed by
    ''' adding a fixed step to xps, so changing one step shifts everything drawn below it.
    ''' </summary>
    Public Sub Print_FullPage_DueEmiSummary(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        Dim slink As String = String.Empty
        Dim xps As Double
        Dim XPen As Pen

        Dim scb As SolidBrush
        Dim sp1, sp2 As Point
        Dim sf As Font
        Dim slen As SizeF

        Dim s As String = String.Empty

        ' The page number is right-aligned so that it ends at x=800. For example, text 150 units
        ' wide starts at 50+(750-150)=650. It is left out entirely when totalPage is zero or less.
        If totalPage > 0 Then
            s = "Page : " & curPage & " of " & totalPage
            sf = New Font("Courier New", 8, FontStyle.Bold)
            slen = e.Graphics.MeasureString(s, sf)
            scb = New SolidBrush(Color.Black)
            sp1 = New Point(50 + (750 - slen.Width), 10)
            e.Graphics.DrawString(s, sf, scb, sp1)
            scb.Dispose()
            sf.Dispose()
        End If

        xps = 30
        sf = New Font("Times New Roman", 20, FontStyle.Bold)
        slen = e.Graphics.MeasureString(compname, sf)
        scb = New SolidBrush(Color.Blue)
        ' Header lines are centred over the span 50 to 850 using 50+(800-width)/2. A 300-wide name
        ' starts at 300 and ends at 600. The Single result is converted to Integer for the Point.
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(compname, sf, scb, sp1)
        scb.Dispose()

        sf.Dispose()
        ' One 14-point font is reused for the address, second address line, phone and email. It is
        ' disposed only once the report-date line needs a smaller font.
        sf = New Font("Courier New", 14, FontStyle.Regular)
        xps = xps + 30
        slen = e.Graphics.MeasureString(companyadd, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(companyadd, sf, scb, sp1)
        scb.Dispose()


        xps = xps + 20

        slen = e.Graphics.MeasureString(companyAdd1, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(companyAdd1, sf, scb, sp1)
        scb.Dispose()


        xps = xps + 20
        s = Trim(compphon)
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        xps = xps + 20

        s = Trim(compemail)

        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()


        xps = xps + 25

        s = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        sf.Dispose()
        sf = New Font("Courier New", 10, FontStyle.Regular)
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (800 - slen.Width) / 2, xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        ' One pen is created here and reused for every rule on the page, including the closing
        ' rule and the "line" rows.
        XPen = New Pen(Color.Black, 1)

        ' Draw Line
        xps = xps + 20
        sp1 = New Point(50, xps)
        sp2 = New Point(800, xps)
        e.Graphics.DrawLine(XPen, sp1, sp2)

        xps = xps + 10


        sf.Dispose()
        sf = New Font("Arial", 10, FontStyle.Bold)

        ' Each heading sits at a fixed column. Date is centred in 50 to 130, and File No. is
        ' left-aligned at 140. The other headings are right-aligned to edges at 350, 400, 500,
        ' 550, 650 and 790, and the data rows below use the same edges. Their second words are
        ' drawn 15 units lower to form two-line headings.
        s = "Date"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (80 - slen.Width) / 2, xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "File No."
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(140, xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Emi"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        ' Right alignment uses left+(width-textWidth): "Emi" 30 wide gives 250+(100-30)=320, so
        ' the text ends at 350.
        sp1 = New Point(250 + (100 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Amount"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(250 + (100 - slen.Width), xps + 15)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Emi"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(350 + (50 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Due"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(350 + (50 - slen.Width), xps + 15)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Due"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(400 + (100 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Amount"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(400 + (100 - slen.Width), xps + 15)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Total"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(500 + (50 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Emi"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(500 + (50 - slen.Width), xps + 15)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Emi Start"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(550 + (100 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "Date"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(550 + (100 - slen.Width), xps + 15)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        s = "O/D"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(740 + (50 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        ' The 45-unit step clears both heading lines before the rule. The rule sits at heading top
        ' plus 45.
        xps = xps + 45

        ' Draw Line
        sp1 = New Point(50, xps)
        sp2 = New Point(800, xps)
        e.Graphics.DrawLine(XPen, sp1, sp2)

        ' Backing off 10 means the first data row, which adds 18 before drawing, lands 8 units
        ' below the rule.
        xps = xps - 10

        sf.Dispose()
        sf = New Font("Arial", 12, FontStyle.Bold)

        ' z counts the rows placed on this page and is compared with rowPerPage to decide when the
        ' page is full. Only rows whose "row" value matches one of the branches below increase it.
        Dim z As Integer = 0

        ' Starting at curRow resumes with the first row not printed on an earlier page.
        For i As Integer = curRow To dt.Rows.Count - 1

            Dim dr As DataRow = dt.Rows(i)
            ' Each text-drawing branch creates its own font after this disposal. The "line" branch
            ' creates none.
            sf.Dispose()

            If dr("row") = "index" Then
                sf = New Font("Arial", 11, FontStyle.Italic)
                z = z + 1
                xps = xps + 18

                ' Appending "" makes a null lname print as blank rather than failing the
                ' concatenation.
                s = dr("lname") & ""
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Blue)
                sp1 = New Point(60, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

            ElseIf dr("row") = "main" Then
                sf = New Font("Arial", 10, FontStyle.Regular)
                z = z + 1
                xps = xps + 18

                ' The shading test uses the table index i, not z. For example, a "main" row at
                ' index 8 is shaded and one at index 9 is not. The band is 36 high, two row steps,
                ' and starts 3 above the text so it also covers the row that follows.
                If i Mod 4 = 0 Then
                    Dim rec As New RectangleF(50, xps - 3, 750, 36)
                    Dim bg As Brush
                    bg = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(bg, rec)
                    bg.Dispose()
                End If

                s = dr("sno")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                ' The serial number is right-aligned to end at x=70, left of the name, which
                ' starts at 80.
                sp1 = New Point(30 + (40 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("lname") & " (" & dr("city") & ") Phone: " & dr("phone")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(80, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

            ElseIf dr("row") = "add" Then
                sf = New Font("Arial", 10, FontStyle.Bold)
                z = z + 1
                xps = xps + 18

                ' InStr returns a position above zero only when comptype contains "FINANCE
                ' COMPANY". In that case the phone value leads the line.
                If InStr(comptype, "FINANCE COMPANY") > 0 Then
                    s = dr("phone") & " " & dr("lname") & " " & dr("add") & ""
                Else
                    s = dr("lname") & " " & dr("add") & ""
                End If

                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(50, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

            ElseIf dr("row") = "rec" Then
                sf = New Font("Arial", 10, FontStyle.Italic)
                z = z + 1
                xps = xps + 18


                s = dr("city") & ""
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(50, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()


                ' Convert.ToDateTime raises an exception when ddate cannot be converted, which
                ' stops the page.
                s = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(150 + (80 - slen.Width) / 2, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                ' Mid keeps at most the first 15 characters, and shorter values print whole. This
                ' keeps the text clear of the amount column starting near 450.
                s = Mid(dr("vcn"), 1, 15)
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(250, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                ' The format pattern is "0." followed by Setting.Deci zeros. With Deci=2 the
                ' pattern is "0.00", so 1234.5 prints as 1234.50. Val turns text that does not
                ' start with a number into 0.
                s = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                ' On "rec" rows the balance is right-aligned to 550, under the Total Emi heading
                ' rather than the Due Amount column used by "sub" rows.
                sp1 = New Point(450 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                ' Due days are right-aligned to end at 790, under the O/D heading.
                s = dr("duedays")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(740 + (50 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()


            ElseIf dr("row") = "sub" Then
                sf = New Font("Arial", 10, FontStyle.Regular)
                z = z + 1
                xps = xps + 18

                ' A "sub" row fills every heading column in turn: date, file number, EMI amount,
                ' EMIs due, due amount, total EMIs, start date and overdue days.
                s = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(50 + (80 - slen.Width) / 2, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = Mid(dr("vcn"), 1, 25)
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(150, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(250 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("emis")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(350 + (50 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(400 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("emistotal") & ""
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(500 + (50 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("emistart") & ""
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(550 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("duedays")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(740 + (50 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

            ElseIf dr("row") = "subi" Then
                sf = New Font("Arial", 8, FontStyle.Italic)
                z = z + 1
                xps = xps + 18

                ' "subi" rows use a single-row band 18 high on even table indexes. For example,
                ' indexes 4 and 6 are shaded and 5 is not.
                If i Mod 2 = 0 Then
                    Dim rec As New RectangleF(50, xps - 3, 750, 18)
                    Dim bg As Brush
                    bg = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(bg, rec)
                    bg.Dispose()
                End If

                s = Format(Convert.ToDateTime(dr("ddate")), "dd-MM-yyyy")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(50 + (80 - slen.Width) / 2, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = Mid(dr("vcn"), 1, 25)
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(150, xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = Format(Val(dr("final")), "0." & New String("0", Setting.Deci))
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                ' In these smaller italic rows the amount ends at 520 and the due date ends at
                ' 740. These edges sit between the heading columns rather than on them.
                sp1 = New Point(420 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                s = dr("duedate")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(660 + (80 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()


                s = dr("duedays")
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(740 + (50 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()


            ElseIf dr("row") = "line" Then
                ' A "line" row draws a rule from 350 to 800, across only the amount columns. It
                ' still uses one row step and counts toward z.
                z = z + 1
                xps = xps + 18
                sp1 = New Point(350, xps)
                sp2 = New Point(800, xps)
                e.Graphics.DrawLine(XPen, sp1, sp2)

            ElseIf dr("row") = "total" Then
                sf = New Font("Arial", 10, FontStyle.Bold)

                ' A total that opens a page (z=1) gets 15 units above and 3 below. Otherwise it
                ' gets 3 above, sitting tight under the preceding rule, and 15 below. Both cases
                ' add 18, the same step as every other row, and the balance ends at 650.
                z = z + 1
                If z = 1 Then
                    xps = xps + 15
                Else
                    xps = xps + 3
                End If

                s = Format(Val(dr("balance")), "0." & New String("0", Setting.Deci))
                slen = e.Graphics.MeasureString(s, sf)
                scb = New SolidBrush(Color.Black)
                sp1 = New Point(550 + (100 - slen.Width), xps)
                e.Graphics.DrawString(s, sf, scb, sp1)
                scb.Dispose()

                If z = 1 Then
                    xps = xps + 3
                Else
                    xps = xps + 15
                End If

            End If

            ' When the page fills, curRow moves past the row just drawn. For example, with
            ' curRow=0 and rowPerPage=40, rows 0 to 39 print and the next page starts at 40.
            If z >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

            ' If the loop ends without filling the page, curRow finishes at dt.Rows.Count.
            curRow = i + 1
        Next

        ' The closing rule is drawn 25 below the last row on every page.
        xps = xps + 25
        sp1 = New Point(50, xps)
        sp2 = New Point(800, xps)
        e.Graphics.DrawLine(XPen, sp1, sp2)

        ' Whether another page follows depends only on curPage against totalPage, not on rows left
        ' in dt. The footer shows the already incremented number, so page 1 of 3 ends with
        ' "Continue on Page 2". Exit Sub skips the end marker and the counter reset.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xps = xps + 10
            sf.Dispose()
            sf = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            slen = e.Graphics.MeasureString(s, sf)
            scb = New SolidBrush(Color.Black)
            sp1 = New Point(50 + (750 - slen.Width), xps)
            e.Graphics.DrawString(s, sf, scb, sp1)
            scb.Dispose()
            sf.Dispose()
            Exit Sub

        End If
        ' The final footer sits 14 units below the closing rule.
        xps = xps + 10
        xps = xps + 4

        sf.Dispose()
        sf = New Font("Arial", 7, FontStyle.Regular)
        s = "**** End of document ****"
        slen = e.Graphics.MeasureString(s, sf)
        scb = New SolidBrush(Color.Black)
        sp1 = New Point(50 + (750 - slen.Width), xps)
        e.Graphics.DrawString(s, sf, scb, sp1)
        scb.Dispose()

        ' "N" prints no timestamp, "D" prints today's date, and "T" prints the date with a 24-hour
        ' time. The timestamp is drawn at the left on the same line as the end marker.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                s = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                s = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            slen = e.Graphics.MeasureString(s, sf)
            scb = New SolidBrush(Color.Black)
            sp1 = New Point(50, xps)
            e.Graphics.DrawString(s, sf, scb, sp1)
            scb.Dispose()
        End If
        sf.Dispose()

        ' Resetting here, only after the final page, lets the next print run start again at page 1
        ' and row 0.
        curPage = 1
        curRow = 0

        e.HasMorePages = False
    End Sub

End Class
