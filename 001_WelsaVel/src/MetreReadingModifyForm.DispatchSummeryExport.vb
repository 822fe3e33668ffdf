' Exports the dispatch summary in the form's repDt table to a new Excel workbook through Office
' interop, then makes Excel visible with the workbook unsaved. It first writes a title block
' (company name, address lines and the repDateFrom to repDateTo range), then a ten-column heading
' row, and, when repItem is "Yes", a second heading row for item detail. Each data row is handled
' by its "tp" value: "job" rows become voucher lines, "item" rows become detail lines only when
' repItem is "Yes", and "total" rows are written only when repTotal is "Yes". FormatRow styles
' every cell, and job rows add to the form-level tot* fields. COM references are released on both
' the success and error paths, and the cursor is restored in Finally.
Imports Microsoft.Office.Interop
Imports WavesWhatsApp.API
Imports WavesWhatsApp.API.Messages
Imports System.Security.Cryptography
Imports TaxProEWB.API

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the sheet top to bottom in one pass, so rows appear in the same order as in repDt;
    ''' nothing is sorted or grouped here. The caller must set repDt, repItem, repTotal,
    ''' repDateFrom, repDateTo and comptype first, and must set repDr whenever a job or total row
    ''' exists, because those branches read it.
    ''' </summary>
    Public Sub ReportExport_DispachSummery()
        ' Excel is started outside the Try, so a failure to create the COM server is not handled
        ' below and passes to the caller.
        Dim xlapp As New Microsoft.Office.Interop.Excel.Application
        Dim xlBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet
        ' col and row work as a write cursor. Each cell write first advances col. Each new sheet
        ' line advances row and resets col to the branch's starting column.
        Dim col As Integer = 0
        Dim row As Integer = 1
        Dim filename = My.Application.Info.DirectoryPath & "\Exports\Summery.xls"
        Dim spfile = String.Empty
        Try
            ' The wait cursor is set before the slow interop calls, and Finally restores it on
            ' both the success and error paths.
            Cursor = Cursors.WaitCursor
            xlBook = xlapp.Workbooks.Add

            xlsheet = xlBook.ActiveSheet
            col = 1
            row = 1
            ' For each title line the merge is requested on column 7 while the text goes into
            ' column 2, and FormatRow gets 7 with StyleExcel.Merge, so the final look of the block
            ' depends on FormatRow.
            xlsheet.Cells(row, 7).MergeCells = True
            xlsheet.Cells(row, 2).Value = CompanyModule.compname
            FormatRow(row, 7, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row += 1
            xlsheet.Cells(row, 7).MergeCells = True
            xlsheet.Cells(row, 2).Value = CompanyModule.companyadd
            FormatRow(row, 7, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            xlsheet.Cells(row, 7).MergeCells = True
            xlsheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(row, 7, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            xlsheet.Cells(row, 7).MergeCells = True
            ' The date range is joined as it stands from repDateFrom and repDateTo, so it shows in
            ' whatever text form those values hold.
            xlsheet.Cells(row, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(row, 7, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' col is 1 here, so the range is one cell in column 1 and only column A is fitted now;
            ' every column is fitted again after the data loop.
            xlsheet.Range(xlsheet.Cells(row, col), xlsheet.Cells(row, 1)).EntireColumn.AutoFit()

            ' Each heading is written, styled and col advanced by one, so the headings fill
            ' columns 1 to 10 in the same order the job branch later writes its values.
            col = 0
            row += 1
            col = col + 1
            xlsheet.Cells(row, col).Value = "Number"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Date"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Party Name"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Station"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Gross Value"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Discount"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Tax"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Other+-"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "R.Off"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            xlsheet.Cells(row, col).Value = "Net Amount"
            FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The item heading row sits directly under the main headings. Columns 1 and 2 are left
            ' blank so that item fields line up from column 3 onward, which matches the col = 2
            ' start in the item branch.
            If repItem = "Yes" Then

                col = 0
                row += 1
                col = col + 1
                xlsheet.Cells(row, col).Value = ""
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                col = col + 1
                xlsheet.Cells(row, col).Value = ""
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                col = col + 1
                xlsheet.Cells(row, col).Value = "Item Description"
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                col = col + 1
                ' If comptype contains "OPTICAL" anywhere, the batch heading becomes the eye
                ' prescription layout; otherwise Setting.BatchHeading is used. The item branch
                ' repeats the same test so each heading matches its data.
                If InStr(comptype, "OPTICAL") > 0 Then
                    xlsheet.Cells(row, col).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    xlsheet.Cells(row, col).Value = Setting.BatchHeading
                End If
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                col = col + 1
                xlsheet.Cells(row, col).Value = "Qty"
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                col = col + 1
                xlsheet.Cells(row, col).Value = "Rate"
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                col = col + 1
                xlsheet.Cells(row, col).Value = "Amount"
                FormatRow(row, col, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            End If
            ' Each DataRow yields at most one sheet line. A row whose tp is not job, item or
            ' total, or an item or total row whose switch is not "Yes", is skipped without
            ' advancing row, so no blank lines appear.
            For Each r As DataRow In repDt.Rows
                If r.Item("tp") = "job" Then
                    row += 1
                    col = 0
                    col = col + 1
                    ' The text format "@" is set before the value so Excel keeps the voucher
                    ' number and date as written, rather than converting them and possibly
                    ' dropping leading zeros or reading the date another way.
                    xlsheet.Cells(row, col).NumberFormat = "@"
                    xlsheet.Cells(row, col).Value = r.Item("challan")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).NumberFormat = "@"
                    xlsheet.Cells(row, col).Value = r.Item("date")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).Value = r.Item("lname")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).Value = r.Item("city")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    ' An amount prints with setupmodule.Setting.Deci decimals, or as "-" when it
                    ' is not positive. With Deci = 2 the pattern is "0.00", so a gross of 1234.5
                    ' shows as 1234.50, while 0 or a negative value shows "-". IIf evaluates both
                    ' branches, so Format runs even when "-" is chosen.
                    xlsheet.Cells(row, col).Value = IIf(Val(r.Item("gross")) > 0, Format(Val(r.Item("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).Value = IIf(Val(r.Item("disc")) > 0, Format(Val(r.Item("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).Value = IIf(Val(r.Item("tax")) > 0, Format(Val(r.Item("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    xlsheet.Cells(row, col).Value = IIf(Val(r.Item("other")) > 0, Format(Val(r.Item("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    ' Round-off uses <> 0 rather than > 0, so a negative adjustment such as -0.4
                    ' is printed as -0.40 (with Deci = 2) instead of being replaced by "-".
                    xlsheet.Cells(row, col).Value = IIf(Val(r.Item("roff")) <> 0, Format(Val(r.Item("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    col = col + 1
                    ' Net Amount is the sum of cash and final. For example, cash 500 and final 0
                    ' give 500.00 with Deci = 2, and a sum of 0 or less shows "-".
                    xlsheet.Cells(row, col).Value = IIf((Val(r.Item("cash")) + Val(r.Item("final"))) > 0, Format((Val(r.Item("cash")) + Val(r.Item("final"))), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The tot* fields are form-level. This method only adds to them and never
                    ' resets them, so after the call they also include whatever they held before.
                    ' The added values come from repDr, not from the loop row r.
                    totGross = totGross + Val(repDr.Item("gross"))
                    totDisc = totDisc + Val(repDr.Item("disc"))
                    totTax = totTax + Val(repDr.Item("tax"))
                    totOther = totOther + Val(repDr.Item("other"))
                    totRoff = totRoff + Val(repDr.Item("roff"))
                    totTotal = totTotal + Val(repDr.Item("cash")) + Val(repDr.Item("final"))
                ElseIf r.Item("tp") = "item" Then
                    If repItem = "Yes" Then
                        row += 1
                        ' col starts at 2 and is incremented before the first write, so item
                        ' fields fill columns 3 to 7 under the item heading row, in red on white.
                        col = 2
                        col = col + 1
                        xlsheet.Cells(row, col).Value = r.Item("billname")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        col = col + 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' Optical rows join batch, sph, cyl, axis and addi with "/" so the
                            ' cell matches the Eye/Sph/Cyl/Axis/Add heading.
                            xlsheet.Cells(row, col).Value = r.Item("batch") & "/" & r.Item("sph") & "/" & r.Item("cyl") & "/" & r.Item("axis") & "/" & r.Item("addi")
                        Else
                            ' Appending String.Empty makes the written value a String, so the cell
                            ' receives text and not the raw field object.
                            xlsheet.Cells(row, col).Value = r.Item("batch") & String.Empty
                        End If
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = r.Item("qty")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = r.Item("rate")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = r.Item("amount")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf r.Item("tp") = "total" Then
                    ' Total lines start at column 4, so the billname label falls under Station and
                    ' the six amounts fill columns 5 to 10 under Gross Value through Net Amount.
                    If repTotal = "Yes" Then
                        row += 1
                        col = 3
                        col = col + 1
                        xlsheet.Cells(row, col).Value = r.Item("billname")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        col = col + 1
                        ' Total lines take every figure from repDr, not from r, and use the same
                        ' "positive or -" rule and Deci formatting as job lines.
                        xlsheet.Cells(row, col).Value = IIf(Val(repDr.Item("gross")) > 0, Format(Val(repDr.Item("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = IIf(Val(repDr.Item("disc")) > 0, Format(Val(repDr.Item("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = IIf(Val(repDr.Item("tax")) > 0, Format(Val(repDr.Item("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = IIf(Val(repDr.Item("other")) > 0, Format(Val(repDr.Item("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = IIf(Val(repDr.Item("roff")) <> 0, Format(Val(repDr.Item("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        col = col + 1
                        xlsheet.Cells(row, col).Value = IIf((Val(repDr.Item("cash")) + Val(repDr.Item("final"))) > 0, Format((Val(repDr.Item("cash")) + Val(repDr.Item("final"))), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(row, col, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If
                End If
            Next
            ' All columns are fitted once the data is in place, so column widths follow the
            ' longest value written, not only the headings.
            xlsheet.Columns.AutoFit()

            ' Showing Excel hands the workbook to the user. It is not saved or closed here, so the
            ' user decides whether to keep it.
            xlapp.Visible = True

            ' The three interop references are released once the workbook is visible, and the
            ' Excel window stays open for the user.
            releaseObject(xlapp)
            releaseObject(xlBook)
            releaseObject(xlsheet)
        Catch ex As Exception
            ' On any error the full exception text is shown, then the workbook is closed without
            ' saving and Excel is quit, so no hidden instance is left holding a half-built sheet.
            MsgBox(ex.ToString)
            If xlBook IsNot Nothing Then xlBook.Close(False)
            xlapp.Quit()
            releaseObject(xlsheet)
            releaseObject(xlBook)
            releaseObject(xlapp)
        Finally
            ' Finally runs on both paths. It clears the interop references, resets the cursor
            ' counters and restores the default cursor.
            xlapp = Nothing
            xlBook = Nothing
            xlsheet = Nothing
            col = 0
            row = 0
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
