' Builds a styled Excel report from the rows of repDt with EPPlus and saves it as a new workbook
' in an Exports folder under the application directory, then opens it. After the company titles
' and two header rows, each data row is laid out according to its "tp" value: bill rows across all
' ten columns, item and component rows in columns 3 to 10, and optional subtotal rows. Bill rows
' also add to running totals, which feed a metrics block and a grand-totals row after the data.
' The row counter i is shared by the AddTitle and AddCell lambdas, so every write lands on the
' current row until the caller advances i.
Imports OfficeOpenXml

Partial Friend Class modifyTransactionform
    Inherits Form

    Sub ReportExport_BillGroupProduct()
        Dim rnd As New Random()
        ' Random.Next excludes its upper bound, so the suffix runs from 1 to 9998. A name can
        ' repeat between runs, and the existence check below handles that.
        Dim filePath As String = My.Application.Info.DirectoryPath & "\Exports\BillGroupProduct_" & rnd.Next(1, 9999) & ".xlsx"

        Dim directoryPath As String = IO.Path.GetDirectoryName(filePath)

        ' Create directory if it doesn't exist
        If Not IO.Directory.Exists(directoryPath) Then
            IO.Directory.CreateDirectory(directoryPath)
        End If
        Dim fi As New IO.FileInfo(filePath)

        ' An old file with the same name is deleted first. A failed delete is reported as the file
        ' being open in another program, and the method returns before the cursor changes.
        If fi.Exists Then
            Try
                fi.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If
        ' The wait cursor is put back in the Finally block at the end, on success and on error
        ' alike.
        Me.Cursor = Cursors.WaitCursor

        ' --- COLOR PALETTE (Corporate Professional) ---
        Dim cHeaderBg As Color = ColorTranslator.FromHtml("#2c3e50")      ' Dark Navy
        Dim cHeaderTxt As Color = Color.White
        Dim cSubHeaderBg As Color = ColorTranslator.FromHtml("#34495e")     ' Slate
        Dim cSubHeaderTxt As Color = ColorTranslator.FromHtml("#ecf0f1")    ' Light Grey
        Dim cZebra As Color = ColorTranslator.FromHtml("#f8f9fa")          ' Very Light Grey
        Dim cWhite As Color = Color.White
        Dim cBlue As Color = ColorTranslator.FromHtml("#eaf2f8")          ' Light Blue Row

        ' Accents
        Dim cTotalBg As Color = ColorTranslator.FromHtml("#fff3cd")        ' Light Yellow/Gold (Grand Total)
        Dim cStatsBg As Color = ColorTranslator.FromHtml("#d1f2eb")        ' Light Mint (Stats)

        Try
            ' The FileInfo points at a file that does not exist at this point, so the package
            ' starts as an empty workbook, and P.Save writes it to that path.
            Using P As New OfficeOpenXml.ExcelPackage(fi)
                Dim SheetNo = P.Workbook.Worksheets.Add("BillGroupProduct")

                ' --- PREMIUM SETTINGS ---
                SheetNo.Cells.Style.Font.Name = "Segoe UI"
                SheetNo.Cells.Style.Font.Size = 10
                SheetNo.View.ShowGridLines = False

                ' This is the current worksheet row. Both lambdas capture it, so their increments
                ' stay in effect after each call.
                Dim i As Integer = 1
                ' The number of decimals comes from the setup setting. For example, Deci = 2 gives
                ' "#,##0.00" and Deci = 0 gives "#,##0".
                Dim CurFmt As String = If(setupmodule.Setting.Deci > 0, "#,##0." & New String("0", setupmodule.Setting.Deci), "#,##0")
                ' Ten columns match the ten main headers. Title rows merge across this width.
                Dim lastCol As Integer = 10

                ' Writes one title line in column 1, merges it across to lastCol and moves to the
                ' next row.
                Dim AddTitle = Sub(txt As String, fSize As Integer, isBold As Boolean)
                                   SheetNo.Cells(i, 1).Value = txt
                                   SheetNo.Cells(i, 1).Style.Font.Size = fSize
                                   SheetNo.Cells(i, 1).Style.Font.Bold = isBold
                                   SheetNo.Cells(i, 1, i, lastCol).Merge = True
                                   i += 1
                               End Sub
                AddTitle(CompanyModule.compname, 14, True)
                AddTitle(CompanyModule.companyadd, 10, False)
                AddTitle(CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2, 10, False)
                AddTitle("Bill-Group-Product From " & repDateFrom & " To " & repDateTo, 11, True)
                ' This leaves a blank row between the titles and the headers.
                i += 1

                ' Headers (Main - Dark)
                Dim mainHeaders() As String = {"Number", "Date", "Party Name", "Station", "Gross Value", "Discount", "Tax", "Other+-", "R.Off", "Net Amount"}

                Dim col As Integer = 1
                For Each hdr As String In mainHeaders
                    SheetNo.Cells(i, col).Value = hdr
                    SheetNo.Cells(i, col).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    SheetNo.Cells(i, col).Style.Fill.BackgroundColor.SetColor(cHeaderBg)
                    SheetNo.Cells(i, col).Style.Font.Color.SetColor(cHeaderTxt)
                    SheetNo.Cells(i, col).Style.Font.Bold = True
                    ' Headers over the amount columns 5 to 10 are right-aligned to match the
                    ' numbers below them.
                    SheetNo.Cells(i, col).Style.HorizontalAlignment = If(col > 4, Style.ExcelHorizontalAlignment.Right, Style.ExcelHorizontalAlignment.Left)
                    col += 1
                Next
                i += 1

                ' Headers (Sub - Lighter)
                Dim subHeaders() As String = {"Item Description", IIf(InStr(CompanyModule.comptype, "OPTICAL") > 0, "Eye/Sph/Cyl/Axis/Add", setupmodule.Setting.BatchHeading), "Qty", "Rate", "DisP1", "DisP2", "BillP1", "Amount"}

                ' The eight sub-headers fill columns 3 to 10, under Party Name through Net Amount,
                ' so columns 1 and 2 stay empty on this row.
                col = 3
                For Each subHdr As String In subHeaders
                    SheetNo.Cells(i, col).Value = subHdr
                    SheetNo.Cells(i, col).Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    SheetNo.Cells(i, col).Style.Fill.BackgroundColor.SetColor(cSubHeaderBg)
                    SheetNo.Cells(i, col).Style.Font.Color.SetColor(cSubHeaderTxt)
                    SheetNo.Cells(i, col).Style.Font.Italic = True
                    If col >= 5 Then
                        SheetNo.Cells(i, col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                    Else
                        SheetNo.Cells(i, col).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Left
                    End If
                    col += 1
                Next
                ' Freezing above row i + 1 keeps the titles and both header rows visible while
                ' scrolling.
                SheetNo.View.FreezePanes(i + 1, 1)
                i += 1

                ' --- LOOP ---
                Dim totBills As Integer = 0
                Dim totQty As Double = 0
                Dim totVal As Double = 0

                ' Column Totals
                Dim GrossTotal As Double = 0
                Dim DiscTotal As Double = 0
                Dim TaxTotal As Double = 0
                Dim OtherTotal As Double = 0
                Dim RoffTotal As Double = 0
                Dim NetTotal As Double = 0

                Dim isStripe As Boolean = False

                ' Writes to row i without moving to the next row. Numeric cells go through Val, so
                ' text with no leading number is stored as 0, and they get the currency format.
                Dim AddCell = Sub(cellCol As Integer, cellValue As Object, isNum As Boolean, align As Style.ExcelHorizontalAlignment)
                                  If isNum Then
                                      SheetNo.Cells(i, cellCol).Value = Val(cellValue)
                                      SheetNo.Cells(i, cellCol).Style.Numberformat.Format = CurFmt
                                  Else
                                      SheetNo.Cells(i, cellCol).Value = cellValue
                                  End If
                                  SheetNo.Cells(i, cellCol).Style.HorizontalAlignment = align
                              End Sub

                ' Rows are handled by their "tp" value. A value that matches no case writes
                ' nothing and does not advance i.
                For Each RowSg As DataRow In repDt.Rows
                    Select Case RowSg("tp").ToString()
                        Case "job"
                            totBills += 1
                            col = 1
                            ' The stripe flips only on bill rows, so all item and component rows
                            ' under a bill keep their own colours.
                            Dim bgHead As Color = If(isStripe, cZebra, cWhite)
                            With SheetNo.Cells(i, 1, i, 10)
                                .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(bgHead)
                                .Style.Border.Bottom.Style = Style.ExcelBorderStyle.Hair
                                .Style.Border.Bottom.Color.SetColor(Color.LightGray)
                            End With
                            AddCell(1, RowSg("challan"), False, Style.ExcelHorizontalAlignment.Left)
                            AddCell(2, RowSg("date"), False, Style.ExcelHorizontalAlignment.Center)
                            AddCell(3, RowSg("lname"), False, Style.ExcelHorizontalAlignment.Left)
                            AddCell(4, RowSg("city"), False, Style.ExcelHorizontalAlignment.Left)

                            ' The net amount is the sum of the "cash" and "final" fields, not a
                            ' sum of the columns beside it. For example, cash 100 and final 250
                            ' show 350.
                            Dim vNet As Double = Val(RowSg("cash")) + Val(RowSg("final"))

                            AddCell(5, RowSg("gross"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(6, RowSg("disc"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(7, RowSg("tax"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(8, RowSg("other"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(9, RowSg("roff"), True, Style.ExcelHorizontalAlignment.Right)

                            ' The bold font is set on the cell before AddCell fills it. AddCell
                            ' changes only the value, format and alignment, so the bold stays.
                            SheetNo.Cells(i, 10).Style.Font.Bold = True
                            AddCell(10, vNet, True, Style.ExcelHorizontalAlignment.Right)

                            ' Grand totals build up only from bill rows, so the subtotal rows
                            ' handled below are never counted twice.
                            GrossTotal += Val(RowSg("gross"))
                            DiscTotal += Val(RowSg("disc"))
                            TaxTotal += Val(RowSg("tax"))
                            OtherTotal += Val(RowSg("other"))
                            RoffTotal += Val(RowSg("roff"))
                            NetTotal += vNet

                            ' totVal follows NetTotal and is kept apart for the average bill
                            ' value.
                            totVal += vNet
                            i += 1
                            isStripe = Not isStripe

                        Case "item"
                            col = 3
                            With SheetNo.Cells(i, 3, i, 10)
                                .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(cBlue)
                                .Style.Font.Color.SetColor(Color.DimGray)
                                .Style.Font.Size = 9
                            End With
                            AddCell(3, RowSg("billname"), False, Style.ExcelHorizontalAlignment.Left)
                            Dim Batchstr = RowSg("batch").ToString
                            ' For optical companies the batch cell holds batch, sph, cyl, axis and
                            ' addi joined by "/", for example "B1/-1.25/-0.50/90/2.00". This
                            ' matches the sub-header chosen above.
                            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                Batchstr &= "/" & RowSg("sph") & "/" & RowSg("cyl") & "/" & RowSg("axis") & "/" & RowSg("addi")
                            End If
                            AddCell(4, Batchstr, False, Style.ExcelHorizontalAlignment.Left)
                            AddCell(5, RowSg("qty"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(6, RowSg("rate"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(7, RowSg("disc1"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(8, RowSg("disc2"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(9, RowSg("addis"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(10, RowSg("amount"), True, Style.ExcelHorizontalAlignment.Right)
                            ' Total quantity counts item rows only. Component quantities below are
                            ' shown but not added.
                            totQty += Val(RowSg("qty"))
                            i += 1

                        ' Component rows have no fill and leave columns 4 and 6 empty. The blue
                        ' font marks them apart from the item rows.
                        Case "comp"
                            col = 1
                            ' The blue font covers columns 3 to 10, the component's cells.
                            SheetNo.Cells(i, 3, i, 10).Style.Font.Color.SetColor(Color.Blue)
                            AddCell(3, RowSg("billname"), False, Style.ExcelHorizontalAlignment.Left)
                            AddCell(5, RowSg("qty"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(7, RowSg("disc1"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(8, RowSg("disc2"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(9, RowSg("addis"), True, Style.ExcelHorizontalAlignment.Right)
                            AddCell(10, RowSg("amount"), True, Style.ExcelHorizontalAlignment.Right)
                            i += 1

                        Case "total"
                            ' Subtotal rows appear only when repTotal is "Yes". Otherwise they are
                            ' skipped and take no worksheet row.
                            If repTotal = "Yes" Then
                                col = 4
                                With SheetNo.Cells(i, 4, i, 10)
                                    .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                                    .Style.Fill.BackgroundColor.SetColor(cTotalBg)
                                    .Style.Font.Bold = True
                                    .Style.Border.Top.Style = Style.ExcelBorderStyle.Thin
                                End With
                                ' The label is written directly rather than through AddCell, so it
                                ' keeps the default alignment.
                                SheetNo.Cells(i, 4).Value = RowSg("billname")
                                AddCell(5, RowSg("gross"), True, Style.ExcelHorizontalAlignment.Right)
                                AddCell(6, RowSg("disc"), True, Style.ExcelHorizontalAlignment.Right)
                                AddCell(7, RowSg("tax"), True, Style.ExcelHorizontalAlignment.Right)
                                AddCell(8, RowSg("other"), True, Style.ExcelHorizontalAlignment.Right)
                                AddCell(9, RowSg("roff"), True, Style.ExcelHorizontalAlignment.Right)
                                ' The net amount is worked out the same way as on bill rows, from
                                ' cash plus final.
                                Dim vNet As Double = Val(RowSg("cash")) + Val(RowSg("final"))
                                AddCell(10, vNet, True, Style.ExcelHorizontalAlignment.Right)
                                i += 1
                            End If
                    End Select
                Next
                ' This leaves two blank rows between the data and the metrics block.
                i += 2


                ' --- DASHBOARD STATS ---
                SheetNo.Cells(i, 1, i, 10).Style.Border.Top.Style = Style.ExcelBorderStyle.Medium
                SheetNo.Cells(i, 1, i, 10).Style.Border.Top.Color.SetColor(cHeaderBg)

                SheetNo.Cells(i, 1).Value = "PERFORMANCE METRICS"
                SheetNo.Cells(i, 1).Style.Font.Bold = True
                SheetNo.Cells(i, 1).Style.Font.Color.SetColor(cHeaderBg)
                i += 1

                SheetNo.Cells(i, 1).Value = "Total Bills"
                SheetNo.Cells(i, 2).Value = "Total Qty Sold"
                SheetNo.Cells(i, 3).Value = "Avg Bill Value"
                SheetNo.Cells(i, 1, i, 3).Style.Font.Bold = True
                SheetNo.Cells(i, 1, i, 3).Style.Font.Color.SetColor(Color.DimGray)
                i += 1

                SheetNo.Cells(i, 1).Value = totBills
                SheetNo.Cells(i, 2).Value = totQty

                ' With no bill rows the average is 0 rather than a division by zero. For example,
                ' 3 bills with a combined net of 1500 give 500.
                Dim avgBill As Double = If(totBills > 0, totVal / totBills, 0)
                SheetNo.Cells(i, 3).Value = avgBill
                SheetNo.Cells(i, 3).Style.Numberformat.Format = CurFmt

                ' The range covers the metrics label row (i - 1) and the value row (i) in columns
                ' 1 to 3.
                With SheetNo.Cells(i - 1, 1, i, 3)
                    .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    .Style.Fill.BackgroundColor.SetColor(cStatsBg)
                    .Style.Border.BorderAround(Style.ExcelBorderStyle.Thin, Color.LightGray)
                    .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Center
                End With

                ' --- SUMMARY TOTALS ROW ---
                i -= 1 ' Go back to label row to align
                ' After stepping back, i is the metrics label row. The "GRAND TOTALS:" label sits
                ' in column 5 of that row, and the totals go one row down, level with the metric
                ' values.
                SheetNo.Cells(i, 5).Value = "GRAND TOTALS:"
                SheetNo.Cells(i, 5).Style.Font.Bold = True
                SheetNo.Cells(i, 5).Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right

                SheetNo.Cells(i + 1, 5).Value = GrossTotal
                SheetNo.Cells(i + 1, 6).Value = DiscTotal
                SheetNo.Cells(i + 1, 7).Value = TaxTotal
                SheetNo.Cells(i + 1, 8).Value = OtherTotal
                SheetNo.Cells(i + 1, 9).Value = RoffTotal
                SheetNo.Cells(i + 1, 10).Value = NetTotal

                ' The totals row uses the header's navy fill and white bold text, so it stands out
                ' from the data rows.
                With SheetNo.Cells(i + 1, 5, i + 1, 10)
                    .Style.Numberformat.Format = CurFmt
                    .Style.Font.Bold = True
                    .Style.Font.Color.SetColor(Color.White)
                    .Style.Fill.PatternType = Style.ExcelFillStyle.Solid
                    .Style.Fill.BackgroundColor.SetColor(cHeaderBg)
                    .Style.HorizontalAlignment = Style.ExcelHorizontalAlignment.Right
                End With


                ' --- FINISH ---
                SheetNo.Cells.AutoFitColumns()
                ' Columns are auto-fitted first and then columns 1 to 4 get fixed widths. Only the
                ' amount columns 5 to 10 keep their auto-fitted widths.
                SheetNo.Column(1).Width = 15
                SheetNo.Column(2).Width = 12
                SheetNo.Column(3).Width = 25
                SheetNo.Column(4).Width = 15

                P.Save()
            End Using
            ' The file is opened only after the Using block has disposed the package, once it has
            ' been saved.
            Process.Start(filePath)
        Catch ex As Exception
            ' Any failure while building, saving or opening the file is shown as a message rather
            ' than thrown to the caller.
            MsgBox("Export Error: " & ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
