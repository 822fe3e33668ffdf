' Builds a ledger-wise report from the rows of the DGV grid and its total labels, as an Excel
' workbook or PDF, or as a print preview or printout. ReportExport_Ledger drives Excel through COM
' interop. It writes a company header, column headings, one sheet row per grid row and a totals
' row, then saves, exports or discards the workbook depending on its argument. Report sets up a
' PrintDocument whose pages are drawn by report_Register, and resets the page and total counters
' shared with that handler. The month combo box key handlers and btnView_Click take the user from
' choosing a range to viewing the report.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport_Ledger(ByVal Open As String)

        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        Dim app As New Excel.Application
        Dim wb As Excel.Workbook = Nothing
        Dim ws As Excel.Worksheet = Nothing
        Dim Col As Integer = 0
        Dim row As Integer = 1
        Dim cind As Integer = 0

        ' cind goes up only when the search returns the file named register_ with the current
        ' index, so this pass counts consecutive names in the order the listing gives them.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")

            If Trim(UCase(foundFile)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & cind & ".XLS") Then : cind += 1 : End If

        Next
        ' Then every index already taken by an .xls or a .pdf is skipped; with register_0.xls and
        ' register_1.pdf present and no register_2 of either kind, cind ends at 2.
        Do While My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & cind & ".xls") OrElse My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & cind & ".pdf") : cind += 1 : Loop
        Dim abc As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & cind & ".xls"
        ' Base name without an extension, passed to the PDF export; the .pdf check above keeps the
        ' export off an index already in use.
        Dim abcd As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & cind

        Dim pdf As String = ""
        Dim s As String

        Try

            Me.Cursor = Cursors.WaitCursor
            wb = app.Workbooks.Add

            ws = wb.ActiveSheet
            ' Excel rejects sheet names that are too long, so the title is cut to 30 characters.
            ws.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)

            ' Four header rows follow: the company name, two address lines and the report title.
            ' Each one writes into column 2 and leaves merging and colours to FormatRow.
            Col = 1
            row = 1
            ws.Cells(row, 4).MergeCells = True
            ws.Cells(row, 2).Value = compname
            FormatRow(row, 4, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            row += 1
            ws.Cells(row, 4).MergeCells = True
            ws.Cells(row, 2).Value = companyadd
            FormatRow(row, 4, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            ws.Cells(row, 4).MergeCells = True
            ws.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, 4, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            ws.Cells(row, 4).MergeCells = True
            ws.Cells(row, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Ledger Wise"
            FormatRow(row, 4, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ws.Range(ws.Cells(row, Col), ws.Cells(row, 1)).EntireColumn.AutoFit()

            ' Headings on the row after the title; the data loop below writes the same four
            ' columns in the same order.
            Col = 0
            row += 1
            Col += 1
            ws.Cells(row, Col).Value = "Particular"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = "Debit"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = "Credit"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = "Balance"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' One sheet row per grid row, read by column name, so the grid must have name, debit,
            ' credit and balance columns. Name and balance cells are formatted as text, so they
            ' keep the grid's wording, while debit and credit show two decimals.
            For i As Integer = 0 To DGV.Rows.Count - 1
                row += 1
                Col = 0
                Col += 1
                ws.Cells(row, Col).NumberFormat = "@"
                ws.Cells(row, Col).Value = Me.DGV.Item("name", i).Value
                FormatRow(row, Col, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                Col += 1
                ws.Cells(row, Col).NumberFormat = "#.00"
                ws.Cells(row, Col).Value = DGV.Item("debit", i).Value
                FormatRow(row, Col, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                Col += 1
                ws.Cells(row, Col).NumberFormat = "#.00"
                ws.Cells(row, Col).Value = DGV.Item("credit", i).Value
                FormatRow(row, Col, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                Col += 1
                ws.Cells(row, Col).NumberFormat = "@"
                ws.Cells(row, Col).Value = DGV.Item("balance", i).Value
                FormatRow(row, Col, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next

            ' Totals row: the three labels fill the Debit, Credit and Balance columns in that
            ' order.
            Col = 0
            row += 1
            Col += 1
            ws.Cells(row, Col).Value = "Totals"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = lblTotAmount.Text
            ws.Cells(row, Col).NumberFormat = "#.00"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = lblTotCOST.Text
            ws.Cells(row, Col).NumberFormat = "#.00"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Col += 1
            ws.Cells(row, Col).Value = lblTotGP.Text
            ws.Cells(row, Col).NumberFormat = "#.00"
            FormatRow(row, Col, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ws.Columns.AutoFit()

            ' Leaves two blank rows before the footer line, which spans columns 1 to 6.
            row = row + 3

            Col = 0
            Col += 1
            ws.Cells(row, 6).MergeCells = True
            ws.Cells(row, 6).FONT.Name = "Courier New"
            ws.Cells(row, 6).Value = "Our software: Northwind 555-0100"
            FormatRow_Merge(row, 1, ws, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            ' Open selects the output. "excel" saves under the free .xls name and shows the
            ' workbook. "pdf" exports pages 1 to 10 of the sheet, opens the file after publishing,
            ' closes the workbook unsaved and quits. Any other value ends the Excel processes
            ' missing from the snapshot taken at the start.
            If Open = "excel" Then
                wb.SaveAs(abc)
                app.Visible = True
            ElseIf Open = "pdf" Then
                ws.ExportAsFixedFormat(XlFixedFormatType.xlTypePDF, abcd,
                        XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                wb.Close(False)
                app.Quit()

            Else
                For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                    If p.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = p.Id) Then p.Kill()
                Next
            End If

            ' COM references are released only on success; the Catch path quits Excel instead.
            releaseObject(app)
            releaseObject(wb)
            releaseObject(ws)

        Catch ex As Exception
            ' Any failure is shown to the user, then the workbook is closed and Excel quit. The
            ' Finally block still restores the cursor.
            MsgBox(ex.ToString)
            If wb IsNot Nothing Then wb.Close(False)
            app.Quit()
        Finally
            app = Nothing
            wb = Nothing
            ws = Nothing
            Col = 0
            row = 0

            Me.Cursor = Cursors.Default
        End Try


    End Sub
    ''' <summary>
    ''' Space opens the list. Enter copies the start month into cmbMonthTo and opens that list, so
    ''' the range defaults to a single month. Escape hides the print panel and its shadow,
    ''' re-enables the main panel and focuses the grid.
    ''' </summary>
    Private Sub cmbMonthFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMonthFrom.KeyDown
        If e.KeyCode = Keys.Space Then
            cmbMonthFrom.DroppedDown = True
        End If
        If e.KeyCode = Keys.Enter Then
            cmbMonthTo.Focus()
            cmbMonthTo.Text = cmbMonthFrom.Text
            cmbMonthTo.DroppedDown = True
        End If

        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same keys as the start-month box, except that Enter hands focus to btnView.
    ''' </summary>
    Private Sub cmbMonthTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMonthTo.KeyDown
        If e.KeyCode = Keys.Space Then
            cmbMonthTo.DroppedDown = True
        End If
        If e.KeyCode = Keys.Enter Then
            btnView.Focus()
        End If
        If e.KeyCode = Keys.Escape Then
            panelPrint.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hides the print panel and shows the wait form. Both are refreshed so they paint before the
    ''' report call runs on the UI thread; afterwards they are closed and the grid is enabled and
    ''' focused again.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        If myDGV_At = "month" Then
            Report("view")
        Else
            Report("view")
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelMain.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Lays out the grid rows 45 per page and passes the drawing to report_Register through the
    ''' PrintPage event, which the document raises once for each page. pp selects a preview window
    ''' ("view") or a direct print ("print"); other values do nothing.
    ''' </summary>
    Public Sub Report(ByVal pp As String)

        Dim ODR As New Drawing.Printing.PrintDocument
        Dim s As String = String.Empty

        AddHandler ODR.PrintPage, AddressOf report_Register

        RowPerPage = 45
        TotalPage = DGV.Rows.Count / RowPerPage

        ' Adds a page when the quotient falls short. 100 rows give 2.22; stored as a whole number
        ' that becomes 2, and 2 × 45 = 90 < 100 raises it to 3.
        If TotalPage * RowPerPage < DGV.Rows.Count Then
            TotalPage += 1
        End If

        ' The running totals and position counters are shared with report_Register. They are reset
        ' here so each preview or print starts at the first row and page with zero totals.
        totCash = 0
        totCr = 0

        curRow = 1
        curPage = 1

        If DGV.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. FromForm and FromFormFocus
                ' give the preview form references to this form and to DGV.
                Me.Enabled = False

                PrintPriviewForm.totalPage = TotalPage

                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV

                ' Assigning the document lets the preview control render it, which raises
                ' PrintPage for each page.
                PrintPriviewForm.PrintPreviewControl1.Document = ODR
            ElseIf pp = "print" Then
                ODR.Print()
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub
End Class
