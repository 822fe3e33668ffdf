' Builds a party register workbook from the rows already held in repDt and opens it once saved.
' The method first prepares a file path, then derives summary figures from the "job" and "item"
' rows, and then writes one worksheet from top to bottom: company heading, summary cards, column
' header, register body and a grand totals row. A single running row counter R places every block,
' and the two local lambdas read and advance it, so each block's position depends on the blocks
' written before it. Setting, CompanyModule, repFormat, repDateFrom, repDateTo and txtRemarkCond
' are read as shared state.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports WavesWhatsApp.Services
Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads repDt and the report fields as they stand when called, so they must be filled first.
    ''' Folder and path preparation sit outside the error handler; only building, saving and opening
    ''' are guarded.
    ''' </summary>
    Public Sub Export_PartyRegister_Excel()
        Dim rnd As New Random()
        ' Random.Next(1, 9999) yields 1 to 9998, so each export usually gets a new name under the
        ' application's Exports folder, such as PartyRegister_4821.xlsx. A repeated number reuses
        ' and replaces an older file.
        Dim exportPath As String = My.Application.Info.DirectoryPath & "\Exports\" & "PartyRegister_" & rnd.Next(1, 9999) & ".xlsx"
        Dim dir As String = Path.GetDirectoryName(exportPath)
        ' The folder is created on the first export so FileInfo and EPPlus can write into it.
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)

        Dim fi As New FileInfo(exportPath)
        ' This is reached only when the random name matches an earlier export. Deleting first
        ' means the PartyRegister sheet is added to a new package. If the delete fails, the export
        ' stops before the cursor is changed.
        If fi.Exists Then
            Try
                fi.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If

        ' IMPROVEMENT 1: Show Wait Cursor for better UX
        Me.Cursor = Cursors.WaitCursor

        ' --- DEFINING SPECIFIC PROFESSIONAL COLORS ---
        Dim ThemeBg As Color = System.Drawing.ColorTranslator.FromHtml("#2c3e50") ' Dark Blue Header
        Dim ThemeText As Color = Color.White
        Dim ColZebra1 As Color = System.Drawing.ColorTranslator.FromHtml("#f4f6f7") ' Very Light Gray
        Dim ColZebra2 As Color = System.Drawing.ColorTranslator.FromHtml("#d5dbdb") ' Silver
        Dim ColBorder As Color = System.Drawing.Color.Gray ' Gray Border

        ' Summary Card Colors (Pastel Backgrounds)
        Dim ColCardText As Color = System.Drawing.ColorTranslator.FromHtml("#2c3e50")
        Dim ColGreen As Color = System.Drawing.ColorTranslator.FromHtml("#27ae60")
        Dim ColOrange As Color = System.Drawing.ColorTranslator.FromHtml("#e67e22")
        Dim ColLightBlue As Color = System.Drawing.ColorTranslator.FromHtml("#d6eaf8")
        Dim ColLightPurple As Color = System.Drawing.Color.White
        Dim ColLightYellow As Color = System.Drawing.ColorTranslator.FromHtml("#fff3cd") ' Light Yellow

        Try
            Using pck As ExcelPackage = New ExcelPackage(fi)
                Dim ws = pck.Workbook.Worksheets.Add("PartyRegister")
                ws.Cells.Style.Font.Name = "Segoe UI"
                ws.Cells.Style.Font.Size = 10
                ws.View.ShowGridLines = False
                Dim R As Integer = 1
                ' The number format follows the configured decimal count. Deci = 2 gives
                ' "#,##0.00", so 12345.5 shows as 12,345.50. Deci of 0 or less gives "#,##0".
                Dim DecimalFormat As String = If(Setting.Deci > 0, "#,##0." & New String("0"c, Setting.Deci), "#,##0")

                ' --- ANALYSIS LOGIC (Pre-Calculation) ---
                Dim jobRows As List(Of DataRow) = repDt.AsEnumerable().Where(Function(dRow) dRow.Field(Of String)("tp") = "job").ToList()
                Dim itemRows As List(Of DataRow) = repDt.AsEnumerable().Where(Function(dRow) dRow.Field(Of String)("tp") = "item").ToList()
                ' 2. Calculate Customer Metrics
                Dim totalRev As Double = 0
                Dim totalCust As Integer = 0
                Dim topCustName As String = "N/A"
                ' With no job rows, the customer cards show 0, 0 and "N/A".
                If jobRows.Count > 0 Then
                    ' Revenue for each job row is cash plus final. For example, cash 500 and final
                    ' 1200 add 1700.
                    totalRev = jobRows.Sum(Function(dRow) Val(dRow("cash")) + Val(dRow("final")))
                    ' TOTAL PARTIES is the number of job rows, so a party that appears on two job
                    ' rows is counted twice.
                    totalCust = jobRows.Count
                    Dim uniqueCust As Integer = jobRows.Select(Function(dRow) dRow.Field(Of String)("lname")).Distinct().Count()
                    ' Find Top Customer (by Revenue)
                    Dim TopCust = jobRows.OrderByDescending(Function(dRow) Val(dRow("cash")) + Val(dRow("final"))).FirstOrDefault()
                    If TopCust IsNot Nothing Then topCustName = CStr(TopCust("lname"))
                End If
                ' 3. Calculate Item Metrics
                Dim totalQty As Double = 0
                Dim uniqueProdCustr As Integer = 0
                Dim topProdName As String = "N/A"
                ' With no item rows, the item figures stay at 0, 0 and "N/A", and the item card
                ' row is not drawn further down.
                If itemRows.Count > 0 Then
                    totalQty = itemRows.Sum(Function(dRow) Val(dRow("qty")))
                    ' 2. UNIQUE PRODUCTS (Distinct Names)
                    uniqueProdCustr = itemRows.Select(Function(dRow) dRow.Field(Of String)("billname")).Distinct().Count()
                    ' 3. TOP SELLING ITEM (By Qty)
                    Dim topProd = itemRows.
                            GroupBy(Function(dRow) dRow.Field(Of String)("billname")).
                            Select(Function(g) New With {.Name = g.Key, .Qty = g.Sum(Function(x) Val(x("qty")))}).
                            OrderByDescending(Function(x) x.Qty).FirstOrDefault()

                    ' Products are grouped by billname and their quantities summed; for example,
                    ' two rows of 3 and 4 give 7. The largest total wins, and on a tie the group
                    ' seen first in repDt is kept.
                    If topProd IsNot Nothing Then topProdName = topProd.Name
                End If

                ' 4. Header width in columns
                Dim lastCol As Integer = 10
                ' W_H writes one heading line merged across columns 1 to lastCol and moves R down.
                ' Because the lambda captures R itself, each call changes the counter the rest of
                ' the method uses.
                Dim W_H = Sub(txt As String, fSize As Integer, isBold As Boolean)
                              With ws.Cells(R, 1, R, lastCol)
                                  .Merge = True
                                  .Value = txt
                                  .Style.Font.Size = fSize
                                  .Style.Font.Bold = isBold
                                  .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                              End With
                              R += 1
                          End Sub
                ' --- HEADER SECTION (Compact) ---
                W_H(CompanyModule.compname, 16, True)
                W_H(CompanyModule.companyadd, 10, False)
                W_H(CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2, 10, False)
                ' After this fourth heading line R is 5. The dates are printed as day-month-year.
                W_H(repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy"), 12, True)

                ' --- ANALYTICS SUMMARY SECTION (Professional Boxes) ---
                Dim boxAt = Sub(row As Integer, col As Integer, span As Integer, title As String, val As String, bgC As System.Drawing.Color)

                                ' A. Define the Block (Merge Block from Title Row to Value Row)
                                Dim block = ws.Cells(row, col, row + 1, col + span - 1)

                                ' B. Outer Border (Creates the Box Look)
                                block.Style.Border.BorderAround(ExcelBorderStyle.Thin, System.Drawing.ColorTranslator.FromHtml("#bdc3c7"))

                                ' ---------------------------------------------------------
                                ' 1. TITLE CELL (Top Part)
                                ' ---------------------------------------------------------
                                With ws.Cells(row, col, row, col + span - 1)
                                    ' boxAt draws a two-row card starting at the given row and
                                    ' column and spanning span columns. The title and the value
                                    ' each merge separately across that span, inside one thin
                                    ' outer border.
                                    .Merge = True
                                    .Value = title
                                    .Style.Font.Bold = True
                                    .Style.Font.Size = 9
                                    .Style.Font.Color.SetColor(ColCardText)
                                    .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                    .Style.VerticalAlignment = ExcelVerticalAlignment.Center

                                    ' Background & Padding (via Indent)
                                    .Style.Fill.PatternType = ExcelFillStyle.Solid
                                    .Style.Fill.BackgroundColor.SetColor(System.Drawing.Color.White) ' Label Strip White
                                    .Style.Indent = 1
                                End With

                                ' ---------------------------------------------------------
                                ' 2. VALUE CELL (Bottom Part)
                                ' ---------------------------------------------------------
                                With ws.Cells(row + 1, col, row + 1, col + span - 1)
                                    .Merge = True
                                    .Value = val
                                    .Style.Font.Bold = True
                                    .Style.Font.Size = 12
                                    .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                    .Style.VerticalAlignment = ExcelVerticalAlignment.Center

                                    ' Background & Padding (via Indent)
                                    .Style.Fill.PatternType = ExcelFillStyle.Solid
                                    ' Only the value row takes the caller's colour; the title row
                                    ' stays white.
                                    .Style.Fill.BackgroundColor.SetColor(bgC)
                                    .Style.Indent = 1
                                End With
                            End Sub

                ' This leaves row 5 blank and puts the cards on rows 6 and 7. Only the title row
                ' then gets height 45; the value row keeps the default height.
                R += 1
                ' Set Height for these two rows to look like a decent card
                ws.Row(R).Height = 45

                ' Card 1: Total Revenue
                boxAt(R, 1, 3, "TOTAL REVENUE", Format(totalRev, DecimalFormat), ColGreen)
                ' Card 2: Total Customers
                boxAt(R, 4, 3, "TOTAL PARTIES", totalCust.ToString(), ColCardText)
                ' Card 3: Top Customers
                boxAt(R, 7, 4, "TOP CUSTOMER", topCustName, ColCardText)

                ' The three cards cover columns 1–3, 4–6 and 7–10. Adding 3 leaves row 8 empty and
                ' R at 9.
                R += 3

                ' Item cards are drawn only when item rows exist. Row 9 is merged across the ten
                ' columns as an empty spacer.
                If itemRows.Count > 0 Then
                    ws.Cells(R, 1, R, 10).Merge = True

                    R += 1 ' Move to visible content row

                    ws.Row(R).Height = 45

                    ' Quantity uses format "0", so fractional totals are shown as whole numbers;
                    ' for example, 12.4 shows as 12.
                    boxAt(R, 1, 3, "TOTAL QTY SOLD", Format(totalQty, "0"), ColOrange)
                    boxAt(R, 4, 3, "UNIQUE PRODUCTS", uniqueProdCustr.ToString(), ColCardText)
                    boxAt(R, 7, 4, "TOP SELLING ITEM", topProdName, ColCardText)
                    ' With item cards the column header lands on row 14; without them it lands on
                    ' row 10, after the R += 1 below.
                    R += 3 ' Space after items section before the table starts
                End If

                ' --- MAIN DATA TABLE (Party Register Grid) ---
                ' Define Columns Exact Order of Report
                R += 1
                ' These ten headings match the ten columns used throughout. Columns 5 to 9 hold
                ' numbers and are right-aligned below.
                Dim hdrs() As String = {"Doc No.", "Date", "Description / Party Name", "Batch / Station", "Qty", "Rate", "Item Amount", "Job Cash", "Job Credit", "Remark"}
                ws.Row(R).Height = 25
                ' IMPROVEMENT 3: Header Style
                For i As Integer = 1 To hdrs.Length
                    ws.Cells(R, i).Value = hdrs(i - 1)
                    ws.Cells(R, i).Style.Fill.PatternType = ExcelFillStyle.Solid
                    ws.Cells(R, i).Style.Fill.BackgroundColor.SetColor(ThemeBg)
                    ws.Cells(R, i).Style.Font.Color.SetColor(ThemeText)
                    ws.Cells(R, i).Style.Font.Bold = True
                    ws.Cells(R, i).Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    If i >= 5 And i <= 9 Then
                        ws.Cells(R, i).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                    Else
                        ws.Cells(R, i).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                    End If

                Next

                ' FreezePanes(R + 1, 1) freezes every row above R + 1. The company heading, cards
                ' and column header therefore all stay visible while scrolling, and no columns are
                ' frozen.
                ws.View.FreezePanes(R + 1, 1) ' freeze header row
                R += 1

                ' These running totals of the cash and final values written on job rows feed the
                ' grand totals row.
                Dim grTJob As Double = 0 ' Grand Total Job Cash
                Dim grTot As Double = 0 ' Grand Total Credit
                ' Data Rows Loop
                For Each dr As DataRow In repDt.Rows
                    Dim RowType As String = dr("tp").ToString()

                    ' A job row is a bold light-blue band across all ten columns showing the
                    ' party, its city, and its cash and final amounts.
                    If RowType = "job" Then
                        ' 1. MASTER ROW (Group Header)
                        ' ****************************

                        ' Background Highlight
                        Dim rngJob = ws.Cells(R, 1, R, 10)
                        rngJob.Style.Fill.PatternType = ExcelFillStyle.Solid
                        rngJob.Style.Fill.BackgroundColor.SetColor(ColLightBlue)
                        rngJob.Style.Font.Bold = True
                        rngJob.Style.Border.Bottom.Style = ExcelBorderStyle.Hair

                        ' Party Name (In Description Column)
                        ws.Cells(R, 3).Value = dr("lname")
                        ws.Cells(R, 4).Value = dr("city")
                        ' Totals Row Calculation
                        Dim vJob As Double = Val(dr("cash"))
                        Dim vOutput As Double = Val(dr("final"))

                        ' A zero amount leaves its cell blank rather than showing 0.
                        If vJob <> 0 Then
                            ws.Cells(R, 8).Value = vJob
                            ws.Cells(R, 8).Style.Numberformat.Format = DecimalFormat
                        End If

                        If vOutput <> 0 Then
                            ws.Cells(R, 9).Value = vOutput
                            ws.Cells(R, 9).Style.Numberformat.Format = DecimalFormat
                        End If
                        ' Remark Logic
                        If txtRemarkCond.Text <> "Not Req." Then
                            ' Remarks are written only when txtRemarkCond does not read exactly
                            ' "Not Req."; otherwise column 10 stays empty.
                            ws.Cells(R, 10).Value = dr("remark")
                        End If
                        grTJob += vJob
                        grTot += vOutput
                        ' Each job row advances R by exactly one.
                        R += 1

                    ElseIf RowType = "item" Then
                        ' 2. ITEM ROW (Child)
                        ' *******************

                        'Minor font size reduction for detail rows
                        ws.Cells(R, 1, R, 10).Style.Font.Size = 9

                        ' Challan (Doc No)
                        ws.Cells(R, 1).Value = dr("challan")

                        ' Date
                        ws.Cells(R, 2).Value = dr("date")

                        ' Logic to fix duplicate name display
                        Dim rawName As String = dr("billname").ToString()
                        ' When Setting.Itmcode is "A", the name field is prefixed; for example,
                        ' name "P12" and billname "Blue Pen" give "P12 - Blue Pen". The two
                        ' leading spaces below indent item lines under their job row.
                        Dim dispName As String = If(Setting.Itmcode = "A", dr("name") & " - " & rawName, rawName)
                        ws.Cells(R, 3).Value = "  " & dispName

                        ' Product Batch 
                        Dim ProdBatch = dr("batch").ToString()
                        ' --- OPTICAL ITEM LOGIC ---
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            ' For companies whose type text contains "OPTICAL", the sph, cyl, axis
                            ' and addi values are appended to the batch. For example, batch B1
                            ' with -1.25, -0.50, 90 and 2.00 gives "B1 -1.25/-0.50/90/2.00".
                            ProdBatch &= " " & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                        End If

                        ws.Cells(R, 4).Value = ProdBatch

                        ' Qty
                        ws.Cells(R, 5).Value = Val(dr("qty"))

                        ' Rate
                        ws.Cells(R, 6).Value = Val(dr("rate"))

                        ' Amount (Gross Amount) for Item Line
                        ws.Cells(R, 7).Value = Val(dr("amount"))

                        ' Number formats per column
                        ws.Cells(R, 5).Style.Numberformat.Format = "0.##" ' Qty usually simpler
                        ws.Cells(R, 6).Style.Numberformat.Format = DecimalFormat
                        ' Rate and amount follow the configured decimal count, like the job
                        ' amounts. Rows tagged "itemTotal", or with any other tp value, write
                        ' nothing and do not advance R, so they leave no gap.
                        ws.Cells(R, 7).Style.Numberformat.Format = DecimalFormat

                        ' Leave Financials (8,9,10) Blank for Item Row
                        R += 1

                    ElseIf RowType = "itemTotal" Then

                    End If
                Next

                ' --- FINAL GRAND TOTALS ROW (NO COUNTS) ---
                R += 1
                '  Add a Top Border to separate data from totals
                ws.Cells(R, 1, R, 10).Style.Border.Top.Style = ExcelBorderStyle.Medium
                ' The R += 1 above leaves one blank row between the last register line and the
                ' totals. The totals row gets a medium top border in the header colour.
                ws.Cells(R, 1, R, 10).Style.Border.Top.Color.SetColor(ThemeBg)
                ' (QTY, RATE, AMT columns empty as requested)

                ws.Cells(R, 7).Value = "GRAND TOTALS:"
                ' The label sits in the Item Amount column so the totals line up under Job Cash
                ' and Job Credit.
                ws.Cells(R, 7).Style.Font.Bold = True
                ws.Cells(R, 7).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                ' Job Cash & Credit Totals
                ws.Cells(R, 8).Value = grTJob
                ' Totals are written even when they are zero, unlike the amounts on job rows.
                ws.Cells(R, 8).Style.Numberformat.Format = DecimalFormat
                ws.Cells(R, 9).Value = grTot
                ws.Cells(R, 9).Style.Numberformat.Format = DecimalFormat

                ' Style the Total Row
                With ws.Cells(R, 8, R, 10)
                    ' Column 10 is styled too, although it holds no value, so the dark band
                    ' extends to the last column.
                    .Style.Font.Bold = True
                    .Style.Font.Color.SetColor(System.Drawing.Color.White)
                    .Style.Fill.PatternType = ExcelFillStyle.Solid
                    .Style.Fill.BackgroundColor.SetColor(ThemeBg)
                End With

                ' IMPROVEMENT 4: Finalize
                ws.Cells.AutoFitColumns()

                'EPPlus calculates widths once when AutoFitColumns() is called, so fixed widths are set afterwards
                ws.Column(3).Width = 35 ' Party Name
                ws.Column(4).Width = 15 ' Batch
                ' Saving inside the Using block writes the workbook before the package is
                ' disposed, so the file is complete on disk when it is opened next.
                pck.Save()
            End Using
            ' The saved file is passed to Process.Start to open it. A failure to open lands in the
            ' same Catch as build errors.
            System.Diagnostics.Process.Start(exportPath)
        Catch ex As Exception
            ' Any failure while building, saving or opening is reported here instead of
            ' propagating to the caller.
            MsgBox("Export Error: " & ex.Message)
        Finally
            ' This runs on every path out of the Try, including errors, so the wait cursor never
            ' stays set.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
