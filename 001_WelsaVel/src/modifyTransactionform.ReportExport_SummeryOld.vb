' Builds a summary spreadsheet in a new Excel workbook through Office Interop and then shows Excel
' to the user. The workbook is not saved here. It writes four title rows from the company details
' and the report date range, then a column heading row. An optional item sub-heading row follows,
' and after it one sheet row for each accepted row of repDt, chosen by its "tp" value. The method
' closes with a totals row built from the form-level accumulators totCash and totCr, which it
' resets to zero afterwards. Whether items, group totals and remark columns appear depends on the
' form values repItem and repTotal and on txtRemarkCond.Text.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True once Excel has been made visible with the finished sheet. If any step throws,
    ''' the Catch shows the exception text and the function ends without a Return, so Visual Basic
    ''' yields the default False.
    ''' </summary>
    Function ReportExport_SUMMERYOld() As Boolean

        ' Starts a new Excel process. The Finally block passes it to releaseObject together with
        ' the workbook and sheet, on both the success and the failure path.
        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim nCol As Integer = 0
        Dim nRow As Integer = 1
        Dim xlCurRange As Excel.Range
        Dim FilePath As String = String.Concat(My.Application.Info.DirectoryPath, "\Exports\Summery.xls")
        Dim sheetnames As String = String.Empty

        Try
            ' The wait cursor stays until the Finally block restores the default cursor, including
            ' when an exception occurs.
            Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet
            nCol = 1
            nRow = 1

            ' Rows 1 to 4 are title rows. Each writes its text into column 2 and calls FormatRow
            ' with column 7 and the Merge style, in the Navy on White colours.
            xlWorkSheet.Cells(nRow, 7).MergeCells = True
            xlWorkSheet.Cells(nRow, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(nRow, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            nRow += 1
            xlWorkSheet.Cells(nRow, 7).MergeCells = True
            xlWorkSheet.Cells(nRow, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(nRow, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            nRow += 1
            xlWorkSheet.Cells(nRow, 7).MergeCells = True
            xlWorkSheet.Cells(nRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(nRow, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            nRow += 1
            xlWorkSheet.Cells(nRow, 7).MergeCells = True
            ' repDateFrom and repDateTo are joined as they stand, so the title shows whatever text
            ' form those values have.
            xlWorkSheet.Cells(nRow, 2).Value = "Summery From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(nRow, 7, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' nCol is 1 at this point, so the range is just cell (4,1) and only column 1 is
            ' auto-fitted here. The whole sheet is auto-fitted again at the end.
            xlCurRange = (xlWorkSheet.Range(xlWorkSheet.Cells(nRow, nCol), xlWorkSheet.Cells(nRow, 1)))
            xlCurRange.EntireColumn.AutoFit()

            'Heading
            nCol = 0
            ' Row 5 holds the column headings for the job rows, in columns 1 to 7: Number, Date,
            ' Party Name, Station, Cash, Credit and Total.
            nRow = nRow + 1
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Number"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Date"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Party Name"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Station"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Cash"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Credit"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Total"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Remark headings are added in columns 8 to 11 unless the remark box reads exactly
            ' "Not Req.". The job and item data rows use this same test, so their remark cells
            ' line up under these headings.
            If Not (txtRemarkCond.Text = "Not Req.") Then
                nCol = nCol + 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Remark-1"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                nCol = nCol + 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Remark-2"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                nCol = nCol + 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Remark-3"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                nCol = nCol + 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Remark-4"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If


            ' When items are requested, one item heading row (row 6) is written once, in red.
            ' Column 1 is left blank, and the item fields take columns 2 to 7 under the job
            ' headings.
            If repItem = "Yes" Then
                nCol = 0
                nRow = nRow + 1
                nCol = nCol + 1
                xlWorkSheet.Cells(nRow, nCol).Value = ""
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                nCol += 1
                ' The code heading is filled only when the Itmcode setting is "A"; otherwise the
                ' cell stays empty. Item rows use the same test for their code value.
                xlWorkSheet.Cells(nRow, nCol).Value = IIf(setupmodule.Setting.Itmcode = "A", "Code", "")
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                nCol += 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Item Description"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                nCol += 1
                ' A company type containing "OPTICAL" gets a combined lens heading in place of the
                ' configured batch heading. Item rows then write batch/sph/cyl/axis/addi joined
                ' with slashes in this column.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    xlWorkSheet.Cells(nRow, nCol).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    xlWorkSheet.Cells(nRow, nCol).Value = setupmodule.Setting.BatchHeading
                End If

                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                nCol += 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Qty"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                nCol += 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Rate"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                nCol += 1
                xlWorkSheet.Cells(nRow, nCol).Value = "Amount"
                SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Rows are written in repDt order, and each accepted row moves nRow down by one. A row
            ' whose "tp" is not "job", "item" or "total", or an item or total row whose switch is
            ' not "Yes", leaves no row in the sheet.
            For Each row As DataRow In repDt.Rows
                ' Job rows fill columns 1 to 7. Number and date are set to text format ("@")
                ' before they are assigned, so Excel keeps them exactly as given.
                If (row("tp") = "job") Then
                    nRow += 1
                    nCol = 0
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
                    xlWorkSheet.Cells(nRow, nCol).Value = row("challan")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
                    xlWorkSheet.Cells(nRow, nCol).Value = row("date")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).Value = row("lname")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).Value = row("city")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).Value = row("cash")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).Value = row("final")
                    nCol = nCol + 1
                    xlWorkSheet.Cells(nRow, nCol).Value = row("total")
                    ' Only job rows add to the running totals. Val reads the leading number of the
                    ' cell text, for example "125.50" gives 125.5. The Total column of the totals
                    ' row is rebuilt from these two sums, not from row("total").
                    totCash += Val(row("cash"))
                    totCr += Val(row("final"))
                    If Not (txtRemarkCond.Text = "Not Req.") Then
                        nCol = nCol + 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("remark")
                        nCol = nCol + 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("remark2")
                        nCol = nCol + 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("remark3")
                        nCol = nCol + 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("remark4")
                    End If

                ElseIf (row("tp") = "item") Then
                    ' Item rows are only shown when repItem is "Yes". They start at column 2, so
                    ' column 1 stays empty and the item reads as nested under its job.
                    If repItem = "Yes" Then
                        nRow += 1
                        nCol = 1
                        nCol += 1
                        ' Appending String.Empty turns the code value into a string before it is
                        ' written.
                        xlWorkSheet.Cells(nRow, nCol).Value = IIf(setupmodule.Setting.Itmcode = "A", row("name") & String.Empty, "")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("billname")
                        nCol += 1
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            xlWorkSheet.Cells(nRow, nCol).Value = row("batch") & "/" & row("sph") & "/" & row("cyl") & "/" & row("axis") & "/" & row("addi")
                        Else
                            xlWorkSheet.Cells(nRow, nCol).Value = row("batch") & String.Empty
                        End If
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("qty")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("rate")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("amount")
                        If Not (txtRemarkCond.Text = "Not Req.") Then
                            nCol = nCol + 1
                            xlWorkSheet.Cells(nRow, nCol).Value = row("rem1")
                            nCol = nCol + 1
                            xlWorkSheet.Cells(nRow, nCol).Value = row("remark2")
                            nCol = nCol + 1
                            xlWorkSheet.Cells(nRow, nCol).Value = row("remark3")
                            nCol = nCol + 1
                            xlWorkSheet.Cells(nRow, nCol).Value = row("remark4")
                        End If
                    End If
                ElseIf (row("tp") = "total") Then
                    ' Group total rows start at column 4, so the label sits under Station and the
                    ' cash, final and total values sit under Cash, Credit and Total (columns 5 to
                    ' 7).
                    If repTotal = "Yes" Then
                        nRow += 1
                        nCol = 3
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("billname")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("cash")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("final")
                        nCol += 1
                        xlWorkSheet.Cells(nRow, nCol).Value = row("total")
                    End If
                End If
            Next

            ' The grand totals row follows the last written row. Its first three cells are blank
            ' and text formatted, and it is styled in black on white.
            nRow = nRow + 1
            nCol = 0
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
            xlWorkSheet.Cells(nRow, nCol).Value = ""
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).NumberFormat = "@"
            xlWorkSheet.Cells(nRow, nCol).Value = ""
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = ""
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = "Totals"
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            nCol = nCol + 1
            ' The number of decimal places comes from the Deci setting. For example, Deci = 2
            ' gives the format "0.00", and a totCash of 1250.5 is written as the text "1250.50".
            xlWorkSheet.Cells(nRow, nCol).Value = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            nCol = nCol + 1
            xlWorkSheet.Cells(nRow, nCol).Value = Format(totCr, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            nCol = nCol + 1
            ' The grand total is the sum of cash and credit over job rows only. For example, cash
            ' 1250.5 and credit 300 with Deci = 2 give "1550.50".
            xlWorkSheet.Cells(nRow, nCol).Value = Format(totCash + totCr, "0." & New String("0", setupmodule.Setting.Deci))
            SharedExport.FormatRow(nRow, nCol, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            ' Resetting the accumulators here means the next export starts from zero instead of
            ' adding onto this run's sums. This reset is reached only when no exception occurred
            ' before it.
            totCash = 0 : totCr = 0

            ' Auto-fitting after every row is written sizes the columns to the widest value,
            ' including the remark columns that may have been added.
            xlWorkSheet.Columns.AutoFit()
            ' The workbook is handed to the user in a visible Excel window, unsaved. Any saving is
            ' left to the user.
            xlApp.Visible = True
            Return True

        Catch ex As Exception
            ' The full exception text, including its stack trace, is shown to the user, and the
            ' method then falls through to return False.
            MsgBox(ex.ToString)
        Finally
            ' The Excel application, workbook and sheet are passed to releaseObject whether or not
            ' the export succeeded, and the local references are then cleared.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            nCol = Nothing
            nRow = Nothing
            ' Restores the cursor that was set to the wait cursor at the start, whatever the
            ' outcome.
            Cursor = Cursors.Default
        End Try
    End Function

End Class
