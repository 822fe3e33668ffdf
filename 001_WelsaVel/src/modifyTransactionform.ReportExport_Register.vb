' Builds a formatted Excel register of the bills in the form's repDt table with EPPlus, saves it
' under an Exports folder beside the application, and opens it. Totals for the KPI banner are
' worked out from the job rows first. The sheet is then filled top to bottom: title rows, KPI
' banner, column headers, one pass over repDt that branches on the "tp" column into job, item and
' total rows, and a grand total row built from sums kept during that pass. The lambdas fillRow,
' printKPI and writeCell all write at the shared rIndex counter, so each caller must move rIndex
' forward as rows are used. Four remark columns appear only when txtRemarkCond is not "Not Req.".
Imports OfficeOpenXml

Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ' --- MAIN REPORT GENERATOR ---
    Public Sub ReportExport_Register()
        Dim rand As New Random()
        ' Random.Next excludes its upper bound, so the suffix runs from 1 to 9998; a repeat can
        ' land on an existing file, which is why that file is deleted below.
        Dim filePath As String = My.Application.Info.DirectoryPath & "\Exports\Register_Dashboard_" & rand.Next(1, 9999) & ".xlsx"
        Dim folder As String = System.IO.Path.GetDirectoryName(filePath)
        If (Not System.IO.Directory.Exists(folder)) Then System.IO.Directory.CreateDirectory(folder)
        Dim fi As System.IO.FileInfo = New System.IO.FileInfo(filePath)
        ' 1. Handle File Locking
        If (fi.Exists) Then
            Try
                ' Delete fails while another program holds the file open, and the export then
                ' stops before the cursor is changed, so no reset is needed on this path.
                fi.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.") : Exit Sub
            End Try
        End If

        Me.Cursor = Cursors.WaitCursor

        ' --- 1. COMPREHENSIVE THEME CONFIGURATION ---
        Dim fontName As String = "Segoe UI"

        ' Base Structural Colors
        Dim headerBack As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#2c3e50")
        Dim headerFore As System.Drawing.Color = System.Drawing.Color.White

        Dim jobOdd As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#f4f6f7")
        Dim jobEven As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#d5dbdb")
        Dim txtMuted As System.Drawing.Color = System.Drawing.Color.Gray

        ' Semantic Text Colors (Accent Colors)
        Dim txtAccent As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#2c3e50")   ' Dark Blue for Stats
        Dim txtPositive As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#27ae60") ' Green for Amounts
        Dim txtNegative As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#c0392b") ' Red for Tax

        ' Hierarchy Row Backgrounds
        Dim rowAltBack As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#f8f9fa")
        Dim rowBack As System.Drawing.Color = System.Drawing.Color.White
        Dim itemBack As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#eaf2f8")
        Dim totalBack As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#fff3cd")
        Dim grandBack As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("#d5d8dc") ' Highlighted Footer

        ' --- 2. PREPARATION ---
        Try
            Using excel As New OfficeOpenXml.ExcelPackage(fi)
                Dim worksheet As OfficeOpenXml.ExcelWorksheet = excel.Workbook.Worksheets.Add("Register")

                ' Set Global Font
                worksheet.Cells.Style.Font.Name = fontName
                worksheet.Cells.Style.Font.Size = 10
                worksheet.View.ShowGridLines = False

                Dim rIndex As Integer = 1
                ' With Deci = 2 this gives "#,##0.00" and with 0 it gives "#,##0". The same string
                ' is used by Format() for the KPI text and as the Excel number format for amount
                ' cells.
                Dim decimalFormat As String = If(setupmodule.Setting.Deci > 0, "#,##0." & New String("0"c, setupmodule.Setting.Deci), "#,##0")

                ' --- 3. PRE-CALCULATE KPIs ---
                Dim jobRows As List(Of DataRow) = repDt.AsEnumerable().Where(Function(row) row.Field(Of String)("tp") = "job").ToList()

                Dim totalRev As Double = 0
                Dim totalTax As Double = 0
                Dim totalBills As Integer = 0
                Dim avgBill As Double = 0

                ' Without this guard an empty list would divide by zero; with no jobs all four
                ' KPIs stay 0.
                If jobRows.Count > 0 Then
                    ' Revenue per bill is cash plus final, for example cash 500 and final 1500
                    ' give 2000. The same formula is used for each row's Net Amount, so the grand
                    ' Net total matches NET REVENUE.
                    totalRev = jobRows.Sum(Function(row) Val(row("cash")) + Val(row("final")))
                    totalTax = jobRows.Sum(Function(row) Val(row("tax")))
                    totalBills = jobRows.Count
                    avgBill = totalRev / totalBills
                End If

                ' 11 matches the eleven entries of the heads array; the remark columns raise it to
                ' 15. Merges, row fills and borders use this width.
                Dim maxCols As Integer = 11
                If txtRemarkCond.Text <> "Not Req." Then maxCols += 4

                ' Each call merges the current row across maxCols, writes centered text and moves
                ' rIndex down one row.
                Dim fillRow = Sub(text As String, size As Single, isBold As Boolean)
                                  worksheet.Cells(rIndex, 1, rIndex, maxCols).Merge = True
                                  With worksheet.Cells(rIndex, 1)
                                      .Value = text
                                      .Style.Font.Size = size
                                      .Style.Font.Bold = isBold
                                      .Style.Font.Name = fontName
                                      .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                                  End With
                                  rIndex += 1
                              End Sub

                ' --- 4. BUILD HEADER & KPI BANNER ---
                ' A. Text Header
                fillRow(CompanyModule.compname, 16, True)
                fillRow(CompanyModule.companyadd, 11, False)
                fillRow(CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2, 11, False)
                fillRow("Register From " & repDateFrom & " To " & repDateTo, 12, True)

                ' B. KPI Dashboard Logic
                rIndex += 1

                ' The label takes row rIndex and the value is merged over the next two rows.
                ' rIndex is not moved here, so the caller skips three rows after the banner. The
                ' four banners cover columns 1 to 11 only, whatever maxCols is.
                Dim printKPI = Sub(startCol As Integer, endCol As Integer, lbl As String, val As String, valColor As System.Drawing.Color)
                                   ' Label (Top Mid)
                                   With worksheet.Cells(rIndex, startCol, rIndex, endCol)
                                       .Merge = True
                                       .Value = lbl
                                       .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                                       .Style.VerticalAlignment = Style.ExcelVerticalAlignment.Top
                                       .Style.Font.Bold = True
                                       .Style.Font.Size = 9.5
                                       .Style.Font.Color.SetColor(txtMuted)
                                   End With

                                   ' Value (Bottom Mid)
                                   With worksheet.Cells(rIndex + 1, startCol, rIndex + 2, endCol)
                                       .Merge = True
                                       .Value = val
                                       .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                                       .Style.VerticalAlignment = Style.ExcelVerticalAlignment.Top
                                       .Style.Font.Bold = True
                                       .Style.Font.Size = 14
                                       .Style.Font.Color.SetColor(valColor)
                                   End With
                               End Sub

                ' Only the label row gets this height; the two value rows keep the default.
                worksheet.Row(rIndex).Height = 45 ' Spacious

                ' Print the 4 KPIs
                printKPI(1, 3, "NET REVENUE", Format(totalRev, decimalFormat), txtPositive)
                printKPI(4, 6, "TOTAL TAX", Format(totalTax, decimalFormat), txtNegative)
                ' Format returns strings, so all four KPI values are stored as text, not as
                ' numbers.
                printKPI(7, 8, "TOTAL BILLS", totalBills.ToString(), txtAccent)
                printKPI(9, 11, "AVG BILL VALUE", Format(avgBill, decimalFormat), txtAccent)

                ' Push index past the KPI block + spacer row
                rIndex += 3
                rIndex += 1

                ' --- 5. COLUMN HEADERS ---
                Dim heads As String() = {"Number", "Date", "Party Name", "Station", "Mobile", "Gross Value", "Discount", "Tax", IIf(setupmodule.Setting.Excise = "Y", "S.Tax", "Other+-"), "R.Off", "Net Amount"}
                ' Worked layout: rIndex is 1 at the start, the four title rows bring it to 5, the
                ' gap makes 6, the KPI labels sit on row 6 with values on 7–8, and the +3 and +1
                ' above put these headers on row 10.
                Dim cIndex As Integer = 1
                worksheet.Row(rIndex).Height = 25

                ' Columns 6 and up hold amounts and are right aligned, like the numeric cells
                ' writeCell writes. The ninth header follows the Excise setting, the same switch
                ' that picks exise or other in the data rows.
                For Each item In heads
                    worksheet.Cells(rIndex, cIndex).Value = item
                    With worksheet.Cells(rIndex, cIndex)
                        .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                        .Style.Fill.BackgroundColor.SetColor(headerBack)
                        .Style.Font.Color.SetColor(headerFore)
                        .Style.Font.Bold = True
                        .Style.VerticalAlignment = Style.ExcelVerticalAlignment.Center
                        If cIndex >= 6 Then
                            .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                        ElseIf item = "Date" Then
                            .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                        Else
                            .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Left
                        End If
                    End With
                    cIndex += 1
                Next

                ' Remark headers get fill and font color but are not set bold, unlike the main
                ' headers.
                If txtRemarkCond.Text <> "Not Req." Then
                    For i = 1 To 4
                        worksheet.Cells(rIndex, cIndex).Value = "Remark-" & i
                        With worksheet.Cells(rIndex, cIndex)
                            .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                            .Style.Fill.BackgroundColor.SetColor(headerBack)
                            .Style.Font.Color.SetColor(headerFore)
                        End With
                        cIndex += 1
                    Next
                End If

                ' --- FREEZE PANES (Headers) ---
                worksheet.View.FreezePanes(rIndex + 1, 1)

                ' --- 6. DATA FILLING LOOP ---
                Dim totGross As Double = 0
                ' These sums grow only on job rows. Total rows are shown but never added, so the
                ' grand totals do not count any bill twice.
                Dim totDisc As Double = 0
                Dim totTax_Grand As Double = 0
                Dim totExc As Double = 0
                Dim totRoff As Double = 0
                Dim totNet As Double = 0

                rIndex += 1
                ' The zebra flag flips only after a job row, so item and total rows under a bill
                ' do not change the alternation.
                Dim isZebraSwapped As Boolean = False

                ' Helper to write cells with type-aware formatting
                Dim writeCell = Sub(colIdx As Integer, val As Object, isNum As Boolean, isCenter As Boolean)
                                    ' Writes at the current rIndex. Cells not centered are right
                                    ' aligned, text cells such as party name included, and the
                                    ' number format is set only when isNum is true.
                                    With worksheet.Cells(rIndex, colIdx)
                                        .Value = val
                                        If isNum Then .Style.Numberformat.Format = decimalFormat
                                        If isCenter Then
                                            .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                                        Else
                                            .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                                        End If
                                    End With
                                End Sub

                ' Rows are written in the table's order. A row whose tp is not job, item or total
                ' writes nothing and does not move rIndex.
                For Each dr As DataRow In repDt.Rows
                    Dim type = dr("tp").ToString()

                    ' === A. JOB HEADERS ===
                    If type = "job" Then
                        cIndex = 1

                        ' Row Background (Zebra)
                        Dim rowColor As System.Drawing.Color = If(isZebraSwapped, rowAltBack, rowBack)

                        ' The fill and hairline border cover the full maxCols width, remark
                        ' columns included, before any value is written.
                        With worksheet.Cells(rIndex, 1, rIndex, maxCols)
                            .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                            .Style.Fill.BackgroundColor.SetColor(rowColor)
                            .Style.Border.Bottom.Style = Style.ExcelBorderStyle.Hair
                            .Style.Border.Bottom.Color.SetColor(System.Drawing.Color.LightGray)
                        End With

                        writeCell(cIndex, dr("challan"), False, False) : cIndex += 1
                        writeCell(cIndex, dr("date"), False, True) : cIndex += 1 ' Center Date
                        writeCell(cIndex, dr("lname"), False, False) : cIndex += 1
                        writeCell(cIndex, dr("city"), False, False) : cIndex += 1
                        writeCell(cIndex, dr("mobile"), False, False) : cIndex += 1

                        ' Numeric values
                        Dim g, d, tx, ex, ro, net As Double
                        g = Val(dr("gross")) : d = Val(dr("disc")) : tx = Val(dr("tax"))
                        ' Val turns each field into a Double, so non-numeric text becomes 0. The
                        ' ninth column reads exise or other depending on the Excise setting,
                        ' matching its header.
                        ex = If(setupmodule.Setting.Excise = "Y", Val(dr("exise")), Val(dr("other"))) : ro = Val(dr("roff")) : net = Val(dr("cash")) + Val(dr("final"))

                        writeCell(cIndex, g, True, False) : cIndex += 1
                        writeCell(cIndex, d, True, False) : cIndex += 1
                        writeCell(cIndex, tx, True, False) : cIndex += 1
                        writeCell(cIndex, ex, True, False) : cIndex += 1
                        writeCell(cIndex, ro, True, False) : cIndex += 1

                        ' Net value in bold
                        worksheet.Cells(rIndex, cIndex).Style.Font.Bold = True
                        writeCell(cIndex, net, True, False) : cIndex += 1

                        ' Roll Up
                        totGross += g : totDisc += d : totTax_Grand += tx : totExc += ex : totRoff += ro : totNet += net

                        ' Remark values go into columns 12 to 15, under the Remark-1 to Remark-4
                        ' headers.
                        If txtRemarkCond.Text <> "Not Req." Then
                            writeCell(cIndex, dr("remark"), False, False) : cIndex += 1
                            writeCell(cIndex, dr("remark2"), False, False) : cIndex += 1
                            writeCell(cIndex, dr("remark3"), False, False) : cIndex += 1
                            writeCell(cIndex, dr("remark4"), False, False) : cIndex += 1
                        End If

                        rIndex += 1
                        isZebraSwapped = Not isZebraSwapped

                        ' === B. ITEM ROWS ===
                    ElseIf type = "item" Then
                        ' When repItem is not "Yes", item rows are skipped without using a sheet
                        ' row.
                        If repItem = "Yes" Then
                            cIndex = 3 ' Start indentation

                            ' The fill starts at column 3, so number and date stay blank to show
                            ' indentation. The five values then go into columns 3 to 7.
                            With worksheet.Cells(rIndex, 3, rIndex, 11)
                                .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(itemBack)
                                .Style.Font.Color.SetColor(System.Drawing.ColorTranslator.FromHtml("#546e7a")) ' Muted Blue-Grey
                                .Style.Font.Size = 9
                            End With

                            worksheet.Cells(rIndex, cIndex).Value = dr("billname") : cIndex += 1

                            Dim specs = dr("batch").ToString()
                            ' For optical companies the lens fields are added after the batch with
                            ' slashes, for example "B1" becomes "B1/-1.00/-0.50/90/2.00".
                            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then specs &= "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                            worksheet.Cells(rIndex, cIndex).Value = specs : cIndex += 1

                            ' Quantity and rate are stored as text with a prefix; only the amount
                            ' stays a numeric cell, and it gets no number format.
                            worksheet.Cells(rIndex, cIndex).Value = "Qty: " & Val(dr("qty")) : cIndex += 1
                            worksheet.Cells(rIndex, cIndex).Value = "@ " & Val(dr("rate")) : cIndex += 1
                            worksheet.Cells(rIndex, cIndex).Value = Val(dr("amount")) : cIndex += 1

                            rIndex += 1
                        End If

                        ' === C. BILL SUMMARY (TOTAL) ===
                    ElseIf type = "total" Then
                        ' Shown only when repTotal is "Yes"; otherwise the row uses no sheet row.
                        If repTotal = "Yes" Then
                            cIndex = 4 ' Start Summary under "Station"

                            ' The label is placed under the Station column, and the fill below
                            ' starts there.
                            worksheet.Cells(rIndex, cIndex).Value = dr("billname")

                            ' Bold 
                            With worksheet.Cells(rIndex, 4, rIndex, 11)
                                .Style.Font.Bold = True
                                .Style.Font.Color.SetColor(System.Drawing.Color.Black)

                                ' Subtle Yellow Fill
                                .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(totalBack)

                                .Style.Border.Top.Style = Style.ExcelBorderStyle.Thin
                            End With

                            ' Write Totals (mapping to specific columns in original sums list)
                            cIndex = 6
                            ' These values are written straight from the row, not through Val, so
                            ' a cell holds whatever type the table holds; only the net cell is
                            ' computed.
                            writeCell(cIndex, dr("gross"), True, False) : cIndex += 1
                            writeCell(cIndex, dr("disc"), True, False) : cIndex += 1
                            writeCell(cIndex, dr("tax"), True, False) : cIndex += 1
                            writeCell(cIndex, If(setupmodule.Setting.Excise = "Y", dr("exise"), dr("other")), True, False) : cIndex += 1
                            writeCell(cIndex, dr("roff"), True, False) : cIndex += 1
                            ' Net is recomputed as cash plus final, the same formula as on job
                            ' rows.
                            writeCell(cIndex, Val(dr("cash")) + Val(dr("final")), True, False) : cIndex += 1

                            rIndex += 1
                        End If
                    End If
                Next

                ' --- 7. FINAL GRAND TOTAL ROW ---
                rIndex += 1
                ' Highlight Grand Total Row with extra visual weight
                With worksheet.Cells(rIndex, 1, rIndex, maxCols)
                    ' The rIndex step above leaves one blank row between the last data row and the
                    ' grand totals.
                    .Style.Border.Top.Style = Style.ExcelBorderStyle.Medium
                    .Style.Border.Top.Color.SetColor(headerBack) ' Dark Border
                End With

                worksheet.Cells(rIndex, 1).Value = "GRAND TOTALS"
                ' The label is merged over columns 1 to 5, the text columns, so the totals line up
                ' under columns 6 to 11.
                worksheet.Cells(rIndex, 1, rIndex, 5).Merge = True
                worksheet.Cells(rIndex, 1).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                worksheet.Cells(rIndex, 1).Style.Font.Bold = True
                worksheet.Cells(rIndex, 1).Style.Font.Size = 11

                ' Totals come from the job-row sums kept during the loop, not from the total rows.
                writeCell(6, totGross, True, False)
                writeCell(7, totDisc, True, False)
                writeCell(8, totTax_Grand, True, False)
                writeCell(9, totExc, True, False)
                writeCell(10, totRoff, True, False)
                writeCell(11, totNet, True, False)

                ' Loop Back and format the Grand Total Shape
                worksheet.Row(rIndex).Height = 30
                ' The grey fill covers columns 1 to 11 only, so in the remark columns this row has
                ' the top border but no fill.
                Using grandRange As ExcelRange = worksheet.Cells(rIndex, 1, rIndex, 11)
                    grandRange.Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    grandRange.Style.Fill.BackgroundColor.SetColor(grandBack) ' Highlighted Grey
                    grandRange.Style.Font.Bold = True
                    grandRange.Style.VerticalAlignment = Style.ExcelVerticalAlignment.Center
                End Using

                ' --- 8. FINAL POLISH ---
                worksheet.Cells.AutoFitColumns()
                ' These fixed widths are set after AutoFitColumns, so they replace the fitted
                ' widths for the first three columns; the other columns keep their fitted widths.
                worksheet.Column(1).Width = 12  ' Number
                worksheet.Column(2).Width = 14  ' Date
                worksheet.Column(3).Width = 35  ' Party Name

                ' Save writes the package to the FileInfo path given when it was created.
                excel.Save()
            End Using
            ' The file is opened after the Using block has closed the package, so the workbook is
            ' fully written first.
            Process.Start(filePath)
        Catch ex As Exception
            ' Any error while building, saving or opening lands here. The Finally block still puts
            ' the cursor back.
            MsgBox("Export Error: " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
