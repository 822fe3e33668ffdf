' Draws one page of a bill-wise sale or purchase summary each time it is called with a
' PrintPageEventArgs, reading pre-built rows from the DataTable repDt. Each row's "tp" column
' chooses how it is drawn: "job" rows are bills, "item" rows are product lines, and "total" and
' "qtytotal" rows are subtotals. Page state lives in class-level fields that persist between
' calls: curRow, the 1-based next row to draw; curPage and TotalPage; and the running sums
' totCash, totCr, qty and fqty. The caller must set these before printing starts. The last page
' adds grand totals and clears the cash and credit sums.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out a fixed page about 800 units wide, starting at x=50, from top to bottom. mrow is
    ''' the running y position, and each block adds to it before drawing. Right-aligned cells use x
    ''' = left + (width - textWidth), so text in a 90-wide cell at 605 ends at 695. For example,
    ''' text 40 wide starts at 655.
    ''' </summary>
    Public Sub print_BillWiseSummery(ByVal sender As System.Object, ByVal e As PrintPageEventArgs)
        Dim myStr As String = String.Empty
        Dim mrow As Double
        Dim myPen As Pen
        Dim myBrush As Brush
        Dim mpoint As Point
        Dim toPoint As Point
        Dim myFont As Font
        Dim myFont1 As Font
        Dim myFont2 As Font
        Dim myFont3 As Font
        Dim mySize As SizeF

        ' The page counter appears only when the report spans more than one page. Its right edge
        ' sits at x=800 (50 + 750 - width).
        If TotalPage > 1 Then
            myStr = "Page : " & CStr(curPage) & " of " & CStr(TotalPage)
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(50 + (750 - mySize.Width), 10)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)
            myFont.Dispose()
        End If

        ' Header rows are stacked from y=30 using fixed gaps of 40, 20, 20 and 30 between the
        ' company lines and the title.
        mrow = (30)

        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush = Brushes.Blue
        ' 50 + (800 - width) / 2 centres the text on x=450. A 300-wide name starts at 300. The
        ' Double result is converted to an integer for Point.
        mpoint = New Point(50 + (800 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(compname, myFont, myBrush, mpoint)

        myFont.Dispose()
        myFont = New Font("Arial", 10, FontStyle.Regular)
        mrow += 40
        mySize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(50 + (800 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(companyadd, myFont, myBrush, mpoint)

        mrow += 20
        mySize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(50 + (800 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, mpoint)

        mrow += 20
        mySize = New SizeF(e.Graphics.MeasureString(compphon, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(50 + (800 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(compphon, myFont, myBrush, mpoint)

        myFont.Dispose()
        myFont = New Font("Courier New", 12, FontStyle.Regular)

        mrow += 30
        ' Only the exact value "sale" gives a SALE title; any other value prints PURCHASE. Both
        ' titles include repFormat and the dd-MM-yyyy date range.
        If myReportFor = "sale" Then
            myStr = "SALE " & repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            myStr = "PURCHASE " & repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        myFont.Dispose()
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(50 + (800 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myPen = New Pen(Color.Black, 1)

        ' Each rule runs from x=50 to x=800, matching the width used for centring and
        ' right-aligning.
        mrow += 20
        mpoint = New Point(50, mrow)
        toPoint = New Point(800, mrow)

        e.Graphics.DrawLine(myPen, mpoint, toPoint)


        mrow += 10

        myFont.Dispose()
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        myStr = "Number"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(50, mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myStr = "Date"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        ' "Date" is centred in the 80-wide column starting at 125, above where the row dates are
        ' drawn at x=140 or 145.
        mpoint = New Point(125 + (80 - mySize.Width) / 2, mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myStr = "Party Name"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(210, mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myStr = "Station"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(490, mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myStr = "Cash"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        ' The Cash and Credit headings are right-aligned to end at 695 and 795, the same right
        ' edges the bill amounts use below.
        mpoint = New Point(605 + (90 - mySize.Width), mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        myStr = "Credit"
        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
        myBrush = Brushes.Black
        mpoint = New Point(705 + (90 - mySize.Width), mrow)
        e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        ' Item details are shown only when repItem is exactly "Yes". In that case a second heading
        ' line is drawn; otherwise the same 20 units are skipped so the rule below lands at the
        ' same height.
        If repItem = "Yes" Then

            mrow += 20
            myFont.Dispose()
            myFont = New Font("Arial", 10, FontStyle.Italic)
            myStr = "Product Description"
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(80, mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)


            ' Any company type containing "OPTICAL" gets a lens-parameter heading. Other types use
            ' the configurable batch heading. The item rows print the same batch/sph/cyl/axis/addi
            ' string either way.
            If InStr(comptype, "OPTICAL") > 0 Then
                myStr = "Eye/Sph/Cyl/Axis/Add"
            Else
                myStr = Setting.BatchHeading

            End If
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(380, mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)


            myStr = "Qty"
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(540 + (60 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)


            myStr = "Rate"
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(595 + (100 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)


            myStr = "Amount"
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(695 + (100 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

        Else
            mrow += 20
        End If
        ' The closing header rule sits 15 below the last heading line.
        mrow += 15

        mpoint = New Point(50, mrow)
        toPoint = New Point(800, mrow)

        e.Graphics.DrawLine(myPen, mpoint, toPoint)
        ' Moving up 10 here, before the loop's per-row += 18, places the first data row 8 units
        ' below the header rule.
        mrow -= 10
        ' myFont2 is kept for the whole page because subtotal rows and the grand totals both use
        ' it. It is disposed at the end.
        myFont2 = New Font("Arial", 12, FontStyle.Bold)
        ' myRow counts only the rows actually drawn on this page. Item rows hidden by repItem and
        ' total rows hidden by repTotal do not use up page capacity.
        Dim myRow As Integer = 0
        ' curRow is 1-based, hence Rows(repRow - 1). If curRow is greater than the row count, the
        ' loop body never runs and only the header and footer print.
        For repRow As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(repRow - 1)

            ' Bill rows always print. They add their cash and final values to both the grand sums
            ' (totCash, totCr) and the subtotal sums (subCash, SubCr).
            If repDr("tp") = "job" Then
                myFont1 = New Font("Arial", 9, FontStyle.Bold)
                myRow += 1
                mrow += 18

                ' When meChallan is True, bills whose account is anything but "N" get a trailing "
                ' *" marker after the number, which is cut to 20 characters.
                If meChallan = True Then
                    If repDr("account") <> "N" Then
                        myStr = Mid(repDr("challan"), 1, 20) & " " & "*"
                    Else
                        myStr = Mid(repDr("challan"), 1, 20)

                    End If

                Else
                    myStr = Mid(repDr("challan"), 1, 20)
                End If

                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                myBrush = Brushes.Black
                ' The bill number is right-aligned to end at x=130, just left of the date column.
                mpoint = New Point(50 + (80 - mySize.Width), mrow)
                e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)

                ' A long bill number (more than 12 characters after trimming) pushes into the date
                ' column. A shorter dd-MMM date is then drawn at x=145 instead of dd-MM-yy at 140.
                If Len(Trim(repDr("challan"))) > 12 Then
                    myStr = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                    myBrush = Brushes.Black
                    mpoint = New Point(145, mrow)
                    e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)
                Else
                    myStr = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                    myBrush = Brushes.Black
                    mpoint = New Point(140, mrow)
                    e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)
                End If

                myStr = Mid(repDr("lname"), 1, 30)
                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                myBrush = Brushes.Black
                mpoint = New Point(210, mrow)
                e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)

                ' A null city prints as an empty string, so Mid never receives DBNull.
                If Not IsDBNull(repDr("city")) Then
                    myStr = Mid(repDr("city"), 1, 12)
                Else
                    myStr = ""
                End If

                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                myBrush = Brushes.Black
                mpoint = New Point(490, mrow)
                e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)

                ' Zero or non-numeric cash shows as "-". Non-zero values get Setting.Deci decimal
                ' places; with Deci = 2, 1234.5 prints as 1234.50.
                If Val(repDr("cash")) <> 0 Then
                    myStr = Format(Val(repDr("cash")), "0." & New String("0"c, CInt(Setting.Deci)))
                Else
                    myStr = "-"
                End If

                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                myBrush = Brushes.Black
                mpoint = New Point(605 + (90 - mySize.Width), mrow)
                e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)

                ' Val treats text it cannot parse as 0, so such rows add nothing to the sums.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                If Val(repDr("final")) <> 0 Then
                    myStr = Format(Val(repDr("final")), "0." & New String("0"c, CInt(Setting.Deci)))
                Else
                    myStr = "-"
                End If

                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont1))
                myBrush = Brushes.Black
                mpoint = New Point(705 + (90 - mySize.Width), mrow)
                e.Graphics.DrawString(myStr, myFont1, myBrush, mpoint)
                myFont1.Dispose()

                ' Credit uses the "final" column, formatted and accumulated the same way as cash.
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then

                ' Item rows are skipped entirely when repItem is not "Yes", so they neither move
                ' mrow nor count toward RowPerPage.
                If repItem = "Yes" Then

                    myFont3 = New Font("Arial", 8, FontStyle.Italic)
                    myRow += 1
                    mrow += 18
                    myStr = Mid(repDr("billname"), 1, 20)
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                    myBrush = Brushes.Black
                    mpoint = New Point(80, mrow)
                    e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)
                    ' The batch and lens fields are joined with "/" and always drawn at x=380,
                    ' under whichever heading was chosen above.
                    myStr = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                    myBrush = Brushes.Black
                    mpoint = New Point(380, mrow)
                    e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)

                    ' In multi-unit mode, the whole-pack count (qty + free) divided by pack and
                    ' truncated is drawn at 500–560. The loose remainder goes in the Qty column.
                    If Setting.MultiUnitBill = "Y" Then
                        myStr = Int((Val(repDr("qty")) + Val(repDr("free"))) / repDr("pack"))
                        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                        myBrush = Brushes.Black
                        mpoint = New Point(500 + (60 - mySize.Width), mrow)
                        e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        ' This gives the loose units left after whole packs. For qty 23, free 2
                        ' and pack 12, the total is 25, packs are 2, and 25 - 24 = 1 is printed.
                        myStr = ((Val(repDr("qty")) + Val(repDr("free"))) - (Int((Val(repDr("qty")) + Val(repDr("free"))) / repDr("pack")) * repDr("pack")))
                    Else
                        ' Without multi-unit, quantity prints as "qty+free" when free is non-zero
                        ' (for example "10+2"), otherwise just the qty.
                        myStr = Val(repDr("qty")) & IIf(Val(repDr("free")) <> 0, "+" & Val(repDr("free")), "")
                    End If

                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                    myBrush = Brushes.Black
                    mpoint = New Point(540 + (60 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)

                    myStr = Format(Val(repDr("rate")), "0." & New String("0"c, CInt(Setting.Deci)))
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                    myBrush = Brushes.Black
                    mpoint = New Point(595 + (100 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)

                    myStr = Format(Val(repDr("amount")), "0." & New String("0"c, CInt(Setting.Deci)))
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont3))
                    myBrush = Brushes.Black
                    mpoint = New Point(695 + (100 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont3, myBrush, mpoint)
                    myFont3.Dispose()
                End If
            ElseIf repDr("tp") = "total" Then
                ' Subtotal rows are drawn only when repTotal is exactly "Yes". A rule 1 unit above
                ' the row spans from 250 to 800.
                If repTotal = "Yes" Then
                    myRow += 1
                    mrow += 19
                    mpoint = New Point(250, mrow)
                    toPoint = New Point(800, mrow)
                    e.Graphics.DrawLine(myPen, mpoint, toPoint)
                    mrow += 1

                    myStr = repDr("billname")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                    myBrush = Brushes.Black
                    mpoint = New Point(250, mrow)
                    e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

                    ' The subtotal cash and final values are drawn as stored, without Setting.Deci
                    ' formatting. They end at x=695 and x=795.
                    myStr = repDr("cash")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                    myBrush = Brushes.Black
                    mpoint = New Point(595 + (100 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)


                    myStr = repDr("final")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                    myBrush = Brushes.Black
                    mpoint = New Point(695 + (100 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)
                End If
            ElseIf repDr("tp") = "qtytotal" Then
                ' Quantity subtotal rows draw the row's qty(+free) in the Qty column. Their qty
                ' and free values are added into the page-spanning qty and fqty used for the grand
                ' quantity.
                If repTotal = "Yes" Then
                    myRow += 1
                    mrow += 19
                    myStr = repDr("billname")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                    myBrush = Brushes.Black
                    mpoint = New Point(250, mrow)
                    e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

                    myStr = Val(repDr("qty")) & IIf(Val(repDr("free")) <> 0, "+" & Val(repDr("free")), "")
                    mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                    myBrush = Brushes.Black
                    mpoint = New Point(540 + (60 - mySize.Width), mrow)
                    e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

                    ' qty and fqty are not cleared in this method, unlike totCash and totCr.
                    qty = qty + Val(repDr("qty"))
                    fqty = fqty + Val(repDr("free"))
                    ' The combined qty + free figure is drawn at 400–500 only when free stock
                    ' exists. For 10 and 2, "12" appears beside "10+2".
                    If Val(repDr("free")) <> 0 Then
                        myStr = Val(repDr("qty")) + Val(repDr("free"))
                        mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                        myBrush = Brushes.Black
                        mpoint = New Point(400 + (100 - mySize.Width), mrow)
                        e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)
                    End If
                    mrow += 19
                    mpoint = New Point(250, mrow)
                    toPoint = New Point(800, mrow)
                    e.Graphics.DrawLine(myPen, mpoint, toPoint)
                End If
            End If


            ' Once RowPerPage drawn rows are reached, the next page resumes at the following row.
            ' If the loop runs to the end, curRow keeps its earlier value.
            If myRow >= RowPerPage Then
                curRow = repRow + 1
                Exit For
            End If


        Next
        ' The closing rule is drawn 25 below the last row, whether or not the page is full.
        mrow += 25
        mpoint = New Point(50, mrow)
        toPoint = New Point(800, mrow)
        e.Graphics.DrawLine(myPen, mpoint, toPoint)

        ' More pages are requested based on curPage versus TotalPage, not on whether rows remain.
        ' TotalPage must therefore agree with how RowPerPage splits the data.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            mrow += 10
            myFont.Dispose()
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been incremented, so the note names the page about to be
            ' printed.
            myStr = "Continue on Page " & CStr(curPage)
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(50 + (750 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)
        Else
            ' The last page prints grand totals from the sums built up over every page.
            mrow += 10
            myStr = "Grand Totals : "
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
            myBrush = Brushes.Black
            mpoint = New Point(450, mrow)
            e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

            myStr = Format(totCash, "0." & New String("0"c, CInt(Setting.Deci)))
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
            myBrush = Brushes.Black
            mpoint = New Point(600 + (100 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

            ' totCash and totCr are cleared after printing, so a later print run starts from zero.
            totCash = 0

            myStr = Format(totCr, "0." & New String("0"c, CInt(Setting.Deci)))
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
            myBrush = Brushes.Black
            mpoint = New Point(700 + (100 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

            totCr = 0

            mrow += 19
            ' The grand quantity uses the same "qty+free" form. For 40 and 5 it prints "40+5",
            ' with "45" at 400–500.
            myStr = qty & IIf(fqty <> 0, "+" & fqty, "")
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
            myBrush = Brushes.Black
            mpoint = New Point(540 + (60 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)

            If fqty <> 0 Then
                myStr = qty + fqty
                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont2))
                myBrush = Brushes.Black
                mpoint = New Point(400 + (100 - mySize.Width), mrow)
                e.Graphics.DrawString(myStr, myFont2, myBrush, mpoint)
            End If

            mrow += 19

            mpoint = New Point(50, mrow)
            toPoint = New Point(800, mrow)
            e.Graphics.DrawLine(myPen, mpoint, toPoint)
            mrow += 1
            myFont.Dispose()
            myFont = New Font("Arial", 7, FontStyle.Regular)
            myStr = "**** End of document ****"
            mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
            myBrush = Brushes.Black
            mpoint = New Point(50 + (750 - mySize.Width), mrow)
            e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)

            ' "D" stamps the date only and "T" stamps date and time. Either stamp is drawn at the
            ' left on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    myStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    myStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySize = New SizeF(e.Graphics.MeasureString(myStr, myFont))
                myBrush = Brushes.Black
                mpoint = New Point(50, mrow)
                e.Graphics.DrawString(myStr, myFont, myBrush, mpoint)
            End If
            ' Ending the document here stops PrintPage calls after the final page.
            e.HasMorePages = False
        End If
        ' Only the fonts and pen created here are disposed. The brushes are shared Brushes.Black
        ' instances.
        myFont.Dispose()
        myFont2.Dispose()
        myPen.Dispose()
    End Sub


End Class
