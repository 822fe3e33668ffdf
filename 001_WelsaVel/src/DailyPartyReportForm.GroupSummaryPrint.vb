' Draws one printed page of a party group summary from the form's report table `repDt` each time
' the print document raises its page event, so it is called repeatedly until it reports that no
' pages remain. Every page gets the company header, a title with the report date range and column
' headings. It then prints rows from `curRow` onward, styling each by its "tp" kind, until
' `rowPerPage` rows are drawn. The form-level fields `curRow`, `curPage`, `totCash`, `tq`, `tf`
' and `tqf` carry position and running totals between calls. Only the page where `curPage` reaches
' `totalPage` prints grand totals and resets that state for the next print run.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports WavesWhatsApp
Imports WavesWhatsApp.WhatsApp
Imports System.Text.RegularExpressions
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Services
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports MimeKit

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one page. A nonzero `totalPage`, `rowPerPage` and a populated `repDt` must already
    ''' be set, and `curRow` must be 1-based, because row k is read as `repDt.Rows(k - 1)`.
    ''' </summary>
    Public Sub report_GroupSummaryPrint(sender As Object, e As PrintPageEventArgs)
        Dim printFont As Font
        Dim totalSizeF As SizeF
        Dim curY As Double
        Dim myPen As Pen
        Dim counter As Integer
        Dim billInvoice, pageNumInfo As String
        Dim p1, p2 As Point
        Dim line As String = String.Empty
        ' This single brush is reused through every `newBrushN` alias below, so those aliases are
        ' never disposed one by one. It is disposed once at each of the two exits.
        Dim blackBrush As New SolidBrush(Color.Black)

        pageNumInfo = String.Empty
        ' The page counter appears only for multi-page reports. It is right-aligned to x = 800: a
        ' text 150 wide starts at 50 + (750 - 150) = 650.
        If totalPage > 1 Then
            pageNumInfo = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            totalSizeF = New SizeF(e.Graphics.MeasureString(pageNumInfo, printFont))
            Dim newBrush As Brush = blackBrush
            Dim point As New Point(50 + (750 - totalSizeF.Width), 10)
            e.Graphics.DrawString(pageNumInfo, printFont, newBrush, point)
            printFont.Dispose()
        End If

        ' The header starts 30 units down, and later lines advance `curY` by fixed steps. Address
        ' lines fall at 70, 90 and 110, the title at 140 and the rules at 165 and 190.
        curY = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        totalSizeF = New SizeF(e.Graphics.MeasureString(compname, printFont))
        ' The blue title brush is the only brush made separately from `blackBrush`, which is why
        ' it is disposed right after use.
        Dim newBrush1 As Brush = New SolidBrush(Color.Blue)
        ' Centres text in the 750-wide band starting at x = 50. A name 300 wide starts at 50 +
        ' (750 - 300) / 2 = 275, and the Double result is converted to the integer Point
        ' coordinate.
        Dim point1 As New Point(50 + ((750 - totalSizeF.Width) / 2), curY)
        e.Graphics.DrawString(compname, printFont, newBrush1, point1)
        newBrush1.Dispose()

        printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Regular)

        curY = curY + 40
        totalSizeF = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        Dim newBrush2 As Brush = blackBrush
        Dim point2 As New Point(50 + ((750 - totalSizeF.Width) / 2), curY)
        e.Graphics.DrawString(companyadd, printFont, newBrush2, point2)


        curY = curY + 20
        totalSizeF = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        Dim newBrush3 As Brush = blackBrush
        Dim point3 As New Point(50 + ((750 - totalSizeF.Width) / 2), curY)
        e.Graphics.DrawString(companyAdd1, printFont, newBrush3, point3)

        curY = curY + 20
        totalSizeF = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        Dim newBrush4 As Brush = blackBrush
        Dim point4 As New Point(50 + ((750 - totalSizeF.Width) / 2), curY)
        e.Graphics.DrawString(compphon, printFont, newBrush4, point4)


        curY = curY + 30
        pageNumInfo = "PARTY GROUP SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        printFont.Dispose() : printFont = New Font("Courier New", 14, FontStyle.Bold)
        totalSizeF = New SizeF(e.Graphics.MeasureString(pageNumInfo, printFont))
        Dim newBrush20 As Brush = blackBrush
        Dim point20 As New Point(50 + ((750 - totalSizeF.Width) / 2), curY)
        e.Graphics.DrawString(pageNumInfo, printFont, newBrush20, point20)

        myPen = New Pen(Drawing.Color.Black, 1)
        curY = curY + 25
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(myPen, p1, p2)

        curY = curY + 5
        printFont.Dispose() : printFont = New Font("Courier New", 12, FontStyle.Bold)
        ' The column layout is S.NO. at x = 50 and the name at x = 120. Quantities are
        ' right-aligned to x = 600 and amounts to x = 795, and the data rows below use the same
        ' anchors.
        billInvoice = "S.NO."
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush11 As Brush = blackBrush
        Dim point11 As New Point(50, curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush11, point11)

        billInvoice = "GROUP NAME"
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush111 As Brush = blackBrush
        Dim point111 As New Point(120, curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush111, point111)

        ' The quantity heading depends on the mode in `txtItem`. With any other text the quantity
        ' column has no heading.
        If txtItem.Text = "TOTAL QTY" Then
            billInvoice = "QUANTITY"
            totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
            Dim newBrush1312 As Brush = blackBrush
            ' Right-aligns the heading so its right edge lands at 500 + 100 = 600, matching the
            ' quantity values below.
            Dim point1312 As New Point(500 + (100 - totalSizeF.Width), curY)
            e.Graphics.DrawString(billInvoice, printFont, newBrush1312, point1312)
        ElseIf txtItem.Text = "QTY+FREE" Then
            billInvoice = "QTY+FREE"
            totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
            Dim newBrush13122 As Brush = blackBrush
            Dim point13122 As New Point(500 + (100 - totalSizeF.Width), curY)
            e.Graphics.DrawString(billInvoice, printFont, newBrush13122, point13122)
        End If

        billInvoice = "AMOUNT"
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush112 As Brush = blackBrush
        Dim point112 As New Point(705 + (90 - totalSizeF.Width), curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush112, point112)

        curY = curY + 20
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(myPen, p1, p2)

        ' Steps back 10 because every row branch adds 18 before drawing, so the first row sits at
        ' 198, just under the rule at 190.
        curY = curY - 10
        Dim printFont3, printFont4 As Font
        printFont4 = New Font("Arial", 12, FontStyle.Bold)
        Dim k As Integer = 0
        ' Resumes at the row saved by the previous page. The upper bound is the row count because
        ' the index is 1-based.
        For k = CInt(curRow) To repDt.Rows.Count
            ' `repDr` is a form-level field, so after this handler returns it still holds the last
            ' row drawn.
            repDr = repDt.Rows(k - 1)

            ' Ledger rows print only name and city, in a bold 10-point font, with no quantity or
            ' amount. They still count toward the rows allowed on the page.
            If repDr("tp") = "ledger" Then
                printFont3 = New Font("Arial", 10, FontStyle.Bold)
                counter = counter + 1
                curY = curY + 18
                ' Names are cut to their first 30 characters so they stay clear of the quantity
                ' column.
                billInvoice = Mid(repDr("lname"), 1, 30)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush100 As Brush = blackBrush
                Dim point100 As New Point(50, curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush100, point100)

                ' Appending an empty string lets a null city print as blank rather than fail in
                ' `Mid`.
                billInvoice = Mid(repDr("city") & "", 1, 20)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush10 As Brush = blackBrush
                Dim point10 As New Point(450, curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush10, point10)

            ElseIf repDr("tp") = "main" Then
                ' Main rows centre the serial number in the 50 to 100 band. Name, quantity and
                ' amount use the header's anchors.
                printFont3 = New Font("Arial", 9, FontStyle.Bold)
                counter = counter + 1
                curY = curY + 18
                billInvoice = Mid(repDr("sno"), 1, 20)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush100 As Brush = blackBrush
                Dim point100 As New Point(50 + ((50 - totalSizeF.Width) / 2), curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush100, point100)

                billInvoice = Mid(repDr("lname"), 1, 30)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush10 As Brush = blackBrush
                Dim point10 As New Point(120, curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush10, point10)

                If txtItem.Text = "TOTAL QTY" Then
                    billInvoice = repDr("totqty")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush1310 As Brush = blackBrush
                    Dim point1310 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush1310, point1310)
                ElseIf txtItem.Text = "QTY+FREE" Or txtItem.Text = "YES" Then
                    ' Builds the quantity cell in "QTY+FREE" or "YES" mode. For qty 10 and free 2
                    ' it reads "10+2"; with free 0 it reads just "10".
                    billInvoice = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush13101 As Brush = blackBrush
                    Dim point13101 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush13101, point13101)
                End If

                ' The amount format gets one zero per decimal place in `Setting.Deci`. With Deci =
                ' 2 the pattern is "0.00", so 1234.5 prints as "1234.50"; `Val` turns a
                ' non-numeric value into 0.
                billInvoice = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush101 As Brush = blackBrush
                Dim point101 As New Point(705 + (90 - totalSizeF.Width), curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush101, point101)

                ' Only main rows feed `totCash`. Item and total rows are not added, so the grand
                ' amount is the sum of main rows across all pages.
                totCash = totCash + repDr("total")

            ElseIf repDr("tp") = "item" Then
                ' Item rows are sub-lines in smaller italic type. The serial is right-aligned to x
                ' = 100 rather than centred, and the name is indented to x = 130.
                printFont3 = New Font("Arial", 8, FontStyle.Italic)
                counter = counter + 1
                curY = curY + 18
                billInvoice = Mid(repDr("sno"), 1, 20)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush100 As Brush = blackBrush
                Dim point100 As New Point(50 + ((50 - totalSizeF.Width)), curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush100, point100)

                billInvoice = Mid(repDr("lname"), 1, 30)
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush10 As Brush = blackBrush
                Dim point10 As New Point(130, curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush10, point10)

                If txtItem.Text = "TOTAL QTY" Then
                    billInvoice = repDr("totqty")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush1310 As Brush = blackBrush
                    Dim point1310 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush1310, point1310)
                ElseIf txtItem.Text = "QTY+FREE" Or txtItem.Text = "YES" Then
                    billInvoice = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush13101 As Brush = blackBrush
                    Dim point13101 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush13101, point13101)
                End If

                billInvoice = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush101 As Brush = blackBrush
                Dim point101 As New Point(705 + (90 - totalSizeF.Width), curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush101, point101)

            ElseIf repDr("tp") = "total" Then
                ' A party total row draws a rule from x = 150 to 800, then the label and totals
                ' one unit below it.
                printFont3 = New Font("Arial", 9, FontStyle.Regular)
                counter = counter + 1
                curY = curY + 19
                p1 = New Point(150, curY)
                p2 = New Point(800, curY)
                e.Graphics.DrawLine(myPen, p1, p2)

                curY = curY + 1
                billInvoice = "Party Total"
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush100 As Brush = blackBrush
                Dim point100 As New Point(150, curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush100, point100)

                If txtItem.Text = "TOTAL QTY" Then
                    billInvoice = repDr("totqty")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush1310 As Brush = blackBrush
                    Dim point1310 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush1310, point1310)
                ElseIf txtItem.Text = "QTY+FREE" Then
                    ' In "QTY+FREE" mode, a party with free quantity also gets its combined total
                    ' in the column ending at x = 400. The quantity column keeps the "qty+free"
                    ' form.
                    If repDr("free") <> 0 Then
                        billInvoice = repDr("totqty")
                        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                        Dim newBrush13101011 As Brush = blackBrush
                        Dim point13101011 As New Point(300 + (100 - totalSizeF.Width), curY)
                        e.Graphics.DrawString(billInvoice, printFont3, newBrush13101011, point13101011)
                    End If
                    billInvoice = repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), "")
                    totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                    Dim newBrush131010 As Brush = blackBrush
                    Dim point131010 As New Point(500 + (100 - totalSizeF.Width), curY)
                    e.Graphics.DrawString(billInvoice, printFont3, newBrush131010, point131010)
                End If

                billInvoice = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont3))
                Dim newBrush1010 As Brush = blackBrush
                Dim point1010 As New Point(705 + (90 - totalSizeF.Width), curY)
                e.Graphics.DrawString(billInvoice, printFont3, newBrush1010, point1010)
            End If
            ' A font is created per row, so it is released after each row rather than at page end.
            If printFont3 IsNot Nothing Then printFont3.Dispose()

            ' `counter` is local and starts at zero on every call, so each page holds up to
            ' `rowPerPage` rows. The next row number is saved for the following call before the
            ' loop stops.
            If counter >= rowPerPage Then
                curRow = k + 1
                Exit For
            End If
        Next

        ' Closes the body with a full-width rule 25 units below the last row.
        curY = curY + 25
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(myPen, p1, p2)

        ' On any page before the last, the handler asks for another page, advances `curPage` and
        ' exits early. Grand totals therefore appear only on the final page, and the running
        ' totals carry over.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            curY = curY + 10
            printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Regular)
            ' `curPage` is already incremented, so the note names the page that follows. It is
            ' right-aligned to x = 800.
            line = "Continue on Page " & curPage
            totalSizeF = New SizeF(e.Graphics.MeasureString(line, printFont))
            Dim newBrush13 As Brush = blackBrush
            Dim point13 As New Point(50 + (750 - totalSizeF.Width), curY)
            e.Graphics.DrawString(line, printFont, newBrush13, point13)
            ' This early exit needs its own disposal of the shared pen, brush and fonts because it
            ' skips the cleanup at the end.
            printFont.Dispose() : printFont4.Dispose() : blackBrush.Dispose() : myPen.Dispose()
            Exit Sub
        End If

        curY = curY + 10
        printFont.Dispose() : printFont = New Font("Arial", 10, FontStyle.Bold)
        billInvoice = "Totals : "
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush14 As Brush = blackBrush
        Dim point14 As New Point(150, curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush14, point14)

        If txtItem.Text = "TOTAL QTY" Then
            ' `tqf`, `tq` and `tf` are form-level quantity totals that this handler only reads. It
            ' resets them to zero once they have been printed.
            billInvoice = tqf
            totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
            Dim newBrush131 As Brush = blackBrush
            Dim point131 As New Point(500 + (100 - totalSizeF.Width), curY)
            e.Graphics.DrawString(billInvoice, printFont, newBrush131, point131)
        ElseIf txtItem.Text = "QTY+FREE" Then
            ' Shows the grand total quantity in the column ending at x = 400 only when the free
            ' total is non-zero. This matches the party total rows.
            If tf <> 0 Then
                billInvoice = tqf
                totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
                Dim newBrush1310110 As Brush = blackBrush
                Dim point1310110 As New Point(300 + (100 - totalSizeF.Width), curY)
                e.Graphics.DrawString(billInvoice, printFont, newBrush1310110, point1310110)
            End If

            ' Same "qty+free" form as the rows. For tq 120 and tf 8 it prints "120+8".
            billInvoice = tq & IIf(tf <> 0, "+" & tf, "")
            totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
            Dim newBrush1310 As Brush = blackBrush
            Dim point1310 As New Point(500 + (100 - totalSizeF.Width), curY)
            e.Graphics.DrawString(billInvoice, printFont, newBrush1310, point1310)
        End If
        ' Clearing the quantity totals here, after printing, keeps a later print run from adding
        ' onto this run's figures.
        tq = 0
        tf = 0
        tqf = 0

        ' Uses the same decimal pattern as the row amounts, applied to the `totCash` sum of main
        ' rows.
        billInvoice = Format(totCash, "0." & New String("0", Setting.Deci))
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush141 As Brush = blackBrush
        ' The grand amount is right-aligned to x = 795, the right edge of the amount column.
        Dim point141 As New Point(705 + (90 - totalSizeF.Width), curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush141, point141)
        ' The cash and credit totals are cleared as soon as the grand amount is drawn.
        totCash = 0
        totCr = 0

        curY = curY + 19
        p1 = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(myPen, p1, p2)

        curY = curY + 1
        printFont.Dispose() : printFont = New Font("Arial", 7, FontStyle.Regular)
        billInvoice = "**** End of document ****"
        totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
        Dim newBrush15 As Brush = blackBrush
        Dim point15 As New Point(50 + (750 - totalSizeF.Width), curY)
        e.Graphics.DrawString(billInvoice, printFont, newBrush15, point15)

        ' "N" suppresses the print stamp. "D" stamps the date and "T" adds the time; the stamp
        ' shares the end marker's line at the left margin.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                billInvoice = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                billInvoice = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            totalSizeF = New SizeF(e.Graphics.MeasureString(billInvoice, printFont))
            Dim newBrush7 As Brush = blackBrush
            Dim point7 As New Point(50, curY)
            e.Graphics.DrawString(billInvoice, printFont, newBrush7, point7)
        End If

        ' The totals are cleared again on the final path, so both reset points leave them at zero.
        totCash = 0
        totCr = 0

        ' Returning to row 1 and page 1 with no more pages means the next print run starts from
        ' the top of the table.
        curRow = 1
        curPage = 1
        e.HasMorePages = False

        printFont.Dispose() : printFont4.Dispose() : blackBrush.Dispose() : myPen.Dispose()
    End Sub

End Class
