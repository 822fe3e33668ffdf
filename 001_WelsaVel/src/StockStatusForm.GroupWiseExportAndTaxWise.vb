' Builds stock statements from the form's grid. The group-wise export copies DGV rows into a new
' Excel worksheet under a company and title header. It keeps running totals of balance and, in
' value mode, of amount, then saves the sheet, shows it or writes it to PDF according to its
' argument. The tax-wise entry point resets the form-level paging fields, then previews, prints or
' hands the mode to the tax-wise export. Both read the form's DGV, curRow and myLoadList state.
Imports Microsoft.Office.Interop

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form


#Region "Excel Export"


    ''' <summary>
    ''' The open argument picks the output: "excel" saves and shows the workbook, "pdf" exports a
    ''' PDF and closes Excel, and any other value saves the .xls without showing it.
    ''' </summary>
    Public Sub Export_Stock_Statement_GroupWise(ByVal open As String)
        ' Created before the Try, so the Finally block can release it even when building the sheet
        ' fails.
        Dim xlApp As Excel.Application = New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing

        Dim col As Integer = 0
        Dim row As Integer = 1

        ' Both file names carry only today's short date, so exports made on the same day use the
        ' same path in the reports folder under the application directory.
        Dim iSheetpath As String = My.Application.Info.DirectoryPath & "\reports\GroupWiseStock_" & Today.Date.ToShortDateString & ".xls"
        Dim iSheetpath1 As String = My.Application.Info.DirectoryPath & "\reports\GroupWiseStock_" & Today.Date.ToShortDateString & ".pdf"
        Dim shell1 As String = String.Empty

        Try
            Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet

            col = 1 : row = 1
            ' Each title row marks column 7 as merged and puts its text in column 2; FormatRow is
            ' then given column 7 and the Merge style.
            xlWorkSheet.Cells(row, 7).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(row, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            row += 1
            xlWorkSheet.Cells(row, 7).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(row, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row += 1
            xlWorkSheet.Cells(row, 7).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(row, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row += 1
            xlWorkSheet.Cells(row, 7).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = "Stock Statement Group Wise"
            SharedExport.FormatRow(row, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The store line is added only when a store name is set, so the column heading row
            ' below is the fifth or the sixth row of the sheet.
            If Not myStoreName Is Nothing AndAlso myStoreName.Length > 0 Then
                row += 1
                xlWorkSheet.Cells(row, 7).MergeCells = True
                xlWorkSheet.Cells(row, 2).Value = "Store : " & myStoreName
                SharedExport.FormatRow(row, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If

            ' With col still 1, this range is a single cell in column 1 and fits only that column;
            ' the whole sheet is fitted again after the data.
            xlWorkSheet.Range(xlWorkSheet.Cells(row, col), xlWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()


            ' In the heading row, columns 3 to 5 are styled but left blank, and the numeric
            ' columns end at column 7 in both modes.
            col = 0 : row += 1
            col += 1 : xlWorkSheet.Cells(row, col).Value = "S.No." : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : xlWorkSheet.Cells(row, col).Value = "Description" : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' When myLoadList starts with "value", Stock goes in column 6 and Amount in column 7;
            ' otherwise column 6 is blank and Stock moves to column 7. The data and total rows
            ' repeat this test, so their numbers land under these headings.
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                col += 1 : xlWorkSheet.Cells(row, col).Value = "Stock" : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                col += 1 : xlWorkSheet.Cells(row, col).Value = "Amount" : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Else
                col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                col += 1 : xlWorkSheet.Cells(row, col).Value = "Stock" : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            Dim balance As Double = 0
            Dim Amount As Double = 0
            ' rowNum is 1-based up to the grid's row count, and Rows(rowNum - 1) turns it into the
            ' grid's 0-based index. Rows before curRow are skipped, and S.No. shows the grid
            ' position: with curRow 1 and 3 grid rows, grid rows 0 to 2 get S.No. 1, 2 and 3.
            For rowNum As Integer = curRow To Me.DGV.Rows.Count
                Dim roe As DataGridViewRow = Me.DGV.Rows(rowNum - 1)

                row += 1 : col = 0

                col += 1 : xlWorkSheet.Cells(row, col).Value = rowNum : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                col += 1 : xlWorkSheet.Cells(row, col).Value = roe.Cells("billname").Value : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)

                If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                    ' From column 2, adding 4 puts balance in column 6 and adding 1 more puts
                    ' amount in column 7. Appending String.Empty turns the cell value into text
                    ' before Val parses it, and the same parsed value feeds the running total.
                    col += 4 : xlWorkSheet.Cells(row, col).Value = Val(roe.Cells("balance").Value & String.Empty) : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    balance += Val(roe.Cells("balance").Value & String.Empty)
                    col += 1 : xlWorkSheet.Cells(row, col).Value = Val(roe.Cells("amount").Value & String.Empty) : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    Amount += Val(roe.Cells("amount").Value & String.Empty)
                Else
                    ' Adding 5 to column 2 puts balance in column 7, under the Stock heading of
                    ' the quantity-only layout.
                    col += 5 : xlWorkSheet.Cells(row, col).Value = Val(roe.Cells("balance").Value & String.Empty) : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    balance += Val(roe.Cells("balance").Value & String.Empty)

                End If

            Next


            ' In the totals row, columns 1 to 5 are styled but left blank, and the accumulated
            ' balance and amount go under their headings.
            row += 1 : col = 0
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
            col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                col += 1 : xlWorkSheet.Cells(row, col).Value = balance : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col += 1 : xlWorkSheet.Cells(row, col).Value = Amount : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
            Else
                col += 1 : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                col += 1 : xlWorkSheet.Cells(row, col).Value = balance : SharedExport.FormatRow(row, col, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

            End If


            ' Runs after the totals are written, so the columns are sized to their widest values.
            xlWorkSheet.Columns.AutoFit()
            row += 3
            col = 0
            ' The software line sits three rows below the totals, apart from the data.
            col += 1 : xlWorkSheet.Cells(row, 1).FONT.Name = "Courier New" : xlWorkSheet.Cells(row, 1).Value = "Our software: Fabrikam 00000000000" : SharedExport.FormatRow_Merge(row, 1, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Any value other than "excel" or "pdf" falls to the last branch.
            If open = "excel" Then
                xlWorkBook.SaveAs(iSheetpath) : xlApp.Visible = True
            ElseIf open = "pdf" Then
                ' Exports pages 1 to 10 of the active sheet at minimum quality, with document
                ' properties, ignoring print areas, and opens the PDF afterwards. The workbook
                ' then closes without saving and Excel quits.
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, iSheetpath1, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                xlWorkBook.Close(False)
                xlApp.Quit()
            Else
                ' After saving the .xls, this branch ends every running process named EXCEL, not
                ' only the instance created here, instead of calling Quit.
                xlWorkBook.SaveAs(iSheetpath)
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next proc
            End If
        Catch ex As Exception
            ' Shows the full exception text, then tries to close the workbook unsaved and quit
            ' Excel; any error in that cleanup is swallowed so Finally still runs.
            MsgBox(ex.ToString)
            Try
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            Catch
            End Try
        Finally
            ' Worksheet, then workbook, then application are passed to releaseObject, each inner
            ' object before its owner; the cursor is restored last.
            If xlWorkSheet IsNot Nothing Then releaseObject(xlWorkSheet)
            If xlWorkBook IsNot Nothing Then releaseObject(xlWorkBook)
            releaseObject(xlApp)
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            col = 0
            row = 0
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The pp argument picks the output: "view" opens the preview form, "print" sends the document
    ''' to the printer, and any other value is passed unchanged to Export_Stock_Statement_TaxWise.
    ''' </summary>
    Public Sub Stock_StatementTaxWise(ByVal pp As String)
        Dim PD As New Printing.PrintDocument
        Dim fs As String = String.Empty

        ' Page content comes from Stock_StatementTaxWise_Print, which the PrintDocument raises for
        ' each page.
        AddHandler PD.PrintPage, AddressOf Stock_StatementTaxWise_Print

        RowPerPage = 45
        ' The check adds a page whenever TotalPage pages of 45 rows hold fewer than the grid's
        ' rows; for example, a count of 2 for 100 rows (90 < 100) becomes 3.
        TotalPage = Me.DGV.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < Me.DGV.Rows.Count Then TotalPage += 1
        ' curRow and curPage restart at 1, and balQ and balV at zero, before the document is used,
        ' so values left from an earlier run don't carry over.
        curRow = 1
        curPage = 1
        balQ = 0 : balV = 0

        ' With no grid rows, nothing is previewed, printed or exported; only a message is shown.
        If DGV.Rows.Count > 0 Then
            If pp = "view" Then
                ' This form stays disabled while the preview form gets the page count, this form,
                ' its grid and the document to render.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PD
            ElseIf pp = "print" Then
                PD.Print()
            Else
                Export_Stock_Statement_TaxWise(pp)
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

#End Region

End Class
