' Builds an Excel dispatch summary workbook from the form's repDt table with EPPlus
' (OfficeOpenXml), saves it in an Exports folder beside the application, and opens it.
' ReportExport_DispachSummery first splits repDt by its "tp" column into job and item rows to
' compute KPI figures. It then writes a centered company header, a KPI strip and a styled column
' header row. Next it walks repDt in stored order, so job, item and total rows appear in sequence,
' and finishes with a grand totals row. All local helper lambdas share the currentRow counter, so
' they must be called in layout order, and the repItem and repTotal flags decide which optional
' sections appear.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Math
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Web
Imports System.IO
Imports System.Net.Http
Imports System.Web.UI.WebControls
Imports System.Net.Mail
Imports TaxProEInvoice
Imports WavesWhatsApp.Api

Partial Class modifyTransactionform
    Inherits Form

    ' Export variables

    Public Sub ReportExport_DispachSummery()
        ' ##########################################################################
        ' 1. PALETTE & SETUP
        ' ##########################################################################
        Dim rnd As New Random()
        ' The random suffix comes from Random.Next(1, 9999), which returns 1 to 9998 because the
        ' upper bound is exclusive, so repeated exports usually get different names, for example
        ' DispatchSummary_417.xlsx. A clash with an existing file is handled by the delete below.
        Dim filePath As String = My.Application.Info.DirectoryPath & "\Exports\DispatchSummary_" & rnd.Next(1, 9999) & ".xlsx"
        Dim directoyName As String = Path.GetDirectoryName(filePath)
        ' The Exports folder must exist before the package is saved, or writing the file would
        ' fail on a fresh install.
        If Not Directory.Exists(directoyName) Then Directory.CreateDirectory(directoyName)

        Dim fi As New System.IO.FileInfo(filePath)
        ' A leftover file with the same name is removed so the package below starts an empty
        ' workbook. If the delete throws, which happens when Excel has the file open, the export
        ' stops here, before the cursor is changed, so nothing needs restoring.
        If fi.Exists Then
            Try
                fi.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Return
            End Try
        End If

        ' The wait cursor is put back to the default in the Finally block at the end, whether the
        ' export succeeds or fails.
        Me.Cursor = Cursors.WaitCursor

        ' UI Palette
        Dim clrDarkBlue As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim clrWhite As Color = Color.White

        Dim clrZebraOdd As Color = ColorTranslator.FromHtml("#f4f6f7")  ' Very Light Gray
        Dim clrZebraEven As Color = ColorTranslator.FromHtml("#d5dbdb")  ' Slightly Darker Gray
        Dim clrBorder As Color = Color.Gray

        ' KPI Palette
        Dim clrKPI0 As Color = ColorTranslator.FromHtml("#2c3e50") ' Total Jobs
        Dim clrKPI1 As Color = ColorTranslator.FromHtml("#27ae60") ' Total Sales (Green)
        Dim clrKPI2 As Color = ColorTranslator.FromHtml("#e67e22") ' Total Qty (Orange)
        ' This light color is used as the alternate background for job rows in the data loop, not
        ' in the KPI strip.
        Dim clrKPI3 As Color = ColorTranslator.FromHtml("#f8f9fa")

        ' Section Palette
        Dim clrTotalRowBg As Color = Color.White
        Dim clrItemBg As Color = ColorTranslator.FromHtml("#eaf2f8") ' Light Blue for Item Detail
        Dim clrSaleBg As Color = ColorTranslator.FromHtml("#fff3cd")  ' Light Orange for Total Rows

        ' ##########################################################################
        ' 2. EXECUTION
        ' ##########################################################################
        Try
            ' The package is bound to the deleted path, so it creates a new workbook in memory,
            ' and xPkg.Save writes it to filePath.
            Using xPkg As New OfficeOpenXml.ExcelPackage(fi)
                Dim xlSheet As OfficeOpenXml.ExcelWorksheet = xPkg.Workbook.Worksheets.Add("DispatchSummary")

                xlSheet.Cells.Style.Font.Name = "Segoe UI"
                xlSheet.Cells.Style.Font.Size = 10
                xlSheet.View.ShowGridLines = False
                Dim currentRow As Integer = 1
                ' The decimal places come from the application setting. For example, Deci = 2
                ' gives "#,##0.00", so 12345.6 displays as 12,345.60.
                Dim numberFormat As String = "#,##0." & New String("0"c, setupmodule.Setting.Deci)

                Dim jobRows As List(Of DataRow)
                Dim itemRows As List(Of DataRow)

                ' Both lists are used only for the KPI figures. The data loop below reads
                ' repDt.Rows directly so that the row order is kept.
                jobRows = repDt.AsEnumerable().Where(Function(r) r.Field(Of String)("tp") = "job").ToList()
                itemRows = repDt.AsEnumerable().Where(Function(r) r.Field(Of String)("tp") = "item").ToList()

                Dim totalSales As Double = 0 : Dim totalJobs As Integer = 0
                Dim avgBill As Double = 0
                If jobRows.Count > 0 Then
                    ' Revenue per job is cash plus final. For example, cash 100 and final 250
                    ' count as 350. This is the same formula as the Net Amount column, so TOTAL
                    ' REVENUE matches the grand net total.
                    totalSales = jobRows.Sum(Function(r) Val(r("cash")) + Val(r("final")))
                    totalJobs = jobRows.Count
                    ' The Count > 0 guard prevents a division by zero. With no job rows, revenue,
                    ' dispatches and average all stay 0.
                    avgBill = totalSales / totalJobs
                End If

                Dim totalQty As Double = 0
                Dim uniqueProducts As Integer = 0
                Dim topMover As String = "N/A"
                If itemRows.Count > 0 Then
                    totalQty = itemRows.Sum(Function(r) Val(r("qty")))
                    ' Counts distinct billname values among item rows, so one product sold on
                    ' several challans counts once.
                    uniqueProducts = itemRows.Select(Function(r) r.Field(Of String)("billname")).Distinct().Count()
                    ' Groups item rows by billname, sums qty per group and takes the largest. For
                    ' example, A with qty 3+4=7 and B with 5 gives A. On a tie, the group met
                    ' first in repDt wins because OrderByDescending keeps the original order.
                    Dim grouped = itemRows.GroupBy(Function(r) r.Field(Of String)("billname")).Select(Function(g) New With {
                                                                                               .Name = g.Key,
                                                                                               .TotalQty = g.Sum(Function(x) Val(x("qty")))
                                                                                               }).OrderByDescending(Function(x) x.TotalQty).FirstOrDefault()
                    If grouped IsNot Nothing Then topMover = grouped.Name
                End If

                ' --- A. HEADER ---
                Dim lastCol As Integer = 10
                ' Merges columns 1 to lastCol on the current row, writes centered text and then
                ' advances currentRow itself. The header lines therefore stack without the caller
                ' moving the row.
                Dim myAdd As Action(Of String, Integer, Boolean) = Sub(txt, fontSize, isBold)
                                                                       With xlSheet.Cells(currentRow, 1, currentRow, lastCol)
                                                                           .Merge = True
                                                                           .Value = txt
                                                                           .Style.Font.Size = fontSize
                                                                           .Style.Font.Bold = isBold
                                                                           .Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                                                                       End With
                                                                       currentRow += 1
                                                                   End Sub
                myAdd(compname, 16, True)
                myAdd(companyadd, 10, False)
                myAdd(companyAdd1 & " " & companyAdd2, 10, False)
                ' repDateFrom and repDateTo are written exactly as they are stored, with no date
                ' formatting applied here.
                myAdd("Dispatch Summary From " & repDateFrom & " To " & repDateTo, 11, True)

                ' Leaves one empty row between the header and the KPI strip.
                currentRow += 1 ' Spacing

                ' --- B. KPI STRIP ---
                Dim AddKPI As Action(Of Integer, Integer, Integer, String, String, Color) = Sub(rowIdx, colFrom, colTo, title, value, clr)
                                                                                                With xlSheet.Cells(rowIdx, colFrom, rowIdx, colTo)
                                                                                                    .Merge = True
                                                                                                    .Value = title & vbLf & value
                                                                                                    .Style.WrapText = True
                                                                                                    .Style.Font.Bold = True
                                                                                                    .Style.Font.Color.SetColor(Color.White)
                                                                                                    .Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                                                                                                    .Style.Fill.BackgroundColor.SetColor(clr)
                                                                                                    .Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                                                                                                    .Style.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center
                                                                                                    .Style.Border.BorderAround(OfficeOpenXml.Style.ExcelBorderStyle.Thin, clrBorder)
                                                                                                End With
                                                                                            End Sub

                ' Row 1: Money and Volume
                xlSheet.Row(currentRow).Height = 45
                ' Three blocks span columns 1-3, 4-6 and 7-10, which together cover the same ten
                ' columns as the table.
                AddKPI(currentRow, 1, 3, "TOTAL REVENUE", Format(totalSales, numberFormat), clrKPI1)
                AddKPI(currentRow, 4, 6, "TOTAL DISPATCHES", totalJobs.ToString(), clrKPI0)
                AddKPI(currentRow, 7, 10, "AVG BILL VALUE", Format(avgBill, numberFormat), clrKPI0)

                ' Advancing by 3 leaves two blank rows after the 45-high KPI row.
                currentRow += 3

                ' Row 2: Inventory Insights
                If repItem = "Yes" Then
                    ' An empty merged row is used only as a spacer before the inventory strip,
                    ' which appears only when item detail is requested.
                    xlSheet.Cells(currentRow, 1, currentRow, 10).Merge = True
                    currentRow += 1
                    xlSheet.Row(currentRow).Height = 45

                    ' The "0" format rounds the quantity to a whole number for display. For
                    ' example, 12.5 shows as 13 or 12 depending on rounding, while the summed
                    ' value itself is unchanged.
                    AddKPI(currentRow, 1, 3, "TOTAL QTY", Format(totalQty, "0"), clrKPI2)
                    AddKPI(currentRow, 4, 6, "UNIQUE PRODUCTS", uniqueProducts.ToString(), clrKPI0)
                    AddKPI(currentRow, 7, 10, "TOP MOVER", topMover, clrKPI0)

                    currentRow += 3
                End If

                ' One more blank row goes before the table header, whether or not the inventory
                ' strip was written.
                currentRow += 1
                Dim col As Integer = 1
                ' --- C. TABLE HEADERS ---
                Dim hdrs As String() = {"Number", "Date", "Party Name", "Station", "Gross Value", "Discount", "Tax", "Other+-", "R.Off", "Net Amount"}

                ' Height 25 to prevent text cutting
                xlSheet.Row(currentRow).Height = 25

                For Each h In hdrs
                    xlSheet.Cells(currentRow, col).Value = h
                    xlSheet.Cells(currentRow, col).Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                    xlSheet.Cells(currentRow, col).Style.Fill.BackgroundColor.SetColor(clrDarkBlue)
                    xlSheet.Cells(currentRow, col).Style.Font.Color.SetColor(clrWhite)
                    xlSheet.Cells(currentRow, col).Style.Font.Bold = True

                    ' Centers text vertically, which looks better with the taller row
                    xlSheet.Cells(currentRow, col).Style.VerticalAlignment = OfficeOpenXml.Style.ExcelVerticalAlignment.Center

                    ' Columns 5 to 10 hold amounts and are right-aligned to match the numbers
                    ' below them. Date (column 2) is centered and the text columns are
                    ' left-aligned.
                    If col >= 5 Then
                        xlSheet.Cells(currentRow, col).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                    ElseIf col = 2 Then
                        xlSheet.Cells(currentRow, col).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                    Else
                        xlSheet.Cells(currentRow, col).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left
                    End If
                    col += 1
                Next
                ' Freezing at the row below the header keeps the header, KPI strip and company
                ' lines visible while scrolling through the data.
                xlSheet.View.FreezePanes(currentRow + 1, 1)


                ' --- D. DATA LOOP ---
                currentRow += 1
                Dim zebraToggle As Boolean = False
                Dim grandGross, grandDisc, grandTax, grandOther, grandRoundOff, grandNetAmount As Double
                grandGross = 0 : grandDisc = 0 : grandTax = 0 : grandOther = 0 : grandRoundOff = 0 : grandNetAmount = 0
                ' Rows are written in the order repDt holds them, so item and total rows appear
                ' under the job they follow in the table.
                For Each row As DataRow In repDt.Rows
                    Select Case row("tp").ToString()
                        Case "job"
                            col = 1
                            ' zebraToggle flips only after a job row, so item and total rows
                            ' between jobs do not disturb the alternation of job backgrounds.
                            Dim rowBg As Color = If(zebraToggle, clrKPI3, clrTotalRowBg)
                            With xlSheet.Cells(currentRow, 1, currentRow, 10)
                                .Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(rowBg)
                                .Style.Border.Bottom.Style = OfficeOpenXml.Style.ExcelBorderStyle.Hair
                                .Style.Border.Bottom.Color.SetColor(Color.LightGray)
                            End With
                            xlSheet.Cells(currentRow, 1).Value = row("challan")
                            xlSheet.Cells(currentRow, 2).Value = row("date")
                            xlSheet.Cells(currentRow, 3).Value = row("lname")
                            xlSheet.Cells(currentRow, 4).Value = row("city")

                            Dim gross = Val(row("gross"))
                            Dim disc = Val(row("disc"))
                            Dim tax = Val(row("tax"))
                            Dim other = Val(row("other"))
                            Dim roff = Val(row("roff"))
                            Dim cash = Val(row("cash"))
                            Dim finalv = Val(row("final"))

                            ' The net amount is taken from cash plus final rather than calculated
                            ' from gross, discount, tax, other and round-off.
                            Dim net = cash + finalv

                            ' Subtotal helper
                            Dim setVal As Action(Of Integer, Double) = Sub(ci, val)
                                                                           xlSheet.Cells(currentRow, ci).Value = val
                                                                           xlSheet.Cells(currentRow, ci).Style.Numberformat.Format = numberFormat
                                                                       End Sub
                            setVal(5, gross) : setVal(6, disc) : setVal(7, tax) : setVal(8, other) : setVal(9, roff)


                            xlSheet.Cells(currentRow, 10).Value = net
                            xlSheet.Cells(currentRow, 10).Style.Numberformat.Format = numberFormat
                            xlSheet.Cells(currentRow, 10).Style.Font.Bold = True

                            ' Grand totals add up job rows only. Subtotal rows never add into
                            ' them, so nothing is counted twice.
                            grandGross += gross
                            grandDisc += disc
                            grandTax += tax
                            grandOther += other
                            grandRoundOff += roff
                            grandNetAmount += net

                            currentRow += 1
                            zebraToggle = Not zebraToggle



                        Case "item"
                            ' When item detail is off, item rows are skipped entirely and
                            ' currentRow does not advance, so no gaps are left.
                            If repItem = "Yes" Then
                                col = 2
                                With xlSheet.Cells(currentRow, 2, currentRow, 10)
                                    .Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                                    .Style.Fill.BackgroundColor.SetColor(clrItemBg)
                                    .Style.Font.Size = 9
                                    .Style.Font.Color.SetColor(Color.DimGray)
                                End With

                                xlSheet.Cells(currentRow, 2).Value = ""
                                xlSheet.Cells(currentRow, 3).Value = row("billname")

                                Dim batchTxt As String = row("batch").ToString()
                                ' InStr returns a position above 0 when comptype contains
                                ' "OPTICAL". In that case the sph, cyl, axis and addi values are
                                ' added with slashes, for example batch B1 becomes
                                ' "B1/<sph>/<cyl>/<axis>/<addi>".
                                If InStr(comptype, "OPTICAL") > 0 Then batchTxt &= "/" & row("sph") & "/" & row("cyl") & "/" & row("axis") & "/" & row("addi")
                                xlSheet.Cells(currentRow, 4).Value = batchTxt

                                ' Quantity and rate are written as text with a prefix, so these
                                ' item cells hold strings, not numbers.
                                xlSheet.Cells(currentRow, 5).Value = "Qty: " & Val(row("qty"))
                                xlSheet.Cells(currentRow, 5).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                                xlSheet.Cells(currentRow, 7).Value = "@ " & Val(row("rate"))
                                xlSheet.Cells(currentRow, 7).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                                ' The amount is a plain numeric value with no number format, so it
                                ' shows in Excel's general format.
                                xlSheet.Cells(currentRow, 10).Value = Val(row("amount"))
                                xlSheet.Cells(currentRow, 10).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                                currentRow += 1
                            End If

                        Case "total"
                            ' Total rows are written only when repTotal is "Yes". Otherwise they
                            ' are skipped without moving currentRow.
                            If repTotal = "Yes" Then
                                col = 4
                                With xlSheet.Cells(currentRow, 4, currentRow, 10)
                                    .Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                                    .Style.Fill.BackgroundColor.SetColor(clrSaleBg)
                                    .Style.Font.Bold = True
                                    .Style.Border.Top.Style = OfficeOpenXml.Style.ExcelBorderStyle.Thin
                                End With

                                xlSheet.Cells(currentRow, 4).Value = row("billname")
                                xlSheet.Cells(currentRow, 4).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                                Dim setVal As Action(Of Integer, String) = Sub(ci, cn)
                                                                               ' Unlike job rows, subtotal figures are
                                                                               ' pre-formatted with Format, so these cells hold
                                                                               ' text rather than numbers.
                                                                               xlSheet.Cells(currentRow, ci).Value = Format(Val(row(cn)), numberFormat)
                                                                               xlSheet.Cells(currentRow, ci).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                                                                           End Sub
                                setVal(5, "gross") : setVal(6, "disc") : setVal(7, "tax") : setVal(8, "other") : setVal(9, "roff")

                                ' The subtotal net uses the same cash plus final formula as job
                                ' rows, but the figure comes from the total row's own columns.
                                Dim netamt = Val(row("cash")) + Val(row("final"))
                                xlSheet.Cells(currentRow, 10).Value = netamt
                                xlSheet.Cells(currentRow, 10).Style.Numberformat.Format = numberFormat
                                currentRow += 1

                            End If
                    End Select
                Next

                ' Leaves one blank row between the last data row and the grand totals.
                currentRow += 1

                ' Style the top border for the grand total area (Columns 5 to 10)
                With xlSheet.Cells(currentRow, 5, currentRow, 10)
                    ' The medium top border covers only columns 5 to 10, the numeric columns, and
                    ' sits above the grand total figures.
                    .Style.Border.Top.Style = OfficeOpenXml.Style.ExcelBorderStyle.Medium
                    .Style.Border.Top.Color.SetColor(clrDarkBlue)
                End With

                ' Print the 'GRAND TOTALS' text right-aligned before the numeric columns
                xlSheet.Cells(currentRow, 4).Value = "GRAND TOTALS"
                xlSheet.Cells(currentRow, 4).Style.Font.Bold = True
                xlSheet.Cells(currentRow, 4).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right

                ' This helper only writes raw values. The number format, font and fill are applied
                ' once to the whole range afterwards.
                Dim setValRpt As Action(Of Integer, Double) = Sub(ci, val)
                                                                  xlSheet.Cells(currentRow, ci).Value = val
                                                              End Sub

                ' The six values fill columns 5 to 10 in the same order as the table headers, from
                ' Gross Value to Net Amount.
                setValRpt(5, grandGross) : setValRpt(6, grandDisc) : setValRpt(7, grandTax) : setValRpt(8, grandOther) : setValRpt(9, grandRoundOff) : setValRpt(10, grandNetAmount)

                Dim rng = xlSheet.Cells(currentRow, 5, currentRow, 10)
                rng.Style.Numberformat.Format = numberFormat
                rng.Style.Font.Bold = True
                rng.Style.Font.Color.SetColor(Color.White)
                rng.Style.Fill.PatternType = OfficeOpenXml.Style.ExcelFillStyle.Solid
                rng.Style.Fill.BackgroundColor.SetColor(clrDarkBlue)
                rng.Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right


                ' AutoFit runs first, then the fixed widths replace it for columns 1 to 4. Columns
                ' 5 to 10 keep their auto-fitted widths.
                xlSheet.Cells.AutoFitColumns()
                xlSheet.Column(1).Width = 12        ' Number
                xlSheet.Column(2).Width = 12        ' Date
                xlSheet.Column(3).Width = 30        ' Party Name
                xlSheet.Column(4).Width = 20
                ' Save must run inside the Using block, while the package is still open, or
                ' nothing is written to disk.
                xPkg.Save()
            End Using
            ' The file is opened with its associated application only after the Using block has
            ' released the package.
            Process.Start(filePath)

        Catch ex As Exception
            ' Any failure during building or saving ends up here. A partly written file may remain
            ' at filePath.
            MsgBox("Export Error: " & ex.Message)
        Finally
            ' Runs on both success and failure, so the form never keeps the wait cursor.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Releases a COM object by calling Marshal.ReleaseComObject. Any exception it raises is
    ''' swallowed.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' A full garbage collection is forced every time, whether or not the release
            ' succeeded.
            GC.Collect()
        End Try
    End Sub
End Class
