' Draws one page of a stock movement report, with one block of columns per store, each time the
' printing system raises a PrintPage event for this handler. Each page gets a centred company
' heading, the reporting period and a heading row. Below that, rows of repDt are printed from
' curRow onward until rowPerPage lines are used. Form-level fields carry state between calls:
' curRow and curPage tell the next call where to resume, and the opeQtot through balVtot totals
' keep growing across pages. A page before totalPage ends with running totals and HasMorePages set
' to True. The last page prints the grand totals and then resets all of that state, so a later
' print starts again at row 1, page 1, with zero totals.
Imports System.Drawing.Printing

Partial Public Class StockSalesAnalysisForm
    Inherits Form

    ''' <summary>
    ''' Everything is placed in fixed page units with a left margin of 50 and a usable band RightX
    ''' wide, so every rule and every right-aligned page-level text ends at x = 1120. Y is the
    ''' running vertical cursor: each block adds its spacing to Y before drawing. The number of rows
    ''' on a page is governed by rowPerPage only, not by measuring the height left on the page. X
    ''' and prtStr start unused and are filled in as each piece of text is prepared.
    ''' </summary>
    Sub Stock_Detail_1_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim RightX As Double = 0
        Dim Y, X As Double
        Dim posX As Double = 0

        Dim underLinePen As Pen
        Dim prtBrush As SolidBrush
        Dim startPoint, endPoint As Point
        Dim prtFont, lnprtFont As Font
        Dim sz As SizeF
        Dim prtStr As String = String.Empty
        Dim pageFoot As String = String.Empty


        ' 1070 is the width of the band between x = 50 and x = 1120. Centred headings use 50 +
        ' (RightX - width) / 2, and right-aligned page text uses 50 + (RightX - width). Changing
        ' this one value moves every rule end and every centre point together.
        RightX = 1070

        ' The page counter is drawn only when the report has more than one page. It is
        ' right-aligned at y = 10, above the company name. For example, a counter measuring 120
        ' wide starts at 50 + 1070 - 120 = 1000 and ends at 1120.
        If totalPage > 1 Then
            pageFoot = "Page : " & curPage & " of " & totalPage
            prtFont = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(pageFoot, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            ' The Double result becomes an Integer when the Point is built, so fractional measured
            ' widths are rounded to a whole unit.
            startPoint = New Point(50 + (RightX - sz.Width), 10)

            'Print the line with data given above

            e.Graphics.DrawString(pageFoot, prtFont, prtBrush, startPoint)
        End If
        ' Y starts at 30 for the company name. The steps below (+40, +20, +20, +20) place the
        ' three address and phone lines at 70, 90 and 110 and the report title at 130.
        Y = 30

        prtFont = New Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        ' The company name is centred in 24-point bold. A name measuring 470 wide starts at 50 +
        ' (1070 - 470) / 2 = 350.
        sz = New SizeF(e.Graphics.MeasureString(compname, prtFont))
        prtBrush = New SolidBrush(Color.Blue)
        startPoint = New Point(50 + ((RightX - sz.Width) / 2), Y)

        'Print the line with data given above

        e.Graphics.DrawString(compname, prtFont, prtBrush, startPoint)

        ' This Arial 10 font is reused unchanged for the first address line, the second address
        ' line and the phone line, each centred on its own measured width.
        prtFont = New Font("Arial", 10, System.Drawing.FontStyle.Regular)
        Y += 40
        ' The 40-unit step before this line leaves room for the taller 24-point company name above
        ' it.
        sz = New SizeF(e.Graphics.MeasureString(companyadd, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((RightX - sz.Width) / 2), Y)

        'Print the line with data given above

        e.Graphics.DrawString(companyadd, prtFont, prtBrush, startPoint)
        Y += 20
        ' The second address line comes from CompanyModule, while the first address line and the
        ' phone number use the names companyadd and compphon directly.
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((RightX - sz.Width) / 2), Y)

        'Print the line with data given above

        e.Graphics.DrawString(CompanyModule.companyAdd1, prtFont, prtBrush, startPoint)


        Y += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((RightX - sz.Width) / 2), Y)

        'Print the line with data given above

        e.Graphics.DrawString(compphon, prtFont, prtBrush, startPoint)
        Y += 20
        ' The title shows the report period with two-digit day and month and a four-digit year. It
        ' is built from the form-level repDateFrom and repDateTo, so those must be set before
        ' printing starts.
        prtStr = "STOCK SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        prtFont = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((RightX - sz.Width) / 2), Y)

        e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

        ' This single 1-unit black pen draws every horizontal rule on the page: under the title,
        ' under the headings, above each total row and around the footer.
        underLinePen = New Pen(Color.Black, 1)

        ' Y is now 130 + 25 = 155. The rule spans the full band from x = 50 to RightX + 50 = 1120.
        Y += 25
        startPoint = New Point(50, Y)
        endPoint = New Point(RightX + 50, Y)

        e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
        ' Headings sit 5 below the rule, at Y = 160, in bold Arial Narrow 8. That font stays in
        ' effect for every heading that follows, including the per-store ones.
        Y += 5
        prtFont = New Font("Arial Narrow", 8, FontStyle.Bold)

        prtStr = "S.NO."
        sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        ' The serial-number heading is left-aligned at the margin, while the serial numbers below
        ' are right-aligned to x = 100.
        startPoint = New Point(50, Y)

        'Print the line with data given above

        e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)


        prtStr = "DESCRIPTION"
        sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        ' Descriptions start at x = 120 on the heading and on every item row, leaving a 20-unit
        ' gap after the serial column.
        startPoint = New Point(120, Y)

        'Print the line with data given above

        e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

        ' The third heading uses the same three-way choice as the item rows: batch heading when
        ' txtBatch reads exactly YES, otherwise T.Head when Setting.Excise is Y, otherwise PACK.
        ' The heading and the data test must stay in step, or the heading will not describe the
        ' column below it.
        If txtBatch.Text = "YES" Then
            prtStr = Setting.BatchHeading
        Else
            If Setting.Excise = "Y" Then
                prtStr = "T.Head"
            Else
                prtStr = "PACK"
            End If

        End If
        sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
        prtBrush = New SolidBrush(Color.Black)
        ' The third column is fixed at x = 350. That gives the description 230 units and leaves 50
        ' units before the store columns begin at 400.
        startPoint = New Point(350, Y)

        'Print the line with data given above

        e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

        ' Store columns start at x = 400. Each store contributes ten headings in a fixed order:
        ' opening, purchase, first return, sale, second return and closing. Each of these is a
        ' quantity column 50 wide followed by a value column 60 wide.
        posX = 400

        ' dt supplies the stores. Its rows decide how many column groups are drawn here. Through
        ' row("store"), they also decide which repDt columns are read below, so dt must not change
        ' between pages.
        For Each row As DataRow In dt.Rows

            posX += 0
            prtStr = "OPENING"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            ' Headings are right-aligned inside their column with posX + (50 - width). For
            ' example, a heading 30 wide at posX = 400 starts at 420 and ends at 450, lining up
            ' with the right-aligned numbers beneath it.
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            ' Value columns are 60 wide. The same rule right-aligns the heading so that it ends at
            ' posX + 60.
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The PUR. quantity and its value label the recQ_ and recV_ figures printed under
            ' them.
            prtStr = "PUR."
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' This first RETURN pair sits over the recRQ_ and recRV_ figures.
            prtStr = "RETURN"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The SALE pair sits over the isuQ_ and isuV_ figures.
            prtStr = "SALE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' This second RETURN pair sits over the isuRQ_ and isuRV_ figures, so the two RETURN
            ' headings are told apart only by position.
            prtStr = "RETURN"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' CLOSING and its VALUE are the last pair in each store's group and sit over the clsQ_
            ' and clsV_ figures.
            prtStr = "CLOSING"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            prtStr = "VALUE"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)



        Next


        ' A second rule at Y = 185 closes the heading block.
        Y += 25
        startPoint = New Point(50, Y)
        endPoint = New Point(RightX + 50, Y)

        e.Graphics.DrawLine(underLinePen, startPoint, endPoint)

        ' Backing Y up by 10 means the first item row, which adds 18 before drawing, lands at 193,
        ' 8 below the rule.
        Y -= 10


        lnprtFont = New Font("Arial", 12, FontStyle.Bold)

        ' linecnt counts the item and total rows printed on this page only. It starts at 0 on
        ' every call and is compared with rowPerPage after each repDt row.
        Dim linecnt As Integer = 0

        ' The loop index is 1-based and includes repDt.Rows.Count, which is why crntRow - 1 is
        ' used when indexing. It resumes at curRow, which the previous page left just after its
        ' last printed row. On the first page curRow is expected to be 1, and the final page
        ' resets it to 1.
        For crntRow As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(crntRow - 1)
            ' indexon sets the row kind. Item rows print full detail and feed the running totals.
            ' Total rows print their stored figures under a rule. Any other value prints nothing
            ' and leaves linecnt unchanged.
            If repDr("indexon") = "item" Then
                prtFont = New Font("Arial Narrow", 8, FontStyle.Regular)
                linecnt += 1
                ' Each item row advances 18 units. With the default spacing, that fixes how many
                ' rows fit above the footer for a given rowPerPage.
                Y += 18
                ' Appending String.Empty makes a DBNull serial number concatenate as an empty
                ' string. The text is then right-aligned to end at x = 100 through 50 + (50 -
                ' width).
                prtStr = repDr("sno") & String.Empty
                '  'Measure string.
                sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                prtBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50 + (50 - sz.Width), Y)

                ' ''Print the line with data given above

                e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)


                ' When Itmcode is A, both the item name and the billing name are shown, cut to 12
                ' and 14 characters so they fit between x = 120 and the third column at 350.
                ' Otherwise only billname is shown, with room for 25 characters. Mid(..., 1, n)
                ' returns the whole string when it is shorter than n.
                If Setting.Itmcode = "A" Then
                    prtStr = Mid(repDr("name") & "", 1, 12)

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(120, Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

                    prtStr = Mid(repDr("billname") & "", 1, 14)

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(220, Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

                Else

                    prtStr = Mid(repDr("billname") & "", 1, 25)

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(120, Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

                End If
                ' This is the same three-way choice as the heading. The batch and tariff branches
                ' draw in Arial 7 and then switch to Arial 9. The packing branch leaves Arial
                ' Narrow 8 in place, so the store figures that follow use a different font
                ' depending on which branch ran.
                If txtBatch.Text = "YES" Then
                    prtFont = New Font("Arial", 7, FontStyle.Regular)
                    prtStr = repDr("batch") & ""

                    'Measure string.
                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(350, Y)

                    'Print the line with data given above

                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    prtFont = New Font("Arial", 9, FontStyle.Regular)
                ElseIf Setting.Excise = "Y" Then
                    prtFont = New Font("Arial", 7, FontStyle.Regular)
                    ' terHed is the per-item text shown under the T.Head heading when excise is
                    ' enabled.
                    prtStr = repDr("terHed") & ""

                    'Measure string.
                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(350, Y)

                    'Print the line with data given above

                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    prtFont = New Font("Arial", 9, FontStyle.Regular)
                Else
                    ' packing is the item's pack description. It is text for display only; the
                    ' numeric splits below use the separate pack and packt columns.
                    prtStr = repDr("packing") & ""

                    'Measure string.
                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(350, Y)

                    'Print the line with data given above

                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                End If

                ' posX goes back to 400 so the figures walk across the same 50/60 column widths as
                ' the headings.
                posX = 400

                ' For each store, repDt columns are named by a prefix plus the store value. A
                ' store value of 3 reads opeQ_3, opeV_3, and so on. repDt must therefore carry all
                ' twelve prefixed columns for every store in dt, or the DataRow lookup throws.
                For Each row As DataRow In dt.Rows

                    posX += 0

                    ' A zero, blank or DBNull quantity prints as "- ". Appending String.Empty
                    ' before Val turns DBNull into an empty string, and Val of that is 0.
                    If Val(repDr("opeQ_" & row("store")) & String.Empty) <> 0 Then
                        ' With multi-unit billing and a positive pack size, the quantity is shown
                        ' as whole packs and leftover units. For example, 27 with pack 12 gives
                        ' Int(27 / 12) = 2 and 27 - 2 * 12 = 3, printed as "2 : 3.000". The
                        ' Val(...) > 0 test keeps the division from running when the pack is zero,
                        ' blank or negative.
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("opeQ_" & row("store")) & String.Empty) / repDr("pack")) & " : " & Format(Val(repDr("opeQ_" & row("store")) & String.Empty) - (Int(Val(repDr("opeQ_" & row("store")) & String.Empty) / repDr("pack")) * repDr("pack")), "0.000")

                        Else
                            ' Otherwise the quantity uses Setting.DeciStock decimals. With
                            ' DeciStock = 3 the format becomes "0.000", so 12.5 prints as 12.500.
                            prtStr = Format(Val(repDr("opeQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If


                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    ' The quantity is right-aligned to end at posX + 50, and posX then moves on by
                    ' 50 to the value column.
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    ' Values use the same DeciStock decimal count as quantities rather than a
                    ' currency format, and they are never split into packs.
                    If Val(repDr("opeV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("opeV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    ' The purchase quantity splits by packt rather than pack. Opening and closing
                    ' use pack, while purchase, sale and both return quantities use packt.
                    If Val(repDr("recQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("recQ_" & row("store")) & String.Empty) / repDr("packt")) & " : " & Format(Val(repDr("recQ_" & row("store")) & String.Empty) - (Int(Val(repDr("recQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt")), "0.000")

                        Else
                            prtStr = Format(Val(repDr("recQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If

                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    ' The purchase value is right-aligned in its 60-wide column like every other
                    ' value.
                    If Val(repDr("recV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    ' The first return quantity follows the purchase rules, including the packt
                    ' split.
                    If Val(repDr("recRQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("recRQ_" & row("store")) & String.Empty) / repDr("packt")) & " : " & Format(Val(repDr("recRQ_" & row("store")) & String.Empty) - (Int(Val(repDr("recRQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt")), "0.000")

                        Else
                            prtStr = Format(Val(repDr("recRQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If

                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    ' A zero first-return value also shows as "- ", so an item with no returns
                    ' prints dashes in both return columns.
                    If Val(repDr("recRV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recRV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    ' The sale quantity uses packt for its split, the same as purchase.
                    If Val(repDr("isuQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("isuQ_" & row("store")) & String.Empty) / repDr("packt")) & " : " & Format(Val(repDr("isuQ_" & row("store")) & String.Empty) - (Int(Val(repDr("isuQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt")), "0.000")

                        Else
                            prtStr = Format(Val(repDr("isuQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If

                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    ' The sale value follows the common value rule: DeciStock decimals, or "- "
                    ' when zero.
                    If Val(repDr("isuV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    ' The second return quantity mirrors the sale column, with the packt split.
                    If Val(repDr("isuRQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("isuRQ_" & row("store")) & String.Empty) / repDr("packt")) & " : " & Format(Val(repDr("isuRQ_" & row("store")) & String.Empty) - (Int(Val(repDr("isuRQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt")), "0.000")

                        Else
                            prtStr = Format(Val(repDr("isuRQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If

                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("isuRV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuRV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    ' The closing quantity splits by pack, like the opening, so the two stock
                    ' positions use the same unit size.
                    If Val(repDr("clsQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            prtStr = Int(Val(repDr("clsQ_" & row("store")) & String.Empty) / repDr("pack")) & " : " & Format(Val(repDr("clsQ_" & row("store")) & String.Empty) - (Int(Val(repDr("clsQ_" & row("store")) & String.Empty) / repDr("pack")) * repDr("pack")), "0.000")

                        Else
                            prtStr = Format(Val(repDr("clsQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                        End If

                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    ' The closing value is the last figure drawn for this store on this row.
                    If Val(repDr("clsV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("clsV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

                    ' After drawing, the same store figures are added to the form-level running
                    ' totals. The plain totals such as opeQtot sum the raw figures. In multi-unit
                    ' mode the *1 totals sum whole packs and the *2 totals sum leftover units. An
                    ' item whose pack is not positive adds its full quantity to the *1 total
                    ' instead.
                    opeQtot += Val(repDr("opeQ_" & row("store")) & String.Empty)
                    If Val(repDr("opeQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            opeQtot1 += Int(Val(repDr("opeQ_" & row("store")) & String.Empty) / repDr("pack"))
                            ' Leftover units are summed as they are and not carried into packs.
                            ' For example, items with 7 and 8 left over against a pack of 12 give
                            ' a *2 total of 15, printed later as 15.000 beside the pack count.
                            opeQtot2 = opeQtot2 + Val(repDr("opeQ_" & row("store")) & String.Empty) - (Int(Val(repDr("opeQ_" & row("store")) & String.Empty) / repDr("pack")) * repDr("pack"))
                        Else
                            opeQtot1 += Val(repDr("opeQ_" & row("store")) & String.Empty)
                        End If
                    End If
                    ' Value totals are plain sums with no pack handling. A DBNull value adds 0.
                    opeVtot += Val(repDr("opeV_" & row("store")) & String.Empty)

                    ' Purchase totals follow the opening logic but split by packt, matching how
                    ' the purchase column was printed.
                    recQtot += Val(repDr("recQ_" & row("store")) & String.Empty)
                    If Val(repDr("recQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            recQtot1 += Int(Val(repDr("recQ_" & row("store")) & String.Empty) / repDr("packt"))
                            recQtot2 = recQtot2 + Val(repDr("recQ_" & row("store")) & String.Empty) - (Int(Val(repDr("recQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt"))
                        Else
                            recQtot1 += Val(repDr("recQ_" & row("store")) & String.Empty)
                        End If
                    End If
                    recVtot += Val(repDr("recV_" & row("store")) & String.Empty)


                    ' First return totals split by packt, as the column above did.
                    recRQtot += Val(repDr("recRQ_" & row("store")) & String.Empty)
                    If Val(repDr("recRQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            recRQtot1 += Int(Val(repDr("recRQ_" & row("store")) & String.Empty) / repDr("packt"))
                            recRQtot2 = recRQtot2 + Val(repDr("recRQ_" & row("store")) & String.Empty) - (Int(Val(repDr("recRQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt"))
                        Else
                            recRQtot1 += Val(repDr("recRQ_" & row("store")) & String.Empty)
                        End If
                    End If
                    recRVtot += Val(repDr("recRV_" & row("store")) & String.Empty)

                    ' Sale quantity totals use the same packt split as the sale column.
                    isuQtot += Val(repDr("isuQ_" & row("store")) & String.Empty)
                    If Val(repDr("isuQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            isuQtot1 += Int(Val(repDr("isuQ_" & row("store")) & String.Empty) / repDr("packt"))
                            isuQtot2 = isuQtot2 + Val(repDr("isuQ_" & row("store")) & String.Empty) - (Int(Val(repDr("isuQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt"))
                        Else
                            isuQtot1 += Val(repDr("isuQ_" & row("store")) & String.Empty)
                        End If
                    End If
                    isuVtot += Val(repDr("isuV_" & row("store")) & String.Empty)

                    ' Second return totals split by packt.
                    isuRQtot += Val(repDr("isuRQ_" & row("store")) & String.Empty)
                    If Val(repDr("isuRQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            isuRQtot1 += Int(Val(repDr("isuRQ_" & row("store")) & String.Empty) / repDr("packt"))
                            isuRQtot2 = isuRQtot2 + Val(repDr("isuRQ_" & row("store")) & String.Empty) - (Int(Val(repDr("isuRQ_" & row("store")) & String.Empty) / repDr("packt")) * repDr("packt"))
                        Else
                            isuRQtot1 += Val(repDr("isuRQ_" & row("store")) & String.Empty)
                        End If
                    End If

                    isuRVtot += Val(repDr("isuRV_" & row("store")) & String.Empty)

                    ' balQtot accumulates the closing quantity. The bal prefix on these totals
                    ' pairs with the cls prefix on the data columns, and the split uses pack, as
                    ' for the opening.
                    balQtot += Val(repDr("clsQ_" & row("store")) & String.Empty)
                    If Val(repDr("clsQ_" & row("store")) & String.Empty) <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            balQtot1 += Int(Val(repDr("clsQ_" & row("store")) & String.Empty) / repDr("pack"))
                            balQtot2 = balQtot2 + Val(repDr("clsQ_" & row("store")) & String.Empty) - (Int(Val(repDr("clsQ_" & row("store")) & String.Empty) / repDr("pack")) * repDr("pack"))
                        Else
                            balQtot1 += Val(repDr("clsQ_" & row("store")) & String.Empty)
                        End If
                    End If
                    ' balVtot is the last of the twelve plain totals that the footers print.
                    balVtot += Val(repDr("clsV_" & row("store")) & String.Empty)

                Next


            ElseIf repDr("indexon") = "total" Then

                ' Total rows carry precomputed figures in the same prefixed columns. They are
                ' printed as they stand, with no pack split, in Arial 9 for every column, and they
                ' are not added to the running totals.
                prtFont = New Font("Arial", 9, FontStyle.Regular)

                ' A total row counts as one page line, like an item row. Y advances 18, a rule is
                ' drawn at that height, and the figures sit 2 below it.
                linecnt += 1
                Y += 18
                startPoint = New Point(50, Y)
                endPoint = New Point(RightX + 50, Y)


                e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
                Y += 2

                prtStr = "TOTAL : "
                '  'Measure string.
                sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                prtBrush = New SolidBrush(Color.Black)
                ' TOTAL : is right-aligned to end at x = 280 through 200 + (80 - width), which
                ' places it inside the description area.
                startPoint = New Point(200 + (80 - sz.Width), Y)

                ' ''Print the line with data given above

                e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                ' This is the same column walk as the item rows: starting at 400, in alternating
                ' widths of 50 and 60.
                posX = 400

                For Each row As DataRow In dt.Rows

                    posX += 0
                    ' Zero figures still show as "- ". Quantities here use DeciStock decimals even
                    ' when MultiUnitBill is on, unlike the item rows.
                    If Val(repDr("opeQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("opeQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("opeV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("opeV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    If Val(repDr("recQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("recV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    If Val(repDr("recRQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recRQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("recRV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("recRV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    If Val(repDr("isuQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("isuV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    If Val(repDr("isuRQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuRQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("isuRV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("isuRV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 60

                    If Val(repDr("clsQ_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("clsQ_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (50 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
                    posX += 50


                    If Val(repDr("clsV_" & row("store")) & String.Empty) <> 0 Then
                        prtStr = Format(Val(repDr("clsV_" & row("store")) & String.Empty), "0." & New String("0", Setting.DeciStock))
                    Else
                        prtStr = "- "

                    End If

                    sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                    prtBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(posX + (60 - sz.Width), Y)
                    e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

                Next

            End If

            ' The page break is checked after every repDt row, including rows that printed
            ' nothing. When the limit is reached, curRow moves past the row just printed, so the
            ' next call resumes there. If the rows run out first, curRow is left unchanged.
            If linecnt >= rowPerPage Then
                curRow = crntRow + 1
                Exit For
            End If

        Next

        ' Whether this page ends with a continuation or with the grand totals depends only on
        ' curPage versus totalPage. totalPage therefore has to agree with the number of pages that
        ' rowPerPage actually produces from repDt.
        If curPage < totalPage Then

            prtFont = New Font("Arial Narrow", 8, FontStyle.Regular)
            Y += 20
            startPoint = New Point(50, Y)
            endPoint = New Point(RightX + 50, Y)
            e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
            posX = 400

            ' The totals are form fields that are not cleared between pages. These figures are
            ' therefore cumulative up to and including this page, not this page's own sums. Val of
            ' a numeric total returns the number itself.
            If Val(opeQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ' In multi-unit mode, whole packs and leftover units are shown side by side,
                    ' such as 14 : 15.000. Whether anything prints at all is decided by the plain
                    ' total opeQtot.
                    prtStr = opeQtot1 & " : " & Format(opeQtot2, "0.000")
                Else
                    prtStr = Format(Val(opeQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            ' The value totals are shown with DeciStock decimals, or "- " when the cumulative
            ' total is zero.
            If Val(opeVtot) <> 0 Then
                prtStr = Format(Val(opeVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The purchase total uses the same packs : units display as the opening total.
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = recQtot1 & " : " & Format(recQtot2, "0.000")
                Else
                    prtStr = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            If Val(recVtot) <> 0 Then
                prtStr = Format(Val(recVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The first return total follows the same display rule.
            If Val(recRQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = recRQtot1 & " : " & Format(recRQtot2, "0.000")
                Else
                    prtStr = Format(Val(recRQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            If Val(recRVtot) <> 0 Then
                prtStr = Format(Val(recRVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The sale total follows the same display rule.
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = isuQtot1 & " : " & Format(isuQtot2, "0.000")
                Else
                    prtStr = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            If Val(isuVtot) <> 0 Then
                prtStr = Format(Val(isuVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The second return total follows the same display rule.
            If Val(isuRQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = isuRQtot1 & " : " & Format(isuRQtot2, "0.000")
                Else
                    prtStr = Format(Val(isuRQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            If Val(isuRVtot) <> 0 Then
                prtStr = Format(Val(isuRVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' The closing total prints balQtot, with the pack split built from pack rather than
            ' packt during accumulation.
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = balQtot1 & " : " & Format(balQtot2, "0.000")
                Else
                    prtStr = Format(Val(balQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 50


            If Val(balVtot) <> 0 Then
                prtStr = Format(Val(balVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            posX += 60

            ' Setting HasMorePages to True makes the print system call this handler again. curPage
            ' is advanced first, so both the continuation text below and the next page's counter
            ' show the new number.
            e.HasMorePages = True
            curPage += 1
            ' A rule 20 below the totals closes the footer, and the continuation text sits 2 below
            ' it.
            Y += 20
            startPoint = New Point(50, Y)
            endPoint = New Point(RightX + 50, Y)
            e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
            Y += 2

            prtFont = New Font("Arial", 10, FontStyle.Regular)
            ' For page 1 of 3 this reads Continue on Page 2, right-aligned to end at x = 1120.
            prtStr = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (RightX - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
        Else
            ' On the final page the same twelve totals, now grand totals for the whole report, are
            ' drawn with lnprtFont. That font is set here to Arial Narrow 8, 5 below a rule placed
            ' 20 under the last row.
            lnprtFont = New Font("Arial Narrow", 8, FontStyle.Regular)
            Y += 20
            startPoint = New Point(50, Y)
            endPoint = New Point(RightX + 50, Y)
            e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
            Y += 5
            posX = 400
            ' The display rules match the intermediate footer: "- " for a zero plain total, packs
            ' : units in multi-unit mode, and otherwise DeciStock decimals.
            If Val(opeQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = opeQtot1 & " : " & Format(opeQtot2, "0.000")
                Else
                    prtStr = Format(Val(opeQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(opeVtot) <> 0 Then
                prtStr = Format(Val(opeVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' The purchase grand total uses recQtot1 and recQtot2, which were split by packt.
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = recQtot1 & " : " & Format(recQtot2, "0.000")
                Else
                    prtStr = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(recVtot) <> 0 Then
                prtStr = Format(Val(recVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' The first return grand total uses the same rule.
            If Val(recRQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = recRQtot1 & " : " & Format(recRQtot2, "0.000")
                Else
                    prtStr = Format(Val(recRQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(recRVtot) <> 0 Then
                prtStr = Format(Val(recRVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' The sale grand total uses the same rule.
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = isuQtot1 & " : " & Format(isuQtot2, "0.000")
                Else
                    prtStr = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(isuVtot) <> 0 Then
                prtStr = Format(Val(isuVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' The second return grand total uses the same rule.
            If Val(isuRQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = isuRQtot1 & " : " & Format(isuRQtot2, "0.000")
                Else
                    prtStr = Format(Val(isuRQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(isuRVtot) <> 0 Then
                prtStr = Format(Val(isuRVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' The closing grand total uses the pack-based split, like the opening.
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    prtStr = balQtot1 & " : " & Format(balQtot2, "0.000")
                Else
                    prtStr = Format(Val(balQtot), "0." & New String("0", Setting.DeciStock))
                End If
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (50 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 50


            If Val(balVtot) <> 0 Then
                prtStr = Format(Val(balVtot), "0." & New String("0", Setting.DeciStock))
            Else
                prtStr = "- "

            End If

            sz = New SizeF(e.Graphics.MeasureString(prtStr, lnprtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(posX + (60 - sz.Width), Y)
            e.Graphics.DrawString(prtStr, lnprtFont, prtBrush, startPoint)
            posX += 60

            ' A closing rule and a right-aligned end marker in Arial 7 mark the last page of the
            ' report.
            Y += 20
            startPoint = New Point(50, Y)
            endPoint = New Point(RightX + 50, Y)
            e.Graphics.DrawLine(underLinePen, startPoint, endPoint)
            Y += 2

            prtFont = New Font("Arial", 7, FontStyle.Regular)
            prtStr = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
            prtBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (RightX - sz.Width), Y)
            e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)

            ' PrintReportDateTime selects an optional print stamp at the left margin, on the same
            ' line as the end marker. D adds the current date as day, abbreviated month and year.
            ' T adds the date and the time to the second.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prtStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prtStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                sz = New SizeF(e.Graphics.MeasureString(prtStr, prtFont))
                prtBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, Y)
                e.Graphics.DrawString(prtStr, prtFont, prtBrush, startPoint)
            End If


            ' Resetting the resume row, the page number and every running total lets the same
            ' document be printed or previewed again from row 1. Without this, a second run would
            ' start partway through the table and add onto the old totals.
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
            recRQtot = 0
            recRQtot1 = 0
            recRQtot2 = 0
            recRVtot = 0
            isuQtot = 0
            isuQtot1 = 0
            isuQtot2 = 0
            isuVtot = 0
            isuRQtot = 0
            isuRQtot1 = 0
            isuRQtot2 = 0
            isuRVtot = 0
            balQtot = 0
            balQtot1 = 0
            balQtot2 = 0
            balVtot = 0
            ' Setting HasMorePages to False ends the print job after this page.
            e.HasMorePages = False

        End If


    End Sub


End Class
