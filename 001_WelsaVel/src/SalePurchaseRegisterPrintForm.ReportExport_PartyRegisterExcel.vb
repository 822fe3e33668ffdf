' Writes a party-wise sale or purchase register into a new Excel workbook through Office Interop.
' Depending on the open argument, it then saves the workbook as .xls, shows it, or exports it to
' PDF. The form's sdt table sets the middle columns: each of its rows adds one column, or two
' (Amount and Tax) when its tax field is nonzero. These sit between the fixed Date, Number and
' Bill Value columns and the closing Others and Round Off columns. The body walks repDt in order
' and switches on its tp field to write section headings, party headings, bill lines, party totals
' and grand totals. The per-sdt values in repDt are read by position from ordinal 6, so both
' tables must list the tax columns in the same order.
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits Form

    ''' <summary>
    ''' open chooses the output. "excel" saves the .xls and makes Excel visible. "pdf" exports a PDF
    ''' and does not save the workbook. Any other value saves the .xls and quits Excel.
    ''' </summary>
    Sub reportExport_PARTYREGISTER_Excel(ByVal open As String)
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Dim col As Integer = 0
        Dim Row As Integer = 1
        ' The hour, minute and second in the name keep exports made in different seconds from
        ' overwriting each other. Now.Date is turned into text using the current culture's date
        ' format.
        Dim FName = "PARTY WISE " & UCase(myType) & " REGISTER From_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' The .xls goes into a reports folder under the application's directory and is kept in the
        ' form's ExcelFilename.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports" & "\" & FName & ".xls"

        Dim ExcelFilenamePdf As String = My.Application.Info.DirectoryPath & "\reports" & "\" & FName 'extension auto attached
        Dim tLine As String = String.Empty

        Try

            ' lastCol counts the four fixed columns plus each sdt column's width. Example: two sdt
            ' rows with tax 5 and 0 give 4 + 2 + 1 = 7, and the TIN check below can add one more,
            ' giving 8.
            Dim lastCol As Integer = 4
            For Each row1 As DataRow In sdt.Rows
                If row1("tax") <> 0 Then
                    lastCol += 2
                Else
                    lastCol += 1
                End If
            Next
            ' Any TIN filter text other than "WITHOUT TIN ONLY" widens the title span by one
            ' column.
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then lastCol += 1
            ' The wait cursor is reset to the default in Finally, whether the export succeeds or
            ' fails.
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet

            col = 1
            Row = 1

            xlWorkSheet.Cells(Row, lastCol).MergeCells = True
            ' Each title line puts its text in column 2. It passes lastCol, not column 2, to
            ' FormatRow with the Merge style, so the title formatting follows the table width
            ' computed above.
            xlWorkSheet.Cells(Row, 2).Value = CompName
            FormatRow(Row, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            Row += 1

            xlWorkSheet.Cells(Row, lastCol).MergeCells = True
            xlWorkSheet.Cells(Row, 2).Value = companyadd
            FormatRow(Row, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row += 1

            xlWorkSheet.Cells(Row, lastCol).MergeCells = True
            xlWorkSheet.Cells(Row, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(Row, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row += 1

            xlWorkSheet.Cells(Row, lastCol).MergeCells = True
            ' The title repeats the register type and the form's report date range.
            xlWorkSheet.Cells(Row, 2).Value = "PARTY WISE " & UCase(myType) & " REGISTER From " & repDateFrom & " To " & repDateTo
            FormatRow(Row, lastCol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' col and Row are both 1 here, so only column 1 is auto-fitted at this point. The
            ' whole sheet is fitted again after the data.
            xlWorkSheet.Range(xlWorkSheet.Cells(Row, col), xlWorkSheet.Cells(Row, 1)).EntireColumn.AutoFit()
            '''''''''''''header portion end
            col = 0
            ' Column headings start on row 5. Party names go on this row, and their Amount and Tax
            ' labels go on the row below.
            Row += 1

            '======== Bill Details Start =========

            col += 1
            xlWorkSheet.Cells(Row, col).Value = "Date"
            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            col += 1
            xlWorkSheet.Cells(Row, col).Value = "Number"
            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            col += 1
            xlWorkSheet.Cells(Row, col).Value = "Bill Value"
            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The loop advances col in the same order and by the same widths as the lastCol count.
            ' With the example above, the taxed party takes columns 4–5, the untaxed one takes 6,
            ' Others is 7 and Round Off is 8.
            For Each row1 As DataRow In sdt.Rows
                If row1("tax") <> 0 Then
                    col += 1
                    xlWorkSheet.Cells(Row, col).MergeCells = True
                    xlWorkSheet.Cells(Row, col).Value = row1("parnam")
                    ' A taxed party's name is formatted with col + 1 as the last argument,
                    ' covering both the Amount and Tax columns beneath it.
                    FormatRow_Merge(Row, col, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.Silver, 2, col + 1)


                Else
                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("parnam")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                End If
                ' Every party gets an Amount label under its first column. A Tax label is added
                ' next to it only when the party's tax is nonzero.
                xlWorkSheet.Cells(Row + 1, col).Value = "Amount"
                FormatRow(Row + 1, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                If row1("tax") <> 0 Then
                    col += 1

                    xlWorkSheet.Cells(Row + 1, col).Value = "Tax"
                    FormatRow(Row + 1, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
            Next

            col += 1
            xlWorkSheet.Cells(Row, col).Value = "Others"
            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            xlWorkSheet.Cells(Row, col).Value = "Round Off"
            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            '======== Bill Details End =========

            Row += 1
            ' Row still points at the heading row here. Each tp branch moves Row forward before
            ' writing, so the first body row lands below the Amount/Tax labels. Rows with any
            ' other tp value are skipped.
            For Each row1 As DataRow In repDt.Rows
                tLine = String.Empty

                ' A "head" row writes only its status text into column 1, as text.
                If row1("tp") = "head" Then
                    Row += 1
                    col = 0
                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("status")
                    ' The "@" format marks the cell as text.
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)

                ElseIf row1("tp") = "head1" Then
                    ' A "head1" row skips one blank row. It then writes the party's name, city and
                    ' TIN into columns 1 to 3.
                    Row += 2
                    col = 0

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("lname")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("city")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)


                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("tin")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)

                ElseIf row1("tp") = "line" Then
                    Row += 1
                    col = 0

                    col += 1
                    ' The text format is set before the date is written, so Excel keeps the date
                    ' string as typed instead of converting it to a date serial.
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    xlWorkSheet.Cells(Row, col).Value = row1("date")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("vcn")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "@"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("total")
                    ' The number format has as many zero decimals as Setting.Deci. For example,
                    ' Deci = 2 gives "#0.00".
                    xlWorkSheet.Cells(Row, col).NumberFormat = "#0." & New String("0", Setting.Deci)
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Ordinal 6 of repDt is the first per-party value. Each sdt row reads one
                    ' position for its amount, and a second for its tax when its tax is nonzero.
                    ' Example: taxed, then untaxed, reads ordinals 6 and 7, then 8.
                    Dim lastColh As Integer = 6
                    For Each row3 As DataRow In sdt.Rows
                        ' A null value, or one that Val reads as zero (including non-numeric
                        ' text), is shown as "-" so that empty amounts stand out from real
                        ' figures.
                        If Not IsDBNull(row1(lastColh)) Then
                            If Val(row1(lastColh)) <> 0 Then
                                tLine = row1(lastColh)
                            Else
                                tLine = "-"
                            End If
                        Else
                            tLine = "-"
                        End If
                        col += 1
                        xlWorkSheet.Cells(Row, col).Value = tLine
                        xlWorkSheet.Cells(Row, col).NumberFormat = "#0." & New String("0", Setting.Deci)
                        FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        tLine = String.Empty
                        lastColh += 1
                        ' Checking the sdt row's tax here, as the heading loop did, keeps the data
                        ' columns lined up with the Amount and Tax headings.
                        If row3("tax") <> 0 Then

                            If Not IsDBNull(row1(lastColh)) Then
                                If Val(row1(lastColh)) <> 0 Then
                                    tLine = row1(lastColh)
                                Else
                                    tLine = "-"
                                End If
                            Else
                                tLine = "-"
                            End If
                            col += 1
                            xlWorkSheet.Cells(Row, col).Value = tLine
                            xlWorkSheet.Cells(Row, col).NumberFormat = "#0." & New String("0", Setting.Deci)
                            FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            tLine = String.Empty
                            lastColh += 1
                        End If
                    Next
                    col += 1
                    ' Others and Round Off always fill the last two columns after the party
                    ' values, matching their headings.
                    xlWorkSheet.Cells(Row, col).Value = row1("others")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "#0." & New String("0", Setting.Deci)
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("roff")
                    xlWorkSheet.Cells(Row, col).NumberFormat = "#0." & New String("0", Setting.Deci)
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf row1("tp") = "headtotal1" Then
                    ' col starts at 1, so "Totals" lands in column 2 (under Number) and the total
                    ' lands in column 3 (under Bill Value). Column 1 stays empty.
                    Row += 1
                    col = 1

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = "Totals"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("total")
                    ' Total rows get no decimal number format, unlike bill lines, so Excel shows
                    ' these values in its default format.
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The total row reads its party values from the same ordinals as a bill line,
                    ' so it must use the same repDt column layout.
                    Dim lastColh As Integer = 6
                    For Each row3 As DataRow In sdt.Rows
                        If Not IsDBNull(row1(lastColh)) Then
                            If Val(row1(lastColh)) <> 0 Then
                                tLine = row1(lastColh)
                            Else
                                tLine = "-"
                            End If
                        Else
                            tLine = "-"
                        End If
                        col += 1
                        xlWorkSheet.Cells(Row, col).Value = tLine
                        FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        tLine = String.Empty
                        lastColh += 1
                        If row3("tax") <> 0 Then

                            If Not IsDBNull(row1(lastColh)) Then
                                If Val(row1(lastColh)) <> 0 Then
                                    tLine = row1(lastColh)
                                Else
                                    tLine = "-"
                                End If
                            Else
                                tLine = "-"
                            End If
                            col += 1
                            xlWorkSheet.Cells(Row, col).Value = tLine
                            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                            tLine = String.Empty
                            lastColh += 1
                        End If
                    Next
                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("others")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("roff")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                ElseIf row1("tp") = "total" Then
                    ' The grand total row uses the same layout as the party totals, with the label
                    ' "Grand Totals" in column 2.
                    Row += 1
                    col = 1

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = "Grand Totals"
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("total")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The ordinal walk restarts at 6 for each row, so every row type reads the
                    ' party values from the same positions.
                    Dim lastColh As Integer = 6
                    For Each row3 As DataRow In sdt.Rows
                        If Not IsDBNull(row1(lastColh)) Then
                            If Val(row1(lastColh)) <> 0 Then
                                tLine = row1(lastColh)
                            Else
                                tLine = "-"
                            End If
                        Else
                            tLine = "-"
                        End If
                        col += 1
                        xlWorkSheet.Cells(Row, col).Value = tLine
                        FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        tLine = String.Empty
                        lastColh += 1
                        If row3("tax") <> 0 Then

                            If Not IsDBNull(row1(lastColh)) Then
                                If Val(row1(lastColh)) <> 0 Then
                                    tLine = row1(lastColh)
                                Else
                                    tLine = "-"
                                End If
                            Else
                                tLine = "-"
                            End If
                            col += 1
                            xlWorkSheet.Cells(Row, col).Value = tLine
                            FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                            tLine = String.Empty
                            lastColh += 1
                        End If
                    Next

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("others")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col += 1
                    xlWorkSheet.Cells(Row, col).Value = row1("roff")
                    FormatRow(Row, col, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next

            ' All columns are fitted after the body is written, so widths reflect the longest
            ' value in each column, not just the headings.
            xlWorkSheet.Columns.AutoFit() 'autofits whole column

            ' The footer sits three rows below the last written row. It is merged across columns 1
            ' to 3 by the last argument of FormatRow_Merge.
            Row += 3
            col = 0
            col += 1
            ' The footer cell uses the Courier New font.
            xlWorkSheet.Cells(Row, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(Row, 1).Value = "Our software: Sample Suite 0000000000"
            FormatRow_Merge(Row, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ''=================================================

            If open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf open = "pdf" Then
                ' The PDF covers pages 1 to 10 only, ignores print areas and opens once it is
                ' published. The workbook is not saved under ExcelFilename on this path.
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, ExcelFilenamePdf, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' This path writes the .xls file and then closes Excel without showing it.
                xlWorkBook.SaveAs(ExcelFilename)

                xlApp.Quit()
            End If
            ' Release the Excel objects
            releaseObject(xlApp)
            ' releaseObject is called for the application, workbook and sheet, in that order, once
            ' output is finished.
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' The full exception text is shown to the user.
            MsgBox(ex.ToString)
            ' Excel is closed only when it is not visible, so a workbook already shown to the user
            ' stays open. Any workbook that was created is closed without saving before Excel
            ' quits.
            If Not xlApp.Visible Then
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            End If
        Finally
            ' Clearing the Interop references and the counters here runs on both success and
            ' failure.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            col = 0
            Row = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
