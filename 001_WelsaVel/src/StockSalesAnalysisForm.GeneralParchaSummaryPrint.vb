' Draws one page of a stock summary report each time it handles a print page event, and is called
' again for every later page while it sets HasMorePages. It shares form-level state with the rest
' of the class: curRow and curPage mark where the next page resumes, repDt supplies the report
' rows, dt lists the stores whose per-store columns are read from each row, and running totals
' such as opeQtot accumulate across pages. Each page draws a centred company heading and column
' headings, then report rows until rowPerPage lines are used. It ends with either a Sub Total and
' a continuation note, or, on the last page, a Net Total followed by a reset of all shared state
' for the next print run.
Imports System.Drawing.Printing

Partial Public Class StockSalesAnalysisForm
    Inherits Form

    ''' <summary>
    ''' Expects curRow to be a 1-based row position into repDt and the running totals to hold only
    ''' what earlier pages of this run added; the final-page branch restores both, so consecutive
    ''' print runs start clean without outside help.
    ''' </summary>
    Public Sub GeneralParcha_Summary_Print(sender As Object, e As PrintPageEventArgs)

        Dim w As Double = 0
        Dim y As Double
        Dim columnX As Double = 0
        Dim ln1 As String = String.Empty

        Dim br1 As SolidBrush
        Dim pt1 As Point
        Dim fnt, fnt1 As Font
        Dim fntS As SizeF
        Dim pageLabel As String = String.Empty

        ' The report width sets the horizontal span of every rule and right-aligned label, which
        ' run from x=50 to x=w+50, so the wider 1070 layout is used only when the type is exactly
        ' "Qty & Value".
        If txtReportType.Text = "Qty & Value" Then
            w = 1070
        Else
            w = 740
        End If

        'page No
        If totalPage > 1 Then
            ' The page counter is drawn only for multi-page reports, since "Page : 1 of 1" adds
            ' nothing.
            pageLabel = "Page : " & curPage & " of " & totalPage
            fnt1 = New Font("Courier New", 10, FontStyle.Regular)
            fntS = e.Graphics.MeasureString(pageLabel, fnt1)
            br1 = New SolidBrush(Color.Black)
            ' Right-aligns the label to the right margin at w+50: with w=740 and a measured width
            ' of 120, x = 50 + 620 = 670, so the text ends at 790.
            pt1 = New Point(50 + (w - fntS.Width), 10)
            e.Graphics.DrawString(pageLabel, fnt1, br1, pt1)
        End If

        ' The heading block starts at 30, below the page counter drawn at 10.
        y = 30

        'frst print company name
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        fntS = e.Graphics.MeasureString(compname, fnt)
        br1 = New SolidBrush(Color.Blue)
        ' Centres the name across the report width: with w=740 and a text width of 300, x = 50 +
        ' (440 / 2) = 270.
        pt1 = New Point(50 + (w - fntS.Width) / 2, y)
        e.Graphics.DrawString(compname, fnt, br1, pt1)

        'after print company adds
        fnt1 = New Font("Arial", 10, FontStyle.Regular)
        y += 40
        fntS = e.Graphics.MeasureString(companyadd, fnt1)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (w - fntS.Width) / 2, y)
        e.Graphics.DrawString(companyadd, fnt1, br1, pt1)

        y += 20
        fntS = e.Graphics.MeasureString(companyAdd1, fnt1)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (w - fntS.Width) / 2, y)
        e.Graphics.DrawString(companyAdd1, fnt1, br1, pt1)


        y += 20
        fntS = e.Graphics.MeasureString(compphon, fnt1)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (w - fntS.Width) / 2, y)
        e.Graphics.DrawString(compphon, fnt1, br1, pt1)

        y += 20
        ' The title shows the report's date range in day-month-year form, both dates taken from
        ' form-level fields.
        pageLabel = "STOCK SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt1 = New Font("Courier New", 14, FontStyle.Bold)
        fntS = e.Graphics.MeasureString(pageLabel, fnt1)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (w - fntS.Width) / 2, y)
        e.Graphics.DrawString(pageLabel, fnt1, br1, pt1)


        ''printing heading part
        Dim p As New Pen(Color.Black, 1)
        Dim pt, pt3 As Point
        y += 25

        ' A horizontal rule spanning the full report width separates the title block from the
        ' column headings.
        pt = New Point(50, y)
        pt3 = New Point(w + 50, y)
        e.Graphics.DrawLine(p, pt, pt3)

        y += 5

        fnt = New Font("Arial", 9, FontStyle.Bold)
        ln1 = "S.No."
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(50, y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        ln1 = "Description"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(120, y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        ' Numeric headings are right-aligned inside 80-unit slots starting at 370, 450, 530 and
        ' 610, so each slot ends where the next begins; a heading 40 wide at 370 lands at x = 370
        ' + 40 = 410.
        columnX = 370
        ln1 = "Opening"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 450
        ln1 = "Receive"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 530
        ln1 = "Closing"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 610
        ln1 = "Sale"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 690
        ln1 = "Sale"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        ' The sale value slot at 690 is 90 wide instead of 80, so its right edge is 780.
        pt1 = New Point(columnX + (90 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        ' The second heading line, 15 lower, completes the two-word labels such as "Opening Qty"
        ' and "Sale Value" in the same slots.
        y += 15
        columnX = 370
        ln1 = "Qty"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 450
        ln1 = "Qty"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 530
        ln1 = "Qty"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 610
        ln1 = "Qty"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (80 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        columnX = 690
        ln1 = "Value"
        fntS = e.Graphics.MeasureString(ln1, fnt)
        br1 = New SolidBrush(Color.Black)
        pt1 = New Point(columnX + (90 - fntS.Width), y)
        e.Graphics.DrawString(ln1, fnt, br1, pt1)

        y += 25
        pt = New Point(50, y)
        pt3 = New Point(w + 50, y)
        e.Graphics.DrawLine(p, pt, pt3)

        ' Pulls y back by 10 because every row adds 18 before drawing, so the first row sits 8
        ' below the rule instead of 18.
        y -= 10

        ' Counts rows drawn on this page; group, item and total rows each use one line toward
        ' rowPerPage.
        Dim linecount As Integer = 0
        fnt1 = New Font("Arial", 12, FontStyle.Bold)


        ' K is 1-based and resumes from curRow, which the previous page set to the row after its
        ' last one, hence the K - 1 index.
        For K As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(K - 1)
            ' The indexon column picks the row layout; a row with any other value draws nothing
            ' and does not count toward linecount.
            If repDr("indexon") = "group" Then
                fnt = New Font("Arial", 12, FontStyle.Regular)
                linecount += 1
                y += 18
                ' Appending an empty string turns a DBNull cell into an empty string before Mid
                ' cuts the group name to its first 34 characters.
                ln1 = Mid(repDr("billname") & "", 1, 34)
                fntS = e.Graphics.MeasureString(ln1, fnt)
                br1 = New SolidBrush(Color.Black)
                pt1 = New Point(120, y)
                e.Graphics.DrawString(ln1, fnt, br1, pt1)
            ElseIf repDr("indexon") = "item" Then
                fnt = New Font("Arial", 9, FontStyle.Regular)
                linecount += 1
                y += 18
                ln1 = repDr("sno") & String.Empty
                fntS = e.Graphics.MeasureString(ln1, fnt)
                br1 = New SolidBrush(Color.Black)
                ' The serial number is right-aligned in a 50-wide slot from 50, so it ends at
                ' x=100, just before the description at 120.
                pt1 = New Point(50 + (50 - fntS.Width), y)
                e.Graphics.DrawString(ln1, fnt, br1, pt1)
                ' When Itmcode is "A", the line shows the item name cut to 12 characters at 120
                ' and the bill name cut to 24 at 220; otherwise only the bill name is shown, cut
                ' to 35 at 120.
                If Setting.Itmcode = "A" Then
                    ln1 = Mid(repDr("name") & "", 1, 12)
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(120, y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    ln1 = Mid(repDr("billname") & "", 1, 24)
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(220, y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                Else
                    ln1 = Mid(repDr("billname") & "", 1, 35)
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(120, y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)
                End If
                ' Batch text uses a 7-point font to fit between the description and the first
                ' quantity slot at 370.
                If txtBatch.Text = "YES" Then
                    fnt = New Font("Arial", 7, FontStyle.Regular)

                    ln1 = repDr("batch") & ""
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(350, y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    ' Restores the 9-point font, because the quantity cells below are measured and
                    ' drawn with fnt.
                    fnt = New Font("Arial", 9, FontStyle.Regular)
                End If

                'qty value of stored data
                columnX = 370
                ' Each store in dt selects its own columns in the row, named by prefix plus the
                ' store value, so a store value of 1 reads opeQ_1, recQ_1, clsQ_1 and isuQ_1.
                For Each store As DataRow In dt.Rows
                    ' Val over the cell joined with an empty string gives 0 for DBNull or empty
                    ' cells, and a zero quantity prints as "- ".
                    If Val(repDr("opeQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            ' In multi-unit mode, the opening quantity is split into whole packs
                            ' and a remainder using the row's pack size: 25 with pack 12 gives
                            ' Int(25 / 12) = 2 and 25 - 24 = 1, shown as "2 : 1.000".
                            ln1 = Int(Val(repDr("opeQ_" & store("store")) & "") / repDr("pack")) & " : " & Format(Val(repDr("opeQ_" & store("store")) & "") - Int(Val(repDr("opeQ_" & store("store")) & "") / repDr("pack")) * repDr("pack"), "0.000")
                        Else
                            ' Otherwise the quantity uses DeciStock decimal places; DeciStock = 2
                            ' builds the format "0.00", so 12.5 prints as "12.50".
                            ln1 = Format(Val(repDr("opeQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 450
                    If Val(repDr("recQ_" & store("store")) & "") <> 0 Then
                        ' Receive and issue quantities are split with packt, while opening and
                        ' closing use pack, so the two pairs can use different pack sizes for the
                        ' same item.
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            ln1 = Int(Val(repDr("recQ_" & store("store")) & "") / repDr("packt")) & " : " & Format(Val(repDr("recQ_" & store("store")) & "") - Int(Val(repDr("recQ_" & store("store")) & "") / repDr("packt")) * repDr("packt"), "0.000")
                        Else
                            ln1 = Format(Val(repDr("recQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 530
                    If Val(repDr("clsQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            ln1 = Int(Val(repDr("clsQ_" & store("store")) & "") / repDr("pack")) & " : " & Format(Val(repDr("clsQ_" & store("store")) & "") - Int(Val(repDr("clsQ_" & store("store")) & "") / repDr("pack")) * repDr("pack"), "0.000")
                        Else
                            ln1 = Format(Val(repDr("clsQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 610
                    If Val(repDr("isuQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            ln1 = Int(Val(repDr("isuQ_" & store("store")) & "") / repDr("packt")) & " : " & Format(Val(repDr("isuQ_" & store("store")) & "") - Int(Val(repDr("isuQ_" & store("store")) & "") / repDr("packt")) * repDr("packt"), "0.000")
                        Else
                            ln1 = Format(Val(repDr("isuQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        End If
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    'isu value
                    If txtReportType.Text = "Qty & Sale Value" Then
                        ' The issue value column is drawn only when the report type is "Qty & Sale
                        ' Value".
                        columnX = 690
                        If Val(repDr("isuV_" & store("store")) & "") <> 0 Then
                            ln1 = Format(Val(repDr("isuV_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            ln1 = "- "
                        End If
                        fntS = e.Graphics.MeasureString(ln1, fnt)
                        br1 = New SolidBrush(Color.Black)
                        pt1 = New Point(columnX + (90 - fntS.Width), y)
                        e.Graphics.DrawString(ln1, fnt, br1, pt1)
                    End If
                    ' These totals are form-level and are not cleared between pages, so they build
                    ' up over the whole run; the Q total holds the raw sum, Q1 holds whole packs
                    ' or the full quantity, and Q2 holds remainders.
                    opeQtot += Val(repDr("opeQ_" & store("store")) & String.Empty)
                    If Val(repDr("opeQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            opeQtot1 += Int(Val(repDr("opeQ_" & store("store")) & "") / repDr("pack"))
                            ' Adds this row's remainder left after whole packs: opening 25 with
                            ' pack 12 adds 2 to opeQtot1 and 1 to opeQtot2.
                            opeQtot2 = opeQtot2 + Val(repDr("opeQ_" & store("store")) & String.Empty) - Int(Val(repDr("opeQ_" & store("store")) & "") / repDr("pack")) * repDr("pack")
                        Else
                            ' Without a usable pack split, the whole quantity goes into opeQtot1,
                            ' which the multi-unit footer prints as the pack count.
                            opeQtot1 += Val(repDr("opeQ_" & store("store")) & String.Empty)
                        End If
                    End If
                    ' Value totals are accumulated for every store, but only isuVtot is printed in
                    ' the footers below.
                    opeVtot += Val(repDr("opeV_" & store("store")) & "")

                    recQtot += Val(repDr("recQ_" & store("store")) & "")
                    If Val(repDr("recQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            recQtot1 += Int(Val(repDr("recQ_" & store("store")) & "") / repDr("packt"))
                            recQtot2 = recQtot2 + Val(repDr("recQ_" & store("store")) & String.Empty) - Int(Val(repDr("recQ_" & store("store")) & "") / repDr("packt")) * repDr("packt")
                        Else
                            recQtot1 += Val(repDr("recQ_" & store("store")) & String.Empty)
                        End If
                    End If
                    recVtot += Val(repDr("recV_" & store("store")) & "")

                    isuQtot += Val(repDr("isuQ_" & store("store")) & "")
                    If Val(repDr("isuQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("packt") & String.Empty) > 0 Then
                            isuQtot1 += Int(Val(repDr("isuQ_" & store("store")) & "") / repDr("packt"))
                            isuQtot2 = isuQtot2 + Val(repDr("isuQ_" & store("store")) & String.Empty) - Int(Val(repDr("isuQ_" & store("store")) & "") / repDr("packt")) * repDr("packt")
                        Else
                            isuQtot1 += Val(repDr("isuQ_" & store("store")) & String.Empty)
                        End If
                    End If
                    isuVtot += Val(repDr("isuV_" & store("store")) & "")

                    balQtot += Val(repDr("clsQ_" & store("store")) & "")
                    If Val(repDr("clsQ_" & store("store")) & "") <> 0 Then
                        If Setting.MultiUnitBill = "Y" And Val(repDr("pack") & String.Empty) > 0 Then
                            balQtot1 += Int(Val(repDr("clsQ_" & store("store")) & "") / repDr("pack"))
                            balQtot2 = balQtot2 + Val(repDr("clsQ_" & store("store")) & String.Empty) - Int(Val(repDr("clsQ_" & store("store")) & "") / repDr("pack")) * repDr("pack")
                        Else
                            balQtot1 += Val(repDr("clsQ_" & store("store")) & String.Empty)
                        End If
                    End If
                    balVtot += Val(repDr("clsV_" & store("store")) & String.Empty)
                Next
            ElseIf repDr("indexon") = "total" Then
                ' Total rows come from repDt itself and draw a rule above their figures; they do
                ' not add to the running totals.
                fnt = New Font("Arial", 9, FontStyle.Regular)
                linecount += 1
                y += 18
                pt = New Point(50, y)
                pt3 = New Point(w + 50, y)
                e.Graphics.DrawLine(p, pt, pt3)

                y += 2
                ln1 = "TOTAL : "
                fntS = e.Graphics.MeasureString(ln1, fnt)
                br1 = New SolidBrush(Color.Black)
                ' "TOTAL : " is right-aligned in an 80-wide slot from 200, so it ends at x=280.
                pt1 = New Point(200 + (80 - fntS.Width), y)
                e.Graphics.DrawString(ln1, fnt, br1, pt1)

                'qty value of stored data
                columnX = 320
                For Each store As DataRow In dt.Rows
                    columnX = 370
                    If Val(repDr("opeQ_" & store("store")) & "") <> 0 Then
                        ' Total rows always use the plain decimal format with DeciStock places,
                        ' never the pack split used for item rows.
                        ln1 = Format(Val(repDr("opeQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 450
                    If Val(repDr("recQ_" & store("store")) & "") <> 0 Then
                        ln1 = Format(Val(repDr("recQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 530
                    If Val(repDr("clsQ_" & store("store")) & "") <> 0 Then
                        ln1 = Format(Val(repDr("clsQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    columnX = 610
                    If Val(repDr("isuQ_" & store("store")) & "") <> 0 Then
                        ln1 = Format(Val(repDr("isuQ_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                    Else
                        ln1 = "- "
                    End If
                    fntS = e.Graphics.MeasureString(ln1, fnt)
                    br1 = New SolidBrush(Color.Black)
                    pt1 = New Point(columnX + (80 - fntS.Width), y)
                    e.Graphics.DrawString(ln1, fnt, br1, pt1)

                    'isu value
                    If txtReportType.Text = "Qty & Sale Value" Then
                        columnX = 690
                        If Val(repDr("isuV_" & store("store")) & "") <> 0 Then
                            ln1 = Format(Val(repDr("isuV_" & store("store")) & ""), "0." & New String("0"c, Setting.DeciStock))
                        Else
                            ln1 = "- "
                        End If
                        fntS = e.Graphics.MeasureString(ln1, fnt)
                        br1 = New SolidBrush(Color.Black)
                        pt1 = New Point(columnX + (90 - fntS.Width), y)
                        e.Graphics.DrawString(ln1, fnt, br1, pt1)
                    End If

                Next

            End If

            ' The limit is checked after the row is drawn, so row K stays on this page and the
            ' next page resumes at K + 1; if the rows run out first, curRow keeps its value.
            If (linecount >= rowPerPage) Then
                curRow = K + 1
                Exit For
            End If
        Next

        ' Whether another page follows depends on curPage against totalPage, not on whether rows
        ' remain in repDt.
        If curPage < totalPage Then
            fnt = New Font("Arial", 9, FontStyle.Regular)

            y += 20
            pt = New Point(50, y)
            pt3 = New Point(w + 50, y)
            e.Graphics.DrawLine(p, pt, pt3)
            y += 5

            ' Because the totals carry across pages, this Sub Total is cumulative up to the end of
            ' the current page, not just this page's rows.
            ln1 = "Sub Total"
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(200, y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            'qty value of stored data
            columnX = 370
            ' In multi-unit mode, the footer shows summed whole packs and summed remainders as
            ' "packs : remainder", while the raw total decides whether a dash is shown.
            If Val(opeQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(opeQtot1) + " : " + Format(opeQtot2, "0.000")
                Else
                    ln1 = Format(Val(opeQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 450
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(recQtot1) + " : " + Format(recQtot2, "0.000")
                Else
                    ln1 = Format(Val(recQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 530
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(balQtot1) + " : " + Format(balQtot2, "0.000")
                Else
                    ln1 = Format(Val(balQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 610
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(isuQtot1) + " : " + Format(isuQtot2, "0.000")
                Else
                    ln1 = Format(Val(isuQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            ' The issue value total sits in the 90-wide slot at 690, matching the Sale Value
            ' heading.
            columnX = 690
            If Val(isuVtot) <> 0 Then
                ln1 = Format(Val(isuVtot), "0." & New String("0"c, Setting.DeciStock))
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (90 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            ' Setting HasMorePages asks the printing system for another page event, which
            ' re-enters this method with the updated curRow and curPage.
            e.HasMorePages = True

            ' curPage is advanced before the continuation note is drawn, so page 1 of 3 ends with
            ' "Continue on Page 2".
            curPage += 1

            y += 20
            pt = New Point(50, y)
            pt3 = New Point(w + 50, y)
            e.Graphics.DrawLine(p, pt, pt3)
            y += 2

            fnt = New Font("Arial", 10, FontStyle.Regular)
            ln1 = "Continue on Page " & curPage
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (w - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)
        Else
            ' The last page prints the same footer layout labelled Net Total, which by now covers
            ' every item row of the run.
            fnt = New Font("Arial", 9, FontStyle.Regular)

            y += 20
            pt = New Point(50, y)
            pt3 = New Point(w + 50, y)
            e.Graphics.DrawLine(p, pt, pt3)
            y += 5

            ln1 = "Net Total"
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(200, y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            'qty value of stored data
            columnX = 370
            If Val(opeQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(opeQtot1) + " : " + Format(opeQtot2, "0.000")
                Else
                    ln1 = Format(Val(opeQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 450
            If Val(recQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(recQtot1) + " : " + Format(recQtot2, "0.000")
                Else
                    ln1 = Format(Val(recQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 530
            If Val(balQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(balQtot1) + " : " + Format(balQtot2, "0.000")
                Else
                    ln1 = Format(Val(balQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 610
            If Val(isuQtot) <> 0 Then
                If Setting.MultiUnitBill = "Y" Then
                    ln1 = CStr(isuQtot1) + " : " + Format(isuQtot2, "0.000")
                Else
                    ln1 = Format(Val(isuQtot), "0." & New String("0"c, Setting.DeciStock))
                End If
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (80 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            columnX = 690
            If Val(isuVtot) <> 0 Then
                ln1 = Format(Val(isuVtot), "0." & New String("0"c, Setting.DeciStock))
            Else
                ln1 = "- "
            End If
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(columnX + (90 - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            y += 20
            pt = New Point(50, y)
            pt3 = New Point(w + 50, y)
            e.Graphics.DrawLine(p, pt, pt3)
            y += 2

            fnt = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned to w+50, so it does not overlap the optional print
            ' timestamp, which starts at x=50 on the same line.
            ln1 = "**** End of document ****"
            fntS = e.Graphics.MeasureString(ln1, fnt)
            br1 = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (w - fntS.Width), y)
            e.Graphics.DrawString(ln1, fnt, br1, pt1)

            ' PrintReportDateTime "N" suppresses the stamp, "D" prints today's date and "T" prints
            ' date and time in 24-hour form.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    pageLabel = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    pageLabel = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                fntS = e.Graphics.MeasureString(pageLabel, fnt)
                br1 = New SolidBrush(Color.Black)
                pt1 = New Point(50, y)
                e.Graphics.DrawString(pageLabel, fnt, br1, pt1)
            End If

            ' Resets the paging position so a later print or preview of the same form starts again
            ' at row 1, page 1.
            curRow = 1
            curPage = 1

            ' Clears every running total, because the next run would otherwise start its sums from
            ' this run's figures.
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

            ' Setting HasMorePages to False ends the print job after this page.
            e.HasMorePages = False

        End If

    End Sub

End Class
