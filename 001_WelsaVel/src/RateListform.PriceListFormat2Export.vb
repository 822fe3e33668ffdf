' Builds a price list worksheet in a new Excel instance through Office Interop and then saves it,
' exports it as PDF, or saves it and ends Excel, depending on the Open argument. Rows are filled
' top to bottom with one running row counter: four title rows, one column-heading row, one row per
' DataRow in dt, a styled closing row with no values, and a footer line. Setting.Itmcode = "A"
' adds a Code column, which shifts every later column one place to the right, so the widths,
' headings, data cells and closing row all check the same condition.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open is compared to the exact lowercase strings "excel" and "pdf"; any other value,
    ''' including an empty string, takes the save-and-close branch.
    ''' </summary>
    Sub priceList_Format2_export(ByVal Open As String)
        Dim rng As Excel.Range
        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        ' Passing Missing.Value to Workbooks.Add gives a new default workbook rather than one
        ' opened from a template.
        Dim misValue As Object = System.Reflection.Missing.Value

        Dim columncount As Integer = 0
        Dim row As Integer = 1

        ' Hour, minute and second are appended without zero padding, so at 09:05:07 the suffix
        ' ends "_9_5_7"; two exports in the same second produce the same name.
        Dim latestTime As String = "PriceList_" & Now.Date.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a class-level field, so after this call it still holds the path of the
        ' latest export; the PDF name below shares the same stem but has no extension.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & latestTime & ".xls"
        Dim ExcelFilename_PDF As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & latestTime
        Dim ExportData As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet
            '================ Column Size ==========================
            xlWorkSheet.Columns("A").ColumnWidth = 10
            ' The "A" layout uses six columns, A to F, with the description in C; otherwise five
            ' columns, A to E, with the description in B and wrapped.
            If Setting.Itmcode = "A" Then
                xlWorkSheet.Columns("B").ColumnWidth = 10
                xlWorkSheet.Columns("C").ColumnWidth = 35
                xlWorkSheet.Columns("C").WrapText = True
                xlWorkSheet.Columns("D").ColumnWidth = 15
                xlWorkSheet.Columns("E").ColumnWidth = 15
                xlWorkSheet.Columns("F").ColumnWidth = 15
            Else
                xlWorkSheet.Columns("B").ColumnWidth = 25
                xlWorkSheet.Columns("B").WrapText = True
                xlWorkSheet.Columns("C").ColumnWidth = 15
                xlWorkSheet.Columns("D").ColumnWidth = 15
                xlWorkSheet.Columns("E").ColumnWidth = 15
            End If
            columncount = 1
            row = 1
            ' Each title row writes its text to column B and sets MergeCells on the column F cell
            ' of that row, then passes StyleExcel.Merge to FormatRow; the first row passes 8 as
            ' the last argument and the next three pass 2.
            xlWorkSheet.Cells(row, 6).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.compname

            FormatRow(row, 6, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 8)


            row = row + 1
            xlWorkSheet.Cells(row, 6).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyadd

            FormatRow(row, 6, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)


            row = row + 1
            xlWorkSheet.Cells(row, 6).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(row, 6, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            row = row + 1
            xlWorkSheet.Cells(row, 6).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = "Price List"
            FormatRow(row, 6, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
            ' Because columncount is still 1 here, the range is the single cell A4, so this
            ' autofits the whole of column A and overrides the width of 10 set above.
            xlWorkSheet.Range(xlWorkSheet.Cells(row, columncount), xlWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()
            columncount = 0
            ' Row 5 holds the column headings; columncount is reset and advanced once per heading,
            ' so its value always equals the column just written.
            row = row + 1
            columncount = columncount + 1
            xlWorkSheet.Cells(row, columncount).Value = "S.No."
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                columncount = columncount + 1
                xlWorkSheet.Cells(row, columncount).Value = "Code"
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                columncount = columncount + 1
                xlWorkSheet.Cells(row, columncount).Value = "Product Description"
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            Else
                columncount = columncount + 1
                xlWorkSheet.Cells(row, columncount).Value = "Product Description"
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            End If
            columncount = columncount + 1
            xlWorkSheet.Cells(row, columncount).Value = "Packing"
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            columncount = columncount + 1
            ' The leading spaces in the M.R.P. and Rate headings are part of the cell text.
            xlWorkSheet.Cells(row, columncount).Value = "    M.R.P."
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

            columncount = columncount + 1

            xlWorkSheet.Cells(row, columncount).Value = "      Rate"
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

            ' Each DataRow in dt takes the next row, starting at row 6; the row must provide sno,
            ' iname, packing, mrp and ratea, plus name in the "A" layout, or the column lookup
            ' throws and the Catch block ends the export.
            For Each dr As DataRow In dt.Rows
                row = row + 1
                columncount = 0
                columncount = columncount + 1
                ' The text format is set before the value is written so Excel keeps the value as
                ' entered instead of converting it to a number.
                xlWorkSheet.Cells(row, columncount).NumberFormat = "@"
                xlWorkSheet.Cells(row, columncount).Value = dr("sno")
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                If Setting.Itmcode = "A" Then
                    columncount = columncount + 1
                    xlWorkSheet.Cells(row, columncount).NumberFormat = "@"
                    ' Joining with an empty string gives the cell a String value, unlike sno and
                    ' packing, which are written as they come from the row.
                    xlWorkSheet.Cells(row, columncount).Value = dr("name") & String.Empty
                    FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    columncount = columncount + 1
                    xlWorkSheet.Cells(row, columncount).NumberFormat = "@"
                    xlWorkSheet.Cells(row, columncount).Value = dr("iname") & String.Empty
                    FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                Else
                    columncount = columncount + 1
                    xlWorkSheet.Cells(row, columncount).NumberFormat = "@"
                    xlWorkSheet.Cells(row, columncount).Value = dr("iname") & String.Empty
                    FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                End If
                columncount = columncount + 1
                xlWorkSheet.Cells(row, columncount).NumberFormat = "@"
                xlWorkSheet.Cells(row, columncount).Value = dr("packing")
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                columncount = columncount + 1
                ' With "#.00" there are always two decimals and no forced leading zero: 5 shows as
                ' 5.00 and 0.5 shows as .50.
                xlWorkSheet.Cells(row, columncount).NumberFormat = "#.00"
                xlWorkSheet.Cells(row, columncount).Value = dr("mrp")
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                columncount = columncount + 1
                xlWorkSheet.Cells(row, columncount).NumberFormat = "#.00"
                xlWorkSheet.Cells(row, columncount).Value = dr("ratea")
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
            Next
            ' The closing row repeats the heading styling on each used column without values: five
            ' cells in the default layout, six when the Code column is present.
            columncount = 0
            row = row + 1
            columncount = columncount + 1
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                columncount = columncount + 1
                FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            End If
            columncount = columncount + 1
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            columncount = columncount + 1
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            columncount = columncount + 1
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            columncount = columncount + 1
            FormatRow(row, columncount, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

            ' Adding 3 leaves two empty rows before the footer; with three data rows the closing
            ' row is 9 and the footer is row 12.
            row = row + 3: columncount = 0
            columncount = columncount + 1
            xlWorkSheet.Cells(row, 1).FONT.Name = "Courier New"

            xlWorkSheet.Cells(row, 1).Value = "Our software: Lumen 01234567890"
            ' The footer uses FormatRow_Merge from column 1 with a final argument of 3.
            FormatRow_Merge(row, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 0, 3)
            ' For "excel" the .xls is saved and the still-running instance is made visible, so the
            ' user takes over the workbook.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF branch covers only pages 1 to 10 of this sheet, ignores print areas,
                ' opens the result, and never saves the workbook itself.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, Filename:=ExcelFilename_PDF, IncludeDocProperties:=True, ignorePrintAreas:=True, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, OpenAfterPublish:=True, From:=1, To:=10)
            Else

                xlWorkBook.SaveAs(ExcelFilename)

                ' After saving, every running process named EXCEL is ended, including Excel
                ' windows that were not started by this method.
                Dim prc() As Process = Process.GetProcesses
                For Each proce As Process In prc
                    If proce.ProcessName = "EXCEL" Then
                        proce.Kill()
                    End If
                Next
            End If
            ' The Interop objects are handed to releaseObject only on the success path; if an
            ' exception is raised, the Catch block runs instead and this step is skipped.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' Any failure, including a missing column or a failed save, is reported to the user as
            ' the full exception text and is not rethrown.
            MsgBox(ex.ToString)
        Finally
            ' Runs on success and failure alike, so the wait cursor set at the start is always
            ' restored.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            columncount = 0 : row = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
