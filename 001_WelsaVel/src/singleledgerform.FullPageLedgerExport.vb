' Builds a ledger report for one party in a new Excel workbook through Office interop, then saves
' it as .xls, exports it to PDF, or saves it and closes Excel, depending on the Open argument.
' ReportExport_FullPageLedger first sets column widths and the last column index, then writes
' merged company and party header rows, a column heading row, and one row per chosen line of the
' DGV grid. While copying rows it adds up debit and credit, and it writes those totals plus the
' closing balance from DGV_TOTAL as a footer row. Column count and order depend on comptype,
' meDate_Month and myStyle, and each of the three row-writing sections must apply the same
' conditions so the columns line up.
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports WelsaVel.TaxProEInvoiceAPI
Imports WelsaVel.TaxProEWayBillAPI
Partial Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Returns True only when every step, including the save or export, finishes without an
    ''' exception. Open selects the output: "excel" saves and shows the workbook, "pdf" exports the
    ''' sheet, and any other value saves it and ends Excel processes. myProgress receives the index
    ''' of each DGV row as it is processed.
    ''' </summary>
    Public Function ReportExport_FullPageLedger(Open As String, myProgress As IProgress(Of Integer)) As Boolean
        ReportExport_FullPageLedger = False
        Dim xlsApp As Excel.Application
        Dim xlsBook As Excel.Workbook
        Dim xlsSheet As Excel.Worksheet
        Dim xlsRange As Excel.Range
        Dim Col As Integer = 0
        Dim Row As Integer = 1
        Dim nnn As String
        ' Running totals of non-opening debit and credit amounts, written to the footer. Both
        ' start at zero for each call.
        Dim tdebit As Double
        Dim tcredit As Double
        ' Makes the output file name unique per second by adding the current date, hour, minute
        ' and second to the party name after ReplaceSpecialChar has processed it.
        nnn = Trim(ReplaceSpecialChar(MyPartyName)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & nnn & ".xls"
        ' Holds the same base path as ExcelFilename without the extension, so the PDF export goes
        ' beside the .xls under the reports folder.
        Dim pdfFile As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & nnn
        Dim PdfFilename As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlsApp = New Excel.Application
            ' lLastCol is the last report column, which header rows use as their merge end. It
            ' starts at 6 (Date, Type, Narration, Debit, Credit, Balance), becomes 7 when a
            ' vehicle number column is added, and gains 1 more for the ledger name column in the
            ' "new" style. Example: a petrol pump company, not in monthly or daily mode, with the
            ' "new" style gives 8.
            Dim lLastCol As Integer = 6
            xlsBook = xlsApp.Workbooks.Add
            xlsSheet = xlsBook.ActiveSheet
            xlsSheet.Columns("A").ColumnWidth = 10
            xlsSheet.Columns("B").ColumnWidth = 7
            ' The vehicle number column appears only for petrol pump companies in
            ' transaction-level mode. Monthly and daily summaries never show it, so the widths
            ' shift one column left in that case.
            If InStr(comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                xlsSheet.Columns("C").ColumnWidth = 20
                xlsSheet.Columns("D").ColumnWidth = 20
                xlsSheet.Columns("D").WrapText = True
                If myStyle = "new" Then
                    xlsSheet.Columns("E").ColumnWidth = 20
                    xlsSheet.Columns("E").WrapText = True
                    xlsSheet.Columns("F").ColumnWidth = 15
                    xlsSheet.Columns("G").ColumnWidth = 15
                    xlsSheet.Columns("H").ColumnWidth = 17
                Else
                    xlsSheet.Columns("E").ColumnWidth = 15
                    xlsSheet.Columns("F").ColumnWidth = 15
                    xlsSheet.Columns("G").ColumnWidth = 17
                End If
                lLastCol = 7
            Else
                xlsSheet.Columns("C").ColumnWidth = 20
                xlsSheet.Columns("C").WrapText = True
                If myStyle = "new" Then
                    xlsSheet.Columns("D").ColumnWidth = 20
                    xlsSheet.Columns("D").WrapText = True
                    xlsSheet.Columns("E").ColumnWidth = 15
                    xlsSheet.Columns("F").ColumnWidth = 15
                    xlsSheet.Columns("G").ColumnWidth = 17
                Else
                    xlsSheet.Columns("D").ColumnWidth = 15
                    xlsSheet.Columns("E").ColumnWidth = 15
                    xlsSheet.Columns("F").ColumnWidth = 17
                End If
            End If
            ' The "new" style inserts a ledger name column before the narration. This is applied
            ' after the branch above, so it adds to either 6 or 7.
            If myStyle = "new" Then
                lLastCol += 1
            End If
            Col = 1
            Row = 1
            ' Each header row marks the cell at the last column as merged and writes its text into
            ' column B. FormatRow gets the same row and lLastCol with the Merge style, so the
            ' header spans the report width set above.
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = compname
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = companyadd
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            ' Without a company GSTIN the row is still written, but it is empty, so the number of
            ' header rows stays the same.
            If CompGSTno.Trim.Length > 0 Then
                xlsSheet.Cells(Row, 2).Value = "GSTIN : " & Trim(CompGSTno)
            Else
                xlsSheet.Cells(Row, 2).Value = ""
            End If
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = MyPartyName
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            ' The extra party line is added only when myGene1 is set and not empty, so the header
            ' can be one row longer or shorter.
            If Not IsNothing(myGene1) Then
                If myGene1.Length > 0 Then
                    Row = Row + 1
                    xlsSheet.Cells(Row, lLastCol).MergeCells = True
                    xlsSheet.Cells(Row, 2).Value = myGene1
                    FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
                End If
            End If
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = MyPartyAdd
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = MyPartyAdd2
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = MyPartyCity
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            ' The party GSTIN line depends on the company GSTIN, not on whether the party has one.
            ' A company without a GSTIN shows an empty row here.
            If CompGSTno.Trim.Length > 0 Then
                xlsSheet.Cells(Row, 2).Value = myPartyGSTHead & " : " & Trim(myPartyGSTIN)
            Else
                xlsSheet.Cells(Row, 2).Value = ""
            End If
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            Row = Row + 1
            xlsSheet.Cells(Row, lLastCol).MergeCells = True
            xlsSheet.Cells(Row, 2).Value = "Ledger From " & myFromDate & " To " & myToDate
            FormatRow(Row, lLastCol, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point Col is 1, so the range covers only column A of the current row.
            ' AutoFit resizes all of column A, replacing the width of 10 set earlier.
            xlsRange = xlsSheet.Range(xlsSheet.Cells(Row, Col), xlsSheet.Cells(Row, 1))
            xlsRange.EntireColumn.AutoFit()
            Col = 0
            Row = Row + 1
            Col = Col + 1
            xlsSheet.Cells(Row, Col).Value = "   Date   "
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            Col = Col + 1
            ' In monthly and daily mode the Type heading stays empty but still gets formatted, so
            ' the heading row keeps the same number of styled cells.
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                xlsSheet.Cells(Row, Col).Value = " Type "
            End If
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            Col = Col + 1
            ' The heading cells written here must match, column for column, the data cells written
            ' in the row loop below: vehicle number, then ledger name for the "new" style, then
            ' narration.
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    xlsSheet.Cells(Row, Col).Value = "VEH.NO.           "
                    FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    If myStyle = "new" Then
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).Value = "Ledger Name                "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).Value = "Narration                  "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    Else
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).Value = "Narration                  "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    End If
                Else
                    If myStyle = "new" Then
                        xlsSheet.Cells(Row, Col).Value = "Ledger Name                "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).Value = "Narration                  "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    Else
                        xlsSheet.Cells(Row, Col).Value = "Narration                  "
                        FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    End If
                End If
            Else
                ' Summary modes leave the third heading empty. The "new" style formats one more
                ' blank cell, which matches the two text columns (colPname1, colName) the data
                ' rows write.
                xlsSheet.Cells(Row, Col).Value = ""
                FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                If myStyle = "new" Then
                    Col = Col + 1
                    FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
            End If
            Col = Col + 1
            xlsSheet.Cells(Row, Col).Value = "     Debit"
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            Col = Col + 1
            xlsSheet.Cells(Row, Col).Value = "    Credit"
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            Col = Col + 1
            xlsSheet.Cells(Row, Col).Value = "   Balance"
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            ' Each DGV row, visible or not, calls Report with its index, so progress counts grid
            ' rows rather than exported rows.
            For Counter As Integer = 0 To DGV.Rows.Count - 1
                ' And binds tighter than Or, so this reads (Visible And txtStar = "No") Or txtStar
                ' = "Yes". With "Yes" every row is exported, including hidden ones. With "No" only
                ' visible rows are exported, and any other value exports nothing.
                If DGV.Rows(Counter).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                    Row = Row + 1
                    Col = 0
                    Col = Col + 1
                    ' The text format is set before the value, so Excel keeps the grid's date
                    ' string as entered rather than converting it.
                    xlsSheet.Cells(Row, Col).NumberFormat = "@"
                    xlsSheet.Cells(Row, Col).Value = DGV.Item("colDate", Counter).Value
                    FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    Col = Col + 1
                    xlsSheet.Cells(Row, Col).NumberFormat = "@"
                    xlsSheet.Cells(Row, Col).Value = DGV.Item("colType", Counter).Value
                    FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    If InStr(comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "@"
                        xlsSheet.Cells(Row, Col).Value = DGV.Item("colGene1", Counter).Value
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                    If myStyle = "new" Then
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "@"
                        xlsSheet.Cells(Row, Col).Value = DGV.Item("colPname1", Counter).Value
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "@"
                        xlsSheet.Cells(Row, Col).Value = DGV.Item("colName", Counter).Value
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    Else
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "@"
                        xlsSheet.Cells(Row, Col).Value = DGV.Item("colName", Counter).Value
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    ' Opening-balance rows ("Opng") leave the debit and credit cells empty by
                    ' moving Col past both. The balance then still lands in the last column.
                    If DGV.Item("colType", Counter).Value <> "Opng" Then
                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "#.00"
                        ' Thousands separators are removed so Excel can read the amount as a
                        ' number under the "#.00" format. Example: "1,250.50" is stored as
                        ' 1250.50.
                        xlsSheet.Cells(Row, Col).Value = Replace(DGV.Item("colDebit", Counter).Value, ",", "")
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        Col = Col + 1
                        xlsSheet.Cells(Row, Col).NumberFormat = "#.00"
                        xlsSheet.Cells(Row, Col).Value = Replace(DGV.Item("colCredit", Counter).Value, ",", "")
                        FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Else
                        Col = Col + 2
                    End If
                    Col = Col + 1
                    xlsSheet.Cells(Row, Col).NumberFormat = "@"
                    ' The balance cell is stored as text, so any suffix it carries from the grid
                    ' stays as shown, with commas removed.
                    xlsSheet.Cells(Row, Col).Value = Replace(DGV.Item("colbaltype", Counter).Value, ",", "")
                    FormatRow(Row, Col, xlsSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Totals skip "-" placeholders and opening rows, matching the cells left empty
                    ' above. Val reads the comma-stripped string. Example: debits "1,000.00", "-"
                    ' and "250.50" add up to 1250.50.
                    If DGV.Item("colDebit", Counter).Value <> "-" And DGV.Item("colType", Counter).Value <> "Opng" Then
                        tdebit = tdebit + Val(Replace(DGV.Item("colDebit", Counter).Value, ",", ""))
                    End If
                    If DGV.Item("colCredit", Counter).Value <> "-" And DGV.Item("colType", Counter).Value <> "Opng" Then
                        tcredit = tcredit + Val(Replace(DGV.Item("colCredit", Counter).Value, ",", ""))
                    End If
                End If
                myProgress.Report(Counter)
            Next
            ' The footer row steps through the same column conditions as the headings and data
            ' rows, so the totals line up under Debit and Credit.
            Col = 0
            Row = Row + 1
            Col = Col + 1
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col = Col + 1
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            If InStr(comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                Col = Col + 1
                FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            If myStyle = "new" Then
                Col = Col + 1
                FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                Col = Col + 1
                FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            Else
                Col = Col + 1
                FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' Col now points at the last text column (narration), where myOpeningText is written
            ' just before the totals.
            xlsSheet.Cells(Row, Col).Value = myOpeningText
            Col = Col + 1
            ' A zero total is shown as "-" instead of 0.00, the same placeholder the grid uses for
            ' an empty amount.
            If Val(tdebit) > 0 Then
                xlsSheet.Cells(Row, Col).Value = (tdebit)
                xlsSheet.Cells(Row, Col).NumberFormat = "#.00"
            Else
                xlsSheet.Cells(Row, Col).Value = "-"
            End If
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            Col = Col + 1
            If Val(tcredit) > 0 Then
                xlsSheet.Cells(Row, Col).Value = (tcredit)
                xlsSheet.Cells(Row, Col).NumberFormat = "#.00"
            Else
                xlsSheet.Cells(Row, Col).Value = "-"
            End If
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            Col = Col + 1
            ' The closing balance is not worked out here. It is copied from the fourth row (index
            ' 3) of DGV_TOTAL, so that grid must hold at least four rows or this line throws and
            ' the export returns False.
            xlsSheet.Cells(Row, Col).Value = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
            FormatRow(Row, Col, xlsSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            If Open = "excel" Then
                xlsBook.SaveAs(ExcelFilename)
                xlsApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports only this sheet as a PDF at minimum quality, including document
                ' properties, ignoring print areas, and limited to pages 1 through 10.
                xlsSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfFile, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10)

            Else
                xlsBook.SaveAs(ExcelFilename)

                ' After saving, every running process named EXCEL is ended, not only the instance
                ' started here.
                For Each prog As Process In System.Diagnostics.Process.GetProcesses
                    If prog.ProcessName = "EXCEL" Then
                        prog.Kill()
                    End If
                Next
            End If
            ' The interop references are released only on the success path. The Catch block
            ' instead closes the workbook without saving and quits Excel.
            releaseObject(xlsApp)
            releaseObject(xlsBook)
            releaseObject(xlsSheet)
            ReportExport_FullPageLedger = True
        Catch ex As Exception
            ' The message box shows the full exception text. The result stays False because it was
            ' set at the start. Errors from the cleanup calls are ignored so they cannot hide the
            ' first failure.
            MsgBox(ex.ToString)
            Try
                If xlsBook IsNot Nothing Then xlsBook.Close(False)
                If xlsApp IsNot Nothing Then xlsApp.Quit()
            Catch
            End Try
        Finally
            xlsApp = Nothing
            xlsBook = Nothing
            xlsSheet = Nothing
            Col = Nothing
            Row = Nothing
            ' Runs on both success and failure, so the wait cursor set at the start is always put
            ' back.
            Me.Cursor = Cursors.Default
        End Try
        Exit Function
    End Function
End Class
