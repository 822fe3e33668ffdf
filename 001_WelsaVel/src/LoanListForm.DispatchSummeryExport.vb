' Builds an Excel sheet through Office Interop from the rows of repDt, then shows it to the user
' in a visible Excel window. The counters t (row) and s (column) decide where each cell goes.
' Every cell is written and then styled by a FormatRow call for that same row and column. Each
' row's "tp" value picks its layout: job rows fill columns 1 to 10, item rows fill columns 3 to 7,
' and total rows fill columns 4 to 10. The code reads form-level state set elsewhere: compname,
' the company address fields, repDateFrom, repDateTo, repItem, repTotal, comptype, setting and
' repDt.
Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports WelsaVel.CyvaVio
Imports MaterialSkin

Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes, in order: four header rows, one heading row, an optional item heading row, then one
    ''' line for each kept repDt row. Excel coordinates are 1-based, so the column counter is set
    ''' one below the first wanted column and incremented before each write.
    ''' </summary>
    Sub ReportExport_DispachSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application 'Excel Application 
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook 'WrokBook In Excel 
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet  'Sheet In WorkBook 
        ' s is the current column and t is the current row; both index Excel cells from 1.
        Dim s As Integer = 0
        Dim t As Integer = 1
        Dim fileName As String = String.Concat(My.Application.Info.DirectoryPath, "\Exports\", "Summery.xls")
        Dim tmpname As String = String.Empty
        Dim totGross As Double = 0, totDisc As Double = 0, totTax As Double = 0, totOther As Double = 0, totRoff As Double = 0, totTotal As Double = 0

        Try
            ' The wait cursor is put back in the Finally block, whether the export succeeds or
            ' fails.
            Me.Cursor = Cursors.WaitCursor
            xlApp = New Microsoft.Office.Interop.Excel.Application
            ' Workbooks.Add makes a new workbook, and its active sheet is the first sheet. Nothing
            ' is saved to disk here.
            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' Rows 1 to 4 hold the company header.
            s = 1 : t = 1
            ' Each header row sets the merge flag on column 7, puts its text in column 2, and
            ' passes StyleExcel.Merge and column 7 to FormatRow. The company name row passes 13 as
            ' the last argument, while the other header rows pass 2.
            xlWorkSheet.Cells(t, 7).MergeCells = True
            xlWorkSheet.Cells(t, 2).Value = compname
            FormatRow(t, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 13)
            t += 1
            xlWorkSheet.Cells(t, 7).mergecells = True
            xlWorkSheet.Cells(t, 2).value = companyadd
            FormatRow(t, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
            t += 1
            xlWorkSheet.Cells(t, 7).mergecells = True
            xlWorkSheet.Cells(t, 2).value = companyAdd1 & " " & companyAdd2
            FormatRow(t, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
            t += 1
            xlWorkSheet.Cells(t, 7).mergecells = True
            xlWorkSheet.Cells(t, 2).value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(t, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            ' Here s is 1, so this range is the single cell A4 and only column A is autofitted at
            ' this point. All columns are autofitted again after the data is written.
            xlWorkSheet.Range(xlWorkSheet.Cells(t, s), xlWorkSheet.Cells(t, 1)).EntireColumn.AutoFit()
            ' From here on, s is reset to 0 and incremented before each cell, so the headings fill
            ' columns 1 to 10 of row 5.
            s = 0
            t += 1

            s += 1
            xlWorkSheet.Cells(t, s).value = "Number"
            ' The style argument set per column here (SubHeading, Ledger or TopHeading) is
            ' repeated on the data rows, so each column keeps one style from heading to data.
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Date"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Party Name"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Station"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            s += 1
            xlWorkSheet.Cells(t, s).value = "Gross Value"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Discount"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Tax"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Other+-"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "R.Off"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)
            s += 1
            xlWorkSheet.Cells(t, s).value = "Net Amount"
            FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            ' The extra heading row is added only when repItem is exactly "Yes". Its first two
            ' cells are blank, so the item labels fill columns 3 to 7, matching the columns used
            ' by item rows.
            If repItem = "Yes" Then
                s = 0
                t += 1

                s += 1
                xlWorkSheet.Cells(t, s).Value = ""
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 2)
                s += 1
                xlWorkSheet.Cells(t, s).Value = ""
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Red, System.Drawing.Color.Silver, 2)
                s += 1
                xlWorkSheet.Cells(t, s).Value = "Item Description"
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

                s += 1
                ' InStr returns 0 when "OPTICAL" is not found. Any comptype that contains it
                ' switches to the five-part lens heading, and the same test at the item rows keeps
                ' the data in step with this heading.
                If InStr(comptype, "OPTICAL") > 0 Then
                    xlWorkSheet.Cells(t, s).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    xlWorkSheet.Cells(t, s).Value = setting.BatchHeading
                End If
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)


                s += 1
                xlWorkSheet.Cells(t, s).Value = "Qty"
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

                s += 1
                xlWorkSheet.Cells(t, s).Value = "Rate"
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

                s += 1
                xlWorkSheet.Cells(t, s).Value = "Amount"
                FormatRow(t, s, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)
            End If

            ' Rows are written in table order, and each written row goes directly below the last
            ' one. Item and total rows therefore appear under whichever job row comes before them.
            ' A row whose tp is none of the three values is skipped and does not advance t.
            For Each dr As DataRow In repDt.Rows
                If dr.Item("tp") = "job" Then
                    t += 1
                    s = 0
                    s += 1
                    ' Setting the text format before the value keeps Excel from turning the
                    ' challan number into a number or date. For example, leading zeros stay in
                    ' place.
                    xlWorkSheet.Cells(t, s).NumberFormat = "@"
                    xlWorkSheet.Cells(t, s).Value = dr.Item("challan")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).NumberFormat = "@"
                    xlWorkSheet.Cells(t, s).Value = dr.Item("date")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).Value = dr.Item("lname")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).Value = dr.Item("city")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    ' Val takes the numeric part of the field and gives 0 for text with no number.
                    ' For example, with setting.Deci = 2 the format is "0.00", so a gross of
                    ' "1234.5" is written as "1234.50", and a zero or negative gross is written as
                    ' "-".
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    ' Round-off is tested with <> 0 rather than > 0, so a negative adjustment
                    ' still shows. For example, -0.3 is written as "-0.30" with Deci = 2.
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    s += 1
                    ' Net amount is cash plus final. For example, cash 500 and final 1200 give
                    ' "1700.00"; if the sum is not above zero, "-" is written.
                    xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("cash")) + Val(dr("final")) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", setting.Deci)), "-")
                    FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    ' The running totals add the raw Val values of job rows only, so zero and
                    ' negative amounts are added even when the cell shows "-".
                    totGross += Val(dr("gross")) : totDisc += Val(dr("disc"))
                    totTax += Val(dr("tax")) : totOther += Val(dr("other"))
                    totRoff += Val(dr("roff")) : totTotal += (Val(dr("cash")) + Val(dr("final")))
                ElseIf dr.Item("tp") = "item" Then
                    If repItem = "Yes" Then
                        t += 1
                        ' Starting at 2 makes the item name land in column 3, under "Item
                        ' Description". When repItem is not "Yes", item rows are skipped without
                        ' moving t, so no blank lines are left.
                        s = 2
                        s += 1
                        xlWorkSheet.Cells(t, s).value = dr.Item("billname")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 0)
                        s += 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' Optical item rows join the batch and the four lens fields with "/"
                            ' in the same order as the "Eye/Sph/Cyl/Axis/Add" heading.
                            xlWorkSheet.Cells(t, s).Value = dr.Item("batch") & "/" & dr.Item("sph") & "/" & dr.Item("cyl") & "/" & dr.Item("axis") & "/" & dr.Item("addi")
                        Else
                            ' Appending String.Empty with & makes the batch cell a string.
                            xlWorkSheet.Cells(t, s).Value = dr.Item("batch") & String.Empty
                        End If
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 0)

                        s += 1
                        ' Qty, rate and amount are written as stored in repDt, without the Deci
                        ' formatting used for job amounts.
                        xlWorkSheet.Cells(t, s).Value = dr.Item("qty")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 0)

                        s += 1
                        xlWorkSheet.Cells(t, s).Value = dr.Item("rate")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 0)

                        s += 1
                        xlWorkSheet.Cells(t, s).Value = dr.Item("amount")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.White, 0)
                    End If
                ElseIf dr.Item("tp") = "total" Then
                    If repTotal = "Yes" Then
                        t += 1
                        ' Starting at 3 puts the total label in column 4 (Station) and its six
                        ' amounts in columns 5 to 10, matching the job amount columns. The label
                        ' gets its own colours, while the amounts use the job-row colours.
                        s = 3
                        s += 1
                        xlWorkSheet.Cells(t, s).value = dr.Item("billname")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.DarkMagenta, System.Drawing.Color.Yellow, 2)
                        s += 1
                        ' The total amounts follow the same rules as job rows: a value above zero
                        ' is formatted, round-off is shown when it is non-zero, and net is cash
                        ' plus final.
                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        s += 1

                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        s += 1
                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        s += 1
                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        s += 1
                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        s += 1
                        xlWorkSheet.Cells(t, s).Value = IIf(Val(dr("cash")) + Val(dr("final")) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", setting.Deci)), "-")
                        FormatRow(t, s, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    End If
                End If
            Next
            ' Autofitting after all rows are written sizes each column to its longest header,
            ' heading or data text.
            xlWorkSheet.Columns.AutoFit()
            ' Making Excel visible hands the unsaved workbook to the user. Excel is not closed
            ' here, so the user decides whether to save it.
            xlApp.Visible = True
            ' releaseObject is called for each of the three COM references once the workbook has
            ' been handed over.
            releaseObject(xlApp) : releaseObject(xlWorkBook) : releaseObject(xlWorkSheet)
        Catch ex As Exception
            ' The full exception text is shown, stack trace included.
            MsgBox(ex.ToString)
            ' The IsNot Nothing checks allow for a failure that happens before Excel or the
            ' workbook was created. Close(False) discards the partial workbook without saving it,
            ' and Quit ends the Excel instance that this method started.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            If xlApp IsNot Nothing Then xlApp.Quit()
            releaseObject(xlWorkSheet)
            releaseObject(xlWorkBook)
            releaseObject(xlApp)
        Finally
            ' The Finally block runs on both paths: it clears the local COM references and
            ' restores the normal cursor.
            xlApp = Nothing : xlWorkBook = Nothing : xlWorkSheet = Nothing : s = 0
            t = 0 : Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
