' Builds a multi-store stock register in a new Excel workbook, saves it under the application's
' Exports folder and then shows Excel. Export_GeneralParcha_Summary reads store definitions from
' dt (columns "name" and "store") and report lines from repDt, where "indexon" marks each line as
' an item or a total. It also reads form state: the date range, myStoreName, txtReportType,
' TxtCategary and the Setting flags Itmcode and Excise. It writes a title block, three header rows
' and then one sheet row per item or total line, moving a colIndex cursor across the sheet. Every
' pass decides the optional columns and per-store block widths again, so header and data rows line
' up only while those passes stay in step.
Imports WelsaVel.AuthenticationModule
Imports WelsaVel.SetupModule
Imports WelsaVel.TransactionModule
Imports System.Data.SqlClient
Imports WelsaVel.CompanyModule
Imports WelsaVel.My.Resources
Imports System.Configuration
Imports Excel = Microsoft.Office.Interop.Excel
Imports WelsaVel.CustomModule
Imports WelsaVel.WaveImportModule
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http.Headers
Imports System.Web.Script.Serialization
Partial Public Class StockSalesAnalysisForm

    ''' <summary>
    ''' Column layout starts with the fixed columns: S.No., optional Code, optional Tarif Head,
    ''' Description, optional Categary, M.R.P. and Packing. After them comes one block per dt row
    ''' holding Opening, Received, Issued and Closing, each a single Quantity column for "Qty Only"
    ''' or a Quantity/Value pair for "Qty &amp; Value". For example, with both Setting flags off and
    ''' no category, the fixed part is columns 1 to 4. With two stores in "Qty &amp; Value" mode,
    ''' the blocks then take columns 5 to 12 and 13 to 20.
    ''' </summary>
    Sub Export_GeneralParcha_Summary()
        Dim objApp As Excel.Application = New Excel.Application
        Dim objBk As Excel.Workbook = Nothing
        Dim objSheet As Excel.Worksheet = Nothing
        Dim colIndex As Integer = 0
        Dim rowIndex As Integer = 1
        ' The file name joins a day-month-year-hour-minute-second stamp with the current
        ' millisecond, so repeated exports get separate names. SaveAs is given this path directly,
        ' so the Exports folder has to exist already.
        Dim strExportedFileName As String = My.Application.Info.DirectoryPath + "\Exports\" + "StockAndSalesAnalysis_" _
                                            + Format(Now(), "ddMMyyyyhhmmss") + CStr(Now.Millisecond) + ".xls"
        Dim strSERVER As String = String.Empty

        Try
            ' The wait cursor is set inside the Try so that the Finally block always puts the
            ' default cursor back, even after an error.
            Cursor = Cursors.WaitCursor
            Dim DtRep As DataRow
            Dim DtEnt As DataRow

            ' Workbooks.Add gives a new workbook, and its active sheet receives all output below.
            objBk = objApp.Workbooks.Add
            objSheet = objBk.ActiveSheet

            colIndex = 1
            rowIndex = 1


            ' In each title row the text goes into column 2, and FormatRow is called with column
            ' 13 and the Merge style. This styles the banner across the first 13 columns, whatever
            ' the store count.
            objSheet.Cells(rowIndex, 13).MergeCells = True
            objSheet.Cells(rowIndex, 2).Value = CompanyModule.compname
            FormatRow(rowIndex, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rowIndex += 1
            objSheet.Cells(rowIndex, 13).MergeCells = True
            objSheet.Cells(rowIndex, 2).Value = CompanyModule.companyadd
            FormatRow(rowIndex, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowIndex += 1
            objSheet.Cells(rowIndex, 13).MergeCells = True
            objSheet.Cells(rowIndex, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            FormatRow(rowIndex, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowIndex += 1
            objSheet.Cells(rowIndex, 13).MergeCells = True
            ' The date range is copied as typed in the two date boxes, without reformatting.
            objSheet.Cells(rowIndex, 2).Value = "STOCK REGISTER from " + txtDateFrom.Text + " to " + txtDateTo.Text
            FormatRow(rowIndex, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The store line is added only when myStoreName has text. Without it the title block
            ' ends one row earlier, and everything below moves up with it because rowIndex is only
            ' ever incremented.
            If Me.myStoreName IsNot Nothing AndAlso Me.myStoreName.Length > 0 Then
                rowIndex += 1
                objSheet.Cells(rowIndex, 13).MergeCells = True
                objSheet.Cells(rowIndex, 2).Value = "Store : " + myStoreName
                FormatRow(rowIndex, 13, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If

            ' colIndex is still 1 here, so this range is a single cell in column A and only column
            ' A is autofit. All columns are autofit again at the end.
            objSheet.Range(objSheet.Cells(rowIndex, colIndex), objSheet.Cells(rowIndex, 1)).EntireColumn.AutoFit()

            ' First of three header rows. The fixed columns get blank styled cells here, and the
            ' third header row later spans them.
            colIndex = 0
            rowIndex += 1

            colIndex += 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' These are the conditional columns: Itmcode "A" adds Code, Excise "Y" adds Tarif
            ' Head, and TxtCategary "SELECTED" adds Categary. The same three tests recur in every
            ' pass below and must stay identical there, or store blocks shift against their
            ' headers.
            If Setting.Itmcode = "A" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If Setting.Excise = "Y" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If TxtCategary.Text = "SELECTED" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Store-name row. Each dt "name" goes at the left of its block, and colIndex then
            ' jumps to the block's last column so the next loop step starts the next store. With 4
            ' fixed columns, "Qty & Value" mode styles 5 to 12 and then 13 to 20, while "Qty Only"
            ' styles 5 to 8 and then 9 to 12.
            For Each DtRep In dt.Rows
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).MergeCells = True
                objSheet.Cells(rowIndex, colIndex).Value = DtRep("name")

                ' Only the exact text "Qty Only" gives the four-column width; any other report
                ' type text gives eight columns.
                If txtReportType.Text = "Qty Only" Then
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, colIndex + 3)
                    colIndex = colIndex + 3
                Else
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, colIndex + 7)
                    colIndex = colIndex + 7
                End If

            Next
            ' Second header row: blank styled fixed cells again, then the four movement captions
            ' for each store.
            colIndex = 0
            rowIndex += 1

            colIndex += 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If Setting.Itmcode = "A" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If Setting.Excise = "Y" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If TxtCategary.Text = "SELECTED" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = ""
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = ""
            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Captions go in Opening, Received, Issued, Closing order for each store. In "Qty &
            ' Value" mode each caption is passed to FormatRow_Merge together with the next column,
            ' and colIndex skips that column. So for a block starting at column 5, the captions
            ' land on columns 5, 7, 9 and 11.
            For Each DtRep In dt.Rows

                colIndex = colIndex + 1

                objSheet.Cells(rowIndex, colIndex).Value = "Opening"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, colIndex + 1)
                    colIndex = colIndex + 1
                End If
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Received"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, colIndex + 1)
                    colIndex = colIndex + 1
                End If
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Issued"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, colIndex + 1)
                    colIndex = colIndex + 1
                End If
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Closing"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                If txtReportType.Text = "Qty & Value" Then
                    FormatRow_Merge(rowIndex, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, colIndex + 1)
                    colIndex = colIndex + 1
                End If
            Next
            ' Third header row, holding the fixed column titles.
            colIndex = 0
            rowIndex += 1
            colIndex += 1
            objSheet.Cells(rowIndex, colIndex).Value = "S.No."
            ' FormatColumn_Merge receives rowIndex - 2 as its start row and rowIndex as its end.
            ' That covers the store-name row, the caption row and this row, so each fixed title
            ' stands against the blank cells written above it in the two earlier passes.
            FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)

            If Setting.Itmcode = "A" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Code"
                FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)
            End If
            If Setting.Excise = "Y" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Tarif Head"
                FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)
            End If
            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = "Description"
            FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)

            If TxtCategary.Text = "SELECTED" Then
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Categary"
                FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)
            End If

            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = "M.R.P."
            FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)

            colIndex = colIndex + 1
            objSheet.Cells(rowIndex, colIndex).Value = "Packing"
            FormatColumn_Merge(rowIndex - 2, colIndex, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, rowIndex)

            ' Quantity and optional Value subheadings, four per store, matching the columns the
            ' caption row set aside for each movement.
            For Each DtEnt In dt.Rows
                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Quantity"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = "Value"
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Quantity"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = "Value"
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Quantity"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = "Value"
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                colIndex = colIndex + 1
                objSheet.Cells(rowIndex, colIndex).Value = "Quantity"
                FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = "Value"
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If
            Next
            ' i runs over every repDt row, totals included, but is written as S.No. only on item
            ' rows, so the serial number is the row's position in repDt. For example, if the third
            ' repDt row is a total, the items show 1, 2, 4.
            Dim i, iMax As Integer
            iMax = repDt.Rows.Count
            For i = 1 To iMax
                ' repDr is not local to this method. It is reassigned on each pass and still holds
                ' the last repDt row after the loop.
                repDr = repDt.Rows(i - 1)

                ' A row whose "indexon" is neither "item" nor "total" produces no sheet row and
                ' does not advance rowIndex.
                If repDr("indexon") = "item" Then
                    rowIndex = rowIndex + 1
                    colIndex = 0
                    colIndex = colIndex + 1
                    ' Item-row cells get no formatting call; only header and total rows are
                    ' styled.
                    objSheet.Cells(rowIndex, colIndex).Value = i
                    If Setting.Itmcode = "A" Then
                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = repDr("name")
                    End If
                    If Setting.Excise = "Y" Then
                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = repDr("terhed")
                    End If
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = repDr("billname")

                    If TxtCategary.Text = "SELECTED" Then
                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = repDr("categname")
                    End If

                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = repDr("mrp")
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = repDr("packing")

                    ' Per-store values come from repDt columns named by a prefix plus the store's
                    ' dt "store" value. Quantities use opeq_, recq_, isuq_ and clsq_, and values
                    ' use opev_, recv_, isuv_ and clsv_. For a store key of 3, the opening
                    ' quantity is read from "opeq_3". The order here must match the caption order
                    ' in the header rows.
                    For Each DtEnt In dt.Rows
                        colIndex = colIndex + 1
                        ' Appending an empty string turns the value into text before Val, so a
                        ' null or empty value, like a zero, gives 0 and the cell shows "-" instead
                        ' of a number. IIf evaluates both arguments, so the column is read in
                        ' either case.
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("opeq_" & DtEnt("store")) & "") = 0, "-", repDr("opeq_" & DtEnt("store")))
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("opeV_" & DtEnt("store")) & "") = 0, "-", repDr("opev_" & DtEnt("store")))
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("recq_" & DtEnt("store")) & "") = 0, "-", repDr("recq_" & DtEnt("store")))
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("recv_" & DtEnt("store")) & "") = 0, "-", repDr("recv_" & DtEnt("store")))
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("isuq_" & DtEnt("store")) & "") = 0, "-", repDr("isuq_" & DtEnt("store")))
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("isuv_" & DtEnt("store")) & "") = 0, "-", repDr("isuv_" & DtEnt("store")))
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("clsq_" & DtEnt("store")) & "") = 0, "-", repDr("clsq_" & DtEnt("store")))
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("clsv_" & DtEnt("store")) & "") = 0, "-", repDr("clsv_" & DtEnt("store")))
                        End If


                    Next


                ElseIf repDr("indexon") = "total" Then
                    ' Total row: blank styled cells over the fixed columns, with "TOTAL :" placed
                    ' under M.R.P. and a styled blank under Packing. The label therefore lands in
                    ' the same column whichever optional columns are on.
                    rowIndex = rowIndex + 1
                    colIndex = 0
                    colIndex = colIndex + 1
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    If Setting.Itmcode = "A" Then
                        colIndex = colIndex + 1
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                    If Setting.Excise = "Y" Then
                        colIndex = colIndex + 1
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                    colIndex = colIndex + 1
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    If TxtCategary.Text = "SELECTED" Then
                        colIndex = colIndex + 1
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                    colIndex = colIndex + 1
                    objSheet.Cells(rowIndex, colIndex).Value = "TOTAL :"
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    colIndex = colIndex + 1
                    FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    ' Total values are read from the repDt row exactly as stored, since nothing is
                    ' summed here. They follow the same column walk and dash rule as item rows,
                    ' with each cell styled in black.
                    For Each DtEnt In dt.Rows
                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("opeq_" & DtEnt("store")) & "") = 0, "-", repDr("opeq_" & DtEnt("store")))
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("opeV_" & DtEnt("store")) & "") = 0, "-", repDr("opev_" & DtEnt("store")))
                            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("recq_" & DtEnt("store")) & "") = 0, "-", repDr("recq_" & DtEnt("store")))
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("recv_" & DtEnt("store")) & "") = 0, "-", repDr("recv_" & DtEnt("store")))
                            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("isuq_" & DtEnt("store")) & "") = 0, "-", repDr("isuq_" & DtEnt("store")))
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("isuv_" & DtEnt("store")) & "") = 0, "-", repDr("isuv_" & DtEnt("store")))
                            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        colIndex = colIndex + 1
                        objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("clsq_" & DtEnt("store")) & "") = 0, "-", repDr("clsq_" & DtEnt("store")))
                        FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            colIndex = colIndex + 1
                            objSheet.Cells(rowIndex, colIndex).Value = IIf(Val(repDr("clsv_" & DtEnt("store")) & "") = 0, "-", repDr("clsv_" & DtEnt("store")))
                            FormatRow(rowIndex, colIndex, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                    Next

                End If
            Next
            ' Autofit runs after all rows are written, so widths fit the widest data and not only
            ' the headers.
            objSheet.Columns.AutoFit()

            ' The workbook is saved before Excel is made visible. If SaveAs throws, control goes
            ' to the Catch and the window is not shown.
            objBk.SaveAs(strExportedFileName)

            ' The user is left with the saved workbook open in a visible Excel window; this method
            ' does not close the workbook or quit Excel.
            objApp.Visible = True


            ' releaseObject is called on the application, workbook and sheet only after Excel is
            ' shown. The Finally block then clears the local references whether or not an error
            ' occurred.
            releaseObject(objApp)
            releaseObject(objBk)
            releaseObject(objSheet)

        Catch ex As Exception
            ' Any failure in building, formatting or saving shows the full exception text in a
            ' message box, and the method then returns normally.
            MsgBox(ex.ToString)
        Finally
            objApp = Nothing
            objBk = Nothing
            objSheet = Nothing
            colIndex = 0
            rowIndex = 0
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
