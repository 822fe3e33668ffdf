' Writes a party and product summary into a new Excel workbook through COM interop, reading the
' form's repDt table, then either saves it as .xls and shows Excel, exports a PDF, or saves and
' quits Excel, depending on Open. The method reads repDt once. The "tp" column picks the row kind:
' "ledger" opens a party block, "main" writes one product line and adds to totCash, and "total"
' writes that party's subtotal. A final totals row uses the form fields tq and totCash and then
' zeroes tq, tf and tqf. The column layout depends on setupmodule.Setting.MultiUnitBill, Itmcode
' and txtItem.Text, and every cell is styled through SharedExport.FormatRow.
Option Strict Off
Option Explicit On

Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class DoctorReportForm
    Inherits Form

    Sub ReportExport_ProductSummary(ByVal Open As String)

        ' WaitShadow is closed and shown again, then aligned against pleasewaitform through
        ' ShadoAlign. The message labels are set before pleasewaitform is refreshed, so the new
        ' text is painted before the long Excel work starts.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"

        pleasewaitform.Refresh()
        Dim xlApp As New Excel.Application()
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet1 As Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1
        ' Hour, minute and second are appended without padding, so a run at 9:05:03 ends the name
        ' with "_9_5_3". Two runs in the same second produce the same name.
        Dim fileNm As String = "PartyProductSummary_" & Format(Now, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form-level field holding the .xls path used by SaveAs. FileNM1 is the
        ' same path without an extension and is passed only to the PDF export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fileNm & ".xls"
        Dim FileNM1 As String = My.Application.Info.DirectoryPath & "\reports\" & fileNm

        ' Ledname is one scratch String reused for every cell value, headings and data alike.
        ' Under Option Strict Off, numbers assigned to it (such as the Int result below) are
        ' converted to String before they reach the cell.
        Dim Ledname As String = String.Empty


        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add
            xlWorkSheet1 = xlWorkBook.ActiveSheet

            ' Six is the heading width: S.NO., description, batch or packing, two quantity columns
            ' and amount. The four title rows are styled across this many columns.
            Dim max_col As Integer = 6
            col = 1
            row = 1

            ' Only Cells(row, max_col) is flagged as merged here. The text goes into column 2, and
            ' FormatRow receives the Merge style with max_col as its column argument.
            xlWorkSheet1.Cells(row, max_col).MergeCells = True
            xlWorkSheet1.Cells(row, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(row, max_col, xlWorkSheet1, SharedExport.StyleExcel.Merge,
                                   SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1

            xlWorkSheet1.Cells(row, max_col).MergeCells = True
            xlWorkSheet1.Cells(row, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(row, max_col, xlWorkSheet1, SharedExport.StyleExcel.Merge,
                                   SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet1.Cells(row, max_col).MergeCells = True
            xlWorkSheet1.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(row, max_col, xlWorkSheet1, SharedExport.StyleExcel.Merge,
                                   SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            xlWorkSheet1.Cells(row, max_col).MergeCells = True
            ' repDateFrom and repDateTo are form fields, printed day-month-year in the title.
            Ledname = "PARTY / PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            xlWorkSheet1.Cells(row, 2).Value = Ledname
            SharedExport.FormatRow(row, max_col, xlWorkSheet1, SharedExport.StyleExcel.Merge,
                                   SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' This range starts and ends at column 1 (col is 1 here), so only the first column is
            ' autofitted now. All columns are refitted after the totals row.
            xlWorkSheet1.Range(xlWorkSheet1.Cells(row, col), xlWorkSheet1.Cells(row, 1)).EntireColumn.AutoFit()

            ' From here on, col is set to 0 and incremented before each write, so cells fill left
            ' to right. The heading occupies columns 1 to 6.
            col = 0
            row = row + 1
            col = col + 1
            xlWorkSheet1.Cells(row, col).Value = "S.NO."

            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            Ledname = "DESCRIPTION"

            col = col + 1
            xlWorkSheet1.Cells(row, col).Value = Ledname
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1

            ' The third column shows batch only when txtItem.Text is exactly "BATCH WISE", and
            ' packing otherwise. The same test at the data rows picks the field, so the two tests
            ' must stay in step.
            If txtItem.Text = "BATCH WISE" Then
                ' Concatenating String.Empty turns a Nothing heading into an empty string before
                ' it is written.
                Ledname = setupmodule.Setting.BatchHeading & String.Empty
            Else
                Ledname = "PACKING"
            End If

            xlWorkSheet1.Cells(row, col).Value = Ledname
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' With MultiUnitBill "Y", quantity is split into a Head2unit column and a Head1unit
            ' column. Otherwise the headings are QUANTITY and UNIT. Both branches add two columns,
            ' so AMOUNT stays in column 6.
            If setupmodule.Setting.MultiUnitBill = "Y" Then

                Ledname = setupmodule.Setting.Head2unit.Trim()
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = Ledname
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


                Ledname = setupmodule.Setting.Head1unit.Trim()
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = Ledname
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else

                Ledname = "QUANTITY"
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = Ledname
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                Ledname = "UNIT"
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = Ledname
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            End If

            Ledname = "AMOUNT"
            col = col + 1
            xlWorkSheet1.Cells(row, col).Value = Ledname
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Rows are written in table order, so repDt must list each party's ledger row, then
            ' its main rows, then its total row. A row whose "tp" is none of the three values
            ' writes nothing.
            For Each drow As DataRow In repDt.Rows
                If drow("tp") = "ledger" Then
                    ' Skipping two rows leaves a blank row before each party block. The party name
                    ' goes in column 2, cut to 30 characters, and the city goes in column 3, cut
                    ' to 20.
                    row = row + 2
                    col = 0

                    Ledname = Mid(drow("lname"), 1, 30)
                    col = col + 2
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' The city is joined with an empty string before Mid, so a null city is
                    ' written as an empty cell.
                    Ledname = Mid(drow("city") & "", 1, 20)
                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                ElseIf drow("tp") = "main" Then

                    row = row + 1
                    col = 0

                    ' Each product line starts with its serial number in column 1.
                    Ledname = drow("sno")
                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)

                    ' With Itmcode "A", the code takes column 2 and the name takes column 3. Batch
                    ' or packing, quantity and amount then sit one column to the right of their
                    ' headings, and the row spans seven columns.
                    If setupmodule.Setting.Itmcode = "A" Then
                        Ledname = Mid(drow("code"), 1, 30)
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)

                        Ledname = Mid(drow("lname"), 1, 30)
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    Else
                        Ledname = Mid(drow("lname"), 1, 30)
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    End If


                    If txtItem.Text = "BATCH WISE" Then
                        Ledname = Mid(drow("batch"), 1, 15)
                    Else
                        Ledname = Mid(drow("packing"), 1, 15)
                    End If

                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                       SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)

                    If setupmodule.Setting.MultiUnitBill = "Y" Then
                        ' For multi-unit billing, the quantity is split by the pack size. For
                        ' example, qty 25 with pack 12 writes Int(25 / 12) = 2 in the first unit
                        ' column.
                        Ledname = Int(Val(drow("qty")) / drow("pack"))
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)

                        ' This is the remainder after the whole packs. Continuing the example, 25
                        ' - 2 * 12 = 1 goes in the second unit column.
                        Ledname = drow("qty") - Int(Val(drow("qty")) / drow("pack")) * drow("pack")
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    Else
                        ' Deci gives the number of decimal places. With Deci 2 the pattern is
                        ' "0.00", so a qty of 25 is written as "25.00".
                        Ledname = Format(Val(drow("qty")), "0." & New String("0", setupmodule.Setting.Deci))
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)

                        Ledname = Mid(drow("unit"), 1, 30)
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname

                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                           SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                    End If
                    ' The amount uses the same Deci pattern. It is written as formatted text while
                    ' the raw value is accumulated below.
                    Ledname = Format(Val(drow("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.SubHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
                    ' totCash collects the main-row totals for the grand total. It is a form-level
                    ' field that this method adds to but never clears, so its starting value
                    ' carries into the sum.
                    totCash = totCash + drow("total")

                ElseIf drow("tp") = "total" Then

                    ' Party subtotal layout: the label goes in column 2 and column 3 is left
                    ' blank. Columns 4 and 5 come next, then the amount in column 6, all red on
                    ' white.
                    row = row + 1
                    col = 0
                    Ledname = "Party Total"
                    col = col + 2
                    xlWorkSheet1.Cells(row, col).Value = Ledname

                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = ""
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)


                    If setupmodule.Setting.MultiUnitBill = "N" Then
                        ' Only single-unit billing writes a quantity subtotal. It is the raw "qty"
                        ' value, not passed through the Deci format used on main rows.
                        Ledname = drow("qty")
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = Ledname
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)

                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = ""
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    Else
                        ' For multi-unit billing, both unit columns are left blank on the subtotal
                        ' row.
                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = ""
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                                   SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)

                        col = col + 1
                        xlWorkSheet1.Cells(row, col).Value = ""
                        SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                                   SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If

                    ' The subtotal amount is taken from the total row's own "total" field, not
                    ' summed here.
                    Ledname = Format(Val(drow("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    col = col + 1
                    xlWorkSheet1.Cells(row, col).Value = Ledname
                    SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                       SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 2)

                End If
            Next

            ' The grand totals row goes directly under the last written row and mirrors the party
            ' subtotal layout, in blue on silver.
            row = row + 1

            col = 0
            Ledname = "Totals : "
            col = col + 2
            xlWorkSheet1.Cells(row, col).Value = Ledname
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
               SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlWorkSheet1.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
               SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            If setupmodule.Setting.MultiUnitBill = "N" Then
                ' tq supplies the overall quantity. Nothing in this method adds to it, so it holds
                ' whatever the form set before the call.
                Ledname = tq
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = Ledname
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                   SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = ""
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                   SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            Else
                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = ""
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                                   SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


                col = col + 1
                xlWorkSheet1.Cells(row, col).Value = ""
                SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
                                   SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            End If


            ' These counters are zeroed only after tq has been written. totCash is read after this
            ' step and is not reset.
            tq = 0
            tf = 0
            tqf = 0

            Ledname = Format(totCash, "0." & New String("0", setupmodule.Setting.Deci))
            col = col + 1
            xlWorkSheet1.Cells(row, col).Value = Ledname
            SharedExport.FormatRow(row, col, xlWorkSheet1, SharedExport.StyleExcel.TopHeading,
               SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Autofit runs after all data and totals but before the footer is written, so the
            ' footer text does not affect column widths.
            xlWorkSheet1.Columns.AutoFit()

            ' The footer sits three rows below the totals in column 1. It is set in Courier New
            ' and merged through FormatRow_Merge.
            row = row + 3
            col = 0
            col = col + 1

            xlWorkSheet1.Cells(row, 1).FONT.Name = "Courier New"
            xlWorkSheet1.Cells(row, 1).Value = "Our software: Example Soft 00000000000"
            SharedExport.FormatRow_Merge(row, 1, xlWorkSheet1, SharedExport.StyleExcel.Merge,
                       SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' The comparison is case-sensitive under the default Option Compare Binary. "excel"
            ' saves the .xls and makes Excel visible, leaving the instance running for the user.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF export's arguments are: include document properties, ignore print areas,
                ' pages 1 to 10, and open the PDF after publishing. This branch neither saves the
                ' .xls nor quits Excel.
                xlWorkSheet1.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, FileNM1,
                                                 Excel.XlFixedFormatQuality.xlQualityMinimum,
                                                 True, True, 1, 10, True)

            Else
                ' Any other value saves the .xls silently and quits Excel without showing it.
                xlWorkBook.SaveAs(ExcelFilename)

                xlApp.Quit()
            End If


            ' releaseObject is called on the application, then the workbook, then the sheet. This
            ' runs only on the success path, after the branch above has finished.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet1)

        Catch ex As Exception
            ' The exception is only shown, not rethrown, and the workbook is closed unsaved and
            ' Excel quit. Execution then continues, so the wait form below is still closed after a
            ' failure.
            MsgBox(ex.ToString)
            ' Close(False) discards unsaved changes. The Nothing check covers a failure that
            ' happens before Workbooks.Add has returned.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
        Finally
            ' This runs on success and failure alike. Assigning Nothing to the Integer locals sets
            ' them to 0, and the cursor is always restored.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet1 = Nothing
            col = Nothing
            row = Nothing
            Me.Cursor = Cursors.Default

        End Try



        ' Execution reaches here only after SaveAs or the export has returned, so the wait form
        ' stays up for the whole save. It is closed before its shadow.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub


End Class
