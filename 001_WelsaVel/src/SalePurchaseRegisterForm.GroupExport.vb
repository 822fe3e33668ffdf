' Builds an Excel workbook from the group-wise register grid on this form and then saves it as a
' numbered .xls file or exports it to PDF. The method first finds a free file number in the
' reports folder. It then writes the company header block, the column headings, one row per grid
' row, a totals row taken from the form's total labels, and a footer line. Two counters, RowCount
' and ColumnCount, hold the current 1-based cell position while the sheet is filled from top to
' bottom.
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Sub ReportExport_Group(ByVal Open As String)
        ' Creating Excel Application and Instantiating Some Base Object to work with
        Dim ObjExcel As New Excel.Application
        Dim ObjWorkBook As Excel.Workbook = Nothing
        Dim ObjWorkSheet As Excel.Worksheet = Nothing
        ' Both are 1-based Excel cell indices. Each section resets ColumnCount and advances
        ' RowCount before it writes.
        Dim ColumnCount, RowCount As Integer
        Dim tmpAttachName As String
        Dim tmpName As String
        ' Numeric suffix for the output file. It is raised until the name register_N is no longer
        ' taken.
        Dim tmpInt As Integer = 0
        Dim TmpCount As Integer = 0

        ' The suffix grows only when a file is named exactly register_<current tmpInt>.xls
        ' directly under reports, compared without regard to case. For example, if register_0.xls
        ' and register_1.xls are listed in that order, tmpInt ends at 2. Files in subfolders match
        ' the search pattern but never pass the equality test.
        For Each tmpName In My.Computer.FileSystem.GetFiles _
     (My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_" & "*.xls")
            If Trim(UCase(tmpName)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & tmpInt & ".XLS") Then
                tmpInt += 1
            End If
        Next

        tmpAttachName = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & tmpInt & ".xls"
        ' Same path without the extension, used as the target name for the PDF export.
        tmpName = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & tmpInt
        Dim NewBar As String = String.Empty
        Try
            ObjWorkBook = ObjExcel.Workbooks.Add
            ObjWorkSheet = CType(ObjWorkBook.ActiveSheet, Excel.Worksheet)
            ' Excel limits sheet names to 31 characters, so the name is cut to 30.
            ObjWorkSheet.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)
            ColumnCount = 1
            RowCount = 1

            ' Rows 1 to 4 hold the company name, address, the second address line and the report
            ' title, and row 5 is blank. Each value goes into column 2 while the merge flag is set
            ' on column 4.
            ObjWorkSheet.Cells(RowCount, 4).MergeCells = True
            ObjWorkSheet.Cells(RowCount, 2).Value = compname
            SharedExport.FormatRow(RowCount, 4, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            RowCount = RowCount + 1
            ObjWorkSheet.Cells(RowCount, 4).MergeCells = True
            ObjWorkSheet.Cells(RowCount, 2).Value = companyadd
            SharedExport.FormatRow(RowCount, 4, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowCount = RowCount + 1
            ObjWorkSheet.Cells(RowCount, 4).MergeCells = True
            ObjWorkSheet.Cells(RowCount, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(RowCount, 4, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowCount = RowCount + 1
            ObjWorkSheet.Cells(RowCount, 4).MergeCells = True
            ' The title is the load mode in proper case, for example "Sale Group Wise" when
            ' meLoadAs is "sale".
            ObjWorkSheet.Cells(RowCount, 2).Value = StrConv(meLoadAs, vbProperCase) & " Group Wise"
            SharedExport.FormatRow(RowCount, 4, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' ColumnCount is still 1 here, so only the first column is auto-fitted.
            ObjWorkSheet.Range(ObjWorkSheet.Cells(RowCount, ColumnCount), ObjWorkSheet.Cells(RowCount, 1)).EntireColumn.AutoFit()
            RowCount = RowCount + 1
            ObjWorkSheet.Cells(RowCount, 4).MergeCells = True
            ObjWorkSheet.Cells(RowCount, 2).Value = ""
            SharedExport.FormatRow(RowCount, 4, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ObjWorkSheet.Range(ObjWorkSheet.Cells(RowCount, ColumnCount), ObjWorkSheet.Cells(RowCount, 1)).EntireColumn.AutoFit()

            ' Heading row 6. The column order set here must match the four values written for each
            ' grid row below.
            ColumnCount = 0
            RowCount = RowCount + 1
            ColumnCount = ColumnCount + 1
            ObjWorkSheet.Cells(RowCount, ColumnCount).Value = "Particular" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColumnCount = ColumnCount + 1
            ObjWorkSheet.Cells(RowCount, ColumnCount).Value = "Debit" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColumnCount = ColumnCount + 1
            ObjWorkSheet.Cells(RowCount, ColumnCount).Value = "Credit" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColumnCount = ColumnCount + 1
            ObjWorkSheet.Cells(RowCount, ColumnCount).Value = "Balance" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Data starts at row 7. With 3 grid rows, rows 7 to 9 are filled and the totals go on
            ' row 10. Cells are read by column name, so the grid must have NAME, debit, credit and
            ' balance columns.
            For cntr As Integer = 0 To DGV.Rows.Count - 1
                RowCount = RowCount + 1
                ColumnCount = 0
                ' The name is formatted as text so that Excel does not turn it into a number or a
                ' date.
                ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "@" : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = DGV.Item("NAME", cntr).Value : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "#.00" : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = DGV.Item("debit", cntr).Value : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "#.00" : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = DGV.Item("credit", cntr).Value : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ' Unlike debit and credit, balance uses text format, so its grid value is kept as
                ' displayed.
                ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "@" : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = DGV.Item("balance", cntr).Value : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next
            ColumnCount = 0
            RowCount = RowCount + 1
            ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = "Totals" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' Totals come from the label text rather than a sum over the sheet, so they show
            ' whatever the form last computed. The number format is applied after the value is
            ' written.
            ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = lblTotDebit.Text : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "#.00" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = lblTotCredit.Text : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "#.00" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColumnCount = ColumnCount + 1 : ObjWorkSheet.Cells(RowCount, ColumnCount).Value = lblTotMonth.Text : ObjWorkSheet.Cells(RowCount, ColumnCount).NumberFormat = "#.00" : SharedExport.FormatRow(RowCount, ColumnCount, ObjWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Widths are fitted once all data and totals are in place, so the longest entries set
            ' each column's width.
            ObjWorkSheet.Columns.AutoFit()

            ' Leaves two empty rows between the totals and the footer. With 3 data rows the footer
            ' lands on row 13.
            RowCount = RowCount + 3

            ColumnCount = 0

            ColumnCount = ColumnCount + 1
            ' The footer text goes into the column 6 cell in a monospaced font. FormatRow_Merge is
            ' given start column 1 and 6 as its last argument.
            ObjWorkSheet.Cells(RowCount, 6).MergeCells = True
            ObjWorkSheet.Cells(RowCount, 6).FONT.Name = "Courier New"
            ObjWorkSheet.Cells(RowCount, 6).Value = "Our software: Waves 555-0100"
            SharedExport.FormatRow_Merge(RowCount, 1, ObjWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            ' Mode matching is case-sensitive. "excel" saves the workbook and shows the Excel
            ' window, leaving it open for the user.
            If Open = "excel" Then
                ObjWorkBook.SaveAs(tmpAttachName)
                ObjExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports pages 1 to 10 at minimum quality and opens the PDF after publishing. The
                ' workbook itself is not saved in this mode.
                ObjWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, tmpName, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                Dim prs As Process
                Dim processes = Process.GetProcesses
                For Each prs In processes
                    If prs.ProcessName = "EXCEL" Then
                        prs.Kill()
                    End If
                Next
            End If

            ' These calls run only on success, because an exception jumps straight to the Catch
            ' block.
            releaseObject(ObjExcel)
            releaseObject(ObjWorkBook)
            releaseObject(ObjWorkSheet)
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, to the user.
            MsgBox(ex.ToString)
        Finally
            ' Clears the local references on every path, whether or not an exception occurred.
            ObjExcel = Nothing
            ObjWorkBook = Nothing
            ObjWorkSheet = Nothing
            ColumnCount = 0
            RowCount = 0
        End Try
    End Sub

End Class
