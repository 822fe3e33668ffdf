' Prints one page of a bill-wise sales summary each time a PrintDocument raises PrintPage. Each
' page gets the same header: a page counter, the company name, address and phone, the report title
' with its date range, and column headings. It then draws rows from repDt, picking a layout from
' each row's "tp" value, until RowPerPage counted rows fit on the page. Paging state lives in form
' fields: curRow holds the 1-based row to resume from, curPage is compared with TotalPage, and the
' running totals totCash, totCr, qty and fqty carry over from page to page. The caller must set
' curRow, curPage and TotalPage before printing starts, and grand totals appear only on the last
' page.
Imports System.Drawing.Printing
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Matches the PrintPageEventHandler signature. Every position is an absolute page coordinate,
    ''' and the report body spans x = 50 to 800.
    ''' </summary>
    Public Sub report_BillWiseSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Query As String = String.Empty
        Dim SrNo As Integer
        Dim TopMargin As Double
        Dim Pn As System.Drawing.Pen
        Dim brush As System.Drawing.Brush
        Dim startPoint, endPoint As Point
        Dim myFont, Sfont, Hfont As Font
        Dim titleFont As Font
        Dim size As SizeF
        Dim PN1 As String = String.Empty
        ' The page counter appears only when the report has more than one page. It is
        ' right-aligned so it ends at x = 800: a 120-wide string starts at 50 + 750 - 120 = 680.
        If TotalPage > 1 Then
            PN1 = "Page : " & curPage & " of " & TotalPage
            Hfont = New Font("Courier New", 10, FontStyle.Regular)
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
            Hfont.Dispose()
        End If
        ' TopMargin is the vertical cursor. Each block adds its own spacing before it draws, so
        ' moving a block shifts everything drawn below it.
        TopMargin = 30
        Hfont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, Hfont))
        brush = Brushes.Blue
        ' Centers text in an 800-wide band that starts at x = 50. For example, a 300-wide name
        ' starts at 50 + (800 - 300) / 2 = 300.
        startPoint = New Point(50 + (800 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(CompanyModule.compname, Hfont, brush, startPoint)
        Hfont.Dispose()

        ' The address lines and the phone line share this font, and it is disposed after the phone
        ' line.
        Sfont = New Font("Arial", 10, FontStyle.Regular)


        TopMargin += 40
        size = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, Sfont))
        brush = Brushes.Black
        startPoint = New Point(50 + (800 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(CompanyModule.companyadd, Sfont, brush, startPoint)


        TopMargin += 20
        size = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, Sfont))
        brush = Brushes.Black
        startPoint = New Point(50 + (800 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, Sfont, brush, startPoint)

        TopMargin += 20
        size = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, Sfont))
        brush = Brushes.Black
        startPoint = New Point(50 + (800 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(CompanyModule.compphon, Sfont, brush, startPoint)
        Sfont.Dispose()


        Hfont = New Font("Courier New", 12, FontStyle.Regular)
        TopMargin = TopMargin + 30

        ' The title is repFormat followed by the date range in dd-MM-yyyy form, centered in the
        ' same band as the company name.
        PN1 = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Hfont.Dispose()
        Hfont = New Font("Courier New", 14, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(50 + (800 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
        Hfont.Dispose()

        ' This pen draws every rule on the page. It is disposed on both exits: the page-break exit
        ' and the final-page exit.
        Pn = New Pen(Color.Black, 1)

        TopMargin = TopMargin + 20
        startPoint = New Point(50, TopMargin)
        endPoint = New Point(800, TopMargin)
        e.Graphics.DrawLine(Pn, startPoint, endPoint)


        ' Heading x positions match the data positions used in the row loop. Cash and Credit are
        ' right-aligned to end at x = 695 and x = 795, the same edges as their values.
        TopMargin = TopMargin + 10
        Hfont = New Font("Courier New", 12, FontStyle.Bold)

        PN1 = "Number"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(50, TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

        PN1 = "Date"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        ' Centers "Date" in an 80-wide slot that starts at x = 125.
        startPoint = New Point(125 + (80 - size.Width) / 2, TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

        PN1 = "Party Name"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(210, TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)


        PN1 = "Station"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(490, TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

        PN1 = "Cash"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(605 + (90 - size.Width), TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

        PN1 = "Credit"
        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
        brush = Brushes.Black
        startPoint = New Point(705 + (90 - size.Width), TopMargin)
        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
        Hfont.Dispose()

        ' When item detail is on, a second italic heading row is added for the product columns.
        ' Otherwise the cursor still moves 20, so the separator line lands at the same height in
        ' both cases.
        If repItem = "Yes" Then
            TopMargin = TopMargin + 20
            Hfont = New Font("Arial", 10, FontStyle.Italic)

            PN1 = "Product Description"
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(80, TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

            ' InStr returns 0 when "OPTICAL" is absent. Optical company types get the fixed
            ' eye/lens heading, and all others use Setting.BatchHeading.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                PN1 = "Eye/Sph/Cyl/Axis/Add"
            Else
                PN1 = Setting.BatchHeading
            End If

            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(380, TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)


            PN1 = "Qty"
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(540 + (60 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

            PN1 = "Rate"
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(595 + (100 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

            PN1 = "Amount"
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(695 + (100 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
            Hfont.Dispose()
        Else
            TopMargin = TopMargin + 20
        End If
        ' Draws the separator 15 below the headings, then pulls the cursor back 10. The first
        ' row's +18 therefore puts its text 8 below the line.
        TopMargin = TopMargin + 15
        startPoint = New Point(50, TopMargin)
        endPoint = New Point(800, TopMargin)
        e.Graphics.DrawLine(Pn, startPoint, endPoint)
        TopMargin = TopMargin - 10
        ' Total rows and the grand totals both use titleFont, so it is created once here and
        ' disposed on either exit.
        titleFont = New Font("Arial", 12, FontStyle.Bold)
        ' SrNo counts only the rows actually drawn on this page. Item rows count only when repItem
        ' is "Yes", and total rows only when repTotal is "Yes". Rows with any other tp are skipped
        ' without counting.
        SrNo = 0
        ' curRow is a 1-based position, so row i is read as repDt.Rows(i - 1). If curRow is past
        ' Rows.Count, the loop draws nothing.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            If repDr("tp") = "job" Then
                myFont = New Font("Arial", 9, FontStyle.Bold)
                SrNo = SrNo + 1
                TopMargin = TopMargin + 18
                ' With meChallan set, bills whose account is not "N" are marked with " *". The
                ' number is cut to 20 characters and right-aligned to end at x = 130.
                If meChallan Then
                    If repDr("account") <> "N" Then
                        PN1 = Mid(repDr("challan"), 1, 20) & " *"
                    Else
                        PN1 = Mid(repDr("challan"), 1, 20)
                    End If
                Else
                    PN1 = Mid(repDr("challan"), 1, 20)
                End If
                size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                brush = Brushes.Black
                startPoint = New Point(50 + (80 - size.Width), TopMargin)
                e.Graphics.DrawString(PN1, myFont, brush, startPoint)

                ' The length test uses the full trimmed number, not the cut one. Numbers over 12
                ' characters get the shorter dd-MMM date at x = 145, and the rest get dd-MM-yy at
                ' x = 140.
                If Len(Trim(repDr("challan"))) > 12 Then
                    PN1 = Format(Convert.ToDateTime(repDr("date")), "dd-MMM")
                    size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                    brush = Brushes.Black
                    startPoint = New Point(145, TopMargin)
                    e.Graphics.DrawString(PN1, myFont, brush, startPoint)
                Else
                    PN1 = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                    size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                    brush = Brushes.Black
                    startPoint = New Point(140, TopMargin)
                    e.Graphics.DrawString(PN1, myFont, brush, startPoint)
                End If

                PN1 = Mid(repDr("lname"), 1, 30)
                size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                brush = Brushes.Black
                startPoint = New Point(210, TopMargin)
                e.Graphics.DrawString(PN1, myFont, brush, startPoint)


                ' A DBNull city prints as an empty string. Otherwise only the first 12 characters
                ' are shown.
                If Not IsDBNull(repDr("city")) Then
                    PN1 = Mid(repDr("city"), 1, 12)
                Else
                    PN1 = ""
                End If

                size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                brush = Brushes.Black
                startPoint = New Point(490, TopMargin)
                e.Graphics.DrawString(PN1, myFont, brush, startPoint)

                ' Val gives 0 for non-numeric text, and a zero or negative amount prints as "-".
                ' The format pattern is "0." followed by Setting.Deci zeros, so with Deci = 2,
                ' 1234.5 prints as "1234.50".
                If Val(repDr("cash")) > 0 Then
                    PN1 = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else
                    PN1 = "-"
                End If
                size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                brush = Brushes.Black
                startPoint = New Point(605 + (90 - size.Width), TopMargin)
                e.Graphics.DrawString(PN1, myFont, brush, startPoint)

                ' The totals add the raw value even when it printed as "-". totCash and totCr are
                ' cleared only after the grand totals print, so they keep accumulating across
                ' pages. subCash and SubCr are only added to in this method.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))
                If Val(repDr("final")) > 0 Then
                    PN1 = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                Else
                    PN1 = "-"
                End If
                size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
                brush = Brushes.Black
                startPoint = New Point(705 + (90 - size.Width), TopMargin)
                e.Graphics.DrawString(PN1, myFont, brush, startPoint)

                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))
                myFont.Dispose()
            ElseIf repDr("tp") = "item" Then
                ' Item rows are drawn and counted only when item detail is on. When it is off they
                ' take no space and do not count toward the page limit.
                If repItem = "Yes" Then
                    Hfont = New Font("Arial", 8, FontStyle.Italic)
                    SrNo = SrNo + 1
                    TopMargin = TopMargin + 18
                    PN1 = Mid(repDr("billname"), 1, 20)
                    size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                    brush = Brushes.Black
                    startPoint = New Point(80, TopMargin)
                    e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

                    ' The batch and the four optical fields are always joined with slashes,
                    ' whatever the company type.
                    PN1 = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                    brush = Brushes.Black
                    startPoint = New Point(380, TopMargin)
                    e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

                    ' In multi-unit mode, qty + free is split into whole packs, which end at x =
                    ' 560, and a loose remainder, which ends at x = 600. For example, qty 25, free
                    ' 5 and pack 12 give a total of 30, Int(2.5) = 2 packs, and 30 - 24 = 6 loose.
                    If Setting.MultiUnitBill = "Y" Then
                        PN1 = Int((Val(repDr("qty")) + Val(repDr("free"))) / repDr("pack"))
                        size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                        brush = Brushes.Black
                        startPoint = New Point(500 + (60 - size.Width), TopMargin)
                        e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        PN1 = (Val(repDr("qty")) + Val(repDr("free"))) - (Int((Val(repDr("qty")) + Val(repDr("free"))) / repDr("pack")) * repDr("pack"))
                    Else
                        ' Outside multi-unit mode, the free quantity is appended only when it is
                        ' nonzero, for example "10+2" or just "10".
                        PN1 = Val(repDr("qty")) & IIf(Val(repDr("free")) <> 0, "+" & Val(repDr("free")), "")
                    End If
                    size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                    brush = Brushes.Black
                    startPoint = New Point(540 + (60 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

                    ' Rate and amount use the same Deci-based pattern and are right-aligned to end
                    ' at x = 695 and x = 795.
                    PN1 = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                    brush = Brushes.Black
                    startPoint = New Point(595 + (100 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, Hfont, brush, startPoint)

                    PN1 = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
                    brush = Brushes.Black
                    startPoint = New Point(695 + (100 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
                    Hfont.Dispose()
                End If
            ElseIf repDr("tp") = "total" Then
                ' A subtotal row draws a rule from x = 250 to 800, then its label, cash and final
                ' values. These values are printed exactly as stored in the row, without the Deci
                ' formatting, and sit under the Cash and Credit columns.
                If repTotal = "Yes" Then
                    SrNo = SrNo + 1
                    TopMargin = TopMargin + 19
                    startPoint = New Point(250, TopMargin)
                    endPoint = New Point(800, TopMargin)
                    e.Graphics.DrawLine(Pn, startPoint, endPoint)

                    ' The 1-unit step keeps the subtotal text from touching the rule above it.
                    TopMargin = TopMargin + 1
                    PN1 = repDr("billname")
                    size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                    brush = Brushes.Black
                    startPoint = New Point(250, TopMargin)
                    e.Graphics.DrawString(PN1, titleFont, brush, startPoint)

                    PN1 = repDr("cash")
                    size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                    brush = Brushes.Black
                    startPoint = New Point(595 + (100 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, titleFont, brush, startPoint)

                    PN1 = repDr("final")
                    size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                    brush = Brushes.Black
                    startPoint = New Point(695 + (100 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
                End If
            ElseIf repDr("tp") = "qtytotal" Then
                ' A quantity subtotal shows qty, plus the free quantity if any, ending at x = 600.
                ' When free is nonzero, the combined qty + free also appears ending at x = 500. A
                ' rule is drawn 19 below the row.
                If repTotal = "Yes" Then
                    SrNo = SrNo + 1
                    TopMargin = TopMargin + 19

                    PN1 = repDr("billname")
                    size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                    brush = Brushes.Black
                    startPoint = New Point(250, TopMargin)
                    e.Graphics.DrawString(PN1, titleFont, brush, startPoint)

                    PN1 = (Val(repDr("qty")) & IIf(Val(repDr("free")) <> 0, "+" & Val(repDr("free")), ""))
                    size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                    brush = Brushes.Black
                    startPoint = New Point(540 + (60 - size.Width), TopMargin)
                    e.Graphics.DrawString(PN1, titleFont, brush, startPoint)

                    ' qty and fqty grow only from quantity-subtotal rows printed while repTotal is
                    ' "Yes". Nothing in this method resets them; they feed the grand quantity
                    ' line.
                    qty = qty + Val(repDr("qty"))
                    fqty = fqty + Val(repDr("free"))
                    If Val(repDr("free")) <> 0 Then
                        PN1 = (Val(repDr("qty")) + Val(repDr("free")))
                        size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                        brush = Brushes.Black
                        startPoint = New Point(400 + (100 - size.Width), TopMargin)
                        e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
                    End If
                    TopMargin = TopMargin + 19
                    startPoint = New Point(250, TopMargin)
                    endPoint = New Point(800, TopMargin)
                    e.Graphics.DrawLine(Pn, startPoint, endPoint)

                End If
            End If
            ' Once the page limit is reached, the next call resumes at the following row. For
            ' example, with RowPerPage 40 and curRow 1, if five uncounted rows appear, the
            ' fortieth counted row is i = 45 and curRow becomes 46. If the rows run out first,
            ' curRow is left unchanged.
            If SrNo >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        TopMargin = TopMargin + 25
        startPoint = New Point(50, TopMargin)
        endPoint = New Point(800, TopMargin)
        e.Graphics.DrawLine(Pn, startPoint, endPoint)

        ' Whether another page follows depends on curPage against TotalPage, not on how many rows
        ' remain. Setting HasMorePages makes the PrintDocument raise PrintPage again. The early
        ' exit means the end-of-document footer prints only on the last page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            TopMargin = TopMargin + 10
            Hfont = New Font("Arial", 10, FontStyle.Regular)
            PN1 = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(PN1, Hfont))
            brush = Brushes.Black
            startPoint = New Point(50 + (750 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, Hfont, brush, startPoint)
            Hfont.Dispose()
            titleFont.Dispose()
            Pn.Dispose()
            Exit Sub
        Else
            ' The grand totals use the Deci format and end at x = 700 and x = 800. totCash and
            ' totCr are then zeroed, so the next print run starts its totals from nothing.
            TopMargin = TopMargin + 10
            PN1 = "Grand Totals : "
            size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
            brush = Brushes.Black
            startPoint = New Point(450, TopMargin)
            e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
            PN1 = Format(totCash, "0." & New String("0", Setting.Deci))
            size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
            brush = Brushes.Black
            startPoint = New Point(600 + (100 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
            totCash = 0

            PN1 = Format(totCr, "0." & New String("0", Setting.Deci))
            size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
            brush = Brushes.Black
            startPoint = New Point(700 + (100 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
            totCr = 0

            TopMargin = TopMargin + 19

            ' The grand quantity is printed as qty with "+fqty" when fqty is nonzero. When free
            ' quantity exists, the combined figure also appears ending at x = 500; for example,
            ' qty 120 and fqty 6 show "120+6" and 126.
            PN1 = qty & IIf(fqty <> 0, "+" & fqty, "")
            size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
            brush = Brushes.Black
            startPoint = New Point(540 + (60 - size.Width), TopMargin)
            e.Graphics.DrawString(PN1, titleFont, brush, startPoint)

            If fqty <> 0 Then
                PN1 = qty + fqty
                size = New SizeF(e.Graphics.MeasureString(PN1, titleFont))
                brush = Brushes.Black
                startPoint = New Point(400 + (100 - size.Width), TopMargin)
                e.Graphics.DrawString(PN1, titleFont, brush, startPoint)
            End If
            TopMargin = TopMargin + 19
            startPoint = New Point(50, TopMargin)
            endPoint = New Point(800, TopMargin)
            e.Graphics.DrawLine(Pn, startPoint, endPoint)

        End If

        ' The footer sits 1 below the last rule. The end marker is right-aligned to x = 800, and
        ' the optional print stamp is left-aligned at x = 50 on the same line.
        TopMargin = TopMargin + 1
        myFont = New Font("Arial", 7, FontStyle.Regular)
        PN1 = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
        brush = Brushes.Black
        startPoint = New Point(50 + (750 - size.Width), TopMargin)
        e.Graphics.DrawString(PN1, myFont, brush, startPoint)
        ' Setting.PrintReportDateTime chooses the stamp: "D" prints the date only and "T" prints
        ' the date and time.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                PN1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                PN1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF(e.Graphics.MeasureString(PN1, myFont))
            brush = Brushes.Black
            startPoint = New Point(50, TopMargin)
            e.Graphics.DrawString(PN1, myFont, brush, startPoint)
        End If
        myFont.Dispose()
        titleFont.Dispose()
        Pn.Dispose()
        ' Clearing HasMorePages tells the PrintDocument that this was the last page.
        e.HasMorePages = False
    End Sub

End Class
