' Builds a month-wise sale or purchase summary sheet in Excel through COM interop, using data
' already held by the form: sdt lists the parties and repDt holds the report rows. The method
' first counts the party columns from sdt, then writes four title rows and a two-row column
' header. It then walks repDt and writes one sheet row per record, choosing the layout from the
' record's "tp" value. Per-party figures are read from repDt by position, advancing one or two
' positions for each sdt row, so repDt's column order must follow sdt's row order. The open
' argument decides whether the workbook is shown, exported to PDF, or saved silently.
Imports WForms = System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' open selects the output: "excel" saves and shows Excel, "pdf" exports the sheet to PDF, and
    ''' any other value saves the .xls and quits Excel.
    ''' </summary>
    Sub reportExport_MONTHSUMMERY_Excel(ByVal open As String)
        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim acol As Integer = 0
        Dim arow As Integer = 1
        ' The name carries the report type and the current time down to the second, so exports
        ' made in different seconds get different files; two exports within the same second get
        ' the same name.
        Dim FileName As String = "MONTH WISE " & UCase(myType) & " SUMMERY From_" & Date.Now.Date & "_" & Date.Now.Hour & "_" & Date.Now.Minute & "_" & Date.Now.Second
        ' ExcelFilename is assigned rather than declared here, so the path stays visible to the
        ' rest of the form after the export. The PDF path below is built from the same name
        ' without an extension.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & FileName & ".xls"
        Dim JJPDFFilename As String = My.Application.Info.DirectoryPath & "\reports\" & FileName
        Dim xlfilepath As String = String.Empty
        Dim amount As String = String.Empty
        Dim tempamt As String = String.Empty
        Dim c As Integer = 0
        Try
            ' stax counts the per-party columns the header will need. For example, two taxed
            ' parties and one untaxed party give 2+2+1=5, and a TIN filter other than "WITHOUT TIN
            ' ONLY" adds 1 for a total of 6, so the title rows pass 7+6=13 as their last column.
            Dim stax As Integer = 0
            For Each dw As DataRow In sdt.Rows
                If Not dw("tax") = 0 Then
                    stax = stax + 2  'Two column per Tax party
                Else
                    stax = stax + 1  'One column per Name Party
                End If
            Next

            If Not txtTinNo.Text = "WITHOUT TIN ONLY" Then
                stax = stax + 1

            End If
            ' The wait cursor is restored in Finally, so it resets on both success and error.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' The workbook comes from a fresh Add, so ActiveSheet is its first sheet and all
            ' writes start from an empty grid.
            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet

            acol = 1
            arow = 1

            ' Each title row writes its text to column 2 and passes 7+stax to FormatRow as the
            ' column, so the titles line up with the width computed above.
            xlWorkSheet.Cells(arow, 7 + stax).MergeCells = True
            xlWorkSheet.Cells(arow, 2).Value = compname
            FormatRow(arow, 7 + stax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            arow = arow + 1
            xlWorkSheet.Cells(arow, 7 + stax).MergeCells = True
            xlWorkSheet.Cells(arow, 2).Value = companyadd
            FormatRow(arow, 7 + stax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            arow = arow + 1
            xlWorkSheet.Cells(arow, 7 + stax).MergeCells = True
            xlWorkSheet.Cells(arow, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(arow, 7 + stax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            arow = arow + 1
            xlWorkSheet.Cells(arow, 7 + stax).MergeCells = True
            xlWorkSheet.Cells(arow, 2).Value = "MONTH WISE " & UCase(myType) & " SUMMERY From " & repDateFrom & " To " & repDateTo
            FormatRow(arow, 7 + stax, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' acol is 1 at this point, so only the first column is autofitted here; every column
            ' is autofitted again after the data rows are written.
            xlWorkSheet.Range(xlWorkSheet.Cells(arow, acol), xlWorkSheet.Cells(arow, 1)).EntireColumn.AutoFit()

            ' The header spans two rows. "Number" above "From" and "Number" above "To" label the
            ' first and last voucher numbers, and sub-labels go in the second row at arow+1.
            acol = 0
            arow = arow + 1
            acol = acol + 1
            xlWorkSheet.Cells(arow, acol).Value = "Date"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            acol = acol + 1
            xlWorkSheet.Cells(arow, acol).Value = "Number"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            xlWorkSheet.Cells(arow + 1, acol).Value = "From"
            FormatRow(arow + 1, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)


            acol = acol + 1

            xlWorkSheet.Cells(arow, acol).Value = "Number"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlWorkSheet.Cells(arow + 1, acol).Value = "To"
            FormatRow(arow + 1, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            acol = acol + 1
            xlWorkSheet.Cells(arow, acol).Value = "Bill Value"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' A taxed party's name is merged across two columns, with "Amount" and "Tax" beneath
            ' it; an untaxed party gets one column with "Amount" only. This loop must follow the
            ' same per-row branching as the stax count and the data loops below.
            For Each dw As DataRow In sdt.Rows
                If Not dw("tax") = 0 Then
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).MergeCells = True
                    xlWorkSheet.Cells(arow, acol).Value = dw("parnam")
                    FormatRow_Merge(arow, acol, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Blue, Color.Silver, 2, acol + 1)
                Else
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = dw("parnam")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If

                xlWorkSheet.Cells(arow + 1, acol).Value = "Amount"
                FormatRow(arow + 1, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


                If Not dw("tax") = 0 Then
                    acol = acol + 1
                    xlWorkSheet.Cells(arow + 1, acol).Value = "Tax"
                    FormatRow(arow + 1, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                End If
            Next
            ' Others and Round Off come after all party columns and match the last two cells
            ' written in each data row.
            acol = acol + 1
            xlWorkSheet.Cells(arow, acol).Value = "Others"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            acol = acol + 1
            xlWorkSheet.Cells(arow, acol).Value = "Round Off"
            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' arow now points at the sub-label row. Every record branch below increments arow
            ' before writing, so the first record lands directly under the header.
            arow = arow + 1

            ' Records whose "tp" is not one of the four handled values write nothing and use no
            ' row.
            For Each row As DataRow In repDt.Rows
                xlfilepath = String.Empty
                ' A "head" record writes only its status label in column 1, which starts a group
                ' of line records.
                If row("tp") = "head" Then
                    arow = arow + 1
                    acol = 0
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("status")
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "@"
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 2)
                ElseIf row("tp") = "line" Then
                    arow = arow + 1
                    acol = 0
                    acol = acol + 1
                    ' The text format is set before the value so that Excel keeps the date and
                    ' voucher fields exactly as given instead of converting them.
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "@"
                    xlWorkSheet.Cells(arow, acol).Value = row("date")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "@"
                    xlWorkSheet.Cells(arow, acol).Value = row("vcn")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "@"
                    xlWorkSheet.Cells(arow, acol).Value = row("lname")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    acol = acol + 1
                    ' The pattern has Setting.Deci zeros after the point; for example, Deci=2
                    ' gives "#0.00", so 1234.5 displays as 1234.50.
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "#0." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(arow, acol).Value = row("total")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ' Party figures begin at repDt column index 6. With a taxed party A followed
                    ' by an untaxed party B, A's amount is read from index 6, A's tax from 7, and
                    ' B's amount from 8.
                    c = 6
                    For Each dw As DataRow In sdt.Rows

                        ' A null or zero figure is written as "-", so empty cells show a dash. Val
                        ' makes the zero test work whether the stored value is numeric or a
                        ' numeric string.
                        If Not IsDBNull(row(c)) Then
                            If Val(row(c)) <> 0 Then
                                amount = row(c)
                            Else
                                amount = "-"
                            End If
                        Else
                            amount = "-"
                        End If
                        acol = acol + 1
                        xlWorkSheet.Cells(arow, acol).NumberFormat = "#0." & New String("0", Setting.Deci)
                        xlWorkSheet.Cells(arow, acol).Value = amount
                        FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        ' amount is cleared after each write so that no earlier value can carry
                        ' into the next cell.
                        amount = String.Empty
                        c = c + 1

                        ' A tax column is read and written only for taxed parties, which keeps c
                        ' and acol in step with the header layout.
                        If Not dw("tax") = 0 Then
                            If Not IsDBNull(row(c)) Then
                                If Val(row(c)) <> 0 Then
                                    amount = row(c)
                                Else
                                    amount = "-"
                                End If
                            Else
                                amount = "-"
                            End If
                            acol = acol + 1
                            xlWorkSheet.Cells(arow, acol).NumberFormat = "#0." & New String("0", Setting.Deci)
                            xlWorkSheet.Cells(arow, acol).Value = amount
                            FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            amount = String.Empty

                            c = c + 1
                        End If

                    Next

                    ' Others and Round Off are read by name rather than by position, so they do
                    ' not depend on c.
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "#0." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(arow, acol).Value = row("others")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).NumberFormat = "#0." & New String("0", Setting.Deci)
                    xlWorkSheet.Cells(arow, acol).Value = row("roff")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf row("tp") = "headtotal" Then
                    ' A group total puts "Totals" in column 3, so the total amount falls in column
                    ' 4 under Bill Value. No number format is set on total rows, so their values
                    ' use the sheet's default format.
                    arow = arow + 1
                    acol = 3
                    xlWorkSheet.Cells(arow, acol).Value = "Totals"
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("total")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ' This uses the same index walk as line records, starting again at 6, so each
                    ' total sits under its party column.
                    c = 6
                    For Each dw As DataRow In sdt.Rows
                        If Not IsDBNull(row(c)) Then
                            If Val(row(c)) <> 0 Then
                                amount = row(c)
                            Else
                                amount = "-"
                            End If
                        Else
                            amount = "-"
                        End If
                        acol = acol + 1
                        xlWorkSheet.Cells(arow, acol).Value = amount
                        FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        amount = String.Empty
                        c = c + 1

                        If Not dw("tax") = 0 Then
                            If Not IsDBNull(row(c)) Then
                                If Val(row(c)) <> 0 Then
                                    amount = row(c)
                                Else
                                    amount = "-"
                                End If
                            Else
                                amount = "-"
                            End If
                            acol = acol + 1
                            xlWorkSheet.Cells(arow, acol).Value = amount
                            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            amount = String.Empty

                            c = c + 1
                        End If

                    Next

                    ' Others and Round Off close the total row in the same two columns used by
                    ' line records.
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("others")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("roff")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                ElseIf row("tp") = "total" Then
                    ' The grand total uses the same layout as a group total; only the label in
                    ' column 3 differs.
                    arow = arow + 1
                    acol = 3
                    xlWorkSheet.Cells(arow, acol).Value = "Grand Totals"
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("total")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ' Column positions follow the same rule as the other records: one value per
                    ' party, plus a second value for taxed parties.
                    c = 6
                    For Each dw As DataRow In sdt.Rows
                        If Not IsDBNull(row(c)) Then
                            If Val(row(c)) <> 0 Then
                                amount = row(c)
                            Else
                                amount = "-"
                            End If
                        Else
                            amount = "-"
                        End If
                        acol = acol + 1
                        xlWorkSheet.Cells(arow, acol).Value = amount
                        FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        amount = String.Empty
                        c = c + 1
                        If Not dw("tax") = 0 Then
                            If Not IsDBNull(row(c)) Then
                                If Val(row(c)) <> 0 Then
                                    amount = row(c)
                                Else
                                    amount = "-"
                                End If
                            Else
                                amount = "-"
                            End If
                            acol = acol + 1
                            xlWorkSheet.Cells(arow, acol).Value = amount
                            FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                            amount = String.Empty
                            c = c + 1
                        End If
                    Next
                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("others")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    acol = acol + 1
                    xlWorkSheet.Cells(arow, acol).Value = row("roff")
                    FormatRow(arow, acol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                End If
            Next

            ' Autofit runs after all data is written, so column widths reflect the longest value
            ' in each column.
            xlWorkSheet.Columns.AutoFit()

            ' The footer goes three rows below the last written row, which leaves two blank rows
            ' in between.
            arow = arow + 3

            acol = 0
            acol = acol + 1
            ' The footer text is set in a fixed-width font and merged across the first three
            ' columns.
            xlWorkSheet.Cells(arow, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(arow, 1).Value = "Our software: Example Soft 00000000000"
            FormatRow_Merge(arow, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' In the "excel" case the workbook is saved and Excel is left open and visible for the
            ' user to take over.
            If open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf open = "pdf" Then
                ' The arguments include document properties, ignore print areas, export pages 1 to
                ' 10, and open the PDF after publishing. The workbook itself is not saved in this
                ' branch.
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF,
    JJPDFFilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' For any other open value, the file is saved silently and Excel is closed.
                xlWorkBook.SaveAs(ExcelFilename)

                xlApp.Quit()

            End If
            ' Each COM reference is passed to releaseObject before the normal exit. Finally then
            ' clears the local variables.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
            Exit Sub
        Catch ex As System.Exception

            ' The full exception text is shown. If Excel was never made visible, the workbook is
            ' closed without saving and Excel quits, so it is not left running out of sight.
            MsgBox(ex.ToString)
            If Not xlApp.Visible Then
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            End If

        Finally
            ' Finally runs after both Exit Sub and the Catch block, so the cursor is always
            ' restored to the default.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            acol = Nothing
            arow = Nothing
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Sub
End Class
