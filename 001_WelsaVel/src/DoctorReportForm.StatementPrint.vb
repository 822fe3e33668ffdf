' Draws one page of a doctor or patient statement for a date range each time the printing
' framework raises PrintPage, placing text at fixed page coordinates. Paging state lives in form
' fields that persist between calls: curRow, curPage, TotalPage, rowPerPage and the running
' totCash and totCr sums. Pages must therefore be printed in order, starting with curRow and
' curPage at 1. Each page repeats the company header, title and column headings, then walks repDt
' rows by their tp tag until rowPerPage lines are counted. Only the page where curPage has reached
' TotalPage prints the grand totals and resets that state; earlier pages set HasMorePages and
' return.
Partial Class DoctorReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The printable band runs from x 50 to x 800, and nortMargin is the running y position. A
    ''' right-aligned value is drawn at slot left + (slot width - measured width), so its text ends
    ''' at the slot's right edge. Centred text uses half that gap. Point takes integers, so
    ''' fractional positions are rounded when converted.
    ''' </summary>
    Public Sub report_StatementPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim pdfile As String = String.Empty
        Dim nortMargin As Double
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim pt1 As Point
        Dim pt2 As Point
        Dim myFont As Font
        Dim bFont As Font
        Dim sizes As SizeF

        Dim str As String
        str = String.Empty
        ' The page number appears only on multi-page statements and is right-aligned to x 800. For
        ' example, a string 120 wide starts at 50 + (750 - 120) = 680, on a line above the
        ' header's first row at y 30.
        If (TotalPage > 1) Then
            str = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sizes.Width), 10)
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
        End If


        nortMargin = 30

        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sizes = e.Graphics.MeasureString(compname, myFont)
        myBrush = New SolidBrush(Color.Blue)
        ' Centring works out as 50 + (750 - width) / 2, so a name 300 wide starts at 275. Every
        ' header step is a fixed offset, so the address lines always fall at y 70 and 90, the
        ' phone at 110 and the title at 140.
        pt1 = New Point(50 + ((750 - sizes.Width) / 2), nortMargin)
        e.Graphics.DrawString(compname, myFont, myBrush, pt1)

        myFont = New Font("Arial", 10, FontStyle.Regular)
        nortMargin = nortMargin + 40
        sizes = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((750 - sizes.Width) / 2), (nortMargin))
        e.Graphics.DrawString(companyadd, myFont, myBrush, pt1)

        nortMargin = nortMargin + 20
        sizes = e.Graphics.MeasureString(companyAdd1, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((750 - sizes.Width) / 2), (nortMargin))
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, pt1)


        nortMargin = nortMargin + 20
        sizes = e.Graphics.MeasureString(compphon, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((750 - sizes.Width) / 2), (nortMargin))
        e.Graphics.DrawString(compphon, myFont, myBrush, pt1)


        nortMargin = nortMargin + 30

        ' The heading comes from the doctor setting only when myReportFor is exactly "doctor". Any
        ' other value takes the patient heading.
        str = If(myReportFor = "doctor", setupmodule.Setting.DoctorNameHed, setupmodule.Setting.PatientNameHed) & " STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")

        myFont = New Font("Courier New", 14, FontStyle.Bold)
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((750 - sizes.Width) / 2), nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' The rule under the title sits at y 165, which puts the column headings at y 175 on every
        ' page.
        myPen = New Pen(Color.Black, 1.0F)
        nortMargin = nortMargin + 25
        pt1 = New Point(50, nortMargin)
        pt2 = New Point(800, nortMargin)
        e.Graphics.DrawLine(myPen, pt1, pt2)

        '--- sno
        nortMargin = nortMargin + 10
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        str = "S.NO."
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50, (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)
        '--- challano
        str = "NUMBER"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(120, (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        '--- date
        str = "DATE"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' The DATE heading is centred in the 100-wide slot from 250 to 350, using the same formula
        ' as the dates in bill rows, so the two line up.
        pt1 = New Point(250 + ((100 - sizes.Width) / 2), (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        '--- name
        str = "NAME"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(360, (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        '--- city
        str = "CITY"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(500, (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        '--- cash
        str = "CASH"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' CASH is right-aligned to x 695 and CREDIT to x 795. The amounts in bill rows and in the
        ' final totals use these same right edges.
        pt1 = New Point(605 + (90 - sizes.Width), (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)
        '--- credit
        str = "CREDIT"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sizes.Width), (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' The item sub-headings appear only when txtItem holds exactly "YES". Both branches
        ' advance y by 20, so the rule below the headings lands at y 210 either way.
        If txtItem.Text = "YES" Then
            nortMargin = nortMargin + 20
            myFont = New Font("Arial", 10, FontStyle.Italic)
            '--- billname
            str = "Product Description"
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(130, (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
            '--- batch
            If InStr(comptype, "OPTICAL") > 0 Then
                str = "Eye/Sph/Cyl/Axis/Add"
            Else
                str = setupmodule.Setting.BatchHeading
            End If
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(380, (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
            '--- qty
            str = "Qty"
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            ' Qty is right-aligned to x 600, Rate to x 695 and Amount to x 795. Item rows draw
            ' their values in these same slots.
            pt1 = New Point(540 + (60 - sizes.Width), (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
            '--- rate
            str = "Rate"
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(595 + (100 - sizes.Width), (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
            '--- amount
            str = "Amount"
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(695 + (100 - sizes.Width), (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
        Else
            nortMargin = nortMargin + 20

        End If

        nortMargin = nortMargin + 15
        pt1 = New Point(50, nortMargin)
        pt2 = New Point(800, nortMargin)
        e.Graphics.DrawLine(myPen, pt1, pt2)
        ' Stepping back 10 after the rule at 210 means the first row, which adds 18, lands at y
        ' 218.
        nortMargin = nortMargin - 10
        bFont = New Font("Arial", 12, FontStyle.Bold)
        Dim cnt As Integer = 0
        ' curRow is 1-based, so the loop runs up to Rows.Count and reads Rows(i - 1). It resumes
        ' at the row the previous page stopped on. If curRow is already past the last row, no rows
        ' are drawn and only the page frame and footer appear.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Each drawn row adds one to cnt, and cnt is what fills the page. A row whose tp is
            ' not one of the four handled tags draws nothing and is not counted.
            If repDr("tp") = "ledger" Then
                myFont = New Font("Arial", 10, FontStyle.Bold)
                cnt += 1
                nortMargin = nortMargin + 18
                '--- lname
                str = Mid(repDr.Item("lname"), 1, 30)
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(50, (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)
                '--- location
                str = Mid(repDr.Item("city") & "", 1, 20)
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(450, (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)

            ElseIf repDr("tp") = "main" Then
                myFont = New Font("Arial", 9, FontStyle.Bold)
                cnt += 1
                nortMargin = nortMargin + 18
                '--- sno
                str = repDr.Item("sno")
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned to x 100.
                pt1 = New Point(50 + (50 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)
                '--- challano
                str = Mid(repDr.Item("challan"), 1, 20)
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(120, (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)

                '--- date
                str = Format(Convert.ToDateTime(repDr.Item("date")), "dd-MM-yyyy")
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(250 + ((100 - sizes.Width) / 2), (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)


                '--- pname
                str = Mid(repDr.Item("lname"), 1, 30)
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(360, (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)

                '--- city
                str = Mid(repDr.Item("city") & "", 1, 20)
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(500, (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)
                '--- cash

                If Val(repDr.Item("cash")) <> 0 Then
                    str = Format(Val(repDr.Item("cash")), "0." & New String("0", setupmodule.Setting.Deci))
                Else
                    str = "-"
                End If
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(605 + (90 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)
                ' Cash is added to both the grand total and subCash, whether or not the bill is
                ' marked cancelled.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))

                '--- credit
                If repDr.Item("final") = "** CANCEL **" Then
                    str = "** CANCEL **"
                Else
                    If Val(repDr.Item("final")) <> 0 Then
                        str = Format(Val(repDr.Item("final")), "0." & New String("0", setupmodule.Setting.Deci))
                    Else
                        str = "-"
                    End If
                    totCr = totCr + Val(repDr.Item("final"))
                    subCr = subCr + Val(repDr.Item("final"))
                End If
                sizes = e.Graphics.MeasureString(str, myFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, myFont, myBrush, pt1)

            ElseIf repDr("tp") = "item" Then
                ' Item rows are drawn and counted only in item mode. Otherwise they take no space
                ' on the page and are skipped.
                If txtItem.Text = "YES" Then
                    Dim iFont As Font
                    iFont = New Font("Arial", 8, FontStyle.Italic)
                    cnt += 1
                    nortMargin = nortMargin + 18
                    '--- billname
                    str = Mid(repDr.Item("billname"), 1, 20)
                    sizes = e.Graphics.MeasureString(str, iFont)
                    myBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(130, (nortMargin))
                    e.Graphics.DrawString(str, iFont, myBrush, pt1)
                    '--- batch
                    str = repDr.Item("batch")
                    sizes = e.Graphics.MeasureString(str, iFont)
                    myBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(380, (nortMargin))
                    e.Graphics.DrawString(str, iFont, myBrush, pt1)
                    '--- qty
                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        str = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))

                        sizes = e.Graphics.MeasureString(str, iFont)
                        myBrush = New SolidBrush(Color.Black)
                        pt1 = New Point(500 + (60 - sizes.Width), (nortMargin))
                        e.Graphics.DrawString(str, iFont, myBrush, pt1)
                    End If

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        str = repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack"))
                    Else
                        ' In single-unit mode one quantity is shown, with Deci decimals.
                        str = Format(Val(repDr.Item("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                    End If

                    sizes = e.Graphics.MeasureString(str, iFont)
                    myBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(540 + (60 - sizes.Width), (nortMargin))
                    e.Graphics.DrawString(str, iFont, myBrush, pt1)
                    '--- rate
                    str = Format(Val(repDr.Item("rate")), "0." & New String("0", setupmodule.Setting.Deci))
                    sizes = e.Graphics.MeasureString(str, iFont)
                    myBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(595 + (100 - sizes.Width), (nortMargin))
                    e.Graphics.DrawString(str, iFont, myBrush, pt1)
                    '--- amount
                    str = Format(Val(repDr.Item("amount")), "0." & New String("0", setupmodule.Setting.Deci))
                    sizes = e.Graphics.MeasureString(str, iFont)
                    myBrush = New SolidBrush(Color.Black)
                    pt1 = New Point(695 + (100 - sizes.Width), (nortMargin))
                    e.Graphics.DrawString(str, iFont, myBrush, pt1)
                End If
            ElseIf repDr("tp") = "total" Then
                ' A party total row draws a rule from x 150 to 800, 19 below the previous row, and
                ' its text starts 1 below that rule. bFont is replaced here with a 10-point bold
                ' font.
                bFont = New Font("Arial", 10, FontStyle.Bold)
                cnt += 1
                nortMargin = nortMargin + 19

                pt1 = New Point(150, (nortMargin))
                pt2 = New Point(800, (nortMargin))
                e.Graphics.DrawLine(myPen, pt1, pt2)
                nortMargin = nortMargin + 1
                ' The count comes from the row's qty column. Total, cash and final are drawn as
                ' stored text without reformatting, right-aligned to x 550, 695 and 795.
                str = "Party Total      Count   " & (repDr.Item("qty"))
                sizes = e.Graphics.MeasureString(str, bFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(150, (nortMargin))
                e.Graphics.DrawString(str, bFont, myBrush, pt1)

                str = repDr.Item("total")
                sizes = e.Graphics.MeasureString(str, bFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(450 + (100 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, bFont, myBrush, pt1)

                str = repDr.Item("cash")
                sizes = e.Graphics.MeasureString(str, bFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(595 + (100 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, bFont, myBrush, pt1)

                str = repDr.Item("final")
                sizes = e.Graphics.MeasureString(str, bFont)
                myBrush = New SolidBrush(Color.Black)
                pt1 = New Point(695 + (100 - sizes.Width), (nortMargin))
                e.Graphics.DrawString(str, bFont, myBrush, pt1)
            End If

            ' When the page fills, curRow is set to the next unprinted row for the following call.
            ' For example, with rowPerPage 40 and five hidden item rows on the page, the 40th
            ' counted row is i = 45 and curRow becomes 46. If the rows run out first, curRow is
            ' left as it was.
            If cnt >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ' The closing rule sits 25 below the last row drawn.
        nortMargin = nortMargin + 25
        pt1 = New Point(50, (nortMargin))
        pt2 = New Point(800, (nortMargin))
        e.Graphics.DrawLine(myPen, pt1, pt2)
        ' Whether another page follows is decided by comparing curPage with TotalPage, which is
        ' set outside this method, not by whether rows remain. The continuation note is
        ' right-aligned to x 800.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            nortMargin = nortMargin + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - sizes.Width), nortMargin)
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
            Return
        End If
        ' From here on, the block runs only on the final page and prints the grand totals.
        nortMargin = nortMargin + 10
        myFont = New Font("Arial", 10, FontStyle.Bold)
        str = "NO. OF BILLS : "

        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(50, nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' The bill count is printed as a whole number, right-aligned to x 200.
        str = Format(totRecord, "0")

        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(100 + (100 - sizes.Width), nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        str = "   Totals : "
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(250, nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)
        ' The total quantity is shown only in item mode, right-aligned to x 600.
        If txtItem.Text = "YES" Then


            str = Format(totQty, "0." & New String("0", setupmodule.Setting.Deci))

            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(500 + (100 - sizes.Width), nortMargin)
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
        End If

        ' totCash and totCr hold the sums from bill rows on every page of this run. They are
        ' printed with Deci decimals under the CASH and CREDIT slots.
        str = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(605 + (90 - sizes.Width), nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        str = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sizes.Width), nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)


        nortMargin = nortMargin + 20
        myFont = New Font("Arial", 12, FontStyle.Bold)
        str = " Net Total : "
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(450, nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' The net total is cash plus credit. For example, 1200 cash and 350.5 credit with Deci 2
        ' print as "1550.50".
        str = Format(totCash + totCr, "0." & New String("0", setupmodule.Setting.Deci))
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sizes.Width), nortMargin)
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' These sums are form fields that outlive the PrintPage calls, so they are zeroed here to
        ' let the next print run start from nothing.
        totCash = 0
        totCr = 0

        nortMargin = nortMargin + 19
        pt1 = New Point(50, (nortMargin))
        pt2 = New Point(800, (nortMargin))
        e.Graphics.DrawLine(myPen, pt1, pt2)

        nortMargin = nortMargin + 1
        myFont = New Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"
        sizes = e.Graphics.MeasureString(str, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' The end marker is right-aligned to x 800, on the same line as the print stamp at x 50.
        pt1 = New Point(50 + ((750 - sizes.Width)), (nortMargin))
        e.Graphics.DrawString(str, myFont, myBrush, pt1)

        ' A setting of "N" prints no stamp, "D" prints the date only and "T" prints the date with
        ' time.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
            End If
            sizes = e.Graphics.MeasureString(str, myFont)
            myBrush = New SolidBrush(Color.Black)
            pt1 = New Point(50, (nortMargin))
            e.Graphics.DrawString(str, myFont, myBrush, pt1)
        End If


        ' Resetting the paging fields lets a later preview or print start again at row 1 and page
        ' 1. Setting HasMorePages to False ends the print job.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub
End Class
