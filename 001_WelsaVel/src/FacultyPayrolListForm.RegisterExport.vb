' Builds an on-screen Excel register report from the form's repDt table, using the form's company
' details, date range and option flags. It starts a new Excel instance and writes four title rows,
' a ten-column heading row and, when item detail is requested, a second heading row. Each data row
' is then written according to its tp column: "job", "item" or "total". Every cell's styling goes
' through SharedExport.FormatRow. The finished workbook is left open and visible for the user. The
' job rows also add into the form's running tot* fields, which this method reads from and adds to
' but never resets.
Imports System.ComponentModel
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Imports Newtonsoft.Json

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes rows top to bottom by advancing a row counter. Item and total rows land under the job
    ''' row that precedes them, so repDt must already be in report order. Rows whose tp is not one
    ''' of the three known values are skipped without advancing the row.
    ''' </summary>
    Public Sub ReportExport_Register()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' i is the current column and j the current row, both 1-based as Excel's Cells(row,
        ' column) expects; each cell is written by bumping i and each new line by bumping j.
        Dim i As Integer = 0
        Dim j As Integer = 1, index As Integer = 0, flag As Boolean = False
        Dim flname As String = My.Application.Info.DirectoryPath & "\Exports\" & "Summery.xls"
        Dim openingDC As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            ' A fresh workbook is added to the new Excel instance, and its active sheet receives
            ' all output.
            xlWorkbook = xlApp.Workbooks.Add()
            xlWorksheet = xlWorkbook.ActiveSheet()
            i = 1
            j = 1

            ' The title text is written to column 2, while the cell at column 7 and the Merge
            ' style are what FormatRow receives; the same pattern repeats for the next three title
            ' rows.
            xlWorksheet.Cells(j, 7).MergeCells = True
            xlWorksheet.Cells(j, 2).Value = compname
            SharedExport.FormatRow(j, 7, xlWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            j = j + 1

            xlWorksheet.Cells(j, 7).MergeCells = True
            xlWorksheet.Cells(j, 2).Value = companyadd
            SharedExport.FormatRow(j, 7, xlWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j = j + 1

            xlWorksheet.Cells(j, 7).MergeCells = True
            xlWorksheet.Cells(j, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(j, 7, xlWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j = j + 1

            xlWorksheet.Cells(j, 7).MergeCells = True
            ' repDateFrom and repDateTo are concatenated as they stand, so the heading shows
            ' whatever text format those fields hold.
            xlWorksheet.Cells(j, 2).Value = "Register From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(j, 7, xlWorksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' i is still 1 here, so this range spans only column A on the date-range row; the
            ' later Columns.AutoFit refits every column again.
            xlWorksheet.Range(xlWorksheet.Cells(j, i), xlWorksheet.Cells(j, 1)).EntireColumn.AutoFit()
            ' Resetting i to 0 lets each heading below start with i = i + 1, so "Number" lands in
            ' column 1 and "Net Amount" in column 10.
            i = 0
            j = j + 1


            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Number"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Date"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Party Name"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Station"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Gross Value"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Discount"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Tax"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Other+-"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "R.Off"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            i = i + 1
            xlWorksheet.Cells(j, i).Value = "Net Amount"
            SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The second heading row exists only when item detail is on; its first two cells are
            ' blank so the item columns line up under Party Name through Gross Value/Discount/Tax.
            If repItem = "Yes" Then
                i = 0
                j = j + 1

                i = i + 1
                xlWorksheet.Cells(j, i).Value = ""
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                i = i + 1
                xlWorksheet.Cells(j, i).Value = ""
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                i = i + 1
                xlWorksheet.Cells(j, i).Value = "Item Description"
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                i = i + 1
                ' InStr returns the 1-based position of "OPTICAL" inside comptype, or 0 when it is
                ' absent; any match switches the heading to the lens-parameter layout that the
                ' item rows below mirror.
                If InStr(comptype, "OPTICAL") > 0 Then
                    xlWorksheet.Cells(j, i).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    ' Outside the optical case, the batch column heading comes from
                    ' Setting.BatchHeading and is not fixed in this method.
                    xlWorksheet.Cells(j, i).Value = Setting.BatchHeading
                End If

                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                i = i + 1
                xlWorksheet.Cells(j, i).Value = "Qty"
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                i = i + 1
                xlWorksheet.Cells(j, i).Value = "Rate"
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                i = i + 1
                xlWorksheet.Cells(j, i).Value = "Amount"
                SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)


            End If

            For Each rsRep As DataRow In repDt.Rows


                ' rsRep!tp is the bang form of rsRep("tp"). The value is compared as a late-bound
                ' object against the three row kinds.
                If rsRep!tp = "job" Then
                    j = j + 1

                    i = 0
                    i = i + 1
                    ' Setting the cell to text format before assigning keeps Excel from
                    ' reinterpreting the challan number and date, for example by dropping leading
                    ' zeros or converting the date text.
                    xlWorksheet.Cells(j, i).NumberFormat = "@"
                    xlWorksheet.Cells(j, i).Value = rsRep!challan
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).NumberFormat = "@"
                    xlWorksheet.Cells(j, i).Value = rsRep![date]
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).Value = rsRep!lname
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).Value = rsRep!city
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    ' The format string has Setting.Deci zeros after the point, so with Deci = 2
                    ' it is "0.00" and a gross of 1234.5 shows as "1234.50". A value of zero or
                    ' below, including text that Val reads as 0, shows as "-".
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!gross) > 0, Format(Val(rsRep!gross), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!disc) > 0, Format(Val(rsRep!disc), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!tax) > 0, Format(Val(rsRep!tax), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!other) > 0, Format(Val(rsRep!other), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    ' Round-off uses <> 0 rather than > 0, so a negative adjustment such as -0.40
                    ' is still printed (as "-0.40" with Deci = 2). Only an exact zero becomes "-".
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!roff) <> 0.0, Format(Val(rsRep!roff), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    i = i + 1
                    ' Net amount is the sum of the cash and final fields. For example, cash 100
                    ' and final 250 print as "350.00" with Deci = 2, and both zero prints "-".
                    xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!cash) + Val(rsRep!final) > 0, Format(Val(rsRep!cash) + Val(rsRep!final), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Only job rows feed these running totals. They use the raw Val results, so
                    ' negative or zero amounts shown as "-" above still count toward the sums.
                    totGross += Val(rsRep!gross)
                    totDisc += Val(rsRep!disc)
                    totTax += Val(rsRep!tax)
                    totOther += Val(rsRep!other)
                    totRoff += Val(rsRep!roff)
                    totTotal = totTotal + Val(rsRep!cash) + Val(rsRep!final)

                ElseIf rsRep!tp = "item" Then    'item Detail
                    ' Item rows are dropped entirely, without advancing the row, when item detail
                    ' is off. This matches the heading row that was skipped.
                    If repItem = "Yes" Then
                        j = j + 1
                        ' Starting at 2 means the first write goes to column 3, so the item name
                        ' sits under Party Name and qty, rate and amount fall in columns 5 to 7.
                        i = 2

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = rsRep!billname
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        i = i + 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' For optical companies the five lens fields are joined with "/" in
                            ' the same order as the "Eye/Sph/Cyl/Axis/Add" heading.
                            xlWorksheet.Cells(j, i).Value = rsRep!batch & "/" & rsRep!sph & "/" & rsRep!cyl & "/" & rsRep!axis & "/" & rsRep!addi
                        Else
                            ' Appending String.Empty coerces the batch field to a string before it
                            ' is stored in the cell.
                            xlWorksheet.Cells(j, i).Value = rsRep!batch & String.Empty
                        End If

                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        i = i + 1
                        ' Qty, rate and amount are assigned unformatted, unlike the job amounts,
                        ' so Excel keeps them as the raw field values without the Deci rounding or
                        ' the "-" substitution.
                        xlWorksheet.Cells(j, i).Value = rsRep!qty
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = rsRep!rate
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = rsRep!amount
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf rsRep!tp = "total" Then
                    ' Total rows print only when repTotal is "Yes", and like item rows they add
                    ' nothing to the tot* fields.
                    If repTotal = "Yes" Then
                        j = j + 1
                        ' Starting at 3 puts the total's label in column 4 (Station), so the six
                        ' amounts that follow line up exactly under Gross Value through Net
                        ' Amount.
                        i = 3

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = rsRep!billname
                        ' The label cell gets its own colour pair and the last argument 2, while
                        ' the amount cells keep the black-on-white styling used for job rows.
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!gross) > 0, Format(Val(rsRep!gross), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!disc) > 0, Format(Val(rsRep!disc), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!tax) > 0, Format(Val(rsRep!tax), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!other) > 0, Format(Val(rsRep!other), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!roff) <> 0, Format(Val(rsRep!roff), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        i = i + 1
                        xlWorksheet.Cells(j, i).Value = IIf(Val(rsRep!cash) + Val(rsRep!final) > 0, Format(Val(rsRep!cash) + Val(rsRep!final), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(j, i, xlWorksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    End If
                End If
            Next

            ' A final AutoFit across all columns sizes them to the widest content written,
            ' including the long title rows.
            xlWorksheet.Columns.AutoFit()
            ' Excel is made visible and the unsaved workbook is handed to the user. The references
            ' passed to releaseObject afterwards leave that window open rather than closing it.
            xlApp.Visible = True

            releaseObject(xlApp)
            releaseObject(xlWorkbook)
            releaseObject(xlWorksheet)

        Catch ex As Exception
            ' On any failure, the full exception text is shown. The partly built workbook is then
            ' closed without saving, and the Excel instance is told to quit so no hidden instance
            ' remains.
            MsgBox(ex.ToString)
            If xlWorkbook IsNot Nothing Then xlWorkbook.Close(False)
            xlApp.Quit()
            releaseObject(xlWorksheet)
            releaseObject(xlWorkbook)
            releaseObject(xlApp)
        Finally
            ' The Finally block runs on both paths. It clears the local references and restores
            ' the normal cursor that was switched to the wait cursor at the start.
            xlApp = Nothing
            xlWorkbook = Nothing
            xlWorksheet = Nothing
            i = 0
            j = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
