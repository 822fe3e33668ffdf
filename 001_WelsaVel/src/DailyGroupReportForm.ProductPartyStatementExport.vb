' Builds a product/party sales or purchase statement from repDt in a new Excel workbook through
' Office interop, then saves it, shows it or publishes it as PDF depending on Open. A wait form is
' shown first. Then the method writes, in order, four title rows, a seven-column heading row,
' sheet rows for the data rows according to their tp value, a grand-totals row from totSale and
' totRetu, and a footer line. Rowct holds the current sheet row throughout. Export errors are
' caught and shown in a message box, and the wait forms are closed after the Try block.
Imports Microsoft.Office.Interop
Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the .xls and makes Excel visible, "pdf" publishes the
    ''' sheet as PDF without saving the workbook, and any other value saves the .xls without showing
    ''' it. The method reads repDt, repDateFrom, repDateTo, myReportFor, totSale and totRetu from
    ''' the form, and zeroes the last two.
    ''' </summary>
    Public Sub ReportExport_ProductPartyStatement(ByVal Open As String)
        Dim xlsht As String = String.Empty
        Dim column, Rowct As Integer
        Dim strPath, strFilename As String
        Dim xlApp As Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        ' Closing before showing resets any wait overlay left open. The Refresh calls repaint the
        ' overlay and its labels at once, because the interop work below runs on this same thread.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        ' Starts a new Excel instance; started through automation it stays hidden until Visible is
        ' set in the "excel" branch.
        xlApp = New Excel.Application
        xlWorkBook = Nothing
        xlWorkSheet = Nothing
        column = 0
        Rowct = 1
        ' Hour, Minute and Second are not zero-padded, so an export at 14:05:09 gives a name
        ' ending in _14_5_9. The date part is the date converted to text, with backslashes turned
        ' into hyphens on the next line.
        strFilename = "ProductPartyStatementWise_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        strFilename = Replace(strFilename, "\", "-")
        ' Both paths point into the reports folder beside the executable: ExcelFilename, a form
        ' field, adds .xls for saving, while strPath has no extension and is the PDF target.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & strFilename & ".xls"
        strPath = My.Application.Info.DirectoryPath & "\reports\" & strFilename
        Dim amt As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' Last column of each title row: 7 to match the seven heading columns, or 8 when
            ' MultiUnitBill is "Y".
            Dim colmerg As Integer = 7
            If Setting.MultiUnitBill = "Y" Then
                colmerg += 1
            End If
            column = 1
            Rowct = 1
            ' Title text goes in column 2, and colmerg is passed to FormatRow together with the
            ' Merge style.
            xlWorkSheet.Cells(Rowct, colmerg).MergeCells = True
            xlWorkSheet.Cells(Rowct, 2).Value = compname
            FormatRow(Rowct, colmerg, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 13)
            Rowct += 1
            xlWorkSheet.Cells(Rowct, colmerg).MergeCells = True
            xlWorkSheet.Cells(Rowct, 2).Value = companyadd
            FormatRow(Rowct, colmerg, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            Rowct += 1
            xlWorkSheet.Cells(Rowct, colmerg).MergeCells = True
            xlWorkSheet.Cells(Rowct, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(Rowct, colmerg, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            Rowct += 1
            xlWorkSheet.Cells(Rowct, colmerg).MergeCells = True
            ' A myReportFor of "sale" picks the sales wording; any other value gives the purchase
            ' title. Both dates are written day-month-year, e.g. 05-03-2024.
            If Me.myReportFor = "sale" Then
                xlsht = "PRODUCT / PARTY SALES STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                xlsht = "PRODUCT / PARTY PURCHASE STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            xlWorkSheet.Cells(Rowct, 2).Value = xlsht
            FormatRow(Rowct, colmerg, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            ' column is still 1 here, so the range is the single cell in column A and only that
            ' column is autofitted.
            xlWorkSheet.Range(xlWorkSheet.Cells(Rowct, column), xlWorkSheet.Cells(Rowct, 1)).EntireColumn.AutoFit()
            ' column is reset to 0 and raised before each write, so the seven headings land in
            ' columns 1 to 7.
            column = 0
            Rowct += 1
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "S.NO."
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "VCN"
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "DATE"
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlsht = "LEDGER NAME"
            xlWorkSheet.Cells(Rowct, column).Value = xlsht
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "QUANTITY"
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "RATE"
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = "AMOUNT"
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            ' Each data row adds at most one sheet row, chosen by its tp column: "main", "item"
            ' and "total" rows are written, while "line" rows and any other tp value add nothing.
            For Each drw As DataRow In repDt.Rows
                ' A "main" row is a group header: columns 1 to 3 are blank but still styled in
                ' orange-red, and billname goes in column 4 under LEDGER NAME.
                If drw("tp") = "main" Then
                    Rowct += 1
                    column = 0
                    amt = String.Empty
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.OrangeRed, Drawing.Color.White, 2)
                    amt = String.Empty
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.OrangeRed, Drawing.Color.White, 2)
                    amt = String.Empty
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.OrangeRed, Drawing.Color.White, 2)
                    amt = drw("billname")
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.OrangeRed, Drawing.Color.White, 2)
                ElseIf drw("tp") = "item" Then
                    Rowct += 1
                    column = 0
                    ' An "item" row fills all seven columns in heading order.
                    amt = drw("sno")
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    ' Mid keeps at most the first 30 characters of vcn; a shorter value is written
                    ' whole.
                    amt = Mid(drw("vcn"), 1, 30)
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    amt = drw("date")
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = drw("billname")
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    ' Val turns qty into a number, and the format uses DeciStock decimals, so with
                    ' DeciStock 3 a qty of 12.5 is written as "12.500". The cell's NumberFormat
                    ' gets the same pattern so Excel shows the same decimals.
                    amt = Format(Val(drw("qty")), "0." & New String("0", Setting.DeciStock))
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    xlWorkSheet.Cells(Rowct, column).NumberFormat = "0." & New String("0", Setting.DeciStock)
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    ' Rate is written as it comes, without a decimal format or NumberFormat.
                    amt = drw("rate") & String.Empty
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                    ' Amount uses Setting.Deci decimals; with Deci 2, a total of 1234.5 is written
                    ' as "1234.50".
                    amt = Format(Val(drw("total")), "0." & New String("0", Setting.Deci))
                    column += 1
                    xlWorkSheet.Cells(Rowct, column).Value = amt
                    xlWorkSheet.Cells(Rowct, column).NumberFormat = "0." & New String("0", Setting.Deci)
                    FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.White, 2)
                ElseIf drw("tp") <> "line" Then
                    If drw("tp") = "total" Then
                        Rowct += 1
                        ' The quantity goes in column 5 and the amount in column 7, as in the
                        ' detail rows.
                        column = 4
                        amt = Format(Val(drw("qty")), "0." & New String("0", Setting.DeciStock))
                        column += 1
                        xlWorkSheet.Cells(Rowct, column).Value = amt
                        xlWorkSheet.Cells(Rowct, column).NumberFormat = "0." & New String("0", Setting.DeciStock)
                        FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.WhiteSmoke, 3)
                        amt = String.Empty
                        column += 1
                        xlWorkSheet.Cells(Rowct, column).Value = amt
                        ' The blank RATE cell of a total row gets the integer format "0".
                        xlWorkSheet.Cells(Rowct, column).NumberFormat = "0"
                        FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.WhiteSmoke, 3)
                        amt = Format(Val(drw("total")), "0." & New String("0", Setting.Deci))
                        column += 1
                        xlWorkSheet.Cells(Rowct, column).Value = amt
                        xlWorkSheet.Cells(Rowct, column).NumberFormat = "0." & New String("0", Setting.Deci)
                        FormatRow(Rowct, column, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.WhiteSmoke, 3)
                    End If
                End If
            Next
            ' Grand totals row. The label is in column 4, totSale in 5 (QUANTITY) and totRetu in 7
            ' (AMOUNT).
            Rowct += 1
            column = 0
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = ""
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            ' Jumps from column 1 to column 3, so column 2 of the totals row is neither written
            ' nor styled.
            column += 2
            xlWorkSheet.Cells(Rowct, column).Value = ""
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            xlsht = "   Totals : "
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = xlsht
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            ' totSale and totRetu are both formatted with Setting.Deci decimals; with Deci 2, a
            ' total of 250 becomes "250.00".
            xlsht = Format(Me.totSale, "0." & New String("0", Setting.Deci))
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = xlsht
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            xlsht = String.Empty
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = xlsht
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            xlsht = Format(Me.totRetu, "0." & New String("0", Setting.Deci))
            column += 1
            xlWorkSheet.Cells(Rowct, column).Value = xlsht
            FormatRow(Rowct, column, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            ' Both totals are zeroed once written, so they start from zero for whatever fills them
            ' next.
            Me.totSale = 0 : Me.totRetu = 0
            ' Autofit runs after every row is written, so the widths fit the data as well as the
            ' headings.
            xlWorkSheet.Columns.AutoFit()
            ' Leaves two blank rows between the totals and the footer.
            Rowct += 3
            column = 0
            column += 1
            xlWorkSheet.Cells(Rowct, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(Rowct, 1).Value = "Our software: Example Soft 0100000000"
            FormatRow_Merge(Rowct, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 0, 3)
            ' Only the "excel" branch makes the Excel instance visible; in the other branches it
            ' stays hidden.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Publishes pages 1 to 10 of this sheet only, ignoring print areas, and opens the
                ' PDF afterwards; the workbook itself is not saved in this branch.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, strPath, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, To:=10, OpenAfterPublish:=True)
            Else
                ' Any value of Open other than "excel" or "pdf" saves the .xls without showing it.
                xlWorkBook.SaveAs(ExcelFilename)
                Dim pro() As Process = Process.GetProcesses
                For i = 0 To pro.Length - 1
                    If pro(i).ProcessName = "EXCEL" Then
                        pro(i).Kill()
                    End If
                Next
            End If
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' Shows the full exception text, stack trace included. The workbook is then closed
            ' without saving and the Excel instance is quit.
            MsgBox(ex.ToString)
            ' xlWorkBook is still Nothing if Workbooks.Add failed, hence the check before closing
            ' it.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            column = 0
            Rowct = 0
            ' Restores the normal cursor whether or not the export failed.
            Me.Cursor = Cursors.Default
        End Try
        ' Runs after the Try block, so the wait forms close once the export ends or its error has
        ' been shown.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
