' Builds a Bill-Group-Product report in a new Excel workbook through Office Interop, filling it
' from the rows of repDt, and then shows Excel to the user instead of saving a file. The sheet
' starts with four company and title rows. Below them are two heading rows: one for bill-level
' columns and one for item-level columns. After that, each row of repDt whose tp is "job", "item",
' "comp" or "total" (when repTotal is "Yes") gets its own sheet row. Job rows also add to the
' form-level tot* fields, which this method reads and updates but never resets. On failure the
' workbook is closed without saving and Excel is quit.
Imports WelsaVel.Retry
Imports WelsaVelModel
Imports CyvaVio
Imports Microsoft.AspNetCore.SignalR.Client

Imports Microsoft.Office.Interop.Excel
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports MimeKit
Imports Ionic.Zip
Imports WelsaVel.AI
Imports System.ComponentModel
Imports Newtonsoft.Json

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cells takes (row, column), so throughout this method colno holds the sheet row and rowno
    ''' holds the column, which is the reverse of what the names suggest. Every write goes to the
    ''' next row (colno + 1) and then steps rowno left to right from column 1.
    ''' </summary>
    Public Sub ReportExport_BillGroupProduct()
        ' Creating the Application starts an Excel process before the Try block, so the Catch
        ' block can always call Quit on it.
        Dim exapp As New Microsoft.Office.Interop.Excel.Application
        Dim exbook As Microsoft.Office.Interop.Excel.Workbook
        Dim exsheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim rowno As Integer = 0
        Dim colno As Integer = 1
        Dim filename As String = String.Concat(My.Application.Info.DirectoryPath, "\Exports\BillGroupProduct.xls")
        Dim sname As String = String.Empty

        Try
            ' The wait cursor is reset to Default in Finally, so it is restored whether the export
            ' succeeds or fails.
            Me.Cursor = Cursors.WaitCursor

            exbook = exapp.Workbooks.Add
            exsheet = exbook.ActiveSheet
            ' From here on colno counts sheet rows. The four title rows are written at rows 1 to
            ' 4.
            rowno = 1
            colno = 1

            exsheet.Cells(colno, 7).MergeCells = True
            exsheet.Cells(colno, 2).Value = CompanyModule.compname
            ' The title text goes in column 2, and FormatRow is given column 7 to style the row
            ' out to that column. The last argument differs between title rows: 13 for the company
            ' name and 2 for the lines below it.
            SharedExport.FormatRow(colno, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            colno = colno + 1
            exsheet.Cells(colno, 7).MergeCells = True
            exsheet.Cells(colno, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(colno, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colno = colno + 1
            exsheet.Cells(colno, 7).MergeCells = True
            ' The two address parts are joined with a single space on one title row.
            exsheet.Cells(colno, 2).Value = String.Concat(CompanyModule.companyAdd1, " ", CompanyModule.companyAdd2)
            SharedExport.FormatRow(colno, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            colno = colno + 1
            exsheet.Cells(colno, 7).MergeCells = True
            ' repDateFrom and repDateTo are inserted as they are, so the title shows whatever text
            ' those fields hold.
            exsheet.Cells(colno, 2).Value = "Bill-Group-Product From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(colno, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point rowno is 1 and colno is 4, so the range is cell A4 and only column A
            ' is auto-fitted here. All columns are fitted again at the end.
            exsheet.Range(exsheet.Cells(colno, rowno), exsheet.Cells(colno, 1)).EntireColumn.AutoFit()

            ' rowno is reset so the heading loop below can start at column 1 by incrementing
            ' before each write.
            rowno = 0

            colno = colno + 1
            rowno = rowno + 1
            ' Row 5 holds the ten bill-level headings, columns 1 to 10, matching the ten cells
            ' written for each "job" row below.
            exsheet.Cells(colno, rowno).Value = "Number"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Date"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Party Name"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Station"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Gross Value"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Discount"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Tax"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Other+-"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "R.Off"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Net Amount"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Row 6 holds the eight item-level headings, columns 1 to 8, matching the cells
            ' written for "item" and "comp" rows.
            rowno = 0
            colno = colno + 1

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Item Description"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            ' This check must match the one used when writing item rows, so that the column 2
            ' heading agrees with its contents. OPTICAL companies get a slash-joined eye
            ' prescription; all others get the batch heading from Setting.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                exsheet.Cells(colno, rowno).Value = "Eye/Sph/Cyl/Axis/Add"
            Else
                exsheet.Cells(colno, rowno).Value = Setting.BatchHeading
            End If
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Qty"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Rate"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "DisP1"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "DisP2"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "BillP1"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            rowno = rowno + 1
            exsheet.Cells(colno, rowno).Value = "Amount"
            SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            ' Rows are written in the order repDt holds them, so the grouping of bills, items and
            ' totals on the sheet depends on how repDt was ordered. A row with any other tp value
            ' is skipped and does not use up a sheet row.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "job" Then
                    colno = colno + 1
                    rowno = 0
                    rowno = rowno + 1
                    ' Setting the text format before writing the value keeps the challan number
                    ' and date exactly as stored, so Excel does not turn them into numbers or
                    ' dates.
                    exsheet.Cells(colno, rowno).NumberFormat = "@"
                    exsheet.Cells(colno, rowno).Value = dr("challan")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).NumberFormat = "@"
                    exsheet.Cells(colno, rowno).Value = dr("date")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("lname")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("city")
                    rowno = rowno + 1
                    ' Amounts greater than zero are written as text with Setting.Deci decimals,
                    ' and zero or negative amounts show as "-". For example, with Deci 2, a gross
                    ' of 1234.5 becomes "1234.50", while 0 becomes "-".
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                    rowno = rowno + 1
                    ' Round-off uses <> 0 rather than > 0, so a negative round-off such as -0.4 is
                    ' still shown, as "-0.40" with Deci 2.
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    rowno = rowno + 1
                    ' Net Amount is the sum of cash and final. For example, cash 100 and final
                    ' 50.25 with Deci 2 give "150.25". If the sum is zero or less, "-" is shown.
                    exsheet.Cells(colno, rowno).Value = IIf(Val(dr("cash")) + Val(dr("final")) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", Setting.Deci)), "-")

                    ' The totals are built from the raw Val values, including zero and negative
                    ' ones, even though those display as "-". Only "job" rows add to them.
                    totGross = totGross + Val(dr("gross"))
                    totDisc = totDisc + Val(dr("disc"))
                    totTax = totTax + Val(dr("tax"))
                    totOther = totOther + Val(dr("other"))
                    totRoff = totRoff + Val(dr("roff"))
                    totTotal = totTotal + Val(dr("cash")) + Val(dr("final"))
                ElseIf dr("tp") = "item" Then
                    colno = colno + 1
                    rowno = 0
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("billname")
                    rowno = rowno + 1
                    ' The five fields are joined with "/" in the same order as the OPTICAL
                    ' heading: batch, sph, cyl, axis, add.
                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                        exsheet.Cells(colno, rowno).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                    Else
                        ' Concatenating with an empty string makes the batch value be written as a
                        ' string rather than as the raw field object.
                        exsheet.Cells(colno, rowno).Value = dr("batch") & String.Empty
                    End If
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("qty")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("rate")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("disc1")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("disc2")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("addis")
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("amount")
                ElseIf dr("tp") = "comp" Then
                    colno = colno + 1
                    rowno = 0
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("billname")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                    ' Two increments in a row skip column 2, so the quantity lands under the Qty
                    ' heading in column 3.
                    rowno = rowno + 1
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("qty")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                    rowno = rowno + 1
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("disc1")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("disc2")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("addis")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                    rowno = rowno + 1
                    exsheet.Cells(colno, rowno).Value = dr("amount")
                    exsheet.Cells(colno, rowno).Font.Color = ColorTranslator.ToOle(Color.Blue)
                ElseIf dr("tp") = "total" Then
                    ' Total rows are written only when repTotal is exactly "Yes"; otherwise they
                    ' are skipped without using up a sheet row.
                    If repTotal = "Yes" Then
                        colno = colno + 1
                        ' Starting from 3 means the label goes in column 4, under Station. The six
                        ' amounts then fill columns 5 to 10, lining up with Gross Value through
                        ' Net Amount.
                        rowno = 3
                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = dr("billname")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)


                        rowno = rowno + 1
                        ' Totals use the same "greater than zero, otherwise -" formatting as job
                        ' rows, but take their values from the total row itself rather than from
                        ' the tot* fields.
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)


                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)


                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        rowno = rowno + 1
                        exsheet.Cells(colno, rowno).Value = IIf(Val(dr("cash")) + Val(dr("final")) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(colno, rowno, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    End If
                End If
            Next

            ' Auto-fitting runs after all rows are written, so column widths take every value into
            ' account.
            exsheet.Columns.AutoFit()
            ' Excel is made visible and the workbook is left open and unsaved for the user, so the
            ' report is never written to a file here.
            exapp.Visible = True
            releaseObject(exapp)
            releaseObject(exbook)
            releaseObject(exsheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
            If exbook IsNot Nothing Then exbook.Close(False)
            ' Quit ends the Excel process started at the top, so a failed export does not leave a
            ' hidden Excel running.
            exapp.Quit()
            releaseObject(exsheet)
            releaseObject(exbook)
            releaseObject(exapp)
        Finally
            ' Clearing the local references runs on both the success path and the failure path,
            ' after releaseObject has been called in each.
            exapp = Nothing
            exbook = Nothing
            exsheet = Nothing
            rowno = Nothing
            colno = Nothing
            ' Restores the cursor changed at the start of the Try block, even after an error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
