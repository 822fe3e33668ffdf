' Builds an Excel worksheet through Office interop from the rows of repDt. It writes four title
' rows, a column heading row and, when repItem is "Yes", a second heading row for item detail,
' then one sheet row for each data row whose "tp" value is handled. A single method tracks the
' write position with CurrentRow and CurrentCol, and each value written is followed by a FormatRow
' call for that cell. The form-level values compname, companyadd, companyAdd1, companyAdd2,
' repDateFrom, repDateTo, repItem, repTotal and repDt must be set before the call. On success
' Excel is shown to the user; on an exception the workbook is closed without saving and Excel
' quits.
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sheet layout by row: rows 1 to 4 hold the titles and row 5 the column headings. Row 6 holds
    ''' the item headings only when repItem is "Yes", so data starts at row 6 or row 7. CurrentRow
    ''' is always incremented before a data row is written, so it points at the last row filled.
    ''' </summary>
    Public Sub export_BillWiseSummery()
        ' Starts a new Excel instance, which stays hidden until the sheet is complete and Visible
        ' is set at the end.
        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim CurrentCol As Int32 = 0
        Dim CurrentRow As Int32 = 1
        Dim scr As String = My.Application.Info.DirectoryPath + "\reports\temp.xls"
        Dim Tbnam As String = String.Empty
        Dim dr As DataRow
        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet
            CurrentCol = 1
            CurrentRow = 1
            ' The title text goes in column 2, while the merge flag and FormatRow get column 7.
            ' How the title spans the row therefore depends on what FormatRow does with
            ' StyleExcel.Merge.
            xlWorkSheet.Cells(CurrentRow, 7).MergeCells() = True
            xlWorkSheet.Cells(CurrentRow, 2).Value = compname
            FormatRow(CurrentRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 13)
            CurrentRow = CurrentRow + 1
            xlWorkSheet.Cells(CurrentRow, 7).MergeCells() = True
            xlWorkSheet.Cells(CurrentRow, 2).Value = companyadd
            FormatRow(CurrentRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            CurrentRow = CurrentRow + 1
            xlWorkSheet.Cells(CurrentRow, 7).MergeCells() = True
            xlWorkSheet.Cells(CurrentRow, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(CurrentRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            CurrentRow = CurrentRow + 1
            xlWorkSheet.Cells(CurrentRow, 7).MergeCells() = True
            ' repDateFrom and repDateTo are joined into the text as they are, with no date
            ' formatting applied here.
            xlWorkSheet.Cells(CurrentRow, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(CurrentRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            ' CurrentCol is still 1, so both ends of this range are column A and only that column
            ' is fitted. The AutoFit after the data loop refits every column once the data is in
            ' place.
            xlWorkSheet.Range(xlWorkSheet.Cells(CurrentRow, CurrentCol), xlWorkSheet.Cells(CurrentRow, 1)).EntireColumn.AutoFit()
            ' CurrentCol is reset to 0 and incremented before each write, which puts the headings
            ' in columns 1 to 7: Number, Date, Party Name, Station, Cash, Credit, Total.
            CurrentCol = 0
            CurrentRow = CurrentRow + 1
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Number"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Date"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Party Name"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Station"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Cash"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Credit"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            CurrentCol = CurrentCol + 1
            xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Total"
            FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            ' The item heading row repeats the seven-column grid. Columns 1 and 2 are blank, then
            ' Item Description, Eye/Sph/Cyl/Axis/Add, Qty, Rate and Amount take columns 3 to 7.
            ' This lines up with the item rows, which also start at column 3.
            If repItem = "Yes" Then

                CurrentCol = 0
                CurrentRow = CurrentRow + 1


                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = ""
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Red, Drawing.Color.Silver, 2)
                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = ""
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Red, Drawing.Color.Silver, 2)

                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Item Description"
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Red, Drawing.Color.Silver, 0)
                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Eye/Sph/Cyl/Axis/Add"
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Red, Drawing.Color.Silver, 0)
                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Qty"
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.Silver, 0)
                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Rate"
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.Silver, 0)
                CurrentCol = CurrentCol + 1
                xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = "Amount"
                FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.Silver, 0)
            End If

            ' The sheet keeps the order of repDt's rows, so item and total rows appear under
            ' whichever job row came before them. A row whose "tp" matches none of the three
            ' branches writes nothing and does not advance CurrentRow. The same holds for an item
            ' row when repItem isn't "Yes" and for a total row when repTotal isn't "Yes".
            For Each dr In repDt.Rows
                If dr("tp") = "job" Then
                    CurrentRow = CurrentRow + 1
                    CurrentCol = 0
                    CurrentCol = CurrentCol + 1
                    ' A job row fills columns 1 to 7 under the main headings: challan under
                    ' Number, date, lname under Party Name, city under Station, then cash, final
                    ' and total.
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("challan")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    CurrentCol = CurrentCol + 1
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("date")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.White, 0)

                    CurrentCol = CurrentCol + 1
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("lname")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    CurrentCol = CurrentCol + 1
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("city")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)


                    CurrentCol = CurrentCol + 1
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("cash")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    CurrentCol = CurrentCol + 1
                    ' The "final" field lands in column 6, under the Credit heading.
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("final")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    CurrentCol = CurrentCol + 1
                    xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("total")
                    FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)

                ElseIf dr("tp") = "item" Then
                    If repItem = "Yes" Then
                        CurrentRow = CurrentRow + 1
                        ' CurrentCol is set to 2 and then incremented, so item data starts in
                        ' column 3 and columns 1 and 2 stay empty beneath the job row's Number and
                        ' Date.
                        CurrentCol = 2
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("billname")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Red, Drawing.Color.White, 0)
                        CurrentCol = CurrentCol + 1
                        ' Five fields are joined with slashes into one cell to match the
                        ' Eye/Sph/Cyl/Axis/Add heading. For example, batch "R", sph "-1.00", cyl
                        ' "-0.50", axis "90" and an empty addi give "R/-1.00/-0.50/90/".
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Red, Drawing.Color.White, 0)
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("qty")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.White, 0)
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("rate")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.White, 0)
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("amount")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Red, Drawing.Color.White, 0)
                    End If
                ElseIf dr("tp") = "total" Then
                    ' A total row starts in column 4, because CurrentCol is set to 3 and then
                    ' incremented. Its billname sits under Station, and its cash, final and total
                    ' values fall in columns 5 to 7, under Cash, Credit and Total.
                    If repTotal = "Yes" Then
                        CurrentRow = CurrentRow + 1
                        CurrentCol = 3
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("billname")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.DarkMagenta, Drawing.Color.Yellow, 2)

                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("cash")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.DarkMagenta, Drawing.Color.Yellow, 2)
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("final")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.DarkMagenta, Drawing.Color.Yellow, 2)
                        CurrentCol = CurrentCol + 1
                        xlWorkSheet.Cells(CurrentRow, CurrentCol).Value = dr("total")
                        FormatRow(CurrentRow, CurrentCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.DarkMagenta, Drawing.Color.Yellow, 2)
                    End If
                End If
            Next
            ' Fits every column only after all rows are written, so the widths account for the
            ' data as well as the headings.
            xlWorkSheet.Columns.AutoFit()
            ' Excel is handed to the user visible and holding the new workbook, which this method
            ' never saves. The COM references are then passed to releaseObject while Excel stays
            ' open.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown before any cleanup
            ' runs.
            MsgBox(ex.ToString)
            ' xlWorkBook is still Nothing if Workbooks.Add itself failed, so Close is skipped in
            ' that case. When a workbook exists, passing False closes it without saving changes.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            ' Quits the instance started at the top, so a failed export does not leave that Excel
            ' process running.
            xlApp.Quit()
            releaseObject(xlWorkSheet)
            releaseObject(xlWorkBook)
            releaseObject(xlApp)
        Finally
            ' Runs on both paths: it clears the local references and restores the normal cursor in
            ' place of the wait cursor set at the start.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            CurrentCol = 0
            CurrentRow = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
