' Builds a stock register titled with the form's date range, writes it to a timestamped .xls file
' under the application's Exports folder, and leaves Excel open on it. The first heading row has
' one column band per store, taken from the form-level table dt, whose rows supply "name" and
' "store". The body rows come from repDt and are tagged "item" or "total" in its "indexon" field.
' The layout depends on setupmodule.Setting.Itmcode, setupmodule.Setting.Excise, TxtCategary.Text
' and txtReportType.Text, tested in the same order in every heading and body pass so the columns
' line up. SharedExport styles all cells.
Partial Public Class StockSalesAnalysisForm
    Inherits Form

    ''' <summary>
    ''' Row counter i and column counter j move through the sheet together. Each write first
    ''' increments j, so a pass that starts with j = 0 puts its first cell in column 1. The fixed
    ''' columns come first: S.No., optional Code, optional Tarif Head, Description, optional
    ''' Categary, M.R.P. and Packing. One band per store follows them.
    ''' </summary>
    Public Sub Export_Stock_Summary()

        ' The Excel objects are held in locals so that both the success path and the Catch block
        ' can release them.
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlwBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWsheet As Microsoft.Office.Interop.Excel.Worksheet

        ' Excel is created before the Try, so a failure here skips the handler below and leaves
        ' the cursor unchanged.
        xlApp = New Microsoft.Office.Interop.Excel.Application
        xlwBook = Nothing
        xlWsheet = Nothing

        Dim j As Integer = 0
        Dim i As Integer = 1

        ' The path is the application folder, then \Exports\StockAndSalesAnalysis_, a
        ' day-month-year-hour-minute-second stamp, the current millisecond and .xls. Now is read
        ' twice, so the millisecond comes from a slightly later clock reading than the stamp. The
        ' Exports folder is not created here; if it is absent, SaveAs throws and the Catch path
        ' runs.
        Dim file As String = My.Application.Info.DirectoryPath & "\Exports\" & "StockAndSalesAnalysis_" & Format(Now, "ddMMyyyyhhmmss") & Now.Millisecond & ".xls"
        Dim excelFileName As String = String.Empty
        Try
            ' The wait cursor stays until Finally restores the default, whether the export
            ' succeeds or fails.
            Me.Cursor = Cursors.WaitCursor

            ' All output goes to the active sheet of this new workbook.
            xlwBook = xlApp.Workbooks.Add
            xlWsheet = xlwBook.ActiveSheet


            ' The company name, the address lines and the report title fill rows 1 to 4. Each is
            ' written in column 2 and styled by FormatRow with 13 as the column argument.
            j = 1
            i = 1

            xlWsheet.Cells(i, 13).MergeCells = True
            xlWsheet.Cells(i, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(i, 13, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            i = i + 1
            xlWsheet.Cells(i, 13).MergeCells = True
            xlWsheet.Cells(i, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(i, 13, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            i = i + 1
            xlWsheet.Cells(i, 13).MergeCells = True
            xlWsheet.Cells(i, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(i, 13, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            i = i + 1
            xlWsheet.Cells(i, 13).MergeCells = True
            xlWsheet.Cells(i, 2).Value = "STOCK REGISTER from " & txtDateFrom.Text & " to " & txtDateTo.Text
            SharedExport.FormatRow(i, 13, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The store line is written only when a store name is set. The heading block therefore
            ' starts on row 5 without it and row 6 with it. Every later position is relative to i,
            ' never fixed.
            If Not myStoreName Is Nothing AndAlso myStoreName.Length > 0 Then

                i = i + 1
                xlWsheet.Cells(i, 13).MergeCells = True
                xlWsheet.Cells(i, 2).Value = "Store : " & myStoreName
                SharedExport.FormatRow(i, 13, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            End If

            'print heading
            xlWsheet.Range(xlWsheet.Cells(i, j), xlWsheet.Cells(i, 1)).EntireColumn.AutoFit()

            ' This is the first of three heading rows. Its fixed-column cells stay blank because
            ' the third heading row merges each fixed-column title upward over this row and the
            ' next.
            j = 0
            i = i + 1

            ' S.No. is always present, so this cell has no guard.
            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Each optional column uses the same test in all three heading rows and in both body
            ' branches. Changing one guard without the others shifts every store band by a column.
            If setupmodule.Setting.Itmcode = "A" Then
                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If


            If setupmodule.Setting.Excise = "Y" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            End If

            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If TxtCategary.Text = "SELECTED" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Each dt row gets a merged store-name cell. It spans 4 columns for "Qty Only" (one
            ' per movement) and 8 otherwise (Quantity and Value per movement). j then jumps to the
            ' band's last column, so the next store starts right after it. Example with Code shown
            ' and no Excise or category: the fixed columns are 1–5, the first store covers 6–13 in
            ' Qty & Value, and the second starts at 14.
            For Each dRow As DataRow In dt.Rows

                j = j + 1
                xlWsheet.Cells(i, j).MergeCells = True
                xlWsheet.Cells(i, j).Value = dRow("name")

                If txtReportType.Text = "Qty Only" Then

                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, j + 3)
                    j = j + 3
                Else

                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, j + 7)
                    j = j + 7
                End If

            Next

            ' The second heading row again has blank fixed cells, followed by the four movement
            ' captions for each store.
            j = 0
            i = i + 1


            ' These blanks become the middle cells of the vertical title merges made on the third
            ' heading row.
            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If setupmodule.Setting.Itmcode = "A" Then
                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If

            If setupmodule.Setting.Excise = "Y" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            End If


            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If TxtCategary.Text = "SELECTED" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = ""
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If


            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            j = j + 1
            xlWsheet.Cells(i, j).Value = ""
            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The captions are Opening, Received, Issued and Closing. With "Qty & Value", each
            ' caption is merged with the column to its right so it sits over its Quantity/Value
            ' pair; a band starting at 6 has captions on 6–7, 8–9, 10–11 and 12–13. In "Qty Only"
            ' the captions take 6, 7, 8 and 9.
            For Each dRow As DataRow In dt.Rows

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Opening"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, j + 1)
                    j = j + 1
                End If


                j = j + 1
                xlWsheet.Cells(i, j).Value = "Received"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, j + 1)
                    j = j + 1
                End If


                j = j + 1
                xlWsheet.Cells(i, j).Value = "Issued"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, j + 1)
                    j = j + 1
                End If

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Closing"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(i, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, j + 1)
                    j = j + 1
                End If

            Next

            ' The third heading row holds the actual fixed-column titles.
            j = 0
            i = i + 1

            j = j + 1
            xlWsheet.Cells(i, j).Value = "S.No."
            ' FormatColumn_Merge gets start row i - 2 and end row i. This span covers the two
            ' blank cells above, so each title fills all three heading rows of its column.
            SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)

            If setupmodule.Setting.Itmcode = "A" Then
                j = j + 1
                xlWsheet.Cells(i, j).Value = "Code"
                SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)
            End If

            If setupmodule.Setting.Excise = "Y" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Tarif Head"
                SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)

            End If

            j = j + 1
            xlWsheet.Cells(i, j).Value = "Description"
            SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)

            If TxtCategary.Text = "SELECTED" Then

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Categary"
                SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)
            End If

            j = j + 1
            xlWsheet.Cells(i, j).Value = "M.R.P."
            SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)

            j = j + 1
            xlWsheet.Cells(i, j).Value = "Packing"
            SharedExport.FormatColumn_Merge(i - 2, j, xlWsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, i)

            ' Under each movement, Quantity is always written and Value only for "Qty & Value".
            ' These widths match the caption widths in the two rows above.
            For Each dRow As DataRow In dt.Rows

                j = j + 1
                ' Quantity takes the first column of each pair, so it lines up under the left half
                ' of the merged caption.
                xlWsheet.Cells(i, j).Value = "Quantity"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = "Value"
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Quantity"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = "Value"
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Quantity"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = "Value"
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                j = j + 1
                xlWsheet.Cells(i, j).Value = "Quantity"
                SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = "Value"
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If
            Next

            ' repDt rows are handled in order. A row tagged "item" becomes a detail line and one
            ' tagged "total" becomes a totals line. Any other tag writes nothing and adds no row.
            For indexpass As Integer = 1 To repDt.Rows.Count

                ' repDr is a form-level field, not a local, so after the export it still refers to
                ' the last row processed.
                repDr = repDt.Rows(indexpass - 1)
                If repDr("indexon") = "item" Then
                    i = i + 1
                    j = 0
                    j = j + 1
                    ' The serial number is the row's 1-based position in repDt. That count
                    ' includes total rows, so the numbering does not restart after a total line.
                    xlWsheet.Cells(i, j).Value = indexpass
                    If setupmodule.Setting.Itmcode = "A" Then
                        j = j + 1
                        ' With Itmcode "A", the Code column shows the row's "name" field, while
                        ' Description shows "billname".
                        xlWsheet.Cells(i, j).Value = repDr("name")
                    End If

                    If setupmodule.Setting.Excise = "Y" Then
                        j = j + 1
                        xlWsheet.Cells(i, j).Value = repDr("terhed")
                    End If

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = repDr("billname")

                    If TxtCategary.Text = "SELECTED" Then
                        j = j + 1
                        xlWsheet.Cells(i, j).Value = repDr("categname")
                    End If

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = repDr("mrp")

                    j = j + 1
                    xlWsheet.Cells(i, j).Value = repDr("packing")

                    ' Each per-store figure comes from a column named by a prefix (opeq/opev,
                    ' recq/recv, isuq/isuv, clsq/clsv) joined to the store's "store" value; for
                    ' example, store 3 gives recq_3. These columns must exist in repDt for every
                    ' store in dt, because IIf evaluates both branches and a missing column
                    ' throws.
                    For Each dRow As DataRow In dt.Rows

                        j = j + 1
                        ' Val(x & "") turns DBNull or an empty value into 0, so a missing, zero or
                        ' non-numeric figure shows "-". Any other figure is written as the raw
                        ' field value: 12.5 stays 12.5, while 0 or "abc" becomes "-".
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("opeq_" & dRow("store")) & "") <> 0, repDr("opeq_" & dRow("store")), "-")

                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("opeV_" & dRow("store")) & "") <> 0, repDr("opev_" & dRow("store")), "-")
                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("recq_" & dRow("store")) & "") <> 0, repDr("recq_" & dRow("store")), "-")

                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("recv_" & dRow("store")) & "") <> 0, repDr("recv_" & dRow("store")), "-")
                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("isuq_" & dRow("store")) & "") <> 0, repDr("isuq_" & dRow("store")), "-")

                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("isuv_" & dRow("store")) & "") <> 0, repDr("isuv_" & dRow("store")), "-")
                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("clsq_" & dRow("store")) & "") <> 0, repDr("clsq_" & dRow("store")), "-")

                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("clsv_" & dRow("store")) & "") <> 0, repDr("clsv_" & dRow("store")), "-")
                        End If

                    Next

                ElseIf repDr("indexon") = "total" Then

                    ' On a total line every fixed column is styled by FormatRow with black and
                    ' white.
                    i = i + 1
                    j = 0

                    j = j + 1
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    If setupmodule.Setting.Itmcode = "A" Then
                        j = j + 1
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    If setupmodule.Setting.Excise = "Y" Then
                        j = j + 1
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    j = j + 1
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    If TxtCategary.Text = "SELECTED" Then
                        j = j + 1
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    j = j + 1
                    ' "TOTAL :" goes in the M.R.P. column, so the label sits just before Packing
                    ' and the store figures.
                    xlWsheet.Cells(i, j).Value = "TOTAL :"
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    j = j + 1
                    SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    ' Total figures use the same field names and the same "-" rule as item lines,
                    ' but each cell is also styled.
                    For Each dRow As DataRow In dt.Rows

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("opeq_" & dRow("store")) & "") <> 0, repDr("opeq_" & dRow("store")), "-")
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("opeV_" & dRow("store")) & "") <> 0, repDr("opev_" & dRow("store")), "-")
                            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("recq_" & dRow("store")) & "") <> 0, repDr("recq_" & dRow("store")), "-")
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("recv_" & dRow("store")) & "") <> 0, repDr("recv_" & dRow("store")), "-")
                            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("isuq_" & dRow("store")) & "") <> 0, repDr("isuq_" & dRow("store")), "-")
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("isuv_" & dRow("store")) & "") <> 0, repDr("isuv_" & dRow("store")), "-")
                            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        j = j + 1
                        xlWsheet.Cells(i, j).Value = IIf(Val(repDr("clsq_" & dRow("store")) & "") <> 0, repDr("clsq_" & dRow("store")), "-")
                        SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            j = j + 1
                            xlWsheet.Cells(i, j).Value = IIf(Val(repDr("clsv_" & dRow("store")) & "") <> 0, repDr("clsv_" & dRow("store")), "-")
                            SharedExport.FormatRow(i, j, xlWsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                    Next

                End If

            Next

            ' Column widths are fitted once, after every row has been written.
            xlWsheet.Columns.AutoFit()

            ' The workbook is saved before Excel is shown, so the visible window already holds the
            ' named file.
            xlwBook.SaveAs(file)

            ' On success Excel is made visible and never quit, so its window outlives this method.
            ' The references are then passed to releaseObject in app, book, sheet order.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlwBook)
            releaseObject(xlWsheet)

        Catch ex As Exception

            ' On any failure the full exception text is shown, the workbook is closed without
            ' saving, and Excel is quit. The references are then released in sheet, book, app
            ' order.
            MsgBox(ex.ToString)
            ' xlwBook is still Nothing if Workbooks.Add itself failed, hence this check.
            If xlwBook IsNot Nothing Then xlwBook.Close(False)
            xlApp.Quit()
            releaseObject(xlWsheet)
            releaseObject(xlwBook)
            releaseObject(xlApp)
        Finally

            ' Finally runs on both paths: it clears the Excel references and restores the cursor.
            ' Assigning Nothing to i and j just sets them to 0.
            xlApp = Nothing
            xlwBook = Nothing
            xlWsheet = Nothing
            j = Nothing
            i = Nothing
            Me.Cursor = Cursors.Default

        End Try
    End Sub

End Class
