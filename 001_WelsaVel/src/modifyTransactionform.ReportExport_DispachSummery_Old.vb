' Builds a dispatch summary in a new Excel workbook through Office interop, using report data
' already held on the form. It writes four banner rows, a ten-column heading row and an optional
' item heading row. It then walks repDt and writes one sheet row for each "job" row, and for each
' "item" or "total" row whose option is "Yes". Amount columns are read from repDr and added to the
' form's running totals. When it finishes, Excel is left visible for the user rather than saved or
' closed.
Imports System.CodeDom
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Class modifyTransactionform
    Inherits Form

    Public Sub ReportExport_DispachSummery_Old()

        ' The Excel instance is created before the Try block so that both the Catch and the
        ' Finally blocks can reach it.
        Dim xlApp As New Excel.Application
        Dim xlBook As Excel.Workbook = Nothing
        Dim xlSheet As Excel.Worksheet = Nothing
        ' Despite the names, CCount holds the sheet row and RCount holds the column throughout.
        ' Cells(CCount, RCount) is therefore Cells(row, column).
        Dim RCount As Integer = 0
        Dim CCount As Integer = 1
        Dim strName As String = My.Application.Info.DirectoryPath + "\Exports\" + "Summery.xls"
        Dim strErrMsg As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor


            xlBook = xlApp.Workbooks.Add
            xlSheet = xlBook.ActiveSheet

            ' The banner rows 1 to 4 each put their text in column 2 and pass column 7 to
            ' FormatRow with the Merge style, so the titles span the width of the table.
            RCount = 1 : CCount = 1
            xlSheet.Cells(CCount, 7).mergecells = True
            xlSheet.Cells(CCount, 2).Value = compname
            FormatRow(CCount, 7, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            CCount = CCount + 1
            xlSheet.Cells(CCount, 7).mergecells = True
            xlSheet.Cells(CCount, 2).Value = companyadd
            FormatRow(CCount, 7, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            CCount = CCount + 1
            xlSheet.Cells(CCount, 7).mergecells = True
            xlSheet.Cells(CCount, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(CCount, 7, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            CCount = CCount + 1
            xlSheet.Cells(CCount, 7).mergecells = True
            xlSheet.Cells(CCount, 2).Value = "Report From " + repDateFrom + " To " + repDateTo
            FormatRow(CCount, 7, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point RCount is 1 and CCount is 4, so the range covers a single cell and
            ' only column A is auto-fitted.
            xlSheet.Range(xlSheet.Cells(CCount, RCount), xlSheet.Cells(CCount, 1)).EntireColumn.AutoFit()

            ' The column is reset to 1 and the row moves on to 5 for the main heading. Its ten
            ' captions run left to right, and the data rows below follow the same order.
            RCount = 0 : CCount = CCount + 1 : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Number" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Date" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Party Name" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Station" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Gross Value" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Discount" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Tax" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Other+-" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "R.Off" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : RCount = RCount + 1
            xlSheet.Cells(CCount, RCount).Value = "Net Amount" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' When item detail is requested, a second heading row labels columns 3 to 7 for the
            ' item lines. Columns 1 and 2 are left as empty formatted cells.
            If repItem = "Yes" Then
                RCount = 0 : CCount = CCount + 1 : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2) : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2) : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "Item Description" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0) : RCount = RCount + 1
                ' Companies whose comptype contains "OPTICAL" get a combined lens heading in
                ' column 4. All others use the configured batch heading.
                If InStr(comptype, "OPTICAL") > 0 Then
                    xlSheet.Cells(CCount, RCount).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    xlSheet.Cells(CCount, RCount).Value = Setting.BatchHeading
                End If
                FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0) : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "Qty" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0) : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "Rate" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0) : RCount = RCount + 1
                xlSheet.Cells(CCount, RCount).Value = "Amount" : FormatRow(CCount, RCount, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Each row's "tp" value picks the layout. Any value other than "job", "item" or
            ' "total" is skipped without using a sheet row.
            For Each dr As DataRow In repDt.Rows
                If dr.Item("tp") = "job" Then
                    CCount = CCount + 1
                    RCount = 0 : RCount = RCount + 1
                    ' The "@" text format makes Excel keep the challan number and the date exactly
                    ' as given, instead of turning them into a number or a date serial.
                    xlSheet.Cells(CCount, RCount).NumberFormat = "@"
                    xlSheet.Cells(CCount, RCount).Value = dr.Item("challan") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).NumberFormat = "@"
                    xlSheet.Cells(CCount, RCount).Value = dr.Item("date") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).Value = dr.Item("lname") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).Value = dr.Item("city") : RCount = RCount + 1
                    ' Each amount is shown with Setting.Deci decimals when it is positive, and as
                    ' "-" otherwise. For example, with Deci = 2 the format becomes "0.00", so
                    ' 1234.5 is written as "1234.50" and 0 is written as "-".
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("gross")) > 0, Format(Val(repDr.Item("gross")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("disc")) > 0, Format(Val(repDr.Item("disc")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("tax")) > 0, Format(Val(repDr.Item("tax")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("other")) > 0, Format(Val(repDr.Item("other")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                    ' Round-off uses <> 0 rather than > 0, so a negative adjustment such as -0.40
                    ' is still printed and not replaced by "-".
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("roff")) <> 0, Format(Val(repDr.Item("roff")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                    ' Net Amount is cash plus final. For example, 500 + 250 is shown as 750.00
                    ' when Deci is 2.
                    xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("cash")) + Val(repDr.Item("final")) > 0, Format(Val(repDr.Item("cash")) + Val(repDr.Item("final")), "0." + New String("0", Setting.Deci)), "-")
                    ' The totals are added even when a cell shows "-", and negative values are
                    ' added as well. Because of this, the running totals can differ from the sum
                    ' of the printed cells.
                    totGross = totGross + Val(repDr.Item("gross"))
                    totDisc = totDisc + Val(repDr.Item("disc"))
                    totTax = totTax + Val(repDr.Item("tax"))
                    totOther = totOther + Val(repDr.Item("other"))
                    totRoff = totRoff + Val(repDr.Item("roff"))
                    totTotal = totTotal + Val(repDr.Item("cash")) + Val(repDr.Item("final"))
                ElseIf dr.Item("tp") = "item" Then
                    If repItem = "Yes" Then
                        CCount = CCount + 1
                        ' Item lines start at column 3, so billname falls under "Item
                        ' Description", and batch, qty, rate and amount fill columns 4 to 7 to
                        ' match the item heading row.
                        RCount = 2 : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = dr.Item("billname") : RCount = RCount + 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' For optical companies the lens fields are joined with "/" in the
                            ' order batch/sph/cyl/axis/addi, which matches the
                            ' "Eye/Sph/Cyl/Axis/Add" heading.
                            xlSheet.Cells(CCount, RCount).Value = dr.Item("batch") & "/" & dr.Item("sph") & "/" & dr.Item("cyl") & "/" & dr.Item("axis") & "/" & dr.Item("addi")
                        Else
                            ' Appending String.Empty makes the cell receive a string value built
                            ' from the batch field.
                            xlSheet.Cells(CCount, RCount).Value = dr.Item("batch") & String.Empty
                        End If
                        RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = dr.Item("qty") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = dr.Item("rate") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = dr.Item("amount")
                    End If
                ElseIf dr.Item("tp") = "total" Then
                    If repTotal = "Yes" Then
                        CCount = CCount + 1
                        ' Total lines start at column 4, under "Station", so the six amount cells
                        ' that follow line up with Gross Value through Net Amount in columns 5 to
                        ' 10.
                        RCount = 3 : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = dr.Item("billname") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("gross")) > 0, Format(Val(repDr.Item("gross")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("disc")) > 0, Format(Val(repDr.Item("disc")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("tax")) > 0, Format(Val(repDr.Item("tax")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("other")) > 0, Format(Val(repDr.Item("other")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("roff")) <> 0, Format(Val(repDr.Item("roff")), "0." + New String("0", Setting.Deci)), "-") : RCount = RCount + 1
                        xlSheet.Cells(CCount, RCount).Value = IIf(Val(repDr.Item("cash")) + Val(repDr.Item("final")) > 0, Format(Val(repDr.Item("cash")) + Val(repDr.Item("final")), "0." + New String("0", Setting.Deci)), "-")
                    End If
                End If
            Next
            ' All used columns are auto-fitted once, after every row is written, so the widths
            ' reflect the longest content.
            xlSheet.Columns.AutoFit()

            ''' Show on Desktop
            xlApp.Visible = True

            releaseObject(xlApp)
            releaseObject(xlBook)
            releaseObject(xlSheet)

        Catch ex As Exception
            ' On any failure the full exception text is shown. The workbook is then closed without
            ' saving and Excel is quit, so that no hidden instance is left running.
            MsgBox(ex.ToString)
            If xlBook IsNot Nothing Then xlBook.Close(False)
            xlApp.Quit()
            releaseObject(xlSheet)
            releaseObject(xlBook)
            releaseObject(xlApp)
        Finally
            ' The Finally block runs on both paths. It clears the references and counters and
            ' always restores the normal cursor that was set at the start.
            xlApp = Nothing
            xlBook = Nothing
            xlSheet = Nothing : RCount = 0 : CCount = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub


End Class
