' Prints one page of a dispatch summary on each call, as a PrintPage handler. Each page has a
' centred company header, an optional block of invoice numbers with cash and credit totals, and
' then the rows of repDt laid out in two side-by-side columns. Progress across pages is kept in
' values outside the method: pos for the invoice-number text, curRow for the next data row and
' curPage for the page counter. Each call reads and advances them, and resets them to 1 after the
' last page. Whether another page follows depends only on curPage against TotalPage, so TotalPage
' must be set before printing starts.
Imports System.ComponentModel
Imports System.Management
Imports System.Net
Imports System.Net.Mail
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Imports WavesControlsLib
Imports CaldaTro

Partial Public Class LoanListForm

    ''' <summary>
    ''' Each call draws one page and sets e.HasMorePages. The caller keeps calling until that is
    ''' False. All vertical placement runs through curPos, which starts at Top_Offset and moves down
    ''' by fixed steps: 18 per body row, 20 per address line, 25 around rules.
    ''' </summary>
    Public Sub report_DispatchSummery(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim seekstr As String
        Dim heading As String
        Dim curPos As Double
        Dim stPosPenColor As Double
        Dim penColor As System.Drawing.Pen
        Dim BrushColor As System.Drawing.SolidBrush
        Dim startPoint As Point
        Dim endPoint As Point
        Dim NewPosition As Point
        Dim fnt As Font
        Dim SizeF As SizeF
        Dim i As Integer
        Dim row As Integer

        Dim CurrentPage, tempstr As String

        tempstr = String.Empty
        heading = String.Empty

        ' Top_Offset is the Y of the company name. Left_Offset is the left margin, and the ruled
        ' area runs from it to X=800, so the usable width is 750 and the column split sits at
        ' X=425.
        Const Top_Offset As Double = 30
        Const Left_Offset As Integer = 50

        ' The page counter is printed only for multi-page reports. Its X is Left_Offset + (750 -
        ' width), which right-aligns the text so it ends at X=800.
        If TotalPage > 1 Then
            CurrentPage = "Page : " & curPage & " of " & TotalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            SizeF = e.Graphics.MeasureString(CurrentPage, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(Left_Offset + (750 - SizeF.Width), 10)
            e.Graphics.DrawString(CurrentPage, fnt, BrushColor, NewPosition)

        End If

        ' The header lines below are centred as Left_Offset + (800 - width) / 2. For example, a
        ' 300-wide name starts at 50 + 250 = 300, so its middle lands at 450.
        curPos = Top_Offset
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(compname, fnt)
        BrushColor = New SolidBrush(Color.Blue)
        NewPosition = New Point(Left_Offset + (800 - SizeF.Width) / 2, curPos)
        e.Graphics.DrawString(compname, fnt, BrushColor, NewPosition)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        curPos = curPos + 40
        SizeF = e.Graphics.MeasureString(companyadd, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(Left_Offset + (800 - SizeF.Width) / 2, curPos)
        e.Graphics.DrawString(companyadd, fnt, BrushColor, NewPosition)

        curPos = curPos + 20
        SizeF = e.Graphics.MeasureString(companyAdd1, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(Left_Offset + (800 - SizeF.Width) / 2, curPos)
        e.Graphics.DrawString(companyAdd1, fnt, BrushColor, NewPosition)

        curPos = curPos + 20
        SizeF = e.Graphics.MeasureString(compphon, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(Left_Offset + (800 - SizeF.Width) / 2, curPos)
        e.Graphics.DrawString(compphon, fnt, BrushColor, NewPosition)

        curPos = curPos + 20

        ' repFormat supplies the report title, drawn in bold monospace below the phone line.
        heading = repFormat
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(heading, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(Left_Offset + (800 - SizeF.Width) / 2, curPos)
        e.Graphics.DrawString(heading, fnt, BrushColor, NewPosition)

        Dim sigSPos As Double
        Dim RowsCount As Integer = 0
        Dim jj As Integer

        ' jj records how many rows the invoice block used on this page. The column-switch and
        ' page-full tests in the body loop subtract it, so both columns get the same number of
        ' data rows on the first page.
        jj = 0

        ' pos is a 1-based character index into noStringPrint that survives between pages. Once
        ' the invoice numbers and their value line are printed this block is skipped and jj stays
        ' 0, so later pages give both columns the full RowPerPage rows.
        If Len(noStringPrint) > 0 AndAlso pos <= Len(noStringPrint) + 1 Then

            penColor = New Pen(Color.Black, 1)
            ' The rule and the period line together count as a single row against RowPerPage.
            curPos = curPos + 25
            startPoint = New Point(Left_Offset, curPos)
            endPoint = New Point(800, curPos)
            e.Graphics.DrawLine(penColor, startPoint, endPoint)
            RowsCount = RowsCount + 1
            curPos = curPos + 18
            ' Dates print as day-month-year with two-digit day and month.
            seekstr = "Period         : " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(Left_Offset, curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            ' Each printed row takes one chunk of lng * lenOfNo characters from noStringPrint,
            ' starting at the saved pos. For example, with a length of 100 and a chunk size of 40,
            ' rows start at characters 1, 41 and 81.
            For i = pos To Len(noStringPrint) Step lng * lenOfNo
                RowsCount = RowsCount + 1
                curPos = curPos + 18
                ' Only the row that starts at character 1 carries the "Invoice Nos." label. Rows
                ' continued on a later page get the blank label, aligned under it.
                If i = 1 Then
                    seekstr = "Invoice Nos.   : "
                Else
                    seekstr = "               : "
                End If
                ' Mid returns fewer characters for the last chunk. In the example above, the row
                ' at 81 prints characters 81 to 100.
                seekstr = seekstr & Mid(noStringPrint, i, lng * lenOfNo)
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                NewPosition = New Point(Left_Offset, curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                ' pos is capped at Len + 1. After the chunk at 81 it becomes min(121, 101) = 101.
                ' If the page fills on that last chunk, the next page re-enters the block because
                ' pos <= Len + 1 still holds, skips the loop, and prints only the value line.
                pos = Math.Min(i + (lng * lenOfNo), Len(noStringPrint) + 1)
                ' When the invoice list fills the page, the page closes with a rule and a
                ' "Continue on Page" note, and the method exits at once. The body rows are not
                ' drawn and curRow is unchanged, so the next page resumes the invoice text at pos
                ' and starts the body from the same row.
                If RowsCount >= RowPerPage Then
                    curPage = curPage + 1
                    curPos = curPos + 25
                    startPoint = New Point(Left_Offset, curPos)
                    endPoint = New Point(800, curPos)
                    e.Graphics.DrawLine(penColor, startPoint, endPoint)
                    curPos = curPos + 10
                    fnt = New Font("Arial", 10, FontStyle.Regular)
                    seekstr = "Continue on Page " & curPage
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Black)
                    NewPosition = New Point(Left_Offset + (750 - SizeF.Width), curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    e.HasMorePages = True
                    Exit Sub
                End If
            Next

            RowsCount = RowsCount + 1
            curPos = curPos + 18
            ' The amounts use a format of "0." followed by Setting.Deci zeros. With Deci = 2, for
            ' example, the pattern is "0.00" and 1234.5 prints as 1234.50. The total is the cash
            ' plus credit sum, and the count is printed as a whole number.
            seekstr = "Invoice Value  : Cash=" & Format(totCash, "0." & New String("0", Setting.Deci)) & " Credit=" & Format(totCr, "0." & New String("0", Setting.Deci)) & " Total=" & Format(totCash + totCr, "0." & New String("0", Setting.Deci)) & "    Count : " & Format(countBill, "0")
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            NewPosition = New Point(Left_Offset, curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            ' jj = rule/period row + chunk rows + value row. With three chunks, for example, jj =
            ' 5.
            jj = RowsCount
            ' Setting pos beyond Len + 1 makes the block's entry test fail on every later page of
            ' this run.
            pos = Len(noStringPrint) + 2

        End If
        ' This rule opens the two-column table. sigSPos keeps its Y as the top end of the vertical
        ' divider drawn after the body.
        penColor = New Pen(Color.Black, 1)
        curPos = curPos + 25

        startPoint = New Point(Left_Offset, curPos)
        endPoint = New Point(800, curPos)
        e.Graphics.DrawLine(penColor, startPoint, endPoint)
        sigSPos = curPos
        curPos = curPos + 5

        fnt = New Font("Arial", 8, FontStyle.Bold)
        seekstr = "QUANTITY"
        SizeF = e.Graphics.MeasureString(seekstr, fnt)
        BrushColor = New SolidBrush(Color.Black)
        ' Header labels are right-aligned inside fixed cells with base + (cell width - text
        ' width). The quantity cell spans 60 units from Left_Offset, so a 50-wide label starts at
        ' X=60 and ends at 110.
        NewPosition = New Point(Left_Offset + (60 - SizeF.Width), curPos)
        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        seekstr = "ITEM DESCRIPTION"
        SizeF = e.Graphics.MeasureString(seekstr, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(120, curPos)
        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        ' Setting.Askbatch and Setting.Withitemintransaction choose the header layout. "Y" with
        ' "M" shows only the batch heading. "Y" otherwise shows the M.R.P. heading and then the
        ' batch heading. Any other Askbatch shows only M.R.P., in a wider cell. The item rows
        ' below use the same three cases at matching X positions, so header and data stay aligned.
        If Setting.Askbatch = "Y" Then
            If Setting.Withitemintransaction = "M" Then
                seekstr = UCase(Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(365 + (55 - SizeF.Width), curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            Else
                seekstr = "M.R.P."
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(290 + (70 - SizeF.Width), curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                seekstr = UCase(Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(365, curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            End If

        Else
            seekstr = "M.R.P."
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(340 + (80 - SizeF.Width), curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        End If

        ' The right-hand column repeats the same headings about 370 to 380 units to the right,
        ' inside the 425 to 800 half.
        fnt = New Font("Arial", 8, FontStyle.Bold)
        seekstr = "QUANTITY"
        SizeF = e.Graphics.MeasureString(seekstr, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(430 + (60 - SizeF.Width), curPos)
        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        seekstr = "ITEM DESCRIPTION"
        SizeF = e.Graphics.MeasureString(seekstr, fnt)
        BrushColor = New SolidBrush(Color.Black)
        NewPosition = New Point(500, curPos)
        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        If Setting.Askbatch = "Y" Then
            If Setting.Withitemintransaction = "M" Then
                seekstr = UCase(Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(735 + (55 - SizeF.Width), curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            Else
                seekstr = "M.R.P."
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(665 + (70 - SizeF.Width), curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                seekstr = UCase(Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(735, curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            End If
        Else
            seekstr = "M.R.P."
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(715 + (80 - SizeF.Width), curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
        End If
        curPos = curPos + 25
        startPoint = New Point(Left_Offset, curPos)
        endPoint = New Point(800, curPos)
        e.Graphics.DrawLine(penColor, startPoint, endPoint)

        ' Stepping back 10 means the first body row, which adds 18, sits 8 units below the header
        ' rule.
        curPos = curPos - 10

        ' row is 1 while filling the left column and 2 once output has moved to the right column.
        ' Every branch below picks its X positions from it.
        row = 1
        Dim r As Integer

        ' r is 1-based, and curRow holds it between pages, so repDr is read at index r - 1. When
        ' the page fills, curRow is set so the next page starts at the following row.
        For r = curRow To repDt.Rows.Count

            repDr = repDt.Rows(r - 1)

            ' The "tp" field decides how a row is drawn. "line" is a separator, "comp" a blue
            ' group name, "total" a blue quantity and name, "retu" a red name, and "item"/"itemR"
            ' a detail line. Any other value draws nothing and does not count as a row.
            If repDr("tp") = "line" Then

                fnt = New Font("Arial", 10, FontStyle.Bold)
                RowsCount = RowsCount + 1
                curPos = curPos + 18
                If row = 1 Then
                    startPoint = New Point(Left_Offset, curPos)
                    endPoint = New Point(425, curPos)
                    e.Graphics.DrawLine(penColor, startPoint, endPoint)
                    ' A separator adds 18 and then takes back 10, so it uses only 8 units of
                    ' height, yet it still counts as a full row in RowsCount. It spans only the
                    ' current column: 50 to 425 on the left or 425 to 800 on the right.
                    curPos = curPos - 10

                Else
                    startPoint = New Point(425, curPos)
                    endPoint = New Point(800, curPos)
                    e.Graphics.DrawLine(penColor, startPoint, endPoint)
                    curPos = curPos - 10
                End If

            ElseIf repDr("tp") = "comp" Then
                ' Group names are cut to their first 35 characters so they fit within one column.
                fnt = New Font("Arial", 10, FontStyle.Bold)
                RowsCount = RowsCount + 1
                curPos = curPos + 18
                If row = 1 Then
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(55, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                Else
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(435, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                End If
            ElseIf repDr("tp") = "total" Then
                ' A total row prints the quantity right-aligned in the quantity cell and the name
                ' at the description position, using the same X values as item rows.
                fnt = New Font("Arial", 10, FontStyle.Bold)
                RowsCount = RowsCount + 1
                curPos = curPos + 18
                If row = 1 Then
                    seekstr = repDr("qty")
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(Left_Offset + (60 - SizeF.Width), curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(120, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                Else
                    seekstr = repDr("qty")
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(430 + (60 - SizeF.Width), curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Blue)
                    NewPosition = New Point(500, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                End If
            ElseIf repDr("tp") = "retu" Then
                ' Rows of this type print only the name, in red, at the description position.
                fnt = New Font("Arial", 10, FontStyle.Bold)
                RowsCount = RowsCount + 1
                curPos = curPos + 18
                If row = 1 Then
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Red)
                    NewPosition = New Point(120, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                Else
                    seekstr = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor = New SolidBrush(Color.Red)
                    NewPosition = New Point(500, curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                End If
            ElseIf repDr("tp") = "item" Or repDr("tp") = "itemR" Then
                ' The previous font is disposed before it is replaced. A font therefore exists
                ' here from an earlier branch or from the header code.
                fnt.Dispose()
                fnt = New Font("Arial", 8, FontStyle.Regular)
                RowsCount = RowsCount + 1
                If row = 1 Then

                    curPos = curPos + 18
                    ' Shading follows the data-row index r, not the visual line, so non-item rows
                    ' also affect the banding. The fill starts 3 units above the text, is 375 wide
                    ' and 18 high, and so covers one column cell. RGB builds an OLE colour value,
                    ' which ColorTranslator.FromOle converts to a Color.
                    If r Mod 2 = 0 Then
                        Dim tempBrush1 As Brush
                        Dim rec1 As New RectangleF(Left_Offset, curPos - 3, 375, 18)
                        tempBrush1 = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(tempBrush1, rec1)
                        tempBrush1.Dispose()
                    End If
                    ' The existing brush is set back to black rather than replaced, because an
                    ' earlier comp, total or retu row may have left it blue or red.
                    seekstr = repDr("qty")
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor.Color = Color.Black
                    NewPosition = New Point(Left_Offset + (60 - SizeF.Width), curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    ' When Askbatch is "A", the line shows the first 12 characters of "name"
                    ' followed by a 25-character name at X=170. Otherwise it shows a 35-character
                    ' name at X=120. Concatenating "" turns a null "name" value into an empty
                    ' string before Mid.
                    If Setting.Askbatch = "A" Then
                        seekstr = Mid(repDr("name") & "", 1, 12)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(120, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                        seekstr = Mid(repDr("billname"), 1, 25)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(170, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    Else
                        seekstr = Mid(repDr("billname"), 1, 35)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(120, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    End If

                    ' Batch text is cut to 8 characters. M.R.P. uses the Setting.Deci format; Val
                    ' here turns the field into a number first.
                    If Setting.Askbatch = "Y" Then
                        If Setting.Withitemintransaction = "M" Then
                            seekstr = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(365 + (55 - SizeF.Width), curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                        Else
                            seekstr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(290 + (70 - SizeF.Width), curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                            seekstr = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(365, curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                        End If
                    Else
                        seekstr = Format(Val(repDr("mrp")), "0." & New String("0", Setting.Deci))
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(340 + (80 - SizeF.Width), curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    End If

                Else
                    ' The right-column branch mirrors the left one, using the X values of the
                    ' right-hand headings.
                    curPos = curPos + 18
                    If r Mod 2 = 0 Then
                        Dim tempBrush1 As Brush
                        Dim rec1 As New RectangleF(425, curPos - 3, 375, 18)
                        tempBrush1 = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(tempBrush1, rec1)
                        tempBrush1.Dispose()
                    End If
                    seekstr = repDr("qty")
                    SizeF = e.Graphics.MeasureString(seekstr, fnt)
                    BrushColor.Color = Color.Black
                    NewPosition = New Point(430 + (60 - SizeF.Width), curPos)
                    e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    If Setting.Askbatch = "A" Then
                        seekstr = Mid(repDr("name") & "", 1, 12)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(500, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                        seekstr = Mid(repDr("billname"), 1, 25)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(550, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    Else
                        seekstr = Mid(repDr("billname"), 1, 35)
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(500, curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    End If

                    If Setting.Askbatch = "Y" Then
                        If Setting.Withitemintransaction = "M" Then
                            seekstr = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(735 + (55 - SizeF.Width), curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                        Else
                            seekstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(665 + (70 - SizeF.Width), curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                            seekstr = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(seekstr, fnt)
                            BrushColor.Color = Color.Black
                            NewPosition = New Point(735, curPos)
                            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

                        End If
                    Else
                        seekstr = Format(repDr("mrp"), "0." & New String("0", Setting.Deci))
                        SizeF = e.Graphics.MeasureString(seekstr, fnt)
                        BrushColor.Color = Color.Black
                        NewPosition = New Point(715 + (80 - SizeF.Width), curPos)
                        e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
                    End If
                End If

                ' Only item rows test for a full column, so other row types can push a column past
                ' RowPerPage until the next item arrives. On the switch, stPosPenColor records the
                ' left column's bottom plus 25 as the Y for the closing rule. curPos then moves
                ' back up by the left column's height.
                If RowsCount >= RowPerPage And row = 1 Then
                    stPosPenColor = curPos + 25
                    row = 2
                    ' The left column held RowPerPage - jj rows of 18 units. With RowPerPage = 40
                    ' and jj = 5, for example, curPos rises by 35 * 18 = 630 to the top of the
                    ' right column.
                    curPos = curPos - ((RowPerPage - jj) * 18)
                End If

                ' The page is full once RowsCount + jj reaches twice RowPerPage. Because RowsCount
                ' already began at jj and passed RowPerPage in the left column, the right column
                ' also gets RowPerPage - jj rows. In the example, it fills at RowsCount = 75 after
                ' 35 more rows.
                If RowsCount + jj >= RowPerPage * 2 Then
                    curRow = r + 1
                    Exit For
                End If

            End If

        Next
        ' If the right column was started, the closing rule goes at the left column's recorded
        ' bottom. Otherwise stPosPenColor takes the current position, so the rule and the divider
        ' end at the last row printed.
        curPos = curPos + 25
        If stPosPenColor > 0 Then
            curPos = stPosPenColor
        Else
            stPosPenColor = curPos
        End If
        startPoint = New Point(Left_Offset, curPos)
        endPoint = New Point(800, curPos)
        e.Graphics.DrawLine(penColor, startPoint, endPoint)
        ' The vertical divider at X=425 runs from the table's top rule to its closing rule and
        ' separates the two columns.
        startPoint = New Point(425, sigSPos)
        endPoint = New Point(425, stPosPenColor)
        e.Graphics.DrawLine(penColor, startPoint, endPoint)

        ' Running out of data rows does not end the print by itself. Another page is requested
        ' while curPage is below TotalPage.
        If curPage < TotalPage Then

            e.HasMorePages = True
            curPage = curPage + 1
            curPos = curPos + 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            seekstr = "Continue on Page " & curPage
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(Left_Offset + (750 - SizeF.Width), curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)

        Else
            fnt = New Font("Courier New", 10, FontStyle.Bold)
            curPos = curPos + 1

            ' The end marker is right-aligned at X=800 in a small font.
            fnt = New Font("Arial", 7, FontStyle.Regular)
            seekstr = "**** End of document ****"
            SizeF = e.Graphics.MeasureString(seekstr, fnt)
            BrushColor = New SolidBrush(Color.Black)
            NewPosition = New Point(Left_Offset + (750 - SizeF.Width), curPos)
            e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            ' Setting.PrintReportDateTime "N" suppresses the print stamp. "D" prints the date only
            ' and "T" prints date and time. The stamp is drawn at the left margin on the same line
            ' as the end marker.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    seekstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    seekstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                SizeF = e.Graphics.MeasureString(seekstr, fnt)
                BrushColor = New SolidBrush(Color.Black)
                NewPosition = New Point(Left_Offset, curPos)
                e.Graphics.DrawString(seekstr, fnt, BrushColor, NewPosition)
            End If
            ' Resetting the shared counters lets a later print run begin at the first data row,
            ' page 1 and the start of the invoice text.
            curRow = 1
            curPage = 1
            pos = 1

            e.HasMorePages = False

        End If

    End Sub
End Class
