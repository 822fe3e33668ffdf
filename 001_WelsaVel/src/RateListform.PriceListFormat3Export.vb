' Builds a price list as a new Excel workbook through Office interop and then saves it as .xls,
' exports it to PDF, or saves it in the background, depending on the Open argument. It writes four
' title rows, a column header row, then one line for each group or item row of the form's dt
' table, a closing styled row and a footer line. Setting.Itmcode decides the layout throughout:
' "A" adds a Code column, giving six columns (A to F); any other value gives five (A to E). Each
' section must keep this column count in step, so any column change has to be made in the widths,
' header, item and closing-row blocks together.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports WavesControlsLib
Partial Class RateListform
    Inherits System.Windows.Forms.Form

#Region "Excel Exports"


    ''' <summary>
    ''' Open selects the output: "excel" saves and shows Excel, "pdf" exports a PDF, and any other
    ''' value saves the .xls without showing it. The rows come from the form-level dt table and the
    ''' target path goes into the form-level ExcelFilename.
    ''' </summary>
    Sub priceList_Format3_export(ByVal Open As String)
        Dim Excelapp As New Microsoft.Office.Interop.Excel.Application
        Dim excelbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim excelsheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xTab As Integer = 0
        Dim xRow As Integer = 1
        Dim XFilne As String

        ' The time stamp goes down to the second, so exports made in different seconds get
        ' different names. XFilne is the same path without an extension and is passed to the PDF
        ' export.
        Dim filePath As String = "PriceList_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filePath & ".xls"
        XFilne = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filePath
        Dim cols As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            excelbook = Excelapp.Workbooks.Add
            excelsheet = excelbook.ActiveSheet
            ' The widths follow the two layouts: with codes, B holds the code and C the wrapped
            ' description; without codes, B holds the wrapped description.
            excelsheet.Columns("A").ColumnWidth = 10
            If Setting.Itmcode = "A" Then
                excelsheet.Columns("B").ColumnWidth = 10
                excelsheet.Columns("C").ColumnWidth = 35
                excelsheet.Columns("C").WrapText = True
                excelsheet.Columns("D").ColumnWidth = 15
                excelsheet.Columns("E").ColumnWidth = 15
                excelsheet.Columns("F").ColumnWidth = 15

            Else
                excelsheet.Columns("B").ColumnWidth = 25
                excelsheet.Columns("B").WrapText = True
                excelsheet.Columns("C").ColumnWidth = 15
                excelsheet.Columns("D").ColumnWidth = 15
                excelsheet.Columns("E").ColumnWidth = 15
            End If


            xTab = 1
            xRow = 1
            ' Rows 1 to 4 hold the company name, the address, the two further address lines joined
            ' by a space, and the title. Each value is written in column B and styled across up to
            ' column 6 by FormatRow.
            excelsheet.Cells(xRow, 6).MergeCells = True
            excelsheet.Cells(xRow, 2).Value = CompanyModule.compname
            FormatRow(xRow, 6, excelsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            xRow = xRow + 1
            excelsheet.Cells(xRow, 6).MergeCells = True
            excelsheet.Cells(xRow, 2).Value = CompanyModule.companyadd
            FormatRow(xRow, 6, excelsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xRow = xRow + 1
            excelsheet.Cells(xRow, 6).MergeCells = True
            excelsheet.Cells(xRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(xRow, 6, excelsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xRow = xRow + 1
            excelsheet.Cells(xRow, 6).MergeCells = True
            excelsheet.Cells(xRow, 2).Value = "Price List"
            FormatRow(xRow, 6, excelsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            excelsheet.Range(excelsheet.Cells(xRow, xTab), excelsheet.Cells(xRow, 1)).EntireColumn.AutoFit()
            ' xTab is reset to 0 so that each header cell below raises it by one and lands on its
            ' own column index. With codes the header row is row 5, reading S.No., Code, Product
            ' Description, Packing, M.R.P., Rate.
            xTab = 0
            xRow = xRow + 1

            xTab = xTab + 1
            excelsheet.Cells(xRow, xTab).Value = "S.No."
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Setting.Itmcode = "A" Then
                xTab = xTab + 1
                excelsheet.Cells(xRow, xTab).Value = "Code"
                FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                xTab = xTab + 1
                excelsheet.Cells(xRow, xTab).Value = "Product Description"
                FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            Else
                xTab = xTab + 1
                excelsheet.Cells(xRow, xTab).Value = "Product Description"
                FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            xTab = xTab + 1
            excelsheet.Cells(xRow, xTab).Value = "Packing"
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            xTab = xTab + 1
            excelsheet.Cells(xRow, xTab).Value = "    M.R.P."
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            xTab = xTab + 1
            excelsheet.Cells(xRow, xTab).Value = "      Rate"
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Only rows whose tp is "group" or "item" produce output; a row with any other tp is
            ' skipped and takes no sheet row. Each output row goes one row lower, so with codes
            ' the first dt row lands on row 6.
            For Each dr As DataRow In dt.Rows
                If dr("tp") = "group" Then
                    xRow = xRow + 1
                    xTab = 0
                    ' A group heading goes in the description column: column 3 with codes, column
                    ' 2 without. The other cells of that row stay empty.
                    If Setting.Itmcode = "A" Then
                        xTab = xTab + 3
                    Else
                        xTab = xTab + 2
                    End If

                    ' The text format "@" is set before the value so that Excel keeps the group
                    ' name as typed instead of converting it.
                    excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                    excelsheet.Cells(xRow, xTab).Value = dr("Cname")
                    FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                ElseIf dr("tp") = "item" Then
                    xRow = xRow + 1
                    xTab = 0

                    xTab = xTab + 1
                    ' Serial number, code, name and packing are written as text, so values such as
                    ' a code with leading zeros are not turned into numbers.
                    excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                    excelsheet.Cells(xRow, xTab).Value = dr("sno")
                    FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    If Setting.Itmcode = "A" Then
                        xTab = xTab + 1
                        excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                        ' Appending String.Empty turns a DBNull code or name into an empty string
                        ' instead of letting the assignment fail.
                        excelsheet.Cells(xRow, xTab).Value = dr("name") & String.Empty
                        FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                        xTab = xTab + 1
                        excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                        excelsheet.Cells(xRow, xTab).Value = dr("iname") & String.Empty
                        FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    Else
                        xTab = xTab + 1
                        excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                        excelsheet.Cells(xRow, xTab).Value = dr("iname") & String.Empty
                        FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    xTab = xTab + 1
                    excelsheet.Cells(xRow, xTab).NumberFormat = "@"
                    excelsheet.Cells(xRow, xTab).Value = dr("packing")
                    FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    xTab = xTab + 1
                    ' The format "#.00" always shows two decimals; 12.5 displays as 12.50, and
                    ' because the integer part is optional, 0.5 displays as .50.
                    excelsheet.Cells(xRow, xTab).NumberFormat = "#.00"
                    excelsheet.Cells(xRow, xTab).Value = dr("mrp")
                    FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    xTab = xTab + 1
                    excelsheet.Cells(xRow, xTab).NumberFormat = "#.00"
                    excelsheet.Cells(xRow, xTab).Value = dr("ratea")
                    FormatRow(xRow, xTab, excelsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next
            ' The closing row is placed right after the last data row and has no values. It styles
            ' the same number of columns as the header: one for S.No., one more for Code when
            ' codes are on, then four more, for six or five in total.
            xTab = 0
            xRow = xRow + 1
            xTab = xTab + 1
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Setting.Itmcode = "A" Then
                xTab = xTab + 1
                FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If

            xTab = xTab + 1
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            xTab = xTab + 1
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            xTab = xTab + 1
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            xTab = xTab + 1
            FormatRow(xRow, xTab, excelsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Moving down three rows leaves two empty rows between the closing row and the footer
            ' line in column A.
            xRow = xRow + 3
            xTab = 0
            xTab = xTab + 1
            excelsheet.Cells(xRow, 1).FONT.Name = "Courier New"
            excelsheet.Cells(xRow, 1).Value = "Our software: Northfield 0123456789"
            FormatRow_Merge(xRow, 1, excelsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' The workbook is still unsaved in memory until one of these branches writes it. Only
            ' the "excel" branch makes the application visible.
            If Open = "excel" Then
                excelbook.SaveAs(ExcelFilename)
                Excelapp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF covers pages 1 to 10 only, ignores print areas, includes document
                ' properties and is opened once it is published.
                excelsheet.ExportAsFixedFormat(XlFixedFormatType.xlTypePDF, XFilne, XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                excelbook.SaveAs(ExcelFilename)
                For Each P As Process In Process.GetProcesses
                    If P.ProcessName = "EXCEL" Then
                        P.Kill()
                    End If
                Next
            End If

            ' The COM objects are released once the chosen output is done, so the interop
            ' references do not hold Excel in memory after this method returns.
            releaseObject(Excelapp)
            releaseObject(excelbook)
            releaseObject(excelsheet)
        Catch ex As Exception
            ' On failure the full exception text is shown. If Excel was never made visible, the
            ' workbook is closed without saving and the application quits, so no hidden Excel
            ' instance is left behind.
            MsgBox(ex.ToString)
            If Not Excelapp.Visible Then
                If excelbook IsNot Nothing Then excelbook.Close(False)
                Excelapp.Quit()
            End If
        Finally
            Excelapp = Nothing
            excelbook = Nothing
            excelsheet = Nothing
            xTab = Nothing
            xRow = Nothing
            ' The cursor is restored in Finally, so it returns to normal whether the export
            ' succeeds or fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
End Class
