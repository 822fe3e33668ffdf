' Prints a paged summary report of entries with their quantity, cash and credit amounts, and runs
' once per page through the PrintPage handler. Each call draws the company header, report title
' and column headings, then walks repDt from curRow and draws each row by its "tp" value: entry
' ("job"), item detail or subtotal. The call stops once RowPerPage lines are drawn. Paging state
' (curRow, curPage, TotalPage) and running totals live on the form and carry over between page
' calls. Only the last page prints grand totals, and that page clears those totals and resets
' paging to row 1, page 1.
Partial Public Class MetreReadingModifyForm
    Inherits Form

    ''' <summary>
    ''' Draws one page per call, and the print engine calls it again while e.HasMorePages is True.
    ''' Every right-aligned cell uses x = left + (width - text width), so the text ends at left +
    ''' width. For example, if "Cash" measures 40 wide it starts at 595 + (90 - 40) = 645 and ends
    ''' at 685. Centred text uses 50 + (totEndCol + 50 - width) / 2. Double coordinates are
    ''' converted to whole numbers when each Point is built.
    ''' </summary>
    Public Sub report_SummeryWithQtyPrint(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim gapp As String = String.Empty
        Dim para_y As Double
        Dim namepen As Drawing.Pen = New Drawing.Pen(Color.LightGray, 0.01F)
        Dim gstatepen As Drawing.Pen
        Dim colorbrush As SolidBrush
        Dim ndatapoint, fromdatapoint As Point
        Dim datafont, itemfont As Font
        Dim textboxsize As SizeF
        Dim str As String = String.Empty
        ' Horizontal rules run from x = 50 to totEndCol + 50. That gives 50 to 800 by default and
        ' 50 to 1130 when the extra right-hand columns are shown.
        Dim totEndCol As Double = 750

        ' The page widens for any remark condition other than "Not Req.", which includes "Item
        ' Rem", or when multi-adjustment cash received is on. Both extra column sets start at x =
        ' 795 or 800, past the default right edge.
        If txtRemarkCond.Text <> "Not Req." Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            totEndCol = 1080
        End If

        ' The page counter appears only on multi-page reports, right-aligned to end at x =
        ' totEndCol, 10 units from the top.
        If TotalPage > 1 Then
            str = "Page : " & curPage & " of " & TotalPage
            datafont = New Drawing.Font("Courier New", 10, Drawing.FontStyle.Regular)
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(totEndCol - textboxsize.Width, 10)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
        End If

        para_y = 30
        'Company Name
        datafont = New Drawing.Font("Times New Roman", 24, Drawing.FontStyle.Bold)
        textboxsize = New SizeF(e.Graphics.MeasureString(compname, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Blue)
        ' The company name is centred by the shared formula. With totEndCol 750 and a name 300
        ' wide, x = 50 + (800 - 300) / 2 = 300, so the name spans 300 to 600.
        ndatapoint = New Point(50 + ((totEndCol + 50 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(compname, datafont, colorbrush, ndatapoint)

        'Compny Address
        datafont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
        para_y = para_y + (20 * 2)
        textboxsize = New SizeF(e.Graphics.MeasureString(companyadd, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(50 + ((totEndCol + 50 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(companyadd, datafont, colorbrush, ndatapoint)

        para_y = para_y + (20 * 1)
        textboxsize = New SizeF(e.Graphics.MeasureString(companyAdd1, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(50 + ((totEndCol + 50 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(companyAdd1, datafont, colorbrush, ndatapoint)

        para_y = para_y + (20 * 1)
        textboxsize = New SizeF(e.Graphics.MeasureString(compphon, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(50 + ((totEndCol + 50 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(compphon, datafont, colorbrush, ndatapoint)

        'Report Name & Date Line
        datafont = New Drawing.Font("Courier New", 12, Drawing.FontStyle.Regular)
        para_y = para_y + 30
        ' The title joins repFormat with the from and to dates in dd-MM-yyyy form. The 12-point
        ' font assigned just before is replaced by 14-point bold before anything is measured or
        ' drawn.
        str = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        datafont = New Drawing.Font("Courier New", 14, Drawing.FontStyle.Bold)
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(50 + ((totEndCol + 50 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        gstatepen = New Drawing.Pen(Color.Black, 1)
        para_y = para_y + 20
        fromdatapoint = New Point(50, para_y)
        ndatapoint = New Point(totEndCol + 50, para_y)
        ' This rule separates the title block from the column headings. The same black pen,
        ' gstatepen, draws every later rule.
        e.Graphics.DrawLine(gstatepen, fromdatapoint, ndatapoint)

        'header data
        para_y = para_y + 10

        ' The headings share one 12-point bold Courier font. "Number" is left-aligned at 50 and
        ' "Date" is centred in 125–205. "Party Name" starts at 205. Quantity, Cash and Credit are
        ' right-aligned to end at 570, 685 and 785, matching the value columns drawn for each
        ' entry.
        datafont = New Drawing.Font("Courier New", 12, Drawing.FontStyle.Bold)
        str = "Number"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(50, para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        'Date
        str = "Date"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(125 + ((80 - textboxsize.Width) / 2), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        str = "Party Name"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(205, para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        'Value of Qty
        str = "Quantity"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(480 + ((90 - textboxsize.Width)), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        'Value of Cash
        str = "Cash"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        'Value of Credit
        str = "Credit"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ndatapoint = New Point(695 + ((90 - textboxsize.Width)), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        'remark add
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
            ' A single "Remark" heading at 800 appears only when the condition is neither "Not
            ' Req." nor "Item Rem". Otherwise, with multi-adjustment on, two cash-received
            ' headings take its place.
            str = "Remark"
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(800, para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
        ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            ' Each heading is the first six characters of the name that Get_LnameFrom_LedgerName
            ' returns for its code. The headings are right-aligned in 795–885 and 895–985, the
            ' same spans as the per-entry Card1 and Card2 values.
            str = Mid(Get_LnameFrom_LedgerName("181", ""), 1, 6) '  cash rcvd 1
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(795 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

            str = Mid(Get_LnameFrom_LedgerName("182", ""), 1, 6) ' cash rcvd 2
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(895 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

        End If
        ' A second heading row for item detail lines appears only when repItem is "Yes". Both
        ' branches advance y by 20, so the rule below sits at the same height whether or not item
        ' headings are drawn.
        If repItem = "Yes" Then
            'Item Data Format
            para_y = para_y + 20
            datafont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Italic)
            ' Setting "A" puts a Code column at 50 and the description at 150. Otherwise the
            ' description starts at 80. The same choice places the item rows' text further down.
            If setupmodule.Setting.Itmcode = "A" Then
                'Code
                str = "Code"
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(50, para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

                str = "Product Description"
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(150, para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
            Else
                str = "Product Description"
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(80, para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
            End If

            ' InStr returns a 1-based position, so any occurrence of "OPTICAL" in comptype gives a
            ' value above zero and selects the lens heading. Other company types show the
            ' configured batch heading instead.
            If InStr(comptype, "OPTICAL") > 0 Then
                str = "Eye/Sph/Cyl/Axis/Add"
            Else
                str = setupmodule.Setting.BatchHeading
            End If
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(380, para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

            ' The item headings line up with the item row values: Qty ends at 600, while Rate and
            ' Amount reuse the Cash and Credit column spans ending at 685 and 785.
            str = "Qty"
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(540 + ((60 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

            str = "Rate"
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

            str = "Amount"
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(695 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
        Else
            para_y = para_y + 20
        End If

        para_y = para_y + 15
        fromdatapoint = New Point(50, para_y)
        ndatapoint = New Point(totEndCol + 50, para_y)
        ' This rule closes the heading block.
        e.Graphics.DrawLine(gstatepen, fromdatapoint, ndatapoint)

        ' y steps back 10 because every row adds 18 before drawing. The first row therefore lands
        ' 8 units below this rule.
        para_y = para_y - 10
        Dim Fontbill = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
        ' myint counts the lines actually drawn on this page. Item rows hidden by repItem and
        ' total rows hidden by repTotal are not counted, so they don't use up page space.
        Dim myint As Integer = 0
        ' curRow is 1-based, hence Rows(Cnt - 1). If curRow is past the last row, the loop body
        ' never runs and the page holds only headers, rules and the footer.
        For Cnt As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(Cnt - 1)
            ' The "tp" column chooses the layout. Rows with any other value are skipped without
            ' drawing or counting.
            If repDr.Item("tp") = "job" Then
                datafont = New Drawing.Font("Arial", 9, Drawing.FontStyle.Bold)
                myint = myint + 1
                para_y = para_y + 18
                'background
                If Cnt Mod 2 = 0 Then
                    ' Shading follows the parity of the table row number Cnt, not the drawn-line
                    ' count. With item rows between entries, stripes fall only on entries at even
                    ' positions in repDt. The band starts 3 units above the text and is 18 high,
                    ' one row step.
                    Dim recttt As RectangleF = New Drawing.RectangleF(50, para_y - 3, totEndCol, 18)
                    Dim br As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(br, recttt)
                    br.Dispose()
                End If

                If meChallan = True Then
                    If repDr.Item("account") <> "N" Then
                        ' When meChallan is on, entries whose "account" is not "N" get a trailing
                        ' " *" after the number. The number is cut to 20 characters and
                        ' right-aligned to end at x = 130 in both branches.
                        str = Mid(repDr.Item("challan"), 1, 20) + " *"
                    Else
                        str = Mid(repDr.Item("challan"), 1, 20)
                    End If
                    'Bill No
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(50 + ((80 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                Else
                    str = Mid(repDr.Item("challan"), 1, 20)
                    'Bill No
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(50 + ((80 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                End If
                'invoice date
                If Len(Trim(repDr.Item("challan"))) > 12 Then
                    ' A trimmed number longer than 12 characters gets the shorter "dd-MMM" date at
                    ' x = 145. Shorter numbers get "dd-MM-yy" at x = 140. The stored value is
                    ' parsed using DateCulture.
                    str = Format(Convert.ToDateTime((repDr.Item("date")), DateCulture), "dd-MMM")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(145, para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                Else
                    str = Format(Convert.ToDateTime((repDr.Item("date")), DateCulture), "dd-MM-yy")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(140, para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                End If

                If setupmodule.Setting.AskPatient = "Y" Then
                    ' With AskPatient on, the name is followed by up to 15 characters of "gene1"
                    ' in brackets, and the whole text is cut to 35 characters. Otherwise the name
                    ' alone is cut to 30.
                    str = Mid(repDr.Item("lname") & " (" & Mid(repDr.Item("gene1"), 1, 15) & ") ", 1, 35)
                Else
                    str = Mid(repDr.Item("lname"), 1, 30)
                End If
                'A/c Name
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(205, para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                'qty
                If setupmodule.Setting.StockInUnit <> "S" Then
                    ' Unless stock is kept in unit mode "S", the quantity cell shows the "free"
                    ' and "qty" values joined as "free : qty".
                    str = repDr.Item("free") & " : " & repDr.Item("qty")
                Else
                    str = repDr.Item("qty")
                End If
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(480 + ((90 - textboxsize.Width)), para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                'cash
                If Val(repDr.Item("cash")) <> 0 Then
                    ' The format string is "0." plus Deci zeros, so Deci = 2 gives "0.00" and
                    ' 1234.5 prints as "1234.50". Val yields 0 for empty or non-numeric text, so
                    ' such cells show "-".
                    str = Format(Val(repDr.Item("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    str = "-"
                End If
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                ' These totals are form-level and keep growing across page calls. Only totCash is
                ' printed, in the grand total line on the last page, and it is cleared there.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))
                'cr
                If repDr.Item("final") = "** CANCEL **" Then
                    str = repDr.Item("FINAL")
                ElseIf Val(repDr.Item("final")) <> 0 Then
                    str = Format(Val(repDr.Item("final")), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    str = "-"
                End If
                textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(695 + ((90 - textboxsize.Width)), para_y)
                e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

                'remark
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
                    ' The remark is drawn left-aligned at 800 without truncation.
                    str = repDr.Item("remark")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(800, para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                ElseIf setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then


                    ' Card1 and Card2 sit in the cash-received columns whose headings were set
                    ' above. A value of zero prints as "-" but is still added to its total.
                    If Val(repDr.Item("Card1")) <> 0 Then
                        str = Format(Val(repDr.Item("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        str = "-"
                    End If
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(795 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                    ' The cash-received totals grow only while the remark column is off. The grand
                    ' total line below prints them only in that same case.
                    totCard1Net += Val(repDr.Item("Card1"))

                    If Val(repDr.Item("Card2")) <> 0 Then
                        str = Format(Val(repDr.Item("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        str = "-"
                    End If
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(895 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
                    totCard2Net += Val(repDr.Item("Card2"))

                End If


                ' The credit totals take every entry's "final" value, whatever columns are shown.
                totCr = totCr + Val(repDr.Item("final"))
                SubCr = SubCr + Val(repDr.Item("final"))
            ElseIf repDr.Item("tp") = "item" Then
                ' Item rows are drawn and counted only when repItem is "Yes". Otherwise y does not
                ' move and the row takes no space.
                If repItem = "Yes" Then
                    'item data
                    itemfont = New Drawing.Font("Arial", 8, Drawing.FontStyle.Italic)
                    myint = myint + 1
                    para_y = para_y + 18
                    ' Item rows use the smaller 8-point italic font. With item codes on, "name"
                    ' (cut to 20) sits in the Code column and "billname" (cut to 30) at 150.
                    If setupmodule.Setting.Itmcode = "A" Then
                        str = Mid(repDr.Item("name"), 1, 20)
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(50, para_y)
                        e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)

                        str = Mid(repDr.Item("billname"), 1, 30)
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(150, para_y)
                        e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)
                    Else
                        ' Under "Item Rem", the first 10 characters of "rem1" take the code
                        ' position at 50 and the name moves to 150. Otherwise the name starts at
                        ' 80, under the description heading.
                        If txtRemarkCond.Text = "Item Rem" Then
                            str = Mid(repDr.Item("rem1"), 1, 10)
                            textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                            colorbrush = New SolidBrush(Drawing.Color.Black)
                            ndatapoint = New Point(50, para_y)
                            e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)

                            str = Mid(repDr.Item("billname"), 1, 20)
                            textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                            colorbrush = New SolidBrush(Drawing.Color.Black)
                            ndatapoint = New Point(150, para_y)
                            e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)
                        Else
                            str = Mid(repDr.Item("billname"), 1, 20)
                            textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                            colorbrush = New SolidBrush(Drawing.Color.Black)
                            ndatapoint = New Point(80, para_y)
                            e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)
                        End If
                    End If
                    If InStr(comptype, "OPTICAL") > 0 Then
                        ' For optical companies the lens column shows batch / sph/cyl/axis/addi.
                        ' Otherwise only the batch is shown, and joining it with an empty string
                        ' turns the cell into text before drawing.
                        str = repDr.Item("batch") & " / " & repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi")
                    Else
                        str = repDr.Item("batch") & String.Empty
                    End If
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(380, para_y)
                    e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)

                    ' qty
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' With multi-unit billing, the quantity splits into whole packs,
                        ' right-aligned to end at 560, and a loose remainder in the Qty column.
                        ' For qty 25 and pack 12, Int(25 / 12) = 2 packs and the remainder is 25 -
                        ' 2 × 12 = 1, printed as "1.000".
                        str = Int(Val(repDr.Item("qty")) / repDr.Item("pack")) & ""
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(500 + ((60 - textboxsize.Width)), para_y)
                        e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)
                    End If

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        str = Format(repDr.Item("qty") - ((Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack"))), "0.000")
                    Else
                        ' Without multi-unit billing, the quantity uses the configured decimal
                        ' places rather than the fixed three places used for the remainder.
                        str = Format(Val(repDr.Item("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If

                    textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(540 + ((60 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)

                    ' Rate and amount reuse the Cash and Credit spans, ending at 685 and 785,
                    ' under the Rate and Amount item headings.
                    str = Format(Val(repDr.Item("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)

                    str = Format(Val(repDr.Item("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, itemfont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(695 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, itemfont, colorbrush, ndatapoint)
                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' Total rows are drawn and counted only when repTotal is "Yes". Each one first
                ' draws a short rule from 450 to 800 above its figures.
                If repTotal = "Yes" Then
                    myint = myint + 1
                    para_y = para_y + 19
                    fromdatapoint = New Point(450, para_y)
                    ndatapoint = New Point(800, para_y)
                    e.Graphics.DrawLine(gstatepen, fromdatapoint, ndatapoint)
                    para_y = para_y + 1
                    ' The row's "billname" is the total's label, printed in 12-point bold at 350.
                    str = repDr.Item("billname")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(350, para_y)
                    e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
                    'qty
                    If setupmodule.Setting.StockInUnit <> "S" Then
                        str = repDr.Item("free") & " : " & repDr.Item("qty")
                    Else
                        str = repDr.Item("qty")
                    End If
                    ' The quantity is measured and drawn with datafont as last assigned. That is
                    ' the 9-point entry font once an entry row has been drawn on this page, and
                    ' otherwise a heading font.
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(480 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

                    ' When item rows are shown, the quantity is printed a second time in the item
                    ' Qty column, ending at 600, in bold with the configured decimal places.
                    If repItem = "Yes" Then
                        str = Format(Val(repDr.Item("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(540 + ((60 - textboxsize.Width)), para_y)
                        e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
                    End If
                    ' Cash and final values on total rows are printed as the row holds them, with
                    ' no Format applied, unlike entry rows.
                    str = repDr.Item("cash")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)

                    str = repDr.Item("final")
                    textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                    colorbrush = New SolidBrush(Drawing.Color.Black)
                    ndatapoint = New Point(695 + ((90 - textboxsize.Width)), para_y)
                    e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)


                    ' On total rows the cash-received columns take the remark column's place, as on
                    ' the entry rows.
                    If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then


                        ' These cells use the same formatting as entry rows. They are not added to
                        ' totCard1Net or totCard2Net, so subtotal figures never double into the
                        ' grand totals.
                        If Val(repDr.Item("Card1")) <> 0 Then
                            str = Format(Val(repDr.Item("Card1")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            str = "-"
                        End If
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(795 + ((90 - textboxsize.Width)), para_y)
                        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)


                        If Val(repDr.Item("Card2")) <> 0 Then
                            str = Format(Val(repDr.Item("Card2")), "0." & New String("0", setupmodule.Setting.Deci))
                        Else
                            str = "-"
                        End If
                        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
                        colorbrush = New SolidBrush(Drawing.Color.Black)
                        ndatapoint = New Point(895 + ((90 - textboxsize.Width)), para_y)
                        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)

                    End If

                End If
            End If

            ' When the page reaches RowPerPage drawn lines, curRow moves to the next table row so
            ' the following call resumes there. If the loop ends on its own, curRow is left
            ' unchanged.
            If myint >= RowPerPage Then
                curRow = Cnt + 1
                Exit For
            End If
        Next
        ' The rule closing the row area sits 25 below the last row drawn.
        para_y = para_y + 25
        fromdatapoint = New Point(50, para_y)
        ndatapoint = New Point(totEndCol + 50, para_y)
        e.Graphics.DrawLine(gstatepen, fromdatapoint, ndatapoint)
        ' Whether another page follows depends only on curPage against TotalPage, not on whether
        ' rows remain in repDt. Exit Sub skips the grand totals and the final reset, so running
        ' totals and curRow carry over to the next call.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            para_y = para_y + 10
            'copy to next page
            datafont = New Drawing.Font("Arial", 10, Drawing.FontStyle.Regular)
            str = "Continue on Page " & curPage
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ' The continuation note is right-aligned to end at totEndCol + 50, the end of the
            ' rules.
            ndatapoint = New Point(50 + ((totEndCol - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
            Exit Sub
        Else
            'total etc
            para_y = para_y + 10
            ' Grand totals print only on the last page. The credit total starts from 696, one unit
            ' right of the entry-row Credit column.
            str = "Grand Totals : "
            textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(450, para_y)
            e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)

            str = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(595 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
            ' Each total is cleared right after printing, so a later print run starts from zero.
            totCash = 0

            str = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
            textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(696 + ((90 - textboxsize.Width)), para_y)
            e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
            totCr = 0

            ' This uses the same condition as the per-row cash-received columns, so these totals
            ' appear only when those columns were filled.
            If setupmodule.Setting.MultiAdjustmentCashReceived = "Y" And Not ((txtRemarkCond.Text <> "Not Req.") And (txtRemarkCond.Text <> "Item Rem")) Then
                'last line  total

                If totCard1Net <> 0 Then
                    ' A zero total prints as "-", as zero values do on entry rows.
                    str = Format(totCard1Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    str = "-"
                End If
                textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(795 + ((90 - textboxsize.Width)), para_y)
                e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
                totCard1Net = 0

                If totCard2Net <> 0 Then
                    str = Format(totCard2Net, "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    str = "-"
                End If
                textboxsize = New SizeF(e.Graphics.MeasureString(str, Fontbill))
                colorbrush = New SolidBrush(Drawing.Color.Black)
                ndatapoint = New Point(895 + ((90 - textboxsize.Width)), para_y)
                e.Graphics.DrawString(str, Fontbill, colorbrush, ndatapoint)
                totCard2Net = 0

            End If

        End If
        'For Double Line-2
        para_y = para_y + 19
        ' This second rule sits 19 below the grand total line and closes the last page.
        fromdatapoint = New Point(50, para_y)
        ndatapoint = New Point(totEndCol + 50, para_y)
        e.Graphics.DrawLine(gstatepen, fromdatapoint, ndatapoint)
        'end
        para_y = para_y + 1
        datafont = New Drawing.Font("Arial", 7, Drawing.FontStyle.Regular)
        str = "**** End of document ****"
        textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
        colorbrush = New SolidBrush(Drawing.Color.Black)
        ' The end marker is right-aligned in 7-point Arial to end at 40 + totEndCol, which is 790
        ' on the default width.
        ndatapoint = New Point(40 + ((totEndCol - textboxsize.Width)), para_y)
        e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
        ' Setting "D" stamps today's date and "T" stamps date and time. The stamp is drawn on the
        ' footer line at x = 50, level with the end marker.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            textboxsize = New SizeF(e.Graphics.MeasureString(str, datafont))
            colorbrush = New SolidBrush(Drawing.Color.Black)
            ndatapoint = New Point(50, para_y)
            e.Graphics.DrawString(str, datafont, colorbrush, ndatapoint)
        End If

        ' Resetting the paging state and clearing HasMorePages ends the print job, and a later
        ' Print starts again from row 1, page 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub
End Class
