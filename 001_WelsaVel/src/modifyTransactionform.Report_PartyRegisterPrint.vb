' Prints one page of a party-wise register report each time the print document raises its page
' event, reading rows from the shared table repDt and placing them in fixed pixel columns. The
' handler runs once per page. It draws a company header and column headings, then walks repDt from
' curRow, drawing each row by its "tp" kind until RowPerPage counted rows are used. It keeps its
' place across pages in form-level state (curRow, curPage, TotalPage) and adds up running totals
' (totCash, totCr) that only the last page prints. Whether another page follows depends on curPage
' versus TotalPage, so TotalPage must be set to match RowPerPage before printing starts.
Imports WelsaVel.AI
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports System.Deployment.Application
Imports Microsoft.VisualBasic
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports WelsaVel.CommonModule
Imports WelsaVel.setupmodule
Imports System.Windows.Automation.Peers
Imports TaxProEInvoice.API
Imports MimeKit
Imports Google.Crc32c
Imports System.Security
Imports Google.Apis.Util

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print-page handler: the Graphics and HasMorePages come from the event args. Each call draws
    ''' exactly one page and leaves through one of the two Exit Sub branches at the end. Those
    ''' branches leave curRow and curPage ready for the next call.
    ''' </summary>
    Public Sub report_PartyRegisterPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportString As String = String.Empty
        Dim posY As Double = 30
        Dim drawPen As Pen
        ' Thin light-gray pen, used only for the separator under each job row.
        Dim dashPen As Pen = New Pen(Color.LightGray, 0.01)
        Dim drawBrush As SolidBrush
        Dim startPoint As Point
        Dim endPoint As Point
        Dim drawFont As Font
        Dim drawFont1 As Font
        Dim drawFont2 As Font
        Dim drawFontBoldItalic As Font
        Dim measureString As SizeF
        Dim pgStr As String = String.Empty
        ' rightMargin is the width of the printable band measured from the left edge at x=50.
        ' Horizontal rules therefore run from 50 to rightMargin+50: 800 normally, 1130 when the
        ' remark column is shown.
        Dim rightMargin As Double = 750
        ' Any value other than exactly "Not Req." widens the band to make room for the Remark
        ' column at x=800. The same test is repeated for the heading and for each job row.
        If txtRemarkCond.Text <> "Not Req." Then rightMargin = 1080
        ' The page number appears only on multi-page reports. It is right-aligned so it ends at
        ' 50+rightMargin; for example, a 120-wide string with rightMargin 750 starts at x=680.
        If TotalPage > 1 Then
            pgStr = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            measureString = New SizeF(e.Graphics.MeasureString(pgStr, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (rightMargin - measureString.Width), 10)
            e.Graphics.DrawString(pgStr, drawFont, drawBrush, startPoint)
        End If
        posY = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        measureString = New SizeF(e.Graphics.MeasureString(compname, drawFont))
        drawBrush = New SolidBrush(Color.Blue)
        ' Centering formula used for every header line: with rightMargin 750 and a 300-wide title,
        ' x = 50 + (800-300)/2 = 300. Point takes integers, so fractional results are converted
        ' when the Point is built.
        startPoint = New Point(50 + ((rightMargin + 50) - measureString.Width) / 2, posY)
        e.Graphics.DrawString(compname, drawFont, drawBrush, startPoint)

        drawFont = New Font("Arial", 10, FontStyle.Regular)
        ' Header lines step down from y=30: address at 70, second address line at 90, phone at
        ' 110, report title at 140 and rule at 160.
        posY = posY + 40
        measureString = New SizeF(e.Graphics.MeasureString(companyadd, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((rightMargin + 50) - measureString.Width) / 2, posY)
        e.Graphics.DrawString(companyadd, drawFont, drawBrush, startPoint)

        posY = posY + 20
        measureString = New SizeF(e.Graphics.MeasureString(companyAdd1, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((rightMargin + 50) - measureString.Width) / 2, posY)
        e.Graphics.DrawString(companyAdd1, drawFont, drawBrush, startPoint)

        posY = posY + 20
        measureString = New SizeF(e.Graphics.MeasureString(compphon, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((rightMargin + 50) - measureString.Width) / 2, posY)
        e.Graphics.DrawString(compphon, drawFont, drawBrush, startPoint)
        drawFont = New Font("Courier New", 12, FontStyle.Regular)

        'report Format and Date
        posY = posY + 30
        ' repFormat names the report, and the date range uses day-month-year with a numeric month.
        reportString = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + ((rightMargin + 50) - measureString.Width) / 2, posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

        drawPen = New Pen(Color.Black, 1)
        posY = posY + 20
        startPoint = New Point(50, posY)
        endPoint = New Point(rightMargin + 50, posY)
        e.Graphics.DrawLine(drawPen, startPoint, endPoint)

        ' The first heading line sits at y=170 with the party-level captions. The second line at
        ' 190 holds the item-level captions beneath them.
        posY = posY + 10

        drawFont = New Font("Courier New", 12, FontStyle.Bold)
        reportString = "Party Name"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50, posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Station"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(330, posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Cash"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        ' Right-aligns the caption in a 90-wide column so it ends at x=695. That is the same right
        ' edge used for Rate and for each job row's cash figure.
        startPoint = New Point(605 + (90 - measureString.Width), posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Credit"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        ' Credit ends at x=795, lining up with the Amount column and each job row's final value.
        startPoint = New Point(705 + (90 - measureString.Width), posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

        If txtRemarkCond.Text <> "Not Req." Then
            reportString = "Remark"
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(800, posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        End If
        posY = posY + 20
        ' Second heading line in 10-point italic, matching the italic item rows it labels.
        drawFont = New Font("Arial", 10, FontStyle.Italic)
        reportString = "Number"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(50, posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Date"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(130, posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)


        ' Setting.Itmcode "A" adds a code column at x=200 and moves the description to 250. Item
        ' rows follow the same switch, so captions and values stay aligned.
        If Setting.Itmcode = "A" Then
            reportString = "Code"
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(200, posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

            reportString = "Product Description"
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(250, posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        Else
            reportString = "Product Description"
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(200, posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        End If

        ' The batch caption depends on Setting.Askbatch, while item rows print batch values only
        ' when repItem is "Batch". The "OPTICAL" test on comptype is case-sensitive because it
        ' uses a binary compare.
        If Setting.Askbatch = "Y" Then
            If InStr(comptype, "OPTICAL", CompareMethod.Binary) > 0 Then
                reportString = "Eye/Sph/Cyl/Axis/Add"
            Else
                reportString = Setting.BatchHeading
            End If

            ' Drawn in 6-point Arial Narrow so the caption fits between the description and Qty.
            measureString = New SizeF(e.Graphics.MeasureString(reportString, New Font("Arial Narrow", 6)))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(450, posY)
            e.Graphics.DrawString(reportString, New Font("Arial Narrow", 6), drawBrush, startPoint)
        End If
        reportString = "Qty"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        ' Qty ends at x=600, Rate at 695 and Amount at 795, the same right edges used by the item
        ' rows.
        startPoint = New Point(540 + (60 - measureString.Width), posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Rate"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(595 + (100 - measureString.Width), posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
        reportString = "Amount"
        measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        startPoint = New Point(695 + (100 - measureString.Width), posY)
        e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

        posY = posY + 15
        startPoint = New Point(50, posY)
        endPoint = New Point(rightMargin + 50, posY)
        e.Graphics.DrawLine(drawPen, startPoint, endPoint)
        ' Steps back up after the rule so each row's +18 step puts its text just below the line.
        ' The rule is at 205, posY becomes 195, and the first row is drawn at 213.
        posY = posY - 10

        ' Bold 12-point font shared by subtotal lines and the grand total line.
        drawFont1 = New Font("Arial", 12, FontStyle.Bold)

        ' i counts the rows drawn on this page. Only rows that actually print add to it, so a
        ' hidden total row does not use up a page slot.
        Dim i As Integer = 0
        ' curRow is 1-based, hence the -1 when indexing. The loop runs to the end of the table
        ' unless the RowPerPage limit exits it first.
        For pageRow As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(pageRow - 1)
            ' The row's "tp" column chooses its layout: "job" for a party line, "item" for a
            ' product line, and "total" or "itemTotal" for subtotal lines. Rows with any other tp
            ' value are neither drawn nor counted.
            If repDr("tp") = "job" Then
                drawFont = New Font("Arial", 9, FontStyle.Bold)
                i = i + 1
                posY = posY + 18
                ' The name is cut to 30 characters and the city to 12, so each fits before the
                ' next column at x=330 and x=605.
                reportString = Mid(repDr("lname"), 1, 30)
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, posY)
                e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

                ' A missing city prints as an empty string.
                If IsDBNull(repDr("city")) = False Then reportString = Mid(repDr("city"), 1, 12) Else reportString = ""
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(330, posY)
                e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

                ' Cash that is zero or below shows as "-". The format string has Setting.Deci
                ' zeros after the point; for example, Deci 2 turns 12.5 into "12.50".
                If Val(repDr("cash")) > 0 Then
                    reportString = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else : reportString = "-"
                End If
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(605 + (90 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
                ' Val of the raw cell is added whether or not it was printed as "-". A zero or
                ' negative cash still goes into both running totals.
                totCash = totCash + Val(repDr("cash"))
                subCash = subCash + Val(repDr("cash"))

                ' A cancelled bill shows the marker text in place of an amount. Val of that text
                ' is 0, so the later lines add nothing to the credit totals.
                If repDr("final") = "** CANCEL **" Then
                    reportString = repDr("FINAL")
                ElseIf Val(repDr("final")) > 0 Then
                    reportString = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                Else
                    reportString = "-"
                End If

                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(705 + (90 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

                If txtRemarkCond.Text <> "Not Req." Then
                    reportString = repDr("remark")
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(800, posY)
                    e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
                End If
                ' Light separator drawn 15 below the row's text, under each job row only.
                startPoint = New Point(50, posY + 15)
                endPoint = New Point(rightMargin + 50, posY + 15)
                e.Graphics.DrawLine(dashPen, startPoint, endPoint)
                totCr = totCr + Val(repDr("final"))
                SubCr = SubCr + Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ' Item lines use 8-point italic, smaller than the bold 9-point job line above
                ' them.
                drawFont2 = New Font("Arial", 8, FontStyle.Italic)
                i = i + 1
                posY = posY + 18
                ' Appending String.Empty turns a DBNull cell into an empty string before Mid. The
                ' challan number is right-aligned to end at x=120, just before the date column at
                ' 130.
                reportString = Mid(repDr("challan") & String.Empty, 1, 20)
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50 + (70 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                ' The date is printed as the cell's text, not reformatted, and cut to 20
                ' characters.
                reportString = Mid(repDr("date") & String.Empty, 1, 20)
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(130, posY)
                e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                If Setting.Itmcode = "A" Then
                    reportString = Mid(repDr("name"), 1, 20)
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(200, posY)
                    e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                    reportString = Mid(repDr("billname"), 1, 30)
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(250, posY)
                    e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                Else
                    reportString = Mid(repDr("billname"), 1, 20)
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(200, posY)
                    e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)
                End If
                ' For optical companies the sph, cyl, axis and add values are joined with "/",
                ' matching the "Eye/Sph/Cyl/Axis/Add" heading. Otherwise the batch cell is
                ' printed.
                If repItem = "Batch" Then
                    If InStr(comptype, "OPTICAL", CompareMethod.Binary) > 0 Then
                        reportString = repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        reportString = repDr("batch") & String.Empty
                    End If

                    measureString = New SizeF(e.Graphics.MeasureString(reportString, New Font("Arial Narrow", 6)))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(450, posY)
                    e.Graphics.DrawString(reportString, New Font("Arial Narrow", 6), drawBrush, startPoint)

                End If


                ' With multi-unit billing the quantity is split into whole packs and loose units.
                ' Qty 25 with pack 12 gives 2 packs, right-aligned to x=560, and 1 loose unit,
                ' right-aligned to x=600.
                If Setting.MultiUnitBill = "Y" Then
                    reportString = Int(Val(repDr("qty")) / repDr("pack"))
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(500 + (60 - measureString.Width), posY)
                    e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    ' Remainder after taking out whole packs: 25 - 2*12 = 1. It is stored as-is,
                    ' without the Setting.Deci format used in the single-unit branch.
                    reportString = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    reportString = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                End If
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(540 + (60 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                reportString = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(595 + (100 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

                reportString = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont2))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(695 + (100 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont2, drawBrush, startPoint)

            ElseIf repDr("tp") = "total" Then
                ' Party subtotal lines print only when repTotal is "Yes". When hidden they are
                ' neither drawn nor counted in i.
                If repTotal = "Yes" Then
                    i = i + 1
                    ' Subtotal block: a rule from x=450 to 800, placed 19 below the previous line,
                    ' with the text 1 below it.
                    posY = posY + 19
                    startPoint = New Point(450, posY)
                    endPoint = New Point(800, posY)
                    e.Graphics.DrawLine(drawPen, startPoint, endPoint)
                    posY = posY + 1
                    reportString = repDr("billname")
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(450, posY)
                    e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)

                    ' Stored cash and final values are printed as they are, without the
                    ' Setting.Deci format. Cash ends at x=695 and final at 795.
                    reportString = repDr("cash")
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(595 + (100 - measureString.Width), posY)
                    e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)

                    reportString = repDr("final")
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(695 + (100 - measureString.Width), posY)
                    e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)
                End If
            ElseIf repDr("tp") = "itemTotal" Then
                ' Item subtotal lines are always printed and counted. They show only the quantity,
                ' using the same pack and loose split as the item rows.
                i = i + 1
                posY = posY + 19
                startPoint = New Point(450, posY)
                endPoint = New Point(800, posY)
                e.Graphics.DrawLine(drawPen, startPoint, endPoint)
                posY = posY + 1
                If Setting.MultiUnitBill = "Y" Then

                    reportString = Int(Val(repDr("qty")) / repDr("pack"))
                    measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
                    drawBrush = New SolidBrush(Color.Black)
                    startPoint = New Point(500 + (60 - measureString.Width), posY)
                    e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)
                End If

                If Setting.MultiUnitBill = "Y" Then
                    reportString = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    reportString = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                End If


                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(540 + (60 - measureString.Width), posY)
                e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)

            End If
            ' Once RowPerPage rows are drawn, the next call resumes at the row after this one. If
            ' the table runs out first, curRow is left unchanged.
            If i >= RowPerPage Then
                curRow = pageRow + 1
                Exit For
            End If
        Next
        ' Closing rule 25 below the last row.
        posY = posY + 25
        startPoint = New Point(50, posY)
        endPoint = New Point(rightMargin + 50, posY)
        e.Graphics.DrawLine(drawPen, startPoint, endPoint)
        ' More pages depend only on curPage versus TotalPage. curPage is advanced before the
        ' "Continue on Page" note, so the note names the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            posY = posY + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            reportString = "Continue on Page " & curPage
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (rightMargin - measureString.Width), posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
            Exit Sub
        Else
            ' Last page: prints the accumulated totals in bold 12-point, with cash ending at x=700
            ' and credit at x=800.
            posY = posY + 10
            reportString = "Grand Totals : "
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(450, posY)
            e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)

            reportString = Format(totCash, "0." & New String("0", Setting.Deci))
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(600 + (100 - measureString.Width), posY)
            e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)
            ' Totals are cleared once printed, so a later print run starts from zero.
            totCash = 0

            reportString = Format(totCr, "0." & New String("0", Setting.Deci))
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont1))
            drawBrush = New SolidBrush(Color.Black)
            startPoint = New Point(700 + (100 - measureString.Width), posY)
            e.Graphics.DrawString(reportString, drawFont1, drawBrush, startPoint)
            totCr = 0

            posY = posY + 19
            startPoint = New Point(50, posY)
            endPoint = New Point(rightMargin + 50, posY)
            e.Graphics.DrawLine(drawPen, startPoint, endPoint)
            posY = posY + 1
            drawFont = New Font("Arial", 7, FontStyle.Regular)
            reportString = "**** End of document ****"
            measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to 50+rightMargin, on the same line as the optional
            ' print date at the left.
            startPoint = New Point(50 + (rightMargin - measureString.Width), posY)
            e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)

            ' "D" prints the date only and "T" the date and time with seconds; "N" skips both.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    reportString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    reportString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                measureString = New SizeF(e.Graphics.MeasureString(reportString, drawFont))
                drawBrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, posY)
                e.Graphics.DrawString(reportString, drawFont, drawBrush, startPoint)
            End If

            ' The counters go back to the first row and page so the next print run starts from the
            ' beginning. TotalPage is not changed here.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
            Exit Sub
        End If
    End Sub

End Class
