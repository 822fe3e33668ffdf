' Draws one printed page of a register report from within a PrintPage handler. It lays out a
' centred company heading, column headings chosen by repOrder, and then rows from repDt until
' RowPerPage lines have been used. Rows are told apart by their tp column. Order rows print a
' grouping key, job rows print a document line with amount columns and feed the running totals,
' item rows print product detail, and total rows print subtotals. Paging state is kept outside the
' method and carried between calls: curRow marks the next table row, curPage and TotalPage drive
' e.HasMorePages, and the tot* accumulators carry sums across pages. On the final page the grand
' totals are drawn, and the totals, curRow and curPage are reset so the next print run starts from
' row 1.
Imports System.Drawing.Printing
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form
#Region "Register Report"
    ''' <summary>
    ''' Called once per printed page. It resumes at the 1-based table row held in curRow and relies
    ''' on the tot* sums still holding what earlier pages of the same run added. It decides the page
    ''' break from its own line count and decides whether more pages follow from curPage against
    ''' TotalPage.
    ''' </summary>
    Sub report_Register(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportdrawing As Pen
        Dim drawstring As String = String.Empty
        Dim drawFont As Font
        Dim drawFontHead As Font
        Dim drawFontProd As Font
        Dim sizemeasure As SizeF
        Dim solidbrush As SolidBrush
        Dim drawpoint As Point
        Dim Str As String = String.Empty
        ' Running vertical cursor in page units. Each block adds its own line height before
        ' drawing, and the Double is converted to Integer whenever a Point is built from it.
        Dim ysize As Double
        ' Width of the ruled area. Horizontal rules run from x 50 to 50 + maxwidth, and
        ' right-aligned page text ends at that same edge.
        Dim maxwidth As Double = 750
        Dim head1 As String = String.Empty
        ' Widens the page to 1080 when a remark column is wanted or MultiAdjustmentCashReceived is
        ' "Y". The remark text is drawn at x 800, which lies past the right edge of the default
        ' 750-wide area.
        If txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            maxwidth = 1080
        End If

        ' The page counter appears only on multi-page runs and is right-aligned by x = 50 +
        ' (maxwidth - width). For example, with maxwidth 750 and a text width of 100, x is 700 and
        ' the text ends at 800.
        If TotalPage > 1 Then
            head1 = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            sizemeasure = e.Graphics.MeasureString(head1, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50 + (maxwidth - sizemeasure.Width), 10)
            e.Graphics.DrawString(head1, drawFont, solidbrush, drawpoint)
        End If

        ' The title block starts at y 30. The company name, two address lines and phone follow at
        ' fixed steps of 40, 20 and 20.
        ysize = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sizemeasure = e.Graphics.MeasureString(CompanyModule.compname, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 255))
        ' Centres text between x 50 and 100 + maxwidth. For example, a 300-wide name with maxwidth
        ' 750 gives x = 50 + (800 - 300) / 2 = 300, so the text spans 300 to 600 around the
        ' midpoint 450.
        drawpoint = New Point(50 + (maxwidth + 50 - sizemeasure.Width) / 2, ysize)
        e.Graphics.DrawString(CompanyModule.compname, drawFont, solidbrush, drawpoint)

        drawFont = New Font("Arial", 10, FontStyle.Regular)
        ysize += 40
        sizemeasure = e.Graphics.MeasureString(CompanyModule.companyadd, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        ' The "+ +50" is a unary plus, so this line is placed with the same centring formula as
        ' the name and phone lines.
        drawpoint = New Point(50 + (maxwidth + +50 - sizemeasure.Width) / 2, ysize)
        e.Graphics.DrawString(CompanyModule.companyadd, drawFont, solidbrush, drawpoint)

        ysize += 20
        sizemeasure = e.Graphics.MeasureString(CompanyModule.companyAdd1, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(50 + (maxwidth + +50 - sizemeasure.Width) / 2, ysize)
        e.Graphics.DrawString(CompanyModule.companyAdd1, drawFont, solidbrush, drawpoint)

        ysize += 20
        sizemeasure = e.Graphics.MeasureString(CompanyModule.compphon, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(50 + (maxwidth + 50 - sizemeasure.Width) / 2, ysize)
        e.Graphics.DrawString(CompanyModule.compphon, drawFont, solidbrush, drawpoint)

        '-------------------Date---------------------------------

        ysize += 23
        ' The report title is repFormat followed by the from and to dates, both in dd-MM-yyyy
        ' form, and is centred like the lines above.
        head1 = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        drawFont = New Font("Arial", 12, FontStyle.Bold)
        sizemeasure = e.Graphics.MeasureString(head1, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(50 + (maxwidth + 50 - sizemeasure.Width) / 2, ysize)
        e.Graphics.DrawString(head1, drawFont, solidbrush, drawpoint)

        ' A single 1-point black pen is reused for every horizontal rule on the page.
        reportdrawing = New Pen(Color.Black, 1)
        ysize += 22
        Dim point1 As New Point(50, ysize)
        Dim point2 As New Point(50 + maxwidth, ysize)
        e.Graphics.DrawLine(reportdrawing, point1, point2)

        ' The heading layout depends on repOrder. The grouping field sits alone on the first line
        ' at x 50, and the second line carries Number at 50 with the other fields at the x
        ' positions later used by order and job rows. Each branch also sets the font that the
        ' amount headings after End If inherit.
        If repOrder = "Date" Then
            ysize += 5
            drawFont = New Font("Arial", 9, FontStyle.Bold)
            drawstring = "Date"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            ysize += 15
            drawstring = "Number"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Party Name"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(130, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Station"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))

            drawpoint = New Point(300, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        ElseIf repOrder = "Party" Then
            ysize += 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            drawstring = "Party Name"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Station"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(350, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            ysize += 15
            drawstring = "Number"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Date"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(130, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

        ElseIf repOrder = "Station" Then
            ysize += 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            drawstring = "Station"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            ysize += 15
            drawstring = "Number"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Date"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(130, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Party Name"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(210, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        ElseIf repOrder = "Status" Then
            ysize += 5
            drawFont = New Font("Arial", 10, FontStyle.Bold)
            drawstring = "Status"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            ysize += 15
            drawstring = "Number"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Date"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(130, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Party Name"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(210, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

        End If
        ' The amount headings use whatever font the repOrder branch left in drawFont. If repOrder
        ' matches none of the four values, that is the 12-point bold title font set above.
        drawstring = "Gross"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        ' Right-aligns a cell with x = left + (width - textwidth). For example, "Gross" measuring
        ' 35 gives 370 + 35 = 405, ending at 440. The right edges run 440, 490, 540, 590, 640,
        ' 700, 730 and 795, and job rows reuse the same pairs so figures sit under their headings.
        drawpoint = New Point(370 + (70 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "Disc."
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(440 + (50 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "Tax"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(490 + (50 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        ' The fourth amount column is titled by the Excise setting. The same test at the job row
        ' chooses between the exise and other fields.
        drawstring = IIf(setupmodule.Setting.Excise = "Y", "S.Tax", "Oth-1")
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(540 + (50 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "Oth-2"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(590 + (50 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "Oth-3"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(640 + (60 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "RO"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(700 + (30 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        drawstring = "Total"
        sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
        drawpoint = New Point(730 + (65 - sizemeasure.Width), ysize)
        e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)


        ' The Remark heading is drawn only when the remark condition is not "Not Req.", the same
        ' test that widened maxwidth to make room at x 800.
        If txtRemarkCond.Text <> "Not Req." Then
            drawstring = "Remark"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(800, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        End If

        ' The product sub-heading line is drawn only when repItem is "Yes", the same condition
        ' under which item rows are drawn below.
        If repItem = "Yes" Then
            ysize += 15
            drawFont = New Font("Arial", 10, FontStyle.Italic)
            drawstring = "Product Description"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(80, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

            ' Optical companies, where comptype contains "OPTICAL", get a fixed five-part label
            ' that matches the slash-joined value on item rows. Others use the configured
            ' BatchHeading.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                drawstring = "Eye/Sph/Cyl/Axis/Add"
            Else
                drawstring = setupmodule.Setting.BatchHeading
            End If

            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(380, ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Qty"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            ' The Qty heading ends at 600, the same band as the loose-quantity cell on item rows.
            ' The whole-pack count sits in 500 to 560 when MultiUnitBill is on.
            drawpoint = New Point(540 + (60 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Rate"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(595 + (100 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            drawstring = "Amount"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(695 + (100 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
        Else
            ' Without the product heading line, the cursor advances 20 instead of the 15 used for
            ' that line.
            ysize += 20
        End If

        ysize += 15
        point1 = New Point(50, ysize)
        point2 = New Point(50 + maxwidth, ysize)
        e.Graphics.DrawLine(reportdrawing, point1, point2)
        ' Steps back 10 so that the first row's +18 places it 8 units below the rule just drawn.
        ysize -= 10

        ' This bold 8-point font is used for the subtotal rows in the loop and is created again
        ' for the grand totals.
        drawFontHead = New Font("Arial", 8, FontStyle.Bold)
        ' i counts lines actually drawn on this page and is compared with RowPerPage. Item rows
        ' when repItem is not "Yes", and total rows when repTotal is not "Yes", are skipped
        ' without counting.
        Dim i As Integer = 0
        Dim j As Integer
        ' curRow is 1-based, hence Rows(j - 1). It is 1 on the first page and the row after the
        ' last break on later pages. With an empty table the loop body never runs, and the page
        ' carries only headings and rules.
        For j = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)
            ' Order rows print only the grouping key for the current repOrder, one line each, in
            ' bold 9-point Arial.
            If repDr.Item("tp") = "order" Then
                drawFont = New Font("Arial ", 9, FontStyle.Bold)
                i += 1
                ysize += 18

                If repOrder = "Date" Then
                    drawstring = repDr.Item("date")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                ElseIf repOrder = "Party" Then
                    ' Mid keeps at most the first 45 characters. Shorter names are returned
                    ' unchanged.
                    drawstring = Mid(repDr.Item("lname"), 1, 45)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = Mid(repDr.Item("city"), 1, 30)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(350, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                ElseIf repOrder = "Station" Then
                    drawstring = Mid(repDr.Item("city"), 1, 30)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                ElseIf repOrder = "Status" Then
                    drawstring = Mid(repDr.Item("status"), 1, 12)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                End If

            ElseIf repDr.Item("tp") = "job" Then
                drawFont = New Font("Arial", 8, FontStyle.Bold)
                i += 1
                ysize += 18
                If repOrder = "Date" Then
                    ' The shading test uses j, the row's position in repDt, so a band is drawn
                    ' behind jobs at even table positions whatever order, item or total rows
                    ' surround them. The rectangle starts 3 above the text and is 18 high, which
                    ' is the row step, and it is filled before the text so the text stays on top.
                    If j Mod 2 = 0 Then
                        Dim BackRectangle As New RectangleF(50, ysize - 3, maxwidth, 18)
                        Dim rectbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(rectbrush, BackRectangle)
                    End If
                    ' The document number keeps up to 20 characters, and " *" is appended whenever
                    ' account is anything other than "N". The text is right-aligned so it ends at
                    ' x 125, just before the name column at 130.
                    drawstring = Mid(repDr.Item("challan"), 1, 20) & IIf(repDr.Item("account") <> "N", " *", "")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50 + (75 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                    drawstring = Mid(repDr.Item("lname"), 1, 20)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(130, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    ' City is drawn in 6-point type, up to 12 characters, so it fits the gap
                    ' before the Gross column. The font then switches to 8-point regular, which
                    ' the amount cells of Date-ordered jobs use, whereas the other orders draw
                    ' them in 8-point bold.
                    drawFont = New Font("Arial", 6, FontStyle.Regular)
                    drawstring = Mid(repDr.Item("city") & "", 1, 12)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(300, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                    drawFont = New Font("Arial", 8, FontStyle.Regular)
                ElseIf repOrder = "Party" Then
                    If j Mod 2 = 0 Then
                        Dim BackRectangle As New RectangleF(50, ysize - 3, maxwidth, 18)
                        Dim rectbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(rectbrush, BackRectangle)
                    End If
                    drawFont = New Font("Arial", 8, FontStyle.Bold)
                    drawstring = Mid(repDr.Item("challan"), 1, 20) & IIf(repDr.Item("account") <> "N", " *", "")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = repDr.Item("date")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(130, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                ElseIf repOrder = "Station" Then
                    If j Mod 2 = 0 Then
                        Dim BackRectangle As New RectangleF(50, ysize - 3, maxwidth, 18)
                        Dim rectbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(rectbrush, BackRectangle)
                    End If
                    drawFont = New Font("Arial", 8, FontStyle.Bold)
                    drawstring = Mid(repDr.Item("challan"), 1, 20) & IIf(repDr.Item("account") <> "N", " *", "")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = repDr.Item("date")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(130, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = Mid(repDr.Item("lname"), 1, 20)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(210, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                ElseIf repOrder = "Status" Then
                    If j Mod 2 = 0 Then
                        Dim BackRectangle As New RectangleF(50, ysize - 3, maxwidth, 18)
                        Dim rectbrush As Brush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(rectbrush, BackRectangle)
                    End If
                    drawFont = New Font("Arial", 8, FontStyle.Bold)
                    drawstring = Mid(repDr.Item("challan"), 1, 20) & IIf(repDr.Item("account") <> "N", " *", "")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(50, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = repDr.Item("date")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(130, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

                    drawstring = Mid(repDr.Item("lname"), 1, 20)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(210, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                End If

                ' Each amount goes through Val, so non-numeric text counts as 0. A zero shows as
                ' "-"; otherwise the value is formatted with Deci decimals. For example, Deci 2
                ' gives the pattern "0.00", so 1234.5 prints as 1234.50.
                drawstring = IIf(Val(repDr.Item("gross")) <> 0, Format(Val(repDr.Item("gross")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(370 + (70 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                drawstring = IIf(Val(repDr.Item("disc")) <> 0, Format(Val(repDr.Item("disc")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(440 + (50 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                drawstring = IIf(Val(repDr.Item("tax")) <> 0, Format(Val(repDr.Item("tax")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(490 + (50 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                If setupmodule.Setting.Excise = "Y" Then
                    drawstring = IIf(Val(repDr.Item("exise")) <> 0, Format(Val(repDr.Item("exise")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                Else
                    drawstring = IIf(Val(repDr.Item("other")) <> 0, Format(Val(repDr.Item("other")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                End If
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(540 + (50 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                drawstring = IIf(Val(repDr.Item("other2")) <> 0, Format(Val(repDr.Item("other2")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(590 + (50 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                drawstring = IIf(Val(repDr.Item("other3")) <> 0, Format(Val(repDr.Item("other3")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(640 + (60 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                drawstring = IIf(Val(repDr.Item("roff")) <> 0, Format(Val(repDr.Item("roff")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(700 + (30 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                ' A cancelled document carries the literal text "** CANCEL **" in final, which is
                ' printed in place of a figure. Otherwise the total is cash + final; for example,
                ' cash 100 and final 250 print as 350.00.
                If repDr.Item("final") = "** CANCEL **" Then
                    drawstring = "** CANCEL **"
                Else
                    drawstring = IIf(Val(repDr.Item("cash")) + Val(repDr.Item("final")) <> 0, Format(Val(repDr.Item("cash")) + Val(repDr.Item("final")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                End If

                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(730 + (65 - sizemeasure.Width), ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                ' The grand totals accumulate from job rows only and are not cleared between
                ' pages, so the last page sums every job printed in the run. For a cancelled row,
                ' Val of "** CANCEL **" is 0, so only cash reaches totTotal. Oth-2 and Oth-3 are
                ' not summed.
                totGross += Val(repDr.Item("gross"))
                totDisc += Val(repDr.Item("disc"))
                totTax += Val(repDr.Item("tax"))
                totOther += Val(repDr.Item(If(setupmodule.Setting.Excise = "Y", "exise", "other")))
                totRoff += Val(repDr.Item("roff"))
                totTotal = totTotal + Val(repDr.Item("cash")) + Val(repDr.Item("final"))

                ' The remark is drawn at x 800 in the current row font without truncation, under
                ' the same condition as its heading.
                If txtRemarkCond.Text <> "Not Req." Then
                    drawstring = repDr.Item("remark")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(800, ysize)
                    e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
                End If
            ElseIf repDr.Item("tp") = "item" Then
                ' Prod
                If repItem = "Yes" Then
                    ' Item rows are drawn and counted toward the page only when repItem is "Yes";
                    ' otherwise they are passed over.
                    drawFontProd = New Font("Arial", 8, FontStyle.Italic)
                    i += 1
                    ysize += 18
                    ' The product name keeps up to 20 characters at x 80, indented under its
                    ' document line, in italic 8-point type.
                    drawstring = Mid(repDr.Item("billname"), 1, 20)
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(80, ysize)
                    e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                        ' For optical companies the batch is followed by sph, cyl, axis and addi,
                        ' joined with slashes, beneath the five-part heading.
                        drawstring = repDr.Item("batch") & " / " & repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi")
                    Else
                        ' Concatenating String.Empty makes the & operator yield a String for the
                        ' batch cell.
                        drawstring = repDr.Item("batch") & String.Empty
                    End If
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(380, ysize)
                    e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)

                    ' With MultiUnitBill "Y", the quantity is split into whole packs and loose
                    ' units. For example, qty 25 with pack 12 gives Int(25 / 12) = 2 in the 500 to
                    ' 560 band and 25 - 2 * 12 = 1 in the 540 to 600 band. Otherwise the quantity
                    ' prints once, formatted with Deci decimals.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        drawstring = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                        sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                        solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                        drawpoint = New Point(500 + (60 - sizemeasure.Width), ysize)
                        e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)
                    End If


                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        drawstring = repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack"))
                    Else
                        drawstring = Format(Val(repDr.Item("qty")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    End If

                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(540 + (60 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)
                    ' Rate and amount are always formatted, with no "-" for zero, and are
                    ' right-aligned to end at 695 and 795.
                    drawstring = Format(Val(repDr.Item("rate")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(595 + (100 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)

                    drawstring = Format(Val(repDr.Item("amount")), "0." & StrDup(setupmodule.Setting.Deci, "0"))
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontProd)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(695 + (100 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontProd, solidbrush, drawpoint)
                End If

            ElseIf repDr.Item("tp") = "total" Then
                ' Subtotal rows are drawn and counted only when repTotal is "Yes". A short rule
                ' from x 270 to 800 is drawn first, and the values sit 1 unit below it.
                If repTotal = "Yes" Then
                    i += 1

                    ysize += 19
                    point1 = New Point(270, ysize)
                    point2 = New Point(800, ysize)
                    e.Graphics.DrawLine(reportdrawing, point1, point2)
                    ysize += 1

                    ' The subtotal label comes from billname and is drawn at x 270 in bold 8-point
                    ' Arial.
                    drawstring = repDr.Item("billname")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(270, ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    drawstring = IIf(Val(repDr.Item("gross")) <> 0, Format(Val(repDr.Item("gross")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    ' Subtotal cells use their own right edges, 460, 520, 580, 640, 700 and 795,
                    ' rather than the job-row column edges.
                    drawpoint = New Point(370 + (90 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    drawstring = IIf(Val(repDr.Item("disc")) <> 0, Format(Val(repDr.Item("disc")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(460 + (60 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    drawstring = IIf(Val(repDr.Item("tax")) <> 0, Format(Val(repDr.Item("tax")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(520 + (60 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    ' The fourth subtotal cell reads the other field directly, without the Excise
                    ' switch used on job rows.
                    drawstring = IIf(Val(repDr.Item("other")) <> 0, Format(Val(repDr.Item("other")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(580 + (60 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    drawstring = IIf(Val(repDr.Item("roff")) <> 0, Format(Val(repDr.Item("roff")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(640 + (60 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

                    ' The test is on the total field, but the figure printed is cash + final. For
                    ' example, a nonzero total with cash 0 and final 500 prints 500.00.
                    drawstring = IIf(Val(repDr.Item("total")) <> 0, Format(Val(repDr.Item("cash")) + Val(repDr.Item("final")), "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
                    sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
                    solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                    drawpoint = New Point(705 + (90 - sizemeasure.Width), ysize)
                    e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
                End If
            End If

            ' print page control
            If i >= RowPerPage Then
                ' Once i reaches RowPerPage, curRow moves past j so the next PrintPage call
                ' resumes at the following row. For example, with RowPerPage 40 and the 40th drawn
                ' line coming from table row 52, curRow becomes 53.
                curRow = j + 1
                Exit For
            End If
        Next j

        ' The closing rule sits 25 below the last row drawn.
        ysize += 25

        point1 = New Point(50, ysize)
        point2 = New Point(50 + maxwidth, ysize)
        e.Graphics.DrawLine(reportdrawing, point1, point2)

        ' TotalPage alone decides whether another page follows. curPage is advanced here, so both
        ' the "Continue on Page" note and the next call's page counter show the new number.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            ysize += 10

            drawFont = New Font("Arial", 10, FontStyle.Regular)
            head1 = "Continue on Page " & curPage
            sizemeasure = e.Graphics.MeasureString(head1, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50 + (maxwidth - sizemeasure.Width), ysize)
            e.Graphics.DrawString(head1, drawFont, solidbrush, drawpoint)
        Else
            ' On the final page the grand totals are drawn, right-aligned in the job-row columns,
            ' with the label at x 270.
            drawFontHead = New Font("Arial", 8, FontStyle.Bold)
            ysize += 10
            drawstring = "Grand Totals : "
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(270, ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)

            drawstring = IIf(totGross <> 0, Format(totGross, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(370 + (70 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            ' Each accumulator is zeroed right after it is printed, so a later print run starts
            ' its sums from zero.
            totGross = 0

            drawstring = IIf(totDisc <> 0, Format(totDisc, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            ' The discount grand total is drawn one row lower, at ysize + 18, than the other grand
            ' totals. The +19 + 18 step below clears both rows.
            drawpoint = New Point(440 + (50 - sizemeasure.Width), ysize + 18)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            totDisc = 0

            drawstring = IIf(totTax <> 0, Format(totTax, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(490 + (50 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            totTax = 0

            drawstring = IIf(totOther <> 0, Format(totOther, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(540 + (50 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            totOther = 0

            drawstring = IIf(totRoff <> 0, Format(totRoff, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(700 + (30 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            totRoff = 0

            drawstring = IIf(totTotal <> 0, Format(totTotal, "0." & StrDup(setupmodule.Setting.Deci, "0")), "-")
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFontHead)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(730 + (65 - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFontHead, solidbrush, drawpoint)
            totTotal = 0

            ysize += 19 + 18

            point1 = New Point(50, ysize)
            point2 = New Point(50 + maxwidth, ysize)
            e.Graphics.DrawLine(reportdrawing, point1, point2)
            ysize += 1

            ' The end marker is right-aligned to the ruled edge in 7-point type, on the same line
            ' as the optional print stamp at the left.
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            drawstring = "**** End of document ****"
            sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
            solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
            drawpoint = New Point(50 + (maxwidth - sizemeasure.Width), ysize)
            e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)

            ' "N" suppresses the stamp, "D" prints the date as dd-MMM-yyyy, and "T" adds the
            ' 24-hour time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    drawstring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    drawstring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizemeasure = e.Graphics.MeasureString(drawstring, drawFont)
                solidbrush = New SolidBrush(Color.FromArgb(0, 0, 0))
                drawpoint = New Point(50, ysize)
                e.Graphics.DrawString(drawstring, drawFont, solidbrush, drawpoint)
            End If

            ' Resetting curRow and curPage to 1 lets the next print of this report begin again
            ' from the first table row and page 1.
            curRow = 1
            curPage = 1

            ' Setting HasMorePages to False ends the print job after this page.
            e.HasMorePages = False
        End If
    End Sub

#End Region
End Class
