' Builds a two-sided Trading, Profit & Loss worksheet in a new Excel instance from the rows of
' prnDt, then saves it, exports it to PDF, or saves it and closes Excel, depending on Open. Rows 1
' to 6 hold the company and period heading, row 7 holds the column titles, and each data row then
' fills columns A to E from the gp fields and F to J from the gl fields. The tp_gp and tp_gl
' values of a row decide its layout. ExcelFilename is set here for other code to read, and the
' EXCEL process snapshot taken at the start limits the quiet mode to the instance this call
' started.
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing
Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport(ByVal Open As String)
        ' The EXCEL processes already running, so that the quiet mode below ends only the one
        ' started here.
        Dim excelBefore As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        Dim exapp As New Excel.Application
        Dim exbook As Excel.Workbook = Nothing
        Dim exsheet As Excel.Worksheet = Nothing
        Dim colno As Integer = 0
        Dim rowno As Integer = 1
        ' Hour, minute and second are not zero-padded, so a run at 9:05:07 gives a name ending
        ' "_9_5_7"; two runs within the same second produce the same name.
        Dim reportname As String = "ProfitLoss_" & Now.Date.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & reportname & ".xls"
        ' Same path as ExcelFilename but without an extension; only the PDF export uses it.
        Dim filename As String = My.Application.Info.DirectoryPath & "\reports\" & reportname
        Dim msg As String = String.Empty
        Dim foreclr As System.Drawing.Color
        Dim backclr As System.Drawing.Color
        Try
            Me.Cursor = Cursors.WaitCursor
            exbook = exapp.Workbooks.Add(Type.Missing)
            exsheet = exbook.ActiveSheet()
            ' Columns A to E and F to J mirror each other: description, ledger amount, sign, group
            ' amount and sign. These widths are only starting values, because the AutoFit after
            ' the data loop resizes every column to its contents.
            exsheet.Columns("A").ColumnWidth = 30
            exsheet.Columns("B").ColumnWidth = 12
            exsheet.Columns("C").ColumnWidth = 2.5
            exsheet.Columns("D").ColumnWidth = 12
            exsheet.Columns("E").ColumnWidth = 2.5
            exsheet.Columns("F").ColumnWidth = 30
            exsheet.Columns("G").ColumnWidth = 12
            exsheet.Columns("H").ColumnWidth = 2.5
            exsheet.Columns("I").ColumnWidth = 12
            exsheet.Columns("J").ColumnWidth = 2.5
            colno = 1
            rowno = 1
            ' Each heading row writes its text into column B and then calls FormatRow, which
            ' receives only the row, the width of 10 columns, the styles, the colours and a size.
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = CompanyModule.compname
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            rowno = rowno + 1
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = CompanyModule.companyadd
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowno = rowno + 1
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowno = rowno + 1
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = "Trading, Profit & Loss A/c."
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            rowno = rowno + 1
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = ""
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            rowno = rowno + 1
            exsheet.Cells(rowno, 10).MergeCells = True
            exsheet.Cells(rowno, 2).Value = "Financial Year from " & financialyearfrom & " To " & financialyearto
            FormatRow(rowno, 10, exsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' colno is 1 here, so the range covers only column A of the period row.
            exsheet.Range(exsheet.Cells(rowno, colno), exsheet.Cells(rowno, 1)).EntireColumn.AutoFit()

            ' rowno becomes 7, the title row; the thick bottom border is drawn on row 6, under the
            ' period line.
            colno = 0
            rowno = rowno + 1
            exsheet.Range(exsheet.Cells(rowno - 1, 1), exsheet.Cells(rowno - 1, 10)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            exsheet.Range(exsheet.Cells(rowno - 1, 1), exsheet.Cells(rowno - 1, 10)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick

            colno = colno + 1
            exsheet.Cells(rowno, colno).Value = "PARTICULARS"
            exsheet.Range("A" & rowno & ":" & "C" & rowno).MergeCells = True
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 2)
            ' Jumping three columns from A puts the left AMOUNT title in D, the column that main
            ' and gross amounts use; the empty title in E covers the sign column.
            colno = colno + 3
            exsheet.Cells(rowno, colno).Value = "AMOUNT"
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 1)
            colno = colno + 1
            exsheet.Cells(rowno, colno).Value = ""
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 1)

            colno = colno + 1
            exsheet.Cells(rowno, colno).Value = "PARTICULARS"
            exsheet.Range("F" & rowno & ":" & "H" & rowno).MergeCells = True
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 2)
            colno = colno + 3
            exsheet.Cells(rowno, colno).Value = "AMOUNT"
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 1)
            colno = colno + 1
            exsheet.Cells(rowno, colno).Value = ""
            FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.Black, FontStype.Bold, 2, 1)
            Dim MyString As String = String.Empty
            ' colno is reset for each row, so every branch counts columns from A. Only the first
            ' branch whose tp_gp or tp_gl matches is taken, so a row whose gp side is "led" and
            ' whose gl side is "main" is laid out as a main row. A row matching no branch does not
            ' advance rowno and leaves nothing in the sheet.
            For i As Integer = 0 To prnDt.Rows.Count - 1
                Dim dr As DataRow = prnDt.Rows(i)
                colno = 0
                If dr("tp_gp") = "main" Or dr("tp_gl") = "main" Then
                    rowno = rowno + 1
                    ' JobLogoModule.rowno is advanced for main and led rows only, not for gross or
                    ' separator rows.
                    JobLogoModule.rowno = JobLogoModule.rowno + 1
                    MyString = Mid(dr("desc_gp") & String.Empty, 1, 50)
                    colno = colno + 1
                    ' The cell is set to text format before the value is written, so Excel keeps
                    ' the description as entered instead of converting it.
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.Transparent, FontStype.Bold, 1, 1)
                    If Not IsDBNull(dr("amt_gp")) Then
                        MyString = dr("amt_gp")
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                        ' With "#.00" a value below one shows with no leading zero, for example
                        ' 0.5 as ".50"; led rows use "#0.00", which shows "0.50".
                        exsheet.Cells(rowno, colno).NumberFormat = "#.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.Transparent, FontStype.Bold, 1, 1)
                    Else
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                    End If
                    ' The sign is cut to at most three characters. The & String.Empty lets a
                    ' DBNull value pass through Mid as an empty string.
                    MyString = Mid(dr("sign_gp") & String.Empty, 1, 3)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString

                    MyString = Mid(dr("desc_gl") & String.Empty, 1, 50)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.Transparent, FontStype.Bold, 1, 1)
                    If Not IsDBNull(dr("amt_gl")) Then
                        MyString = dr("amt_gl")
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                        exsheet.Cells(rowno, colno).NumberFormat = "#.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.Transparent, FontStype.Bold, 1, 1)
                    Else
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                    End If
                    MyString = Mid(dr("sign_gl") & String.Empty, 1, 3)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                ElseIf dr("tp_gp") = "led" Or dr("tp_gl") = "led" Then
                    rowno = rowno + 1
                    JobLogoModule.rowno = JobLogoModule.rowno + 1
                    MyString = Mid(dr("desc_gp") & String.Empty, 1, 25)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.Transparent, FontStype.Italic, 0, 1)
                    If Not IsDBNull(dr("amt_gp")) Then
                        MyString = dr("amt_gp")
                        colno = colno + 1
                        exsheet.Cells(rowno, colno).NumberFormat = "#0.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.Transparent, FontStype.Italic, 0, 1)
                    Else
                        colno = colno + 1
                    End If
                    MyString = Mid(dr("sign_gp") & String.Empty, 1, 3)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString

                    ' After the gp sign colno is 3. These two steps bring it to 5, and the next
                    ' step places desc_gl in column F.
                    colno = colno + 1
                    colno = colno + 1
                    MyString = Mid(dr("desc_gl") & String.Empty, 1, 25)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.Transparent, FontStype.Italic, 0, 1)
                    If Not IsDBNull(dr("amt_gl")) Then
                        colno = colno + 1
                        MyString = dr("amt_gl")
                        exsheet.Cells(rowno, colno).NumberFormat = "#0.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.Transparent, FontStype.Italic, 0, 1)
                    Else
                        colno = colno + 1
                    End If
                    MyString = Mid(dr("sign_gl") & String.Empty, 1, 3)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString

                ElseIf dr("tp_gp") = "gross" Or dr("tp_gl") = "gross" Then
                    rowno = rowno + 1
                    If (Trim(dr("desc_gp") & String.Empty).Length = 0 AndAlso Trim(dr("desc_gl") & String.Empty).Length = 0) Then
                        backclr = Color.Black
                        foreclr = Color.Black
                    ElseIf Trim(dr("desc_gp") & String.Empty).Length > 0 Then
                        backclr = Color.Green
                        foreclr = Color.Transparent
                    ElseIf Trim(dr("desc_gl") & String.Empty).Length > 0 Then
                        backclr = Color.Red
                        foreclr = Color.Transparent
                    End If

                    ' Gross descriptions allow up to 40 characters and are formatted across two
                    ' columns. Amounts go in D and I, as in main rows.
                    MyString = Mid(dr("desc_gp") & String.Empty, 1, 40)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, backclr, foreclr, FontStype.Bold, 1, 2)
                    If Not IsDBNull(dr("amt_gp")) Then
                        MyString = dr("amt_gp")
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                        exsheet.Cells(rowno, colno).NumberFormat = "#.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, backclr, foreclr, FontStype.Bold, 1, 1)
                    Else
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                    End If

                    ' No sign is written on gross rows. This step skips E, so desc_gl lands in F;
                    ' the step at 237 reaches J, which is only formatted so the coloured band
                    ' covers the full width.
                    colno = colno + 1
                    MyString = Mid(dr("desc_gl") & String.Empty, 1, 40)
                    colno = colno + 1
                    exsheet.Cells(rowno, colno).NumberFormat = "@"
                    exsheet.Cells(rowno, colno).Value = MyString
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, backclr, foreclr, FontStype.Bold, 1, 2)
                    If Not IsDBNull(dr("amt_gl")) Then
                        MyString = dr("amt_gl")
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                        exsheet.Cells(rowno, colno).NumberFormat = "#.00"
                        exsheet.Cells(rowno, colno).Value = MyString
                        FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, backclr, foreclr, FontStype.Bold, 1, 1)
                    Else
                        colno = colno + 1
                        colno = colno + 1
                        colno = colno + 1
                    End If
                    colno = colno + 1
                    FormatRow_Merge_PL(rowno, colno, exsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, backclr, foreclr, FontStype.Bold, 1, 1)
                ElseIf dr("tp_gp") = "bigline" Or dr("tp_gl") = "bigline" Then
                    rowno = rowno + 1

                ElseIf dr("tp_gp") = "line" Or dr("tp_gl") = "line" Then
                    rowno = rowno + 1

                ElseIf dr("tp_gp") = "blankline" Or dr("tp_gl") = "blankline" Then
                    rowno = rowno + 1
                End If
            Next
            ' The thick right edge on column E divides the gp half from the gl half. It runs from
            ' the title row to rowno - 1, one row above the last row the loop advanced to. For
            ' example, ten matched rows bring rowno to 17, so the border stops at row 16.
            exsheet.Range(exsheet.Cells(7, 5), exsheet.Cells(rowno - 1, 5)).Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            exsheet.Range(exsheet.Cells(7, 5), exsheet.Cells(rowno - 1, 5)).Borders(Excel.XlBordersIndex.xlEdgeRight).Weight = Excel.XlBorderWeight.xlThick
            ' The closing thick bottom border goes on the same row where the divider stops, rowno
            ' - 1.
            exsheet.Range(exsheet.Cells(rowno - 1, 1), exsheet.Cells(rowno - 1, 10)).Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            exsheet.Range(exsheet.Cells(rowno - 1, 1), exsheet.Cells(rowno - 1, 10)).Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = Excel.XlBorderWeight.xlThick
            exsheet.Columns.AutoFit()

            ' Adding three leaves two empty rows between the report body and the footer line.
            rowno = rowno + 3
            colno = 0
            colno = colno + 1
            exsheet.Cells(rowno, 1).FONT.Name = "Courier New"
            exsheet.Cells(rowno, 1).Value = "Our software: Sample Accounts 000-000-0000"
            FormatRow_Merge(rowno, 1, exsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' "excel" saves the workbook and leaves the instance visible for the user, so it is
            ' not quit here.
            If Open = "excel" Then
                exbook.SaveAs(ExcelFilename)
                exapp.Visible = True
            ElseIf Open = "pdf" Then
                ' Arguments in order: minimum quality, include document properties, ignore print
                ' areas, publish pages 1 to 10, and open the file after publishing. The workbook
                ' is then closed without saving, so no .xls is written in this mode.
                exsheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, filename, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                exbook.Close(False)
                exapp.Quit()
            Else
                exbook.SaveAs(ExcelFilename)
                ' In this quiet mode the EXCEL process started here is ended after saving.
                Dim prs As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcesses
                For Each prk As System.Diagnostics.Process In prs
                    ' Processes are matched by Id against the snapshot taken at the start. Any
                    ' EXCEL process that appeared after that snapshot, whoever started it, is also
                    ' ended.
                    If prk.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = prk.Id) Then
                        prk.Kill()
                    End If
                Next
            End If
            ' These calls run only when no exception occurred; the Catch path relies on Quit
            ' instead.
            releaseObject(exapp)
            releaseObject(exbook)
            releaseObject(exsheet)
        Catch ex As Exception
            ' A visible instance is the one handed to the user in "excel" mode and is left
            ' running. A hidden one is quit with alerts suppressed, so no save prompt holds it
            ' open.
            If Not exapp.Visible Then
                exapp.DisplayAlerts = False
                exapp.Quit()
            End If
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString)
        Finally
            exapp = Nothing
            exbook = Nothing
            exsheet = Nothing
            colno = 0
            rowno = 0
            ' Runs on success and on failure, so the wait cursor set at the start is always
            ' restored.
            Me.Cursor = Cursors.Default
        End Try


    End Sub

End Class
