' Builds a date-wise sale or purchase register as an Excel worksheet through Excel automation,
' then shows it, exports it to PDF or saves it silently, depending on the open argument. The
' column layout comes from sdt: each of its rows adds one amount column between the fixed Bill
' Value and Others columns, plus a tax column when its tax field is nonzero. The body comes from
' repDt. Its tp field selects a group heading, a voucher line, a group total or the grand total,
' and its values from ordinal 6 onward must follow sdt's row order and tax flags. Cell styling is
' passed to SharedExport.FormatRow and FormatRow_Merge, and the txtTinNo text decides whether a
' TIN column appears.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Ionic.Zip
Imports WelsaVel.SharedExport

Partial Public Class SalePurchaseRegisterPrintForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the register to a new workbook. open is "excel" to save and show Excel, "pdf" to
    ''' export the sheet as PDF, and anything else to save and quit. Reads myType, repDateFrom,
    ''' repDateTo, sdt and repDt from the form, and sets the form's ExcelFilename.
    ''' </summary>
    Public Sub reportExport_DATEREGISTER_Excel(open As String)

        ' Excel is started before the Try, so the Catch and Finally blocks can reach this instance
        ' to close it or drop it.
        Dim ex1 As New Microsoft.Office.Interop.Excel.Application
        Dim eWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim eWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim col As Integer = 0
        Dim row As Integer = 1

        ' The name joins the upper-cased register type with the current date and the time to the
        ' second. The same base serves the .xls path and, with no extension added here, the PDF
        ' path.
        Dim filename3 As String = "DATE WISE " & UCase(myType) & " REGISTER from_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename3 & ".xls"
        Dim pdfopenfile As String = My.Application.Info.DirectoryPath & "\reports\" & filename3
        Dim oldid As String = String.Empty
        Dim statusStr As String = String.Empty
        Try
            ' tt counts the columns beyond the seven fixed ones (Date, Number, Party Name,
            ' Station, Bill Value, Others, Round Off): two for each taxed sdt row, one for each
            ' untaxed row, and one for TIN. Example: one taxed and one untaxed row with TIN shown
            ' gives tt = 2 + 1 + 1 = 4, so the last column is 7 + 4 = 11.
            Dim tt As Integer = 0
            Dim net As Double = 0

            For Each r2 As DataRow In sdt.Rows
                If r2("tax") <> 0 Then
                    tt = tt + 2
                Else
                    tt = tt + 1
                End If

            Next
            ' Any TIN filter text other than WITHOUT TIN ONLY keeps the TIN column. The same test
            ' is repeated for the header, line and total rows, so all of them must agree or later
            ' columns shift by one.
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                tt = tt + 1
            End If
            ' The wait cursor is set only after the column count, and the Finally block restores
            ' it.
            Me.Cursor = Cursors.WaitCursor

            eWorkBook = ex1.Workbooks.Add
            eWorkSheet = eWorkBook.ActiveSheet
            col = 1
            row = 1
            ' Each of the four title rows puts its text in column 2 and passes the last table
            ' column, 7 + tt, to FormatRow with the Merge style.
            eWorkSheet.Cells(row, 7 + tt).MergeCells = True
            eWorkSheet.Cells(row, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(row, 7 + tt, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1
            eWorkSheet.Cells(row, 7 + tt).MergeCells = True
            eWorkSheet.Cells(row, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(row, 7 + tt, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            row = row + 1
            eWorkSheet.Cells(row, 7 + tt).MergeCells = True
            eWorkSheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(row, 7 + tt, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1

            eWorkSheet.Cells(row, 7 + tt).MergeCells = True
            eWorkSheet.Cells(row, 2).Value = "DATE WISE " & UCase(myType) & " REGISTER From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(row, 7 + tt, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The range runs from column col (1) to column 1, so only the first column is
            ' auto-fitted at this point.
            eWorkSheet.Range(eWorkSheet.Cells(row, col), eWorkSheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' col is reset to 0 and incremented before each write, so the first heading lands in
            ' column 1.
            col = 0
            row = row + 1

            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Date"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Number"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Party Name"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Station"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' The TIN heading uses the same condition as the line rows, so it sits above the TIN
            ' values.
            If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                col = col + 1
                eWorkSheet.Cells(row, col).Value = "TIN No."
                SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Bill Value"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Dim _tax As Double = 0

            ' Writes one heading per sdt row, with its parnam as the caption on the heading row,
            ' and Amount, plus Tax for taxed rows, on the row below. For a taxed row
            ' FormatRow_Merge receives col + 1, so the caption covers both its Amount and Tax
            ' columns, and col then advances onto the Tax column.
            For Each r1 As DataRow In sdt.Rows
                If r1("tax") <> 0 Then
                    col = col + 1
                    eWorkSheet.Cells(row, col).MergeCells = True
                    eWorkSheet.Cells(row, col).Value = r1("parnam")
                    SharedExport.FormatRow_Merge(row, col, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2, col + 1)
                Else
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r1("parnam")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
                ' The Amount and Tax captions sit on row + 1, which the increment after the header
                ' loop steps onto.
                eWorkSheet.Cells(row + 1, col).Value = "Amount"
                SharedExport.FormatRow(row + 1, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                If r1("tax") <> 0 Then
                    col = col + 1
                    eWorkSheet.Cells(row + 1, col).Value = "Tax"
                    SharedExport.FormatRow(row + 1, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                End If
            Next
            ' Others and Round Off always close the header, after every sdt column.
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Others"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            eWorkSheet.Cells(row, col).Value = "Round Off"
            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Moves onto the Amount/Tax sub-heading row. Each repDt branch increments row before
            ' writing, so the first body row falls just below it.
            row = row + 1

            ' Rows are written in repDt order. A tp value other than head, line, headtotal or
            ' total writes nothing and takes no row.
            For Each r As DataRow In repDt.Rows
                Dim rcol As Integer
                statusStr = String.Empty
                ' A head row writes only its status text, formatted as text, in column 1, which
                ' opens a group.
                If r("tp") = "head" Then
                    row = row + 1
                    col = 0
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("status")
                    eWorkSheet.Cells(row, col).NumberFormat = "@"
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2)
                ElseIf r("tp") = "line" Then
                    row = row + 1
                    col = 0
                    col = col + 1
                    ' Text format is applied before the date is written, so Excel keeps it as the
                    ' given text instead of converting it.
                    eWorkSheet.Cells(row, col).NumberFormat = "@"
                    eWorkSheet.Cells(row, col).Value = r("date")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                    col = col + 1
                    eWorkSheet.Cells(row, col).NumberFormat = "@"
                    eWorkSheet.Cells(row, col).Value = r("vcn")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White)

                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("lname")
                    eWorkSheet.Cells(row, col).NumberFormat = "@"
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                    col = col + 1

                    eWorkSheet.Cells(row, col).Value = r("city")
                    eWorkSheet.Cells(row, col).NumberFormat = "@"
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        col = col + 1

                        eWorkSheet.Cells(row, col).Value = r("tin")
                        eWorkSheet.Cells(row, col).NumberFormat = "@"
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    End If
                    col = col + 1

                    eWorkSheet.Cells(row, col).Value = r("total")
                    ' The number format has Setting.Deci zeros after the point. With Deci = 2 the
                    ' format is #0.00, and 1234.5 shows as 1234.50.
                    eWorkSheet.Cells(row, col).NumberFormat = "#0." & New String("0", setupmodule.Setting.Deci)
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                    ' Per-party values start at ordinal 6 of the repDt row and are read in sdt
                    ' order: one cell per sdt row for the amount, then one more when that sdt row
                    ' is taxed. With sdt holding a taxed row and then an untaxed row, ordinals 6
                    ' and 7 fill the first party's Amount and Tax, and ordinal 8 fills the second
                    ' party's Amount.
                    rcol = 6
                    For Each dr As DataRow In sdt.Rows

                        ' DBNull, or a value that Val reads as zero, is shown as a dash, so empty
                        ' amounts read as "-" rather than 0. Any other value is written as it
                        ' stands.
                        If IsDBNull(r(rcol)) = False Then
                            If Val(r(rcol)) <> 0 Then
                                statusStr = r(rcol)
                            Else
                                statusStr = "-"
                            End If
                        Else
                            statusStr = "-"
                        End If
                        col = col + 1
                        eWorkSheet.Cells(row, col).Value = statusStr
                        eWorkSheet.Cells(row, col).NumberFormat = "#0." & New String("0", setupmodule.Setting.Deci)
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        ' statusStr is cleared after every cell, so a value cannot carry into the
                        ' next one.
                        statusStr = String.Empty
                        rcol = rcol + 1
                        ' Whether a tax cell follows is decided by dr, the sdt row, not by r. This
                        ' keeps the column count in step with the header even when the line's own
                        ' tax value is zero or null.
                        If dr("tax") <> 0 Then
                            If IsDBNull(r(rcol)) = False Then
                                If Val(r(rcol)) <> 0 Then
                                    statusStr = r(rcol)
                                Else
                                    statusStr = "-"
                                End If
                            Else
                                statusStr = "-"
                            End If
                            col = col + 1
                            eWorkSheet.Cells(row, col).Value = statusStr
                            eWorkSheet.Cells(row, col).NumberFormat = "#0." & New String("0", setupmodule.Setting.Deci)
                            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                            statusStr = String.Empty
                            rcol = rcol + 1
                        End If
                    Next
                    ' Others and Round Off come from named fields after the per-party block,
                    ' matching the last two header columns.
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("others")
                    eWorkSheet.Cells(row, col).NumberFormat = "#0." & New String("0", setupmodule.Setting.Deci)
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("roff")
                    eWorkSheet.Cells(row, col).NumberFormat = "#0." & New String("0", setupmodule.Setting.Deci)
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                ElseIf r("tp") = "headtotal" Then

                    ' A headtotal row closes a group. Its Totals label goes in the column just
                    ' before Bill Value, so the total amount lands under Bill Value.
                    row = row + 1

                    ' Starting from column 4, the TIN case steps once to column 5. The following
                    ' increment then reaches Bill Value in either layout: 6 with TIN, 5 without.
                    col = 4
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        col = col + 1
                        eWorkSheet.Cells(row, col).Value = "Totals"
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    Else
                        eWorkSheet.Cells(row, col).Value = "Totals"
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    End If
                    col = col + 1

                    ' Total rows set no number format, so these cells keep the sheet's default
                    ' display.
                    eWorkSheet.Cells(row, col).Value = r("total")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    ' Uses the same ordinal-6 walk as the line rows, so repDt total rows must
                    ' carry their per-party sums in the same columns as the voucher lines.
                    rcol = 6
                    For Each dr As DataRow In sdt.Rows

                        If IsDBNull(r(rcol)) = False Then
                            If Val(r(rcol)) <> 0 Then
                                statusStr = r(rcol)
                            Else
                                statusStr = "-"
                            End If
                        Else
                            statusStr = "-"
                        End If
                        col = col + 1
                        eWorkSheet.Cells(row, col).Value = statusStr

                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        statusStr = String.Empty
                        rcol = rcol + 1
                        If dr("tax") <> 0 Then
                            If IsDBNull(r(rcol)) = False Then
                                If Val(r(rcol)) <> 0 Then
                                    statusStr = r(rcol)
                                Else
                                    statusStr = "-"
                                End If
                            Else
                                statusStr = "-"
                            End If
                            col = col + 1
                            eWorkSheet.Cells(row, col).Value = statusStr

                            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                            statusStr = String.Empty
                            rcol = rcol + 1
                        End If
                    Next
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("others")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("roff")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                ElseIf r("tp") = "total" Then

                    ' The grand total row uses the same layout as a group total and differs only
                    ' in its label.
                    row = row + 1

                    col = 4
                    If txtTinNo.Text <> "WITHOUT TIN ONLY" Then
                        col = col + 1
                        eWorkSheet.Cells(row, col).Value = "Grand Totals"
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    Else
                        eWorkSheet.Cells(row, col).Value = "Grand Totals"
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    End If
                    col = col + 1

                    eWorkSheet.Cells(row, col).Value = r("total")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    ' Per-party grand totals are read exactly as for group totals, one or two
                    ' ordinals per sdt row.
                    rcol = 6
                    For Each dr As DataRow In sdt.Rows

                        If IsDBNull(r(rcol)) = False Then
                            If Val(r(rcol)) <> 0 Then
                                statusStr = r(rcol)
                            Else
                                statusStr = "-"
                            End If
                        Else
                            statusStr = "-"
                        End If
                        col = col + 1
                        eWorkSheet.Cells(row, col).Value = statusStr
                        SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                        statusStr = String.Empty
                        rcol = rcol + 1
                        If dr("tax") <> 0 Then
                            If IsDBNull(r(rcol)) = False Then
                                If Val(r(rcol)) <> 0 Then
                                    statusStr = r(rcol)
                                Else
                                    statusStr = "-"
                                End If
                            Else
                                statusStr = "-"
                            End If
                            col = col + 1
                            eWorkSheet.Cells(row, col).Value = statusStr
                            SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                            statusStr = String.Empty
                            rcol = rcol + 1
                        End If
                    Next
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("others")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                    col = col + 1
                    eWorkSheet.Cells(row, col).Value = r("roff")
                    SharedExport.FormatRow(row, col, eWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                End If

            Next

            ' Columns are auto-fitted before the footer is written, so the footer text does not
            ' affect column widths.
            eWorkSheet.Columns.AutoFit()
            ' Leaves two blank rows between the last body row and the footer.
            row = row + 3
            col = 0
            col = col + 1
            eWorkSheet.Cells(row, 1).FONT.Name = "Courier New"
            eWorkSheet.Cells(row, 1).Value = "Our software: Contoso ERP 0000000000"

            ' The footer is styled across columns 1 to 3 through FormatRow_Merge.
            SharedExport.FormatRow_Merge(row, 1, eWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' With "excel" the workbook is saved and Excel is made visible, which leaves it
            ' running for the user.
            If open = "excel" Then
                eWorkBook.SaveAs(ExcelFilename)
                ex1.Visible = True
            ElseIf open = "pdf" Then
                ' The pdf branch exports only this sheet, pages 1 to 10, at minimum quality,
                ' including document properties and ignoring print areas. The PDF is opened after
                ' publishing, and the workbook itself is not saved.
                eWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdfopenfile, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any other value saves the workbook and quits Excel without showing it.
                eWorkBook.SaveAs(ExcelFilename)
                ex1.Quit()
            End If

            ' releaseObject is called on the application, workbook and sheet once the output step
            ' has finished.
            releaseObject(ex1)
            releaseObject(eWorkBook)
            releaseObject(eWorkSheet)


        Catch ex As Exception
            ' On failure the full exception text is shown. When Excel was never made visible, the
            ' workbook is closed unsaved and Excel is quit, so no hidden instance is left behind.
            MsgBox(ex.ToString())
            If Not ex1.Visible Then
                If eWorkBook IsNot Nothing Then eWorkBook.Close(False)
                ex1.Quit()
            End If
        Finally
            ' The Finally block drops the local references and restores the default cursor whether
            ' or not the export succeeded.
            ex1 = Nothing
            eWorkBook = Nothing
            eWorkSheet = Nothing
            col = 0
            row = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub
End Class
