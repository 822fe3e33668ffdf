' Draws one page of a summary report each time the printing framework raises PrintPage: a company
' header, column headings, a run of rows taken from repDt, and a footer. Form-level state links
' the calls. curRow marks where the next page resumes. curPage and TotalPage decide whether
' e.HasMorePages is set. totCash and totCr add up job amounts across pages until the last page
' prints them as grand totals and resets them. The column layout changes with the remark text box,
' the repItem and repTotal switches and the setupmodule.Setting flags. DisposeOf lets every font
' be released at the end whether or not it was created on this page.
Imports WelsaVel_BL.Class.BL
Imports WelsaVel_BL.Class.HR

Partial Public Class FacultyPayrolListForm
    Inherits Form

    ''' <summary>
    ''' Handles a single page, so these must already be set up before the first page: curRow (a
    ''' 1-based row position into repDt), curPage, TotalPage and RowPerPage. The method moves curRow
    ''' and curPage forward itself, so the next call continues where this page stopped.
    ''' </summary>
    Public Sub report_Summery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strText As String = String.Empty
        Dim intVal As Double
        Dim pen As Pen
        ' The same brush, pen and fonts are reused for every string on the page and disposed
        ' together at the end of the method.
        Dim brush As SolidBrush = New SolidBrush(Color.Black)
        Dim point As Point
        Dim font As Font
        Dim font1 As Font = Nothing
        Dim font2 As Font
        Dim font3 As Font = Nothing
        Dim FontSize As SizeF
        Dim TextToPrint As String = String.Empty
        ' Printable width in pixels, measured from a left margin of 50. Rules and right-aligned
        ' text stretch from x = 50 to pagesize + 50.
        Dim pagesize As Double
        pagesize = 750
        ' With a remark column the page widens to 1080 so the remarks fit at x = 800. Without it
        ' the right edge stays at 800.
        If txtRemarkCond.Text <> "Not Req." Then
            pagesize = 1080
        End If
        ' The page counter appears only on reports with more than one page. It is right-aligned:
        ' for pagesize 750 and a text width of 120, x = 50 + 750 − 120 = 680, so the text ends at
        ' x = 800.
        If TotalPage > 1 Then
            TextToPrint = "Page : " & curPage & " of " & TotalPage
            font1 = New Font("Courier New", 10, FontStyle.Regular)
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(50 + CInt(pagesize - FontSize.Width), 10)
            e.Graphics.DrawString(TextToPrint, font1, brush, point)
        End If
        intVal = 30
        font = New Font("Times New Roman", 24, FontStyle.Bold)
        'set font size for string to display
        FontSize = e.Graphics.MeasureString(compname, font)
        brush.Color = Color.Blue
        ' Centring formula for the header lines. For pagesize 750 and a name 300 wide, x = 50 +
        ' (800 − 300) / 2 = 300.
        point = New Point(CInt((50 + ((pagesize + 50) - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(compname, font, brush, point)
        ' font1 is still Nothing on single-page reports because the page counter was skipped, so
        ' the release goes through DisposeOf.
        DisposeOf(font1)
        font1 = New Font("Arial", 10, FontStyle.Regular)
        intVal = intVal + 40
        FontSize = e.Graphics.MeasureString(companyadd, font1)
        brush.Color = Color.Black
        point = New Point(CInt((50 + ((pagesize + 50) - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(companyadd, font1, brush, point)
        intVal = intVal + 20
        FontSize = e.Graphics.MeasureString(companyAdd1, font1)
        brush.Color = Color.Black
        point = New Point(CInt((50 + ((pagesize + 50) - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(companyAdd1, font1, brush, point)
        intVal = intVal + 20
        FontSize = e.Graphics.MeasureString(compphon, font1)
        brush.Color = Color.Black
        point = New Point(CInt((50 + ((pagesize + 50) - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(compphon, font1, brush, point)
        DisposeOf(font1)
        font1 = New Font("Courier New", 12, FontStyle.Regular)
        intVal = intVal + 30
        ' The title combines the report format with the date range, and both dates are printed as
        ' dd-MM-yyyy.
        TextToPrint = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        DisposeOf(font)
        font = New Font("Courier New", 14, FontStyle.Bold)
        'set font size for string to display
        FontSize = e.Graphics.MeasureString(TextToPrint, font)
        brush.Color = Color.Black
        point = New Point(CInt((50 + ((pagesize + 50) - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font, brush, point)
        ' The pen is created once here and used for every rule that follows, including the short
        ' rules above total rows.
        pen = New Pen(Color.Black, 1)
        intVal = intVal + 20
        point = New Point(50, CInt(intVal))
        Dim ch As Point = New Point(CInt(pagesize + 50), CInt(intVal))
        e.Graphics.DrawLine(pen, point, ch)
        ' The column headings sit 10 below the rule. Their x positions match the data columns
        ' drawn in the loop.
        intVal = intVal + 10
        DisposeOf(font1)
        font1 = New Font("Courier New", 12, FontStyle.Bold)
        TextToPrint = "Number"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        point = New Point(CInt(50), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)
        TextToPrint = "Date"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        ' The heading is centred in an 80-wide slot that starts at 125.
        point = New Point(CInt(125 + ((80 - FontSize.Width) / 2)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)
        TextToPrint = "Party Name"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        point = New Point(CInt(210), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)
        TextToPrint = "Station"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        point = New Point(CInt(490), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)
        TextToPrint = "Cash"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        ' Cash and Credit are right-aligned in 90-wide slots, so their right edges fall at 695 and
        ' 795. Row amounts below use the same edges.
        point = New Point(CInt(605 + (90 - FontSize.Width)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)
        TextToPrint = "Credit"
        FontSize = e.Graphics.MeasureString(TextToPrint, font1)
        brush.Color = Color.Black
        point = New Point(CInt(705 + (90 - FontSize.Width)), CInt(intVal))
        'draw string
        e.Graphics.DrawString(TextToPrint, font1, brush, point)


        ' The remark heading uses the same test as the page width, so the column only appears when
        ' the page has been widened for it.
        If txtRemarkCond.Text <> "Not Req." Then
            TextToPrint = "Remark"
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(800), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)
        End If


        ' When item detail is on, a second, italic heading line is added for the product columns.
        ' Without it the same 20 pixels are still skipped, so the rule below lands at the same
        ' height either way.
        If repItem = "Yes" Then
            intVal = intVal + 20
            DisposeOf(font1)
            font1 = New Font("Arial", 10, FontStyle.Italic)
            ' With setting "A", a code column at 50 is added and the description moves to 150.
            ' Otherwise the description starts at 80. Item rows in the loop follow the same
            ' choice.
            If setupmodule.Setting.Itmcode = "A" Then
                TextToPrint = "Code"
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(50), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)

                TextToPrint = "Product Description"
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(150), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
            Else
                TextToPrint = "Product Description"
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(80), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
            End If

            ' Company types containing "OPTICAL" get a lens-parameter heading in the batch column.
            ' All others use the configured batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                TextToPrint = "Eye/Sph/Cyl/Axis/Add"
            Else
                TextToPrint = setupmodule.Setting.BatchHeading
            End If
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(380), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)

            TextToPrint = "Qty"
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(540 + (60 - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)

            TextToPrint = "Rate"
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(595 + (100 - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)

            TextToPrint = "Amount"
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(695 + (100 - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)
        Else
            intVal = intVal + 20
        End If
        intVal = intVal + 15
        point = New Point(50, CInt(intVal))
        ch = New Point(CInt(pagesize + 50), CInt(intVal))
        'draw line

        e.Graphics.DrawLine(pen, point, ch)
        ' Stepping back 10 means the first row's +18 puts it 8 pixels below the heading rule.
        intVal = intVal - 10
        font2 = New Font("Arial", 12, FontStyle.Bold)
        Dim rNo As Integer = 0
        Dim i As Integer
        ' The loop index is 1-based, so each row is read at i − 1. Iteration starts at curRow, so
        ' each page continues from the row after the last one printed.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The "tp" column picks one of three row layouts: job, item or total. Rows with any
            ' other value are drawn and counted nowhere.
            If repDr("tp") = "job" Then
                DisposeOf(font1)
                font1 = New Font("Arial", 9, FontStyle.Bold)
                ' rNo counts the rows drawn on this page, and the line limit at the end of the
                ' loop is checked against it.
                rNo = rNo + 1
                intVal = intVal + 18
                ' When meChallan is on, a trailing " *" marks a challan whose account value is
                ' anything other than "N". The text is first cut to 20 characters.
                If meChallan Then
                    If repDr("account") <> "N" Then
                        TextToPrint = Mid(repDr("challan"), 1, 20) + " *"
                    Else
                        TextToPrint = Mid(repDr("challan"), 1, 20)
                    End If
                Else
                    TextToPrint = Mid(repDr("challan"), 1, 20)
                End If
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                ' The challan is right-aligned in an 80-wide slot ending at x = 130.
                point = New Point(CInt(50 + (80 - FontSize.Width)), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
                ' Long challan numbers (over 12 characters after trimming) get the shorter dd-MMM
                ' date at 145, leaving them more room. Shorter ones get dd-MM-yy at 140.
                If Len(Trim(repDr("challan"))) > 12 Then
                    TextToPrint = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                    brush.Color = Color.Black
                    point = New Point(CInt(145), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font1, brush, point)
                Else
                    TextToPrint = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                    brush.Color = Color.Black
                    point = New Point(CInt(140), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font1, brush, point)
                End If

                TextToPrint = Mid(repDr("lname"), 1, 30)
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(210), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)

                ' The city may be null in the data, and a null prints as blank. Other values are
                ' cut to 12 characters to fit before the cash column.
                If Not IsDBNull(repDr("city")) Then
                    TextToPrint = Mid(repDr("city"), 1, 12)
                Else
                    TextToPrint = ""
                End If
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(490), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)

                ' Zero or negative amounts print as "-". The format string has one "0" per decimal
                ' place, so with Deci = 2 it becomes "0.00" and 12.5 prints as "12.50".
                If Val(repDr("cash")) > 0 Then
                    TextToPrint = Format(Val(repDr("cash")), "0." & New String("0"c, setupmodule.Setting.Deci))
                Else
                    TextToPrint = "-"
                End If
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(605 + (90 - FontSize.Width)), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
                ' Every job row adds its cash to both running totals, even when a "-" was printed.
                ' totCash lasts across pages until the grand-total page resets it.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled entry shows the cancel marker in place of an amount. Val of that
                ' text is 0, so the credit totals below are not changed by it.
                If repDr("final") = "** CANCEL **" Then
                    TextToPrint = repDr("FINAL")
                ElseIf Val(repDr("final")) > 0 Then
                    TextToPrint = Format(Val(repDr("final")), "0." & New String("0"c, setupmodule.Setting.Deci))
                Else
                    TextToPrint = "-"
                End If
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(705 + (90 - FontSize.Width)), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
                ' The remark column is drawn at 800 only when the page was widened for it.
                If txtRemarkCond.Text <> "Not Req." Then
                    TextToPrint = repDr("remark")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                    brush.Color = Color.Black
                    point = New Point(CInt(800), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font1, brush, point)
                End If

                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then
                ' Item rows are drawn and counted only when item detail is on. Otherwise they take
                ' no space and do not count toward the page limit.
                If repItem = "Yes" Then
                    DisposeOf(font3)
                    ' font3 is rebuilt for each item row, and the previous instance is released
                    ' first.
                    font3 = New Font("Arial", 8, FontStyle.Italic)
                    rNo = rNo + 1
                    intVal = intVal + 18
                    If setupmodule.Setting.Itmcode = "A" Then
                        TextToPrint = Mid(repDr("name"), 1, 20)
                        FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                        brush.Color = Color.Black
                        point = New Point(CInt(50), CInt(intVal))
                        'draw string
                        e.Graphics.DrawString(TextToPrint, font3, brush, point)

                        TextToPrint = Mid(repDr("billname"), 1, 30)
                        FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                        brush.Color = Color.Black
                        point = New Point(CInt(150), CInt(intVal))
                        'draw string
                        e.Graphics.DrawString(TextToPrint, font3, brush, point)
                    Else
                        TextToPrint = Mid(repDr("billname"), 1, 20)
                        FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                        brush.Color = Color.Black
                        point = New Point(CInt(80), CInt(intVal))
                        'draw string
                        e.Graphics.DrawString(TextToPrint, font3, brush, point)
                    End If

                    ' For optical companies the batch column joins batch, sph, cyl, axis and addi
                    ' into a single slash-separated string. For others it shows the batch alone,
                    ' with String.Empty making it a string.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        TextToPrint = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        TextToPrint = repDr("batch") & String.Empty
                    End If
                    FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                    brush.Color = Color.Black
                    point = New Point(CInt(380), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font3, brush, point)

                    ' With multi-unit billing, the quantity is split into whole packs and loose
                    ' units. For qty 25 and pack 12, Int(25 / 12) = 2 is drawn ending at 560, and
                    ' the loose part below gives 25 − 2 × 12 = 1 ending at 600.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        TextToPrint = Int(Val(repDr("qty")) / repDr("pack"))
                        FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                        brush.Color = Color.Black
                        point = New Point(CInt(500 + (60 - FontSize.Width)), CInt(intVal))
                        'draw string
                        e.Graphics.DrawString(TextToPrint, font3, brush, point)
                    End If

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        TextToPrint = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))

                    Else
                        ' With single-unit billing the quantity uses the same decimal format as
                        ' the amounts, ending at x = 600.
                        TextToPrint = Format(Val(repDr("qty")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    End If
                    FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                    brush.Color = Color.Black
                    point = New Point(CInt(540 + (60 - FontSize.Width)), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font3, brush, point)

                    ' Rate and amount are right-aligned in 100-wide slots ending at 695 and 795.
                    TextToPrint = Format(Val(repDr("rate")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                    brush.Color = Color.Black
                    point = New Point(CInt(595 + (100 - FontSize.Width)), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font3, brush, point)

                    TextToPrint = Format(Val(repDr("amount")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    FontSize = e.Graphics.MeasureString(TextToPrint, font3)
                    brush.Color = Color.Black
                    point = New Point(CInt(695 + (100 - FontSize.Width)), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font3, brush, point)
                End If
            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows appear only when totals are enabled. Each one draws a short rule
                ' from 450 to 800 and then its label and amounts just below it.
                If repTotal = "Yes" Then
                    rNo = rNo + 1
                    intVal = intVal + 19
                    point = New Point(450, CInt(intVal))
                    ch = New Point(800, CInt(intVal))
                    e.Graphics.DrawLine(pen, point, ch)
                    intVal = intVal + 1


                    ' The cash and final values of a total row are printed as stored, with no
                    ' decimal formatting, in the bold font2.
                    TextToPrint = repDr("billname")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font2)
                    brush.Color = Color.Black
                    point = New Point(CInt(450), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font2, brush, point)

                    TextToPrint = repDr("cash")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font2)
                    brush.Color = Color.Black
                    point = New Point(CInt(595 + (100 - FontSize.Width)), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font2, brush, point)

                    TextToPrint = repDr("final")
                    FontSize = e.Graphics.MeasureString(TextToPrint, font2)
                    brush.Color = Color.Black
                    point = New Point(CInt(695 + (100 - FontSize.Width)), CInt(intVal))
                    'draw string
                    e.Graphics.DrawString(TextToPrint, font2, brush, point)

                End If
            End If
            ' Once RowPerPage rows have been drawn, curRow is set to the next row and the loop
            ' stops. If the rows run out first, curRow is left unchanged.
            If rNo >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next i
        ' A closing rule ends the row block on every page.
        intVal = intVal + 25
        point = New Point(50, CInt(intVal))
        ch = New Point(CInt(pagesize + 50), CInt(intVal))
        'draw line
        e.Graphics.DrawLine(pen, point, ch)
        ' Page count, not the row position, decides whether more pages follow. The page number is
        ' increased here so the "Continue on Page" note and the next call's counter both show the
        ' new value.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            intVal = intVal + 10
            DisposeOf(font1)
            font1 = New Font("Arial", 10, FontStyle.Regular)
            TextToPrint = "Continue on Page " & curPage
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(50 + (pagesize - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)

        Else
            ' Only the last page prints grand totals. After printing, each total is reset to 0, so
            ' a later print run starts from zero.
            intVal = intVal + 10
            TextToPrint = "Grand Totals : "
            FontSize = e.Graphics.MeasureString(TextToPrint, font2)
            brush.Color = Color.Black
            point = New Point(CInt(450), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font2, brush, point)

            TextToPrint = Format(totCash, "0." & New String("0"c, setupmodule.Setting.Deci))
            FontSize = e.Graphics.MeasureString(TextToPrint, font2)
            brush.Color = Color.Black
            ' The grand totals are right-aligned ending at 700 and 800. The total-row amounts
            ' above end at 695 and 795.
            point = New Point(CInt(600 + (100 - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font2, brush, point)
            totCash = 0

            TextToPrint = Format(totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            FontSize = e.Graphics.MeasureString(TextToPrint, font2)
            brush.Color = Color.Black
            point = New Point(CInt(700 + (100 - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font2, brush, point)
            totCr = 0

            intVal = intVal + 19
            point = New Point(50, CInt(intVal))
            ch = New Point(CInt(pagesize + 50), CInt(intVal))
            e.Graphics.DrawLine(pen, point, ch)
            intVal = intVal + 1
            DisposeOf(font1)
            ' A small font is used for the end marker, which is right-aligned on the same line as
            ' the optional print timestamp at the left.
            font1 = New Font("Arial", 7, FontStyle.Regular)
            TextToPrint = "**** End of document ****"
            FontSize = e.Graphics.MeasureString(TextToPrint, font1)
            brush.Color = Color.Black
            point = New Point(CInt(50 + (pagesize - FontSize.Width)), CInt(intVal))
            'draw string
            e.Graphics.DrawString(TextToPrint, font1, brush, point)
            ' "N" turns the timestamp off, "D" prints only today's date, and "T" prints the date
            ' with the time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    TextToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    TextToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                FontSize = e.Graphics.MeasureString(TextToPrint, font1)
                brush.Color = Color.Black
                point = New Point(CInt(50), CInt(intVal))
                'draw string
                e.Graphics.DrawString(TextToPrint, font1, brush, point)
            End If
            e.HasMorePages = False
        End If
        ' All four fonts go through DisposeOf because font1 and font3 may still be Nothing,
        ' depending on which branches ran on this page.
        DisposeOf(font)
        DisposeOf(font1)
        DisposeOf(font2)
        DisposeOf(font3)
        brush.Dispose()
        pen.Dispose()
    End Sub

    ''' <summary>
    ''' Null-tolerant release helper. The fonts and other disposables above can be passed to it
    ''' whether or not they were ever created.
    ''' </summary>
    Private Shared Sub DisposeOf(ByVal obj As IDisposable)
        If obj IsNot Nothing Then obj.Dispose()
    End Sub


End Class
