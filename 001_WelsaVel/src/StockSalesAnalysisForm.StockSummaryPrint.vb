' Prints a multi-page stock summary, one page per call, as a print-page handler. Each page shows a
' company header, store-wise OPENING/RECEIVE/ISSUE/CLOSING column headings, then item and total
' rows read from repDt, and ends with a footer of running totals. Paging state lives in form
' fields shared between calls. curRow is the 1-based repDt row the page starts at, curPage and
' totalPage drive the page counter and HasMorePages, and the opeQtot…balVtot fields accumulate
' item figures across pages. Each call resumes where the previous one stopped, and the last page
' resets all of that state so the next run starts again at row 1. Column layout follows the rows
' of dt, the text of txtReportType and txtBatch, and flags on Setting.
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page; its signature matches a PrintPageEventHandler. Before the first
    ''' page, the form must fill curRow, curPage, totalPage, rowPerPage, repDt and dt, and the total
    ''' fields must be zero, which the reset at the end of a previous run ensures. Nothing here
    ''' computes totalPage, so it has to agree with the number of pages that rowPerPage rows per
    ''' page produce.
    ''' </summary>
    Public Sub Stock_Summary_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)

        ' Reassigned many times below. Each MeasureString must use the same font as the DrawString
        ' that follows it, or right-aligned and centred text will be placed by the wrong width.
        Dim PrintFont As Font
        ' Vertical cursor in page units. Each block adds its own spacing before drawing, so moving
        ' a block shifts everything beneath it.
        Dim PointY As Double

        ' Horizontal cursor for the per-store numeric columns. It is advanced before each column;
        ' quantities are right-aligned to tcpy + 80 and values to tcpy + 90.
        Dim tcpy As Double
        ' Holds the width of the printed band, not a percentage. Content spans x = 50 to x = 50 +
        ' Percentage, so centred text starts at 50 + (Percentage - width) / 2 and right-aligned
        ' text at 50 + Percentage - width.
        Dim Percentage As Double = 0

        Dim LineStart As Point
        Dim LineEnd As Point
        Dim Draw As Pen
        Dim BRUSH As SolidBrush
        ' Only its Width is used, to centre or right-align the text just measured.
        Dim SIZE As SizeF
        Dim PrintText As String = String.Empty
        ' The Qty & Value layout adds a value column after each quantity column, so the band is
        ' wider. With one store, the last value column ends at 1030 + 90 = 1120, which equals 50 +
        ' 1070. The comparison is exact text, so any other wording selects the quantity-only
        ' layout.
        If txtReportType.Text = "Qty & Value" Then
            Percentage = 1070
        Else
            Percentage = 740
        End If

        ' The page counter appears only for multi-page reports, right-aligned to the band edge at
        ' y = 10, above the company name.
        If totalPage > 1 Then
            PrintText = "Page : " & curPage & " of " & totalPage
            PrintFont = New Font("Courier New", 10, FontStyle.Regular)
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)
            ' Point takes integers, so the Double coordinates are converted with rounding when
            ' each Point is built; the same conversion applies to every New Point in this method.
            LineStart = New Point(50 + (Percentage - SIZE.Width), 10)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
        End If
        ' Company block: name, two address lines and phone, each centred, at y = 30, 70, 90 and
        ' 110.
        PointY = 30
        PrintFont = New Font("Times New Roman", 24, FontStyle.Bold)
        SIZE = e.Graphics.MeasureString(compname, PrintFont)
        BRUSH = New SolidBrush(Color.Blue)

        ' Centring example: in the quantity-only layout, a name 300 units wide starts at 50 + (740
        ' - 300) / 2 = 270.
        LineStart = New Point(50 + (Percentage - SIZE.Width) / 2, PointY)
        e.Graphics.DrawString(compname, PrintFont, BRUSH, LineStart)

        PrintFont = New Font("Arial", 10, FontStyle.Regular)
        PointY += 40
        SIZE = e.Graphics.MeasureString(companyadd, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(50 + (Percentage - SIZE.Width) / 2, PointY)
        e.Graphics.DrawString(companyadd, PrintFont, BRUSH, LineStart)

        PointY += 20
        SIZE = e.Graphics.MeasureString(companyAdd1, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(50 + (Percentage - SIZE.Width) / 2, PointY)
        e.Graphics.DrawString(companyAdd1, PrintFont, BRUSH, LineStart)

        PointY += 20
        SIZE = e.Graphics.MeasureString(compphon, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(50 + (Percentage - SIZE.Width) / 2, PointY)
        e.Graphics.DrawString(compphon, PrintFont, BRUSH, LineStart)

        PointY += 20
        ' The title with its dd-MM-yyyy date range sits at y = 130; the rule that follows it is
        ' drawn at y = 155 across the full band.
        PrintText = "STOCK SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        PrintFont = New Font("Courier New", 14, FontStyle.Bold)
        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(50 + (Percentage - SIZE.Width) / 2, PointY)
        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

        ' This one-unit black pen is reused for every horizontal rule on the page.
        Draw = New Pen(Color.Black, 1)

        PointY += 25
        LineStart = New Point(50, PointY)
        LineEnd = New Point(Percentage + 50, PointY)
        e.Graphics.DrawLine(Draw, LineStart, LineEnd)

        ' Column Header
        PointY += 5

        ' Headings at y = 160. S.NO. at x = 50 and DESCRIPTION at x = 120 line up with where item
        ' rows draw the serial number and name.
        PrintFont = New Font("Arial", 10, FontStyle.Bold)
        PrintText = "S.NO."
        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(50, PointY)
        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

        PrintText = "DESCRIPTION"
        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(120, PointY)
        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

        ' The third heading at x = 350 makes the same three-way choice that item rows make for
        ' that column: batch when txtBatch reads YES, else the T.Head field when Setting.Excise is
        ' Y, else packing. Both places must change together.
        If txtBatch.Text = "YES" Then
            PrintText = Setting.BatchHeading
        Else
            If Setting.Excise = "Y" Then
                PrintText = "T.Head"
            Else
                PrintText = "PACK"
            End If
        End If
        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
        BRUSH = New SolidBrush(Color.Black)

        LineStart = New Point(350, PointY)
        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
        ' Reused as the loop variable by every store loop below; Srw1("store") supplies the suffix
        ' of the repDt column names read for that store.
        Dim Srw1 As DataRow

        ' One group of headings per dt row. The tcpy steps here (85 before each quantity, 95
        ' before each value, 85 before the closing value) must match the item, total and footer
        ' blocks, or figures drift from their headings. Qty & Value, one store: OPENING ends at
        ' 485, VALUE 590, RECEIVE 665, VALUE 770, ISSUE 845, VALUE 950, CLOSING 1025, VALUE 1120.
        tcpy = 320
        For Each Srw1 In dt.Rows
            tcpy += 85
            PrintText = "OPENING"
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                PrintText = "VALUE"
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            PrintText = "RECEIVE"
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                PrintText = "VALUE"
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            PrintText = "ISSUE"
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                PrintText = "VALUE"
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            PrintText = "CLOSING"
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                ' The closing value column advances by 85, not the 95 used by the other value
                ' columns. Every later block repeats this step.
                tcpy += 85
                PrintText = "VALUE"
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
        Next

        ' Second rule, under the headings, at y = 185.
        PointY += 25
        LineStart = New Point(50, PointY)
        LineEnd = New Point(Percentage + 50, PointY)
        e.Graphics.DrawLine(Draw, LineStart, LineEnd)

        ' Steps back so that the first row, which adds 18 before drawing, lands at y = 193, eight
        ' units below the rule.
        PointY -= 10

        Dim Fnt As New Font("Arial", 12, FontStyle.Bold)
        ' Counts rows drawn on this page, item and total alike. Rows whose indexon is neither
        ' value are skipped and not counted.
        Dim NoOfItemInPage As Integer = 0

        ' repDt is walked with a 1-based counter, hence Rows(recu - 1). curRow carries the start
        ' row from the previous page. On an empty repDt the body does not run, and only headings
        ' and footer are drawn.
        For recu As Integer = curRow To repDt.Rows.Count
            ' repDr is a form field, not a local, so after the call it still refers to the last
            ' row visited.
            repDr = repDt.Rows(recu - 1)
            ' indexon sets the row kind. Item rows print details and feed the running totals.
            ' Total rows print a rule and figures taken straight from the row, without touching
            ' the totals.
            If repDr("indexon") = "item" Then
                PrintFont = New Font("Arial", 9, FontStyle.Regular)
                NoOfItemInPage += 1
                PointY += 18
                ' Appending an empty string turns a DBNull cell into text. The same & "" idiom
                ' recurs throughout, so Val reads missing cells as 0, which then prints as "- ".
                PrintText = repDr("sno") & ""
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                ' The serial number is right-aligned to end at x = 100; a number 14 units wide
                ' starts at 50 + (50 - 14) = 86.
                LineStart = New Point(50 + (50 - SIZE.Width), PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                ' When Setting.Itmcode is A, the description area is split: up to 12 characters of
                ' name at x = 120 and up to 14 of billname at x = 220. Otherwise billname alone
                ' gets up to 25 characters at x = 120. Mid leaves shorter text unchanged.
                If Setting.Itmcode = "A" Then
                    PrintText = Mid(repDr("name") & "", 1, 12)
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(120, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

                    PrintText = Mid(repDr("billname") & "", 1, 14)
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(220, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

                Else
                    PrintText = Mid(repDr("billname") & "", 1, 25)
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(120, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

                End If

                ' Batch and T.Head text is drawn in 7-point type. The 9-point font is then
                ' restored because every figure later in the row is measured and drawn with
                ' PrintFont.
                If txtBatch.Text = "YES" Then
                    PrintFont = New Font("Arial", 7, FontStyle.Regular)
                    PrintText = repDr("batch") & ""
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(350, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    PrintFont = New Font("Arial", 9, FontStyle.Regular)
                Else
                    If Setting.Excise = "Y" Then
                        PrintFont = New Font("Arial", 7, FontStyle.Regular)
                        PrintText = repDr("terHed") & ""
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(350, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                        PrintFont = New Font("Arial", 9, FontStyle.Regular)
                    Else
                        PrintText = repDr("packing") & ""
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(350, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                End If

                ' Per-store figures for the item. Column names are built from the store value: a
                ' store S1 reads opeQ_S1, opeV_S1, recQ_S1 and so on. repDt needs all eight
                ' columns for every store in dt, since reading a missing column throws.
                tcpy = 320
                For Each Srw1 In dt.Rows
                    tcpy += 85
                    ' Zero or missing quantities print as "- ". When Setting.MultiUnitBill is Y
                    ' and pack is positive, the quantity is split into whole packs and a
                    ' remainder: 25 with pack 12 gives Int(25 / 12) = 2 and 25 - 24 = 1, printed
                    ' "2 : 1.000". Int rounds down, so -5 with pack 12 prints "-1 : 7.000".
                    If Val(repDr("opeQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & "") > 0 Then
                            PrintText = Int(Val(repDr("opeQ_" & Srw1("store")) & "") / repDr("pack")) & " : " & Format(Val(repDr("opeQ_" & Srw1("store")) & "") - (Int(Val(repDr("opeQ_" & Srw1("store")) & "") / repDr("pack")) * repDr("pack")), "0.000")
                        Else
                            ' Plain format with Setting.DeciStock decimal places. With DeciStock 3
                            ' the pattern is 0.000, and 12.5 prints as 12.500.
                            PrintText = Format(Val(repDr("opeQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        PrintText = "- "
                    End If

                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    ' Same right-edge rule as the headings: with tcpy at 405 the figure ends at x
                    ' = 485, under OPENING.
                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

                    ' Values use the same zero test as quantities, so a missing or zero value also
                    ' prints "- ".
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95
                        If Val(repDr("opeV_" & Srw1("store")) & "") <> 0 Then
                            ' Values are formatted with the stock decimal setting, not a separate
                            ' format.
                            PrintText = Format(Val(repDr("opeV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85

                    If Val(repDr("recQ_" & Srw1("store")) & "") <> 0 Then
                        ' Receive and issue split by packt, while opening and closing split by
                        ' pack. The running-total updates below use the same pairing.
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & "") > 0 Then
                            PrintText = Int(Val(repDr("recQ_" & Srw1("store")) & "") / repDr("packt")) & " : " & Format(Val(repDr("recQ_" & Srw1("store")) & "") - (Int(Val(repDr("recQ_" & Srw1("store")) & "") / repDr("packt")) * repDr("packt")), "0.000")
                        Else
                            PrintText = Format(Val(repDr("recQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95
                        If Val(repDr("recV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("recV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85

                    If Val(repDr("isuQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & "") > 0 Then
                            PrintText = Int(Val(repDr("isuQ_" & Srw1("store")) & "") / repDr("packt")) & " : " & Format(Val(repDr("isuQ_" & Srw1("store")) & "") - (Int(Val(repDr("isuQ_" & Srw1("store")) & "") / repDr("packt")) * repDr("packt")), "0.000")
                        Else
                            PrintText = Format(Val(repDr("isuQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95
                        If Val(repDr("isuV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("isuV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85
                    If Val(repDr("clsQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            PrintText = Int(Val(repDr("clsQ_" & Srw1("store")) & "") / repDr("pack")) & " : " & Format(Val(repDr("clsQ_" & Srw1("store")) & "") - (Int(Val(repDr("clsQ_" & Srw1("store")) & "") / repDr("pack")) * repDr("pack")), "0.000")
                        Else
                            PrintText = Format(Val(repDr("clsQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 85
                        If Val(repDr("clsV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("clsV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    ' Running totals, updated only for item rows and kept in form fields so they
                    ' span pages. The plain sums add raw quantities across all stores. The …1 sums
                    ' add whole packs and the …2 sums add remainders when a figure is split; an
                    ' unsplit figure adds its full quantity to the …1 sum. Items of 25 and 7 with
                    ' pack 12 give opeQtot 32, opeQtot1 2 and opeQtot2 8.
                    opeQtot += Val(repDr("opeQ_" & Srw1("store")) & "")
                    ' A zero quantity skips the split sums, which is harmless because it would add
                    ' nothing to either.
                    If Val(repDr("opeQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & "") > 0 Then
                            opeQtot1 += Int(Val(repDr("opeQ_" & Srw1("store")) & "") / repDr("pack"))
                            opeQtot2 = opeQtot2 + Val(repDr("opeQ_" & Srw1("store")) & "") - (Int(Val(repDr("opeQ_" & Srw1("store")) & "") / repDr("pack")) * repDr("pack"))
                        Else
                            opeQtot1 += Val(repDr("opeQ_" & Srw1("store")) & "")
                        End If

                    End If

                    ' Values are summed without a zero check, since adding 0 changes nothing.
                    opeVtot += Val(repDr("opeV_" & Srw1("store")) & "")
                    recQtot += Val(repDr("recQ_" & Srw1("store")) & "")

                    If Val(repDr("recQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & "") > 0 Then
                            recQtot1 += Int(Val(repDr("recQ_" & Srw1("store")) & "") / repDr("packt"))
                            recQtot2 = recQtot2 + Val(repDr("recQ_" & Srw1("store")) & "") - (Int(Val(repDr("recQ_" & Srw1("store")) & "") / repDr("packt")) * repDr("packt"))
                        Else
                            recQtot1 += Val(repDr("recQ_" & Srw1("store")) & "")
                        End If
                    End If

                    recVtot += Val(repDr("recV_" & Srw1("store")) & "")
                    isuQtot += Val(repDr("isuQ_" & Srw1("store")) & "")
                    If Val(repDr("isuQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & "") > 0 Then
                            isuQtot1 += Int(Val(repDr("isuQ_" & Srw1("store")) & "") / repDr("packt"))
                            isuQtot2 = isuQtot2 + Val(repDr("isuQ_" & Srw1("store")) & "") - (Int(Val(repDr("isuQ_" & Srw1("store")) & "") / repDr("packt")) * repDr("packt"))
                        Else
                            isuQtot1 += Val(repDr("isuQ_" & Srw1("store")) & "")
                        End If
                    End If

                    isuVtot += Val(repDr("isuV_" & Srw1("store")) & "")
                    balQtot += Val(repDr("clsQ_" & Srw1("store")) & "")
                    If Val(repDr("clsQ_" & Srw1("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            balQtot1 += Int(Val(repDr("clsQ_" & Srw1("store")) & "") / repDr("pack"))
                            balQtot2 = balQtot2 + Val(repDr("clsQ_" & Srw1("store")) & "") - (Int(Val(repDr("clsQ_" & Srw1("store")) & "") / repDr("pack")) * repDr("pack"))
                        Else
                            balQtot1 += Val(repDr("clsQ_" & Srw1("store")) & "")
                        End If
                    End If

                    balVtot += Val(repDr("clsV_" & Srw1("store")) & "")

                Next
            ElseIf repDr("indexon") = "total" Then
                ' Total rows count toward rowPerPage like items but use 20 units of height: a rule
                ' at +18, then text 2 units lower.
                PrintFont = New Font("Arial", 9, FontStyle.Regular)
                NoOfItemInPage += 1

                PointY += 18
                LineStart = New Point(50, PointY)
                LineEnd = New Point(Percentage + 50, PointY)
                e.Graphics.DrawLine(Draw, LineStart, LineEnd)
                PointY += 2
                PrintText = "TOTAL : "
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                ' The TOTAL : label is right-aligned to end at x = 280, left of the third column
                ' at 350.
                LineStart = New Point(200 + (80 - SIZE.Width), PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

                ' Figures on total rows come from repDt as stored. They are printed only in the
                ' plain DeciStock format, are not split into packs, and are not added to the
                ' running totals.
                tcpy = 320
                For Each Srw1 In dt.Rows
                    tcpy += 85
                    If Val(repDr("opeQ_" & Srw1("store")) & "") <> 0 Then
                        PrintText = Format(Val(repDr("opeQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95
                        If Val(repDr("opeV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("opeV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85
                    If Val(repDr("recQ_" & Srw1("store")) & "") <> 0 Then
                        PrintText = Format(Val(repDr("recQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95

                        If Val(repDr("recV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("recV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85
                    If Val(repDr("isuQ_" & Srw1("store")) & "") <> 0 Then
                        PrintText = Format(Val(repDr("isuQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 95
                        If Val(repDr("isuV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("isuV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                    tcpy += 85
                    If Val(repDr("clsQ_" & Srw1("store")) & "") <> 0 Then
                        PrintText = Format(Val(repDr("clsQ_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        PrintText = "- "
                    End If
                    SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                    BRUSH = New SolidBrush(Color.Black)

                    LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
                    e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    If txtReportType.Text = "Qty & Value" Then
                        tcpy += 85
                        If Val(repDr("clsV_" & Srw1("store")) & "") <> 0 Then
                            PrintText = Format(Val(repDr("clsV_" & Srw1("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            PrintText = "- "
                        End If
                        SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                        BRUSH = New SolidBrush(Color.Black)

                        LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                        e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
                    End If
                Next
            End If
            ' Page break: once rowPerPage rows are drawn, the next call resumes at the following
            ' row. The end of the row loop does not stop printing; the curPage test below decides
            ' whether another page is requested.
            If NoOfItemInPage >= rowPerPage Then
                curRow = recu + 1
                Exit For
            End If
        Next

        ' Continuation footer: the running totals so far, summed over every store, are drawn once,
        ' then HasMorePages asks the print document for another call.
        If curPage < totalPage Then

            PrintFont = New Font("Arial", 9, FontStyle.Regular)
            PointY += 20
            LineStart = New Point(50, PointY)
            LineEnd = New Point(Percentage + 50, PointY)
            e.Graphics.DrawLine(Draw, LineStart, LineEnd)

            ' Footer figures start at 405, the first store's OPENING position (320 + 85), and
            ' advance by the same steps as the headings, so the totals sit under the first store's
            ' columns.
            tcpy = 405
            If Val(opeQtot) <> 0 Then
                ' With MultiUnitBill Y the footer shows packs : remainder from the …1 and …2 sums,
                ' but the zero test uses the plain sum. The remainders are not folded back into
                ' packs, so remainders of 7 and 9 with pack 12 show as 16.000.
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = opeQtot1 & " : " & Format(opeQtot2, "0.000")
                Else
                    PrintText = Format(Val(opeQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                If Val(opeVtot) <> 0 Then
                    PrintText = Format(Val(opeVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If

            tcpy += 85
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = recQtot1 & " : " & Format(recQtot2, "0.000")
                Else
                    PrintText = Format(Val(recQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95

                If Val(recVtot) <> 0 Then
                    PrintText = Format(Val(recVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = isuQtot1 & " : " & Format(isuQtot2, "0.000")
                Else
                    PrintText = Format(Val(isuQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                If Val(isuVtot) <> 0 Then
                    PrintText = Format(Val(isuVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = balQtot1 & " : " & Format(balQtot2, "0.000")
                Else
                    PrintText = Format(Val(balQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 85
                If Val(balVtot) <> 0 Then
                    PrintText = Format(Val(balVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If

            ' HasMorePages must be set before the handler returns. curPage is advanced first so
            ' the note below names the next page.
            e.HasMorePages = True
            curPage += 1

            PointY += 20
            LineStart = New Point(50, PointY)
            LineEnd = New Point(Percentage + 50, PointY)
            e.Graphics.DrawLine(Draw, LineStart, LineEnd)

            PointY += 2

            PrintFont = New Font("Arial", 10, FontStyle.Regular)
            PrintText = "Continue on Page " & curPage
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            ' The continuation note is right-aligned to the band edge, below the closing rule.
            LineStart = New Point(50 + (Percentage - SIZE.Width), PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

        Else
            ' Last page: the same totals, drawn 5 units below the rule, followed by the end marker
            ' and an optional print stamp.
            PrintFont = New Font("Arial", 9, FontStyle.Regular)
            PointY += 20
            LineStart = New Point(50, PointY)
            LineEnd = New Point(Percentage + 50, PointY)
            e.Graphics.DrawLine(Draw, LineStart, LineEnd)
            PointY += 5

            tcpy = 405
            If Val(opeQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = opeQtot1 & " : " & Format(opeQtot2, "0.000")
                Else
                    PrintText = Format(Val(opeQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                If Val(opeVtot) <> 0 Then
                    PrintText = Format(Val(opeVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = recQtot1 & " : " & Format(recQtot2, "0.000")
                Else
                    PrintText = Format(Val(recQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95
                If Val(recVtot) <> 0 Then
                    PrintText = Format(Val(recVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = isuQtot1 & " : " & Format(isuQtot2, "0.000")
                Else
                    PrintText = Format(Val(isuQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 95

                If Val(isuVtot) <> 0 Then
                    PrintText = Format(Val(isuVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If
            tcpy += 85
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    PrintText = balQtot1 & " : " & Format(balQtot2, "0.000")
                Else
                    PrintText = Format(Val(balQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                PrintText = "- "
            End If
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(tcpy + 80 - SIZE.Width, PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            If txtReportType.Text = "Qty & Value" Then
                tcpy += 85

                If Val(balVtot) <> 0 Then
                    PrintText = Format(Val(balVtot), "0." & New String("0"c, Setting.DeciStock))
                Else
                    PrintText = "- "
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(tcpy + 90 - SIZE.Width, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If

            PointY += 20
            LineStart = New Point(50, PointY)
            LineEnd = New Point(Percentage + 50, PointY)
            e.Graphics.DrawLine(Draw, LineStart, LineEnd)

            PointY += 2

            ' The end marker is right-aligned in 7-point type; the optional stamp shares its line
            ' at the left edge.
            PrintFont = New Font("Arial", 7, FontStyle.Regular)
            PrintText = "**** End of document ****"
            SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
            BRUSH = New SolidBrush(Color.Black)

            LineStart = New Point(50 + (Percentage - SIZE.Width), PointY)
            e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)

            ' PrintReportDateTime N omits the stamp, D prints the date only, and T prints the date
            ' and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    PrintText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    PrintText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                SIZE = e.Graphics.MeasureString(PrintText, PrintFont)
                BRUSH = New SolidBrush(Color.Black)

                LineStart = New Point(50, PointY)
                e.Graphics.DrawString(PrintText, PrintFont, BRUSH, LineStart)
            End If

            ' Resets paging state and every total so that a later print or preview from this form
            ' starts at row 1 with zero sums. Without this, a second run would begin from a
            ' leftover row and add to the old totals.
            curRow = 1
            curPage = 1
            opeQtot = 0
            opeQtot1 = 0
            opeQtot2 = 0
            opeVtot = 0
            recQtot = 0
            recQtot1 = 0
            recQtot2 = 0
            recVtot = 0
            isuQtot = 0
            isuQtot1 = 0
            isuQtot2 = 0
            isuVtot = 0
            balQtot = 0
            balQtot1 = 0
            balQtot2 = 0
            balVtot = 0
            ' False ends the print job after this page.
            e.HasMorePages = False
        End If
    End Sub

End Class
