' Draws one page of a bill-wise summary report onto the print page's Graphics, taking rows from
' the form's repDt table. Each call draws a page number when there is more than one page, then the
' company header, a title with the date range and column headings, then row after row from curRow
' on until RowPerPage rows have been counted. Form-level state is shared across calls: curRow,
' curPage, TotalPage, totCash, totCr, subCash and SubCr. The handler is called again as long as it
' sets HasMorePages. Grand totals are printed only on the last page, and then totCash and totCr
' are reset.
Imports System.DirectoryServices
Imports System.Drawing.Printing

Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the PrintPageEventHandler signature and is called once per page. curRow is read as a
    ''' 1-based position in repDt, so the caller must set it, and curPage, before the first page.
    ''' </summary>
    Public Sub report_BillWiseSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim textPrint As String = String.Empty
        Dim mYPos As Double
        Dim mline As Pen
        Dim mBrush As Brush
        Dim mPoint As Point
        Dim mStartPoint As Point
        Dim mEndPoint As Point
        Dim mFont As Font

        Dim mFont1 As Font
        Dim mFont2 As Font

        Dim MySizeF As SizeF



        'print the page number
        Dim pageString As String = String.Empty
        ' The page number is right-aligned so that its right edge falls at x=800. For example, a
        ' measured width of 150 puts it at x=650.
        If TotalPage > 1 Then
            pageString = "Page : " & curPage & " of " & TotalPage
            mFont = New Font("Courier New", 10, FontStyle.Regular)
            MySizeF = e.Graphics.MeasureString(pageString, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(50 + 750 - MySizeF.Width, 10)
            e.Graphics.DrawString(pageString, mFont, mBrush, mPoint)
            mFont.Dispose()

        End If


        ' The company name is centred on the span from 50 to 850. A width of 300 gives x = 50 +
        ' (800-300)/2 = 300. The same formula centres the address, phone and title lines below.
        mYPos = 30
        mFont = New Font("Times New Roman", 24, FontStyle.Bold)
        MySizeF = e.Graphics.MeasureString(compname, mFont)
        mBrush = Brushes.Blue
        mPoint = New Point(50 + (800 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(compname, mFont, mBrush, mPoint)
        mFont.Dispose()


        ' A single Arial 10 font serves the three address and phone lines and is disposed only
        ' after the last of them.
        mFont = New Font("Arial", 10, FontStyle.Regular)

        mYPos = mYPos + 40
        MySizeF = e.Graphics.MeasureString(companyadd, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50 + (800 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(companyadd, mFont, mBrush, mPoint)


        mYPos = mYPos + 20
        MySizeF = e.Graphics.MeasureString(companyAdd1, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50 + (800 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(companyAdd1, mFont, mBrush, mPoint)

        mYPos = mYPos + 20
        MySizeF = e.Graphics.MeasureString(compphon, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50 + (800 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(compphon, mFont, mBrush, mPoint)


        mFont.Dispose()
        mFont = New Font("Courier New", 12, FontStyle.Regular)
        mYPos = mYPos + 30
        ' The title joins repFormat with the report's from and to dates, each in dd-MM-yyyy form.
        textPrint = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        mFont.Dispose()
        mFont = New Font("Courier New", 14, FontStyle.Bold)
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50 + (800 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        ' This one pen draws every horizontal rule on the page. It is disposed on both exit paths:
        ' the continuation return and the end of the last page.
        mline = New Pen(Color.Black, 1)
        mYPos = mYPos + 20
        mStartPoint = New Point(50, mYPos)
        mEndPoint = New Point(800, mYPos)
        e.Graphics.DrawLine(mline, mStartPoint, mEndPoint)
        mYPos = mYPos + 10

        mFont.Dispose()
        mFont = New Font("Courier New", 12, FontStyle.Bold)
        ' Heading x positions match the row columns below. Number is at 50, Date is centred in an
        ' 80-wide slot at 125, Party Name is at 210 and Station at 490. Cash and Credit are
        ' right-aligned to 695 and 795. A Cash width of 40 gives 605+50=655.
        textPrint = "Number"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        textPrint = "Date"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(125 + (80 - MySizeF.Width) / 2, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        textPrint = "Party Name"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(210, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        textPrint = "Station"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(490, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)


        textPrint = "Cash"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(605 + (90 - MySizeF.Width), mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        textPrint = "Credit"
        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(705 + (90 - MySizeF.Width), mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        ' When items are shown, a second heading row is drawn for item lines. Otherwise the code
        ' advances the same 20 units, so the rule under the headings sits at the same height
        ' either way.
        If repItem = "Yes" Then

            mYPos = mYPos + 20
            mFont.Dispose()
            mFont = New Font("Arial", 10, FontStyle.Italic)
            textPrint = "Product Description"
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(80, mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

            ' Company types containing OPTICAL get lens headings. All others use the batch heading
            ' from Setting.
            If InStr(comptype, "OPTICAL") > 0 Then
                textPrint = "Eye/Sph/Cyl/Axis/Add"
            Else
                textPrint = Setting.BatchHeading
            End If

            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(380, mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

            textPrint = "Qty"
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(540 + (60 - MySizeF.Width), mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

            textPrint = "Rate"
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(595 + (100 - MySizeF.Width), mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

            textPrint = "Amount"
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(695 + (100 - MySizeF.Width), mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
        Else
            mYPos = mYPos + 20
        End If

        ' Draws the rule under the headings, then steps back 10. Each row adds 18 before it is
        ' drawn, so the first row lands 8 units below the rule.
        mYPos = mYPos + 15
        mStartPoint = New Point(50, mYPos)
        mEndPoint = New Point(800, mYPos)
        e.Graphics.DrawLine(mline, mStartPoint, mEndPoint)
        mYPos = mYPos - 10
        mFont.Dispose()
        ' This bold font is used for total rows and grand totals, so it stays alive for the whole
        ' call.
        mFont1 = New Font("Arial", 12, FontStyle.Bold)

        ' rowcnt counts only rows that are actually drawn. Item rows count only when repItem is
        ' Yes, and total rows only when repTotal is Yes, so hidden rows take no page space.
        Dim rowcnt As Integer = 0
        ' z is 1-based and inclusive of Rows.Count, hence the z - 1 index. If curRow is past the
        ' last row, the loop body never runs.
        For z As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(z - 1)
            If repDr("tp") = "job" Then
                mFont = New Font("Arial", 9, FontStyle.Bold)
                rowcnt = rowcnt + 1
                mYPos = mYPos + 18
                ' In challan mode, a row whose account is anything other than "N" gets a " *"
                ' marker after the challan number, which is cut to 20 characters.
                If meChallan Then
                    If repDr("account") <> "N" Then
                        textPrint = Mid(repDr("challan"), 1, 20) + " *"
                    Else
                        textPrint = Mid(repDr("challan"), 1, 20)
                    End If
                Else
                    textPrint = Mid(repDr("challan"), 1, 20)
                End If
                MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                mBrush = Brushes.Black
                mPoint = New Point(50, mYPos)
                e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

                ' A challan longer than 12 characters after trimming gets the shorter dd-MMM date
                ' at x=145, leaving room for the number. Shorter ones get dd-MM-yy at x=140.
                If Len(Trim(repDr("challan"))) > 12 Then
                    textPrint = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                    mBrush = Brushes.Black
                    mPoint = New Point(145, mYPos)
                    e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
                Else
                    textPrint = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")

                    MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                    mBrush = Brushes.Black
                    mPoint = New Point(140, mYPos)
                    e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
                End If


                textPrint = Mid(repDr("lname"), 1, 30)
                MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                mBrush = Brushes.Black
                mPoint = New Point(210, mYPos)
                e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)


                ' City may be DBNull, and in that case a blank is drawn. The party name is cut to
                ' 30 characters.
                If Not IsDBNull(repDr("city")) Then
                    textPrint = Mid(repDr("city"), 1, 12)
                Else
                    textPrint = ""
                End If
                MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                mBrush = Brushes.Black
                mPoint = New Point(490, mYPos)
                e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

                ' A cash value of zero or less prints as "-" but is still added to the totals. The
                ' pattern is "0." plus Setting.Deci zeros, so with Deci 2, 12.5 prints as 12.50.
                If Val(repDr("cash")) > 0 Then
                    textPrint = Format(Val(repDr("cash")), "0." + New String("0"c, Setting.Deci))
                Else
                    textPrint = "-"
                End If
                MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                mBrush = Brushes.Black
                mPoint = New Point(605 + (90 - MySizeF.Width), mYPos)
                e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
                ' totCash is form state that carries across pages until the grand total is
                ' printed. subCash is accumulated alongside it.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))


                ' The credit column uses the "final" field with the same rules as cash, and feeds
                ' totCr and SubCr.
                If Val(repDr("final")) > 0 Then
                    textPrint = Format(Val(repDr("final")), "0." + New String("0"c, Setting.Deci))
                Else
                    textPrint = "-"
                End If

                MySizeF = e.Graphics.MeasureString(textPrint, mFont)
                mBrush = Brushes.Black
                mPoint = New Point(705 + (90 - MySizeF.Width), mYPos)
                e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
                mFont.Dispose()

            ElseIf repDr("tp") = "item" Then
                If repItem = "Yes" Then

                    ' Item rows are indented to x=80 in italic 8pt, under their job row.
                    mFont2 = New Font("Arial", 8, FontStyle.Italic)
                    rowcnt = rowcnt + 1
                    mYPos = mYPos + 18
                    textPrint = Mid(repDr("billname"), 1, 20)
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                    mBrush = Brushes.Black
                    mPoint = New Point(80, mYPos)
                    e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)
                    ' Batch, sph, cyl, axis and addi are always joined here, whichever heading was
                    ' chosen above.
                    textPrint = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                    mBrush = Brushes.Black

                    mPoint = New Point(380, mYPos)
                    e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)

                    ' In multi-unit mode, quantity is split into whole packs and loose units. For
                    ' qty 25 and pack 12, Int(25/12)=2 goes in the column ending at 560, and
                    ' 25-24=1 goes in the column ending at 600.
                    If Setting.MultiUnitBill = "Y" Then
                        textPrint = Int(Val(repDr("qty")) / repDr("pack"))
                        MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                        mBrush = Brushes.Black
                        mPoint = New Point(500 + (60 - MySizeF.Width), mYPos)
                        e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        textPrint = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        ' Without multi-unit billing, the quantity is printed with the configured
                        ' decimals in the column ending at 600.
                        textPrint = Format(Val(repDr("qty")), "0." + New String("0"c, Setting.Deci))
                    End If

                    MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                    mBrush = Brushes.Black
                    mPoint = New Point(540 + (60 - MySizeF.Width), mYPos)
                    e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)


                    textPrint = Format(Val(repDr("rate")), "0." + New String("0"c, Setting.Deci))
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                    mBrush = Brushes.Black
                    mPoint = New Point(595 + (100 - MySizeF.Width), mYPos)
                    e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)

                    textPrint = Format(Val(repDr("amount")), "0." + New String("0"c, Setting.Deci))
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont2)
                    mBrush = Brushes.Black
                    mPoint = New Point(695 + (100 - MySizeF.Width), mYPos)
                    e.Graphics.DrawString(textPrint, mFont2, mBrush, mPoint)
                    mFont2.Dispose()

                End If

            ElseIf repDr("tp") = "total" Then
                ' A total row draws a short rule from 450 to 800, then the billname label. Its
                ' cash and final fields are drawn as stored, without reformatting, right-aligned
                ' to 695 and 795.
                If repTotal = "Yes" Then
                    rowcnt = rowcnt + 1
                    mYPos = mYPos + 19
                    mStartPoint = New Point(450, mYPos)
                    mEndPoint = New Point(800, mYPos)
                    e.Graphics.DrawLine(mline, mStartPoint, mEndPoint)
                    mYPos = mYPos + 1
                    textPrint = repDr("billname")
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
                    mBrush = Brushes.Black
                    mPoint = New Point(450, mYPos)
                    e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)

                    textPrint = repDr("cash")
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
                    mBrush = Brushes.Black
                    mPoint = New Point(595 + (100 - MySizeF.Width), mYPos)
                    e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)

                    textPrint = repDr("final")
                    MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
                    mBrush = Brushes.Black
                    mPoint = New Point(695 + (100 - MySizeF.Width), mYPos)
                    e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)
                End If

            End If
            ' Page break: once the counted rows reach RowPerPage, curRow is set to the next row so
            ' the following call resumes there. If the loop ends without breaking, curRow is left
            ' unchanged.
            If rowcnt >= RowPerPage Then
                curRow = z + 1
                Exit For
            End If

        Next z

        mYPos = mYPos + 25
        mStartPoint = New Point(50, mYPos)
        mEndPoint = New Point(800, mYPos)
        e.Graphics.DrawLine(mline, mStartPoint, mEndPoint)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows
        ' left. TotalPage must therefore be computed with the same counting that rowcnt uses.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            mYPos = mYPos + 10

            mFont = New Font("Arial", 10, FontStyle.Regular)
            textPrint = "Continue on Page " & curPage
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(50 + 750 - MySizeF.Width, mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)
            mFont.Dispose()
            mFont1.Dispose()
            mline.Dispose()
            ' Returning here skips the grand totals, so totCash and totCr keep their running
            ' values for the last page.
            Return
        End If


        ' Grand totals appear on the last page only. Their columns end at 700 and 800, five units
        ' right of the row columns.
        mYPos = mYPos + 10
        textPrint = "Grand Totals : "
        MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
        mBrush = Brushes.Black
        mPoint = New Point(450, mYPos)
        e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)

        textPrint = Format(totCash, "0." + New String("0"c, Setting.Deci))
        MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
        mBrush = Brushes.Black
        mPoint = New Point(600 + (100 - MySizeF.Width), mYPos)
        e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)
        ' Resetting the totals after printing them means the next print run starts from zero.
        totCash = 0

        textPrint = Format(totCr, "0." + New String("0"c, Setting.Deci))
        MySizeF = e.Graphics.MeasureString(textPrint, mFont1)
        mBrush = Brushes.Black
        mPoint = New Point(700 + (100 - MySizeF.Width), mYPos)
        e.Graphics.DrawString(textPrint, mFont1, mBrush, mPoint)
        totCr = 0

        mYPos = mYPos + 19
        mStartPoint = New Point(50, mYPos)
        mEndPoint = New Point(800, mYPos)
        e.Graphics.DrawLine(mline, mStartPoint, mEndPoint)
        mYPos = mYPos + 1

        ' The footer is a small right-aligned end marker on the same line as the optional print
        ' timestamp.
        mFont = New Font("Arial", 7, FontStyle.Regular)
        textPrint = "**** End of document ****"

        MySizeF = e.Graphics.MeasureString(textPrint, mFont)
        mBrush = Brushes.Black
        mPoint = New Point(50 + 750 - MySizeF.Width, mYPos)
        e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        ' A PrintReportDateTime of "D" adds the date only, and "T" adds the date and time. Either
        ' is drawn at the left margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                textPrint = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                textPrint = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            MySizeF = e.Graphics.MeasureString(textPrint, mFont)
            mBrush = Brushes.Black
            mPoint = New Point(50, mYPos)
            e.Graphics.DrawString(textPrint, mFont, mBrush, mPoint)

        End If
        mFont.Dispose()
        mFont1.Dispose()
        mline.Dispose()
        ' Setting HasMorePages to False ends the print job after this page.
        e.HasMorePages = False

    End Sub


End Class
