' Draws one printed page of a loan list report for a print event. Each page repeats the company
' header, report title and column headings. It then draws rows from the shared table repDt,
' starting at the 1-based index in curRow, until RowPerPage rows have been counted. Page numbers,
' the resume index and the running totals live in form-level fields, so state carries from one
' call to the next. The handler sets HasMorePages while curPage is below TotalPage. On the last
' page it prints grand totals and resets the counters so a new print run starts from row 1.
Partial Public Class LoanListForm
    ''' <summary>
    ''' Its signature matches a PrintPageEventHandler, so it is called once per page. Before the
    ''' first page, curRow, curPage, TotalPage, RowPerPage and the total accumulators must already
    ''' be set, because this method only reads and advances them.
    ''' </summary>
    Sub report_Summery(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Spaces As String = String.Empty, f2 As Font, ff As Font, f3 As Font, s1 As SizeF, strValue As String, ss As Double,
        b1 As Pen, Br1 As SolidBrush, Pt1 As Point, Pt2 As Point, oldY As Double
        Dim bPen As New Pen(Color.LightGray, 0.01F)
        strValue = String.Empty
        ' ss is the printable width to the right of the fixed 50-unit left margin. Every right
        ' edge, rule line and centring calculation below uses 50 + ss.
        ss = 750
        ' The page widens from 750 to 1080 when a remark column or the two extra amount columns
        ' may be printed. Because the test uses Or, an "Item Rem" selection alone also widens the
        ' page, even though no extra column is then drawn.
        If txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then ss = 1080
        ' The page counter is printed only for multi-page reports. It is right-aligned so its
        ' right edge lands on ss at y=10. For example, with a measured width of 130 and ss=750,
        ' the text starts at x=620.
        If TotalPage > 1 Then
            strValue = "Page : " & curPage & " of " & TotalPage
            f3 = New Font("Courier New", 10, FontStyle.Regular)
            s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
            Br1 = New SolidBrush(Color.Black)
            ' Point takes integers, so the Double result is converted to a whole number here and
            ' in every placement below.
            Pt1 = New Point(ss - s1.Width, 10)
            e.Graphics.DrawString(strValue, f3, Br1, Pt1)
        End If
        ' oldY is the running vertical cursor. Each block below adds its own line spacing before
        ' it draws.
        oldY = 30

        ff = New Font("Times New Roman", 24, FontStyle.Bold)
        s1 = New SizeF(e.Graphics.MeasureString(compname, ff))
        Br1 = New SolidBrush(Color.Blue)
        ' The centring formula is 50 + (ss + 50 - width) / 2. With ss=750 and a 300-wide name, x =
        ' 50 + (800 - 300) / 2 = 300, so the text spans 300 to 600 around x=450.
        Pt1 = New Point(50 + (ss + 50 - s1.Width) / 2, oldY) ' show in center
        e.Graphics.DrawString(compname, ff, Br1, Pt1)

        ff = New Font("Arial", 10, FontStyle.Regular)

        ' Each of the three address and phone lines sits 20 units below the one before, using the
        ' same centring formula and a 10-point Arial font.
        oldY = oldY + 40
        s1 = New SizeF(e.Graphics.MeasureString(companyadd, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (ss + 50 - s1.Width) / 2, oldY) ' show in center
        e.Graphics.DrawString(companyadd, ff, Br1, Pt1)

        oldY = oldY + 20
        s1 = New SizeF(e.Graphics.MeasureString(companyAdd1, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (ss + 50 - s1.Width) / 2, oldY) ' show in center
        e.Graphics.DrawString(companyAdd1, ff, Br1, Pt1)

        oldY = oldY + 20
        s1 = New SizeF(e.Graphics.MeasureString(compphon, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (ss + 50 - s1.Width) / 2, oldY) ' show in center
        e.Graphics.DrawString(compphon, ff, Br1, Pt1)

        ff = New Font("Courier New", 12, FontStyle.Regular)

        oldY = oldY + 30
        ' The title combines the report format with the from and to dates, both written as
        ' dd-MM-yyyy. It is drawn in bold 14-point Courier, so it replaces the 12-point font
        ' created just above.
        strValue = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ff = New Font("Courier New", 14, FontStyle.Bold)
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(50 + (ss + 50 - s1.Width) / 2, oldY) ' show in center
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        ' b1 is the single black pen reused for every horizontal rule on the page, including the
        ' ones drawn under subtotal rows.
        b1 = New Pen(Color.Black, 1) ' Border Color
        oldY = oldY + 20
        Pt1 = New Point(50, oldY)
        Pt2 = New Point(ss + 50, oldY)
        e.Graphics.DrawLine(b1, Pt1, Pt2)

        ' The column headings are drawn in bold 12-point Courier. Their x positions match the data
        ' columns drawn in the row loop.
        oldY = oldY + 10
        ff = New Font("Courier New", 12, FontStyle.Bold)
        strValue = "Number"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(50, oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        strValue = "Date"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        ' The Date heading is centred in an 80-wide slot that starts at 125.
        Pt1 = New Point(125 + (80 - s1.Width) / 2, oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        strValue = "Party Name"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(205, oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        strValue = "Station"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(480, oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        strValue = "Cash"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        ' Money headings are right-aligned: x = start + (90 - width), so the text ends at start +
        ' 90. For Cash that edge is 685, and for Credit it is 785.
        Pt1 = New Point(595 + (90 - s1.Width), oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        strValue = "Credit"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(695 + (90 - s1.Width), oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        ' A Remark heading is drawn only for a remark mode other than "Not Req." and "Item Rem".
        ' Otherwise the same area at x≈795 to 985 holds two extra amount columns when
        ' MultiAdjustmentCashReceived is "Y".
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
            strValue = "Remark"
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(800, oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
        Else
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                ' The two extra column headings come from Get_LnameFrom_LedgerName, called with
                ' "181" and "182". Each result is cut to 6 characters so it fits the 90-wide
                ' right-aligned slot.
                strValue = Mid(Get_LnameFrom_LedgerName("181", ""), 1, 6)
                s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(795 + (90 - s1.Width), oldY)
                e.Graphics.DrawString(strValue, ff, Br1, Pt1)

                strValue = Mid(Get_LnameFrom_LedgerName("182", ""), 1, 6)
                s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(895 + (90 - s1.Width), oldY)
                e.Graphics.DrawString(strValue, ff, Br1, Pt1)
            End If
        End If
        ' When item detail is requested, a second, italic heading line for item rows is added 20
        ' units lower. Otherwise the cursor still moves down 20 units, so the rule below stays at
        ' the same height.
        If repItem = "Yes" Then
            oldY = oldY + 20
            ff = New Font("Arial", 10, FontStyle.Italic)


            ' With Itmcode "A", a Code column at 50 pushes the description to 150. Otherwise the
            ' description starts at 80. The item rows use the same positions.
            If setupmodule.Setting.Itmcode = "A" Then
                strValue = "Code"
                s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(50, oldY)
                e.Graphics.DrawString(strValue, ff, Br1, Pt1)

                strValue = "Product Description"
                s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(150, oldY)
                e.Graphics.DrawString(strValue, ff, Br1, Pt1)
            Else
                strValue = "Product Description"
                s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(80, oldY)
                e.Graphics.DrawString(strValue, ff, Br1, Pt1)
            End If
            ' A company type containing "OPTICAL" gets a lens-prescription heading, which matches
            ' the slash-joined value built in the item rows. Any other type uses the configured
            ' batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                strValue = "Eye/Sph/Cyl/Axis/Add"
            Else
                strValue = setupmodule.Setting.BatchHeading
            End If
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(380, oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)

            strValue = "Qty"
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            ' Qty ends at x=600, a narrower 60-wide slot than the 90-wide money columns.
            Pt1 = New Point(540 + (60 - s1.Width), oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)

            strValue = "Rate"
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(595 + (90 - s1.Width), oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)

            strValue = "Amount"
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(695 + (90 - s1.Width), oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
        Else
            oldY = oldY + 20
        End If
        ' This rule closes the heading band. The cursor then steps back 10 so that the first row,
        ' which adds 18, starts 8 units below the rule.
        oldY = oldY + 15
        Pt1 = New Point(50, oldY)
        Pt2 = New Point(ss + 50, oldY)
        e.Graphics.DrawLine(b1, Pt1, Pt2)

        oldY = oldY - 10
        ' f2 is the bold font for subtotal and grand-total lines.
        f2 = New Font("Arial", 12, FontStyle.Bold)
        ' CurRows counts only rows actually drawn on this page. curRow1 keeps the starting index
        ' so that curRow can be overwritten inside the loop.
        Dim CurRows As Integer = 0, curRow1 As Integer = curRow


        With repDt
            ' The index is 1-based, running from curRow to Rows.Count. That is why the row is
            ' fetched with i - 1.
            For i As Integer = curRow1 To .Rows.Count
                repDr = repDt.Rows(i - 1)
                ' The tp column picks the layout: "job" is a voucher line, "item" is a product
                ' line under it, and "total" is a subtotal line. A row with any other value draws
                ' nothing and does not count toward the page limit.
                If repDr("tp") = "job" Then
                    ff = New Font("Arial", 9, FontStyle.Bold)
                    CurRows = CurRows + 1
                    oldY = oldY + 18
                    ' Even-numbered table rows get a light fill, 18 units tall, that starts 3
                    ' units above the text baseline. The shading follows the table index, not the
                    ' position on the page, so the alternation carries across page breaks.
                    If i Mod 2 = 0 Then
                        Dim shadeBrush As Brush
                        Dim shadeRect1 As New RectangleF(50, oldY - 3, ss, 18)
                        shadeBrush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(shadeBrush, shadeRect1)
                    End If
                    ' With meChallan on, a voucher whose account value is anything other than "N"
                    ' gets a trailing " *" marker. Without meChallan, the number is printed bare.
                    ' In both cases it is cut to 20 characters.
                    If meChallan = True Then
                        If repDr("account") <> "N" Then
                            strValue = Mid(repDr("challan"), 1, 20) & " *"
                        Else
                            strValue = Mid(repDr("challan"), 1, 20)
                        End If
                    Else
                        strValue = Mid(repDr("challan"), 1, 20)
                    End If
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                    Br1 = New SolidBrush(Color.Black)
                    ' The voucher number is right-aligned so it ends at x=130, just before the
                    ' date column.
                    Pt1 = New Point(50 + (80 - s1.Width), oldY)
                    e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    ' A long voucher number, over 12 characters after trimming, leaves less room.
                    ' In that case the date shrinks to day-month as dd-MMM and shifts to 145.
                    ' Otherwise it is written as dd-MM-yy at 140. The raw value is parsed with
                    ' DateCulture.
                    If Len(Trim(repDr("challan"))) > 12 Then
                        strValue = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MMM")
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(145, oldY)
                        e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    Else
                        strValue = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MM-yy")
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(140, oldY)
                        e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    End If
                    ' When AskPatient is "Y", the party text becomes name plus up to 15 characters
                    ' of gene1 in parentheses, with the whole string capped at 35 characters.
                    ' Otherwise only the name is printed, capped at 30.
                    If setupmodule.Setting.AskPatient = "Y" Then
                        strValue = Mid(repDr("lname") & " (" & Mid(repDr("gene1"), 1, 15) & ") ", 1, 35)
                    Else
                        strValue = Mid(repDr("lname"), 1, 30)
                    End If
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(205, oldY)
                    e.Graphics.DrawString(strValue, ff, Br1, Pt1)

                    ' A null city prints as an empty string instead of being passed to Mid.
                    If Not IsDBNull(repDr("city")) Then
                        strValue = Mid(repDr("city"), 1, 12)
                    Else
                        strValue = ""
                    End If
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(480, oldY)
                    e.Graphics.DrawString(strValue, ff, Br1, Pt1)

                    ' A zero cash amount prints as "-". Other amounts use a format with Deci
                    ' decimal places; for example, Deci=2 gives "0.00", so 1234.5 prints as
                    ' 1234.50.
                    If Val(repDr("cash")) <> 0 Then
                        strValue = Format(Val(repDr("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        strValue = "-"
                    End If
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(595 + (90 - s1.Width), oldY)
                    e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    ' The grand total (totCash) and the subtotal (SubCash) are updated on every
                    ' voucher row, whatever is printed. They are fields, so their sums carry
                    ' across page calls.
                    totCash = totCash + Val(repDr("cash"))
                    SubCash = SubCash + Val(repDr("cash"))

                    ' A cancelled voucher shows its marker text in the Credit column. Val of that
                    ' marker is 0, so it adds nothing to totCr and SubCr below.
                    If repDr("final") = "** CANCEL **" Then
                        strValue = repDr("FINAL")
                    Else
                        If Val(repDr("final")) <> 0 Then
                            strValue = Format(Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strValue = "-"
                        End If
                    End If
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(695 + (90 - s1.Width), oldY)
                    e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    ' The remark column uses the same condition as its heading. Otherwise, with
                    ' MultiAdjustmentCashReceived set, Card1 and Card2 are printed at 795 and 895
                    ' and added to their grand totals.
                    If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
                        strValue = repDr("remark")
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(800, oldY)
                        e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    Else
                        If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                            ' Appending String.Empty turns a null Card1 or Card2 into an empty
                            ' string before Val, so a missing value counts as 0.
                            If Val(repDr("Card1") & String.Empty) <> 0 Then
                                strValue = Format(Val(repDr("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                            Else
                                strValue = "-"
                            End If
                            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                            Br1 = New SolidBrush(Color.Black)
                            Pt1 = New Point(795 + (90 - s1.Width), oldY)
                            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                            totCard1Net = totCard1Net + Val(repDr("Card1") & String.Empty)

                            If Val(repDr("Card2") & String.Empty) <> 0 Then
                                strValue = Format(Val(repDr("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                            Else
                                strValue = "-"
                            End If
                            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                            Br1 = New SolidBrush(Color.Black)
                            Pt1 = New Point(895 + (90 - s1.Width), oldY)
                            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                            totCard2Net = totCard2Net + Val(repDr("Card2") & String.Empty)
                        End If

                    End If
                    totCr = totCr + Val(repDr("final"))
                    SubCr = SubCr + Val(repDr("final"))
                ElseIf repDr("tp") = "item" Then
                    ' Item rows are drawn and counted only when item detail is on. When it is off,
                    ' they are skipped without using any of the page's row allowance.
                    If repItem = "Yes" Then
                        f3 = New Font("Arial", 8, FontStyle.Italic)
                        CurRows = CurRows + 1
                        oldY = oldY + 18

                        ' The item columns mirror the italic headings. With Itmcode "A", the name
                        ' goes at 50 and the bill name at 150. In "Item Rem" mode, rem1 takes the
                        ' 50 slot instead. Otherwise the bill name alone starts at 80.
                        If setupmodule.Setting.Itmcode = "A" Then
                            strValue = Mid(repDr("name"), 1, 20)
                            s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                            Br1 = New SolidBrush(Color.Black)
                            Pt1 = New Point(50, oldY)
                            e.Graphics.DrawString(strValue, f3, Br1, Pt1)

                            strValue = Mid(repDr("billname"), 1, 30)
                            s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                            Br1 = New SolidBrush(Color.Black)
                            Pt1 = New Point(150, oldY)
                            e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                        Else
                            If txtRemarkCond.Text = "Item Rem" Then
                                strValue = Mid(repDr("rem1"), 1, 10)
                                s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                                Br1 = New SolidBrush(Color.Black)
                                Pt1 = New Point(50, oldY)
                                e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                                strValue = Mid(repDr("billname"), 1, 20)
                                s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                                Br1 = New SolidBrush(Color.Black)
                                Pt1 = New Point(150, oldY)
                                e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                            Else
                                strValue = Mid(repDr("billname"), 1, 20)
                                s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                                Br1 = New SolidBrush(Color.Black)
                                Pt1 = New Point(80, oldY)
                                e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                            End If
                        End If
                        ' For optical companies the batch cell combines batch, sph, cyl, axis and
                        ' addi, separated by slashes. Otherwise it holds just the batch, with
                        ' String.Empty guarding against null.
                        If InStr(comptype, "OPTICAL") > 0 Then
                            strValue = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        Else
                            strValue = repDr("batch") & String.Empty
                        End If
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(380, oldY)
                        e.Graphics.DrawString(strValue, f3, Br1, Pt1)

                        ' In multi-unit mode, whole packs are printed, ending at x=560. The
                        ' remainder in loose units goes in the Qty column. For example, qty 25
                        ' with pack 12 gives 2 packs and 25 - 2*12 = 1.000.
                        If setupmodule.Setting.MultiUnitBill = "Y" Then
                            strValue = Int(Val(repDr("qty")) / repDr("pack"))
                            s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                            Br1 = New SolidBrush(Color.Black)
                            Pt1 = New Point(500 + (60 - s1.Width), oldY)
                            e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                        End If
                        If setupmodule.Setting.MultiUnitBill = "Y" Then
                            strValue = Format(repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")), "0.000")
                        Else
                            strValue = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                        End If
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(540 + (60 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, f3, Br1, Pt1)

                        strValue = Format(Val(repDr("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(595 + (90 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, f3, Br1, Pt1)

                        strValue = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, f3))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(695 + (90 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, f3, Br1, Pt1)
                    End If
                ElseIf repDr("tp") = "total" AndAlso repTotal = "Yes" Then
                    ' A subtotal line is drawn only when repTotal is "Yes". It takes 19 units plus
                    ' a short rule from 450 to 800 above its label.
                    CurRows = CurRows + 1
                    oldY = oldY + 19
                    Pt1 = New Point(450, oldY)
                    Pt2 = New Point(800, oldY)
                    e.Graphics.DrawLine(b1, Pt1, Pt2)
                    oldY = oldY + 1
                    ' The label comes from billname. The cash and final values are printed as
                    ' stored in the table, not passed through the Deci format.
                    strValue = repDr("billname")
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(350, oldY)
                    e.Graphics.DrawString(strValue, f2, Br1, Pt1)

                    If repItem = "Yes" Then
                        strValue = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(540 + (60 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, f2, Br1, Pt1)
                    End If
                    strValue = repDr("cash")
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(595 + (90 - s1.Width), oldY)
                    e.Graphics.DrawString(strValue, f2, Br1, Pt1)

                    strValue = repDr("final")
                    s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                    Br1 = New SolidBrush(Color.Black)
                    Pt1 = New Point(695 + (90 - s1.Width), oldY)
                    e.Graphics.DrawString(strValue, f2, Br1, Pt1)
                    ' The extra amount columns on a subtotal use the same condition as their
                    ' headings, so the values line up under the Card1 and Card2 columns.
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" AndAlso (txtRemarkCond.Text = "Not Req." Or txtRemarkCond.Text = "Item Rem") Then
                        If Val(repDr("Card1")) <> 0 Then
                            strValue = Format(Val(repDr("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strValue = "-"
                        End If
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(795 + (90 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

                        If Val(repDr("Card2")) <> 0 Then
                            strValue = Format(Val(repDr("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            strValue = "-"
                        End If
                        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
                        Br1 = New SolidBrush(Color.Black)
                        Pt1 = New Point(895 + (90 - s1.Width), oldY)
                        e.Graphics.DrawString(strValue, ff, Br1, Pt1)
                    End If
                End If
                ' Once RowPerPage rows are drawn, the next 1-based index is saved in curRow and
                ' the loop stops. The next page call resumes from there.
                If CurRows >= RowPerPage Then
                    curRow = i + 1
                    Exit For
                End If
            Next
        End With
        ' The closing rule sits 25 units below the last row, spanning the full page width from 50
        ' to 50 + ss.
        oldY = oldY + 25
        Pt1 = New Point(50, oldY)
        Pt2 = New Point(ss + 50, oldY)
        e.Graphics.DrawLine(b1, Pt1, Pt2)
        ' Continuation depends on TotalPage and not on whether rows remain. When more pages are
        ' expected, the page number is advanced before the "Continue on Page" note, so the note
        ' names the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            oldY = oldY + 10
            ff = New Font("Arial", 10, FontStyle.Regular)
            strValue = "Continue on Page " & curPage
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            ' The note is right-aligned to end at 50 + ss, the same right edge as the rule lines.
            Pt1 = New Point(50 + (ss - s1.Width), oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
            ' Returning here skips the grand totals, the footer and the counter reset. That leaves
            ' curRow, curPage and the running totals in place for the next page.
            Exit Sub
        Else
            oldY = oldY + 10
            ' Only the last page reaches this branch. It prints the accumulated grand totals in
            ' the Cash and Credit columns and then zeroes them.
            strValue = "Grand Totals : "
            s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(450, oldY)
            e.Graphics.DrawString(strValue, f2, Br1, Pt1)

            strValue = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(595 + (90 - s1.Width), oldY)
            e.Graphics.DrawString(strValue, f2, Br1, Pt1)
            ' Each total is cleared right after it is drawn, so a later print run starts from
            ' zero. SubCash and SubCr are not cleared in this method.
            totCash = 0
            strValue = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
            s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(695 + (90 - s1.Width), oldY)
            e.Graphics.DrawString(strValue, f2, Br1, Pt1)
            totCr = 0
            ' The extra-column grand totals follow the same display condition as the header and
            ' row cells. A zero total prints as "-", and the Card1 total is then reset.
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" AndAlso (txtRemarkCond.Text = "Not Req." Or txtRemarkCond.Text = "Item Rem") Then
                If totCard1Net <> 0 Then
                    strValue = Format(totCard1Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    strValue = "-"
                End If
                s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(795 + (90 - s1.Width), oldY)
                e.Graphics.DrawString(strValue, f2, Br1, Pt1)
                totCard1Net = 0
                If totCard2Net <> 0 Then
                    strValue = Format(totCard2Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    strValue = "-"
                End If
                s1 = New SizeF(e.Graphics.MeasureString(strValue, f2))
                Br1 = New SolidBrush(Color.Black)
                Pt1 = New Point(895 + (90 - s1.Width), oldY)
                e.Graphics.DrawString(strValue, f2, Br1, Pt1)
            End If
        End If

        ' The final rule and the small end marker appear only on the last page. The marker is
        ' right-aligned to 40 + ss, ten units left of the other right-aligned items.
        oldY = oldY + 19
        Pt1 = New Point(50, oldY)
        Pt2 = New Point(ss + 50, oldY)
        e.Graphics.DrawLine(b1, Pt1, Pt2)
        oldY = oldY + 1
        ff = New Font("Arial", 7, FontStyle.Regular)
        strValue = "**** End of document ****"
        s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
        Br1 = New SolidBrush(Color.Black)
        Pt1 = New Point(40 + (ss - s1.Width), oldY)
        e.Graphics.DrawString(strValue, ff, Br1, Pt1)

        ' "N" suppresses the print stamp. "D" adds today's date, and "T" adds date and time in
        ' 24-hour form. The stamp is drawn at the left margin on the same line as the end marker.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                strValue = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                strValue = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            s1 = New SizeF(e.Graphics.MeasureString(strValue, ff))
            Br1 = New SolidBrush(Color.Black)
            Pt1 = New Point(50, oldY)
            e.Graphics.DrawString(strValue, ff, Br1, Pt1)
        End If

        ' Resetting the page and row counters lets the same document be printed or previewed again
        ' from the first row. Clearing HasMorePages ends the job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub

End Class
