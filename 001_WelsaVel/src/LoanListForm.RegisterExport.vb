' Builds a register report in a new Excel workbook from the rows of repDt and leaves it open on
' screen. ReportExport_Register writes four title rows from company settings and the date range,
' then a column header row, then an optional item header row, and then walks repDt once, picking a
' layout for each row from its "tp" value. It reads form state that must be set before the call:
' repDt, repItem, repTotal, repDateFrom, repDateTo and comptype, plus Setting values. Each cell is
' passed to FormatRow right after it is written. Cleanup on failure depends on whether Excel has
' already been made visible.
Imports System.ComponentModel
Imports System.Web
Imports Microsoft.AspNetCore.SignalR.Client
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports System.Data.SqlClient

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out ten columns: Number, Date, Party Name, Station, Gross Value, Discount, Tax,
    ''' Other+-, R.Off and Net Amount. Item rows reuse columns 3 to 7, and total rows use columns 4
    ''' to 10, so their amounts line up under the job amount headers.
    ''' </summary>
    Sub ReportExport_Register()

        ' Starts a new Excel process through interop. The Catch block checks its Visible flag to
        ' decide whether to shut it down.
        Dim excel As New Excel.Application
        Dim wb As Excel.Workbook = Nothing
        Dim ws As Excel.Worksheet = Nothing
        Dim icol As Integer = 0
        Dim irow As Integer = 1
        ' Holds a path under the application folder. Nothing in this method saves the workbook, so
        ' the report only appears on screen.
        Dim reportTitle As String = My.Application.Info.DirectoryPath & "\Exports\Summery.xls"
        Dim strTotal As String = String.Empty

        Try

            ' Shows the wait cursor for the whole export. The Finally block puts back the default
            ' cursor on every path.
            Me.Cursor = Cursors.WaitCursor
            wb = excel.Workbooks.Add
            ws = wb.ActiveSheet()
            icol = 1
            irow = 1

            ' The four title rows follow the same pattern: the text goes in column 2, and
            ' FormatRow is called with column 7 and the Merge style. After them, irow is 4.
            ws.Cells(irow, 7).MergeCells = True
            ws.Cells(irow, 2).Value = CompanyModule.compname
            FormatRow(irow, 7, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            irow = irow + 1
            ws.Cells(irow, 7).MergeCells = True
            ws.Cells(irow, 2).Value = CompanyModule.companyadd
            FormatRow(irow, 7, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            irow = irow + 1
            ws.Cells(irow, 7).MergeCells = True
            ws.Cells(irow, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            FormatRow(irow, 7, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            irow = irow + 1
            ws.Cells(irow, 7).MergeCells = True
            ws.Cells(irow, 2).Value = "Register From " & repDateFrom & " To " & repDateTo
            FormatRow(irow, 7, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point icol is 1, so only column 1 is autofitted here. The whole sheet is
            ' fitted again at the end.
            ws.Range(ws.Cells(irow, icol), ws.Cells(irow, 1)).EntireColumn.AutoFit()

            icol = 0

            ' The column header row is row 5. Each header is written one column to the right of
            ' the last by stepping icol up from 0.
            irow = irow + 1

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Number"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Date"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Party Name"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Station"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Gross Value"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Discount"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Tax"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Other+-"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "R.Off"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            icol = icol + 1
            ws.Cells(irow, icol).Value = "Net Amount"
            FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Adds a second header row, row 6, only when repItem is exactly "Yes". It leaves
            ' columns 1 and 2 blank so the item headings sit over columns 3 to 7, matching where
            ' item rows are written below.
            If repItem = "Yes" Then

                icol = 0
                irow = irow + 1

                icol = icol + 1
                ws.Cells(irow, icol).Value = ""
                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                icol = icol + 1
                ws.Cells(irow, icol).Value = ""

                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                icol = icol + 1
                ws.Cells(irow, icol).Value = "Item Description"
                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                icol = icol + 1
                ' This is a substring test. Any comptype that contains "OPTICAL" gets the combined
                ' lens heading. Otherwise the heading comes from Setting.BatchHeading, and the
                ' item rows below follow the same choice.
                If InStr(comptype, "OPTICAL") > 0 Then
                    ws.Cells(irow, icol).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    ws.Cells(irow, icol).Value = Setting.BatchHeading
                End If

                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                icol = icol + 1
                ws.Cells(irow, icol).Value = "Qty"
                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                icol = icol + 1
                ws.Cells(irow, icol).Value = "Rate"
                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                icol = icol + 1
                ws.Cells(irow, icol).Value = "Amount"
                FormatRow(irow, icol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            End If

            ' Each row adds at most one sheet row. A row whose tp is not "job", "item" or "total"
            ' is skipped. An item or total row is also skipped when its flag is not "Yes".
            For Each rw As DataRow In repDt.Rows

                ' A job row starts again at column 1 and fills all ten columns.
                If rw("tp") = "job" Then
                    irow = irow + 1

                    icol = 0
                    icol = icol + 1
                    ' The cell is set to the text format before the value is written, so Excel
                    ' keeps the challan number and date as text. Without this, Excel would convert
                    ' them to numbers or dates and could drop leading zeros.
                    ws.Cells(irow, icol).NumberFormat = "@"
                    ws.Cells(irow, icol).Value = rw("challan")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).NumberFormat = "@"
                    ws.Cells(irow, icol).Value = rw("date")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).Value = rw("lname")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).Value = rw("city")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ' Amounts are shown with Setting.Deci decimal places. For example, with Deci =
                    ' 2 the format is "0.00", so a gross of 1234.5 is written as "1234.50". Zero
                    ' or negative values show "-".
                    ws.Cells(irow, icol).Value = IIf(Val(rw("gross")) > 0, Format(Val(rw("gross")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).Value = IIf(Val(rw("disc")) > 0, Format(Val(rw("disc")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).Value = IIf(Val(rw("tax")) > 0, Format(Val(rw("tax")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ws.Cells(irow, icol).Value = IIf(Val(rw("other")) > 0, Format(Val(rw("other")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ' Round-off uses a nonzero test instead of > 0, so negative values are kept.
                    ' For example, -0.4 is written as "-0.40", while a negative gross would show
                    ' "-".
                    ws.Cells(irow, icol).Value = IIf(Not Val(rw("roff")) = 0, Format(Val(rw("roff")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    icol = icol + 1
                    ' Net Amount is cash plus final. For example, cash 100 and final 50 give
                    ' "150.00" at two decimals. A sum of zero or below shows "-".
                    ws.Cells(irow, icol).Value = IIf(Val(rw("cash")) + Val(rw("final")) > 0, Format(Val(rw("cash")) + Val(rw("final")), "0." + New String("0", Setting.Deci)), "-")
                    FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The running totals are built from the raw Val results, so zero and negative
                    ' amounts are counted even though they show "-" in the sheet. This method only
                    ' adds to these fields: it never resets them and never writes them to the
                    ' sheet.
                    totGross = totGross + Val(rw("gross"))
                    totDisc = totDisc + Val(rw("disc"))
                    totTax = totTax + Val(rw("tax"))
                    totOther = totOther + Val(rw("other"))
                    totRoff = totRoff + Val(rw("roff"))
                    totTotal = totTotal + Val(rw("cash")) + Val(rw("final"))

                ElseIf rw("tp") = "item" Then
                    If repItem = "Yes" Then
                        irow = irow + 1

                        ' Item rows start at column 3, under the Item Description heading. Columns
                        ' 1 and 2 stay empty so the item reads as part of the job row above it.
                        icol = 2
                        icol = icol + 1
                        ws.Cells(irow, icol).Value = rw("billname")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        icol = icol + 1

                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' For optical companies, batch, sph, cyl, axis and addi are joined
                            ' with "/" to match the "Eye/Sph/Cyl/Axis/Add" heading. The other
                            ' branch appends String.Empty so the cell gets the batch as a string.
                            ws.Cells(irow, icol).Value = rw("batch") & "/" & rw("sph") & "/" & rw("cyl") & "/" & rw("axis") & "/" & rw("addi")
                        Else
                            ws.Cells(irow, icol).Value = rw("batch") & String.Empty
                        End If
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = rw("qty")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = rw("rate")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = rw("amount")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf rw("tp") = "total" Then
                    ' A total row is written only when repTotal is exactly "Yes". It puts its
                    ' billname label in column 4, under Station, so each amount falls under the
                    ' matching job column from 5 to 10.
                    If repTotal = "Yes" Then
                        irow = irow + 1

                        ' Column 5 onward uses the same format and "-" rules as job rows. Total
                        ' rows do not add to the running tot* fields.
                        icol = 3
                        icol = icol + 1
                        ws.Cells(irow, icol).Value = rw("billname")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Val(rw("gross")) > 0, Format(Val(rw("gross")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Val(rw("disc")) > 0, Format(Val(rw("disc")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Val(rw("tax")) > 0, Format(Val(rw("tax")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Val(rw("other")) > 0, Format(Val(rw("other")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Not Val(rw("roff")) = 0, Format(Val(rw("roff")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        icol = icol + 1
                        ws.Cells(irow, icol).Value = IIf(Val(rw("cash")) + Val(rw("final")) > 0, Format(Val(rw("cash")) + Val(rw("final")), "0." + New String("0", Setting.Deci)), "-")
                        FormatRow(irow, icol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If
                End If

            Next

            ' Fits every column to its final contents. This runs after all rows are written, so
            ' long party names and descriptions are measured too.
            ws.Columns.AutoFit()
            ' Hands the workbook to the user. From here on, the Catch block leaves Excel running.
            excel.Visible = True

            ' Releases this method's COM references after Excel is visible. The window stays open
            ' for the user.
            releaseObject(excel)
            releaseObject(wb)
            releaseObject(ws)

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, to the user.
            MsgBox(ex.ToString)
            ' Excel is closed only if it was never shown. The workbook is closed without saving,
            ' then the process quits and its references are released, so no hidden Excel process
            ' is left behind.
            If Not excel.Visible Then
                If wb IsNot Nothing Then wb.Close(False)
                excel.Quit()
                releaseObject(ws)
                releaseObject(wb)
                releaseObject(excel)
            End If
        Finally
            ' Clears the local references on every path, including after an exception. The cursor
            ' is restored last.
            excel = Nothing
            wb = Nothing
            ws = Nothing
            icol = 0
            irow = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub


End Class
