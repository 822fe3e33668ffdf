' Draws one page of a party statement each time the print document raises its PrintPage event,
' walking the report rows in repDt from curRow onward. The tp column of each row picks its layout.
' Ledger rows print the party name and city, main rows print a bill with its cash and credit
' amounts, item rows print product lines only when txtItem reads YES, and total rows print a party
' subtotal. Form state carries over between calls: curRow, curPage and the running totals totCash
' and totCr. The last page adds grand totals and resets the paging state for the next print run.
Imports System.Net.Mail

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. Every x position falls in a band from 50 to 800, so text is
    ''' centred with 50 + (750 - width) / 2. Text is right-aligned against a column edge with start
    ''' + (columnWidth - width). For a 150-wide string the centred x is 50 + 300 = 350.
    ''' </summary>
    Public Sub report_StatementPrint(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)

        Dim fnstr As String = String.Empty
        Dim top As Double = 0
        Dim pn1 As Pen
        Dim brush1 As New SolidBrush(Color.Black)
        Dim stringpoint As Point
        Dim script As String = String.Empty
        Dim printFont, printItemFont As Font
        Dim size As SizeF
        Dim strFont As Font
        Dim endPoint As Point
        ' The page counter appears only when the statement spans more than one page, and it is
        ' right-aligned so it ends at x = 800.
        If totalPage > 1 Then
            script = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)
            printFont.Dispose()
        End If
        ' The company header block holds the name, two address lines and the phone, each centred.
        ' Top steps down by 40 after the 24-point name and by 20 after each 10-point line.
        top = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Blue)
        stringpoint = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(compname, printFont, brush1, stringpoint)
        printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Regular)
        top = top + 40
        size = e.Graphics.MeasureString(companyadd, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(companyadd, printFont, brush1, stringpoint)
        top = top + 20
        size = e.Graphics.MeasureString(companyAdd1, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(companyAdd1, printFont, brush1, stringpoint)
        top = top + 20
        size = e.Graphics.MeasureString(compphon, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(compphon, printFont, brush1, stringpoint)

        top = top + 30
        ' The period comes from repDateFrom and repDateTo, printed as day-month-year.
        script = "PARTY STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont.Dispose() : printFont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50 + (750 - size.Width) / 2, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        ' One pen draws every horizontal rule on the page, and it is disposed only at the two
        ' exits below.
        pn1 = New Pen(Color.Black, 1)
        top += 25
        stringpoint = New Point(50, top)
        endPoint = New Point(800, top)
        e.Graphics.DrawLine(pn1, stringpoint, endPoint)
        top += 10

        ' These are the column headings. CASH and CREDIT are right-aligned so their right edges
        ' sit at 695 and 795, the same edges the amounts below use.
        printFont.Dispose() : printFont = New Font("Courier New", 12, FontStyle.Bold)
        script = "S.NO."
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = "NUMBER"
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(120, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = "DATE"
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(250 + (100 - size.Width) / 2, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = "CASH"
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(605 + (90 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = "CREDIT"
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(705 + (90 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        ' A second heading row for product lines exists only when item detail is on. Otherwise top
        ' still advances 20, so the rule and the first row land at the same height either way.
        If txtItem.Text = "YES" Then
            top += 20
            printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Italic)
            script = "Product Description"
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(130, top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)

            ' Optical companies get a fixed prescription heading in the batch column, while others
            ' use the heading configured in Setting.BatchHeading.
            If InStr(comptype, "OPTICAL") > 0 Then
                script = "Eye/Sph/Cyl/Axis/Add"
            Else
                script = Setting.BatchHeading
            End If
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(380, top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)

            script = "Qty"
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(540 + (60 - size.Width), top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)

            script = "Rate"
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(595 + (100 - size.Width), top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)

            script = "Amount"
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(695 + (100 - size.Width), top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)
        Else
            top += 20
        End If
        top += 15
        stringpoint = New Point(50, top)
        endPoint = New Point(800, top)
        e.Graphics.DrawLine(pn1, stringpoint, endPoint)
        ' Pulling top back by 10 means the first row, which adds 18, sits 8 below the rule instead
        ' of 18.
        top -= 10
        ' strFont serves only total rows. It is created here so the dispose calls on each total
        ' row and at exit always find an instance.
        strFont = New Font("Arial", 12, FontStyle.Bold)

        ' chkrec counts the rows actually drawn on this page, and that count is what rowPerPage
        ' limits.
        Dim chkrec As Integer = 0
        ' curRow is 1-based, hence Rows(k - 1). It holds the first row not yet printed on an
        ' earlier page.
        For k As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(k - 1)
            If repDr("tp") = "ledger" Then
                printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Bold)
                chkrec += 1
                top += 18
                ' Mid keeps at most the first 30 characters, so a long name stops short of the
                ' city column at x = 450.
                script = Mid(repDr("lname"), 1, 30)
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(50, top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)

                ' Appending an empty string lets a null city concatenate to blank text before Mid
                ' cuts it to 20 characters.
                script = Mid(repDr("city") & "", 1, 20)
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(450, top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)


            ElseIf repDr("tp") = "main" Then
                printFont.Dispose() : printFont = New Font("Arial", 9, FontStyle.Bold)
                chkrec += 1

                top += 18

                script = repDr("sno")
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                ' The serial number is right-aligned in a 50-wide slot ending at x = 100.
                stringpoint = New Point(50 + (50 - size.Width), top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)

                script = Mid(repDr("challan"), 1, 20)
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(120, top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)

                script = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(250 + (100 - size.Width) / 2, top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)


                ' A zero or non-numeric cash value shows a dash. Otherwise the amount uses
                ' Setting.Deci decimals, so with Deci = 2 the value 1250.5 prints as 1250.50.
                If Val(repDr("cash")) <> 0 Then
                    script = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else
                    script = "-"
                End If
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(605 + (90 - size.Width), top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)
                ' Both the grand total and the subtotal add the value whether or not a dash was
                ' printed.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                ' A cancelled bill stores a marker text in final, which is printed as is and kept
                ' out of totCr and subCr. Its cash was already added above.
                If repDr("final") = "** CANCEL **" Then
                    script = "** CANCEL **"
                Else
                    If Val(repDr("final")) <> 0 Then
                        script = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                    Else
                        script = "-"
                    End If
                    totCr += Val(repDr("final"))
                    subCr += Val(repDr("final"))
                End If
                size = e.Graphics.MeasureString(script, printFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(705 + (90 - size.Width), top)
                e.Graphics.DrawString(script, printFont, brush1, stringpoint)
            ElseIf repDr("tp") = "item" Then

                ' Unless item detail is on, item rows draw nothing and do not count toward chkrec.
                If txtItem.Text = "YES" Then
                    printItemFont = New Font("Arial", 8, FontStyle.Italic)
                    chkrec += 1
                    top += 18

                    script = Mid(repDr("billname"), 1, 20)
                    size = e.Graphics.MeasureString(script, printItemFont)
                    brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                    stringpoint = New Point(130, top)
                    e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)

                    script = repDr("batch")
                    size = e.Graphics.MeasureString(script, printItemFont)
                    brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                    stringpoint = New Point(380, top)
                    e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)

                    ' In multi-unit mode the quantity is split into whole packs and loose units.
                    ' For example, qty 25 with pack 12 gives Int(25 / 12) = 2 packs, right-aligned
                    ' to end at 560. The remainder 25 - 2 * 12 = 1 loose unit goes in the Qty
                    ' column ending at 600.
                    If Setting.MultiUnitBill = "Y" Then
                        script = Int(Val(repDr("qty")) / repDr("pack"))
                        size = e.Graphics.MeasureString(script, printItemFont)
                        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                        stringpoint = New Point(500 + (60 - size.Width), top)
                        e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)
                    End If

                    If Setting.MultiUnitBill = "Y" Then
                        script = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    Else
                        ' Without multi-unit, the full quantity prints with Setting.Deci decimals.
                        script = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If

                    size = e.Graphics.MeasureString(script, printItemFont)
                    brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                    stringpoint = New Point(540 + (60 - size.Width), top)
                    e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)


                    script = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(script, printItemFont)
                    brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                    stringpoint = New Point(595 + (100 - size.Width), top)
                    e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)

                    script = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(script, printItemFont)
                    brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                    stringpoint = New Point(695 + (100 - size.Width), top)
                    e.Graphics.DrawString(script, printItemFont, brush1, stringpoint)
                    ' The item font is created and disposed for each row, unlike printFont, which
                    ' stays alive across rows.
                    printItemFont.Dispose()
                End If

            ElseIf repDr("tp") = "total" Then
                ' A total row draws a rule from x = 150. It then prints the party count and the
                ' total, cash and final values exactly as stored in the row, with no decimal
                ' formatting.
                strFont.Dispose() : strFont = New Font("Arial", 10, FontStyle.Bold)
                chkrec += 1
                top += 19
                stringpoint = New Point(150, top)
                endPoint = New Point(800, top)
                e.Graphics.DrawLine(pn1, stringpoint, endPoint)
                top += 1

                script = "Party Total      Count   " & repDr("qty")
                size = e.Graphics.MeasureString(script, strFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(150, top)
                e.Graphics.DrawString(script, strFont, brush1, stringpoint)


                script = repDr("total")
                size = e.Graphics.MeasureString(script, strFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(450 + (100 - size.Width), top)
                e.Graphics.DrawString(script, strFont, brush1, stringpoint)

                script = repDr("cash")
                size = e.Graphics.MeasureString(script, strFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(595 + (100 - size.Width), top)
                e.Graphics.DrawString(script, strFont, brush1, stringpoint)


                script = repDr("final")
                size = e.Graphics.MeasureString(script, strFont)
                brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
                stringpoint = New Point(695 + (100 - size.Width), top)
                e.Graphics.DrawString(script, strFont, brush1, stringpoint)

            End If

            ' Once a page holds rowPerPage drawn rows, the next call resumes from the following
            ' row. The check runs after every row, including item rows that drew nothing.
            If chkrec >= rowPerPage Then
                curRow = k + 1
                Exit For
            End If
        Next
        ' This closing rule sits below the last row and is drawn on every page.
        top += 25
        stringpoint = New Point(50, top)
        endPoint = New Point(800, top)
        e.Graphics.DrawLine(pn1, stringpoint, endPoint)

        ' Pages before the last stop here with a continuation note, so grand totals print only
        ' once curPage has reached totalPage. curPage is advanced before the note so the note
        ' names the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            top += 10
            printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Regular)
            script = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(50 + (750 - size.Width), top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)
            ' Everything created for this page is disposed before leaving, since the next page
            ' call builds its own.
            printFont.Dispose() : strFont.Dispose() : brush1.Dispose() : pn1.Dispose()
            Exit Sub
        End If

        top += 10
        printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Bold)
        script = "NO. OF BILLS : "
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        ' totRecord is right-aligned to end at x = 200.
        script = Format(totRecord, "0")
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(100 + (100 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = "   Totals : "
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(250, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        ' The quantity total appears only with item detail, ending at x = 600 under the Qty
        ' column.
        If txtItem.Text = "YES" Then
            script = Format(totQty, "0." & New String("0", Setting.Deci))
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(500 + (100 - size.Width), top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)
        End If


        script = Format(totCash, "0." & New String("0", Setting.Deci))
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(605 + (90 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        script = Format(totCr, "0." & New String("0", Setting.Deci))
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(705 + (90 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        top += 20
        printFont.Dispose() : printFont = New Font("Arial", 12, FontStyle.Bold)
        script = " Net Total : "
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(450, top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)

        ' The net total adds cash and credit. With totCash 1000 and totCr 500, it prints 1500.00
        ' when Deci is 2.
        script = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(705 + (90 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)
        ' The grand totals are cleared after printing, so a repeated print starts from zero
        ' instead of adding to the previous run.
        totCash = 0
        totCr = 0
        top += 19
        stringpoint = New Point(50, top)
        endPoint = New Point(800, top)
        e.Graphics.DrawLine(pn1, stringpoint, endPoint)
        top += 1
        printFont.Dispose() : printFont = New Font("Arial", 7, FontStyle.Regular)
        script = "**** End of document ****"
        size = e.Graphics.MeasureString(script, printFont)
        brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
        stringpoint = New Point(50 + (750 - size.Width), top)
        e.Graphics.DrawString(script, printFont, brush1, stringpoint)


        '=============================PRINT ON LINE================================================
        If Setting.PrintReportDateTime <> "N" Then
            ' Setting.PrintReportDateTime chooses D for the date only or T for the date and time.
            ' The stamp shares the end marker's baseline but sits at the left margin.
            If Setting.PrintReportDateTime = "D" Then
                script = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                script = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = e.Graphics.MeasureString(script, printFont)
            brush1.Dispose() : brush1 = New SolidBrush(Color.Black)
            stringpoint = New Point(50, top)
            e.Graphics.DrawString(script, printFont, brush1, stringpoint)
        End If
        '==================================================================================
        curRow = 1
        ' Resetting the row cursor and page counter lets the same print document be printed or
        ' previewed again from the first row.
        curPage = 1
        ' Setting HasMorePages to False ends the print job after this page.
        e.HasMorePages = False
        printFont.Dispose() : strFont.Dispose() : brush1.Dispose() : pn1.Dispose()
    End Sub


End Class
