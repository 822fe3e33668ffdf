' Lays out and prints the group-wise summary report held in repDt, either as visible grid columns
' or as paged printed output. Report_SummaryDGVAlign reduces the grid to six summary columns in a
' fixed order. Report_SummaryPreparePrint counts the printable "main" rows and works out the page
' count. It then resets the shared row, page and total fields and hands a PrintDocument to the
' preview form, sends it to the printer, or passes the mode on to export. report_SummaryPrint runs
' once per page, resumes from curRow, builds the totals across pages, draws them only on the last
' page and then resets the cursors for the next run.
Imports System.Drawing.Printing
Imports System.Linq.Expressions
Imports Microsoft

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    '============ REPORT = SUMMARY - GROUPWISE ================

    Public Sub Report_SummaryDGVAlign()
        ' Every repDt column is hidden first, so only the six set up below stay visible whatever
        ' else the data holds; the lookup by name expects DGV to have a column named like each
        ' repDt column.
        For Each column As DataColumn In repDt.Columns
            DGV.Columns(column.ColumnName).Visible = False
        Next

        DGV.ColumnHeadersHeight = 50

        ' Display indexes 1 to 6 fix the order Sr.No., Name, Quantity, Cash, Credit, Total, and
        ' the numeric columns and their headers are right-aligned so digits line up; the "final"
        ' column appears under the heading Credit.
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 1
        DGV.Columns("sno").HeaderText = "Sr.No."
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
        ' The Name column gets whatever form width is left after the five fixed widths, which add
        ' up to 680, so a form 1000 wide leaves 320 for names.
        DGV.Columns("sname").Width = Me.Width - 100 - 120 - 140 - 160 - 160

    End Sub

    ''' <summary>
    ''' pp picks the output: "view" opens the preview form, "print" prints at once, and any other
    ''' value is passed unchanged to ReportExport_Summary.
    ''' </summary>
    Public Sub Report_SummaryPreparePrint(ByVal pp As String)
        Dim pd As New PrintDocument
        ' PrintDocument raises PrintPage once per page for as long as the handler sets
        ' HasMorePages, so all paging state is kept in the form's fields shared with
        ' report_SummaryPrint.
        AddHandler pd.PrintPage, New PrintPageEventHandler(AddressOf report_SummaryPrint)

        ' This must match the break test in report_SummaryPrint, which ends a page after this many
        ' main rows.
        rowPerPage = 45
        ' The quotient is rounded up to whole pages. For 100 rows at 45 per page, a page count of
        ' 2 covers only 90 rows, so it becomes 3. Only the "main" rows that get printed are
        ' counted here, and at least one page is always counted.
        Dim mainRows As Integer = 0
        For Each r As DataRow In repDt.Rows
            If r!tp = "main" Then mainRows += 1
        Next
        totalPage = mainRows / rowPerPage
        If totalPage * rowPerPage < mainRows OrElse totalPage = 0 Then totalPage += 1

        ' Totals and the row and page cursors are reset before every run, because
        ' report_SummaryPrint reads and advances them from one page call to the next.
        totCash = 0 : totCr = 0 : totQt = 0 : totFr = 0
        curRow = 1 : curPage = 1
        ' The empty check counts all rows, not just main ones; with none, a message is shown and
        ' the form is re-enabled with focus back on the start date.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is up; the preview form gets the page
                ' count, this form and the start-date box, and setting its control's Document
                ' makes it render pages through report_SummaryPrint.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.DocumentName = "WAVES-GroupSummary"
                pd.Print()
            Else
                Call ReportExport_Summary(pp)
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True : txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Everything is drawn at fixed coordinates in a band from x 50 to 800. Centred text starts at
    ''' 50 + (750 - width) / 2, so a title 300 wide starts at 275. Right-aligned text starts at 50 +
    ''' 750 - width, so it ends at 800.
    ''' </summary>
    Public Sub report_SummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim topMargin As Double
        Dim NextY As Double
        Dim p1 As New Pen(Drawing.Color.Black, 1)
        Dim StrToPrint As String
        Dim sBrush As SolidBrush
        Dim point As Point
        Dim point1 As Point
        Dim sFont As Font
        Dim sSize As SizeF
        StrToPrint = String.Empty

        ' The page number appears only when the report needs more than one page.
        If totalPage > 1 Then
            StrToPrint = "Page : " & curPage & " of " & totalPage
            sFont = New Font("Courier New", 10, FontStyle.Regular)
            sSize = e.Graphics.MeasureString(StrToPrint, sFont)
            sBrush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sSize.Width), 10)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
        End If
        topMargin = 30
        NextY = topMargin
        sFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sSize = New SizeF(e.Graphics.MeasureString(compname, sFont))
        sBrush = New SolidBrush(Color.Blue)
        point = New Point(50 + (750 - sSize.Width) / 2, NextY)
        e.Graphics.DrawString(compname, sFont, sBrush, point)
        sFont = New Font("Arial", 10, FontStyle.Regular)
        NextY += 40

        sSize = New SizeF(e.Graphics.MeasureString(companyadd, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sSize.Width) / 2, NextY)
        e.Graphics.DrawString(companyadd, sFont, sBrush, point)

        NextY = NextY + 20
        sSize = New SizeF(e.Graphics.MeasureString(companyAdd1, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sSize.Width) / 2, NextY)
        e.Graphics.DrawString(companyAdd1, sFont, sBrush, point)

        NextY = NextY + 20
        sSize = New SizeF(e.Graphics.MeasureString(compphon, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sSize.Width) / 2, NextY)
        e.Graphics.DrawString(compphon, sFont, sBrush, point)

        NextY = NextY + 30
        ' "sale" gives the sales title; any other value of myReportFor gives the purchase title.
        If myReportFor = "sale" Then
            StrToPrint = "GROUP SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            StrToPrint = "GROUP PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        sFont = New Font("Courier New", 14, FontStyle.Bold)
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sSize.Width) / 2, NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        NextY = NextY + 20
        point = New Point(50, NextY)
        point1 = New Point(800, NextY)
        e.Graphics.DrawLine(p1, point, point1)

        NextY = NextY + 5
        sFont = New Font("Courier New", 12, FontStyle.Bold)
        StrToPrint = "S.NO."
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(50, NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        StrToPrint = "GROUP NAME"
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(120, NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        ' Numeric headings are right-aligned to end at 490, 595, 695 and 795, the same edges the
        ' row values use below.
        StrToPrint = "QUANTITY"
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(400 + (90 - sSize.Width), NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        StrToPrint = "CASH"
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(505 + (90 - sSize.Width), NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        StrToPrint = "CREDIT"
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(605 + (90 - sSize.Width), NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        StrToPrint = "TOTAL"
        sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
        sBrush = New SolidBrush(Color.Black)
        point = New Point(705 + (90 - sSize.Width), NextY)
        e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

        NextY = NextY + 20
        point = New Point(50, NextY)
        point1 = New Point(800, NextY)
        e.Graphics.DrawLine(p1, point, point1)

        ' Stepping back 10 here means the first row, after its +18, sits 8 below the heading rule.
        NextY = NextY - 10
        '===============================================================
        sFont = New Font("Arial", 12, FontStyle.Bold)
        Dim cnt As Integer = 0
        ' curRow is 1-based, hence the rn - 1 index; it is 1 on the first page and is set by the
        ' break below on later pages.
        For rn As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rn - 1)

            ' Only rows whose tp is "main" are drawn, counted toward the page and added to the
            ' totals; other rows are passed over but still advance rn. Rows marked "last" are
            ' drawn in pink.
            If repDr!tp = "main" Then
                If repDr!last = "last" Then
                    sBrush = New SolidBrush(Color.Pink)
                Else
                    sBrush = New SolidBrush(Color.Black)
                End If

                sFont = New Font("Arial", 9, FontStyle.Regular)
                cnt = cnt + 1
                NextY = NextY + 18

                ' Mid cuts serial, name and quantity to 20, 30 and 12 characters to keep them
                ' inside their columns; the serial number is right-aligned to end at 100.
                StrToPrint = Mid(repDr!sno, 1, 20)
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(50 + (50 - sSize.Width), NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

                StrToPrint = Mid(repDr!sname, 1, 30)
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(120, NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

                If Not IsDBNull(repDr!qty) Then
                    StrToPrint = Mid(repDr!qty, 1, 12)
                Else
                    StrToPrint = ""
                End If
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(400 + (90 - sSize.Width), NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

                ' A zero amount prints as a dash. The format has Setting.Deci zeros after the
                ' point, so with Deci = 2 it is "0.00" and 12.5 prints as "12.50".
                If Val(repDr!cash) <> 0 Then
                    StrToPrint = Format(Val(repDr!cash), "0." & New String("0", Setting.Deci))
                Else
                    StrToPrint = "-"
                End If
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(505 + (90 - sSize.Width), NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
                totCash = totCash + Val(repDr!cash)
                subCash = subCash + Val(repDr!cash)


                If Val(repDr!final) <> 0 Then
                    StrToPrint = Format(Val(repDr!final), "0." & New String("0", Setting.Deci))
                Else
                    StrToPrint = "-"
                End If
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(605 + (90 - sSize.Width), NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

                ' The Total column is worked out per row as cash plus final, so cash 100 and final
                ' 50 print as 150.00 with Deci = 2.
                StrToPrint = Format(Val(repDr!cash) + Val(repDr!final), "0." & New String("0", Setting.Deci))
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                point = New Point(705 + (90 - sSize.Width), NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
                totCr = totCr + Val(repDr!final)
                subCr = subCr + Val(repDr!final)

                ' The quantity totals come from the qt and fr fields, not from the qty value
                ' printed on each row.
                totQt = totQt + Val(repDr!qt)
                totFr = totFr + Val(repDr!fr)
            End If
            ' Once rowPerPage main rows are drawn, curRow is set just past this row so the next
            ' PrintPage call resumes there; when the loop runs out instead, curRow is left
            ' unchanged.
            If cnt >= rowPerPage Then
                curRow = rn + 1
                Exit For
            End If
        Next

        NextY = NextY + 25
        point = New Point(50, NextY)
        point1 = New Point(800, NextY)
        e.Graphics.DrawLine(p1, point, point1)

        ' Whether another page follows depends only on curPage against the totalPage worked out
        ' beforehand, not on whether rows remain.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            NextY = NextY + 10
            sFont = New Font("Arial", 10, FontStyle.Regular)
            StrToPrint = "Continue on Page " & curPage
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
        Else
            ' Totals are drawn only on the final page and cover every page, since the fields were
            ' built up across all PrintPage calls.
            NextY = NextY + 10
            sFont = New Font("Arial", 10, FontStyle.Bold)
            StrToPrint = "Totals : "
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(200, NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            ' When free quantity exists the combined count goes in brackets and the split follows:
            ' totQt 40 and totFr 5 give "(45)" and "40+5"; + binds tighter than &, so the brackets
            ' hold the numeric sum.
            If totFr > 0 Then
                StrToPrint = "(" & totQt + totFr & ")"
                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                sBrush = New SolidBrush(Color.Black)
                point = New Point(310, NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
            End If

            StrToPrint = totQt & IIf(totFr > 0, "+" & totFr, "")
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(400 + (90 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            StrToPrint = Format(totCash, "0." & New String("0", Setting.Deci))
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            ' Total amounts are right-aligned in 100-wide slots ending at 600, 700 and 800, a
            ' little right of the row values that end at 595, 695 and 795.
            point = New Point(500 + (100 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            StrToPrint = Format(totCr, "0." & New String("0", Setting.Deci))
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(600 + (100 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            StrToPrint = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(700 + (100 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            ' Totals are zeroed after drawing so that rendering the same document again, such as
            ' printing from the preview, starts from zero.
            totCash = 0 : totCr = 0 : totQt = 0 : totFr = 0

            NextY = NextY + 19
            point = New Point(50, NextY)
            point1 = New Point(800, NextY)
            e.Graphics.DrawLine(p1, point, point1)

            NextY = NextY + 1
            sFont = New Font("Arial", 7, FontStyle.Regular)
            StrToPrint = "**** End of document ****"
            sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
            sBrush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sSize.Width), NextY)
            e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)

            ' "D" adds the print date, "T" the date and time, and "N" nothing; the stamp shares
            ' the line of the end marker, at the left edge.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    StrToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    StrToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                sSize = New SizeF(e.Graphics.MeasureString(StrToPrint, sFont))
                sBrush = New SolidBrush(Color.Black)
                point = New Point(50, NextY)
                e.Graphics.DrawString(StrToPrint, sFont, sBrush, point)
            End If

            ' The cursors return to the first row and page so the document can be rendered again
            ' from the start.
            curRow = 1 : curPage = 1
            e.HasMorePages = False
        End If
    End Sub

End Class
