' Builds a date-wise sale or purchase summary as an Excel worksheet through Office COM automation,
' then saves it, shows it, or exports it to PDF. Column layout comes from the form's sdt table:
' each sdt row becomes one column when its "tax" value is zero and two columns (Amount and Tax)
' otherwise. Body rows come from repDt, and each row's "tp" value picks how it is written. Both
' tables, myType, the report dates, setting.Deci and txtTinNo must be set before the call. The TIN
' column appears only when txtTinNo does not hold the exact text "WITHOUT TIN ONLY".
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json.Linq
Imports WelsaVel.TaxProEInvoice.API
Imports CaldaTro

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits Form

    ''' <summary>
    ''' The open argument picks the output: "excel" saves the file and leaves Excel visible, "pdf"
    ''' exports the sheet to PDF, and any other value saves the .xls and quits Excel. Headings take
    ''' two sheet rows, and data rows start after the second heading row.
    ''' </summary>
    Sub reportExport_DATESUMMERY_Excel(open As String)
        Dim xlApp As Excel.Application = New Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet

        Dim index As Integer = 0

        Dim row As Integer = 1
        ' The time stamp goes down to the second, so exports started in different seconds get
        ' different names under the reports folder.
        Dim fn = "DATE WISE " & UCase(myType) & " SUMMERY from_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a form-level field, so its value is still readable after this method
        ' returns.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fn & ".xls"

        ' No extension is given here; the PDF export names the file from this base path.
        Dim PDFFilename = My.Application.Info.DirectoryPath & "\reports\" & fn

        Try
            ' Counts the columns after the fixed ones. Example: two sdt rows, one taxed and one
            ' untaxed, give 2 + 1 = 3, and 4 with the TIN column. With the fixed Date, From, To,
            ' Station, Bill Value, Others and Round Off columns, 7 + tax is then the last column
            ' of the sheet.
            Dim tax As Integer = 0
            For Each taxRow As DataRow In sdt.Rows
                If taxRow("tax") <> 0 Then
                    tax += 2
                Else
                    tax += 1
                End If
            Next
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then tax += 1

            ' The wait cursor is always put back in the Finally block, even when the export fails.
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet

            index = 1
            row = 1

            ' Each of the four title rows stores its text in column 2 and formats the row up to
            ' the last column (7 + tax), so the titles span the full report width.
            xlWorkSheet.Cells(row, 7 + tax).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.compname
            FormatRow(row, 7 + tax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            row = row + 1
            xlWorkSheet.Cells(row, 7 + tax).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyadd
            FormatRow(row, 7 + tax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row = row + 1
            xlWorkSheet.Cells(row, 7 + tax).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(row, 7 + tax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row = row + 1
            xlWorkSheet.Cells(row, 7 + tax).MergeCells = True
            xlWorkSheet.Cells(row, 2).Value = "DATE WISE " & UCase(myType) & " SUMMERY From " & repDateFrom & " To " & repDateTo
            FormatRow(row, 7 + tax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' index is 1 here, so this range is only column 1, and the column is fitted to what it
            ' holds so far. The AutoFit after the data loop fits every column again.
            xlWorkSheet.Range(xlWorkSheet.Cells(row, index), xlWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()

            ' The column headings use two rows: main captions on the current row and sub-captions
            ' (From, To, Amount, Tax) on the row below. index is reset so the captions start again
            ' at column 1.
            index = 0
            row = row + 1
            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Date"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Number"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            ' The two Number columns share a caption and differ only by the From and To
            ' sub-captions on the row below.
            xlWorkSheet.Cells(row + 1, index).Value = "From"
            FormatRow(row + 1, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Number"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlWorkSheet.Cells(row + 1, index).Value = "To"
            FormatRow(row + 1, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Station"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The same text test appears in the column count, the headings, each line row and both
            ' total rows. If the test changes in one place, every place must change, or columns
            ' will shift against their headings.
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                index = index + 1
                xlWorkSheet.Cells(row, index).Value = "TIN No."
                FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Bill Value"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Dim dr As DataRow
            ' Walks sdt in the same order that the data loops use later. A taxed entry's caption
            ' is merged across index and index + 1, so it sits over both its Amount and Tax
            ' columns.
            For Each dr In sdt.Rows
                If dr("tax") <> 0 Then
                    index = index + 1
                    xlWorkSheet.Cells(row, index).MergeCells = True
                    xlWorkSheet.Cells(row, index).Value = dr("parnam")
                    FormatRow_Merge(row, index, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.Silver, 2, index + 1)
                Else
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("parnam")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
                ' Amount always goes under the caption's first column. Only taxed entries add the
                ' Tax column beside it.
                xlWorkSheet.Cells(row + 1, index).Value = "Amount"
                FormatRow(row + 1, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                If dr("tax") <> 0 Then
                    index = index + 1
                    xlWorkSheet.Cells(row + 1, index).Value = "Tax"
                    FormatRow(row + 1, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
            Next
            ' Others and Round Off are always the last two columns, which is why the fixed part of
            ' the width counts as 7.
            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Others"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            index = index + 1
            xlWorkSheet.Cells(row, index).Value = "Round Off"
            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Moves row onto the sub-caption row. Each repDt branch then adds one before writing,
            ' so the first body row lands just below the headings.
            row = row + 1
            ' Each repDt row is handled by its "tp" value. Rows whose "tp" is none of head, line,
            ' headtotal or total write nothing and take no sheet row.
            For Each dr In repDt.Rows
                Dim pr As String = String.Empty

                ' A "head" row writes only its status text in column 1, stored as text.
                If dr("tp") = "head" Then
                    row = row + 1
                    index = 0
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("status")
                    xlWorkSheet.Cells(row, index).NumberFormat = "@"
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)
                ElseIf dr("tp") = "line" Then
                    row = row + 1
                    index = 0
                    index = index + 1
                    ' The text format is set before the date string is written, so Excel keeps the
                    ' string as written instead of turning it into a date value.
                    xlWorkSheet.Cells(row, index).NumberFormat = "@"
                    xlWorkSheet.Cells(row, index).Value = dr("date").ToString()
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("vcn")
                    xlWorkSheet.Cells(row, index).NumberFormat = "@"
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("lname")
                    xlWorkSheet.Cells(row, index).NumberFormat = "@"
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("city")
                    xlWorkSheet.Cells(row, index).NumberFormat = "@"
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = dr("tin")
                        xlWorkSheet.Cells(row, index).NumberFormat = "@"
                        FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    End If
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("total")

                    ' Builds the number format from setting.Deci. For example, Deci = 2 gives
                    ' "#0.00", and Deci = 0 gives "#0.", which shows whole numbers.
                    xlWorkSheet.Cells(row, index).NumberFormat = "#0." + New String("0", setting.Deci)
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                    ' repDt's amount columns start at ordinal 6 and follow sdt's order: one column
                    ' for an untaxed entry and two (amount, then tax) for a taxed one. Example:
                    ' sdt [taxed, untaxed] reads ordinals 6 and 7 for the first entry and 8 for
                    ' the second.
                    Dim i As Integer = 6
                    For Each drv As DataRow In sdt.Rows
                        ' A DBNull value, or one that Val reads as zero (including non-numeric
                        ' text), is shown as "-" instead of a number.
                        If Not IsDBNull(dr(i)) Then
                            If Val(dr(i)) <> 0 Then
                                pr = dr(i)
                            Else
                                pr = "-"
                            End If
                        Else
                            pr = "-"
                        End If
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = pr
                        xlWorkSheet.Cells(row, index).NumberFormat = "#0." + New String("0", setting.Deci)
                        FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        pr = String.Empty

                        ' i moves past the amount column. Only a taxed sdt entry then reads its
                        ' tax at the next ordinal, which keeps i in step with the layout built by
                        ' the heading loop.
                        i = i + 1
                        If drv("tax") <> 0 Then
                            If Not IsDBNull(dr(i)) Then
                                If Val(dr(i)) <> 0 Then
                                    pr = dr(i)
                                Else
                                    pr = "-"
                                End If
                            Else
                                pr = "-"
                            End If
                            index = index + 1
                            xlWorkSheet.Cells(row, index).Value = pr
                            xlWorkSheet.Cells(row, index).NumberFormat = "#0." + New String("0", setting.Deci)
                            FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            pr = String.Empty

                            i = i + 1
                        End If
                    Next

                    ' Others and Round Off come from named columns, not ordinals, so they do not
                    ' depend on how far i has moved.
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("others")
                    xlWorkSheet.Cells(row, index).NumberFormat = "#0." + New String("0", setting.Deci)
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("roff")
                    xlWorkSheet.Cells(row, index).NumberFormat = "#0." + New String("0", setting.Deci)
                    FormatRow(row, index, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf dr("tp") = "headtotal" Then
                    row = row + 1
                    index = 4
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = "Totals"
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Else
                        xlWorkSheet.Cells(row, index).Value = "Totals"
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("total")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Uses the same ordinal walk as a line row, but total rows set no number
                    ' format, so their cells keep Excel's default display.
                    Dim i As Integer = 6
                    For Each drv As DataRow In sdt.Rows
                        If Not IsDBNull(dr(i)) Then
                            If Val(dr(i)) <> 0 Then
                                pr = dr(i)
                            Else
                                pr = "-"
                            End If
                        Else
                            pr = "-"
                        End If
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = pr
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        pr = String.Empty

                        i = i + 1
                        If drv("tax") <> 0 Then
                            If Not IsDBNull(dr(i)) Then
                                If Val(dr(i)) <> 0 Then
                                    pr = dr(i)
                                Else
                                    pr = "-"
                                End If
                            Else
                                pr = "-"
                            End If
                            index = index + 1
                            xlWorkSheet.Cells(row, index).Value = pr
                            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            pr = String.Empty
                            i = i + 1
                        End If
                    Next
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("others")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("roff")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf dr("tp") = "total" Then
                    row = row + 1
                    index = 4
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = "Grand Totals"
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Else
                        xlWorkSheet.Cells(row, index).Value = "Grand Totals"
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If

                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("total")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    Dim i As Integer = 6
                    For Each drv As DataRow In sdt.Rows
                        If Not IsDBNull(dr(i)) Then
                            If Val(dr(i)) <> 0 Then
                                pr = dr(i)
                            Else
                                pr = "-"
                            End If
                        Else
                            pr = "-"
                        End If
                        index = index + 1
                        xlWorkSheet.Cells(row, index).Value = pr
                        FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        pr = String.Empty

                        i = i + 1
                        If drv("tax") <> 0 Then
                            If Not IsDBNull(dr(i)) Then
                                If Val(dr(i)) <> 0 Then
                                    pr = dr(i)
                                Else
                                    pr = "-"
                                End If
                            Else
                                pr = "-"
                            End If
                            index = index + 1
                            xlWorkSheet.Cells(row, index).Value = pr
                            FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            pr = String.Empty

                            i = i + 1
                        End If
                    Next
                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("others")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    index = index + 1
                    xlWorkSheet.Cells(row, index).Value = dr("roff")
                    FormatRow(row, index, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next
            ' Fits every used column once all rows are written, so the widths match the longest
            ' value in each column.
            xlWorkSheet.Columns.AutoFit

            ' Leaves two empty rows after the last body row, then writes a footer line formatted
            ' as a merge from column 1 through column 3.
            row = row + 1 + 2
            index = 0
            index = index + 1
            xlWorkSheet.Cells(row, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(row, 1).Value = "Our software: Sample Systems 09000000000"
            FormatRow_Merge(row, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Only the "excel" branch leaves Excel visible. The Catch block uses that to decide
            ' whether to close and quit.
            If open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf open = "pdf" Then
                ' Exports pages 1 through 10 of the sheet at minimum quality, ignoring print
                ' areas, and opens the PDF once it is published.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFFilename, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any other value of open saves the .xls and quits Excel without showing it.
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If
            ' Hands the COM objects to the form's releaseObject helper, which takes each object in
            ' turn.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
            If Not xlApp.Visible Then
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            End If
        Finally
            ' Clears the local references and puts back the default cursor on every path, success
            ' or failure.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            index = Nothing
            row = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
