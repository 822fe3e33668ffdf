' Draws one page of a rate-difference listing, or a product purchase summary when the report is
' not for sales, and is meant to run as a PrintPage handler that the printing framework calls once
' per page. Each call prints the company heading, a dated title and column headings, then up to
' rowPerPage rows of repDt starting at curRow. The form fields curRow and curPage carry the
' position from one call to the next. While curPage is below totalPage the handler advances them
' and sets HasMorePages. On the last page it prints an end marker and an optional print timestamp,
' then resets both counters to 1 so a later print or preview starts again from the first row.
Imports System.Data.SqlClient
Imports WelsaVel.clsPrintCart
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Imports System.Math
Imports WavesControlsLib
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Layout uses a fixed band from x=50 to x=800, which is 750 wide. Centred text goes at 50 +
    ''' (750 - width) / 2, so a 350-wide title lands at x=250. Right-aligned cells go at columnLeft
    ''' + (columnWidth - width).
    ''' </summary>
    Public Sub report_RateDiffPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim wrkstring As String = ""
        Dim Printstring As String = String.Empty
        ' Running vertical position in page units. It is passed to Point, which takes integers, so
        ' it and any fractional x values are converted implicitly.
        Dim linecount As Double

        Dim pn As System.Drawing.Pen
        Dim bsh As System.Drawing.SolidBrush
        Dim pt As System.Drawing.Point
        Dim pt2 As System.Drawing.Point
        Dim rectangleF1 As RectangleF
        Dim myFont As System.Drawing.Font
        Dim mySize As SizeF

        Dim i As Integer

        ' The page counter is drawn only on multi-page runs, right-aligned against x=800 near the
        ' top edge.
        If totalPage > 1 Then
            Printstring = "Page : " & curPage & " of " & totalPage
            myFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pt = New System.Drawing.Point(50 + (750 - mySize.Width), 10)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)
        End If


        ' The heading starts at y=30, and the 24pt company name gets 40 units before the address
        ' lines that follow.
        linecount = 30
        myFont = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)

        mySize = e.Graphics.MeasureString(CompanyModule.compname, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width) / 2, linecount)
        e.Graphics.DrawString(CompanyModule.compname, myFont, bsh, pt)

        myFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        linecount = linecount + 40
        mySize = e.Graphics.MeasureString(CompanyModule.companyadd, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width) / 2, linecount)
        e.Graphics.DrawString(CompanyModule.companyadd, myFont, bsh, pt)
        linecount = linecount + 20

        mySize = e.Graphics.MeasureString(CompanyModule.companyAdd1, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width) / 2, linecount)
        e.Graphics.DrawString(CompanyModule.companyAdd1, myFont, bsh, pt)

        linecount = linecount + 20
        mySize = e.Graphics.MeasureString(CompanyModule.compphon, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width) / 2, linecount)
        e.Graphics.DrawString(CompanyModule.compphon, myFont, bsh, pt)

        linecount = linecount + 30


        ' myReportFor picks the title wording only; the columns and row fields printed below are
        ' the same for both report types.
        If myReportFor = "sale" Then
            Printstring = "RATE DIFFERENCE From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        Else
            Printstring = "PRODUCT PURCHASE SUMMARY From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        End If

        myFont = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Bold)
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width) / 2, linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        ' This pen is reused for every horizontal rule on the page, including the closing rule
        ' after the rows.
        pn = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        linecount = linecount + 20
        pt = New System.Drawing.Point(50, linecount)
        pt2 = New System.Drawing.Point(800, linecount)
        e.Graphics.DrawLine(pn, pt, pt2)
        linecount = linecount + 5


        myFont = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Bold)
        Printstring = "NUMBER"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50, linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        Printstring = "DATE"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(120, linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        Printstring = "PRODUCT NAME"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(200, linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        ' Numeric headings are right-aligned in the same column boxes as their data cells. For
        ' example, the RATE box spans 580 to 660, so text 30 wide is drawn at x=630.
        Printstring = "QTY+FREE"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(480 + (100 - mySize.Width), linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        Printstring = "RATE"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(580 + (80 - mySize.Width), linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        ' The heading for this column is whatever the txtOther box holds, while the cells under it
        ' come from the mrate field.
        Printstring = txtOther.Text
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(660 + (80 - mySize.Width), linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        Printstring = "DIFFER."
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(740 + (60 - mySize.Width), linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)

        linecount = linecount + 20
        pt = New System.Drawing.Point(50, linecount)
        pt2 = New System.Drawing.Point(800, linecount)
        e.Graphics.DrawLine(pn, pt, pt2)
        ' Stepping back 10 means the first row, after its +18 step, sits 8 units below the heading
        ' rule.
        linecount = linecount - 10

        myFont = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)


        Dim tmpRow As Integer = 0
        ' Rows are counted from 1 so the loop index matches curRow, and the DataTable row read is
        ' i - 1. If curRow is past Rows.Count, the loop body does not run.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            myFont = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Regular)
            tmpRow += 1
            linecount = linecount + 18
            ' Even-numbered rows are shaded. The band starts 3 units above the text and is 18
            ' tall, the same as the row step, so the stripes meet without gaps.
            If (i Mod 2 = 0) Then
                Dim bg As Brush
                rectangleF1 = New RectangleF(50, linecount - 3, 750, 18)
                bg = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(bg, rectangleF1)
                bg.Dispose()
            End If

            ' Val yields 0 for text that is not numeric, so such rows print black. Only a positive
            ' difference turns the whole row green.
            If Val(repDr("diff")) > 0 Then
                bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Green)
            Else
                bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            End If

            ' Mid caps the number and date at 20 characters and the name at 30, to keep text left
            ' of the quantity column, which ends at 580.
            Printstring = Mid(repDr("vcn"), 1, 20)
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(50, linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)

            Printstring = Mid(repDr("date"), 1, 20)
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(120, linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)

            Printstring = Mid(repDr("billname"), 1, 30)
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(200, linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)


            ' Field values are assigned straight to the string, so each cell prints as the value's
            ' default text form.
            Printstring = repDr("qty")
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(480 + (100 - mySize.Width), linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)

            Printstring = repDr("rate")
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(580 + (80 - mySize.Width), linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)

            Printstring = repDr("mrate")
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(660 + (80 - mySize.Width), linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)

            Printstring = repDr("diff")
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            pt = New System.Drawing.Point(740 + (60 - mySize.Width), linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)
            bsh.Dispose()

            ' After rowPerPage rows the next row to print is remembered. For example, with 40 rows
            ' per page, the first page stops at i=40 and sets curRow to 41.
            If tmpRow >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        linecount = linecount + 25
        pt = New System.Drawing.Point(50, linecount)
        pt2 = New System.Drawing.Point(800, linecount)
        e.Graphics.DrawLine(pn, pt, pt2)

        ' Whether to continue is decided by comparing curPage with totalPage, not by rows left. So
        ' totalPage has to agree with rowPerPage and the row count.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            linecount = linecount + 10

            myFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            Printstring = "Continue on Page " & curPage
            mySize = e.Graphics.MeasureString(Printstring, myFont)
            bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pt = New System.Drawing.Point(50 + (750 - mySize.Width), linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)
            ' Leaving here skips the footer and the reset, so curRow and curPage survive for the
            ' next page call.
            Exit Sub
        End If

        linecount = linecount + 10
        myFont = New System.Drawing.Font("Arial Narrow", 10, System.Drawing.FontStyle.Bold)

        linecount = linecount + 1
        ' The end marker is right-aligned in 7pt on the line just below the closing rule.
        myFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
        Printstring = "**** End of document ****"
        mySize = e.Graphics.MeasureString(Printstring, myFont)
        bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pt = New System.Drawing.Point(50 + (750 - mySize.Width), linecount)
        e.Graphics.DrawString(Printstring, myFont, bsh, pt)


        '-------- Footer Report Print Date Time ------------
        If Setting.PrintReportDateTime <> "N" Then

            ' A setting of "N" skips this footer, "D" prints the date only, and "T" prints date
            ' and time. The timestamp is drawn at the left margin on the same line as the end
            ' marker.
            If Setting.PrintReportDateTime = "D" Then
                Printstring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                Printstring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            mySize = e.Graphics.MeasureString(Printstring, myFont)
            bsh = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pt = New System.Drawing.Point(50, linecount)
            e.Graphics.DrawString(Printstring, myFont, bsh, pt)
        End If



        ' Resetting the counters here, together with HasMorePages False, ends the job and lets the
        ' same document be printed or previewed again from page 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub
End Class
