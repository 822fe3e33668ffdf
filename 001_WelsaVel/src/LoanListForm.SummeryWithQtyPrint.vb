' Draws one page of a columnar summary report onto the print graphics: a centred company header, a
' title with the date range, column headings, then the rows of repDt from curRow onward. Rows are
' told apart by their "tp" value ("job", "item", "total"). Each printed row raises a counter, and
' the page stops once the counter reaches RowPerPage. The method is called once per page, and it
' leans on form-level state that must persist between calls: curRow, curPage, TotalPage and the
' running totals totCash, totCr, totCard1Net and totCard2Net. On the last page it prints the grand
' totals, then resets the totals, curRow and curPage so the next print run starts clean.
Imports System.Drawing.Printing

Partial Public Class LoanListForm
    Inherits Form
    ''' <summary>
    ''' PrintPage handler; the framework calls it again for as long as e.HasMorePages is left True.
    ''' Every Point built below takes Double coordinates, which VB converts to Integer by rounding.
    ''' </summary>
    Public Sub report_SummeryWithQtyPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Ptest As String = String.Empty
        Dim ptpen As New Pen(Color.LightGray, 0.01)

        Dim ys As Double
        Dim mypen As Pen
        Dim mybrush As SolidBrush
        Dim p1 As Point
        Dim p2 As Point
        Dim tf As Font
        Dim tf1 As Font
        Dim tf2 As Font
        Dim mysize As SizeF
        Dim ln As Integer
        Dim a As Integer
        Dim pg As String = String.Empty
        ' dw is the printable width to the right of the 50-unit left margin, so horizontal rules
        ' run from 50 to dw+50 (50..800 by default). It widens to 1080 (50..1130) when a remark
        ' column at 800 or card columns ending at 985 may appear on the right.
        Dim dw As Double = 750
        If (txtRemarkCond.Text <> "Not Req.") Or (setupmodule.Setting.MultiAdjustmentCashReceived = "Y") Then
            dw = 1080
        End If
        ' The page counter appears only on multi-page reports. It is right-aligned so its right
        ' edge sits at dw; for example, a label 150 wide with dw = 750 starts at x = 600.
        If TotalPage > 1 Then
            pg = "Page : " & curPage & " of " & TotalPage
            tf = New Font("Courier New", 10, FontStyle.Regular)
            mysize = New SizeF(e.Graphics.MeasureString(pg, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(dw - mysize.Width, 10)
            e.Graphics.DrawString(pg, tf, mybrush, p1)
        End If
        'Header
        ys = 30
        tf = New Font("Times New Roman", 24, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(compname, tf))
        mybrush = New SolidBrush(Color.Blue)
        ' Centres the text on x = 50 + (dw+50)/2. With dw = 750 and a measured width of 300, x =
        ' 50 + (800-300)/2 = 300, so the text spans 300..600 around 450. The same formula centres
        ' each header line below.
        p1 = New Point(50 + ((dw + 50 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(compname, tf, mybrush, p1)

        tf = New Font("Arial", 10, FontStyle.Regular)
        ys = ys + 40
        mysize = New SizeF(e.Graphics.MeasureString(companyadd, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((dw + 50 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(companyadd, tf, mybrush, p1)

        ys = ys + 20
        mysize = New SizeF(e.Graphics.MeasureString(CompanyAdd1, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((dw + 50 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(CompanyAdd1, tf, mybrush, p1)

        ys = ys + 20
        mysize = New SizeF(e.Graphics.MeasureString(compphon, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((dw + 50 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(compphon, tf, mybrush, p1)

        'Header (Font/Formating Finished)
        tf = New Font("Courier New", 12, FontStyle.Regular)
        'Two Line Extra
        ys = ys + 30
        ' Title line made from repFormat and the report date range, both dates formatted as
        ' dd-MM-yyyy.
        pg = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        'Character With attributes
        tf = New Font("Courier New", 14, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(pg, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(50 + ((dw + 50 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(pg, tf, mybrush, p1)
        mypen = New Pen(Color.Black, 1)
        ys = ys + 20
        p1 = New Point(50, ys)
        p2 = New Point(dw + 50, ys)
        ' Rule between the title and the column headings. mypen is reused for every later
        ' horizontal rule.
        e.Graphics.DrawLine(mypen, p1, p2)
        tf = New Font("Courier New", 12, FontStyle.Bold)
        ys = ys + 10
        Ptest = "Number"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(50, ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

        Ptest = "Date"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        ' Date heading centred in an 80-wide cell starting at 125.
        p1 = New Point(125 + ((80 - mysize.Width) / 2), ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

        Ptest = "Party Name"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(205, ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

        Ptest = "Quantity"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned inside 90-wide cells: x = start + (90 - width). Their
        ' right edges fall at 570 (Quantity), 685 (Cash) and 785 (Credit), matching the row values
        ' drawn below.
        p1 = New Point(480 + (90 - mysize.Width), ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

        Ptest = "Cash"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(595 + (90 - mysize.Width), ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)


        Ptest = "Credit"
        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
        mybrush = New SolidBrush(Color.Black)
        p1 = New Point(695 + (90 - mysize.Width), ys)
        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

        ' Remark heading only when txtRemarkCond is neither "Not Req." nor "Item Rem". Otherwise,
        ' with MultiAdjustmentCashReceived = "Y", two amount columns appear instead. The job-row
        ' and total-row branches test the same conditions, so headings and data stay in the same
        ' columns.
        If ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
            Ptest = "Remark"
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(800, ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)
        ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            ' The heading comes from the first six characters of the ledger name that
            ' Get_LnameFrom_LedgerName returns for this code. It is right-aligned with its edge at
            ' 885; the second heading ends at 985.
            Ptest = Mid(Get_LnameFrom_LedgerName("181", ""), 1, 6)
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(795 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)

            Ptest = Mid(Get_LnameFrom_LedgerName("182", ""), 1, 6)
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(895 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)
        End If

        ' A second heading line for item details appears only when repItem is "Yes". Otherwise ys
        ' still advances 20, so the rule below sits at the same height either way.
        If repItem = "Yes" Then
            ys = ys + 20
            tf = New Font("Arial", 10, FontStyle.Italic)
            ' When Itmcode is "A", a Code column at 50 pushes the description to 150. Otherwise
            ' the description starts at 80. Item rows use the same x positions.
            If setupmodule.Setting.Itmcode = "A" Then
                Ptest = "Code"
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(50, ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                Ptest = "Product Description"
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(150, ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)
            Else
                Ptest = "Product Description"
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(80, ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)
            End If
            ' Company types containing "OPTICAL" get a combined lens-detail heading; all others
            ' use the configured BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                Ptest = "Eye/Sph/Cyl/Axis/Add"
            Else
                Ptest = setupmodule.Setting.BatchHeading
            End If
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(380, ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)

            Ptest = "Qty"
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            ' Item quantity right edge is 600 and pack count right edge is 560, so both fit
            ' between the batch text at 380 and the Rate column.
            p1 = New Point(540 + (60 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)

            Ptest = "Rate"
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(595 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)

            Ptest = "Amount"
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(695 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)
        Else
            ys = ys + 20
        End If
        ' Rule under the headings. ys then backs up 10 because every row adds 18 or 19 before
        ' drawing. If the rule is at Y, the first job row is drawn at Y + 8.
        ys = ys + 15
        p1 = New Point(50, ys)
        p2 = New Point(dw + 50, ys)
        e.Graphics.DrawLine(mypen, p1, p2)
        ys = ys - 10
        tf1 = New Font("Arial", 12, FontStyle.Bold)
        ' a counts only rows actually drawn on this page. Skipped item rows and total rows do not
        ' count, so each page holds RowPerPage visible rows.
        a = 0


        ' ln is 1-based and indexes Rows(ln - 1). Starting at curRow lets a continuation page
        ' resume where the previous page stopped. If curRow is past the row count, the loop body
        ' never runs.
        For ln = curRow To repDt.Rows.Count
            repDr = repDt.Rows(ln - 1)
            If repDr("tp") = "job" Then
                tf = New Font("Arial", 9, FontStyle.Bold)
                a = a + 1
                ys = ys + 18
                ' Shading depends on the absolute row number in repDt, not on how many job rows
                ' were drawn. When item or total rows sit between jobs, consecutive job rows can
                ' share the same shade.
                If ln Mod 2 = 0 Then
                    Dim rect = New RectangleF(50, ys - 3, dw, 18)
                    Dim br = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(br, rect)
                    br.Dispose()
                End If
                ' With meChallan on, " *" is appended to the challan number when the row's account
                ' is anything but "N". The number is cut to 20 characters and right-aligned to end
                ' at x = 130.
                If meChallan Then
                    If repDr("account") <> "N" Then
                        Ptest = Mid(repDr("challan"), 1, 20) & " " & "*"
                    Else
                        Ptest = Mid(repDr("challan"), 1, 20)
                    End If
                Else
                    Ptest = Mid(repDr("challan"), 1, 20)
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(50 + (80 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                ' Challan numbers longer than 12 characters after trimming get the shorter dd-MMM
                ' date at x = 145. Shorter ones get dd-MM-yy at 140. The row's date is parsed with
                ' DateCulture.
                If Len(Trim(repDr("challan"))) > 12 Then
                    Ptest = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MMM")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(145, ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                Else
                    Ptest = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MM-yy")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(140, ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                End If

                ' With AskPatient = "Y", the first 15 characters of gene1 are appended in
                ' parentheses, and the combined text is capped at 35 characters. Otherwise the
                ' name alone is capped at 30.
                If setupmodule.Setting.AskPatient = "Y" Then
                    Ptest = Mid(repDr("lname") & " (" & Mid(repDr("gene1"), 1, 15) & ") ", 1, 35)
                Else
                    Ptest = Mid(repDr("lname"), 1, 30)
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(205, ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                ' Unless StockInUnit is "S", the quantity column shows "free : qty"; with "S" it
                ' shows qty alone.
                If setupmodule.Setting.StockInUnit <> "S" Then
                    Ptest = repDr("free") & " : " & repDr("qty")
                Else
                    Ptest = repDr("qty")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(480 + (90 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)



                ' Amounts are formatted with Deci decimal places. With Deci = 2 the pattern is
                ' "0.00", so 1234.5 prints as "1234.50". Zero, and any text Val cannot read as a
                ' number, prints as "-".
                If Val(repDr("cash")) <> 0 Then
                    Ptest = Format(Val(repDr("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    Ptest = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(595 + (90 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                ' These totals live on the form and keep accumulating across pages. totCash is
                ' cleared only after the grand totals print on the last page.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' Cancelled entries print the marker text in the Credit column. Because Val reads
                ' that text as 0, the totCr and SubCr additions below add nothing for them.
                If repDr("final") = "** CANCEL **" Then
                    Ptest = repDr("FINAL")
                Else
                    If Val(repDr("final")) <> 0 Then
                        Ptest = Format(Val(repDr("final")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        Ptest = "-"
                    End If
                End If

                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(695 + (90 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                ' Same column choice as the headings. Remark text is drawn unformatted at 800;
                ' otherwise the two card amounts go to the columns ending at 885 and 985 and are
                ' added to their grand totals.
                If ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                    Ptest = repDr("remark")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(800, ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then

                    If Val(repDr("Card1")) <> 0 Then
                        Ptest = Format(Val(repDr("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        Ptest = "-"
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(795 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                    totCard1Net = totCard1Net + Val(repDr("Card1"))

                    If Val(repDr("Card2")) <> 0 Then
                        Ptest = Format(Val(repDr("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        Ptest = "-"
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(895 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)
                    totCard2Net = totCard2Net + Val(repDr("Card2"))

                End If
                totCr = totCr + Val(repDr("final"))

                SubCr = SubCr + Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ' Item detail rows are drawn and counted only when repItem is "Yes". Otherwise
                ' they are skipped without touching a or ys.
                If repItem = "Yes" Then
                    tf2 = New Font("Arial", 8, FontStyle.Italic)
                    a = a + 1
                    ys = ys + 18
                    ' The Itmcode "A" layout takes priority: it shows the code and up to 30
                    ' characters of the description. Otherwise, under "Item Rem", up to 10
                    ' characters of rem1 take the code position and the description is cut to 20.
                    ' In the last case only the description, cut to 20, is drawn at 80.
                    If setupmodule.Setting.Itmcode = "A" Then
                        Ptest = Mid(repDr("name"), 1, 20)
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(50, ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                        Ptest = Mid(repDr("billname"), 1, 30)
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(150, ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    ElseIf txtRemarkCond.Text = "Item Rem" Then
                        Ptest = Mid(repDr("rem1"), 1, 10)
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(50, ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                        Ptest = Mid(repDr("billname"), 1, 20)
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(150, ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    Else
                        Ptest = Mid(repDr("billname"), 1, 20)
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(80, ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    End If
                    ' Optical rows join batch, sph, cyl, axis and addi with slashes, matching the
                    ' heading chosen at 159. Appending String.Empty turns the batch value into a
                    ' string.
                    If InStr(comptype, "OPTICAL") > 0 Then
                        Ptest = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        Ptest = repDr("batch") & String.Empty
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(380, ys)
                    e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    ' Splits the quantity into whole packs and a remainder. For example, qty 25
                    ' with pack 12 gives Int(25/12) = 2 packs, ending at x = 560, and a remainder
                    ' of 25 - 2*12 = 1, shown as "1.000" ending at 600.
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        Ptest = Int(Val(repDr("qty")) / repDr("pack"))
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(500 + (60 - mysize.Width), ys)
                        e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    End If
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        Ptest = Format(repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")), "0.000")
                    Else
                        ' Without multi-unit billing the quantity uses the Deci pattern. Rate and
                        ' amount below do the same and are right-aligned to 685 and 785.
                        Ptest = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(540 + (60 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    Ptest = Format(Val(repDr("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(595 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                    Ptest = Format(Val(repDr("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf2))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(695 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf2, mybrush, p1)
                End If
            ElseIf repDr("tp") = "total" Then
                ' Total rows print only when repTotal is "Yes". Each one gets a rule from 450 to
                ' 800 just above it and the label text at 350 in bold 12-point Arial.
                If repTotal = "Yes" Then
                    a = a + 1
                    ys = ys + 19
                    p1 = New Point(450, ys)
                    p2 = New Point(800, ys)
                    e.Graphics.DrawLine(mypen, p1, p2)
                    ys = ys + 1
                    Ptest = repDr("billname")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(350, ys)
                    e.Graphics.DrawString(Ptest, tf1, mybrush, p1)

                    If setupmodule.Setting.StockInUnit <> "S" Then
                        Ptest = repDr("free") & " : " & repDr("qty")
                    Else
                        Ptest = repDr("qty")
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(480 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                    ' In item mode the total quantity is also shown under the item Qty column,
                    ' with its right edge at 600, formatted with Deci places.
                    If repItem = "Yes" Then
                        Ptest = Format(Val(repDr("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(540 + (60 - mysize.Width), ys)
                        e.Graphics.DrawString(Ptest, tf1, mybrush, p1)
                    End If

                    ' Cash and credit totals are printed exactly as stored in the row, without
                    ' Deci formatting.
                    Ptest = repDr("cash")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(595 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf1, mybrush, p1)

                    Ptest = repDr("final")
                    mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                    mybrush = New SolidBrush(Color.Black)
                    p1 = New Point(695 + (90 - mysize.Width), ys)
                    e.Graphics.DrawString(Ptest, tf1, mybrush, p1)

                    ' The negated condition holds when txtRemarkCond is "Not Req." or "Item Rem".
                    ' That is the same case in which the headings showed card columns instead of
                    ' remarks.
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                        If Val(repDr("Card1")) <> 0 Then
                            Ptest = Format(Val(repDr("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            Ptest = "-"
                        End If
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(795 + (90 - mysize.Width), ys)
                        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                        If Val(repDr("Card2")) <> 0 Then
                            Ptest = Format(Val(repDr("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            Ptest = "-"
                        End If
                        mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                        mybrush = New SolidBrush(Color.Black)
                        p1 = New Point(895 + (90 - mysize.Width), ys)
                        e.Graphics.DrawString(Ptest, tf, mybrush, p1)

                    End If

                End If
            End If
            ' Once a reaches RowPerPage, the next call resumes at the following row. If the table
            ' runs out first, curRow stays unchanged, and whether the page is the last one depends
            ' only on curPage and TotalPage.
            If a >= RowPerPage Then
                curRow = ln + 1
                Exit For
            End If
        Next
        'Grand Totals
        ys = ys + 25
        p1 = New Point(50, ys)
        p2 = New Point(dw + 50, ys)
        e.Graphics.DrawLine(mypen, p1, p2)
        ' Continuation is decided by curPage against TotalPage, not by whether rows remain.
        ' TotalPage must therefore agree with how RowPerPage splits repDt before printing starts.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            ys = ys + 10
            tf = New Font("Arial", 10, FontStyle.Regular)
            Ptest = "Continue on Page " & curPage
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (dw - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)
        Else
            'Footer
            ys = ys + 10
            ' Last page only: grand totals in bold, right-aligned to 685 for cash and 786 for
            ' credit. Each total is cleared right after it is drawn, so a repeated print starts
            ' from zero.
            Ptest = "Grand Totals : "
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(450, ys)
            e.Graphics.DrawString(Ptest, tf1, mybrush, p1)

            Ptest = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(595 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf1, mybrush, p1)
            totCash = 0

            Ptest = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(696 + (90 - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf1, mybrush, p1)
            totCr = 0

            ' Card grand totals print only under the same condition that showed the card columns.
            ' Each prints "-" when zero and is then cleared.
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                If totCard1Net <> 0 Then
                    Ptest = Format(totCard1Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    Ptest = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(795 + (90 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf1, mybrush, p1)
                totCard1Net = 0

                If totCard2Net <> 0 Then
                    Ptest = Format(totCard2Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    Ptest = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf1))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(895 + (90 - mysize.Width), ys)
                e.Graphics.DrawString(Ptest, tf1, mybrush, p1)
                totCard2Net = 0
            End If

            ys = ys + 19
            p1 = New Point(50, ys)
            p2 = New Point(dw + 50, ys)
            e.Graphics.DrawLine(mypen, p1, p2)
            ys = ys + 1
            tf = New Font("Arial", 7, FontStyle.Regular)
            Ptest = "**** End of document ****"
            mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
            mybrush = New SolidBrush(Color.Black)
            p1 = New Point(40 + (dw - mysize.Width), ys)
            e.Graphics.DrawString(Ptest, tf, mybrush, p1)
            ' "D" prints only the date and "T" prints date and time. Any other value except "N"
            ' leaves Ptest holding the end-of-document text, which is then drawn again at x = 50.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    Ptest = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    Ptest = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(Ptest, tf))
                mybrush = New SolidBrush(Color.Black)
                p1 = New Point(50, ys)
                e.Graphics.DrawString(Ptest, tf, mybrush, p1)
            End If

            ' Resetting the paging state here lets the next print run start at row 1 and page 1.
            ' Setting HasMorePages to False ends the run.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
