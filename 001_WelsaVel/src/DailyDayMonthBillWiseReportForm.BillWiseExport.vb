' Exports the bill-wise report held in repDt to a new Excel workbook through Office Interop and
' leaves Excel open and visible for the user. ReportExport writes a four-row title block, then a
' column header row, then an optional item sub-header row. After that it writes one sheet row per
' shown record, chosen by the record's "tp" value. The repItem and repTotal flags decide whether
' item and total records appear, and FormatRow styles every cell as soon as it is written.
Imports System.Data.SqlClient
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport()
        ' The Application is created here, before the Try, so a failure to start Excel goes to the
        ' caller rather than the Catch below; inside the Catch xlexcel is therefore never Nothing.
        Dim xlexcel As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Row is the current sheet row and is raised before each new line is written. Cell is the
        ' column index, reset at the start of each line and raised before each value.
        Dim cell As Integer, Row As Integer = 1
        Dim RepName As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim RepFormulaeFile As String = String.Empty
        Try
            ' The cursor is set inside the Try so the Finally block restores it on success and on
            ' failure alike.
            Me.Cursor = Cursors.WaitCursor

            xlWorkBook = xlexcel.Workbooks.Add

            xlWorkSheet = xlWorkBook.ActiveSheet
            cell = 1
            Row = 1
            'Company Name 
            '--------------------------------------------------------------------------------------------
            xlWorkSheet.Cells(Row, 7).MergeCells = True
            ' The title text goes into column 2 while FormatRow is given column 7 for the same
            ' row; the address and period rows below follow the same pattern.
            xlWorkSheet.Cells(Row, 2).Value = CompName
            'Format Row
            FormatRow(Row, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            '--------------------------------------------------------------------------------------------
            'Company Address
            '--------------------------------------------------------------------------------------------
            Row += 1
            xlWorkSheet.Cells(Row, 7).MergeCells = True
            xlWorkSheet.Cells(Row, 2).Value = companyadd
            'Format Row
            FormatRow(Row, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            '--------------------------------------------------------------------------------------------
            'Company Address
            '--------------------------------------------------------------------------------------------
            Row += 1
            xlWorkSheet.Cells(Row, 7).MergeCells = True
            xlWorkSheet.Cells(Row, 2).Value = companyAdd1 & " " & companyAdd2
            'Format Row
            FormatRow(Row, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            '--------------------------------------------------------------------------------------------
            'Report Period Row
            '--------------------------------------------------------------------------------------------
            Row += 1
            xlWorkSheet.Cells(Row, 7).MergeCells = True
            xlWorkSheet.Cells(Row, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            'Format Row
            FormatRow(Row, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            'AUTO FIT CELLS
            '--------------------------------------------------------------------------------------------
            xlWorkSheet.Range(xlWorkSheet.Cells(Row, cell), xlWorkSheet.Cells(Row, 1)).EntireColumn.AutoFit()
            '--------------------------------------------------------------------------------------------
            'TOP HEADER
            '--------------------------------------------------------------------------------------------
            cell = 0
            ' Resetting cell to 0 and raising it before each write puts the first header in column
            ' 1. With the four title rows above, the header row is row 5.
            Row += 1
            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Number"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Date"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Party Name"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Station"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Cash"
            ' The three money headers (Cash, Credit, Total) take columns 5 to 7; the job, item and
            ' total records below line their values up under these columns.
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Credit"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cell += 1
            xlWorkSheet.Cells(Row, cell).Value = "Total"
            FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Only the exact value "Yes" adds this second header row (row 6); any other value
            ' skips it, and data then starts at row 6 instead of row 7.
            If repItem = "Yes" Then
                cell = 0
                Row += 1
                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = ""
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = ""
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = "Item Description"
                ' From here on the item sub-header passes 0 as the last FormatRow argument where
                ' the first three columns passed 2.
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = "Eye/Sph/Cyl/Axis/Add"
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = "Qty"
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = "Rate"
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)


                cell += 1
                xlWorkSheet.Cells(Row, cell).Value = "Amount"
                FormatRow(Row, cell, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            End If
            ' Records are written in the order repDt holds them, so item and total records must
            ' follow their job record in the table to appear under it. Row is raised only when a
            ' record is actually written, so hidden item or total records leave no blank rows.
            For Each Dr As DataRow In repDt.Rows

                If Dr("tp") = "job" Then
                    Row += 1
                    cell = 0
                    cell += 1
                    ' A job record fills columns 1 to 7, one field per header of the main header
                    ' row.
                    xlWorkSheet.Cells(Row, cell).Value = Dr("challan")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cell += 1
                    xlWorkSheet.Cells(Row, cell).Value = Dr("date")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    cell += 1
                    xlWorkSheet.Cells(Row, cell).Value = Dr("lname")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cell += 1
                    xlWorkSheet.Cells(Row, cell).Value = Dr("city")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cell += 1
                    xlWorkSheet.Cells(Row, cell).Value = Dr("cash")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cell += 1
                    ' The column headed "Credit" is filled from the "final" field, not from a
                    ' field of that name.
                    xlWorkSheet.Cells(Row, cell).Value = Dr("final")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cell += 1
                    xlWorkSheet.Cells(Row, cell).Value = Dr("total")
                    FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf Dr("tp") = "item" Then
                    If repItem = "Yes" Then
                        Row += 1
                        ' Starting at 2 and raising once puts the item description in column 3,
                        ' under "Party Name" / "Item Description". The remaining four values then
                        ' land in columns 4 to 7.
                        cell = 2
                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("billname")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        cell += 1
                        ' The five fields are joined with "/" in the same order as the
                        ' "Eye/Sph/Cyl/Axis/Add" header, so a row with batch R, sph -1.25, cyl
                        ' -0.50, axis 90 and addi 2.00 shows "R/-1.25/-0.50/90/2.00".
                        xlWorkSheet.Cells(Row, cell).Value = Dr("batch") & "/" & Dr("sph") & "/" & Dr("cyl") & "/" & Dr("axis") & "/" & Dr("addi")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("qty")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("rate")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("amount")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)


                    End If

                ElseIf Dr("tp") = "total" Then
                    ' Total records are written only when repTotal is exactly "Yes"; otherwise
                    ' they are skipped without advancing Row.
                    If repTotal = "Yes" Then
                        Row += 1
                        ' Starting at 3 and raising once puts the label in column 4 (under
                        ' "Station"), so cash, final and total fall in columns 5 to 7 beside the
                        ' job amounts.
                        cell = 3
                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("billname")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("cash")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("final")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)

                        cell += 1
                        xlWorkSheet.Cells(Row, cell).Value = Dr("total")
                        FormatRow(Row, cell, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)

                    End If


                End If

            Next

            ' This fits every used column to its content after all rows are written, which widens
            ' columns that the single-column fit above did not reach.
            xlWorkSheet.Columns.AutoFit()
            ' Excel is shown with the unsaved workbook still open, so the user decides whether to
            ' save it. The objects are handed to releaseObject without closing the workbook or
            ' quitting Excel.
            xlexcel.Visible = True
            releaseObject(xlexcel)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' The full exception text is shown and the method returns normally. The hidden
            ' workbook is closed unsaved and Excel is quit.
            MsgBox(ex.ToString)
            ' The workbook is Nothing if Workbooks.Add itself failed, so it is closed only when it
            ' was created. Close(False) discards changes without prompting.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            ' After Quit, the same three objects are passed to releaseObject in the reverse order
            ' from the success path.
            xlexcel.Quit()
            releaseObject(xlWorkSheet)
            releaseObject(xlWorkBook)
            releaseObject(xlexcel)
        Finally
            ' Setting the Integer locals to Nothing makes them 0. Only the local references are
            ' cleared here; any release of the Excel objects has already happened in the Try or
            ' Catch.
            xlexcel = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            cell = Nothing
            Row = Nothing
            ' The default cursor is restored last, after any error message box has been dismissed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
