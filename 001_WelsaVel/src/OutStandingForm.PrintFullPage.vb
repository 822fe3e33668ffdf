' Draws one printed page of the outstanding-balance report: a centred company heading, the "as on"
' date, a ruled column header, then report rows from the form's table dt, each styled by its "row"
' column. The rows start at curRow and stop after rowPerPage printed rows, leaving curRow at the
' next unprinted row. curPage and modBillFormating.totalPage decide between a "Continue on Page"
' footer with HasMorePages set and the end-of-document footer. The print job calls the handler
' once per page, so curRow and curPage are the state carried between calls, and the last page
' resets them to 1 and 0 for the next job.
Imports System.Drawing.Printing

Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

#Region "Printing Functions"

    Sub Print_FullPage(sender As Object, e As Printing.PrintPageEventArgs)

        Dim tstr As String = String.Empty
        ' Vertical drawing cursor in page units; every block below adds its own gap to it before
        ' drawing, so the order of the steps fixes the layout.
        Dim ypoints As Double


        Dim pn As Pen
        Dim br As SolidBrush
        Dim sformat As StringFormat
        Dim topor As Point
        Dim toror As Point
        Dim fnt As Font
        Dim sizes As SizeF


        Dim pageno As String = String.Empty

        ' The page counter is only drawn when a page total is known; its x is 50 + (750 - width),
        ' so the text's right edge sits at 800, the right end of the rules.
        If modBillFormating.totalPage > 0 Then
            pageno = "Page : " & curPage & " of " & modBillFormating.totalPage


            fnt = New Font("Courier New", 8, FontStyle.Bold)
            sizes = e.Graphics.MeasureString(pageno, fnt)
            br = New SolidBrush(Color.Black)
            ' Point takes integers, so the fractional widths from MeasureString are rounded by the
            ' implicit conversion here and in every position below.
            topor = New Point((50 + (750 - sizes.Width)), 10)
            e.Graphics.DrawString(pageno, fnt, br, topor)
        End If


        ypoints = 30

        ' compname
        fnt = New Font("Times New Roman", 20, FontStyle.Bold)
        sizes = e.Graphics.MeasureString(CompanyModule.compname, fnt)
        br = New SolidBrush(Color.Blue)
        ' Each heading line is centred on x = 450: for a text 300 wide, x = 50 + (800 - 300) / 2 =
        ' 300, so it spans 300 to 600.
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(CompanyModule.compname, fnt, br, topor)

        fnt = New Font("Courier New", 14, FontStyle.Regular)
        ypoints += 30
        sizes = e.Graphics.MeasureString(CompanyModule.companyadd, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, br, topor)
        ' The same 14pt font is reused for both address lines, the phone and the email, with a
        ' 20-unit step between lines and 25 after the email.
        ypoints += 20

        sizes = e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, br, topor)
        ypoints += 20

        tstr = Trim(CompanyModule.compphon)
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)
        ypoints += 20

        tstr = Trim(CompanyModule.compemail)
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)
        ypoints += 25

        tstr = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        fnt = New Font("Courier New", 10, FontStyle.Regular)
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(50 + (800 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)


        'draw header
        pn = New Pen(Color.Black, 1)
        ' The header band is framed by two rules from x = 50 to 800, and the column headings below
        ' line up with the data columns of the "sub" rows.
        ypoints += 20
        topor = New Point(50, ypoints)
        toror = New Point(800, ypoints)
        e.Graphics.DrawLine(pn, topor, toror)
        ypoints += 10
        fnt = New Font("Courier New", 12, FontStyle.Bold)
        tstr = "DATE"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        ' DATE is centred in the 80-wide band starting at x = 50, matching the date cells of "sub"
        ' rows.
        topor = New Point(50 + (80 - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)
        tstr = "INVOICE"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(140, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        tstr = "AMOUNT"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned in 100-wide bands, so AMOUNT ends at 450, RECEIPT at
        ' 550 and BALANCE at 650, the same right edges used for the figures.
        topor = New Point(350 + ((100) - sizes.Width), ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        tstr = "RECEIPT"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(450 + ((100) - sizes.Width), ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        tstr = "BALANCE"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(550 + ((100) - sizes.Width), ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        tstr = "DUE DATE"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        topor = New Point(660 + ((80) - sizes.Width) / 2, ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        tstr = "O/D"
        sizes = e.Graphics.MeasureString(tstr, fnt)
        br = New SolidBrush(Color.Black)
        ' O/D is right-aligned to end at x = 790, as are the duedays values on every row type that
        ' prints them.
        topor = New Point(740 + ((50) - sizes.Width), ypoints)
        e.Graphics.DrawString(tstr, fnt, br, topor)

        ypoints += 25
        topor = New Point(50, ypoints)
        toror = New Point(800, ypoints)
        e.Graphics.DrawLine(pn, topor, toror)

        ' Stepping back 10 means the 18-unit step of the first row puts it 8 units below the
        ' header rule.
        ypoints -= 10


        Dim fntbold As New Font("Arial", 12, FontStyle.Bold)
        Dim tr As DataRow
        Dim i As Integer

        Dim rowprint As Integer


        rowprint = 0

        ' Starts from curRow, which is 0 on the first page and the row after the last one printed
        ' on later pages.
        For i = curRow To dt.Rows.Count - 1
            tr = dt.Rows(i)


            ' Each row type adds 1 to rowprint and usually 18 to ypoints, so rowPerPage limits
            ' rows rather than height; a "row" value matching no branch draws nothing and does not
            ' count.
            If tr("row") = "index" Then
                fnt = New Font("Arial", 11, FontStyle.Italic)
                rowprint += 1
                ypoints += 18
                tstr = tr("lname") & ""

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Blue)
                topor = New Point(60, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)
            ElseIf tr("row") = "main" Then
                fnt = New Font("Arial", 10, FontStyle.Bold)
                rowprint += 1
                ypoints += 18

                tstr = tr("sno")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(30 + ((40) - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' Sub rows are indented to x = 80 next to the right-aligned sno ending at x = 70.
                tstr = tr("lname") & " (" & tr("city") & ") Phone: " & tr("phone")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(80, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)


            ElseIf tr("row") = "add" Then
                fnt = New Font("Arial", 10, FontStyle.Bold)
                rowprint += 1
                ypoints += 18
                ' For a company type containing "FINANCE COMPANY" the phone value is printed ahead
                ' of the name and address.
                If InStr(CompanyModule.comptype, "FINANCE COMPANY") > 0 Then
                    tstr = tr("phone") & " " & tr("lname") & " " & tr("add") & ""
                Else
                    tstr = tr("lname") & " " & tr("add") & ""
                End If

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)


            ElseIf tr("row") = "rec" Then
                fnt = New Font("Arial", 10, FontStyle.Italic)
                rowprint += 1
                ypoints += 18

                tstr = tr("city") & String.Empty

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' rec rows use narrower columns than the header: date centred in 150 to 230, vcn
                ' cut to 15 characters at 250, and balance ending at 550.
                tstr = Format(Convert.ToDateTime(tr("ddate")), "dd-MM-yyyy")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(150 + (80 - sizes.Width) / 2, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = Mid(tr("vcn"), 1, 15)

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(250, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' The format has one zero after the point per Setting.Deci, so with Deci = 2 it is
                ' "0.00" and 1234.5 prints as 1234.50.
                tstr = Format(Val(tr("balance")), "0." & New String("0", setupmodule.Setting.Deci))

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(450 + (100 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)


                tstr = tr("duedays")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(740 + (50 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

            ElseIf tr("row") = "sub" Then
                fnt = New Font("Arial", 10, FontStyle.Regular)
                rowprint += 1
                ypoints += 18

                ' Rows with an even table index get a light shaded band from 3 units above the
                ' text for 18 units, the row pitch, across x = 50 to 800; the test uses the table
                ' index, not the position on the page.
                If i Mod 2 = 0 Then
                    'draw highlight
                    Dim rect As New Drawing.RectangleF(50, ypoints - 3, 750, 18)
                    Dim b As Drawing.Brush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))

                    e.Graphics.FillRectangle(b, rect)

                End If

                tstr = Format(Convert.ToDateTime(tr("ddate")), "dd-MM-yyyy")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50 + (80 - sizes.Width) / 2, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' The voucher text is cut to its first 25 characters so it stays left of the
                ' AMOUNT column.
                tstr = Mid(tr("vcn"), 1, 25)

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(150, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)



                tstr = Format(Val(tr("final")), "0." & New String("0", setupmodule.Setting.Deci))

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(350 + (100 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' The receipt cell is filled only when final and balance differ; it shows |final|
                ' - |balance|, so final 1000 and balance 400 print 600.00 under RECEIPT, with
                ' 400.00 under BALANCE.
                If Val(tr("final")) - Val(tr("balance")) <> 0 Then
                    tstr = Format(Math.Abs(Val(tr("final"))) - Math.Abs(Val(tr("balance"))), "0." & New String("0", setupmodule.Setting.Deci))

                    sizes = e.Graphics.MeasureString(tstr, fnt)
                    br = New SolidBrush(Color.Black)
                    topor = New Point(450 + (100 - sizes.Width), ypoints)
                    e.Graphics.DrawString(tstr, fnt, br, topor)
                End If

                tstr = Format(Val(tr("balance")), "0." & New String("0", setupmodule.Setting.Deci))

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(550 + (100 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                ' duedate is printed as stored, right-aligned to end at 740, not reformatted like
                ' ddate.
                tstr = tr("duedate")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(660 + (80 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = tr("duedays")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(740 + (50 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

            ElseIf tr("row") = "subi" Then
                ' subi rows use a smaller italic font and print their amount ending at 520 instead
                ' of 450, with no receipt or balance figure.
                fnt = New Font("Arial", 8, FontStyle.Italic)
                rowprint += 1
                ypoints += 18

                If i Mod 2 = 0 Then
                    'draw highlight
                    Dim rect As New Drawing.RectangleF(50, ypoints - 3, 750, 18)
                    Dim b As Drawing.Brush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))

                    e.Graphics.FillRectangle(b, rect)

                End If

                tstr = Format(Convert.ToDateTime(tr("ddate")), "dd-MM-yyyy")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50 + (80 - sizes.Width) / 2, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = Mid(tr("vcn"), 1, 25)

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(150, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = Format(Val(tr("final")), "0." & New String("0", setupmodule.Setting.Deci))

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(420 + (100 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = tr("duedate")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(660 + (80 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = tr("duedays")

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(740 + (50 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)
            ElseIf tr("row") = "line" Then
                rowprint += 1
                ypoints += 18
                ' A "line" row draws a rule only under the numeric columns, from x = 350 to 800,
                ' 18 units below the previous row.
                topor = New Point(350, ypoints)
                toror = New Point(800, ypoints)
                e.Graphics.DrawLine(pn, topor, toror)

            ElseIf tr("row") = "total" Then
                fnt = New Font("Arial", 10, FontStyle.Bold)
                rowprint += 1
                ' A total that is the first row on the page gets 15 units above it and 3 below;
                ' otherwise 3 above and 15 below, so either way the cursor moves 18 in total.
                If rowprint = 1 Then
                    ypoints += 15
                Else
                    ypoints += 3
                End If

                tstr = tr("lname") & String.Empty

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                tstr = Format(Val(tr("balance")), "0." & New String("0", setupmodule.Setting.Deci))

                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                ' The total's balance is right-aligned under the BALANCE heading, ending at 650.
                topor = New Point(550 + (100 - sizes.Width), ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)

                If rowprint = 1 Then
                    ypoints += 3
                Else
                    ypoints += 15

                End If
            End If

            ' Fit current Page Only.
            If rowprint >= rowPerPage Then
                ' Once the page holds rowPerPage rows, curRow points past the last printed row so
                ' the next call resumes there; when the loop ends normally curRow ends at
                ' dt.Rows.Count.
                curRow = i + 1
                Exit For
            End If
            curRow = i + 1

        Next

        'end of print 

        ypoints += 25
        topor = New Point(50, ypoints)
        toror = New Point(800, ypoints)
        e.Graphics.DrawLine(pn, topor, toror)

        ' Whether another page follows depends only on curPage against totalPage, so totalPage
        ' must match the number of pages that rowPerPage and the row count actually produce.
        If curPage < modBillFormating.totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer text is built, so the footer names the page
            ' that will be printed next.
            curPage += 1
            ypoints += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)

            tstr = "Continue on Page " & curPage

            sizes = e.Graphics.MeasureString(tstr, fnt)
            br = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to end at x = 800.
            topor = New Point(50 + (750 - sizes.Width), ypoints)
            e.Graphics.DrawString(tstr, fnt, br, topor)
            fnt.Dispose() : fntbold.Dispose() : br.Dispose() : pn.Dispose()

            Exit Sub

        Else
            ypoints += 10
            ypoints += 4
            fnt = New Font("Arial", 7, FontStyle.Regular)

            tstr = "**** End of document ****"

            sizes = e.Graphics.MeasureString(tstr, fnt)
            br = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x = 800, while the optional print stamp below is
            ' drawn at x = 50 on the same line.
            topor = New Point(50 + (750 - sizes.Width), ypoints)
            e.Graphics.DrawString(tstr, fnt, br, topor)


            ' PrintReportDateTime "N" prints no stamp, "D" prints today's date and "T" prints date
            ' and time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    tstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    tstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizes = e.Graphics.MeasureString(tstr, fnt)
                br = New SolidBrush(Color.Black)
                topor = New Point(50, ypoints)
                e.Graphics.DrawString(tstr, fnt, br, topor)
            End If
            ' Resetting the page and row counters lets the next print or preview of this form
            ' start again from the first row.
            curPage = 1
            curRow = 0
            e.HasMorePages = False
            fnt.Dispose() : fntbold.Dispose() : br.Dispose() : pn.Dispose()
            Exit Sub
        End If


    End Sub
#End Region
End Class
