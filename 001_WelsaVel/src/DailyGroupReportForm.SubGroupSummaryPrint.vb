' Lays out the sub-group summary both in the on-screen grid and as a printed page set for the
' form. Report_SubGroupSummaryDGVAlign picks and formats the visible repDt columns.
' Report_SubGroupSummaryPreparePrint resets the shared row, page and total fields, then sends a
' PrintDocument to preview, to the printer or to export. report_SubGroupSummaryPrint is the
' PrintPage handler and draws one page per call, reading and advancing curRow, curPage and the
' running totals, which persist between calls. PreparePrint must run before any page is drawn, and
' the handler resets that state itself after the last page so the same document can be rendered
' again.
Imports System.Drawing.Printing

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hides every column that comes from repDt, then shows only the six summary columns, so other
    ''' table fields stay in the data but off screen; the DisplayIndex values set below fix the
    ''' left-to-right order of those six.
    ''' </summary>
    Public Sub Report_SubGroupSummaryDGVAlign()
        For Each dc As DataColumn In repDt.Columns
            DGV.Columns(dc.ColumnName).Visible = False
        Next dc

        DGV.ColumnHeadersHeight = 50

        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 1
        DGV.Columns("sno").HeaderText = "Sr.No."
        ' Serial number and the amount columns are right-aligned in both cell and header so the
        ' digits line up under their titles.
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("sno").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("sname").Visible = True
        DGV.Columns("sname").DisplayIndex = 2
        DGV.Columns("sname").HeaderText = "Name"

        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = 3
        DGV.Columns("qty").HeaderText = "Quantity"
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("cash").Visible = True
        DGV.Columns("cash").DisplayIndex = 4
        DGV.Columns("cash").HeaderText = "Cash"
        DGV.Columns("cash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("final").Visible = True
        DGV.Columns("final").DisplayIndex = 5
        ' The "final" field is shown under the title Credit; the print handler treats it the same
        ' way, printing it in the CREDIT column and summing it into totCr.
        DGV.Columns("final").HeaderText = "Credit"
        DGV.Columns("final").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("final").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("total").Visible = True
        DGV.Columns("total").DisplayIndex = 6
        DGV.Columns("total").HeaderText = "Total"
        DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("total").Width = 160
        DGV.Columns("final").Width = 160
        DGV.Columns("cash").Width = 140
        DGV.Columns("qty").Width = 120
        DGV.Columns("sno").Width = 100

        ' The name column takes whatever width remains after the five fixed columns, which use 680
        ' together; a form 1200 wide leaves 1200 - 680 = 520 for sname.
        DGV.Columns("sname").Width = Me.Width - 100 - 120 - 140 - 160 - 160
    End Sub


    ''' <summary>
    ''' pp selects the output: "view" opens the preview window, "print" sends the document to the
    ''' default printer, and any other string is passed to ReportExport_SubGroupSummary.
    ''' </summary>
    Public Sub Report_SubGroupSummaryPreparePrint(ByVal pp As String)
        Dim report As New PrintDocument
        AddHandler report.PrintPage, AddressOf report_SubGroupSummaryPrint

        ' Forty-five drawn rows fit below the header on one page; the handler counts only the rows
        ' it actually draws against this limit.
        rowPerPage = 45

        ' The page count comes from all table rows, including rows the handler skips. If totalPage
        ' holds a whole number, 100 rows give 100 / 45 stored as 2, and since 2 * 45 = 90 < 100 it
        ' is raised to 3; 90 rows give exactly 2 and stay 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage = totalPage + 1

        ' Totals and the row and page cursors are shared with the PrintPage handler, which carries
        ' them across pages, so they must start from zero and one before the first page is drawn.
        totCash = 0
        totCr = 0
        totQt = 0
        totFr = 0

        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' The form stays disabled while the preview window is up; assigning the document to
            ' PrintPreviewControl1 lets the preview control build its pages through the PrintPage
            ' handler.
            If pp = "view" Then
                Me.Enabled = False
                My.Forms.PrintPriviewForm.totalPage = totalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = txtDateFrom
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.DocumentName = "WAVES-GroupSummary"
                report.Print()
            Else
                ReportExport_SubGroupSummary(pp)
            End If
        Else
            ' With no rows nothing is rendered; the form is re-enabled and focus goes back to the
            ' start date so a different range can be entered.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub


    ''' <summary>
    ''' This draws one page: the header, the column titles, up to rowPerPage rows, and on the last
    ''' page the grand totals. It returns HasMorePages while curPage is below totalPage and rows
    ''' remain.
    ''' </summary>
    Public Sub report_SubGroupSummaryPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printFont As Font
        Dim ySet As Double
        Dim pagePrint As String = String.Empty
        Dim mybrush As SolidBrush
        Dim mypen As Pen
        Dim stringSize As SizeF
        Dim startPoint As Point
        Dim endPoint As Point

        Dim text As String = String.Empty
        If totalPage > 1 Then
            text = "Page : " & curPage & " of " & totalPage
            ' The page counter is right-aligned to the page edge at 800: text 150 wide starts at
            ' 50 + (750 - 150) = 650.
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = e.Graphics.MeasureString(text, printFont) ' must do this measurment
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - stringSize.Width), 10)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)
        End If

        ySet = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(CompanyModule.compname, printFont)
        mybrush = New SolidBrush(Color.Blue)
        ' Header lines are centred in the band from 50 to 800: text 300 wide starts at 50 + (750 -
        ' 300) / 2 = 275.
        startPoint = New Point(50 + (750 - stringSize.Width) / 2, ySet)
        e.Graphics.DrawString(CompanyModule.compname, printFont, mybrush, startPoint)
        printFont = New Font("Arial", 10, FontStyle.Regular)

        ySet = ySet + 40
        stringSize = e.Graphics.MeasureString(CompanyModule.companyadd, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + (750 - stringSize.Width) / 2, ySet)
        e.Graphics.DrawString(CompanyModule.companyadd, printFont, mybrush, startPoint)

        ySet = ySet + 20
        stringSize = e.Graphics.MeasureString(CompanyModule.companyAdd1, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + (750 - stringSize.Width) / 2, ySet)
        e.Graphics.DrawString(CompanyModule.companyAdd1, printFont, mybrush, startPoint)

        ySet = ySet + 20
        stringSize = e.Graphics.MeasureString(CompanyModule.compphon, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + (750 - stringSize.Width) / 2, ySet)
        e.Graphics.DrawString(CompanyModule.compphon, printFont, mybrush, startPoint)

        ySet = ySet + 30
        ' The title uses the sales wording only when myReportFor is "sale"; any other value gives
        ' the purchase wording.
        If myReportFor = "sale" Then
            text = "SUB GROUP SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            text = "SUB GROUP PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If


        printFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(50 + (750 - stringSize.Width) / 2, ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        mypen = New Pen(Color.Black, 1)

        ySet = ySet + 20
        startPoint = New Point(50, ySet)
        endPoint = New Point(800, ySet)
        e.Graphics.DrawLine(mypen, startPoint, endPoint)

        ySet = ySet + 5
        ' S.NO. and GROUP NAME are left-aligned at 50 and 120; the four numeric titles are
        ' right-aligned in 90-wide slots ending at 490, 595, 695 and 795, the same slots the row
        ' values use.
        printFont = New Font("Courier New", 12.0, FontStyle.Bold)

        text = "S.NO."
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(50, ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        text = "GROUP NAME"
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(120, ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        text = "QUANTITY"
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(400 + (90 - stringSize.Width), ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        text = "CASH"
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(505 + (90 - stringSize.Width), ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        text = "CREDIT"
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(605 + (90 - stringSize.Width), ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)

        text = "TOTAL"
        stringSize = e.Graphics.MeasureString(text, printFont)
        mybrush = New SolidBrush(Color.Black)
        startPoint = New Point(705 + (90 - stringSize.Width), ySet)
        e.Graphics.DrawString(text, printFont, mybrush, startPoint)


        ySet = ySet + 20
        startPoint = New Point(50, ySet)
        endPoint = New Point(800, ySet)
        e.Graphics.DrawLine(mypen, startPoint, endPoint)

        ' Stepping back 10 here means the first row, after its own +18, sits 8 below the header
        ' rule.
        ySet = ySet - 10

        Dim boldFont, normalFont, itmFont As Font
        boldFont = New Font("Arial", 12, FontStyle.Bold)

        Dim prtInt As Integer = 0
        ' rowCnt is 1-based, hence rowCnt - 1 when indexing; starting from curRow resumes where
        ' the previous page stopped.
        For rowCnt As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rowCnt - 1)

            ' Only rows typed main, smain or imain are drawn, each with its own colour and font
            ' size; any other row advances curRow but not prtInt, so it takes no space and does
            ' not count toward the 45-row limit.
            If (repDr("tp") = "main" Or repDr("tp") = "smain" Or repDr("tp") = "imain") Then
                If repDr("tp") = "main" Then
                    mybrush = New SolidBrush(Color.Red)
                    printFont = New Font("Arial", 9, FontStyle.Regular)
                ElseIf repDr("tp") = "smain" Then
                    mybrush = New SolidBrush(Color.Blue)
                    printFont = New Font("Arial", 8, FontStyle.Italic)
                ElseIf repDr("tp") = "imain" Then
                    mybrush = New SolidBrush(Color.Purple)
                    printFont = New Font("Arial", 7, FontStyle.Regular)
                End If

                prtInt = prtInt + 1
                ySet = ySet + 18
                ' sno and sname are cut to 20 and 30 characters to stay in their columns; sno is
                ' right-aligned so its right edge sits at 100, just left of the name at 120.
                text = Mid(repDr("sno"), 1, 20)
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(50 + (50 - stringSize.Width), ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                text = Mid(repDr("sname"), 1, 30)
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(120, ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                If Not IsDBNull(repDr("qty")) Then
                    ' Quantity is printed as stored, up to 12 characters, and blank when null; the
                    ' grand totals use the separate qt and fr fields instead of this column.
                    text = Mid(repDr("qty"), 1, 12)
                Else
                    text = ""
                End If
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(400 + (90 - stringSize.Width), ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                ' A zero amount prints as "-"; otherwise Setting.Deci fixes the decimal places, so
                ' with Deci = 2 a cash value of 1234.5 prints as 1234.50.
                If Val(repDr("cash")) <> 0 Then
                    text = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
                Else
                    text = "-"
                End If
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(505 + (90 - stringSize.Width), ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                ' Only main rows are added into totCash and subCash, and below into totCr, subCr,
                ' totQt and totFr; smain and imain rows are drawn but add nothing to any total.
                If repDr("tp") = "main" Then totCash = totCash + Val(repDr("cash"))
                If repDr("tp") = "main" Then subCash = subCash + Val(repDr("cash"))

                If Val(repDr("final")) <> 0 Then
                    text = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                Else
                    text = "-"
                End If
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(605 + (90 - stringSize.Width), ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                ' The total column is cash plus final and, unlike the two amount columns, shows a
                ' zero as formatted digits rather than "-".
                text = Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci))
                stringSize = e.Graphics.MeasureString(text, printFont)
                startPoint = New Point(705 + (90 - stringSize.Width), ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)

                If repDr("tp") = "main" Then
                    totCr = totCr + Val(repDr("final"))
                    subCr = subCr + Val(repDr("final"))

                    totQt = totQt + Val(repDr("qt"))
                    totFr = totFr + Val(repDr("fr"))
                End If
            End If
            ' curRow advances after every row, drawn or not, so the next PrintPage call begins at
            ' the first row not yet handled; the loop stops as soon as prtInt reaches rowPerPage.
            curRow = rowCnt + 1
            If prtInt >= rowPerPage Then
                Exit For
            End If
        Next

        ySet = ySet + 25
        startPoint = New Point(50, ySet)
        endPoint = New Point(800, ySet)
        e.Graphics.DrawLine(mypen, startPoint, endPoint)

        ' Another page follows while curPage is below totalPage and table rows remain.
        If curPage < totalPage AndAlso curRow <= repDt.Rows.Count Then
            ' Setting HasMorePages makes the print system call this handler again, and the next
            ' page starts from the updated curRow and curPage.
            e.HasMorePages = True
            curPage = curPage + 1

            ySet = ySet + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            text = "Continue on Page " & curPage
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            Exit Sub
        Else

            ' This branch is the last page: the grand totals, closing rule, end marker and
            ' optional print stamp are drawn only here.
            ySet = ySet + 10

            printFont = New Font("Arial", 10, FontStyle.Bold)
            text = "Totals : "
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(200, ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            ' Free quantity is shown beside the paid one: with totQt = 40 and totFr = 5 the line
            ' shows "(45)" at 310 and "40+5" in the quantity slot; with no free quantity only "40"
            ' appears.
            If totFr > 0 Then
                text = "(" & (totQt + totFr) & ")"
                stringSize = e.Graphics.MeasureString(text, printFont)
                mybrush = New SolidBrush(Color.Black)
                startPoint = New Point(310, ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)
            End If

            text = totQt & IIf(totFr > 0, "+" & totFr, "")
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(400 + (90 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            ' Grand total amounts are right-aligned in 100-wide slots ending at 600, 700 and 800,
            ' five units to the right of where the row amounts end.
            text = Format(totCash, "0." & New String("0", Setting.Deci))
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(500 + (100 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            text = Format(totCr, "0." & New String("0", Setting.Deci))
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(600 + (100 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            text = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(700 + (100 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            ' Totals are cleared once printed, so a second rendering of the same PrintDocument
            ' starts from zero instead of adding onto this run.
            totCash = 0
            totCr = 0
            totQt = 0
            totFr = 0

            ySet = ySet + 19
            startPoint = New Point(50, ySet)
            endPoint = New Point(800, ySet)
            e.Graphics.DrawLine(mypen, startPoint, endPoint)
            ySet = ySet + 1

            printFont = New Font("Arial", 7, FontStyle.Regular)
            text = "**** End of document ****"
            stringSize = e.Graphics.MeasureString(text, printFont)
            mybrush = New SolidBrush(Color.Black)
            startPoint = New Point(50 + (750 - stringSize.Width), ySet)
            e.Graphics.DrawString(text, printFont, mybrush, startPoint)

            ' "N" prints no stamp, "D" prints the date and "T" the date with time; the stamp goes
            ' at the left on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    text = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    text = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = e.Graphics.MeasureString(text, printFont)
                mybrush = New SolidBrush(Color.Black)
                startPoint = New Point(50, ySet)
                e.Graphics.DrawString(text, printFont, mybrush, startPoint)
            End If

            ' Cursors return to row 1 and page 1 so the next rendering of the document starts from
            ' the top, and HasMorePages False ends the current job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub
End Class
