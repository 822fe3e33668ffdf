' Draws one page of a party summary report each time report_PartySummeryPrint handles a PrintPage
' event. Each page gets a centred company heading, the report title with its date range, and
' column headings. Rows are then read from repDt starting at curRow until RowPerPage counted rows
' have been drawn. Paging state is kept outside the method and shared between calls: curRow and
' curPage carry the position to the next call, TotalPage decides whether another page follows, and
' totCash/totCr build up across pages until the grand totals on the last page. Each row's tp value
' ("job", "item", "total" or "itemTotal") picks its layout, and setupmodule.Setting supplies the
' decimal places, the item-code layout, multi-unit quantities and the print-date stamp.
Imports System.Drawing.Printing

Partial Public Class LoanListForm

    ''' <summary>
    ''' Expects curRow to be the 1-based index of the first repDt row for this page and curPage to
    ''' be this page's number. It either advances both for the next call, or resets both to 1 after
    ''' the last page, so a later print job starts again from the top.
    ''' </summary>
    Public Sub report_PartySummeryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim printstring As String = String.Empty
        Dim yPosition As Double
        ' leftMargin is used as the width of the ruled area rather than as an offset. Rules run
        ' from x=50 to leftMargin+50, which is 800 by default and 1130 once widened below.
        Dim leftMargin As Double = 750
        ' Thin light-gray pen for the separator under each job row, kept apart from the black
        ' linePen used for heading, total and closing rules.
        Dim pr1 As New Pen(Color.LightGray, 0.01F)
        Dim linePen As Pen

        Dim fontFooter As System.Drawing.Font
        Dim dFont As System.Drawing.Font
        Dim BoldPrm As System.Drawing.Font
        Dim stringSize As SizeF

        Dim drawBrush As System.Drawing.SolidBrush
        Dim pfrom As System.Drawing.Point
        Dim pTo As System.Drawing.Point
        Dim pdef As Point
        Dim repString As String = String.Empty

        '******************************************************************************
        '--------------------------------- HEADING ---------------------------
        '******************************************************************************


        If txtRemarkCond.Text <> "Not Req." Then
            ' The remark column is enabled whenever the condition box holds anything other than
            ' the exact text "Not Req.". The Remark heading and values at x=800 need the wider
            ' 1080 area, so this test must run before any width-dependent drawing.
            leftMargin = 1080
        End If

        ' The page counter is shown only for multi-page reports. It is right-aligned so its right
        ' edge sits at leftMargin+50. For example, with leftMargin 750 and a 200-wide string, x =
        ' 50 + (750 - 200) = 600, ending at 800.
        If TotalPage > 1 Then
            repString = "Page : " & curPage & " of " & TotalPage
            dFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New Point(50 + (leftMargin - stringSize.Width), 10)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
        End If


        yPosition = 30

        ' Heading lines are centred on x = 50 + (leftMargin+50)/2. With leftMargin 750 and a
        ' 300-wide name, x = 50 + (800 - 300)/2 = 300, so the text spans 300 to 600 around 450.
        ' The fractional result is narrowed to whole units when the Point is built.
        dFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, dFont))
        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Blue)
        pdef = New Drawing.Point(50 + (leftMargin + 50 - stringSize.Width) / 2, yPosition)
        e.Graphics.DrawString(compname, dFont, drawBrush, pdef)

        dFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        ' The address lines start 40 units below the large name and then step 20 units each, using
        ' the same centring formula.
        yPosition = yPosition + 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(50 + (leftMargin + 50 - stringSize.Width) / 2, yPosition)
        e.Graphics.DrawString(companyadd, dFont, drawBrush, pdef)


        yPosition = yPosition + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(50 + (leftMargin + 50 - stringSize.Width) / 2, yPosition)
        e.Graphics.DrawString(companyAdd1, dFont, drawBrush, pdef)


        yPosition = yPosition + 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(50 + (leftMargin + 50 - stringSize.Width) / 2, yPosition)
        e.Graphics.DrawString(compphon, dFont, drawBrush, pdef)

        dFont = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)



        yPosition = yPosition + 30

        ' The title joins repFormat with the report date range, both dates written day-month-year.
        repString = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        dFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(50 + (leftMargin + 50 - stringSize.Width) / 2, yPosition)
        e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        linePen = New Pen(System.Drawing.Color.Black, 1)

        ' A full-width black rule is drawn 20 units under the title; linePen is reused for every
        ' later black rule.
        yPosition = yPosition + 20
        pfrom = New Drawing.Point(50, yPosition)
        pTo = New Drawing.Point(leftMargin + 50, yPosition)
        e.Graphics.DrawLine(linePen, pfrom, pTo)

        ' The column heading row uses bold 12-point Courier New, with fixed x positions that the
        ' row drawing below reuses.
        yPosition = yPosition + 10
        dFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)

        repString = "Party Name"
        stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(50, yPosition)
        e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        repString = "Station"
        stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(430, yPosition)
        e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        repString = "Cash"
        stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        ' Cash and Credit headings are right-aligned inside 90-unit cells ending at 695 and 795.
        ' For example, a 40-wide "Cash" lands at 605 + (90 - 40) = 655. Job-row amounts use the
        ' same offsets, so headings and figures share a right edge.
        pdef = New System.Drawing.Point(605 + (90 - stringSize.Width), yPosition)
        e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        repString = "Credit"
        stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
        drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        pdef = New System.Drawing.Point(705 + (90 - stringSize.Width), yPosition)
        e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        ' The Remark heading is drawn only when the remark column is enabled, matching the widened
        ' leftMargin.
        If txtRemarkCond.Text <> "Not Req." Then
            repString = "Remark"
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pdef = New System.Drawing.Point(800, yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
        End If

        ' The item sub-heading line appears only when repItem is exactly "Yes". Either branch
        ' moves down 20 units, so the rule below lands at the same height whether or not the
        ' sub-heading is printed.
        If repItem = "Yes" Then
            yPosition = yPosition + 20
            dFont = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
            ' When Itmcode is "A", the Code heading goes at 50 and the description at 150;
            ' otherwise the description alone goes at 80. These are the same x positions the item
            ' rows use.
            If setupmodule.Setting.Itmcode = "A" Then
                repString = "Code"
                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                pdef = New System.Drawing.Point(50, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

                repString = "Product Description"
                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                pdef = New System.Drawing.Point(150, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
            Else
                repString = "Product Description"
                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                pdef = New System.Drawing.Point(80, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
            End If

            ' Companies whose comptype contains "OPTICAL" get the prescription heading over x=380.
            ' All others show the configurable BatchHeading there.
            If InStr(comptype, "OPTICAL") > 0 Then
                repString = "Eye/Sph/Cyl/Axis/Add"
            Else
                repString = setupmodule.Setting.BatchHeading
            End If
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pdef = New System.Drawing.Point(380, yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

            repString = "Qty"
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            ' Qty, Rate and Amount sub-headings are right-aligned to 600, 695 and 795, the edges
            ' the item rows use for the same values.
            pdef = New System.Drawing.Point(540 + (60 - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

            repString = "Rate"
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pdef = New System.Drawing.Point(595 + (100 - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

            repString = "Amount"
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pdef = New System.Drawing.Point(695 + (100 - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

        Else
            yPosition = yPosition + 20
        End If

        ' This rule closes the heading block, 15 units below the last heading line.
        yPosition = yPosition + 15
        pfrom = New Drawing.Point(50, yPosition)
        pTo = New Drawing.Point(leftMargin + 50, yPosition)
        e.Graphics.DrawLine(linePen, pfrom, pTo)



        ' Moving up 10 here means the first row, which adds 18 before drawing, sits 8 units below
        ' the heading rule.
        yPosition = yPosition - 10

        '•• END OF Column Heading
        fontFooter = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)
        ' ctr counts only rows actually drawn on this page and is compared with RowPerPage. Item
        ' rows skipped because repItem is neither "Yes" nor "Batch", and total rows skipped
        ' because repTotal is not "Yes", leave it unchanged.
        Dim ctr As Integer = 0

        ' curRow is 1-based, hence Rows(i - 1). The loop resumes at the row after the one where
        ' the previous page stopped.
        For i = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)

            ' A job row shows party name, city, cash, credit and an optional remark in bold
            ' 9-point Arial. It is the only row type that feeds the running totals.
            If repDr("tp") = "job" Then
                dFont = New Font("Arial", 9, FontStyle.Bold)
                ctr = ctr + 1
                yPosition = yPosition + 18
                ' The party name is cut to its first 50 characters at x=50. The city is cut to 12
                ' characters at x=430 so it does not run into the Cash column.
                repString = Mid(repDr("lname"), 1, 50)
                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(50, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
                drawBrush.Dispose()

                ' A null city prints as an empty cell instead of being passed to Mid.
                If Not IsDBNull(repDr("city")) Then
                    repString = Mid(repDr("city"), 1, 12)
                Else
                    repString = ""
                End If

                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(430, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
                drawBrush.Dispose()

                ' Positive cash is formatted with Deci decimals: Deci 2 builds the pattern "0.00",
                ' so 1234.5 prints as "1234.50". Zero or negative cash shows "-", but the value is
                ' still added to totCash and subCash below whatever its sign.
                If Val(repDr("cash")) > 0 Then
                    repString = Format(Val(repDr("cash")), "0." & New String("0"c, setupmodule.Setting.Deci))
                Else
                    repString = "-"
                End If
                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(605 + (90 - stringSize.Width), yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
                drawBrush.Dispose()
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled entry prints its marker text as-is in the Credit column. Val of that
                ' text is 0, so the cancellation adds nothing to totCr or SubCr further down.
                If repDr("final") = "** CANCEL **" Then
                    repString = repDr("FINAL")
                Else
                    ' Other credit values follow the cash rule: positive values get Deci decimals,
                    ' and zero or negative ones print as "-".
                    If Val(repDr("final")) > 0 Then
                        repString = Format(Val(repDr("final")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    Else
                        repString = "-"
                    End If
                End If

                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(705 + (90 - stringSize.Width), yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
                drawBrush.Dispose()

                ' The remark is drawn at x=800 only when the remark column is enabled, the same
                ' condition that widened leftMargin and printed the heading.
                If txtRemarkCond.Text <> "Not Req." Then
                    repString = repDr("remark") & String.Empty
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(800, yPosition)
                    e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
                    drawBrush.Dispose()
                End If
                ' The per-row font is disposed here because a new one is created for every job
                ' row.
                dFont.Dispose()

                ' A light-gray separator is drawn 15 units under each job row across the full
                ' ruled width.
                pfrom = New Drawing.Point(50, yPosition + 15)
                pTo = New Drawing.Point(leftMargin + 50, yPosition + 15)
                e.Graphics.DrawLine(pr1, pfrom, pTo)

                ' Credit totals are added with Val, so a non-numeric final such as the cancel
                ' marker counts as 0.
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then

                ' Item lines under a job are drawn only in "Yes" or "Batch" mode. In any other
                ' mode they are skipped entirely and do not count toward RowPerPage.
                If repItem = "Yes" Or repItem = "Batch" Then

                    BoldPrm = New Font("Arial", 8, FontStyle.Italic)

                    ctr = ctr + 1
                    yPosition = yPosition + 18

                    If setupmodule.Setting.Itmcode = "A" Then

                        ' With Itmcode "A", the item name is cut to 20 characters at 50 and the
                        ' bill name to 30 characters at 150. Otherwise only the bill name is
                        ' shown, cut to 20 characters at 80.
                        repString = Mid(repDr("name"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                        pdef = New System.Drawing.Point(50, yPosition)
                        e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)

                        repString = Mid(repDr("billname"), 1, 30)
                        stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                        pdef = New System.Drawing.Point(150, yPosition)
                        e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)
                    Else
                        repString = Mid(repDr("billname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                        pdef = New System.Drawing.Point(80, yPosition)
                        e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)
                    End If

                    ' The batch or prescription value at x=380 is filled only in "Batch" mode.
                    ' Optical companies get sph/cyl/axis/addi joined by slashes.
                    If repItem = "Batch" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repString = repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        Else
                            repString = repDr("batch") & String.Empty
                        End If

                        stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))


                        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                        pdef = New System.Drawing.Point(380, yPosition)
                        e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)
                    End If

                    ' qty
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' In multi-unit mode, quantity is split into whole packs and loose units.
                        ' For qty 25 and pack 12, Int(25/12) = 2 is right-aligned to 560, and the
                        ' remainder 25 - 2*12 = 1 is right-aligned to 600. Otherwise a single
                        ' Deci-formatted quantity goes to 600.
                        repString = Int(Val(repDr("qty")) / repDr("pack"))
                        stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                        drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                        pdef = New System.Drawing.Point(500 + (60 - stringSize.Width), yPosition)
                        e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)

                    End If


                    ' qty
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        repString = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                    Else
                        repString = Format(Val(repDr("qty")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    End If

                    stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(540 + (60 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)


                    ' rate etc.....
                    repString = Format(Val(repDr("rate")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    ' Rate and amount are Deci-formatted and right-aligned to 695 and 795, under
                    ' the Rate and Amount sub-headings.
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(595 + (100 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)

                    repString = Format(Val(repDr("amount")), "0." & New String("0"c, setupmodule.Setting.Deci))
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, BoldPrm))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(695 + (100 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, BoldPrm, drawBrush, pdef)
                End If

            ElseIf repDr("tp") = "total" Then
                ' Total rows print only when repTotal is "Yes". Their billname, cash and final
                ' values are drawn exactly as stored in the row, with no reformatting, and are not
                ' added to any running total.
                If repTotal = "Yes" Then

                    ctr = ctr + 1
                    ' A short black rule from 450 to 800 is drawn above the total figures. The
                    ' extra 1 unit keeps the text from touching it.
                    yPosition = yPosition + 19
                    pfrom = New Drawing.Point(450, yPosition)
                    pTo = New Drawing.Point(800, yPosition)
                    e.Graphics.DrawLine(linePen, pfrom, pTo)
                    yPosition = yPosition + 1

                    repString = repDr("billname")
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(450, yPosition)
                    e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)


                    repString = repDr("cash")
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(595 + (100 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)

                    repString = repDr("final")
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(695 + (100 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)

                End If
            ElseIf repDr("tp") = "itemTotal" Then
                ' Item-total rows are always drawn and counted, whatever repItem is. They show
                ' only quantities in the bold footer font, split into packs and loose units the
                ' same way as item rows.
                ctr = ctr + 1
                yPosition = yPosition + 19
                pfrom = New Drawing.Point(450, yPosition)
                pTo = New Drawing.Point(800, yPosition)
                e.Graphics.DrawLine(linePen, pfrom, pTo)
                yPosition = yPosition + 1

                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    repString = Int(Val(repDr("qty")) / repDr("pack"))
                    stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
                    drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                    pdef = New System.Drawing.Point(500 + (60 - stringSize.Width), yPosition)
                    e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)
                End If

                ' qty
                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    repString = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                Else
                    repString = Format(Val(repDr("qty")), "0." & New String("0"c, setupmodule.Setting.Deci))
                End If

                stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(540 + (60 - stringSize.Width), yPosition)
                e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)

            End If

            ' Once the page holds RowPerPage counted rows, curRow is set to the next row so the
            ' following call continues there.
            If ctr >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        ' A full-width rule is drawn 25 units under the last row drawn on this page.
        yPosition = yPosition + 25
        pfrom = New Drawing.Point(50, yPosition)
        pTo = New Drawing.Point(leftMargin + 50, yPosition)
        e.Graphics.DrawLine(linePen, pfrom, pTo)

        ' Whether another page follows is decided by TotalPage, not by whether rows remain.
        ' Setting HasMorePages makes the print document raise this event again. curPage is
        ' advanced first so the note names the upcoming page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            yPosition = yPosition + 10

            dFont = New Font("Arial", 10, FontStyle.Regular)
            repString = "Continue on Page " & curPage
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New System.Drawing.Point(50 + (leftMargin - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

            ' Leaving early keeps the grand totals and end marker off every page except the last.
            Exit Sub
        Else
            yPosition = yPosition + 10


            'Footer Print

            repString = "Grand Totals : "
            ' Grand totals are right-aligned to 700 and 800, five units right of the job-row
            ' amounts at 695 and 795.
            stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New System.Drawing.Point(450, yPosition)
            e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)

            repString = Format(totCash, "0." & New String("0"c, setupmodule.Setting.Deci))
            stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New System.Drawing.Point(600 + (100 - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)
            ' totCash and totCr are cleared once printed, so a later print run starts its totals
            ' from zero.
            totCash = 0

            repString = Format(totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            stringSize = New SizeF(e.Graphics.MeasureString(repString, fontFooter))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New System.Drawing.Point(700 + (100 - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, fontFooter, drawBrush, pdef)
            totCr = 0

            yPosition = yPosition + 19
            pfrom = New Drawing.Point(50, yPosition)
            pTo = New Drawing.Point(leftMargin + 50, yPosition)
            e.Graphics.DrawLine(linePen, pfrom, pTo)
            ' The end marker shares this baseline with the print-date stamp: the marker sits at
            ' the right edge, the stamp at x=50.
            yPosition = yPosition + 1

            '***************************
            '*** END OF BODY
            '***************************

            dFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            ' The end marker is right-aligned to leftMargin+50 in small 7-point text.
            repString = "**** End of document ****"
            stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
            drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            pdef = New System.Drawing.Point(50 + (leftMargin - stringSize.Width), yPosition)
            e.Graphics.DrawString(repString, dFont, drawBrush, pdef)

            ' Setting "N" suppresses the stamp, "D" prints the date only, and "T" prints date and
            ' time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    repString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    repString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                stringSize = New SizeF(e.Graphics.MeasureString(repString, dFont))
                drawBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                pdef = New System.Drawing.Point(50, yPosition)
                e.Graphics.DrawString(repString, dFont, drawBrush, pdef)
            End If

            ' Resetting the paging state here lets the next print job begin at row 1 on page 1.
            ' HasMorePages False ends the current job.
            curRow = 1 : curPage = 1
            e.HasMorePages = False

        End If

    End Sub


End Class
