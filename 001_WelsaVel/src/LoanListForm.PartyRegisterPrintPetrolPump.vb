' Prints one page of a register of parties, each with its cash and credit entries and the item
' lines under it. It works as a PrintPage handler, so the print document calls it once per page.
' Each call draws the company header, a dated title and two rows of column headings, then walks
' repDt from curRow, drawing each row by its tp type until RowPerPage counted rows are used.
' Form-level state carries between calls: curRow and curPage say where to resume, and totCash,
' totCr, subCash and SubCr add up amounts across pages. On the last page it prints grand totals,
' clears totCash and totCr, and resets curRow and curPage to 1.
Imports System.Drawing.Printing

Partial Public Class LoanListForm
    Inherits Form

    ''' <summary>
    ''' Positions are in page units from the top-left. Text is placed with Point, so Double
    ''' coordinates are rounded to whole units. Reads repDt, curRow, curPage, TotalPage, RowPerPage
    ''' and repTotal, which hold the paging and data state shared across calls.
    ''' </summary>
    Public Sub report_PartyRegisterPrint_PetrolPump(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim fldr As String = String.Empty
        Dim ypos As Double
        Dim pn As Pen
        Dim sn As New Pen(Color.LightGray, 0.01F)
        Dim sb As SolidBrush
        Dim p1, p2 As Point
        Dim f9, f10, f11 As Font
        Dim sz As SizeF
        Dim prnStr As String = String.Empty
        ' The report's right edge is lrMargin + 50. That is 800 normally and 1130 when the remark
        ' column is printed, so the rules and right-aligned texts widen with it.
        Dim lrMargin As Double = 750
        If txtRemarkCond.Text <> "Not Req." Then lrMargin = 1080

        ' The page number appears only on multi-page reports, right-aligned to end at lrMargin +
        ' 50. For example, with lrMargin 750 and text 120 wide, x = 50 + 630 = 680, so it ends at
        ' 800.
        If TotalPage > 1 Then
            prnStr = "Page : " & curPage & " of " & TotalPage
            f9 = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
            sb = New SolidBrush(Color.Black)
            Dim topLeft As New Point(50 + (lrMargin - sz.Width), 10)
            e.Graphics.DrawString(prnStr, f9, sb, topLeft)
        End If
        ypos = 30 : f9 = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, f9))
        sb = New SolidBrush(Color.Blue)
        ' The x position is half the space left after the text, plus 50. With lrMargin 750 and a
        ' name 300 wide, x = 50 + (800 - 300) / 2 = 300. The address, phone and title lines below
        ' use the same formula.
        Dim tl As Point = New Point(50 + ((lrMargin + 50) - sz.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.compname, f9, sb, tl)

        f9 = New Font("Arial", 10, FontStyle.Regular) : ypos += 40
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50 + ((lrMargin + 50) - sz.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.companyadd, f9, sb, tl)

        ypos += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50 + ((lrMargin + 50) - sz.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, f9, sb, tl)

        ypos += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50 + ((lrMargin + 50) - sz.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.compphon, f9, sb, tl)

        f9 = New Font("Courier New", 12, FontStyle.Regular) : ypos += 30
        ' The title is repFormat followed by the report's date range in day-month-year form.
        prnStr = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        f9 = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50 + ((lrMargin + 50) - sz.Width) / 2, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        pn = New Pen(Color.Black, 1)
        ' This rule spans the full report width, from 50 to lrMargin + 50.
        ypos += 20 : p1 = New Point(50, ypos) : p2 = New Point(lrMargin + 50, ypos)
        e.Graphics.DrawLine(pn, p1, p2)

        ' The first heading row labels the party-level (job) rows, and its x positions match those
        ' used when job rows are drawn below.
        ypos += 10 : f9 = New Font("Courier New", 12, FontStyle.Bold)
        prnStr = "Party Name" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Station" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(330, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Cash" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        ' The text is right-aligned in a 90-unit slot: x = 605 + (90 - width) makes it end at 695.
        ' Credit likewise ends at 795.
        tl = New Point(605 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Credit" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(705 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        ' The remark heading sits at x 800, past the default 750 width, which is why lrMargin
        ' grows to 1080 when remarks are wanted.
        If txtRemarkCond.Text <> "Not Req." Then
            prnStr = "Remark" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
            sb = New SolidBrush(Color.Black)
            tl = New Point(800, ypos)
            e.Graphics.DrawString(prnStr, f9, sb, tl)
        End If

        ' The second heading row, in italics, labels the item rows drawn under each party.
        ypos += 20 : f9 = New Font("Arial", 10, FontStyle.Italic)
        prnStr = "Number" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(50, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Date" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(110, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Vehicle No." : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(200, ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        ' When Setting.Itmcode is "A", the product heading splits into a Code column at 300 and a
        ' Description column at 350. Otherwise one heading sits at 300.
        If Setting.Itmcode = "A" Then
            prnStr = "Code" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
            sb = New SolidBrush(Color.Black)
            tl = New Point(300, ypos)
            e.Graphics.DrawString(prnStr, f9, sb, tl)

            prnStr = "Description" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
            sb = New SolidBrush(Color.Black)
            tl = New Point(350, ypos)
            e.Graphics.DrawString(prnStr, f9, sb, tl)
        Else
            prnStr = "Product Description" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
            sb = New SolidBrush(Color.Black)
            tl = New Point(300, ypos)
            e.Graphics.DrawString(prnStr, f9, sb, tl)
        End If

        ' Qty ends at 510, Rate at 600, Amount at 700 and Cash at 790, the same right edges the
        ' item rows use.
        prnStr = "Qty" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(450 + (60 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Rate" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(510 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Amount" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(610 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        prnStr = "Cash" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
        sb = New SolidBrush(Color.Black)
        tl = New Point(700 + (90 - sz.Width), ypos)
        e.Graphics.DrawString(prnStr, f9, sb, tl)

        ypos += 15 : p1 = New Point(50, ypos) : p2 = New Point(lrMargin + 50, ypos)
        e.Graphics.DrawLine(pn, p1, p2)

        ' The position steps back 10 because each row adds 18 before drawing, so the first row
        ' sits 8 below the heading rule. f10, set here, is the bold font for total rows and grand
        ' totals.
        ypos -= 10 : f10 = New Font("Arial", 12, FontStyle.Bold)
        ' Row counts the rows drawn on this page and is compared with RowPerPage to end the page.
        Dim Row As Integer = 0
        Dim rowBrush As New SolidBrush(Color.Black)
        Dim jobFont As New Font("Arial", 9, FontStyle.Bold)
        Dim itemFont As New Font("Arial", 8, FontStyle.Italic)
        Dim cashFont As New Font("Arial", 8, FontStyle.Bold)
        ' curRow is 1-based, hence Rows(i - 1). If curRow is beyond the row count, the loop draws
        ' nothing.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A job row carries a party. The name is cut to 30 characters and the station (city)
            ' to 12, followed by cash, credit, an optional remark and a light grey separator.
            If repDr("tp") = "job" Then
                f9 = jobFont
                Row += 1 : ypos += 18 : prnStr = Mid(repDr("lname"), 1, 30) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
                sb = rowBrush
                tl = New Point(50, ypos)
                e.Graphics.DrawString(prnStr, f9, sb, tl)

                If Not IsDBNull(repDr("city")) Then
                    prnStr = Mid(repDr("city"), 1, 12)
                Else
                    prnStr = ""
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
                sb = rowBrush
                tl = New Point(330, ypos)
                e.Graphics.DrawString(prnStr, f9, sb, tl)

                ' Zero or negative cash prints as a dash. Setting.Deci sets the decimal places:
                ' Deci 2 gives format 0.00, so 1234.5 prints as 1234.50.
                If Val(repDr("cash")) > 0 Then
                    prnStr = Format(Val(repDr("cash")), "0." + New String("0", Setting.Deci))
                Else
                    prnStr = "-"
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
                sb = rowBrush
                tl = New Point(605 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f9, sb, tl)
                ' Both the grand total and the subtotal take the raw value, including values that
                ' printed as a dash.
                totCash += Val(repDr("cash")) : subCash += Val(repDr("cash"))

                ' A cancelled entry shows its marker text instead of an amount. Val of that text
                ' is 0, so it adds nothing to totCr and SubCr below.
                If repDr("final") = "** CANCEL **" Then
                    prnStr = repDr("FINAL")
                Else
                    If Val(repDr("final")) > 0 Then
                        prnStr = Format(Val(repDr("final")), "0." + New String("0", Setting.Deci))
                    Else
                        prnStr = "-"
                    End If
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
                sb = rowBrush
                tl = New Point(705 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f9, sb, tl)

                If txtRemarkCond.Text <> "Not Req." Then
                    ' Appending String.Empty lets a DBNull remark print as an empty string.
                    prnStr = repDr("remark") & String.Empty
                    sz = New SizeF(e.Graphics.MeasureString(prnStr, f9))
                    sb = rowBrush
                    tl = New Point(800, ypos)
                    e.Graphics.DrawString(prnStr, f9, sb, tl)
                End If

                ' The grey separator sits 15 below the row's top, just under its text.
                p1 = New Point(50, ypos + 15) : p2 = New Point(lrMargin + 50, ypos + 15)
                e.Graphics.DrawLine(sn, p1, p2)
                totCr += Val(repDr("final")) : SubCr += Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then
                f11 = itemFont
                Row += 1 : ypos += 18 : prnStr = Mid(repDr("challan") & String.Empty, 1, 20) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(50, ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                prnStr = Mid(repDr("date") & String.Empty, 1, 20) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(110, ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                prnStr = Mid(repDr("gene1") & String.Empty, 1, 20) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(200, ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                If Setting.Itmcode = "A" Then
                    prnStr = Mid(repDr("name"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                    sb = rowBrush
                    tl = New Point(300, ypos)
                    e.Graphics.DrawString(prnStr, f11, sb, tl)

                    prnStr = Mid(repDr("billname"), 1, 30) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                    sb = rowBrush
                    tl = New Point(350, ypos)
                    e.Graphics.DrawString(prnStr, f11, sb, tl)
                Else
                    prnStr = Mid(repDr("billname"), 1, 20)
                    sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                    sb = rowBrush
                    tl = New Point(300, ypos)
                    e.Graphics.DrawString(prnStr, f11, sb, tl)
                End If

                ' With multi-unit billing, the quantity splits into whole packs and a loose
                ' remainder. For qty 25 with pack 12, the 2 packs are right-aligned to end at 560,
                ' and 25 - 2 * 12 = 1 loose unit ends at 510.
                If Setting.MultiUnitBill = "Y" Then
                    prnStr = Int(Val(repDr("qty")) / repDr("pack"))
                    sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                    sb = rowBrush
                    tl = New Point(500 + (60 - sz.Width), ypos)
                    e.Graphics.DrawString(prnStr, f11, sb, tl)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    prnStr = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    prnStr = Format(Val(repDr("qty")), "0." + New String("0", Setting.Deci))
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(450 + (60 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                prnStr = Format(Val(repDr("rate")), "0." + New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(510 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                prnStr = Format(Val(repDr("amount")), "0." + New String("0", Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
                sb = rowBrush
                tl = New Point(610 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f11, sb, tl)

                ' othCash prints only when it is non-zero, in the bold cashFont, ending at 790
                ' under the second Cash heading.
                If Val(repDr("othCash") & String.Empty) = 0 Then
                    prnStr = String.Empty
                Else
                    prnStr = Format(Val(repDr("othCash") & String.Empty), "0." + New String("0", Setting.Deci))
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, cashFont))
                sb = rowBrush
                tl = New Point(700 + (90 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, cashFont, sb, tl)
            ElseIf repDr("tp") = "total" Then
                ' Total rows are drawn, and counted toward RowPerPage, only when repTotal is
                ' "Yes"; skipped ones take no space. Their cash and final values print as stored,
                ' without Deci formatting.
                If repTotal = "Yes" Then
                    ' A short rule from 450 to 800 runs above the total figures. The extra 1 unit
                    ' afterwards keeps the text off the line.
                    Row += 1 : ypos += 19 : p1 = New Point(450, ypos) : p2 = New Point(800, ypos)
                    e.Graphics.DrawLine(pn, p1, p2) : ypos += 1
                    prnStr = repDr("billname") : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                    sb = rowBrush
                    tl = New Point(450, ypos)
                    e.Graphics.DrawString(prnStr, f10, sb, tl)

                    prnStr = repDr("cash") : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                    sb = rowBrush
                    tl = New Point(595 + (100 - sz.Width), ypos)
                    e.Graphics.DrawString(prnStr, f10, sb, tl)

                    prnStr = repDr("final") : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                    sb = rowBrush
                    tl = New Point(695 + (100 - sz.Width), ypos)
                    e.Graphics.DrawString(prnStr, f10, sb, tl)
                End If
            ElseIf repDr("tp") = "itemTotal" Then
                ' Item total rows are always drawn and counted. In multi-unit mode the packs end
                ' at 460, and the loose or plain quantity ends at 510.
                Row += 1 : ypos += 19 : p1 = New Point(350, ypos) : p2 = New Point(800, ypos)
                e.Graphics.DrawLine(pn, p1, p2) : ypos += 1

                If Setting.MultiUnitBill = "Y" Then
                    prnStr = Int(Val(repDr("qty")) / repDr("pack"))
                    sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                    sb = rowBrush
                    tl = New Point(400 + (60 - sz.Width), ypos)
                    e.Graphics.DrawString(prnStr, f10, sb, tl)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    prnStr = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    prnStr = Format(Val(repDr("qty")), "0." + New String("0", Setting.Deci))
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                sb = rowBrush
                tl = New Point(450 + (60 - sz.Width), ypos)
                e.Graphics.DrawString(prnStr, f10, sb, tl)
            End If
            ' Once RowPerPage rows are drawn, curRow saves the next row for the following call.
            ' Whether another page follows is decided below by curPage and TotalPage, not by
            ' whether rows remain.
            If Row >= RowPerPage Then
                curRow = i + 1 : Exit For
            End If
        Next
        rowBrush.Dispose()
        jobFont.Dispose()
        itemFont.Dispose()
        cashFont.Dispose()
        sn.Dispose()

        ' The closing rule sits 25 below the last drawn row.
        ypos += 25 : p1 = New Point(50, ypos) : p2 = New Point(lrMargin + 50, ypos)
        e.Graphics.DrawLine(pn, p1, p2)
        ' Requests another PrintPage call and advances curPage first, so the note names the coming
        ' page.
        If curPage < TotalPage Then
            e.HasMorePages = True : curPage += 1
            ypos += 10 : f11 = New Font("Arial", 10, FontStyle.Regular)
            prnStr = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(prnStr, f11))
            sb = New SolidBrush(Color.Black)
            Dim topLeft As New Point(50 + (lrMargin - sz.Width), ypos)
            e.Graphics.DrawString(prnStr, f11, sb, topLeft)
        Else
            ' On the last page, the grand totals use totCash and totCr gathered over every page of
            ' this print. Each is then set to 0 so a reprint starts from zero; subCash and SubCr
            ' are not reset here.
            ypos += 10 : prnStr = "Grand Totals : " : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
            sb = New SolidBrush(Color.Black)
            tl = New Point(450, ypos)
            e.Graphics.DrawString(prnStr, f10, sb, tl)
            prnStr = Format(totCash, "0." + New String("0", Setting.Deci)) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
            sb = New SolidBrush(Color.Black)
            tl = New Point(600 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(prnStr, f10, sb, tl)
            totCash = 0
            prnStr = Format(totCr, "0." + New String("0", Setting.Deci)) : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
            sb = New SolidBrush(Color.Black)
            tl = New Point(700 + (100 - sz.Width), ypos)
            e.Graphics.DrawString(prnStr, f10, sb, tl)
            totCr = 0
            ypos += 19 : p1 = New Point(50, ypos) : p2 = New Point(lrMargin + 50, ypos) : e.Graphics.DrawLine(pn, p1, p2) : ypos += 1

            f10 = New Font("Arial", 7, FontStyle.Regular)
            prnStr = "**** End of document ****" : sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
            sb = New SolidBrush(Color.Black)
            Dim topLeft As New Point(50 + (lrMargin - sz.Width), ypos)
            e.Graphics.DrawString(prnStr, f10, sb, topLeft)
            ' For Setting.PrintReportDateTime, "D" prints the date, "T" the date and time, and "N"
            ' nothing. The stamp goes at the left margin on the same line as the right-aligned end
            ' marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prnStr = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnStr = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(prnStr, f10))
                sb = New SolidBrush(Color.Black)
                tl = New Point(50, ypos)
                e.Graphics.DrawString(prnStr, f10, sb, tl)
            End If

            ' Resets the paging state so the next print of this report starts again at the first
            ' row and page.
            curRow = 1 : curPage = 1 : e.HasMorePages = False
        End If
        pn.Dispose()
    End Sub
End Class
