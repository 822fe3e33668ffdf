' Builds a party-wise summary of the report data as a new Excel worksheet and then saves it as
' .xls, exports it to PDF, or saves it and closes Excel, depending on the open argument. The
' sheet's columns come from sdt: each of its rows adds one Amount column, plus a Tax column when
' its tax is nonzero. The body comes from repDt: each row's tp value picks a group heading, a
' party line, a group total or the grand total. Both tables must list those columns in the same
' order, because repDt's values are read by position starting at ordinal 6.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Public Class SalePurchaseRegisterPrintForm
    Inherits Form

    ''' <summary>
    ''' The open argument selects the output: "excel", "pdf", or any other value. The sheet is
    ''' written row by row: RowNo and ColumnNo act as a cursor that each block moves forward before
    ''' it writes.
    ''' </summary>
    Sub reportExport_PARTYSUMMERY_Excel(ByVal open As String)
        ' Starts its own Excel instance, which is hidden until the "excel" branch makes it
        ' visible; the Catch block relies on that to decide whether to close it.
        Dim xlApp As New Excel.Application
        Dim xlWb As Excel.Workbook = Nothing
        Dim xlWs As Excel.Worksheet = Nothing
        Dim ColumnNo As Integer = 0
        Dim RowNo As Integer = 1

        ' The name carries the upper-cased report type and the current date, hour, minute and
        ' second, so exports made in different seconds get different names.
        Dim filename As String = "PARTY WISE " + UCase(myType) + " SUMMERY From_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is stored at class level rather than locally; the PDF path has no
        ' extension of its own.
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" & filename & ".xls"
        Dim pdfPATH As String = My.Application.Info.DirectoryPath + "\reports\" & filename
        Dim wsname As String = String.Empty
        Dim value As String = String.Empty
        Try
            ' The width of the title rows is worked out before anything is written. Six base
            ' columns (S.No., Party Name, City, Bill Value, Others, Round Off), plus one or two
            ' per sdt row, plus a TIN column. For example, if sdt has one taxed row and one
            ' untaxed row and TIN is shown, the width is 6 + 2 + 1 + 1 = 10.
            Dim TotalColumn As Integer = 6
            For Each dr As DataRow In sdt.Rows
                If dr("tax") <> 0 Then
                    TotalColumn = TotalColumn + 2
                Else
                    TotalColumn = TotalColumn + 1
                End If
            Next

            ' The TIN column is dropped only when the text box holds exactly "WITHOUT TIN ONLY".
            ' The same test is repeated for the header, the party lines and the total rows, and
            ' all of them must agree or the columns shift.
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                TotalColumn = TotalColumn + 1
            End If


            ' Shows the wait cursor while Excel is driven; the Finally block restores it on every
            ' path.
            Me.Cursor = Cursors.WaitCursor
            xlWb = xlApp.Workbooks.Add
            xlWs = xlWb.ActiveSheet

            ColumnNo = 1
            RowNo = 1

            ' Rows 1 to 4 hold the company name, the two address lines and the report title with
            ' its date range. Each is written to column 2 and styled across TotalColumn.
            xlWs.Cells(RowNo, TotalColumn).MergeCells = True
            xlWs.Cells(RowNo, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(RowNo, TotalColumn, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            RowNo = RowNo + 1
            xlWs.Cells(RowNo, TotalColumn).MergeCells = True
            xlWs.Cells(RowNo, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(RowNo, TotalColumn, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowNo = RowNo + 1
            xlWs.Cells(RowNo, TotalColumn).MergeCells = True
            xlWs.Cells(RowNo, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(RowNo, TotalColumn, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowNo = RowNo + 1
            xlWs.Cells(RowNo, TotalColumn).MergeCells = True
            xlWs.Cells(RowNo, 2).Value = "PARTY WISE " + UCase(myType) + " SUMMERY From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(RowNo, TotalColumn, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            CType(xlWs, Excel._Worksheet).Range(xlWs.Cells(RowNo, ColumnNo), xlWs.Cells(RowNo, 1)).EntireColumn.AutoFit()

            ' The column header row starts at row 5. ColumnNo is reset to 0 so that each block can
            ' increment it before writing.
            ColumnNo = 0
            RowNo = RowNo + 1


            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "S.No."
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "Party Name"
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)


            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "City"
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                ColumnNo = ColumnNo + 1
                xlWs.Cells(RowNo, ColumnNo).Value = "TIN No."
                SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "Bill Value"
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' For each sdt row, the name of the matching party goes in the header row. "Amount"
            ' goes one row below it, and "Tax" goes in the next column when the tax is nonzero. A
            ' taxed party's heading is merged toward ColumnNo + 1, the column that will hold its
            ' Tax label.
            For Each dr As DataRow In sdt.Rows
                If dr("tax") <> 0 Then
                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).MergeCells = True
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("parnam")
                    SharedExport.FormatRow_Merge(RowNo, ColumnNo, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.Silver, 2, ColumnNo + 1)
                Else
                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("parnam")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If

                xlWs.Cells(RowNo + 1, ColumnNo).Value = "Amount"
                SharedExport.FormatRow(RowNo + 1, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                If dr("tax") <> 0 Then
                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo + 1, ColumnNo).Value = "Tax"
                    SharedExport.FormatRow(RowNo + 1, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
            Next

            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "Others"
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, ColumnNo).Value = "Round Off"
            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Moves to the Amount/Tax label row (row 6). Each body row increments RowNo before it
            ' writes, so data starts at row 7.
            RowNo = RowNo + 1

            ' spno is the serial number shown for party lines only. It is not reset at group
            ' headings, so numbering runs through the whole report.
            Dim spno As Integer = 1

            For Each dr As DataRow In repDt.Rows
                value = String.Empty

                ' Each repDt row is dispatched on tp. Any other tp value writes nothing and leaves
                ' RowNo unchanged.
                If dr("tp") = "head" Then
                    RowNo = RowNo + 1
                    ColumnNo = 0
                    ColumnNo = ColumnNo + 1

                    ' A group heading writes only its status text, in column 1 with text format,
                    ' and leaves the rest of the row empty.
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("status")
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "@"
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)


                ElseIf dr("tp") = "line" Then

                    RowNo = RowNo + 1
                    ColumnNo = 0
                    ColumnNo = ColumnNo + 1

                    ' The serial number is written as a value but formatted as text, as are the
                    ' name, city and TIN that follow.
                    xlWs.Cells(RowNo, ColumnNo).Value = spno
                    spno = spno + 1
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "@"
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("lname")
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "@"
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("city")
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "@"
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = dr("tin")
                        xlWs.Cells(RowNo, ColumnNo).NumberFormat = "@"
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If
                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("total")
                    ' The format has Setting.Deci zeros after the point. For example, Deci = 2
                    ' gives "#0.00".
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Reads the per-party values by ordinal from 6 onward. One column is read for
                    ' each sdt row, and a second one when that row's tax is nonzero. With sdt rows
                    ' A (taxed) and B (untaxed), dr(6) is A's amount, dr(7) is A's tax and dr(8)
                    ' is B's amount.
                    Dim j As Integer = 6
                    For Each dtr As DataRow In sdt.Rows

                        ' A null value or a value that Val reads as zero is shown as "-" instead
                        ' of a number.
                        If Not IsDBNull(dr(j)) Then
                            If Val(dr(j)) <> 0 Then
                                value = dr(j)
                            Else
                                value = "-"
                            End If
                        Else
                            value = "-"
                        End If

                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = value
                        xlWs.Cells(RowNo, ColumnNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        ' value is cleared after each write so that the Tax branch cannot reuse
                        ' the amount just written.
                        value = String.Empty
                        j = j + 1
                        ' The tax test uses the sdt row (dtr) rather than the repDt row. This
                        ' keeps the body columns in step with the Amount/Tax headers written
                        ' above.
                        If dtr("tax") <> 0 Then

                            If Not IsDBNull(dr(j)) Then
                                If Val(dr(j)) <> 0 Then
                                    value = dr(j)
                                Else
                                    value = "-"
                                End If
                            Else
                                value = "-"
                            End If

                            ColumnNo = ColumnNo + 1
                            xlWs.Cells(RowNo, ColumnNo).Value = value
                            xlWs.Cells(RowNo, ColumnNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            value = String.Empty
                            j = j + 1
                        End If

                    Next

                    ' Others and Round Off always come last, after all per-party columns, matching
                    ' the header order.
                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("others")
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("roff")
                    xlWs.Cells(RowNo, ColumnNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf dr("tp") = "headtotal" Then

                    ' Starting at column 3 puts the "Totals" label directly left of Bill Value: in
                    ' column 4 (TIN) when TIN is shown, or in column 3 (City) when it is not.
                    RowNo = RowNo + 1
                    ColumnNo = 3
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = "Totals"
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Else
                        xlWs.Cells(RowNo, ColumnNo).Value = "Totals"
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("total")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The same positional walk as for party lines, but total cells get no number
                    ' format and use heading styles.
                    Dim j As Integer = 6

                    For Each dtr As DataRow In sdt.Rows

                        If Not IsDBNull(dr(j)) Then
                            If Val(dr(j)) <> 0 Then
                                value = dr(j)
                            Else
                                value = "-"
                            End If
                        Else
                            value = "-"
                        End If
                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = value
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        value = String.Empty
                        j = j + 1
                        If dtr("tax") <> 0 Then

                            If Not IsDBNull(dr(j)) Then
                                If Val(dr(j)) <> 0 Then
                                    value = dr(j)
                                Else
                                    value = "-"
                                End If
                            Else
                                value = "-"
                            End If

                            ColumnNo = ColumnNo + 1
                            xlWs.Cells(RowNo, ColumnNo).Value = value
                            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            value = String.Empty
                            j = j + 1
                        End If

                    Next

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("others")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("roff")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf dr("tp") = "total" Then
                    ' The grand total row mirrors the group total layout, with only a different
                    ' label.
                    RowNo = RowNo + 1
                    ColumnNo = 3
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = "Grand Totals"
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Else
                        xlWs.Cells(RowNo, ColumnNo).Value = "Grand Totals"
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("total")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The index is reset to 6 for this row so that it lines up with the header
                    ' columns again.
                    Dim j As Integer = 6

                    For Each dtr As DataRow In sdt.Rows

                        If Not IsDBNull(dr(j)) Then
                            If Val(dr(j)) <> 0 Then
                                value = dr(j)
                            Else
                                value = "-"
                            End If
                        Else
                            value = "-"
                        End If

                        ColumnNo = ColumnNo + 1
                        xlWs.Cells(RowNo, ColumnNo).Value = value
                        SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        value = String.Empty
                        j = j + 1
                        If dtr("tax") <> 0 Then

                            If Not IsDBNull(dr(j)) Then
                                If Val(dr(j)) <> 0 Then
                                    value = dr(j)
                                Else
                                    value = "-"
                                End If
                            Else
                                value = "-"
                            End If

                            ColumnNo = ColumnNo + 1
                            xlWs.Cells(RowNo, ColumnNo).Value = value
                            SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            value = String.Empty
                            j = j + 1
                        End If

                    Next

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("others")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ColumnNo = ColumnNo + 1
                    xlWs.Cells(RowNo, ColumnNo).Value = dr("roff")
                    SharedExport.FormatRow(RowNo, ColumnNo, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next


            ' Widths are fitted to the report body before the footer is added, so the footer text
            ' does not widen column 1.
            CType(xlWs, Excel._Worksheet).Columns.AutoFit()

            ' The footer goes three rows below the last body row, in Courier New, merged toward
            ' column 3.
            RowNo = RowNo + 3
            ColumnNo = 0
            ColumnNo = ColumnNo + 1
            xlWs.Cells(RowNo, 1).FONT.Name = "Courier New"
            xlWs.Cells(RowNo, 1).Value = "Our software: Example ERP 555-0100"
            SharedExport.FormatRow_Merge(RowNo, 1, xlWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' "excel" saves the workbook and hands the visible Excel window to the user, leaving
            ' it open.
            If open = "excel" Then
                xlWb.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf open = "pdf" Then
                ' Exports the sheet to PDF at minimum quality for pages 1 to 10. It includes
                ' document properties, ignores print areas and opens the file once it is written.
                ' Nothing is saved as .xls here.
                xlWs.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfPATH, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else

                ' Any other value of open saves the .xls and then quits the Excel started here.
                xlWb.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If


            ' The Excel, workbook and sheet objects are passed to releaseObject only after the
            ' output step has finished.
            releaseObject(xlApp)
            releaseObject(xlWb)
            releaseObject(xlWs)

        Catch ex As Exception
            ' Shows the full exception text. If Excel was never made visible, the workbook is
            ' closed without saving and Excel is quit, so no hidden instance stays running.
            MsgBox(ex.ToString)
            If Not xlApp.Visible Then
                If xlWb IsNot Nothing Then xlWb.Close(False)
                xlApp.Quit()
            End If
        Finally
            ' Clears the local references and restores the normal cursor whether the export
            ' succeeded or failed.
            xlApp = Nothing
            xlWb = Nothing
            xlWs = Nothing
            ColumnNo = Nothing
            RowNo = Nothing
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
