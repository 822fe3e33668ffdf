' Draws a dispatch summary report one page at a time as a PrintPage handler. Each page gets a
' centred company header, then an optional block with the period, the invoice numbers cut into
' fixed-length lines, and cash/credit totals, then a two-column grid of rows from repDt split at
' x=425. Progress across pages is held in form-level state rather than locals. curPage, curRow and
' pos are advanced as a page is drawn and read back on the next PrintPage call, so each call
' resumes where the last one stopped. RowPerPage limits the lines per column, TotalPage decides
' whether another page is requested, and the last page resets the state for the next run.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form


#Region "Report"


    ''' <summary>
    ''' Runs once per printed page. Everything local, including the line counter p1, starts fresh on
    ''' each call, so only the form-level fields carry position between pages.
    ''' </summary>
    Public Sub report_DispatchSummery(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim partystring As String = String.Empty

        Dim yPos As Double
        Dim pn As System.Drawing.Pen
        Dim sb As SolidBrush
        Dim pt1, pt2 As Point
        Dim repFont As Font
        Dim sz As New SizeF
        Dim tStr As String = String.Empty

        ' The page counter appears only on multi-page reports. It is right-aligned by subtracting
        ' its width from 750, so its right edge lands at x=800; for example, a 120-wide string
        ' starts at 50+630=680.
        If TotalPage > 1 Then

            tStr = "Page : " & curPage & " of " & TotalPage
            repFont = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)

        End If

        yPos = 30

        repFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, repFont))
        sb = New SolidBrush(Color.Blue)
        ' Centring formula: a 300-wide name gives 50+(800-300)/2=300, putting its centre at 450.
        ' The Double result is narrowed to Integer when the Point is built.
        pt1 = New Point(50 + (800 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(compname, repFont, sb, pt1)

        repFont = New Font("Arial", 10, FontStyle.Regular)

        yPos += 40
        sz = New SizeF(e.Graphics.MeasureString(companyadd, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, repFont, sb, pt1)

        yPos += 20
        sz = New SizeF(e.Graphics.MeasureString(companyAdd1, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, repFont, sb, pt1)

        yPos += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, repFont, sb, pt1)

        yPos += 20
        ' repFormat is the report title, drawn bold and centred under the phone line.
        tStr = repFormat

        repFont = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - sz.Width) / 2, yPos)
        e.Graphics.DrawString(tStr, repFont, sb, pt1)

        ' p1 counts the lines drawn on this page, including the period, invoice and value lines.
        ' It drives both the switch to the right column and the end of the page.
        Dim p1 As Integer = 0

        ' summaryCount keeps the invoice block's line count for the page that printed it. It stays
        ' 0 on pages where the block is skipped.
        Dim summaryCount As Integer = 0
        Dim TotalPageHeight As Double
        Dim totalRowCount As Integer = 0

        ' The invoice block prints while part of noStringPrint or its value line is still
        ' unprinted. After the value line, later pages skip straight to the item grid. An empty
        ' string skips the block.
        If Len(noStringPrint) > 0 AndAlso pos <= Len(noStringPrint) + 1 Then
            '-- line and column heading
            pn = New System.Drawing.Pen(Color.Black, 1)
            ' Rule that separates the header from the period and invoice lines.
            yPos += 25
            pt1 = New Point(50, yPos)
            pt2 = New Point(800, yPos)
            e.Graphics.DrawLine(pn, pt1, pt2)

            p1 += 1
            yPos += 18
            tStr = "Period         : " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            repFont = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50, yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)

            ' Slices noStringPrint into chunks of lng*lenOfNo characters, starting at the resume
            ' point pos. With a chunk of 50 and a 120-character string, i runs 1, 51, 101, and the
            ' last Mid returns only the 20 characters that remain.
            For i As Integer = pos To Len(noStringPrint) Step lng * lenOfNo
                p1 += 1
                yPos += 18
                ' Only the chunk that starts at character 1 carries the label. A page that resumes
                ' mid-string starts at a larger i, so all its lines use the blank prefix that
                ' lines up under the colon.
                If i = 1 Then
                    tStr = "Invoice Nos.   : "
                Else
                    tStr = "               : "
                End If
                tStr = tStr & Mid(noStringPrint, i, lng * lenOfNo)
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                pt1 = New Point(50, yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

                ' Records the next unprinted character before any page break can return. In the
                ' 120-character example, after i=101 it becomes Min(151,121)=121. That still
                ' passes the block's test, so a following page would print just the value line.
                pos = Math.Min(i + lng * lenOfNo, Len(noStringPrint) + 1)

                ' If the page fills while invoice numbers are printing, a closing rule and a
                ' continuation note are drawn and the handler returns before the grid. curRow is
                ' untouched, so the next page redraws the header, continues from pos, and then
                ' starts the grid at the same row.
                If p1 >= RowPerPage Then

                    curPage += 1
                    yPos += 25
                    pt1 = New Point(50, yPos)
                    pt2 = New Point(800, yPos)
                    e.Graphics.DrawLine(pn, pt1, pt2)
                    yPos += 10
                    repFont = New Font("Arial", 10, FontStyle.Regular)
                    tStr = "Continue on Page " & curPage
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Black)
                    pt1 = New Point(50 + (750 - sz.Width), yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    e.HasMorePages = True
                    Return
                End If
            Next

            p1 += 1
            yPos += 18
            ' Each amount is formatted with Setting.Deci decimal places; with Deci=2 the pattern
            ' is "0.00", so 1234.5 prints as 1234.50. Total is the sum of totCash and totCr
            ' computed here, and countBill prints with no decimals.
            tStr = "Invoice Value  : Cash=" & Format(totCash, "0." & New String("0", Setting.Deci)) &
                " Credit=" & Format(totCr, "0." & New String("0", Setting.Deci)) &
                " Total=" & Format(totCash + totCr, "0." & New String("0", Setting.Deci)) & "    Count : " & Format(countBill, "0")
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            pt1 = New Point(50, yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)
            ' Saved so the page-full test in the grid loop can include the summary lines.
            summaryCount = p1
            ' Len+2 is one past the block's limit of Len+1, so every later page skips the block
            ' and goes straight to the grid.
            pos = Len(noStringPrint) + 2
        End If

        '-- line and column heading
        pn = New System.Drawing.Pen(Color.Black, 1)
        ' This rule opens the grid. On pages without the invoice block it is the first rule under
        ' the title.
        yPos += 25
        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' The y of this rule becomes the top end of the vertical divider drawn after the rows.
        TotalPageHeight = yPos

        yPos += 5
        repFont = New Font("Arial", 8, FontStyle.Bold)

        'LEFT SIDE

        tStr = "QUANTITY"
        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
        sb = New SolidBrush(Color.Black)
        ' Right-aligned in a 60-wide quantity column ending at x=110. Quantity values use the same
        ' 50+(60-width) rule, so heading and figures share a right edge.
        pt1 = New Point(50 + (60 - sz.Width), yPos)
        e.Graphics.DrawString(tStr, repFont, sb, pt1)

        tStr = "ITEM DESCRIPTION"
        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(120, yPos)
        e.Graphics.DrawString(tStr, repFont, sb, pt1)


        ' These headings follow the same setting branches as the item rows. Askbatch "Y" with
        ' Withitemintransaction "M" shows only a batch column ending at 420. "Y" with any other
        ' setting shows MRP ending at 360 and the batch starting at 365. Any other Askbatch, "A"
        ' included, shows MRP ending at 420.
        If Setting.Askbatch = "Y" Then

            If Setting.Withitemintransaction = "M" Then

                tStr = UCase(Setting.BatchHeading)
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(365 + (55 - sz.Width), yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

            Else
                tStr = "M.R.P."
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(290 + (70 - sz.Width), yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

                tStr = UCase(Setting.BatchHeading)
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(365, yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

            End If

        Else

            tStr = "M.R.P."
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(340 + (80 - sz.Width), yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)

        End If

        'RIGHT SIDE

        repFont = New Font("Arial", 8, FontStyle.Bold)
        ' The right half repeats the left headings at positions shifted into the 425–800 half,
        ' matching the right-column item drawing below.
        tStr = "QUANTITY"
        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(430 + (60 - sz.Width), yPos)
        e.Graphics.DrawString(tStr, repFont, sb, pt1)

        tStr = "ITEM DESCRIPTION"
        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(500, yPos)
        e.Graphics.DrawString(tStr, repFont, sb, pt1)

        If Setting.Askbatch = "Y" Then

            If Setting.Withitemintransaction = "M" Then
                tStr = UCase(Setting.BatchHeading)
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(735 + (55 - sz.Width), yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

            Else

                tStr = "M.R.P."
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(665 + (70 - sz.Width), yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

                tStr = UCase(Setting.BatchHeading)
                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(735, yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

            End If

        Else

            tStr = "M.R.P."
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(715 + (80 - sz.Width), yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)

        End If

        '-- line 
        yPos += 25
        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' Stepping back 10 means each row's +18 leaves the first row's text 8 units below the
        ' heading rule. firstRowY keeps this y so the right column can restart level with the
        ' left.
        yPos -= 10
        Dim firstRowY As Double = yPos
        Dim rowId As Integer
        ' leftRight is 1 while filling the left half and 2 after the switch. totHeight stays 0
        ' unless the switch happens.
        Dim leftRight As Integer = 1
        Dim totHeight As Double

        ' rowId is 1-based and starts at curRow, which the previous page left just after its last
        ' item. Rows(rowId - 1) converts it back to the table's 0-based index.
        For rowId = curRow To repDt.Rows.Count

            repDr = repDt.Rows(rowId - 1)
            ' The tp column selects the row kind: a rule, a bold blue heading, a total, a red
            ' return line, or an item.
            If repDr("tp") = "line" Then
                repFont = New Font("Arial", 10, FontStyle.Bold)
                p1 += 1
                yPos += 18

                If leftRight = 1 Then
                    pt1 = New Point(50, yPos)
                    pt2 = New Point(425, yPos)
                    e.Graphics.DrawLine(pn, pt1, pt2)
                    ' A separator rule spans only the current half. Moving back 10 makes it cost 8
                    ' units of height, yet it still counts as one line in p1.
                    yPos -= 10

                Else
                    pt1 = New Point(425, yPos)
                    pt2 = New Point(800, yPos)
                    e.Graphics.DrawLine(pn, pt1, pt2)
                    yPos -= 10

                End If

            ElseIf repDr("tp") = "comp" Then

                repFont = New Font("Arial", 10, FontStyle.Bold)
                p1 += 1
                yPos += 18
                If leftRight = 1 Then
                    ' Heading text is cut to its first 35 characters; a shorter name prints whole.
                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(55, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                Else
                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(435, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)


                End If

            ElseIf repDr("tp") = "total" Then

                repFont = New Font("Arial", 10, FontStyle.Bold)
                p1 += 1
                yPos += 18

                If leftRight = 1 Then
                    ' Total rows put the quantity and name in blue, in the same columns as item
                    ' rows.
                    tStr = repDr("qty")
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(50 + (60 - sz.Width), yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(120, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                Else
                    tStr = repDr("qty")
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(430 + (60 - sz.Width), yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)


                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Blue)
                    pt1 = New Point(500, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)


                End If

            ElseIf repDr("tp") = "retu" Then
                repFont = New Font("Arial", 10, FontStyle.Bold)
                p1 += 1
                yPos += 18

                If leftRight = 1 Then

                    ' Return rows show only the name, in red, at the description column with no
                    ' quantity.
                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Red)
                    pt1 = New Point(120, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)


                Else
                    tStr = Mid(repDr("billname"), 1, 35)
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Red)
                    pt1 = New Point(500, yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                End If

            ElseIf repDr("tp") = "item" Or repDr("tp") = "itemR" Then
                ' Item and itemR rows share one layout in 8-point regular text.
                repFont = New Font("Arial", 8, FontStyle.Regular)
                p1 += 1

                If leftRight = 1 Then
                    yPos += 18

                    ' Stripes follow the table position rowId, not the printed line, so heading
                    ' and total rows also shift the pattern, and it carries on across pages. The
                    ' rectangle starts 3 above the text and is 18 high, matching the row step.
                    If (rowId Mod 2 = 0) Then
                        Dim rect As New RectangleF(50, (yPos - 3), Width:=375, Height:=18)
                        ' RGB packs an OLE colour integer, which ColorTranslator.FromOle turns
                        ' into a Color for the brush.
                        Dim hb As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(hb, rect)

                    End If

                    tStr = repDr("qty")
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Black)
                    pt1 = New Point(50 + (60 - sz.Width), yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)


                    ' With Askbatch "A", the name field, cut to 12 characters, goes at 120.
                    ' billname is then shortened to 25 characters at 170 so both fit before the
                    ' MRP column.
                    If Setting.Askbatch = "A" Then
                        tStr = Mid(repDr("name") & "", 1, 12)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(120, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)

                        tStr = Mid(repDr("billname"), 1, 25)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(170, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)


                    Else
                        tStr = Mid(repDr("billname"), 1, 35)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(120, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)
                    End If

                    If Setting.Askbatch = "Y" Then

                        If Setting.Withitemintransaction = "M" Then
                            ' Appending an empty string turns a DBNull batch into text before Mid.
                            ' The batch is capped at 8 characters and right-aligned to end at 420.
                            tStr = Mid(repDr("batch") & "", 1, 8)
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(365 + (55 - sz.Width), yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)
                        Else
                            ' Val reads the leading number of the mrp field, and text without one
                            ' becomes 0. The result is formatted with Setting.Deci decimals, like
                            ' the invoice totals.
                            tStr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(290 + (70 - sz.Width), yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)

                            tStr = Mid(repDr("batch") & "", 1, 8)
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(365, yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)

                        End If
                    Else
                        tStr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(340 + (80 - sz.Width), yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    End If

                Else

                    ' The right-column item uses the same drawing logic with x positions moved
                    ' into the right half, including the stripe rectangle starting at 425.
                    yPos += 18
                    If (rowId Mod 2 = 0) Then
                        Dim rect As New RectangleF(425, (yPos - 3), Width:=375, Height:=18)
                        Dim hb As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(hb, rect)

                    End If

                    tStr = repDr("qty")
                    sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                    sb = New SolidBrush(Color.Black)
                    pt1 = New Point(430 + (60 - sz.Width), yPos)
                    e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    If Setting.Askbatch = "A" Then
                        tStr = Mid(repDr("name") & "", 1, 12)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(500, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)

                        tStr = Mid(repDr("billname"), 1, 25)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(550, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    Else

                        tStr = Mid(repDr("billname"), 1, 35)
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(500, yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)

                    End If

                    If Setting.Askbatch = "Y" Then
                        If Setting.Withitemintransaction = "M" Then

                            tStr = Mid(repDr("batch") & "", 1, 8)
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(735 + (55 - sz.Width), yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)
                        Else
                            tStr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(665 + (70 - sz.Width), yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)


                            tStr = Mid(repDr("batch") & "", 1, 8)
                            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(735, yPos)
                            e.Graphics.DrawString(tStr, repFont, sb, pt1)

                        End If

                    Else
                        tStr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                        sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(715 + (80 - sz.Width), yPos)
                        e.Graphics.DrawString(tStr, repFont, sb, pt1)
                    End If

                End If

                ' When the left column is full, the rest of this page goes into the right half.
                ' totHeight keeps the left column's bottom plus 25 for the closing line. yPos
                ' moves back to where the first grid row started, so right rows
                ' start level with the left ones.
                If p1 >= RowPerPage And leftRight = 1 Then
                    totHeight = yPos + 25
                    leftRight = 2
                    yPos = firstRowY
                End If
                ' This test runs only after item rows, so separator, heading, total and return
                ' rows never end a page themselves; their counts are picked up at the next item.
                ' Example: RowPerPage 40 with no invoice block fills the left column at p1=40 and
                ' ends the page at p1=80. curRow then points past this item for the next page.
                If p1 + summaryCount >= RowPerPage * 2 Then
                    curRow = rowId + 1
                    Exit For
                End If

            End If
        Next


        ' Leaves 25 units below the last row for the closing rule.
        yPos += 25

        ' If the right column was used, the closing rule goes at the left column's bottom plus 25,
        ' saved when the switch happened. Otherwise totHeight takes the current y, so the divider
        ' still reaches the closing rule.
        If totHeight > 0 Then
            yPos = totHeight
        Else
            totHeight = yPos
        End If


        pt1 = New Point(50, yPos)
        pt2 = New Point(800, yPos)
        e.Graphics.DrawLine(pn, pt1, pt2)



        ' The centre divider at x=425 runs from the grid's top rule down to totHeight, separating
        ' the two halves.
        pt1 = New Point(425, TotalPageHeight)
        pt2 = New Point(425, totHeight)
        e.Graphics.DrawLine(pn, pt1, pt2)


        ' Whether another page follows depends only on curPage against TotalPage, not on rows left
        ' in repDt. TotalPage therefore has to hold the page count before printing starts.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            yPos += 10
            repFont = New Font("Arial", 10, FontStyle.Regular)
            tStr = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sz.Width), yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)

            Return
        Else

            Dim totF As New Font("Courier New", 10, FontStyle.Bold)

            ' Final-page footer: an end marker right-aligned to x=800 in 7-point text.
            yPos += 1
            repFont = New Font("Arial", 7, FontStyle.Regular)
            tStr = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sz.Width), yPos)
            e.Graphics.DrawString(tStr, repFont, sb, pt1)


            ' PrintReportDateTime "D" adds the print date and "T" adds date and time, drawn at the
            ' left edge on the same line as the end marker. "N" adds nothing.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    tStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")

                ElseIf Setting.PrintReportDateTime = "T" Then
                    tStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                sz = New SizeF(e.Graphics.MeasureString(tStr, repFont))
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(50, yPos)
                e.Graphics.DrawString(tStr, repFont, sb, pt1)

            End If

            ' Resetting the shared position to row 1, page 1 and the first invoice character lets
            ' a later print or preview run start from the top instead of continuing from the last
            ' page.
            curRow = 1
            curPage = 1
            pos = 1
            e.HasMorePages = False

        End If


    End Sub
#End Region


End Class
