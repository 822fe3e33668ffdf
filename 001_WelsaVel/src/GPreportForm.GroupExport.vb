' Writes the rows of the form's DGV grid, with a company header and a totals row, to a new Excel
' workbook through COM Interop. The method then either leaves the workbook saved and open,
' publishes it as a PDF, or discards it, depending on Open. Before the workbook is built, it picks
' an unused numbered file name in the application's reports folder so that earlier exports are not
' overwritten. The column headings, the grid columns and the totals labels all map to the same
' four columns, so a change to one must be made to the others.
Imports Microsoft.Office.Interop

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

#Region "Excel Export"
    ''' <summary>
    ''' Builds the group report in a new Excel instance. Open must be exactly "excel" or "pdf"; any
    ''' other value builds the sheet, saves nothing and ends the EXCEL process it started.
    ''' </summary>
    Public Sub ReportExport_Group(Open As String)
        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As Process() = Process.GetProcessesByName("EXCEL")
        ' The new instance stays hidden, which the user only sees if the excel branch below makes
        ' it visible.
        Dim xlsApp As Excel.Application = New Excel.Application()
        Dim xlsWorkBook As Excel.Workbook = Nothing
        Dim xlsWorkSheet As Excel.Worksheet = Nothing
        Dim nCol As Integer = 0
        Dim nRow As Integer = 1
        Dim Count As Integer = 0
        ' This pass compares each found path in upper case against the full path directly under
        ' reports. It only advances Count when it meets register_0, register_1 and so on in the
        ' order they are listed, so any file in a subfolder never matches.
        For Each foundFiles As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")
            If Trim(UCase(foundFiles)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & Count & ".XLS") Then
                Count += 1
            End If
        Next
        ' This loop finds the first free number whether or not the pass above advanced. For
        ' example, with register_0.xls and register_1.pdf present, Count goes from 0 to 2, and the
        ' export becomes register_2.
        Do While My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & Count & ".xls") OrElse My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & Count & ".pdf") : Count += 1 : Loop
        Dim FileName As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & Count & ".xls"
        ' The PDF path is passed without an extension.
        Dim PDFName As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & Count
        Dim crCriteria As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlsWorkBook = xlsApp.Workbooks.Add
            xlsWorkSheet = xlsWorkBook.ActiveSheet
            ' Excel limits sheet names to 31 characters, and Left keeps at most 30.
            xlsWorkSheet.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)
            nCol = 1 : nRow = 1
            'FIRM NAME
            xlsWorkSheet.Cells(nRow, 4).MergeCells = True
            ' In each header row the text goes in column 2 while the merge is set on column 4, and
            ' FormatRow is given column 4.
            xlsWorkSheet.Cells(nRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(nRow, 4, xlsWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            nRow = nRow + 1
            xlsWorkSheet.Cells(nRow, 4).MergeCells = True
            xlsWorkSheet.Cells(nRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(nRow, 4, xlsWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            nRow = nRow + 1
            xlsWorkSheet.Cells(nRow, 4).MergeCells = True
            xlsWorkSheet.Cells(nRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(nRow, 4, xlsWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            'SEE WHAT CRITERIA YOU USED
            nRow = nRow + 1
            xlsWorkSheet.Cells(nRow, 4).MergeCells = True
            ' The report title is meLoadAs in proper case, so "sales" becomes "Sales Group Wise".
            xlsWorkSheet.Cells(nRow, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Group Wise"
            SharedExport.FormatRow(nRow, 4, xlsWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlsWorkSheet.Range(xlsWorkSheet.Cells(nRow, nCol), xlsWorkSheet.Cells(nRow, 1)).EntireColumn.AutoFit()
            '-------------------------HEADING--------------------------------
            nCol = 0 : nRow = nRow + 1 : nCol = nCol + 1
            ' Row 5 holds the four headings, which match the columns filled per grid row below.
            xlsWorkSheet.Cells(nRow, nCol).Value = "Particular"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlsWorkSheet.Cells(nRow, nCol).Value = "Debit"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlsWorkSheet.Cells(nRow, nCol).Value = "Credit"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlsWorkSheet.Cells(nRow, nCol).Value = "Balance"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            '--------------------------------------------------------------------------

            For i = 0 To DGV.Rows.Count - 1
                ' Each grid row takes one sheet row, starting at row 6. If the grid is empty, the
                ' totals row follows the headings directly.
                nRow = nRow + 1
                nCol = 0
                nCol = nCol + 1
                ' Text format is set before the value so that the name is kept as written and not
                ' converted to a number.
                xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
                xlsWorkSheet.Cells(nRow, nCol).Value = DGV.Item("name", i).Value
                SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                nCol = nCol + 1
                xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "#.00"
                xlsWorkSheet.Cells(nRow, nCol).Value = DGV.Item("debit", i).Value
                SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                nCol = nCol + 1
                xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "#.00"
                xlsWorkSheet.Cells(nRow, nCol).Value = DGV.Item("credit", i).Value
                SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                nCol = nCol + 1
                ' Balance is written as text, unlike debit and credit, so it appears exactly as
                ' the grid holds it.
                xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
                xlsWorkSheet.Cells(nRow, nCol).Value = DGV.Item("balance", i).Value
                SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next

            nCol = 0 : nRow = nRow + 1 : nCol = nCol + 1
            ' With 3 grid rows, the totals land on row 9.
            xlsWorkSheet.Cells(nRow, nCol).Value = "Totals"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            nCol = nCol + 1
            ' The three totals come from the form's labels, not from the sheet. Amount goes under
            ' Debit, COST under Credit and GP under Balance.
            xlsWorkSheet.Cells(nRow, nCol).Value = lblTotAmount.Text
            xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "#.00"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            nCol = nCol + 1
            xlsWorkSheet.Cells(nRow, nCol).Value = lblTotCOST.Text
            xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "#.00"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            nCol = nCol + 1
            xlsWorkSheet.Cells(nRow, nCol).Value = lblTotGP.Text
            xlsWorkSheet.Cells(nRow, nCol).NumberFormat = "#.00"
            SharedExport.FormatRow(nRow, nCol, xlsWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            xlsWorkSheet.Columns.AutoFit()
            ' The footer sits three rows below the totals, which is row 12 in the 3-row example.
            nRow = nRow + 3 : nCol = 0 : nCol += 1
            xlsWorkSheet.Cells(nRow, 6).MergeCells = True
            xlsWorkSheet.Cells(nRow, 6).FONT.Name = "Courier New"
            xlsWorkSheet.Cells(nRow, 6).Value = "Our software: Brightline 01234567890"
            SharedExport.FormatRow_Merge(nRow, 1, xlsWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            If Open = "excel" Then
                ' Only this branch writes an .xls. A PDF export writes a .pdf, which the number
                ' check above also skips.
                xlsWorkBook.SaveAs(FileName)
                ' The instance and workbook stay open for the user, and only the COM references
                ' are handed to releaseObject.
                xlsApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Only pages 1 to 10 are published, at minimum quality, including document
                ' properties and ignoring print areas, and the PDF is opened once it is written.
                xlsWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFName, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                ' The workbook is closed without saving, so no .xls is left behind.
                xlsWorkBook.Close(False)
                xlsApp.Quit()
            Else
                ' This ends the EXCEL process started here, not the ones running before.
                For Each p As Process In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = p.Id) Then
                        p.Kill()
                    End If
                Next
            End If
            ' releaseObject runs for all three branches and only when no exception occurred.
            releaseObject(xlsApp)
            releaseObject(xlsWorkBook)
            releaseObject(xlsWorkSheet)
        Catch ex As Exception
            ' The full exception text is shown. The workbook, if it was created, is closed unsaved
            ' and the instance is quit, so a failed export does not leave a hidden instance
            ' behind.
            MsgBox(ex.ToString)
            If xlsWorkBook IsNot Nothing Then xlsWorkBook.Close(False)
            xlsApp.Quit()
        Finally
            xlsApp = Nothing
            xlsWorkBook = Nothing
            xlsWorkSheet = Nothing
            nCol = 0 : nRow = 0
            ' The Finally block restores the cursor on every path, including after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
