' Builds a stock register report in a new, unsaved Excel workbook and hands it to the user by
' making Excel visible. Export_Stock_Register first writes company and report title rows, then a
' two-row column heading. It then walks the form's report table repDt from curRow onward and
' writes one sheet row per item, opening or entry record, chosen by the record's indexon field.
' The rest of the form must set up the state it reads first: repDt, curRow, the company name and
' address fields, the date text boxes, myStoreName and Setting. All cell styling is delegated to
' SharedExport.FormatRow, and releaseObject is called on the Excel COM objects on both the success
' and the failure path.
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Call this only after repDt has been filled. The sheet has ten columns: Date, No., Party
    ''' Name, City, received quantity and value, issued quantity and value, balance, and a batch
    ''' column.
    ''' </summary>
    Public Sub Export_Stock_Register()
        ' Starts Excel through COM interop. The reference is created outside the Try so that the
        ' Catch block can still quit Excel when a later step fails.
        Dim excelApp As Excel.Application = New Excel.Application
        Dim excelWorkBook As Excel.Workbook = Nothing
        Dim excelWorkSheet As Excel.Worksheet = Nothing
        ' rowShift is the current sheet row and colShift the current column. Both are 1-based
        ' because Excel's Cells indexing starts at 1.
        Dim colShift As Integer = 0
        Dim rowShift As Integer = 1
        Dim tempath As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"

        Dim ign As String = String.Empty

        Try
            Cursor = Cursors.WaitCursor

            ' Workbooks.Add with Missing.Value creates a workbook from the default template. Its
            ' active sheet receives all output.
            excelWorkBook = excelApp.Workbooks.Add(Reflection.Missing.Value)
            excelWorkSheet = CType(excelWorkBook.ActiveSheet, Excel.Worksheet)

            ' Each title row puts its text in column 2, marks column 10 merged, and passes column
            ' 10 to FormatRow with the Merge style, matching the ten table columns.
            colShift = 1 : rowShift = 1
            excelWorkSheet.Cells(rowShift, 10).MergeCells = True
            excelWorkSheet.Cells(rowShift, 2).Value = compname
            SharedExport.FormatRow(rowShift, 10, excelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            rowShift += 1
            excelWorkSheet.Cells(rowShift, 10).MergeCells = True
            excelWorkSheet.Cells(rowShift, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(rowShift, 10, excelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowShift += 1
            excelWorkSheet.Cells(rowShift, 10).MergeCells = True
            excelWorkSheet.Cells(rowShift, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(rowShift, 10, excelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowShift += 1
            excelWorkSheet.Cells(rowShift, 10).MergeCells = True
            excelWorkSheet.Cells(rowShift, 2).Value = "STOCK REGISTER from " & txtDateFrom.Text & " to " & txtDateTo.Text
            SharedExport.FormatRow(rowShift, 10, excelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The store row is written only when a store name is set. Without it the headings
            ' start on row 5, with it on row 6.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                rowShift += 1
                excelWorkSheet.Cells(rowShift, 10).MergeCells = True
                excelWorkSheet.Cells(rowShift, 2).Value = "Store : " & myStoreName
                SharedExport.FormatRow(rowShift, 10, excelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If
            ' With colShift at 1 this range covers only column A, so only the first column is
            ' autofitted here. Every column is autofitted again after the data loop.
            excelWorkSheet.Range(excelWorkSheet.Cells(rowShift, colShift), excelWorkSheet.Cells(rowShift, 1)).EntireColumn.AutoFit()
            ' colShift goes back to 0 so each heading step below can advance it by one before
            ' writing, which puts Date in column 1.
            colShift = 0 : rowShift += 1
            '-----------------------------------------Headings------------------------------------
            colShift += 1
            ' First heading row: each column gets its label and then its own FormatRow call. The
            ' two Quantity/Value pairs are told apart only by the Received and Issued labels in
            ' the row below.
            excelWorkSheet.Cells(rowShift, colShift).Value = "Date"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "No."
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Party Name"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "City"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Quantity"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Value"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Quantity"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Value"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = "Balance"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            ' The tenth heading comes from Setting.BatchHeading. No data row in the loop below
            ' writes to this column.
            excelWorkSheet.Cells(rowShift, colShift).Value = Setting.BatchHeading
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Second heading row. It writes the same ten styled cells as the first row, with text
            ' only under columns 5 and 7, so the heading block stays a full ten-column rectangle.
            colShift = 0 : rowShift += 1
            '-----------------------------------------Sub Headings------------------------------------
            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            ' Marks the received pair: quantity and value in columns 5 and 6.
            excelWorkSheet.Cells(rowShift, colShift).Value = "Received"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            ' Marks the issued pair: quantity and value in columns 7 and 8.
            excelWorkSheet.Cells(rowShift, colShift).Value = "Issued"
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colShift += 1
            excelWorkSheet.Cells(rowShift, colShift).Value = ""
            SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' curRow is a 1-based start position in repDt, hence the j - 1 index. With curRow = 1
            ' and three rows, j runs 1 to 3 and reads rows 0 to 2. If curRow exceeds the row
            ' count, the loop writes no data and only the headings remain.
            For j As Integer = curRow To repDt.Rows.Count
                ' repDr is a form-level field, so this loop overwrites whatever row it held
                ' before.
                repDr = repDt.Rows(j - 1)
                ' Records are dispatched on indexon, and a record whose value is not item, opening
                ' or entry produces no sheet row. Each branch first advances rowShift, so every
                ' written record gets its own line.
                If repDr("indexon") = "item" Then
                    ' When Setting.Itmcode is "A", the item code goes under No. in column 2 and
                    ' the name goes in column 3; otherwise only the name is written, in column 3.
                    ' colShift is set one below the target column and then incremented, the same
                    ' pattern the headings use.
                    If Setting.Itmcode = "A" Then
                        rowShift += 1
                        colShift = 1
                        colShift += 1
                        excelWorkSheet.Cells(rowShift, colShift).Value = repDr("code")
                        SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                        colShift += 1
                        excelWorkSheet.Cells(rowShift, colShift).Value = repDr("billname")
                        SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    Else
                        rowShift += 1
                        colShift = 2
                        colShift += 1
                        excelWorkSheet.Cells(rowShift, colShift).Value = repDr("billname")
                        SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                ElseIf repDr("indexon") = "opening" Then
                    ' An opening record puts its name in column 3, recq in column 4 and unit in
                    ' column 5. These cells sit under the Party Name, City and received Quantity
                    ' headings, not in the entry layout.
                    rowShift += 1
                    colShift = 2
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("billname")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("recq")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("unit")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                ElseIf repDr("indexon") = "entry" Then
                    ' Entry records fill columns 1 to 9 in heading order: date, bill, name, city,
                    ' received quantity and value, issued quantity and value, and the closing
                    ' quantity under Balance.
                    rowShift += 1
                    colShift = 0
                    colShift += 1
                    ' The date field is converted to DateTime and written as dd-MM-yyyy text. A
                    ' value that cannot be converted throws, which sends control to the Catch
                    ' block, and that block closes the workbook without saving.
                    excelWorkSheet.Cells(rowShift, colShift).Value = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("bill")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("name")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    ' Appending an empty string turns a database null in the city field into an
                    ' empty string before it reaches the cell.
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("city") & ""
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("recq")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("recv")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("isuq")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("isuv")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    colShift += 1
                    ' clsq fills column 9 under Balance, so column 10 stays empty for entry
                    ' records.
                    excelWorkSheet.Cells(rowShift, colShift).Value = repDr("clsq")
                    SharedExport.FormatRow(rowShift, colShift, excelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next
            ' Autofitting after all rows are written sizes each column to its widest data, not
            ' just to the headings.
            excelWorkSheet.Columns.AutoFit()
            ' The workbook is left open and unsaved in a visible Excel window. Quit is not called
            ' on this path, so the user takes over the window from here.
            excelApp.Visible = True
            releaseObject(excelApp)
            releaseObject(excelWorkBook)
            releaseObject(excelWorkSheet)
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, before any cleanup starts.
            MsgBox(ex.ToString)
            ' Cleanup runs in its own Try with an empty Catch, so a failure while closing the
            ' workbook without saving, or while quitting Excel, does not escape the handler.
            Try
                If excelWorkBook IsNot Nothing Then excelWorkBook.Close(False)
                excelApp.Quit()
            Catch
            End Try
            ' The sheet and workbook are released only if they were created before the failure.
            ' The application reference always exists here because it was created before the Try.
            If excelWorkSheet IsNot Nothing Then releaseObject(excelWorkSheet)
            If excelWorkBook IsNot Nothing Then releaseObject(excelWorkBook)
            releaseObject(excelApp)
        Finally
            ' Clearing the locals drops this method's references whether the export succeeded or
            ' failed.
            excelApp = Nothing
            excelWorkBook = Nothing
            excelWorkSheet = Nothing
            colShift = 0
            rowShift = 0
            ' Restores the cursor that was set to WaitCursor at the start, on both the success and
            ' the failure path.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
