' Builds an Excel transporter report from the form's repDt table with EPPlus, saves it under an
' Exports folder beside the application, and opens it. Rows whose tp is "job" are shipments and
' rows whose tp is "party" are party heading lines. All job totals, the per-party totals and the
' per-transporter totals are computed before anything is written, so later rows only look values
' up. The sheet is filled top to bottom by one running row counter: three title rows, a green
' totals strip, an optional transporter summary, the detail table with party lines, and a
' grand-total row. It also reads Setting.Deci, CompanyModule and repDateFrom/repDateTo, which must
' be set before the call.
Imports System.Data.SqlClient
Imports System.IO
Imports MaterialSkin
Imports OfficeOpenXml
Imports OfficeOpenXml.Drawing
Imports OfficeOpenXml.Style

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the report for whatever repDt currently holds, then launches the saved file, so repDt
    ''' and the report dates must already be filled.
    ''' </summary>
    Public Sub Export_TransporterDetails_Excel()
        ' ==================== CONFIGURATION ====================
        Dim Rnd = New Random()
        ' Random.Next excludes its upper bound, so the suffix runs from 1 to 9998; for example, n
        ' = 42 gives Exports\TransportReport_42.xlsx next to the executable.
        Dim n As Integer = Rnd.Next(1, 9999)
        Dim fName As String = My.Application.Info.DirectoryPath & "\Exports\TransportReport_" & n & ".xlsx"
        ' The Exports folder is created on the first export so the package can be saved into it.
        Dim dir As String = System.IO.Path.GetDirectoryName(fName)
        If Not System.IO.Directory.Exists(dir) Then
            System.IO.Directory.CreateDirectory(dir)
        End If

        Dim file As New System.IO.FileInfo(fName)
        ' If the chosen name already exists, it is removed first. A failed delete is reported as
        ' the file being open, and the method returns before the cursor changes or anything is
        ' written.
        If file.Exists Then
            Try
                file.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If

        ' The Finally block at the end puts the default cursor back, even when the export fails.
        Me.Cursor = Cursors.WaitCursor ' Show the wait cursor
        ' Define professional color scheme
        Dim titleColor As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim titleTextColor As Color = Color.White
        Dim headerColor As Color = ColorTranslator.FromHtml("#4a6fa5")
        Dim altRowColor As Color = ColorTranslator.FromHtml("#f8f9fa")
        Dim whiteColor As Color = Color.White
        Dim borderColor As Color = ColorTranslator.FromHtml("#e2e8f0")
        Dim subtotalColor As Color = ColorTranslator.FromHtml("#dcfce7")

        Try
            ' The package is bound to the FileInfo, so excelPackage.Save writes to fName.
            Using excelPackage As New ExcelPackage(file)
                With excelPackage.Workbook.Worksheets.Add("TransportDetails")
                    .Cells.Style.Font.Name = "Segoe UI"
                    .Cells.Style.Font.Size = 10
                    .View.ShowGridLines = False
                    Dim row As Integer = 1
                    ' Amount cells and the total text follow Setting.Deci. For example, Deci = 2
                    ' gives "#,##0.00" and 1234.5 shows as 1,234.50, while Deci = 0 gives "#,##0".
                    Dim decimalFormat As String = If(Setting.Deci > 0, "#,##0." & New String("0"c, Setting.Deci), "#,##0")

                    ' ==================== CALCULATE TOTALS ====================
                    Dim totalInvoices As Integer = 0
                    Dim totalCases As Double = 0
                    Dim totalValue As Double = 0

                    ' Calculate overall totals from main report data
                    Dim jobRows = repDt.AsEnumerable().Where(Function(r) r.Field(Of String)("tp") = "job").ToList()
                    If jobRows.Count > 0 Then
                        totalInvoices = jobRows.Count
                        ' Val turns text such as "12" into 12 and non-numeric text into 0, so bad
                        ' values count as zero instead of failing.
                        totalCases = jobRows.Sum(Function(r) Val(r("cases")))
                        totalValue = jobRows.Sum(Function(r) Val(r("total")))
                    End If

                    ' Calculate total cases and amount per party from job transactions
                    Dim partyJobCasesTotals = repDt.AsEnumerable().
Where(Function(r) r.Field(Of String)("tp") = "job").
GroupBy(Function(r) New With {
    Key .Name = r.Field(Of String)("lname"),
    Key .City = r.Field(Of String)("city")
}).ToDictionary(
   Function(g) g.Key.Name & "|" & g.Key.City,
   Function(g) New With {
       .TotalCases = g.Sum(Function(x) Val(x("cases"))),
       .TotalAmount = g.Sum(Function(x) Val(x("total")))
   }
)

                    ' The dictionary above keys each party as name|city (for example "Ram|Pune")
                    ' so party lines can find their job totals. rowIndex is not a row: it is
                    ' column 8, the last column that title rows merge across, matching the eight
                    ' detail columns.
                    Dim rowIndex As Integer = 8

                    ' row is increased before writing, so with row starting at 1 the three titles
                    ' land on rows 2, 3 and 4, and row 1 stays empty.
                    Dim CreateTitle = Sub(text As String, fontSize As Integer, isBold As Boolean)
                                          row += 1
                                          .Row(row).Height = 25
                                          .Cells(row, 1, row, rowIndex).Merge = True
                                          .Cells(row, 1).Value = text
                                          .Cells(row, 1).Style.Font.Size = fontSize
                                          .Cells(row, 1).Style.Font.Color.SetColor(titleTextColor)
                                          .Cells(row, 1).Style.Font.Bold = isBold
                                          .Cells(row, 1).Style.Fill.PatternType = ExcelFillStyle.Solid
                                          .Cells(row, 1).Style.Fill.BackgroundColor.SetColor(titleColor)
                                          .Cells(row, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                      End Sub
                    CreateTitle(CompanyModule.compname, 16, True)
                    CreateTitle(CompanyModule.companyadd, 10, False)
                    CreateTitle("Transporter Detail Report From " & repDateFrom & " To " & repDateTo, 12, True)

                    ' ==================== TOTAL INVOICES AND CASES DISPLAY ====================
                    row += 1
                    ' The totals strip goes on row 5, just after the titles. Its three merged
                    ' blocks cover columns 1–2, 3–5 and 6–8.
                    .Row(row).Height = 25

                    ' Display Total Invoices and Total Cases in a prominent place
                    .Cells(row, 1, row, 2).Merge = True
                    ' totalInvoices counts job rows, so two rows sharing one document number count
                    ' as two.
                    .Cells(row, 1).Value = "TOTAL INVOICES: " & totalInvoices
                    .Cells(row, 1).Style.Font.Bold = True
                    .Cells(row, 1).Style.Font.Color.SetColor(Color.DarkGreen)

                    .Cells(row, 3, row, 5).Merge = True
                    ' Format with "0" rounds cases to a whole number in the text; for example,
                    ' 12.6 shows as 13.
                    .Cells(row, 3).Value = "TOTAL CASES: " & Format(totalCases, "0")
                    .Cells(row, 3).Style.Font.Bold = True
                    .Cells(row, 3).Style.Font.Color.SetColor(Color.DarkGreen)

                    .Cells(row, 6, row, 8).Merge = True
                    .Cells(row, 6).Value = "TOTAL VALUE: " & Format(totalValue, decimalFormat)
                    .Cells(row, 6).Style.Font.Bold = True
                    .Cells(row, 6).Style.Font.Color.SetColor(Color.DarkGreen)
                    .Cells(row, 6).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ' Add summary with background color
                    Using summaryRange As ExcelRange = .Cells(row, 1, row, 8)
                        ' The fill and green borders span all eight columns so the strip reads as
                        ' one band over the merged blocks.
                        summaryRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                        summaryRange.Style.Fill.BackgroundColor.SetColor(subtotalColor)
                        summaryRange.Style.Border.Top.Style = ExcelBorderStyle.Thin
                        summaryRange.Style.Border.Bottom.Style = ExcelBorderStyle.Thin
                        summaryRange.Style.Border.Top.Color.SetColor(Color.Green)
                        summaryRange.Style.Border.Bottom.Color.SetColor(Color.Green)
                        summaryRange.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                    End Using

                    ' Skipping two rows leaves row 6 blank, so the next section starts on row 7.
                    row += 2 ' Add some space after the summary

                    ' ==================== 1. TRANSPORTER SUMMARY SECTION ====================
                    If repDt.Rows.Count > 0 Then
                        ' Get distinct transporter groups
                        Dim distinctTransporters = repDt.AsEnumerable().
    Where(Function(r) r.Field(Of String)("tp") = "job").
    GroupBy(Function(r) r.Field(Of String)("transport")).
    Select(Function(g) New With {
        .Transport = If(String.IsNullOrEmpty(g.Key), "Self/Unknown", g.Key),
        .TotalCases = g.Sum(Function(x) Val(x("cases"))),
        .TotalAmount = g.Sum(Function(x) Val(x("total"))),
        .Contact = g.First().Field(Of String)("transMobile")
    }).
    OrderByDescending(Function(x) x.TotalCases).
    ToList()

                        ' The transporter list groups job rows by transport name and sorts them by
                        ' total cases, largest first. A blank or null name is labelled
                        ' "Self/Unknown", and the contact number comes from the first row of each
                        ' group.
                        If distinctTransporters.Count > 0 Then
                            ' --- SECTION 1: TRANSPORTER SUMMARY ---
                            ' Add a heading for this section
                            .Cells(row, 1).Value = "TRANSPORTER SUMMARY"
                            .Cells(row, 1).Style.Font.Bold = True
                            .Cells(row, 1).Style.Font.Color.SetColor(Color.DarkBlue)
                            row += 1

                            ' Define column headers for transporter summary
                            Dim transporterSummaryHeaders As String() = {
"Transporter Name", "Total Cases", "Total Amount", "Contact No."
}

                            ' Write headers for transporter summary
                            For m = 0 To transporterSummaryHeaders.Length - 1
                                ' The summary uses only columns 1–4; the array index m is shifted
                                ' by one because Excel columns start at 1.
                                .Cells(row, m + 1).Value = transporterSummaryHeaders(m)
                                .Cells(row, m + 1).Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Cells(row, m + 1).Style.Fill.BackgroundColor.SetColor(headerColor)
                                .Cells(row, m + 1).Style.Font.Color.SetColor(Color.White)
                                .Cells(row, m + 1).Style.Font.Bold = True
                            Next
                            row += 1

                            ' Write summary data for each transporter
                            For Each transport In distinctTransporters
                                .Cells(row, 1).Value = transport.Transport
                                .Cells(row, 2).Value = transport.TotalCases
                                .Cells(row, 3).Value = transport.TotalAmount
                                .Cells(row, 3).Style.Numberformat.Format = decimalFormat
                                .Cells(row, 4).Value = transport.Contact

                                ' Add border
                                .Cells(row, 1, row, 4).Style.Border.Bottom.Style = ExcelBorderStyle.Thin
                                .Cells(row, 1, row, 4).Style.Border.Bottom.Color.SetColor(Color.LightGray)
                                row += 1
                            Next

                            ' Add grand total row for transporter summary
                            .Cells(row, 1).Value = "TOTAL:"
                            .Cells(row, 1).Style.Font.Bold = True
                            .Cells(row, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            ' Both sums cover the same job rows as totalCases and totalValue, so
                            ' they match the figures in the strip above.
                            .Cells(row, 2).Value = distinctTransporters.Sum(Function(x) x.TotalCases)
                            .Cells(row, 2).Style.Font.Bold = True
                            .Cells(row, 3).Value = distinctTransporters.Sum(Function(x) x.TotalAmount)
                            .Cells(row, 3).Style.Numberformat.Format = decimalFormat
                            .Cells(row, 3).Style.Font.Bold = True
                            row += 2 ' Add space before the next section
                        End If
                    End If


                    ' ==================== 2. DETAILED TRANSACTIONS SECTION ====================
                    ' Define column headers for detailed transactions
                    Dim detailHeaders As String() = {
 "Doc No.", "Date", "Transport Name", "Cases", "LR No.", "LR Date", "Vehicle/Ref", "Bill Amount"
}

                    ' Apply main headers
                    .Row(row).Height = 25
                    ' This loop counts from 1, so detailHeaders(m - 1) puts "Doc No." in column 1
                    ' and "Bill Amount" in column 8.
                    For m = 1 To detailHeaders.Length
                        .Cells(row, m).Value = detailHeaders(m - 1)
                        .Cells(row, m).Style.Fill.PatternType = ExcelFillStyle.Solid
                        .Cells(row, m).Style.Fill.BackgroundColor.SetColor(titleColor)
                        .Cells(row, m).Style.Font.Color.SetColor(titleTextColor)
                        .Cells(row, m).Style.Font.Bold = True
                        .Cells(row, m).Style.VerticalAlignment = ExcelVerticalAlignment.Center

                        ' Columns 4 (Cases) and 8 (Bill Amount) are numeric, so their headers are
                        ' right-aligned to sit over the numbers.
                        If m = 4 Or m = 8 Then
                            .Cells(row, m).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                        Else
                            .Cells(row, m).Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                        End If
                    Next
                    row += 1

                    ' ==================== ADD DETAIL DATA ====================
                    Dim isAlternateRowDetail As Boolean = False

                    ' Rows are written in repDt's stored order, so each party line appears
                    ' wherever the table holds it. Rows with any other tp value are skipped and
                    ' use no sheet row.
                    For Each r As DataRow In repDt.Rows
                        If r("tp") = "job" Then
                            ' Set the background color for the current detail row
                            Dim rowColor As Color = If(isAlternateRowDetail, altRowColor, whiteColor)

                            ' Apply background color to the detail row first, before adding borders
                            With .Cells(row, 1, row, 8)
                                ' Fill and hairline are set on the whole row before the values go
                                ' in; cells with no value still get the stripe.
                                .Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(rowColor)
                                .Style.Border.Bottom.Style = ExcelBorderStyle.Hair
                                .Style.Border.Bottom.Color.SetColor(Color.LightGray)
                            End With

                            .Cells(row, 1).Value = r("challan")
                            .Cells(row, 2).Value = r("date")      ' Date
                            .Cells(row, 3).Value = r("transport") ' Transport Name


                            ' Val returns a Double, which is stored as a Decimal. The "0" format
                            ' shows whole cases, while the cell keeps any fraction.
                            Dim Cases As Decimal = Val(r("cases"))
                            .Cells(row, 4).Value = Cases
                            .Cells(row, 4).Style.Numberformat.Format = "0"
                            .Cells(row, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                            .Cells(row, 5).Value = r("lrno")      ' LR Number
                            .Cells(row, 6).Value = r("lrda")      ' LR Date
                            .Cells(row, 7).Value = r("vehicle")      ' Vehicle Number

                            ' The bill amount uses the same Val conversion and decimalFormat as
                            ' the totals, so the detail rows add up to the displayed grand total.
                            Dim Amount As Decimal = Val(r("total"))
                            .Cells(row, 8).Value = Amount
                            .Cells(row, 8).Style.Numberformat.Format = decimalFormat
                            .Cells(row, 8).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                            row += 1
                            isAlternateRowDetail = Not isAlternateRowDetail
                        ElseIf r("tp") = "party" Then

                            ' Party lines are bold, filled and top-bordered so they stand apart
                            ' from the striped job rows.
                            With .Cells(row, 1, row, 8)
                                .Style.Fill.PatternType = ExcelFillStyle.Solid
                                .Style.Fill.BackgroundColor.SetColor(borderColor)
                                .Style.Font.Bold = True
                                .Style.Border.Top.Style = ExcelBorderStyle.Thin
                            End With

                            ' Add Party Name in the first column
                            .Cells(row, 1, row, 3).Merge = True
                            ' The party name fills merged columns 1–3, covering the Doc No., Date
                            ' and Transport Name positions; for example, "Ram - Pune".
                            .Cells(row, 1).Value = r("lname") & " - " & r("city")

                            ' --- Display the pre-calculated total cases for this party ---

                            ' Create a unique key to look up the total cases for this party
                            Dim partyKey As String = r("lname") & "|" & r("city")
                            ' A party with no job rows has no dictionary entry, so it shows 0
                            ' cases and 0 amount.
                            Dim totalCasesForParty As Double = 0
                            Dim totalAmountForParty As Double = 0

                            ' If the party has job transactions in the main report, get their total cases and amount
                            If partyJobCasesTotals.ContainsKey(partyKey) Then
                                ' The lookup key must be built exactly like the dictionary key,
                                ' name then "|" then city, or the totals fall back to zero.
                                totalCasesForParty = partyJobCasesTotals(partyKey).TotalCases
                                totalAmountForParty = partyJobCasesTotals(partyKey).TotalAmount
                            End If

                            ' Display the cases and amounts in the 'Cases' and 'Bill Amount' columns
                            .Cells(row, 4).Value = totalCasesForParty ' Show the total cases for this party
                            .Cells(row, 4).Style.Numberformat.Format = "0"
                            .Cells(row, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            .Cells(row, 4).Style.Font.Color.SetColor(Color.DarkBlue) ' Highlight the value

                            ' The party amount sits in column 8 under Bill Amount, matching where
                            ' job amounts appear.
                            .Cells(row, 8).Value = totalAmountForParty ' Show the total amount
                            .Cells(row, 8).Style.Numberformat.Format = decimalFormat
                            .Cells(row, 8).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                            .Cells(row, 8).Style.Font.Color.SetColor(Color.DarkBlue) ' Highlight the value
                            ' Each party line takes exactly one sheet row; it is not part of the
                            ' stripe alternation.
                            row += 1
                        End If
                    Next

                    ' --- Grand Totals for Detail Section ---

                    ' Add grand totals row with top border
                    row += 1
                    ' The row increase just above leaves one blank row before the medium top
                    ' border of the grand-total line.
                    .Cells(row, 1, row, 8).Style.Border.Top.Style = ExcelBorderStyle.Medium
                    .Cells(row, 1, row, 8).Style.Border.Top.Color.SetColor(titleColor)
                    .Cells(row, 3).Value = "GRAND TOTALS:"
                    .Cells(row, 3).Style.Font.Bold = True
                    .Cells(row, 3).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ' Display grand total cases
                    .Cells(row, 4).Value = totalCases
                    ' The grand totals reuse totalCases and totalValue from the job rows only, so
                    ' party subtotal lines are never counted twice.
                    .Cells(row, 4).Style.Font.Bold = True
                    .Cells(row, 4).Style.Fill.PatternType = ExcelFillStyle.Solid
                    .Cells(row, 4).Style.Fill.BackgroundColor.SetColor(titleColor)
                    .Cells(row, 4).Style.Font.Color.SetColor(Color.White)
                    .Cells(row, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ' Display grand total amount
                    .Cells(row, 8).Value = totalValue
                    ' The dark fill and white font on columns 4 and 8 mark the two figures that
                    ' the detail columns add up to.
                    .Cells(row, 8).Style.Numberformat.Format = decimalFormat
                    .Cells(row, 8).Style.Font.Bold = True
                    .Cells(row, 8).Style.Fill.PatternType = ExcelFillStyle.Solid
                    .Cells(row, 8).Style.Fill.BackgroundColor.SetColor(titleColor)
                    .Cells(row, 8).Style.Font.Color.SetColor(Color.White)
                    .Cells(row, 8).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                    ' Final formatting
                    .Cells.AutoFitColumns()
                    ' Column 3 is set to a fixed width after autofit, which overrides the fitted
                    ' width. The merged party names and the long title rows do not widen it on
                    ' their own.
                    .Column(3).Width = 30 ' Ensure party name column is wide enough
                End With

                ' Save writes the package to fName; nothing is on disk before this call.
                excelPackage.Save()
            End Using

            ' Process.Start with a file path opens it in whatever program is associated with .xlsx
            ' files.
            Process.Start(fName)

        Catch ex As Exception
            ' Any failure while building, saving or opening is shown in a message box, so the file
            ' may be missing or only partly written.
            MsgBox("Export Error: " & ex.Message)
        Finally
            ' The cursor is reset here whether the export succeeded or not.
            Me.Cursor = Cursors.Default ' Reset cursor
        End Try
    End Sub

End Class
