' Draws one page of a party-wise cash and credit summary from the rows of repDt onto a print page.
' Each page gets a centred company header, a column header, the body rows, and then either a
' continuation note or the grand totals. The method is meant to be called once per page: it
' resumes at the form field curRow, stops after RowPerPage counted lines, and sets e.HasMorePages
' while curPage is below TotalPage. Cash and credit amounts build up in totCash and totCr across
' all pages and are printed and cleared only on the last page, after which curRow and curPage
' return to 1 for the next print run. Columns sit at fixed x positions, and the right edge widens
' when the remark column is shown.
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each text item is measured with MeasureString first so that right-aligned values can start
    ''' at the column's right edge minus the text width; for example a 40-unit-wide amount in the
    ''' credit column, which ends at 795, starts at 755. Point takes whole numbers, so the Double
    ''' coordinates are converted to integers on each New Point.
    ''' </summary>
    Public Sub report_PartySummeryPrint(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim stg As String = String.Empty
        Dim RectLeft As Double
        Dim RectTop As Double
        Dim RectWidth As Double
        Dim RectHeight As Double
        Dim MyPen, MyPenLight As Pen
        ' The light gray hairline pen draws the faint separators under each party row; MyPen,
        ' created further down, draws the black rules.
        MyPenLight = New Pen(Drawing.Color.LightGray, 0.01)
        Dim MyBrush As Brush
        Dim A1 As Point, A2 As Point
        Dim L1 As GraphicsUnit
        Dim FontTitle, FontHead, FontTblHead, FontTbl, FontSubTot As Font
        Dim FontSize As SizeF

        Dim RectPrintPage As Double
        Dim prtpagestring As String = String.Empty
        ' The usable width is 750 units from the left margin at 50, so rules end at x = 800; when
        ' remarks are requested it grows to 1080 (rules end at 1130) to leave room for remarks
        ' drawn from x = 800.
        RectPrintPage = 750
        If txtRemarkCond.Text <> "Not Req." Then RectPrintPage = 1080

        ' The page counter is printed only for multi-page reports, at y = 10, right-aligned so its
        ' end meets 50 + RectPrintPage; with width 750 and a 120-wide text it starts at x = 680.
        If TotalPage > 1 Then
            prtpagestring = "Page : " & curPage & " of " & TotalPage

            FontTitle = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTitle)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point((50 + (RectPrintPage - FontSize.Width)), 10)
            e.Graphics.DrawString(prtpagestring, FontTitle, MyBrush, A1)
        End If
        ' RectTop is the running y position: the company name sits at 30, the address lines at 70
        ' and 90, the phone at 110, the report title at 140 and the first rule at 160.
        RectTop = 30
        FontTitle = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        FontSize = e.Graphics.MeasureString(compname, FontTitle)
        MyBrush = New SolidBrush(Color.Blue)
        ' Header lines are centred on x = 50 + (RectPrintPage + 50) / 2, which is 450 for the 750
        ' width; a 300-wide company name starts at 50 + (800 - 300) / 2 = 300.
        A1 = New Point(50 + (RectPrintPage + 50 - FontSize.Width) / 2, RectTop)
        e.Graphics.DrawString(compname, FontTitle, MyBrush, A1)

        FontHead = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        RectTop = RectTop + 40
        FontSize = e.Graphics.MeasureString(companyadd, FontHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(50 + (RectPrintPage + 50 - FontSize.Width) / 2, RectTop)
        e.Graphics.DrawString(companyadd, FontHead, MyBrush, A1)

        RectTop = RectTop + 20
        FontSize = e.Graphics.MeasureString(companyadd1, FontHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(50 + (RectPrintPage + 50 - FontSize.Width) / 2, RectTop)
        e.Graphics.DrawString(companyadd1, FontHead, MyBrush, A1)

        RectTop = RectTop + 20
        FontSize = e.Graphics.MeasureString(compphon, FontHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(50 + (RectPrintPage + 50 - FontSize.Width) / 2, RectTop)
        e.Graphics.DrawString(compphon, FontHead, MyBrush, A1)

        FontHead = New System.Drawing.Font("Courier New", 12, FontStyle.Regular)
        RectTop = RectTop + 30
        ' The report title joins the report format text with the from and to dates, written
        ' day-month-year.
        prtpagestring = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        FontHead = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        FontSize = e.Graphics.MeasureString(prtpagestring, FontHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(50 + (RectPrintPage + 50 - FontSize.Width) / 2, RectTop)
        e.Graphics.DrawString(prtpagestring, FontHead, MyBrush, A1)

        MyPen = New Pen(Drawing.Color.Black, 1)
        RectTop = RectTop + 20
        A1 = New Point(50, RectTop)
        A2 = New Point(RectPrintPage + 50, RectTop)
        e.Graphics.DrawLine(MyPen, A1, A2)

        RectTop = RectTop + 10

        FontTblHead = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        prtpagestring = "Party Name"
        FontSize = e.Graphics.MeasureString(prtpagestring, FontTblHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(50, RectTop)
        e.Graphics.DrawString(prtpagestring, FontTblHead, MyBrush, A1)

        prtpagestring = "Station"
        FontSize = e.Graphics.MeasureString(prtpagestring, FontTblHead)
        MyBrush = New SolidBrush(Color.Black)
        ' The station column starts at x = 430, leaving the space from 50 for the party name.
        A1 = New Point(430, RectTop)
        e.Graphics.DrawString(prtpagestring, FontTblHead, MyBrush, A1)

        prtpagestring = "Cash"
        FontSize = e.Graphics.MeasureString(prtpagestring, FontTblHead)
        MyBrush = New SolidBrush(Color.Black)
        ' Cash and Credit headings are right-aligned to x = 695 and 795, the same right edges used
        ' for the amounts in the party rows.
        A1 = New Point(605 + (90 - FontSize.Width), RectTop)
        e.Graphics.DrawString(prtpagestring, FontTblHead, MyBrush, A1)


        prtpagestring = "Credit"
        FontSize = e.Graphics.MeasureString(prtpagestring, FontTblHead)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(705 + (90 - FontSize.Width), RectTop)
        e.Graphics.DrawString(prtpagestring, FontTblHead, MyBrush, A1)

        If txtRemarkCond.Text <> "Not Req." Then
            prtpagestring = "Remark"
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTblHead)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(800, RectTop)
            e.Graphics.DrawString(prtpagestring, FontTblHead, MyBrush, A1)
        End If

        ' The product sub-header is drawn only when repItem is "Yes", although item rows in the
        ' body are also printed in "Batch" mode.
        If repItem = "Yes" Then
            RectTop = RectTop + 20
            FontTbl = New System.Drawing.Font("Arial", 10, FontStyle.Italic)
            ' With item codes shown (Itmcode "A"), the code takes x = 50 and the description moves
            ' to 150; otherwise the description starts at 80.
            If Setting.Itmcode = "A" Then
                prtpagestring = "Code"
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(50, RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                prtpagestring = "Product Description"
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(150, RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
            Else
                prtpagestring = "Product Description"
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(80, RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
            End If

            ' Companies whose comptype contains "OPTICAL" get the eye prescription heading; all
            ' others use the configured batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                prtpagestring = "Eye/Sph/Cyl/Axis/Add"
            Else
                prtpagestring = Setting.BatchHeading
            End If

            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(380, RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

            prtpagestring = "Qty"
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(540 + (60 - FontSize.Width), RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

            prtpagestring = "Rate"
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(595 + (100 - FontSize.Width), RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

            prtpagestring = "Amount"
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(695 + (100 - FontSize.Width), RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
        Else
            ' Both branches advance 20, so the header rule lands at the same height whether or not
            ' the sub-header row is printed.
            RectTop = RectTop + 20
        End If

        RectTop = RectTop + 15
        A1 = New Point(50, RectTop)
        A2 = New Point(RectPrintPage + 50, RectTop)
        e.Graphics.DrawLine(MyPen, A1, A2)
        ' Stepping back 10 after the rule means the first body row, which adds 18, lands 8 units
        ' below it: the rule is at 205 and the first row at 213.
        RectTop = RectTop - 10
        FontSubTot = New System.Drawing.Font("Arial", 12, FontStyle.Bold)

        ' cnt counts only lines that are actually drawn, so rows of other types, item rows when
        ' repItem is neither "Yes" nor "Batch", and total rows when repTotal is not "Yes" use up
        ' no page space.
        Dim cnt As Integer = 0
        ' curRow is 1-based, hence Rows(i - 1); the loop runs to the last row unless the page
        ' fills first.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' The tp column selects the layout: job is a party line, item a product line, total a
            ' subtotal line and itemTotal a quantity subtotal.
            If repDr("tp") = "job" Then
                FontTbl = New System.Drawing.Font("Arial", 9, FontStyle.Bold)
                cnt = cnt + 1
                RectTop = RectTop + 18
                ' The party name is cut to 50 characters and the station to 12 to keep them inside
                ' their columns; a DBNull city prints as blank.
                prtpagestring = Mid(repDr("lname"), 1, 50)
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(50, RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                If Not IsDBNull(repDr("city")) Then
                    prtpagestring = Mid(repDr("city"), 1, 12)
                Else
                    prtpagestring = ""
                End If
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(430, RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                ' Zero or negative cash is shown as a dash but is still added to the sums below.
                ' The format has Setting.Deci zeros after the point, so with Deci = 2 it is "0.00"
                ' and 1234.5 prints as 1234.50.
                If Val(repDr("cash")) > 0 Then
                    prtpagestring = Format(Val(repDr("cash")), "0." & StrDup(Setting.Deci, "0"))
                Else
                    prtpagestring = "-"
                End If
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(605 + (90 - FontSize.Width), RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled entry prints the cancel marker text itself; Val of that text is 0,
                ' so it adds nothing to totCr or SubCr.
                If repDr("final") = "** CANCEL **" Then
                    prtpagestring = repDr("FINAL")
                ElseIf Val(repDr("final")) > 0 Then
                    prtpagestring = Format(Val(repDr("final")), "0." & StrDup(Setting.Deci, "0"))
                Else
                    prtpagestring = "-"
                End If
                FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(705 + (90 - FontSize.Width), RectTop)
                e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                If txtRemarkCond.Text <> "Not Req." Then
                    ' The remark text is printed from x = 800, inside the extra width that the
                    ' 1080 setting provides.
                    prtpagestring = repDr("remark")
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(800, RectTop)
                    e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                End If

                ' A light rule 15 units under the text separates this party from the next line.
                A1 = New Point(50, RectTop + 15)
                A2 = New Point(RectPrintPage + 50, RectTop + 15)
                e.Graphics.DrawLine(MyPenLight, A1, A2)
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then
                If repItem = "Yes" Or repItem = "Batch" Then
                    FontTbl = New System.Drawing.Font("Arial", 8, FontStyle.Italic)
                    cnt = cnt + 1
                    RectTop = RectTop + 18
                    If Setting.Itmcode = "A" Then
                        ' Item codes are cut to 20 characters and descriptions to 30 when the code
                        ' column is present, or to 20 when the description starts at 80.
                        prtpagestring = Mid(repDr("name"), 1, 20)
                        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                        MyBrush = New SolidBrush(Color.Black)
                        A1 = New Point(50, RectTop)
                        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                        prtpagestring = Mid(repDr("billname"), 1, 30)
                        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                        MyBrush = New SolidBrush(Color.Black)
                        A1 = New Point(150, RectTop)
                        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                    Else

                        prtpagestring = Mid(repDr("billname"), 1, 20)
                        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                        MyBrush = New SolidBrush(Color.Black)
                        A1 = New Point(80, RectTop)
                        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                    End If
                    ' The batch column is filled only in "Batch" mode. Optical rows join sph, cyl,
                    ' axis and addi with slashes; other rows show the batch value, where & with
                    ' String.Empty turns a DBNull batch into empty text.
                    If repItem = "Batch" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            prtpagestring = repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        Else
                            prtpagestring = repDr("batch") & String.Empty
                        End If

                        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                        MyBrush = New SolidBrush(Color.Black)
                        A1 = New Point(380, RectTop)
                        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                    End If
                    ' In multi-unit billing the quantity is split into whole packs, right-aligned
                    ' at 560, and the loose remainder at 600; for example, qty 25 with pack 12
                    ' gives 2 packs and 1 loose.
                    If Setting.MultiUnitBill = "Y" Then 'per box qty
                        prtpagestring = Int(Val(repDr("qty")) / repDr("pack"))
                        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                        MyBrush = New SolidBrush(Color.Black)
                        A1 = New Point(500 + (60 - FontSize.Width), RectTop)
                        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                    End If
                    If Setting.MultiUnitBill = "Y" Then
                        ' The remainder is qty minus whole packs times pack size; without
                        ' multi-unit billing the full quantity is shown with the configured
                        ' decimals.
                        prtpagestring = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                    Else
                        prtpagestring = Format(Val(repDr("qty")), "0." & StrDup(Setting.Deci, "0"))
                    End If
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(540 + (60 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                    ' Rate and amount are right-aligned to 695 and 795 with the configured number
                    ' of decimals.
                    prtpagestring = Format(Val(repDr("rate")), "0." & StrDup(Setting.Deci, "0"))
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(595 + (100 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)

                    prtpagestring = Format(Val(repDr("amount")), "0." & StrDup(Setting.Deci, "0"))
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(695 + (100 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
                End If
            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows print the stored billname, cash and final values as text, without
                ' reformatting, under a black rule from 450 to 800, and add nothing to the grand
                ' totals.
                If repTotal = "Yes" Then
                    cnt = cnt + 1
                    RectTop = RectTop + 19
                    A1 = New Point(450, RectTop)
                    A2 = New Point(800, RectTop)
                    e.Graphics.DrawLine(MyPen, A1, A2)
                    RectTop = RectTop + 1

                    prtpagestring = repDr("billname")
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(450, RectTop)
                    e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)

                    prtpagestring = repDr("cash")
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(595 + (100 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)

                    prtpagestring = repDr("final")
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(695 + (100 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)

                End If
            ElseIf repDr("tp") = "itemTotal" Then
                ' Quantity subtotals are always printed and counted, regardless of repItem and
                ' repTotal.
                cnt = cnt + 1
                RectTop = RectTop + 19
                A1 = New Point(450, RectTop)
                A2 = New Point(800, RectTop)
                e.Graphics.DrawLine(MyPen, A1, A2)
                RectTop = RectTop + 1

                If Setting.MultiUnitBill = "Y" Then 'per box qty
                    prtpagestring = Int(Val(repDr("qty")) / repDr("pack"))
                    FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
                    MyBrush = New SolidBrush(Color.Black)
                    A1 = New Point(500 + (60 - FontSize.Width), RectTop)
                    e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    prtpagestring = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                Else
                    prtpagestring = Format(Val(repDr("qty")), "0." & StrDup(Setting.Deci, "0"))
                End If
                FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
                MyBrush = New SolidBrush(Color.Black)
                A1 = New Point(540 + (60 - FontSize.Width), RectTop)
                e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)

            End If

            ' When the page holds RowPerPage counted lines, curRow moves past the current row so
            ' the next call begins with the following one.
            If cnt >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        RectTop = RectTop + 25
        A1 = New Point(50, RectTop)
        A2 = New Point(RectPrintPage + 50, RectTop)
        e.Graphics.DrawLine(MyPen, A1, A2)

        ' Whether another page follows depends only on curPage against TotalPage, not on whether
        ' rows remain. Returning here keeps the grand totals for the last page: with TotalPage 3,
        ' pages 1 and 2 end with a continue note and page 3 with the totals.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            RectTop = RectTop + 10
            FontTbl = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            prtpagestring = "Continue on Page " & curPage
            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(50 + (RectPrintPage - FontSize.Width), RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
            Exit Sub
        End If

        RectTop = RectTop + 10
        prtpagestring = "Grand Totals : "
        FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(450, RectTop)
        e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)

        ' Grand totals use right edges 700 and 800, and each sum is cleared right after drawing so
        ' a later print run starts from zero.
        prtpagestring = Format(totCash, "0." & StrDup(Setting.Deci, "0"))
        FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(600 + (100 - FontSize.Width), RectTop)
        e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)
        totCash = 0

        prtpagestring = Format(totCr, "0." & StrDup(Setting.Deci, "0"))
        FontSize = e.Graphics.MeasureString(prtpagestring, FontSubTot)
        MyBrush = New SolidBrush(Color.Black)
        A1 = New Point(700 + (100 - FontSize.Width), RectTop)
        e.Graphics.DrawString(prtpagestring, FontSubTot, MyBrush, A1)
        totCr = 0

        RectTop = RectTop + 19
        A1 = New Point(50, RectTop)
        A2 = New Point(RectPrintPage + 50, RectTop)
        e.Graphics.DrawLine(MyPen, A1, A2)


        RectTop = RectTop + 1
        FontTbl = New System.Drawing.Font("Arial", 7, FontStyle.Regular)

        ' The end marker is right-aligned on the same line as the optional print stamp at the
        ' left.
        prtpagestring = "**** End of document ****"
        FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
        MyBrush = New SolidBrush(Color.Black)

        A1 = New Point(50 + (RectPrintPage - FontSize.Width), RectTop)
        e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)


        ' "D" stamps the date and "T" the date and time; any other value except "N" leaves
        ' prtpagestring holding the end marker, which is then drawn again at the left.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                prtpagestring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                prtpagestring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            FontSize = e.Graphics.MeasureString(prtpagestring, FontTbl)
            MyBrush = New SolidBrush(Color.Black)
            A1 = New Point(50, RectTop)
            e.Graphics.DrawString(prtpagestring, FontTbl, MyBrush, A1)
        End If

        ' Resetting the paging fields and clearing HasMorePages ends the job and lets the next
        ' print start at row 1, page 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False

    End Sub

End Class
