' Builds a summary report as a new Excel workbook through Office interop, filling it from the rows
' of the form's repDt table and then showing Excel to the user. Four title rows come first:
' company name, two address lines and the date range from repDateFrom and repDateTo. A
' seven-column header follows, plus an item sub-header when repItem is "Yes". Each data row is
' then placed by its "tp" value: "job" rows fill all seven columns, while "item" and "total" rows
' start further right and depend on repItem and repTotal. So repDt and those flags must be set
' before ReportExport_SUMMERY is called, and the single row counter only ever moves down the
' sheet.
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Sub ReportExport_SUMMERY()
        ' Excel is started before the Try, so the Catch and Finally blocks can reach it. A failure
        ' here is raised to the caller, and the wait cursor is never set.
        Dim excelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim excelBk As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim excelSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Missing.Value leaves the template argument unset, so Add creates a new default
            ' workbook. Its active sheet is the one that gets filled.
            excelBk = excelApp.Workbooks.Add(System.Reflection.Missing.Value)
            excelSheet = excelBk.ActiveSheet

            'Export Heading
            col = 1
            ' Each title row writes its text in column 2 and passes 7 as the column to FormatRow
            ' with the Merge style. The title band therefore covers the width of the seven report
            ' columns.
            row = 1
            excelSheet.Cells(row, 7).MergeCells = True
            excelSheet.Cells(row, 2).Value() = CompanyModule.compname
            ' The company-name row passes 13 as the last FormatRow argument, while the other title
            ' rows pass 2.
            SharedExport.FormatRow(row, 7, excelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row += 1
            excelSheet.Cells(row, 7).MergeCells = True
            excelSheet.Cells(row, 2).Value() = CompanyModule.companyadd
            SharedExport.FormatRow(row, 7, excelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            excelSheet.Cells(row, 7).MergeCells = True
            ' The two address parts are joined with one space between them.
            excelSheet.Cells(row, 2).Value() = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(row, 7, excelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row += 1
            excelSheet.Cells(row, 7).MergeCells = True
            ' The & operator turns repDateFrom and repDateTo into strings in their default format.
            excelSheet.Cells(row, 2).Value() = "Summery From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(row, 7, excelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Col is still 1 here, so this range is column 1 only. AutoFit sizes that column
            ' before any data is written, and it is fitted again at the end.
            excelSheet.Range(excelSheet.Cells(row, col), excelSheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' Col is reset to 0 and raised before each write, so the header cells fall in columns
            ' 1 through 7 of row 5.
            col = 0
            row += 1

            col += 1
            excelSheet.Cells(row, col).Value() = "Number"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Date"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Party Name"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Station"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Cash"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Credit"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col += 1
            excelSheet.Cells(row, col).Value() = "Total"
            SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The same repItem test gates item rows in the loop, so the red sub-header appears
            ' only when item rows can follow it.
            If repItem = "Yes" Then
                col = 0
                row += 1
                col += 1
                ' The first two columns get empty text but are still formatted, so the red band
                ' runs across all seven columns.
                excelSheet.Cells(row, col).Value() = ""
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                col += 1
                excelSheet.Cells(row, col).Value() = ""
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                col += 1
                excelSheet.Cells(row, col).Value() = "Item Description"
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                col += 1
                ' InStr returns a 1-based position, or 0 when there is no match. So > 0 means
                ' comptype contains "OPTICAL" anywhere, and the same test in the loop keeps this
                ' heading matched to the cell contents.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    excelSheet.Cells(row, col).Value() = "Eye/Sph/Cyl/Axis/Add"
                Else
                    excelSheet.Cells(row, col).Value() = setupmodule.Setting.BatchHeading
                End If
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                col += 1
                excelSheet.Cells(row, col).Value() = "Qty"
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                col += 1
                excelSheet.Cells(row, col).Value() = "Rate"
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                col += 1
                excelSheet.Cells(row, col).Value() = "Amount"
                SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If
            ' Rows are written in repDt order. A row whose "tp" is not "job", "item" or "total",
            ' or one whose flag is off, writes nothing and does not advance row, so no blank lines
            ' are left.
            For Each ro As DataRow In repDt.Rows
                If ro("tp") = "job" Then
                    row += 1
                    col = 0
                    col += 1
                    ' NumberFormat is set to text before the value goes in, so Excel keeps the
                    ' challan as typed. For example, "00123" stays "00123" instead of becoming the
                    ' number 123.
                    excelSheet.Cells(row, col).NumberFormat = "@"
                    excelSheet.Cells(row, col).Value = ro("challan")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    ' The date is also stored as text, so Excel keeps the table's form of the date
                    ' instead of turning it into its own date value.
                    excelSheet.Cells(row, col).NumberFormat = "@"
                    excelSheet.Cells(row, col).Value = ro("date")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    col += 1
                    excelSheet.Cells(row, col).Value = ro("lname")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    excelSheet.Cells(row, col).Value = ro("city")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    ' Columns 5 to 7 take cash, final and total, so final appears under the
                    ' "Credit" heading.
                    excelSheet.Cells(row, col).Value = ro("cash")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    excelSheet.Cells(row, col).Value = ro("final")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    excelSheet.Cells(row, col).Value = ro("total")
                    SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf ro("tp") = "item" Then
                    If repItem = "Yes" Then
                        row += 1
                        ' Col starts at 2 and is raised before the first write. The description
                        ' lands in column 3 under "Item Description", with batch, qty, rate and
                        ' amount in columns 4 to 7.
                        col = 2
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("billname")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col += 1
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            ' The optical fields are joined with "/" in the order the heading
                            ' gives. For example, batch B1, sph -1.25, cyl -0.5, axis 90 and addi
                            ' 2 give "B1/-1.25/-0.5/90/2".
                            excelSheet.Cells(row, col).Value() = ro("batch") & "/" & ro("sph") & "/" & ro("cyl") & "/" & ro("axis") & "/" & ro("addi")
                        Else
                            ' Joining with String.Empty makes this cell a string result rather
                            ' than the raw field object.
                            excelSheet.Cells(row, col).Value() = ro("batch") & String.Empty
                        End If
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("qty")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("rate")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("amount")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf ro("tp") = "total" Then
                    If repTotal = "Yes" Then
                        row += 1
                        ' Col goes from 3 to 4, so the total label sits under "Station" and cash,
                        ' final and total line up under Cash, Credit and Total in columns 5 to 7.
                        col = 3
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("billname")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("cash")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("final")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        excelSheet.Cells(row, col).Value() = ro("total")
                        SharedExport.FormatRow(row, col, excelSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                    End If
                End If
            Next
            ' All columns are fitted once every row is in, so widths follow the longest data as
            ' well as the headings.
            excelSheet.Columns.AutoFit()
            ' Excel is made visible only after filling, and the workbook is left open and unsaved
            ' for the user.
            excelApp.Visible = True
            releaseObject(excelApp)
            releaseObject(excelBk)
            releaseObject(excelSheet)
        Catch ex As Exception
            ' The full exception text is shown. Then the partly built workbook is closed without
            ' saving changes and the Excel instance quits, so no hidden copy keeps running.
            MsgBox(ex.ToString())
            If excelBk IsNot Nothing Then excelBk.Close(False)
            excelApp.Quit()
        Finally
            ' The Finally block runs on both paths and puts the cursor back to default whether the
            ' export worked or failed.
            excelApp = Nothing
            excelBk = Nothing
            excelSheet = Nothing
            col = 0
            row = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
