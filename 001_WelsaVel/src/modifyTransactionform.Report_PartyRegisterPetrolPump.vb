' Draws one page of a party register report in a PrintPage handler, so the print framework calls
' it once per page. Each page gets company details, a dated title and two rows of column headings.
' It then walks repDt from curRow, drawing party ("job") rows, their detail ("item") rows,
' optional subtotal rows and quantity subtotal rows until RowPerPage rows are counted. Form-level
' state (curRow, curPage, TotalPage, totCash, totCr) carries the position and running totals from
' one call to the next. While curPage is below TotalPage it asks for another page and returns; the
' last page prints grand totals and resets that state.
Imports System.Drawing.Printing
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before the first page, curRow must hold a 1-based row index into repDt and curPage and
    ''' TotalPage must be set, since this method only reads and advances them.
    ''' </summary>
    Public Sub report_PartyRegisterPrint_PetrolPump(sender As Object, e As PrintPageEventArgs)
        Dim lastLine As String = String.Empty
        Dim gridPen As New Pen(Color.LightGray, 0.01)
        Dim y As Double
        Dim p1 As Point
        Dim p2 As Point
        ' Rules run from x = 50 to repWidth + 50, so 750 ends them at 800. The Remark column
        ' starts at x = 800, so showing remarks widens the page to 1080 and the rules end at 1130.
        Dim repWidth As Double = 750
        If txtRemarkCond.Text <> "Not Req." Then repWidth = 1080
        ' The page label's right edge sits at 50 + repWidth, where the rules end. For example,
        ' with repWidth 750 and a label 120 wide, it is drawn at x = 680 and ends at 800.
        If TotalPage > 1 Then
            lastLine = "Page : " & curPage & " of " & TotalPage
            Dim newFont As Font = New Font("Courier New", 10, FontStyle.Regular)
            Dim pageSize As SizeF = New SizeF(e.Graphics.MeasureString(lastLine, newFont))
            Dim myBrush As New SolidBrush(Drawing.Color.Black)
            Dim pagePoint As New Point(50 + (repWidth - pageSize.Width), 10)
            e.Graphics.DrawString(lastLine, newFont, myBrush, pagePoint)
        End If
        y = 30
        Dim cfont As Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim csize As SizeF = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, cfont))
        Dim cBrush As New SolidBrush(Drawing.Color.Blue)
        ' Each header line is centred at 50 + (repWidth + 50) / 2. With repWidth 750 and a name
        ' 300 wide, x = 50 + (800 - 300) / 2 = 300.
        Dim cpoint As New Point(50 + (repWidth + 50 - csize.Width) / 2, y)
        e.Graphics.DrawString(CompanyModule.compname, cfont, cBrush, cpoint)
        cfont = New Font("Arial", 10, FontStyle.Regular)
        y = y + 40
        csize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50 + (repWidth + 50 - csize.Width) / 2, y)
        e.Graphics.DrawString(CompanyModule.companyadd, cfont, cBrush, cpoint)

        y = y + 20
        csize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50 + (repWidth + 50 - csize.Width) / 2, y)
        e.Graphics.DrawString(CompanyModule.companyAdd1, cfont, cBrush, cpoint)

        y = y + 20
        csize = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50 + (repWidth + 50 - csize.Width) / 2, y)
        e.Graphics.DrawString(CompanyModule.compphon, cfont, cBrush, cpoint)

        cfont = New Font("Courier New", 12, FontStyle.Regular)
        y = y + 30
        ' The title joins the report format text with the From and To dates, each shown as
        ' day-month-year.
        lastLine = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        cfont = New Font("Courier New", 14, FontStyle.Bold)
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50 + (repWidth + 50 - csize.Width) / 2, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)
        Dim p As New Pen(Drawing.Color.Black, 1)

        ' A full-width rule goes under the title, and the headings start 10 below it.
        y = y + 20
        p1 = New Point(50, y)
        p2 = New Point(repWidth + 50, y)
        e.Graphics.DrawLine(p, p1, p2)
        y = y + 10

        ' The first heading row labels the party-level columns, which are used by the "job" rows.
        cfont = New Font("Courier New", 12, FontStyle.Bold)
        lastLine = "Party Name"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        lastLine = "Station"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(330, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        lastLine = "Cash"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        ' Numeric headings are right-aligned in a 90-wide slot: x = 605 + (90 - width), so the
        ' text ends at 695, the same edge used by the job row cash values.
        cpoint = New Point(605 + (90 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        lastLine = "Credit"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(705 + (90 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        ' The same "Not Req." test that sets repWidth decides whether the Remark heading and the
        ' remark values are drawn.
        If txtRemarkCond.Text <> "Not Req." Then
            lastLine = "Remark"
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(800, y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)
        End If

        ' The second heading row, 20 lower in a smaller italic font, labels the item-level columns
        ' used by the "item" rows.
        y = y + 20
        cfont = New Font("Arial", 10, FontStyle.Italic)
        lastLine = "Number"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        lastLine = "Date"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(110, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)


        lastLine = "Vehicle No."
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(200, y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        ' When Setting.Itmcode is "A", the product area is split into a code at x = 300 and a
        ' description at x = 350. Otherwise one description column starts at x = 300, and the item
        ' rows follow the same split.
        If Setting.Itmcode = "A" Then
            lastLine = "Code"
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(300, y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

            lastLine = "Description"
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(350, y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        Else
            lastLine = "Product Description"
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(300, y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)
        End If

        lastLine = "Qty"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        ' Qty ends at x = 510. For multi-unit bills, the whole-pack figure drawn just to its left,
        ' ending at 460, has no heading of its own.
        cpoint = New Point(450 + (60 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)


        lastLine = "Rate"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(510 + (90 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        lastLine = "Amount"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(610 + (90 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)


        ' This Cash heading ends at 790, matching the right edge of the othCash value on item
        ' rows.
        lastLine = "Cash"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(700 + (90 - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        ' After the rule under the headings, y moves back 10, so the first row's +18 places it 8
        ' below the rule.
        y = y + 15
        p1 = New Point(50, y)
        p2 = New Point(repWidth + 50, y)
        e.Graphics.DrawLine(p, p1, p2)
        y = y - 10
        Dim font2 As Font = New Font("Arial", 12, FontStyle.Bold)
        ' printRowCount counts only the rows drawn on this page. A "total" row skipped because
        ' repTotal is not "Yes" is not counted, and neither is a row whose tp matches no branch.
        Dim printRowCount As Integer = 0
        ' line is 1-based, so the row read is line - 1. If curRow is already past Rows.Count, the
        ' loop body never runs and only the closing part of the page is drawn.
        For line As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(line - 1)
            ' A "job" row is the party line: its name is cut to 30 characters, then station, cash,
            ' credit and an optional remark.
            If repDr("tp") = "job" Then
                Dim font1 As Font = New Font("Arial", 9, FontStyle.Bold)
                printRowCount = printRowCount + 1
                y = y + 18
                lastLine = Mid(repDr("lname"), 1, 30)
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(50, y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)


                ' A null city prints as blank. Mid is only called on a non-null value.
                If Not IsDBNull(repDr("city")) Then
                    lastLine = Mid(repDr("city"), 1, 12)
                Else
                    lastLine = ""
                End If
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(330, y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                ' A cash value of zero or below prints "-". The format is "0." followed by
                ' Setting.Deci zeros, so with Deci = 2, 1234.5 prints as "1234.50".
                If Val(repDr("cash")) > 0 Then
                    lastLine = Format(Val(repDr("cash")), "0." & New String("0", setting.Deci))
                Else
                    lastLine = "-"
                End If
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(605 + (90 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)
                ' The grand cash total builds up across every page of the job and is only printed
                ' and cleared on the last page.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled bill shows its marker text in the Credit column. Val of that text is
                ' 0, so it adds nothing to totCr and SubCr further down.
                If repDr("final") = "** CANCEL **" Then
                    lastLine = repDr("FINAL")
                Else
                    If Val(repDr("final")) > 0 Then
                        lastLine = Format(Val(repDr("final")), "0." & New String("0", setting.Deci))
                    Else
                        lastLine = "-"
                    End If
                End If
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(705 + (90 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                If txtRemarkCond.Text <> "Not Req." Then
                    lastLine = repDr("remark")
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(800, y)
                    e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)
                End If

                ' A light grey rule is drawn 15 below each party line to separate it from its
                ' detail rows.
                p1 = New Point(50, y + 15)
                p2 = New Point(repWidth + 50, y + 15)
                e.Graphics.DrawLine(gridPen, p1, p2)

                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ' An "item" row is a detail line under a party, drawn in 8-point italic.
                Dim font1 As Font = New Font("Arial", 8, FontStyle.Italic)
                printRowCount = printRowCount + 1
                y = y + 18
                ' Appending String.Empty makes a null field print as blank. The number is
                ' right-aligned in x 50 to 100, and the text is cut to 20 characters.
                lastLine = Mid(repDr("challan") & String.Empty, 1, 20)
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(50 + (50 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                lastLine = Mid(repDr("date") & String.Empty, 1, 20)
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(110, y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                lastLine = Mid(repDr("gene1") & String.Empty, 1, 20)
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(200, y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                If Setting.Itmcode = "A" Then
                    lastLine = Mid(repDr("name"), 1, 20)
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(300, y)
                    e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)


                    lastLine = Mid(repDr("billname"), 1, 30)
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(350, y)
                    e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                Else
                    lastLine = Mid(repDr("billname"), 1, 20)
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(300, y)
                    e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)
                End If
                ' With multi-unit billing, qty is split into whole packs and a remainder. For
                ' example, qty 27 with pack 12 shows 2 (ending at 460) and 27 - 2 * 12 = 3 (ending
                ' at 510). Otherwise qty is shown once, formatted to Setting.Deci places.
                If Setting.MultiUnitBill = "Y" Then
                    lastLine = Int((Val(repDr("qty")) / repDr("pack")))
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(400 + (60 - csize.Width), y)
                    e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    lastLine = (repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")))
                Else
                    lastLine = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                End If

                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(450 + (60 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                ' Rate and amount are right-aligned to end at 600 and 700, under their headings.
                lastLine = Format(Val(repDr("rate")), "0." & New String("0", setting.Deci))
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(510 + (90 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                lastLine = Format(Val(repDr("amount")), "0." & New String("0", setting.Deci))
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font1))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(610 + (90 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font1, cBrush, cpoint)

                ' A zero othCash prints nothing, not "-", and non-zero values are drawn in bold.
                If Val(repDr("othCash") & String.Empty) = 0 Then
                    lastLine = String.Empty
                Else
                    lastLine = Format(Val(repDr("othCash") & String.Empty), "0." & New String("0", setting.Deci))
                End If
                csize = New SizeF(e.Graphics.MeasureString(lastLine, New Font("Arial", 8, FontStyle.Bold)))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(700 + (90 - csize.Width), y)
                e.Graphics.DrawString(lastLine, New Font("Arial", 8, FontStyle.Bold), cBrush, cpoint)

            ElseIf repDr("tp") = "total" Then
                ' A subtotal row is drawn only when repTotal is "Yes", with a short rule from x
                ' 450 to 800 above it. Its label, cash and final values are drawn as stored in the
                ' row, not reformatted.
                If repTotal = "Yes" Then
                    printRowCount = printRowCount + 1
                    y = y + 19
                    p1 = New Point(450, y)
                    p2 = New Point(800, y)
                    e.Graphics.DrawLine(p, p1, p2)
                    y = y + 1
                    lastLine = repDr("billname")
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(450, y)
                    e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)

                    lastLine = repDr("cash")
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    ' This subtotal ends at 695 and the next ends at 795, lining up with the job
                    ' row Cash and Credit columns.
                    cpoint = New Point(595 + (100 - csize.Width), y)
                    e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)


                    lastLine = repDr("final")
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(695 + (100 - csize.Width), y)
                    e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)
                End If
            ElseIf repDr("tp") = "itemTotal" Then

                ' An "itemTotal" row gives a quantity subtotal under a rule from x 350 to 800. It
                ' splits qty into packs and remainder the same way item rows do.
                printRowCount = printRowCount + 1
                y = y + 19
                p1 = New Point(350, y)
                p2 = New Point(800, y)
                e.Graphics.DrawLine(p, p1, p2)
                y = y + 1
                If Setting.MultiUnitBill = "Y" Then
                    lastLine = Int(Val(repDr("qty")) / repDr("pack"))
                    csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
                    cBrush = New SolidBrush(Drawing.Color.Black)
                    cpoint = New Point(400 + (60 - csize.Width), y)
                    e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)
                End If
                If Setting.MultiUnitBill = "Y" Then
                    lastLine = (repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")))
                Else
                    lastLine = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                End If
                csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
                cBrush = New SolidBrush(Drawing.Color.Black)
                cpoint = New Point(450 + (60 - csize.Width), y)
                e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)

            End If
            If printRowCount >= RowPerPage Then
                curRow = line + 1
                Exit For
            End If
        Next
        ' A full-width closing rule is drawn 25 below the last row on every page.
        y = y + 25
        p1 = New Point(50, y)
        p2 = New Point(repWidth + 50, y)
        e.Graphics.DrawLine(p, p1, p2)
        ' Whether another page follows depends only on curPage versus TotalPage. curPage is
        ' increased before the label is built, so "Continue on Page" shows the next page's number.
        ' The grand totals are held back until the last page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            y = y + 10
            cfont = New Font("Arial", 10, FontStyle.Regular)
            lastLine = "Continue on Page " & curPage
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(50 + (repWidth - csize.Width), y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)
            Exit Sub
        End If
        ' On the last page, the grand totals are drawn on one line starting at x = 450.
        y = y + 10
        lastLine = "Grand Totals : "
        csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(450, y)
        e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)


        lastLine = Format(totCash, "0." & New String("0", setting.Deci))
        csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
        cBrush = New SolidBrush(Drawing.Color.Black)
        ' The cash total ends at x = 700 and the credit total at x = 800, each right-aligned in a
        ' 100-wide slot.
        cpoint = New Point(600 + (100 - csize.Width), y)
        e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)
        ' Totals are cleared once printed so that a later print run starts from zero, not from
        ' this run's sums.
        totCash = 0

        lastLine = Format(totCr, "0." & New String("0", setting.Deci))
        csize = New SizeF(e.Graphics.MeasureString(lastLine, font2))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(700 + (100 - csize.Width), y)
        e.Graphics.DrawString(lastLine, font2, cBrush, cpoint)

        totCr = 0

        ' The closing rule under the totals is followed by the end marker, right-aligned to end at
        ' 50 + repWidth.
        y = y + 19
        p1 = New Point(50, y)
        p2 = New Point(repWidth + 50, y)
        e.Graphics.DrawLine(p, p1, p2)

        y = y + 1
        cfont = New Font("Arial", 7, FontStyle.Regular)
        lastLine = "**** End of document ****"
        csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
        cBrush = New SolidBrush(Drawing.Color.Black)
        cpoint = New Point(50 + (repWidth - csize.Width), y)
        e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)

        ' Setting.PrintReportDateTime "D" stamps the print date and "T" stamps date and time, on
        ' the same line as the end marker but at the left margin.
        If setting.PrintReportDateTime <> "N" Then
            If setting.PrintReportDateTime = "D" Then
                lastLine = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                lastLine = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            csize = New SizeF(e.Graphics.MeasureString(lastLine, cfont))
            cBrush = New SolidBrush(Drawing.Color.Black)
            cpoint = New Point(50, y)
            e.Graphics.DrawString(lastLine, cfont, cBrush, cpoint)
        End If
        ' Resetting the row and page counters lets the next print or preview start at row 1, page
        ' 1. HasMorePages = False ends the job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub

End Class
