' Renders one page of a stock summary report each time the print engine raises its page event. It
' draws a centred letterhead, a date-range heading and column titles, then one line per row of the
' form's data table with opening, receipt, issue and closing quantities and values. Form-level
' state carries the work from page to page: curRow marks the next 1-based row to print, curPage
' and TotalPage decide which footer is drawn, and eight running totals accumulate across pages.
' Each call sets HasMorePages, and the final page resets the row, page and total state so a later
' print run starts fresh.
Imports System.Math
Imports MaterialSkin
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per printed page. It reads repDt, curRow, curPage, TotalPage, RowPerPage and the
    ''' company text fields from the form, and writes curRow, curPage and the running totals back
    ''' for the next call. Whether another page follows is decided by comparing curPage with
    ''' TotalPage, not by whether rows remain, so TotalPage has to agree with the row count and
    ''' RowPerPage.
    ''' </summary>
    Public Sub Stock_Summary_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        ' j is the single text buffer reused for every string drawn: the page label, headings,
        ' cell values and footer text.
        Dim j As String = String.Empty

        Dim tsize As SizeF
        Dim strFont As Font, prFont As Font
        Dim SolidBrush As SolidBrush
        Dim strPoint As Point, prPoint As Point
        ' startY is the running vertical cursor. Each block adds its own gap before drawing, so
        ' changing one gap shifts every block below it.
        Dim startY As Double
        Dim Pen As Pen
        Dim Point1 As Point, Point2 As Point
        Dim c As String = String.Empty

        ' The page label appears only when the report spans more than one page; a single-page
        ' report prints no page number.
        If TotalPage > 1 Then
            j = "Page : " + CStr(curPage) + " of " + CStr(TotalPage)

            strFont = New Font("Courier New", 10, FontStyle.Regular)
            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)

            ' Right-aligns the label against x 1120, the right edge of the 50 to 1120 printable
            ' band, so a 100-unit label starts at 50 + 970 = 1020. The Single result is rounded to
            ' whole units when the Point is built.
            strPoint = New Point(50 + (1070 - tsize.Width), 10)

            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
        End If

        startY = 30

        'Company Name
        strFont = New Font("Times New Roman", 24, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(compname, strFont))
        SolidBrush = New SolidBrush(Color.Blue)
        ' Centres text in the 1070-unit band, so a 300-unit name starts at 50 + (1070 - 300) / 2 =
        ' 435. The same formula centres the address, phone and heading lines below.
        strPoint = New Point(50 + ((1070 - tsize.Width) / 2), startY)
        e.Graphics.DrawString(compname, strFont, SolidBrush, strPoint)

        'Company Address

        strFont = New Font("Arial", 10, FontStyle.Regular)
        ' With the gaps that follow, the header lines land at y 30, 70, 90, 110 and 130. The first
        ' rule falls at 155, the column titles at 160 and the second rule at 185.
        startY = startY + 40
        tsize = New SizeF(e.Graphics.MeasureString(companyadd, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(50 + ((1070 - tsize.Width) / 2), startY)
        e.Graphics.DrawString(companyadd, strFont, SolidBrush, strPoint)

        startY = startY + 20
        tsize = New SizeF(e.Graphics.MeasureString(companyAdd1, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(50 + ((1070 - tsize.Width) / 2), startY)
        e.Graphics.DrawString(companyAdd1, strFont, SolidBrush, strPoint)

        startY = startY + 20

        'Company Phone & Fax
        tsize = New SizeF(e.Graphics.MeasureString(compphon, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(50 + ((1070 - tsize.Width) / 2), startY)
        e.Graphics.DrawString(compphon, strFont, SolidBrush, strPoint)

        startY = startY + 20

        'Report Heading

        j = "STOCK SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        strFont = New Font("Courier New", 14, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(50 + ((1070 - tsize.Width) / 2), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ' This one-unit black pen draws every horizontal rule on the page and is disposed only at
        ' the end of the method.
        Pen = New Pen(Color.Black, 1)
        startY = startY + 25
        Point1 = New Point(50, startY)
        Point2 = New Point(1120, startY)
        e.Graphics.DrawLine(Pen, Point1, Point2)

        startY = startY + 5

        'PRINT COLUMN TITLE

        strFont = New Font("Arial", 10, FontStyle.Bold)

        j = "S.NO."
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(50, startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        j = "DESCRIPTION"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(120, startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ' The third column title follows the same Excise switch that chooses between the terHed
        ' and packing fields in each row, so the heading and the data stay in step.
        If Setting.Excise = "Y" Then
            j = "T.Head"
        Else
            j = "PACK"
        End If

        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(350, startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ''OPENING STOCK
        j = "OPENING"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        ' Numeric titles are right-aligned on the same left edge and width as the figures beneath
        ' them. Quantity columns are 80 wide at 400, 580, 760 and 935; value columns are 90 wide
        ' at 485, 665, 845 and 1020.
        strPoint = New Point(400 + (80 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ''Quantity Amount
        j = "VALUE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(485 + (90 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        j = "RECEIVE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(580 + (80 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        j = "VALUE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(665 + (90 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        j = "ISSUE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(760 + (80 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        j = "VALUE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(845 + (90 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ''CLOSING STOCK
        j = "CLOSING"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(935 + (80 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        ''TOTAL CLOSING AMOUNT
        j = "VALUE"
        tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
        SolidBrush = New SolidBrush(Color.Black)
        strPoint = New Point(1020 + (90 - tsize.Width), startY)
        e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

        startY = startY + 25
        Point1 = New Point(50, startY)
        Point2 = New Point(1120, startY)
        e.Graphics.DrawLine(Pen, Point1, Point2)

        ' Pulls the cursor back 10 because every row adds 18 before drawing, so the first row
        ' prints at 185 - 10 + 18 = 193, eight units below the rule.
        startY = startY - 10

        'DRAW Billwise DATA

        prFont = New Font("Arial", 12, FontStyle.Bold)

        ' strll counts only the rows drawn on this page and is compared with RowPerPage to decide
        ' when the page is full.
        Dim strll As Integer = 0

        ' curRow is 1-based, so row intCount is read from index intCount - 1. The first page
        ' starts at row 1, and later pages start at the row after the last one printed.
        For intCount As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(intCount - 1)

            ' Disposes the font left by the previous step (the bold title font on the first pass)
            ' before creating the 9-point row font, so each pass holds one font.
            strFont.Dispose()
            strFont = New Font("Arial", 9, FontStyle.Regular)

            strll = strll + 1
            startY = startY + 18

            ' Even-numbered rows get a light band. The rectangle starts 3 units above the text and
            ' is 18 tall, matching the row step, but it spans only x 50 to 800, so the columns to
            ' the right of 800 are not shaded.
            If intCount Mod 2 = 0 Then
                Dim r As New RectangleF(50.0F, (startY - 3), 750.0F, 18.0F)
                ' RGB builds an OLE colour value that ColorTranslator.FromOle turns into a pale
                ' brush, which is disposed straight after the fill.
                Dim b As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(b, r)
                b.Dispose()
            End If

            ''Print Desc. No.
            j = CStr(repDr("sno"))
            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            ' Right-aligns the serial number in the 50 units that end at x 100.
            strPoint = New Point(50 + (50 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            ' With Itmcode "A", the name field is cut to 12 characters at x 120 and billname to 14
            ' characters at x 220. Otherwise billname alone gets 25 characters at x 120. Appending
            ' "" turns a DBNull field into an empty string before Mid runs.
            If Setting.Itmcode = "A" Then
                ''Print Descript
                j = Mid(repDr("name") & "", 1, 12)
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(120, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
                SolidBrush.Dispose()

                j = Mid(repDr("billname") & "", 1, 14)
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(220, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
                SolidBrush.Dispose()
            Else
                ''Print Descript
                j = Mid(repDr("billname") & "", 1, 25)
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(120, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
                SolidBrush.Dispose()
            End If

            'PRINT Terminal Heath Enable
            If Setting.Excise = "Y" Then
                ' terHed is drawn in 7-point type, and the 9-point font is restored straight after
                ' because the remaining cells in the row reuse strFont.
                strFont.Dispose()
                strFont = New Font("Arial", 7, FontStyle.Regular)

                j = repDr("terHed") & ""
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(350, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
                SolidBrush.Dispose()

                strFont.Dispose()
                strFont = New Font("Arial", 9, FontStyle.Regular)
            Else
                'PRINT Pack Size Enable
                j = repDr("packing") & ""
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(350, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
                SolidBrush.Dispose()
            End If

            ''OPENING STOCK

            If Val(repDr("opeQ") & "") <> 0 Then
                ' The mask puts DeciStock zeros after the point: DeciStock 3 builds "0.000", so
                ' 12.5 prints as 12.500. Quantities and values share this same mask.
                j = Format(Val(repDr("opeQ") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(400 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            '''''Quantity AMOUNT
            If Val(repDr("opeV") & "") <> 0 Then
                j = Format(Val(repDr("opeV") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(485 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            If Val(repDr("recQ") & "") <> 0 Then
                j = Format(Val(repDr("recQ") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(580 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            ''''Received AMOUNT
            If Val(repDr("recV") & "") <> 0 Then
                j = Format(Val(repDr("recV") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(665 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            If Val(repDr("isuQ") & "") <> 0 Then
                j = Format(Val(repDr("isuQ") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(760 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            If Val(repDr("isuV") & "") <> 0 Then
                j = Format(Val(repDr("isuV") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(845 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            ''CLOSING STOCK
            If Val(repDr("clsQ") & "") <> 0 Then
                j = Format(Val(repDr("clsQ") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(935 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            ''Total CLOSING AMOUNT
            If Val(repDr("clsV") & "") <> 0 Then
                j = Format(Val(repDr("clsV") & ""), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If

            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(1020 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            SolidBrush.Dispose()

            ''Value Assignment Tot. Summary....

            opeQtot = opeQtot + Val(repDr("opeQ") & "")
            opeVtot = opeVtot + Val(repDr("opeV") & "")
            recQtot = recQtot + Val(repDr("recQ") & "")
            recVtot = recVtot + Val(repDr("recV") & "")
            isuQtot = isuQtot + Val(repDr("isuQ") & "")
            isuVtot = isuVtot + Val(repDr("isuV") & "")
            balQtot = balQtot + Val(repDr("clsQ") & "")
            balVtot = balVtot + Val(repDr("clsV") & "")

            'For Screen Check
            If strll >= RowPerPage Then
                curRow = intCount + 1
                Exit For
            End If
        Next
        ' Both fonts are released here; each footer branch creates fresh ones, which are disposed
        ' at the end of the method.
        strFont.Dispose()
        prFont.Dispose()

        ' A non-final page gets the carried-forward totals and a continuation note. The final page
        ' gets the grand totals, the end marker and an optional print stamp, then resets the
        ' shared state.
        If curPage < TotalPage Then

            prFont = New Font("Arial", 9, FontStyle.Regular)

            ' The footer rule sits 20 below the last row's cursor, the totals 5 below that rule,
            ' and a closing rule 20 further down.
            startY = startY + 20
            Point1 = New Point(50, startY)
            Point2 = New Point(1120, startY)
            e.Graphics.DrawLine(Pen, Point1, Point2)

            startY = startY + 5

            ' Totals use the same column positions, decimal mask and "- " for zero as the row
            ' cells, but in 9-point regular type.
            If Val(opeQtot) <> 0 Then
                j = Format(Val(opeQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(400 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(opeVtot) <> 0 Then
                j = Format(Val(opeVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(485 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(recQtot) <> 0 Then
                j = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(580 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(recVtot) <> 0 Then
                j = Format(Val(recVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(665 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(isuQtot) <> 0 Then
                j = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(760 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(isuVtot) <> 0 Then
                j = Format(Val(isuVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(845 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(balQtot) <> 0 Then
                j = Format(Val(balQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(935 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(balVtot) <> 0 Then
                j = Format(Val(balVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(1020 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            ' Setting HasMorePages makes the print engine raise this event again. curPage is
            ' advanced before the note below so that the note names the page about to print.
            e.HasMorePages = True
            curPage = curPage + 1

            'Draw Underline
            startY = startY + 20
            Point1 = New Point(50, startY)
            Point2 = New Point(1120, startY)
            e.Graphics.DrawLine(Pen, Point1, Point2)

            'Print Forward
            startY = startY + 2
            strFont = New Font("Arial", 10, FontStyle.Regular)
            ' On page 1 of 3 this note reads Continue on Page 2, right-aligned 2 units under the
            ' closing rule.
            j = "Continue on Page " & CStr(curPage)
            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(50 + (1070 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
        Else

            prFont = New Font("Arial", 9, FontStyle.Regular)

            ' Same layout as the carried-forward footer, but here the figures are the grand totals
            ' over every printed row.
            startY = startY + 20
            Point1 = New Point(50, startY)
            Point2 = New Point(1120, startY)
            e.Graphics.DrawLine(Pen, Point1, Point2)

            startY = startY + 5

            If Val(opeQtot) <> 0 Then
                j = Format(Val(opeQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(400 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(opeVtot) <> 0 Then
                j = Format(Val(opeVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(485 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(recQtot) <> 0 Then
                j = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(580 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(recVtot) <> 0 Then
                j = Format(Val(recVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(665 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(isuQtot) <> 0 Then
                j = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(760 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(isuVtot) <> 0 Then
                j = Format(Val(isuVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(845 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(balQtot) <> 0 Then
                j = Format(Val(balQtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(935 + (80 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            If Val(balVtot) <> 0 Then
                j = Format(Val(balVtot), "0." & New String("0", Setting.DeciStock))
            Else
                j = "- "
            End If
            tsize = New SizeF(e.Graphics.MeasureString(j, prFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(1020 + (90 - tsize.Width), startY)
            e.Graphics.DrawString(j, prFont, SolidBrush, strPoint)

            'Draw Underline
            startY = startY + 20
            Point1 = New Point(50, startY)
            Point2 = New Point(1120, startY)
            e.Graphics.DrawLine(Pen, Point1, Point2)

            'End Document
            startY = startY + 2
            ' The end marker is right-aligned 2 units under the closing rule in 7-point type, and
            ' the print-stamp line below shares that font.
            strFont = New Font("Arial", 7, FontStyle.Regular)
            j = "**** End of document ****"
            tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
            SolidBrush = New SolidBrush(Color.Black)
            strPoint = New Point(50 + (1070 - tsize.Width), startY)
            e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)

            ' PrintReportDateTime "N" skips the stamp, "D" prints today's date and "T" prints the
            ' current date and time. The stamp is left-aligned on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                'Print Date
                If Setting.PrintReportDateTime = "D" Then
                    j = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    j = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                tsize = New SizeF(e.Graphics.MeasureString(j, strFont))
                SolidBrush = New SolidBrush(Color.Black)
                strPoint = New Point(50, startY)
                e.Graphics.DrawString(j, strFont, SolidBrush, strPoint)
            End If

            ' Resetting here lets the next print run begin at row 1 and page 1 with zero totals.
            ' This method resets these values only on the final page.
            curRow = 1
            curPage = 1

            opeQtot = 0 : opeVtot = 0 : recQtot = 0 : recVtot = 0 : isuQtot = 0 : isuVtot = 0
            balQtot = 0 : balVtot = 0

            ' False ends the print job after this page.
            e.HasMorePages = False
        End If

        ' Releases the pen, the footer fonts and the last brush created in the footer; the row
        ' loop disposed its own brushes as it went.
        Pen.Dispose()
        strFont.Dispose()
        prFont.Dispose()
        SolidBrush.Dispose()

    End Sub

End Class
