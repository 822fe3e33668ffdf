' Builds a dispatch summary in a new Excel workbook over COM interop, using the form's repDt table
' and the report settings held on the form. It first writes four banner rows: the company name,
' two address rows and the date range. It then writes a column heading row, plus a second heading
' row for item detail when repItem is "Yes". Each data row is routed by its "tp" value: "job" rows
' are always written and added into the form's running totals, while "item" and "total" rows are
' written only when repItem or repTotal is "Yes". On success the workbook is shown to the user; on
' failure it is closed unsaved and Excel is quit.
Imports Excel = Microsoft.Office.Interop.Excel
Imports WelsaVel.AI
Imports WavesWhatsApp

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport_DispachSummery()
        Dim xlApp As New Excel.Application
        Dim xlwb As Excel.Workbook = Nothing
        Dim xlWs As Excel.Worksheet = Nothing
        ' r and c are 1-based row and column indexes into Cells, and each block below moves them
        ' by hand; r only ever grows, so every write lands on a fresh row.
        Dim c As Integer = 0, r As Integer = 1
        Dim xlPath As String = My.Application.Info.DirectoryPath + "\Exports\Summery.xls", msg As String = String.Empty

        Try
            ' The wait cursor is restored in Finally, so it is reset on both the success path and
            ' the error path.
            Cursor = Cursors.WaitCursor

            xlwb = xlApp.Workbooks.Add
            xlWs = xlwb.ActiveSheet

            c = 1 : r = 1
            ' The banner rows are laid out the same way: merge flags go on column 7, text goes
            ' into column 2, and styling comes from FormatRow. All four pass Navy on White, and
            ' only the company name row passes 13 as the last argument instead of 2.
            xlWs.Cells(r, 7).MergeCells = True
            xlWs.Cells(r, 2).Value = CompanyModule.compname
            FormatRow(r, 7, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            r += 1
            xlWs.Cells(r, 7).MergeCells = True
            xlWs.Cells(r, 2).Value = CompanyModule.companyadd
            FormatRow(r, 7, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


            r += 1
            xlWs.Cells(r, 7).MergeCells = True
            xlWs.Cells(r, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            FormatRow(r, 7, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            r += 1
            xlWs.Cells(r, 7).MergeCells = True
            ' CStr renders the two dates using the current culture's format, so this banner text
            ' follows the machine's regional settings.
            xlWs.Cells(r, 2).Value = "Report From " + CStr(repDateFrom) + " To " + CStr(repDateTo)
            FormatRow(r, 7, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWs.Range(xlWs.Cells(r, c), xlWs.Cells(r, 1)).EntireColumn.AutoFit()
            ' c is reset to 0 so that each heading cell can be written as c += 1 followed by a
            ' write, which puts "Number" in column 1 and "Net Amount" in column 10.
            c = 0

            r += 1
            c += 1
            xlWs.Cells(r, c).Value = "Number"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Date"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Party Name"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Station"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Gross Value"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Discount"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Tax"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Other+-"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "R.Off"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c += 1
            xlWs.Cells(r, c).Value = "Net Amount"
            FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The item heading row reuses columns 1 and 2 as blank styled cells, so the item
            ' columns line up under the job columns. Item Description falls under Party Name (3),
            ' the batch text under Station (4), and Qty, Rate and Amount under Gross Value,
            ' Discount and Tax (5–7).
            If repItem = "Yes" Then
                c = 0 : r = r + 1
                c += 1
                xlWs.Cells(r, c).Value = ""
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                c += 1
                xlWs.Cells(r, c).Value = ""
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                c += 1
                xlWs.Cells(r, c).Value = "Item Description"
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                c += 1
                ' InStr returns a position above 0 when "OPTICAL" appears anywhere in the company
                ' type, so the match is a substring search. The same test is repeated for each
                ' item row, which keeps the heading and the data in step.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    xlWs.Cells(r, c).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    xlWs.Cells(r, c).Value = Setting.BatchHeading
                End If
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                c += 1
                xlWs.Cells(r, c).Value = "Qty"
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                c += 1
                xlWs.Cells(r, c).Value = "Rate"
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                c += 1
                xlWs.Cells(r, c).Value = "Amount"
                FormatRow(r, c, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Each row is expected to carry "tp" set to "job", "item" or "total". A row with any
            ' other value is skipped without writing anything or moving r.
            For Each repDr As DataRow In repDt.Rows
                'job , item, total
                If repDr("tp") = "job" Then
                    r += 1
                    c = 0
                    c += 1
                    ' Setting the text format before assigning the value keeps Excel from turning
                    ' the challan number into a number, for example dropping leading zeros.
                    xlWs.Cells(r, c).NumberFormat = "@"
                    xlWs.Cells(r, c).Value = repDr("challan")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c += 1
                    ' The text format here keeps the date exactly as stored in the row, so Excel
                    ' does not convert it into a date serial value.
                    xlWs.Cells(r, c).NumberFormat = "@"
                    xlWs.Cells(r, c).Value = repDr("date")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    c += 1
                    xlWs.Cells(r, c).Value = repDr("lname")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c += 1
                    xlWs.Cells(r, c).Value = repDr("city")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c += 1
                    ' The format string has one zero per decimal place in Setting.Deci. With Deci
                    ' = 2 it becomes "0.00", so a gross of 1234.5 shows as "1234.50". A gross of
                    ' 0, a negative gross or a blank value (Val gives 0) shows as "-".
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c += 1
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c += 1
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c += 1
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c += 1
                    ' Round-off tests <> 0 rather than > 0, so a negative adjustment still prints.
                    ' With Deci = 2, a value of -0.4 shows as "-0.40"; only an exact 0 shows "-".
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c += 1
                    ' Net Amount is the sum of the cash and final columns. With cash 500 and final
                    ' 250 and Deci = 2, the cell shows "750.00". If the sum is not above 0, the
                    ' cell shows "-".
                    xlWs.Cells(r, c).Value = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                    FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' These form-level totals are added to only from job rows and take the raw Val
                    ' values, not the formatted text. This method adds to them and never resets or
                    ' writes them.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repDr("tp") = "item" Then
                    If repItem = "Yes" Then
                        r += 1
                        ' Item rows start at column 3 (c = 2, then the increment), leaving Number
                        ' and Date empty so the detail sits under the job it follows in repDt.
                        c = 2
                        c += 1
                        xlWs.Cells(r, c).Value = repDr("billname")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        c += 1
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            ' For optical companies the five lens fields are joined with "/" in
                            ' the same order as the "Eye/Sph/Cyl/Axis/Add" heading. The & operator
                            ' turns each field into text before joining.
                            xlWs.Cells(r, c).Value = repDr("batch") & "/" & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        Else
                            ' Concatenating String.Empty turns the batch value into a string, so
                            ' the cell receives text rather than the raw field object.
                            xlWs.Cells(r, c).Value = repDr("batch") & String.Empty
                        End If
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        c += 1
                        ' Qty, Rate and Amount are written as stored, unlike the job money
                        ' columns, so they are neither rounded to Setting.Deci nor replaced by
                        ' "-".
                        xlWs.Cells(r, c).Value = repDr("qty")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = repDr("rate")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = repDr("amount")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf repDr("tp") = "total" Then
                    If repTotal = "Yes" Then
                        r += 1
                        ' Total rows put their label in column 4 (Station), which lets the figures
                        ' from Gross Value onward fall in the same columns 5–10 as the job rows.
                        ' The same > 0 and <> 0 tests apply to these figures.
                        c = 3
                        c += 1
                        xlWs.Cells(r, c).Value = repDr("billname")
                        ' Only the label cell uses DarkMagenta on Yellow; the figure cells that
                        ' follow use the plain job colours.
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c += 1
                        xlWs.Cells(r, c).Value = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." + New String("0", setupmodule.Setting.Deci)), "-")
                        FormatRow(r, c, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If

                End If

            Next

            ' Columns are auto-fitted once, after all rows are written, so the widths take every
            ' heading and data cell into account.
            xlWs.Columns.AutoFit()
            ' On success the workbook is shown instead of saved, and Quit is not called. Excel
            ' stays open for the user, and releasing the references only lets go of this method's
            ' hold on them.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlwb)
            releaseObject(xlWs)

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Close(False) discards the half-built workbook without a save prompt, and Quit then
            ' ends the Excel instance this method started.
            If xlwb IsNot Nothing Then xlwb.Close(False)
            xlApp.Quit()
            releaseObject(xlWs)
            releaseObject(xlwb)
            releaseObject(xlApp)
        Finally
            ' Clearing the locals runs on both paths after the release calls, so no reference to
            ' the workbook, sheet or application outlives the call.
            xlApp = Nothing
            xlwb = Nothing
            xlWs = Nothing
            c = Nothing
            r = Nothing
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
