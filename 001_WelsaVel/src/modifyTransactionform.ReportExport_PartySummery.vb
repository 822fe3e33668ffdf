' Builds a styled Excel workbook summarising parties from the already-loaded report table repDt,
' saves it under a randomly numbered name in an Exports folder beside the application, and opens
' it. A first pass over repDt computes dashboard figures: revenue, distinct parties and the top
' customer from "job" rows, and quantity, distinct products and the best seller from "item" rows.
' A second pass writes repDt row by row in its existing order: "job" rows always, "item" and
' "total" rows only when the repItem and repTotal flags are "Yes". The running cash and credit
' totals are kept in the form fields totCash and totCr and feed the closing grand-totals row.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.IO
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Drawing.Drawing2D


Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport_PartySUMMERY()
        Dim rnd As New Random()
        ' Random.Next(1, 9999) excludes its upper bound, so the suffix runs from 1 to 9998 and two
        ' exports can land on the same name.
        Dim filePath As String = My.Application.Info.DirectoryPath & "\Exports\PartySummary_" & rnd.Next(1, 9999) & ".xlsx"
        Dim directoryPath As String = Path.GetDirectoryName(filePath)

        If Not Directory.Exists(directoryPath) Then
            Directory.CreateDirectory(directoryPath)
        End If

        Dim fileInfo As New FileInfo(filePath)
        ' If the random name is already taken, the old file is deleted first. A failed delete is
        ' reported as the file being open and ends the export before the cursor changes or any
        ' workbook is built.
        If fileInfo.Exists Then
            Try
                fileInfo.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If

        ' The wait cursor is set here, before the Try, and the Finally block at the end restores
        ' it on both success and error.
        Me.Cursor = Cursors.WaitCursor
        Dim darkHeaderColor As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim whiteFontColor As Color = Color.White
        Dim stripeRowColor As Color = ColorTranslator.FromHtml("#f4f6f7")
        Dim borderColor As Color = ColorTranslator.FromHtml("#d5dbdb")
        Dim lineColor As Color = Color.Gray

        Dim summaryHeaderColor As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim revenueColor As Color = ColorTranslator.FromHtml("#27ae60")
        Dim qtyColor As Color = ColorTranslator.FromHtml("#e67e22")
        Dim stripeGeneral As Color = ColorTranslator.FromHtml("#f8f9fa")
        Dim stripeJob As Color = Color.White
        Dim colorItemBg As Color = ColorTranslator.FromHtml("#eaf2f8")
        Dim colorTotalBg As Color = ColorTranslator.FromHtml("#fff3cd")

        Try
            Using p As New ExcelPackage(fileInfo)
                With p.Workbook.Worksheets.Add("PartySummary")
                    .Cells.Style.Font.Name = "Segoe UI"
                    .Cells.Style.Font.Size = 10
                    .View.ShowGridLines = False
                    Dim tIndex As Integer = 1
                    ' Builds the number mask from Setting.Deci. For example, Deci = 2 gives
                    ' "#,##0.00" and Deci = 0 gives "#,##0".
                    Dim numFormat As String = "#,##0" & If(Setting.Deci > 0, "." & New String("0", Setting.Deci), "")

                    ' --- 1. DATA CALCULATIONS ---
                    Dim jobRows = repDt.AsEnumerable().Where(Function(r) r.Field(Of String)("tp") = "job").ToList()
                    ' Both lists are filtered on the "tp" column. Rows of any other type,
                    ' including "total" rows, take no part in the dashboard figures.
                    Dim itemRows = repDt.AsEnumerable().Where(Function(r) r.Field(Of String)("tp") = "item").ToList()

                    Dim totalRevenue As Double = 0
                    Dim uniqueCustomers As Integer = 0
                    Dim topCustName As String = "N/A"
                    Dim topCustValue As Double = 0
                    ' Val turns a non-numeric or empty cash/final value into 0, so a bad cell
                    ' lowers the sum instead of throwing. Revenue per job row is cash plus final.
                    ' For example, rows (100, 50) and (20, 0) give 170.
                    If jobRows.Count > 0 Then
                        ' A. Total Revenue
                        totalRevenue = jobRows.Sum(Function(r) Val(r("cash")) + Val(r("final")))

                        ' B. Unique Customers Count
                        uniqueCustomers = jobRows.Select(Function(r) r.Field(Of String)("lname")).Distinct().Count()

                        ' C. Top Customer by Spend
                        Dim topCust = jobRows.OrderByDescending(Function(r) Val(r("cash")) + Val(r("final"))).FirstOrDefault()
                        ' OrderByDescending is stable, so when two parties tie on spend, the one
                        ' earlier in repDt wins.
                        If topCust IsNot Nothing Then
                            topCustName = topCust("lname")
                            topCustValue = Val(topCust("cash")) + Val(topCust("final"))
                        End If
                    End If

                    Dim totalQty As Double = 0
                    Dim uniqueItems As Integer = 0
                    Dim bestSellerName As String = "N/A"
                    Dim bestSellerQty As Double = 0
                    If itemRows.Count > 0 Then
                        ' D. Total Quantity Sold (Items)
                        totalQty = itemRows.Sum(Function(r) Val(r("qty")))
                        ' Grouping by billname sums quantity across every row of the same item.
                        ' For example, two rows of the same item with qty 3 and 4 give 7, which
                        ' then competes for best seller.
                        uniqueItems = itemRows.Select(Function(r) r.Field(Of String)("billname")).Distinct().Count()

                        ' E. Best Selling Item (by Qty)
                        Dim bestSeller = itemRows.GroupBy(Function(r) r.Field(Of String)("billname")).
                            Select(Function(g) New With {.Name = g.Key, .TotalQty = g.Sum(Function(x) Val(x("qty")))}).
                            OrderByDescending(Function(x) x.TotalQty).FirstOrDefault()
                        If bestSeller IsNot Nothing Then
                            bestSellerName = bestSeller.Name
                            bestSellerQty = bestSeller.TotalQty
                        End If
                    End If

                    ' 2. TITLE HEADER
                    Dim totalCols As Integer = 7
                    ' The lambda captures tIndex and advances it after each call, so each title
                    ' lands on the next row, merged across all 7 report columns.
                    Dim addTitle = Sub(text As String, fontSize As Integer, isBold As Boolean)
                                       With .Cells(tIndex, 1, tIndex, totalCols)
                                           .Merge = True
                                           .Value = text
                                           .Style.Font.Size = fontSize
                                           .Style.Font.Bold = isBold
                                           .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                       End With
                                       tIndex += 1
                                   End Sub
                    addTitle(CompanyModule.compname, 16, True)
                    addTitle(CompanyModule.companyadd, 10, False)
                    addTitle(CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2, 10, False)
                    addTitle("Party Summary From " & repDateFrom & " To " & repDateTo, 11, True)
                    ' Leaves one blank row between the title block and the dashboard.
                    tIndex += 1

                    ' 3. SUMMARY DASHBOARD
                    Dim mergeSum = Sub(rowIdx As Integer, startC As Integer, endC As Integer, label As String, val As String, bg As Color)
                                       ' Each tile merges a column span on one row and places the
                                       ' label and value on separate lines with vbCrLf. The row
                                       ' height of 45 set before each call makes room for both
                                       ' lines.
                                       With .Cells(rowIdx, startC, rowIdx, endC)
                                           .Merge = True
                                           .Value = label & vbCrLf & val
                                           .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                           .Style.VerticalAlignment = ExcelVerticalAlignment.Center
                                           .Style.Font.Bold = True
                                           .Style.Font.Color.SetColor(Color.White)
                                           .Style.Fill.PatternType = ExcelFillStyle.Solid
                                           .Style.Fill.BackgroundColor.SetColor(bg)
                                           .Style.Border.Right.Style = ExcelBorderStyle.Thin
                                           .Style.Border.Right.Color.SetColor(Color.White)
                                       End With
                                   End Sub

                    ' Row 1: Revenue, Parties
                    .Row(tIndex).Height = 45
                    mergeSum(tIndex, 1, 2, "TOTAL REVENUE", Format(totalRevenue, numFormat), revenueColor)
                    mergeSum(tIndex, 3, 4, "ACTIVE PARTIES", uniqueCustomers.ToString(), summaryHeaderColor)
                    ' The top customer value uses the "0" mask, so it is rounded with no grouping
                    ' or decimals, unlike the revenue tile which uses numFormat.
                    mergeSum(tIndex, 5, 7, "TOP CUSTOMER", topCustName & vbCrLf & "(" & Format(topCustValue, "0") & ")", summaryHeaderColor)

                    ' Moving three rows leaves two blank rows after the tile row.
                    tIndex += 3 ' Gap + Next Block

                    ' Row 2: Item Stats
                    If repItem = "Yes" Then
                        ' Merges an empty row across the 7 columns to act as a spacer above the
                        ' item tiles, which exist only when item detail is requested.
                        .Cells(tIndex, 1, tIndex, 7).Merge = True ' Separator
                        tIndex += 1
                        .Row(tIndex).Height = 45
                        mergeSum(tIndex, 1, 2, "TOTAL QTY SOLD", Format(totalQty, "0"), qtyColor)
                        mergeSum(tIndex, 3, 4, "UNIQUE PRODUCTS", uniqueItems.ToString(), summaryHeaderColor)
                        mergeSum(tIndex, 5, 7, "BEST SELLER", bestSellerName & vbCrLf & "(" & Format(bestSellerQty, "0") & " units)", summaryHeaderColor)
                        tIndex += 3
                    End If

                    ' 4. MAIN DATA HEADER
                    tIndex += 1
                    Dim col As Integer = 1
                    ' The two blank headings sit above columns 3 and 4, which item rows fill with
                    ' batch details and quantity.
                    Dim headerStr() As String = {"Party Name", "Station", "", "", "Cash", "Credit", "Total"}

                    .Row(tIndex).Height = 25
                    For Each h In headerStr
                        .Cells(tIndex, col).Value = h
                        .Cells(tIndex, col).Style.Fill.PatternType = ExcelFillStyle.Solid
                        .Cells(tIndex, col).Style.Fill.BackgroundColor.SetColor(darkHeaderColor)
                        .Cells(tIndex, col).Style.Font.Color.SetColor(whiteFontColor)
                        .Cells(tIndex, col).Style.Font.Bold = True
                        .Cells(tIndex, col).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                        ' Right align starts at column 5 (Cash)
                        If col >= 5 Then .Cells(tIndex, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right Else .Cells(tIndex, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                        col += 1
                    Next
                    ' Freezes every row up to and including this header, so the title, dashboard
                    ' and header stay visible while scrolling.
                    .View.FreezePanes(tIndex + 1, 1)
                    tIndex += 1

                    ' 5. DATA LOOP
                    Dim useStripe As Boolean = False
                    ' totCash and totCr are shared form fields, so they are zeroed before the
                    ' loop. Otherwise a previous export's totals would carry into this grand
                    ' total.
                    totCash = 0 : totCr = 0

                    For Each row As DataRow In repDt.Rows
                        Dim type As String = row("tp").ToString()
                        ' Only job rows flip useStripe, so item and total rows between them do not
                        ' disturb the alternating shading of party rows.
                        If type = "job" Then
                            col = 1
                            Dim bg As Color = If(useStripe, stripeGeneral, stripeJob)
                            With .Cells(tIndex, 1, tIndex, 7)
                                .Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(bg)
                                .Style.Border.Bottom.Style = ExcelBorderStyle.Hair
                                .Style.Border.Bottom.Color.SetColor(Color.LightGray)
                            End With
                            .Cells(tIndex, 1).Value = row("lname") : .Cells(tIndex, 1).Style.Font.Bold = True
                            .Cells(tIndex, 2).Value = row("city")
                            .Cells(tIndex, 5).Value = Val(row("cash")) : .Cells(tIndex, 5).Style.Numberformat.Format = numFormat
                            .Cells(tIndex, 6).Value = Val(row("final")) : .Cells(tIndex, 6).Style.Numberformat.Format = numFormat
                            ' Column 7 shows the row's own "total" value, while the grand total at
                            ' the end is rebuilt from cash plus credit.
                            .Cells(tIndex, 7).Value = Val(row("total")) : .Cells(tIndex, 7).Style.Numberformat.Format = numFormat : .Cells(tIndex, 7).Style.Font.Bold = True

                            ' Only job rows add to the running totals. Subtotal "total" rows
                            ' therefore cannot be counted twice in the grand totals.
                            totCash += Val(row("cash")) : totCr += Val(row("final"))
                            tIndex += 1 : useStripe = Not useStripe

                        ElseIf type = "item" AndAlso repItem = "Yes" Then
                            ' Item rows start at column 2 and are shaded and set in smaller grey
                            ' type, leaving column 1 empty so they read as detail under a party.
                            col = 2
                            With .Cells(tIndex, 2, tIndex, 7)
                                .Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(colorItemBg)
                                .Style.Font.Size = 9
                                .Style.Font.Color.SetColor(Color.DimGray)
                            End With

                            .Cells(tIndex, 2).Value = row("billname")
                            Dim d As String = row("batch").ToString()
                            ' When comptype contains "OPTICAL", the batch text gets the sph, cyl,
                            ' axis and addi values appended, each after a slash, in that order.
                            If InStr(comptype, "OPTICAL") > 0 Then d &= "/" & row("sph") & "/" & row("cyl") & "/" & row("axis") & "/" & row("addi")
                            .Cells(tIndex, 3).Value = d
                            .Cells(tIndex, 4).Value = Val(row("qty")) : .Cells(tIndex, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            ' The rate is written as text with an "@ " prefix, so this cell is not
                            ' numeric in the sheet. Column 6 stays empty on item rows.
                            .Cells(tIndex, 5).Value = "@ " & Val(row("rate")) : .Cells(tIndex, 5).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            .Cells(tIndex, 7).Value = Val(row("amount")) : .Cells(tIndex, 7).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            tIndex += 1

                        ElseIf type = "total" AndAlso repTotal = "Yes" Then
                            ' Subtotal rows use the row's billname as their label and carry their
                            ' own cash, final and total values straight from repDt without
                            ' recomputing them.
                            col = 4
                            ' Aligned all total footers to right side
                            With .Cells(tIndex, 4, tIndex, 7)
                                .Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(colorTotalBg)
                                .Style.Font.Bold = True
                                .Style.Border.Top.Style = ExcelBorderStyle.Thin
                            End With
                            .Cells(tIndex, 4).Value = row("billname") : .Cells(tIndex, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            .Cells(tIndex, 5).Value = Val(row("cash")) : .Cells(tIndex, 5).Style.Numberformat.Format = numFormat
                            .Cells(tIndex, 6).Value = Val(row("final")) : .Cells(tIndex, 6).Style.Numberformat.Format = numFormat
                            .Cells(tIndex, 7).Value = Val(row("total")) : .Cells(tIndex, 7).Style.Numberformat.Format = numFormat
                            tIndex += 1
                        End If
                    Next

                    ' 6. GRAND TOTALS
                    ' Add one blank row for spacing before the final summary
                    tIndex += 1

                    ' Apply border to the top of the totals row (spanning columns D to G, i.e., 4 to 7)
                    .Cells(tIndex, 4, tIndex, 7).Style.Border.Top.Style = ExcelBorderStyle.Medium
                    ' Sits one row after the last written data row, with a medium top border over
                    ' columns 4 to 7 marking the grand totals.
                    .Cells(tIndex, 4, tIndex, 7).Style.Border.Top.Color.SetColor(darkHeaderColor)

                    ' Set label and align it to the right, starting just before the numbers (Cash column)
                    .Cells(tIndex, 4).Value = "GRAND TOTALS"
                    .Cells(tIndex, 4).Style.Font.Bold = True
                    .Cells(tIndex, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    .Cells(tIndex, 5).Value = totCash
                    .Cells(tIndex, 6).Value = totCr
                    ' Grand total equals accumulated cash plus credit from job rows. For example,
                    ' jobs (100, 50) and (20, 30) give 120, 80 and 200.
                    .Cells(tIndex, 7).Value = totCash + totCr

                    ' Apply number format and dark background/white font to the numeric results (Cash, Credit, Total)
                    With .Cells(tIndex, 5, tIndex, 7)
                        .Style.Numberformat.Format = numFormat
                        .Style.Font.Bold = True
                        .Style.Font.Color.SetColor(Color.White)
                        .Style.Fill.PatternType = ExcelFillStyle.Solid
                        .Style.Fill.BackgroundColor.SetColor(darkHeaderColor)
                    End With

                    ' Column Sizing
                    .Cells.AutoFitColumns()
                    ' AutoFit sizes every column first, then the party name and station columns
                    ' are pinned to fixed widths that override it.
                    .Column(1).Width = 35 : .Column(2).Width = 15
                    ' Saving happens inside the Using block. The package is disposed before the
                    ' file is opened below.
                    p.Save()
                End With
            End Using
            ' Hands the saved path to the system, which opens it with whatever program is
            ' associated with .xlsx files.
            System.Diagnostics.Process.Start(filePath) ' This opens it
        Catch ex As Exception
            ' Any failure while building, saving or opening the workbook is reported with the
            ' exception message instead of propagating to the caller.
            MsgBox("Export Error: " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
