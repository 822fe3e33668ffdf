' Prints a stock report page by page with GDI+ and prepares the data and paging state for a
' monthly stock report. Stock_Summarr_PrintNew is a PrintPage handler that draws one page of rows
' from repDt. It shares its state with the rest of the form through curRow, curPage, TotalPage,
' RowPerPage and the running quantity totals, and it advances that state on each call.
' Stock_Monthly rebuilds repDt from the grid, resets the paging fields, wires
' Stock_Monthly_PrintNew to a new PrintDocument, and then sends the job to preview, printer or
' Excel export. repDt, RowPerPage, TotalPage, curRow and curPage must all be set before a document
' starts printing, because the handler only reads and advances them.
Imports System.Drawing.Printing

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page: header, column headings, up to RowPerPage rows starting at curRow, then
    ''' either a running-total footer with a continuation note or the final totals. PrintDocument
    ''' calls it again for as long as it leaves e.HasMorePages True.
    ''' </summary>
    Sub Stock_Summarr_PrintNew(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportFont As System.Drawing.Font
        Dim brush As System.Drawing.SolidBrush
        Dim pnt As System.Drawing.Point
        Dim sSize As System.Drawing.SizeF
        Dim sText As String
        Dim iPen As System.Drawing.Pen
        ' Running vertical position in page units, increased as each band is drawn.
        Dim YY As Double

        Dim txt As String = String.Empty

        Dim fppp As Font

        ' Content spans x = 50 to x = 800, and every centred or right-aligned position is computed
        ' inside that band.
        Dim PRINT_WIDTH As Double = 750

        ' Horizontal shift added to the value columns; it stays 0 in this method.
        Dim X As Double = 0

        ' The "Page n of m" label is drawn only for multi-page reports, right-aligned so its right
        ' edge sits at x = 800 near the top edge.
        If TotalPage > 1 Then


            sText = "Page : " & curPage & " of " & TotalPage
            reportFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))
            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            pnt = New System.Drawing.Point(CInt(50 + PRINT_WIDTH - sSize.Width), 10)
            e.Graphics.DrawString(sText, reportFont, brush, pnt)
        End If


        ' Header bands run company name at 30, address at 70, second address line at 90, party
        ' line at 110 and title at 130.
        YY = 30
        reportFont = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(compname, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)


        ' Centring: a 300-wide name gives 50 + (750 - 300) / 2 = 275, so the text spans 275 to 575
        ' around the band's midpoint of 425.
        pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width) / 2), CInt(YY))
        e.Graphics.DrawString(compname, reportFont, brush, pnt)


        reportFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        YY = YY + 40
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(companyadd, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width) / 2), CInt(YY))
        e.Graphics.DrawString(companyadd, reportFont, brush, pnt)

        YY = YY + 20

        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & compphon, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width) / 2), CInt(YY))
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & compphon, reportFont, brush, pnt)
        YY = YY + 20

        ' When the flag is not "yes", an empty string is still measured and drawn and YY still
        ' advances, so the layout below stays at the same height either way.
        If meLoadForParty = "yes" Then
            sText = "Party Name: " & myItemName
        Else
            sText = String.Empty
        End If

        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width) / 2), CInt(YY))
        e.Graphics.DrawString(sText, reportFont, brush, pnt)

        YY = YY + 20

        sText = "ITEM REGISTER From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        reportFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width) / 2), CInt(YY))
        e.Graphics.DrawString(sText, reportFont, brush, pnt)

        iPen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        YY = YY + 25

        ' YY is a Double and is converted implicitly to the Integer coordinates of Point.
        Dim startPoint As New Point(50, YY)

        Dim endPoint As New Point(PRINT_WIDTH + 50, YY)

        e.Graphics.DrawLine(iPen, startPoint, endPoint)

        YY = YY + 5

        reportFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        ' The CODE column appears only when Setting.Itmcode is not "N" and meLoadForParty is not
        ' "items". The row loop tests the same condition, so headings and data stay aligned.
        If Setting.Itmcode <> "N" And meLoadForParty <> "items" Then
            sText = "CODE"
            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            ' Headings are right-aligned: CODE ends at x = 110, and PRODUCT ends at x = 260 in
            ' this branch or x = 110 in the other.
            pnt = New System.Drawing.Point(CInt(50 + (60 + X - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, reportFont, brush, pnt)

            sText = "PRODUCT"

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(200 + (60 + X - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, reportFont, brush, pnt)

        Else

            sText = "PRODUCT"

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(50 + (60 + X - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, reportFont, brush, pnt)

        End If

        sText = "RECEIVE"
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        ' Quantity headings end at x = 530 (RECEIVE) and x = 610 (ISSUE), matching the right edges
        ' of the data drawn below them.
        pnt = New System.Drawing.Point(CInt(450 + X + (80 - sSize.Width)), CInt(YY))
        e.Graphics.DrawString(sText, reportFont, brush, pnt)


        sText = "ISSUE"
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(530 + X + (80 - sSize.Width)), CInt(YY))
        e.Graphics.DrawString(sText, reportFont, brush, pnt)


        ' The balance heading is copied from the form's label, so it reads the same as the
        ' on-screen grid. It is right-aligned to end at x = 780.
        sText = lblHedBalance.Text
        sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

        brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

        pnt = New System.Drawing.Point(CInt(700 + X + (80 - sSize.Width)), CInt(YY))
        e.Graphics.DrawString(sText, reportFont, brush, pnt)

        YY = YY + 25
        startPoint = New Point(50, YY)
        endPoint = New Point(PRINT_WIDTH + 50, YY)
        e.Graphics.DrawLine(iPen, startPoint, endPoint)

        ' Steps back 10 so the loop's first +18 puts the first row 8 units below the heading rule,
        ' for example rule at 185, then 175, then first row at 193.
        YY = YY - 10


        reportFont = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)

        Dim iLoop As Integer

        Dim DR As System.Data.DataRow

        Dim rPP As Integer = 0


        ' Row numbers are 1-based, hence the index iLoop - 1. If curRow is already past the row
        ' count, no rows are drawn.
        For iLoop = curRow To repDt.Rows.Count
            DR = repDt.Rows(iLoop - 1)
            ' Row text uses 8-point Arial; the 12-point font set just above goes unused by the
            ' rows.
            fppp = New Font("Arial", 8, FontStyle.Regular)

            rPP = rPP + 1

            YY = YY + 18
            If Setting.Itmcode <> "N" And meLoadForParty <> "items" Then
                sText = Trim(DR.Item("icode") & String.Empty)


                sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

                brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                pnt = New System.Drawing.Point(CInt(50), CInt(YY))
                e.Graphics.DrawString(sText, fppp, brush, pnt)

                ' Name and, when the city is non-blank, the city in parentheses, truncated to 40
                ' characters so it does not run into the RECEIVE column.
                sText = Mid(Trim(DR.Item("lname") & " " & IIf(DR.Item("city").ToString.Trim.Length > 0, "(" & DR.Item("city") & ")", "")), 1, 40)

                sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

                brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                pnt = New System.Drawing.Point(CInt(200), CInt(YY))
                e.Graphics.DrawString(sText, fppp, brush, pnt)
            Else

                sText = Mid(Trim(DR.Item("lname") & " " & IIf(DR.Item("city").ToString.Trim.Length > 0, "(" & DR.Item("city") & ")", "")), 1, 40)

                sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

                brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                pnt = New System.Drawing.Point(CInt(50), CInt(YY))
                e.Graphics.DrawString(sText, fppp, brush, pnt)

            End If

            ' A blank debit cell prints as "- " rather than leaving the column empty.
            If DR.Item("debit").ToString.Trim.Length > 0 Then
                sText = DR.Item("debit") & ""

            Else

                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(450 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)
            If DR.Item("credit").ToString.Trim.Length > 0 Then
                sText = DR.Item("credit") & ""
            Else

                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(530 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)
            ' The value column appears only when txtValue reads exactly "YES". It is right-aligned
            ' to end at x = 700, just left of the balance column.
            If txtValue.Text = "YES" Then

                If Val(DR.Item("amount") & "") <> 0 Then
                    ' Decimal places come from Setting.DeciStock. With 3 places the pattern is
                    ' "0.000", so 12.5 prints as "12.500".
                    sText = Format(Val(DR.Item("amount") & ""), "0." & New String("0", Setting.DeciStock))
                Else

                    sText = "- "
                End If

                sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

                brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                pnt = New System.Drawing.Point(CInt(610 + X + (90 - sSize.Width)), CInt(YY))
                e.Graphics.DrawString(sText, fppp, brush, pnt)


            End If

            If DR.Item("bal").ToString.Trim.Length > 0 Then
                sText = DR.Item("bal") & ""
            Else
                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(700 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)


            ' Appending "" turns a null cell into an empty string, which Val reads as 0. These
            ' totals are not cleared between pages, so each page footer shows the running total up
            ' to that page. They are reset only after the last page.
            recQtot = recQtot + Val(DR.Item("debit") & "")
            isuQtot = isuQtot + Val(DR.Item("credit") & "")
            balVtot = balVtot + Val(DR.Item("amount") & "")
            balQtot = balQtot + Val(DR.Item("bal") & "")


            ' After RowPerPage rows the next unprinted row is saved in curRow, so the next
            ' PrintPage call resumes exactly there.
            If rPP >= RowPerPage Then
                curRow = iLoop + 1
                Exit For
            End If

        Next

        ' Whether another page follows depends on the page counter against TotalPage, not on
        ' whether rows remain.
        If curPage < TotalPage Then


            fppp = New Font("Arial", 9, FontStyle.Regular)
            YY = YY + 20

            startPoint = New Point(50, YY)

            endPoint = New Point(PRINT_WIDTH + 50, YY)

            e.Graphics.DrawLine(iPen, startPoint, endPoint)

            YY = YY + 5

            ' The page footer shows running receive and issue totals, formatted like the row
            ' values, with "- " when a total is zero.
            If Val(recQtot) <> 0 Then
                sText = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))

            Else

                sText = "- "
            End If


            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(450 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)


            If Val(isuQtot) <> 0 Then
                sText = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))

            Else

                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(530 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)


            ' HasMorePages = True makes PrintDocument raise PrintPage again. curPage is advanced
            ' here so the next page's label and this page's continuation note both use the new
            ' number.
            e.HasMorePages = True
            curPage = curPage + 1
            YY = YY + 20
            startPoint = New Point(50, YY)

            endPoint = New Point(PRINT_WIDTH + 50, YY)

            e.Graphics.DrawLine(iPen, startPoint, endPoint)


            YY = YY + 2
            reportFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            sText = "Continue on Page " & curPage
            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            ' Right-aligned so the note ends at x = 800.
            pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, reportFont, brush, pnt)

        Else


            fppp = New Font("Arial", 9, FontStyle.Regular)

            YY = YY + 20
            startPoint = New Point(50, YY)

            endPoint = New Point(PRINT_WIDTH + 50, YY)

            e.Graphics.DrawLine(iPen, startPoint, endPoint)

            YY = YY + 5


            If Val(recQtot) <> 0 Then
                sText = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))

            Else

                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(450 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)


            If Val(isuQtot) <> 0 Then
                sText = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))

            Else

                sText = "- "
            End If

            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, fppp))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(530 + X + (80 - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, fppp, brush, pnt)


            ' Clears the accumulators after the final page so a later print or preview run starts
            ' again from zero.
            recQtot = 0
            isuQtot = 0
            balVtot = 0
            balQtot = 0

            YY = YY + 20
            startPoint = New Point(50, YY)

            endPoint = New Point(PRINT_WIDTH + 50, YY)

            e.Graphics.DrawLine(iPen, startPoint, endPoint)

            YY = YY + 2
            reportFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            sText = "**** End of document ****"
            sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

            brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

            pnt = New System.Drawing.Point(CInt(50 + (PRINT_WIDTH - sSize.Width)), CInt(YY))
            e.Graphics.DrawString(sText, reportFont, brush, pnt)

            ' Setting.PrintReportDateTime "D" stamps the date and "T" stamps date and time, at the
            ' left margin on the same line as the end marker. "N" prints no stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    sText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    sText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sSize = New System.Drawing.SizeF(e.Graphics.MeasureString(sText, reportFont))

                brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

                pnt = New System.Drawing.Point(CInt(50), CInt(YY))
                e.Graphics.DrawString(sText, reportFont, brush, pnt)
            End If

            ' False ends the print job after this page.
            e.HasMorePages = False

        End If

    End Sub

    ''' <summary>
    ''' Builds repDt from the monthly grid and sets up paging. pp chooses the output: "view" for
    ''' preview, "print" for the printer, anything else for Excel export.
    ''' </summary>
    Public Sub Stock_Monthly(pp As String)

        Dim PPV As New System.Drawing.Printing.PrintDocument()
        Dim LeftM As String = String.Empty

        ' Pages are rendered by Stock_Monthly_PrintNew, not by Stock_Summarr_PrintNew above, so
        ' repDt's columns must match what that handler reads.
        AddHandler PPV.PrintPage, AddressOf Stock_Monthly_PrintNew

        ' A new table replaces any previous report data. The columns are created without types, so
        ' cell values are stored as strings.
        repDt = New System.Data.DataTable()
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("purch")
        repDt.Columns.Add("pr")
        repDt.Columns.Add("netpurch")
        repDt.Columns.Add("sale")
        repDt.Columns.Add("sr")
        repDt.Columns.Add("netsale")
        repDt.Columns.Add("balance")

        ' Serial number written into each row, starting at 1 in grid order.
        Dim SRNO As Integer = 1

        BAL = 0

        ' Copies each grid row into repDt; the grid cells colDate and balqty map to the date and
        ' balance columns.
        For Each DGVR As DataGridViewRow In DGV.Rows

            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)

                .Item("sno") = SRNO
                .Item("date") = DGVR.Cells("colDate").Value
                .Item("purch") = DGVR.Cells("purch").Value
                .Item("pr") = DGVR.Cells("pr").Value
                .Item("netpurch") = DGVR.Cells("netpurch").Value
                .Item("sale") = DGVR.Cells("sale").Value
                .Item("sr") = DGVR.Cells("sr").Value
                .Item("netsale") = DGVR.Cells("netsale").Value
                .Item("balance") = DGVR.Cells("balqty").Value

            End With

            SRNO = SRNO + 1
        Next

        ' Clears the purchase and sale accumulators before a new run.
        purch = 0
        purretu = 0
        netpur = 0
        sales = 0
        salretu = 0
        netsale = 0


        ' Paging uses 45 rows per page.
        RowPerPage = 45
        ' With a whole-number TotalPage, 100 rows give 100 / 45 ≈ 2.22, rounded to 2; the next
        ' check finds 2 * 45 = 90 < 100 and raises it to 3. With 70 rows, 1.56 rounds to 2 and 90
        ' ≥ 70 leaves it at 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' Restarts from the first row and page. The print handler advances both, so a repeated
        ' preview or print would otherwise begin mid-report.
        curRow = 1
        curPage = 1


        ' With an empty grid nothing is printed or exported and only a message is shown. repDt has
        ' still been rebuilt with no rows.
        If DGV.Rows.Count > 0 Then

            If pp = "view" Then

                ' Disables this form while the preview window is open. The preview form gets a
                ' reference to this form through FromForm and the grid through FromFormFocus.
                Me.Enabled = False

                PrintPriviewForm.totalPage = TotalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me


                PrintPriviewForm.FromFormFocus = DGV

                ' Assigning the document to the preview control makes it render the pages through
                ' the PrintPage handler.
                PrintPriviewForm.PrintPreviewControl1.Document = PPV

            ElseIf pp = "print" Then

                ' Sends the document straight to the printer set in the PrintDocument's default
                ' printer settings, with no preview.
                PPV.Print()

            Else

                ' Any pp value other than "view" or "print" exports to Excel.
                Stock_Monthly_ExportExcel()

            End If


        Else

            MsgBox("No record found")

        End If

    End Sub
End Class
