' Turns the stock grid DGV into a landscape paged printout or preview and into an Excel workbook,
' and also drives the form's rate-entry and overlay panels. Report resets the shared paging fields
' (page counters, current row, horizontal band) and hooks Print_SingleVision to a new
' PrintDocument. Each PrintPage call then reads and advances those fields, so Report must run
' before any page is drawn. The two button handlers wrap Report in a wait display,
' ReportExport_SingleVision writes the grid to a worksheet through Office interop, and Shadow
' places a drop shadow behind whichever input panel it opens.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class ShoeDistributorStockMatrixForm
    Inherits System.Windows.Forms.Form


    Private Sub btnOrderView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderView.Click
        Me.Focus()
        ' Disabling the form blocks further clicks while the report is built on the UI thread; it
        ' is re-enabled after Report returns.
        Me.Enabled = False

        ' Closing first means a wait display left open from an earlier run is replaced rather than
        ' stacked.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        pleasewaitform.lblMsg2.Text = "Preview"
        ' Report runs synchronously on this thread, so no paint messages would be handled during
        ' it; these Refresh calls paint the wait messages before the work starts.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Report("view")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub

    Private Sub btnOrderPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrderPrint.Click
        Me.Focus()
        Me.Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating " & myReportStyle
        ' Same sequence as the preview button; only the wait text and the mode passed to Report
        ' differ.
        pleasewaitform.lblMsg2.Text = "and Printing"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Report("print")

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
    End Sub


    Public Sub Report(ByVal pp As String)
        ' A fresh PrintDocument per call means the PrintPage handler is attached once to each
        ' document, never twice to the same one.
        Dim pd As New Printing.PrintDocument

        pd.DefaultPageSettings.Landscape = True
        Dim PrinterName As String = String.Empty

        ' defCol is the count of leading columns (indexes 0 to 3) repeated on every page;
        ' rowPerPage and colPerPage size each page as 25 data rows by 25 further columns.
        defCol = 4
        AddHandler pd.PrintPage, AddressOf Print_SingleVision
        rowPerPage = 25
        colPerPage = 25
        curPage = 1
        curHoriPage = 1
        curVertPage = 1
        ' curRow is the row before the first data row to print, since the page handler starts at
        ' curRow + 1; zero therefore skips grid row 0, which is printed separately as the heading.
        curRow = 0
        curCol = 0
        cl = 0

        totalRow = DGV.Rows.Count
        totalCol = DGV.Columns.Count
        ' With more than one cell selected, the print range comes from the selection. The last
        ' item in SelectedCells gives the starting row and column, and the first item gives the
        ' end, with totalRow and totalCol set one past it so the loop bounds include it.
        If DGV.SelectedCells.Count > 1 Then
            'same as dgv.selectedrows.count
            curRow = DGV.SelectedCells.Item(DGV.SelectedCells.Count - 1).RowIndex - 1
            curCol = DGV.SelectedCells.Item(DGV.SelectedCells.Count - 1).ColumnIndex - defCol
            totalRow = DGV.SelectedCells.Item(0).RowIndex + 1
            totalCol = DGV.SelectedCells.Item(0).ColumnIndex + 1
        End If

        ' CInt rounds the quotient, so the next line adds a page whenever rows remain beyond the
        ' rounded count. Example: 60 rows from curRow 0 give 60/25 = 2.4, CInt 2, and since 60 >
        ' 50 vertPage becomes 3; 40 rows give 1.6, CInt 2, and 40 > 50 fails, leaving 2.
        vertPage = CInt(Math.Max(totalRow - curRow, 1) / rowPerPage)
        horPage = CInt(totalCol / colPerPage)
        If Math.Max(totalRow - curRow, 1) > vertPage * rowPerPage Then vertPage += 1
        ' Column example: 30 columns give 30/25 = 1.2, CInt 1, and 29 > 25 raises horPage to 2, so
        ' columns 26 to 29 get a second band.
        If (totalCol - 1) > (horPage * colPerPage) Then horPage += 1

        ' Pages run down each column band first, then across, so the total is the product of the
        ' two counts.
        totalPage = vertPage * horPage

        ' The page handler always reads grid row 0 as the heading, so nothing is printed or
        ' previewed when the grid has no rows.
        If totalRow > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = CInt(totalPage)
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV
                ' Assigning the document to the PrintPreviewControl makes it render the pages by
                ' raising PrintPage, which runs Print_SingleVision with the fields set above.
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' pd.Print raises PrintPage repeatedly until Print_SingleVision clears
                ' HasMorePages.
                pd.Print()
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

    ''' <summary>
    ''' Draws one page: the header block, grid row 0 as a shaded heading row, then up to rowPerPage
    ''' data rows, each in the defCol leading columns and the colPerPage columns of the page's
    ''' horizontal band (curHoriPage 1 takes columns 1 to 25, 2 takes 26 to 50, and so on).
    ''' Setting HasMorePages asks for the next call.
    ''' </summary>
    Public Sub Print_SingleVision(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim y As Double, bt As Integer
        Dim aBrush As SolidBrush
        Dim ourpoint As Point
        Dim myfont As Font
        Dim numsize As SizeF
        Dim aSize As SizeF
        Dim str2 As String = String.Empty
        Dim strFormat As New StringFormat(StringFormatFlags.LineLimit)
        Dim tbold As Integer
        Dim X, z As Integer, p, totWidth As Integer, bold As Integer

        ' The page number is right-aligned so its right edge sits at x = 50 + 1050 = 1100.
        If totalPage > 1 Then
            str2 = "Page : " & curPage & " of " & totalPage
            myfont = New Font("Courier New", 10.0F, FontStyle.Regular)
            numsize = CType(e.Graphics.MeasureString(str2, myfont), SizeF)
            aBrush = New SolidBrush(Color.Black)
            ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width)), 10)
            e.Graphics.DrawString(str2, myfont, aBrush, ourpoint)
        End If


        y = 30
        myfont = New Font("Times New Roman", 20.0F, FontStyle.Bold)
        numsize = CType(e.Graphics.MeasureString(CompanyModule.compname, myfont), SizeF)
        aBrush = New SolidBrush(Color.Blue)
        ' Each header line is centred in a 1050-wide band starting at x = 50; a 250-wide name
        ' lands at 50 + (1050 - 250) / 2 = 450.
        ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.compname, myfont, aBrush, ourpoint)

        myfont = New Font("Courier New", 14.0F, FontStyle.Regular)

        y = y + 30
        numsize = CType(e.Graphics.MeasureString(CompanyModule.companyadd, myfont), SizeF)
        aBrush = New SolidBrush(Color.Black)
        ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.companyadd, myfont, aBrush, ourpoint)


        y = y + 20
        numsize = CType(e.Graphics.MeasureString(CompanyModule.companyAdd1, myfont), SizeF)
        aBrush = New SolidBrush(Color.Black)
        ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.companyAdd1, myfont, aBrush, ourpoint)

        y = y + 20
        numsize = CType(e.Graphics.MeasureString(CompanyModule.compphon, myfont), SizeF)
        aBrush = New SolidBrush(Color.Black)
        ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width) / 2), y)
        e.Graphics.DrawString(CompanyModule.compphon, myfont, aBrush, ourpoint)

        y = y + 20
        myfont = New Font("Courier New", 9.0F, FontStyle.Regular)

        str2 = lblTitle.Text
        numsize = CType(e.Graphics.MeasureString(str2, myfont), SizeF)
        aBrush = New SolidBrush(Color.Black)
        ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width) / 2), y)
        e.Graphics.DrawString(str2, myfont, aBrush, ourpoint)

        ' Header lines sit at y = 30, 60, 80, 100 and 120; the grid starts 20 below the title, at
        ' tm = 140.
        bt = y - 5
        y = y - 5

        bold = 0
        y = y + 25
        tbold = bt + 25

        cl = 0
        Dim rect As Rectangle
        Dim left As Integer
        Dim tm As Integer
        Dim sz As Single
        Dim Vt As String
        strFormat.LineAlignment = StringAlignment.Center
        strFormat.Trimming = StringTrimming.EllipsisCharacter

        tm = y
        Dim rowHeight As Integer = 0
        Dim cellFont As New Font("Calibri", 8, FontStyle.Bold)
        left = e.MarginBounds.Left
        ' The heading row comes from grid row 0 on every page, filled light grey, so each page
        ' repeats the column titles for its own band.
        For Each c As DataGridViewCell In DGV.Rows.Item(0).Cells
            ' A cell prints when it is one of the first defCol columns or falls in the current
            ' band: with curHoriPage 2 that means indexes 0 to 3 plus 26 to 50. Hidden cells are
            ' skipped without advancing left.
            If c.Visible AndAlso (c.ColumnIndex < defCol OrElse (c.ColumnIndex > colPerPage * (curHoriPage - 1) AndAlso c.ColumnIndex <= colPerPage * curHoriPage)) Then
                rect = New Rectangle(left, tm, c.Size.Width, c.Size.Height)
                e.Graphics.FillRectangle(Brushes.LightGray, rect)
                e.Graphics.DrawRectangle(System.Drawing.Pens.Black, rect)

                ' The column's default alignment picks the string alignment. The offsets move only
                ' the text rectangle, after the border is drawn, so right-aligned text sits 1
                ' pixel in and left-aligned text 2 pixels off the border.
                Select Case DGV.Columns.Item(c.ColumnIndex).DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.MiddleRight, _
                         DataGridViewContentAlignment.BottomRight
                        strFormat.Alignment = StringAlignment.Far
                        rect.Offset(-1, 0)
                    Case DataGridViewContentAlignment.MiddleCenter, _
                         DataGridViewContentAlignment.BottomCenter
                        strFormat.Alignment = StringAlignment.Center
                    Case Else
                        strFormat.Alignment = StringAlignment.Near
                        rect.Offset(2, 0)
                End Select

                e.Graphics.DrawString(DGV.Item(c.ColumnIndex, 0).Value, cellFont, Brushes.Black, rect, strFormat)

                left += rect.Width
                ' rowHeight is never reset, so every following row advances by the tallest cell
                ' height met so far on this page.
                rowHeight = Math.Max(rowHeight, rect.Height)
            End If
        Next

        tm += rowHeight
        y += rowHeight

        Dim endCol As Integer = (colPerPage * curHoriPage)
        Dim strtCol As Integer = cl


        i = 0
        ' Each page resumes after curRow. Once rowPerPage rows are drawn, curRow records the last
        ' printed row so the next page starts just below it. Example: from curRow 0 the first page
        ' prints rows 1 to 25 and leaves curRow at 25.
        For r As Integer = curRow + 1 To totalRow - 1
            left = e.MarginBounds.Left
            For Each c As DataGridViewCell In DGV.Rows.Item(r).Cells
                If c.Visible AndAlso (c.ColumnIndex < defCol OrElse (c.ColumnIndex > colPerPage * (curHoriPage - 1) AndAlso c.ColumnIndex <= colPerPage * curHoriPage)) Then
                    rect = New Rectangle(left, tm, c.Size.Width, c.Size.Height)
                    e.Graphics.DrawRectangle(System.Drawing.Pens.Black, rect)

                    Select Case DGV.Columns.Item(c.ColumnIndex).DefaultCellStyle.Alignment
                        Case DataGridViewContentAlignment.MiddleRight, _
                             DataGridViewContentAlignment.BottomRight
                            strFormat.Alignment = StringAlignment.Far
                            rect.Offset(-1, 0)
                        Case DataGridViewContentAlignment.MiddleCenter, _
                             DataGridViewContentAlignment.BottomCenter
                            strFormat.Alignment = StringAlignment.Center
                        Case Else
                            strFormat.Alignment = StringAlignment.Near
                            rect.Offset(2, 0)
                    End Select

                    e.Graphics.DrawString(c.Value, cellFont, Brushes.Black, rect, strFormat)
                    left += rect.Width
                    rowHeight = Math.Max(rowHeight, rect.Height)
                End If
            Next

            tm += rowHeight
            bold += 1

            strtCol = defCol
            endCol = (colPerPage * curHoriPage)
            If bold >= rowPerPage Then
                curRow = r
                Exit For
            End If

        Next
        cellFont.Dispose()
        y = tm - 20

        ' A page number that is a multiple of vertPage ends a column band: the next page returns
        ' to the first data row and moves to the next band. With vertPage 3, pages 1 to 3 print
        ' band 1 and page 4 starts band 2.
        If curPage Mod vertPage = 0 Then
            curCol = (colPerPage * curHoriPage) - 1
            curRow = 0
            curHoriPage += 1

        End If

        ' curPage is advanced here, before the next call, so the continuation note already shows
        ' the following page number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            y += 30
            myfont = New Font("Arial", 10.0F, FontStyle.Regular)
            str2 = "Continue on Page " & curPage
            numsize = CType(e.Graphics.MeasureString(str2, myfont), SizeF)
            aBrush = New SolidBrush(Color.Black)
            ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width)), y)
            e.Graphics.DrawString(str2, myfont, aBrush, ourpoint)
        Else
            y += 30
            myfont = New Font("Arial", 7.0F, FontStyle.Regular)
            str2 = "**** End of document ****"
            numsize = CType(e.Graphics.MeasureString(str2, myfont), SizeF)
            aBrush = New SolidBrush(Color.Black)
            ourpoint = New Point(CInt(50.0F + (1050 - numsize.Width)), y)
            e.Graphics.DrawString(str2, myfont, aBrush, ourpoint)

            ' PrintReportDateTime "N" omits the print stamp; "D" prints the date and "T" the date
            ' and time, left-aligned at x = 50 on the footer line.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str2 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str2 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                numsize = CType(e.Graphics.MeasureString(str2, myfont), SizeF)
                aBrush = New SolidBrush(Color.Black)
                ourpoint = New Point(50, y)
                e.Graphics.DrawString(str2, myfont, aBrush, ourpoint)
            End If

            ' Setting All Variables to Original ----------------
            curPage = 1
            curHoriPage = 1
            curVertPage = 1
            curRow = 0
            curCol = 0
            ' HasMorePages False ends the job, and the counters reset just above let a later
            ' rendering of the same document start again from page one and the first band.
            e.HasMorePages = False
        End If
    End Sub

    Public Sub ReportExport_SingleVision(ByVal Open As String)
        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim nr As Integer = 0
        Dim c As Integer = 1
        Dim sr As New Random

        ' The file goes to a reports folder under the application directory, named with the day
        ' and a random number so repeated exports on the same day are unlikely to share a name.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Order_" & Format(Today, "dd-MM-yyyy") & "_" & sr.Next & ".xls"
        Dim hd As String = String.Empty

        Try
            Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.Sheets.Add()

            Dim rCount As Integer = DGV.Rows.Count
            Dim cCount As Integer = DGV.Columns.Count - 1

            Dim lastCol As Integer = DGV.Columns.Count - 1
            rCount = DGV.Rows.Count

            ' c tracks the sheet row and nr the sheet column; rows 1 to 4 take the company name,
            ' address, address lines and report title, each written to column 2.
            nr = 1
            c = 1
            xlWorkSheet.Cells(c, lastCol).MergeCells = True
            xlWorkSheet.Cells(c, 2).Value = compname
            FormatRow(c, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)

            c = c + 1
            xlWorkSheet.Cells(c, lastCol).MergeCells = True
            xlWorkSheet.Cells(c, 2).Value = companyadd
            FormatRow(c, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            c = c + 1
            xlWorkSheet.Cells(c, lastCol).MergeCells = True
            xlWorkSheet.Cells(c, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(c, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            c = c + 1
            xlWorkSheet.Cells(c, lastCol).MergeCells = True
            xlWorkSheet.Cells(c, 2).Value = lblTitle.Text
            FormatRow(c, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' nr is 1 here, so this autofits column A.
            xlWorkSheet.Range(xlWorkSheet.Cells(c, nr), xlWorkSheet.Cells(c, 1)).EntireColumn.AutoFit()

            nr = 1
            ' Every grid row, including heading row 0, is copied as-is: grid row r goes to sheet
            ' row r + 5 and grid column j to sheet column j + 1.
            For r As Integer = 0 To DGV.Rows.Count - 1
                c = c + 1
                nr = 0
                For j As Integer = 0 To DGV.Columns.Count - 1
                    nr += 1
                    xlWorkSheet.Cells(c, nr).Value = DGV(j, r).Value
                Next
            Next

            ' After the loop nr equals the column count, so "Total" lands one column past the data
            ' on the last data row. With no grid rows, c stays 4 and nr becomes 2, placing it in
            ' the title row.
            nr += 1
            xlWorkSheet.Cells(c, nr).numberformat = "@"
            xlWorkSheet.Cells(c, nr).Value = "Total"    'total
            xlWorkSheet.Cells(c, nr).Orientation = 0
            FormatRow(c, nr, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Yellow)

            xlWorkSheet.Columns.AutoFit()
            ' The footer line sits five rows below the last written row.
            c = c + 5
            nr = 0
            nr += 1
            xlWorkSheet.Cells(c, 6).MergeCells = True
            xlWorkSheet.Cells(c, nr).FONT.Name = "Courier New"
            xlWorkSheet.Cells(c, nr).Value = "Our software: Sample ERP 0000000000"
            FormatRow(c, nr, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Red, Color.White)
            FormatRow(c, nr, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White)

            ' Any failure here or earlier is caught below and shown in full in a message box.
            xlWorkBook.SaveAs(ExcelFilename)

            ' "yes" leaves Excel visible with the saved workbook open; any other value quits
            ' Excel.
            If Open = "yes" Then
                xlApp.Visible = True
            Else
                xlApp.Quit()
            End If

            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            nr = 0
            c = 0
            ' The Finally block restores the cursor whether or not the export failed.
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Converts a 1-based column number to Excel letters recursively: the part above 26 becomes the
    ''' prefix and the remainder picks the last letter. Example: 28 gives div = 27 \ 26 = 1, prefix
    ''' "A", last letter Chr(27 Mod 26 + 65) = "B", so "AB". 26 stays below the threshold and gives
    ''' "Z", and 0 or less gives an empty string.
    ''' </summary>
    Private Function GetExcelColumn(ByVal index As Integer) As String
        Dim div As Integer = 0
        Dim col As String

        If index > 26 Then
            div = (index - 1) \ 26
        Else
            div = 0
        End If

        If div > 0 Then
            col = GetExcelColumn(div) + Chr((index - 1) Mod 26 + 65).ToString
        Else
            If index > 0 Then
                col = Chr(index + 64).ToString
            Else
                col = String.Empty
            End If
        End If

        Return col
    End Function

    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        ' Escape closes the rate panel and its shadow and returns focus to the grid without
        ' changing any cell.
        If e.KeyCode = Keys.Escape Then
            panelRates.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()

        ElseIf e.KeyCode = Keys.Return Then
            panelRates.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()

            ' Return writes the typed rate into every selected cell. Val reads the leading number,
            ' so "12.5x" gives 12.5 and non-numeric text gives 0. The box is then reset to "0.00"
            ' for the next entry.
            For I As Integer = 0 To DGV.SelectedCells.Count - 1
                DGV.SelectedCells(I).Value = Val(txtRate.Text)
            Next
            txtRate.Text = "0.00"
        End If
    End Sub

    ''' <summary>
    ''' Opens one of four panels ("rate", "import", "range", "upto") with panelShadow sized to match
    ''' and shifted 15 pixels right and down. The panel is brought to the front so the shadow shows
    ''' only as its offset edge. Any other value does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "rate" Then
            panelShadow.Width = panelRates.Width
            panelShadow.Height = panelRates.Height
            panelShadow.Left = panelRates.Left + 15
            panelShadow.Top = panelRates.Top + 15
            panelShadow.Visible = True
            panelRates.Visible = True
            panelRates.BringToFront()
        ElseIf tp = "import" Then
            panelShadow.Width = panelImport.Width
            panelShadow.Height = panelImport.Height
            panelShadow.Left = panelImport.Left + 15
            panelShadow.Top = panelImport.Top + 15
            panelShadow.Visible = True
            panelImport.Visible = True
            panelImport.BringToFront()
        ElseIf tp = "range" Then
            panelShadow.Width = panelPowerRange.Width
            panelShadow.Height = panelPowerRange.Height
            panelShadow.Left = panelPowerRange.Left + 15
            panelShadow.Top = panelPowerRange.Top + 15
            panelShadow.Visible = True
            panelPowerRange.Visible = True
            panelPowerRange.BringToFront()
        ElseIf tp = "upto" Then
            panelShadow.Width = panelUpTo.Width
            panelShadow.Height = panelUpTo.Height
            panelShadow.Left = panelUpTo.Left + 15
            panelShadow.Top = panelUpTo.Top + 15
            panelShadow.Visible = True
            panelUpTo.Visible = True
            panelUpTo.BringToFront()
        End If
    End Sub

End Class
