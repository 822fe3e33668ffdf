' Draws one page of a quantity-wise transaction summary report on the graphics of a print page
' event, and is called once per page for as long as it sets HasMorePages to True. Each page first
' draws a header block: company details, the report title with its date range, and column
' captions. It then draws rows of the form-level table repDt, starting at curRow, and each row's
' tp value picks a job, item or total layout. The fields curRow, curPage and the running totals
' carry state from one page call to the next. Only the last page prints grand totals and sets that
' state back to its starting values.
Imports System.Drawing.Printing

Partial Friend Class modifyTransactionform
    Inherits Form

    ''' <summary>
    ''' Every column sits at a fixed x offset. A numeric column is right aligned by adding its slot
    ''' width minus the measured text width to the slot's left edge. For example, a Quantity value
    ''' 40 wide in the slot at 480 is drawn at 480 + (90 - 40) = 530, so it ends at 570.
    ''' </summary>
    Sub report_SummeryWithQtyPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim temp As String = String.Empty, prnFormat As StringFormat
        Dim pn As New Pen(Color.LightGray, 0.01), X As Integer, rL, rR As Point, T, T1, T2 As Font, TS As SizeF
        Dim SB As SolidBrush, P, P1 As Point
        Dim repLine As New Pen(Color.Black, 1)
        Dim nY As Double
        ' PLen is the width of the report body. Rules run from x = 50 to x = PLen + 50, so the
        ' default 750 spans 50 to 800.
        Dim PLen As Double = 750

        Dim nYG As Double
        ' Any remark setting other than "Not Req.", or the card-received setting, widens the body.
        ' This lets the remark column at 800 or the card columns ending at 885 and 985 fall inside
        ' the rules.
        If txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            PLen = 1080  'A4
        End If

        ' The page counter is printed only for reports of more than one page. It is drawn at PLen
        ' minus its width, so its right edge sits at x = PLen.
        If TotalPage > 1 Then
            temp = "Page : " + CStr(curPage) + " of " + CStr(TotalPage)
            T1 = New Font("Courier New", 10, FontStyle.Regular)
            TS = New SizeF(e.Graphics.MeasureString(temp, T1))
            SB = New SolidBrush(Color.Black)
            P = New Point(CInt(PLen - TS.Width), 10)
            e.Graphics.DrawString(temp, T1, SB, P)
        End If

        nYG = 30
        T = New Font("Times New Roman", 24, FontStyle.Bold)

        TS = New SizeF(e.Graphics.MeasureString(compname, T))
        SB = New SolidBrush(Color.Blue)
        ' Centering example: with PLen 750 and a name 300 wide, x = 50 + (800 - 300) / 2 = 300.
        ' The same formula places each of the header lines below.
        P = New Point(CInt(50 + ((PLen + 50) - TS.Width) / 2), CInt(nYG))
        e.Graphics.DrawString(compname, T, SB, P)

        T = New Font("Arial", 10, FontStyle.Regular)
        nY = nYG
        nY = nY + 40

        TS = New SizeF(e.Graphics.MeasureString(companyadd, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(50 + ((PLen + 50) - TS.Width) / 2), CInt(nY))
        e.Graphics.DrawString(companyadd, T, SB, P)

        nY = nY + 20

        TS = New SizeF(e.Graphics.MeasureString(companyAdd1, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(50 + ((PLen + 50) - TS.Width) / 2), CInt(nY))
        e.Graphics.DrawString(companyAdd1, T, SB, P)

        nY = nY + 20

        TS = New SizeF(e.Graphics.MeasureString(compphon, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(50 + ((PLen + 50) - TS.Width) / 2), CInt(nY))
        e.Graphics.DrawString(compphon, T, SB, P)

        T = New Font("Courier New", 12, FontStyle.Regular)

        nY = nY + 30
        ' The title joins repFormat with the report's from and to dates, both in day-month-year
        ' form.
        temp = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        T = New Font("Courier New", 14, FontStyle.Bold)
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(50 + ((PLen + 50) - TS.Width) / 2), CInt(nY))
        e.Graphics.DrawString(temp, T, SB, P)

        nY += 20
        ' This rule under the title spans the full body width, from 50 to PLen + 50.
        rL = New Point(50, nY)
        rR = New Point(PLen + 50, nY)
        e.Graphics.DrawLine(repLine, rL, rR)
        nY += 10

        T = New Font("Courier New", 12, FontStyle.Bold)

        temp = "Number"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(50, nY)
        e.Graphics.DrawString(temp, T, SB, P)

        temp = "Date"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        ' The Date caption is centered in an 80-wide slot that starts at x = 125.
        P = New Point(CInt(125 + ((80 - TS.Width) / 2)), nY)
        e.Graphics.DrawString(temp, T, SB, P)

        temp = "Party Name"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(205, nY)
        e.Graphics.DrawString(temp, T, SB, P)

        temp = "Quantity"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        ' The Quantity, Cash and Credit captions are right aligned to the same edges as their
        ' values: 570, 685 and 785.
        P = New Point(CInt(480 + ((90 - TS.Width))), nY)
        e.Graphics.DrawString(temp, T, SB, P)

        temp = "Cash"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(595 + ((90 - TS.Width))), nY)
        e.Graphics.DrawString(temp, T, SB, P)

        temp = "Credit"
        TS = New SizeF(e.Graphics.MeasureString(temp, T))
        SB = New SolidBrush(Color.Black)
        P = New Point(CInt(695 + ((90 - TS.Width))), nY)
        e.Graphics.DrawString(temp, T, SB, P)


        ' This choice matches the one used for every job row. A free remark column is shown only
        ' when the remark setting is neither "Not Req." nor "Item Rem". Otherwise, two card
        ' columns can take that space.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
            temp = "Remark"
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            P = New Point(800, nY)
            e.Graphics.DrawString(temp, T, SB, P)
        Else
            ' The card captions are the first six characters returned by Get_LnameFrom_LedgerName
            ' for codes "181" and "182". They are right aligned at 885 and 985.
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                ''for card recieved
                temp = Mid(Get_LnameFrom_LedgerName("181", ""), 1, 6)
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(795 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)

                temp = Mid(Get_LnameFrom_LedgerName("182", ""), 1, 6)
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(895 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)
            End If
        End If

        ' A second caption line for item detail is drawn only when repItem is "Yes". Otherwise nY
        ' still moves down 20, so the rule below lands at the same height in both cases.
        If repItem = "Yes" Then
            nY = nY + 20
            T = New Font("Arial", 10, FontStyle.Italic)
            ' Setting Itmcode to "A" adds a Code caption at 50, which pushes the description
            ' caption to 150. Without it, the description starts at 80.
            If setupmodule.Setting.Itmcode = "A" Then
                temp = "Code"
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(50, nY)
                e.Graphics.DrawString(temp, T, SB, P)

                temp = "Product Description"
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(150, nY)
                e.Graphics.DrawString(temp, T, SB, P)
            Else
                temp = "Product Description"
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(80, nY)
                e.Graphics.DrawString(temp, T, SB, P)
            End If
            ' Optical companies get a fixed caption naming the lens fields shown on item rows.
            ' Others use the configured batch heading.
            If InStr(comptype, "OPTICAL") > 0 Then
                temp = "Eye/Sph/Cyl/Axis/Add"
            Else
                temp = setupmodule.Setting.BatchHeading
            End If
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            P = New Point(380, nY)
            e.Graphics.DrawString(temp, T, SB, P)


            temp = "Qty"
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            ' The Qty caption ends at 600, which is the right edge used for item quantities. This
            ' is separate from the job Quantity column that ends at 570.
            P = New Point(CInt(540 + ((60 - TS.Width))), nY)
            e.Graphics.DrawString(temp, T, SB, P)

            temp = "Rate"
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            P = New Point(CInt(595 + ((90 - TS.Width))), nY)
            e.Graphics.DrawString(temp, T, SB, P)

            temp = "Amount"
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            P = New Point(CInt(695 + ((90 - TS.Width))), nY)
            e.Graphics.DrawString(temp, T, SB, P)
        Else
            nY = nY + 20
        End If
        nY = nY + 15
        rL = New Point(50, nY)
        rR = New Point(PLen + 50, nY)
        e.Graphics.DrawLine(repLine, rL, rR)
        ' nY backs up 10 after the rule because each counted row first adds 18. The first row
        ' therefore lands 8 below the rule.
        nY = nY - 10
        ' T2 is the bold font used for subtotal labels, subtotal amounts and the grand totals.
        T2 = New Font("Arial", 12, FontStyle.Bold)

        Dim rowCount As Integer = 0
        ' X is a 1-based row position, read as Rows(X - 1). Only rows that get drawn add to
        ' rowCount. For example, with RowPerPage 40 and hidden item rows along the way, the 40th
        ' drawn row might be X = 52. The next page then resumes at curRow = 53.
        For X = curRow To repDt.Rows.Count
            repDr = repDt.Rows(X - 1)
            ' The tp column decides the layout. A row whose tp is not "job", "item" or "total" is
            ' passed over without being drawn or counted.
            If repDr.Item("tp") = "job" Then
                T = New Font("Arial", 9, FontStyle.Bold)
                rowCount = rowCount + 1
                nY = nY + 18

                ' Shading follows the parity of X, the row's position in the table, not how many
                ' rows have been printed. Only job rows are shaded, with an 18-high band starting
                ' 3 above the text.
                If X Mod 2 = 0 Then
                    'even
                    Dim rectHead As New RectangleF(50, nY - 3, PLen, 18)
                    Dim brushHead As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brushHead, rectHead)
                    brushHead.Dispose()
                End If

                ' When meChallan is on, any row whose account is not "N" gets a trailing asterisk
                ' after its number. The number is cut to 20 characters first.
                If meChallan = True Then
                    If repDr.Item("account") <> "N" Then
                        temp = Mid(repDr.Item("challan"), 1, 20) + " *"
                    Else
                        temp = Mid(repDr.Item("challan"), 1, 20)
                    End If
                Else
                    temp = Mid(repDr.Item("challan"), 1, 20)
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(50 + ((80 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)

                ' Numbers longer than 12 characters, once trimmed, take up more of the Number
                ' column. For these the date uses the shorter day-month form at x = 145 to leave
                ' room.
                If Len(Trim(repDr.Item("challan"))) > 12 Then
                    temp = Format(Convert.ToDateTime(repDr.Item("date"), DateCulture), "dd-MMM")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(145, nY)
                    e.Graphics.DrawString(temp, T, SB, P)
                Else
                    temp = Format(Convert.ToDateTime(repDr.Item("date"), DateCulture), "dd-MM-yy")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(140, nY)
                    e.Graphics.DrawString(temp, T, SB, P)
                End If

                ' With AskPatient set to "Y", gene1 (cut to 15 characters) is added in brackets
                ' after the party name. The whole text is then cut to 35 characters.
                If setupmodule.Setting.AskPatient = "Y" Then
                    temp = Mid(repDr.Item("lname") & " (" & Mid(repDr.Item("gene1"), 1, 15) & ") ", 1, 35)
                Else
                    temp = Mid(repDr.Item("lname"), 1, 30)
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(205, nY)
                e.Graphics.DrawString(temp, T, SB, P)

                ' Any StockInUnit value other than "S" shows the free quantity and the quantity as
                ' "free : qty".
                If setupmodule.Setting.StockInUnit <> "S" Then
                    temp = repDr.Item("free") & " : " & repDr.Item("qty")
                Else
                    temp = repDr.Item("qty")
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(480 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)

                ' A zero cash amount prints as "-". Otherwise the value gets Deci decimal places;
                ' for example, Deci 2 gives the pattern "0.00", so 1234.5 prints as "1234.50".
                If Val(repDr.Item("cash")) <> 0 Then
                    temp = Format(Val(repDr.Item("cash")), "0." + New String("0", setupmodule.Setting.Deci))
                Else
                    temp = "-"
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(595 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)
                ' These running sums are form-level fields, so they keep growing across page
                ' calls. They are printed and reset only on the last page.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))


                ' A cancelled entry shows the cancel marker as text. Val of that marker is 0, so
                ' the credit totals below are not changed by it.
                If repDr.Item("final") = "** CANCEL **" Then
                    temp = repDr.Item("FINAL")
                Else
                    If Val(repDr.Item("final")) <> 0 Then
                        temp = Format(Val(repDr.Item("final")), "0." + New String("0", setupmodule.Setting.Deci))
                    Else
                        temp = "-"
                    End If
                End If

                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(695 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T, SB, P)

                ' The condition matches the header's. The remark text shows only when neither "Not
                ' Req." nor "Item Rem" is chosen, and the card columns can appear only in the
                ' other case.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
                    temp = repDr.Item("remark")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(800, nY)
                    e.Graphics.DrawString(temp, T, SB, P)
                Else
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                        ' Card1 and Card2 follow the same rule as cash: "-" for zero, otherwise
                        ' Deci decimals. They are right aligned at 885 and 985.
                        If Val(repDr.Item("Card1")) <> 0 Then
                            temp = Format(Val(repDr.Item("Card1")), "0." + New String("0", setupmodule.Setting.Deci))
                        Else
                            temp = "-"
                        End If
                        TS = New SizeF(e.Graphics.MeasureString(temp, T))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(795 + ((90 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T, SB, P)
                        ' Card totals grow only while the card columns replace the remark column.
                        ' The grand totals print them under the same condition.
                        totCard1Net = totCard1Net + Val(repDr.Item("Card1"))


                        If Val(repDr.Item("Card2")) <> 0 Then
                            temp = Format(Val(repDr.Item("Card2")), "0." + New String("0", setupmodule.Setting.Deci))
                        Else
                            temp = "-"
                        End If
                        TS = New SizeF(e.Graphics.MeasureString(temp, T))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(895 + ((90 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T, SB, P)
                        totCard2Net = totCard2Net + Val(repDr.Item("Card2"))
                    End If
                End If

                'Cash & card Reconcliation Sep2020
                totCr = totCr + Val(repDr.Item("final"))
                ' The credit totals add Val of final, so cancelled or blank entries add nothing.
                SubCr = SubCr + Val(repDr.Item("final"))

            ElseIf repDr.Item("tp") = "item" Then
                ' When repItem is not "Yes", item rows are neither drawn nor counted, so a page
                ' holds more job rows.
                If repItem = "Yes" Then
                    T1 = New Font("Arial", 8, FontStyle.Italic)

                    rowCount = rowCount + 1
                    nY = nY + 18

                    ' The item line mirrors the caption layout. With codes on, the name goes at 50
                    ' and the bill name at 150. With "Item Rem", rem1 (cut to 10 characters) goes
                    ' at 50. Otherwise only the bill name is drawn, at 80.
                    If setupmodule.Setting.Itmcode = "A" Then
                        temp = Mid(repDr.Item("name"), 1, 20)
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(50, nY)
                        e.Graphics.DrawString(temp, T1, SB, P)

                        temp = Mid(repDr.Item("billname"), 1, 30)
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(150, nY)
                        e.Graphics.DrawString(temp, T1, SB, P)

                    ElseIf txtRemarkCond.Text = "Item Rem" Then
                        temp = Mid(repDr.Item("rem1"), 1, 10)
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(50, nY)
                        e.Graphics.DrawString(temp, T1, SB, P)

                        temp = Mid(repDr.Item("billname"), 1, 20)
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(150, nY)
                        e.Graphics.DrawString(temp, T1, SB, P)
                    Else
                        temp = Mid(repDr.Item("billname"), 1, 20)
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(80, nY)
                        e.Graphics.DrawString(temp, T1, SB, P)
                    End If
                    ' For optical companies, the batch is followed by the sph, cyl, axis and addi
                    ' values, separated by slashes.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        temp = repDr.Item("batch") & " / " & repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi")
                    Else
                        temp = repDr.Item("batch") & String.Empty
                    End If
                    TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(380, nY)
                    e.Graphics.DrawString(temp, T1, SB, P)

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' With MultiUnitBill on, qty is split into whole packs and a remainder.
                        ' For example, qty 25 with pack 10 gives Int(2.5) = 2 packs, right aligned
                        ' to end at 560.
                        temp = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                        TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(500 + ((60 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T1, SB, P)
                    End If


                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' The remainder is qty minus whole packs times pack, always shown with
                        ' three decimals. For qty 25 and pack 10, that is 25 - 20 = 5, shown as
                        ' "5.000".
                        temp = Format(repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack")), "0.000")
                    Else
                        temp = Format(Val(repDr.Item("qty")), "0." + New String("0", setupmodule.Setting.Deci))
                    End If
                    TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(540 + ((60 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T1, SB, P)

                    ' Rate and amount use the Cash and Credit column edges, 685 and 785, with Deci
                    ' decimals.
                    temp = Format(Val(repDr.Item("rate")), "0." + New String("0", setupmodule.Setting.Deci))
                    TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(595 + ((90 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T1, SB, P)

                    temp = Format(Val(repDr.Item("amount")), "0." + New String("0", setupmodule.Setting.Deci))
                    TS = New SizeF(e.Graphics.MeasureString(temp, T1))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(695 + ((90 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T1, SB, P)

                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' Subtotal rows are drawn and counted only when repTotal is "Yes".
                If repTotal = "Yes" Then
                    rowCount = rowCount + 1
                    nY = nY + 19
                    ' A short rule from 450 to 800 sits above each subtotal, and the text goes 1
                    ' below it.
                    rL = New Point(450, nY)
                    rR = New Point(800, nY)
                    e.Graphics.DrawLine(repLine, rL, rR)
                    nY = nY + 1
                    ' The subtotal label comes from billname and is drawn in bold at x = 350.
                    temp = repDr.Item("billname")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(350, nY)
                    e.Graphics.DrawString(temp, T2, SB, P)

                    If setupmodule.Setting.StockInUnit <> "S" Then
                        temp = repDr.Item("free") & " : " & repDr.Item("qty")
                    Else
                        temp = repDr.Item("qty")
                    End If
                    TS = New SizeF(e.Graphics.MeasureString(temp, T))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(480 + ((90 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T, SB, P)

                    If repItem = "Yes" Then
                        ' With item detail on, the subtotal quantity is repeated under the item
                        ' Qty column, using Deci decimals.
                        temp = Format(Val(repDr.Item("qty")), "0." + New String("0", setupmodule.Setting.Deci))
                        TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(540 + ((60 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T2, SB, P)
                    End If

                    ' Subtotal cash and final are printed exactly as stored in the row, without
                    ' being formatted again.
                    temp = repDr.Item("cash")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(595 + ((90 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T2, SB, P)

                    temp = repDr.Item("final")
                    TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                    SB = New SolidBrush(Color.Black)
                    P = New Point(CInt(695 + ((90 - TS.Width))), nY)
                    e.Graphics.DrawString(temp, T2, SB, P)

                    ' Not ((text <> "Not Req.") And (text <> "Item Rem")) is the same as the text
                    ' being either "Not Req." or "Item Rem". This matches the case where job rows
                    ' show card columns.
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                        ''Card Recd
                        If Val(repDr.Item("Card1")) <> 0 Then
                            temp = Format(Val(repDr.Item("Card1")), "0." + New String("0", setupmodule.Setting.Deci))
                        Else
                            temp = "-"
                        End If
                        TS = New SizeF(e.Graphics.MeasureString(temp, T))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(795 + ((90 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T, SB, P)

                        If Val(repDr.Item("Card2")) <> 0 Then
                            temp = Format(Val(repDr.Item("Card2")), "0." + New String("0", setupmodule.Setting.Deci))
                        Else
                            temp = "-"
                        End If
                        TS = New SizeF(e.Graphics.MeasureString(temp, T))
                        SB = New SolidBrush(Color.Black)
                        P = New Point(CInt(895 + ((90 - TS.Width))), nY)
                        e.Graphics.DrawString(temp, T, SB, P)
                    End If

                End If
            End If
            ' Once the drawn rows reach RowPerPage, curRow moves to the next table position and
            ' this page stops. If the loop runs out of rows first, curRow stays as it was.
            If rowCount >= RowPerPage Then
                curRow = X + 1
                Exit For
            End If
        Next

        ' The closing rule is drawn 25 below the last drawn row.
        nY = nY + 25
        rL = New Point(50, nY)
        rR = New Point(PLen + 50, nY)
        e.Graphics.DrawLine(repLine, rL, rR)

        ' Whether more pages follow depends only on curPage against TotalPage, not on rows left.
        ' curPage is advanced before the continuation note so that the note names the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            nY = nY + 10
            T = New Font("Arial", 10, FontStyle.Regular)
            temp = "Continue on Page " + CStr(curPage)
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            P = New Point(CInt(50 + (PLen - TS.Width)), nY)
            e.Graphics.DrawString(temp, T, SB, P)
        Else
            nY = nY + 10
            temp = "Grand Totals : "
            TS = New SizeF(e.Graphics.MeasureString(temp, T2))
            SB = New SolidBrush(Color.Black)
            P = New Point(450, nY)
            e.Graphics.DrawString(temp, T2, SB, P)

            ' Each grand total is drawn and then set to zero, so a later print run starts its sums
            ' from nothing.
            temp = Format(totCash, "0." + New String("0", setupmodule.Setting.Deci))
            TS = New SizeF(e.Graphics.MeasureString(temp, T2))
            SB = New SolidBrush(Color.Black)
            P = New Point(CInt(595 + ((90 - TS.Width))), nY)
            e.Graphics.DrawString(temp, T2, SB, P)
            totCash = 0

            temp = Format(totCr, "0." + New String("0", setupmodule.Setting.Deci))
            TS = New SizeF(e.Graphics.MeasureString(temp, T2))
            SB = New SolidBrush(Color.Black)
            ' This slot starts at 696 rather than 695, so the grand credit total ends at 786.
            P = New Point(CInt(696 + ((90 - TS.Width))), nY)
            e.Graphics.DrawString(temp, T2, SB, P)
            totCr = 0

            ' Grand card totals use the same condition as the card columns on job rows. They are
            ' also zeroed after printing.
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                ''Card Recd
                If totCard1Net <> 0 Then
                    temp = Format(totCard1Net, "0." + New String("0", setupmodule.Setting.Deci))
                Else
                    temp = "-"
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(795 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T2, SB, P)
                totCard1Net = 0

                If totCard2Net <> 0 Then
                    temp = Format(totCard2Net, "0." + New String("0", setupmodule.Setting.Deci))
                Else
                    temp = "-"
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T2))
                SB = New SolidBrush(Color.Black)
                P = New Point(CInt(895 + ((90 - TS.Width))), nY)
                e.Graphics.DrawString(temp, T2, SB, P)
                totCard2Net = 0
            End If

            nY = nY + 19
            rL = New Point(50, nY)
            rR = New Point(PLen + 50, nY)
            e.Graphics.DrawLine(repLine, rL, rR)

            nY = nY + 1
            T = New Font("Arial", 7, FontStyle.Regular)
            temp = "**** End of document ****"
            TS = New SizeF(e.Graphics.MeasureString(temp, T))
            SB = New SolidBrush(Color.Black)
            ' The end marker is drawn 1 below the final rule, with its right edge at PLen + 40.
            P = New Point(CInt(40 + (PLen - TS.Width)), nY)
            e.Graphics.DrawString(temp, T, SB, P)

            ' The setting "D" adds the print date and "T" adds the date and time. They are drawn
            ' at the left on the same line as the end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    temp = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    temp = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                TS = New SizeF(e.Graphics.MeasureString(temp, T))
                SB = New SolidBrush(Color.Black)
                P = New Point(50, nY)
                e.Graphics.DrawString(temp, T, SB, P)
            End If

            ' curRow and curPage are set back to 1, so the next print of the report starts from
            ' the first row and first page.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If


    End Sub

End Class
