' Prints a paginated transaction summary report through a PrintDocument PrintPage handler. Each
' call to report_Summery draws one page: the company header, the report title and column headings,
' then rows of repDt starting at curRow. Rows stop once RowPerPage printed rows are reached, and
' the page then either asks for another page or prints the grand totals. The form-level fields
' curRow, curPage, TotalPage and the running totals carry state from one page call to the next,
' and the last page resets them. Each row's "tp" value (job, item, totalQty, total) picks its
' layout, and the setting flags and txtRemarkCond pick the optional columns.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.SqlClient


Partial Friend Class modifyTransactionform
    Inherits Form

    ''' <summary>
    ''' Draws a single page per call. It relies on curRow (1-based index into repDt), curPage and
    ''' TotalPage being set before the first call, and on totCash, totCr, totCard1Net and
    ''' totCard2Net starting at zero. All x positions are fixed pixel offsets, and most numeric
    ''' columns are right-aligned in a 90-pixel slot using the pattern start + (90 - textWidth).
    ''' </summary>
    Sub report_Summery(ByVal sender As Object, ByVal e As PrintPageEventArgs)

        Dim Line As String = String.Empty
        Dim myUnderLinePen As New Pen(Color.LightGray, 0.01)
        Dim StartY, RectWidth As Double
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim myPoint0, myPoint As Point
        Dim myFont, deciFont, itmFont, rowFont As Font
        Dim mySize As SizeF
        Dim myText As String = String.Empty
        RectWidth = 750
        ' Both conditions are always evaluated. The page widens from 750 to 1080 pixels when
        ' txtRemarkCond holds anything other than "Not Req." (including "Item Rem") or when the
        ' two card columns are enabled. Horizontal rules and centring all use RectWidth.
        If txtRemarkCond.Text <> "Not Req." Or setting.MultiAdjustmentCashReceived = "Y" Then RectWidth = 1080
        ' The page counter appears only on multi-page reports. It is right-aligned so that it ends
        ' at RectWidth rather than at the rule's right end (RectWidth + 50). For example, with
        ' RectWidth 750 and a text width of 130, x is 620.
        If TotalPage > 1 Then
            myText = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            mySize = e.Graphics.MeasureString(myText, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(RectWidth - mySize.Width), 10)
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        End If
        StartY = 30
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        mySize = e.Graphics.MeasureString(compname, myFont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centring formula: x = 50 + (RectWidth + 50 - width) / 2. With RectWidth 750 and a
        ' 300-pixel company name, x = 50 + 250 = 300. The same formula is repeated for each header
        ' line below.
        myPoint = New Point(50 + ((RectWidth + 50 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(compname, myFont, myBrush, myPoint)
        myFont = New Font("Arial", 10, FontStyle.Regular)
        StartY = StartY + 40
        mySize = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((RectWidth + 50 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)
        StartY = StartY + 20
        mySize = e.Graphics.MeasureString(companyAdd1, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((RectWidth + 50 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)
        StartY = StartY + 20
        mySize = e.Graphics.MeasureString(compphon, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((RectWidth + 50 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(compphon, myFont, myBrush, myPoint)
        myFont = New Font("Courier New", 12, FontStyle.Regular)
        StartY = StartY + 30

        ' The title joins repFormat with the report date range, each date formatted as
        ' day-month-year.
        myText = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        myFont = New Font("Courier New", 14, FontStyle.Bold)
        mySize = e.Graphics.MeasureString(myText, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + ((RectWidth + 50 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        ' This one-pixel black pen is reused for every horizontal rule on the page, including the
        ' short subtotal rules and the closing rule.
        myPen = New Pen(Color.Black, 1)
        StartY = StartY + 20
        myPoint0 = New Point(50, CInt(StartY))
        myPoint = New Point(RectWidth + 50, CInt(StartY))
        e.Graphics.DrawLine(myPen, myPoint0, myPoint)
        StartY = StartY + 10

        myFont = New Font("Courier New", 12, FontStyle.Bold)
        myText = "Number"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        myText = "Date"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        ' "Date" is centred in an 80-pixel slot starting at x 125. Cash and Credit below are
        ' instead right-aligned so that they end at 685 and 785, matching the figures printed
        ' under them.
        myPoint = New Point(CInt(125 + (80 - mySize.Width) / 2), CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        myText = "Party Name"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(205, CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        myText = "Station"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(480, CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        myText = "Cash"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

        myText = "Credit"
        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(695 + (90 - mySize.Width)), CInt(StartY))
        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

        ' A remark column at 800 appears only for remark modes other than "Not Req." and "Item
        ' Rem". Otherwise, if card adjustment is enabled, two card columns are headed by the first
        ' six characters of the names returned by Get_LnameFrom_LedgerName for "181" and "182".
        ' The row and total printing below repeats this same choice.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
            myText = "Remark"
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(800, CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        ElseIf setting.MultiAdjustmentCashReceived = "Y" Then
            myText = Mid(Get_LnameFrom_LedgerName("181", ""), 1, 6)
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(795 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            myText = Mid(Get_LnameFrom_LedgerName("182", ""), 1, 6)
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(895 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        End If
        ' With item detail on, a second italic heading line labels the item columns. Without it,
        ' the Else branch advances StartY by the same 20 pixels so the rule under the headings
        ' stays at the same height.
        If repItem = "Yes" Then
            StartY = StartY + 20
            myFont = New Font("Arial", 10, FontStyle.Italic)
            ' Setting Itmcode "A" adds a code column at 50 and moves the description to 150. In
            ' any other case the description starts at 80. Item rows below use the same positions.
            If setting.Itmcode = "A" Then
                myText = "Code"
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                myText = "Product Description"
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(150, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            Else
                myText = "Product Description"
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(80, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            End If
            ' Companies whose comptype contains "OPTICAL" get an eye, sphere, cylinder, axis and
            ' addition heading in place of the configured batch heading. Item rows build their
            ' matching text the same way.
            If InStr(comptype, "OPTICAL") > 0 Then
                myText = "Eye/Sph/Cyl/Axis/Add"
            Else
                myText = setting.BatchHeading
            End If
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(380, CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

            ' The second unit heading is drawn only for multi-unit billing and is right-aligned to
            ' end at 540. The first unit heading ends at 600, the right edge of the quantity
            ' column.
            If setting.MultiUnitBill = "Y" Then
                myText = StrConv(setting.Head2unit, VbStrConv.ProperCase)
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            End If

            myText = StrConv(setting.Head1unit, VbStrConv.ProperCase)
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(540 + (60 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

            myText = "Rate"
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

            myText = "Amount"
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(695 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
        Else
            StartY = StartY + 20
        End If
        StartY = StartY + 15
        myPoint0 = New Point(50, CInt(StartY))
        myPoint = New Point(RectWidth + 50, CInt(StartY))
        e.Graphics.DrawLine(myPen, myPoint0, myPoint)
        ' StartY is pulled back 10 pixels because every printed row first adds 18 or 19. The first
        ' row therefore lands about 8 pixels below the heading rule.
        StartY = StartY - 10
        rowFont = New Font("Calibri", 9, FontStyle.Regular)
        ' lc counts only the rows actually drawn on this page. Item, totalQty and total rows whose
        ' option is switched off are skipped and do not count toward RowPerPage.
        Dim lc As Integer = 0
        ''------------------------------ Item Data Print ------------------------------------------------------
        Dim loopLmt As Integer
        loopLmt = repDt.Rows.Count
        ' curRow is 1-based, hence the i - 1 index. On page two the loop resumes at the row after
        ' the last one printed on page one. An empty table skips the loop entirely and goes
        ' straight to the closing rule and the totals.
        For i = curRow To loopLmt
            repDr = repDt.Rows(i - 1)
            If repDr("tp") = "job" Then
                myFont = New Font("Arial", 9, FontStyle.Bold)
                lc = lc + 1
                StartY = StartY + 18
                ' Job rows with an even table index get a light shaded band 18 pixels high,
                ' starting 3 pixels above the text. Shading follows the table row number, so it
                ' does not strictly alternate when item rows fall in between.
                If i Mod 2 = 0 Then
                    Dim myRectangle As New RectangleF(50, StartY - 3, RectWidth, 18)
                    Dim myShader As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(myShader, myRectangle)
                End If
                ' When meChallan is set, jobs whose account value is anything but "N" get a
                ' trailing " *" after the challan number, which is truncated to 20 characters.
                If meChallan Then
                    If repDr("account") <> "N" Then
                        myText = Mid(repDr("challan"), 1, 20) & " *"
                    Else
                        myText = Mid(repDr("challan"), 1, 20)
                    End If
                Else
                    myText = Mid(repDr("challan"), 1, 20)
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)

                ' The challan number is right-aligned so that it ends at x 130, just left of the
                ' date column.
                myPoint = New Point(CInt(50 + (80 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                ' Challan numbers longer than 12 characters (after trimming) crowd the date
                ' column. The date is then shortened to day and month name (for example "05-Mar")
                ' and shifted to x 145 instead of 140. DateCulture controls how the stored date is
                ' parsed.
                If Len(Trim(Convert.ToString(repDr("challan")))) > 12 Then
                    myText = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MMM")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(145, CInt(StartY))
                    e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                Else
                    myText = Format(Convert.ToDateTime(repDr("date"), DateCulture), "dd-MM-yy")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(140, CInt(StartY))
                    e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                End If
                myText = Mid(repDr("lname"), 1, 30)
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(205, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                ' A null city prints blank. Non-null cities are cut to 12 characters so they fit
                ' before the cash column at 595.
                If Not IsDBNull(repDr("city")) Then
                    myText = Mid(repDr("city"), 1, 12)
                Else
                    myText = ""
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(480, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                ' A zero or non-numeric cash value prints as "-". Other values use setting.Deci
                ' decimals: with Deci = 2 the format is "0.00", so 1250.5 prints as "1250.50".
                If Val(repDr("cash")) <> 0 Then
                    myText = Format(Val(repDr("cash")), "0." & New String("0", setting.Deci))
                Else
                    myText = "-"
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

                ' Cash is added to the grand and sub totals whether or not it printed as "-".
                ' Because totCash lives on the form, it keeps accumulating across page calls until
                ' the last page prints and clears it.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled entry shows its "** CANCEL **" text in the credit column. Val of
                ' that text is 0, so the credit totals further down gain nothing from cancelled
                ' rows.
                If repDr("final") = "** CANCEL **" Then
                    myText = repDr("FINAL")
                ElseIf Val(repDr("final")) <> 0 Then
                    myText = Format(Val(repDr("final")), "0." & New String("0", setting.Deci))
                Else
                    myText = "-"
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(695 + (90 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)

                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Then
                    myText = repDr("remark")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(800, CInt(StartY))
                    e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                ElseIf setting.MultiAdjustmentCashReceived = "Y" Then
                    ' Concatenating String.Empty turns a DBNull card value into an empty string,
                    ' and Val then yields 0. The raw value is only formatted when it is nonzero.
                    ' The card totals grow only in this branch, meaning only when the remark
                    ' column is not shown.
                    If Val(repDr("Card1") & String.Empty) <> 0 Then
                        myText = Format(Val(repDr("Card1")), "0." & New String("0", setting.Deci))
                    Else
                        myText = "-"
                    End If
                    mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(795 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                    totCard1Net = totCard1Net + Val(repDr("Card1") & String.Empty)
                    If Val(repDr("Card2") & String.Empty) <> 0 Then
                        myText = Format(Val(repDr("Card2")), "0." & New String("0", setting.Deci))
                    Else
                        myText = "-"
                    End If
                    mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(895 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                    totCard2Net = totCard2Net + Val(repDr("Card2") & String.Empty)
                End If
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then
                ' Item lines are printed, and counted toward the page limit, only when item detail
                ' is on. Otherwise they are skipped silently.
                If repItem = "Yes" Then
                    itmFont = New Font("Arial", 8, FontStyle.Italic)
                    lc = lc + 1
                    StartY = StartY + 18
                    If setting.Itmcode = "A" Then
                        myText = Mid(repDr("name"), 1, 20)
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(50, CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                        myText = Mid(repDr("billname"), 1, 30)
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(150, CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    ElseIf txtRemarkCond.Text = "Item Rem" Then
                        myText = Mid(repDr("rem1"), 1, 10)
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(50, CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                        myText = Mid(repDr("billname"), 1, 20)
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(150, CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    Else
                        myText = Mid(repDr("billname"), 1, 35)
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(80, CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    End If
                    If InStr(comptype, "OPTICAL") > 0 Then
                        myText = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        myText = repDr("batch") & String.Empty
                    End If
                    mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(380, CInt(StartY))
                    e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    ' Quantities are printed unless both name and billname contain "$$$". Finding
                    ' the marker in just one of them still lets the quantity print.
                    If InStr(repDr("name") & String.Empty, "$$$") <= 0 OrElse InStr(repDr("billname") & String.Empty, "$$$") <= 0 Then
                        ' With multi-unit billing on a conversion basis, the quantity is split by
                        ' pack size. For example, qty 25 with pack 12 prints 2 in the second-unit
                        ' column and 25 - 2 × 12 = 1, as "1.000", in the first-unit column. When
                        ' MultiQuantityOnConversionBase is "N", the stored rem5 text and the plain
                        ' quantity are printed instead.
                        If setting.MultiQuantityOnConversionBase = "N" And setting.MultiUnitBill = "Y" Then
                            myText = repDr("rem5")
                            mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                            myBrush = New SolidBrush(Color.Black)
                            myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                            e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                        ElseIf setting.MultiUnitBill = "Y" Then
                            myText = Int(Val(repDr("qty")) / repDr("pack"))
                            mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                            myBrush = New SolidBrush(Color.Black)
                            myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                            e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                        End If
                        If setting.MultiQuantityOnConversionBase = "N" And setting.MultiUnitBill = "Y" Then
                            myText = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                        ElseIf setting.MultiUnitBill = "Y" Then
                            ' The remainder always uses three decimals, unlike the setting.Deci
                            ' format used for every other quantity.
                            myText = Format(repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")), "0.000")
                        Else
                            myText = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                        End If


                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(540 + (60 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    End If
                    ' Rate and amount share the cash and credit column slots, so item figures line
                    ' up under their job's cash and credit amounts.
                    myText = Format(Val(repDr("rate")), "0." & New String("0", setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)

                    myText = Format(Val(repDr("amount")), "0." & New String("0", setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(695 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                End If
            ElseIf repDr("tp") = "totalQty" Then
                ' Quantity subtotal rows print only when totals are requested. Their short rule
                ' spans x 450 to 800 whatever the page width, and the caption in billname starts
                ' at 350.
                If repTotal = "Yes" Then
                    itmFont = New Font("Arial", 8, FontStyle.Italic)
                    lc = lc + 1
                    StartY = StartY + 19
                    myPoint0 = New Point(450, CInt(StartY))
                    myPoint = New Point(800, CInt(StartY))
                    e.Graphics.DrawLine(myPen, myPoint0, myPoint)
                    StartY = StartY + 1
                    myText = repDr("billname")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(350, CInt(StartY))
                    e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
                    ' Both multi-unit branches print rem5 in the second-unit column. The total
                    ' quantity is then always printed with setting.Deci decimals, with no pack
                    ' split.
                    If setting.MultiQuantityOnConversionBase = "N" And setting.MultiUnitBill = "Y" Then
                        myText = repDr("rem5")
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    ElseIf setting.MultiUnitBill = "Y" Then
                        myText = repDr("rem5")
                        mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                    End If
                    myText = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                    mySize = New SizeF(e.Graphics.MeasureString(myText, itmFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(540 + (60 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, itmFont, myBrush, myPoint)
                End If
            ElseIf repDr("tp") = "total" Then
                ' Total rows print their cash and final values exactly as stored, without
                ' reformatting. A quantity appears only when item detail is on, since the quantity
                ' column has no heading otherwise.
                If repTotal = "Yes" Then
                    lc = lc + 1
                    StartY = StartY + 19
                    myPoint0 = New Point(450, CInt(StartY))
                    myPoint = New Point(800, CInt(StartY))
                    e.Graphics.DrawLine(myPen, myPoint0, myPoint)
                    StartY = StartY + 1

                    myText = repDr("billname")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(350, CInt(StartY))
                    e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)

                    If repItem = "Yes" Then
                        If setting.MultiQuantityOnConversionBase = "N" And setting.MultiUnitBill = "Y" Then
                            myText = repDr("rem5")
                            mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                            myBrush = New SolidBrush(Color.Black)
                            myPoint = New Point(CInt(480 + (60 - mySize.Width)), CInt(StartY))
                            e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
                        End If
                        myText = Format(Val(repDr("qty")), "0." & New String("0", setting.Deci))
                        mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(540 + (60 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
                    End If

                    myText = repDr("cash")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)

                    myText = repDr("final")
                    mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(CInt(695 + (90 - mySize.Width)), CInt(StartY))
                    e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)

                    ' Card subtotals mirror the heading choice: they appear only when the remark
                    ' column is off and card adjustment is on. They are drawn in myFont as last
                    ' assigned above, not in rowFont.
                    If (txtRemarkCond.Text = "Not Req." Or txtRemarkCond.Text = "Item Rem") And setting.MultiAdjustmentCashReceived = "Y" Then
                        If Val(repDr("Card1")) <> 0 Then
                            myText = Format(Val(repDr("Card1")), "0." & New String("0", setting.Deci))
                        Else
                            myText = "-"
                        End If
                        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(795 + (90 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                        If Val(repDr("Card2")) <> 0 Then
                            myText = Format(Val(repDr("Card2")), "0." & New String("0", setting.Deci))
                        Else
                            myText = "-"
                        End If
                        mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                        myBrush = New SolidBrush(Color.Black)
                        myPoint = New Point(CInt(895 + (90 - mySize.Width)), CInt(StartY))
                        e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
                    End If

                End If
            End If
            ' When the page holds RowPerPage printed rows, curRow is moved to the next table row
            ' and the loop stops. If the table ends first, curRow is left unchanged.
            If lc >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        StartY = StartY + 25
        myPoint0 = New Point(50, CInt(StartY))
        myPoint = New Point(RectWidth + 50, CInt(StartY))
        e.Graphics.DrawLine(myPen, myPoint0, myPoint)
        ' Whether another page follows depends only on curPage versus TotalPage, not on whether
        ' rows remain. TotalPage must therefore match the page count this loop produces for the
        ' given RowPerPage.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            StartY = StartY + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been advanced, so the notice names the page about to be printed.
            ' For example, on page 1 of 3 it reads "Continue on Page 2".
            myText = "Continue on Page " & curPage
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (RectWidth - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            Exit Sub
        Else
            ' Only the last page prints grand totals. Each running total is cleared right after it
            ' is drawn, so a later print run starts from zero.
            StartY = StartY + 10
            myText = "Grand Totals : "
            mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450, CInt(StartY))
            e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)

            myText = Format(totCash, "0." & New String("0", setting.Deci))
            mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(595 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
            totCash = 0

            myText = Format(totCr, "0." & New String("0", setting.Deci))
            mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
            myBrush = New SolidBrush(Color.Black)
            ' Credit is right-aligned one pixel further right than the credit figures on the rows
            ' (696 instead of 695).
            myPoint = New Point(CInt(696 + (90 - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
            totCr = 0

            ' The card totals print whenever card adjustment is enabled, even if the remark column
            ' was shown. In that case they hold only what earlier accumulation left, and a zero
            ' prints "-".
            If setting.MultiAdjustmentCashReceived = "Y" Then
                If totCard1Net <> 0 Then
                    myText = Format(totCard1Net, "0." & New String("0", setting.Deci))
                Else
                    myText = "-"
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(795 + (90 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
                totCard1Net = 0
                If totCard2Net <> 0 Then
                    myText = Format(totCard2Net, "0." & New String("0", setting.Deci))
                Else
                    myText = "-"
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, rowFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(895 + (90 - mySize.Width)), CInt(StartY))
                e.Graphics.DrawString(myText, rowFont, myBrush, myPoint)
                totCard2Net = 0
            End If

            StartY = StartY + 19
            myPoint0 = New Point(50, CInt(StartY))
            myPoint = New Point(RectWidth + 50, CInt(StartY))
            e.Graphics.DrawLine(myPen, myPoint0, myPoint)
            StartY = StartY + 1

            myFont = New Font("Arial", 7, FontStyle.Regular)
            myText = "**** End of document ****"
            mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
            myBrush = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to finish at 40 + RectWidth, 10 pixels short of the
            ' rule's right end.
            myPoint = New Point(CInt(40 + (RectWidth - mySize.Width)), CInt(StartY))
            e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            ' "D" stamps the print date alone and "T" adds the time, drawn at the left margin on
            ' the same line as the end marker.
            If setting.PrintReportDateTime <> "N" Then
                If setting.PrintReportDateTime = "D" Then
                    myText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setting.PrintReportDateTime = "T" Then
                    myText = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myText, myFont))
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, CInt(StartY))
                e.Graphics.DrawString(myText, myFont, myBrush, myPoint)
            End If
            ' Resetting the row and page counters lets the same document be printed or previewed
            ' again from the first row.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            Exit Sub
        End If

    End Sub

End Class
