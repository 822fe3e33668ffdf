' Builds a stock register in a new Excel workbook through Office interop and leaves it open on
' screen for the user. Export_Stock_Detail_1 writes company and period title rows, then three
' stacked header rows, then one worksheet row for each "item" or "total" row of repDt. Each row of
' dt becomes one repeated block of columns, and the values for a block are read from repDt columns
' whose names join a fixed prefix with that dt row's "store" value. The column layout depends on
' Setting.Itmcode, Setting.Excise and txtReportType.Text. Every written cell is then styled
' through SharedExport formatting calls.
Imports Microsoft.Office.Interop.Excel


Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sheet is filled cell by cell with two cursors: m_r is the current row and m_c the last
    ''' column written, so each "m_c += 1" steps one column right before a write. The fixed columns
    ''' and the per-store blocks must be emitted in the same order in all three header rows, in item
    ''' rows and in total rows. If one place gains or loses a column, labels and values drift apart
    ''' for every column to its right.
    ''' </summary>
    Public Sub Export_Stock_Detail_1()
        ' Excel is started before the Try, so the Catch can always quit it. A failure while
        ' starting Excel is raised here, outside the Try, and never reaches the message box.
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim m_c As Integer = 0, m_r As Integer = 1 : Dim fPath As String = My.Application.Info.DirectoryPath & "\reports\" & "temp" & ".xls"
        Dim m_title As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet
            ' The cursors restart at row 1, column 1. The title block takes rows 1 to 4, plus row
            ' 5 when a store name is set.
            m_c = 1 : m_r = 1


            ' Each title line writes its text into column 2 and passes the row and column 13 to
            ' SharedExport.FormatRow. The company-name line passes 13 as the final argument, while
            ' the other title lines pass 2.
            xlWorkSheet.Cells(m_r, 13).MergeCells = True : xlWorkSheet.Cells(m_r, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(m_r, 13, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            m_r += 1

            xlWorkSheet.Cells(m_r, 13).MergeCells = True : xlWorkSheet.Cells(m_r, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(m_r, 13, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            m_r += 1

            xlWorkSheet.Cells(m_r, 13).MergeCells = True : xlWorkSheet.Cells(m_r, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(m_r, 13, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            m_r += 1

            ' The period is copied from the raw text of the two date boxes, with no parsing or
            ' checking.
            xlWorkSheet.Cells(m_r, 13).MergeCells = True : xlWorkSheet.Cells(m_r, 2).Value = "STOCK REGISTER from " & txtDateFrom.Text & " to " & txtDateTo.Text
            SharedExport.FormatRow(m_r, 13, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            If Not myStoreName Is Nothing AndAlso myStoreName.Length > 0 Then
                m_r += 1 : xlWorkSheet.Cells(m_r, 13).MergeCells = True : xlWorkSheet.Cells(m_r, 2).Value = "Store : " & myStoreName
                SharedExport.FormatRow(m_r, 13, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If
            xlWorkSheet.Range(xlWorkSheet.Cells(m_r, m_c), xlWorkSheet.Cells(m_r, 1)).EntireColumn.AutoFit()

            ' Header row A starts here. Worked example with no store name: rows 5, 6 and 7 are
            ' header rows A, B and C, and the first data row is 8. With a store name, everything
            ' moves down by one row.
            m_c = 0 : m_r += 1
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If Setting.Itmcode = "A" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If

            If Setting.Excise = "Y" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Each dt row is one store, and its "name" is written as a heading across that store's
            ' whole block. dt is walked in the same order in rows A, B and C, in item rows and in
            ' total rows, which keeps each store's headings above its own figures.
            For Each repDr As DataRow In dt.Rows
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).MergeCells = True : xlWorkSheet.Cells(m_r, m_c).Value = repDr("name")
                ' The block width is 4 columns for "Qty Only" and 8 for any other text. Rows B and
                ' C widen to 8 only for exactly "Qty & Value", so the widths agree only when the
                ' text is one of those two values. Example: with Code and Tarif Head shown, two
                ' stores in "Qty & Value" mode take columns 7–14 and 15–22.
                If txtReportType.Text = "Qty Only" Then
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_c + 3)
                    m_c += 3
                Else
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_c + 7)
                    m_c += 7
                End If
            Next

            ' Header row B repeats the fixed blank cells, then puts the four movement headings
            ' over each store block.
            m_c = 0 : m_r += 1
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            If Setting.Itmcode = "A" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If

            If Setting.Excise = "Y" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "" : SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            For Each repDr As DataRow In dt.Rows
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Opening"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                ' In "Qty & Value" mode each heading is merged over two columns, the quantity
                ' column and the value column below it. Otherwise it covers one column. Four
                ' headings therefore give 8 or 4 columns per store, matching row A.
                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, m_c + 1)
                    m_c += 1
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Received"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, m_c + 1)
                    m_c += 1
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Issued"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, m_c + 1)
                    m_c += 1
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Closing"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                If txtReportType.Text = "Qty & Value" Then
                    SharedExport.FormatRow_Merge(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.Wheat, 2, m_c + 1)
                    m_c += 1
                End If
            Next

            ' Header row C holds the fixed column labels and, under each movement heading, its
            ' Quantity or Value sub-labels.
            m_c = 0 : m_r += 1
            ' FormatColumn_Merge is given start row m_r - 2 and end row m_r, so each fixed label
            ' spans rows A to C. This relies on the three header rows being adjacent. Adding a row
            ' between them would move the merge onto the wrong rows.
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "S.No." : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)
            If Setting.Itmcode = "A" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Code" : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)
            End If

            If Setting.Excise = "Y" Then
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Tarif Head" : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)
            End If

            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Description" : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "M.R.P." : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)
            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Packing" : SharedExport.FormatColumn_Merge(m_r - 2, m_c, xlWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2, m_r)

            ' The Quantity and Value pairs fill the columns under Opening, Received, Issued and
            ' Closing, in that order. The data rows below write in the same order.
            For Each repDr As DataRow In dt.Rows
                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Quantity"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Value"
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Quantity"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Value"
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Quantity"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Value"
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

                m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Quantity"
                SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                If txtReportType.Text = "Qty & Value" Then
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "Value"
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If
            Next
            ' i is the position in repDt, not a count of item rows, so S.No. skips any row that is
            ' not an item. Example: rows item, item, total, item are numbered 1, 2 and 4.
            For i As Integer = 1 To repDt.Rows.Count
                ' This repDr is not the variable of the earlier For Each loops, because those are
                ' scoped to their own loops. It is assigned here for each repDt row.
                repDr = repDt.Rows(i - 1)
                ' Only "item" and "total" rows produce worksheet rows. A repDt row with any other
                ' indexon value is skipped, and no sheet row is used for it.
                If repDr("indexon") = "item" Then
                    m_r += 1 : m_c = 0
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = i
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    If Setting.Itmcode = "A" Then
                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = repDr("name")
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    If Setting.Excise = "Y" Then
                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = repDr("terhed")
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = repDr("billname")
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = repDr("mrp")
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = repDr("packing")
                    ' The per-store loop starts after the colon at the end of this line. repDt
                    ' must hold columns named opeq_, recq_, isuq_ and clsq_ followed by each dt
                    ' store value. A missing column makes the indexer throw, and the export then
                    ' ends through the Catch.
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : For Each r As DataRow In dt.Rows
                        ' Val is applied to the value joined with "", so a DBNull, empty or
                        ' non-numeric value reads as 0 and is shown as "-". Example: "0.00" gives
                        ' "-", while "12.5" writes the column's own value rather than the Val
                        ' result. IIf evaluates both branches, so the column is read even when "-"
                        ' is chosen.
                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("opeq_" & r("store")) & "") = 0, "-", repDr("opeq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            ' The value columns (opev_, recv_, isuv_, clsv_) are read only in "Qty
                            ' & Value" mode. In "Qty Only" mode repDt does not need them.
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("opeV_" & r("store")) & "") = 0, "-", repDr("opev_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("recq_" & r("store")) & "") = 0, "-", repDr("recq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("recv_" & r("store")) & "") = 0, "-", repDr("recv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("isuq_" & r("store")) & "") = 0, "-", repDr("isuq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("isuv_" & r("store")) & "") = 0, "-", repDr("isuv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("clsq_" & r("store")) & "") = 0, "-", repDr("clsq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("clsv_" & r("store")) & "") = 0, "-", repDr("clsv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If
                    Next
                ElseIf repDr("indexon") = "total" Then
                    ' A total row keeps the same fixed columns as an item row, styled but mostly
                    ' left empty, so its store figures line up under the same headings.
                    m_r += 1 : m_c = 0
                    m_c += 1
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0) : If Setting.Itmcode = "A" Then
                        m_c += 1
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    If Setting.Excise = "Y" Then
                        m_c += 1
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If

                    m_c += 1
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = "TOTAL :"
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    m_c += 1
                    SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    ' The lookups and dash rule are the same as for item rows. Only the styles
                    ' passed to FormatRow differ, so the totals look different from the item rows.
                    For Each r As DataRow In dt.Rows
                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("opeq_" & r("store")) & "") = 0, "-", repDr("opeq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("opeV_" & r("store")) & "") = 0, "-", repDr("opev_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("recq_" & r("store")) & "") = 0, "-", repDr("recq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("recv_" & r("store")) & "") = 0, "-", repDr("recv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("isuq_" & r("store")) & "") = 0, "-", repDr("isuq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("isuv_" & r("store")) & "") = 0, "-", repDr("isuv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If

                        m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("clsq_" & r("store")) & "") = 0, "-", repDr("clsq_" & r("store")))
                        SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If txtReportType.Text = "Qty & Value" Then
                            m_c += 1 : xlWorkSheet.Cells(m_r, m_c).Value = IIf(Val(repDr("clsv_" & r("store")) & "") = 0, "-", repDr("clsv_" & r("store")))
                            SharedExport.FormatRow(m_r, m_c, xlWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        End If
                    Next
                End If
            Next

            ' This AutoFit runs after all rows are written, so column widths follow the widest
            ' title, header or value in each column.
            xlWorkSheet.Columns.AutoFit()
            ' The workbook is shown and left open and unsaved. It is never written to fPath, and
            ' saving it is left to the user inside Excel.
            xlApp.Visible = True

            ' Runs only when no exception occurred. On error the workbook is closed unsaved and
            ' Excel is quit and released in Catch.
            releaseObject(xlApp) : releaseObject(xlWorkBook) : releaseObject(xlWorkSheet)
        Catch ex As Exception : MsgBox(ex.ToString)
            ' xlWorkBook can still be Nothing if Workbooks.Add failed. Close(False) discards the
            ' partly built sheet without asking to save.
            If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
            xlApp.Quit()
            releaseObject(xlWorkSheet) : releaseObject(xlWorkBook) : releaseObject(xlApp)
        Finally
            xlApp = Nothing : xlWorkBook = Nothing : xlWorkSheet = Nothing : m_c = 0 : m_r = 0 : Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
