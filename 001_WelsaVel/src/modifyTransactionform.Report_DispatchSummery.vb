' Prints one page of a dispatch summary report each time the print framework raises PrintPage,
' drawing a centred company header, a block of invoice numbers with cash, credit and total values,
' then a two-column table of rows from repDt whose "tp" field picks each row's layout and colour.
' The form fields curPage, curRow and pos carry progress from one page call to the next. Each call
' sets e.HasMorePages to ask for another call, and after the last page it sets those three fields
' back to 1 so the next print run starts from the top. The invoice block and the table share one
' row budget, RowPerPage per column, counted in c1.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Web
Imports System.Web.Script.Serialization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Ionic.Zip
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws on a page 750 units wide starting at x=50; curY is the running vertical position, and
    ''' every drawn line moves it down before drawing. The Double positions are passed to Point,
    ''' which takes Integers, so they are converted to whole units.
    ''' </summary>
    Public Sub report_DispatchSummery(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
        Dim reportLine As String = String.Empty
        Dim curY As Double
        Dim p1 As Pen, p2 As Point
        Dim mybrush As SolidBrush
        Dim Prn_Font As Font
        Dim SizeF As SizeF
        Dim p As Point
        Dim billHead As String = String.Empty
        Dim row As Integer
        Dim by As Integer

        ' A page number is shown only for reports of more than one page. Its x is 50 + (750 -
        ' width), so the text's right edge lands at x=800, the right end of the report's rules.
        If TotalPage > 1 Then
            billHead = "Page : " & curPage & " of " & TotalPage
            Prn_Font = New Font("Courier New", 10, FontStyle.Regular)
            SizeF = e.Graphics.MeasureString(billHead, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - SizeF.Width), 10)
            e.Graphics.DrawString(billHead, Prn_Font, mybrush, p)
        End If

        curY = 30
        Prn_Font = New Font("Times New Roman", 24, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(CompanyModule.compname, Prn_Font)
        mybrush = New SolidBrush(Color.Blue)
        ' Centres each header line on x=450: for a name 300 units wide, x = 50 + (800 - 300) / 2 =
        ' 300, so the text spans 300 to 600.
        p = New Point(50 + (800 - SizeF.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.compname, Prn_Font, mybrush, p)
        Prn_Font = New Font("Arial", 10, FontStyle.Regular)
        curY += 40
        SizeF = e.Graphics.MeasureString(CompanyModule.companyadd, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - SizeF.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyadd, Prn_Font, mybrush, p)
        curY += 20
        SizeF = e.Graphics.MeasureString(CompanyModule.companyAdd1, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - SizeF.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyAdd1, Prn_Font, mybrush, p)
        curY += 20
        SizeF = e.Graphics.MeasureString(CompanyModule.compphon, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - SizeF.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.compphon, Prn_Font, mybrush, p)
        curY += 20
        ' repFormat supplies the report title, centred the same way in a larger bold font.
        billHead = repFormat
        Prn_Font = New Font("Courier New", 14, FontStyle.Bold)
        SizeF = e.Graphics.MeasureString(billHead, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - SizeF.Width) / 2, curY)
        e.Graphics.DrawString(billHead, Prn_Font, mybrush, p)

        ' totY keeps the y of the rule above the column headings, which is where the centre
        ' divider starts. curY2 keeps the left column's bottom once that column fills. rowTop
        ' keeps the y above the first table row so that the right column can start level with the
        ' left.
        Dim totY As Double, curY2 As Double, rowTop As Double
        ' c1 counts the rows used on this page by both the invoice block and the table, and it
        ' starts at 0 on every call.
        Dim c1 As Integer = 0
        ' breakline holds the number of rows the invoice block used on this page. When the block
        ' is skipped, it stays 0.
        Dim breakline As Integer

        ' The invoice block prints while pos has not passed the end of noStringPrint, or while a
        ' page break has left the value line unprinted. Once the value line has been printed,
        ' later pages skip this block and breakline stays 0, so
        ' those pages give both columns the full RowPerPage rows.
        If pos <= Len(noStringPrint) OrElse (pos > 1 AndAlso pos <= Len(noStringPrint) + lng * lenOfNo) Then
            ' When noStringPrint is empty and pos is 1, neither condition holds, so no Period,
            ' invoice or value line is printed.
            p1 = New Pen(Color.Black, 1)
            curY += 25
            p = New Point(50, curY)
            p2 = New Point(800, curY)
            e.Graphics.DrawLine(p1, p, p2)
            ' The rule and the Period line below it count together as one row.
            c1 = c1 + 1
            curY = curY + 18
            reportLine = "Period         : " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Prn_Font = New Font("Courier New", 10, FontStyle.Regular)
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(50, curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            ' Walks noStringPrint in slices of lng * lenOfNo characters, one slice per printed
            ' line. With a slice of 10 and a 25-character string, bi takes 1, 11 and 21, and the
            ' last Mid returns only the remaining 5 characters.
            For bi As Integer = pos To Len(noStringPrint) Step lng * lenOfNo
                c1 = c1 + 1
                curY = curY + 18
                ' Only the very first slice gets the "Invoice Nos." label. Later slices, including
                ' those carried onto a new page, get a blank label padded so their colons line up.
                If bi = 1 Then
                    reportLine = "Invoice Nos.   : "
                Else
                    reportLine = "               : "
                End If
                reportLine = reportLine + Mid(noStringPrint, bi, lng * lenOfNo)
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                p = New Point(50, curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                ' pos is advanced before the page check, so a page that ends here resumes at the
                ' next slice. In the 25-character example, pos ends at 31, which the second half
                ' of the block condition still accepts.
                pos = bi + lng * lenOfNo
                ' When the invoice lines fill the page, the method ends the page before drawing
                ' any table. The next call draws the rule and the Period line again and continues
                ' the invoice list from pos.
                If c1 >= RowPerPage Then
                    curPage += 1
                    curY += 25
                    p = New Point(50, curY)
                    p2 = New Point(800, curY)
                    e.Graphics.DrawLine(p1, p, p2)
                    curY += 10
                    Prn_Font = New Font("Arial", 10, FontStyle.Regular)
                    reportLine = "Continue on Page " & curPage
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Black)
                    p = New Point(50 + (750 - SizeF.Width), curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    e.HasMorePages = True
                    Return
                End If
            Next
            c1 = c1 + 1
            curY = curY + 18
            ' Each amount is formatted as "0." followed by setupmodule.Setting.Deci zeros. With
            ' Deci = 2, a totCash of 1234.5 prints as 1234.50. Total is totCash + totCr, and Count
            ' is countBill with no decimals.
            reportLine = "Invoice Value  : Cash=" & Format(totCash, "0." & New String("0", setupmodule.Setting.Deci)) & " Credit=" & Format(totCr, "0." & New String("0", setupmodule.Setting.Deci)) & " Total=" & Format(totCash + totCr, "0." & New String("0", setupmodule.Setting.Deci)) & "    Count : " & Format(countBill, "0")
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            p = New Point(50, curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            ' Records the rows the block used here so that the page-full test below can count them
            ' a second time for the right column.
            breakline = c1
            ' Moves pos past both halves of the block condition, so later pages skip the invoice
            ' block entirely.
            pos = Len(noStringPrint) + lng * lenOfNo + 1
        End If

        ' Starts the table. The left column spans x 50 to 425 and the right column spans 425 to
        ' 800.
        p1 = New Pen(Color.Black, 1)
        curY += 25
        p = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(p1, p, p2)

        totY = curY
        curY += 5
        Prn_Font = New Font("Arial", 8, FontStyle.Bold)
        reportLine = "QUANTITY"

        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(50 + (60 - SizeF.Width), curY)
        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

        reportLine = "ITEM DESCRIPTION"
        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(120, curY)
        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

        ' The heading layout follows the settings. When Askbatch is "Y" and Withitemintransaction
        ' is "M", only the batch heading is shown, right-aligned to x=420. When Askbatch is "Y"
        ' with any other Withitemintransaction value, M.R.P. is right-aligned to x=360 and the
        ' batch heading starts at 365. When Askbatch is anything else, only M.R.P. is shown,
        ' right-aligned to x=420.
        If setupmodule.Setting.Askbatch = "Y" Then
            If setupmodule.Setting.Withitemintransaction = "M" Then
                reportLine = UCase(setupmodule.Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(365 + (55 - SizeF.Width), curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            Else
                reportLine = "M.R.P."
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(290 + (70 - SizeF.Width), curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                reportLine = UCase(setupmodule.Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(365, curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            End If
        Else
            reportLine = "M.R.P."
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(340 + (80 - SizeF.Width), curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
        End If

        ' Repeats the same headings for the right column, shifted roughly 370 to 380 units to the
        ' right.
        Prn_Font = New Font("Arial", 8, FontStyle.Bold)
        reportLine = "QUANTITY"
        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(430 + (60 - SizeF.Width), curY)
        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

        reportLine = "ITEM DESCRIPTION"
        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
        mybrush = New SolidBrush(Color.Black)
        p = New Point(500, curY)
        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

        If setupmodule.Setting.Askbatch = "Y" Then
            If setupmodule.Setting.Withitemintransaction = "M" Then
                reportLine = UCase(setupmodule.Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(735 + (55 - SizeF.Width), curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            Else
                reportLine = "M.R.P."
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(665 + (70 - SizeF.Width), curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                reportLine = UCase(setupmodule.Setting.BatchHeading)
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(735, curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            End If
        Else
            reportLine = "M.R.P."
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(715 + (80 - SizeF.Width), curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
        End If

        curY += 25
        p = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(p1, p, p2)

        ' Backs up 10 units, so the first row, which adds 18, sits 8 units below the heading rule.
        curY -= 10
        rowTop = curY

        ' row selects the column being filled: 1 means left and 2 means right.
        row = 1
        ' curRow is 1-based while repDt.Rows is 0-based, hence by - 1. A row whose tp matches none
        ' of the kinds below draws nothing and does not add to c1.
        For by = curRow To repDt.Rows.Count
            repDr = repDt.Rows(by - 1)

            ' A "line" row draws a rule across the current column only. Its net move is +18 - 10 =
            ' 8 units, yet it still uses one full row of the c1 budget.
            If repDr("tp") = "line" Then
                Prn_Font = New Font("Arial", 10, FontStyle.Bold)
                c1 = c1 + 1
                curY += 18
                If row = 1 Then
                    p = New Point(50, curY)
                    p2 = New Point(425, curY)
                    e.Graphics.DrawLine(p1, p, p2)
                    curY -= 10
                Else
                    p = New Point(425, curY)
                    p2 = New Point(800, curY)
                    e.Graphics.DrawLine(p1, p, p2)
                    curY -= 10
                End If
            ElseIf repDr("tp") = "comp" Then
                Prn_Font = New Font("Arial", 10, FontStyle.Bold)
                c1 = c1 + 1
                curY += 18
                If row = 1 Then
                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(55, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                Else
                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(435, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                End If
            ElseIf repDr("tp") = "total" Then
                Prn_Font = New Font("Arial", 10, FontStyle.Bold)
                c1 = c1 + 1
                curY += 18
                If row = 1 Then
                    reportLine = repDr("qty")
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(50 + (60 - SizeF.Width), curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(120, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                Else
                    reportLine = repDr("qty")
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(430 + (60 - SizeF.Width), curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Blue)
                    p = New Point(500, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                End If
            ElseIf repDr("tp") = "retu" Then
                Prn_Font = New Font("Arial", 10, FontStyle.Bold)
                c1 = c1 + 1
                curY += 18
                If row = 1 Then
                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Red)
                    p = New Point(120, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                Else
                    reportLine = Mid(repDr("billname"), 1, 35)
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Red)
                    p = New Point(500, curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                End If

            ElseIf repDr("tp") = "item" Or repDr("tp") = "itemR" Then
                ' Item rows use a smaller regular font than the heading-style rows above.
                Prn_Font = New Font("Arial", 8, FontStyle.Regular)
                c1 = c1 + 1
                If row = 1 Then
                    curY += 18
                    ' Shading depends on the row's index in repDt, not on its position on the
                    ' page, so the stripes follow the data across page breaks. Non-item rows in
                    ' between shift the pattern. The tinted band starts 3 units above the text and
                    ' is 18 high, matching the row step, and 375 wide, matching the column.
                    If by Mod 2 = 0 Then
                        Dim bg As Brush
                        Dim rf As RectangleF = New RectangleF(50, curY - 3, 375, 18)
                        bg = New SolidBrush(
                            ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(bg, rf)
                    End If
                    ' Quantity is right-aligned so its right edge falls at x=110, under the
                    ' QUANTITY heading.
                    reportLine = repDr("qty")
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Black)
                    p = New Point(50 + (60 - SizeF.Width), curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                    ' When Askbatch is "A", the description area is split: name takes the first 12
                    ' characters at x=120 and billname takes 25 characters at x=170. Otherwise
                    ' billname gets 35 characters at x=120.
                    If setupmodule.Setting.Askbatch = "A" Then
                        reportLine = Mid(repDr("name") & "", 1, 12)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(120, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                        reportLine = Mid(repDr("billname"), 1, 25)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(170, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    Else
                        reportLine = Mid(repDr("billname"), 1, 35)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(120, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    End If

                    If setupmodule.Setting.Askbatch = "Y" Then
                        If setupmodule.Setting.Withitemintransaction = "M" Then
                            ' Appending "" turns a DBNull batch into an empty string before Mid
                            ' cuts it to 8 characters.
                            reportLine = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(365 + (55 - SizeF.Width), curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                        Else
                            ' Val reads the mrp value as a number, giving 0 when the text has no
                            ' leading number. The result then takes the same Deci-based format as
                            ' the invoice totals.
                            reportLine = Format(Val(repDr("mrp")), "0." & New String("0", setupmodule.Setting.Deci))
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(290 + (70 - SizeF.Width), curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                            reportLine = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(365, curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                        End If
                    Else
                        reportLine = Format(Val(repDr("mrp")), "0." & New String("0", setupmodule.Setting.Deci))
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(340 + (80 - SizeF.Width), curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    End If
                Else
                    ' The right-column branch mirrors the left column's layout, with the tinted
                    ' band starting at x=425.
                    curY += 18
                    If by Mod 2 = 0 Then
                        Dim bg As Brush
                        Dim rf As RectangleF = New RectangleF(425, curY - 3, 375, 18)
                        bg = New SolidBrush(
                            ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(bg, rf)
                    End If
                    reportLine = repDr("qty")
                    SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                    mybrush = New SolidBrush(Color.Black)
                    p = New Point(430 + (60 - SizeF.Width), curY)
                    e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                    If setupmodule.Setting.Askbatch = "A" Then
                        reportLine = Mid(repDr("name") & "", 1, 12)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(500, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                        reportLine = Mid(repDr("billname"), 1, 25)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(550, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    Else
                        reportLine = Mid(repDr("billname"), 1, 35)
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(500, curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    End If


                    If setupmodule.Setting.Askbatch = "Y" Then
                        If setupmodule.Setting.Withitemintransaction = "M" Then
                            reportLine = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(735 + (55 - SizeF.Width), curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                        Else
                            reportLine = Format(Val(repDr("mrp")), "0." & New String("0", setupmodule.Setting.Deci))
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(665 + (70 - SizeF.Width), curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)

                            reportLine = Mid(repDr("batch") & "", 1, 8)
                            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                            mybrush = New SolidBrush(Color.Black)
                            p = New Point(735, curY)
                            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                        End If
                    Else
                        reportLine = Format(Val(repDr("mrp")), "0." & New String("0", setupmodule.Setting.Deci))
                        SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                        mybrush = New SolidBrush(Color.Black)
                        p = New Point(715 + (80 - SizeF.Width), curY)
                        e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
                    End If

                End If
            End If

            ' The left column is full. curY2 saves the left column's bottom for the closing
            ' rule. curY is rewound to rowTop, the position above the left column's first row,
            ' so the right column starts level with it whatever each row used.
            If c1 >= RowPerPage And row = 1 Then
                curY2 = curY + 25
                row = 2
                curY = rowTop
            End If
            ' Ends the page when the right column is full. The block rows are counted twice here,
            ' so both columns get the same number of table rows. With RowPerPage = 40 and a 5-row
            ' invoice block, the left column switches at c1 = 40, after 35 table rows, and the
            ' page ends at c1 + 5 = 80, after another 35 rows. curRow is set so the next page
            ' resumes at the following row.
            If c1 + breakline >= RowPerPage * 2 Then
                curRow = by + 1
                Exit For
            End If
        Next
        ' The 25-unit gap here matches the one saved in curY2. If the left column filled, the
        ' closing rule goes at the left column's bottom. If it never filled, curY2 takes the
        ' current position, so the divider and the rule meet.
        curY += 25
        If curY2 > 0 Then
            curY = curY2
        Else
            curY2 = curY
        End If
        p = New Point(50, curY)
        p2 = New Point(800, curY)
        e.Graphics.DrawLine(p1, p, p2)

        ' Draws the vertical centre divider from the rule above the headings down to the closing
        ' rule.
        p = New Point(425, totY)
        p2 = New Point(425, curY2)
        e.Graphics.DrawLine(p1, p, p2)

        ' Whether another page follows is decided only by comparing curPage with TotalPage, not by
        ' whether rows remain in repDt.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1

            curY += 10
            Prn_Font = New Font("Arial", 10, FontStyle.Regular)
            reportLine = "Continue on Page " & curPage
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - SizeF.Width), curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
        Else
            Prn_Font = New Font("Courier New", 10, FontStyle.Bold)
            ' Moves down 1 unit so the end marker sits just below the closing rule, right-aligned
            ' to x=800.
            curY += 1
            Prn_Font = New Font("Arial", 7, FontStyle.Regular)
            reportLine = "**** End of document ****"
            SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
            mybrush = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - SizeF.Width), curY)
            e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            ' PrintReportDateTime "D" adds the print date and "T" adds the date and time, both on
            ' the end marker's line starting at x=50. "N" prints neither.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    reportLine = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    reportLine = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                SizeF = e.Graphics.MeasureString(reportLine, Prn_Font)
                mybrush = New SolidBrush(Color.Black)
                p = New Point(50, curY)
                e.Graphics.DrawString(reportLine, Prn_Font, mybrush, p)
            End If
            ' Resets the shared page state, so a later print run starts again at page 1, the first
            ' table row and the first invoice character.
            curRow = 1
            curPage = 1
            pos = 1

            e.HasMorePages = False
        End If
    End Sub

End Class
